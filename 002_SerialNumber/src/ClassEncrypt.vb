' Encrypts and decrypts text with Rijndael, using a key and IV that GenerateKeyFromPassword
' derives from a password with PBKDF2 (Rfc2898DeriveBytes), a fixed salt and 1000 iterations.
' Because the derivation is deterministic, the same password gives the same key and IV in both
' directions. That is what lets DecryptString reverse EncryptString. Text is UTF-8 encoded before
' encryption, and the cipher bytes travel as Base64. The one-argument overloads use the class
' constant as the password.
Imports System.Security.Cryptography
Imports System.Text

Public Class ClassEncrypt

    'パスワード（キー）
    Private Const EncryptPassword As String = "evtarex_encrypt"

    Public Shared Function EncryptString(ByVal sourceString As String) As String
        Return EncryptString(sourceString, EncryptPassword)
    End Function
    Public Shared Function EncryptString(ByVal sourceString As String, ByVal password As String) As String
        'RijndaelManagedオブジェクトを作成
        Dim rijndael As New RijndaelManaged()

        'パスワードから共有キーと初期化ベクトルを作成
        Dim key() As Byte = {}
        Dim iv() As Byte = {}
        ' With RijndaelManaged defaults, KeySize is 256 bits and BlockSize is 128 bits, so this
        ' yields a 32-byte key and a 16-byte IV.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        rijndael.Key = key
        rijndael.IV = iv

        'Input
        Dim sourceData As Byte() = System.Text.Encoding.UTF8.GetBytes(sourceString)
        'Encrypt
        Dim destData As Byte()
        Dim encryptor As ICryptoTransform = rijndael.CreateEncryptor()
        ' TransformFinalBlock encrypts everything in one call and applies the default PKCS7
        ' padding. A 5-byte input becomes 16 bytes, which is 24 Base64 characters, and a 16-byte
        ' input becomes 32 bytes.
        destData = encryptor.TransformFinalBlock(sourceData, 0, sourceData.Length)
        encryptor.Dispose()

        Return System.Convert.ToBase64String(destData)

    End Function
    Public Shared Function DecryptString(ByVal sourceString As String) As String
        Dim Rtn As String = ""
        Try
            ' A bad Base64 string and a wrong password both throw, and both end here as an empty
            ' string. Callers cannot tell a failure apart from an encrypted empty text.
            Rtn = DecryptString(sourceString, EncryptPassword)
        Catch ex As Exception
            Rtn = ""
        End Try
        Return Rtn
    End Function
    Public Shared Function DecryptString(ByVal sourceString As String, ByVal password As String) As String
        'RijndaelManagedオブジェクトを作成
        Dim rijndael As New RijndaelManaged()

        'パスワードから共有キーと初期化ベクトルを作成
        Dim key() As Byte = {}
        Dim iv() As Byte = {}
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        rijndael.Key = key
        rijndael.IV = iv

        ' This overload does not catch, so a non-Base64 input throws FormatException to the
        ' caller.
        Dim sourceData As Byte() = System.Convert.FromBase64String(sourceString)

        'Decrypt
        Dim destData As Byte()
        Dim decryptor As ICryptoTransform = rijndael.CreateDecryptor()
        destData = decryptor.TransformFinalBlock(sourceData, 0, sourceData.Length)
        decryptor.Dispose()

        'バイナリ文字列に変換
        Return System.Text.Encoding.UTF8.GetString(destData)
    End Function
    ''' <summary>
    ''' Key and IV come from the same deriveBytes stream, key first, so the IV is the next 16 bytes
    ''' after the key. Encryption and decryption both depend on this order.
    ''' </summary>
    Private Shared Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key() As Byte, ByVal blockSize As Integer, ByRef iv() As Byte)
        'ソルトを作成
        Dim salt As Byte() = System.Text.Encoding.UTF8.GetBytes("saltは必ず8バイト以上")
        'Rfc2898DeriveBytesオブジェクトを作成する
        Dim deriveBytes As New Rfc2898DeriveBytes(password, salt)
        'パスワード確認の繰り返し回数１０００回を指定
        deriveBytes.IterationCount = 1000
        '共有キーと初期化ベクトルを生成する
        key = deriveBytes.GetBytes(keySize \ 8)
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub


End Class
