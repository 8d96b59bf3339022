Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Module modNDEncryption

    'Function for checksum value
    Public Function ChecksumForString(ByVal sourceString As String) As Integer
        Dim chCharacter As Char
        Dim intChecksum As Integer

        Try
            'calculate checksum value
            For Each chCharacter In sourceString
                'add ASCII code for this character to current checksum value
                If intChecksum > (Int32.MaxValue - 256) Then
                    intChecksum = intChecksum - (Int32.MaxValue - 256)
                End If
                intChecksum = intChecksum + Convert.ToInt32(chCharacter)
            Next chCharacter
        Catch ex As Exception
        End Try

        'return final checksum value
        Return intChecksum
    End Function

    'Functions for string Encryption/Decryption
    Public Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        ' String to be converted to bytes
        ' Encryption Key

        ' Check input text and return empty string if invalid
        If strText = "" Then
            Encrypt = ""
            Exit Function
        End If

        ' Encryption variable 1
        Dim byKey() As Byte

        ' Encryption variable 2
        Dim IV As Byte() = New Byte() {18, 52, 86, 120, &H90, &HAB, &HCD, &HEF}

        Try

            byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider()

            Dim inputByteArray As Byte() = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream()

            Dim cs As New CryptoStream(ms, des.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray())

        Catch ex As Exception
            Encrypt = ""
        End Try
    End Function

    Public Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        ' String to be converted to bytes
        ' Decryption Key

        ' Check input text and return empty string if invalid
        If strText = "" Then
            Decrypt = ""
            Exit Function
        End If

        ' Decryption variable 1
        Dim byKey() As Byte = {}

        ' Decryption variable 2
        Dim IV As Byte() = New Byte() {18, 52, 86, 120, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray As Byte() = New Byte(strText.Length) {}

        Try

            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))

            Dim des As New DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim utf8Encoding As Encoding = Encoding.UTF8
            Return utf8Encoding.GetString(ms.ToArray())

        Catch ex As Exception
            Decrypt = ""
        End Try
    End Function

    'Version 1, These functions use an unknown key
    Public Function NSEncrypt(ByVal sourceString As String) As String
        Dim intKeyValues() As Integer
        Dim intNewKey As Integer
        Dim strEncryptedString As String

        strEncryptedString = ""

        'Key table: placeholder values, supply the real 95-entry permutation of 32 to 126
        intKeyValues = New Integer() _
        {32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, _
         48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63, _
         64, 65, 66, 67, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, _
         80, 81, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91, 92, 93, 94, 95, _
         96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 108, 109, 110, 111, _
         112, 113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 125, 126}

        Dim chCharacter As Char
        Dim intCharacter, intOffset As Integer
        Dim chNewCharacter As Char

        intOffset = 0
        For Each chCharacter In sourceString
            intCharacter = Convert.ToInt32(chCharacter)
            intNewKey = intCharacter + intOffset - 32
            If intNewKey > 94 Then
                intNewKey = intNewKey - 95
            End If
            intOffset = intNewKey
            chNewCharacter = Convert.ToChar(intKeyValues(intNewKey))
            strEncryptedString = strEncryptedString & chNewCharacter
        Next
        NSEncrypt = strEncryptedString
        Exit Function
    End Function

    Public Function NSDecrypt(ByVal encryptedString As String) As String
        Dim intKeyValues() As Integer
        Dim intNewKey As Integer
        Dim strDecryptedString As String

        strDecryptedString = ""

        'Key table: placeholder values, supply the real 95-entry permutation of 32 to 126
        intKeyValues = New Integer() _
        {32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, _
         48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63, _
         64, 65, 66, 67, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, _
         80, 81, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91, 92, 93, 94, 95, _
         96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 108, 109, 110, 111, _
         112, 113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 125, 126}

        Dim chCharacter, chNewCharacter As Char
        Dim intCharacter, intOffset As Integer

        intOffset = 0
        For Each chCharacter In encryptedString
            intCharacter = Convert.ToInt32(chCharacter)
            intNewKey = 0
            While intNewKey < 95 AndAlso intKeyValues(intNewKey) <> intCharacter
                intNewKey = intNewKey + 1
            End While
            If intNewKey < 95 Then
                intNewKey = intNewKey - intOffset
                If intNewKey < 0 Then
                    intNewKey = intNewKey + 95
                    intOffset = intOffset - 95
                End If
                chNewCharacter = Convert.ToChar(intNewKey + 32)
                strDecryptedString = strDecryptedString & chNewCharacter
                intOffset = intOffset + intNewKey
            End If
        Next
        NSDecrypt = strDecryptedString
        Exit Function
    End Function

End Module
