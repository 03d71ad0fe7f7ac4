''' <summary>
''' Deletes the records selected in the file manager (the job of forDeleteFile).
''' </summary>
Public Module modDeleteFile
    ''' <summary>
    ''' Deletes the selected records: 0 for good with their attachments (in the bookmark folder 998
    ''' the bookmarks' sources), 1 into the wastebasket, 2 only the bookmarks (folder 998). A bookmark
    ''' whose source cannot be reached is refused and counted in nNotDel. The file manager shows the
    ''' records as they now are. "" when done, else the error.
    ''' </summary>
    Public Function z_DeleteFile(ByVal oFileManager As forFileManager, ByVal oSeleView As DataView, ByVal oLabel As Label, _
                                 ByVal nDeleType As Integer, ByRef nNotDel As Integer) As String
        Dim oWj8RowV As DataRowView = oFileManager.Wj8RowV
        Dim cBmc As String = oFileManager.wj5RowV("bmc").ToString.Trim
        Dim n As Integer = 0
        Try
            For Each oRowV As DataRowView In oSeleView
                n += 1
                modNoWaitMess.ShowMess("正在删除第 " & n.ToString & "／" & oSeleView.Count.ToString & " 条记录……", oLabel)
                Dim cRqsj As String = oRowV("rqsj").ToString.Trim
                If nDeleType = 1 Then
                    claDatumBusi.ChangeTable(oWj8RowV, "Update wj1_" & cBmc & " Set wjfl = 'zzzzzz' Where rqsj = ?", cRqsj)
                ElseIf nDeleType = 2 Then
                    claDatumBusi.ChangeTable(oWj8RowV, "Delete From wj1_" & cBmc & " Where rqsj = ?", cRqsj)
                ElseIf cBmc = "998" Then
                    If Not z_DeleteRecord(oWj8RowV, oRowV("sq_bmc").ToString.Trim, oRowV("sq_rqsj").ToString.Trim) Then nNotDel += 1
                Else
                    z_DeleteRecord(oWj8RowV, cBmc, cRqsj)
                End If
            Next
            oFileManager.z_LoadXm()
        Catch ex As Exception
            Return ex.Message
        Finally
            modNoWaitMess.NoShow(oLabel)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Deletes the record rqsj of the project bmc for good with its attachment files and the
    ''' bookmarks on it; False when the project is missing or may not be edited, or the record is gone.
    ''' </summary>
    Private Function z_DeleteRecord(ByVal oWj8RowV As DataRowView, ByVal cBmc As String, ByVal cRqsj As String) As Boolean
        Dim oWj5 As DataTable = claDatumBusi.GetXxkTable(oWj8RowV, "wj5", "Select XmQx_i From wj5 Where bmc = @p0", cBmc)
        If oWj5.Rows.Count = 0 OrElse CInt(oWj5.Rows(0)("XmQx_i")) < Enums.XmAccessQx.qx_bj Then Return False
        Dim oWj1 As DataTable = claDatumBusi.GetXxkTable(oWj8RowV, "wj1_" & cBmc, "Select filenames From wj1_" & cBmc & " Where rqsj = @p0", cRqsj)
        If oWj1.Rows.Count = 0 Then Return False

        claDatumBusi.ChangeTable(oWj8RowV, "Delete From wj1_" & cBmc & " Where rqsj = ?", cRqsj)
        For Each oSqRow As DataRow In claDatumBusi.GetXxkTable(oWj8RowV, "wj1_998", _
                "Select rqsj From wj1_998 Where sq_bmc = @p0 And sq_rqsj = @p1", cBmc, cRqsj).Rows
            claDatumBusi.ChangeTable(oWj8RowV, "Delete From wj1_998 Where rqsj = ?", oSqRow("rqsj").ToString)
        Next
        For Each cFile As String In FilenamesToArr(oWj1.Rows(0)("filenames").ToString)
            Dim cPath As String = IO.Path.Combine(oWj8RowV("xxklj").ToString.Trim, cFile.Trim)
            If IO.File.Exists(cPath) Then IO.File.Delete(cPath)
        Next
        Return True
    End Function
End Module
