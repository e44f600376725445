' Lets the user place a dashed selection rectangle over the picture in RawImage, move it or drag
' one of its eight handles to resize it, and turns the selected area into a small preview image on
' frmMain. Mouse down records the pointer and chooses between moving and resizing, mouse move
' applies the pointer's travel to DragRect, rebuilds the handle squares and redraws, and mouse up
' clears those flags and calls ProcessImage. ProcessImage crops the bitmap to DragRect, or to the
' whole image, scales it so its longer side is 96 pixels, and hands it to frmMain. userSettings
' supplies the selection mode with its fixed size or ratio.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class frmImage
    ''' <summary>
    ''' Integer crop rectangle that ProcessImage rounds from DragRect or sets to the whole image
    ''' size.
    ''' </summary>
    Private cropX As Integer
    Private cropY As Integer
    Private cropWidth As Integer
    Private cropHeight As Integer
    Private cropPen As Pen
    'Store the original drag rectangle's coordinate
    Private DragRect As RectangleF
    'Array of rectangles that form the adornments
    Private Adornments() As RectangleF
    'Holds an ID of the active adornment
    Private ActiveAdornment As Integer
    'Is the mouse pointer in the rectangle?
    Private MouseInRect As Boolean
    'Is the user dragging (moving) the rectangle?
    Private RectDragging As Boolean
    'Is the user resizing the rectangle?
    Private RectResizing As Boolean
    'Holds mouse pointer's coordinate before dragging/resizing
    Private MousePos As Point
    'A brush used to draw the rectangle's background
    Private BackBrush As SolidBrush
    'Holds the rectangle's border, dark and light (standard and active)
    Private LinePen() As Pen
    Private userSettings As UserSettings
    Private appSettings As AppSettings
    ''' <summary>
    ''' Set by the first OnPaint so the initial fixed-size setup and drawing run only once.
    ''' </summary>
    Dim SelectionRectangleExist As Boolean

    Public Sub New()
        InitializeComponent()
        ' Mouse down and move are wired here, while mouse up is bound with Handles.
        AddHandler RawImage.MouseDown, AddressOf RawImage_MouseDown
        AddHandler RawImage.MouseMove, AddressOf RawImage_MouseMove
        userSettings = New UserSettings
        userSettings.LoadUserSettings()
        ' LinePen(0), black, outlines the selection when the pointer is outside it; LinePen(1),
        ' white, when the pointer is over it.
        LinePen = New Pen() {New Pen(Color.Black) With {.DashStyle = DashStyle.Dash}, New Pen(Color.White) With {.DashStyle = DashStyle.Dash}}
        ' Eight elements, indices 0 to 7, one per handle.
        ReDim Adornments(7)
        ' -1 means no handle is under the pointer, the same value Array.FindIndex returns when
        ' nothing matches.
        ActiveAdornment = -1
        ' Starts as 96x96, the preview size ProcessImage scales to, so the default crop needs no
        ' scaling.
        DragRect = New RectangleF(0, 0, 96, 96)
        SetAdornments()
    End Sub

    'Column (0 left, 1 middle, 2 right) and row (0 top, 1 middle, 2 bottom) of each adornment, in
    'the order that SetAdornmentCursor gives: clockwise from the top-left corner
    Private Shared ReadOnly AdornmentColumn() As Integer = {0, 1, 2, 2, 2, 1, 0, 0}
    ''' <summary>
    ''' For example index 3 gives column 2 and row 1, the middle of the right edge.
    ''' </summary>
    Private Shared ReadOnly AdornmentRow() As Integer = {0, 0, 0, 1, 2, 2, 2, 1}

    Private Sub SetAdornments()
        ' Each handle is a 6x6 square centred on its point; for the starting 96x96 rectangle,
        ' handle 4 (bottom-right) spans 93 to 99 on both axes.
        Dim xs() As Single = {DragRect.Left, DragRect.Left + DragRect.Width / 2, DragRect.Right}
        Dim ys() As Single = {DragRect.Top, DragRect.Top + DragRect.Height / 2, DragRect.Bottom}
        For i As Integer = 0 To 7
            Adornments(i) = New RectangleF(xs(AdornmentColumn(i)) - 3, ys(AdornmentRow(i)) - 3, 6, 6)
        Next
    End Sub

    Private Sub RawImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        MousePos = e.Location
        ' In fixed-size mode the handles never resize, and each press resets the size from the
        ' settings.
        If userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.FixedSize Then
            ' A fixed-size selection only moves, and it takes the size saved in the options.
            DragRect.Size = New SizeF(userSettings.ImageSelectionModeWidth, userSettings.ImageSelectionModeHeight)
            ' MouseInRect comes from the last mouse move, so dragging starts only if the pointer
            ' was over the rectangle or a handle before the press.
            RectDragging = MouseInRect
        ElseIf ActiveAdornment <> -1 Then
            ' A press on a handle always resizes, including in fixed-ratio mode.
            RectResizing = True
        Else
            RectDragging = MouseInRect
        End If
    End Sub

    Private Sub RawImage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Previous hover state, kept so the picture is redrawn only when it changes.
        Dim wasInRect As Boolean = MouseInRect
        Dim wasAdornment As Integer = ActiveAdornment
        If RectDragging Then
            ' MousePos is reset at the end of every move, so each offset is the travel since the
            ' previous event.
            DragRect.Offset(e.X - MousePos.X, e.Y - MousePos.Y)
        ElseIf RectResizing Then
            ResizeSelection(e.X - MousePos.X, e.Y - MousePos.Y)
        Else
            ' Hit-testing runs only while idle, so the active handle stays fixed through a resize
            ' even if the pointer leaves it; a handle's part outside the rectangle still counts as
            ' inside.
            ActiveAdornment = Array.FindIndex(Adornments, Function(r) r.Contains(e.Location))
            MouseInRect = ActiveAdornment <> -1 OrElse DragRect.Contains(e.Location)
            SetAdornmentCursor()
        End If
        MousePos = e.Location
        ' Refresh repaints RawImage to erase the old outline, then DrawSelection draws the new one
        ' on top.
        If RectDragging Or RectResizing Or wasInRect <> MouseInRect Or wasAdornment <> ActiveAdornment Then
            SetAdornments()
            RawImage.Refresh()
            DrawSelection()
        End If
    End Sub

    ''' <summary>
    ''' Moves the active adornment's edges by the pointer's travel. In fixed-ratio mode the height
    ''' follows the width, except on the top and bottom adornments, where the width follows the
    ''' height.
    ''' </summary>
    Private Sub ResizeSelection(ByVal dx As Integer, ByVal dy As Integer)
        Dim left As Single = DragRect.Left, top As Single = DragRect.Top
        Dim right As Single = DragRect.Right, bottom As Single = DragRect.Bottom
        ' The middle column moves neither side edge and the middle row neither top nor bottom.
        Dim column As Integer = AdornmentColumn(ActiveAdornment)
        Dim row As Integer = AdornmentRow(ActiveAdornment)
        If column = 0 Then left += dx
        If column = 2 Then right += dx
        If row = 0 Then top += dy
        If row = 2 Then bottom += dy
        If userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.FixedRatio Then
            ' Width over height; with a 4:3 ratio (1.333) and a 120-wide selection, a corner or
            ' side handle sets the height to 120 / 1.333 = 90.
            Dim ratio As Single = CSng(userSettings.ImageSelectionModeFixedRatioX / userSettings.ImageSelectionModeFixedRatioY)
            ' Top and bottom handles change the height, so the width follows it, growing from the
            ' fixed left edge.
            If column = 1 Then
                right = left + (bottom - top) * ratio
            ElseIf row = 0 Then
                ' Top-row corners keep the bottom edge and move the top.
                top = bottom - (right - left) / ratio
            Else
                ' Side handles and bottom corners keep the top edge and move the bottom.
                bottom = top + (right - left) / ratio
            End If
        End If
        ' If an edge is dragged past its opposite, width or height goes negative, and ProcessImage
        ' then leaves the preview unchanged.
        DragRect = RectangleF.FromLTRB(left, top, right, bottom)
    End Sub

    Private Sub frmImage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.Control And e.KeyCode = Keys.A Then
            ProcessImage(True)
        End If
    End Sub

    Private Sub SetAdornmentCursor()
        'When called, changes the cursor to a suitable shape
        'depending on the active adornment index

        'If an adornment is active...
        If ActiveAdornment <> -1 Then
            'set a suitable cursor
            Select Case ActiveAdornment
                ' Corners get diagonal cursors and edge midpoints straight ones; handles i and i+4
                ' sit opposite each other and share a shape.
                Case 0
                    Me.Cursor = Cursors.SizeNWSE
                Case 1
                    Me.Cursor = Cursors.SizeNS
                Case 2
                    Me.Cursor = Cursors.SizeNESW
                Case 3
                    Me.Cursor = Cursors.SizeWE
                Case 4
                    Me.Cursor = Cursors.SizeNWSE
                Case 5
                    Me.Cursor = Cursors.SizeNS
                Case 6
                    Me.Cursor = Cursors.SizeNESW
                Case 7
                    Me.Cursor = Cursors.SizeWE
            End Select

            'otherwise
        Else
            'Use standard cursor
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub frmImage_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        ' Takes keyboard focus on entry so Escape and Ctrl+A reach KeyDown without a click.
        Me.Focus()
    End Sub
    Private Sub frmImage_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Opens beside the right edge of frmMain, with the tops aligned.
        Me.Left = frmMain.Right
        Me.Top = frmMain.Top
    End Sub

    Private Sub RawImage_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RawImage.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            RectDragging = False
            RectResizing = False
            RawImage.Refresh()
            DrawSelection()
        End If
        ' Runs on every mouse up, whatever the button, so the preview follows each move or resize.
        ProcessImage()
    End Sub

    Private Sub ProcessImage(Optional ByVal SelectAll As Boolean = False)
        Try
            ' Convert.ToInt32 rounds to the nearest integer, with halves going to the even value.
            cropX = Convert.ToInt32(DragRect.X)
            cropY = Convert.ToInt32(DragRect.Y)
            cropWidth = Convert.ToInt32(DragRect.Width)
            cropHeight = Convert.ToInt32(DragRect.Height)
            If SelectAll = True Then
                cropX = 0
                cropY = 0
                cropWidth = Me.RawImage.Image.Size.Width
                cropHeight = Me.RawImage.Image.Size.Height
            End If
            ' A zero or negative width or height leaves the current preview unchanged.
            If cropWidth < 1 Or cropHeight < 1 Then Exit Sub

            Dim zoomRatio As Double = 1
            ' The longer side is scaled to 96: a 192x144 crop gives zoomRatio 2 and a 96x72
            ' preview, while 48x48 gives 0.5 and enlarges to 96x96.
            If cropWidth <> 96 Or cropHeight <> 96 Then
                If cropHeight > cropWidth Then
                    zoomRatio = cropHeight / 96
                Else
                    zoomRatio = cropWidth / 96
                End If

            End If

            'Define Brush and Font to be used for the trial version and registration
            Dim BackBrush As SolidBrush = New SolidBrush(Color.WhiteSmoke)
            Dim smallFont As Font = New Font(FontFamily.GenericSansSerif, 9)
            Dim largeFont As Font = New Font(FontFamily.GenericSansSerif, 12)

            Dim rect As New Rectangle(cropX, cropY, cropWidth, cropHeight)
            ' Copies the displayed image at its own pixel size, giving DrawImage a Bitmap to crop
            ' from.
            Dim rawBitmap As New Bitmap(RawImage.Image, RawImage.Image.Size.Width, RawImage.Image.Size.Height)
            Dim cropBitmap As New Bitmap(cropWidth, cropHeight)
            Dim grCropped As Graphics = Graphics.FromImage(cropBitmap)
            grCropped.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            grCropped.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            grCropped.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            ' Copies region rect to the origin of the new bitmap; any part of rect outside the
            ' image stays transparent.
            grCropped.DrawImage(rawBitmap, 0, 0, rect, GraphicsUnit.Pixel)

            If zoomRatio <> 1 Then
                ' Dividing by zoomRatio gives the final size, e.g. 144 / 2 = 72.
                Dim width As Int32 = Convert.ToInt32(cropWidth / zoomRatio)
                Dim height As Int32 = Convert.ToInt32(cropHeight / zoomRatio)
                Dim zoomBitmap As New Bitmap(width, height)
                Dim grZoomed As Graphics = Graphics.FromImage(zoomBitmap)
                grZoomed.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                grZoomed.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                grZoomed.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                grZoomed.DrawImage(cropBitmap, 0, 0, zoomBitmap.Width, zoomBitmap.Height)

                ' Unregistered copies get text drawn at fixed offsets on the final-size image.
                If Not CommonFunctions.IsRegistered() Then
                    'Add "Trial" watermark to resized image and do not allow to save it
                    grZoomed.DrawString("Quatafen Demo", smallFont, BackBrush, 3, 2)
                    grZoomed.DrawString("Demo", largeFont, BackBrush, 3, 44)
                End If
                grZoomed.Dispose()
                grCropped.Dispose()
                cropBitmap.Dispose()

                ' cropBitmap now refers to the scaled image, so the code below hands either
                ' version to frmMain.
                cropBitmap = zoomBitmap
            Else
                If Not CommonFunctions.IsRegistered() Then
                    'Add "Trial" watermark to resized image and do not allow to save it
                    grCropped.DrawString("Quatafen Demo", smallFont, BackBrush, 3, 2)
                    grCropped.DrawString("Demo", largeFont, BackBrush, 3, 44)
                End If
                grCropped.Dispose()
            End If
            ' cropBitmap is not disposed here because frmMain keeps it as its preview image.
            rawBitmap.Dispose()
            BackBrush.Dispose()
            smallFont.Dispose()
            largeFont.Dispose()

            If Not (cropBitmap Is Nothing) Then
                ' A preview exists, so the controls that apply it are enabled.
                frmMain.imgThumbnailPhoto.Image = cropBitmap
                frmMain.ToolStripButtonSetImage.Enabled = True
                frmMain.lblPreviewText.Visible = True
                frmMain.btnSetUserTileImage.Enabled = True
            Else
                frmMain.imgThumbnailPhoto.Image = Nothing
                frmMain.ToolStripButtonSetImage.Enabled = False
                frmMain.btnSetUserTileImage.Enabled = False
            End If
            ' Only select-all closes the form; a mouse-up crop keeps it open for more changes.
            If SelectAll = True Then Me.Close()
        Catch ex As Exception
            ' Any failure, for example RawImage having no image, is reported and leaves the
            ' preview as it was.
            MsgBox("(ProcessImage)" & vbNewLine & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButton1ImageSelectionToolSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1ImageSelectionToolSettings.Click
        If frmImageSelectionToolOptions.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Reloaded so the next mouse press uses the new mode and sizes.
            userSettings.LoadUserSettings()
        End If
    End Sub

    Private Sub ToolStripButton2SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2SelectAll.Click
        ProcessImage(True)
    End Sub

    Private Sub RawImage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles RawImage.Paint
    End Sub
    ''' <summary>
    ''' The first paint of the form draws the starting selection, sized from the settings in
    ''' fixed-size mode.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)
        If SelectionRectangleExist = False Then
            If userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.FixedSize Then
                DragRect.Width = userSettings.ImageSelectionModeWidth
                DragRect.Height = userSettings.ImageSelectionModeHeight
            End If
            DrawSelection()
            SelectionRectangleExist = True
        End If

    End Sub

    Private Sub DrawSelection()
        ' Drawing through CreateGraphics is not kept, so the next repaint of RawImage erases it
        ' until DrawSelection runs again.
        Dim MyGraphics As Graphics = Me.RawImage.CreateGraphics
        ' The handles show only while the pointer is over the selection.
        If MouseInRect = False Then
            MyGraphics.DrawRectangle(LinePen(0), DragRect.X, DragRect.Y, DragRect.Width, DragRect.Height)
        Else
            MyGraphics.DrawRectangle(LinePen(1), DragRect.X, DragRect.Y, DragRect.Width, DragRect.Height)
            MyGraphics.FillRectangles(Brushes.White, Adornments)
            MyGraphics.DrawRectangles(Pens.Black, Adornments)
        End If
        MyGraphics.Dispose()
    End Sub
End Class
