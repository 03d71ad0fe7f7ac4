''' <summary>
''' The registration of this computer: its identification code and the saved number.
''' The number is the maker's RSA signature (SHA-256, PKCS#1, Base64) of the identification code;
''' only the public half of the maker's key is here, so no valid number can be made in this project.
''' </summary>
Public Class claZchm
    Private Const zc_PublicKey As String = "<RSAKeyValue><Modulus>r7fm89oM9Ef2QXkQijYuWNRyvz2rxkKmKDmnHvkr3mLn1WPqY2dS26CIFowuFs05N/hi7dF6Ffb6z4ckduaOidOLINnL8egjEGnlR8oqwWuNj3kOu2958AvyLx8BUarBbca1sbYuGefrggrwzWb0koh9sUFpghdweWeyY1JmKg8=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"

    ''' <summary>The file in the program's folder that keeps the registration number.</summary>
    Private Shared Function z_RegFile() As String
        Return shaDefaultPath & "\Zchm.cj"
    End Function

    ''' <summary>This computer's identification code: a hash of its name and the user's name.</summary>
    Private Shared Function z_Sbm() As String
        Dim aHash() As Byte
        Using oSha As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create()
            aHash = oSha.ComputeHash(Text.Encoding.UTF8.GetBytes(Environment.MachineName & "|" & Environment.UserName))
        End Using
        Dim cHex As String = BitConverter.ToString(aHash, 0, 8).Replace("-", "")
        Return cHex.Substring(0, 4) & "-" & cHex.Substring(4, 4) & "-" & cHex.Substring(8, 4) & "-" & cHex.Substring(12, 4)
    End Function

    ''' <summary>"" when the number is the maker's signature of this computer's code; else the reason.</summary>
    Private Shared Function z_CheckZchm(ByVal cZchm As String) As String
        If cZchm = "" Then Return "请输入注册号码。"
        Dim aSign() As Byte
        Try
            aSign = Convert.FromBase64String(cZchm)
        Catch ex As FormatException
            Return "注册号码格式不正确。"
        End Try
        Using oRsa As New Security.Cryptography.RSACryptoServiceProvider
            oRsa.FromXmlString(zc_PublicKey)
            Try
                If oRsa.VerifyData(Text.Encoding.UTF8.GetBytes(z_Sbm()), aSign, Security.Cryptography.HashAlgorithmName.SHA256, Security.Cryptography.RSASignaturePadding.Pkcs1) Then Return ""
            Catch ex As Security.Cryptography.CryptographicException
            End Try
        End Using
        Return "注册号码与本机识别码不符。"
    End Function

    ''' <summary>True when the saved number is valid for this computer.</summary>
    Public Shared Function IsRegist() As Boolean
        If Not IO.File.Exists(z_RegFile()) Then Return False
        Return z_CheckZchm(IO.File.ReadAllText(z_RegFile()).Trim) = ""
    End Function

    ''' <summary>The saved number once registered; else this computer's identification code.</summary>
    Public Shared Function GetZCHM1() As String
        If IsRegist() Then Return IO.File.ReadAllText(z_RegFile()).Trim
        Return z_Sbm()
    End Function

    ''' <summary>"" when the number is valid and saved; else the reason. (bFlag, nFlag are not used here.)</summary>
    Public Function z_SaveRegFile(ByVal cZchm As String, ByVal bFlag As Boolean, ByVal nFlag As Integer) As String
        Dim cReason As String = z_CheckZchm(cZchm)
        If cReason <> "" Then Return cReason
        Try
            IO.File.WriteAllText(z_RegFile(), cZchm)
        Catch ex As Exception
            Return "注册号码不能保存：" & ex.Message
        End Try
        Return ""
    End Function
End Class

''' <summary>
''' Stand-in for the online-registration service (a licence server): it always refuses, with a
''' result "--NO" and the reason, and closes as soon as it is shown.
''' </summary>
Public Class forRegistWeb
    Inherits Form

    Public zc_ZcResult As String = ""

    Public Sub New(ByVal cSbm As String)
        zc_ZcResult = "--NO在线注册服务不可用（本机只有替身），识别码 " & cSbm & " 未能取得注册号码。"
    End Sub

    Private Sub forRegistWeb_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        DialogResult = DialogResult.OK
    End Sub
End Class
