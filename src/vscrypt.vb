''' <summary>
''' Scrambles strings in two independent ways: a password-keyed character shift
''' (ShiftEncrypt/ShiftDecrypt) and a columnar transposition followed by a fixed offset
''' (MatrixEncrypt/MatrixDecrypt). The constructor stores the password, which only the shift pair
''' reads. Each decrypt method undoes its encrypt steps in reverse order, so the same password or
''' width must be used both ways.
''' </summary>
Class VSCrypt
    Private key As String
    Private c1 As Integer
    Private c2 As Integer
    Public init As Boolean = False

    Public Sub New(ByVal password As String)
        key = password
        ' Integer "/" gives a Double that is rounded on assignment; an empty password makes
        ' Asc("") throw here, outside the Try, so construction fails.
        c1 = key.Length / 2 + Asc(Mid(key, 1, 1))
        Try
            ' Mid past the end returns "", and Asc("") throws, so passwords shorter than three
            ' characters fall back to the first character.
            c2 = key.Length / 3 + Asc(Mid(key, 3, 1))
        Catch ex As Exception
            c2 = key.Length / 3 + Asc(Mid(key, 1, 1))
        End Try
        init = True
    End Sub

    Public Function ShiftEncrypt(ByVal str As String) As String
        Dim ret = str
        Try

            ret = StrReverse(ret)

            ' Every character drops by the sum of all key codes, one key character per pass; ChrW
            ' maps negatives down to -32768 to code+65536, e.g. "A"(65) with key "a"(97) gives
            ' 65-97=-32, stored as U+FFE0.
            For i As Integer = 1 To key.Length
                For j As Integer = 1 To ret.Length
                    If j Mod 2 = 0 Then
                        Mid(ret, j, 1) = ChrW(AscW(Mid(ret, j, 1)) - AscW(Mid(key, i, 1)))
                    Else
                        Mid(ret, j, 1) = ChrW(AscW(Mid(ret, j, 1)) - AscW(Mid(key, i, 1)))
                    End If
                Next
            Next
            ShiftEncrypt = ret

        Catch
            ' A drop below -32768 makes ChrW throw, and the input comes back unchanged.
            ShiftEncrypt = str
        End Try
    End Function

    Public Function ShiftDecrypt(ByVal str As String) As String
        Dim ret = str

        Try

            For i As Integer = 1 To key.Length
                For j As Integer = 1 To ret.Length
                    If j Mod 2 = 0 Then
                        ' Masking with &HFFFF wraps back, e.g. 65504+97=65601 And &HFFFF=65, "A"
                        ' again.
                        Mid(ret, j, 1) = ChrW((AscW(Mid(ret, j, 1)) + AscW(Mid(key, i, 1))) And &HFFFF)
                    Else
                        Mid(ret, j, 1) = ChrW((AscW(Mid(ret, j, 1)) + AscW(Mid(key, i, 1))) And &HFFFF)
                    End If
                Next
            Next

            ret = StrReverse(ret)

            ShiftDecrypt = ret

        Catch
            ShiftDecrypt = str
        End Try

    End Function

    ''' <summary>
    ''' Appends spaces up to a multiple of width, e.g. length 7, width 3 gives height 3 and 2
    ''' spaces; width 0 throws on Mod.
    ''' </summary>
    Public Function PadToMatrix(ByVal s As String, ByVal width As Integer) As String
        Dim height As Integer
        Dim l = s.Length
        If l Mod width = 0 Then
            height = l / width
        Else
            height = l \ width + 1
            Dim v = width * height
            For i = 0 To (v - l - 1)
                s = s & " "
            Next
        End If
        PadToMatrix = s
    End Function

    Public Function MatrixEncrypt(ByVal s As String, ByVal width As Integer) As String
        s = PadToMatrix(s, width)
        Dim height As Integer
        Dim l = s.Length
        If l Mod width = 0 Then
            height = l / width
        Else
            height = l \ width + 1
        End If

        Dim matrix(,) As String
        ReDim matrix(height, width)
        For i = 0 To height - 1
            For j = 0 To width - 1
                matrix(i, j) = Mid(s, i * width + j + 1, 1)
            Next j
        Next i

        ' Rows filled left to right are read column by column: "abcdef", width 2, becomes
        ' "acebdf".
        Dim result As String = ""
        For j = 0 To width - 1
            For i = 0 To height - 1
                result += matrix(i, j)
            Next i
        Next j
        result = OffsetEncrypt(result)
        Return result
    End Function

    Public Function MatrixDecrypt(ByVal s As String, ByVal width As Integer) As String
        s = OffsetDecrypt(s)
        Dim height As Integer
        Dim l = s.Length
        If l Mod width = 0 Then
            height = l / width
        Else
            height = l \ width + 1
        End If

        If l Mod width = 0 Then
            Dim matrix(,) As String
            ReDim matrix(height, width)
            For j = 0 To width - 1
                For i = 0 To height - 1
                    ' Column j holds characters height*j+1 onward, so "acebdf" read row-wise gives
                    ' "abcdef" again.
                    matrix(i, j) = Mid(s, height * j + i + 1, 1)
                Next i
            Next j

            Dim result As String = ""
            For i = 0 To height - 1
                For j = 0 To width - 1
                    result += matrix(i, j)
                Next j
            Next i

            ' RTrim strips the padding and any trailing spaces the original text had.
            MatrixDecrypt = RTrim(result)

        Else
            MatrixDecrypt = "EROOR"
        End If
    End Function


    Public Function OffsetEncrypt(ByVal str As String) As String
        Dim ret = str

        Try

            ret = StrReverse(ret)
            For j As Integer = 1 To ret.Length
                Mid(ret, j, 1) = ChrW(AscW(Mid(ret, j, 1)) - 5)
            Next
            OffsetEncrypt = ret

        Catch
            OffsetEncrypt = str
        End Try
    End Function

    Public Function OffsetDecrypt(ByVal str As String) As String
        Dim ret = str

        Try
            For j As Integer = 1 To ret.Length
                ' A code above 65530 plus 5 exceeds ChrW's range, so the Catch returns the input
                ' unchanged.
                Mid(ret, j, 1) = ChrW(AscW(Mid(ret, j, 1)) + 5)
            Next

            ret = StrReverse(ret)
            OffsetDecrypt = ret

        Catch
            OffsetDecrypt = str
        End Try
    End Function

End Class
