Public Module modXmlFile
    ''' <summary>Writes the table with its schema to the file; False when it failed.</summary>
    Public Function TableToXml(ByVal oTable As DataTable, ByVal cFile As String) As Boolean
        Throw New NotImplementedException()
    End Function

    ''' <summary>The table written by TableToXml.</summary>
    Public Function XmlToTable(ByVal cFile As String) As DataTable
        Throw New NotImplementedException()
    End Function
End Module
