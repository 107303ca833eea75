Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class Encypt

    Shared Function Encrypt(ByVal data As String, ByVal strEncrKey As String) As String
        Try
            Dim byKey() As Byte
            Dim InputByteArray, bkey As Byte()
            byKey = Encoding.Unicode.GetBytes(data)
            bkey = Encoding.UTF8.GetBytes(strEncrKey.Substring(0, 8))
            'This might control the string length of key characters -*-

            Dim IV() As Byte = {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8}
            'This is not important for us, don't mess with it!
            Dim des As New DESCryptoServiceProvider() 'CREATES Class for us
            InputByteArray = Encoding.UTF8.GetBytes(data)

            Dim ms As New MemoryStream()
            'The stream used for encrypting -*-

            Dim cs As New CryptoStream(ms, des.CreateEncryptor(bkey, IV), CryptoStreamMode.Write)
            'Define cs as a CryptoStream using the methods above

            cs.Write(InputByteArray, 0, InputByteArray.Length)

            cs.FlushFinalBlock()
            'The crypted stuff is here, u can extras from those, now it's coded in Base64 
            Return (Convert.ToBase64String(ms.ToArray()))
        Catch
            MsgBox(Err.Description)
            Return ""
        End Try

    End Function

    Shared Function Decrypt(ByVal data As String, ByVal strEncrKey As String) As String
        Try
            Dim byKey() As Byte
            Dim InputByteArray, bkey As Byte()
            byKey = Encoding.Unicode.GetBytes(data)
            bkey = Encoding.UTF8.GetBytes(strEncrKey.Substring(0, 8))
            'This might control the string length of key characters -*-

            Dim IV() As Byte = {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8}
            'This is not important for us, don't mess with it!
            Dim des As New DESCryptoServiceProvider() 'CREATES Class for us
            InputByteArray = Encoding.UTF8.GetBytes(data)

            Dim ms As New MemoryStream

            'convert the input string to a byte array again
            InputByteArray = Convert.FromBase64String(data)

            'create the reverse cryptostream to decode
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(bkey, IV), CryptoStreamMode.Write)
            'Define cs as a CryptoStream using the methods above

            'do the actual write to the stream
            cs.Write(InputByteArray, 0, InputByteArray.Length)
            cs.FlushFinalBlock()

            'return back the decrypted data as a String
            Return Encoding.UTF8.GetString(ms.ToArray)

        Catch
            MsgBox(Err.Description)
            Return ""
        End Try
    End Function


End Class
