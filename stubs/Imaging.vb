' Stand-in for WPF's TIFF decoder and BMP encoder (PresentationCore), which Mono does not have.
' Only what FormViewer calls is here. The pages are decoded through System.Drawing (libgdiplus),
' and Save writes the chosen page as PNG with its resolution. Compiled in only when not building
' on Windows.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Namespace Global.System.Windows.Media.Imaging

    Public Enum BitmapCreateOptions
        None = 0
    End Enum

    Public Enum BitmapCacheOption
        None = 2
    End Enum

    ''' <summary>
    ''' Reads the whole stream into memory and exposes one frame per TIFF page.
    ''' </summary>
    Public Class TiffBitmapDecoder
        Private ReadOnly pages As Bitmap
        Public ReadOnly Frames As New List(Of BitmapFrame)

        Public Sub New(ByVal bitmapStream As Stream, ByVal createOptions As BitmapCreateOptions, ByVal cacheOption As BitmapCacheOption)
            Dim data As New MemoryStream()
            bitmapStream.CopyTo(data)
            pages = New Bitmap(data)
            For i As Integer = 0 To pages.GetFrameCount(FrameDimension.Page) - 1
                Frames.Add(New BitmapFrame(pages, i))
            Next
        End Sub
    End Class

    Public Class BitmapFrame
        Friend ReadOnly pages As Bitmap
        Friend ReadOnly index As Integer

        Friend Sub New(ByVal pages As Bitmap, ByVal index As Integer)
            Me.pages = pages
            Me.index = index
        End Sub

        Public Shared Function Create(ByVal source As BitmapFrame) As BitmapFrame
            Return source
        End Function
    End Class

    Public Class BmpBitmapEncoder
        Public ReadOnly Frames As New List(Of BitmapFrame)

        ''' <summary>
        ''' Writes the first frame added as an image that keeps the page's resolution. libgdiplus
        ''' reads no resolution from a BMP and writes none into a PNG, so the page goes out as a
        ''' PNG with a pHYs chunk (dots per metre) after its header.
        ''' </summary>
        Public Sub Save(ByVal stream As Stream)
            Dim frame As BitmapFrame = Frames(0)
            SyncLock frame.pages
                frame.pages.SelectActiveFrame(FrameDimension.Page, frame.index)
                Using page As New Bitmap(frame.pages), png As New MemoryStream()
                    page.Save(png, ImageFormat.Png)
                    Dim data() As Byte = png.ToArray()
                    Dim chunk As New List(Of Byte)(Text.Encoding.ASCII.GetBytes("pHYs"))
                    chunk.AddRange(BigEndian(CUInt(Math.Round(frame.pages.HorizontalResolution / 0.0254))))
                    chunk.AddRange(BigEndian(CUInt(Math.Round(frame.pages.VerticalResolution / 0.0254))))
                    chunk.Add(1)
                    Dim crc As UInteger = &HFFFFFFFFUI
                    For Each b As Byte In chunk
                        crc = crc Xor b
                        For k As Integer = 0 To 7
                            crc = If((crc And 1UI) <> 0, (crc >> 1) Xor &HEDB88320UI, crc >> 1)
                        Next
                    Next
                    ' The signature and the IHDR chunk take the first 33 bytes.
                    stream.Write(data, 0, 33)
                    stream.Write(BigEndian(9), 0, 4)
                    stream.Write(chunk.ToArray(), 0, chunk.Count)
                    stream.Write(BigEndian(Not crc), 0, 4)
                    stream.Write(data, 33, data.Length - 33)
                End Using
            End SyncLock
        End Sub

        Private Shared Function BigEndian(ByVal value As UInteger) As Byte()
            Return {CByte(value >> 24), CByte((value >> 16) And &HFFUI), CByte((value >> 8) And &HFFUI), CByte(value And &HFFUI)}
        End Function
    End Class

End Namespace
