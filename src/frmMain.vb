''' <summary>
''' Loads tagged lines from a settings file in the program folder into its combo and text boxes,
''' cleans an opened HTML page, and saves the result. The cleaning pass first cuts off everything
''' before the body content. It then repeatedly takes one tag or run of text off the front of a
''' working buffer, dropping some tags, stripping class, style and id from others, and appending
''' what is kept to an output string that is finally wrapped in a new head. When thumbnails are
''' checked, image tags without a web address go through the frmUpdateImage dialog, which renames
''' and copies the files. Open must run first: it fills the code window and sets strUserFilePath and
''' the current directory, which the image copy and the save check use.
''' </summary>
Friend Class frmMain
    ''' <summary>
    ''' Largest thumbnail side handed to frmUpdateImage for each image. txtMaxImageSize_Leave sets
    ''' it only for values from 30 to 800, and the value the dialog returns replaces it for the next
    ''' image without updating the text box.
    ''' </summary>
    Public iMaxImageSize As Integer = 300

    Public strOrigImgFilename As String
    Public strOrigImgFilePath As String
    Public strNewImgFilename As String
    Public strAltTag As String
    Public strImgDescription As String
    Public strUserFilePath As String
    Public strImagePathOrig As String
    Public strImagePathNew As String
    Public iPressedUpdate As Integer
    Public strLastProc As String
    Public strOrigFilename As String
    Public strPathToApplication As String
    Const constAboutString01 = "The HTML Cleaner is copyright 2005-2008 Pat Sample" & vbCrLf & "This version is released to public colleges and universities and has an expiration date." & vbCrLf
    Const constVersionNumber = "1.9.0"
    Const constExpirationDate = "December 30, 2009"
    Const constWarningDate = "December 15, 2009"
    ''' <summary>
    ''' Settings file read at startup and rewritten by CreateIniFile; every use addresses it as the
    ''' application folder, a backslash and this name.
    ''' </summary>
    Const constFilenameHtmlSettings = "html_cleaner.ini"
    Const strHelpfileName = "HtmlCleaner_Instructions.htm"

    ''' <summary>
    ''' Doctype that opens every cleaned page. A DocTypeStr: settings line or the configuration menu
    ''' replaces it, and the _Orig copy lets the defaults menu restore the built-in text;
    ''' strHeaderStartCode follows the same pattern with HeaderStrt:.
    ''' </summary>
    Public strDocType As String = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & vbCrLf
    Public strMetaTag1() As String
    Public strDocType_Orig As String = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & vbCrLf
    Public strHeaderStartCode As String = "<html><head>" & vbCrLf
    Public strHeaderStartCode_Orig As String = "<html><head>" & vbCrLf
    ''' <summary>
    ''' Each prefix is eleven characters long, the width loadInitFiles cuts from the front of each
    ''' settings line to choose where the rest goes.
    ''' </summary>
    Public strInitTags() As String = {"Instructor:", "CourseInfo:", "CssHeadInf:", "CssStrings:" _
    , "headerPref:", "headerTitl:", "headerPost:", "footerPref:", "footerTitl:", "footerPost:", "thumbMaxSz:"}
    Public intMaxCssFiles As Integer = 30
    ''' <summary>
    ''' Declared with an upper bound, so it holds indices 0 to 30. Entry n is the CSS link code for
    ''' item n of cmbCssFile; loading and adding keep the two in step and stop at 30 items.
    ''' </summary>
    Public strCssFiles(intMaxCssFiles) As String


    Const constMeta7Start = "footerHtmlCode"
    Const constMeta12Start = "thumbnailSize"
    ''' <summary>
    ''' Inclusive range that txtMaxImageSize_Leave accepts for the thumbnail size.
    ''' </summary>
    Const constMinImageSize = 30
    Const constMaxImageSize = 800

    Private Shared m_vb6FormDefInstance As frmMain
    ''' <summary>
    ''' True only while DefInstance is constructing a form, so the constructor adopts that new
    ''' object as the default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Starts the message loop on the framework's default instance of this form; its Load handler
    ''' then runs the expiry checks and reads the settings.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(My.Forms.frmMain)
    End Sub

    ''' <summary>
    ''' When no default instance is stored yet, the new object becomes it if DefInstance is building
    ''' it or if this class declares the program's entry point. A failure of that reflection lookup
    ''' is ignored and only leaves the default unset.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hands back the stored default instance, building a new form when there is none or the stored
    ''' one has been disposed. The setter stores any form, or Nothing, without disposing the
    ''' previous one.
    ''' </summary>
    Public Shared Property DefInstance() As frmMain
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMain)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the settings file into the controls, creating it first from the controls' designer
    ''' contents when it is missing. Each line is split into an eleven-character prefix and a value;
    ''' the prefix picks the target and unknown prefixes are ignored. Instructor and course lines
    ''' add list items and leave the last one read showing, while the other prefixes overwrite a box
    ''' or field, so a later duplicate wins.
    ''' </summary>
    Private Sub loadInitFiles()
        Dim intEntrySelect As Integer
        Dim iPtr As Integer
        Dim intExistInList As Integer
        Dim strTitleLine As String
        Dim strImportLine As String
        strPathToApplication = App_Path()
        If Not System.IO.File.Exists(strPathToApplication & "\" & constFilenameHtmlSettings) Then
            CreateIniFile(strPathToApplication & "\" & constFilenameHtmlSettings)
        End If

        Dim aFile As New System.IO.FileStream(strPathToApplication & "\" & constFilenameHtmlSettings, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite)
        Dim objReader As New System.IO.StreamReader(aFile)
        intEntrySelect = 1
        iPtr = 0
        strTitleLine = ""
        strImportLine = ""
        Dim strEntry, strDescrip, strCssName As String

        ' ReadLine runs before the EndOfStream test, so the line that reaches the end is still
        ' dispatched in the same pass and the loop stops afterwards. Only the sign of
        ' intEntrySelect matters to the loop.
        Do While intEntrySelect > 0
            Dim intItemNum As Integer
            strEntry = Trim(objReader.ReadLine())
            If objReader.EndOfStream = True Then
                intEntrySelect = -1
            Else
                intEntrySelect = intEntrySelect + 1
            End If
            ' For "CourseInfo:ENG101" the prefix is "CourseInfo:" and the value "ENG101". A line
            ' shorter than eleven characters matches no case.
            strTitleLine = Mid(strEntry, 1, 11)
            strImportLine = Mid(strEntry, 12)

            Select Case strTitleLine
                Case "Instructor:"
                    cmbInstructor.Items.Add(strImportLine)
                    cmbInstructor.Text = strImportLine
                Case "CourseInfo:"
                    cmbCourse.Items.Add(strImportLine)
                    cmbCourse.Text = strImportLine
                ' The value has the form name, then "CssStrings:", then the link code. For
                ' "CssHeadInf:MainCssStrings:<link href=m.css>" the name is "Main" and the stored
                ' code is "<link href=m.css>". A line with nothing after the marker adds nothing.
                Case "CssHeadInf:"
                    Dim strHoldCssString As String = ""
                    Dim pCssFormat As Integer = InStr(strImportLine, "CssStrings:")
                    strHoldCssString = Mid(strImportLine, pCssFormat + 11)
                    If Len(strHoldCssString) > 0 Then
                        strCssName = Mid(strImportLine, 1, pCssFormat - 1)
                        cmbCssFile.Items.Add(strCssName)
                        cmbCssFile.Text = strCssName
                        ' The combo box position and the strCssFiles index must stay in step,
                        ' because cmbCssFile_SelectedIndexChanged looks up code by SelectedIndex.
                        ' The name is added to the list before this bound check runs. Past the
                        ' maximum it is taken out again, and the last stored style is shown.
                        intExistInList = cmbCssFile.Items.Count
                        ' Example with 30 items already stored: a 31st line makes the count 31, so
                        ' the message appears, index 29 is selected and the new item at index 30
                        ' is removed.
                        If intExistInList <= intMaxCssFiles Then
                            strCssFiles(intExistInList - 1) = strHoldCssString
                            txtCssLocation.Text = strCssFiles(intExistInList - 1)
                        Else
                            MsgBox("Index for CssFiles exceeds maximum of " & intMaxCssFiles, MsgBoxStyle.Critical, "Error on Load Init Files")
                            cmbCssFile.SelectedIndex = intExistInList - 2
                            cmbCssFile.Items.RemoveAt(intExistInList - 1)
                        End If
                    End If
                Case "headerPref:"
                    txtHeaderPre.Text = strImportLine
                Case "headerTitl:"
                    txtHeaderTitle.Text = strImportLine
                Case "headerPost:"
                    txtHeaderPost.Text = strImportLine
                Case "footerPref:"
                    txtFooterPre.Text = strImportLine
                Case "footerTitl:"
                    txtFooterTitle.Text = strImportLine
                Case "footerPost:"
                    txtFooterPost.Text = strImportLine
                Case "thumbMaxSz:"
                    txtMaxImageSize.Text = strImportLine
                ' These two override the built-in doctype and head start for this run and for
                ' later saves. CreateIniFile writes them with their trailing line break, so a
                ' reloaded value ends without it and the empty line that follows in the file
                ' matches no prefix.
                Case "DocTypeStr:"
                    strDocType = strImportLine
                Case "HeaderStrt:"
                    strHeaderStartCode = strImportLine
                Case Else
            End Select


        Loop
        objReader.Close()
        aFile.Close()
        ' The size loaded into the box becomes the one in force.
        txtMaxImageSize_Leave(txtMaxImageSize, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Overwrites the settings file from the current controls, in the order instructors, courses,
    ''' doctype, head start, header and footer boxes, thumbnail size, then one line per CSS item. On
    ''' reload the last instructor and course in each list are shown rather than the ones selected
    ''' when saving, because loadInitFiles sets the text from each line in turn.
    ''' </summary>
    Private Sub CreateIniFile(ByVal strIniFilename As String)
        Dim iRow As Integer
        Dim intEntrySelect As Integer
        Dim iCnt As Integer
        Dim aFile As New System.IO.FileStream(strIniFilename, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite)
        Dim objWriter As New System.IO.StreamWriter(aFile)

        iRow = 1
        intEntrySelect = 0
        For iCnt = 0 To cmbInstructor.Items.Count - 1
            objWriter.WriteLine("Instructor:" & cmbInstructor.Items(iCnt))
        Next
        For iCnt = 0 To cmbCourse.Items.Count - 1
            objWriter.WriteLine("CourseInfo:" & cmbCourse.Items(iCnt))
        Next

        objWriter.WriteLine("DocTypeStr:" & strDocType)
        objWriter.WriteLine("HeaderStrt:" & strHeaderStartCode)

        objWriter.WriteLine("headerPref:" & txtHeaderPre.Text)
        objWriter.WriteLine("headerTitl:" & txtHeaderTitle.Text)
        objWriter.WriteLine("headerPost:" & txtHeaderPost.Text)

        objWriter.WriteLine("footerPref:" & txtFooterPre.Text)
        objWriter.WriteLine("footerTitl:" & txtFooterTitle.Text)
        objWriter.WriteLine("footerPost:" & txtFooterPost.Text)
        objWriter.WriteLine("thumbMaxSz:" & txtMaxImageSize.Text)


        For iCnt = 0 To cmbCssFile.Items.Count() - 1
            ' Writes name and code on one line, separated by the marker loadInitFiles splits on;
            ' the shared index pairs each list item with its strCssFiles entry.
            objWriter.WriteLine("CssHeadInf:" & cmbCssFile.Items(iCnt) & "CssStrings:" & strCssFiles(iCnt))
        Next

        objWriter.Close()
        aFile.Close()

    End Sub


    ''' <summary>
    ''' Compares the clock with the two parsed constants: past the first the program ends at once,
    ''' past the second a warning is shown. Date.Parse reads the constants with the current culture.
    ''' The settings load after the check.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intMsgBoxOutput As MsgBoxResult

        If Now > Date.Parse(constExpirationDate) Then
            MsgBox("This version of the HTML_Cleaner program (" & constVersionNumber & ") has Expired on " & constExpirationDate & ".  Please contact pat.sample@college.example for information on getting a current version of the program.", MsgBoxStyle.Critical, "Program Expired")
            End
        Else
            If Now > Date.Parse(constWarningDate) Then
                MsgBox("This version of the HTML_Cleaner program (" & constVersionNumber & ") will expire on " & constExpirationDate & ".  Please contact pat.sample@college.example for information on getting a current version of the program.", MsgBoxStyle.Critical, "Program About to Expire")
            End If
        End If
        loadInitFiles()

    End Sub


    Function App_Path() As String

        ' Display the application's directory.
        Return System.AppDomain.CurrentDomain.BaseDirectory
    End Function


    ''' <summary>
    ''' Offers to save the settings, then End stops the whole program.
    ''' </summary>
    Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        strLastProc = "frmMain_Closed"

        saveSettingsToIni()
        End
    End Sub

    ''' <summary>
    ''' Removes the thumbnail temporary file from the current directory when it exists, then ends
    ''' the program.
    ''' </summary>
    Private Sub Form_Terminate_Renamed()
        strLastProc = "FormTerminate_Renamed"
        If System.IO.File.Exists("tmztm000.tmp") Then
            System.IO.File.Delete("tmztm000.tmp")
        End If
        End
    End Sub

    ''' <summary>
    ''' Rewrites the settings file from the controls only when the user answers Yes; otherwise the
    ''' file keeps whatever was last written, including entries the add buttons saved earlier.
    ''' </summary>
    Private Sub saveSettingsToIni()
        Dim iResult As MsgBoxResult
        Dim iThumbMaxSize As Integer
        Dim iCnt As Integer
        strLastProc = "saveSettingsToIni"
        iResult = MsgBox("Do you wish to save current values?", MsgBoxStyle.YesNo, "Save Settings")
        If iResult = MsgBoxResult.Yes Then
            CreateIniFile(strPathToApplication & "\" & constFilenameHtmlSettings)
        End If
    End Sub

    ''' <summary>
    ''' Cleans the page in the code window and puts the result back there and on the clipboard.
    ''' After trimming everything before the body content and collapsing non-breaking space runs, a
    ''' loop inspects the front of a working buffer; each branch removes one tag, or one tag plus
    ''' the text after it, and appends what is kept to strCurrentHtml. The branch order decides
    ''' which prefix test wins, so moving a test changes which tags are kept or dropped.
    ''' </summary>
    Private Sub htmlCleaner_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProcessHtmlClean.Click
        strLastProc = "htmlCleaner_Click"
        lblFeedback.BackColor = System.Drawing.Color.LightGray
        txtCodeWindow.Focus()
        ' An empty window stops here with a warning and nothing is changed.
        If txtCodeWindow.Text = "" Then
            MsgBox("Please FILE > OPEN the HTML file to be .", MsgBoxStyle.Critical, "Warning")
        Else
            Dim strCurrentHtml As String ' stores the HTML file r/w from memory
            Dim strCombineText As String ' lump working object
            Dim strFoundChars As String ' verifies save status of program
            Dim lngOrigLen As Integer ' Used for determining transfer size - Original Filesize
            Dim iName As Integer, iFind As Integer, iPtrStart As Integer, iPtrEnd As Integer ' used to facilitate conversion
            Dim iFindSrc As Integer
            Dim iDiv As Integer, iSpan As Integer, iCenter As Integer, iLoop As Integer
            Dim iHyphen As Integer
            Dim ImgList As Integer
            Dim strCurElement As String
            Dim strTemp1 As String
            Dim strTemp2 As String
            Dim strReturnStatus As String
            Dim strRunLength As String
            Dim StartTime, EndTime As Date

            Dim strOpenName As String ' used to store the open filename
            Dim strSaveName As String ' used to store the save filename
            Dim strLocalPath As String ' used to store the file path name
            Dim strFileName As String ' used to store filename
            Dim strReplaceVar As String
            strReplaceVar = ""

            Dim strReplaceFileVar As String
            Dim strReplaceFolderVar As String
            Dim iUntilPass As Integer
            Dim strOrigName As String
            Dim iNewPos As Integer
            Dim strReplaceVar1 As String

            Dim strImgStart As String, strImgEnd As String
            Dim strNewImg1 As String, strNewImg2 As String, strNewImg3 As String
            strReplaceVar = txtCodeWindow.Text
            strTemp1 = ""
            strTemp2 = ""

            ' From here on, any runtime error, including one raised in a helper routine called
            ' below that does not handle it, jumps to errhandler.
            On Error GoTo errhandler

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            lblFeedback.Visible = True
            ' Measured before any stripping and never zero, because the empty case was turned away
            ' above, so the ratio in the final message is defined.
            lngOrigLen = Len(strReplaceVar) ' Measures the size of the file about to be processed.
            StartTime = Now

            ' Begin the conversion process for the acquired file.
            ' First step, delete all out parameters from head down to body - favoring output without the tags.
            iFind = InStr(LCase(strReplaceVar), "</head>", CompareMethod.Text)
            ' iFind is where "</head>" begins and the tag is seven characters long, so Right keeps
            ' what follows it. For "ab</head>xy", iFind is 3 and 11 - 9 = 2 characters, "xy",
            ' remain.
            If iFind > 0 Then
                strReplaceVar = Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - (iFind + 6))
            End If
            iFind = InStr(LCase(strReplaceVar), "<body", CompareMethod.Text)
            If iFind > 0 Then
                ' Drops everything up to the "<body" text. The next two lines then cut through the
                ' closing ">" of the body tag, so for "<body x>Text" only "Text" is left.
                strReplaceVar = Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - (iFind + 4))
                iFind = InStr(strReplaceVar, ">", CompareMethod.Text)
                strReplaceVar = Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind)
            End If

            ' First step is to get rid of excessive tab entries (3 & bigger ).
            Dim iTabLoop As Integer
            Dim iStopTab As Integer
            Dim strTabCheck As String
            iTabLoop = 1
            iStopTab = 1
            strTabCheck = ""

            ' Replace works on non-overlapping matches, so each pass turns three &nbsp; into one.
            ' Seven in a row become three and then one, while a pair is left as it is. The pass
            ' count is capped at 19 so the loop always ends.
            While iStopTab > 0 And iTabLoop < 20
                strTabCheck = Replace(strReplaceVar, "&nbsp;&nbsp;&nbsp;", "&nbsp;")
                If strTabCheck = strReplaceVar Then
                    iStopTab = 0
                End If
                iTabLoop = iTabLoop + 1
                strReplaceVar = strTabCheck
            End While

            ' Begin primary conversion loop.
            Do While Len(strReplaceVar) > 3

                ' Updates the progress label on each pass; DoEvents lets the window repaint and
                ' also lets other click handlers run between passes. The loop ends once three or
                ' fewer characters remain, and those are not copied to the output.
                strRunLength = "Original file size: " & lngOrigLen & " Bytes" & vbCrLf & "Converted size: " & Len(strCurrentHtml) & " Bytes" & vbCrLf & "Elapsed time:" & (DateDiff(DateInterval.Minute, StartTime, Now)) & " Minutes"
                lblFeedback.Text = strRunLength
                System.Windows.Forms.Application.DoEvents()
                ' first step - see if remainder contains a comment tag and remove if so
                If LCase(Microsoft.VisualBasic.Left(strReplaceVar, 4)) = "<!--" Then
                    iUntilPass = 1
                    iFind = InStr(strReplaceVar, "-->", CompareMethod.Text)
                    strReplaceVar = Trim(Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind - 2))
                ElseIf (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 5)) = "<![if") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 9)) = "<![endif]") Then
                    iUntilPass = 1
                    iFind = InStr(strReplaceVar, ">", CompareMethod.Text)    ' Trimming head elements if they appear in the default path of an HTML file
                    strReplaceVar = Trim(Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind))
                ElseIf LCase(Microsoft.VisualBasic.Left(strReplaceVar, 4)) = "<img" Then ' Trimming image elements and each associated tag
                    iFind = InStr(strReplaceVar, ">", CompareMethod.Text)
                    iNewPos = InStr(strReplaceVar, "http:", CompareMethod.Text)
                    ' The image is passed on with only space cleanup when thumbnails are off, or
                    ' when "http:" occurs before the tag's first ">", so tags citing a web address
                    ' are not rewritten.
                    If cbThumbnail.Checked = False Or (iNewPos > 0 And iNewPos < iFind) Then    ' Check to see if thumbnail images are wanted.  If not found, then work as normal.  Also, do not convert pictures with http cited source.

                        iFind = InStr(strReplaceVar, ">", CompareMethod.Text)
                        strCurElement = Microsoft.VisualBasic.Left(strReplaceVar, iFind)
                        strCurElement = strRemoveSpacesInTags(strCurElement)
                        strCurrentHtml = strCurrentHtml + strCurElement
                        strReplaceVar = Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind)
                    Else    ' Thumbnail found and image size is excessive and needs to be cleaned
                        ' strExtractTag must run first. It turns line breaks inside the tag into
                        ' spaces, and the " height=" and " width=" searches need a leading space.
                        ' They run on the image tag alone. For example, <img src="a.gif"
                        ' height=120 width=80> ends up as <img src="a.gif">.
                        strReplaceVar = strExtractTag(strReplaceVar, True)
                        iFind = InStr(strReplaceVar, ">", CompareMethod.Text)
                        strCurElement = Microsoft.VisualBasic.Left(strReplaceVar, iFind)
                        StripOutChars(strCurElement, " height=", " ")
                        StripOutChars(strCurElement, " width=", " ")
                        ' The cleaned tag is put back at the front of the buffer, where
                        ' UpdateImageFileName reads it.
                        strReplaceVar = strCurElement & Mid(strReplaceVar, iFind + 1)

                        ' This runs over the whole remaining buffer, not just the tag, so text
                        ' further on is cleaned here as well.
                        strReplaceVar = strRemoveSpacesInTags(strReplaceVar)
                        ' Both buffers go by reference: the rewritten tag is appended to
                        ' strCurrentHtml and strReplaceVar is left starting after the tag.
                        UpdateImageFileName(strReplaceVar, strCurrentHtml, strTemp2)
                    End If

                ElseIf (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 6)) = "<table") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 6)) = "<tbody") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<tr") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<th") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<td") Then
                    ' Clean these sections  step 1
                    strReplaceVar = strExtractTag(strReplaceVar, True)
                    ' strExtractTag has cleaned and lowercased the leading tag in place, so the
                    ' first ">" still ends it. For <TD class="x">a the output gains <td> and the
                    ' buffer keeps "a".
                    iFind = InStr(strReplaceVar, ">", CompareMethod.Text)
                    strCurElement = Microsoft.VisualBasic.Left(strReplaceVar, iFind)
                    strCurElement = strRemoveSpacesInTags(strCurElement)
                    strCurrentHtml = strCurrentHtml + strCurElement
                    strReplaceVar = Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind)
                ElseIf (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 2)) = "<p") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<li") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 2)) = "<b") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 2)) = "<i") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 4)) = "<div") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<em") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 7)) = "<strong") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<ul") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<ol") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<h1") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<h2") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<h3") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<h4") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "<h5") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 4)) = "</ol") Then
                    strReplaceVar = strExtractTag(strReplaceVar, True)
                    iFind = InStr(strReplaceVar, ">", CompareMethod.Text)
                    strCurElement = Microsoft.VisualBasic.Left(strReplaceVar, iFind)
                    strCurElement = strRemoveSpacesInTags(strCurElement)
                    strCurrentHtml = strCurrentHtml + strCurElement
                    strReplaceVar = Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind)

                ElseIf (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 5)) = "<span") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 6)) = "</span") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 5)) = "<font") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 6)) = "</font") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 2)) = "<o") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "</o") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 2)) = "<w") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 3)) = "</w") Or (LCase(Microsoft.VisualBasic.Left(strReplaceVar, 27)) = "<!-- /* font definitions */") Then
                    ' Trim any extra font and formatting issues
                    iFind = InStr(strReplaceVar, ">", CompareMethod.Text)
                    ' Only the tag itself goes; its content stays in the buffer and is copied by
                    ' the text branch on later passes. "<o" and "<w" remove any remaining tag
                    ' starting with those letters, such as "<option".
                    strReplaceVar = Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind)


                ElseIf LCase(Microsoft.VisualBasic.Left(strReplaceVar, 2)) = "<a" Then ' Trimming a href elements and each associated tag
                    iFindSrc = InStr(strReplaceVar, "href", CompareMethod.Text)
                    If iFindSrc > 0 Then
                        Dim strATagPortion As String
                        Dim iHttpLoc As Integer
                        Dim strNewTagPortion As String
                        iFind = InStr(strReplaceVar, ">", CompareMethod.Text)

                        strATagPortion = Microsoft.VisualBasic.Left(strReplaceVar, iFind)
                        iHttpLoc = InStr(strATagPortion, "http:", CompareMethod.Text)
                        If iHttpLoc > 0 Then
                            iHttpLoc = InStr(strATagPortion, "target=", CompareMethod.Text)
                            If iHttpLoc > 0 Then
                            Else
                                ' insert target="_blank" into A HREFs having http:
                                strNewTagPortion = Microsoft.VisualBasic.Left(strATagPortion, iFind - 1) & " target=""_blank"">"
                                strReplaceVar = strNewTagPortion & Mid(strReplaceVar, iFind + 1)
                            End If
                        Else
                        End If

                    End If
                    ' Searching from position 2 skips the tag's own "<". The tag and the link text
                    ' up to the next "<" are copied together, with space cleanup but no attribute
                    ' removal or case change; with no further "<" the whole rest is taken.
                    iFind = InStr(2, strReplaceVar, "<", CompareMethod.Text)
                    If iFind = 0 Then
                        iFind = Len(strReplaceVar) + 1
                    End If
                    strTemp1 = Microsoft.VisualBasic.Left(strReplaceVar, iFind - 1)
                    strTemp1 = strRemoveSpacesInTags(strTemp1)
                    strCurrentHtml = strCurrentHtml + strTemp1
                    ' Keeps the buffer from the next "<", trims it and adds one space, so after
                    ' the last piece the buffer is a single space and the loop ends.
                    strReplaceVar = Trim(Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind + 1)) & " "

                ElseIf LCase(Microsoft.VisualBasic.Left(strReplaceVar, 7)) = "</body>" Or LCase(Microsoft.VisualBasic.Left(strReplaceVar, 7)) = "</html>" Then
                    ' Closing body and html tags are dropped because strInjectNewHeaders writes
                    ' its own.
                    iFind = InStr(strReplaceVar, ">", CompareMethod.Text)
                    strReplaceVar = Trim(Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind)) & " "
                ElseIf LCase(Microsoft.VisualBasic.Left(strReplaceVar, 2)) = "</" Then
                    iFind = InStr(strReplaceVar, ">", CompareMethod.Text)

                    strCurElement = Microsoft.VisualBasic.Left(strReplaceVar, iFind)
                    strCurElement = strRemoveSpacesInTags(strCurElement)
                    strCurElement = strFixTagCase(strCurElement)
                    strCurrentHtml = strCurrentHtml + strCurElement
                    strReplaceVar = Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind)
                Else
                    ' Plain text, and any tag no branch names, such as "<hr>", is copied up to the
                    ' next "<". For "Hello  world<p>" the output gains "Hello world" and the
                    ' buffer becomes "<p> ".
                    iFind = InStr(2, strReplaceVar, "<", CompareMethod.Text)
                    If iFind = 0 Then
                        iFind = Len(strReplaceVar) + 1
                    End If
                    strTemp1 = Microsoft.VisualBasic.Left(strReplaceVar, iFind - 1)
                    strTemp1 = strRemoveSpacesInTags(strTemp1)
                    strCurrentHtml = strCurrentHtml + strTemp1

                    strReplaceVar = Trim(Microsoft.VisualBasic.Right(strReplaceVar, Len(strReplaceVar) - iFind + 1)) & " "
                End If
            Loop

            ' Wraps the cleaned body in the new doctype, head, header and footer.
            strCurrentHtml = strInjectNewHeaders(strCurrentHtml)


            txtCodeWindow.Text = strCurrentHtml
            ' The clipboard is cleared before the result is placed on it.
            Clipboard.SetDataObject("")
            Clipboard.SetDataObject(strCurrentHtml)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' The figure is one minus the size ratio: 1000 characters shrinking to 800 give 1 -
            ' 0.8, shown as "20.00%"; a longer result shows a negative percentage.
            MsgBox("Your HTML has been cleaned and a copy placed upon the clipboard." & vbCrLf & "The new HTML code is " & Format(1 - (Len(strCurrentHtml) / lngOrigLen), "0.00%") & " smaller than the original file." & vbCrLf & "FILE > SAVE AS in the same directory as the image file folders.", MsgBoxStyle.Information, "Processing Complete")
            lblFeedback.Text = ""
            ' Leaves before the handler label, so the error message is not shown on success.
            Exit Sub

' strLastProc names the last routine that set it, which need not be the one that failed. Processing
' stops after the message, and the code window keeps the page as it was.
errhandler: ' User-defined error handler.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            lblFeedback.Visible = False
            MsgBox("An unhandled error has occured during operation in " & strLastProc, MsgBoxStyle.Critical, "Warning")
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Builds the complete page: doctype and head start, a charset meta tag chosen by the first
    ''' checked of UTF8, UTF16BE, UTF16LE and UTFASCII in that order (us-ascii when none is), the
    ''' CSS code from txtCssLocation, the title, person, course and conversion-time meta tags, then
    ''' header, body, footer and closing tags.
    ''' </summary>
    Private Function strInjectNewHeaders(ByVal strOrig As String) As String
        ' The purpose of this function is to strip out OLD headers and add in NEW headers before writing file out.
        Dim strHeader As String
        Dim strResult As String
        If UTF8.Checked = True Then
            strHeader = "<meta http-equiv=""Content-Type"" content=""text/html;charset=utf-8"">" & vbCrLf
        ElseIf UTF16BE.Checked = True Then
            strHeader = "<meta http-equiv=""Content-Type"" content=""text/html;charset=utf-16"">" & vbCrLf
        ElseIf UTF16LE.Checked = True Then
            strHeader = "<meta http-equiv=""Content-Type"" content=""text/html;charset=utf-16le"">" & vbCrLf
        ElseIf UTFASCII.Checked = True Then
            strHeader = "<meta http-equiv=""Content-Type"" content=""text/html;charset=utf-8"">" & vbCrLf
        Else
            strHeader = "<meta http-equiv=""Content-Type"" content=""text/html;charset=us-ascii"">" & vbCrLf
        End If
        strResult = strDocType & strHeaderStartCode & strHeader & vbCrLf & Trim(txtCssLocation.Text) & vbCrLf
        strResult = strResult & "<title>" & txtTitle.Text & "</title>" & vbCrLf

        ' SelectedItem is used rather than the typed text, so a value typed into the box but not
        ' picked from its list gives an empty content attribute.
        strResult = strResult & "<meta name=""person"" content=""" & cmbInstructor.SelectedItem & """ />"
        strResult = strResult & "<meta name=""course"" content=""" & cmbCourse.SelectedItem & """ />"
        ' Now is written in the current culture's default date and time format.
        strResult = strResult & "<meta name=""dateConverted"" content=""" & Now() & """ />"

        ' The three header boxes are joined and then trimmed as one string, so only the outer
        ' spaces go; the footer boxes are handled the same way.
        strResult = strResult & "</head><body>" & vbCrLf & Trim(txtHeaderPre.Text & txtHeaderTitle.Text & txtHeaderPost.Text)
        strResult = strResult & strOrig & Trim(txtFooterPre.Text & txtFooterTitle.Text & txtFooterPost.Text) & vbCrLf
        strResult = strResult & "</body></html>"
        strInjectNewHeaders = strResult
    End Function

    Private Function strConvertToUTF8(ByVal strUnicode As String) As String


        Dim filNtlg As System.IO.FileStream
        Dim filesize As Integer
        Dim iCount As Integer
        Dim bytarUnicode() As Byte
        Dim bytarUTF8() As Byte
        Dim iUnicodeByte, iTestByte, iHexSplitByte As Integer
        Dim strUNicr As System.IO.StreamReader

        strConvertToUTF8 = strUnicode

    End Function
    ''' <summary>
    ''' Cleans the first tag in the string and returns it with the text around it unchanged. Spacing
    ''' is normalised first so that forms such as "class = " match the searches that follow. Then
    ''' the first class, style (when asked) and id attributes are each cut out, and the tag is
    ''' lowercased outside quotes. The tag runs from the first "&lt;" to the first "&gt;", which the
    ''' callers supply as the front of the buffer.
    ''' </summary>
    Private Function strExtractTag(ByVal strOriginal As String, ByVal bRemoveStyle As Boolean) As String
        Dim iStartAt As Integer
        Dim iEndAt As Integer
        Dim strTag As String
        Dim strBefore As String
        Dim strAfter As String

        ' Locate the start of the begin tag
        iStartAt = InStr(strOriginal, "<", CompareMethod.Text)
        If iStartAt > 0 Then
            ' Locate the end of the tag
            iEndAt = InStr(strOriginal, ">", CompareMethod.Text)
            ' Grab the text before the begin tag
            strBefore = Mid(strOriginal, 1, iStartAt - 1)
            ' Grab the beigin tag
            strTag = Mid(strOriginal, iStartAt, iEndAt - iStartAt + 1)
            ' Grab the text after the end tag
            strAfter = Mid(strOriginal, iEndAt + 1)
            ' Cleanup the tag removing extraneous spaces and carriage returns and linefeeds
            strTag = strCleanUpTagSpacing(strTag)
            ' Remove class statements from the tag
            strTag = strRemoveClassTags(strTag)
            ' Remove style if specified
            If bRemoveStyle Then
                strTag = strRemoveStyleTags(strTag)
            End If
            ' Remove id statements from the tag
            strTag = strRemoveIdTags(strTag)
            ' Put it all together with the cleaned up tag ajust with correct case in between
            strExtractTag = strBefore & strFixTagCase(strTag) & strAfter
        Else
            ' No tag found, return original
            strExtractTag = strOriginal
        End If
    End Function


    ''' <summary>
    ''' Line breaks and tabs become spaces before the "=" and "&gt;" rules, so those rules see them.
    ''' Each Replace runs once: &lt;td  class = "x" &gt; becomes &lt;td  class="x" &gt;, then &lt;td
    ''' class="x" &gt;, then &lt;td class="x"&gt;, and a run of four spaces only halves to two.
    ''' </summary>
    Private Function strCleanUpTagSpacing(ByVal strTag As String) As String
        ' Removes extraneous spaces, tabs and returns from the tag
        strTag = strStripOutChars(strTag, vbCrLf, " ")
        strTag = strStripOutChars(strTag, vbLf, " ")
        strTag = strStripOutChars(strTag, vbCr, " ")
        strTag = strStripOutChars(strTag, vbTab, " ")
        strTag = strStripOutChars(strTag, " =", "=")
        strTag = strStripOutChars(strTag, "= ", "=")
        strTag = strStripOutChars(strTag, "  ", " ")
        strTag = strStripOutChars(strTag, " >", ">")
        strTag = strStripOutChars(strTag, "< ", "<")
        strCleanUpTagSpacing = strTag
    End Function

    ''' <summary>
    ''' Replaces every occurrence, using Replace's default case-sensitive comparison.
    ''' </summary>
    Private Function strStripOutChars(ByVal strTag As String, ByVal strRemove As String, ByVal strInject As String) As String
        strStripOutChars = Replace(strTag, strRemove, strInject)
    End Function

    ''' <summary>
    ''' Lowercases the tag one character at a time while outside quotes; either quote character
    ''' flips the state and is itself copied. &lt;TD ALIGN="Left"&gt; becomes &lt;td
    ''' align="Left"&gt;.
    ''' </summary>
    Private Function strFixTagCase(ByVal strTag As String) As String
        ' This changes the case of the tags to lower case

        Dim iStartAt As Integer
        Dim strTemp As String
        Dim bInQuotes As Boolean
        bInQuotes = False
        Dim strTempSet As String
        Dim icount As Integer
        strTempSet = ""
        For icount = 1 To Len(strTag)
            strTemp = Mid(strTag, icount, 1)
            If strTemp = Chr(34) Or strTemp = Chr(39) Then
                'make sure you don't swap the case of those things in quotes
                If bInQuotes Then
                    bInQuotes = False
                Else
                    bInQuotes = True
                End If
            End If
            If bInQuotes = True Then
                strTempSet = strTempSet & strTemp
            Else
                strTempSet = strTempSet & LCase(strTemp)
            End If
        Next
        ' lower case all but those characters in quotes
        strFixTagCase = strTempSet

    End Function

    ''' <summary>
    ''' Removes the attribute that starts at iChop1. Its end is the second double quote after that
    ''' point, else the second single quote, else the first space, else the character before the
    ''' first "&gt;"; everything after that end is kept. For &lt;p class=x&gt; there is no quote or
    ''' space, so the end falls before "&gt;" and &lt;p &gt; results, which the callers' space
    ''' cleanup turns into &lt;p&gt;. When no end is found, the text before the attribute is trimmed
    ''' and closed with "&gt;".
    ''' </summary>
    Private Function strChopString(ByVal strOriginal As String, ByVal iChop1 As Integer) As String


        Dim strTemp As String
        Dim strStart As String

        Dim strResult As String
        Dim strEnd As String
        Dim iChopEnd As Integer

        strStart = Microsoft.VisualBasic.Left(strOriginal, iChop1 - 1)
        strTemp = Mid(strOriginal, iChop1)
        iChopEnd = iFindStrOccurence(strTemp, Chr(34), 2)

        If iChopEnd <= 0 Then
            iChopEnd = iFindStrOccurence(strTemp, Chr(39), 2)
            If iChopEnd <= 0 Then
                iChopEnd = iFindStrOccurence(strTemp, Chr(32), 1)
                If iChopEnd <= 0 Then
                    iChopEnd = iFindStrOccurence(strTemp, ">", 1)
                    iChopEnd = iChopEnd - 1
                End If
            End If
        End If

        If iChopEnd > 0 Then
            strEnd = Mid(strTemp, iChopEnd + 1, Len(strTemp) - iChopEnd)
            strResult = strStart & strEnd
        Else
            strResult = Trim(strStart) & ">"
        End If

        strChopString = strResult
    End Function

    ''' <summary>
    ''' Cuts out the first class attribute, matched without regard to case; any later one stays.
    ''' </summary>
    Private Function strRemoveClassTags(ByVal strOriginal As String) As String
        ' Removes Tags from: class="CourseInfo"
        Dim iFindClass As Integer
        Dim strTemp As String

        iFindClass = InStr(strOriginal, "class=", CompareMethod.Text)
        If iFindClass > 0 Then
            strTemp = strChopString(strOriginal, iFindClass)
        Else
            strTemp = strOriginal
        End If
        strRemoveClassTags = strTemp
    End Function

    ''' <summary>
    ''' Same as strRemoveClassTags, for the first style attribute.
    ''' </summary>
    Private Function strRemoveStyleTags(ByVal strOriginal As String) As String
        ' Removes Tags from: style="...."
        Dim iFindClass As Integer
        Dim strTemp As String

        iFindClass = InStr(strOriginal, "style=", CompareMethod.Text)
        If iFindClass > 0 Then
            strTemp = strChopString(strOriginal, iFindClass)
        Else
            strTemp = strOriginal
        End If
        strRemoveStyleTags = strTemp
    End Function
    ''' <summary>
    ''' Same as strRemoveClassTags, for the first match of "id=" anywhere in the tag.
    ''' </summary>
    Private Function strRemoveIdTags(ByVal strOriginal As String) As String
        ' Removes Tags from: id="...."
        Dim iFindClass As Integer
        Dim strTemp As String

        iFindClass = InStr(strOriginal, "id=", CompareMethod.Text)
        If iFindClass > 0 Then
            strTemp = strChopString(strOriginal, iFindClass)
        Else
            strTemp = strOriginal
        End If
        strRemoveIdTags = strTemp
    End Function

    Private Function strFindDelimiter(ByVal strOriginal As String, ByVal strDel As String) As String
        strFindDelimiter = ""
    End Function

    ''' <summary>
    ''' Returns the position of the iCount-th match, compared without regard to case. For x="y",
    ''' searching for a double quote with count 2 gives 5. With the counts of 1 and 2 used here,
    ''' fewer matches give 0.
    ''' </summary>
    Private Function iFindStrOccurence(ByVal strOriginal As String, ByVal strFind As String, ByVal iCount As Integer) As Integer
        Dim iFind As Integer
        Dim iPtr As Integer
        iFind = 0
        For iPtr = 1 To iCount
            iFind = InStr(iFind + 1, strOriginal, strFind, CompareMethod.Text)
        Next
        iFindStrOccurence = iFind

    End Function
    Private Function strRemoveSpacesInTags(ByVal strOriginal As String) As String
        Dim strSystemResult As String
        strSystemResult = strOriginal
        ' These replacements apply to the whole string, text included. LF is handled before CR, so
        ' "a" & vbCrLf & ">" becomes "a" & vbCr & ">" and then "a>".
        strSystemResult = Replace(strSystemResult, Chr(10) & ">", ">")
        strSystemResult = Replace(strSystemResult, Chr(13) & ">", ">")
        ' Each Replace makes a single pass, so a run of three or four spaces becomes two.
        strSystemResult = Replace(strSystemResult, "  ", " ")
        strSystemResult = Replace(strSystemResult, "< ", "<")
        strSystemResult = Replace(strSystemResult, " >", ">")

        strRemoveSpacesInTags = strSystemResult

    End Function

    ''' <summary>
    ''' Cuts from strStartAt up to and including the first strEndAfter after it, then rejoins the
    ''' two sides, with a space between unless what follows starts with "&gt;". A " " end marker
    ''' means the nearest space, line feed, tab or the point before "&gt;". If the start marker is
    ''' absent the string is unchanged.
    ''' </summary>
    Private Sub StripOutChars(ByRef strOriginal As String, ByVal strStartAt As String, ByVal strEndAfter As String)
        strLastProc = "StripOutChars"
        Dim iStartAtChar As Integer
        Dim iEndAfterChar As Integer
        Dim strStart As String
        Dim strEnd As String
        Dim strResult As String
        ' Locate the start of the characters to strip out
        If strStartAt = " " Then
            strFindWhiteSpace(strOriginal, iStartAtChar)
        Else
            iStartAtChar = InStr(strOriginal, strStartAt, CompareMethod.Text)
        End If
        If iStartAtChar > 0 Then
            ' Locate the end of the charcters to strip out
            strStart = Microsoft.VisualBasic.Left(strOriginal, iStartAtChar - 1)
            ' strEnd is the part after the start marker. With " width=" in <img src="a.gif"
            ' width=80>, strEnd is "80>"; no space follows, so the end falls just before ">",
            ' strEnd becomes ">" and the join without a space gives <img src="a.gif">.
            strEnd = Microsoft.VisualBasic.Right(strOriginal, Len(strOriginal) - (iStartAtChar + Len(strStartAt) - 1))
            If strEndAfter = " " Then
                Call strFindWhiteSpace(strEnd, iEndAfterChar)
            Else
                iEndAfterChar = InStr(strEnd, strEndAfter, CompareMethod.Text)
            End If
            If iEndAfterChar > 0 Then
                strEnd = Microsoft.VisualBasic.Right(strEnd, Len(strEnd) - (iEndAfterChar + Len(strEndAfter) - 1))
                If Microsoft.VisualBasic.Left(Trim(strEnd), 1) = ">" Then ' Correction for last space before tag closes.
                    strResult = Trim(strStart) & Trim(strEnd)
                Else
                    strResult = strStart & " " & strEnd
                End If

                ' Put it all together with the cleaned up tag ajust with correct case in between
                strOriginal = strResult
            End If

        End If

    End Sub


    ''' <summary>
    ''' Sets iPtrStart to the smallest positive position among the first space, line feed and tab,
    ''' and one before the first "&gt;", or to the string's length when none is smaller. For "120
    ''' width=80&gt;" the space at 4 wins over 12; a "&gt;" at position 1 gives 0 and is ignored.
    ''' </summary>
    Private Sub strFindWhiteSpace(ByRef strOriginal As String, ByRef iPtrStart As Integer)
        ' finds the next space, \n or <tag> remainder of line after >, whatever comes first
        ' This will find the next white space area whether it is a " ", linefeed (\n) or end of tag (>).
        strLastProc = "strFindWhiteSpace"

        Dim iFindWhsp As Integer
        Dim iFindLinefd As Integer
        Dim iFindTab As Integer
        Dim iFindTagEnd As Integer
        Dim iStrLen As Integer
        iFindWhsp = InStr(strOriginal, " ", CompareMethod.Text)
        iFindLinefd = InStr(strOriginal, vbLf, CompareMethod.Text)
        iFindTab = InStr(strOriginal, vbTab, CompareMethod.Text)
        iFindTagEnd = InStr(strOriginal, ">", CompareMethod.Text) - 1
        iPtrStart = Len(strOriginal)

        If iFindWhsp > 0 And iFindWhsp < iPtrStart Then
            iPtrStart = iFindWhsp
        End If
        If iFindLinefd > 0 And iFindLinefd < iPtrStart Then
            iPtrStart = iFindLinefd
        End If
        If iFindTab > 0 And iFindTab < iPtrStart Then
            iPtrStart = iFindTab
        End If
        If iFindTagEnd > 0 And iFindTagEnd < iPtrStart Then
            iPtrStart = iFindTagEnd
        End If

    End Sub

    ''' <summary>
    ''' Reads the src and alt values from the leading image tag, then shows frmUpdateImage modally
    ''' to get the new file name, folder, alt text, description and thumbnail. It copies the image,
    ''' and any thumbnail, into the new folder and appends a rebuilt tag to the converted buffer.
    ''' Both buffers change through ByRef. The class fields for the description and new paths are
    ''' cleared at the end, so nothing carries over to the next image.
    ''' </summary>
    Private Sub UpdateImageFileName(ByRef strUnconvertedBuffer As String, ByRef strConvertedBuffer As String, ByRef strImageFileName As String)
        ' Purpose of this routine is to convert an image path and filename to reflect a local filepath and filename that reflect the conversion
        ' This subroutine makes two major calls - extract image path and filename (RelativePath) and then call CopyImageFile to do the tough work.
        strLastProc = "UpdateImageFileName"

        Dim objFrmUpdateImage As New frmUpdateImage()

        Dim strBeginTag As String
        Dim strNewBeginTag As String
        Dim strEndTag As String
        Dim strResult As String
        Dim strCleanedTag As String
        Dim strCleanedImgName As String
        Dim strBuffer2 As String
        Dim strTagContents As String
        Dim strEndOfTag As String
        Dim strAltTagText As String
        Dim strTagRemaining As String
        Dim iFindBreak As Integer
        Dim iStartAt As Integer
        Dim iFindFirstQuoteAt As Integer
        Dim iFindLastQuoteAt As Integer
        Dim strImgPath As String
        Dim strFilename As String
        Dim strExtZero As String
        Dim strExtOne As String
        Dim iExtPtr As Integer
        Dim bEndOfLoop As Boolean
        Dim bInQuotes As Boolean
        Dim bFoundNewImg As Boolean
        Dim bResizeImagePic As Boolean
        Dim iOldSrcModFile As Integer
        Dim strNewSrc As String
        Dim strTemp2sSet As String
        Dim strNewImgFrt As String
        Dim strNewImgBck As String
        Dim strImgSrc As String
        Dim strSrcFolder As String
        strNewImgFrt = ""
        strNewImgBck = ""
        strTemp2sSet = ""
        strTagContents = ""
        bEndOfLoop = False
        bInQuotes = False
        bFoundNewImg = False
        iOldSrcModFile = 3 '1 = src, 2 = alt, 3 = look for next
        Dim iCriteriaImgXYPixels As Integer
        Dim iFindTagEndAt As Integer
        Dim strSimpleTag As String
        Dim i As Integer
        strImgSrc = ""
        strAltTagText = ""
        strEndOfTag = ""
        iFindBreak = InStr(strUnconvertedBuffer, ">", CompareMethod.Text)
        strSimpleTag = Microsoft.VisualBasic.Left(strUnconvertedBuffer, iFindBreak)
        iFindTagEndAt = Len(strSimpleTag)
        strTagRemaining = Mid(strUnconvertedBuffer, iFindTagEndAt + 1)
        i = 1
        ' Walks the tag in three modes: after "src=" characters go to the source, after "alt=" to
        ' the alt text, otherwise to a discard string. Double quotes are not collected, and a
        ' closing one returns to the discard mode, so src="pics/a.gif" yields pics/a.gif.
        While bEndOfLoop = False And i <= iFindTagEndAt
            If Mid(strSimpleTag, i, 1) = Chr(34) Then
                If bInQuotes = True Then
                    bInQuotes = False
                    i = i + 1
                    iOldSrcModFile = 3
                Else
                    bInQuotes = True
                    i = i + 1
                End If
            ElseIf LCase(Mid(strSimpleTag, i, 4)) = "alt=" Then
                iOldSrcModFile = 2
                i = i + 4
            ElseIf LCase(Mid(strSimpleTag, i, 4)) = "src=" Then
                iOldSrcModFile = 1
                i = i + 4
            Else
                Select Case iOldSrcModFile
                    Case 1
                        strImgSrc = strImgSrc + Mid(strSimpleTag, i, 1)

                    Case 2
                        strAltTagText = strAltTagText + Mid(strSimpleTag, i, 1)
                    Case 3
                        strTemp2sSet = strTemp2sSet + Mid(strSimpleTag, i, 1)
                End Select
                i = i + 1
            End If
        End While
        If Len(strImgSrc) > 0 Then
            'first set of strImgSrc needs to manipulated to show only pathname
            iFindBreak = InStrRev(strImgSrc, "\")
            If iFindBreak > 0 Then
                strImgPath = Microsoft.VisualBasic.Left(strImgSrc, iFindBreak)
                strFilename = Microsoft.VisualBasic.Right(strImgSrc, Len(strImgSrc) - iFindBreak)
            Else
                iFindBreak = InStrRev(strImgSrc, "/")
                If iFindBreak > 0 Then
                    strImgPath = Microsoft.VisualBasic.Left(strImgSrc, iFindBreak)
                    strFilename = Microsoft.VisualBasic.Right(strImgSrc, Len(strImgSrc) - iFindBreak)
                Else
                    strImgPath = ""
                    strFilename = strImgSrc
                End If
            End If

            ' "pics/" becomes "pics\".
            strNewSrc = Trim(Replace(strImgPath, "/", "\"))
            ' The folder and the file name are percent-decoded, so "my%20pics/" becomes
            ' "my pics\".
            strSrcFolder = RemoveHexFromString(strNewSrc)
            strFilename = RemoveHexFromString(strFilename)
            ' The dialog gets the decoded source folder and name, the current alt text, the size
            ' limit and the page's path; the image fields and new path are cleared so nothing from
            ' an earlier image shows.
            objFrmUpdateImage.strPathOrig = strSrcFolder
            objFrmUpdateImage.strLocalFilenameOrig = strFilename
            objFrmUpdateImage.imgFile = Nothing
            objFrmUpdateImage.imgThumb = Nothing
            objFrmUpdateImage.imgThumbResized = Nothing
            objFrmUpdateImage.txtAltTag.Text = strAltTagText
            objFrmUpdateImage.txtImgDescription.Text = ""
            objFrmUpdateImage.txtImgFilename.Text = ""
            objFrmUpdateImage.strPathNew = ""
            objFrmUpdateImage.iGenerateThumbsize = iMaxImageSize
            objFrmUpdateImage.lblHtmlFilename.Text = strOrigFilename

            objFrmUpdateImage.ShowDialog()


            ' The size picked in the dialog becomes the limit offered for later images.
            iMaxImageSize = objFrmUpdateImage.iGenerateThumbsize
            Dim strAlt As String
            Dim strExtImg As String
            strAlt = ""
            strExtImg = ""

            ' The alt attribute is written only when the box is not empty; its trailing space
            ' before ">" is removed later by strRemoveSpacesInTags.
            If objFrmUpdateImage.txtAltTag.Text <> "" Then
                strAlt = " alt=""" & objFrmUpdateImage.txtAltTag.Text & """ "
            End If
            ' The description is held in a class field and cleared once the tag is built, so it
            ' follows only this image.
            If objFrmUpdateImage.txtImgDescription.Text <> "" Then
                strImgDescription = "<br />" & objFrmUpdateImage.txtImgDescription.Text & "<br />"
            End If

            ' Set Path and Filename for new processing
            strNewImgFilename = Trim(objFrmUpdateImage.strLocalFilenameNew)
            strImagePathNew = objFrmUpdateImage.strPathNew
            ' strNewImgFilename and strImagePathNew go by reference, so a new name typed when the
            ' target already exists is the one used in the tag below. The source is
            ' strUserFilePath plus the decoded folder and name.
            Call CopyImageFiles(strUserFilePath, strSrcFolder, strFilename, strImagePathNew, strNewImgFilename)

            ' Print out Full size data and create Thumbnail items
            If objFrmUpdateImage.bGeneratedThumb Then
                strExtImg = FindFileExtension(strNewImgFilename)
                ' Write out thumbnail and original Files
                Dim strInputExt As String
                strInputExt = LCase(strExtImg)
                Select Case strInputExt
                    Case ".jpg", ".jpeg"
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case ".gif"
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Gif)
                    Case ".tif", ".tiff"
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Tiff)
                    Case ".png"
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Png)
                    Case ".bmp"
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Bmp)
                    Case ".emf"
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Emf)
                    Case ".wmf"
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Wmf)
                    Case ".ico", ".icon", ".icn"
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Icon)
                    Case Else
                        objFrmUpdateImage.imgThumbResized.Save("tmztm000.tmp", System.Drawing.Imaging.ImageFormat.Bmp)
                End Select
                Me.CopyImageFiles("", "", "tmztm000.tmp", strImagePathNew, "thumb" & strNewImgFilename)
                System.IO.File.Delete("tmztm000.tmp")
                'thumbnails
                strNewSrc = Trim(Replace(strImagePathNew & strNewImgFilename, "\", "/"))
                strNewImgFrt = "<a href=""" & strNewSrc & """>" ' vbCrLf should not be used
                strNewSrc = Trim(Replace(strImagePathNew & "thumb" & strNewImgFilename, "\", "/"))
                strNewImgBck = "</a>"
            Else
                strNewImgFrt = ""
                strNewImgBck = ""
                ' Without a thumbnail the source is the folder and name as returned, with no slash
                ' conversion.
                strNewSrc = strImagePathNew & strNewImgFilename
            End If

            ' Set new Image pathname 
            If objFrmUpdateImage.bGeneratedThumb Then
                strNewBeginTag = strNewImgFrt & "<img src=""" ' vbCrLf here would generate too much white space.
                strCleanedTag = strNewSrc & """" & strAlt & ">" & strNewImgBck & strImgDescription
            Else
                strNewBeginTag = "<img src="""
                strCleanedTag = strNewSrc & """" & strAlt & ">" & strImgDescription
            End If

            strConvertedBuffer = strConvertedBuffer & strRemoveSpacesInTags(strNewBeginTag & strCleanedTag)
            ' save the unconverted buffer and clear unneeded fields
            strUnconvertedBuffer = strTagRemaining
            strImgPath = ""
            strAltTag = ""
            strImgDescription = ""
            strImagePathOrig = ""
            strImagePathNew = ""
            objFrmUpdateImage.Dispose()
        Else
            MsgBox("There appears to be an error in:" & strTagRemaining)
            ' A tag with no source is kept as it is, and the loop goes on after it.
            strConvertedBuffer = strConvertedBuffer & strSimpleTag
            strUnconvertedBuffer = strTagRemaining
        End If
    End Sub

    ''' <summary>
    ''' Returns the text from the last dot onwards, case kept: "a.b.JPG" gives ".JPG", and a name
    ''' without a dot gives "".
    ''' </summary>
    Private Function FindFileExtension(ByRef strFilename As String) As String
        Dim i As Integer
        Dim strReturn As String
        strReturn = ""

        i = InStrRev(strFilename, ".", , CompareMethod.Binary)
        If i > 0 Then

            strReturn = Microsoft.VisualBasic.Right(strFilename, Len(strFilename) - i + 1)
        End If

        Return (strReturn)
    End Function

    ''' <summary>
    ''' GetAttr raises an error for a path that does not exist, which skips the assignment so the
    ''' result stays False; an existing file also gives False, since its directory flag is clear.
    ''' </summary>
    Public Function FolderExists(ByVal Path As String) As Boolean
        ' Folder Exists purpose is to check if the folder is available, with no penalty
        ' in terms of determining the previous directory status. 
        strLastProc = "FolderExists"
        On Error GoTo ErrorHandler

        ' If an error occured, the directory doesn't exist.
        If (GetAttr(Path) And FileAttribute.Directory) = FileAttribute.Directory Then
            FolderExists = True
        End If
ErrorHandler:
        On Error GoTo 0 ' Resume normal error handling on error.
    End Function

    Private Sub MenuFileOpen_Sub(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileOpen.Click
        Me.strLastProc = "MenuFileOpen_Sub"
        Open()
    End Sub

    ''' <summary>
    ''' Shows an open dialog, reads the chosen file and normalises its characters into the code
    ''' window. It records the page's folder in strUserFilePath and makes that folder the current
    ''' directory. The caption shows the file name between asterisks, and any exception while
    ''' reading shows one fixed message.
    ''' </summary>
    Private Sub Open()
        strLastProc = "Open"
        ' Open Dialog Box and determine file to be procssed.
        Dim OpenFileDialog As New Windows.Forms.OpenFileDialog

        OpenFileDialog.Filter = "HTML Files (*.htm*)|*.htm*|All Files (*.*)|*.*"
        OpenFileDialog.FileName = ""
        OpenFileDialog.DefaultExt = ".htm"
        OpenFileDialog.CheckFileExists = True
        OpenFileDialog.CheckPathExists = True

        Dim DialogResult As DialogResult = OpenFileDialog.ShowDialog()
        If DialogResult = Windows.Forms.DialogResult.OK Then
            Dim strOpenFilenamePath As String
            Dim strOpenFilename As String
            Dim iPosBr As Integer
            strOpenFilenamePath = OpenFileDialog.FileName()
            strOrigFilename = strOpenFilenamePath
            'logic here to open file
            Try
                Dim fstream As New System.IO.FileStream(strOpenFilenamePath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                ' The True argument lets a byte-order mark at the start of the file override the
                ' system default encoding.
                Dim sreader As New System.IO.StreamReader(fstream, System.Text.Encoding.Default, True)
                iPosBr = InStrRev(strOpenFilenamePath, "\")
                If iPosBr > 0 Then
                    strOpenFilename = Mid(strOpenFilenamePath, iPosBr + 1)
                Else
                    strOpenFilename = strOpenFilenamePath
                End If
                strOpenFilename = "* " & strOpenFilename & " *"
                Me.Text = "html_Cleaner    ..." & strOpenFilename
                Dim strChecker As String
                Dim sFileText As String

                ' The two ChrW characters become straight double quotes, and the typographic
                ' apostrophes, ellipsis and dash become plain forms. Tabs become spaces, form
                ' feeds become line breaks, and each run of three &nbsp; becomes one in a single
                ' pass. strChecker keeps the text as read, so any change can be flagged in yellow.
                sFileText = sreader.ReadToEnd
                strChecker = sFileText
                sFileText = Replace(sFileText, ChrW(&H201C), """")
                sFileText = Replace(sFileText, ChrW(&H201D), """")
                sFileText = Replace(sFileText, "`", "'")
                sFileText = Replace(sFileText, "‘", "'")
                sFileText = Replace(sFileText, "’", "'")
                sFileText = Replace(sFileText, "…", "...")
                sFileText = Replace(sFileText, "—", "--")
                sFileText = Replace(sFileText, Chr(9), " ") ' strips out embedded tab element.
                sFileText = Replace(sFileText, "&nbsp;&nbsp;&nbsp;", "&nbsp;") ' strips out beginning of line spacing in excess of 1 space.
                sFileText = Replace(sFileText, Chr(9), " ") ' strips out beginning of line tab element.
                sFileText = Replace(sFileText, Chr(12), vbCrLf) ' replaces form feed characters with line breaks.
                If strChecker <> sFileText Then
                    lblFeedback.BackColor = System.Drawing.Color.Yellow
                    lblFeedback.Text = "Noncompliant punctuation characters have been converted."
                End If
                Clipboard.SetDataObject("")
                txtCodeWindow.Text = sFileText
                Dim strTempOpenFile As String
                Dim iSeek As Integer
                Dim iOf As Integer

                Dim iPtrBg As Integer
                iSeek = 1
                iOf = 0
                iPtrBg = 1
                strTempOpenFile = strOpenFilenamePath
                ' Each pass adds the position of the next separator and cuts up to it, so iOf ends
                ' at the last separator: "C:\web\page.htm" gives 3, then 3 + 4 = 7, and Left keeps
                ' "C:\web\". Forward slashes are consumed before backslashes.
                Do While iSeek > 0
                    iSeek = InStr(strTempOpenFile, "/", CompareMethod.Text)
                    If iSeek > 0 Then
                        iOf = iOf + iSeek
                        strTempOpenFile = Microsoft.VisualBasic.Right(strTempOpenFile, Len(strTempOpenFile) - iSeek)
                    Else
                        Do While iPtrBg > 0
                            iPtrBg = InStr(strTempOpenFile, "\", CompareMethod.Text)
                            If iPtrBg > 0 Then
                                iOf = iOf + iPtrBg
                                strTempOpenFile = Microsoft.VisualBasic.Right(strTempOpenFile, Len(strTempOpenFile) - iPtrBg)
                            End If
                        Loop
                    End If
                Loop
                ' The folder keeps its trailing separator, so CopyImageFiles and Save can append
                ' names to it directly.
                strUserFilePath = Trim(Microsoft.VisualBasic.Left(strOpenFilenamePath, iOf))
                ' The thumbnail's temporary file and its copy are addressed relative to the current
                ' directory. The Windows dialog leaves it at the page's folder, Mono's does not.
                ChDir(strUserFilePath)
                sreader.Close()
                fstream.Close()
                lblFeedback.Text = lblFeedback.Text & vbCrLf & "File " & strOpenFilenamePath & " opened for processing"
            Catch ex As Exception
                MsgBox("There was an error opening the file, most likely caused because the file is already opened by another program.", MsgBoxStyle.Critical, "Error opening File")
            End Try

        Else
            ' User cancelled file open dialog
        End If

    End Sub

    Private Sub MenuFileSaveAs_Sub(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileSaveAs.Click
        strLastProc = "MenuFileSaveAs_Click"
        Save()
    End Sub

    ''' <summary>
    ''' Shows a save dialog until the user cancels or a file is written. When the chosen folder
    ''' differs from the opened page's folder, under which the images were copied, the user must
    ''' type YES; any other answer shows the dialog again. The text is written in the encoding of
    ''' the first checked of UTF8, UTF16LE, UTF16BE and UTFASCII, or UTF-8 when none is.
    ''' </summary>
    Private Sub Save()
        Dim strStartSaveFilename As String = ""
        strLastProc = "Save"
        Dim iChk As Integer
        Dim iPtrBg As Integer
        Dim SaveFileDialog1 As New Windows.Forms.SaveFileDialog
        Dim strMsg As String
        Dim strPathCheck As String
        Dim strOrigPath As String = strUserFilePath
        SaveFileDialog1.Filter = "HTML Files (*.htm)|*.htm*|All Files (*.*)|*.*"
        SaveFileDialog1.DefaultExt = ".htm"
        SaveFileDialog1.FileName = strOrigFilename
        iChk = 0
        Do
            Dim DialogResult As DialogResult = SaveFileDialog1.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.Cancel Then
                iChk = 1
                MsgBox("File Save Operation was Cancelled by User - the updated HTML was not saved", MsgBoxStyle.Information, "File Not Saved")
                Exit Sub
            ElseIf DialogResult = Windows.Forms.DialogResult.OK Then
                strStartSaveFilename = SaveFileDialog1.FileName()
                ' Takes the later of the last backslash and the last slash: "D:\site\p.htm" gives
                ' "D:\site\", which is compared as text with strUserFilePath.
                iPtrBg = Math.Max(InStrRev(strStartSaveFilename, "\"), InStrRev(strStartSaveFilename, "/"))
                strPathCheck = Microsoft.VisualBasic.Left(strStartSaveFilename, iPtrBg)
                If strOrigPath <> strPathCheck Then
                    ' Cancelling the input box returns an empty string, which counts as No.
                    strMsg = InputBox("The path that the images were saved to (" & strOrigPath & ") is not the same as the new filename path (" & strPathCheck & ").  Type YES to confirm choice", "Warning - Paths are Different", "NO")
                    If Trim(strMsg) = "YES" Then
                        iChk = 1
                    Else
                        iChk = 0
                    End If
                Else
                    iChk = 1
                End If

                If iChk = 1 Then
                    Dim filemode As System.IO.FileMode
                    ' Truncate empties an existing file, so no old bytes remain past the new end.
                    If System.IO.File.Exists(strStartSaveFilename) = True Then
                        filemode = System.IO.FileMode.Truncate
                    Else
                        filemode = System.IO.FileMode.Create
                    End If
                    Dim fstream As New System.IO.FileStream(strStartSaveFilename, filemode, System.IO.FileAccess.Write, System.IO.FileShare.None)

                    Dim eEncode As System.Text.Encoding
                    ' Encoding.UTF8 and both UTF-16 encodings make the writer put a byte-order
                    ' mark at the start of the file.
                    eEncode = System.Text.Encoding.UTF8

                    If UTF8.Checked = True Then
                        eEncode = System.Text.Encoding.UTF8
                    ElseIf UTF16LE.Checked = True Then
                        eEncode = System.Text.Encoding.Unicode
                    ElseIf UTF16BE.Checked = True Then
                        eEncode = System.Text.Encoding.BigEndianUnicode
                    ElseIf UTFASCII.Checked = True Then
                        eEncode = System.Text.Encoding.ASCII
                    End If


                    Dim sWriter As New System.IO.StreamWriter(fstream, eEncode)

                    ' Writes the code window as it stands, so any hand edits made after processing
                    ' are saved too.
                    sWriter.Write(txtCodeWindow.Text)

                    sWriter.Close()
                    fstream.Close()
                    lblFeedback.Text = "File Saved as " & strStartSaveFilename
                End If

            End If
        Loop While iChk = 0


        ' Reached only after a file was written, since the loop exits only when iChk is 1 and a
        ' cancel leaves the routine.
        MsgBox("File Save has been completed for " & strStartSaveFilename, MsgBoxStyle.Information, "File Saved")

    End Sub
    ''' <summary>
    ''' Offers to save the settings, then ends the program.
    ''' </summary>
    Private Sub MenuFileExit_Sub(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileExit.Click
        strLastProc = "MenuFileExit_Sub"
        saveSettingsToIni()
        End
    End Sub

    Private Sub btnUpdateImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strLastProc = "btnUpdateImg_Click"
        iPressedUpdate = 1
    End Sub


    ''' <summary>
    ''' Decodes each "%" and the two characters after it into the character with that hex code;
    ''' other text is kept as it is, and scanning resumes three characters after the "%". Val reads
    ''' a pair only up to its first non-hex character. Fewer than two characters after a "%" make
    ''' GetChar raise an error.
    ''' </summary>
    Private Function RemoveHexFromString(ByVal strInput As String) As String
        ' Return same string with %xx replaced with Chr(xx)
        strLastProc = "RemoveHexFromString"
        Dim lngHexValue As Integer
        Dim iFindElement As Integer
        Dim strTemp2 As String
        Dim strTemp As String
        Dim schHexHolder As String
        strTemp = ""
        strTemp2 = strInput
        schHexHolder = strTemp2
        iFindElement = 1

        Do While iFindElement > 0
            iFindElement = InStr(schHexHolder, "%", CompareMethod.Text)
            If iFindElement > 0 Then
                strTemp = strTemp & Microsoft.VisualBasic.Left(schHexHolder, iFindElement - 1)
                strTemp2 = Microsoft.VisualBasic.Right(schHexHolder, Len(schHexHolder) - (iFindElement + 2))
                schHexHolder = Microsoft.VisualBasic.Right(schHexHolder, Len(schHexHolder) - iFindElement)
                Dim strHexCode As String
                strHexCode = GetChar(schHexHolder, 1)
                strHexCode = strHexCode & GetChar(schHexHolder, 2)

                lngHexValue = CInt(Val("&h" & strHexCode))

                strTemp = strTemp & Chr(lngHexValue)
                schHexHolder = strTemp2
            End If    ' find element grows. counts from start
        Loop

        RemoveHexFromString = strTemp & strTemp2

    End Function


    ''' <summary>
    ''' Val reads the leading number, so "250px" gives 250 and "abc" gives 0. A value outside 30 to
    ''' 800 is refused and the box is reset to the size in force.
    ''' </summary>
    Private Sub txtMaxImageSize_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxImageSize.Leave
        Dim intMaxImageSize As Integer
        intMaxImageSize = CInt(Val(txtMaxImageSize.Text))
        If intMaxImageSize >= constMinImageSize And intMaxImageSize <= constMaxImageSize Then
            iMaxImageSize = intMaxImageSize
        Else
            MsgBox("The MaxImageSize parameter needs to be between " & constMinImageSize & " and " & constMaxImageSize, MsgBoxStyle.Exclamation, "Image Size out of range")
            txtMaxImageSize.Text = Convert.ToString(iMaxImageSize)
        End If
    End Sub

    Private Sub txtCssLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Adds the trimmed name, duplicates included, shows it, and writes the settings file at once.
    ''' Cancelling the input box gives an empty string and the message.
    ''' </summary>
    Private Sub btnAddInstructor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddInstructor.Click
        Dim strTag As String
        Dim strDefStringInstructor As String
        strDefStringInstructor = cmbInstructor.Text
        strTag = Trim(InputBox("Enter name of new instructor", "Add Instructor", strDefStringInstructor))
        If strTag <> "" Then
            cmbInstructor.Items.Add(strTag)
            cmbInstructor.Text = strTag
            CreateIniFile(strPathToApplication & "\" & constFilenameHtmlSettings)
        Else
            MsgBox("Null entered as new value - no updated made", MsgBoxStyle.Information, "No value added.")
        End If

    End Sub

    ''' <summary>
    ''' Same flow as for instructors, for courses.
    ''' </summary>
    Private Sub btnAddCourse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCourse.Click
        Dim strTag As String
        Dim strDefStringCourse As String
        strDefStringCourse = cmbCourse.Text
        strTag = Trim(InputBox("Enter abbreviation for name of new course", "Add New Course", strDefStringCourse))
        If strTag <> "" Then
            cmbCourse.Items.Add(strTag)
            cmbCourse.Text = strTag
            CreateIniFile(strPathToApplication & "\" & constFilenameHtmlSettings)
        Else
            MsgBox("Null entered as new value - no updated made", MsgBoxStyle.Information, "No value added.")
        End If

    End Sub


    ''' <summary>
    ''' Copies one image from strLocalPath plus the source folder and name to strLocalPath plus the
    ''' new folder and name, turning slashes into backslashes in the ByRef arguments. A missing
    ''' folder is made by moving into strLocalPath and back. If the target exists, Yes asks for
    ''' another name and tries again; No keeps the existing file and copies nothing.
    ''' </summary>
    Private Sub CopyImageFiles(ByRef strLocalPath As String, ByRef strOrigImgFilePath As String, ByRef strOrigImgFileName As String, ByRef strImagePathNew As String, ByRef strNewImgFilename As String)
        ' Copy the image files so that we have both a thumb and a normal version and then switch to a reference
        ' program point with strNewImgFilename holding the value for the new filename portion of the repaired bath&filename
        ' Also need to make sure that the directory to drop the thumbnail and full size image in is actually created ahead of time.
        strLastProc = "CopyImageFiles"

        Dim strCurDir As String
        Dim strOutput As String
        strOutput = ""
        Dim strInputFilenamePath As String
        Dim strOutputFilenamePath As String
        strInputFilenamePath = Replace(strLocalPath & strOrigImgFilePath, "/", "\")
        strOutputFilenamePath = Replace(strLocalPath & strImagePathNew, "/", "\")
        strOrigImgFileName = Replace(strOrigImgFileName, "/", "\")
        strNewImgFilename = Replace(strNewImgFilename, "/", "\")
        strInputFilenamePath = strInputFilenamePath & strOrigImgFileName
        ' For the thumbnail call strLocalPath is empty, so the folder is looked up from the
        ' current directory, where the full-size copy has already made sure it exists.
        If FolderExists(strLocalPath & strImagePathNew) = False Then
            strCurDir = CurDir()

            ChDir(strLocalPath)
            MkDir(strImagePathNew)
            ChDir(strCurDir)
        End If
WriteFile:
        Do While True
            strOutput = strOutputFilenamePath & strNewImgFilename
            If System.IO.File.Exists(strOutput) Then
                If MsgBox("Filename: " & strOutput & " -- already exists.  Change filename?", MsgBoxStyle.YesNo, "File Already Exists") = MsgBoxResult.Yes Then
                    ' The new name goes back to the caller through the ByRef argument.
                    strNewImgFilename = Trim(InputBox("Filename " & strNewImgFilename & " already exists; enter a different filename", "File Permission Warning", strNewImgFilename))
                    GoTo WriteFile
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop
        If System.IO.File.Exists(strOutput) = True Then
        Else
            ' File.Copy here does not overwrite; it runs only when the target is absent.
            System.IO.File.Copy(strInputFilenamePath, strOutput)
        End If


    End Sub

    Private Sub MenuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpAbout2.Click
        strLastProc = "MenuHelpAbout_Proc"

        MsgBox(constAboutString01 & "Version Number: " & constVersionNumber & " expires: " & constExpirationDate, MsgBoxStyle.Information, "About HTML Cleaner")
    End Sub

    ''' <summary>
    ''' Both input boxes start from the current values. Cancelling one gives an empty string, which
    ''' is applied too if the confirmation is answered Yes. The new values last until changed and
    ''' are written to the settings file by the next CreateIniFile.
    ''' </summary>
    Private Sub MenuEditConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEditConfig.Click
        ' Opens a window that allows the user to change the HTML code before and after the header.
        Dim strNewDocType As String
        Dim strNewHeaderCode As String
        Dim strConfirmResult As String
        Dim strConfirm As MsgBoxResult
        strNewDocType = InputBox("Enter the new DOCTYPE configuration for this run of the HTML Cleaner", "Modify Configuration", strDocType)
        strNewHeaderCode = InputBox("Enter the new <HEAD> configuration for this run of the HTML Cleaner", "Modify Header Configuration", strHeaderStartCode)
        strConfirmResult = "Confirm:" & vbCrLf & strNewDocType & strNewHeaderCode & vbCrLf

        strConfirm = MsgBox(strConfirmResult, MsgBoxStyle.YesNo, "Confirm Session Configuration")
        If strConfirm = MsgBoxResult.Yes Then
            strDocType = strNewDocType
            strHeaderStartCode = strNewHeaderCode
        Else
            MsgBox("Changes to configurations aborted.", MsgBoxStyle.Information, "No Configuration Change")
        End If
    End Sub

    ''' <summary>
    ''' Replaces the code window's contents, including any loaded page, with a short note, then
    ''' opens the instructions file from the program folder with its associated program.
    ''' </summary>
    Private Sub MenuHelpInstructions_Sub(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpInstruction.Click
        strLastProc = "menuHelpInstructions"
        Dim iRunProgram As Integer
        Dim strHelpMsgOutput As String
        strHelpMsgOutput = "Instructions:" & vbCrLf & vbCrLf & "Instructions are found in the file HtmlCleaner_Instructions.htm."
        txtCodeWindow.Text = strHelpMsgOutput

        Process.Start(strPathToApplication & "\" & strHelpfileName)

    End Sub

    ''' <summary>
    ''' Resets the header, footer, size and CSS boxes and the doctype and head start; nothing
    ''' reaches the settings file until a save.
    ''' </summary>
    Private Sub MenuDefaultValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDefaultValues.Click
        ' Sets original defaults for all header & footer info
        txtHeaderPre.Text = "<div id=""introitus"">"
        txtHeaderTitle.Text = "Module 1"
        txtHeaderPost.Text = "</div><hr /><a name=""top""></a>"
        txtFooterPre.Text = "<a href=""#top""> <img src=""images/top2.gif"" alt=""return to top""  border=""0""> </a><div id=""conclusio"">"
        txtFooterTitle.Text = "&nbsp;"
        txtFooterPost.Text = "</div>"
        txtMaxImageSize.Text = "300"
        strDocType = strDocType_Orig
        strHeaderStartCode = strHeaderStartCode_Orig
        txtCssLocation.Text = "<link href=""d2l07.css"" type=""text/css"" rel=""stylesheet"">"
    End Sub

    ''' <summary>
    ''' Shows the stored CSS code for the selected item, which relies on strCssFiles sharing indices
    ''' with the list.
    ''' </summary>
    Private Sub cmbCssFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCssFile.SelectedIndexChanged
        Dim intEntrySelect As Integer = 0
        intEntrySelect = cmbCssFile.SelectedIndex
        txtCssLocation.Text = strCssFiles(intEntrySelect)

    End Sub

    ''' <summary>
    ''' Adds the typed name with the code from txtCssLocation at the next free index, refusing once
    ''' 30 items exist or when either part is empty. Line breaks in the code become spaces so the
    ''' entry fits on one settings line, and the settings file is written at once.
    ''' </summary>
    Private Sub btnAddCss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCss.Click
        Dim intEntrySelect As Integer
        Dim strDefStringCss As String = cmbCssFile.Text
        Dim strNewCssName As String = Trim(InputBox("Enter style name for new CSS option", "Add CssStyle name", strDefStringCss))
        Dim strNewCssPath As String
        If cmbCssFile.Items.Count >= intMaxCssFiles Then
            MsgBox("Index for CssFiles exceeds maximum of " & intMaxCssFiles, MsgBoxStyle.Information, "No value added.")
        ElseIf strNewCssName <> "" And Trim(txtCssLocation.Text) <> "" Then
            cmbCssFile.Items.Add(strNewCssName)
            intEntrySelect = cmbCssFile.Items.Count
            strNewCssPath = txtCssLocation.Text
            strNewCssPath = Replace(strNewCssPath, vbCrLf, " ")
            strCssFiles(intEntrySelect - 1) = strNewCssPath
            CreateIniFile(strPathToApplication & "\" & constFilenameHtmlSettings)
            cmbCssFile.Text = strNewCssName
        Else
            MsgBox("Null entered as new value - no updated made", MsgBoxStyle.Information, "No value added.")
        End If
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub
End Class
