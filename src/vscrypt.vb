Class VSCrypt
    Private key As String
    Private c1 As Integer
    Private c2 As Integer
    Public init As Boolean = False

    Public Sub New(ByVal password As String)
        key = password
        c1 = key.Length / 2 + Asc(Mid(key, 1, 1))
        Try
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
            ShiftEncrypt = str
        End Try
    End Function

    Public Function ShiftDecrypt(ByVal str As String) As String
        Dim ret = str

        Try

            For i As Integer = 1 To key.Length
                For j As Integer = 1 To ret.Length
                    If j Mod 2 = 0 Then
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

    Public Function set_str_arr(ByVal s As String, ByVal k As Integer) As String
        Dim height As Integer
        Dim l = s.Length
        If l Mod k = 0 Then
            height = l / k
        Else
            height = l \ k + 1
            Dim v = k * height
            For i = 0 To (v - l - 1)
                s = s & " "
            Next
        End If
        set_str_arr = s
    End Function

    Public Function MatrixEncrypt(ByVal s As String, ByVal k As Integer) As String
        s = set_str_arr(s, k)
        Dim height As Integer
        Dim l = s.Length
        If l Mod k = 0 Then
            height = l / k
        Else
            height = l \ k + 1
        End If

        Dim extr(,) As String
        ReDim extr(height, k)
        For i = 0 To height - 1
            For j = 0 To k - 1
                extr(i, j) = Mid(s, i * k + j + 1, 1)
            Next j
        Next i

        Dim result As String = ""
        For j = 0 To k - 1
            For i = 0 To height - 1
                result += extr(i, j)
            Next i
        Next j
        result = OffsetEncrypt(result)
        Return result
    End Function

    Public Function dec_mat(ByVal s As String, ByVal k As Integer)
        s = OffsetDecrypt(s)
        Dim height As Integer
        Dim l = s.Length
        If l Mod k = 0 Then
            height = l / k
        Else
            height = l \ k + 1
        End If

        If l Mod k = 0 Then
            Dim height1 As Integer
            height1 = l / k

            Dim extr(,) As String
            ReDim extr(height1, k)
            For j = 0 To k - 1
                For i = 0 To height1 - 1
                    extr(i, j) = Mid(s, height1 * j + i + 1, 1)
                Next i
            Next j

            Dim result1 As String = ""
            For i = 0 To height1 - 1
                For j = 0 To k - 1
                    result1 += extr(i, j)
                Next j
            Next i

            Dim bb As Integer
            bb = result1.Length
            Dim cc As Integer
            cc = Trim(result1).Length

            dec_mat = RTrim(result1)

        Else
            dec_mat = "EROOR"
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
                Mid(ret, j, 1) = ChrW(AscW(Mid(ret, j, 1)) + 5)
            Next

            ret = StrReverse(ret)
            OffsetDecrypt = ret

        Catch
            OffsetDecrypt = str
        End Try
    End Function

End Class
