' Shows an image file, including multi-page ones, in a window where the user can page through it,
' zoom, pan, turn and print it. openfile picks a decoder: little-endian TIFF files go through the
' WPF TiffBitmapDecoder when syscompatible allows, and otherwise through a GDI+ Bitmap; either way
' the page being shown ends up in img as a GDI+ Bitmap. displaypage brings currentpage into img
' and hands it to one of three layout methods chosen by sizemethod, which size PictureBox1 inside
' Panel1 and give it a scaled copy of img. The page, zoom and turn commands change currentpage,
' scalevalue or img and then run that layout again, and hasrotated tells the page code whether img
' must be reloaded first. Printing resets counters in printimage and then draws one page per
' PrintPage event.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Drawing.RotateFlipType
Imports System.Windows.Media.Imaging

Public Class FormViewer
    ''' <summary>
    ''' Pixel size of img, read again by each layout method before it computes the box size.
    ''' </summary>
    Dim imgwidth As Integer = 0
    Dim imgheight As Integer = 0
    ''' <summary>
    ''' Last mouse-down location, in PictureBox1's own coordinates rather than the panel's.
    ''' </summary>
    Dim startpoint As Point
    ''' <summary>
    ''' When True, Paint draws the Options label over the picture; openfile and panning set it
    ''' False, and a click or any layout sets it True again.
    ''' </summary>
    Dim refreshonoff As Boolean = True
    ''' <summary>
    ''' Zoom factor used only by displayactual; zoomin multiplies it by 1.25, zoomout by 0.8, and
    ''' the fit and width layouts reset it to 1.
    ''' </summary>
    Dim scalevalue As Single = 1
    ''' <summary>
    ''' Layout mode, "actual", "fit" or "width"; displaypage and rotate switch on it, and any other
    ''' value leaves the box as it is.
    ''' </summary>
    Public sizemethod As String = "actual"
    ''' <summary>
    ''' Page count of the open file; 1 until the decoder or GDI+ reports the frame count.
    ''' </summary>
    Public nrpages As Integer = 0
    ''' <summary>
    ''' The page being shown, as a GDI+ Bitmap; every layout method reads its size and resolution,
    ''' and it is replaced on a TIFF decode, a GDI+ reload or a turn.
    ''' </summary>
    Dim img As System.Drawing.Bitmap = Nothing
    ''' <summary>
    ''' Frame dimension passed to SelectActiveFrame in the GDI+ path, taken from the first entry of
    ''' img.FrameDimensionsList.
    ''' </summary>
    Dim oFDimension As System.Drawing.Imaging.FrameDimension
    ''' <summary>
    ''' Zero-based index of the page shown; the title shows it plus one.
    ''' </summary>
    Dim currentpage As Integer = 0
    Dim filename As String
    ''' <summary>
    ''' Separate image opened for printing in the GDI+ path, so printing can select frames without
    ''' touching img; disposed after the last page or on error.
    ''' </summary>
    Dim img_print As System.Drawing.Bitmap = Nothing
    ''' <summary>
    ''' Pages drawn in the current print job, compared with the size of the range to end the job.
    ''' </summary>
    Dim cumprintedpages As Integer = 0
    Dim printedpage As Integer
    ''' <summary>
    ''' Page count captured when printing starts; lastindex in PrintPage is this minus one.
    ''' </summary>
    Dim pgs_print As Integer = 0
    ''' <summary>
    ''' Offset from the first page of the range to the next page to print.
    ''' </summary>
    Dim printedpages As Integer = 0
    Dim printedcopies As Integer = 0
    Dim lastfilename As String = ""
    ''' <summary>
    ''' Box position captured by openfile, which displayactual may restore.
    ''' </summary>
    Dim pb_loc As Point
    ''' <summary>
    ''' Remembered box size; a Width of 0, set by every page change, makes displayactual start the
    ''' box at the origin.
    ''' </summary>
    Dim pb_size As Size
    ''' <summary>
    ''' True once img has been turned; displaypage then shows img as it is instead of decoding the
    ''' page again, and in the GDI+ path the page commands reload the file before they move.
    ''' </summary>
    Dim hasrotated As Boolean = False
    ''' <summary>
    ''' Path of the open file, used to reload pages, to print and to open the default viewer.
    ''' </summary>
    Dim openfilename As String = ""


    ''' <summary>
    ''' WPF decoder over bitmapStream, used only while TiffdecoderON is True.
    ''' </summary>
    Dim TiffDecoder As System.Windows.Media.Imaging.TiffBitmapDecoder
    ''' <summary>
    ''' File stream that stays open while the decoder exists, because frames are decoded from it on
    ''' demand.
    ''' </summary>
    Dim bitmapStream As System.IO.FileStream
    ''' <summary>
    ''' Chooses between the decoder path (True) and the GDI+ SelectActiveFrame path (False) wherever
    ''' a page is loaded or printed.
    ''' </summary>
    Dim TiffdecoderON As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' PictureBox1_MouseDown has no Handles clause, so it is wired up here; without this line
        ' panning would measure from a stale startpoint.
        AddHandler PictureBox1.MouseDown, AddressOf PictureBox1_MouseDown
    End Sub

    ''' <summary>
    ''' Loads a file, counts its pages, titles the window and shows the first page; an empty path
    ''' only resets the title.
    ''' </summary>
    Public Sub openfile(ByVal filename As String)

        ' System.Drawing opens the file itself, so a path joined with "\" is made native first.
        filename = filename.Replace("\"c, Path.DirectorySeparatorChar)

        If filename = "" Then
            Me.Text = ("Image Viewer")
            Exit Sub
        End If
        openfilename = filename
        ' Default page count, kept when neither decoder sets one.
        nrpages = 1

        currentpage = 0
        scalevalue = 1
        ' The box's current position is kept in pb_loc for displayactual.
        pb_loc.X = PictureBox1.Left
        pb_loc.Y = PictureBox1.Top
        Try
            ' Hides the Options label until the user clicks the picture.
            refreshonoff = False

            ' Only the first three bytes are read, to pick the decoder. Read-only and shared, since
            ' bitmapStream may still hold the same file open.
            Dim fstream As New System.IO.FileStream(filename, System.IO.FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim BR As BinaryReader = New BinaryReader(fstream)
            Dim ascii As System.Text.Encoding = System.Text.Encoding.ASCII
            Dim fheadertest As String
            BR.BaseStream.Position = 0
            Dim buffer As Byte() = BR.ReadBytes(3)
            ' ASCII turns the three bytes into a string for the signature test.
            fheadertest = ascii.GetString(buffer)
            fstream.Close()
            fstream.Dispose()


            Try
                If fheadertest = "II*" Then
                    ' The decoder is tried only when syscompatible is True; any failure below
                    ' leaves TiffdecoderON False and falls back to GDI+.
                    If syscompatible Then
                        Try
                            ' The stream of a previously opened file is released before the new
                            ' one is opened.
                            If Not bitmapStream Is Nothing Then
                                bitmapStream.Dispose()
                                bitmapStream = Nothing
                            End If
                            bitmapStream = New System.IO.FileStream(filename, FileMode.Open)
                            Dim DecodeOption As BitmapCreateOptions = BitmapCreateOptions.None
                            Dim CacheOption As BitmapCacheOption = BitmapCacheOption.None
                            ' With BitmapCacheOption.None frames are not cached, so the stream has
                            ' to stay open as long as TiffDecoder is used.
                            TiffDecoder = New System.Windows.Media.Imaging.TiffBitmapDecoder(bitmapStream, DecodeOption, CacheOption)
                            nrpages = TiffDecoder.Frames.Count
                            TiffdecoderON = True
                        Catch ex As Exception
                            TiffdecoderON = False
                        End Try
                    Else
                        TiffdecoderON = False
                    End If
                Else
                    TiffdecoderON = False
                End If
            Catch ex As Exception
                TiffdecoderON = False
            End Try


            ' GDI+ path: the old image is disposed before the new one loads, so img holds only one
            ' file.
            If Not TiffdecoderON Then
                If Not img Is Nothing Then
                    img.Dispose()
                    img = Nothing
                End If
                img = New System.Drawing.Bitmap(filename)

                ' Two half turns cancel out, so a JPEG keeps its orientation; the pair runs only
                ' for JPEG images.
                If img.RawFormat.Equals(Imaging.ImageFormat.Jpeg) Then
                    img.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    img.RotateFlip(RotateFlipType.Rotate180FlipNone)
                End If

                ' The first frame dimension is the one whose frames are counted here and selected
                ' later; in a multi-page TIFF each frame is a page.
                oFDimension = New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                nrpages = img.GetFrameCount(oFDimension)
            End If

            ' originalfilename is set only while empty, so later opens keep the first name in the
            ' title.
            If originalfilename = "" Then
                originalfilename = filename
            End If

            Dim fnametext As String = ""
            If nrpages > 1 Then
                ' Example: the first of three pages gives the name followed by "  page 1 of 3"; a
                ' one-page file shows just the name.
                fnametext = originalfilename + "  page " + (currentpage + 1).ToString + " of " + nrpages.ToString
            Else
                fnametext = originalfilename
            End If

            ' Shorten the file name, if necessary
            Dim shortfilename As String
            ' Long titles keep their last 80 characters behind "...": a 100-character text becomes
            ' "..." plus characters 20 to 99, 83 characters in all.
            If fnametext.Length > 80 Then
                shortfilename = "..." + fnametext.Substring(fnametext.Length - 80)
            Else
                shortfilename = fnametext
            End If

            ' Cleared before displaypage so the first page is decoded or selected fresh rather
            ' than shown as a leftover turned image.
            hasrotated = False
            Me.Text = shortfilename
            displaypage()

            ' The page commands are hidden for one-page files and shown otherwise.
            If nrpages < 2 Then
                Me.NextPageToolStripMenuItem.Visible = False
                Me.FirstPageToolStripMenuItem.Visible = False
                Me.LastPageToolStripMenuItem.Visible = False
                Me.PreviousPageToolStripMenuItem.Visible = False
                Me.PageToolStripMenuItem.Visible = False
                Me.ToolStripSeparatorPages.Visible = False

            Else
                Me.NextPageToolStripMenuItem.Visible = True
                Me.FirstPageToolStripMenuItem.Visible = True
                Me.LastPageToolStripMenuItem.Visible = True
                Me.PreviousPageToolStripMenuItem.Visible = True
                Me.PageToolStripMenuItem.Visible = True
                Me.ToolStripSeparatorPages.Visible = True
            End If

        Catch ex As Exception
            ' Reopen the image in their default viewer
            Dim p As New Process()
            p.StartInfo.FileName = filename
            p.Start()
            ' This runs after any exception in openfile, including a file neither decoder can
            ' read; the viewer closes so no blank window stays behind.
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Releases the decoder's file stream and the shown image, so the file is not held open after
    ''' the form closes.
    ''' </summary>
    Private Sub FormViewer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Not bitmapStream Is Nothing Then
            bitmapStream.Dispose()
            bitmapStream = Nothing
        End If

        If Not img Is Nothing Then
            img.Dispose()
            img = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Keeps Panel1 filling the client area except a 22-pixel strip at the bottom; the picture is
    ''' laid out again only in ResizeEnd.
    ''' </summary>
    Private Sub FormViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        'If the client window changes size, also resize the controls
        Panel1.Height = Me.ClientRectangle.Height - 22
        Panel1.Width = Me.ClientRectangle.Width

    End Sub

    ''' <summary>
    ''' A click turns the Options label back on and repaints, so it reappears after panning has
    ''' hidden it.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

        refreshonoff = True
        PictureBox1.Refresh()

    End Sub

    Private Sub PictureBox1_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox1.MouseEnter



    End Sub

    Private Sub PictureBox1_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox1.MouseLeave

        Me.StatusStrip1.Focus()

    End Sub

    ''' <summary>
    ''' With the left button this pans; with no button it opens the options menu near the visible
    ''' upper-left corner or picks the cursor.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove

        Dim currentkey As Keys
        ' Panning the image with the left button pressed
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Because e is in the box's own coordinates and the box moves with each step, e.X -
            ' startpoint.X stays the offset from the grab point, which keeps that point under the
            ' cursor.
            Dim ptx As Integer = PictureBox1.Left + (e.X - startpoint.X)
            Dim pty As Integer = PictureBox1.Top + (e.Y - startpoint.Y)

            currentkey = ModifierKeys
            ' Panning runs unless exactly Ctrl or exactly Alt is held; the Ctrl branch below does
            ' nothing.
            If currentkey <> Keys.Control And currentkey <> Keys.Alt Then
                ' Panning the image with the left mouse button pressed
                If PictureBox1.Cursor = Cursors.Hand Then
                    refreshonoff = False

                    ' A new position is applied only when it is negative, so the image never moves
                    ' right of or below the panel's origin. Example: Left -100 and a 30-pixel drag
                    ' right gives -70, applied; Left -10 gives 20, ignored.
                    If ptx < 0 Then
                        PictureBox1.Left = ptx
                    End If
                    If pty < 0 Then
                        PictureBox1.Top = pty
                    End If
                End If
            ElseIf currentkey = Keys.Control Then


            End If

        Else
            ' Display option menu if the mouse moves to the upper-left corner
            If e.X < 60 - PictureBox1.Left And e.Y < 40 - PictureBox1.Top Then
                ' Subtracting Left and Top measures from the visible corner: with Left -200, x
                ' must be under 250 in box coordinates. Together the two tests need less than 50
                ' pixels from the left and 40 from the top; a point 55 pixels in and 10 down
                ' triggers neither the menu nor a cursor change.
                If e.X < 50 - PictureBox1.Left And e.Y < 50 - PictureBox1.Top Then
                    ContextMenuStripOptions.Show(New System.Drawing.Point(Me.Left + 8, Me.Top + 30))
                End If

            Else
                ' Display a hand cursor if the image is moved in the window
                If sizemethod = "fit" Then
                    PictureBox1.Cursor = Cursors.Default

                ElseIf maxx > 0 Or maxy > 0 Then
                    ' maxx and maxy, set by the layout methods, are positive when the box is wider
                    ' or taller than the panel, which is when there is something to pan; fit mode
                    ' always gets the default cursor.
                    PictureBox1.Cursor = Cursors.Hand

                Else
                    PictureBox1.Cursor = Cursors.Default
                End If
            End If
        End If

    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs)

        ' Panning in MouseMove measures the drag from this point.
        startpoint = e.Location

    End Sub

    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp

        FormMDI.Focus()

    End Sub

    ''' <summary>
    ''' Draws a half-transparent "Options" tag at the panel's visible upper-left corner; offsetting
    ''' by -Left and -Top keeps it there however far the box is panned.
    ''' </summary>
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint

        If refreshonoff = True And PictureBox1.Image IsNot Nothing Then

            Dim brush As New SolidBrush(Color.FromArgb(128, 12, 95, 161))
            Dim brushwrite As New SolidBrush(Color.White)
            Dim optionsfont As New Font("Segoe UI", 10)

            e.Graphics.FillRectangle(brush, New Rectangle(0 - PictureBox1.Left, 0 - PictureBox1.Top, 56, 12))
            e.Graphics.DrawString("Options", optionsfont, brushwrite, New Point(0 - PictureBox1.Left, -5 - PictureBox1.Top))
            ' Brush, text brush and font are created for each paint and disposed here, so repeated
            ' repaints do not pile up GDI objects.
            brush.Dispose()
            brushwrite.Dispose()
            optionsfont.Dispose()

        End If

    End Sub
    ' Context menu options
    Private Sub ContextMenuStripOptions_MouseLeave(sender As Object, e As EventArgs) Handles ContextMenuStripOptions.MouseLeave

        ContextMenuStripOptions.Hide()

    End Sub

    Private Sub ZoominToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoominToolStripMenuItem.Click

        zoomin()

    End Sub

    ''' <summary>
    ''' In fit mode zoom-in switches to actual size at scalevalue 1, which fit left behind.
    ''' Otherwise scalevalue grows by 25% and displaypage lays the page out again: 1 becomes 1.25,
    ''' then 1.5625, so a 1000-pixel, 100-dpi image goes to 1250 and then 1562 pixels wide. In width
    ''' mode displayfit2width runs and sets scalevalue back to 1.
    ''' </summary>
    Public Sub zoomin()

        ' Increase the image size 25% 
        If sizemethod = "fit" Then
            displayactual()
        Else
            scalevalue *= 1.25
            ' These box sizes are replaced when displaypage calls displayactual, which derives the
            ' size from img and scalevalue.
            PictureBox1.Width = PictureBox1.Width * scalevalue
            PictureBox1.Height = PictureBox1.Height * scalevalue
            displaypage()
            FormMDI.Focus()
        End If

    End Sub

    Private Sub ZoomoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomoutToolStripMenuItem.Click

        zoomout()

    End Sub

    ''' <summary>
    ''' Any mode other than actual switches to fit. In actual mode scalevalue shrinks to four
    ''' fifths: 1.25 goes back to 1 and 1 goes to 0.8, so a 1000-pixel, 100-dpi image becomes 800
    ''' wide.
    ''' </summary>
    Public Sub zoomout()

        'Decrease the image size 20% 
        If sizemethod <> "actual" Then
            displayfit()
        Else
            scalevalue = (scalevalue / 5) * 4
            PictureBox1.Width = PictureBox1.Width * scalevalue
            PictureBox1.Height = PictureBox1.Height * scalevalue
            displaypage()
            FormMDI.Focus()
        End If

    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click

        displayfit2width()

    End Sub

    ''' <summary>
    ''' Sizes the box to the panel width less 8 pixels and takes the height from the image's
    ''' physical aspect ratio. Example: 2480 x 3508 pixels at 300 dpi in a 608-pixel panel gives
    ''' width 600 and height 600 / 8.27 * 11.69, about 849.
    ''' </summary>
    Public Sub displayfit2width()

        Try
            sizemethod = "width"
            scalevalue = 1
            PictureBox1.Top = 0
            PictureBox1.Left = 0

            imgwidth = img.Width
            imgheight = img.Height
            ' Pixels divided by dpi, times 100, gives 100 box pixels per inch of image.
            PictureBox1.Width = imgwidth / img.HorizontalResolution * 100
            PictureBox1.Height = imgheight / img.VerticalResolution * 100
            PictureBox1.Width = Panel1.Width - 8
            PictureBox1.Left = 0
            'Taking the height for the reduced width image
            PictureBox1.Height = ((PictureBox1.Width) / (imgwidth / img.HorizontalResolution) * (imgheight) / (img.VerticalResolution))

            ' GetThumbnailImage gives a copy of img scaled to exactly the box size.
            PictureBox1.Image = img.GetThumbnailImage(PictureBox1.Width, PictureBox1.Height, Nothing, IntPtr.Zero)

            ' When the image is within 20 pixels of the panel height or taller, the locked
            ' vertical offset lockpany is applied; a shorter image starts at the top.
            If Panel1.Height - PictureBox1.Height < 20 Then
                PictureBox1.Top = lockpany
            Else
                PictureBox1.Top = 0
            End If

            ' Overflow past the panel, which MouseMove uses to choose the hand cursor; a negative
            ' value means the image fits.
            maxx = PictureBox1.Width - Panel1.Width
            maxy = PictureBox1.Height - Panel1.Height

            refreshonoff = True
            PictureBox1.Refresh()
            ToolStripStatusLabel8.Text = "size=width"
            FormMDI.Focus()

        Catch ex As Exception
            ' Any failure, for example img being Nothing, leaves the layout as it was and only
            ' moves focus.
            FormMDI.Focus()
        End Try

    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click

        displayactual()

    End Sub

    ''' <summary>
    ''' Shows img at 100 box pixels per inch times scalevalue. Example: 1700 x 2200 pixels at 200
    ''' dpi with scalevalue 1.25 gives 1062 x 1375, since 1062.5 rounds to the even integer.
    ''' </summary>
    Public Sub displayactual()

        ' Load currently an image in its initial size 
        Try
            sizemethod = "actual"
            ' A pb_size.Width of 0, set by each page change, starts the box at the origin;
            ' otherwise pb_loc is restored only when pb_size is within 10 pixels of img in both
            ' directions.
            If pb_size.Width = 0 Then
                PictureBox1.Left = 0
                PictureBox1.Top = 0
            Else
                If Math.Abs(pb_size.Width - img.Width) < 10 And Math.Abs(pb_size.Height - img.Height) < 10 Then
                    PictureBox1.Left = pb_loc.X
                    PictureBox1.Top = pb_loc.Y
                Else
                    PictureBox1.Left = 0
                    PictureBox1.Top = 0
                End If
            End If
            imgwidth = img.Width
            imgheight = img.Height
            PictureBox1.Width = imgwidth / img.HorizontalResolution * 100 * scalevalue
            PictureBox1.Height = imgheight / img.VerticalResolution * 100 * scalevalue
            PictureBox1.Image = img.GetThumbnailImage(PictureBox1.Width, PictureBox1.Height, Nothing, IntPtr.Zero)
            ' Each offset follows the lock only when the image is within 20 pixels of the panel or
            ' larger in that direction; otherwise that side starts at 0.
            If Panel1.Width - PictureBox1.Width < 20 Then
                PictureBox1.Left = lockpanx
            Else
                PictureBox1.Left = 0
            End If
            If Panel1.Height - PictureBox1.Height < 20 Then
                PictureBox1.Top = lockpany
            Else
                PictureBox1.Top = 0
            End If

            maxx = PictureBox1.Width - Panel1.Width
            maxy = PictureBox1.Height - Panel1.Height

            refreshonoff = True
            PictureBox1.Refresh()
            PictureBox1.Image = img.GetThumbnailImage(PictureBox1.Width, PictureBox1.Height, Nothing, IntPtr.Zero)
            FormMDI.Focus()
            ToolStripStatusLabel8.Text = "size=actual"
        Catch ex As Exception
            FormMDI.Focus()
        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click

        displayfit()

    End Sub

    ''' <summary>
    ''' Fits the whole page in the panel: the smaller of the two panel-to-box ratios decides which
    ''' side fills. Example: a 827 x 1169 box in a 600 x 900 panel gives 0.726 against 0.770, so the
    ''' width becomes 600 and the height about 849.
    ''' </summary>
    Public Sub displayfit()

        Dim scalevaluex As Single
        Dim scalevaluey As Single

        Try
            sizemethod = "fit"
            ' Fit ignores zoom, so scalevalue returns to 1 and a later switch to actual starts at
            ' true size.
            scalevalue = 1
            PictureBox1.Top = 0
            PictureBox1.Left = 0

            imgwidth = img.Width
            imgheight = img.Height
            PictureBox1.Width = imgwidth / img.HorizontalResolution * 100
            PictureBox1.Height = imgheight / img.VerticalResolution * 100

            PictureBox1.Left = 0
            PictureBox1.Top = 0
            'Calculate scaling
            scalevaluex = Panel1.Width / PictureBox1.Width
            scalevaluey = Panel1.Height / PictureBox1.Height
            'Scaling horizontally
            If scalevaluex <= scalevaluey Then
                PictureBox1.Width = Panel1.Width
                PictureBox1.Height = ((PictureBox1.Width) / (imgwidth / img.HorizontalResolution) * (imgheight / img.VerticalResolution))
                'Scaling vertically 
            Else
                PictureBox1.Height = Panel1.Height
                PictureBox1.Width = ((PictureBox1.Height) / (imgheight / img.VerticalResolution) * (imgwidth / img.HorizontalResolution))
            End If

            maxx = PictureBox1.Width - Panel1.Width
            maxy = PictureBox1.Height - Panel1.Height

            refreshonoff = True
            PictureBox1.Refresh()
            PictureBox1.Image = img.GetThumbnailImage(PictureBox1.Width, PictureBox1.Height, Nothing, IntPtr.Zero)
            FormMDI.Focus()
            ToolStripStatusLabel8.Text = "size=fit"
        Catch ex As Exception
            FormMDI.Focus()
        End Try

    End Sub

    Private Sub NextPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NextPageToolStripMenuItem.Click

        nextpage()

    End Sub

    ''' <summary>
    ''' Moves one page on and does nothing on the last page. Example: with 3 pages, currentpage 2
    ''' meets 2 &gt;= 2 and the method returns.
    ''' </summary>
    Public Sub nextpage()

        If currentpage >= nrpages - 1 Then Exit Sub
        Dim shortfilename As String

        Try
            ' A rotated GDI+ image is reloaded from openfilename so the new page starts
            ' unrotated. In the TIFF decoder path each page is decoded fresh from the decoder, so
            ' no reload is done here.
            If hasrotated Then
                If Not TiffdecoderON Then
                    If Not img Is Nothing Then
                        img.Dispose()
                        img = Nothing
                    End If

                    img = New System.Drawing.Bitmap(openfilename)
                    oFDimension = New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                    hasrotated = False
                End If
            End If
            
            currentpage += 1
            If TiffdecoderON Then
                Try
                    ' The WPF frame is re-encoded as BMP in memory so it can be loaded as the GDI+
                    ' Bitmap that the layout code works with.
                    Dim FrameD As BitmapFrame = TiffDecoder.Frames(currentpage)
                    Using tiffstream As New MemoryStream()
                        Dim encoder As System.Windows.Media.Imaging.BmpBitmapEncoder = New System.Windows.Media.Imaging.BmpBitmapEncoder()
                        encoder.Frames.Add(BitmapFrame.Create(FrameD))
                        encoder.Save(tiffstream)
                        ' The previous page image is disposed before img is replaced.
                        If Not img Is Nothing Then img.Dispose()
                        img = New Bitmap(tiffstream)
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Beep()
                End Try
            Else
                ' GDI+ path: the same Bitmap switches its active frame instead of loading a new
                ' image.
                img.SelectActiveFrame(oFDimension, currentpage)
            End If

            ' Shorten the file name, if necessary
            Dim fnametext As String = originalfilename + "  page " + (currentpage + 1).ToString + " of " + nrpages.ToString

            If fnametext.Length > 80 Then
                shortfilename = "..." + fnametext.Substring(fnametext.Length - 80)
            Else
                shortfilename = fnametext
            End If
            Me.Text = shortfilename


        Catch ex As Exception
            ' A failure only beeps; displaypage still runs below.
            Beep()
        End Try
        ' Width 0 makes displayactual put the new page at the origin instead of restoring pb_loc.
        pb_size.Width = 0
        displaypage()
    End Sub

    Private Sub PreviousPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviousPageToolStripMenuItem.Click

        previouspage()

    End Sub

    ''' <summary>
    ''' Mirror of nextpage, one page back; on page 0 it does nothing.
    ''' </summary>
    Public Sub previouspage()

        If currentpage <= 0 Then Exit Sub
        Dim shortfilename As String

        Try
            If hasrotated Then
                If Not TiffdecoderON Then
                    If Not img Is Nothing Then
                        img.Dispose()
                        img = Nothing
                    End If
                    img = New System.Drawing.Bitmap(openfilename)
                    oFDimension = New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                    hasrotated = False
                End If
            End If

            currentpage -= 1
            If TiffdecoderON Then
                Try
                    Dim FrameD As BitmapFrame = TiffDecoder.Frames(currentpage)
                    Using tiffstream As New MemoryStream()
                        Dim encoder As System.Windows.Media.Imaging.BmpBitmapEncoder = New System.Windows.Media.Imaging.BmpBitmapEncoder()
                        encoder.Frames.Add(BitmapFrame.Create(FrameD))
                        encoder.Save(tiffstream)
                        If Not img Is Nothing Then img.Dispose()
                        img = New Bitmap(tiffstream)
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Beep()
                End Try
            Else
                img.SelectActiveFrame(oFDimension, currentpage)
            End If

            ' Shorten the file name, if necessary
            Dim fnametext As String = originalfilename + "  page " + (currentpage + 1).ToString + " of " + nrpages.ToString

            If fnametext.Length > 80 Then
                shortfilename = "..." + fnametext.Substring(fnametext.Length - 80)
            Else
                shortfilename = fnametext
            End If
            Me.Text = shortfilename


        Catch ex As Exception
            Beep()
        End Try
        pb_size.Width = 0
        displaypage()
    End Sub

    Private Sub FirstPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FirstPageToolStripMenuItem.Click

        firstpage()

    End Sub

    ''' <summary>
    ''' Jumps to index 0 by the same steps as nextpage, with no bounds guard because 0 is a valid
    ''' index for any file.
    ''' </summary>
    Public Sub firstpage()

        Dim shortfilename As String
        Try
            If hasrotated Then
                If Not TiffdecoderON Then
                    If Not img Is Nothing Then
                        img.Dispose()
                        img = Nothing
                    End If
                    img = New System.Drawing.Bitmap(openfilename)
                    oFDimension = New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                    hasrotated = False
                End If
            End If

            currentpage = 0
            If TiffdecoderON Then
                Try
                    Dim FrameD As BitmapFrame = TiffDecoder.Frames(currentpage)
                    Using tiffstream As New MemoryStream()
                        Dim encoder As System.Windows.Media.Imaging.BmpBitmapEncoder = New System.Windows.Media.Imaging.BmpBitmapEncoder()
                        encoder.Frames.Add(BitmapFrame.Create(FrameD))
                        encoder.Save(tiffstream)
                        If Not img Is Nothing Then img.Dispose()
                        img = New Bitmap(tiffstream)
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Beep()
                End Try
            Else
                img.SelectActiveFrame(oFDimension, currentpage)
            End If

            ' Shorten the file name, if necessary
            Dim fnametext As String = originalfilename + "  page " + (currentpage + 1).ToString + " of " + nrpages.ToString

            If fnametext.Length > 80 Then
                shortfilename = "..." + fnametext.Substring(fnametext.Length - 80)
            Else
                shortfilename = fnametext
            End If
            Me.Text = shortfilename


        Catch ex As Exception
            Beep()
        End Try
        pb_size.Width = 0
        displaypage()
    End Sub

    Private Sub LastPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LastPageToolStripMenuItem.Click

        lastpage()

    End Sub

    ''' <summary>
    ''' Jumps to nrpages - 1 by the same steps as nextpage; for a 5-page file that is index 4.
    ''' </summary>
    Public Sub lastpage()

        Dim shortfilename As String

        Try
            If hasrotated Then
                If Not TiffdecoderON Then
                    If Not img Is Nothing Then
                        img.Dispose()
                        img = Nothing
                    End If
                    img = New System.Drawing.Bitmap(openfilename)
                    oFDimension = New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                    hasrotated = False
                End If
            End If

            currentpage = nrpages - 1
            If TiffdecoderON Then
                Try
                    Dim FrameD As BitmapFrame = TiffDecoder.Frames(currentpage)
                    Using tiffstream As New MemoryStream()
                        Dim encoder As System.Windows.Media.Imaging.BmpBitmapEncoder = New System.Windows.Media.Imaging.BmpBitmapEncoder()
                        encoder.Frames.Add(BitmapFrame.Create(FrameD))
                        encoder.Save(tiffstream)
                        If Not img Is Nothing Then img.Dispose()
                        img = New Bitmap(tiffstream)
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Beep()
                End Try
            Else
                img.SelectActiveFrame(oFDimension, currentpage)
            End If

            ' Shorten the file name, if necessary
            Dim fnametext As String = originalfilename + "  page " + (currentpage + 1).ToString + " of " + nrpages.ToString

            If fnametext.Length > 80 Then
                shortfilename = "..." + fnametext.Substring(fnametext.Length - 80)
            Else
                shortfilename = fnametext
            End If
            Me.Text = shortfilename


        Catch ex As Exception
            Beep()
        End Try
        pb_size.Width = 0
        displaypage()
    End Sub

    Private Sub PageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PageToolStripMenuItem.Click

        anypage()

    End Sub

    ''' <summary>
    ''' Asks for a 1-based page number and shows that page by the same steps as nextpage.
    ''' </summary>
    Public Sub anypage()

        Dim ipage As Integer
        Dim strpage As String
        Dim shortfilename As String

        strpage = InputBox("Select a page number between 1 and " + nrpages.ToString + ".")
        ' Val reads the leading number, so Cancel or plain text gives 0, which is rejected; "2.7"
        ' becomes 3 on assignment to Integer, and "2.5" becomes 2 by banker's rounding.
        ipage = Val(strpage)
        ' The valid range is 1 to nrpages: for 5 pages, 5 is accepted as index 4 and 6 is
        ' rejected.
        If ipage > 0 And ipage < nrpages + 1 Then
        Else
            MessageBox.Show("Invalid page number", "Invalid page number", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Lets the form repaint where the input box was before the page is decoded.
        System.Windows.Forms.Application.DoEvents()
        Try
            If hasrotated Then
                If Not TiffdecoderON Then
                    If Not img Is Nothing Then
                        img.Dispose()
                        img = Nothing
                    End If
                    img = New System.Drawing.Bitmap(openfilename)
                    oFDimension = New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                    hasrotated = False
                End If
            End If

            currentpage = ipage - 1
            If TiffdecoderON Then
                Try
                    Dim FrameD As BitmapFrame = TiffDecoder.Frames(currentpage)
                    Using tiffstream As New MemoryStream()
                        Dim encoder As System.Windows.Media.Imaging.BmpBitmapEncoder = New System.Windows.Media.Imaging.BmpBitmapEncoder()
                        encoder.Frames.Add(BitmapFrame.Create(FrameD))
                        encoder.Save(tiffstream)
                        If Not img Is Nothing Then img.Dispose()
                        img = New Bitmap(tiffstream)
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Beep()
                End Try
            Else
                img.SelectActiveFrame(oFDimension, currentpage)
            End If

            ' Shorten the file name, if necessary
            Dim fnametext As String = originalfilename + "  page " + (currentpage + 1).ToString + " of " + nrpages.ToString

            If fnametext.Length > 80 Then
                shortfilename = "..." + fnametext.Substring(fnametext.Length - 80)
            Else
                shortfilename = fnametext
            End If
            Me.Text = shortfilename


        Catch ex As Exception
            Beep()
        End Try
        pb_size.Width = 0
        displaypage()
    End Sub

    ''' <summary>
    ''' Decodes currentpage into img and lays it out for sizemethod. After a turn, img already
    ''' holds the page (turned, or as the page change decoded it) and is not decoded again.
    ''' Only "actual", "fit" and "width" trigger a layout. Zoom is enabled only in actual mode.
    ''' </summary>
    Sub displaypage()

        If TiffdecoderON And Not hasrotated Then
            Try
                Dim FrameD As BitmapFrame = TiffDecoder.Frames(currentpage)
                ' Same BMP-in-memory conversion as in the page commands, here for currentpage.
                Using tiffstream As New MemoryStream()
                    Dim encoder As System.Windows.Media.Imaging.BmpBitmapEncoder = New System.Windows.Media.Imaging.BmpBitmapEncoder()
                    encoder.Frames.Add(BitmapFrame.Create(FrameD))
                    encoder.Save(tiffstream)
                    If Not img Is Nothing Then img.Dispose()
                    img = New Bitmap(tiffstream)
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Beep()
            End Try
        ElseIf Not hasrotated Then
            ' A turned image is a one-frame copy of the current page and is shown as it is.
            img.SelectActiveFrame(oFDimension, currentpage)
            ' A resolution of 0 would make the layout divide by zero; 100 dpi maps one image pixel
            ' to one box pixel.
            If img.HorizontalResolution = 0 Then img.SetResolution(100, 100)
        End If

        Select Case sizemethod
            
            Case "actual"
                displayactual()
            Case "fit"
                displayfit()
            Case "width"
                displayfit2width()
        End Select
        
        If sizemethod = "actual" Then
            ZoominToolStripMenuItem.Enabled = True
            ZoomoutToolStripMenuItem.Enabled = True
        Else
            ZoominToolStripMenuItem.Enabled = False
            ZoomoutToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Sets up the print dialog for all pages of the open file and prints if the user confirms;
    ''' PrintDocument1 then raises PrintPage once per page until HasMorePages is False. Nothing
    ''' happens when the file does not exist.
    ''' </summary>
    Public Sub printimage(ByVal filename As String)


        Try
            If File.Exists(filename) Then
                ' The page count and the counters are reset so PrintPage starts at the first page
                ' of the chosen range.
                pgs_print = nrpages
                printedcopies = 0
                printedpages = 0
                cumprintedpages = 0
                PrintDialog1.Document = PrintDocument1

                PrintDocument1.PrinterSettings.FromPage = 1
                PrintDocument1.PrinterSettings.ToPage = pgs_print
                PrintDocument1.PrinterSettings.MinimumPage = 1
                PrintDocument1.PrinterSettings.MaximumPage = pgs_print
                PrintDocument1.PrinterSettings.Copies = 1
                ' Page ranges are offered only for files with two or more pages.
                If pgs_print < 2 Then
                    PrintDialog1.AllowSomePages = False
                Else
                    PrintDialog1.AllowSomePages = True
                End If
                If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Only the GDI+ path opens its own image; the decoder path reads frames from
                    ' TiffDecoder.
                    If Not TiffdecoderON Then
                        img_print = New System.Drawing.Bitmap(filename)
                    End If
                    PrintDocument1.Print()
                End If

            End If

        Catch ex As Exception
            ' img_print is released on error so the file is not kept open.
            If Not img_print Is Nothing Then
                img_print.Dispose()
                img_print = Nothing
            End If
            MessageBox.Show(ex.Message, "Error*", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Draws one page per call, the page at fromPage plus printedpages, scaled down only if it is
    ''' larger than the paper.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Try
            Dim pageimg As Bitmap = Nothing
            Dim HRes As Single = 0
            Dim VRes As Single = 0
            Dim wwidth As Single = 0
            Dim hheight As Single = 0
            Dim realheight As Integer
            Dim realwidth As Integer
            Dim paperwidth, paperheight, copies, lastindex As Integer
            Dim scalevalue As Single
            Dim scalevalueW As Single
            Dim scalevalueH As Single
            Dim rect_img As Rectangle
            Dim fromPage As Integer
            Dim toPage As Integer

            lastindex = pgs_print - 1
            ' Page bounds are in hundredths of an inch; 50 and 37 are subtracted to give the
            ' drawable size.
            paperwidth = PrintDocument1.DefaultPageSettings.Bounds.Width - 50
            paperheight = PrintDocument1.DefaultPageSettings.Bounds.Height - 37
            copies = PrintDocument1.PrinterSettings.Copies
            PrintDocument1.DocumentName = New FileInfo(openfilename).FullName


            If copies = 0 Then
                copies = 1                                                                  ' Look an extra option in the Print-setup dialogue box
            End If

            ' All pages maps to indexes 0 to lastindex; a chosen range is turned from 1-based to
            ' 0-based, with a ToPage of 0 meaning the last page. Example: pages 2 to 4 of 5 give
            ' fromPage 1 and toPage 3.
            If PrintDialog1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages Then
                fromPage = 0
                toPage = lastindex
            Else
                fromPage = PrintDocument1.PrinterSettings.FromPage
                toPage = PrintDocument1.PrinterSettings.ToPage
                If fromPage > 0 Then
                    fromPage = fromPage - 1
                End If
                If toPage = 0 Then
                    toPage = lastindex
                Else
                    toPage = toPage - 1
                End If

            End If
            If Not pageimg Is Nothing Then
                pageimg.Dispose()
                pageimg = Nothing
            End If
            If TiffdecoderON Then
                Try
                    ' The frame index is the start of the range plus the pages already printed: 1,
                    ' 2 and 3 in the example above.
                    Dim FrameD As BitmapFrame = TiffDecoder.Frames(printedpages + fromPage)
                    Using tiffstream As New MemoryStream()
                        Dim encoder As System.Windows.Media.Imaging.BmpBitmapEncoder = New System.Windows.Media.Imaging.BmpBitmapEncoder()
                        encoder.Frames.Add(BitmapFrame.Create(FrameD))
                        encoder.Save(tiffstream)
                        pageimg = New Bitmap(tiffstream)
                    End Using
                Catch ex As Exception
                    img_print.SelectActiveFrame(oFDimension, printedpages + fromPage)
                    pageimg = New Bitmap(img_print)
                    If img_print.HorizontalResolution > 0 Then pageimg.SetResolution(img_print.HorizontalResolution, img_print.VerticalResolution)
                End Try
            Else
                img_print.SelectActiveFrame(oFDimension, printedpages + fromPage)
                ' A copy holds the selected frame; Clone gives the first under libgdiplus.
                pageimg = New Bitmap(img_print)
                ' The copy's dpi is set from the source so that the physical size computed below
                ' stays true.
                If img_print.HorizontalResolution > 0 Then pageimg.SetResolution(img_print.HorizontalResolution, img_print.VerticalResolution)
            End If
            'Doevents is important : with printing in thread was a problem
            Application.DoEvents()
            printedpages = printedpages + 1
            cumprintedpages = cumprintedpages + 1
            ' Dividing pixels by dpi/100 gives hundredths of an inch, the default unit of the
            ' printer Graphics. Example: 2550 pixels at 300 dpi give 850, that is 8.5 inches; a
            ' dpi of 0 is treated as 100.
            HRes = pageimg.HorizontalResolution / 100
            VRes = pageimg.VerticalResolution / 100
            If HRes = 0 Then HRes = 1
            If VRes = 0 Then VRes = 1
            wwidth = pageimg.Width / HRes
            hheight = pageimg.Height / VRes
            realheight = hheight
            realwidth = wwidth

            ' A larger image shrinks by the smaller of the two ratios so both sides fit. Example:
            ' 850 x 1100 on 800 x 1063 gives 0.941 and 0.966, so 0.941 is used, about 800 x 1035.
            If realwidth > paperwidth Or realheight > paperheight Then
                scalevalueW = paperwidth / realwidth
                scalevalueH = paperheight / realheight
                If scalevalueW > scalevalueH Then
                    scalevalue = scalevalueH
                Else
                    scalevalue = scalevalueW
                End If
            Else
                scalevalue = 1
            End If
            rect_img = New Rectangle(0, 0, realwidth * scalevalue, realheight * scalevalue)
            e.Graphics.DrawImage(pageimg, rect_img)
            pageimg.Dispose()

            e.HasMorePages = False
            ' The job ends once the count reaches the size of the range: pages 2 to 4 give 3, so
            ' the third call ends it and releases img_print.
            If cumprintedpages >= (toPage - fromPage + 1) Then
                e.HasMorePages = False
                If Not img_print Is Nothing Then
                    img_print.Dispose()
                    img_print = Nothing
                End If

            Else
                e.HasMorePages = True
            End If

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            If Not img_print Is Nothing Then
                img_print.Dispose()
                img_print = Nothing
            End If
            ' Any error stops the job and releases img_print.
            e.HasMorePages = False
            MessageBox.Show("Error printing. " + ex.Message, "Error**", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' After a resize, fit and width are laid out again for the new panel size; actual keeps its
    ''' size.
    ''' </summary>
    Private Sub FormViewer_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        Select Case sizemethod
            Case "fit"
                displayfit()
            Case "width"
                displayfit2width()
        End Select

        FormMDI.Focus()

    End Sub

    Private Sub RotateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RotateToolStripMenuItem.Click
        rotate(90)
    End Sub

    Private Sub RotateUpsideToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RotateUpsideToolStripMenuItem.Click
        rotate(180)
    End Sub

    Private Sub RotateCounterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RotateCounterToolStripMenuItem.Click
        rotate(270)
    End Sub

    ''' <summary>
    ''' Turns img clockwise by r degrees and lays it out again in the current mode.
    ''' </summary>
    Public Sub rotate(ByVal r As Integer)

        ' A copy is turned: libgdiplus fails to turn a bitmap that has given a thumbnail.
        Dim turned As New Bitmap(img)
        ' A copied Bitmap does not keep the source dpi, so it is set again here; the layout math
        ' divides by it.
        turned.SetResolution(img.HorizontalResolution, img.VerticalResolution)
        img.Dispose()
        img = turned
        ' Only 90, 180 and 270 turn the image; any other r leaves the pixels as they are but still
        ' marks img as turned.
        Select Case r
            Case 90
                img.RotateFlip(Rotate90FlipNone)
            Case 180
                img.RotateFlip(Rotate180FlipNone)
            Case 270
                img.RotateFlip(Rotate270FlipNone)
        End Select
        ' Marks img as turned so displaypage does not decode over it; a page change in the GDI+
        ' path reloads the file first.
        hasrotated = True

        ' Turns by 90 or 270 swap width and height; the layout methods read img.Width and
        ' img.Height again, so the box takes the new shape.
        Select Case sizemethod
            Case "actual"
                displayactual()
            Case "fit"
                displayfit()
            Case "width"
                displayfit2width()
        End Select
        FormMDI.Focus()
    End Sub

    ''' <summary>
    ''' Places the form at the screen's top-left corner, 600 wide and at most 1000 high: a
    ''' 1040-pixel working area gives 1000, a 900-pixel one gives 860.
    ''' </summary>
    Private Sub FormViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Panel1.Top = 0
        Panel1.Left = 0
        Panel1.Height = Me.ClientRectangle.Height - 22
        Panel1.Width = Me.ClientRectangle.Width
        scalevalue = 1
        Me.Left = 0
        Me.Top = 0
        Me.Height = Math.Min(1000, Screen.PrimaryScreen.WorkingArea.Height - 40)
        Me.Width = 600
        sizemethod = "actual"

    End Sub

    Private Sub ToolStripStatusLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel1.Click

        showhelp()

    End Sub

    ''' <summary>
    ''' Shows a fixed help text in a message box and then returns focus to FormMDI.
    ''' </summary>
    Public Sub showhelp()

        Dim helptext As String = "The image viewer is very basic, intended mainly for viewing multi-page Tiff files for document indexing. It does not support PDF files. "
        helptext = helptext + vbCrLf + vbCrLf + "Instead of scrollbars, use panning; with the left mouse pressed, move the image in any direction. Resize the window by dragging the grip handle in the bottom-right corner."
        helptext = helptext + vbCrLf + vbCrLf + "For display options, move the cursor to the upper-left corner of the image and select the option. Or, select 'Options' in the task bar. "
        helptext = helptext + vbCrLf + vbCrLf + "The Zoom options are active only in Actual-size mode. If you zoom-in while in in'Fit-size' mode, the image is displayed in Actual-size; if you zoom-out while in Width-size, the image is displayed in Fit-size."
        helptext = helptext + vbCrLf + vbCrLf + "The Rotation option rotates the image clockwise; counter-clockwise if you press the CTRL key."
        helptext = helptext + vbCrLf + vbCrLf + "There may be situations when you would like files to opened always at a fixed panning offset. Pan the image to the desired location, then, in the Options menu, press ‘Automatic image offset’. To cancel, select the ‘Cancel image offset’. "
        helptext = helptext + vbCrLf + vbCrLf + "Resize the window by dragging the grip handle in the bottom-right corner. "

        MessageBox.Show(helptext, "Help", MessageBoxButtons.OK)
        FormMDI.Focus()

    End Sub

    Private Sub ToolStripStatusLabel2_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel2.Click

        ContextMenuStripOptions.Show(New System.Drawing.Point(Me.Left + 8, Me.Top + 30))

    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click

        showhelp()

    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens openfilename with the program the system associates with it; a failure is shown as a
    ''' warning and the form stays open.
    ''' </summary>
    Private Sub DefaultViewerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefaultViewerToolStripMenuItem.Click
        Try
            Dim p As New Process()
            p.StartInfo.FileName = openfilename
            p.Start()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Open default viewer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click

        printimage(openfilename)

    End Sub

    Private Sub ToolStripStatusLabel3_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel3.Click
        zoomin()
        StatusStrip1.Focus()
    End Sub

    Private Sub ToolStripStatusLabel4_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel4.Click
        zoomout()
        StatusStrip1.Focus()
    End Sub

    Private Sub ToolStripStatusLabel5_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel5.Click
        nextpage()

        StatusStrip1.Focus()

    End Sub

    Private Sub ToolStripStatusLabel6_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel6.Click
        previouspage()

        StatusStrip1.Focus()

    End Sub

    ''' <summary>
    ''' Ctrl turns counter-clockwise (270); otherwise the turn is clockwise (90).
    ''' </summary>
    Private Sub ToolStripStatusLabel9_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel9.Click
        If ModifierKeys = Keys.Control Then
            rotate(270)
        Else
            rotate(90)
        End If

        StatusStrip1.Focus()
    End Sub

    ''' <summary>
    ''' Stores the current pan as lockpanx and lockpany; displayactual and displayfit2width apply
    ''' them to images large enough to pan. The status label appears only when an offset is
    ''' negative, that is, when the image has actually been panned.
    ''' </summary>
    Private Sub LockPanningToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LockPanningToolStripMenuItem.Click

        lockpanx = PictureBox1.Left
        lockpany = PictureBox1.Top
        UnlockPanToolStripMenuItem.Enabled = True
        If lockpanx < 0 Or lockpany < 0 Then
            ToolStripStatusLabel7.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Resets the lock to 0 so later layouts start at the origin, and disables or hides its
    ''' controls.
    ''' </summary>
    Private Sub UnlockPanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnlockPanToolStripMenuItem.Click

        lockpanx = 0
        lockpany = 0
        UnlockPanToolStripMenuItem.Enabled = False
        ToolStripStatusLabel7.Visible = False

    End Sub

    ''' <summary>
    ''' Same reset as UnlockPan, after the user confirms.
    ''' </summary>
    Private Sub ToolStripStatusLabel7_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel7.Click
        Dim msg As String
        msg = "The images are opened with an initial offset. Do you wish to cancel the offset?"
        If MessageBox.Show(msg, "Automatic image offset", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            lockpanx = 0
            lockpany = 0
            UnlockPanToolStripMenuItem.Enabled = False
            ToolStripStatusLabel7.Visible = False
        End If

    End Sub

End Class
