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
        Me.btn_Convert = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.src = New System.Windows.Forms.TextBox()
        Me.Source = New System.Windows.Forms.Label()
        Me.OpenFileSource = New System.Windows.Forms.OpenFileDialog()
        Me.optDb8 = New System.Windows.Forms.RadioButton()
        Me.optDb4 = New System.Windows.Forms.RadioButton()
        Me.optDefault = New System.Windows.Forms.RadioButton()
        Me.help = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.resampleRate = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.resampleRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Convert
        '
        Me.btn_Convert.Location = New System.Drawing.Point(12, 150)
        Me.btn_Convert.Name = "btn_Convert"
        Me.btn_Convert.Size = New System.Drawing.Size(241, 25)
        Me.btn_Convert.TabIndex = 19
        Me.btn_Convert.Text = "Convert"
        Me.btn_Convert.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(221, 29)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 23)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "Browse"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'src
        '
        Me.src.Location = New System.Drawing.Point(12, 31)
        Me.src.Name = "src"
        Me.src.Size = New System.Drawing.Size(203, 20)
        Me.src.TabIndex = 17
        '
        'Source
        '
        Me.Source.AutoSize = True
        Me.Source.Location = New System.Drawing.Point(9, 15)
        Me.Source.Name = "Source"
        Me.Source.Size = New System.Drawing.Size(41, 13)
        Me.Source.TabIndex = 16
        Me.Source.Text = "Source"
        '
        'OpenFileSource
        '
        Me.OpenFileSource.FileName = "OpenFileSource"
        '
        'optDb8
        '
        Me.optDb8.AutoSize = True
        Me.optDb8.Location = New System.Drawing.Point(14, 124)
        Me.optDb8.Name = "optDb8"
        Me.optDb8.Size = New System.Drawing.Size(37, 17)
        Me.optDb8.TabIndex = 21
        Me.optDb8.Text = "d8"
        Me.optDb8.UseVisualStyleBackColor = True
        '
        'optDb4
        '
        Me.optDb4.AutoSize = True
        Me.optDb4.Location = New System.Drawing.Point(63, 124)
        Me.optDb4.Name = "optDb4"
        Me.optDb4.Size = New System.Drawing.Size(37, 17)
        Me.optDb4.TabIndex = 22
        Me.optDb4.Text = "d4"
        Me.optDb4.UseVisualStyleBackColor = True
        '
        'optDefault
        '
        Me.optDefault.AutoSize = True
        Me.optDefault.Checked = True
        Me.optDefault.Location = New System.Drawing.Point(112, 124)
        Me.optDefault.Name = "optDefault"
        Me.optDefault.Size = New System.Drawing.Size(59, 17)
        Me.optDefault.TabIndex = 23
        Me.optDefault.TabStop = True
        Me.optDefault.Text = "Default"
        Me.optDefault.UseVisualStyleBackColor = True
        '
        'help
        '
        Me.help.BackgroundImage = My.Resources.Resources.ico_help
        Me.help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.help.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.help.Location = New System.Drawing.Point(256, 150)
        Me.help.Margin = New System.Windows.Forms.Padding(0)
        Me.help.Name = "help"
        Me.help.Size = New System.Drawing.Size(25, 25)
        Me.help.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.help, "View online help")
        Me.help.UseVisualStyleBackColor = True
        '
        'resampleRate
        '
        Me.resampleRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.resampleRate.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.resampleRate.Location = New System.Drawing.Point(209, 124)
        Me.resampleRate.Maximum = New Decimal(New Integer() {44100, 0, 0, 0})
        Me.resampleRate.Minimum = New Decimal(New Integer() {8000, 0, 0, 0})
        Me.resampleRate.Name = "resampleRate"
        Me.resampleRate.Size = New System.Drawing.Size(72, 16)
        Me.resampleRate.TabIndex = 37
        Me.resampleRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.resampleRate.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.resampleRate, "resample to this value in Hz")
        Me.resampleRate.Value = New Decimal(New Integer() {8000, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Channels:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Bit per sample:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Is stereo?"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(91, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "..."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(91, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "..."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(91, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "..."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "File size: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(91, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "..."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(91, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 13)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "..."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 13)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Sample rate:"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(290, 182)
        Me.Controls.Add(Me.resampleRate)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.help)
        Me.Controls.Add(Me.optDefault)
        Me.Controls.Add(Me.optDb4)
        Me.Controls.Add(Me.optDb8)
        Me.Controls.Add(Me.btn_Convert)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.src)
        Me.Controls.Add(Me.Source)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.Text = "WAVToWSS"
        CType(Me.resampleRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Convert As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents src As System.Windows.Forms.TextBox
    Friend WithEvents Source As System.Windows.Forms.Label
    Friend WithEvents OpenFileSource As System.Windows.Forms.OpenFileDialog
    Friend WithEvents optDb8 As System.Windows.Forms.RadioButton
    Friend WithEvents optDb4 As System.Windows.Forms.RadioButton
    Friend WithEvents optDefault As System.Windows.Forms.RadioButton
    Friend WithEvents help As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents resampleRate As System.Windows.Forms.NumericUpDown

End Class
