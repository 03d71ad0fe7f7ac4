''' <summary>
''' Checks that the start routine, given a folder, creates a data set there with its JL.sdf and no
''' libraries, and that a later start with no arguments reopens that same folder and finds the
''' library added in between.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartMakesDataSetThenReopensItWithItsLibraries()
        Dim cDirectory As String = TestData.NewDataSet()
        modMain.OpenStartSjj(New String() {cDirectory & "/new"})
        Assert.True(IO.File.Exists(cDirectory & "/new/JL.sdf"))
        Assert.Equal(0, shaWJ8_v.Count)
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Tiku)

        modMain.OpenStartSjj(New String() {})
        Assert.Equal(cDirectory & "/new", shaDataConllPath)
        Assert.Equal(1, shaWJ8_v.Count)
        Assert.Equal(Enums.XxkPurpose.Tiku, modXxkCMStripAcce.GetXxPurpose(nXxkbh))
    End Sub
End Class
