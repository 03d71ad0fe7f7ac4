Imports System.Data.SqlServerCe

Public Module modGlobal
    ''' <summary>The folder of the open data set.</summary>
    Public shaDataConllPath As String = ""
    ''' <summary>The program's own folder.</summary>
    Public shaDefaultPath As String = ""
    ''' <summary>The system's text size in percent; 100 is normal.</summary>
    Public shaSysSizeLarge As Integer = 100
    ''' <summary>The libraries of the open data set (table wj8 of JL.sdf).</summary>
    Public shaWJ8_v As DataView
    ''' <summary>The open connection to the data set's JL.sdf.</summary>
    Public zo_JLConnObj As SqlCeConnection
End Module

Public Module modUnique
    ''' <summary>A new unique key text.</summary>
    Public Function UniqueStr() As String
        Return UniqueStr2(dllCommon_cj.namEnvironment.UniqueLong())
    End Function

    ''' <summary>The key text of a number (for consecutive keys from one UniqueLong base).</summary>
    Public Function UniqueStr2(ByVal nNumber As Long) As String
        Return nNumber.ToString("x12")
    End Function
End Module
