''' <summary>
''' The Excel report templates of a project (wj1d rows) and their local copies (folder\ybmc.xlsx).
''' </summary>
Public Module modFilesOu2
    ''' <summary>Appends a new template row: the next ybbh, a free name, no fields, a unique key.</summary>
    Public Sub z_AddNewRow(ByVal oWj1dView As DataView, ByVal cBmc As String)
        Dim oTable As DataTable = oWj1dView.Table
        Dim oMax As Object = oTable.Compute("Max(ybbh)", "")
        Dim nYbbh As Integer = If(IsDBNull(oMax), 1, CInt(oMax) + 1)
        Dim n As Integer = nYbbh
        Do While oTable.Select("ybmc = '样板" & n.ToString & "'").Length > 0
            n += 1
        Loop
        Dim oRow As DataRow = oTable.NewRow()
        oRow("ybbh") = nYbbh
        oRow("ybmc") = "样板" & n.ToString
        oRow("ybgs") = ""
        oRow("uniquekey") = dllLihe_cj.UniqueStr()
        oRow("bmc") = cBmc
        oTable.Rows.Add(oRow)
    End Sub

    ''' <summary>The local copy of the template named cYbmc.</summary>
    Public Function z_GetTempYbFile(ByVal cFolder As String, ByVal cYbmc As String) As String
        Return cFolder & "\" & cYbmc & ".xlsx"
    End Function

    ''' <summary>The name under which the template ybbh is kept in the library database (ybwj).</summary>
    Public Function z_GetYbName(ByVal nYbbh As Integer) As String
        Return "Yb" & nYbbh.ToString & ".xlsx"
    End Function

    ''' <summary>
    ''' True when the name is not empty and is held by at most nFlag rows of the view (1: the row
    ''' being edited already holds it); else tells the user why.
    ''' </summary>
    Public Function z_IsOk_Ybmc(ByVal oWj1dView As DataView, ByVal cYbmc As String, ByVal nFlag As Integer) As Boolean
        If cYbmc.Trim = "" Then
            MessageBox.Show("‘样板名称’不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim nCount As Integer = 0
        For Each oRowV As DataRowView In oWj1dView
            If String.Equals(oRowV("ybmc").ToString.Trim, cYbmc.Trim, StringComparison.OrdinalIgnoreCase) Then nCount += 1
        Next
        If nCount > nFlag Then
            MessageBox.Show("‘样板名称’" & cYbmc.Trim & " 已经存在，请换一个名称！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    ''' <summary>Renames the local copy after the template was renamed; False (told) when that failed.</summary>
    Public Function z_YbmcChange(ByVal cYbmcNew As String, ByVal cYbmcOld As String, ByVal cFolder As String) As Boolean
        If cYbmcNew = cYbmcOld Then Return True
        Dim cOld As String = z_GetTempYbFile(cFolder, cYbmcOld)
        If Not IO.File.Exists(cOld) Then Return True
        Dim cNew As String = z_GetTempYbFile(cFolder, cYbmcNew)
        Try
            If IO.File.Exists(cNew) Then IO.File.Delete(cNew)
            IO.File.Move(cOld, cNew)
            Return True
        Catch ex As Exception
            MessageBox.Show("样板文件不能改名：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Module

''' <summary>Writes the Excel report templates (.xlsx, with EPPlus).</summary>
Public Module modOutExcel
    ''' <summary>
    ''' Makes the template cFile, or updates it: its first three rows are left to the user, row four
    ''' holds the headings aZdmc in order (written for a new file or when bRebuildHeads). A new file
    ''' takes the library's name cXxkmc as its title. Opens it when bOpen. Returns nAppRtn.
    ''' </summary>
    Public Function z_OutExce_Yb(ByVal bRebuildHeads As Boolean, ByVal bOpen As Boolean, ByVal aZdmc As Array, ByVal cFile As String, _
                                 ByVal cXxkmc As String, ByVal oLabel As Label, ByVal nAppRtn As Integer) As Integer
        dllLihe_cj.modNoWaitMess.ShowMess("正在生成样板文件，请稍候……", oLabel)
        Try
            Dim oFile As New IO.FileInfo(cFile)
            Dim bNew As Boolean = Not oFile.Exists
            Using oPackage As New OfficeOpenXml.ExcelPackage(oFile)
                Dim oBook As OfficeOpenXml.ExcelWorkbook = oPackage.Workbook
                Dim oSheet As OfficeOpenXml.ExcelWorksheet = If(oBook.Worksheets.Count > 0, oBook.Worksheets(1), oBook.Worksheets.Add("Sheet1"))
                If cXxkmc <> "" Then oBook.Properties.Title = cXxkmc
                If bNew OrElse bRebuildHeads Then
                    Dim nOldEnd As Integer = If(oSheet.Dimension Is Nothing, 0, oSheet.Dimension.End.Column)
                    For n As Integer = 1 To Math.Max(nOldEnd, aZdmc.Length)
                        oSheet.Cells(4, n).Value = If(n <= aZdmc.Length, aZdmc(n - 1), Nothing)
                    Next
                End If
                oPackage.Save()
            End Using
            If bOpen Then dllLihe_cj2.modOpenFile.OpenFileID(cFile)
        Catch ex As Exception
            MessageBox.Show("样板文件不能写入：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dllLihe_cj.modNoWaitMess.NoShow(oLabel)
        End Try
        Return nAppRtn
    End Function
End Module
