''' <summary>
''' The rules that the jobs rest on: the cleaning of tags and text, the ini round trip, the
''' charset meta and the messages for empty entries.
''' </summary>
Public Class RuleTests
    Public Shared Sub TagCleaningRules()
        Dim f As frmMain = NewMain()
        ' With True, class, style and id are removed from the first tag only and leave their
        ' spaces, four in all. Tag and attribute names are lowered, but quoted values and later
        ' tags keep their case.
        Check(CStr(CallPrivate(f, "strExtractTag", "a<TD Class=""Big"" STYLE=""color:Red"" ID=""x"" Title=""Keep Case"">b<P Class=""c"">", True)) = "a<td    title=""Keep Case"">b<P Class=""c"">", "class, style and id go from the first tag only; case is kept in quotes")
        ' With False, line breaks and spaces around = are collapsed first, so "class = x" becomes
        ' class=x and is removed up to the space.
        Check(CStr(CallPrivate(f, "strExtractTag", "<td class = x" & vbCrLf & "width=5>", False)) = "<td width=5>", "spacing is normalised first; an unquoted value ends at a space")
        Dim args() As Object = {"<img src=""a.gif"" height=120 width=80>", " height=", " "}
        ' StripOutChars takes its text by reference, and Invoke writes the changed value back into
        ' args(0). The other two arguments are the attribute and the character that ends its
        ' value.
        CallPrivate(f, "StripOutChars", args)
        Check(CStr(args(0)) = "<img src=""a.gif"" width=80>", "height goes: " & CStr(args(0)))
        args(1) = " width="
        CallPrivate(f, "StripOutChars", args)
        ' width=80 runs straight into >, so the value ends there and the > stays to close the tag.
        Check(CStr(args(0)) = "<img src=""a.gif"">", "a value that runs up to > closes the tag: " & CStr(args(0)))
        Check(CStr(CallPrivate(f, "strRemoveSpacesInTags", "< p  class=x >a" & vbCrLf & ">")) = "<p class=x>a>", "spaces and line breaks before >")
        ' %20 and %2F are decoded to a space and a slash, while the trailing backslash is kept.
        Check(CStr(CallPrivate(f, "RemoveHexFromString", "my%20pics%2Fold\")) = "my pics/old\", "percent codes in a folder")
    End Sub

    Public Shared Sub PageCleaningRules()
        Dim f As frmMain = NewMain()
        ' Seven &nbsp; in a row collapse to one, while two stay two. Office conditional blocks,
        ' span and font tags and the o:p element go. Relative links, links with a target and the
        ' http IMG stay as they were, and only y.org gains target _blank.
        f.txtCodeWindow.Text = "<P>a" & Replace(Space(7), " ", "&nbsp;") & "b&nbsp;&nbsp;c</P><!--[if gte mso 9]><xml>x</xml><![endif]--><![if !vml]><SPAN lang=EN><FONT face=Arial>f</FONT></SPAN><![endif]><o:p></o:p>" & _
            "<a href=""page2.htm"">p2</a> <a href=""http://x.org/"" target=""_top"">x</a> <a href=""http://y.org/"">y</a><IMG SRC=""http://x.org/a.gif"" ALT=""A""></DIV>"
        Answer("OK")
        Click(f.btnProcessHtmlClean)
        Dim strOut As String = f.txtCodeWindow.Text
        Check(strOut.Contains("<a name=""top""></a><p>a&nbsp;b&nbsp;&nbsp;c</p>f<a href=""page2.htm"">p2</a> <a href=""http://x.org/"" target=""_top"">x</a> <a href=""http://y.org/"" target=""_blank"">y</a><IMG SRC=""http://x.org/a.gif"" ALT=""A""></div><a href=""#top"">"), strOut)
        ' The IMG src starts with http, so no image dialog opens and the one box seen is
        ' Processing Complete.
        Check(Seen.Count = 1, "an http image opens no image dialog: " & String.Join(" / ", Seen.ToArray()))
    End Sub

    Public Shared Sub IniRoundTripSkipsEmptyStylesAndUntaggedLines()
        Dim f As frmMain = NewMain()
        f.cmbInstructor.Items.Add("Ann Lee")
        f.cmbCssFile.Items.AddRange(New Object() {"plain", "empty"})
        f.strCssFiles(0) = "<link href=""plain.css"">"
        ' The second line of the title carries no ini tag, so reading it back must ignore it. The
        ' "empty" style has no code in strCssFiles and must be skipped.
        f.txtHeaderTitle.Text = "Week 2" & vbCrLf & "headless"
        CallPrivate(f, "CreateIniFile", IniPath)
        f = NewMain(True)
        Check(f.cmbInstructor.Text = "Ann Lee" And f.txtHeaderTitle.Text = "Week 2", "values come back; a line without a tag is ignored")
        Check(f.cmbCssFile.Items.Count = 1 And f.txtCssLocation.Text = "<link href=""plain.css"">", "a style with empty code is skipped")
        ' strDocType_Orig ends with a line break that the ini line loses, so the value read back
        ' plus vbCrLf equals the original.
        Check(f.strDocType & vbCrLf = f.strDocType_Orig, "DOCTYPE comes back without its line break")
    End Sub

    Public Shared Sub CharsetMetaFollowsTheEncoding()
        Dim f As frmMain = NewMain()
        ' UTF-16BE gives charset utf-16, and the ASCII choice gives utf-8 like UTF-8.
        For Each pair As KeyValuePair(Of RadioButton, String) In New Dictionary(Of RadioButton, String) From {{f.UTF8, "utf-8"}, {f.UTF16LE, "utf-16le"}, {f.UTF16BE, "utf-16"}, {f.UTFASCII, "utf-8"}}
            pair.Key.Checked = True
            Check(CStr(CallPrivate(f, "strInjectNewHeaders", "")).Contains("content=""text/html;charset=" & pair.Value & """>"), pair.Key.Text)
        Next
    End Sub

    Public Shared Sub EmptyEntriesAreRefusedWithAMessage()
        Dim f As frmMain = NewMain()
        f.txtCodeWindow.Text = ""
        Answer("OK")
        Click(f.btnProcessHtmlClean)
        ' An empty instructor name is refused with a No value added box. For the style, a name is
        ' typed, but the blank code in txtCssLocation still leads to the same refusal.
        Answer("OK", "")
        Answer("OK")
        Click(f.btnAddInstructor)
        Answer("OK", "name")
        Answer("OK")
        f.txtCssLocation.Text = " "
        Click(f.btnAddCss)
        Check(String.Join("/", Seen.ToArray()) = "Warning: Please FILE > OPEN the HTML file to be ./Add Instructor/No value added.: Null entered as new value - no updated made/Add CssStyle name/No value added.: Null entered as new value - no updated made", String.Join("/", Seen.ToArray()))
        Check(f.cmbInstructor.Items.Count = 0 And f.cmbCssFile.Items.Count = 0, "nothing added")
    End Sub

    Public Shared Sub AnImageNameThatExistsCanBeChanged()
        Dim strFolder As String = NewFolder()
        Directory.CreateDirectory(strFolder & "images")
        Using bmp As New Bitmap(20, 10)
            bmp.Save(strFolder & "a.png", Imaging.ImageFormat.Png)
            bmp.Save(strFolder & "images/a.png", Imaging.ImageFormat.Png)
        End Using
        File.WriteAllText(strFolder & "page.htm", "<img src=""a.png"">")
        Dim strCurDir As String = Directory.GetCurrentDirectory()
        Dim f As frmMain = NewMain()
        OpenPage(f, strFolder & "page.htm")
        ' The first OK accepts the image dialog as it starts. Yes answers the question about the
        ' name already in images/, and the next box takes the new name b.png. The last OK answers
        ' Processing Complete.
        Answer("OK")
        Answer("Yes")
        Answer("OK", "b.png")
        Answer("OK")
        Click(f.btnProcessHtmlClean)
        Directory.SetCurrentDirectory(strCurDir)
        Check(File.Exists(strFolder & "images/b.png") And f.txtCodeWindow.Text.Contains("<img src=""images/b.png"">"), "the new name is copied and used: " & f.txtCodeWindow.Text)
    End Sub
End Class
