Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.progressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblsearching = New System.Windows.Forms.Label()
        Me.btnHideMyIP = New System.Windows.Forms.Button()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.checkBox1 = New System.Windows.Forms.CheckBox()
        Me.chkcookies = New System.Windows.Forms.CheckBox()
        Me.chkStartup = New System.Windows.Forms.CheckBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.drptime = New System.Windows.Forms.DomainUpDown()
        Me.chktime = New System.Windows.Forms.CheckBox()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.button1 = New System.Windows.Forms.Button()
        Me.lblRealIptitle = New System.Windows.Forms.Label()
        Me.lblrealIp = New System.Windows.Forms.Label()
        Me.lblhidedtitle = New System.Windows.Forms.Label()
        Me.lblHidedip = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.progressBar2 = New System.Windows.Forms.ProgressBar()
        Me.lblwait = New System.Windows.Forms.Label()
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lblfooter = New System.Windows.Forms.Label()
        Me.notifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pictureBox1
        '
        Me.pictureBox1.Image = Global.HidedMyRealIP.Properties.Resources.btm
        Me.pictureBox1.Location = New System.Drawing.Point(-4, 389)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(546, 27)
        Me.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictureBox1.TabIndex = 0
        Me.pictureBox1.TabStop = False
        '
        'progressBar1
        '
        Me.progressBar1.Location = New System.Drawing.Point(261, 67)
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(265, 20)
        Me.progressBar1.Step = 2
        Me.progressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progressBar1.TabIndex = 1
        '
        'lblsearching
        '
        Me.lblsearching.AutoSize = True
        Me.lblsearching.BackColor = System.Drawing.Color.Transparent
        Me.lblsearching.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsearching.ForeColor = System.Drawing.Color.White
        Me.lblsearching.Location = New System.Drawing.Point(252, 52)
        Me.lblsearching.Name = "lblsearching"
        Me.lblsearching.Size = New System.Drawing.Size(167, 14)
        Me.lblsearching.TabIndex = 2
        Me.lblsearching.Text = "Search For Available IP...."
        '
        'btnHideMyIP
        '
        Me.btnHideMyIP.BackgroundImage = Global.HidedMyRealIP.Properties.Resources.btnip
        Me.btnHideMyIP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHideMyIP.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnHideMyIP.FlatAppearance.BorderSize = 2
        Me.btnHideMyIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHideMyIP.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHideMyIP.Location = New System.Drawing.Point(420, 12)
        Me.btnHideMyIP.Name = "btnHideMyIP"
        Me.btnHideMyIP.Size = New System.Drawing.Size(106, 30)
        Me.btnHideMyIP.TabIndex = 3
        Me.btnHideMyIP.Text = "Hide My IP"
        Me.btnHideMyIP.UseVisualStyleBackColor = True
        AddHandler Me.btnHideMyIP.MouseLeave, AddressOf Me.btnHideMyIP_MouseLeave
        AddHandler Me.btnHideMyIP.Click, AddressOf Me.btnHideMyIP_Click
        AddHandler Me.btnHideMyIP.MouseHover, AddressOf Me.btnHideMyIP_MouseHover
        '
        'groupBox1
        '
        Me.groupBox1.BackColor = System.Drawing.Color.Transparent
        Me.groupBox1.Controls.Add(Me.checkBox1)
        Me.groupBox1.Controls.Add(Me.chkcookies)
        Me.groupBox1.Controls.Add(Me.chkStartup)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Controls.Add(Me.drptime)
        Me.groupBox1.Controls.Add(Me.chktime)
        Me.groupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBox1.ForeColor = System.Drawing.Color.White
        Me.groupBox1.Location = New System.Drawing.Point(12, 205)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(514, 74)
        Me.groupBox1.TabIndex = 4
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Custome Setting"
        '
        'checkBox1
        '
        Me.checkBox1.AutoSize = True
        Me.checkBox1.BackColor = System.Drawing.Color.Black
        Me.checkBox1.Location = New System.Drawing.Point(322, 48)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.Size = New System.Drawing.Size(163, 18)
        Me.checkBox1.TabIndex = 5
        Me.checkBox1.Text = "Required US Based IP"
        Me.checkBox1.UseVisualStyleBackColor = False
        AddHandler Me.checkBox1.Click, AddressOf Me.checkBox1_Click
        '
        'chkcookies
        '
        Me.chkcookies.AutoSize = True
        Me.chkcookies.Location = New System.Drawing.Point(26, 48)
        Me.chkcookies.Name = "chkcookies"
        Me.chkcookies.Size = New System.Drawing.Size(232, 18)
        Me.chkcookies.TabIndex = 4
        Me.chkcookies.Text = "Clear Cookies When IP Changed"
        Me.chkcookies.UseVisualStyleBackColor = True
        AddHandler Me.chkcookies.Click, AddressOf Me.chkcookies_Click
        '
        'chkStartup
        '
        Me.chkStartup.AutoSize = True
        Me.chkStartup.BackColor = System.Drawing.Color.Black
        Me.chkStartup.Location = New System.Drawing.Point(322, 21)
        Me.chkStartup.Name = "chkStartup"
        Me.chkStartup.Size = New System.Drawing.Size(149, 18)
        Me.chkStartup.TabIndex = 3
        Me.chkStartup.Text = "Launch On Start Up"
        Me.chkStartup.UseVisualStyleBackColor = False
        AddHandler Me.chkStartup.Click, AddressOf Me.chkStartup_Click
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(218, 21)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(48, 14)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Minuts"
        '
        'drptime
        '
        Me.drptime.Items.Add("5")
        Me.drptime.Items.Add("10")
        Me.drptime.Items.Add("15")
        Me.drptime.Items.Add("20")
        Me.drptime.Items.Add("30")
        Me.drptime.Items.Add("35")
        Me.drptime.Items.Add("40")
        Me.drptime.Items.Add("45")
        Me.drptime.Items.Add("50")
        Me.drptime.Items.Add("55")
        Me.drptime.Items.Add("60")
        Me.drptime.Items.Add("00")
        Me.drptime.Location = New System.Drawing.Point(166, 16)
        Me.drptime.Name = "drptime"
        Me.drptime.Size = New System.Drawing.Size(40, 22)
        Me.drptime.TabIndex = 1
        Me.drptime.Text = "10"
        '
        'chktime
        '
        Me.chktime.AutoSize = True
        Me.chktime.Location = New System.Drawing.Point(26, 18)
        Me.chktime.Name = "chktime"
        Me.chktime.Size = New System.Drawing.Size(131, 18)
        Me.chktime.TabIndex = 0
        Me.chktime.Text = "Change IP Every"
        Me.chktime.UseVisualStyleBackColor = True
        AddHandler Me.chktime.Click, AddressOf Me.chktime_Click
        '
        'groupBox2
        '
        Me.groupBox2.BackColor = System.Drawing.Color.Transparent
        Me.groupBox2.Controls.Add(Me.label4)
        Me.groupBox2.Controls.Add(Me.label3)
        Me.groupBox2.Controls.Add(Me.label2)
        Me.groupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBox2.ForeColor = System.Drawing.Color.Red
        Me.groupBox2.Location = New System.Drawing.Point(12, 279)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(514, 64)
        Me.groupBox2.TabIndex = 5
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Demo Mode"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label4.ForeColor = System.Drawing.Color.Red
        Me.label4.Location = New System.Drawing.Point(236, 45)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(188, 16)
        Me.label4.TabIndex = 7
        Me.label4.Text = "Order Now For Full Version!"
        AddHandler Me.label4.MouseLeave, AddressOf Me.label4_MouseLeave
        AddHandler Me.label4.Click, AddressOf Me.label4_Click
        AddHandler Me.label4.MouseHover, AddressOf Me.label4_MouseHover
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(6, 47)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(231, 14)
        Me.label3.TabIndex = 6
        Me.label3.Text = "To Purchase Full Version Click Here:"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.BackColor = System.Drawing.Color.Black
        Me.label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.ForeColor = System.Drawing.Color.White
        Me.label2.Location = New System.Drawing.Point(6, 14)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(494, 30)
        Me.label2.TabIndex = 6
        Me.label2.Text = "Hide My Real IP is runing in demo mode. Browsing speed might be not good then the " & _
    "full " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "version and you can change limited number of IPs special" & _
    "y United States and UK."
        '
        'button1
        '
        Me.button1.BackgroundImage = Global.HidedMyRealIP.Properties.Resources.btnip
        Me.button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.button1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.button1.FlatAppearance.BorderSize = 2
        Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button1.Location = New System.Drawing.Point(254, 12)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(106, 30)
        Me.button1.TabIndex = 3
        Me.button1.Text = "Stop Hiding IP"
        Me.button1.UseVisualStyleBackColor = True
        AddHandler Me.button1.MouseLeave, AddressOf Me.button1_MouseLeave
        AddHandler Me.button1.Click, AddressOf Me.button1_Click
        AddHandler Me.button1.MouseHover, AddressOf Me.button1_MouseHover
        '
        'lblRealIptitle
        '
        Me.lblRealIptitle.BackColor = System.Drawing.Color.Transparent
        Me.lblRealIptitle.Font = New System.Drawing.Font("Arnprior", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRealIptitle.ForeColor = System.Drawing.Color.Aqua
        Me.lblRealIptitle.Location = New System.Drawing.Point(255, 52)
        Me.lblRealIptitle.Name = "lblRealIptitle"
        Me.lblRealIptitle.Size = New System.Drawing.Size(277, 19)
        Me.lblRealIptitle.TabIndex = 6
        Me.lblRealIptitle.Text = "YOUR REAL IP IS:"
        Me.lblRealIptitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblrealIp
        '
        Me.lblrealIp.BackColor = System.Drawing.Color.Transparent
        Me.lblrealIp.Font = New System.Drawing.Font("Krone Shadow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrealIp.ForeColor = System.Drawing.Color.Aqua
        Me.lblrealIp.Location = New System.Drawing.Point(255, 72)
        Me.lblrealIp.Name = "lblrealIp"
        Me.lblrealIp.Size = New System.Drawing.Size(271, 31)
        Me.lblrealIp.TabIndex = 6
        Me.lblrealIp.Text = "203.0.113.10"
        Me.lblrealIp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        AddHandler Me.lblrealIp.Click, AddressOf Me.lblrealIp_Click
        '
        'lblhidedtitle
        '
        Me.lblhidedtitle.BackColor = System.Drawing.Color.Transparent
        Me.lblhidedtitle.Font = New System.Drawing.Font("Arnprior", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhidedtitle.ForeColor = System.Drawing.Color.Aqua
        Me.lblhidedtitle.Location = New System.Drawing.Point(255, 106)
        Me.lblhidedtitle.Name = "lblhidedtitle"
        Me.lblhidedtitle.Size = New System.Drawing.Size(275, 19)
        Me.lblhidedtitle.TabIndex = 7
        Me.lblhidedtitle.Text = "HIDED IP IS:"
        Me.lblhidedtitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHidedip
        '
        Me.lblHidedip.BackColor = System.Drawing.Color.Transparent
        Me.lblHidedip.Font = New System.Drawing.Font("Krone Shadow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHidedip.ForeColor = System.Drawing.Color.Aqua
        Me.lblHidedip.Location = New System.Drawing.Point(255, 127)
        Me.lblHidedip.Name = "lblHidedip"
        Me.lblHidedip.Size = New System.Drawing.Size(271, 31)
        Me.lblHidedip.TabIndex = 6
        Me.lblHidedip.Text = "203.0.113.10"
        Me.lblHidedip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Font = New System.Drawing.Font("Krone Shadow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.Color.Aqua
        Me.lblCountry.Location = New System.Drawing.Point(255, 158)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(271, 31)
        Me.lblCountry.TabIndex = 8
        Me.lblCountry.Text = "PAKISTAN "
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'progressBar2
        '
        Me.progressBar2.Location = New System.Drawing.Point(98, 391)
        Me.progressBar2.Name = "progressBar2"
        Me.progressBar2.Size = New System.Drawing.Size(438, 23)
        Me.progressBar2.Step = 2
        Me.progressBar2.TabIndex = 9
        '
        'lblwait
        '
        Me.lblwait.AutoSize = True
        Me.lblwait.BackColor = System.Drawing.Color.Transparent
        Me.lblwait.ForeColor = System.Drawing.Color.White
        Me.lblwait.Location = New System.Drawing.Point(13, 397)
        Me.lblwait.Name = "lblwait"
        Me.lblwait.Size = New System.Drawing.Size(73, 13)
        Me.lblwait.TabIndex = 6
        Me.lblwait.Text = "Please Wait..."
        '
        'timer1
        '
        AddHandler Me.timer1.Tick, AddressOf Me.timer1_Tick
        '
        'timer2
        '
        AddHandler Me.timer2.Tick, AddressOf Me.timer2_Tick
        '
        'lblfooter
        '
        Me.lblfooter.BackColor = System.Drawing.Color.Transparent
        Me.lblfooter.Font = New System.Drawing.Font("Arnprior", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfooter.ForeColor = System.Drawing.Color.White
        Me.lblfooter.Image = Global.HidedMyRealIP.Properties.Resources.btm
        Me.lblfooter.Location = New System.Drawing.Point(-4, 389)
        Me.lblfooter.Name = "lblfooter"
        Me.lblfooter.Size = New System.Drawing.Size(546, 27)
        Me.lblfooter.TabIndex = 10
        Me.lblfooter.Text = "You Are Not Using Now Hided My IP"
        Me.lblfooter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'notifyIcon1
        '
        Me.notifyIcon1.Icon = CType(resources.GetObject("notifyIcon1.Icon"), System.Drawing.Icon)
        Me.notifyIcon1.Text = "Hide My Real My IP"
        Me.notifyIcon1.Visible = True
        AddHandler Me.notifyIcon1.Click, AddressOf Me.notifyIcon1_Click
        AddHandler Me.notifyIcon1.DoubleClick, AddressOf Me.notifyIcon1_DoubleClick
        AddHandler Me.notifyIcon1.MouseDoubleClick, AddressOf Me.notifyIcon1_MouseDoubleClick
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = Global.HidedMyRealIP.Properties.Resources.bgfb
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(538, 416)
        Me.Controls.Add(Me.lblfooter)
        Me.Controls.Add(Me.lblwait)
        Me.Controls.Add(Me.progressBar2)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.lblhidedtitle)
        Me.Controls.Add(Me.lblHidedip)
        Me.Controls.Add(Me.lblrealIp)
        Me.Controls.Add(Me.lblRealIptitle)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.btnHideMyIP)
        Me.Controls.Add(Me.lblsearching)
        Me.Controls.Add(Me.progressBar1)
        Me.Controls.Add(Me.pictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hide My Real IP-7 Days Trail Version"
        AddHandler Me.FormClosed, AddressOf Me.frmMain_FormClosed
        AddHandler Me.Resize, AddressOf Me.frmMain_Resize
        AddHandler Me.MinimumSizeChanged, AddressOf Me.frmMain_MinimumSizeChanged
        AddHandler Me.FormClosing, AddressOf Me.frmMain_FormClosing
        AddHandler Me.Load, AddressOf Me.frmMain_Load
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private pictureBox1 As PictureBox
    Private progressBar1 As ProgressBar
    Private lblsearching As Label
    Private btnHideMyIP As Button
    Private groupBox1 As GroupBox
    Private drptime As DomainUpDown
    Private chktime As CheckBox
    Private label1 As Label
    Private checkBox1 As CheckBox
    Private chkcookies As CheckBox
    Private chkStartup As CheckBox
    Private groupBox2 As GroupBox
    Private label2 As Label
    Private label4 As Label
    Private label3 As Label
    Private button1 As Button
    Private lblRealIptitle As Label
    Private lblrealIp As Label
    Private lblhidedtitle As Label
    Private lblHidedip As Label
    Private lblCountry As Label
    Private progressBar2 As ProgressBar
    Private lblwait As Label
    Private timer1 As Timer
    Private timer2 As Timer
    Private lblfooter As Label
    Private notifyIcon1 As NotifyIcon
End Class
