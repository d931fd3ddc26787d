' Under Mono two file dialogs built at once clash, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class WindowTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets a fresh form that the
    ''' constructor shows and Dispose disposes.
    ''' </summary>
    Private ReadOnly form As New fmain

    Public Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ' Clicks the accept button of the modal file dialog or message box that the next menu click
    ' opens; the timer stops once it has.
    Private Function AcceptNextDialog() As Timer
        ' A Tick handler runs on the UI thread, so it can still fire while a modal dialog blocks
        ' the menu click; every 200 ms it looks for that dialog.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms
                    ' The form under test is skipped, and the first other open form with an accept
                    ' button is taken to be the dialog.
                    If dialog IsNot form AndAlso dialog.AcceptButton IsNot Nothing Then
                        ' Stopping before the click makes the timer act only once, and its Enabled
                        ' flag then shows whether a dialog was found.
                        timer.Stop()
                        dialog.AcceptButton.PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
        Return timer
    End Function

    <Fact>
    Public Sub WindowOpensWithIconAndColouredBoxes()
        Assert.True(form.Visible)
        Assert.Equal("TheLetterEncrypter", form.Text)
        Assert.NotNull(form.Icon)
        Assert.True(form.txtKey.BackColor.R > form.txtKey.BackColor.B, "the password box is pink")
        Assert.True(form.txtText.BackColor.B > form.txtText.BackColor.R, "the text box is blue")
    End Sub

    <Fact>
    Public Sub EncryptGivesBase64CiphertextAndNeedsAPassword()
        form.txtKey.Text = "secret"
        form.txtText.Text = "hello world"
        form.EncryptToolStripMenuItem.PerformClick()
        ' Letters encrypted with an ASCII password before keep this ciphertext.
        Assert.Equal("qO/HZMcr7W7SQhDCrRm+xg==", form.txtText.Text)

        ' With an empty password the menu item must leave the text as it is.
        form.txtKey.Text = ""
        form.txtText.Text = "hello world"
        form.EncryptToolStripMenuItem.PerformClick()
        Assert.Equal("hello world", form.txtText.Text)
    End Sub

    <Theory>
    <InlineData("secret", "Dear Anna, see you at noon.")>
    <InlineData("pässwort", "hallo welt, ein Brief")>
    Public Sub DecryptWithTheSamePasswordGivesTheLetterBack(password As String, letter As String)
        form.txtKey.Text = password
        form.txtText.Text = letter
        form.EncryptToolStripMenuItem.PerformClick()
        Assert.NotEqual(letter, form.txtText.Text)
        ' This throws, and so fails the test, if the ciphertext is not Base64; the bytes are
        ' thrown away.
        Convert.FromBase64String(form.txtText.Text)
        form.DecryptToolStripMenuItem.PerformClick()
        Assert.Equal(letter, form.txtText.Text)
    End Sub

    <Theory>
    <InlineData("wrong", "qO/HZMcr7W7SQhDCrRm+xg==")>
    <InlineData("secret", "Enter Text Here")>
    Public Sub DecryptThatFailsSaysSoAndKeepsTheText(password As String, text As String)
        form.txtKey.Text = password
        form.txtText.Text = text
        ' This is armed before the click, because the click does not return until the message box
        ' is closed.
        Dim messageBox = AcceptNextDialog()
        form.DecryptToolStripMenuItem.PerformClick()
        ' The timer stops only once it has found a dialog, so a stopped timer proves a message box
        ' appeared.
        Assert.False(messageBox.Enabled, "a message box told of the failure")
        Assert.Equal(text, form.txtText.Text)
    End Sub

    <Fact>
    Public Sub CopyPasteAndClear()
        form.txtText.Text = "to the clipboard"
        form.CopyToolStripMenuItem.PerformClick()
        Assert.Equal("to the clipboard", Clipboard.GetText())
        ' Copy also selects the whole text.
        Assert.Equal("to the clipboard", form.txtText.SelectedText)

        form.ClearToolStripMenuItem.PerformClick()
        Assert.Equal("", form.txtText.Text)
        ' Copying the empty box leaves the clipboard as it was.
        form.CopyToolStripMenuItem.PerformClick()

        ' Pasting brings back the earlier text, which shows that copying the empty box did not
        ' overwrite the clipboard.
        form.PasteToolStripMenuItem.PerformClick()
        Assert.Equal("to the clipboard", form.txtText.Text)
    End Sub

    <Fact>
    Public Sub ExportThenImportTextFile()
        ' A GUID in the name keeps the file apart from any other, and the Finally block deletes
        ' it.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "letter-" & Guid.NewGuid().ToString() & ".txt")
        Try
            form.txtText.Text = "Grüße, €"
            ' The preset name is what the dialog hands back when AcceptNextDialog accepts it.
            form.savfile.FileName = path
            AcceptNextDialog()
            form.ExportToTextFileToolStripMenuItem.PerformClick()
            ' The file is read as UTF-16, so export must write that encoding, and ü, ß and € check
            ' that non-ASCII letters survive.
            Assert.Equal("Grüße, €", IO.File.ReadAllText(path, Text.Encoding.Unicode))

            form.txtText.Text = ""
            form.openfile.FileName = path
            AcceptNextDialog()
            form.ImportTextFileToolStripMenuItem.PerformClick()
            Assert.Equal("Grüße, €", form.txtText.Text)
        Finally
            IO.File.Delete(path)
        End Try
    End Sub
End Class
