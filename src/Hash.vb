Public Class Hash
    Public Function EncrypPass(ByVal plainText As String) As String

        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(plainText)

        ' When set, 'src' holds an array of bytes to be hashed.
        Dim src() As Byte = New Byte((bytes.Length) - 1) {}

        'When set, 'hash holds the hash value returned from the 'hash tranformation.
        Dim [hash]() As Byte

        Dim x As Integer

        For x = 0 To bytes.Length - 1
            src(x) = bytes(x)
        Next x

        Dim SHA As System.Security.Cryptography.HashAlgorithm = New System.Security.Cryptography.SHA1Managed()

        [hash] = SHA.ComputeHash(src)

        Dim hashValue As String = Convert.ToBase64String([hash])

        Return hashValue

    End Function

    Public Function VerifyHash(ByVal plainText As String, ByVal hashValue As String) As Boolean
        If Len(Trim(plainText)) = 0 Then Return False
        If Len(Trim(hashValue)) = 0 Then Return False

        ' Hash the input plain text using the specified algoritm
        Dim newHash As String = EncrypPass(plainText)

        Return (hashValue = newHash)

    End Function
End Class
