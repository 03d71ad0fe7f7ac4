Public Module modXmlFile
    ''' <summary>Writes the table with its schema to the file; False when it failed.</summary>
    Public Function TableToXml(ByVal oTable As DataTable, ByVal cFile As String) As Boolean
        Try
            oTable.WriteXml(cFile, XmlWriteMode.WriteSchema)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The table written by TableToXml.</summary>
    Public Function XmlToTable(ByVal cFile As String) As DataTable
        Dim oTable As New DataTable
        oTable.ReadXml(cFile)
        Return oTable
    End Function
End Module
