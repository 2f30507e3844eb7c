<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container
        Me.lblIRCValue = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnIRCReset = New System.Windows.Forms.Button
        Me.btnStart = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.trbPWMDuty = New System.Windows.Forms.TrackBar
        Me.trbPWMFrequency = New System.Windows.Forms.TrackBar
        Me.lblIRCSpeed = New System.Windows.Forms.Label
        Me.btnDemo = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblPWMDuty = New System.Windows.Forms.Label
        Me.lblPWMFrequency = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rbtClockWise = New System.Windows.Forms.RadioButton
        Me.rbtCounterClockWise = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        CType(Me.trbPWMDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbPWMFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIRCValue
        '
        Me.lblIRCValue.BackColor = System.Drawing.Color.White
        Me.lblIRCValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIRCValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIRCValue.Location = New System.Drawing.Point(323, 15)
        Me.lblIRCValue.Name = "lblIRCValue"
        Me.lblIRCValue.Size = New System.Drawing.Size(139, 34)
        Me.lblIRCValue.TabIndex = 1
        Me.lblIRCValue.Text = "Label2"
        Me.lblIRCValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 20
        '
        'btnIRCReset
        '
        Me.btnIRCReset.Location = New System.Drawing.Point(334, 52)
        Me.btnIRCReset.Name = "btnIRCReset"
        Me.btnIRCReset.Size = New System.Drawing.Size(113, 26)
        Me.btnIRCReset.TabIndex = 2
        Me.btnIRCReset.Text = "IRC Resset"
        Me.btnIRCReset.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(33, 15)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(99, 23)
        Me.btnStart.TabIndex = 3
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(33, 44)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(98, 22)
        Me.btnStop.TabIndex = 4
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'trbPWMDuty
        '
        Me.trbPWMDuty.Location = New System.Drawing.Point(6, 96)
        Me.trbPWMDuty.Maximum = 100
        Me.trbPWMDuty.Name = "trbPWMDuty"
        Me.trbPWMDuty.Size = New System.Drawing.Size(408, 45)
        Me.trbPWMDuty.TabIndex = 5
        Me.trbPWMDuty.TickFrequency = 10
        '
        'trbPWMFrequency
        '
        Me.trbPWMFrequency.Location = New System.Drawing.Point(11, 32)
        Me.trbPWMFrequency.Maximum = 5000
        Me.trbPWMFrequency.Name = "trbPWMFrequency"
        Me.trbPWMFrequency.Size = New System.Drawing.Size(403, 45)
        Me.trbPWMFrequency.TabIndex = 6
        Me.trbPWMFrequency.TickFrequency = 500
        '
        'lblIRCSpeed
        '
        Me.lblIRCSpeed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIRCSpeed.Location = New System.Drawing.Point(631, 157)
        Me.lblIRCSpeed.Name = "lblIRCSpeed"
        Me.lblIRCSpeed.Size = New System.Drawing.Size(73, 23)
        Me.lblIRCSpeed.TabIndex = 7
        Me.lblIRCSpeed.Text = "0"
        Me.lblIRCSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDemo
        '
        Me.btnDemo.Location = New System.Drawing.Point(633, 225)
        Me.btnDemo.Name = "btnDemo"
        Me.btnDemo.Size = New System.Drawing.Size(89, 22)
        Me.btnDemo.TabIndex = 11
        Me.btnDemo.Text = "Demo"
        Me.btnDemo.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(631, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 23)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "(0)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(488, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(230, 120)
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPWMDuty)
        Me.GroupBox1.Controls.Add(Me.lblPWMFrequency)
        Me.GroupBox1.Controls.Add(Me.trbPWMFrequency)
        Me.GroupBox1.Controls.Add(Me.trbPWMDuty)
        Me.GroupBox1.Location = New System.Drawing.Point(33, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(429, 144)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PWM Control"
        '
        'lblPWMDuty
        '
        Me.lblPWMDuty.AutoSize = True
        Me.lblPWMDuty.Location = New System.Drawing.Point(16, 80)
        Me.lblPWMDuty.Name = "lblPWMDuty"
        Me.lblPWMDuty.Size = New System.Drawing.Size(41, 13)
        Me.lblPWMDuty.TabIndex = 8
        Me.lblPWMDuty.Text = "Duty: 0"
        '
        'lblPWMFrequency
        '
        Me.lblPWMFrequency.AutoSize = True
        Me.lblPWMFrequency.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPWMFrequency.Location = New System.Drawing.Point(16, 16)
        Me.lblPWMFrequency.Name = "lblPWMFrequency"
        Me.lblPWMFrequency.Size = New System.Drawing.Size(69, 13)
        Me.lblPWMFrequency.TabIndex = 7
        Me.lblPWMFrequency.Text = "Frequency: 0"
        '
        'rbtClockWise
        '
        Me.rbtClockWise.AutoSize = True
        Me.rbtClockWise.Checked = True
        Me.rbtClockWise.Location = New System.Drawing.Point(153, 15)
        Me.rbtClockWise.Name = "rbtClockWise"
        Me.rbtClockWise.Size = New System.Drawing.Size(73, 17)
        Me.rbtClockWise.TabIndex = 26
        Me.rbtClockWise.TabStop = True
        Me.rbtClockWise.Text = "Clockwise"
        Me.rbtClockWise.UseVisualStyleBackColor = True
        '
        'rbtCounterClockWise
        '
        Me.rbtCounterClockWise.AutoSize = True
        Me.rbtCounterClockWise.Location = New System.Drawing.Point(153, 34)
        Me.rbtCounterClockWise.Name = "rbtCounterClockWise"
        Me.rbtCounterClockWise.Size = New System.Drawing.Size(112, 17)
        Me.rbtCounterClockWise.TabIndex = 27
        Me.rbtCounterClockWise.Text = "Counter clockwise"
        Me.rbtCounterClockWise.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(485, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 21)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Analog Input"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(612, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 18)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "IRC Speed"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 259)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rbtCounterClockWise)
        Me.Controls.Add(Me.rbtClockWise)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnDemo)
        Me.Controls.Add(Me.lblIRCSpeed)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnIRCReset)
        Me.Controls.Add(Me.lblIRCValue)
        Me.Name = "Form1"
        Me.Text = "BelbeFen's Humusoft Data Acquisition Card Controller"
        CType(Me.trbPWMDuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbPWMFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIRCValue As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnIRCReset As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents trbPWMDuty As System.Windows.Forms.TrackBar
    Friend WithEvents trbPWMFrequency As System.Windows.Forms.TrackBar
    Friend WithEvents lblIRCSpeed As System.Windows.Forms.Label
    Friend WithEvents btnDemo As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPWMFrequency As System.Windows.Forms.Label
    Friend WithEvents lblPWMDuty As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rbtClockWise As System.Windows.Forms.RadioButton
    Friend WithEvents rbtCounterClockWise As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

End Class
