Imports System.Configuration
Imports System.Security.Cryptography
Imports System.Text
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace TALMEBEX.Infrastructure.Library

    ''' <summary>A list the client binds its controls to.</summary>
    Public Class ClientList(Of T)
        Inherits List(Of T)
    End Class

    ''' <summary>One entry of a combo box: the code behind it and the text shown.</summary>
    Public Class cComboHelper
        Private ReadOnly _value As String
        Private ReadOnly _description As String

        Public Sub New(ByVal value As String, ByVal description As String)
            _value = value
            _description = description
        End Sub

        Public ReadOnly Property Value() As String
            Get
                Return _value
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return _description
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Decrypts the values the client stores encrypted: base64 of AES-256-CBC with PKCS7 padding,
    ''' under the client's key and initialisation vector.
    ''' </summary>
    Public Class CryptTool
        Private Const KeyHex As String = "929b8cf21a68dbe92ec32d06525a6c0f1d5f83b5dcdc151f14c5cea371d06e9c"
        Private Const IVHex As String = "2d61e5113a4d2a40b68bb14c6c061949"

        Public Function Decrypt(ByVal cipherText As String) As String
            Using aes As Aes = Aes.Create()
                aes.Key = FromHex(KeyHex)
                aes.IV = FromHex(IVHex)
                Dim cipher As Byte() = Convert.FromBase64String(cipherText)
                Using decryptor As ICryptoTransform = aes.CreateDecryptor()
                    Return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(cipher, 0, cipher.Length))
                End Using
            End Using
        End Function

        Private Shared Function FromHex(ByVal hex As String) As Byte()
            Return Enumerable.Range(0, hex.Length \ 2).Select(Function(i) Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray()
        End Function
    End Class

End Namespace

Namespace TALMEBEX.Infrastructure.Targets

    ''' <summary>Reads the stored user and encrypted password from the program's configuration
    ''' (appSettings "UserID" and "Password").</summary>
    Public Class AuthenticationService
        Public Function GetAppSettings() As cUserApplicationSettings
            Return New cUserApplicationSettings With { _
                .UserID = ConfigurationManager.AppSettings("UserID"), _
                .Password = ConfigurationManager.AppSettings("Password")}
        End Function
    End Class

End Namespace
