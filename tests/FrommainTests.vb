''' <summary>
''' Tests of Frommain: start, scans, keys, encodings and exit, and the counting rules. The scan
''' module is the stand-in from stubs/, which reads the code in front of the scanner from
''' DEVICEAPI_SCAN_FILE.
''' </summary>
Public Class FrommainTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp file, so scan content never carries over between tests,
    ''' and Dispose deletes it afterwards.
    ''' </summary>
    Private ReadOnly scanFile As String = Path.GetTempFileName()
    Private form As Frommain

    Public Sub New()
        ' The variable is set before any Frommain exists, so the scan module finds this file from
        ' the very first scan.
        Environment.SetEnvironmentVariable("DEVICEAPI_SCAN_FILE", scanFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed only if it is still open, because the Escape and exit-picture tests
        ' close and dispose it themselves.
        If form IsNot Nothing AndAlso Not form.IsDisposed Then form.Close()
        File.Delete(scanFile)
    End Sub

    Private Function Open() As Frommain
        form = New Frommain()
        form.Show()
        Return form
    End Function

    Private Function Shown(name As String) As String
        Return form.Controls(name).Text
    End Function

    Private Function TimerScan() As Timer
        ' timerScan is a non-public instance property, so it is reached by reflection; tick and
        ' exit tests use the Timer it returns.
        Return CType(GetType(Frommain).GetProperty("timerScan", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), Timer)
    End Function

    ''' <summary>Raises an event the way the window does, through the target's own On... method.</summary>
    Private Shared Sub Raise(target As Object, eventName As String, e As EventArgs)
        ' Calling On<EventName> fires the attached handlers without a real click or keystroke; a
        ' wrong name makes GetMethod return Nothing and the Invoke fail.
        target.GetType().GetMethod("On" & eventName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    Private Sub Scan(code As Byte())
        ' The bytes written here are what the next scan reads, and an empty array gives a read of
        ' nothing.
        File.WriteAllBytes(scanFile, code)
        Raise(form.Controls("pictureBox2"), "Click", EventArgs.Empty)
    End Sub

    Private Sub Press(key As Keys)
        Raise(form, "KeyDown", New KeyEventArgs(key))
    End Sub

    Private Sub AssertShows(code As String, scans As String, successes As String)
        Assert.Equal(code, Shown("textBox1"))
        Assert.Equal(scans, Shown("labelSum"))
        Assert.Equal(successes, Shown("labelSuccess"))
    End Sub

    <Fact>
    Public Sub Start_MainRunsTheWindowWithTheModuleOnAndZeroCounters()
        File.WriteAllText(scanFile, "A")
        Dim seen As String = Nothing
        ' Idle fires once Main's message loop runs with the window up; the seen check keeps later
        ' idle events from capturing again, and Close ends the loop so Main returns.
        Dim onIdle As EventHandler = Sub(sender, e)
                                         If seen IsNot Nothing Then Return
                                         form = CType(Application.OpenForms("Frommain"), Frommain)
                                         seen = String.Join("|", CType(form.Controls("checkBox1"), CheckBox).Checked, Shown("labelSum"), Shown("labelSuccess"), Shown("label10"), Shown("comboBox1"), form.getCodeByEncode(0))
                                         form.Close()
                                     End Sub
        AddHandler Application.Idle, onIdle
        Try
            Frommain.Main()
        Finally
            RemoveHandler Application.Idle, onIdle
        End Try
        ' getCodeByEncode(0) reads "A" from the file without any scan, which shows the module is
        ' already on at start.
        Assert.Equal("False|0|0|模式：单一扫描|UTF-8|A", seen)
    End Sub

    <Fact>
    Public Sub SingleScanByPicture_ShowsTheCodeAndCountsAScanAndASuccess()
        Open()
        Scan(Text.Encoding.UTF8.GetBytes("ABC 123"))
        AssertShows("ABC 123", "1", "1")
    End Sub

    <Fact>
    Public Sub SingleScan_NothingReadCountsOnlyTheScan_ANonNumberCounterRestartsBoth()
        Open()
        Scan(Text.Encoding.UTF8.GetBytes("A"))
        Scan(New Byte() {})
        ' An empty read clears the text box and adds a scan (2) but leaves successes at 1.
        AssertShows("", "2", "1")

        ' With a non-number counter the next scan restarts both counters at "0" instead of
        ' counting that scan.
        form.Controls("labelSum").Text = "x"
        Scan(Text.Encoding.UTF8.GetBytes("A"))
        Assert.Equal("0", Shown("labelSum"))
        Assert.Equal("0", Shown("labelSuccess"))
    End Sub

    <Fact>
    Public Sub ScanKeyAndEnterScan_OtherKeysDoNothing_EscapeCloses()
        Open()
        File.WriteAllText(scanFile, "A")
        ' &HEE and Enter each scan once, and Space changes nothing, so both counts end at 2.
        Press(CType(&HEE, Keys))
        Press(Keys.Enter)
        Press(Keys.Space)
        Assert.Equal("2", Shown("labelSum"))
        Assert.Equal("2", Shown("labelSuccess"))
        Press(Keys.Escape)
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub EncodingBox_PicksHowTheScannedBytesBecomeText()
        Open()
        CType(form.Controls("comboBox1"), ComboBox).SelectedIndex = 2
        Scan(New Byte() {&HD6, &HD0, &HCE, &HC4})
        Assert.Equal("中文", Shown("textBox1"))
    End Sub

    <Fact>
    Public Sub GetCodeByEncode_EachItemInOrder_AnyOtherIndexFallsBackToUtf8()
        Open()
        File.WriteAllBytes(scanFile, New Byte() {&HD6, &HD0})
        ' The same two bytes give: index 0, two replacement characters (invalid UTF-8); 1, one
        ' character per byte; 2, one character from the pair; 3, the pair read little-endian as
        ' U+D0D6; 4, out of range, falls back to index 0.
        Assert.Equal(ChrW(&HFFFD) & ChrW(&HFFFD), form.getCodeByEncode(0))
        Assert.Equal("ÖÐ", form.getCodeByEncode(1))
        Assert.Equal("中", form.getCodeByEncode(2))
        Assert.Equal(ChrW(&HD0D6), form.getCodeByEncode(3))
        Assert.Equal(ChrW(&HFFFD) & ChrW(&HFFFD), form.getCodeByEncode(4))
    End Sub

    <Fact>
    Public Sub ContinuousScan_EachTickScansAndCounts()
        Open()
        File.WriteAllText(scanFile, "A")
        ' Raising Tick directly makes each call exactly one scan, with no waiting on the timer.
        Raise(TimerScan(), "Tick", EventArgs.Empty)
        File.WriteAllText(scanFile, "B")
        Raise(TimerScan(), "Tick", EventArgs.Empty)
        AssertShows("B", "2", "2")
    End Sub

    <Fact>
    Public Sub Exit_ExitPictureClosesTheWindow_StopsTheTimerAndSwitchesTheModuleOff()
        Open()
        File.WriteAllText(scanFile, "A")
        TimerScan().Enabled = True
        Raise(form.Controls("pictureBox1"), "Click", EventArgs.Empty)
        Assert.True(form.IsDisposed)
        Assert.False(TimerScan().Enabled)
        ' After exit the module reads nothing, even though the file still holds "A".
        Assert.Equal("", form.getCodeByEncode(0))
    End Sub
End Class
