Imports System.Data.SqlClient

''' <summary>
''' The data layer: the data set's JL.sdf (shared connection zo_JLConnObj) and the libraries, each
''' a local Slwl_wj.sdf in its folder (DaType_n 1) or a database on a server (DaType_n 0).
''' </summary>
Public Class claDatumBusi

    ''' <summary>The part of a connection string that names the database file.</summary>
    Public Shared Function LocaConnPara_jh(ByVal cFile As String) As String
        Return "Data Source=" & cFile
    End Function

    ''' <summary>Makes the database file from a schema file (SQL text in the program's schema folder).</summary>
    Public Shared Sub CreateSdf(ByVal cFile As String, ByVal cSchema As String)
        Dim cConn As String = DatumDea_s.GetConnectStr(LocaConnPara_jh(cFile), "")
        Using oEngine As New SqlCeEngine(cConn)
            oEngine.CreateDatabase()
        End Using
        Using oConn As New SqlCeConnection(cConn)
            oConn.Open()
            Using oCmd As New SqlCeCommand(IO.File.ReadAllText(IO.Path.Combine(shaDefaultPath, "schema", cSchema)), oConn)
                oCmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Opens the data set in the folder (made from the schema where the folder holds none): fills
    ''' shaDataConllPath, zo_JLConnObj and shaWJ8_v.
    ''' </summary>
    Public Shared Sub OpenSjj(ByVal cDirectory As String)
        DetachSjj()
        IO.Directory.CreateDirectory(IO.Path.Combine(cDirectory, "OutPut"))
        If Not DTConllExist(cDirectory) Then CreateSdf(cDirectory & "\JL.sdf", "JL.sql")
        shaDataConllPath = cDirectory
        shaWJ8_v = GetJlView("wj8", "Select * From wj8 Order By xxkbh")
    End Sub

    ''' <summary>Closes the shared connection to the current data set.</summary>
    Public Shared Sub DetachSjj()
        If zo_JLConnObj IsNot Nothing Then
            zo_JLConnObj.Close()
            zo_JLConnObj = Nothing
        End If
    End Sub

    Private Shared Function z_JLConn() As SqlCeConnection
        If zo_JLConnObj Is Nothing Then
            zo_JLConnObj = New SqlCeConnection(DatumDea_s.GetConnectStr(LocaConnPara_jh(shaDataConllPath & "\JL.sdf"), ""))
        End If
        If zo_JLConnObj.State <> ConnectionState.Open Then zo_JLConnObj.Open()
        Return zo_JLConnObj
    End Function

    ''' <summary>A table of JL.sdf, read by the statement.</summary>
    Public Shared Function GetJlView(ByVal cTable As String, ByVal cSql As String) As DataView
        Dim oTable As New DataTable(cTable)
        Using oAdapter As New SqlCeDataAdapter(cSql, z_JLConn())
            oAdapter.Fill(oTable)
        End Using
        Return New DataView(oTable)
    End Function

    ''' <summary>Runs a statement on JL.sdf with its values as the parameters @p0, @p1, …</summary>
    Public Shared Function ChangeJl(ByVal cSql As String, ByVal ParamArray aValues() As Object) As Integer
        Using oCmd As New SqlCeCommand(cSql, z_JLConn())
            For n As Integer = 0 To aValues.Length - 1
                oCmd.Parameters.AddWithValue("@p" & n, aValues(n))
            Next
            Return oCmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' Makes a new local library for the purpose: its folder with Slwl_wj.sdf from the schema and
    ''' its wj8 row (full access); shaWJ8_v is read again. Returns its number.
    ''' </summary>
    Public Shared Function NewXxk(ByVal nPurpose As Enums.XxkPurpose) As Integer
        Dim oMax As Object = GetJlView("wj8", "Select Max(xxkbh) As nMax From wj8").Table.Rows(0)("nMax")
        Dim nXxkbh As Integer = If(IsDBNull(oMax), 1, CInt(oMax) + 1)
        Dim cDirectory As String = shaDataConllPath & "\Xxk" & nXxkbh.ToString("000")
        IO.Directory.CreateDirectory(cDirectory)
        CreateSdf(cDirectory & "\Slwl_wj.sdf", "Slwl_wj.sql")
        ChangeJl("Insert Into wj8 (xxkbh, xxkmc, xxklj, DaType_n, XxkPurpose_i, XxkQx_i) Values (@p0, @p1, @p2, 1, @p3, 1)", _
                 nXxkbh, claPubuni2.cMc_Xxk & nXxkbh.ToString, cDirectory, CInt(nPurpose))
        shaWJ8_v = GetJlView("wj8", "Select * From wj8 Order By xxkbh")
        Return nXxkbh
    End Function

    ''' <summary>A connection string of the library's local database.</summary>
    Public Shared Function XxkConnStr(ByVal oWj8RowV As DataRowView) As String
        Return DatumDea_s.GetConnectStr(LocaConnPara_jh(oWj8RowV("xxklj").ToString.Trim & "\Slwl_wj.sdf"), "")
    End Function

    ''' <summary>A table of the library, read by the statement with its values as @p0, @p1, …</summary>
    Public Shared Function GetXxkTable(ByVal oWj8RowV As DataRowView, ByVal cTable As String, ByVal cSql As String, _
                                       ByVal ParamArray aValues() As Object) As DataTable
        Dim oTable As New DataTable(cTable)
        If CInt(oWj8RowV("DaType_n")) = 0 Then
            Using oConn As New SqlConnection(oWj8RowV("sqllj").ToString), oCmd As New SqlCommand(cSql, oConn)
                For n As Integer = 0 To aValues.Length - 1
                    oCmd.Parameters.AddWithValue("@p" & n, aValues(n))
                Next
                Using oAdapter As New SqlDataAdapter(oCmd)
                    oAdapter.Fill(oTable)
                End Using
            End Using
        Else
            Using oConn As New SqlCeConnection(XxkConnStr(oWj8RowV)), oCmd As New SqlCeCommand(cSql, oConn)
                For n As Integer = 0 To aValues.Length - 1
                    oCmd.Parameters.AddWithValue("@p" & n, aValues(n))
                Next
                oConn.Open()
                Using oAdapter As New SqlCeDataAdapter(oCmd)
                    oAdapter.Fill(oTable)
                End Using
            End Using
        End If
        Return oTable
    End Function

    ''' <summary>The library's projects, the listed codes (such as "'001','998'") left out.</summary>
    Public Shared Function GetWj5View(ByVal oWj8RowV As DataRowView, ByVal cBmc_jh As String) As DataView
        Dim cSql As String = "Select * From wj5"
        If cBmc_jh IsNot Nothing AndAlso cBmc_jh.Trim <> "" Then cSql &= " Where bmc Not In (" & cBmc_jh & ")"
        Return New DataView(GetXxkTable(oWj8RowV, "wj5", cSql & " Order By bmc"))
    End Function

    ''' <summary>The row of the library xxkbh, Nothing when there is none.</summary>
    Public Shared Function GetWj8RowV(ByVal oWj8View As DataView, ByVal nXxkbh As Integer) As DataRowView
        Return GetRowView(oWj8View, "xxkbh", nXxkbh)
    End Function

    ''' <summary>The first row whose field holds the value, Nothing when there is none.</summary>
    Public Shared Function GetRowView(ByVal oView As DataView, ByVal cField As String, ByVal oValue As Object) As DataRowView
        If oView Is Nothing Then Return Nothing
        For Each oRowV As DataRowView In oView
            If oRowV(cField).ToString.Trim = oValue.ToString.Trim Then Return oRowV
        Next
        Return Nothing
    End Function

    ''' <summary>Runs the statement on the library with its values as the parameters @p0, @p1, …</summary>
    Private Shared Function z_ChangeXxk(ByVal oWj8RowV As DataRowView, ByVal cSql As String, ByVal ParamArray aValues() As Object) As Integer
        If CInt(oWj8RowV("DaType_n")) = 0 Then
            Using oConn As New SqlConnection(oWj8RowV("sqllj").ToString), oCmd As New SqlCommand(cSql, oConn)
                For n As Integer = 0 To aValues.Length - 1
                    oCmd.Parameters.AddWithValue("@p" & n, aValues(n))
                Next
                oConn.Open()
                Return oCmd.ExecuteNonQuery()
            End Using
        End If
        Using oConn As New SqlCeConnection(XxkConnStr(oWj8RowV)), oCmd As New SqlCeCommand(cSql, oConn)
            For n As Integer = 0 To aValues.Length - 1
                oCmd.Parameters.AddWithValue("@p" & n, aValues(n))
            Next
            oConn.Open()
            Return oCmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>Runs the statement on the library: the rows it changed.</summary>
    Public Shared Function ChangeTable(ByVal oWj8RowV As DataRowView, ByVal cSql As String) As Integer
        Return z_ChangeXxk(oWj8RowV, cSql)
    End Function

    ''' <summary>Runs the statement on the library with the value for its "?".</summary>
    Public Shared Function ChangeTable(ByVal oWj8RowV As DataRowView, ByVal cSql As String, ByVal oValue As Object) As Integer
        Return z_ChangeXxk(oWj8RowV, cSql.Replace("?", "@p0"), oValue)
    End Function

    ''' <summary>Runs the statements on the library in one transaction, all or none: "" when done, else the error.</summary>
    Public Shared Function ChangeTable(ByVal oWj8RowV As DataRowView, ByVal aSqls() As String, _
                                       ByVal nDetail As Enums.DatumOperDetail) As String
        Try
            If CInt(oWj8RowV("DaType_n")) = 0 Then
                Using oConn As New SqlConnection(oWj8RowV("sqllj").ToString)
                    oConn.Open()
                    Using oTrans As SqlTransaction = oConn.BeginTransaction()
                        For Each cSql As String In aSqls
                            If cSql IsNot Nothing AndAlso cSql <> "" Then
                                Using oCmd As New SqlCommand(cSql, oConn, oTrans)
                                    oCmd.ExecuteNonQuery()
                                End Using
                            End If
                        Next
                        oTrans.Commit()
                    End Using
                End Using
            Else
                Using oConn As New SqlCeConnection(XxkConnStr(oWj8RowV))
                    oConn.Open()
                    Using oTrans As SqlCeTransaction = oConn.BeginTransaction()
                        For Each cSql As String In aSqls
                            If cSql IsNot Nothing AndAlso cSql <> "" Then
                                Using oCmd As New SqlCeCommand(cSql, oConn, oTrans)
                                    oCmd.ExecuteNonQuery()
                                End Using
                            End If
                        Next
                        oTrans.Commit()
                    End Using
                End Using
            End If
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>Copies the project's categories to the library's other projects: "" or the error.</summary>
    Public Shared Function CopyFltoAllXm(ByVal oWj8RowV As DataRowView, ByVal cBmc As String) As String
        ' The bookmark folder 998 is no data table and keeps its own; so does 403 in a ChChWj library.
        Dim cTargets As String = "bmc In (Select bmc From wj5 Where bmc Not In ('998'" & _
            If(CInt(oWj8RowV("XxkPurpose_i")) = Enums.XxkPurpose.ChChWj, ",'403'", "") & "))"
        Try
            z_ChangeXxk(oWj8RowV, "Delete From wj2 Where bmc <> @p0 And " & cTargets, cBmc)
            z_ChangeXxk(oWj8RowV, "Insert Into wj2 (bmc, wjfl, flsm, flsx, bkey) Select wj5.bmc, wj2.wjfl, wj2.flsm, wj2.flsx, wj2.bkey" & _
                " From wj5, wj2 Where wj2.bmc = @p0 And wj5.bmc <> wj2.bmc And wj5." & cTargets, cBmc)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Stores a template file in the library database (table ybwj) in place of the one kept under
    ''' that name: "" when done or when there is no such file, else the error.
    ''' </summary>
    Public Shared Function YbwjUpLoad(ByVal oWj8RowV As DataRowView, ByVal cBmc As String, ByVal cYbName As String, _
                                      ByVal cFile As String, ByVal tTime As Date) As String
        If Not IO.File.Exists(cFile) Then Return ""
        Try
            Dim aBytes() As Byte = IO.File.ReadAllBytes(cFile)
            YbwjDelete(oWj8RowV, cBmc, cYbName)
            z_ChangeXxk(oWj8RowV, "Insert Into ybwj (bmc, ybname, ybfile, ybtime) Values (@p0, @p1, @p2, @p3)", cBmc, cYbName, aBytes, tTime)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>Writes a stored template file to the file: "" when done, else why not.</summary>
    Public Shared Function YbwjDownLoad(ByVal oWj8RowV As DataRowView, ByVal cBmc As String, ByVal cYbName As String, _
                                        ByVal cFile As String) As String
        Try
            Dim oTable As DataTable = GetXxkTable(oWj8RowV, "ybwj", "Select ybfile From ybwj Where bmc = @p0 AND ybname = @p1", cBmc, cYbName)
            If oTable.Rows.Count = 0 OrElse IsDBNull(oTable.Rows(0)("ybfile")) Then Return "没有保存的样板文件：" & cYbName
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(cFile))
            IO.File.WriteAllBytes(cFile, oTable.Rows(0)("ybfile"))
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>Removes a stored template file: "" when done, else the error.</summary>
    Public Shared Function YbwjDelete(ByVal oWj8RowV As DataRowView, ByVal cBmc As String, ByVal cYbName As String) As String
        Try
            z_ChangeXxk(oWj8RowV, "Delete From ybwj Where bmc = @p0 AND ybname = @p1", cBmc, cYbName)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
End Class
