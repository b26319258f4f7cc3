Imports System.Security.Cryptography
Imports System.Text

Namespace btEncryptionClassLibrary

    ''' <summary>Bytes of a text (UTF-8) or of a hash value.</summary>
    Public Class Data
        Friend ReadOnly Bytes As Byte()

        Public Sub New(text As String)
            Bytes = Encoding.UTF8.GetBytes(text)
        End Sub

        Friend Sub New(value As Byte())
            Bytes = value
        End Sub

        ''' <summary>The bytes as upper-case hexadecimal digits.</summary>
        Public ReadOnly Property Hex As String
            Get
                Return BitConverter.ToString(Bytes).Replace("-", "")
            End Get
        End Property
    End Class

    ''' <summary>A checksum or hash of Data; Calculate sets Value.</summary>
    Public Class Hash
        Public Enum Provider
            CRC32
            SHA1
            SHA256
            SHA384
            SHA512
            MD5
        End Enum

        Private ReadOnly mProvider As Provider
        Public ReadOnly Property Value As Data

        Public Sub New(Provider As Provider)
            mProvider = Provider
        End Sub

        Public Sub Calculate(d As Data)
            If mProvider = Provider.CRC32 Then
                _Value = New Data(Crc32(d.Bytes))
            Else
                Using algorithm As HashAlgorithm = HashAlgorithm.Create(mProvider.ToString())
                    _Value = New Data(algorithm.ComputeHash(d.Bytes))
                End Using
            End If
        End Sub

        ''' <summary>CRC-32 (IEEE 802.3, reflected polynomial EDB88320), most significant byte first.</summary>
        Private Shared Function Crc32(bytes As Byte()) As Byte()
            Dim crc As UInteger = &HFFFFFFFFUI
            For Each b As Byte In bytes
                crc = crc Xor b
                For bit As Integer = 1 To 8
                    crc = If((crc And 1UI) = 1UI, (crc >> 1) Xor &HEDB88320UI, crc >> 1)
                Next
            Next
            Return BitConverter.GetBytes(Not crc).Reverse().ToArray()
        End Function
    End Class

    ''' <summary>Base64 of texts (UTF-8), as the INI keeps the passwords.</summary>
    Public Class clsEncryption

        Public Function base64Encode(text As String) As String
            Return Convert.ToBase64String(Encoding.UTF8.GetBytes(text))
        End Function

        Public Function base64Decode(text As String) As String
            Return Encoding.UTF8.GetString(Convert.FromBase64String(text))
        End Function

        ''' <summary>The decoded text, or the input itself when it is no Base64 of a UTF-8 text.</summary>
        Public Function base64DecodeCheck(text As String) As String
            Try
                Return New UTF8Encoding(False, True).GetString(Convert.FromBase64String(text))
            Catch ex As Exception
                Return text
            End Try
        End Function

    End Class

End Namespace
