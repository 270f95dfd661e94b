<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblYdown As System.Windows.Forms.Label
    Friend WithEvents lblYup As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxBiUni As System.Windows.Forms.ComboBox
    Friend WithEvents cbxJump20V As System.Windows.Forms.ComboBox
    Friend WithEvents nudActive As System.Windows.Forms.NumericUpDown
    Friend WithEvents tbxTotal As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxChannel As System.Windows.Forms.ComboBox
    Friend WithEvents cbxInput As System.Windows.Forms.ComboBox
    Friend WithEvents lblJP2s As System.Windows.Forms.Label
    Friend WithEvents lblJP1s As System.Windows.Forms.Label
    Friend WithEvents lblActive As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblADF As System.Windows.Forms.Label
    Friend WithEvents tbxADF As System.Windows.Forms.TextBox
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents lblInputRange As System.Windows.Forms.Label
    Friend WithEvents btnActive As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblADH As System.Windows.Forms.Label
    Friend WithEvents tbxADH As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblYdown = New System.Windows.Forms.Label()
        Me.lblYup = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblJP2s = New System.Windows.Forms.Label()
        Me.lblJP1s = New System.Windows.Forms.Label()
        Me.lblActive = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.cbxBiUni = New System.Windows.Forms.ComboBox()
        Me.cbxJump20V = New System.Windows.Forms.ComboBox()
        Me.nudActive = New System.Windows.Forms.NumericUpDown()
        Me.tbxTotal = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblADH = New System.Windows.Forms.Label()
        Me.tbxADH = New System.Windows.Forms.TextBox()
        Me.lblADF = New System.Windows.Forms.Label()
        Me.tbxADF = New System.Windows.Forms.TextBox()
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.cbxChannel = New System.Windows.Forms.ComboBox()
        Me.lblInputRange = New System.Windows.Forms.Label()
        Me.cbxInput = New System.Windows.Forms.ComboBox()
        Me.btnActive = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblYdown
        '
        Me.lblYdown.AutoSize = True
        Me.lblYdown.Location = New System.Drawing.Point(15, 120)
        Me.lblYdown.Name = "lblYdown"
        Me.lblYdown.Size = New System.Drawing.Size(15, 12)
        Me.lblYdown.TabIndex = 2
        Me.lblYdown.Text = "-0"
        '
        'lblYup
        '
        Me.lblYup.AutoSize = True
        Me.lblYup.Location = New System.Drawing.Point(15, 20)
        Me.lblYup.Name = "lblYup"
        Me.lblYup.Size = New System.Drawing.Size(11, 12)
        Me.lblYup.TabIndex = 1
        Me.lblYup.Text = "0"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.lblJP2s)
        Me.GroupBox2.Controls.Add(Me.lblJP1s)
        Me.GroupBox2.Controls.Add(Me.lblActive)
        Me.GroupBox2.Controls.Add(Me.lblTotal)
        Me.GroupBox2.Controls.Add(Me.cbxBiUni)
        Me.GroupBox2.Controls.Add(Me.cbxJump20V)
        Me.GroupBox2.Controls.Add(Me.nudActive)
        Me.GroupBox2.Controls.Add(Me.tbxTotal)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 144)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(220, 135)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Hardware Setting"
        '
        'lblJP2s
        '
        Me.lblJP2s.AutoSize = True
        Me.lblJP2s.Location = New System.Drawing.Point(10, 106)
        Me.lblJP2s.Name = "lblJP2s"
        Me.lblJP2s.Size = New System.Drawing.Size(77, 12)
        Me.lblJP2s.TabIndex = 7
        Me.lblJP2s.Text = "JUMP 2 Setting"
        '
        'lblJP1s
        '
        Me.lblJP1s.AutoSize = True
        Me.lblJP1s.Location = New System.Drawing.Point(10, 80)
        Me.lblJP1s.Name = "lblJP1s"
        Me.lblJP1s.Size = New System.Drawing.Size(77, 12)
        Me.lblJP1s.TabIndex = 6
        Me.lblJP1s.Text = "JUMP 1 Setting"
        '
        'lblActive
        '
        Me.lblActive.AutoSize = True
        Me.lblActive.Location = New System.Drawing.Point(10, 51)
        Me.lblActive.Name = "lblActive"
        Me.lblActive.Size = New System.Drawing.Size(71, 12)
        Me.lblActive.TabIndex = 5
        Me.lblActive.Text = "Active Boards"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(10, 24)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(65, 12)
        Me.lblTotal.TabIndex = 4
        Me.lblTotal.Text = "Total Boards"
        '
        'cbxBiUni
        '
        Me.cbxBiUni.FormattingEnabled = True
        Me.cbxBiUni.Items.AddRange(New Object() {"0:Uni", "1:Bi"})
        Me.cbxBiUni.Location = New System.Drawing.Point(93, 103)
        Me.cbxBiUni.Name = "cbxBiUni"
        Me.cbxBiUni.Size = New System.Drawing.Size(103, 20)
        Me.cbxBiUni.TabIndex = 3
        '
        'cbxJump20V
        '
        Me.cbxJump20V.FormattingEnabled = True
        Me.cbxJump20V.Items.AddRange(New Object() {"0:10V", "1:20V"})
        Me.cbxJump20V.Location = New System.Drawing.Point(93, 77)
        Me.cbxJump20V.Name = "cbxJump20V"
        Me.cbxJump20V.Size = New System.Drawing.Size(103, 20)
        Me.cbxJump20V.TabIndex = 2
        '
        'nudActive
        '
        Me.nudActive.Location = New System.Drawing.Point(93, 49)
        Me.nudActive.Name = "nudActive"
        Me.nudActive.Size = New System.Drawing.Size(103, 22)
        Me.nudActive.TabIndex = 1
        '
        'tbxTotal
        '
        Me.tbxTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tbxTotal.Location = New System.Drawing.Point(93, 21)
        Me.tbxTotal.Name = "tbxTotal"
        Me.tbxTotal.Size = New System.Drawing.Size(83, 22)
        Me.tbxTotal.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Magenta
        Me.GroupBox3.Controls.Add(Me.lblADH)
        Me.GroupBox3.Controls.Add(Me.tbxADH)
        Me.GroupBox3.Controls.Add(Me.lblADF)
        Me.GroupBox3.Controls.Add(Me.tbxADF)
        Me.GroupBox3.Controls.Add(Me.lblChannel)
        Me.GroupBox3.Controls.Add(Me.cbxChannel)
        Me.GroupBox3.Controls.Add(Me.lblInputRange)
        Me.GroupBox3.Controls.Add(Me.cbxInput)
        Me.GroupBox3.Location = New System.Drawing.Point(244, 144)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(206, 134)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Software Setting"
        '
        'lblADH
        '
        Me.lblADH.AutoSize = True
        Me.lblADH.Location = New System.Drawing.Point(10, 106)
        Me.lblADH.Name = "lblADH"
        Me.lblADH.Size = New System.Drawing.Size(43, 12)
        Me.lblADH.TabIndex = 12
        Me.lblADH.Text = "AD Hex"
        '
        'tbxADH
        '
        Me.tbxADH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tbxADH.Location = New System.Drawing.Point(85, 103)
        Me.tbxADH.Name = "tbxADH"
        Me.tbxADH.Size = New System.Drawing.Size(82, 22)
        Me.tbxADH.TabIndex = 11
        '
        'lblADF
        '
        Me.lblADF.AutoSize = True
        Me.lblADF.Location = New System.Drawing.Point(10, 79)
        Me.lblADF.Name = "lblADF"
        Me.lblADF.Size = New System.Drawing.Size(47, 12)
        Me.lblADF.TabIndex = 10
        Me.lblADF.Text = "AD Float"
        '
        'tbxADF
        '
        Me.tbxADF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tbxADF.Location = New System.Drawing.Point(85, 76)
        Me.tbxADF.Name = "tbxADF"
        Me.tbxADF.Size = New System.Drawing.Size(82, 22)
        Me.tbxADF.TabIndex = 5
        '
        'lblChannel
        '
        Me.lblChannel.AutoSize = True
        Me.lblChannel.Location = New System.Drawing.Point(10, 50)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(76, 12)
        Me.lblChannel.TabIndex = 9
        Me.lblChannel.Text = "Channel(0~31)"
        '
        'cbxChannel
        '
        Me.cbxChannel.FormattingEnabled = True
        Me.cbxChannel.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cbxChannel.Location = New System.Drawing.Point(85, 47)
        Me.cbxChannel.Name = "cbxChannel"
        Me.cbxChannel.Size = New System.Drawing.Size(99, 20)
        Me.cbxChannel.TabIndex = 4
        '
        'lblInputRange
        '
        Me.lblInputRange.AutoSize = True
        Me.lblInputRange.Location = New System.Drawing.Point(10, 23)
        Me.lblInputRange.Name = "lblInputRange"
        Me.lblInputRange.Size = New System.Drawing.Size(63, 12)
        Me.lblInputRange.TabIndex = 8
        Me.lblInputRange.Text = "Input Range"
        '
        'cbxInput
        '
        Me.cbxInput.FormattingEnabled = True
        Me.cbxInput.Location = New System.Drawing.Point(85, 20)
        Me.cbxInput.Name = "cbxInput"
        Me.cbxInput.Size = New System.Drawing.Size(99, 20)
        Me.cbxInput.TabIndex = 3
        '
        'btnActive
        '
        Me.btnActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnActive.Font = New System.Drawing.Font("PMingLiU", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnActive.Location = New System.Drawing.Point(12, 293)
        Me.btnActive.Name = "btnActive"
        Me.btnActive.Size = New System.Drawing.Size(220, 32)
        Me.btnActive.TabIndex = 4
        Me.btnActive.Text = "Active"
        Me.btnActive.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Chocolate
        Me.btnExit.Font = New System.Drawing.Font("PMingLiU", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnExit.Location = New System.Drawing.Point(244, 293)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(206, 32)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSeaGreen
        Me.ClientSize = New System.Drawing.Size(459, 335)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblYdown)
        Me.Controls.Add(Me.btnActive)
        Me.Controls.Add(Me.lblYup)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.SystemColors.Info
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
