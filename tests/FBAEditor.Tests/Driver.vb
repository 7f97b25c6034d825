Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real FBAeditor form on a small template folder written to a temporary folder. A
''' modal dialog is answered from a timer with what the user would have chosen in it.
''' </summary>
Module Driver
    ''' <summary>
    ''' Every picture and stylesheet link of the template starts with this, and the preview copies
    ''' are expected without it, so url(Prefix &amp; "lgnbg.gif") becomes url(lgnbg.gif).
    ''' </summary>
    Public Const Prefix As String = "/CookieAuth.dll?GetPic?formdir=@@FORMDIR&image="

    Public Function MakeTemplate() As String
        ' A new parent folder per call keeps tests apart and gives a place just outside the
        ' template for pictures that must be copied in.
        Dim folder = Path.Combine(Path.GetTempPath(), "fba" & Guid.NewGuid().ToString("N"), "fba")
        Directory.CreateDirectory(Path.Combine(folder, "nls", "NL"))
        ' Each kind of text key appears once and lgnbottom.gif appears twice. ErrorText has no L_
        ' prefix, and L_Submit_Text has no string, which the preview turns into an empty value.
        Dim page = "<html><head><link rel=""stylesheet"" href=""" & Prefix & "logon_style.css""></head><body>" & vbCrLf &
            "<img src=""" & Prefix & "lgntop.gif"" alt="""">" & vbCrLf &
            "<p>@@L_Title_Text</p>" & vbCrLf &
            "<label>@@L_User_Name_Text</label>" & vbCrLf &
            "<p>@@L_Press_Ctrl+Alt+Del_Text</p>" & vbCrLf &
            "<span>@@ErrorText</span>" & vbCrLf &
            "<input type=""submit"" value=""@@L_Submit_Text"">" & vbCrLf &
            "<img src=""" & Prefix & "lgnbottom.gif"" alt="""">" & vbCrLf &
            "<img src=""" & Prefix & "lgnbottom.gif"" alt=""""></body></html>"
        File.WriteAllText(Path.Combine(folder, "logon.htm"), page)
        File.WriteAllText(Path.Combine(folder, "usr_pwd.htm"), page.Replace("@@L_Title_Text", "@@L_Password_Text"))
        ' Encoding.Unicode writes UTF-16 with the FF FE byte order mark, which a later test
        ' expects to be kept.
        File.WriteAllText(Path.Combine(folder, "strings.txt"), "L_Title_Text=""Welcome""" & vbCrLf &
            "L_User_Name_Text=""User name:""" & vbCrLf & "L_Password_Text=""Password:""" & vbCrLf &
            "L_Press_Ctrl+Alt+Del_Text=""Press Ctrl+Alt+Del""" & vbCrLf & "ErrorText=""Try again""" & vbCrLf, Text.Encoding.Unicode)
        File.WriteAllText(Path.Combine(folder, "nls", "NL", "strings.txt"), "L_Title_Text=""Welkom""" & vbCrLf &
            "L_User_Name_Text=""Gebruikersnaam:""" & vbCrLf & "ErrorText=""Probeer opnieuw""" & vbCrLf, Text.Encoding.Unicode)
        File.WriteAllText(Path.Combine(folder, "logon_style.css"),
            "body { font-family:DejaVu Sans; background: url(" & Prefix & "lgnbg.gif); }")
        ' Different sizes give distinct size labels, such as 20 x 120 for the bottom picture.
        MakeGif(Path.Combine(folder, "lgntop.gif"), 200, 40)
        MakeGif(Path.Combine(folder, "lgnbottom.gif"), 120, 20)
        Return folder
    End Function

    Public Sub MakeGif(file As String, width As Integer, height As Integer)
        Using picture As New Bitmap(width, height)
            picture.Save(file, Imaging.ImageFormat.Gif)
        End Using
    End Sub

    Public Function Ctl(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Answers the next modal dialog the program opens; one already answered is closing.</summary>
    Public Sub Answer(reply As Action(Of Form))
        ' A Forms timer ticks on the UI thread, which keeps pumping messages inside a modal
        ' dialog, so a tick reaches the dialog while the opening click is still blocked.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       ' Skipping forms whose DialogResult is already set lets a
                                       ' second pending Answer wait for the next dialog instead of
                                       ' taking the one just answered.
                                       If open.Modal AndAlso open.DialogResult = DialogResult.None Then
                                           ' The timer is stopped before replying, so each Answer
                                           ' handles exactly one dialog; until a dialog opens, it
                                           ' keeps ticking.
                                           timer.Stop()
                                           reply(open)
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>The common dialog (folder or file) that a dialog form belongs to.</summary>
    Public Function DialogOf(Of T)(form As Form) As T
        Dim type = form.GetType()
        ' GetField does not return private fields declared on a base type, so the loop climbs
        ' until a type declares owner itself.
        Do Until type.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic) IsNot Nothing
            type = type.BaseType
        Loop
        Return CType(type.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), T)
    End Function

    Public Sub ChooseFolder(folder As String)
        Answer(Sub(form)
                   DialogOf(Of FolderBrowserDialog)(form).SelectedPath = folder
                   form.DialogResult = DialogResult.OK
               End Sub)
    End Sub

    Public Sub ChooseFile(file As String)
        Answer(Sub(form)
                   Dim dialog = DialogOf(Of FileDialog)(form)
                   ' The name box and the open button are private fields of FileDialog; clicking
                   ' open lets the dialog take the typed path through its own handling.
                   Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog)
                   CType(field("fileNameComboBox"), ComboBox).Text = file
                   CType(field("openSaveButton"), Button).PerformClick()
               End Sub)
    End Sub

    ''' <summary>Source Dir on the folder, in a new editor or in one that already holds another folder.</summary>
    Public Function OpenEditor(folder As String, Optional editor As Global.FBAEditor.FBAeditor = Nothing) As Global.FBAEditor.FBAeditor
        ' Passing an editor keeps the folder it already holds, which the earlier-folder test
        ' relies on.
        If editor Is Nothing Then
            editor = New Global.FBAEditor.FBAeditor()
            editor.Show()
        End If
        Dim size = Ctl(Of Label)(editor, "PictureSize1")
        Dim shown = size.Text
        ChooseFolder(folder)
        Ctl(Of Button)(editor, "SourceDir").PerformClick()
        ' The first picture loads in the background; a second load must not start before it ends.
        WaitFor(Function() size.Text <> shown AndAlso Char.IsDigit(size.Text.Last()))
        Return editor
    End Function

    Public Sub WaitFor(done As Func(Of Boolean))
        Dim deadline = Date.Now.AddSeconds(10)
        ' Returns quietly at the deadline, leaving the test's assertions to report the failure;
        ' DoEvents runs timer ticks and pending events on this thread.
        Do Until done() OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
