''' <summary>
''' Tips that the user can turn off for good.
''' </summary>
Public Module modMsgBox
    Public Enum zen_TsBh
        TsBh_1000 = 1000
        TsBh_1002 = 1002
    End Enum

    ''' <summary>
    ''' Shows the tip unless the user turned it off; with bMayHide the user is asked whether to
    ''' show it again.
    ''' </summary>
    Public Sub z_ShowMsgBox(ByVal nTsBh As zen_TsBh, ByVal cText As String, ByVal bMayHide As Boolean)
        Dim cKey As String = "MsgHide_" & CInt(nTsBh).ToString
        If GetPara(cKey) = "1" Then Return
        If Not bMayHide Then
            MessageBox.Show(cText, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf MessageBox.Show(cText & vbCrLf & vbCrLf & "以后不再显示此提示？", "提示", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Information) = DialogResult.Yes Then
            PutPara(cKey, "1")
        End If
    End Sub
End Module
