Partial Friend Class frmUpdateImage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblHtmlFilename As System.Windows.Forms.Label
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblImgSize As System.Windows.Forms.Label
    Friend WithEvents lblAltTag As System.Windows.Forms.Label
    Public WithEvents txtAltTag As System.Windows.Forms.TextBox
    Friend WithEvents lblImgDescription As System.Windows.Forms.Label
    Public WithEvents txtImgDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblImgFilename As System.Windows.Forms.Label
    Public WithEvents txtImgFilename As System.Windows.Forms.TextBox
    Friend WithEvents lblImgPath As System.Windows.Forms.Label
    Friend WithEvents txtImgPath As System.Windows.Forms.TextBox
    Friend WithEvents lblThumbsize As System.Windows.Forms.Label
    Friend WithEvents txtThumbsize As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblHtmlFilename = New System.Windows.Forms.Label
        Me.picImage = New System.Windows.Forms.PictureBox
        Me.lblImgSize = New System.Windows.Forms.Label
        Me.lblAltTag = New System.Windows.Forms.Label
        Me.txtAltTag = New System.Windows.Forms.TextBox
        Me.lblImgDescription = New System.Windows.Forms.Label
        Me.txtImgDescription = New System.Windows.Forms.TextBox
        Me.lblImgFilename = New System.Windows.Forms.Label
        Me.txtImgFilename = New System.Windows.Forms.TextBox
        Me.lblImgPath = New System.Windows.Forms.Label
        Me.txtImgPath = New System.Windows.Forms.TextBox
        Me.lblThumbsize = New System.Windows.Forms.Label
        Me.txtThumbsize = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHtmlFilename
        '
        Me.lblHtmlFilename.Location = New System.Drawing.Point(12, 9)
        Me.lblHtmlFilename.Name = "lblHtmlFilename"
        Me.lblHtmlFilename.Size = New System.Drawing.Size(560, 16)
        Me.lblHtmlFilename.TabIndex = 0
        '
        'picImage
        '
        Me.picImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picImage.Location = New System.Drawing.Point(12, 30)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(260, 220)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImage.TabIndex = 1
        Me.picImage.TabStop = False
        '
        'lblImgSize
        '
        Me.lblImgSize.Location = New System.Drawing.Point(12, 255)
        Me.lblImgSize.Name = "lblImgSize"
        Me.lblImgSize.Size = New System.Drawing.Size(260, 16)
        Me.lblImgSize.TabIndex = 2
        '
        'lblAltTag
        '
        Me.lblAltTag.Location = New System.Drawing.Point(285, 30)
        Me.lblAltTag.Name = "lblAltTag"
        Me.lblAltTag.Size = New System.Drawing.Size(120, 16)
        Me.lblAltTag.TabIndex = 3
        Me.lblAltTag.Text = "Alt Text:"
        '
        'txtAltTag
        '
        Me.txtAltTag.AccessibleName = "Image alt text"
        Me.txtAltTag.Location = New System.Drawing.Point(410, 28)
        Me.txtAltTag.Name = "txtAltTag"
        Me.txtAltTag.Size = New System.Drawing.Size(162, 20)
        Me.txtAltTag.TabIndex = 4
        '
        'lblImgDescription
        '
        Me.lblImgDescription.Location = New System.Drawing.Point(285, 58)
        Me.lblImgDescription.Name = "lblImgDescription"
        Me.lblImgDescription.Size = New System.Drawing.Size(120, 16)
        Me.lblImgDescription.TabIndex = 5
        Me.lblImgDescription.Text = "Description:"
        '
        'txtImgDescription
        '
        Me.txtImgDescription.AccessibleName = "Image description"
        Me.txtImgDescription.Location = New System.Drawing.Point(410, 56)
        Me.txtImgDescription.Multiline = True
        Me.txtImgDescription.Name = "txtImgDescription"
        Me.txtImgDescription.Size = New System.Drawing.Size(162, 60)
        Me.txtImgDescription.TabIndex = 6
        '
        'lblImgFilename
        '
        Me.lblImgFilename.Location = New System.Drawing.Point(285, 126)
        Me.lblImgFilename.Name = "lblImgFilename"
        Me.lblImgFilename.Size = New System.Drawing.Size(120, 16)
        Me.lblImgFilename.TabIndex = 7
        Me.lblImgFilename.Text = "New File Name:"
        '
        'txtImgFilename
        '
        Me.txtImgFilename.AccessibleName = "New image file name"
        Me.txtImgFilename.Location = New System.Drawing.Point(410, 124)
        Me.txtImgFilename.Name = "txtImgFilename"
        Me.txtImgFilename.Size = New System.Drawing.Size(162, 20)
        Me.txtImgFilename.TabIndex = 8
        '
        'lblImgPath
        '
        Me.lblImgPath.Location = New System.Drawing.Point(285, 154)
        Me.lblImgPath.Name = "lblImgPath"
        Me.lblImgPath.Size = New System.Drawing.Size(120, 16)
        Me.lblImgPath.TabIndex = 9
        Me.lblImgPath.Text = "New Folder:"
        '
        'txtImgPath
        '
        Me.txtImgPath.AccessibleName = "New image folder"
        Me.txtImgPath.Location = New System.Drawing.Point(410, 152)
        Me.txtImgPath.Name = "txtImgPath"
        Me.txtImgPath.Size = New System.Drawing.Size(162, 20)
        Me.txtImgPath.TabIndex = 10
        '
        'lblThumbsize
        '
        Me.lblThumbsize.Location = New System.Drawing.Point(285, 182)
        Me.lblThumbsize.Name = "lblThumbsize"
        Me.lblThumbsize.Size = New System.Drawing.Size(120, 16)
        Me.lblThumbsize.TabIndex = 11
        Me.lblThumbsize.Text = "Thumbnail Size:"
        '
        'txtThumbsize
        '
        Me.txtThumbsize.AccessibleName = "Thumbnail size"
        Me.txtThumbsize.Location = New System.Drawing.Point(410, 180)
        Me.txtThumbsize.Name = "txtThumbsize"
        Me.txtThumbsize.Size = New System.Drawing.Size(50, 20)
        Me.txtThumbsize.TabIndex = 12
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(497, 240)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 28)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'frmUpdateImage
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 280)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtThumbsize)
        Me.Controls.Add(Me.lblThumbsize)
        Me.Controls.Add(Me.txtImgPath)
        Me.Controls.Add(Me.lblImgPath)
        Me.Controls.Add(Me.txtImgFilename)
        Me.Controls.Add(Me.lblImgFilename)
        Me.Controls.Add(Me.txtImgDescription)
        Me.Controls.Add(Me.lblImgDescription)
        Me.Controls.Add(Me.txtAltTag)
        Me.Controls.Add(Me.lblAltTag)
        Me.Controls.Add(Me.lblImgSize)
        Me.Controls.Add(Me.picImage)
        Me.Controls.Add(Me.lblHtmlFilename)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update Image"
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
