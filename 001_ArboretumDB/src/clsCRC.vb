''' <summary>
''' Computes the standard reflected CRC-32 of a string's character codes using a lookup table. CRC32
''' first calls InitCrc32, which fills the shared 256-entry Crc32Table from the polynomial constant
''' and returns the all-ones starting value. AddCrc32 then folds each character into that value
''' through the table, and GetCrc32 inverts the result. The table must be filled before AddCrc32
''' runs, and CRC32 rebuilds it on every call.
''' </summary>
Public Class clsCRC
    'CRC-32

    Private Crc32Table(255) As Long
    Public Function CRC32(ByVal value As String) As Integer
        On Error Resume Next
        Dim Seed, Precondition As Long
        Seed = &HEDB88320

        Precondition = &HFFFFFFFF

        Dim CRC As Long = InitCrc32(Seed, Precondition)
        CRC = AddCrc32(value, CRC)

        Return GetCrc32(CRC)

    End Function

    Private Function InitCrc32(Optional ByVal Seed As Long = &HEDB88320, Optional ByVal Precondition As Long = &HFFFFFFFF) As Integer
        On Error Resume Next
        Dim iBytes As Integer
        Dim CRC32 As Long
        Dim dwCrc32 As Long
        Dim B As Integer
        For iBytes = 0 To &HFF
            dwCrc32 = iBytes
            For B = 0 To 7
                ' These three steps make a logical right shift by one bit: clearing the low bit
                ' and then masking with &H7FFFFFFF keeps the sign from being carried in. With
                ' dwCrc32 = 1, the shift gives 0 and the set low bit makes the entry equal Seed.
                CRC32 = dwCrc32 And &HFFFFFFFE
                CRC32 = CRC32 \ 2
                CRC32 = CRC32 And &H7FFFFFFF
                If dwCrc32 And &H1 Then
                    dwCrc32 = CRC32 Xor Seed
                Else
                    dwCrc32 = CRC32
                End If
            Next B
            Crc32Table(iBytes) = dwCrc32
        Next iBytes
        Return Precondition
    End Function

    Private Function AddCrc32(ByVal Item As String, ByVal CRC32 As Long) As Long
        On Error Resume Next
        Dim SingleByte As Byte
        Dim dwCrc32 As Long
        Dim ThirdByte As Long
        Dim FourthByte As Long
        Dim TableEntry As Long
        Dim TheLength As Long
        TheLength = Len(Item)

        For dwCrc32 = 1 To TheLength
            SingleByte = Asc(Mid(Item, dwCrc32, 1))
            ' ThirdByte is the register shifted right eight bits, and FourthByte, the low byte
            ' xored with the character code, picks the table entry.
            ThirdByte = CRC32 And &HFFFFFF00
            ThirdByte = ThirdByte \ &H100
            ThirdByte = ThirdByte And &HFFFFFF
            FourthByte = CRC32 And &HFF
            FourthByte = FourthByte Xor SingleByte
            TableEntry = Crc32Table(FourthByte)
            CRC32 = ThirdByte Xor TableEntry
        Next
        Return CRC32
    End Function

    Private Function GetCrc32(ByVal CRC32 As Long) As Long
        On Error Resume Next
        Return CRC32 Xor &HFFFFFFFF
    End Function
End Class
