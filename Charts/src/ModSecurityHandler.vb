Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Key derivation and encryption used by the chart, enroute and video archives, the export and
''' import files and the product settings.
'''
''' Formats (a writer of such files, e.g. the chart server stand-in, must match them):
''' - SimpleCrypt(text): every character c at (zero-based) position i of the text becomes the
'''   printable ASCII character Chr(33 + ((AscW(c) + 7 * i + 13) Mod 94)). The result has the
'''   length of the text and is used as a zip (ZipCrypto) password.
''' - AES_Encrypt(text, pass): Base64( IV(16 bytes, random) ‖ AES-256-CBC-PKCS7(UTF8(text)) ) with
'''   key = SHA256(UTF8(pass)). AES_Decrypt reverses it.
''' - .ndac chart entries (Decrypt): IV(16 bytes) ‖ AES-256-CBC-PKCS7(PDF bytes) with
'''   key = SHA256(UTF8("CHART_KEY_PLACEHOLDER")). The matching Encrypt writes a random IV first.
''' </summary>
Module ModSecurityHandler

    ' Key text of the .ndac chart entries
    Private Const strChartEntryKey As String = "CHART_KEY_PLACEHOLDER"

    ''' <summary>
    ''' Turns a text into a password text; the same input always gives the same output.
    ''' </summary>
    Public Function SimpleCrypt(ByVal text As String) As String
        ' Purpose   : Derives a printable password from a text
        ' Access    : Public
        ' Inputs    : text - Text the password is derived from
        ' Returns   : Password text of the same length

        Dim objBuilder As New StringBuilder
        Dim intPosition As Integer

        For intPosition = 0 To text.Length - 1
            objBuilder.Append(ChrW(33 + ((AscW(text.Chars(intPosition)) + 7 * intPosition + 13) Mod 94)))
        Next

        Return objBuilder.ToString
    End Function

    ''' <summary>
    ''' Returns the plain bytes of a .ndac chart entry (IV followed by the AES cipher text).
    ''' </summary>
    Public Function Decrypt(ByVal data() As Byte) As Byte()
        ' Purpose   : Decrypts the contents of a .ndac chart entry
        ' Access    : Public
        ' Inputs    : data - Entry contents as read from the archive
        ' Returns   : Plain chart bytes

        Return AESTransform(data, strChartEntryKey, False)
    End Function

    ''' <summary>
    ''' Encrypts a text under a key; the result is Base64 text for the product settings.
    ''' </summary>
    Public Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String
        Return Convert.ToBase64String(AESTransform(Encoding.UTF8.GetBytes(input), pass, True))
    End Function

    ''' <summary>
    ''' Decrypts a text made by AES_Encrypt under the same key. Any other text (an empty one, or
    ''' one made under another key) throws.
    ''' </summary>
    Public Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String
        Return Encoding.UTF8.GetString(AESTransform(Convert.FromBase64String(input), pass, False))
    End Function

    ''' <summary>
    ''' AES-256-CBC with key SHA256(UTF8(pass)); encrypting puts a random IV before the cipher
    ''' text, decrypting takes the IV from the first 16 bytes.
    ''' </summary>
    Private Function AESTransform(ByVal bytData() As Byte, ByVal strPass As String, ByVal blEncrypt As Boolean) As Byte()
        Dim objSHA As New SHA256Managed
        Dim objAES As New RijndaelManaged
        Dim objOutput As New MemoryStream
        Dim objTransform As ICryptoTransform
        Dim intOffset As Integer = 0

        objAES.KeySize = 256
        objAES.BlockSize = 128
        objAES.Mode = CipherMode.CBC
        objAES.Padding = PaddingMode.PKCS7
        objAES.Key = objSHA.ComputeHash(Encoding.UTF8.GetBytes(strPass))

        If blEncrypt Then
            objAES.GenerateIV()
            objOutput.Write(objAES.IV, 0, 16)
            objTransform = objAES.CreateEncryptor
        Else
            Dim bytIV(15) As Byte
            Array.Copy(bytData, bytIV, 16)
            objAES.IV = bytIV
            intOffset = 16
            objTransform = objAES.CreateDecryptor
        End If

        Dim bytResult() As Byte = objTransform.TransformFinalBlock(bytData, intOffset, bytData.Length - intOffset)
        objOutput.Write(bytResult, 0, bytResult.Length)

        Return objOutput.ToArray
    End Function

End Module
