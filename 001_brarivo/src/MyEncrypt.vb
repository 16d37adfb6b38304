Option Strict On
Option Explicit On

Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Public Class MyEncrypt

    Public Shared Sub CreateKeys(ByRef publicKey As String, ByRef privateKey As String)
        Try
            'Lets do the RSA thing
            'We do not want to reuse the container
            Dim cspParams As New CspParameters()
            cspParams.Flags = CspProviderFlags.UseMachineKeyStore
            'Create a new RSA key pair and export it as XML.
            Dim rsaAlg As New RSACryptoServiceProvider(cspParams)
            publicKey = rsaAlg.ToXmlString(False)
            privateKey = rsaAlg.ToXmlString(True)
        Catch ex As Exception
            EventLog.WriteEntry("InstallLauncher", "MyEncrypt.CreateKeys Error" & vbCr & ex.Message, EventLogEntryType.Error, 2)
        End Try
    End Sub

    Public Shared Function Encrypt(ByVal str As String, ByVal publicKey As String) As String
        Try
            Dim cspParams As New CspParameters()
            cspParams.Flags = CspProviderFlags.UseMachineKeyStore
            Dim rsaAlg As New RSACryptoServiceProvider(cspParams)
            rsaAlg.FromXmlString(publicKey)
            'Read the clear text string into an array of bytes.
            Dim byteConvertedEncText As Byte() = Text.Encoding.UTF8.GetBytes(str)
            'Now that the RSA key is set up, encrypt the text with it.
            Dim encryptedSymmetricKeyBytes As Byte() = rsaAlg.Encrypt(byteConvertedEncText, False)
            ' Base64 trasforma tutto in stringa
            Return Convert.ToBase64String(encryptedSymmetricKeyBytes)
        Catch ex As Exception
            EventLog.WriteEntry("InstallLauncher", "MyEncrypt.Encrypt Error" & vbCr & ex.Message, EventLogEntryType.Error, 2)
            Return Nothing
        End Try
    End Function

    Public Shared Function Decrypt(ByVal str As String, ByVal privateKey As String) As String
        Try
            Dim cspParams As New CspParameters()
            cspParams.Flags = CspProviderFlags.UseMachineKeyStore
            Dim rsaAlg As New RSACryptoServiceProvider(cspParams)
            rsaAlg.FromXmlString(privateKey)
            'Now that the RSA key is set up, decrypt the text with it.
            Dim encryptedSymmetricKeyBytes As Byte() = Convert.FromBase64String(str)
            Dim decryptedSymmetricKeyBytes As Byte() = rsaAlg.Decrypt(encryptedSymmetricKeyBytes, False)
            Return Encoding.UTF8.GetString(decryptedSymmetricKeyBytes)
        Catch ex As Exception
            EventLog.WriteEntry("InstallLauncher", "MyEncrypt.Decrypt Error" & vbCr & ex.Message, EventLogEntryType.Error, 2)
            Return Nothing
        End Try
    End Function

    ' Encrypt a string. Return a encrypted cipher Text
    Public Shared Function EncryptString(ByVal str As String, ByVal key As String) As String
        Try
            Dim byteClearText As Byte() = Encoding.UTF8.GetBytes(str)
            ' DES 
            Dim cryptoProvider As DESCryptoServiceProvider = New DESCryptoServiceProvider()
            Dim byteConvertedKey As Byte() = Encoding.UTF8.GetBytes(key)
            cryptoProvider.Key = ResizeBytesArray(byteConvertedKey, cryptoProvider.Key.Length)
            ' Set the vector.
            cryptoProvider.IV = ResizeBytesArray(byteConvertedKey, cryptoProvider.IV.Length)
            ' Create a MemoryStream.
            Dim msCipherStream As MemoryStream = New MemoryStream()
            ' Create a CryptoStream using the MemoryStream. 
            Dim csCipherStream As CryptoStream = New CryptoStream(msCipherStream, cryptoProvider.CreateEncryptor(), CryptoStreamMode.Write)

            ' Write the byte array into the crypto stream
            ' (It will end up in the memory stream)
            csCipherStream.Write(byteClearText, 0, byteClearText.Length)
            csCipherStream.FlushFinalBlock()
            ' Get the encrypted array of bytes out of the memory stream
            Dim byteEncryptedArray As Byte() = msCipherStream.ToArray()
            csCipherStream.Close()
            msCipherStream.Close()
            ' Convert the encrypted byte array to a base64 encoded string.
            Return Convert.ToBase64String(byteEncryptedArray)
        Catch ex As Exception
            Return str
        End Try
    End Function

    ' Decrypt a crypto text 
    Public Shared Function DecryptString(ByVal str As String, ByVal key As String) As String
        Try
            Dim cryptoProvider As DESCryptoServiceProvider = New DESCryptoServiceProvider()
            Dim byteConvertedKey As Byte() = Encoding.UTF8.GetBytes(key)
            cryptoProvider.Key = ResizeBytesArray(byteConvertedKey, cryptoProvider.Key.Length)
            cryptoProvider.IV = ResizeBytesArray(byteConvertedKey, cryptoProvider.IV.Length)
            ' Convert the base64 string to the encrypted byte array
            Dim byteConvertedCipherText As Byte()
            byteConvertedCipherText = Convert.FromBase64String(str)
            ' Create  a memory stream.
            Dim msCipherStream As MemoryStream = New MemoryStream(byteConvertedCipherText)
            ' Create a stream using the MemoryStream. DECRYPTAZIONE stessa cosa della encrypt
            Dim csCipherStream As CryptoStream = New CryptoStream(msCipherStream, cryptoProvider.CreateDecryptor(), CryptoStreamMode.Read)
            ' Read the bytes read from the crypto stream into a string
            Dim srDecryptor = New StreamReader(csCipherStream, Encoding.UTF8)
            Dim clearText = srDecryptor.ReadToEnd()
            srDecryptor.Close()
            csCipherStream.Close()
            msCipherStream.Close()
            Return clearText
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Shared Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        Try
            Dim newBytes(newSize - 1) As Byte
            If bytes.Length <= newSize Then
                ' Expand the Key up to the newSize value
                ' The existing key are not changed 
                For i As Integer = 0 To bytes.Length - 1
                    newBytes(i) = bytes(i)
                Next
                Return newBytes
            Else
                ' Shrink the key (XOR between bytes)
                Dim pos As Integer = 0
                For i As Integer = 0 To bytes.Length - 1
                    newBytes(pos) = newBytes(pos) Xor bytes(i)
                    pos += 1
                    If pos >= newBytes.Length Then
                        pos = 0
                    End If
                Next
                Return newBytes
            End If
        Catch ex As Exception
            EventLog.WriteEntry("InstallLauncher", "MyEncrypt.ResizeBytesArray Error" & vbCr & ex.Message, EventLogEntryType.Error, 2)
            Return bytes
        End Try
    End Function
End Class
