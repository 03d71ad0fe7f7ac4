''' <summary>
''' The menu state of each open library: its current project and category.
''' </summary>
Public Module modXxkCMStripCrea
    Public Class claXmFlCMStrip
        Public zn_xxkbh As Integer
        ''' <summary>The current project's code and name.</summary>
        Public zc_bmc As String = ""
        Public zc_xmmc As String = ""
        ''' <summary>The current category ("" for all).</summary>
        Public zc_wjfl As String = ""
    End Class
End Module

Public Module modXxkCMStripAcce
    Private ReadOnly zo_Strips As New Dictionary(Of Integer, claXmFlCMStrip)

    ''' <summary>The menu state of the library xxkbh.</summary>
    Public Function GetXmFlCMStrip(ByVal nXxkbh As Integer) As claXmFlCMStrip
        If Not zo_Strips.ContainsKey(nXxkbh) Then zo_Strips(nXxkbh) = New claXmFlCMStrip With {.zn_xxkbh = nXxkbh}
        Return zo_Strips(nXxkbh)
    End Function

    ''' <summary>What the library xxkbh is for.</summary>
    Public Function GetXxPurpose(ByVal nXxkbh As Integer) As Enums.XxkPurpose
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)
        If oWj8RowV Is Nothing Then Return Enums.XxkPurpose.Normal
        Return CType(CInt(oWj8RowV("XxkPurpose_i")), Enums.XxkPurpose)
    End Function

    ''' <summary>The user's access to the library xxkbh (1 full, 0 none).</summary>
    Public Function GetXxkQx(ByVal nXxkbh As Integer) As Integer
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)
        If oWj8RowV Is Nothing Then Return 0
        Return CInt(oWj8RowV("XxkQx_i"))
    End Function

    ''' <summary>
    ''' After the categories of project cBmc (bAll: of every project) changed, the menu state's
    ''' category is checked against them.
    ''' </summary>
    Public Sub FrashFlCMStrip(ByVal bAll As Boolean, ByVal cBmc As String, ByVal oStrip As claXmFlCMStrip)
        If oStrip.zc_wjfl = "" OrElse (Not bAll AndAlso oStrip.zc_bmc <> cBmc) Then Return
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, oStrip.zn_xxkbh)
        If claDatumBusi.GetXxkTable(oWj8RowV, "wj2", "Select wjfl From wj2 Where bmc = @p0 And wjfl = @p1", _
                                    oStrip.zc_bmc, oStrip.zc_wjfl).Rows.Count = 0 Then oStrip.zc_wjfl = ""
    End Sub
End Module
