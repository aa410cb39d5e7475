Imports System.Security.Cryptography
Imports System.Text

Public Class SimpleHash

    ''' <summary>
    ''' Computes a simple hash value for the specified plain text. It uses 
    ''' cryptographic hash algorithms provided by the .NET Framework.
    ''' </summary>
    ''' <param name="plainText">
    ''' Plain text to be hashed.  
    ''' </param>
    ''' <param name="hashAlgorithm">
    ''' Name of the hash algorithm. Allowed values are: "MD5", "SHA1", "SHA256",
    ''' "SHA384", and "SHA512" (if any other value is specified MD5 hashing 
    ''' algorithm will be used). This value is case-insensitive.
    ''' </param>
    ''' <param name="saltBytes">
    ''' Salt bytes. This parameter can be null, in which case a random salt value 
    ''' will be generated and appended to the hash bytes.
    ''' </param>
    ''' <returns>
    ''' Hash value formatted as a base64-encoded string.
    ''' </returns>
    Public Shared Function ComputeHash(ByVal plainText As String, ByVal hashAlgorithm As String, ByVal saltBytes() As Byte) As String

        ' A salt made here is appended to the returned hash (see below), so the hash can be
        ' recomputed from it. A caller's own salt is not appended.
        Dim saltGenerated As Boolean = saltBytes Is Nothing
        If saltGenerated Then

            ' Define min and max len for a salt
            Dim minSaltLength As Integer = 4
            Dim maxSaltLength As Integer = 8

            ' Generate a random number for the size of the salt.
            Dim random As Random = New Random()
            ' Random.Next excludes its upper bound, so the salt is 4 to 7 bytes long and never
            ' 8.
            Dim saltLenght As Integer = random.Next(minSaltLength, maxSaltLength)

            ' Allocate a byte array for the salt value.
            saltBytes = New Byte(saltLenght - 1) {}
            ' Initialize a random number generator.
            Dim randomNumberGenerator As RNGCryptoServiceProvider = New RNGCryptoServiceProvider()

            ' Fill the salt with cryptographically strong byte values.
            randomNumberGenerator.GetNonZeroBytes(saltBytes)

        End If

        ' Convert plain text into a byte array.
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)

        ' Allocate an array, which will hold plain text and salt.
        Dim plainTextWithSaltBytes() As Byte = _
            New Byte(plainTextBytes.Length + saltBytes.Length - 1) {}

        ' Copy plain text bytes into resulting array.
        Dim i As Integer = 0
        For i = 0 To plainTextBytes.Length - 1
            plainTextWithSaltBytes(i) = plainTextBytes(i)
        Next

        ' The salt goes after the text. For example, 5 text bytes and a 6-byte salt fill 11
        ' bytes, with the salt at indexes 5 to 10.
        For i = 0 To saltBytes.Length - 1
            plainTextWithSaltBytes(plainTextBytes.Length + i) = saltBytes(i)
        Next

        ' Output length depends on the algorithm. MD5 gives 16 bytes (24 Base64 characters),
        ' SHA1 gives 20 (28) and SHA256 gives 32 (44), before a generated salt is appended.
        Dim hash As HashAlgorithm

        ' Initialize appropriate hashing algorithm class.
        If hashAlgorithm Is Nothing Then hashAlgorithm = ""

        ' ToUpper makes the match case-insensitive. Any unlisted name, including an empty one
        ' or Nothing, falls through to MD5.
        Select Case hashAlgorithm.ToUpper()
            Case "SHA1"
                hash = New SHA1Managed()
            Case "SHA256"
                hash = New SHA256Managed()
            Case "SHA384"
                hash = New SHA384Managed()
            Case "SHA512"
                hash = New SHA512Managed()
            Case Else
                hash = New MD5CryptoServiceProvider()
        End Select

        ' Compute hash value of our plain text with appended salt.
        Dim hashBytes() As Byte = hash.ComputeHash(plainTextWithSaltBytes)

        ' The generated salt follows the hash bytes, e.g. 32 SHA256 bytes and then the salt.
        If saltGenerated Then hashBytes = hashBytes.Concat(saltBytes).ToArray()

        ' Convert result into a base64-encoded string.
        Dim hashValue As String = Convert.ToBase64String(hashBytes)

        ' Return the result.
        Return hashValue
    End Function

End Class
