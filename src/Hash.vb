''' <summary>
''' Turns text into a Base64 string of the SHA-1 digest of its UTF-8 bytes. VerifyHash recomputes
''' that string for the given text and compares it exactly, case-sensitively, with the stored value.
''' It returns False without hashing when either argument is empty or only whitespace.
''' </summary>
Public Class Hash
    Public Function ComputeHash(ByVal plainText As String) As String

        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(plainText)

        Dim SHA As System.Security.Cryptography.HashAlgorithm = New System.Security.Cryptography.SHA1Managed()

        Return Convert.ToBase64String(SHA.ComputeHash(bytes))

    End Function

    Public Function VerifyHash(ByVal plainText As String, ByVal hashValue As String) As Boolean
        If Len(Trim(plainText)) = 0 Then Return False
        If Len(Trim(hashValue)) = 0 Then Return False

        ' Hash the input plain text using the specified algoritm
        Dim newHash As String = ComputeHash(plainText)

        Return (hashValue = newHash)

    End Function
End Class
