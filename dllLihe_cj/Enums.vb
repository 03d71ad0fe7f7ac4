Namespace Enums
    ''' <summary>A user's access to a project (wj5.XmQx_i): full above edit.</summary>
    Public Enum XmAccessQx
        qx_none = 0
        qx_ck = 1
        qx_bj = 2
        QwQx_507 = 3
    End Enum

    ''' <summary>A user's access to a library (wj8.XxkQx_i): 1 is full.</summary>
    Public Enum XxkAccessQx
        qx_none = 0
        qx_full = 1
        qx_read = 2
    End Enum

    ''' <summary>What a library is for (wj8.XxkPurpose_i).</summary>
    Public Enum XxkPurpose
        Normal = 0
        Tiku = 1
        AddFlPage = 2
        ChChWj = 3
        stuJbBg = 4
    End Enum

    Public Enum DatumOperDetail
        DirRename = 1
        ybwjClear = 2
        ModifyFl = 3
        测试Mssql = 4
    End Enum
End Namespace
