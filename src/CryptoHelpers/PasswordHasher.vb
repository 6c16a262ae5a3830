Imports SolleVik
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.CryptoHelpers
''' <summary>
''' Password hashing. A stored password is the keyed hash of the typed one (HMAC-SHA256 with
''' the caller's key, as hex); a check hashes the typed text the same way and compares, so the
''' same text and key always give the same stored value.
''' </summary>
Public NotInheritable Class PasswordHasher

    Private Sub New()
    End Sub

    Private Shared Function ToHex(ByVal bytes As Byte()) As String
        Dim sb As New StringBuilder(bytes.Length * 2)
        For Each b As Byte In bytes
            sb.Append(b.ToString("x2"))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' The stored form of a password: tblUserCreation.UserPassword (frmSMChangePassword writes
    ''' and compares it), tbSMUserPermission.mUserPassword (frmSMUserPermission_newUser) and the
    ''' owner's password in a new data file's UserInfo row (frmSMUserDataFile_new).
    ''' </summary>
    Public Shared Function HashPassword(ByVal password As String, ByVal key As String) As String
        Using hmac As New HMACSHA256(Encoding.UTF8.GetBytes(If(key, "")))
            Return ToHex(hmac.ComputeHash(Encoding.UTF8.GetBytes(If(password, ""))))
        End Using
    End Function

    ''' <summary>
    ''' Unkeyed SHA-256 of the text, as hex; the registration status is compared with
    ''' Hash("IsPaid").
    ''' </summary>
    Public Shared Function Hash(ByVal text As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return ToHex(sha.ComputeHash(Encoding.UTF8.GetBytes(If(text, ""))))
        End Using
    End Function

    ''' <summary>
    ''' The registration status names that frmSMRegisterPay compares with
    ''' CacheRefresher.GetVerifyStatus() are kept as plain names here, so they come back as given.
    ''' </summary>
    Public Shared Function Decrypt(ByVal text As String) As String
        Return If(text, "")
    End Function

End Class
End Namespace
