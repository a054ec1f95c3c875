''' <summary>
''' Convert to Image, Stop during it, and drag and drop.
''' </summary>
Partial Public Class MainTests
    <Test, Order(2)>
    Public Sub ConvertToImageRebuildsThePictureAndSavesIt()
        Click("ConvertToImage")
        ChooseFile(Hmp)
        Dim ask = Dialog()
        Assert.AreEqual("Start Converting?", Message(ask))
        Press(ask, "Yes")
        WaitFor(Function() Read(Function() Control("LabelWidth").Text = "Width: 400" AndAlso Control("LabelHeight").Text = "Height: 300"))
        AssertRebuiltAndSaved("Complete.", Temp("rebuilt.jpg"))
    End Sub

    <Test, Order(3)>
    Public Sub DroppingAnHmpFileRebuildsIt()
        ' Made first, so that the test does not draw with GDI+ while the program's thread does.
        Dim busyPicture = Picture("busy.bmp", 400, 300, Color.Green)
        Drop(Hmp)
        Press(Dialog(), "Yes")
        ' Loading the file's 48400 lines takes about 30 s here before the first pixel.
        WaitFor(Function() Read(Function() ProgressBar1().Value > 0), 300)
        Drop(busyPicture)
        Dim busy = Dialog()
        Assert.AreEqual("Busy converting. Press stop and drag again", Message(busy))
        Press(busy, "OK")
        AssertRebuiltAndSaved("Converting Complete.", Temp("dropped.jpg"))
    End Sub

    <Test>
    Public Sub DroppedPicturesLoadInTurn()
        Assert.IsTrue(Read(Function() PictureBox1().AllowDrop))
        ' Dragged text holds no files, and nothing is handled.
        Drop(New DataObject(DataFormats.Text, "not a file"))
        Drop(Picture("first.bmp", 400, 300, Color.Blue), Picture("second.jpg", 300, 300, Color.Lime))
        WaitFor(Function() Read(Function() CType(PictureBox1().Image, Bitmap).GetPixel(219, 219).G > 200))
        Assert.AreEqual({"Width:220", "Height:220"}, Read(Function() {Control("LabelWidth").Text, Control("LabelHeight").Text}))
    End Sub

    <Test>
    Public Sub StopEndsConvertToImageAndAPictureDropsAfterIt()
        Dim path = Temp("short.hmp")
        File.WriteAllLines(path, {"400", "300", "0.5"})
        Click("ConvertToImage")
        ChooseFile(path)
        Press(Dialog(), "Yes")
        WaitFor(Function() Read(Function() ProgressBar1().Value > 0))
        Click("ButtonStop")
        Dim ask = Dialog()
        Assert.AreEqual("Quit Process?", Message(ask))
        Press(ask, "Yes")
        WaitFor(Function() Read(Function() Control("LoadImage").Enabled AndAlso Control("ConvertToImage").Enabled AndAlso Control("ConvertToText").Enabled AndAlso Not Control("ButtonStop").Enabled))
        Assert.IsNull(Read(Function() PictureBox1().Image), "the picture is cleared")
        Drop(Picture("after-stop.bmp", 400, 300, Color.Blue))
        WaitFor(Function() Read(Function() Control("LabelWidth").Text = "Width:220"))
    End Sub

    ''' <summary>
    ''' Waits for the end of a rebuild. Every rebuilt pixel must be the colour of the picture that
    ''' Convert To Text wrote. Then saves it, as a JPEG at the size of the file's header.
    ''' </summary>
    Sub AssertRebuiltAndSaved(complete As String, jpg As String)
        Dim done = Dialog(1800)
        StringAssert.StartsWith(complete & vbNewLine & "Time taken: ", Message(done))
        StringAssert.EndsWith("Save This Image?", Message(done))
        Dim rebuilt = Read(Function() New Bitmap(PictureBox1().Image))
        Dim wrong = 0
        For X = 0 To 219
            For Y = 0 To 219
                If rebuilt.GetPixel(X, Y).ToArgb() <> Preview.GetPixel(X, Y).ToArgb() Then wrong += 1
            Next
        Next
        Assert.AreEqual(0, wrong, "pixels rebuilt in another colour")
        Press(done, "Yes")
        ChooseFile(jpg)
        WaitFor(Function() Read(Function() Program.Text = "Converting Complete."))
        Using saved = Image.FromFile(jpg)
            Assert.AreEqual(New Size(400, 300), saved.Size)
            Assert.AreEqual(Imaging.ImageFormat.Jpeg, saved.RawFormat)
        End Using
    End Sub
End Class
