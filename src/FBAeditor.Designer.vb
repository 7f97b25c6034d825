<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBAeditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBAeditor))
        Me.SourceDir = New System.Windows.Forms.Button
        Me.FBAFilescombo = New System.Windows.Forms.ComboBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.FBADirectorytext = New System.Windows.Forms.TextBox
        Me.NewPicture = New System.Windows.Forms.TextBox
        Me.NewPicButton = New System.Windows.Forms.Button
        Me.chpicture = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ApplyPicture = New System.Windows.Forms.Button
        Me.PictureSize2 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PreviewButton = New System.Windows.Forms.Button
        Me.Stringsbox = New System.Windows.Forms.ComboBox
        Me.stringsvalue = New System.Windows.Forms.TextBox
        Me.changetext = New System.Windows.Forms.Button
        Me.PictureBox = New System.Windows.Forms.ComboBox
        Me.TextVariables = New System.Windows.Forms.Label
        Me.PicturesLabel = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureSize1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LanguagueCombo = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.DefaultFontBox = New System.Windows.Forms.ComboBox
        Me.MakeDefaultFont = New System.Windows.Forms.Button
        Me.applyall = New System.Windows.Forms.CheckBox
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SourceDir
        '
        Me.SourceDir.Location = New System.Drawing.Point(672, 18)
        Me.SourceDir.Name = "SourceDir"
        Me.SourceDir.Size = New System.Drawing.Size(108, 23)
        Me.SourceDir.TabIndex = 1
        Me.SourceDir.Text = "Source Dir"
        Me.SourceDir.UseVisualStyleBackColor = True
        '
        'FBAFilescombo
        '
        Me.FBAFilescombo.Enabled = False
        Me.FBAFilescombo.FormattingEnabled = True
        Me.FBAFilescombo.Location = New System.Drawing.Point(14, 63)
        Me.FBAFilescombo.Name = "FBAFilescombo"
        Me.FBAFilescombo.Size = New System.Drawing.Size(376, 21)
        Me.FBAFilescombo.TabIndex = 4
        '
        'FBADirectorytext
        '
        Me.FBADirectorytext.Enabled = False
        Me.FBADirectorytext.Location = New System.Drawing.Point(14, 20)
        Me.FBADirectorytext.Name = "FBADirectorytext"
        Me.FBADirectorytext.Size = New System.Drawing.Size(652, 21)
        Me.FBADirectorytext.TabIndex = 6
        '
        'NewPicture
        '
        Me.NewPicture.Enabled = False
        Me.NewPicture.Location = New System.Drawing.Point(405, 363)
        Me.NewPicture.Name = "NewPicture"
        Me.NewPicture.Size = New System.Drawing.Size(375, 21)
        Me.NewPicture.TabIndex = 15
        '
        'NewPicButton
        '
        Me.NewPicButton.Enabled = False
        Me.NewPicButton.Location = New System.Drawing.Point(691, 334)
        Me.NewPicButton.Name = "NewPicButton"
        Me.NewPicButton.Size = New System.Drawing.Size(89, 23)
        Me.NewPicButton.TabIndex = 16
        Me.NewPicButton.Text = "Browse"
        Me.NewPicButton.UseVisualStyleBackColor = True
        '
        'chpicture
        '
        Me.chpicture.AutoSize = True
        Me.chpicture.Location = New System.Drawing.Point(407, 347)
        Me.chpicture.Name = "chpicture"
        Me.chpicture.Size = New System.Drawing.Size(145, 13)
        Me.chpicture.TabIndex = 17
        Me.chpicture.Text = "Change selected picture"
        '
        'PictureBox2
        '
        Me.PictureBox2.Enabled = False
        Me.PictureBox2.Location = New System.Drawing.Point(405, 426)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(375, 125)
        Me.PictureBox2.TabIndex = 18
        Me.PictureBox2.TabStop = False
        '
        'ApplyPicture
        '
        Me.ApplyPicture.Enabled = False
        Me.ApplyPicture.Location = New System.Drawing.Point(691, 390)
        Me.ApplyPicture.Name = "ApplyPicture"
        Me.ApplyPicture.Size = New System.Drawing.Size(89, 23)
        Me.ApplyPicture.TabIndex = 19
        Me.ApplyPicture.Text = "Apply"
        Me.ApplyPicture.UseVisualStyleBackColor = True
        '
        'PictureSize2
        '
        Me.PictureSize2.AutoSize = True
        Me.PictureSize2.Location = New System.Drawing.Point(407, 410)
        Me.PictureSize2.Name = "PictureSize2"
        Me.PictureSize2.Size = New System.Drawing.Size(125, 13)
        Me.PictureSize2.TabIndex = 20
        Me.PictureSize2.Text = "Picture size (H x W):"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(654, 55)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.Size = New System.Drawing.Size(126, 35)
        Me.PreviewButton.TabIndex = 21
        Me.PreviewButton.Text = "Preview Page"
        Me.PreviewButton.UseVisualStyleBackColor = True
        '
        'Stringsbox
        '
        Me.Stringsbox.Enabled = False
        Me.Stringsbox.FormattingEnabled = True
        Me.Stringsbox.Location = New System.Drawing.Point(14, 120)
        Me.Stringsbox.MaxDropDownItems = 15
        Me.Stringsbox.Name = "Stringsbox"
        Me.Stringsbox.Size = New System.Drawing.Size(203, 21)
        Me.Stringsbox.TabIndex = 7
        '
        'stringsvalue
        '
        Me.stringsvalue.Enabled = False
        Me.stringsvalue.Location = New System.Drawing.Point(14, 149)
        Me.stringsvalue.Multiline = True
        Me.stringsvalue.Name = "stringsvalue"
        Me.stringsvalue.Size = New System.Drawing.Size(376, 142)
        Me.stringsvalue.TabIndex = 8
        '
        'changetext
        '
        Me.changetext.Enabled = False
        Me.changetext.Location = New System.Drawing.Point(14, 299)
        Me.changetext.Name = "changetext"
        Me.changetext.Size = New System.Drawing.Size(177, 23)
        Me.changetext.TabIndex = 9
        Me.changetext.Text = "Change Text"
        Me.changetext.UseVisualStyleBackColor = True
        '
        'PictureBox
        '
        Me.PictureBox.Enabled = False
        Me.PictureBox.FormattingEnabled = True
        Me.PictureBox.Location = New System.Drawing.Point(15, 363)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(203, 21)
        Me.PictureBox.TabIndex = 10
        '
        'TextVariables
        '
        Me.TextVariables.AutoSize = True
        Me.TextVariables.Location = New System.Drawing.Point(17, 104)
        Me.TextVariables.Name = "TextVariables"
        Me.TextVariables.Size = New System.Drawing.Size(89, 13)
        Me.TextVariables.TabIndex = 11
        Me.TextVariables.Text = "Text Variables"
        '
        'PicturesLabel
        '
        Me.PicturesLabel.AutoSize = True
        Me.PicturesLabel.Location = New System.Drawing.Point(17, 347)
        Me.PicturesLabel.Name = "PicturesLabel"
        Me.PicturesLabel.Size = New System.Drawing.Size(52, 13)
        Me.PicturesLabel.TabIndex = 12
        Me.PicturesLabel.Text = "Pictures"
        '
        'PictureBox1
        '
        Me.PictureBox1.Enabled = False
        Me.PictureBox1.Location = New System.Drawing.Point(15, 426)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(375, 125)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'PictureSize1
        '
        Me.PictureSize1.AutoSize = True
        Me.PictureSize1.Location = New System.Drawing.Point(17, 410)
        Me.PictureSize1.Name = "PictureSize1"
        Me.PictureSize1.Size = New System.Drawing.Size(125, 13)
        Me.PictureSize1.TabIndex = 14
        Me.PictureSize1.Text = "Picture size (H x W):"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(218, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Select the page that you want to edit"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(241, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Select the directory that you want to edit"
        '
        'LanguagueCombo
        '
        Me.LanguagueCombo.Enabled = False
        Me.LanguagueCombo.FormattingEnabled = True
        Me.LanguagueCombo.Location = New System.Drawing.Point(405, 63)
        Me.LanguagueCombo.Name = "LanguagueCombo"
        Me.LanguagueCombo.Size = New System.Drawing.Size(243, 21)
        Me.LanguagueCombo.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(407, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Text Language"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(407, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Default Font"
        '
        'DefaultFontBox
        '
        Me.DefaultFontBox.Enabled = False
        Me.DefaultFontBox.FormattingEnabled = True
        Me.DefaultFontBox.Location = New System.Drawing.Point(405, 120)
        Me.DefaultFontBox.Name = "DefaultFontBox"
        Me.DefaultFontBox.Size = New System.Drawing.Size(243, 21)
        Me.DefaultFontBox.TabIndex = 26
        '
        'MakeDefaultFont
        '
        Me.MakeDefaultFont.Enabled = False
        Me.MakeDefaultFont.Location = New System.Drawing.Point(672, 118)
        Me.MakeDefaultFont.Name = "MakeDefaultFont"
        Me.MakeDefaultFont.Size = New System.Drawing.Size(108, 23)
        Me.MakeDefaultFont.TabIndex = 28
        Me.MakeDefaultFont.Text = "Make Default"
        Me.MakeDefaultFont.UseVisualStyleBackColor = True
        '
        'applyall
        '
        Me.applyall.AutoSize = True
        Me.applyall.Checked = True
        Me.applyall.CheckState = System.Windows.Forms.CheckState.Checked
        Me.applyall.Location = New System.Drawing.Point(410, 390)
        Me.applyall.Name = "applyall"
        Me.applyall.Size = New System.Drawing.Size(128, 17)
        Me.applyall.TabIndex = 29
        Me.applyall.Text = "Apply to all Pages"
        Me.applyall.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Maroon
        Me.RichTextBox1.Location = New System.Drawing.Point(405, 152)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(375, 132)
        Me.RichTextBox1.TabIndex = 30
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(402, 278)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(147, 13)
        Me.LinkLabel1.TabIndex = 31
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "FBAEditor@voorbeeld.example"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(650, 278)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(130, 13)
        Me.LinkLabel2.TabIndex = 32
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "http://blogs.voorbeeld.example"
        '
        'FBAeditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.applyall)
        Me.Controls.Add(Me.MakeDefaultFont)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DefaultFontBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LanguagueCombo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureSize1)
        Me.Controls.Add(Me.PreviewButton)
        Me.Controls.Add(Me.PictureSize2)
        Me.Controls.Add(Me.PicturesLabel)
        Me.Controls.Add(Me.ApplyPicture)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.TextVariables)
        Me.Controls.Add(Me.changetext)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.stringsvalue)
        Me.Controls.Add(Me.chpicture)
        Me.Controls.Add(Me.NewPicButton)
        Me.Controls.Add(Me.NewPicture)
        Me.Controls.Add(Me.Stringsbox)
        Me.Controls.Add(Me.FBADirectorytext)
        Me.Controls.Add(Me.FBAFilescombo)
        Me.Controls.Add(Me.SourceDir)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FBAeditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FBA Editor by Jan Voorbeeld"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SourceDir As System.Windows.Forms.Button
    Friend WithEvents FBAFilescombo As System.Windows.Forms.ComboBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FBADirectorytext As System.Windows.Forms.TextBox
    Friend WithEvents NewPicture As System.Windows.Forms.TextBox
    Friend WithEvents NewPicButton As System.Windows.Forms.Button
    Friend WithEvents chpicture As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ApplyPicture As System.Windows.Forms.Button
    Friend WithEvents PictureSize2 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PreviewButton As System.Windows.Forms.Button
    Friend WithEvents Stringsbox As System.Windows.Forms.ComboBox
    Friend WithEvents stringsvalue As System.Windows.Forms.TextBox
    Friend WithEvents changetext As System.Windows.Forms.Button
    Friend WithEvents PictureBox As System.Windows.Forms.ComboBox
    Friend WithEvents TextVariables As System.Windows.Forms.Label
    Friend WithEvents PicturesLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureSize1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LanguagueCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DefaultFontBox As System.Windows.Forms.ComboBox
    Friend WithEvents MakeDefaultFont As System.Windows.Forms.Button
    Friend WithEvents applyall As System.Windows.Forms.CheckBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel

End Class
