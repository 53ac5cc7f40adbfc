' Stand-in for WPF's TIFF decoder and BMP encoder (PresentationCore), which Mono does not have.
' Only what FormViewer calls is here. The pages are decoded through System.Drawing (libgdiplus),
' and Save writes the chosen page as BMP. Compiled in only when not building on Windows.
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
        ''' Writes the first frame added as a BMP image.
        ''' </summary>
        Public Sub Save(ByVal stream As Stream)
            Dim frame As BitmapFrame = Frames(0)
            SyncLock frame.pages
                frame.pages.SelectActiveFrame(FrameDimension.Page, frame.index)
                Using page As New Bitmap(frame.pages)
                    page.SetResolution(frame.pages.HorizontalResolution, frame.pages.VerticalResolution)
                    page.Save(stream, ImageFormat.Bmp)
                End Using
            End SyncLock
        End Sub
    End Class

End Namespace
