Imports System.IO
Imports System.Reflection
Imports System.Drawing.Text
Public Class FBAeditor
    'All Arrays
    Private Const ArrTop As Integer = 50
    ''' <summary>
    ''' Slot N holds the value for Stringsbox item N-1, which is why SelectedIndex + 1 is used to
    ''' read it. Slot 0 stays empty and slots run 1 to 50.
    ''' </summary>
    Private Stringtextvalue(ArrTop) As String
    ''' <summary>
    ''' The strings file key (with "=") of each Stringsbox item, in the same slots as Stringtextvalue.
    ''' </summary>
    Private Stringtextcaption(ArrTop) As String
    'Variables in code
    Dim FBAfilepath As String
    Dim FBApagetext As String
    Dim FBAtempfilepath As String
    Dim FBAcsspath As String
    Dim FBAtempcssfile As String
    Dim FBAcsstext As String
    Dim FBAstringspath As String
    Dim FBAstringstext As String
    Dim FBAFolder As String
    Dim caption As String
    Dim FBADefaultFont As String
    Dim newpicturename As String
    ''' <summary>
    ''' Filled from slot 1 upward. The apply-to-all loop stops at the first unset slot, because VB
    ''' compares an unset string as equal to "".
    ''' </summary>
    Dim FBAfilescomboArray(ArrTop) As String

    Public Sub loadpage()

        'Find and load all the items of the page

        'Find all the text variables
        TextVariables.Text = ""
        Stringsbox.Items.Clear()
        'Find all the pictures
        PictureBox.Items.Clear()
        PicturesLabel.Text = ""
        'Generate the page text for preview
        GenerateHTML()
        Findpicturesinpage(FBAtempfilepath)
        'Enable all fields
        TextVariables.Enabled = True
        Stringsbox.Enabled = True
        PictureBox.Enabled = True
        PicturesLabel.Enabled = True
        PreviewButton.Enabled = True

    End Sub

    Private Sub SourceDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SourceDir.Click
        'Select the directory that contains the forms based authentication pages
        Dim BrowseForFolder As New FolderBrowserDialog
        BrowseForFolder.Description = "Please select the folder where the FBA page is located. The Default is 'C:\Program Files\Microsoft ISA Server\CookieAuthTemplates\ISA\HTML'"
        BrowseForFolder.ShowNewFolderButton = False
        BrowseForFolder.SelectedPath = "C:\Program Files\Microsoft ISA Server\CookieAuthTemplates"
        'Default selected path
        'Show the directory selector
        If BrowseForFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Set the current folder to the selected folder
            FBAFolder = BrowseForFolder.SelectedPath
            FBADirectorytext.Text = BrowseForFolder.SelectedPath
            'Clear the file selector
            FBAFilescombo.Items.Clear()
            FBAFilescombo.SelectedItem = -1
            DefaultFontBox.Enabled = False
            LanguagueCombo.Items.Clear()
            Dim Entry As String
            'Read in all the files with the ext .htm located in the selected folder 
            On Error Resume Next
            ' Later calls to Dir() with no argument continue this search. Errors are skipped
            ' because of On Error Resume Next.
            Entry = Dir(BrowseForFolder.SelectedPath & "\*.htm", FileAttribute.Directory)
            Dim I As Integer = 1
            ReDim FBAfilescomboArray(ArrTop) ' Empty the pages of an earlier folder
            'Add all the files to an Array and a combo box
            Do While Len(Entry) > 0 And I < 101
                If Not (Entry = "." Or Entry = "..") Then
                    FBAfilescomboArray(I) = Entry
                    I += 1
                End If
                Entry = Dir()
            Loop
            If I > 1 Then
                FBAFilescombo.Items.Clear()
                'Add all files to the combo box
                For N As Integer = 1 To I - 1
                    FBAFilescombo.Items.Add(FBAfilescomboArray(N))
                Next
                'Find the current default font in the CSS file
                FindFont()
                Findlanguages()
                ' Languages must be loaded before a page is selected, because this selection runs
                ' loadpage and GenerateHTML reads the language choice.
                FBAFilescombo.SelectedIndex = 0
                'Enable all fields
                FBAFilescombo.Enabled = True
                DefaultFontBox.Enabled = True
                LanguagueCombo.Enabled = True
            Else
                FBAFilescombo.Items.Clear()
                MessageBox.Show("The Directory you selected did not contain Forms based authentication pages. Please Select a different Directory.", "Error")
            End If

        End If
    End Sub

    Private Sub FBAFilescombo_SelectedIndexChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles FBAFilescombo.SelectedIndexChanged
        'Load the current selected page
        loadpage()

    End Sub

    Private Sub Stringsbox_SelectedIndexChanged(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles Stringsbox.SelectedIndexChanged
        'Set the text in the text box to the current selected text variable
        stringsvalue.Text = Stringtextvalue(Stringsbox.SelectedIndex + 1)
        stringsvalue.Enabled = True
        changetext.Enabled = True

    End Sub

    Private Sub changetext_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles changetext.Click
        'This will replace the selected text variable with the new text in the strings file
        Dim CurFileContent As String = My.Computer.FileSystem.ReadAllText(FBAstringspath)
        ' Only the value on the first line with the selected key changes, as GenerateHTML read it.
        ' The key itself and other lines keep their text.
        Dim Key As String = Stringtextcaption(Stringsbox.SelectedIndex + 1)
        Dim Keyline As String = System.Text.RegularExpressions.Regex.Match(CurFileContent, System.Text.RegularExpressions.Regex.Escape(Key) & "[^\r\n]*").Value
        CurFileContent = Replace(CurFileContent, Keyline, Key & Replace(Mid(Keyline, Len(Key) + 1), Stringtextvalue(Stringsbox.SelectedIndex + 1), stringsvalue.Text))
        ' The file is deleted first because WriteAllText is called with append True. Without the
        ' delete, the new content would be added after the old. The file is written back as
        ' UTF-16.
        My.Computer.FileSystem.DeleteFile _
            (FBAstringspath)
        My.Computer.FileSystem.WriteAllText _
            (FBAstringspath, CurFileContent, True, System.Text.Encoding.Unicode)

        'Generate the page text for preview
        GenerateHTML()

    End Sub

    ''' <summary>
    ''' Fills the picture list from the temp page, one entry per distinct gif.
    ''' </summary>
    Public Sub Findpicturesinpage(ByVal Pagename As String)
        'This will find all the pictures in the page and add them to the pictures combo box
        Dim STR As String
        Dim L As Integer
        Dim MyMatch As System.Text.RegularExpressions.Match
        ' The lazy match takes the path up to the first ".gif", so only gif images in img src tags
        ' are listed.
        Dim RegEx As String = "img src=""(?'text'.*?).gif"
        STR = My.Computer.FileSystem.ReadAllText(Pagename)
        ' FBApagetext holds the same text that was just written to the temp page, so this count
        ' matches STR.
        L = System.Text.RegularExpressions.Regex.Matches(FBApagetext, RegEx).Count
        Dim PictureText(ArrTop) As String
        Dim tel As Integer = 0
        PictureBox.Items.Clear()
        Do While L <> 0
            MyMatch = System.Text.RegularExpressions.Regex.Match(STR, RegEx)
            PictureText(tel) = MyMatch.Groups("text").Value & ".gif"
            PictureBox.Items.Add(PictureText(tel))
            ' Count -1 replaces every occurrence of this picture, not just the first. A gif used
            ' three times is listed once, and the next Match finds a different picture.
            STR = Replace(STR, "img src=""" & MyMatch.Groups("text").Value & ".gif", "foundpicture", 1, -1)
            tel = tel + 1
            L = System.Text.RegularExpressions.Regex.Matches(STR, RegEx).Count
        Loop
        If PictureBox.Items.Count > 0 Then
            PictureBox.SelectedIndex = 0
        Else
            ' A page without pictures has none to replace.
            NewPicButton.Enabled = False
            ApplyPicture.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the temp page and stylesheet copy for the preview. It also rebuilds the variable list
    ''' and Stringtextvalue.
    ''' </summary>
    Sub GenerateHTML()
        'Generate a html page in the same language and directory as the selected page.
        Dim MyMatch As System.Text.RegularExpressions.Match
        FBAfilepath = FBADirectorytext.Text & "\" & FBAFilescombo.SelectedItem.ToString
        FBAtempfilepath = FBADirectorytext.Text & "\" & "tempfbapage.htm"
        FBAcsspath = FBADirectorytext.Text & "\" & "logon_style.css"
        'Generate a copy of the CSS and do not break the functionality of the webpage.
        FBAtempcssfile = FBADirectorytext.Text & "\" & "logon_style_fbaeditor.css"

        ' "US" is always the first language item and uses strings.txt in the folder itself. Every
        ' other language reads nls\<language>\strings.txt.
        If Me.LanguagueCombo.SelectedItem.ToString = "US" Then
            FBAstringspath = FBADirectorytext.Text & "\" & "strings.txt"
        Else
            FBAstringspath = FBADirectorytext.Text & "\" & "nls\" & Me.LanguagueCombo.SelectedItem.ToString & "\" & "strings.txt"

        End If

        'Read lines in the file.
        FBApagetext = My.Computer.FileSystem.ReadAllText(FBAfilepath)
        FBAstringstext = My.Computer.FileSystem.ReadAllText(FBAstringspath)

        ' Removing the image prefix leaves bare file names, so the local preview loads images from
        ' the template folder.
        FBApagetext = Replace(FBApagetext, "/CookieAuth.dll?GetPic?formdir=@@FORMDIR&image=", "")
        ' The preview uses the copied stylesheet, so the original page and stylesheet stay
        ' untouched.
        FBApagetext = Replace(FBApagetext, "logon_style.css", "logon_style_fbaeditor.css")
        'Do Not mess with the original files
        'Looks for text variables in the language strings file
        'Find all text variables in the selected page.

        Dim Currentstring, TextVariablecount, TextVarTargetNum, RecordCount, RecordFound As Integer
        Dim STR As String
        Dim foundtextvariable As String
        Dim TextValue(ArrTop) As String
        Dim MyFile As System.IO.StreamReader
        Dim TextVariablestart(3) As String
        Dim TextVariableMarker(3) As String
        Dim TextVariableend(3) As String
        ' The three patterns run in this order. The two L_..._Text forms take their tokens out of
        ' the page first, so the generic @@...< pattern only sees what is left. For example,
        ' "@@L_User_Name_Text<" gives the key "L_User_Name_Text=" and the list label "User Name".
        TextVariablestart(0) = "@@L_(?'text'.*?)_Text<"
        TextVariablestart(1) = "@@L_(?'text'.*?)_Text"
        TextVariablestart(2) = "@@(?'text'.*?)<"
        TextVariableMarker(0) = "L_"
        TextVariableMarker(1) = "L_"
        TextVariableMarker(2) = ""
        TextVariableend(0) = "_Text"
        TextVariableend(1) = "_Text"
        TextVariableend(2) = ""
        TextVarTargetNum = 0
        Currentstring = 1
        Stringsbox.Items.Clear()
        stringsvalue.Clear()
        Do While TextVarTargetNum <> 3
            TextVariablecount = System.Text.RegularExpressions.Regex.Matches(FBApagetext, TextVariablestart(TextVarTargetNum)).Count
            Do While TextVariablecount <> 0
                MyFile = File.OpenText(FBAstringspath)
                MyMatch = System.Text.RegularExpressions.Regex.Match(FBApagetext, TextVariablestart(TextVarTargetNum))
                foundtextvariable = ""
                RecordFound = 0
                caption = TextVariableMarker(TextVarTargetNum) & MyMatch.Groups("text").Value & TextVariableend(TextVarTargetNum) & "="
                'Adding text variables to the combo box
                RecordCount = System.Text.RegularExpressions.Regex.Matches(FBAstringstext, System.Text.RegularExpressions.Regex.Escape(caption)).Count
                STR = caption
                STR = Replace(STR, "L_", "")
                STR = Replace(STR, "_Text", "")
                STR = Replace(STR, "=", "")
                STR = Replace(STR, "_", " ")
                TextValue(Currentstring) = STR
                Stringtextcaption(Currentstring) = caption
                Stringsbox.Items.Add(TextValue(Currentstring))
                If RecordCount = 0 Then
                    foundtextvariable = ""
                    Stringtextvalue(Currentstring) = foundtextvariable
                    ' Each pass removes the matched token from the page text, even when the key is
                    ' missing and the value is empty. The match count drops by one or more, and
                    ' that is the only thing that ends this loop.
                    FBApagetext = Replace(FBApagetext, "@@" & TextVariableMarker(TextVarTargetNum) & MyMatch.Groups("text").Value & TextVariableend(TextVarTargetNum), foundtextvariable)
                Else
                    ' The strings file is reopened for each token, so the search always starts at
                    ' its first line. It stops at the first line that contains the key.
                    Do Until RecordCount = 0 Or RecordFound = 1
                        foundtextvariable = MyFile.ReadLine
                        If InStr(foundtextvariable, caption) Then
                            foundtextvariable = Replace(foundtextvariable, caption, "")
                            foundtextvariable = Replace(foundtextvariable, """", "")
                            Stringtextvalue(Currentstring) = foundtextvariable
                            FBApagetext = Replace(FBApagetext, "@@" & TextVariableMarker(TextVarTargetNum) & MyMatch.Groups("text").Value & TextVariableend(TextVarTargetNum), foundtextvariable)
                            RecordFound = 1
                        End If
                    Loop
                End If
                TextVariablecount = System.Text.RegularExpressions.Regex.Matches(FBApagetext, TextVariablestart(TextVarTargetNum)).Count
                Currentstring = Currentstring + 1
                MyFile.Close()
            Loop
            TextVarTargetNum = TextVarTargetNum + 1
        Loop
        'Generate a temporary HTML file. To prevent from damaging the original files.
        If My.Computer.FileSystem.FileExists(FBAtempfilepath) Then

            My.Computer.FileSystem.DeleteFile _
                (FBAtempfilepath)
        End If
        My.Computer.FileSystem.WriteAllText _
            (FBAtempfilepath, FBApagetext, True)

        'Read the CSS file that controls the 'look' of the page. 
        FBAcsstext = My.Computer.FileSystem.ReadAllText(FBAcsspath)
        FBAcsstext = Replace(FBAcsstext, "/CookieAuth.dll?GetPic?formdir=@@FORMDIR&image=", "")
        'Create a copy of the CSS and use for the preview of the webpage.
        If My.Computer.FileSystem.FileExists(FBAtempcssfile) Then

            My.Computer.FileSystem.DeleteFile _
                (FBAtempcssfile)
        End If
        My.Computer.FileSystem.WriteAllText _
            (FBAtempcssfile, FBAcsstext, True)
        ' Selecting the first variable fills the value box through
        ' Stringsbox_SelectedIndexChanged.
        Stringsbox.SelectedIndex = 0

    End Sub

    Private Sub PictureBox_SelectedIndexChanged(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles PictureBox.SelectedIndexChanged
        'Change the selected picture
        Dim pic As String
        pic = FBADirectorytext.Text & "\" & PictureBox.SelectedItem.ToString
        PictureBox1.ImageLocation = pic
        PictureSize1.Enabled = True
        chpicture.Enabled = True
        NewPicButton.Enabled = True

    End Sub

    Private Sub PictureBox1_Loadcompleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.LoadCompleted
        'Set the size of the picture in a Label
        PictureSize1.Text = "Picture size (H x W): " & PictureBox1.Image.Height & " x " & PictureBox1.Image.Width
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom

    End Sub

    Private Sub PictureBox2_Loadcompleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.LoadCompleted
        'Set the size of the picture in a Label
        PictureSize2.Text = "Picture size (H x W): " & PictureBox2.Image.Height & " x " & PictureBox2.Image.Width
        PictureBox2.SizeMode = PictureBoxSizeMode.Zoom

    End Sub

    Private Sub NewPicButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewPicButton.Click
        'Select a new picture.
        Dim OpenDialog As New OpenFileDialog
        OpenDialog.Title = "Please select a picture."
        OpenDialog.InitialDirectory = "c:\"
        OpenDialog.Filter = "Gif (*.gif)|*.gif|JPG (*.jpg)|*.jpg|PNG (*.png)|*.png"
        If OpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            NewPicture.Text = OpenDialog.FileName
            newpicturename = Path.GetFileName(OpenDialog.FileName)
            PictureBox2.Enabled = True
            PictureBox2.ImageLocation = OpenDialog.FileName
            ApplyPicture.Enabled = True
            PictureSize2.Enabled = True
        End If
    End Sub

    Private Sub ApplyPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPicture.Click
        'Apply the new picture to the website and set the selected picture to the new picture
        Dim pagenumber As Integer = 1
        Dim currentasm As Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim image As Bitmap
        Dim fbaeditpage As String
        Dim resourceStream As Stream
        Dim lgntop As String
        Dim imageFilepath As String
        imageFilepath = Path.Combine(FBADirectorytext.Text, newpicturename)

        If My.Computer.FileSystem.FileExists(imageFilepath) Then

            ' The delete and copy are skipped when the chosen file already sits in the template
            ' folder. Otherwise an existing file with the same name is removed before CopyFile.
            If Not imageFilepath = NewPicture.Text Then
                My.Computer.FileSystem.DeleteFile _
                (imageFilepath)
            End If
        End If
        If Not imageFilepath = NewPicture.Text Then
            'Copy the new picture to the forms based authentication directory
            My.Computer.FileSystem.CopyFile _
            (NewPicture.Text, _
             imageFilepath)
        End If

        lgntop = "no"
        If PictureBox.SelectedItem.ToString = "lgntop.gif" Then
            If MsgBox("Are you replacing the Top image with your logo?", MsgBoxStyle.Critical + MsgBoxStyle.Question + _
              MsgBoxStyle.YesNo, "Image replace") = MsgBoxResult.Yes Then
                lgntop = "yes"
                ' The resource name is the root namespace followed by the file name.
                resourceStream = currentasm.GetManifestResourceStream("FBAEditor.lgnemptytop.gif")
                If Not (resourceStream Is Nothing) Then
                    image = New Bitmap(resourceStream)
                    image.Save _
                    (Path.Combine(FBADirectorytext.Text, "lgnemptytop.gif"), Imaging.ImageFormat.Gif)

                    resourceStream.Close()
                End If
            End If
        Else
            lgntop = "no"
        End If


        If applyall.Checked = True Then
            'Replace the image in all the pages
            'if the variable = Nothing then end of the array and we can exit the loop
            Do While FBAfilescomboArray(pagenumber) <> ""
                fbaeditpage = FBAfilescomboArray(pagenumber)
                editpicturehtml(fbaeditpage, lgntop)
                pagenumber += 1
            Loop
        Else
            'Replace the image in only the selected page
            fbaeditpage = FBAFilescombo.SelectedItem.ToString
            editpicturehtml(fbaeditpage, lgntop)
        End If
        'Change the image in the preview for all pages
        GenerateHTML()
        loadpage()
    End Sub

    ''' <summary>
    ''' Rewrites one page file in place with the new picture name.
    ''' </summary>
    Public Sub editpicturehtml(ByVal FBAeditpage As String, ByVal lgntop As String)
        'Change the updated in the selected page
        FBAfilepath = FBADirectorytext.Text & "\" & FBAeditpage
        FBApagetext = My.Computer.FileSystem.ReadAllText(FBAfilepath)
        Dim emptytop As String
        emptytop = "lgntop.gif"" alt=""""><BR><img src=""/CookieAuth.dll?GetPic?formdir=@@FORMDIR&image=lgnemptytop.gif"" alt="""">"
        If lgntop = "yes" Then
            ' This step must run before the next line. It adds a second img for lgnemptytop.gif
            ' that keeps the CookieAuth.dll prefix. The next line does not touch that name,
            ' because "lgnemptytop.gif" does not contain "lgntop.gif".
            FBApagetext = Replace(FBApagetext, "lgntop.gif"" alt="""">", emptytop)
            FBApagetext = Replace(FBApagetext, "lgntop.gif", newpicturename)
        Else
            ' Every reference to the selected picture in the page is renamed.
            FBApagetext = Replace(FBApagetext, PictureBox.SelectedItem.ToString, newpicturename)
        End If
        'SAVING THE EDITED PAGE
        'Replace all -> Save -> Load page.
        If My.Computer.FileSystem.FileExists(FBAfilepath) Then

            My.Computer.FileSystem.DeleteFile _
                (FBAfilepath)
        End If
        My.Computer.FileSystem.WriteAllText _
            (FBAfilepath, FBApagetext, True)

    End Sub

    Private Sub PreviewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        'Preview the selected page
        PreviewWindow.WebBrowser1.Navigate(FBAtempfilepath)
        PreviewWindow.WebBrowser1.Refresh()
        PreviewWindow.Show()
    End Sub

    Sub Findlanguages()
        'Check if there are multiple languages installed.
        Dim Entry As String
        Dim I, L As Integer
        Dim LanguageArr(ArrTop) As String
        On Error Resume Next
        LanguagueCombo.Items.Clear()
        LanguagueCombo.Items.Add("US")
        ' The Directory attribute makes Dir return sub-folders as well as files. Each sub-folder
        ' under nls is taken as a language name.
        Entry = Dir(FBAFolder & "\nls\", FileAttribute.Directory)
        I = 1
        Do While Len(Entry) > 0 And I < 101
            If Not (Entry = "." Or Entry = "..") Then
                LanguageArr(I) = Entry
                I += 1
            End If
            Entry = Dir()
        Loop
        'Add to combo box 
        'there is one default so checking I = 1
        If I > 1 Then
            For L = 1 To I - 1
                LanguagueCombo.Items.Add(LanguageArr(L))
            Next
        Else
            LanguagueCombo.Items.Add(LanguageArr(1))
        End If
        LanguagueCombo.SelectedIndex = 0
    End Sub
    Sub FindFont()
        'Find the font that is currently used in the page
        FBAcsspath = FBADirectorytext.Text & "\" & "logon_style.css"
        FBAcsstext = My.Computer.FileSystem.ReadAllText(FBAcsspath)
        Dim RegEx As String
        Dim MyMatch As System.Text.RegularExpressions.Match
        RegEx = "font-family:(?'text'.*?);"
        MyMatch = System.Text.RegularExpressions.Regex.Match(FBAcsstext, RegEx)
        ' Only the first font-family declaration is read. The value is empty when the stylesheet
        ' has none.
        FBADefaultFont = MyMatch.Groups("text").Value
        'Change the CSS font for all pages
        ' Create the InstalledFontCollection object
        Using fonts As New InstalledFontCollection
            ' Bind the fonts to the list
            DefaultFontBox.DataSource = fonts.Families
            ' Tell the combobox what member of the Font object to show in the list.
            DefaultFontBox.DisplayMember = "Name"
        End Using
        ' Set ComboBox to currently set font.
        DefaultFontBox.SelectedIndex = DefaultFontBox.FindStringExact(FBADefaultFont)

    End Sub

    Private Sub LanguagueCombo_SelectedIndexChanged(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) Handles LanguagueCombo.SelectedIndexChanged
        loadpage()

    End Sub

    Private Sub MakeDefaultFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeDefaultFont.Click
        'Save the selected font as the default font.
        FBAcsstext = My.Computer.FileSystem.ReadAllText(FBAcsspath)
        Dim NewfontText As String
        NewfontText = DefaultFontBox.SelectedItem.ToString
        ' A FontFamily item's ToString gives "[FontFamily: Name=Verdana]", and stripping the
        ' wrapper leaves "Verdana".
        NewfontText = Replace(NewfontText, "[FontFamily: Name=", "")
        NewfontText = Replace(NewfontText, "]", "")
        ' Every occurrence of the old font text in the stylesheet is replaced, not only the first
        ' font-family value.
        FBAcsstext = Replace(FBAcsstext, FBADefaultFont, NewfontText)
        If My.Computer.FileSystem.FileExists(FBAcsspath) Then

            My.Computer.FileSystem.DeleteFile _
                (FBAcsspath)
        End If
        My.Computer.FileSystem.WriteAllText _
            (FBAcsspath, FBAcsstext, True)
        ' Read the font again so FBADefaultFont matches the new stylesheet text for the next
        ' change.
        FindFont()
        loadpage()
    End Sub

    Private Sub DefaultFontBox_SelectedIndexChanged(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) Handles DefaultFontBox.SelectedIndexChanged
        MakeDefaultFont.Enabled = True

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("mailto:FBAEditor@voorbeeld.example")

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("http://blogs.voorbeeld.example")

    End Sub

    ''' <summary>
    ''' Removes the preview copies of the page and stylesheet.
    ''' </summary>
    Private Sub FBAeditor_FormClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        If My.Computer.FileSystem.FileExists(FBAtempfilepath) Then

            My.Computer.FileSystem.DeleteFile _
                (FBAtempfilepath)
        End If
        If My.Computer.FileSystem.FileExists(FBAtempcssfile) Then

            My.Computer.FileSystem.DeleteFile _
                (FBAtempcssfile)
        End If
    End Sub
End Class
