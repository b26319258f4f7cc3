' Provides reversible string transforms and a hash: Base64 of the ASCII bytes, a character
' reordering that takes every second character from the end, and an uppercase hex MD5 digest of
' the UTF-8 bytes. The OS and US wrappers pair each transform with its inverse, while the MD5
' digest has none. OSinternal and USinternal apply the reordering and its inverse twice each, so
' USinternal only restores strings made by OSinternal.
Imports System.Text
Imports System.Security.Cryptography


Public Class mdl_StringObfuscate

    Public Sub New()
    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Procedure : OSbase64
    ' Purpose   : STRING OBFUSCATION using Base64 Encoding
    ' ---------------------------------------------------------------------------------------
    Public Function OSbase64(ByVal sInput As String) As String
        OSbase64 = ObfuscateStringBase64(sInput)
    End Function

    Public Function USbase64(ByVal sInput As String) As String
        USbase64 = UnObfuscateStringBase64(sInput)
    End Function

    Public Function OShashMD5(ByVal sInput As String) As String
        OShashMD5 = GetHash(sInput)
    End Function

    ''' <summary>
    ''' Applies the reordering twice; for "ABCDE" the first pass gives "ECADB" and the second gives
    ''' "BAEDC".
    ''' </summary>
    Public Function OSinternal(ByVal sInput As String) As String
        sInput = ObfuscateStringInternal(sInput)
        OSinternal = ObfuscateStringInternal(sInput)
    End Function

    Public Function USinternal(ByVal sInput As String) As String
        ' Undoes the reordering the same number of times, which turns "BAEDC" back into "ABCDE".
        sInput = UnObfuscateStringInternal(sInput)
        USinternal = UnObfuscateStringInternal(sInput)
    End Function

    ' ---------------------------------------------------------------------------------------
    ' Procedure : ObfuscateStringInternal
    ' Purpose   : STRING OBFUSCATION using my two-pass switcheroo method.
    ' ---------------------------------------------------------------------------------------
    Public Function ObfuscateStringInternal(ByVal sInput As String) As String
        ' Example "ABCDE": the first loop takes positions 5, 3 and 1, giving "ECA"; the second
        ' takes 4 and 2, giving "DB"; the result is "ECADB". The length is kept, and empty input
        ' returns an empty string.
        Dim i As Integer
        Dim sFinalString As String
        Dim iStrLen_minus_1 As Integer
        iStrLen_minus_1 = sInput.Length - 1

        sFinalString = ""
        ' Pass 1: Output every other character from the end.
        For i = sInput.Length To 1 Step -2
            sFinalString = sFinalString & Mid(sInput, i, 1)
        Next

        ' Pass 2: Add every other character from the end, starting with the next to last one.
        For i = iStrLen_minus_1 To 1 Step -2
            sFinalString = sFinalString & Mid(sInput, i, 1)
        Next
        ObfuscateStringInternal = sFinalString
    End Function

    ' ---------------------------------------------------------------------------------------
    ' Procedure : UnObfuscateStringInternal
    ' Purpose   : STRING UN-OBFUSCATION using the same two-pass switcheroo method.
    ' ---------------------------------------------------------------------------------------
    Public Function UnObfuscateStringInternal(ByVal sInput As String) As String
        ' Rebuilds the original from two halves: the first halfLen + modLen characters come from
        ' the first pass, the rest from the second, and both are read backwards. Example "ECADB":
        ' length 5, modLen 1, halfLen 2; idx 3 adds A then B, idx 2 adds C then D, and idx 1 adds
        ' only E, giving "ABCDE".
        Dim i As Integer
        Dim sFinalString As String
        Dim strObfuscated As String
        Dim strUnObfuscated As String

        Dim lenString As Integer
        Dim modLen As Integer
        Dim halfLen As Integer
        Dim idx As Integer

        sFinalString = ""
        strObfuscated = ""
        strUnObfuscated = ""

        lenString = sInput.Length
        ' test length was odd or even
        modLen = lenString Mod 2
        ' this now holds the 'half len' of the string
        halfLen = lenString \ 2

        ' Step through characters backward.
        For idx = halfLen + modLen To 1 Step -1
            ' With an even length the first half holds the even positions, so in each pair the
            ' second-half character, from an odd position, comes first.
            If (modLen = 0) Then 'even
                sFinalString = sFinalString & Mid(sInput, idx + halfLen, 1)
            End If

            sFinalString = sFinalString & Mid(sInput, idx, 1)

            ' With an odd length the first half has one extra character; at idx 1 that is the
            ' original's last character, and it has no partner.
            If ((modLen = 1) And (idx <> 1)) Then 'odd
                sFinalString = sFinalString & Mid(sInput, idx + halfLen, 1)
            End If
        Next

        UnObfuscateStringInternal = sFinalString
    End Function

    ' ---------------------------------------------------------------------------------------
    ' Procedure : ObfuscateStringBase64
    ' Purpose   : STRING OBFUSCATION using Base64 Encoding
    ' ---------------------------------------------------------------------------------------
    Public Function ObfuscateStringBase64(ByVal sInput As String) As String
        ' ASCII encoding replaces each character outside 0 to 127 with a question mark, so such
        ' characters do not come back from the decode.
        Dim toEncode_AsByte() As Byte = System.Text.ASCIIEncoding.ASCII.GetBytes(sInput)
        Dim strEncoded As String = System.Convert.ToBase64String(toEncode_AsByte)

        ObfuscateStringBase64 = strEncoded
    End Function

    ' ---------------------------------------------------------------------------------------
    ' Procedure : UnObfuscateStringBase64
    ' Purpose   : STRING UN-OBFUSCATION using Base64 Decoding
    ' ---------------------------------------------------------------------------------------
    Public Function UnObfuscateStringBase64(ByVal sInput As String) As String
        ' FromBase64String throws FormatException for text that is not valid Base64.
        Dim encoded() As Byte = System.Convert.FromBase64String(sInput)
        Dim returnValue As String = System.Text.ASCIIEncoding.ASCII.GetString(encoded)

        UnObfuscateStringBase64 = returnValue
    End Function

    ''' <summary>
    ''' Hashes the UTF-8 bytes with MD5 and formats every byte as two uppercase hex digits, giving a
    ''' 32-character string; the Using block disposes the hash object, and being Shared it needs no
    ''' instance.
    ''' </summary>
    Public Shared Function GetHash(ByVal theInput As String) As String
        Using hash As MD5 = MD5.Create()
            Dim data As Byte() = hash.ComputeHash(Encoding.UTF8.GetBytes(theInput))
            Dim sBuilder As New StringBuilder()

            For i As Integer = 0 To data.Length - 1
                sBuilder.Append(data(i).ToString("X2"))
            Next

            Return sBuilder.ToString()
        End Using
    End Function
End Class
