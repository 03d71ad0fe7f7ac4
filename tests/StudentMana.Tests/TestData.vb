<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A new data set in a folder of its own for each test, opened as the program opens it.
''' </summary>
Public Module TestData
    Public Function NewDataSet() As String
        shaDefaultPath = IO.Path.GetDirectoryName(GetType(TestData).Assembly.Location)
        Dim cDirectory As String = IO.Path.Combine(IO.Path.GetTempPath(), "smtest_" & Guid.NewGuid.ToString("N"))
        claDatumBusi.OpenSjj(cDirectory)
        Return cDirectory
    End Function
End Module
