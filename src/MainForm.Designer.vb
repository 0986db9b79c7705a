<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.edtTitle = New System.Windows.Forms.TextBox()
        Me.edtReleaseDate = New System.Windows.Forms.TextBox()
        Me.memDesc = New System.Windows.Forms.RichTextBox()
        Me.cBxPort = New System.Windows.Forms.ComboBox()
        Me.chkBx6Mhz = New System.Windows.Forms.CheckBox()
        Me.bt_program = New System.Windows.Forms.Button()
        Me.bt_load = New System.Windows.Forms.Button()
        Me.bt_clean = New System.Windows.Forms.Button()
        Me.bt_exit = New System.Windows.Forms.Button()
        Me.edtStatus = New System.Windows.Forms.TextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lbl_title = New System.Windows.Forms.Label()
        Me.lbl_rl_date = New System.Windows.Forms.Label()
        Me.lbl_remarks = New System.Windows.Forms.Label()
        Me.lbl_com_port = New System.Windows.Forms.Label()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.bt_encrypt = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.bt_decrypt = New System.Windows.Forms.Button()
        Me.hidden_label = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'edtTitle
        '
        Me.edtTitle.Enabled = False
        Me.edtTitle.Location = New System.Drawing.Point(93, 42)
        Me.edtTitle.Name = "edtTitle"
        Me.edtTitle.Size = New System.Drawing.Size(545, 20)
        Me.edtTitle.TabIndex = 0
        Me.edtTitle.Text = "US-90:TR-400 Control Card Frequency Synthesizer"
        '
        'edtReleaseDate
        '
        Me.edtReleaseDate.Enabled = False
        Me.edtReleaseDate.Location = New System.Drawing.Point(678, 42)
        Me.edtReleaseDate.Name = "edtReleaseDate"
        Me.edtReleaseDate.Size = New System.Drawing.Size(101, 20)
        Me.edtReleaseDate.TabIndex = 1
        '
        'memDesc
        '
        Me.memDesc.Location = New System.Drawing.Point(93, 96)
        Me.memDesc.Name = "memDesc"
        Me.memDesc.Size = New System.Drawing.Size(545, 50)
        Me.memDesc.TabIndex = 3
        Me.memDesc.Text = "In-Circuit-Serial-Programming Only! Enter any additional information ... "
        '
        'cBxPort
        '
        Me.cBxPort.FormattingEnabled = True
        Me.cBxPort.Items.AddRange(New Object() {"Com3", "Com4", "Com5", "Com6"})
        Me.cBxPort.Location = New System.Drawing.Point(678, 96)
        Me.cBxPort.Name = "cBxPort"
        Me.cBxPort.Size = New System.Drawing.Size(101, 21)
        Me.cBxPort.TabIndex = 4
        Me.cBxPort.Text = "Com5"
        '
        'chkBx6Mhz
        '
        Me.chkBx6Mhz.AutoSize = True
        Me.chkBx6Mhz.Location = New System.Drawing.Point(678, 152)
        Me.chkBx6Mhz.Name = "chkBx6Mhz"
        Me.chkBx6Mhz.Size = New System.Drawing.Size(88, 17)
        Me.chkBx6Mhz.TabIndex = 5
        Me.chkBx6Mhz.Text = "Low Speed"
        Me.chkBx6Mhz.UseVisualStyleBackColor = True
        '
        'bt_program
        '
        Me.bt_program.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_program.Image = Global.SerialProgrammer.My.Resources.Resources.to_num_1
        Me.bt_program.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_program.Location = New System.Drawing.Point(678, 186)
        Me.bt_program.Name = "bt_program"
        Me.bt_program.Size = New System.Drawing.Size(101, 34)
        Me.bt_program.TabIndex = 6
        Me.bt_program.Text = "Program"
        Me.bt_program.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_program.UseVisualStyleBackColor = True
        '
        'bt_load
        '
        Me.bt_load.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_load.Image = Global.SerialProgrammer.My.Resources.Resources.to_num_2
        Me.bt_load.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_load.Location = New System.Drawing.Point(678, 226)
        Me.bt_load.Name = "bt_load"
        Me.bt_load.Size = New System.Drawing.Size(101, 33)
        Me.bt_load.TabIndex = 7
        Me.bt_load.Text = "Load"
        Me.bt_load.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_load.UseVisualStyleBackColor = True
        '
        'bt_clean
        '
        Me.bt_clean.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_clean.Image = Global.SerialProgrammer.My.Resources.Resources.to_num_4
        Me.bt_clean.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_clean.Location = New System.Drawing.Point(678, 307)
        Me.bt_clean.Name = "bt_clean"
        Me.bt_clean.Size = New System.Drawing.Size(101, 36)
        Me.bt_clean.TabIndex = 8
        Me.bt_clean.Text = "Clean"
        Me.bt_clean.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_clean.UseVisualStyleBackColor = True
        '
        'bt_exit
        '
        Me.bt_exit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_exit.Image = CType(resources.GetObject("bt_exit.Image"), System.Drawing.Image)
        Me.bt_exit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_exit.Location = New System.Drawing.Point(678, 349)
        Me.bt_exit.Name = "bt_exit"
        Me.bt_exit.Size = New System.Drawing.Size(101, 39)
        Me.bt_exit.TabIndex = 9
        Me.bt_exit.Text = "Exit"
        Me.bt_exit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_exit.UseVisualStyleBackColor = True
        '
        'edtStatus
        '
        Me.edtStatus.Enabled = False
        Me.edtStatus.Location = New System.Drawing.Point(93, 269)
        Me.edtStatus.Name = "edtStatus"
        Me.edtStatus.Size = New System.Drawing.Size(329, 20)
        Me.edtStatus.TabIndex = 10
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(93, 305)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(329, 23)
        Me.ProgressBar1.TabIndex = 11
        '
        'lbl_title
        '
        Me.lbl_title.AutoSize = True
        Me.lbl_title.Location = New System.Drawing.Point(17, 45)
        Me.lbl_title.Name = "lbl_title"
        Me.lbl_title.Size = New System.Drawing.Size(27, 13)
        Me.lbl_title.TabIndex = 13
        Me.lbl_title.Text = "Title"
        '
        'lbl_rl_date
        '
        Me.lbl_rl_date.AutoSize = True
        Me.lbl_rl_date.Location = New System.Drawing.Point(646, 45)
        Me.lbl_rl_date.Name = "lbl_rl_date"
        Me.lbl_rl_date.Size = New System.Drawing.Size(33, 13)
        Me.lbl_rl_date.TabIndex = 14
        Me.lbl_rl_date.Text = "Date:"
        '
        'lbl_remarks
        '
        Me.lbl_remarks.AutoSize = True
        Me.lbl_remarks.Location = New System.Drawing.Point(17, 96)
        Me.lbl_remarks.Name = "lbl_remarks"
        Me.lbl_remarks.Size = New System.Drawing.Size(49, 13)
        Me.lbl_remarks.TabIndex = 15
        Me.lbl_remarks.Text = "Remarks"
        '
        'lbl_com_port
        '
        Me.lbl_com_port.AutoSize = True
        Me.lbl_com_port.Location = New System.Drawing.Point(640, 99)
        Me.lbl_com_port.Name = "lbl_com_port"
        Me.lbl_com_port.Size = New System.Drawing.Size(32, 13)
        Me.lbl_com_port.TabIndex = 17
        Me.lbl_com_port.Text = "Port:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(20, 184)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(84, 191)
        Me.PictureBox1.TabIndex = 16
        Me.PictureBox1.TabStop = False
        '
        'bt_encrypt
        '
        Me.bt_encrypt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_encrypt.Image = Global.SerialProgrammer.My.Resources.Resources.to_num_3
        Me.bt_encrypt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_encrypt.Location = New System.Drawing.Point(678, 267)
        Me.bt_encrypt.Name = "bt_encrypt"
        Me.bt_encrypt.Size = New System.Drawing.Size(101, 34)
        Me.bt_encrypt.TabIndex = 18
        Me.bt_encrypt.Text = "Encrypt"
        Me.bt_encrypt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_encrypt.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "fss"
        Me.OpenFileDialog1.Filter = "fss files (*.fss)|*.fss|hex files (*.hex)|*.hex|All files (*.*)|*.*"
        Me.OpenFileDialog1.InitialDirectory = "c:\"
        Me.OpenFileDialog1.Title = "Load the ISP/Programming File"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "fss files (*.fss)|*.fss|hex files (*.hex)|*.hex|All files (*.*)|*.*"
        '
        'bt_decrypt
        '
        Me.bt_decrypt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_decrypt.Image = Global.SerialProgrammer.My.Resources.Resources.to_num_5
        Me.bt_decrypt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_decrypt.Location = New System.Drawing.Point(678, 390)
        Me.bt_decrypt.Name = "bt_decrypt"
        Me.bt_decrypt.Size = New System.Drawing.Size(101, 35)
        Me.bt_decrypt.TabIndex = 19
        Me.bt_decrypt.Text = "Decrypt"
        Me.bt_decrypt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_decrypt.UseVisualStyleBackColor = True
        '
        'hidden_label
        '
        Me.hidden_label.AutoSize = True
        Me.hidden_label.Location = New System.Drawing.Point(755, 271)
        Me.hidden_label.Name = "hidden_label"
        Me.hidden_label.Size = New System.Drawing.Size(59, 13)
        Me.hidden_label.TabIndex = 20
        Me.hidden_label.Text = "Hidden here"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasswordToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(75, 26)
        '
        'PasswordToolStripMenuItem
        '
        Me.PasswordToolStripMenuItem.Name = "PasswordToolStripMenuItem"
        Me.PasswordToolStripMenuItem.Size = New System.Drawing.Size(74, 22)
        Me.PasswordToolStripMenuItem.Text = "Pin"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Enabled = False
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = Global.SerialProgrammer.My.Resources.Resources.to_num_1
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(680, 450)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(101, 34)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Program"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(799, 510)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.hidden_label)
        Me.Controls.Add(Me.bt_decrypt)
        Me.Controls.Add(Me.bt_encrypt)
        Me.Controls.Add(Me.lbl_com_port)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lbl_remarks)
        Me.Controls.Add(Me.lbl_rl_date)
        Me.Controls.Add(Me.lbl_title)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.edtStatus)
        Me.Controls.Add(Me.bt_exit)
        Me.Controls.Add(Me.bt_clean)
        Me.Controls.Add(Me.bt_load)
        Me.Controls.Add(Me.bt_program)
        Me.Controls.Add(Me.chkBx6Mhz)
        Me.Controls.Add(Me.cBxPort)
        Me.Controls.Add(Me.memDesc)
        Me.Controls.Add(Me.edtReleaseDate)
        Me.Controls.Add(Me.edtTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZiDi FZWnxxW97F547ATd803"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents edtTitle As System.Windows.Forms.TextBox
    Friend WithEvents edtReleaseDate As System.Windows.Forms.TextBox
    Friend WithEvents memDesc As System.Windows.Forms.RichTextBox
    Friend WithEvents cBxPort As System.Windows.Forms.ComboBox
    Friend WithEvents chkBx6Mhz As System.Windows.Forms.CheckBox
    Friend WithEvents bt_program As System.Windows.Forms.Button
    Friend WithEvents bt_load As System.Windows.Forms.Button
    Friend WithEvents bt_clean As System.Windows.Forms.Button
    Friend WithEvents bt_exit As System.Windows.Forms.Button
    Friend WithEvents edtStatus As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_title As System.Windows.Forms.Label
    Friend WithEvents lbl_rl_date As System.Windows.Forms.Label
    Friend WithEvents lbl_remarks As System.Windows.Forms.Label
    Friend WithEvents lbl_com_port As System.Windows.Forms.Label
    Private WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents bt_encrypt As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bt_decrypt As System.Windows.Forms.Button
    Friend WithEvents hidden_label As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Button1 As System.Windows.Forms.Button

End Class
