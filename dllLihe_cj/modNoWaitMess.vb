''' <summary>
''' A label that tells the user to wait while a long operation runs.
''' </summary>
Public Module modNoWaitMess
    ''' <summary>
    ''' Adds a blue auto-sized label to the container, then shows the text through the label
    ''' overload; keep the returned label for later calls.
    ''' </summary>
    Public Function ShowMess(ByVal cText As String, ByVal oContainer As Control) As Label
        Dim oLabel As New Label
        oLabel.AutoSize = True
        oLabel.ForeColor = Color.Blue
        oLabel.Location = New Point(8, 8)
        oContainer.Controls.Add(oLabel)
        ShowMess(cText, oLabel)
        Return oLabel
    End Function

    Public Function ShowMess(ByVal cText As String, ByVal oLabel As Label) As Label
        oLabel.Text = cText
        ' An empty text hides the label.
        oLabel.Visible = cText.Length > 0
        oLabel.BringToFront()
        ' Refresh paints at once, before a long blocking operation starts.
        oLabel.Refresh()
        Return oLabel
    End Function

    Public Sub NoShow(ByVal oLabel As Label)
        oLabel.Text = ""
        oLabel.Visible = False
    End Sub
End Module
