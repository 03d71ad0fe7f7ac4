Imports dllLihe_cj

''' <summary>
''' A folder's path: a text box and a button that browses for the folder.
''' </summary>
Public Class cjFolderBrowser
    Inherits UserControl

    ''' <summary>
    ''' Public so a form can read or set the path directly; typing and browsing both edit this same
    ''' text.
    ''' </summary>
    Public WithEvents texDirectory As cjTextBox
    Private WithEvents butBrowse As cjButton

    Public Sub New()
        texDirectory = New cjTextBox
        butBrowse = New cjButton
        butBrowse.Text = "..."
        butBrowse.Width = 30
        butBrowse.Dock = DockStyle.Right
        texDirectory.Dock = DockStyle.Fill
        Controls.Add(texDirectory)
        ' Added after the filling box, so it docks first and takes its 30 pixels at the right
        ' edge, and the box fills the rest.
        Controls.Add(butBrowse)
        ' Matches the box's one-line height, leaving no empty space below it.
        Height = texDirectory.Height
    End Sub

    Private Sub butBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butBrowse.Click
        Using oDialog As New FolderBrowserDialog
            ' Opens the dialog at the typed path; on Cancel the text is left unchanged.
            oDialog.SelectedPath = texDirectory.Text
            If oDialog.ShowDialog(Me) = DialogResult.OK Then texDirectory.Text = oDialog.SelectedPath
        End Using
    End Sub
End Class
