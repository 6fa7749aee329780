Imports System.Security.Cryptography

Namespace HWKey
Module HashFuncs
    Function getHash(ByVal InKey As String) As String
        If InKey Is Nothing Then Return ""
        Dim shas As SHA1Managed = New SHA1Managed
        Dim bKey() As Byte = New Byte() {}

        Dim charEnum As System.CharEnumerator = InKey.GetEnumerator
        While charEnum.MoveNext
            Array.Resize(bKey, bKey.Length + 1)
            ' Only the low byte of each character's code is kept, so characters above 255 hash too.
            bKey(bKey.Length - 1) = CByte(AscW(charEnum.Current) And &HFF)
        End While

        ' create a hash
        Dim hash() As Byte = shas.ComputeHash(bKey)
        ' make sure each byte is between A-Z
        Dim ch As Integer
        For ch = 0 To hash.Length - 1
            ' Maps each of the 20 SHA-1 bytes to a letter, giving a 20-character string.
            hash(ch) = wrapVal(hash(ch), &H41, &H5A)
        Next
        ' generate a string from the byte array
        Dim stringOut As String = ""
        For ch = 0 To hash.Length - 1
            stringOut &= ChrW(hash(ch))
        Next

        Return stringOut
    End Function

    Function wrapVal(ByVal inValue As Byte, ByVal minValue As Byte, ByVal maxValue As Byte)
        ' make sure maxValue >= minValue 
        If maxValue < minValue Then maxValue = minValue + 1
        ' wrap if out of bounds 
        While inValue > maxValue : inValue -= maxValue - minValue : End While
        ' For example, 200 drops by 25 five times to 75 ("K"), and 16 rises twice to 66 ("B").
        While inValue < minValue : inValue += maxValue - minValue : End While
        Return inValue
    End Function
End Module
End Namespace
