''' <summary>
''' Lists each label as a checkbox down SpliForm's left pane and ticks it when its code at the same
''' index in aXk_Bmc appears in aHzkmBmc. z_GetHzkmBmc later maps ticked boxes back to codes by
''' position, so the pane's controls must stay in the order they were added.
''' </summary>
Public Class forHzkm

    Private za_Bmc() As String

    Public Sub New(ByVal aXk_Bxm() As String, ByVal aXk_Bmc() As String, ByVal aHzkmBmc() As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        If Not aXk_Bxm Is Nothing AndAlso aXk_Bxm.Length > 0 Then

            For s_i As Integer = 0 To aXk_Bxm.Length - 1
                Dim oCheckBox As New dllLihe_cj.cjCheckBox

                oCheckBox.AutoSize = True
                oCheckBox.Text = aXk_Bxm(s_i)
                SpliForm.Panel1.Controls.Add(oCheckBox)
                oCheckBox.Left = 20
                ' Rows are 22 pixels apart below a 12-pixel margin, so index 2 sits at 56.
                oCheckBox.Top = 12 + 22 * s_i

                If Not aHzkmBmc Is Nothing AndAlso aHzkmBmc.Length > 0 Then
                    If Array.IndexOf(aHzkmBmc, aXk_Bmc(s_i)) >= 0 Then
                        oCheckBox.Checked = True
                    End If
                End If

            Next

            za_Bmc = aXk_Bmc

        End If

    End Sub
    Private Sub forHzkm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        z_close(1)
    End Sub

    Public Function z_GetHzkmBmc() As String()
        Dim aHzkmBmc() As String = Nothing
        Dim nCheck_Index As Integer = -1
        Dim nHzked_Index As Integer = -1

        For Each oControl As Control In SpliForm.Panel1.Controls
            If oControl.GetType.ToString = GetType(dllLihe_cj.cjCheckBox).ToString Then
                nCheck_Index = nCheck_Index + 1
                If CType(oControl, dllLihe_cj.cjCheckBox).Checked Then
                    nHzked_Index = nHzked_Index + 1
                    ReDim Preserve aHzkmBmc(nHzked_Index)

                    ' nCheck_Index counts every checkbox, ticked or not, so it stays aligned with
                    ' za_Bmc. If nothing is ticked, the result is Nothing rather than an empty
                    ' array.
                    aHzkmBmc(nHzked_Index) = za_Bmc(nCheck_Index)

                End If
            End If
        Next

        Return aHzkmBmc
    End Function

End Class
