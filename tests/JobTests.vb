''' <summary>
''' One short test for each job in shared/JOBS.md, through frmMain as the program joins it.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' Pages are written through File.WriteAllText with Encoding.UTF8, so File &gt; Open in each
    ''' test reads text in one known encoding.
    ''' </summary>
    Private Shared Sub WritePage(ByVal strFile As String, ByVal strHtml As String)
        File.WriteAllText(strFile, strHtml, Text.Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Showing frmMain runs the expiry check, so the real program runs as its own mono process. The
    ''' loop polls an xdotool title search up to 60 times, 500 ms apart (about 30 s). It stops early
    ''' if a window is found or the process has already ended. Then Return is pressed in the box,
    ''' and the program must end within 30 s.
    ''' </summary>
    Public Shared Sub StartShowsProgramExpiredAndEnds()
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim prc As Process = Process.Start(New ProcessStartInfo("mono", "HTMLCleaner.exe") With {.WorkingDirectory = strDir, .UseShellExecute = False})
        Dim strWindow As String = ""
        For i As Integer = 1 To 60
            Dim xdo As Process = Process.Start(New ProcessStartInfo("xdotool", "search --name ""Program Expired""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            strWindow = xdo.StandardOutput.ReadToEnd().Trim()
            xdo.WaitForExit()
            If strWindow <> "" Or prc.HasExited Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Check(strWindow <> "", "the Program Expired box is shown")
        ' xdotool search prints one window id per line, so only the first id found is focused
        ' before Return is sent.
        Process.Start("xdotool", "windowfocus --sync " & strWindow.Split(CChar(vbLf))(0) & " key Return").WaitForExit()
        Check(prc.WaitForExit(30000), "the program ends after the box")
    End Sub

    Public Shared Sub SettingsAreReadFromIniAndAMissingIniIsWritten()
        NewMain()
        ' NewMain without bKeepIni deletes the ini, so loadInitFiles has to write a new one from
        ' the window's values. The thumbMaxSz:300 line matches the 300 that
        ' DefaultValuesAreRestored expects.
        Check(File.ReadAllLines(IniPath).Contains("thumbMaxSz:300"), "a missing ini is written from the window")
        ' Each ini line is a tag, a colon and a value. A CssHeadInf value joins the style name,
        ' "CssStrings:" and the code, so "plainCssStrings:<link href=...>" yields the style
        ' "plain". Two Instructor lines give two list entries, and the last one read is the shown
        ' text.
        File.WriteAllLines(IniPath, New String() {"Instructor:Ann Lee", "Instructor:Bob Ray", "CourseInfo:WEB101", _
            "CssHeadInf:plainCssStrings:<link href=""plain.css"">", "headerPref:<div id=""top"">", "footerPost:</div><p>end</p>", "thumbMaxSz:150", "DocTypeStr:<!DOCTYPE html>", "HeaderStrt:<html lang=""en""><head>"})
        ' NewMain(True) keeps the ini just written, so the window is filled from these lines and
        ' not from defaults.
        Dim f As frmMain = NewMain(True)
        Check(f.cmbInstructor.Items.Count = 2 And f.cmbInstructor.Text = "Bob Ray", "instructors")
        Check(f.cmbCourse.Text = "WEB101", "course")
        Check(f.cmbCssFile.Items.Count = 1 And f.cmbCssFile.Text = "plain", "stylesheet")
        Check(f.txtCssLocation.Text = "<link href=""plain.css"">", "stylesheet code")
        Check(f.txtHeaderPre.Text = "<div id=""top"">" And f.txtFooterPost.Text = "</div><p>end</p>", "header and footer codes")
        Check(f.txtMaxImageSize.Text = "150" And f.iMaxImageSize = 150, "the loaded thumbnail size is in force")
        Check(f.strDocType = "<!DOCTYPE html>" And f.strHeaderStartCode = "<html lang=""en""><head>", "DOCTYPE and head start")
    End Sub

    ''' <summary>
    ''' The curly quotes, ellipsis and em dash must become "" '' ... and -- on opening. The page's
    ''' folder becomes strUserFilePath, which frmUpdateImage puts in front of each image path it
    ''' loads.
    ''' </summary>
    Public Shared Sub FileOpenLoadsThePageWithPlainPunctuation()
        Dim strFolder As String = NewFolder()
        WritePage(strFolder & "page.htm", "<p>" & ChrW(&H201C) & "Quoted" & ChrW(&H201D) & " " & ChrW(&H2018) & "single" & ChrW(&H2019) & " wait" & ChrW(&H2026) & " dash" & ChrW(&H2014) & "here</p>")
        Dim f As frmMain = NewMain()
        OpenPage(f, strFolder & "page.htm")
        Check(f.txtCodeWindow.Text = "<p>""Quoted"" 'single' wait... dash--here</p>", "plain punctuation: " & f.txtCodeWindow.Text)
        Check(f.lblFeedback.BackColor = Color.Yellow, "yellow notice")
        Check(f.strUserFilePath = strFolder, "the page's folder: " & f.strUserFilePath)
    End Sub

    Public Shared Sub ProcessCleansAndWrapsThePage()
        Dim f As frmMain = NewMain()
        f.cmbInstructor.Items.Add("Ann Lee")
        f.cmbInstructor.SelectedIndex = 0
        f.txtTitle.Text = "Week 1"
        ' The checked encoding decides the charset in the new meta tag, here utf-16le.
        f.UTF16LE.Checked = True
        ' The input holds uppercase tags, class, style and lang attributes, a comment, an empty
        ' o:p element and an external link without a target. The checks below require all of these
        ' to be cleaned.
        f.txtCodeWindow.Text = "<html><head><title>old</title></head><BODY lang=EN><!-- note --><P Class=""MsoNormal"" style=""margin:0"">Hello <span lang=""EN"">there</span> <a href=""http://example.org/"">site</a><o:p></o:p></P></body></html>"
        ' One OK answers the Processing Complete box, the only dialog this click may raise.
        Answer("OK")
        Click(f.btnProcessHtmlClean)
        Dim strOut As String = f.txtCodeWindow.Text
        ' The old head is dropped and rebuilt from strDocType, strHeaderStartCode and the charset
        ' meta. txtCssLocation, the title from txtTitle and the chosen instructor as a person meta
        ' follow it.
        Check(strOut.StartsWith(f.strDocType & f.strHeaderStartCode & "<meta http-equiv=""Content-Type"" content=""text/html;charset=utf-16le"">"), "new head: " & strOut)
        Check(strOut.Contains(f.txtCssLocation.Text & vbCrLf & "<title>Week 1</title>" & vbCrLf & "<meta name=""person"" content=""Ann Lee"" />"), "title and meta: " & strOut)
        ' The body loses class, style, lang, span, comments and o:p, and the header codes and a
        ' top anchor come before it. An http link without a target gets target _blank.
        Check(strOut.Contains("</head><body>" & vbCrLf & "<div id=""introitus"">Module 1</div><hr /><a name=""top""></a><p>Hello there <a href=""http://example.org/"" target=""_blank"">site</a></p>"), "cleaned body: " & strOut)
        Check(strOut.EndsWith("</div>" & vbCrLf & "</body></html>"), "footer")
        Check(Clipboard.GetText() = strOut, "the clipboard holds the page")
        Check(Seen.Count = 1 AndAlso Seen(0).StartsWith("Processing Complete"), "size message")
    End Sub

    Public Shared Sub ImageDialogCopiesTheImageAndWritesAThumbnail()
        Dim strFolder As String = NewFolder()
        ' The 400×200 image has a space in its name, while the page refers to it URL-encoded as
        ' photo%201.png. The dialog must therefore show the decoded name.
        Directory.CreateDirectory(strFolder & "pics")
        Using bmp As New Bitmap(400, 200)
            bmp.Save(strFolder & "pics/photo 1.png", Imaging.ImageFormat.Png)
        End Using
        ' Besides the image, the page holds an img with no src, which must be reported once, and a
        ' td height that must come through unchanged.
        WritePage(strFolder & "page.htm", "<p>A</p><IMG SRC=""pics/photo%201.png"" alt=""Old"" width=400><p>B</p><img alt=""none""><table><tr><td height=20>C</td></tr></table>")
        ' Copying images changes the current directory, so it is saved here and restored after the
        ' second run below.
        Dim strCurDir As String = Directory.GetCurrentDirectory()
        Dim f As frmMain = NewMain()
        OpenPage(f, strFolder & "page.htm")
        Dim strStart As String = ""
        ' The dialog's starting fields are recorded as alt text, decoded filename, the images/
        ' folder and the page's path. The alt text and thumbnail size are then changed before OK.
        Answer(Sub(frm)
                   Dim dlg As frmUpdateImage = CType(frm, frmUpdateImage)
                   strStart = dlg.txtAltTag.Text & "|" & dlg.txtImgFilename.Text & "|" & dlg.txtImgPath.Text & "|" & dlg.lblHtmlFilename.Text
                   dlg.txtAltTag.Text = "Map"
                   ' With 100 the long side 400 exceeds the size, so btnOK_Click makes 400*100\400
                   ' = 100 by 200*100\400 = 50, the size checked below.
                   dlg.txtThumbsize.Text = "100"
                   dlg.btnOK.PerformClick()
               End Sub)
        ' The two OK answers go to the boxes that follow the image dialog. Four dialogs are
        ' expected in all, the third naming the tag without a source.
        Answer("OK")
        Answer("OK")
        Click(f.btnProcessHtmlClean)
        Check(strStart = "Old|photo 1.png|images/|" & strFolder & "page.htm", "the dialog starts with the tag's values: " & strStart)
        Check(File.Exists(strFolder & "images/photo 1.png"), "the image is copied below the page")
        Using img As Image = Image.FromFile(strFolder & "images/thumbphoto 1.png")
            Check(img.Width = 100 And img.Height = 50, "thumbnail size")
        End Using
        ' The tag becomes a link to the copied image around the thumbnail, with the new alt text,
        ' a lowercase tag and no width.
        Check(f.txtCodeWindow.Text.Contains("<p>A</p><a href=""images/photo 1.png""><img src=""images/thumbphoto 1.png"" alt=""Map""></a><p>B</p><img alt=""none""><table><tr><td height=20>C</td></tr></table>"), "the tag: " & f.txtCodeWindow.Text)
        Check(Seen.Count = 4 AndAlso Seen(2).Contains(": There appears to be an error in:"), "an image without a source is named once: " & String.Join(" / ", Seen.ToArray()))
        Seen.Clear()
        ' A second run with an empty filename makes the copy fail. The program's unhandled-error
        ' warning must appear, and the code window must keep its old text.
        f.txtCodeWindow.Text = "<img src=""pics/photo%201.png"">"
        Answer(Sub(frm)
                   CType(frm, frmUpdateImage).txtImgFilename.Text = ""
                   CType(frm, frmUpdateImage).btnOK.PerformClick()
               End Sub)
        Answer("OK")
        Click(f.btnProcessHtmlClean)
        ' The directory is restored before the checks, since the failed run may have left it
        ' elsewhere.
        Directory.SetCurrentDirectory(strCurDir)
        Check(f.txtCodeWindow.Text = "<img src=""pics/photo%201.png"">" And Seen.Count = 2 AndAlso Seen(1).StartsWith("Warning: An unhandled error"), "a failed copy stops the cleaning: " & String.Join(" / ", Seen.ToArray()))
        Check(Not File.Exists(strCurDir & "/images/thumbphoto 1.png") And Not File.Exists(strFolder & "tmztm000.tmp"), "no thumbnail outside the page's folder")
    End Sub

    Public Shared Sub SaveAsWritesTheChosenEncodingAndAsksForAnotherFolder()
        Dim strFolder As String = NewFolder()
        Dim strOther As String = NewFolder()
        WritePage(strFolder & "page.htm", "<p>x</p>")
        Dim f As frmMain = NewMain()
        OpenPage(f, strFolder & "page.htm")
        f.txtCodeWindow.Text = "<p>é</p>"
        ' Saving into the page's own folder must raise no Paths are Different question.
        f.UTF16LE.Checked = True
        Answer("Save", strFolder & "out.htm")
        Answer("OK")
        f.MenuFileSaveAs.PerformClick()
        Dim bytes() As Byte = File.ReadAllBytes(strFolder & "out.htm")
        ' UTF-16LE output starts with the byte order mark FF FE, followed by the text as
        ' Encoding.Unicode writes it.
        Check(bytes(0) = &HFF And bytes(1) = &HFE And Text.Encoding.Unicode.GetString(bytes, 2, bytes.Length - 2) = "<p>é</p>", "UTF-16LE file")
        Check(Not Seen.Contains("Warning - Paths are Different") And Seen(Seen.Count - 1).StartsWith("File Saved"), "no question for the page's folder: " & String.Join(" / ", Seen.ToArray()))
        Seen.Clear()
        ' In another folder, typing NO into the paths warning leads to a further dialog.
        ' Cancelling that one must end in a File Not Saved box, with nothing written.
        Answer("Save", strOther & "out.htm")
        Answer("OK", "NO")
        Answer("Cancel")
        Answer("OK")
        f.MenuFileSaveAs.PerformClick()
        Check(Not File.Exists(strOther & "out.htm"), "NO writes nothing")
        Check(Seen(1) = "Warning - Paths are Different" And Seen(3).StartsWith("File Not Saved"), "another folder asks; Cancel says not saved: " & String.Join(" / ", Seen.ToArray()))
    End Sub

    Public Shared Sub AddInstructorAndCourseRewriteTheIni()
        Dim f As frmMain = NewMain()
        ' Each Add button asks through an input box, answered here with typed text. The value is
        ' added to its list and the ini is rewritten with a tag line for it.
        Answer("OK", "Dr. New")
        Click(f.btnAddInstructor)
        Answer("OK", "CS200")
        Click(f.btnAddCourse)
        Check(f.cmbInstructor.Items.Contains("Dr. New") And f.cmbCourse.Items.Contains("CS200"), "lists")
        Dim strIni() As String = File.ReadAllLines(IniPath)
        Check(strIni.Contains("Instructor:Dr. New") And strIni.Contains("CourseInfo:CS200"), "ini")
    End Sub

    Public Shared Sub AddStylesheetStoresItsCodeAndChoosingShowsIt()
        Dim f As frmMain = NewMain()
        f.txtCssLocation.Text = "<link href=""a.css"">"
        ' Each added style stores the txtCssLocation code current at that moment. Choosing index 0
        ' afterwards must show alpha's code, so codes are kept per entry.
        Answer("OK", "alpha")
        Click(f.btnAddCss)
        f.txtCssLocation.Text = "<link href=""b.css"">"
        Answer("OK", "beta")
        Click(f.btnAddCss)
        Check(File.ReadAllLines(IniPath).Contains("CssHeadInf:betaCssStrings:<link href=""b.css"">"), "ini")
        f.cmbCssFile.SelectedIndex = 0
        Check(f.txtCssLocation.Text = "<link href=""a.css"">", "choosing a style shows its code")
    End Sub

    Public Shared Sub EditConfigAppliesOnYesAndKeepsOnNo()
        Dim f As frmMain = NewMain()
        ' Edit Config asks for the DOCTYPE, then the head start, then Yes or No. On No the earlier
        ' values stay and a No Configuration Change box is shown.
        Answer("OK", "<!DOCTYPE html>")
        Answer("OK", "<html lang=""en""><head>")
        Answer("Yes")
        f.MenuEditConfig.PerformClick()
        Check(f.strDocType = "<!DOCTYPE html>" And f.strHeaderStartCode = "<html lang=""en""><head>", "applied on Yes")
        Answer("OK", "<!DOCTYPE x>")
        Answer("OK", "<html><head>")
        Answer("No")
        Answer("OK")
        f.MenuEditConfig.PerformClick()
        Check(f.strDocType = "<!DOCTYPE html>" And Seen(Seen.Count - 1).StartsWith("No Configuration Change"), "kept on No")
    End Sub

    Public Shared Sub DefaultValuesAreRestored()
        Dim f As frmMain = NewMain()
        f.txtHeaderPre.Text = "x"
        f.txtFooterPost.Text = "y"
        f.txtMaxImageSize.Text = "99"
        f.strDocType = "z"
        f.txtCssLocation.Text = "w"
        ' The menu must restore every field changed above, including strDocType and
        ' strHeaderStartCode to their _Orig copies.
        f.MenuDefaultValues.PerformClick()
        Check(f.txtHeaderPre.Text = "<div id=""introitus"">" And f.txtFooterPost.Text = "</div>" And f.txtMaxImageSize.Text = "300", "codes and size")
        Check(f.strDocType = f.strDocType_Orig And f.strHeaderStartCode = f.strHeaderStartCode_Orig, "DOCTYPE and head start")
        Check(f.txtCssLocation.Text = "<link href=""d2l07.css"" type=""text/css"" rel=""stylesheet"">", "stylesheet code")
    End Sub

    Public Shared Sub ThumbnailSizeReachesTheImageDialogAndIsChecked()
        Dim strFolder As String = NewFolder()
        ' With a size of 150 the long side 120 is not larger, so btnOK_Click makes no thumbnail
        ' and only the image is copied.
        Using bmp As New Bitmap(120, 60)
            bmp.Save(strFolder & "small.png", Imaging.ImageFormat.Png)
        End Using
        WritePage(strFolder & "page.htm", "<img src=""small.png"">")
        Dim strCurDir As String = Directory.GetCurrentDirectory()
        Dim f As frmMain = NewMain()
        f.txtMaxImageSize.Text = "150"
        ' Leaving the box is raised through its protected OnLeave. 150 is accepted silently, while
        ' 900 brings an out-of-range box and the text goes back to 150.
        CallPrivate(f.txtMaxImageSize, "OnLeave", EventArgs.Empty)
        f.txtMaxImageSize.Text = "900"
        Answer("OK")
        CallPrivate(f.txtMaxImageSize, "OnLeave", EventArgs.Empty)
        Check(Seen(0).StartsWith("Image Size out of range") And f.txtMaxImageSize.Text = "150", "900 is refused and the box goes back")
        OpenPage(f, strFolder & "page.htm")
        Dim strSize As String = ""
        Answer(Sub(frm)
                   strSize = CType(frm, frmUpdateImage).txtThumbsize.Text
                   CType(frm, frmUpdateImage).btnOK.PerformClick()
               End Sub)
        Answer("OK")
        Click(f.btnProcessHtmlClean)
        Directory.SetCurrentDirectory(strCurDir)
        ' The accepted size reaches frmUpdateImage as iGenerateThumbsize, which its Load shows in
        ' txtThumbsize.
        Check(strSize = "150", "the image dialog starts with 150: " & strSize)
        Check(f.txtCodeWindow.Text.Contains("<img src=""images/small.png"">") And Not File.Exists(strFolder & "images/thumbsmall.png"), "a smaller image gets no thumbnail: " & f.txtCodeWindow.Text)
    End Sub

    Public Shared Sub HelpInstructionsNotesThePageBesideTheProgram()
        Dim f As frmMain = NewMain()
        Try
            f.MenuHelpInstruction.PerformClick()
        Catch ex As ComponentModel.Win32Exception
            ' Mono 6.8 does not hand a document to the desktop's program.
        End Try
        ' The note and the page beside the program are checked whether or not handing the page to
        ' the desktop failed.
        Check(f.txtCodeWindow.Text.Contains("Instructions are found in the file HtmlCleaner_Instructions.htm."), "note")
        Check(File.Exists(f.strPathToApplication & "\HtmlCleaner_Instructions.htm"), "the page beside the program")
    End Sub

    Public Shared Sub HelpAboutShowsVersionAndExpiry()
        Dim f As frmMain = NewMain()
        Answer("OK")
        f.MenuHelpAbout2.PerformClick()
        ' Only the box's title and the text read from its msgbox_text field are compared.
        Check(Seen(0).StartsWith("About HTML Cleaner") And Seen(0).Contains("Version Number: 1.9.0 expires: December 30, 2009"), Seen(0))
    End Sub

    Public Shared Sub FileExitAsksAndWritesTheIniOnYes()
        ' Exit ends the process, so each answer runs in a child started with the runner's "exit"
        ' arguments. The child adds ExitCourse to the course list, so the ini reset to one line
        ' must gain it only on Yes. Both answers must end with exit code 0.
        For Each strAnswer As String In New String() {"No", "Yes"}
            File.WriteAllText(IniPath, "CourseInfo:First" & vbCrLf)
            Dim prc As Process = Process.Start(New ProcessStartInfo("mono", "HTMLCleaner.Tests.exe exit " & strAnswer) With {.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False})
            Check(prc.WaitForExit(60000) AndAlso prc.ExitCode = 0, "Exit ends the program")
            Check(File.ReadAllText(IniPath).Contains("CourseInfo:ExitCourse") = (strAnswer = "Yes"), "ini written only on Yes")
        Next
    End Sub
End Class
