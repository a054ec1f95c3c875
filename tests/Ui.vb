''' <summary>
''' Drives the program as a user would: starts it through its own entry point on a thread of its
''' own, clicks the Main form's buttons, drops files on its picture, and answers the message boxes
''' and file dialogs that it opens.
''' </summary>
Module Ui
    Public Program As Form
    Public ProgramThread As Thread
    ReadOnly Errors As New List(Of Exception)
    ReadOnly Answered As New HashSet(Of Form)

    Public Sub Start()
        Errors.Clear()
        Answered.UnionWith(Forms())
        ProgramThread = New Thread(Sub()
                                       AddHandler Application.ThreadException, Sub(sender, e) Errors.Add(e.Exception)
                                       GetType(HideMyPics.Main).Assembly.EntryPoint.Invoke(Nothing, Nothing)
                                   End Sub)
        ProgramThread.SetApartmentState(ApartmentState.STA)
        ProgramThread.IsBackground = True
        ProgramThread.Start()
        Program = WaitFor(Function() Forms().FirstOrDefault(Function(f) TypeOf f Is HideMyPics.Main AndAlso f.Visible))
    End Sub

    Public Function Read(Of T)(value As Func(Of T)) As T
        Return CType(Program.Invoke(value), T)
    End Function

    Public Function Control(name As String) As Control
        Return Program.Controls(name)
    End Function

    Public Function PictureBox1() As PictureBox
        Return Control("PictureBox1")
    End Function

    Public Function ProgressBar1() As ProgressBar
        Return Control("ProgressBar1")
    End Function

    Public Sub Click(name As String)
        Later(Sub() CType(Control(name), Button).PerformClick())
    End Sub

    Public Sub Drop(ParamArray files() As String)
        Drop(New DataObject(DataFormats.FileDrop, files))
    End Sub

    Public Sub Drop(data As DataObject)
        Dim args As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Link, DragDropEffects.Link)
        Later(Sub() GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(PictureBox1(), {args}))
    End Sub

    ''' <summary>
    ''' Runs a user's action on the program's thread, and keeps what it throws for WaitFor to report.
    ''' </summary>
    Sub Later(action As Action)
        Program.BeginInvoke(Sub()
                                Try
                                    action()
                                Catch ex As Exception
                                    Errors.Add(ex)
                                End Try
                            End Sub)
    End Sub

    ''' <summary>
    ''' Waits for the next message box or file dialog that the program opens.
    ''' </summary>
    Public Function Dialog(Optional seconds As Integer = 30) As Form
        Return WaitFor(Function() Forms().FirstOrDefault(Function(f) Not TypeOf f Is HideMyPics.Main AndAlso f.Visible AndAlso Not Answered.Contains(f)), seconds)
    End Function

    Public Function Message(box As Form) As String
        Return box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
    End Function

    Public Sub Press(box As Form, caption As String)
        Answer(box, caption)
        DisposeWhenClosed(box)
    End Sub

    Public Sub Answer(box As Form, caption As String)
        Answered.Add(box)
        Later(Sub() box.Controls.OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick())
    End Sub

    ''' <summary>
    ''' Mono keeps the dialogs that close, and each one that it keeps slows the program's
    ''' Application.DoEvents down.
    ''' </summary>
    Sub DisposeWhenClosed(box As Form)
        WaitFor(Function() Not box.Visible)
        Later(Sub() box.Dispose())
    End Sub

    ''' <summary>
    ''' Types a full path into the file dialog that the program opened, then presses Open or Save,
    ''' and OK where Mono asks whether to replace the file.
    ''' </summary>
    Public Sub ChooseFile(path As String, Optional replace As Boolean = False)
        Dim box = Dialog()
        box.Invoke(Sub() box.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path)
        Answer(box, If(box.Text = "Save As", "Save", "Open"))
        If replace Then Press(Dialog(), "OK")
        DisposeWhenClosed(box)
    End Sub

    Public Sub LoadPicture(path As String)
        Click("LoadImage")
        ChooseFile(path)
        WaitFor(Function() Read(Function() Control("LabelWidth").Text) = "Width:220")
    End Sub

    ''' <summary>
    ''' Makes a picture file: filled with one colour, with a red block at its top left.
    ''' </summary>
    Public Function Picture(name As String, width As Integer, height As Integer, fill As Color) As String
        Dim path = Temp(name)
        Using image As New Bitmap(width, height), g = Graphics.FromImage(image)
            g.Clear(fill)
            g.FillRectangle(Brushes.Red, 0, 0, width \ 4, height \ 5)
            image.Save(path, If(name.EndsWith(".jpg"), Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Bmp))
        End Using
        Return path
    End Function

    Public Function Temp(name As String) As String
        Return Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "hidemypics-tests-" & Process.GetCurrentProcess().Id)).FullName & "/" & name
    End Function

    Public Function WaitFor(Of T)(found As Func(Of T), Optional seconds As Integer = 30) As T
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do
            Dim value As T = Nothing
            Try
                value = found()
            Catch ex As InvalidOperationException
            End Try
            If Errors.Count > 0 Then Assert.Fail("The program threw: " & Errors(0).ToString())
            If value IsNot Nothing AndAlso Not value.Equals(False) Then Return value
            If Date.Now > deadline Then Assert.Fail("Timed out after " & seconds & " s")
            Thread.Sleep(100)
        Loop
    End Function

    Function Forms() As Form()
        Return Application.OpenForms.Cast(Of Form)().ToArray()
    End Function
End Module
