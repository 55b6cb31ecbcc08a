Imports Microsoft.VisualBasic.CompareMethod

''' <summary>
''' Encrypt interleaves the key with the text, appends a length trailer and encodes the result with
''' a base64 variant. Decrypt reverses each step and returns "*** Failed ***" unless the trailer and
''' the key check out.
''' </summary>
Public Class clsEncryption

    ''' <summary>
    ''' This is the alphabet for the base64 variant, with @ and % as the last two symbols. No
    ''' padding character is ever written or read.
    ''' </summary>
    Const base64 As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789@%"

    Private Function base64_encode(ByRef DecryptedText As String) As String

        Dim lngLoop As Integer
        Dim A As Integer
        Dim B As Integer
        Dim C As Integer
        Dim D As Integer
        Dim E As Integer
        Dim x As Integer
        Dim y As Integer
        Dim CryptedText As String

        CryptedText = ""

        For lngLoop = 1 To Len(DecryptedText) Step 3
            A = Asc(Mid(DecryptedText, lngLoop, 1))
            ' Mid past the end yields an empty string, so appending Chr(0) makes Asc return 0. For
            ' "M" (77), x = 19 and y = 16 give "TQ", and D and E are -1, so nothing more is
            ' written.
            B = Asc(Mid(DecryptedText, lngLoop + 1, 1) & Chr(0))
            C = Asc(Mid(DecryptedText, lngLoop + 2, 1) & Chr(0))
            x = A \ 4
            y = (A And 3) * 16 + (B \ 16)
            If Len(DecryptedText) >= (lngLoop + 1) Then
                D = (B And 15) * 4 + C \ 64
            Else
                D = -1
            End If
            If Len(DecryptedText) >= (lngLoop + 2) Then
                E = C And 63
            Else
                E = -1
            End If
            CryptedText = CryptedText & mimeencode(x) & mimeencode(y) & mimeencode(D) & mimeencode(E)
        Next

        base64_encode = CryptedText

    End Function

    Private Function base64_decode(ByRef A As String) As String

        Dim lngLoop As Integer
        Dim B As Integer
        Dim C As Integer
        Dim D As Integer
        Dim E As Integer
        Dim CryptedText As String

        CryptedText = ""

        For lngLoop = 1 To Len(A) Step 4

            ' mimedecode gives -1 for a position past the end or a character outside the alphabet,
            ' so a short final group yields fewer than three characters.
            B = mimedecode(Mid(A, lngLoop, 1))
            C = mimedecode(Mid(A, lngLoop + 1, 1))
            D = mimedecode(Mid(A, lngLoop + 2, 1))
            E = mimedecode(Mid(A, lngLoop + 3, 1))

            If C >= 0 Then CryptedText = CryptedText & Chr(B * 4 + C \ 16 And &HFF)
            If D >= 0 Then CryptedText = CryptedText & Chr(C * 16 + D \ 4 And &HFF)
            If E >= 0 Then CryptedText = CryptedText & Chr(D * 64 + E And &HFF)

        Next

        base64_decode = CryptedText
    End Function

    Private Function mimeencode(ByRef w As Integer) As String

        If w >= 0 Then
            mimeencode = Mid(base64, w + 1, 1)
        Else
            mimeencode = ""
        End If

    End Function

    Private Function mimedecode(ByRef A As String) As Integer

        If Len(A) = 0 Then
            mimedecode = -1
        Else
            ' Binary comparison makes the lookup case-sensitive.
            mimedecode = InStr(base64, A, Binary) - 1
        End If
    End Function

    Private Function zHex4(ByVal value As String) As String
        Dim B As String
        ' Left-pads the hex form to four digits, and values that need more digits are returned
        ' unpadded.
        B = Hex(CInt(value))
        If Len(B) = 3 Then
            zHex4 = "0" & B
        ElseIf Len(B) = 2 Then
            zHex4 = "00" & B
        ElseIf Len(B) = 1 Then
            zHex4 = "000" & B
        Else
            zHex4 = B
        End If
    End Function

    Private Function zHex2(ByVal value As String) As String
        Dim B As String
        B = Hex(CInt(value))
        If Len(B) = 1 Then zHex2 = "0" & B Else zHex2 = B
    End Function

    Public Function Encrypt(ByVal Text As String, ByVal key As String) As String
        Dim lngLoop As Integer
        Dim CryptedText As String
        Dim A As Integer
        Dim B As Integer

        CryptedText = ""
        A = Len(Text)

        ' A text shorter than the key is padded with spaces to the key's length, and B records how
        ' many spaces were added; otherwise B is 0.
        B = Len(Text) - Len(key)
        If B < 0 Then
            B = B * (-1)
            Text = Text & Space(B)
        Else
            B = 0
        End If

        ' Only the first Len(key) positions get a key character placed before the text character.
        ' For Encrypt("ab", "xyz") this gives "xaybz ", and the trailer adds "01" for one pad
        ' space and "0002" for the original length.
        For lngLoop = 1 To Len(Text)
            If lngLoop > Len(key) Then
                CryptedText = CryptedText & Mid(Text, lngLoop, 1)
            Else
                CryptedText = CryptedText & Mid(key, lngLoop, 1) & Mid(Text, lngLoop, 1)
            End If
        Next

        CryptedText = CryptedText & zHex2(B) & zHex4(A)
        Encrypt = base64_encode(CryptedText)

    End Function

    Public Function Decrypt(ByVal Text As String, ByVal key As String) As String

        On Error GoTo L0
        Dim lngLoop As Integer
        Dim TmpText As String

        TmpText = base64_decode(Text)
        Text = ""
        Dim TmpKey As String = ""

        Dim Len1 As Integer
        Dim Len2 As Integer
        Dim bFail As Boolean

        'separate the text
        For lngLoop = 1 To Len(TmpText)
            If lngLoop > (Len(key) * 2) Then
                Text = Text & Mid(TmpText, lngLoop, 1)
            Else
                ' Odd positions within the first 2*Len(key) characters rebuild the key, and even
                ' ones rebuild the text.
                If lngLoop / 2 <> lngLoop \ 2 Then
                    TmpKey = TmpKey & Mid(TmpText, lngLoop, 1)
                Else
                    Text = Text & Mid(TmpText, lngLoop, 1)
                End If
            End If
        Next

        ' The six-character trailer plus at least one text character are required.
        If Len(Text) < 7 Then
            Decrypt = "*** Failed ***"
            Exit Function
        End If

        ' Assigning the "&H"-prefixed string to an Integer parses it as hex, and a non-hex trailer
        ' raises an error that jumps to L0. For "ab 010002", Len2 = 2 and Len1 = 1, which leaves
        ' "ab ": its length of 3 matches, it ends in one space, and "ab" is returned.
        Len2 = "&H" & Mid(Text, Len(Text) - 3, 4)
        Len1 = "&H" & Mid(Text, Len(Text) - 5, 2)

        Text = Left(Text, Len(Text) - 6)

        If Len1 + Len2 <> Len(Text) Then
            bFail = True
        ElseIf Right(Text, Len1) <> Space(Len1) Then
            bFail = True
        ElseIf TmpKey <> key Then
            bFail = True
        Else
            Text = Left(Text, Len2)
            bFail = False
        End If

        If bFail Then
            Decrypt = "*** Failed ***"
        Else
            Decrypt = Text
        End If


        Exit Function
L0:
        Err.Clear()
        Decrypt = "*** Failed ***"
        Exit Function

    End Function

End Class
