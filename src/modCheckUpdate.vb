Public Module modCheckUpdate
    ''' <summary>
    ''' Asks the update site for the newest version, fetches it when newer; the message to show.
    ''' </summary>
    Public Function z_CheckUpdate() As String
        Throw New NotImplementedException()
    End Function
End Module
