<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LoadImage = New System.Windows.Forms.Button()
        Me.ConvertToImage = New System.Windows.Forms.Button()
        Me.ConvertToText = New System.Windows.Forms.Button()
        Me.ButtonStop = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.LabelWidth = New System.Windows.Forms.Label()
        Me.Labeltime = New System.Windows.Forms.Label()
        Me.LabelHeight = New System.Windows.Forms.Label()
        Me.GetMoreSoftware = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = Global.HideMyPics.My.Resources.Resources.HideMyPics2
        Me.PictureBox1.InitialImage = Global.HideMyPics.My.Resources.Resources.HideMyPics2
        Me.PictureBox1.Location = New System.Drawing.Point(168, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(554, 327)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(168, 394)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(554, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'LoadImage
        '
        Me.LoadImage.BackColor = System.Drawing.Color.LightSkyBlue
        Me.LoadImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LoadImage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LoadImage.Location = New System.Drawing.Point(13, 12)
        Me.LoadImage.Name = "LoadImage"
        Me.LoadImage.Size = New System.Drawing.Size(149, 66)
        Me.LoadImage.TabIndex = 2
        Me.LoadImage.Text = "&Load Image"
        Me.LoadImage.UseVisualStyleBackColor = False
        '
        'ConvertToImage
        '
        Me.ConvertToImage.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ConvertToImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ConvertToImage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ConvertToImage.Location = New System.Drawing.Point(13, 84)
        Me.ConvertToImage.Name = "ConvertToImage"
        Me.ConvertToImage.Size = New System.Drawing.Size(149, 66)
        Me.ConvertToImage.TabIndex = 3
        Me.ConvertToImage.Text = "Convert to &Image"
        Me.ConvertToImage.UseVisualStyleBackColor = False
        '
        'ConvertToText
        '
        Me.ConvertToText.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ConvertToText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ConvertToText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ConvertToText.Location = New System.Drawing.Point(13, 156)
        Me.ConvertToText.Name = "ConvertToText"
        Me.ConvertToText.Size = New System.Drawing.Size(149, 66)
        Me.ConvertToText.TabIndex = 4
        Me.ConvertToText.Text = "Convert To &Text"
        Me.ConvertToText.UseVisualStyleBackColor = False
        '
        'ButtonStop
        '
        Me.ButtonStop.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonStop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonStop.Location = New System.Drawing.Point(13, 228)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(149, 66)
        Me.ButtonStop.TabIndex = 5
        Me.ButtonStop.Text = "&Stop"
        Me.ButtonStop.UseVisualStyleBackColor = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonCancel.Location = New System.Drawing.Point(13, 303)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(149, 66)
        Me.ButtonCancel.TabIndex = 6
        Me.ButtonCancel.Text = "&Exit"
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'LabelWidth
        '
        Me.LabelWidth.Location = New System.Drawing.Point(169, 344)
        Me.LabelWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelWidth.Name = "LabelWidth"
        Me.LabelWidth.Size = New System.Drawing.Size(159, 25)
        Me.LabelWidth.TabIndex = 7
        Me.LabelWidth.Text = "Width:"
        '
        'Labeltime
        '
        Me.Labeltime.Location = New System.Drawing.Point(323, 344)
        Me.Labeltime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Labeltime.Name = "Labeltime"
        Me.Labeltime.Size = New System.Drawing.Size(196, 28)
        Me.Labeltime.TabIndex = 10
        Me.Labeltime.Text = "Time:"
        '
        'LabelHeight
        '
        Me.LabelHeight.Location = New System.Drawing.Point(169, 372)
        Me.LabelHeight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelHeight.Name = "LabelHeight"
        Me.LabelHeight.Size = New System.Drawing.Size(159, 19)
        Me.LabelHeight.TabIndex = 9
        Me.LabelHeight.Text = "Height:"
        '
        'GetMoreSoftware
        '
        Me.GetMoreSoftware.AutoSize = True
        Me.GetMoreSoftware.Location = New System.Drawing.Point(24, 400)
        Me.GetMoreSoftware.Name = "GetMoreSoftware"
        Me.GetMoreSoftware.Size = New System.Drawing.Size(126, 17)
        Me.GetMoreSoftware.TabIndex = 11
        Me.GetMoreSoftware.TabStop = True
        Me.GetMoreSoftware.Text = "Get More Software"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(24, 380)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(122, 17)
        Me.LinkLabel1.TabIndex = 12
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "About HideMyPics"
        '
        'Timer1
        '
        Me.Timer1.Interval = 900
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(734, 429)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.GetMoreSoftware)
        Me.Controls.Add(Me.Labeltime)
        Me.Controls.Add(Me.LabelHeight)
        Me.Controls.Add(Me.LabelWidth)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonStop)
        Me.Controls.Add(Me.ConvertToText)
        Me.Controls.Add(Me.ConvertToImage)
        Me.Controls.Add(Me.LoadImage)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HideMyPics"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LoadImage As System.Windows.Forms.Button
    Friend WithEvents ConvertToImage As System.Windows.Forms.Button
    Friend WithEvents ConvertToText As System.Windows.Forms.Button
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LabelWidth As System.Windows.Forms.Label
    Friend WithEvents Labeltime As System.Windows.Forms.Label
    Friend WithEvents LabelHeight As System.Windows.Forms.Label
    Friend WithEvents GetMoreSoftware As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
