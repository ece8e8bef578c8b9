Imports System
Imports System.Text

Imports System.Security.Cryptography

Public Class clsHSA
    Private Shared m_HashedKey As Byte() = System.Text.Encoding.GetEncoding(1256).GetBytes("HMAC_KEY_PLACEHOLDER")
    Private Shared m_cr As New System.Security.Cryptography.HMACSHA1(m_HashedKey)

    Public Sub New()

    End Sub

    Public Shared Function EnterHash(ByRef s As String) As String

        Dim bData As Byte() = m_cr.ComputeHash(System.Text.Encoding.GetEncoding(1256).GetBytes(s))
        s = System.Text.Encoding.GetEncoding(1256).GetString(bData)
        s = s.Replace("|", "")
        s = s.Replace("~", "")
        s = s.Replace("'", "")
        Return s

    End Function

    Public Shared Function ComputeHash(plainText As String, _
                         hashAlgorithm As String, _
                         saltBytes As Byte()) As String

        If saltBytes Is Nothing Then

            ' Define min and max salt sizes.
            Dim minSaltSize As Integer = 4
            Dim maxSaltSize As Integer = 8

            ' Generate a random number for the size of the salt.
            Dim random As New Random()
            Dim saltSize As Integer = random.Next(minSaltSize, maxSaltSize)

            ' Allocate a byte array, which will hold the salt.
            saltBytes = New Byte(saltSize - 1) {}

            ' Initialize a random number generator.
            Dim rng As New RNGCryptoServiceProvider()

            ' Fill the salt with cryptographically strong byte values.
            rng.GetNonZeroBytes(saltBytes)
        End If

        ' Convert plain text into a byte array.
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText.ToUpper())

        ' Allocate array, which will hold plain text and salt.
        Dim plainTextWithSaltBytes As Byte() = _
                New Byte(plainTextBytes.Length + saltBytes.Length - 1) {}

        ' Copy plain text bytes into resulting array.
        Dim i As Integer

        For i = 0 To plainTextBytes.Length - 1
            plainTextWithSaltBytes(i) = plainTextBytes(i)
        Next i

        ' Append salt bytes to the resulting array.
        For i = 1 To saltBytes.Length
            plainTextWithSaltBytes(plainTextBytes.Length + i - 1) = saltBytes(i - 1)
        Next i

        ' Because we support multiple hashing algorithms, we must define
        ' hash object as a common (abstract) base class. We will specify the
        ' actual hashing algorithm class later during object creation.
        Dim hash As HashAlgorithm

        ' Make sure hashing algorithm name is specified.
        If hashAlgorithm Is Nothing Then
            hashAlgorithm = ""
        End If

        ' Initialize appropriate hashing algorithm class.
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
        Dim hashValue As Byte() = hash.ComputeHash(plainTextWithSaltBytes)

        ' Create array which will hold hash value and original salt bytes.
        Dim hashWithSaltBytes As Byte() = New Byte(hashValue.Length + _
            saltBytes.Length - 1) {}

        ' Copy hash value bytes into resulting array.
        For i = 0 To hashValue.Length - 1
            hashWithSaltBytes(i) = hashValue(i)
        Next i

        ' Append salt bytes to the result.
        For i = 1 To saltBytes.Length
            hashWithSaltBytes(hashValue.Length + i - 1) = saltBytes(i - 1)
        Next i

        ' Convert result into a base64-encoded string.
        Dim hashValueString As String = Convert.ToBase64String(hashWithSaltBytes)

        ' Return the result.
        Return hashValueString
    End Function

    Public Shared Function VerifyHash(plainText As String, _
        hashAlgorithm As String, _
        hashValue As String) As Boolean

        ' Convert base64-encoded hash value into a byte array.
        Dim hashWithSaltBytes As Byte() = Convert.FromBase64String(hashValue)

        ' We must know size of hash (without salt).
        Dim hashSizeInBits As Integer
        Dim hashSizeInBytes As Integer

        ' Make sure that hashing algorithm name is specified.
        If hashAlgorithm Is Nothing Then
            hashAlgorithm = ""
        End If

        ' Size of hash is based on the specified algorithm.
        Select Case hashAlgorithm.ToUpper()

            Case "SHA1"
                hashSizeInBits = 160

            Case "SHA256"
                hashSizeInBits = 256

            Case "SHA384"
                hashSizeInBits = 384

            Case "SHA512"
                hashSizeInBits = 512

            Case Else
                hashSizeInBits = 128

        End Select

        ' Convert size of hash from bits to bytes.
        hashSizeInBytes = hashSizeInBits / 8

        ' Make sure that the specified hash value is long enough.
        If hashWithSaltBytes.Length < hashSizeInBytes Then
            Return False
        End If

        ' Allocate array to hold original salt bytes retrieved from hash.
        Dim saltBytes As Byte() = New Byte(hashWithSaltBytes.Length - _
                hashSizeInBytes - 1) {}

        ' Copy salt from the end of the hash to the new array.
        For i As Integer = 0 To saltBytes.Length - 1
            saltBytes(i) = hashWithSaltBytes(hashSizeInBytes + i)
        Next i

        ' Compute a new hash string.
        Dim expectedHashString As String = _
                ComputeHash(plainText, hashAlgorithm, saltBytes)

        ' If the computed hash matches the specified hash,
        ' the plain text value must be correct.
        Return (hashValue = expectedHashString)
    End Function


End Class
