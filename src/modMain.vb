''' <summary>
''' The start: finds the program's folder, opens the data set and runs the main window.
''' </summary>
Public Module modMain
    Public Sub Main(ByVal aArgs() As String)
        Application.EnableVisualStyles()
        shaDefaultPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        OpenStartSjj(aArgs)
        Application.Run(My.Forms.MainMdiForm)
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Opens the data set folder given on the command line, else the one kept in the settings,
    ''' else a new one in the default folder; the settings keep it for the next start.
    ''' </summary>
    Public Sub OpenStartSjj(ByVal aArgs() As String)
        Dim cDirectory As String = My.Settings.DataConllPath
        If aArgs IsNot Nothing AndAlso aArgs.Length > 0 Then cDirectory = IO.Path.GetFullPath(aArgs(0))
        If cDirectory = "" Then
            cDirectory = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "StudentManaData")
        End If
        If My.Settings.DataConllName = "" OrElse cDirectory <> My.Settings.DataConllPath Then
            My.Settings.DataConllName = IO.Path.GetFileName(cDirectory)
        End If
        claDatumBusi.OpenSjj(cDirectory)
        My.Settings.DataConllPath = cDirectory
        My.Settings.Save()
    End Sub
End Module
