Public Module modCMStripCrea
    ''' <summary>The menu of the category export and import: _OutputText, _OutputXml, _InputText, _InputXml.</summary>
    Public Function FlOutputStrip() As ContextMenuStrip
        Dim oStrip As New ContextMenuStrip
        oStrip.Items.Add("导出分类文本").Name = "_OutputText"
        oStrip.Items.Add("导出Xml文件").Name = "_OutputXml"
        oStrip.Items.Add(New ToolStripSeparator)
        oStrip.Items.Add("导入分类文本").Name = "_InputText"
        oStrip.Items.Add("导入Xml文件").Name = "_InputXml"
        Return oStrip
    End Function
End Module
