Partial Class Form1
    Inherits System.Windows.Forms.Form
    Private button1 As System.Windows.Forms.Button
    Private comboBox1 As System.Windows.Forms.ComboBox
    Private label1 As System.Windows.Forms.Label
    Private button2 As System.Windows.Forms.Button
    Private button3 As System.Windows.Forms.Button
    Private comboBox2 As System.Windows.Forms.ComboBox
    Private button4 As System.Windows.Forms.Button
    Private textBox1 As System.Windows.Forms.TextBox
    Private textBox2 As System.Windows.Forms.TextBox
    Private textBox3 As System.Windows.Forms.TextBox
    Private button5 As System.Windows.Forms.Button
    Private button6 As System.Windows.Forms.Button
    Private button7 As System.Windows.Forms.Button
    Private button8 As System.Windows.Forms.Button
    Private comboBox4 As System.Windows.Forms.ComboBox
    Private button9 As System.Windows.Forms.Button
    Private button10 As System.Windows.Forms.Button
    Private button11 As System.Windows.Forms.Button
    Private button12 As System.Windows.Forms.Button
    Private components As System.ComponentModel.IContainer = Nothing

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.button1 = New System.Windows.Forms.Button
        Me.comboBox1 = New System.Windows.Forms.ComboBox
        Me.label1 = New System.Windows.Forms.Label
        Me.button2 = New System.Windows.Forms.Button
        Me.button3 = New System.Windows.Forms.Button
        Me.comboBox2 = New System.Windows.Forms.ComboBox
        Me.button4 = New System.Windows.Forms.Button
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.textBox2 = New System.Windows.Forms.TextBox
        Me.textBox3 = New System.Windows.Forms.TextBox
        Me.button5 = New System.Windows.Forms.Button
        Me.button6 = New System.Windows.Forms.Button
        Me.button7 = New System.Windows.Forms.Button
        Me.button8 = New System.Windows.Forms.Button
        Me.comboBox4 = New System.Windows.Forms.ComboBox
        Me.button9 = New System.Windows.Forms.Button
        Me.button10 = New System.Windows.Forms.Button
        Me.button11 = New System.Windows.Forms.Button
        Me.button12 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(346, 37)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(75, 23)
        Me.button1.TabIndex = 9
        Me.button1.Text = "button1"
        Me.button1.UseVisualStyleBackColor = True
        AddHandler Me.button1.Click, AddressOf Me.button1_Click
        '
        'comboBox1
        '
        Me.comboBox1.FormattingEnabled = True
        Me.comboBox1.Location = New System.Drawing.Point(50, 39)
        Me.comboBox1.Name = "comboBox1"
        Me.comboBox1.Size = New System.Drawing.Size(161, 21)
        Me.comboBox1.TabIndex = 9
        AddHandler Me.comboBox1.SelectedIndexChanged, AddressOf Me.comboBox1_SelectedIndexChanged
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(442, 45)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(35, 13)
        Me.label1.TabIndex = 9
        Me.label1.Text = "label1"
        '
        'button2
        '
        Me.button2.Location = New System.Drawing.Point(492, 39)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(75, 23)
        Me.button2.TabIndex = 9
        Me.button2.Text = "button2"
        Me.button2.UseVisualStyleBackColor = True
        AddHandler Me.button2.Click, AddressOf Me.button2_Click
        '
        'button3
        '
        Me.button3.Location = New System.Drawing.Point(584, 39)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(75, 23)
        Me.button3.TabIndex = 9
        Me.button3.Text = "button3"
        Me.button3.UseVisualStyleBackColor = True
        AddHandler Me.button3.Click, AddressOf Me.button3_Click
        '
        'comboBox2
        '
        Me.comboBox2.FormattingEnabled = True
        Me.comboBox2.Location = New System.Drawing.Point(217, 39)
        Me.comboBox2.Name = "comboBox2"
        Me.comboBox2.Size = New System.Drawing.Size(86, 21)
        Me.comboBox2.TabIndex = 9
        AddHandler Me.comboBox2.SelectedIndexChanged, AddressOf Me.comboBox2_SelectedIndexChanged
        '
        'button4
        '
        Me.button4.Location = New System.Drawing.Point(665, 39)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(75, 23)
        Me.button4.TabIndex = 9
        Me.button4.Text = "button4"
        Me.button4.UseVisualStyleBackColor = True
        AddHandler Me.button4.Click, AddressOf Me.button4_Click
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(51, 78)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(160, 20)
        Me.textBox1.TabIndex = 0
        '
        'textBox2
        '
        Me.textBox2.Location = New System.Drawing.Point(51, 104)
        Me.textBox2.Name = "textBox2"
        Me.textBox2.Size = New System.Drawing.Size(160, 20)
        Me.textBox2.TabIndex = 1
        '
        'textBox3
        '
        Me.textBox3.Location = New System.Drawing.Point(51, 130)
        Me.textBox3.Name = "textBox3"
        Me.textBox3.Size = New System.Drawing.Size(160, 20)
        Me.textBox3.TabIndex = 2
        '
        'button5
        '
        Me.button5.Location = New System.Drawing.Point(136, 156)
        Me.button5.Name = "button5"
        Me.button5.Size = New System.Drawing.Size(75, 23)
        Me.button5.TabIndex = 3
        Me.button5.Text = "button5"
        Me.button5.UseVisualStyleBackColor = True
        AddHandler Me.button5.Click, AddressOf Me.button5_Click
        '
        'button6
        '
        Me.button6.Location = New System.Drawing.Point(340, 150)
        Me.button6.Name = "button6"
        Me.button6.Size = New System.Drawing.Size(75, 23)
        Me.button6.TabIndex = 10
        Me.button6.Text = "button6"
        Me.button6.UseVisualStyleBackColor = True
        AddHandler Me.button6.Click, AddressOf Me.button6_Click
        '
        'button7
        '
        Me.button7.Location = New System.Drawing.Point(445, 150)
        Me.button7.Name = "button7"
        Me.button7.Size = New System.Drawing.Size(75, 23)
        Me.button7.TabIndex = 11
        Me.button7.Text = "button7"
        Me.button7.UseVisualStyleBackColor = True
        AddHandler Me.button7.Click, AddressOf Me.button7_Click
        '
        'button8
        '
        Me.button8.Location = New System.Drawing.Point(335, 177)
        Me.button8.Name = "button8"
        Me.button8.Size = New System.Drawing.Size(75, 23)
        Me.button8.TabIndex = 12
        Me.button8.Text = "button8"
        Me.button8.UseVisualStyleBackColor = True
        AddHandler Me.button8.Click, AddressOf Me.button8_Click
        '
        'comboBox4
        '
        Me.comboBox4.FormattingEnabled = True
        Me.comboBox4.Location = New System.Drawing.Point(416, 179)
        Me.comboBox4.Name = "comboBox4"
        Me.comboBox4.Size = New System.Drawing.Size(121, 21)
        Me.comboBox4.TabIndex = 14
        '
        'button9
        '
        Me.button9.Location = New System.Drawing.Point(584, 150)
        Me.button9.Name = "button9"
        Me.button9.Size = New System.Drawing.Size(75, 23)
        Me.button9.TabIndex = 15
        Me.button9.Text = "button9"
        Me.button9.UseVisualStyleBackColor = True
        AddHandler Me.button9.Click, AddressOf Me.button9_Click
        '
        'button10
        '
        Me.button10.Location = New System.Drawing.Point(665, 150)
        Me.button10.Name = "button10"
        Me.button10.Size = New System.Drawing.Size(75, 23)
        Me.button10.TabIndex = 16
        Me.button10.Text = "button10"
        Me.button10.UseVisualStyleBackColor = True
        AddHandler Me.button10.Click, AddressOf Me.button10_Click
        '
        'button11
        '
        Me.button11.Location = New System.Drawing.Point(346, 259)
        Me.button11.Name = "button11"
        Me.button11.Size = New System.Drawing.Size(75, 23)
        Me.button11.TabIndex = 17
        Me.button11.Text = "button11"
        Me.button11.UseVisualStyleBackColor = True
        AddHandler Me.button11.Click, AddressOf Me.button11_Click
        '
        'button12
        '
        Me.button12.Location = New System.Drawing.Point(492, 259)
        Me.button12.Name = "button12"
        Me.button12.Size = New System.Drawing.Size(75, 23)
        Me.button12.TabIndex = 18
        Me.button12.Text = "button12"
        Me.button12.UseVisualStyleBackColor = True
        AddHandler Me.button12.Click, AddressOf Me.button12_Click
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(979, 496)
        Me.Controls.Add(Me.button12)
        Me.Controls.Add(Me.button11)
        Me.Controls.Add(Me.button10)
        Me.Controls.Add(Me.button9)
        Me.Controls.Add(Me.comboBox4)
        Me.Controls.Add(Me.button8)
        Me.Controls.Add(Me.button7)
        Me.Controls.Add(Me.button6)
        Me.Controls.Add(Me.button5)
        Me.Controls.Add(Me.textBox3)
        Me.Controls.Add(Me.textBox2)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.comboBox2)
        Me.Controls.Add(Me.button4)
        Me.Controls.Add(Me.button3)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.comboBox1)
        Me.Controls.Add(Me.button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hide My IP"
        AddHandler Me.Load, AddressOf Me.Form1_Load
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
