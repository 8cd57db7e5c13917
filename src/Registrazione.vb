Imports System.Security.Cryptography


Module Registrazione
    ''' <summary>
    ''' Holds exactly 32 characters, so any value from 0 to 31 picks one; the letters I, O, S and Z
    ''' are left out.
    ''' </summary>
    Private Const VALID_CHARS As String = "0123456789ABCDEFGHJKLMNPQRTUVWXY"

    Public Function GenerateKey(ByVal sRegisteredName As String, ByVal sAppChars As String) As String
        Dim i As Integer
        Dim iChar As Integer

        ' Prepare the MD5 algorithm
        Dim md5 As New MD5CryptoServiceProvider()
        Dim btcAppValue() As Byte = Base32.StringToBytes(sRegisteredName & sAppChars)
        md5.ComputeHash(btcAppValue)
        Dim sKey As String = String.Empty

        For i = 0 To 15
            ' Each of the 16 digest bytes is folded into 0..31. A byte of 200 gives 8, and Mid's
            ' 1-based position 9 yields the character '8', so the key is always 16 characters
            ' long.
            iChar = md5.Hash(i) Mod 32
            sKey &= Mid(VALID_CHARS, iChar + 1, 1)
        Next
        Return sKey
    End Function

    Public Function IsKeyOK(ByVal sKey As String, ByVal sRegisteredName As String, ByVal sAppChars As String) As Boolean
        Dim i As Integer
        Dim iChar As Integer

        ' Prepare the MD5 algorithm
        Dim md5 As New MD5CryptoServiceProvider()
        Dim btcAppValue() As Byte = Base32.StringToBytes(sRegisteredName & sAppChars)
        md5.ComputeHash(btcAppValue)
        Dim sGenKey As String = String.Empty

        For i = 0 To 15
            iChar = md5.Hash(i) Mod 32
            sGenKey &= Mid(VALID_CHARS, iChar + 1, 1)
        Next

        ' Rebuilds the key exactly as GenerateKey does and compares it with the supplied key as a
        ' whole.
        Return sGenKey = sKey
    End Function

End Module
