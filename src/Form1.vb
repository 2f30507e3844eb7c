''' <summary>
''' A Windows form drives a motor through an MF624 card using hudaqlib. A timer polls encoder
''' channel 0 and analog input 0, computes a speed, and on each tick rewrites PWM channel 0 from the
''' frequency and duty trackbars. Paint draws two dial needles from the latest analog value and
''' speed, easing each needle toward its target. A background worker plays a tune by stepping the
''' frequency trackbar, and the next tick sends that frequency to the PWM. Every hardware call
''' shares the handle opened in Load.
''' </summary>
Public Class Form1

    Declare Function HudaqOpenDevice Lib "hudaqlib.dll" (ByVal devicename As String, ByVal deviceorder As Integer, ByVal options As Integer) As UInteger
    Declare Function HudaqEncRead Lib "hudaqlib.dll" (ByVal handle As UInteger, ByVal channel As UInteger) As Integer
    Declare Sub HudaqEncReset Lib "hudaqlib.dll" (ByVal handle As UInteger, ByVal channel As UInteger)
    Declare Function HudaqPWMWrite Lib "hudaqlib.dll" (ByVal handle As UInteger, ByVal channel As UInteger, ByVal frequency As Double, ByVal duty As Double) As UInteger
    Declare Sub HudaqDOWrite Lib "hudaqlib.dll" (ByVal handle As UInteger, ByVal channel As UInteger, ByVal value As UInteger)
    Declare Sub HudaqDOWriteBit Lib "hudaqlib.dll" (ByVal handle As UInteger, ByVal channel As UInteger, ByVal bit As UInteger, ByVal value As Integer)
    Declare Function HudaqDIReadBit Lib "hudaqlib.dll" (ByVal handle As UInteger, ByVal channel As UInteger, ByVal bit As UInteger) As Integer
    Declare Function HudaqAIRead Lib "hudaqlib.dll" (ByVal handle As UInteger, ByVal channel As UInteger) As Double

    Dim AnalogInput0 As Double = 0
    Dim IRCInput As Double = 0
    Dim note_played As Boolean = False
    Dim oldIRCValue As Double
    Dim handleID As UInteger

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.SetToolTip(lblPWMFrequency, "Resset frequency to 1000Hz")
        ToolTip1.ShowAlways = True
        ToolTip1.ReshowDelay = 1000
        ' Opens the first MF624 card before Timer1 is enabled below, so the first tick already has
        ' a handle.
        handleID = HudaqOpenDevice("MF624", 1, 0)
        Timer1.Enabled = True
        trbPWMFrequency.Value = 1000
        ' Called directly so the direction output matches the initial radio selection before any
        ' user click.
        rbtClockWise_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Zero frequency and duty stop the PWM output when the window closes.
        HudaqPWMWrite(handleID, 0, 0, 0)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Static last_IRCSpeed As Double = 0
        Dim IRCSpeed As Double = 0
        ' The count is negated, so speeds computed below carry the opposite sign to the raw
        ' counter.
        Dim IRCValue As Double = -HudaqEncRead(handleID, 0)
        ' lastTick starts at 0, so the first speed divides by the seconds since midnight returned
        ' by DateAndTime.Timer and comes out near zero.
        Static lastTick As Double
        Static maxIRCSpeed As Double

        Dim tick As Double = DateAndTime.Timer
        ' oldIRCValue and lastTick hold the previous count and time in seconds. Counts per second
        ' times 60/64: 128 counts in 0.02 s gives 6400/s, shown as 6000.
        IRCSpeed = (IRCValue - oldIRCValue) / (tick - lastTick)
        IRCSpeed *= 60
        IRCSpeed /= 64
        oldIRCValue = IRCValue
        lastTick = tick

        IRCInput = IRCSpeed

        If Math.Abs(last_IRCSpeed - IRCSpeed) > 100 Then
            lblIRCSpeed.Text = IRCSpeed
        End If
        last_IRCSpeed = lblIRCSpeed.Text

        ' Holds the largest absolute speed since startup. The encoder reset button does not clear
        ' it.
        If Math.Abs(IRCSpeed) > maxIRCSpeed Then
            maxIRCSpeed = Math.Abs(IRCSpeed)
        End If

        Label5.Text = maxIRCSpeed


        lblIRCValue.Text = IRCValue
        ' Duty trackbar 0..100 becomes 0..1. Writing on every tick lets trackbar changes,
        ' including those made by the worker, reach the hardware within one interval.
        HudaqPWMWrite(handleID, 0, trbPWMFrequency.Value, trbPWMDuty.Value / 100)

        AnalogInput0 = HudaqAIRead(handleID, 0)
        ' Triggers Paint, which reads the AnalogInput0 and IRCInput values just stored.
        PictureBox1.Invalidate()

    End Sub

    Private Sub btnIRCReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIRCReset.Click
        HudaqEncReset(handleID, 0)
        ' Zeroing this together with the counter keeps the next speed sample from seeing a jump.
        oldIRCValue = 0
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        trbPWMDuty.Value = 100
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        trbPWMDuty.Value = 0
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Static lastAI_angle As Double
        Static lastIRC_angle As Double

        ' Maps 5 to -180 degrees. For example, 2.5 gives -90.
        Dim AI_angle = (-AnalogInput0 / 5 * 180)
        ' Moves 10% of the way toward the target on each repaint. From 0 toward -90, the first
        ' step gives -9.
        AI_angle = (AI_angle - lastAI_angle) * 0.1 + lastAI_angle
        lastAI_angle = AI_angle

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        g.TranslateTransform(60, 60)
        g.DrawEllipse(Pens.Black, -50, -50, 100, 100)
        g.RotateTransform(AI_angle)
        g.DrawLine(Pens.Black, 0, 0, 0, -45)

        ' A speed of 10000 gives a 180 degree needle, then the same 10% easing applies.
        Dim IRC_angle = IRCInput / 10000 * 180
        IRC_angle = (IRC_angle - lastIRC_angle) * 0.1 + lastIRC_angle
        lastIRC_angle = IRC_angle
        g.ResetTransform()

        g.TranslateTransform(170, 60)
        g.DrawEllipse(Pens.Black, -50, -50, 100, 100)
        g.RotateTransform(IRC_angle)
        g.DrawLine(Pens.Black, 0, 0, 0, -45)
    End Sub

    Private Sub trbPWMFrequency_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbPWMFrequency.ValueChanged
        lblPWMFrequency.Text = "Frequency: " & trbPWMFrequency.Value
    End Sub

    Private Sub trbPWMDuty_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbPWMDuty.ValueChanged
        lblPWMDuty.Text = "Duty: " & (trbPWMDuty.Value / 100)
    End Sub

    Private Sub lblPWMFrequency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPWMFrequency.Click
        trbPWMFrequency.Value = 1000
    End Sub

    Private Sub rbtClockWise_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtClockWise.CheckedChanged, rbtCounterClockWise.CheckedChanged
        If rbtClockWise.Checked Then
            ' Writes the whole digital output word: 2 when clockwise is checked, 1 otherwise.
            HudaqDOWrite(handleID, 0, 2)
        Else
            HudaqDOWrite(handleID, 0, 1)
        End If


    End Sub

    Private Sub btnDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDemo.Click
        btnDemo.Enabled = False
        ' Sets a low duty of 0.05 for the tune. RunWorkerCompleted later sets it back to 0.
        trbPWMDuty.Value = 5
        BackgroundWorker1.RunWorkerAsync()
    End Sub

