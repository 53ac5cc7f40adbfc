Imports System.Drawing.Imaging

''' <summary>
''' xUnit builds a new instance for each test and calls Dispose after it, so each test gets its own
''' viewer folder, deleted with all its images.
''' </summary>
Public Class ViewerTests
    Implements IDisposable

    ''' <summary>
    ''' The images of one test, kept out of the folder where file dialogs open and deleted after it.
    ''' </summary>
    Private ReadOnly folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(UI.Folder, "viewer")).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Writes an uncompressed little-endian grey TIFF, since libgdiplus cannot SaveAdd pages. Page n
    ''' is (100 + 100 n) x 300 pixels at 100 dpi, with a black square 40 n pixels wide.
    ''' </summary>
    Public Shared Function MakeTiff(ByVal file As String, ByVal pages As Integer) As String
        ' Layout: an 8-byte header, then for each page its pixel bytes, the resolution rational
        ' and the page's directory. The header and each directory end in a four-byte pointer that
        ' is patched later to point at the next directory.
        Using w As New IO.BinaryWriter(IO.File.Create(file))
            w.Write(New Byte() {&H49, &H49, 42, 0})
            ' The first-directory pointer at offset 4 is written as 0 and patched once the first
            ' directory's position is known.
            w.Write(0)
            ' link holds the offset of the pointer that still waits for the next directory's
            ' position.
            Dim link As Long = 4
            For n As Integer = 1 To pages
                Dim wd As Integer = 100 + 100 * n, ht As Integer = 300
                ' One byte per pixel, row by row, as a single strip starting here; page 1 takes
                ' 200 × 300 = 60000 bytes from offset 8.
                Dim data As Long = w.BaseStream.Position
                For y As Integer = 0 To ht - 1
                    For x As Integer = 0 To wd - 1
                        ' 0 is black and 255 white, so the square covers x below 40 n and y below
                        ' 40.
                        w.Write(CByte(If(x < 40 * n AndAlso y < 40, 0, 255)))
                    Next
                Next
                ' Both resolution entries point at this one rational, 100/1, with the unit entry
                ' set to inches.
                Dim res As Long = w.BaseStream.Position
                w.Write(100) : w.Write(1)
                Dim ifd As Long = w.BaseStream.Position
                ' Patches the pending pointer with this directory's offset, then returns to the
                ' end to append. For page 1 the directory sits at 60016, after 60000 pixel bytes
                ' and the 8-byte rational.
                w.Seek(CInt(link), IO.SeekOrigin.Begin) : w.Write(CInt(ifd)) : w.Seek(0, IO.SeekOrigin.End)
                ' Entries are in ascending tag order, as TIFF requires: width, height, 8 bits, no
                ' compression, black-is-zero, strip offset, one sample, rows per strip, strip
                ' size, the two resolutions and the unit.
                Dim tags()() As Integer = {({256, 4, wd}), ({257, 4, ht}), ({258, 3, 8}), ({259, 3, 1}), ({262, 3, 1}), ({273, 4, CInt(data)}),
                                           ({277, 3, 1}), ({278, 4, ht}), ({279, 4, wd * ht}), ({282, 5, CInt(res)}), ({283, 5, CInt(res)}), ({296, 3, 2})}
                w.Write(CShort(tags.Length))
                For Each t As Integer() In tags
                    ' Each entry is 12 bytes: tag, type, a count of 1 and a four-byte value. A
                    ' type-3 SHORT is padded with a zero SHORT; other types write a full Integer,
                    ' and for the rationals that Integer is their offset.
                    w.Write(CShort(t(0))) : w.Write(CShort(t(1))) : w.Write(1)
                    If t(1) = 3 Then w.Write(CShort(t(2))) : w.Write(CShort(0)) Else w.Write(t(2))
                Next
                ' The next-directory pointer follows the entries and stays 0 on the last page,
                ' which ends the chain; for page 1 it sits at 60016 + 2 + 12 × 12 = 60162.
                link = w.BaseStream.Position
                w.Write(0)
            Next
        End Using
        Return file
    End Function

    ''' <summary>
    ''' A 600 x 400 PNG, which libgdiplus reads at 96 dpi.
    ''' </summary>
    Public Shared Function MakePng(ByVal file As String) As String
        Using b As New Bitmap(600, 400)
            b.Save(file, ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' A new integrated viewer, as the archive and search screens open it once the last is closed.
    ''' </summary>
    Public Shared Function Viewer(ByVal file As String) As FormViewer
        ' If Close leaves the form visible, the existing form is reused and only openfile runs.
        originalfilename = ""
        frmView.Close()
        If frmView.Visible = False Then
            frmView = New FormViewer
            frmView.PictureBox1.Height = 1
            frmView.Show()
        End If
        frmView.openfile(file)
        Return frmView
    End Function

    ''' <summary>
    ''' The bitmap of the page the viewer shows.
    ''' </summary>
    Private Shared Function Page(ByVal v As FormViewer) As Bitmap
        ' img is private, so it is read by reflection. GetValue returns the viewer's own Bitmap
        ' reference, which lets the tests see it disposed later.
        Return CType(GetType(FormViewer).GetField("img", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(v), Bitmap)
    End Function

    ''' <summary>
    ''' A 3-page 100 dpi TIFF is shown at pixel size, 200 × 300 for page 1. Paging, zoom, rotation
    ''' and the three size modes are checked against those numbers.
    ''' </summary>
    <Fact>
    Public Sub ShowsTiffPagesAndLaysThemOut()
        UI.Run(Sub()
                   Dim file As String = MakeTiff(IO.Path.Combine(folder, "pages.tif"), 3)
                   Dim v As FormViewer = Viewer(file)
                   Assert.Equal(file & "  page 1 of 3", v.Text)
                   Assert.Equal(New Size(200, 300), v.PictureBox1.Size)
                   ' The decoder path decodes each page into a new bitmap and releases the one before.
                   Dim shown As Bitmap = Page(v)
                   v.nextpage()
                   Assert.EndsWith("page 2 of 3", v.Text)
                   Assert.Equal(New Size(300, 300), v.PictureBox1.Size)
                   ' A disposed Bitmap throws ArgumentException when Width is read, so this proves
                   ' page 1's bitmap was released.
                   Assert.Throws(Of ArgumentException)(Function() shown.Width)
                   v.LastPageToolStripMenuItem.PerformClick()
                   Assert.EndsWith("page 3 of 3", v.Text)
                   Assert.Equal(400, v.PictureBox1.Width)
                   ' Next on the last page stays there.
                   v.nextpage()
                   Assert.EndsWith("page 3 of 3", v.Text)
                   UI.Answer("2", "9")
                   v.PageToolStripMenuItem.PerformClick()
                   Assert.EndsWith("page 2 of 3", v.Text)
                   ' With 9 beyond the three pages, this request is refused and page 2 stays.
                   v.PageToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Invalid page number"))
                   Assert.EndsWith("page 2 of 3", v.Text)
                   v.FirstPageToolStripMenuItem.PerformClick()
                   Assert.EndsWith("page 1 of 3", v.Text)
                   shown = Page(v)
                   ' Zoom in scales by 1.25, so 200 × 300 becomes 250 × 375, and the bitmap is
                   ' replaced, as the disposed check shows.
                   v.ZoominToolStripMenuItem.PerformClick()
                   Assert.Equal(New Size(250, 375), v.PictureBox1.Size)
                   Assert.Throws(Of ArgumentException)(Function() shown.Width)
                   v.ZoomoutToolStripMenuItem.PerformClick()
                   Assert.Equal(New Size(200, 300), v.PictureBox1.Size)
                   ' Rotation swaps the sides, 200 × 300 to 300 × 200.
                   v.RotateToolStripMenuItem.PerformClick()
                   Assert.Equal(New Size(300, 200), v.PictureBox1.Size)
                   v.ToolStripMenuItem3.PerformClick()
                   Assert.Equal("size=fit", v.ToolStripStatusLabel8.Text)
                   Assert.Equal(v.Panel1.Width, v.PictureBox1.Width)
                   v.ToolStripMenuItem1.PerformClick()
                   Assert.Equal("size=width", v.ToolStripStatusLabel8.Text)
                   ' Fit-to-width leaves 8 pixels of the panel free and keeps the 3:2 shape of the
                   ' rotated page, so the height is two thirds of that width.
                   Assert.Equal(v.Panel1.Width - 8, v.PictureBox1.Width)
                   Assert.Equal(CInt((v.Panel1.Width - 8) * 2 / 3), v.PictureBox1.Height)
                   v.ToolStripMenuItem2.PerformClick()
                   Assert.Equal("size=actual", v.ToolStripStatusLabel8.Text)
                   ' Actual size returns to the rotated page's pixel size.
                   Assert.Equal(New Size(300, 200), v.PictureBox1.Size)
               End Sub)
    End Sub

    ''' <summary>
    ''' A PNG has one page, so next-page is hidden. Its 600 × 400 pixels at 96 dpi are expected as
    ''' 625 × 417, which is each side times 100/96, rounded.
    ''' </summary>
    <Fact>
    Public Sub ShowsAPngByABackslashPathAndPansIt()
        UI.Run(Sub()
                   Dim file As String = MakePng(IO.Path.Combine(folder, "note.png"))
                   ' The archive and search screens join paths with "\".
                   Dim v As FormViewer = Viewer(file.Replace("/", "\"))
                   ' The title shows the path with forward slashes even though backslashes were
                   ' passed.
                   Assert.Equal(file, v.Text)
                   Assert.NotNull(v.PictureBox1.Image)
                   Assert.Equal(New Size(625, 417), v.PictureBox1.Size)
                   Assert.False(v.NextPageToolStripMenuItem.Visible)
                   Dim mouse = Sub(name As String, button As MouseButtons, x As Integer, y As Integer)
                                   ' OnMouseMove and OnMouseDown are protected members of Control,
                                   ' so they are invoked by reflection on the picture box.
                                   GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(v.PictureBox1, {New MouseEventArgs(button, 0, x, y, 0)})
                               End Sub
                   mouse("OnMouseMove", MouseButtons.None, 300, 300)
                   Assert.Equal(Cursors.Hand, v.PictureBox1.Cursor)
                   mouse("OnMouseDown", MouseButtons.Left, 300, 300)
                   mouse("OnMouseMove", MouseButtons.Left, 260, 280)
                   ' Dragging from (300, 300) to (260, 280) moves the image by the pointer's
                   ' offset, (-40, -20).
                   Assert.Equal(New Point(-40, -20), v.PictureBox1.Location)
               End Sub)
    End Sub

    ''' <summary>
    ''' A rotated PNG swaps its scaled size to 417 × 625. A BMP has no resolution to scale by, so it
    ''' shows at 300 × 200 and rotates to 200 × 300.
    ''' </summary>
    <Fact>
    Public Sub RotatesAPngAndShowsABmpAtItsSize()
        UI.Run(Sub()
                   Dim v As FormViewer = Viewer(MakePng(IO.Path.Combine(folder, "turn.png")))
                   v.RotateToolStripMenuItem.PerformClick()
                   Assert.Equal(New Size(417, 625), v.PictureBox1.Size)
                   ' libgdiplus reads no resolution from a BMP.
                   Dim bmp As String = IO.Path.Combine(folder, "scan.bmp")
                   Using b As New Bitmap(300, 200)
                       b.Save(bmp, ImageFormat.Bmp)
                   End Using
                   v.openfile(bmp)
                   Assert.Equal(New Size(300, 200), v.PictureBox1.Size)
                   v.RotateToolStripMenuItem.PerformClick()
                   Assert.Equal(New Size(200, 300), v.PictureBox1.Size)
               End Sub)
    End Sub

    ''' <summary>
    ''' A big-endian TIFF, made with ImageMagick, takes the GDI+ path. It has no resolution tags, and
    ''' its pages are 60 x 40, 40 x 80 and 30 x 30 pixels.
    ''' </summary>
    Private ReadOnly bigEndian As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pages-msb.tif")

    ''' <summary>
    ''' A big-endian TIFF without resolution tags shows its pages at pixel size, and the zoom
    ''' carries over to the next page.
    ''' </summary>
    <Fact>
    Public Sub ShowsEveryPageOfABigEndianTiffAndTurnsIt()
        UI.Run(Sub()
                   ' Opened as the search screen does, while the archive screen's file is another one.
                   Dim v As FormViewer = Viewer("")
                   originalfilename = MakePng(IO.Path.Combine(folder, "other.png"))
                   v.openfile(bigEndian)
                   Assert.Equal(New Size(60, 40), v.PictureBox1.Size)
                   v.nextpage()
                   Assert.EndsWith("page 2 of 3", v.Text)
                   Assert.Equal(New Size(40, 80), v.PictureBox1.Size)
                   v.RotateToolStripMenuItem.PerformClick()
                   v.ZoominToolStripMenuItem.PerformClick()
                   ' Page 2, 40 × 80, rotated to 80 × 40 and zoomed by 1.25, gives 100 × 50.
                   Assert.Equal(New Size(100, 50), v.PictureBox1.Size)
                   v.nextpage()
                   Assert.EndsWith("page 3 of 3", v.Text)
                   ' The 30 × 30 page keeps the zoom: 30 × 1.25 = 37.5, shown as 38.
                   Assert.Equal(New Size(38, 38), v.PictureBox1.Size)
               End Sub)
    End Sub

    ''' <summary>
    ''' Prints through the print dialog, with a page range when one is given, and returns the widths
    ''' of the page images in the PDF that the CUPS PDF printer writes to ~/PDF.
    ''' </summary>
    Private Function Print(ByVal v As FormViewer, ByVal fromPage As String, ByVal toPage As String) As String()
        Dim pdfs As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        IO.Directory.CreateDirectory(pdfs)
        ' Listing the folder first lets the new PDF be told from files already there.
        Dim before As String() = IO.Directory.GetFiles(pdfs)
        UI.Answer(New Action(Of Form)(Sub(f)
                                          ' The print dialog's fields sit one level down, inside
                                          ' the form's children, so that level is flattened; the
                                          ' OK button is a direct child of the form.
                                          Dim all = f.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control))
                                          If fromPage <> "" Then
                                              CType(all.First(Function(c) c.Text = "Pa&ges"), RadioButton).Checked = True
                                              ' The first two text boxes are taken as the from and
                                              ' to fields of the range.
                                              all.OfType(Of TextBox).ElementAt(0).Text = fromPage
                                              all.OfType(Of TextBox).ElementAt(1).Text = toPage
                                          End If
                                          f.Controls.OfType(Of Button).First(Function(c) c.Text = "OK").PerformClick()
                                      End Sub))
        v.PrintToolStripMenuItem.PerformClick()
        Dim pdf As String = Nothing
        ' Polls every half second, for up to 30 seconds, until a file not in the earlier listing
        ' appears.
        For i As Integer = 1 To 60
            Threading.Thread.Sleep(500)
            pdf = IO.Directory.GetFiles(pdfs).Except(before).FirstOrDefault()
            If pdf IsNot Nothing Then Exit For
        Next
        ' One more second passes before the file is read, so that a file seen while still being
        ' written can be completed.
        Threading.Thread.Sleep(1000)
        Dim info As New ProcessStartInfo("pdfimages", "-list """ & pdf & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim lines As String() = Process.Start(info).StandardOutput.ReadToEnd().Split(Convert.ToChar(10))
        IO.File.Delete(pdf)
        ' pdfimages -list prints one row per image; after splitting on spaces and dropping empty
        ' pieces, the fourth field is the width, giving one width per printed page.
        Return lines.Where(Function(l) l.Contains(" image ")).Select(Function(l) l.Split(" "c).Where(Function(w) w <> "").ElementAt(3)).ToArray()
    End Function

    ''' <summary>
    ''' A 3-page TIFF prints widths 200, 300 and 400, and the range 2 to 3 prints only the last two.
    ''' The big-endian file's pages 2 and 3 give 40 and 30.
    ''' </summary>
    <Fact>
    Public Sub PrintsAllPagesOrARangeToThePdfPrinter()
        UI.Run(Sub()
                   Dim v As FormViewer = Viewer(MakeTiff(IO.Path.Combine(folder, "print.tif"), 3))
                   Assert.Equal({"200", "300", "400"}, Print(v, "", ""))
                   Assert.Equal({"300", "400"}, Print(v, "2", "3"))
                   ' The print settings' maximum page equals the page count of the open file.
                   Assert.Equal(3, v.PrintDocument1.PrinterSettings.MaximumPage)
                   v.openfile(bigEndian)
                   Assert.Equal({"40", "30"}, Print(v, "2", "3"))
               End Sub)
    End Sub

End Class
