' Drives first, previous, next and last row navigation on a C1FlexGrid that the host assigns to
' pubFlexConsulta. The four buttons and the Move methods all go through ToolClick. ToolClick walks
' from a start row past collapsed rows and, unless pubBlnTipoTreeView is set, past node rows. It
' then selects the row found and raises LlenarControles. The target row is kept in vlngIncremento,
' which MovePrevious and MoveNext read after the call; 0 means nothing was selected.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>Control usado para controlar la navegacion en visores</summary>
Partial Public Class ctlFlexNavegar

    Enum EnumNavegar
        EnumNavegarPrimero = 0
        EnumNavegarAnterior = 1
        EnumNavegarSiguiente = 2
        EnumNavegarUltimo = 3
    End Enum
    Private prvBlnsValidoRst As Boolean
    Private vlngIncremento As Integer
    Public pubFlexConsulta As C1FlexGrid
    Public pubBlnTipoTreeView As Boolean
    Public Event LlenarControles(ByRef lngRow As Long)

    ''' <summary>
    ''' Runs when a child control is removed from this control and drops the grid reference.
    ''' Navigation needs pubFlexConsulta assigned again afterwards.
    ''' </summary>
    Private Sub ctlFlexNavegar_ControlRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlRemoved
        On Error Resume Next
        pubFlexConsulta = Nothing
    End Sub

    Private Sub tool_ToolClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTool_0.Click, btnTool_1.Click, btnTool_2.Click, btnTool_3.Click
        On Error GoTo Err_tool_ToolClick

        ' Button names carry the enum value after eight characters: btnTool_2 gives "2", which
        ' Option Strict Off converts to EnumNavegarSiguiente.
        Call ToolClick(sender.Name.Substring(8))
        Exit Sub
Err_tool_ToolClick:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    Public Sub ToolClick(ByVal intNavegar As EnumNavegar)
        ' Starts as a step of 1; each case then turns it into an absolute row number.
        vlngIncremento = 1
        With pubFlexConsulta
            Dim intIndexFila As Integer
            Select Case intNavegar
                Case EnumNavegar.EnumNavegarPrimero
                    ' First walks forward from row 1. If every row is skipped, the result becomes
                    ' 0 and nothing is selected.
                    Do While vlngIncremento < .Rows.Count
                        If .Rows(vlngIncremento).Index <> -1 Then
                            If .Rows(vlngIncremento).IsCollapsed Then
                                vlngIncremento = vlngIncremento + 1
                                Continue Do
                            End If
                        End If

                        If pubBlnTipoTreeView Then Exit Do

                        If .Rows(vlngIncremento).IsNode Then
                            vlngIncremento = vlngIncremento + 1
                        Else
                            Exit Do
                        End If
                    Loop
                    If vlngIncremento >= .Rows.Count Then
                        vlngIncremento = 0
                    End If
                Case EnumNavegar.EnumNavegarAnterior
                    ' Previous starts one row above the current one and walks up. Reaching 0 ends
                    ' the loop, so on row 1 the result is 0 and no move happens.
                    vlngIncremento = .Row - vlngIncremento
                    Do While vlngIncremento > 0
                        If .Rows(vlngIncremento).Index <> -1 Then
                            If .Rows(vlngIncremento).IsCollapsed Then
                                vlngIncremento = vlngIncremento - 1
                                Continue Do
                            End If
                        End If

                        If pubBlnTipoTreeView Then Exit Do

                        If .Rows(vlngIncremento).IsNode Then
                            vlngIncremento = vlngIncremento - 1
                        Else
                            Exit Do
                        End If
                    Loop
                    If vlngIncremento < 0 Then
                        vlngIncremento = 0
                    End If
                Case EnumNavegar.EnumNavegarSiguiente
                    ' Next starts one row below the current one. Running past the last row resets
                    ' the result to 0.
                    vlngIncremento = .Row + vlngIncremento
                    Do While vlngIncremento < .Rows.Count
                        If .Rows(vlngIncremento).Index <> -1 Then
                            If .Rows(vlngIncremento).IsCollapsed Then
                                vlngIncremento = vlngIncremento + 1
                                Continue Do
                            End If
                        End If

                        If pubBlnTipoTreeView Then Exit Do

                        If .Rows(vlngIncremento).IsNode Then
                            vlngIncremento = vlngIncremento + 1
                        Else
                            Exit Do
                        End If
                    Loop
                    If vlngIncremento >= .Rows.Count Then
                        vlngIncremento = 0
                    End If
                Case EnumNavegar.EnumNavegarUltimo
                    ' Last starts at the final row and walks up. A collapsed row sends the search
                    ' to one above its Index.
                    vlngIncremento = .Rows.Count - 1
                    Do
                        intIndexFila = .Rows(vlngIncremento).Index
                        If intIndexFila <> -1 Then
                            If .Rows(vlngIncremento).IsCollapsed Then
                                vlngIncremento = intIndexFila - 1
                                Continue Do
                            End If
                        End If

                        If pubBlnTipoTreeView Then Exit Do

                        If .Rows(vlngIncremento).IsNode Then
                            vlngIncremento = vlngIncremento - 1
                        Else
                            Exit Do
                        End If
                    Loop

            End Select

            ' Any non-zero row counts as a target: the grid cursor moves there and the handler
            ' receives the row ByRef.
            If vlngIncremento Then
                .Row = vlngIncremento
                RaiseEvent LlenarControles(vlngIncremento)
            End If
        End With
    End Sub

    ''' <summary>
    ''' First and Last report pvBlnMovio = True whatever row was found. On Error Resume Next lets an
    ''' error raised inside ToolClick pass without stopping the call.
    ''' </summary>
    Public Function MoveLast(ByRef pvBlnMovio As Boolean) As Boolean
        On Error Resume Next
        ToolClick(EnumNavegar.EnumNavegarUltimo)
        pvBlnMovio = True
    End Function


    Public Function MoveFirst(ByRef pvBlnMovio As Boolean) As Boolean
        On Error Resume Next
        ToolClick(EnumNavegar.EnumNavegarPrimero)
        pvBlnMovio = True
    End Function

    Public Function MovePrevious(ByRef pvBlnMovio As Boolean) As Boolean
        On Error Resume Next
        ToolClick(EnumNavegar.EnumNavegarAnterior)

        ' A result of 0 means no row was selected, which is reported as not moved.
        If vlngIncremento = 0 Then
            pvBlnMovio = False
        Else
            pvBlnMovio = True
        End If
    End Function

    Public Function MoveNext(ByRef pvBlnMovio As Boolean) As Boolean
        On Error Resume Next
        ToolClick(EnumNavegar.EnumNavegarSiguiente)

        If vlngIncremento = 0 Then
            pvBlnMovio = False
        Else
            pvBlnMovio = True
        End If
    End Function

End Class
