Friend Class frmUpdateImage
    Public strPathOrig As String
    Public strLocalFilenameOrig As String
    Public strPathNew As String
    Public strLocalFilenameNew As String
    Public imgFile As System.Drawing.Image
    Public imgThumb As System.Drawing.Image
    Public imgThumbResized As System.Drawing.Image
    Public iGenerateThumbsize As Integer
    Public bGeneratedThumb As Boolean

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmUpdateImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The image lies below the page's folder. Image.FromFile gets no backslash mapping under
        ' Mono, and "/" serves on Windows as well.
        imgFile = System.Drawing.Image.FromFile(Replace(frmMain.DefInstance.strUserFilePath & strPathOrig & strLocalFilenameOrig, "\", "/"))
        picImage.Image = imgFile
        lblImgSize.Text = "Width: " & imgFile.Width & "  Height: " & imgFile.Height
        txtImgFilename.Text = strLocalFilenameOrig
        ' The new folder is relative to the page's folder and is never empty: CopyImageFiles
        ' changes into it for the thumbnail. "/" because MkDir keeps a trailing backslash in the
        ' folder's name under Mono.
        txtImgPath.Text = "images/"
        txtThumbsize.Text = Convert.ToString(iGenerateThumbsize)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim iLongSide As Integer
        strLocalFilenameNew = txtImgFilename.Text
        strPathNew = txtImgPath.Text
        iGenerateThumbsize = CInt(Val(txtThumbsize.Text))
        ' Only an image larger than the thumbnail size gets a thumbnail. Its longer side becomes
        ' the thumbnail size and its proportions are kept.
        iLongSide = Math.Max(imgFile.Width, imgFile.Height)
        If iLongSide > iGenerateThumbsize Then
            imgThumbResized = New System.Drawing.Bitmap(imgFile, imgFile.Width * iGenerateThumbsize \ iLongSide, imgFile.Height * iGenerateThumbsize \ iLongSide)
            imgThumb = imgThumbResized
            picImage.Image = imgThumb
            bGeneratedThumb = True
        End If
    End Sub
End Class
