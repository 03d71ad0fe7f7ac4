''' <summary>
''' Lets the user tick fields in a check grid loaded from the given DataView, with the names in
''' aZdmc ticked beforehand. With nFlag 1, confirming is refused while WJ1_I81 is unticked, provided
''' the view holds a row for it. Other flags close straight away through z_close(1).
''' </summary>
Public Class forSxSele
    Private zo_Wj1bView As DataView
    Private zn_Flag As Integer

    Public Sub New(ByVal oWj1bView As DataView, ByVal aZdmc() As String, ByVal nFlag As Integer)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        zn_Flag = nFlag
        CjCheckGrid1.z_Load(oWj1bView)
        CjCheckGrid1.z_CheckSet(aZdmc)

        zo_Wj1bView = oWj1bView

    End Sub

    Private Sub forSxSele_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        If zn_Flag = 1 Then
            If Not z_ChecWj1_I81() Then
                Exit Sub
            End If
        End If
        z_close(1)
    End Sub
    Private Function z_ChecWj1_I81() As Boolean
        Dim bCheckWj1_I81 As Boolean = False
        ' If claDatumBusi.GetRowView returns Nothing, the check passes. Otherwise the ticked names
        ' are compared with WJ1_I81 after upper-casing.
        Dim oWj1bRowV As DataRowView = claDatumBusi.GetRowView(zo_Wj1bView, "sx_zd", "WJ1_I81")
        If Not oWj1bRowV Is Nothing Then
            Dim aZdmc() As String = CjCheckGrid1.z_CheckedZdmc()
            If Not aZdmc Is Nothing AndAlso aZdmc.Length > 0 Then
                For s_i As Integer = 0 To aZdmc.Length - 1
                    If aZdmc(s_i).ToUpper = "WJ1_I81" Then
                        bCheckWj1_I81 = True
                        Exit For
                    End If
                Next
            End If
        Else
            bCheckWj1_I81 = True
        End If

        If Not bCheckWj1_I81 Then
            ' The message names the row's trimmed sx_mc text, so the user sees the field's caption
            ' rather than its code.
            MessageBox.Show("必须选中‘" + oWj1bRowV.Item("sx_mc").trim + "’项", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return bCheckWj1_I81
    End Function

    Private Sub forSxSele_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        ' Keeps the grid 37 pixels short of the splitter position, so it resizes along with the
        ' form.
        Me.CjCheckGrid1.Height = SpliForm.SplitterDistance - 37
    End Sub
End Class
