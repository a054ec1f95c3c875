''' <summary>
''' Load Image, Convert To Text, and Stop during Convert To Text.
''' </summary>
Partial Public Class MainTests
    ''' <summary>
    ''' The .hmp file that the one full Convert To Text writes, and the 220x220 picture it came
    ''' from. The Convert to Image and drop tests rebuild it.
    ''' </summary>
    Shared ReadOnly Hmp As String = Temp("red-block.hmp")
    ''' <summary>
    ''' Set by the Order(1) test from the 220x220 picture the program shows, and compared pixel by
    ''' pixel in AssertRebuiltAndSaved, so the Order(2) and Order(3) tests rely on it. It is Shared
    ''' so it survives SetUp starting a fresh program.
    ''' </summary>
    Shared Preview As Bitmap

    <Test>
    Public Sub LoadImageShowsThePictureAt220()
        LoadPicture(Picture("load.bmp", 400, 300, Color.Blue))
        Assert.AreEqual("Height:220", Read(Function() Control("LabelHeight").Text))
        Dim shown = Read(Function() PictureBox1().Image)
        Assert.AreEqual(New Size(220, 220), shown.Size)
        Click("LoadImage")
        Dim browse = Dialog()
        Press(browse, "Cancel")
        ' Cancel must leave the very same Image object in place, not a reloaded copy.
        Assert.AreSame(shown, Read(Function() PictureBox1().Image))
        Assert.AreEqual("Width:220", Read(Function() Control("LabelWidth").Text))
    End Sub

    <Test, Order(1)>
    Public Sub ConvertToTextWritesOneLinePerPixel()
        LoadPicture(Picture("red-block.bmp", 400, 300, Color.Blue))
        ' A copy is taken on the program's thread, so later comparisons do not touch the program's
        ' own image.
        Preview = Read(Function() New Bitmap(PictureBox1().Image))
        ' An existing file makes Mono ask whether to replace it, which ChooseFile answers with
        ' replace:=True.
        File.WriteAllText(Hmp, "an old file")
        Click("ConvertToText")
        ChooseFile(Hmp, replace:=True)
        WaitFor(Function() Read(Function() ProgressBar1().Value > 0 AndAlso Control("Labeltime").Text <> "Time:"))
        Dim done = Dialog(1800)
        StringAssert.StartsWith("Converting Complete." & vbNewLine & "Time taken: ", Message(done))
        Press(done, "OK")
        Dim lines = File.ReadAllLines(Hmp)
        Assert.AreEqual({"400", "300"}, lines.Take(2).ToArray())
        ' There are two header lines, then one line for each of the 220 * 220 = 48400 pixels.
        Assert.AreEqual(2 + 48400, lines.Length)
        Dim wrong = 0
        For X = 0 To 219
            For Y = 0 To 219
                If CInt((CDbl(lines(2 + X * 220 + Y)) * 2 - 1) * 220) <> Preview.GetPixel(X, Y).ToArgb() Then wrong += 1
            Next
        Next
        Assert.AreEqual(0, wrong, "pixels that decode to another colour")
        ' Picture draws a red block at the top left, so pixel (0, 0) must stay red after scaling.
        Assert.AreEqual(Color.Red.ToArgb(), Preview.GetPixel(0, 0).ToArgb())
    End Sub

    <Test>
    Public Sub ConvertToTextTakesAPictureSmallerThan220()
        LoadPicture(Picture("small.bmp", 300, 200, Color.Blue))
        Click("ConvertToText")
        ChooseFile(Temp("small.hmp"))
        WaitFor(Function() Read(Function() ProgressBar1().Value > 2 * 220))
        Click("ButtonStop")
        Press(Dialog(), "Yes")
    End Sub

    <Test>
    Public Sub ConvertToTextWithNoPictureOpensLoadImage()
        Click("ConvertToText")
        Dim browse = Dialog()
        Assert.AreEqual("HideMyPics - Browse Images", browse.Text)
        Press(browse, "Cancel")
    End Sub

    <Test>
    Public Sub StopEndsConvertToTextAndDeletesItsFile()
        Dim path = Temp("stopped.hmp")
        LoadPicture(Picture("stop.bmp", 400, 300, Color.Blue))
        ' The second run shows that the program can be used again after Stop.
        For run = 1 To 2
            Click("ConvertToText")
            ChooseFile(path)
            WaitFor(Function() Read(Function() ProgressBar1().Value > 0))
            Click("ButtonStop")
            Dim ask = Dialog()
            Assert.AreEqual("Quit Process?", Message(ask))
            Press(ask, "No")
            Dim reached = Read(Function() ProgressBar1().Value)
            ' After No, the progress must pass the value read just before, which shows the
            ' conversion kept going.
            WaitFor(Function() Read(Function() ProgressBar1().Value > reached))
            Click("ButtonStop")
            Press(Dialog(), "Yes")
            ' Yes deletes the partly written file, and WaitFor polls until it is gone.
            WaitFor(Function() Not File.Exists(path))
            Assert.AreEqual({True, True, True, False}, Read(Function() {Control("LoadImage").Enabled, Control("ConvertToImage").Enabled, Control("ConvertToText").Enabled, Control("ButtonStop").Enabled}), "the buttons come back, the program can be used again")
        Next
    End Sub
End Class
