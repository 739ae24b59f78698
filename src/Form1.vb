' Reads an image from a fixed temp file under the startup folder, optionally resizes it with
' high-quality bicubic interpolation, and writes it to a second fixed temp file in the requested
' format. When both target sizes are zero it only re-encodes; otherwise it draws onto a new bitmap
' held by PictureBox1. Option Compare Text makes the format names match in any letter case.
Option Compare Text
Option Explicit On
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.IO

Public Class Form1

    Function ImageSizeInterporate(ByVal DestW As Integer, ByVal DestH As Integer, _
    ByVal KeepRatio As Boolean, ByVal SaveFormat As String, ByVal DeleteSrc As Boolean) As Integer

        ' Returns 0 on success and 1 on any failure: bad file, unknown format, or failed save.
        On Error GoTo Err

        Dim TmpAppPath As String = Path.Combine(Application.StartupPath, "Temp", "ResizeSrc.tmp")
        Dim TmpAppPathDest As String = Path.Combine(Application.StartupPath, "Temp", "ResizeDest.tmp")

        Dim g As Graphics
        Dim Bmp As Image

        Bmp = New Bitmap(TmpAppPath)

        ' With both sizes zero, the image is saved at its own size.
        If DestW = 0 And DestH = 0 Then
            Select Case SaveFormat
                Case "Bmp"
                    Bmp.Save(TmpAppPathDest, ImageFormat.Bmp)
                Case "Jpeg", "jpg"
                    Bmp.Save(TmpAppPathDest, ImageFormat.Jpeg)
                Case "Gif"
                    Bmp.Save(TmpAppPathDest, ImageFormat.Gif)
                Case "Png"
                    Bmp.Save(TmpAppPathDest, ImageFormat.Png)
                Case "Tiff"
                    Bmp.Save(TmpAppPathDest, ImageFormat.Tiff)
                ' An empty format name falls back to JPEG.
                Case ""
                    Bmp.Save(TmpAppPathDest, ImageFormat.Jpeg)
                Case Else
                    GoTo Err
            End Select

            Bmp.Dispose()

            If DeleteSrc = True Then
                File.Delete(TmpAppPath)
            End If

            Return 0
        End If

        ' With KeepRatio or one size zero, the larger requested side is kept and the other is
        ' recomputed from the source aspect ratio: for an 800x600 source, 400x0 gives 400x300 and
        ' 0x300 gives 400x300; equal sizes keep the width.
        If KeepRatio = True Or DestW = 0 Or DestH = 0 Then

            If DestW >= DestH Then
                DestH = CInt(DestW * Bmp.Height / Bmp.Width)
            Else
                DestW = CInt(DestH * Bmp.Width / Bmp.Height)
            End If

        End If

        PictureBox1.Width = DestW
        PictureBox1.Height = DestH

        PictureBox1.Image = New Bitmap(PictureBox1.ClientSize.Width, PictureBox1.ClientSize.Height)

        g = Graphics.FromImage(PictureBox1.Image)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.DrawImage(Bmp, 0, 0, DestW, DestH)

        Bmp.Dispose()

        g.Dispose()

        ' An unknown format jumps to Err before the delete, so the source file stays.
        Select Case SaveFormat
            Case "Bmp"
                PictureBox1.Image.Save(TmpAppPathDest, ImageFormat.Bmp)
            Case "Jpeg", "jpg"
                PictureBox1.Image.Save(TmpAppPathDest, ImageFormat.Jpeg)
            Case "Gif"
                PictureBox1.Image.Save(TmpAppPathDest, ImageFormat.Gif)
            Case "Png"
                PictureBox1.Image.Save(TmpAppPathDest, ImageFormat.Png)
            Case "Tiff"
                PictureBox1.Image.Save(TmpAppPathDest, ImageFormat.Tiff)
            Case ""
                PictureBox1.Image.Save(TmpAppPathDest, ImageFormat.Jpeg)
            Case Else
                GoTo Err
        End Select

        ' The source is deleted only after a successful save.
        If DeleteSrc = True Then
            File.Delete(TmpAppPath)
        End If

        Return 0
Err:
        ' Releases the source on an unknown format or a failed save; a second Dispose does nothing.
        If Not Bmp Is Nothing Then Bmp.Dispose()
        Return 1
    End Function

End Class
