' Turns a picture into a text file of numbers, and rebuilds a picture from such a file. Loading an
' image by dialog or by drop scales it to 220 by 220 pixels and keeps its original size.
' Converting to text writes that size as two header lines, then one encoded number per pixel,
' column by column. Converting back reads the header, keeps the numbers in a hidden list, decodes
' them in the same pixel order, and can save the result as a JPEG stretched to the original size.
' The loops run on the UI thread and call Application.DoEvents for each pixel, so the Stop button,
' the timer and a close request can set shared flags that the loops check.
Imports System.IO

Public Class Main
    ''' <summary>
    ''' Each use creates a new dialog, and the converters read FileName from it after ShowDialog
    ''' returns.
    ''' </summary>
    Dim ofd As OpenFileDialog
    ''' <summary>
    ''' Holds the pixels that ConvertToText reads, or the 220 by 220 bitmap being painted during a
    ''' rebuild; ConvertToText treats Nothing as "no picture loaded".
    ''' </summary>
    Dim bmp As Bitmap
    ''' <summary>
    ''' Holds the scaled copy shown in PictureBox1, and is reused for the full-size copy that is
    ''' saved as a JPEG.
    ''' </summary>
    Dim bmp2 As Bitmap
    ''' <summary>
    ''' This initial value is replaced by Graphics.FromImage before each use.
    ''' </summary>
    Dim g As Graphics = Me.CreateGraphics
    Dim pic As New PictureBox
    ''' <summary>
    ''' Holds the image's size from before the 220 by 220 scaling. It is written as the .hmp header
    ''' and read back from the header to size the saved JPEG.
    ''' </summary>
    Dim DefaultImageWidth As Integer
    Dim DefaultImageHeight As Integer
    ''' <summary>
    ''' Set when the user confirms closing; the pixel loops check it after DoEvents.
    ''' </summary>
    Dim exiting As Boolean = False
    ''' <summary>
    ''' Set by ButtonStop_Click; the pixel loops clear it after they ask the user.
    ''' </summary>
    Dim stoped As Boolean = False
    Dim startedconvertingtotext As Boolean
    Dim Sfd As SaveFileDialog
    ''' <summary>
    ''' EncodedColor holds a colour in its encoded text form, and DecodedColor holds it decoded back
    ''' to a ToArgb value.
    ''' </summary>
    Dim EncodedColor, DecodedColor As Double
    ''' <summary>
    ''' This ListBox is never added to Controls. It serves as the in-memory list of encoded lines.
    ''' </summary>
    Dim lstcolors As New ListBox With {.Name = "Listbox1"}
    Dim retreivecolor As Color
    ''' <summary>
    ''' One-based count of pixels painted in the current rebuild; pixelNumber - 1 is the list index
    ''' of the colour for that pixel.
    ''' </summary>
    Dim pixelNumber As Integer
    Dim lineNumber As Integer
    ''' <summary>
    ''' Elapsed-time counters advanced by Timer1_Tick and zeroed by the converters when a run ends.
    ''' </summary>
    Dim min, sec, hour As Integer
    ''' <summary>
    ''' True while a conversion loop runs; PictureBox1_DragDrop refuses drops while it is set.
    ''' </summary>
    Dim isbusy As Boolean = False

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Drops are filtered later in PictureBox1_DragDrop, so this only lets drag events reach
        ' the box.
        PictureBox1.AllowDrop = True
    End Sub

    Private Sub LoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadImage.Click
        ofd = New OpenFileDialog
        pic = New PictureBox
        With ofd
            .Filter = "Supported Images|*.jpg;*.bmp;*.png;*.wmf;*.gif"
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
            .Title = "HideMyPics - Browse Images"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The original size is captured before the scaled copy is made, because pic.Image
                ' is disposed right after.
                pic.Image = Image.FromFile(ofd.FileName)
                DefaultImageWidth = pic.Image.Width
                DefaultImageHeight = pic.Image.Height
                ' This constructor stretches the image to exactly 220 by 220, whatever its shape,
                ' so every encoded file has 48400 pixel lines.
                bmp2 = New Bitmap(pic.Image, 220, 220)
                pic.Image.Dispose()
                g = Graphics.FromImage(bmp2)
                g.DrawImage(bmp2, 0, 0, 220, 220)
                g.Save()
                g.Dispose()
                PictureBox1.Image = bmp2
                ' A separate copy is taken so ConvertToText reads pixels from bmp and not from the
                ' displayed bitmap.
                bmp = New Bitmap(PictureBox1.Image)
                LabelWidth.Text = "Width:" & bmp2.Width.ToString
                LabelHeight.Text = "Height:" & PictureBox1.Image.Height.ToString
            End If
        End With
    End Sub

    Private Sub ConvertToImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToImage.Click
        ofd = New OpenFileDialog
        With ofd
            .Filter = "Supported File|*.hmp"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                If MessageBox.Show("Start Converting?", "HideMyPics", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    isbusy = True
                    ConvertToImage.Enabled = False
                    ' The list is cleared first so the index pixelNumber - 1 starts at the first
                    ' colour line of this file.
                    lstcolors.Items.Clear()
                    pixelNumber = 0
                    lineNumber = 0
                    LoadImage.Enabled = False
                    ButtonStop.Enabled = True
                    ConvertToText.Enabled = False
                    PictureBox1.Image = Nothing
                    pic = Nothing
                    Timer1.Enabled = True
                    Dim lines() As String = System.IO.File.ReadAllLines(ofd.FileName)
                    For Each line As String In lines
                        lineNumber = lineNumber + 1
                        If lineNumber < 3 Then
                            If lineNumber = 1 Then
                                ' The header line is converted implicitly from String to Integer,
                                ' so a header that is not a number raises InvalidCastException
                                ' here.
                                DefaultImageWidth = line
                            Else
                                DefaultImageHeight = line
                            End If
                            LabelWidth.Text = "Width: " & DefaultImageWidth
                            LabelHeight.Text = "Height: " & DefaultImageHeight
                        Else
                            ' Every line after the second becomes one colour entry, blank lines
                            ' included.
                            lstcolors.Items.Add(line)
                        End If
                        ProgressBar1.Minimum = 0
                        ' Maximum follows the list as it grows, so after the loop it equals the
                        ' number of colour lines.
                        ProgressBar1.Maximum = lstcolors.Items.Count
                    Next
                    bmp = New Bitmap(220, 220)
                    ' X is the outer loop and Y the inner one, which matches the order
                    ' ConvertToText writes. For example, pixelNumber 221 (index 220) paints X = 1,
                    ' Y = 0.
                    For X As Integer = 0 To 219
                        For Y As Integer = 0 To 219
                            ' Pumping messages here lets ButtonStop_Click, Timer1_Tick and
                            ' FormClosing run in the middle of the loop, and lets the picture
                            ' repaint. Without it the flags checked below could not change.
                            Application.DoEvents()
                            pixelNumber = pixelNumber + 1
                            ' exiting is not cleared here, so answering No brings the same
                            ' question back on the next pixel.
                            If exiting = True Then
                                If MessageBox.Show("Really Exit?", "HideMyPics - Exit?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                    End
                                End If
                            End If
                            If stoped = True Then
                                If MessageBox.Show("Quit Process?", "HideMyPics - Quit Process?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                    ConvertToImage.Enabled = True
                                    ButtonStop.Enabled = False
                                    LoadImage.Enabled = True
                                    ConvertToText.Enabled = True
                                    stoped = False
                                    Timer1.Enabled = False
                                    ' The timer counters and pixelNumber are zeroed so that a
                                    ' later run starts counting from zero.
                                    X = 0 : Y = 0 : min = 0 : sec = 0 : hour = 0 : pixelNumber = 0
                                    isbusy = False
                                    ProgressBar1.Value = 0
                                    lstcolors.Items.Clear()
                                    PictureBox1.Image = Nothing
                                    Exit Sub
                                Else
                                    stoped = False
                                End If
                            End If
                            ' A file with fewer colour lines runs past the list end and raises
                            ' ArgumentOutOfRangeException. It is ignored, so the pixel is drawn
                            ' with the last item still selected.
                            Try
                                ' If this increment throws, the index assignment after it is
                                ' skipped as well, so the selection stays where it was.
                                ProgressBar1.Value += 1
                                lstcolors.SelectedIndex = pixelNumber - 1

                            Catch ex As ArgumentOutOfRangeException

                            End Try
                            Me.Text = "Please wait..."
                            ' Reverses the encoding in ConvertToText: an encoded 0 gives (0 * 2 -
                            ' 1) * 220 = -220. With no item selected, SelectedItem is Nothing,
                            ' which converts to 0 and so also gives -220.
                            DecodedColor = (CType(lstcolors.SelectedItem, Double) * 2 - 1) * 220
                            ' The Double is converted implicitly to the Integer ARGB value that
                            ' FromArgb expects.
                            retreivecolor = Color.FromArgb(DecodedColor)
                            bmp.SetPixel(X, Y, retreivecolor)
                            ' The box is pointed at bmp on every pixel, so the picture fills in as
                            ' the rebuild runs.
                            PictureBox1.Image = bmp
                        Next
                    Next

                    Timer1.Enabled = False
                    sec = 0
                    min = 0
                    EncodedColor = 0
                    ' After a completed rebuild bmp is Nothing, so a following ConvertToText opens
                    ' the load dialog instead.
                    bmp = Nothing
                    retreivecolor = Nothing
                    hour = 0

                    If MessageBox.Show("Complete." & vbNewLine & "Time taken: " & Labeltime.Text & vbNewLine & _
                        "Save This Image?", "HideMyPics", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                        Sfd = New SaveFileDialog
                        With Sfd
                            .Filter = "Image|*.Jpg"
                            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                                ' Stretches the 220 by 220 result to the size from the file
                                ' header. For example, a header of 640 and 480 gives a 640 by 480
                                ' JPEG.
                                bmp2 = New Bitmap(PictureBox1.Image, DefaultImageWidth, DefaultImageHeight)
                                g = Graphics.FromImage(bmp2)
                                g.DrawImage(bmp2, 0, 0, DefaultImageWidth, DefaultImageHeight)
                                g.Save()
                                g.Dispose()
                                pic = New PictureBox
                                pic.Image = bmp2
                                pic.Image.Save(.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                            End If
                        End With
                    End If
                    isbusy = False
                    Me.Text = "Converting Complete."
                    ConvertToImage.Enabled = True
                    ButtonStop.Enabled = False
                    LoadImage.Enabled = True
                    ConvertToText.Enabled = True
                    pixelNumber = 0
                    lstcolors.Items.Clear()
                End If
            End If
        End With
        ' Runs on every path out of the handler, including cancelled dialogs, so the next rebuild
        ' starts at index 0.
        pixelNumber = 0
        lstcolors.Items.Clear()
    End Sub

    Private Sub ConvertToText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToText.Click
        Dim retreivecolor As Color
        ' bmp is set only by loading an image, or by a drop rebuild that has not cleared it.
        If bmp IsNot Nothing Then
            Sfd = New SaveFileDialog
            With Sfd
                .Filter = "Supported Files|*.hmp"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The output is built with AppendAllText, so an existing file is deleted
                    ' first; otherwise the new header and pixels would follow the old content.
                    If System.IO.File.Exists(Sfd.FileName) = True Then
                        System.IO.File.Delete(Sfd.FileName)
                    End If
                    isbusy = True
                    ProgressBar1.Minimum = 0
                    ' 48400 is 220 × 220, one step per pixel of the scaled bitmap.
                    ProgressBar1.Maximum = 48400
                    ConvertToImage.Enabled = False
                    ButtonStop.Enabled = True
                    LoadImage.Enabled = False
                    ConvertToText.Enabled = False
                    Try
                        ' The header is written before any pixel line, which is the order the
                        ' readers expect: width, then height, then pixels.
                        System.IO.File.AppendAllText(Sfd.FileName, DefaultImageWidth & vbNewLine & DefaultImageHeight & vbNewLine)
                    Catch ex As IO.IOException
                        MessageBox.Show(ex.Message, "Error")
                        ' The title shows the message text up to its first period, or all of it when
                        ' it has none.
                        Me.Text = ex.Message.Split("."c)(0)
                        ConvertToImage.Enabled = True
                        ProgressBar1.Value = 0
                        System.IO.File.Delete(Sfd.FileName)
                        Timer1.Enabled = False
                        LoadImage.Enabled = True
                        ButtonStop.Enabled = False
                        ConvertToText.Enabled = True
                        Exit Sub
                    End Try
                    Timer1.Enabled = True
                    For X As Integer = 0 To (bmp.Width - 1)
                        For Y As Integer = 0 To (bmp.Height - 1)
                            Application.DoEvents()
                            ' Unlike the rebuild loops, this ends at once with no second question,
                            ' because FormClosing has already asked.
                            If exiting = True Then
                                End
                            End If
                            If stoped = True Then
                                If MessageBox.Show("Quit Process?", "HideMyPics - Quit Process", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                    ConvertToImage.Enabled = True
                                    ButtonStop.Enabled = False
                                    LoadImage.Enabled = True
                                    ConvertToText.Enabled = True
                                    Timer1.Enabled = False
                                    ' A stopped run deletes the partial file, so no .hmp is left
                                    ' with only some of its pixels.
                                    System.IO.File.Delete(Sfd.FileName)
                                    stoped = False
                                    retreivecolor = Nothing
                                    ProgressBar1.Value = 0
                                    X = 0
                                    Y = 0
                                    Exit Sub
                                Else
                                    stoped = False
                                End If
                            End If
                            Try
                                ProgressBar1.Value += 1
                            Catch ex As ArgumentOutOfRangeException

                            End Try
                            ' GetPixel reads in the same X-outer, Y-inner order that the rebuild
                            ' paints.
                            retreivecolor = bmp.GetPixel(X, Y)

                            Me.Text = "Please wait..."
                            EncodedColor = ((retreivecolor.ToArgb / 220) + 1) / 2
                            ' Each pixel opens, appends and closes the file. The number is
                            ' formatted with the current culture, the same culture CType uses when
                            ' the rebuild parses it back.
                            System.IO.File.AppendAllText(Sfd.FileName, EncodedColor.ToString & vbNewLine)
                        Next
                    Next
                    Timer1.Enabled = False
                    sec = 0
                    min = 0
                    hour = 0
                    isbusy = False
                    MessageBox.Show("Converting Complete." & vbNewLine & "Time taken: " & Labeltime.Text, "HideMyPics")
                    Me.Text = "Converting to text Complete."
                    ConvertToImage.Enabled = True
                    retreivecolor = Color.Empty
                    LoadImage.Enabled = True
                    ButtonStop.Enabled = False
                    ConvertToText.Enabled = True
                End If
            End With
        Else
            ' With no picture loaded, the button opens the load dialog instead.
            LoadImage_Click(sender, e)
        End If
        ' The progress bar and list are reset here on every path that reaches the end, including
        ' when the load dialog was opened instead.
        ProgressBar1.Value = 0
        lstcolors.Items.Clear()
    End Sub

    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        ' This only raises the flag. The running loop sees it on its next pixel, asks the user,
        ' and clears it either way.
        stoped = True
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        If MessageBox.Show("Really Exit?", "HideMyPics - Exit?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' The flag is set before End, although End stops the process at once.
            exiting = True
            End
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the link through the default handler of the shell.
        System.Diagnostics.Process.Start("http://www.example-software.example/HideMyPics/about.htm")
    End Sub

    Private Sub GetMoreSoftware_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetMoreSoftware.LinkClicked
        ' Opens the link through the default handler of the shell.
        System.Diagnostics.Process.Start("http://www.example-software.example/")
    End Sub

    Private Sub PictureBox1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragDrop
        If isbusy = False Then
            ' Each dropped file is handled in turn. A later image replaces an earlier one, and an
            ' .hmp file runs a full rebuild before the next file. Dragged data that holds no files
            ' gives an empty list.
            For Each droppedPath As String In If(e.Data.GetData(DataFormats.FileDrop), New String() {})
                ' isbusy is cleared for each file so a failed or skipped file does not leave the
                ' form marked busy.
                isbusy = False
                Dim droppedFile As FileInfo = New FileInfo(droppedPath)
                Dim extension As String = droppedFile.Extension.ToLowerInvariant
                ' Only .bmp, .jpg, .gif and .wmf are loaded as images; any other extension except
                ' .hmp, .png included, is skipped without a message.
                If extension = ".bmp" Or extension = "jpg" Or extension = ".jpg" Or extension = ".gif" Or extension = ".wmf" Then
                    isbusy = True
                    pic = New PictureBox
                    pic.Image = Image.FromFile(droppedFile.FullName)
                    DefaultImageWidth = pic.Image.Width
                    DefaultImageHeight = pic.Image.Height
                    bmp2 = New Bitmap(pic.Image, 220, 220)
                    pic.Image.Dispose()
                    g = Graphics.FromImage(bmp2)
                    g.DrawImage(bmp2, 0, 0, 220, 220)
                    g.Save()
                    g.Dispose()
                    PictureBox1.Image = bmp2
                    bmp = New Bitmap(PictureBox1.Image)
                    LabelWidth.Text = "Width:" & bmp2.Width.ToString
                    LabelHeight.Text = "Height:" & PictureBox1.Image.Height.ToString
                    isbusy = False
                    droppedPath = String.Empty
                ElseIf extension = ".hmp" Then
                    If MessageBox.Show("Start Converting?", "HideMyPics - Convert?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        isbusy = True
                        ConvertToImage.Enabled = False
                        LoadImage.Enabled = False
                        ButtonStop.Enabled = True
                        ConvertToText.Enabled = False
                        PictureBox1.Image = Nothing
                        pic = Nothing
                        Timer1.Enabled = True
                        bmp = New Bitmap(220, 220)
                        ' pixelNumber and the list are not reset here; the reset at the end of the
                        ' previous handler call is what lets this run start at index 0.
                        lineNumber = 0
                        Dim lines() As String = System.IO.File.ReadAllLines(droppedFile.FullName)
                        For Each line As String In lines
                            lineNumber = lineNumber + 1
                            If lineNumber < 3 Then
                                If lineNumber = 1 Then
                                    DefaultImageWidth = line
                                Else
                                    DefaultImageHeight = line
                                End If
                                LabelWidth.Text = "Width: " & DefaultImageWidth
                                LabelHeight.Text = "Height: " & DefaultImageHeight
                            Else
                                lstcolors.Items.Add(line)
                            End If
                            ProgressBar1.Minimum = 0
                            ProgressBar1.Maximum = lstcolors.Items.Count
                        Next
                        ' Same decoding loop as ConvertToImage_Click, painting each colour entry
                        ' in column order.
                        For X As Integer = 0 To 219
                            For Y As Integer = 0 To 219
                                Application.DoEvents()
                                pixelNumber = pixelNumber + 1
                                If exiting = True Then
                                    If MessageBox.Show("Really Exit?", "HideMyPics", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                        End
                                    End If
                                End If
                                If stoped = True Then
                                    If MessageBox.Show("Stop Process?", "HideMyPics", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                        ConvertToImage.Enabled = True
                                        ButtonStop.Enabled = False
                                        LoadImage.Enabled = True
                                        ConvertToText.Enabled = True
                                        stoped = False
                                        Timer1.Enabled = False
                                        X = 0 : Y = 0 : pixelNumber = 0
                                        ProgressBar1.Value = 0
                                        lstcolors.Items.Clear()
                                        isbusy = False
                                        PictureBox1.Image = Nothing
                                        Exit Sub
                                    Else
                                        stoped = False
                                    End If
                                End If
                                Try
                                    ProgressBar1.Value += 1
                                    ' The selected entry supplies the colour for the current
                                    ' pixel; when this line is skipped the previous selection is
                                    ' used.
                                    lstcolors.SelectedIndex = pixelNumber - 1
                                Catch ex As ArgumentOutOfRangeException

                                End Try
                                Me.Text = "Please wait..."
                                DecodedColor = (CType(lstcolors.SelectedItem, Double) * 2 - 1) * 220
                                retreivecolor = Color.FromArgb(DecodedColor)
                                bmp.SetPixel(X, Y, retreivecolor)
                                PictureBox1.Image = bmp
                            Next
                        Next
                        Timer1.Enabled = False
                        sec = 0
                        min = 0
                        hour = 0
                        If MessageBox.Show("Converting Complete." & vbNewLine & "Time taken: " & Labeltime.Text & vbNewLine & _
                            "Save This Image?", "HideMyPics", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                            Sfd = New SaveFileDialog
                            With Sfd
                                .Filter = "Image|*.Jpg"
                                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                                    ' Stretches the result back to the header size before saving
                                    ' it as a JPEG.
                                    bmp2 = New Bitmap(PictureBox1.Image, DefaultImageWidth, DefaultImageHeight)
                                    g = Graphics.FromImage(bmp2)
                                    g.DrawImage(bmp2, 0, 0, DefaultImageWidth, DefaultImageHeight)
                                    g.Save()
                                    g.Dispose()
                                    pic = New PictureBox
                                    pic.Image = bmp2
                                    pic.Image.Save(.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                                End If
                            End With
                        End If
                        isbusy = False
                        Me.Text = "Converting Complete."
                        ConvertToImage.Enabled = True
                        ButtonStop.Enabled = False
                        LoadImage.Enabled = True
                        ConvertToText.Enabled = True
                        droppedPath = String.Empty
                    End If
                End If

            Next
        Else
            ' A refused drop exits before the reset below, so the running conversion keeps its
            ' list and pixel count.
            MessageBox.Show("Busy converting. Press stop and drag again")
            Exit Sub
        End If
        ' This reset runs after every drop that was converted or skipped. A refused drop leaves the
        ' running conversion's list alone.
        pixelNumber = 0
        lstcolors.Items.Clear()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick counts as one second. At 23:59:59 the next tick rolls sec, min and hour all
        ' back to 0.
        sec = sec + 1
        If sec = 60 Then
            min = min + 1
            sec = 0
            If min = 60 Then
                hour += 1
                min = 0
                If hour = 24 Then
                    hour = 0
                End If
            End If
        End If
        ' The label keeps its last text after the timer stops, which is why the completion
        ' messages can show it.
        Labeltime.Text = hour & " hour(s) " & min & " min(s) " & sec & " sec(s)"
    End Sub

    ''' <summary>
    ''' On Yes the form closes, and a running loop sees exiting on its next pixel. On No the close
    ''' is cancelled.
    ''' </summary>
    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing also runs when End has not been called, so closing during a loop is
        ' confirmed here and again by the rebuild loops.
        If MessageBox.Show("Really Exit?", "HideMyPics - Exit?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            exiting = True
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub PictureBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragEnter
        ' Any drag is accepted with the Link effect whatever it carries; the drop handler decides
        ' which files are used.
        e.Effect = DragDropEffects.Link
    End Sub
End Class
