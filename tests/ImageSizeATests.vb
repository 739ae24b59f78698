' Runs ImageSizeA.exe as its callers do: an 800x600 source at Temp/ResizeSrc.tmp beside the exe,
' the five arguments, then the exit code and Temp/ResizeDest.tmp. The tests share that Temp
' folder, so they stay in this one class, which xunit runs one test at a time.
Public Class ImageSizeATests

    ''' <summary>
    ''' The exe is run from the test output folder, and the Temp files are placed relative to it.
    ''' </summary>
    Private ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly SrcPath As String = Path.Combine(AppDir, "Temp", "ResizeSrc.tmp")
    Private ReadOnly DestPath As String = Path.Combine(AppDir, "Temp", "ResizeDest.tmp")

    Private Function Run(ByVal Args As String) As Integer
        Directory.CreateDirectory(Path.GetDirectoryName(SrcPath))
        ' Clearing the previous output means every assertion sees only what this run wrote, and
        ' the File.Exists check in the failure test can trust that any file there is new.
        File.Delete(DestPath)
        ' The source is rewritten on every run because DeletesSource removes it, and its 800x600
        ' size gives the 4:3 ratio the expected sizes rely on.
        Using Src As New Bitmap(800, 600)
            Src.Save(SrcPath, ImageFormat.Png)
        End Using
        Dim Info As New ProcessStartInfo(Path.Combine(AppDir, "ImageSizeA.exe"), Args)
        Info.UseShellExecute = False
        Using P As Process = Process.Start(Info)
            P.WaitForExit()
            Return P.ExitCode
        End Using
    End Function

    Private Sub AssertDest(ByVal Width As Integer, ByVal Height As Integer, ByVal Format As String)
        ' Reading the bytes first leaves no lock on DestPath, so the next run can delete it.
        Using Dest As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(DestPath)))
            Assert.Equal(New Size(Width, Height), Dest.Size)
            Assert.Equal(New ImageFormatConverter().ConvertFromString(Format), Dest.RawFormat)
        End Using
    End Sub

    <Fact>
    Sub ResizesToExactSize()
        Assert.Equal(0, Run("300 200 False Png False"))
        AssertDest(300, 200, "Png")
    End Sub

    <Fact>
    Sub KeepsRatioAndDerivesZeroSide()
        Assert.Equal(0, Run("300 200 True Bmp False"))
        ' The width of 300 is kept and the height becomes 600*300/800 = 225.
        AssertDest(300, 225, "Bmp")
        ' A zero width is derived from the height: 800*300/600 = 400, and "jpg" is written as
        ' Jpeg.
        Assert.Equal(0, Run("0 300 False jpg False"))
        AssertDest(400, 300, "Jpeg")
    End Sub

    <Theory>
    <InlineData("Bmp", "Bmp")>
    <InlineData("Jpeg", "Jpeg")>
    <InlineData("jpg", "Jpeg")>
    <InlineData("Gif", "Gif")>
    <InlineData("Png", "Png")>
    <InlineData("tiff", "Tiff")>
    <InlineData("""""", "Jpeg")>
    Sub ReEncodesWithoutResizing(ByVal SaveFormat As String, ByVal Expected As String)
        ' Width and height of 0 keep the 800x600 size. The quoted empty format argument is
        ' expected to produce Jpeg.
        Assert.Equal(0, Run("0 0 False " & SaveFormat & " False"))
        AssertDest(800, 600, Expected)
    End Sub

    <Fact>
    Sub DeletesSource()
        Assert.Equal(0, Run("100 100 True Png True"))
        Assert.False(File.Exists(SrcPath))
        ' Keeping the ratio gives a height of 600*100/800 = 75.
        AssertDest(100, 75, "Png")
    End Sub

    <Theory>
    <InlineData("300 200 False")>
    <InlineData("abc 200 False Png False")>
    <InlineData("300 200 False Xyz False")>
    <InlineData("0 0 False Xyz False")>
    Sub FailsWithExitCodeOne(ByVal Args As String)
        ' The cases are too few arguments, a non-numeric width, and an unknown format with or
        ' without a resize.
        Assert.Equal(1, Run(Args))
        Assert.False(File.Exists(DestPath))
    End Sub

End Class
