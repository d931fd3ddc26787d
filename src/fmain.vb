''' <summary>
''' A form with a key box and a text box, whose menu commands transform, move and store the text.
''' Encrypt and Decrypt pass the text and key to one shared cipher object and write its result back
''' over the text box. Each command therefore works on whatever the previous one left there. Import
''' and export read and write whole files as Unicode, and copy, paste and clear act only on the text
''' box.
''' </summary>
Public Class fmain
    ''' <summary>
    ''' One cipher object serves both menu commands for the life of the form.
    ''' </summary>
    Dim cipher As New RijndaelStringCipher

    Private Sub EncryptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncryptToolStripMenuItem.Click
        ' Both key and text must be non-empty, or the command does nothing; the cipher's result
        ' then replaces the box contents.
        If txtKey.Text.Length > 0 And txtText.Text.Length > 0 Then
            txtText.Text = cipher.EncryptString128Bit(txtText.Text, txtKey.Text)
        End If
    End Sub

    Private Sub DecryptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecryptToolStripMenuItem.Click
        If txtKey.Text.Length > 0 And txtText.Text.Length > 0 Then
            txtText.Text = cipher.DecryptString128Bit(txtText.Text, txtKey.Text)
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        txtText.Focus()
        ' The clipboard takes no empty text, so an empty box leaves it as it was.
        If txtText.Text.Length > 0 Then
            Clipboard.SetText(txtText.Text)
        End If
        txtText.SelectAll()
    End Sub

    Private Sub ExportToTextFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToTextFileToolStripMenuItem.Click
        Try
            If savfile.ShowDialog() = DialogResult.OK AndAlso savfile.FileName <> "" Then
                Dim SavedFile As IO.StreamWriter
                ' False overwrites any existing file instead of appending; Unicode here matches
                ' the reader used by import, so exported text reads back unchanged.
                SavedFile = My.Computer.FileSystem.OpenTextFileWriter(savfile.FileName, False, System.Text.Encoding.Unicode)
                SavedFile.Write(txtText.Text)
                SavedFile.Close()
            End If
        Catch
            MsgBox("An error occured while reading the file.")
        End Try
    End Sub

    Private Sub ImportTextFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportTextFileToolStripMenuItem.Click
        Try
            If openfile.ShowDialog() = DialogResult.OK AndAlso openfile.FileName <> "" Then
                Dim ReadFile As IO.StreamReader
                ReadFile = New IO.StreamReader(openfile.FileName, System.Text.Encoding.Unicode)
                txtText.Text = ReadFile.ReadToEnd()
                ReadFile.Close()
            End If
        Catch
            MsgBox("An error occured while reading the file.")
        End Try
    End Sub

    Private Sub fmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Light with a tiny percentage, then LightLight, gives a very pale tint of each base
        ' colour.
        txtKey.BackColor = ControlPaint.LightLight(ControlPaint.Light(Color.LightPink, 0.00001))
        txtText.BackColor = ControlPaint.LightLight(ControlPaint.Light(Color.LightSteelBlue, 0.001))
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        txtText.Focus()
        txtText.Paste()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        txtText.Focus()
        txtText.Text = ""
    End Sub
End Class
