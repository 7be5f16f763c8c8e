<Serializable()> Public Class EncryptionError
    Inherits Exception

    Sub New()
        MyBase.New
    End Sub

    Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class

'This class Includes:

'the main Encrypt and Decrypt Methods 
'several overloads of both Encrypt and Decrypt
'an Encrypt byte[] method with a specific IV and Key
'a Decrypt byte[] method with a specific IV and Key
'A Throw class that is Serializeable and throws when something goes wrong

Public Class EncDec

    ''' <summary>
    ''' Encrypt method for this Class that will
    ''' encrypt the provides byte array with the provided key and IV
    ''' </summary>
    ''' <param name="clearData">unencrypted byte array</param>
    ''' <param name="Key">key to encrypt it with</param>
    ''' <param name="IV">IV to encrypt it with</param>
    ''' <returns>encrypted byte array</returns>
    Public Shared Function Encrypt(ByVal clearData() As Byte, _
                                   ByVal Key() As Byte, _
                                   ByVal IV() As Byte) As Byte()
        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()
        Dim cs As System.Security.Cryptography.CryptoStream = Nothing
        Try
            Dim alg As System.Security.Cryptography.Rijndael = System.Security.Cryptography.Rijndael.Create()
            alg.Key = Key
            alg.IV = IV
            cs = New System.Security.Cryptography.CryptoStream(ms, _
                  alg.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(clearData, 0, clearData.Length)
            cs.Close()
            Return ms.ToArray()

        Catch ex As Exception

            Throw New EncryptionError("Error in encrypt byte[] with key method: '" + ex.Message + "'")

        Finally

            If cs IsNot Nothing Then
                cs.Close()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Encrypt a string using AES and a given password
    ''' </summary>
    ''' <param name="clearText">unencrypted text to be encrypted</param>
    ''' <param name="Password">password to encrypt it with</param>
    ''' <returns>encrypted string</returns>
    Public Shared Function Encrypt(ByVal clearText As String, _
                                   ByVal Password As String) As String
        Try
            Dim clearBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(clearText)
            Dim pdb As System.Security.Cryptography.PasswordDeriveBytes = _
                New System.Security.Cryptography.PasswordDeriveBytes(Password, _
                                                                     New Byte() {&H0, &H0, &H0, &H0, _
                                                                                 &H0, &H0, &H0, &H0, _
                                                                                 &H0, &H0})
            Dim encryptedData() As Byte = Encrypt(clearBytes, _
                                                  pdb.GetBytes(32), _
                                                  pdb.GetBytes(16))
            Return Convert.ToBase64String(encryptedData)
        Catch ex As EncryptionError
            Throw ex
        Catch ex As Exception
            Throw New EncryptionError("Error in encrypt string method: '" + ex.Message + "'")
        End Try

    End Function

    ''' <summary>
    ''' Encrypt a byte array with a given password 
    ''' </summary>
    ''' <param name="clearData">byte array to encrypt</param>
    ''' <param name="Password">password to encrypt it with</param>
    ''' <returns>encrypted byte array</returns>
    Public Shared Function Encrypt(ByVal clearData() As Byte, _
                                   ByVal Password As String) As Byte()

        Try
            Dim pdb As System.Security.Cryptography.PasswordDeriveBytes = _
                New System.Security.Cryptography.PasswordDeriveBytes(Password, _
                                                                     New Byte() {&H0, &H0, &H0, &H0, _
                                                                                 &H0, &H0, &H0, &H0, _
                                                                                 &H0, &H0})
            Return Encrypt(clearData, _
                           pdb.GetBytes(32), _
                           pdb.GetBytes(16))

        Catch ex As EncryptionError
            Throw ex
        Catch ex As Exception
            Throw New EncryptionError("Error in encrypt byte[] with password method: '" + ex.Message + "'")
        End Try

    End Function

    ''' <summary>
    ''' Decrypt method that will decrypt the provided byte array
    ''' with the provided key and iv
    ''' </summary>
    ''' <param name="cipherData">encrypted byte array</param>
    ''' <param name="Key">key to decrypt it with</param>
    ''' <param name="IV">IV to decrypt it with</param>
    ''' <returns>unencrypted byte array</returns>
    Public Shared Function Decrypt(ByVal cipherData() As Byte, _
                                   ByVal Key() As Byte, _
                                   ByVal IV() As Byte) As Byte()
        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()

        Dim cs As System.Security.Cryptography.CryptoStream = Nothing
        Try

            Dim alg As System.Security.Cryptography.Rijndael = System.Security.Cryptography.Rijndael.Create()
            alg.Key = Key
            alg.IV = IV
            cs = New System.Security.Cryptography.CryptoStream(ms, _
             alg.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(cipherData, 0, cipherData.Length)
            cs.Close()
            Return ms.ToArray()

        Catch ex As Exception

            Throw New EncryptionError("Error in decrypt with key method: '" + ex.Message + "'")

        Finally

            If cs IsNot Nothing Then
                cs.Close()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Check to see if something is base64 or not
    ''' </summary>
    ''' <param name="base64String">string to check</param>
    ''' <returns>true or false based on if it is a base64 string or not</returns>
    Public Shared Function IsBase64(ByVal base64String As String) As Boolean
        If base64String.Replace(" ", "").Length Mod 4 <> 0 Then
            Return False
        End If
        Try
            Convert.FromBase64String(base64String)
            Return True
        Catch ex As FormatException
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Decrypt a given string with AES using a password
    ''' </summary>
    ''' <param name="cipherText">encrypted string to decrypt</param>
    ''' <param name="Password">password to decrypt it with</param>
    ''' <returns>decrypted string</returns>
    Public Shared Function Decrypt(ByVal cipherText As String, _
                                   ByVal Password As String) As String

        Try

            Dim cipherBytes() As Byte = Convert.FromBase64String(cipherText)
            Dim pdb As System.Security.Cryptography.PasswordDeriveBytes = _
                New System.Security.Cryptography.PasswordDeriveBytes(Password, _
                                                                     New Byte() {&H0, &H0, &H0, &H0, _
                                        &H0, &H0, &H0, &H0, _
                                        &H0, &H0})
            Dim decryptedData() As Byte = Decrypt(cipherBytes, _
                                                  pdb.GetBytes(32), _
                                                  pdb.GetBytes(16))
            Return System.Text.Encoding.Unicode.GetString(decryptedData)

        Catch ex As EncryptionError
            Throw ex
        Catch ex As Exception

            Throw New EncryptionError("Error in decrypt string method: '" + ex.Message + "'")

        End Try

    End Function

    ''' <summary>
    ''' Decrypt a byte array using a password
    ''' </summary>
    ''' <param name="cipherData">encrypted byte array</param>
    ''' <param name="Password">password to decrypt it with</param>
    ''' <returns>decrypted byte array</returns>
    Public Shared Function Decrypt(ByVal cipherData() As Byte, _
                                   ByVal Password As String) As Byte()

        Try

            Dim pdb As System.Security.Cryptography.PasswordDeriveBytes = _
                New System.Security.Cryptography.PasswordDeriveBytes(Password, _
                                                                     New Byte() {&H0, &H0, &H0, &H0, _
                                                                                 &H0, &H0, &H0, &H0, _
                                                                                 &H0, &H0})
            Return Decrypt(cipherData, _
                           pdb.GetBytes(32), _
                           pdb.GetBytes(16))

        Catch ex As EncryptionError
            Throw ex
        Catch ex As Exception
            Throw New EncryptionError("Error in decrypt byte[] with password method: '" + ex.Message + "'")
        End Try

    End Function

End Class
