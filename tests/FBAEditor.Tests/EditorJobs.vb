Imports System.Reflection

''' <summary>
''' Tests the editor's other jobs, each on its own template folder from Driver.
''' </summary>
Public Class EditorJobs
    <Fact>
    Public Sub StartMakesTheEditorTheMainFormWithItsIconAndNote()
        ' MyApplication's members are not public, so reflection calls OnCreateMainForm as at
        ' startup and reads the MainForm it sets, without running the application.
        Dim appType = GetType(Global.FBAEditor.FBAeditor).Assembly.GetType("FBAEditor.My.MyApplication")
        Dim app = Activator.CreateInstance(appType)
        appType.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Dim main = CType(appType.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app), Form)
        Assert.IsType(Of Global.FBAEditor.FBAeditor)(main)
        Assert.NotNull(main.Icon)
        ' RichTextBox1 holds the note to the user, and one phrase of it is checked.
        Assert.Contains("keep a copy", Ctl(Of RichTextBox)(main, "RichTextBox1").Text)
    End Sub

    <Fact>
    Public Sub SourceDirListsPagesLanguagesAndFontAndLoadsTheFirstPage()
        Dim folder = MakeTemplate()
        Dim editor = OpenEditor(folder)
        Assert.Equal(folder, Ctl(Of TextBox)(editor, "FBADirectorytext").Text)
        Assert.Equal({"logon.htm", "usr_pwd.htm"}, Ctl(Of ComboBox)(editor, "FBAFilescombo").Items.Cast(Of String)())
        ' US stands for the folder itself and comes first, followed by the NL folder under nls.
        Assert.Equal({"US", "NL"}, Ctl(Of ComboBox)(editor, "LanguagueCombo").Items.Cast(Of String)())
        ' The font is read from the font-family in logon_style.css.
        Assert.Equal("DejaVu Sans", Ctl(Of ComboBox)(editor, "DefaultFontBox").Text)
        Assert.Equal("logon.htm", Ctl(Of ComboBox)(editor, "FBAFilescombo").Text)
        Assert.Equal("Welcome", Ctl(Of TextBox)(editor, "stringsvalue").Text)
        editor.Close()
    End Sub

    <Fact>
    Public Sub SourceDirWithoutPagesListsNothingAndSaysSo()
        Dim folder = Path.Combine(Path.GetTempPath(), "fba" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim editor As New Global.FBAEditor.FBAeditor()
        editor.Show()
        ChooseFolder(folder)
        Dim caption As String = Nothing
        ' Armed after ChooseFolder; since Answer skips a dialog whose DialogResult is already set,
        ' this one is left for the error message box.
        Answer(Sub(form)
                   caption = form.Text
                   form.DialogResult = DialogResult.OK
               End Sub)
        Ctl(Of Button)(editor, "SourceDir").PerformClick()
        Assert.Equal("Error", caption)
        Assert.Empty(Ctl(Of ComboBox)(editor, "FBAFilescombo").Items)
        editor.Close()
    End Sub

    <Fact>
    Public Sub LoadedPageNamesItsTextsAndPicturesAndWritesThePreviewCopies()
        Dim folder = MakeTemplate()
        Dim editor = OpenEditor(folder)
        ' Key names lose the L_ prefix and the _Text suffix, and underscores become spaces, so
        ' L_User_Name_Text becomes User Name. ErrorText has no prefix and stays as it is. The
        ' names follow page order, and L_Password_Text, absent from logon.htm, is not listed.
        Assert.Equal({"Title", "User Name", "Press Ctrl+Alt+Del", "Submit", "ErrorText"}, Ctl(Of ComboBox)(editor, "Stringsbox").Items.Cast(Of String)())
        ' lgnbottom.gif is linked twice but listed once, and the stylesheet's lgnbg.gif is not
        ' listed as a page picture.
        Assert.Equal({"lgntop.gif", "lgnbottom.gif"}, Ctl(Of ComboBox)(editor, "PictureBox").Items.Cast(Of String)())
        Dim preview = File.ReadAllText(Path.Combine(folder, "tempfbapage.htm"))
        Assert.Contains("<p>Welcome</p>", preview)
        Assert.Contains("<label>User name:</label>", preview)
        Assert.Contains("<p>Press Ctrl+Alt+Del</p>", preview)
        Assert.Contains("<span>Try again</span>", preview)
        ' L_Submit_Text has no string in strings.txt, so its placeholder becomes an empty value.
        Assert.Contains("value="""">", preview)
        Assert.Contains("<img src=""lgnbottom.gif""", preview)
        ' Both the page's stylesheet link and the copy's contents lose the prefix, so the preview
        ' names its files relative to the folder.
        Assert.Contains("href=""logon_style_fbaeditor.css""", preview)
        Assert.DoesNotContain("@@", preview)
        Assert.Equal("body { font-family:DejaVu Sans; background: url(lgnbg.gif); }",
                     File.ReadAllText(Path.Combine(folder, "logon_style_fbaeditor.css")))
        ' Index 1 is User Name, whose value comes from the same strings file.
        Ctl(Of ComboBox)(editor, "Stringsbox").SelectedIndex = 1
        Assert.Equal("User name:", Ctl(Of TextBox)(editor, "stringsvalue").Text)
        editor.Close()
    End Sub

    <Fact>
    Public Sub AnotherLanguageReadsItsOwnStrings()
        Dim folder = MakeTemplate()
        Dim editor = OpenEditor(folder)
        ' Index 1 is NL, which is read from nls\NL\strings.txt.
        Ctl(Of ComboBox)(editor, "LanguagueCombo").SelectedIndex = 1
        Assert.Equal("Welkom", Ctl(Of TextBox)(editor, "stringsvalue").Text)
        Assert.Contains("<label>Gebruikersnaam:</label>", File.ReadAllText(Path.Combine(folder, "tempfbapage.htm")))
        editor.Close()
    End Sub

    <Fact>
    Public Sub ChangeTextRewritesTheStringsFileAndThePreview()
        Dim folder = MakeTemplate()
        Dim editor = OpenEditor(folder)
        ' The first value is also a word of another key, which the second change must leave as is.
        For Each value In {"Title", "Login name:"}
            ' After the first pass the file holds L_User_Name_Text="Title", so the second change
            ' must find that key's line rather than the word Title inside L_Title_Text.
            Ctl(Of ComboBox)(editor, "Stringsbox").SelectedIndex = 1
            Ctl(Of TextBox)(editor, "stringsvalue").Text = value
            Ctl(Of Button)(editor, "changetext").PerformClick()
        Next
        Dim strings = Path.Combine(folder, "strings.txt")
        ' FF FE is the UTF-16 little-endian byte order mark, so the rewrite keeps the file's
        ' encoding.
        Assert.Equal({&HFF, &HFE}, File.ReadAllBytes(strings).Take(2).Select(Function(b) CInt(b)))
        Assert.Contains("L_User_Name_Text=""Login name:""", File.ReadAllText(strings))
        Assert.Contains("L_Title_Text=""Welcome""", File.ReadAllText(strings))
        Assert.Contains("<label>Login name:</label>", File.ReadAllText(Path.Combine(folder, "tempfbapage.htm")))
        editor.Close()
    End Sub

    <Fact>
    Public Sub ChosenPictureIsShownWithItsSize()
        Dim folder = MakeTemplate()
        Dim editor = OpenEditor(folder)
        Dim size = Ctl(Of Label)(editor, "PictureSize1")
        Ctl(Of ComboBox)(editor, "PictureBox").SelectedIndex = 1
        ' Sizes read height first: lgnbottom.gif was made 120 wide and 20 high, so the label ends
        ' in 20 x 120.
        WaitFor(Function() size.Text.EndsWith("20 x 120"))
        Assert.Equal("Picture size (H x W): 20 x 120", size.Text)
        editor.Close()
    End Sub

    <Fact>
    Public Sub MakeDefaultReplacesTheFontInTheStylesheet()
        Dim folder = MakeTemplate()
        Dim editor = OpenEditor(folder)
        Dim fonts = Ctl(Of ComboBox)(editor, "DefaultFontBox")
        ' FindStringExact returns -1 when the font is not listed, which would clear the selection
        ' instead of choosing it.
        fonts.SelectedIndex = fonts.FindStringExact("DejaVu Serif")
        Ctl(Of Button)(editor, "MakeDefaultFont").PerformClick()
        ' The font is written into logon_style.css itself, not only into the preview copy.
        Assert.StartsWith("body { font-family:DejaVu Serif; ", File.ReadAllText(Path.Combine(folder, "logon_style.css")))
        Assert.Equal("DejaVu Serif", fonts.Text)
        editor.Close()
    End Sub

    <Fact>
    Public Sub PreviewShowsTheWindowForTheTemporaryPage()
        Dim folder = MakeTemplate()
        Dim editor = OpenEditor(folder)
        Ctl(Of Button)(editor, "PreviewButton").PerformClick()
        ' Single also fails the test if more than one preview window is open.
        Dim preview = Application.OpenForms.OfType(Of Global.FBAEditor.PreviewWindow)().Single()
        Assert.True(preview.Visible)
        ' Mono's browser has no engine here and keeps no address, so only the window and the page it
        ' is sent to can be seen.
        Assert.True(Ctl(Of WebBrowser)(preview, "WebBrowser1").Visible)
        Assert.True(File.Exists(Path.Combine(folder, "tempfbapage.htm")))
        preview.Close()
        editor.Close()
    End Sub

    <Fact>
    Public Sub ClosingRemovesThePreviewCopies()
        Dim folder = MakeTemplate()
        Dim editor = OpenEditor(folder)
        Assert.True(File.Exists(Path.Combine(folder, "tempfbapage.htm")))
        ' Closing the editor deletes both preview copies from the template folder.
        editor.Close()
        Assert.False(File.Exists(Path.Combine(folder, "tempfbapage.htm")))
        Assert.False(File.Exists(Path.Combine(folder, "logon_style_fbaeditor.css")))
    End Sub
End Class
