Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports System.ComponentModel

Namespace Security
    Public Class Cryptography

        Public Shared Function ComputeSha1Hash(ByVal plainText As String) As String
            Dim stringBuffer As Byte() = Encoding.UTF8.GetBytes(plainText)
            Dim provider As New SHA1Managed()
            Return Convert.ToBase64String(provider.ComputeHash(stringBuffer))
        End Function

        Public Shared Function ComputeSha1Hash2(ByVal ParamArray Values() As String) As String
            Dim sb As New StringBuilder()
            For Each s As String In Values
                sb.Append(s)
            Next
            Return ComputeSha1Hash(sb.ToString)
        End Function

        Public Shared Function EncryptString(ByVal InputString As String, _
                                             ByVal PassPhrase As String) As String
            'call overload
            Return EncryptString(InputString, PassPhrase, vbNullString)
        End Function

        Public Shared Function EncryptString(ByVal InputString As String, _
                                             ByVal PassPhrase As String, _
                                             ByVal IVString As String) As String

            'Set up a RijndaelManaged object and MD5CryptpServiceProvider for generating a key
            '     and initilization vector
            Dim myRijndael As New RijndaelManaged()
            Dim myMD5 As New MD5CryptoServiceProvider()


            'Convert the input string to a byte[]
            Dim inputBytes As Byte() = Encoding.UTF8.GetBytes(InputString)

            'Set up the key and initialization vector.  the IV and Key MUST equal the same
            'values that was used when encrypting the data.
            myRijndael.Key = myMD5.ComputeHash(Encoding.ASCII.GetBytes(PassPhrase))
            If Not String.IsNullOrEmpty(IVString) Then
                myRijndael.IV = myMD5.ComputeHash(Encoding.ASCII.GetBytes(IVString))
            End If
            myRijndael.Mode = CipherMode.CBC

            'create an encyrptor, which will be used as a writing stream object
            Dim ftrans As ICryptoTransform = myRijndael.CreateEncryptor()

            'Create the stream that will be writen to (encrypter) and perform the actual encryption
            Dim memStream As New MemoryStream()
            Dim encStream As New CryptoStream(memStream, ftrans, CryptoStreamMode.Write)
            encStream.Write(inputBytes, 0, inputBytes.Length)
            encStream.FlushFinalBlock()

            'Get the byte[] from the stream and convert it to a string
            'and then return
            Dim sb As New StringBuilder
            Dim ciphers As Byte() = memStream.ToArray
            For i As Integer = 0 To UBound(ciphers)
                sb.AppendFormat("{0:X2}", ciphers(i))
            Next

            'Return the encrypted string
            Return (sb.ToString)  'return hex-based string
        End Function

        Public Shared Function DecryptString(ByVal InputString As String, _
                                         ByVal PassPhrase As String, _
                                         ByVal IVString As String) As String

            'Set up a RijndaelManaged object and MD5CryptpServiceProvider for generating a key
            '     and initilization vector
            Dim myRijndael As New RijndaelManaged()
            Dim myMD5 As New MD5CryptoServiceProvider()

            'Set up the key and initialization vector.  the IV and Key MUST equal the same
            'values that was used when encrypting the data.
            myRijndael.Key = myMD5.ComputeHash(Encoding.ASCII.GetBytes(PassPhrase))
            myRijndael.IV = myMD5.ComputeHash(Encoding.ASCII.GetBytes(IVString))
            myRijndael.Mode = CipherMode.CBC

            '*********************************************************************
            'The strings are from hex, so we need to convert it to a byte[] array
            'we then decrypt it
            '

            'This section will convert the hex-based string to byte
            Dim iLoop As Integer
            Dim iTmp As Integer
            Dim bTmp As Byte
            Dim bytesIn(Convert.ToInt32(InputString.Length / 2) - 1) As Byte
            Dim oByteCnv As New ByteConverter()
            For iLoop = 0 To bytesIn.Length - 1
                iTmp = Convert.ToInt32(InputString.Substring(iLoop * 2, 2), 16)
                bTmp = CType(oByteCnv.ConvertTo(iTmp, GetType(Byte)), Byte)
                bytesIn(iLoop) = bTmp
            Next

            'the decryption uses a reading stream object
            Dim ms As New MemoryStream()
            Dim csd As New CryptoStream(ms, myRijndael.CreateDecryptor, CryptoStreamMode.Write)
            csd.Write(bytesIn, 0, bytesIn.Length)
            csd.FlushFinalBlock()

            'Get the byte[] array and then push it to the stringBuilder
            Dim bOut() As Byte = ms.ToArray()
            Dim sb As New StringBuilder(bOut.Length)
            Dim i As Integer
            For i = 0 To bOut.Length - 1
                sb.Append(Chr(bOut(i)))
            Next

            'And return the decrypted string
            Return (sb.ToString)
        End Function
    End Class
End Namespace
