''' <summary>
''' Connection strings of the local databases.
''' </summary>
Public Class DatumDea_s
    ''' <summary>
    ''' The connection string from its data source part (see claDatumBusi.LocaConnPara_jh) and the
    ''' database password ("" for none).
    ''' </summary>
    Public Shared Function GetConnectStr(ByVal cDataSourcePart As String, ByVal cPassword As String) As String
        If cPassword Is Nothing OrElse cPassword = "" Then Return cDataSourcePart
        Return cDataSourcePart & ";Password=" & cPassword
    End Function
End Class
