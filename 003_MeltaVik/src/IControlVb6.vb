''' <summary>
''' Contract for controls that expose colours as Long values, a font and an enabled state.
''' </summary>
Public Interface IControlVb6
    Property BackColor As Long
    Property ForeColor As Long
    Property Font As Font
    Property Enabled As Boolean
End Interface
