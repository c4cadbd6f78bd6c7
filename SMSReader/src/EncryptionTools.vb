Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Module EncryptionTools

    ''' <summary>
    ''' Encrypt and Decrypt mirror each other. The key and vector are rebuilt from the arguments on
    ''' every call, so a string made by Encrypt comes back only when Decrypt gets the same pass
    ''' phrase, salt, hash name, iteration count, vector and key size.
    ''' </summary>
    Public Class RijndaelSimple
        ' YOU SHOULD NOT HAVE TO TOUCH THIS
        ' JUST CALL THE SUB's

        Public Shared Function Encrypt(ByVal plainText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
            Dim initVectorBytes As Byte()
            ' The vector string is read as ASCII bytes. With Rijndael's default 128-bit block in
            ' CBC mode it must come to exactly 16 bytes, or CreateEncryptor throws.
            initVectorBytes = Encoding.ASCII.GetBytes(initVector)
            Dim saltValueBytes As Byte()
            saltValueBytes = Encoding.ASCII.GetBytes(saltValue)
            Dim plainTextBytes As Byte()
            plainTextBytes = Encoding.UTF8.GetBytes(plainText)
            ' The key is derived from the pass phrase and salt by running the named hash
            ' passwordIterations times, so the same inputs always give the same key bytes.
            Dim password As New PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)
            Dim keyBytes As Byte()
            ' keySize is in bits and GetBytes wants bytes. For example, 256 / 8 gives 32 key
            ' bytes. The division yields a Double, which VB converts to the Integer argument.
            keyBytes = password.GetBytes(keySize / 8)
            Dim symmetricKey As New RijndaelManaged()
            symmetricKey.Mode = CipherMode.CBC
            Dim encryptor As ICryptoTransform
            encryptor = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)
            Dim memoryStream As New MemoryStream()
            Dim cryptoStream As New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)
            cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
            ' FlushFinalBlock pads and writes the last block. It must run before ToArray, or the
            ' final block would be missing from memoryStream.
            cryptoStream.FlushFinalBlock()
            Dim cipherTextBytes As Byte()
            cipherTextBytes = memoryStream.ToArray()
            memoryStream.Close()
            cryptoStream.Close()
            Dim cipherText As String
            ' Base64 turns the binary cipher into plain text that can be stored in the registry
            ' and passed back to Decrypt.
            cipherText = Convert.ToBase64String(cipherTextBytes)
            Return cipherText
        End Function


        Public Shared Function Decrypt(ByVal cipherText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
            Try
                Dim initVectorBytes As Byte()
                initVectorBytes = Encoding.ASCII.GetBytes(initVector)
                Dim saltValueBytes As Byte()
                saltValueBytes = Encoding.ASCII.GetBytes(saltValue)
                Dim cipherTextBytes As Byte()
                ' Input that is not valid Base64 throws here and is handled by the Catch below.
                cipherTextBytes = Convert.FromBase64String(cipherText)
                Dim password As New PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)
                Dim keyBytes As Byte()
                keyBytes = password.GetBytes(keySize / 8)
                Dim symmetricKey As New RijndaelManaged()
                symmetricKey.Mode = CipherMode.CBC
                Dim decryptor As ICryptoTransform
                decryptor = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)
                Dim memoryStream As New MemoryStream(cipherTextBytes)
                Dim cryptoStream As New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)
                Dim plainTextBytes As Byte()
                ' The buffer is at least as long as the cipher bytes, and the padded plain text is
                ' never longer, so it can hold the whole result. decryptedByteCount records how
                ' much of it Read filled.
                ReDim plainTextBytes(cipherTextBytes.Length)
                Dim decryptedByteCount As Integer
                decryptedByteCount = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)
                memoryStream.Close()
                cryptoStream.Close()
                Dim plainText As String
                ' Only the counted bytes are decoded, so the unused tail of the buffer does not
                ' reach the string.
                plainText = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)
                Return plainText
            Catch ex As Exception
                ' Any failure, such as bad Base64, a wrong key or bad padding, is written to the
                ' console. The function then ends without a Return, so the caller receives
                ' Nothing.
                Console.Write(ex.Message)
            End Try

        End Function

    End Class

    Public Function CreateKey(ByVal sUserFullName, ByVal sUserEmail) As String
        Dim sInfoToEncrypt As String = sUserFullName & sUserEmail
        ' These settings must match CheckKey value for value; changing any one makes every key
        ' issued before unreadable.
        Dim passPhrase As String = "YOUR_PASSPHRASE"
        ' can be any string
        Dim saltValue As String = "YOUR_SALT"
        ' can be any string
        Dim hashAlgorithm As String = "SHA1"
        ' can be "MD5"
        Dim passwordIterations As Integer = 2
        ' can be any number
        Dim initVector As String = "YOUR_16_BYTE_IV!"
        ' must be 16 bytes
        Dim keySize As Integer = 256
        ' can be 192 or 128
        Dim cipherText As String = RijndaelSimple.Encrypt(sInfoToEncrypt, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
        Return cipherText
    End Function

    ''' <summary>
    ''' The key is accepted when the decrypted text contains the name followed by the email and both
    ''' are non-empty. Otherwise it returns False.
    ''' </summary>
    Public Function CheckKey(ByVal sUserFullName As String, ByVal sUserEmail As String, ByVal sKey As String) As Boolean
        Try
            Dim passPhrase As String = "YOUR_PASSPHRASE"
            ' can be any string
            Dim saltValue As String = "YOUR_SALT"
            ' can be any string
            Dim hashAlgorithm As String = "SHA1"
            ' can be "MD5"
            Dim passwordIterations As Integer = 2
            ' can be any number
            Dim initVector As String = "YOUR_16_BYTE_IV!"
            ' must be 16 bytes
            Dim keySize As Integer = 256
            ' can be 192 or 128
            Dim plainText As String
            plainText = RijndaelSimple.Decrypt(sKey, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
            Console.WriteLine(plainText)
            ' InStr returns a 1-based position, or 0 when the text is absent or when Decrypt
            ' returned Nothing. A Nothing name or email throws on Length, and the Catch turns that
            ' into False.
            If InStr(plainText, sUserFullName & sUserEmail) > 0 And sUserFullName.Length > 0 And sUserEmail.Length > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks a key of the third version: its own pass phrase, salt and vector, and the decrypted
    ''' text must be exactly the name followed by the email.
    ''' </summary>
    Public Function CheckKey3(ByVal sUserFullName As String, ByVal sUserEmail As String, ByVal sKey As String) As Boolean
        Try
            Dim passPhrase As String = "YOUR_PASSPHRASE_V3"
            Dim saltValue As String = "YOUR_SALT_V3"
            Dim hashAlgorithm As String = "SHA1"
            Dim passwordIterations As Integer = 3
            Dim initVector As String = "YOUR_16_BYTE_IV3"
            ' must be 16 bytes
            Dim keySize As Integer = 256
            Dim plainText As String
            plainText = RijndaelSimple.Decrypt(sKey, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
            ' Decrypt signals failure by returning Nothing, so that case is rejected here before
            ' comparing.
            If plainText Is Nothing Or sUserFullName.Length = 0 Or sUserEmail.Length = 0 Then
                Return False
            End If
            Return plainText = sUserFullName & sUserEmail
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
