' Designer-generated half of a form class that declares its controls as Friend WithEvents fields,
' so event handlers in the other partial part can attach with Handles clauses, and holds two
' public fields for other code.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProperties
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtLeftTxtIdExtEntExt As UnoEETextBox
    Friend WithEvents txtWidthTxtIdExtEntExt As UnoEETextBox
    Friend WithEvents txtHelpContexIdTxtIdExtEntExt As UnoEETextBox
    Friend WithEvents lblToolTipTextTxtIdExtEntExt As UnoEELabel
    Friend WithEvents lblWidthTxtIdExtEntExt As UnoEELabel
    Friend WithEvents lblHelpContexIdTxtIdExtEntExt As UnoEELabel
    Friend WithEvents lblLeftTxtIdExtEntExt As UnoEELabel
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents UnoEEGroupBox9 As UnoEEGroupBox
    Friend WithEvents txtMaxLengthIdAdicionEntAF As UnoEETextBox
    Friend WithEvents lblMaxLengthEntAF As UnoEELabel
    Friend WithEvents txtTootlTipIdAdicionEntAF As UnoEETextBox
    Friend WithEvents txtLeftIdAdicionEntAF As UnoEETextBox
    Friend WithEvents txtWidthIdAdicionEntAF As UnoEETextBox
    Friend WithEvents txtHelpContextIdAdicionEntAF As UnoEETextBox
    Friend WithEvents lblToolTipEntAF As UnoEELabel
    Friend WithEvents lblWidthEntAF As UnoEELabel
    Friend WithEvents UnoEELabel30 As UnoEELabel
    Friend WithEvents lblLeftEntAF As UnoEELabel

    ''' <summary>
    ''' Declared As Object, so any value fits and member access on it is late-bound.
    ''' </summary>
    Public pubTipoEntidad As Object
    ''' <summary>
    ''' Stays Nothing until an array is assigned, so indexing it earlier throws.
    ''' </summary>
    Public pubArrIndexPages() As Integer

End Class
