<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmain))
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.EncryptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecryptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToTextFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportTextFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtText = New System.Windows.Forms.RichTextBox()
        Me.openfile = New System.Windows.Forms.OpenFileDialog()
        Me.savfile = New System.Windows.Forms.SaveFileDialog()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtKey
        '
        Me.txtKey.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKey.Location = New System.Drawing.Point(0, 0)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(703, 26)
        Me.txtKey.TabIndex = 0
        Me.txtKey.Text = "Enter Password Here"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MenuStrip1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EncryptToolStripMenuItem, Me.DecryptToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ClearToolStripMenuItem, Me.ExportToTextFileToolStripMenuItem, Me.ImportTextFileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 269)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(703, 31)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'EncryptToolStripMenuItem
        '
        Me.EncryptToolStripMenuItem.Name = "EncryptToolStripMenuItem"
        Me.EncryptToolStripMenuItem.Size = New System.Drawing.Size(86, 27)
        Me.EncryptToolStripMenuItem.Text = "Encrypt"
        '
        'DecryptToolStripMenuItem
        '
        Me.DecryptToolStripMenuItem.Name = "DecryptToolStripMenuItem"
        Me.DecryptToolStripMenuItem.Size = New System.Drawing.Size(87, 27)
        Me.DecryptToolStripMenuItem.Text = "Decrypt"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(63, 27)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'ExportToTextFileToolStripMenuItem
        '
        Me.ExportToTextFileToolStripMenuItem.Name = "ExportToTextFileToolStripMenuItem"
        Me.ExportToTextFileToolStripMenuItem.Size = New System.Drawing.Size(165, 27)
        Me.ExportToTextFileToolStripMenuItem.Text = "Export to text file"
        '
        'ImportTextFileToolStripMenuItem
        '
        Me.ImportTextFileToolStripMenuItem.Name = "ImportTextFileToolStripMenuItem"
        Me.ImportTextFileToolStripMenuItem.Size = New System.Drawing.Size(155, 27)
        Me.ImportTextFileToolStripMenuItem.Text = "Import Text File"
        '
        'txtText
        '
        Me.txtText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(0, 26)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(703, 243)
        Me.txtText.TabIndex = 5
        Me.txtText.Text = "Enter Text Here"
        '
        'openfile
        '
        Me.openfile.Filter = "Text Files(*.txt)|*.txt"
        Me.openfile.SupportMultiDottedExtensions = True
        Me.openfile.Title = "Open File To Encrypt"
        '
        'savfile
        '
        Me.savfile.DefaultExt = "txt"
        Me.savfile.Filter = "Text Files(*.txt)|*.txt"
        Me.savfile.Title = "Save Encrypted File As"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(66, 27)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(64, 27)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'fmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 300)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.txtKey)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "fmain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TheLetterEncrypter"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EncryptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecryptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtText As System.Windows.Forms.RichTextBox
    Friend WithEvents ExportToTextFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents openfile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents savfile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ImportTextFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
