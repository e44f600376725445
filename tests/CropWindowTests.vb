Imports System.Reflection
Imports thumbnailPhotoTool.CommonFunctions

Public Class CropWindowTests
    Implements IDisposable

    ''' <summary>
    ''' The default frmMain instance from My.Forms; the tests read the crop window's preview from
    ''' its imgThumbnailPhoto.
    ''' </summary>
    Private ReadOnly main As frmMain = Global.thumbnailPhotoTool.My.MyProject.Forms.frmMain

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts with the main
    ''' window shown and closes it in Dispose.
    ''' </summary>
    Public Sub New()
        main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        main.Close()
    End Sub

    ''' <summary>
    ''' Opens the crop window on a 300 x 200 picture, red left of x = 150 and blue right of it, as
    ''' the main window does.
    ''' </summary>
    Private Function OpenPicture() As frmImage
        Dim picture As New Bitmap(300, 200)
        Using painter As Graphics = Graphics.FromImage(picture)
            painter.Clear(Color.Red)
            painter.FillRectangle(Brushes.Blue, 150, 0, 150, 200)
        End Using
        Dim window As New frmImage
        window.RawImage.Image = picture
        window.Show()
        ' Lets the new window handle its pending messages before the test sends it mouse or key
        ' events.
        Application.DoEvents()
        Return window
    End Function

    Private ReadOnly Property Preview As Bitmap
        Get
            Return CType(main.imgThumbnailPhoto.Image, Bitmap)
        End Get
    End Property

    <Fact>
    Public Sub MovedSelectionIsCroppedIntoAWatermarkedPreview()
        ' A 1:1 ratio keeps the selection 96 x 96, so the preview is the picture at scale 1, and
        ' the drag moves the selection to x 100 to 196, y 50 to 146.
        SaveSelectionSettings(ImageSelectionMode.FixedRatio, 1, 1, 96, 96)
        Using window As frmImage = OpenPicture()
            ' From inside the starting 96 x 96 selection at 0,0, 100 right and 50 down.
            Drag(window.RawImage, 50, 50, 150, 100)
        End Using

        Assert.Equal(New Size(96, 96), Preview.Size)
        ' Preview x 10 is picture x 110, left of the border at 150, so red; preview x 90 is
        ' picture x 190, so blue.
        Assert.Equal(Color.Red.ToArgb(), Preview.GetPixel(10, 90).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), Preview.GetPixel(90, 90).ToArgb())
        ' Red and blue both have a green value of 0, so any pixel in the top 20 rows with green
        ' above 200 can only come from the watermark.
        Dim watermark = From x In Enumerable.Range(0, 96) From y In Enumerable.Range(0, 20) Let pixel = Preview.GetPixel(x, y) Where pixel.G > 200 Select pixel
        Assert.NotEmpty(watermark)
        Assert.True(main.lblPreviewText.Visible)
        Assert.True(main.btnSetUserTileImage.Enabled)
        Assert.True(main.ToolStripButtonSetImage.Enabled)
    End Sub

    <Fact>
    Public Sub SelectAllPreviewsTheWholePictureAndClosesAndEscapeCloses()
        Dim onKeyDown As MethodInfo = GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic)

        Dim window As frmImage = OpenPicture()
        ' The whole 300 x 200 picture scaled to 96 wide gives 96 x 64, since 200 times 96 / 300 =
        ' 64; the window closes itself after making the preview.
        window.ToolStripButton2SelectAll.PerformClick()
        Assert.True(window.IsDisposed)
        Assert.Equal(New Size(96, 64), Preview.Size)

        ' Cleared so that each step's assertion sees a preview made by that step and not the one
        ' left by the step before.
        main.imgThumbnailPhoto.Image = Nothing
        window = OpenPicture()
        onKeyDown.Invoke(window, {New KeyEventArgs(Keys.Control Or Keys.A)})
        Assert.True(window.IsDisposed)
        Assert.Equal(New Size(96, 64), Preview.Size)

        main.imgThumbnailPhoto.Image = Nothing
        window = OpenPicture()
        onKeyDown.Invoke(window, {New KeyEventArgs(Keys.Escape)})
        Assert.True(window.IsDisposed)
        ' Escape closes the window without making a preview, so the image stays Nothing.
        Assert.Null(main.imgThumbnailPhoto.Image)
    End Sub

    <Fact>
    Public Sub OptionsDialogSavesOnSaveAndDropsAChangeOnCancel()
        SaveSelectionSettings(ImageSelectionMode.FixedRatio, 1, 1, 96, 96)
        Using options As New frmImageSelectionToolOptions
            options.Show()
            Assert.True(options.chkSelectionModeFixedRatio.Checked)
            Assert.True(options.txtImageSelectionRatioX.Enabled)
            ' Choosing Normal disables the ratio boxes; the test fills them anyway, and the reload
            ' at the end shows the ratio is still saved.
            options.chkSelectionModeNormal.PerformClick()
            Assert.False(options.txtImageSelectionRatioX.Enabled)
            options.txtImageSelectionRatioX.Text = "4"
            options.txtImageSelectionRatioY.Text = ""
            ' An empty ratio value makes the save show a message box captioned Error, which
            ' CloseForms closes; the dialog stays open with no result.
            Assert.Equal({"Error"}, CloseForms(AddressOf options.btnSaveSettings.PerformClick))
            Assert.Equal(DialogResult.None, options.DialogResult)
            options.txtImageSelectionRatioY.Text = "3"
            options.btnSaveSettings.PerformClick()
        End Using
        Using options As New frmImageSelectionToolOptions
            options.Show()
            Assert.True(options.chkSelectionModeNormal.Checked)
            Assert.Equal("4", options.txtImageSelectionRatioX.Text)
            options.chkSelectionModeFixedSize.PerformClick()
            Assert.True(options.txtImageSelectionWidth.Enabled)
            options.btnCancel.PerformClick()
        End Using

        Dim saved As New UserSettings
        saved.LoadUserSettings()
        Assert.Equal(ImageSelectionMode.Normal, saved.ImageSelectionMode)
        Assert.Equal(4, saved.ImageSelectionModeFixedRatioX)
        Assert.Equal(3, saved.ImageSelectionModeFixedRatioY)
    End Sub

    ''' <summary>
    ''' Drags the bottom-right handle of the starting 96 x 96 selection 54 right and 4 down: Normal
    ''' gives 150 x 100, FixedRatio 4:3 gives 150 x 112.5, and FixedSize keeps 50 x 40 and moves.
    ''' </summary>
    <Theory>
    <InlineData(ImageSelectionMode.Normal, 96, 64)>
    <InlineData(ImageSelectionMode.FixedRatio, 96, 72)>
    <InlineData(ImageSelectionMode.FixedSize, 96, 77)>
    Public Sub ResizingFollowsTheSelectionMode(ByVal mode As ImageSelectionMode, ByVal width As Integer, ByVal height As Integer)
        ' Ratio 4:3 and size 50 x 40 give each mode a different selection, and each expected size
        ' is that selection scaled to 96 wide: 150 x 100 gives 96 x 64, 150 x 112.5 gives 96 x 72,
        ' and 50 x 40 gives 96 x 76.8, rounded to 77.
        SaveSelectionSettings(mode, 4, 3, 50, 40)
        Using window As frmImage = OpenPicture()
            Drag(window.RawImage, 96, 96, 150, 100)
        End Using

        Assert.Equal(New Size(width, height), Preview.Size)
    End Sub
End Class