#Region "Backgroundworker"
    ''' <summary>
    ''' Sends the frequency through ReportProgress, so the trackbar changes on the UI thread, then
    ''' blocks the worker 800 ms per unit of duration. For example, 1/2 waits 400 ms.
    ''' </summary>
    Public Sub nota(ByVal frequence As Integer, ByVal duration As Single)

        BackgroundWorker1.ReportProgress(frequence)
        System.Threading.Thread.Sleep(CInt(duration * 800))
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Each call sets a pitch and holds it, and the timer carries the
    ''' pitch to the PWM.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        nota(398, 1 / 2)
        nota(536, 1 / 2)
        nota(653, 1)
        nota(653, 1 / 2)
        nota(592, 1 / 2)
        nota(536, 1)
        nota(592, 1 / 2)
        nota(536, 1 / 2)
        nota(440, 1 / 2)
        nota(536, 1 / 2)
        nota(536, 2)

        nota(398, 1 / 2)
        nota(536, 1 / 2)
        nota(653, 1)
        nota(653, 1 / 2)
        nota(653, 1 / 2)
        nota(797, 1)
        nota(721, 1 / 2)
        nota(653, 1 / 2)
        nota(592, 3)

        nota(398, 1 / 2)
        nota(536, 1 / 2)
        nota(653, 1)
        nota(653, 1 / 2)
        nota(592, 1 / 2)
        nota(536, 1)
        nota(592, 1 / 2)
        nota(653, 1 / 2)
        nota(797, 1 / 2)
        nota(721, 1 / 2)
        nota(721, 2)
        nota(440, 1 / 2)
        nota(440, 1 / 2)
        nota(398, 1)
        nota(536, 1 / 2)
        nota(536, 1 / 2)
        nota(653, 1)
        nota(592, 1 / 2)
        nota(592, 1 / 2)
        nota(536, 3)
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' ProgressPercentage carries a frequency, not a percentage. Values from 398 to 797 must
        ' lie inside the trackbar range, or setting Value throws.
        trbPWMFrequency.Value = e.ProgressPercentage

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Restores the default frequency and zero duty, then re-enables the demo button.
        trbPWMFrequency.Value = 1000
        trbPWMDuty.Value = 0
        btnDemo.Enabled = True

    End Sub
#End Region

End Class
