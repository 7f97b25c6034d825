''' <summary>
''' Drives the editor form's picture replacement end to end. Each test builds a template folder,
''' makes a GIF, opens the editor, calls Prepare, clicks ApplyPicture and then checks the files on
''' disk. Prepare follows the user's order: select a picture, wait for its size, arm the file dialog
''' answer, click NewPicButton, then wait for the new size.
''' </summary>
Public Class ApplyPictureTests
    ''' <summary>Picks a picture of the page, then Browse for the new one, as the user does.</summary>
    Private Function Prepare(editor As Global.FBAEditor.FBAeditor, picture As Integer, newPicture As String) As Global.FBAEditor.FBAeditor
        Dim size = Ctl(Of Label)(editor, "PictureSize1")
        Dim shown = size.Text
        Ctl(Of ComboBox)(editor, "PictureBox").SelectedIndex = picture
        ' Index 0 is already shown after OpenEditor, so selecting it changes no label, and without
        ' this shortcut the wait would only end at its deadline.
        WaitFor(Function() picture = 0 OrElse size.Text <> shown)
        ' Armed before the click, because PerformClick blocks in the modal file dialog until the
        ' timer answers it.
        ChooseFile(newPicture)
        Ctl(Of Button)(editor, "NewPicButton").PerformClick()
        WaitFor(Function() Char.IsDigit(Ctl(Of Label)(editor, "PictureSize2").Text.Last()))
        Return editor
    End Function

    <Fact>
    Public Sub ApplyToTheChosenPageOnlyCopiesThePictureAndRewritesThatPage()
        Dim folder = MakeTemplate()
        ' This is the template's parent folder, so the picture starts outside the template and
        ' must be copied in.
        Dim newPicture = Path.Combine(Path.GetDirectoryName(folder), "newpic.gif")
        MakeGif(newPicture, 30, 150)
        Dim editor = Prepare(OpenEditor(folder), 1, newPicture)
        Ctl(Of CheckBox)(editor, "applyall").Checked = False
        Ctl(Of Button)(editor, "ApplyPicture").PerformClick()
        Assert.True(File.Exists(Path.Combine(folder, "newpic.gif")))
        Dim chosen = File.ReadAllText(Path.Combine(folder, "logon.htm"))
        Assert.Contains(Prefix & "newpic.gif", chosen)
        ' The template links lgnbottom.gif twice, so both links must have been replaced, not only
        ' the first.
        Assert.DoesNotContain("lgnbottom.gif", chosen)
        Assert.DoesNotContain("newpic.gif", File.ReadAllText(Path.Combine(folder, "usr_pwd.htm")))
        Assert.Equal({"lgntop.gif", "newpic.gif"}, Ctl(Of ComboBox)(editor, "PictureBox").Items.Cast(Of String)())
        editor.Close()
    End Sub

    <Fact>
    Public Sub ApplyAPictureAlreadyInTheFolderKeepsItAndLinksItInAllPages()
        Dim folder = MakeTemplate()
        Dim newPicture = Path.Combine(folder, "newlogo.gif")
        MakeGif(newPicture, 30, 150)
        Dim editor = Prepare(OpenEditor(folder), 1, newPicture)
        ' applyall is left as the form sets it, and both pages are expected to change.
        Ctl(Of Button)(editor, "ApplyPicture").PerformClick()
        Assert.True(File.Exists(newPicture))
        For Each page In {"logon.htm", "usr_pwd.htm"}
            Dim text = File.ReadAllText(Path.Combine(folder, page))
            Assert.Contains(Prefix & "newlogo.gif", text)
            Assert.DoesNotContain("lgnbottom.gif", text)
        Next
        editor.Close()
    End Sub

    <Fact>
    Public Sub ApplyALogoOverTheTopPictureWritesTheEmptyTopIntoTheFolder()
        Dim folder = MakeTemplate()
        Dim logo = Path.Combine(Path.GetDirectoryName(folder), "logo.gif")
        MakeGif(logo, 30, 150)
        Dim editor = Prepare(OpenEditor(folder), 0, logo)
        Dim question As String = Nothing
        ' Armed before the click because the question box is modal; Yes accepts replacing the top
        ' picture.
        Answer(Sub(form)
                   question = form.Text
                   form.DialogResult = DialogResult.Yes
               End Sub)
        Ctl(Of Button)(editor, "ApplyPicture").PerformClick()
        Assert.Equal("Image replace", question)
        Using emptyTop = Image.FromFile(Path.Combine(folder, "lgnemptytop.gif"))
            Assert.Equal(Imaging.ImageFormat.Gif, emptyTop.RawFormat)
        End Using
        For Each page In {"logon.htm", "usr_pwd.htm"}
            Dim text = File.ReadAllText(Path.Combine(folder, page))
            Assert.Contains("<img src=""" & Prefix & "logo.gif"" alt=""""><BR><img src=""" & Prefix & "lgnemptytop.gif"" alt="""">", text)
            Assert.DoesNotContain("lgntop.gif", text)
        Next
        editor.Close()
    End Sub

    <Fact>
    Public Sub ApplyToAllPagesAfterAnotherFolderListsAndRewritesOnlyThisFolder()
        Dim earlier = MakeTemplate()
        ' Remade at 100 x 10 so that the size label differs from this folder's 200 x 40 top
        ' picture, which lets OpenEditor's wait for a change end.
        MakeGif(Path.Combine(earlier, "lgntop.gif"), 100, 10)
        Dim folder = MakeTemplate()
        ' With only logon.htm left, the page list shows whether the earlier folder's pages were
        ' dropped.
        File.Delete(Path.Combine(folder, "usr_pwd.htm"))
        Dim newPicture = Path.Combine(folder, "newlogo.gif")
        MakeGif(newPicture, 30, 150)
        Dim editor = Prepare(OpenEditor(folder, OpenEditor(earlier)), 1, newPicture)
        Assert.Equal({"logon.htm"}, Ctl(Of ComboBox)(editor, "FBAFilescombo").Items.Cast(Of String)())
        Ctl(Of Button)(editor, "ApplyPicture").PerformClick()
        Assert.Contains(Prefix & "newlogo.gif", File.ReadAllText(Path.Combine(folder, "logon.htm")))
        Assert.False(File.Exists(Path.Combine(folder, "usr_pwd.htm")))
        editor.Close()
    End Sub

    <Fact>
    Public Sub APageWithoutPicturesLoadsItsTextsAndLeavesNoPictureToReplace()
        Dim folder = MakeTemplate()
        Dim newPicture = Path.Combine(folder, "newlogo.gif")
        MakeGif(newPicture, 30, 150)
        Dim editor = Prepare(OpenEditor(folder), 0, newPicture)
        ' Rewritten after Prepare, so selecting the page reads this version, which has one text
        ' key and no picture.
        File.WriteAllText(Path.Combine(folder, "usr_pwd.htm"), "<p>@@L_Password_Text</p>")
        Ctl(Of ComboBox)(editor, "FBAFilescombo").SelectedItem = "usr_pwd.htm"
        Assert.Equal("Password:", Ctl(Of TextBox)(editor, "stringsvalue").Text)
        ' Prepare left a new picture pending; the empty list and the disabled buttons show it
        ' cannot be applied here.
        Assert.Empty(Ctl(Of ComboBox)(editor, "PictureBox").Items)
        Assert.False(Ctl(Of Button)(editor, "NewPicButton").Enabled)
        Assert.False(Ctl(Of Button)(editor, "ApplyPicture").Enabled)
        editor.Close()
    End Sub
End Class
