' Drives the program's own Form1 against the card stand-in of stubs/. The stand-in keeps one motor
' for the whole process, so the tests stay in this one class and assert signs, order and bounds.
Public Class Form1Tests

    ''' <summary>
    ''' Keeps the message loop running for a span of wall-clock time, so queued window messages,
    ''' including any timer ticks, are handled while the test waits; the 5 ms sleep stops the loop
    ''' from spinning a core.
    ''' </summary>
    Private Shared Sub Pump(ByVal seconds As Double)
        Dim watch = Diagnostics.Stopwatch.StartNew()
        While watch.Elapsed.TotalSeconds < seconds
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>
    ''' Pumps for 0.2 s after Show so the form's start-up handling and first label updates have run
    ''' before any test reads a control.
    ''' </summary>
    Private Shared Function Open() As Form1
        Dim form As New Form1
        form.Show()
        Pump(0.2)
        Return form
    End Function

    ''' <summary>
    ''' Searches nested containers too and takes the first match; a name with no match throws
    ''' IndexOutOfRangeException instead of returning Nothing.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal form As Form1, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Parses with CDbl, which follows the current culture, so the label must hold nothing but a
    ''' number.
    ''' </summary>
    Private Shared Function Count(ByVal form As Form1) As Double
        Return CDbl(Find(Of Label)(form, "lblIRCValue").Text)
    End Function

    Private Shared Function Speed(ByVal form As Form1) As Double
        Return CDbl(Find(Of Label)(form, "lblIRCSpeed").Text)
    End Function

    <Fact>
    Public Sub StartUpShowsFrequency1000AndDuty0()
        Using form = Open()
            Assert.Equal("Frequency: 1000", Find(Of Label)(form, "lblPWMFrequency").Text)
            Assert.Equal("Duty: 0", Find(Of Label)(form, "lblPWMDuty").Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartRunsTheMotorClockwiseAndStopHoldsIt()
        Using form = Open()
            Find(Of Button)(form, "btnStart").PerformClick()
            ' The duty label is checked right after the click with no pumping, so the click
            ' handler must set it synchronously.
            Assert.Equal("Duty: 1", Find(Of Label)(form, "lblPWMDuty").Text)
            Dim before = Count(form)
            Pump(0.5)
            Assert.True(Count(form) > before)

            Find(Of Button)(form, "btnStop").PerformClick()
            Assert.Equal("Duty: 0", Find(Of Label)(form, "lblPWMDuty").Text)
            ' The first 0.2 s lets the motor come to rest before the snapshot; after that the
            ' count must not move at all.
            Pump(0.2)
            Dim stopped = Count(form)
            Pump(0.3)
            Assert.Equal(stopped, Count(form))
        End Using
    End Sub

    <Fact>
    Public Sub EachTickShowsCountSpeedAndMaximumButTheSpeedOnlyOnBigChanges()
        Using form = Open()
            Find(Of Button)(form, "btnStart").PerformClick()
            Pump(0.5)
            ' Sampling about every 20 ms for one second, the sets count how many distinct texts
            ' each label shows, which measures how often it changes.
            Dim counts As New HashSet(Of String), speeds As New HashSet(Of String)
            Dim watch = Diagnostics.Stopwatch.StartNew()
            While watch.Elapsed.TotalSeconds < 1
                Pump(0.02)
                counts.Add(Find(Of Label)(form, "lblIRCValue").Text)
                speeds.Add(Find(Of Label)(form, "lblIRCSpeed").Text)
            End While
            Assert.True(Speed(form) > 0)
            ' Label5 is read as the maximum speed and must be at least the current speed.
            Assert.True(CDbl(Find(Of Label)(form, "Label5").Text) >= Speed(form))
            Assert.True(counts.Count > 10)
            ' For example, 40 distinct counts allow at most 19 distinct speeds.
            Assert.True(speeds.Count < counts.Count / 2)
            Find(Of Button)(form, "btnStop").PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub IRCRessetBringsTheCountBackWithoutASpeedJump()
        Using form = Open()
            Find(Of Button)(form, "btnStart").PerformClick()
            Pump(1)
            Dim running = Count(form)
            Find(Of Button)(form, "btnIRCReset").PerformClick()
            Pump(0.2)
            Assert.True(Count(form) < running)
            ' The count drops at reset, so this bound checks that the drop was not taken as a
            ' speed spike that raised the maximum.
            Assert.True(CDbl(Find(Of Label)(form, "Label5").Text) < 2 * Speed(form))

            Find(Of Button)(form, "btnStop").PerformClick()
            Pump(0.2)
            Find(Of Button)(form, "btnIRCReset").PerformClick()
            Pump(0.2)
            ' With the motor stopped, reset must bring the count to within 10 of zero.
            Assert.True(Math.Abs(Count(form)) < 10)
        End Using
    End Sub

    <Fact>
    Public Sub CounterClockwiseMakesCountAndSpeedFall()
        Using form = Open()
            ' PerformClick on a RadioButton selects it before the motor starts.
            Find(Of RadioButton)(form, "rbtCounterClockWise").PerformClick()
            Find(Of Button)(form, "btnStart").PerformClick()
            Pump(0.3)
            Dim before = Count(form)
            Pump(0.5)
            Assert.True(Count(form) < before)
            Assert.True(Speed(form) < 0)
            Find(Of Button)(form, "btnStop").PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub FrequencyTrackbarUpdatesItsLabelAndTheLabelResetsIt()
        Using form = Open()
            Find(Of TrackBar)(form, "trbPWMFrequency").Value = 2500
            Dim label = Find(Of Label)(form, "lblPWMFrequency")
            Assert.Equal("Frequency: 2500", label.Text)
            ' Label has no public PerformClick, so the protected OnClick is called by reflection
            ' to raise Click.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(label, {EventArgs.Empty})
            Assert.Equal("Frequency: 1000", label.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnalogNeedlePointsLeftFor2Point5Volts()
        ' Set before Open so it is present when the form starts, and cleared in Finally so later
        ' tests in the process never see it.
        Environment.SetEnvironmentVariable("HUDAQ_AI0", "2.5")
        Try
            Using form = Open()
                Pump(2)
                Dim box = Find(Of PictureBox)(form, "PictureBox1")
                Using picture As New Bitmap(box.Width, box.Height)
                    box.DrawToBitmap(picture, New Rectangle(0, 0, box.Width, box.Height))
                    ' The analog dial is centred at (60, 60) with a needle 45 long.
                    Dim rows = Enumerable.Range(57, 7)
                    ' A needle pointing left from the centre crosses column 30 somewhere in rows
                    ' 57 to 63; brightness below 0.8 counts as drawn.
                    Assert.True(rows.Any(Function(y) picture.GetPixel(30, y).GetBrightness() < 0.8))
                    ' The same range is reused as columns on row 30, above the centre, which must
                    ' stay light so an upward needle fails.
                    Assert.False(rows.Any(Function(x) picture.GetPixel(x, 30).GetBrightness() < 0.8))
                End Using
            End Using
        Finally
            Environment.SetEnvironmentVariable("HUDAQ_AI0", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub DemoPlaysTheMelodyAndEndsAt1000HzDuty0()
        Using form = Open()
            Dim demo = Find(Of Button)(form, "btnDemo")
            Dim label = Find(Of Label)(form, "lblPWMFrequency")
            demo.PerformClick()
            Assert.False(demo.Enabled)
            Dim notes As New List(Of String)
            Dim watch = Diagnostics.Stopwatch.StartNew()
            ' The 60 s cap ends the wait even if the demo never re-enables the button.
            While Not demo.Enabled AndAlso watch.Elapsed.TotalSeconds < 60
                Pump(0.05)
                ' A text is added only while the demo runs and only when it differs from the last
                ' entry, so notes holds each frequency change in order, without the final reset.
                If Not demo.Enabled AndAlso (notes.Count = 0 OrElse notes(notes.Count - 1) <> label.Text) Then notes.Add(label.Text)
            End While
            Assert.True(demo.Enabled)
            Assert.Equal("Frequency: 398", notes(0))
            Assert.Contains("Frequency: 797", notes)
            Assert.Equal("Frequency: 1000", label.Text)
            Assert.Equal("Duty: 0", Find(Of Label)(form, "lblPWMDuty").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheWindowStopsTheMotor()
        Dim form = Open()
        Find(Of Button)(form, "btnStart").PerformClick()
        Pump(0.3)
        form.Close()
        ' Read straight after Close; an unchanged value 0.3 s later shows that closing stopped the
        ' motor.
        Dim closed = Form1.HudaqEncRead(1, 0)
        Pump(0.3)
        Assert.Equal(closed, Form1.HudaqEncRead(1, 0))
    End Sub

End Class
