Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            Static fTerminateCalled As Boolean
            If Not fTerminateCalled Then
                Form_Terminate_Renamed()
                fTerminateCalled = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtCodeWindow As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Public WithEvents btnProcessHtmlClean As System.Windows.Forms.Button
    Friend WithEvents lblFeedback As System.Windows.Forms.Label
    Friend WithEvents cmbInstructor As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddInstructor As System.Windows.Forms.Button
    Friend WithEvents btnAddCourse As System.Windows.Forms.Button
    Friend WithEvents cmbCourse As System.Windows.Forms.ComboBox
    Friend WithEvents lblMeta1 As System.Windows.Forms.Label
    Friend WithEvents lblMeta2 As System.Windows.Forms.Label
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFileSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents menuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelpInstructions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelpInstruction As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelpAbout2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEditConfig As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabHeaderFooter As System.Windows.Forms.TabPage
    Friend WithEvents TabStylesheet As System.Windows.Forms.TabPage
    Friend WithEvents TabEncodingMeta As System.Windows.Forms.TabPage
    Friend WithEvents TabImages As System.Windows.Forms.TabPage
    Friend WithEvents grpThumbnails As System.Windows.Forms.GroupBox
    Friend WithEvents cbThumbnail As System.Windows.Forms.CheckBox
    Friend WithEvents txtMaxImageSize As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxImgSize As System.Windows.Forms.Label
    Friend WithEvents lblCssFile As System.Windows.Forms.Label
    Friend WithEvents txtCssLocation As System.Windows.Forms.TextBox
    Friend WithEvents EncodingType As System.Windows.Forms.GroupBox
    Friend WithEvents UTFASCII As System.Windows.Forms.RadioButton
    Friend WithEvents UTF16BE As System.Windows.Forms.RadioButton
    Friend WithEvents UTF16LE As System.Windows.Forms.RadioButton
    Friend WithEvents UTF8 As System.Windows.Forms.RadioButton
    Friend WithEvents txtFooterPre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHeaderPre As System.Windows.Forms.TextBox
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtHeaderPost As System.Windows.Forms.TextBox
    Friend WithEvents txtHeaderTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtFooterPost As System.Windows.Forms.TextBox
    Friend WithEvents txtFooterTitle As System.Windows.Forms.TextBox
    Friend WithEvents cmbCssFile As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddCss As System.Windows.Forms.Button
    Friend WithEvents lblCssHtmlCode As System.Windows.Forms.Label
    Friend WithEvents lblCssStyleName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MenuDefaultValues As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbInstructor = New System.Windows.Forms.ComboBox
        Me.btnAddInstructor = New System.Windows.Forms.Button
        Me.btnAddCourse = New System.Windows.Forms.Button
        Me.cmbCourse = New System.Windows.Forms.ComboBox
        Me.btnAddCss = New System.Windows.Forms.Button
        Me.btnProcessHtmlClean = New System.Windows.Forms.Button
        Me.txtCodeWindow = New System.Windows.Forms.TextBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFile = New System.Windows.Forms.MenuItem
        Me.MenuFileOpen = New System.Windows.Forms.MenuItem
        Me.MenuFileSaveAs = New System.Windows.Forms.MenuItem
        Me.menuFileExit = New System.Windows.Forms.MenuItem
        Me.MenuEdit = New System.Windows.Forms.MenuItem
        Me.MenuEditConfig = New System.Windows.Forms.MenuItem
        Me.MenuDefaultValues = New System.Windows.Forms.MenuItem
        Me.MenuHelp = New System.Windows.Forms.MenuItem
        Me.MenuHelpInstruction = New System.Windows.Forms.MenuItem
        Me.MenuHelpAbout2 = New System.Windows.Forms.MenuItem
        Me.MenuHelpAbout = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.lblFeedback = New System.Windows.Forms.Label
        Me.lblMeta1 = New System.Windows.Forms.Label
        Me.lblMeta2 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabHeaderFooter = New System.Windows.Forms.TabPage
        Me.txtFooterPost = New System.Windows.Forms.TextBox
        Me.txtFooterTitle = New System.Windows.Forms.TextBox
        Me.txtHeaderPost = New System.Windows.Forms.TextBox
        Me.txtHeaderTitle = New System.Windows.Forms.TextBox
        Me.lblFooter = New System.Windows.Forms.Label
        Me.lblHeader = New System.Windows.Forms.Label
        Me.txtFooterPre = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtHeaderPre = New System.Windows.Forms.TextBox
        Me.TabStylesheet = New System.Windows.Forms.TabPage
        Me.lblCssHtmlCode = New System.Windows.Forms.Label
        Me.lblCssStyleName = New System.Windows.Forms.Label
        Me.cmbCssFile = New System.Windows.Forms.ComboBox
        Me.lblCssFile = New System.Windows.Forms.Label
        Me.txtCssLocation = New System.Windows.Forms.TextBox
        Me.TabEncodingMeta = New System.Windows.Forms.TabPage
        Me.EncodingType = New System.Windows.Forms.GroupBox
        Me.UTFASCII = New System.Windows.Forms.RadioButton
        Me.UTF16BE = New System.Windows.Forms.RadioButton
        Me.UTF16LE = New System.Windows.Forms.RadioButton
        Me.UTF8 = New System.Windows.Forms.RadioButton
        Me.TabImages = New System.Windows.Forms.TabPage
        Me.grpThumbnails = New System.Windows.Forms.GroupBox
        Me.cbThumbnail = New System.Windows.Forms.CheckBox
        Me.txtMaxImageSize = New System.Windows.Forms.TextBox
        Me.lblMaxImgSize = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabHeaderFooter.SuspendLayout()
        Me.TabStylesheet.SuspendLayout()
        Me.TabEncodingMeta.SuspendLayout()
        Me.EncodingType.SuspendLayout()
        Me.TabImages.SuspendLayout()
        Me.grpThumbnails.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbInstructor
        '
        Me.cmbInstructor.AccessibleDescription = "This field holds the information for the meta tag named instructor"
        Me.cmbInstructor.AccessibleName = "Instructor"
        Me.cmbInstructor.Location = New System.Drawing.Point(95, 8)
        Me.cmbInstructor.Name = "cmbInstructor"
        Me.cmbInstructor.Size = New System.Drawing.Size(229, 22)
        Me.cmbInstructor.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cmbInstructor, "Choose the instructor")
        '
        'btnAddInstructor
        '
        Me.btnAddInstructor.AccessibleDescription = "This button allows the user to add a new entry into the Person metatag dropdown l" & _
            "ist"
        Me.btnAddInstructor.AccessibleName = "Add metatag person"
        Me.btnAddInstructor.Location = New System.Drawing.Point(330, 8)
        Me.btnAddInstructor.Name = "btnAddInstructor"
        Me.btnAddInstructor.Size = New System.Drawing.Size(56, 24)
        Me.btnAddInstructor.TabIndex = 20
        Me.btnAddInstructor.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.btnAddInstructor, "Add another instructor to the list")
        '
        'btnAddCourse
        '
        Me.btnAddCourse.AccessibleDescription = "This button allows the user to add a new entry into the Course metatag dropdown " & _
            "list"
        Me.btnAddCourse.AccessibleName = "Add Course Metatag"
        Me.btnAddCourse.Location = New System.Drawing.Point(330, 32)
        Me.btnAddCourse.Name = "btnAddCourse"
        Me.btnAddCourse.Size = New System.Drawing.Size(56, 24)
        Me.btnAddCourse.TabIndex = 22
        Me.btnAddCourse.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.btnAddCourse, "Add another course to the list")
        '
        'cmbCourse
        '
        Me.cmbCourse.AccessibleDescription = "This field holds the meta tag information for the field named course"
        Me.cmbCourse.AccessibleName = "meta tag for Course"
        Me.cmbCourse.Location = New System.Drawing.Point(95, 32)
        Me.cmbCourse.Name = "cmbCourse"
        Me.cmbCourse.Size = New System.Drawing.Size(229, 22)
        Me.cmbCourse.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.cmbCourse, "Choose the course")
        '
        'btnAddCss
        '
        Me.btnAddCss.AccessibleDescription = "This button allows the user to add a new entry into the Course metatag dropdown " & _
            "list"
        Me.btnAddCss.AccessibleName = "Add Course Metatag"
        Me.btnAddCss.Location = New System.Drawing.Point(307, 57)
        Me.btnAddCss.Name = "btnAddCss"
        Me.btnAddCss.Size = New System.Drawing.Size(40, 24)
        Me.btnAddCss.TabIndex = 23
        Me.btnAddCss.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.btnAddCss, "Add another course to the list")
        '
        'btnProcessHtmlClean
        '
        Me.btnProcessHtmlClean.AccessibleDescription = "This button initiates the HTML cleaning sequence for loaded file."
        Me.btnProcessHtmlClean.AccessibleName = "Process Html File"
        Me.btnProcessHtmlClean.BackColor = System.Drawing.SystemColors.Control
        Me.btnProcessHtmlClean.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnProcessHtmlClean.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnProcessHtmlClean.FlatAppearance.BorderSize = 3
        Me.btnProcessHtmlClean.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btnProcessHtmlClean.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnProcessHtmlClean.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProcessHtmlClean.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProcessHtmlClean.Location = New System.Drawing.Point(746, 270)
        Me.btnProcessHtmlClean.Name = "btnProcessHtmlClean"
        Me.btnProcessHtmlClean.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnProcessHtmlClean.Size = New System.Drawing.Size(79, 85)
        Me.btnProcessHtmlClean.TabIndex = 1
        Me.btnProcessHtmlClean.Text = "&Process HTML Cleaning"
        Me.btnProcessHtmlClean.UseVisualStyleBackColor = False
        '
        'txtCodeWindow
        '
        Me.txtCodeWindow.AcceptsReturn = True
        Me.txtCodeWindow.AccessibleDescription = "This window displays the HTML that will and has been converted."
        Me.txtCodeWindow.AccessibleName = "HTML Code Window"
        Me.txtCodeWindow.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodeWindow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodeWindow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodeWindow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodeWindow.Location = New System.Drawing.Point(10, 32)
        Me.txtCodeWindow.MaxLength = 0
        Me.txtCodeWindow.Multiline = True
        Me.txtCodeWindow.Name = "txtCodeWindow"
        Me.txtCodeWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodeWindow.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCodeWindow.Size = New System.Drawing.Size(413, 207)
        Me.txtCodeWindow.TabIndex = 0
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuEdit, Me.MenuHelp})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFileOpen, Me.MenuFileSaveAs, Me.menuFileExit})
        Me.MenuFile.Text = "&File"
        '
        'MenuFileOpen
        '
        Me.MenuFileOpen.Index = 0
        Me.MenuFileOpen.MdiList = True
        Me.MenuFileOpen.Text = "&Open"
        '
        'MenuFileSaveAs
        '
        Me.MenuFileSaveAs.Index = 1
        Me.MenuFileSaveAs.Text = "Save &As"
        '
        'menuFileExit
        '
        Me.menuFileExit.Index = 2
        Me.menuFileExit.Text = "E&xit"
        '
        'MenuEdit
        '
        Me.MenuEdit.Index = 1
        Me.MenuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuEditConfig, Me.MenuDefaultValues})
        Me.MenuEdit.Text = "&Edit"
        '
        'MenuEditConfig
        '
        Me.MenuEditConfig.Index = 0
        Me.MenuEditConfig.Text = "&Config"
        '
        'MenuDefaultValues
        '
        Me.MenuDefaultValues.Index = 1
        Me.MenuDefaultValues.Text = "&Default Values"
        '
        'MenuHelp
        '
        Me.MenuHelp.Index = 2
        Me.MenuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuHelpInstruction, Me.MenuHelpAbout2})
        Me.MenuHelp.Text = "&Help"
        '
        'MenuHelpInstruction
        '
        Me.MenuHelpInstruction.Index = 0
        Me.MenuHelpInstruction.Text = "&Instructions"
        '
        'MenuHelpAbout2
        '
        Me.MenuHelpAbout2.Index = 1
        Me.MenuHelpAbout2.Text = "&About"
        '
        'MenuHelpAbout
        '
        Me.MenuHelpAbout.Index = -1
        Me.MenuHelpAbout.Text = "&About"
        '
        'lblFeedback
        '
        Me.lblFeedback.BackColor = System.Drawing.SystemColors.Info
        Me.lblFeedback.Location = New System.Drawing.Point(399, 269)
        Me.lblFeedback.Name = "lblFeedback"
        Me.lblFeedback.Size = New System.Drawing.Size(341, 85)
        Me.lblFeedback.TabIndex = 14
        '
        'lblMeta1
        '
        Me.lblMeta1.Location = New System.Drawing.Point(20, 8)
        Me.lblMeta1.Name = "lblMeta1"
        Me.lblMeta1.Size = New System.Drawing.Size(67, 22)
        Me.lblMeta1.TabIndex = 23
        Me.lblMeta1.Text = "Instructor:"
        Me.lblMeta1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMeta2
        '
        Me.lblMeta2.Location = New System.Drawing.Point(20, 32)
        Me.lblMeta2.Name = "lblMeta2"
        Me.lblMeta2.Size = New System.Drawing.Size(67, 22)
        Me.lblMeta2.TabIndex = 24
        Me.lblMeta2.Text = "Course:"
        Me.lblMeta2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabHeaderFooter)
        Me.TabControl1.Controls.Add(Me.TabStylesheet)
        Me.TabControl1.Controls.Add(Me.TabEncodingMeta)
        Me.TabControl1.Controls.Add(Me.TabImages)
        Me.TabControl1.Location = New System.Drawing.Point(19, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(367, 290)
        Me.TabControl1.TabIndex = 26
        '
        'TabHeaderFooter
        '
        Me.TabHeaderFooter.Controls.Add(Me.txtFooterPost)
        Me.TabHeaderFooter.Controls.Add(Me.txtFooterTitle)
        Me.TabHeaderFooter.Controls.Add(Me.txtHeaderPost)
        Me.TabHeaderFooter.Controls.Add(Me.txtHeaderTitle)
        Me.TabHeaderFooter.Controls.Add(Me.lblFooter)
        Me.TabHeaderFooter.Controls.Add(Me.lblHeader)
        Me.TabHeaderFooter.Controls.Add(Me.txtFooterPre)
        Me.TabHeaderFooter.Controls.Add(Me.Label2)
        Me.TabHeaderFooter.Controls.Add(Me.txtHeaderPre)
        Me.TabHeaderFooter.Location = New System.Drawing.Point(4, 23)
        Me.TabHeaderFooter.Name = "TabHeaderFooter"
        Me.TabHeaderFooter.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHeaderFooter.Size = New System.Drawing.Size(359, 263)
        Me.TabHeaderFooter.TabIndex = 0
        Me.TabHeaderFooter.Text = "Header/Footer"
        Me.TabHeaderFooter.UseVisualStyleBackColor = True
        '
        'txtFooterPost
        '
        Me.txtFooterPost.AccessibleDescription = "This area holds the HTML tags that should be included at the end of the file just" & _
            " prior to the closing </body></html> tags"
        Me.txtFooterPost.AccessibleName = "Footer Tags"
        Me.txtFooterPost.Location = New System.Drawing.Point(246, 165)
        Me.txtFooterPost.Multiline = True
        Me.txtFooterPost.Name = "txtFooterPost"
        Me.txtFooterPost.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFooterPost.Size = New System.Drawing.Size(108, 82)
        Me.txtFooterPost.TabIndex = 21
        Me.txtFooterPost.Text = "</div>"
        '
        'txtFooterTitle
        '
        Me.txtFooterTitle.AccessibleDescription = "This area holds the HTML tags that should be included at the end of the file just" & _
            " prior to the closing </body></html> tags"
        Me.txtFooterTitle.AccessibleName = "Footer Tags"
        Me.txtFooterTitle.Location = New System.Drawing.Point(128, 165)
        Me.txtFooterTitle.Multiline = True
        Me.txtFooterTitle.Name = "txtFooterTitle"
        Me.txtFooterTitle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFooterTitle.Size = New System.Drawing.Size(108, 82)
        Me.txtFooterTitle.TabIndex = 20
        Me.txtFooterTitle.Text = "&nbsp;"
        '
        'txtHeaderPost
        '
        Me.txtHeaderPost.AccessibleDescription = "This area holds the HTML tags that should appear just after the opening <body> ta" & _
            "g"
        Me.txtHeaderPost.AccessibleName = "Header HTML tags"
        Me.txtHeaderPost.Location = New System.Drawing.Point(243, 47)
        Me.txtHeaderPost.Multiline = True
        Me.txtHeaderPost.Name = "txtHeaderPost"
        Me.txtHeaderPost.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHeaderPost.Size = New System.Drawing.Size(109, 95)
        Me.txtHeaderPost.TabIndex = 19
        Me.txtHeaderPost.Text = "</div><hr /><a name=""top""></a>"
        '
        'txtHeaderTitle
        '
        Me.txtHeaderTitle.AccessibleDescription = "This area holds the HTML tags that should appear just after the opening <body> ta" & _
            "g"
        Me.txtHeaderTitle.AccessibleName = "Header HTML tags"
        Me.txtHeaderTitle.Location = New System.Drawing.Point(127, 47)
        Me.txtHeaderTitle.Multiline = True
        Me.txtHeaderTitle.Name = "txtHeaderTitle"
        Me.txtHeaderTitle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHeaderTitle.Size = New System.Drawing.Size(109, 95)
        Me.txtHeaderTitle.TabIndex = 18
        Me.txtHeaderTitle.Text = "Module 1"
        '
        'lblFooter
        '
        Me.lblFooter.AutoSize = True
        Me.lblFooter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.Location = New System.Drawing.Point(11, 148)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(131, 14)
        Me.lblFooter.TabIndex = 17
        Me.lblFooter.Text = "Footer (pre, title, post)"
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(7, 30)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(134, 14)
        Me.lblHeader.TabIndex = 16
        Me.lblHeader.Text = "Header (pre, title, post)"
        '
        'txtFooterPre
        '
        Me.txtFooterPre.AccessibleDescription = "This area holds the HTML tags that should be included at the end of the file just" & _
            " prior to the closing </body></html> tags"
        Me.txtFooterPre.AccessibleName = "Footer Tags"
        Me.txtFooterPre.Location = New System.Drawing.Point(11, 165)
        Me.txtFooterPre.Multiline = True
        Me.txtFooterPre.Name = "txtFooterPre"
        Me.txtFooterPre.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFooterPre.Size = New System.Drawing.Size(108, 82)
        Me.txtFooterPre.TabIndex = 15
        Me.txtFooterPre.Text = "<a href=""#top""> <img src=""images/top2.gif"" alt=""return to top""  border=""0""> </" & _
            "a><div id=""conclusio"">"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(330, 36)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Header / Footer Codes to precede and follow the <body> tags"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtHeaderPre
        '
        Me.txtHeaderPre.AccessibleDescription = "This area holds the HTML tags that should appear just after the opening <body> ta" & _
            "g"
        Me.txtHeaderPre.AccessibleName = "Header HTML tags"
        Me.txtHeaderPre.Location = New System.Drawing.Point(10, 47)
        Me.txtHeaderPre.Multiline = True
        Me.txtHeaderPre.Name = "txtHeaderPre"
        Me.txtHeaderPre.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHeaderPre.Size = New System.Drawing.Size(109, 95)
        Me.txtHeaderPre.TabIndex = 13
        Me.txtHeaderPre.Text = "<div id=""introitus"">"
        '
        'TabStylesheet
        '
        Me.TabStylesheet.Controls.Add(Me.lblCssHtmlCode)
        Me.TabStylesheet.Controls.Add(Me.lblCssStyleName)
        Me.TabStylesheet.Controls.Add(Me.btnAddCss)
        Me.TabStylesheet.Controls.Add(Me.cmbCssFile)
        Me.TabStylesheet.Controls.Add(Me.lblCssFile)
        Me.TabStylesheet.Controls.Add(Me.txtCssLocation)
        Me.TabStylesheet.Location = New System.Drawing.Point(4, 22)
        Me.TabStylesheet.Name = "TabStylesheet"
        Me.TabStylesheet.Padding = New System.Windows.Forms.Padding(3)
        Me.TabStylesheet.Size = New System.Drawing.Size(359, 264)
        Me.TabStylesheet.TabIndex = 1
        Me.TabStylesheet.Text = "Stylesheet"
        Me.TabStylesheet.UseVisualStyleBackColor = True
        '
        'lblCssHtmlCode
        '
        Me.lblCssHtmlCode.AutoSize = True
        Me.lblCssHtmlCode.Location = New System.Drawing.Point(13, 91)
        Me.lblCssHtmlCode.Name = "lblCssHtmlCode"
        Me.lblCssHtmlCode.Size = New System.Drawing.Size(93, 14)
        Me.lblCssHtmlCode.TabIndex = 25
        Me.lblCssHtmlCode.Text = "Css / HTML Code:"
        '
        'lblCssStyleName
        '
        Me.lblCssStyleName.AutoSize = True
        Me.lblCssStyleName.Location = New System.Drawing.Point(12, 42)
        Me.lblCssStyleName.Name = "lblCssStyleName"
        Me.lblCssStyleName.Size = New System.Drawing.Size(86, 14)
        Me.lblCssStyleName.TabIndex = 24
        Me.lblCssStyleName.Text = "Css Style Name:"
        '
        'cmbCssFile
        '
        Me.cmbCssFile.AccessibleDescription = "Choose Css File"
        Me.cmbCssFile.AccessibleName = "Css File Choice"
        Me.cmbCssFile.FormattingEnabled = True
        Me.cmbCssFile.Location = New System.Drawing.Point(72, 59)
        Me.cmbCssFile.Name = "cmbCssFile"
        Me.cmbCssFile.Size = New System.Drawing.Size(216, 22)
        Me.cmbCssFile.TabIndex = 11
        '
        'lblCssFile
        '
        Me.lblCssFile.Location = New System.Drawing.Point(13, 16)
        Me.lblCssFile.Name = "lblCssFile"
        Me.lblCssFile.Size = New System.Drawing.Size(240, 17)
        Me.lblCssFile.TabIndex = 10
        Me.lblCssFile.Text = "Header info for Location of CSS Files"
        '
        'txtCssLocation
        '
        Me.txtCssLocation.AccessibleDescription = "This area holds HTML code that will be placed within the <head> region of the HTML" & _
            " file."
        Me.txtCssLocation.AccessibleName = "CSS Header information"
        Me.txtCssLocation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCssLocation.Location = New System.Drawing.Point(72, 108)
        Me.txtCssLocation.Multiline = True
        Me.txtCssLocation.Name = "txtCssLocation"
        Me.txtCssLocation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCssLocation.Size = New System.Drawing.Size(275, 139)
        Me.txtCssLocation.TabIndex = 9
        Me.txtCssLocation.Text = "<link href=""d2l06.css"" type=""text/css"" rel=""stylesheet"">"
        '
        'TabEncodingMeta
        '
        Me.TabEncodingMeta.Controls.Add(Me.EncodingType)
        Me.TabEncodingMeta.Location = New System.Drawing.Point(4, 22)
        Me.TabEncodingMeta.Name = "TabEncodingMeta"
        Me.TabEncodingMeta.Padding = New System.Windows.Forms.Padding(3)
        Me.TabEncodingMeta.Size = New System.Drawing.Size(359, 264)
        Me.TabEncodingMeta.TabIndex = 2
        Me.TabEncodingMeta.Text = "Encoding/Meta"
        Me.TabEncodingMeta.UseVisualStyleBackColor = True
        '
        'EncodingType
        '
        Me.EncodingType.Controls.Add(Me.UTFASCII)
        Me.EncodingType.Controls.Add(Me.UTF16BE)
        Me.EncodingType.Controls.Add(Me.UTF16LE)
        Me.EncodingType.Controls.Add(Me.UTF8)
        Me.EncodingType.Location = New System.Drawing.Point(17, 15)
        Me.EncodingType.Name = "EncodingType"
        Me.EncodingType.Size = New System.Drawing.Size(330, 186)
        Me.EncodingType.TabIndex = 26
        Me.EncodingType.TabStop = False
        Me.EncodingType.Text = "Encoding Type"
        '
        'UTFASCII
        '
        Me.UTFASCII.Location = New System.Drawing.Point(24, 104)
        Me.UTFASCII.Name = "UTFASCII"
        Me.UTFASCII.Size = New System.Drawing.Size(56, 24)
        Me.UTFASCII.TabIndex = 3
        Me.UTFASCII.Text = "ASCII"
        '
        'UTF16BE
        '
        Me.UTF16BE.Location = New System.Drawing.Point(24, 74)
        Me.UTF16BE.Name = "UTF16BE"
        Me.UTF16BE.Size = New System.Drawing.Size(81, 24)
        Me.UTF16BE.TabIndex = 2
        Me.UTF16BE.Text = "UTF-16BE"
        '
        'UTF16LE
        '
        Me.UTF16LE.Location = New System.Drawing.Point(25, 53)
        Me.UTF16LE.Name = "UTF16LE"
        Me.UTF16LE.Size = New System.Drawing.Size(80, 24)
        Me.UTF16LE.TabIndex = 1
        Me.UTF16LE.Text = "UTF-16LE"
        '
        'UTF8
        '
        Me.UTF8.Checked = True
        Me.UTF8.Location = New System.Drawing.Point(25, 20)
        Me.UTF8.Name = "UTF8"
        Me.UTF8.Size = New System.Drawing.Size(104, 16)
        Me.UTF8.TabIndex = 0
        Me.UTF8.TabStop = True
        Me.UTF8.Text = "UTF-8 Standard Web"
        '
        'TabImages
        '
        Me.TabImages.Controls.Add(Me.grpThumbnails)
        Me.TabImages.Location = New System.Drawing.Point(4, 22)
        Me.TabImages.Name = "TabImages"
        Me.TabImages.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImages.Size = New System.Drawing.Size(359, 264)
        Me.TabImages.TabIndex = 3
        Me.TabImages.Text = "Images"
        Me.TabImages.UseVisualStyleBackColor = True
        '
        'grpThumbnails
        '
        Me.grpThumbnails.Controls.Add(Me.cbThumbnail)
        Me.grpThumbnails.Controls.Add(Me.txtMaxImageSize)
        Me.grpThumbnails.Controls.Add(Me.lblMaxImgSize)
        Me.grpThumbnails.Location = New System.Drawing.Point(15, 12)
        Me.grpThumbnails.Name = "grpThumbnails"
        Me.grpThumbnails.Size = New System.Drawing.Size(332, 112)
        Me.grpThumbnails.TabIndex = 19
        Me.grpThumbnails.TabStop = False
        Me.grpThumbnails.Text = "Thumbnail Images"
        '
        'cbThumbnail
        '
        Me.cbThumbnail.AccessibleDescription = "This control is used if there are images in the document that must be converted " & _
            "into thumbnails or must have ALT tags added."
        Me.cbThumbnail.AccessibleName = "Thumbnail Images"
        Me.cbThumbnail.Checked = True
        Me.cbThumbnail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbThumbnail.Location = New System.Drawing.Point(196, 19)
        Me.cbThumbnail.Name = "cbThumbnail"
        Me.cbThumbnail.Size = New System.Drawing.Size(120, 29)
        Me.cbThumbnail.TabIndex = 20
        Me.cbThumbnail.Text = "Thumbnail Images"
        '
        'txtMaxImageSize
        '
        Me.txtMaxImageSize.AccessibleDescription = "User can determine the thumbnail size.  Any images larger than this maximum will " & _
            "have a thumbnail created if the Thumbnail Images checkbox is selected."
        Me.txtMaxImageSize.AccessibleName = "Thumbnail image maximum size"
        Me.txtMaxImageSize.Location = New System.Drawing.Point(137, 19)
        Me.txtMaxImageSize.Name = "txtMaxImageSize"
        Me.txtMaxImageSize.Size = New System.Drawing.Size(40, 20)
        Me.txtMaxImageSize.TabIndex = 19
        Me.txtMaxImageSize.Text = "300"
        '
        'lblMaxImgSize
        '
        Me.lblMaxImgSize.Location = New System.Drawing.Point(25, 24)
        Me.lblMaxImgSize.Name = "lblMaxImgSize"
        Me.lblMaxImgSize.Size = New System.Drawing.Size(104, 16)
        Me.lblMaxImgSize.TabIndex = 18
        Me.lblMaxImgSize.Text = "Thumbnail Size"
        Me.lblMaxImgSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtTitle)
        Me.Panel1.Controls.Add(Me.txtCodeWindow)
        Me.Panel1.Location = New System.Drawing.Point(402, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(431, 258)
        Me.Panel1.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(67, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Title"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTitle
        '
        Me.txtTitle.AccessibleDescription = "This field is for the HTML <title> tag contents"
        Me.txtTitle.AccessibleName = "Document HTML title"
        Me.txtTitle.Location = New System.Drawing.Point(119, 6)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(304, 20)
        Me.txtTitle.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 7.0!)
        Me.Label3.Location = New System.Drawing.Point(17, 358)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(348, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "HTML_Cleaner © 2005-2009 Pat Sample www.sample-author.example"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(853, 371)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblMeta2)
        Me.Controls.Add(Me.lblMeta1)
        Me.Controls.Add(Me.btnAddCourse)
        Me.Controls.Add(Me.cmbCourse)
        Me.Controls.Add(Me.btnAddInstructor)
        Me.Controls.Add(Me.cmbInstructor)
        Me.Controls.Add(Me.lblFeedback)
        Me.Controls.Add(Me.btnProcessHtmlClean)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HTML Cleaner"
        Me.TabControl1.ResumeLayout(False)
        Me.TabHeaderFooter.ResumeLayout(False)
        Me.TabHeaderFooter.PerformLayout()
        Me.TabStylesheet.ResumeLayout(False)
        Me.TabStylesheet.PerformLayout()
        Me.TabEncodingMeta.ResumeLayout(False)
        Me.EncodingType.ResumeLayout(False)
        Me.TabImages.ResumeLayout(False)
        Me.grpThumbnails.ResumeLayout(False)
        Me.grpThumbnails.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
