Public Module modCMStripCrea
    ''' <summary>The menu of the category export and import: _OutputText, _OutputXml, _InputText, _InputXml.</summary>
    Public Function FlOutputStrip() As ContextMenuStrip
        Throw New NotImplementedException()
    End Function
End Module
