''' <summary>
''' The program as its users start it. Each test starts it anew and ends it after: the start, and
''' closing the window.
''' </summary>
Partial Public Class MainTests
    <SetUp>
    Public Sub StartProgram()
        Ui.Start()
    End Sub

    <TearDown>
    Public Sub EndProgram()
        If ProgramThread.Join(0) Then Return
        Program.BeginInvoke(Sub() Program.Dispose())
        ProgramThread.Join(10000)
    End Sub

    <Test>
    Public Sub StartShowsTheMainWindow()
        Assert.AreEqual("HideMyPics", Read(Function() Program.Text))
        Assert.IsNotNull(Read(Function() PictureBox1().Image), "the logo")
        Assert.IsNotNull(Read(Function() Program.Icon))
        For Each name In {"LoadImage", "ConvertToImage", "ConvertToText", "ButtonStop", "ButtonCancel", "LinkLabel1", "GetMoreSoftware", "LabelWidth", "LabelHeight", "Labeltime", "ProgressBar1"}
            Assert.IsTrue(Read(Function() Control(name).Visible), name)
        Next
    End Sub

    <Test>
    Public Sub ClosingTheWindowAsksFirst()
        Program.BeginInvoke(Sub() Program.Close())
        Press(Dialog(), "No")
        Assert.IsTrue(Read(Function() Program.Visible))
        Program.BeginInvoke(Sub() Program.Close())
        Dim ask = Dialog()
        Assert.AreEqual("Really Exit?", Message(ask))
        ' Yes ends the program, and its dialogs with it.
        Answer(ask, "Yes")
        Assert.IsTrue(ProgramThread.Join(10000), "the program ends")
    End Sub
End Class
