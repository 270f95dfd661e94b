' Each test drives a real Form1, joined to the PISO813 stand-in as the program joins it.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Counts the dialogs DialogCloser has closed; xUnit builds a new instance of the class for
    ''' each test, so each test starts at zero.
    ''' </summary>
    Dim Dialogs As Integer
    ''' <summary>
    ''' Ticks every 100 ms on the UI thread, but only while messages are pumped, either by
    ''' Application.DoEvents or by a blocking dialog's own loop.
    ''' </summary>
    Dim WithEvents DialogCloser As New Timer With {.Interval = 100, .Enabled = True}

    Public Sub Dispose() Implements IDisposable.Dispose
        DialogCloser.Dispose()
    End Sub

    ' A MsgBox blocks: this timer, running through each test, closes whatever dialog is open.
    Private Sub DialogCloser_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles DialogCloser.Tick
        ' ToList copies the open forms first, because closing a form changes Application.OpenForms
        ' while the loop runs.
        For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf d Is Form1 Then
                d.Close()
                Dialogs += 1
            End If
        Next
    End Sub

    Private Function Open(ByVal sBoards As String) As Form1
        ' Must be set before Form1 is built, since PISO813_SearchCard reads it to size the
        ' simulated board array; "0" leaves that array empty, so GetConfigAddressSpace returns 1
        ' for any board number.
        Environment.SetEnvironmentVariable("PISO813_BOARDS", sBoards)
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Sub Pump(ByVal bDone As Func(Of Boolean), Optional ByVal dSeconds As Double = 5)
        Dim tEnd As Date = Now.AddSeconds(dSeconds)
        ' Gives up at the deadline even if bDone never holds, so callers check the outcome with
        ' their own assertions.
        Do Until bDone() OrElse Now > tEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' The AD Float and AD Hex readings of the next n ticks.
    Private Function Readings(ByVal f As Form1, ByVal n As Integer) As List(Of (ADF As Double, ADH As String))
        Dim lst As New List(Of (ADF As Double, ADH As String))
        For i As Integer = 1 To n
            ' Emptying both boxes makes Pump wait for a fresh tick instead of returning at once on
            ' the previous tick's text.
            f.tbxADF.Text = ""
            f.tbxADH.Text = ""
            Pump(Function() f.tbxADF.Text <> "" And f.tbxADH.Text <> "")
            ' An empty box here means the 5 s wait ran out with no new reading.
            Assert.NotEqual("", f.tbxADH.Text)
            lst.Add((Val(f.tbxADF.Text), f.tbxADH.Text))
        Next
        Return lst
    End Function

    <Fact>
    Public Sub StartShowsBoardsAndDefaults()
        Using f As Form1 = Open("2")
            Assert.Equal("2", f.tbxTotal.Text)
            Assert.Equal({0D, 1D}, {f.nudActive.Minimum, f.nudActive.Maximum})
            Assert.Equal("1:20V", f.cbxJump20V.Text)
            Assert.Equal("1:Bi", f.cbxBiUni.Text)
            Assert.False(f.cbxBiUni.Enabled)
            Assert.Equal("-10~10", f.cbxInput.Text)
            Assert.Equal({"10", "-10"}, {f.lblYup.Text, f.lblYdown.Text})
        End Using
    End Sub

    <Fact>
    Public Sub HardwareSettingRebuildsRanges()
        Using f As Form1 = Open("1")
            f.cbxJump20V.SelectedIndex = 0
            f.cbxBiUni.SelectedIndex = 0
            Assert.Equal({"0~10", "0~5", "0~2.5", "0~1.25", "0~0.625"}, f.cbxInput.Items.Cast(Of String))
            Assert.Equal("0~5", f.cbxInput.Text)
            Assert.Equal({"5", "0"}, {f.lblYup.Text, f.lblYdown.Text})
            f.cbxJump20V.SelectedIndex = 1
            Assert.Equal(1, f.cbxBiUni.SelectedIndex)
            Assert.False(f.cbxBiUni.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SoftwareSettingSetsLabels()
        Using f As Form1 = Open("1")
            f.cbxJump20V.SelectedIndex = 0
            f.cbxInput.SelectedIndex = 2
            Assert.Equal({"1.25", "-1.25"}, {f.lblYup.Text, f.lblYdown.Text})
        End Using
    End Sub

    <Fact>
    Public Sub ActiveReadsTheChosenChannel()
        Using f As Form1 = Open("2")
            f.nudActive.Value = 1
            f.cbxChannel.SelectedIndex = 3
            f.cbxInput.SelectedIndex = 1
            f.btnActive.PerformClick()
            Assert.Equal("Stop", f.btnActive.Text)
            Assert.False(f.btnExit.Enabled)
            ' If index 3 selects channel 3, the stub's sine peaks at 10 / (3 + 1) = 2.5 V, which
            ' is the bound checked.
            Assert.All(Readings(f, 8), Sub(r) Assert.InRange(Math.Abs(r.ADF), 0, 2.5))
        End Using
    End Sub

    <Fact>
    Public Sub SamplingChangesAndNarrowRangeClips()
        Using f As Form1 = Open("1")
            f.cbxInput.SelectedIndex = 4
            f.btnActive.PerformClick()
            Dim lst = Readings(f, 8)
            ' Each conversion advances the board's count along a 25-sample sine period, so
            ' successive ticks give differing values.
            Assert.True(lst.Select(Function(r) r.ADF).Distinct().Count() > 1)
            Assert.True(lst.Select(Function(r) r.ADH).Distinct().Count() > 1)
            ' A channel-0 sine peaks at 10 V; with a 1.25 V span (20 / 2^4) starting at -0.625 V,
            ' Sample clamps to code 4095, which ToVolts turns into -0.625 + 4095 × 1.25 / 4096 ≈
            ' 0.6247 V.
            Assert.All(lst, Sub(r) Assert.InRange(Math.Abs(r.ADF), 0, 0.625))
        End Using
    End Sub

    <Fact>
    Public Sub StopHaltsReadings()
        Using f As Form1 = Open("1")
            f.btnActive.PerformClick()
            Readings(f, 1)
            f.btnActive.PerformClick()
            Assert.Equal("Active", f.btnActive.Text)
            Assert.True(f.btnExit.Enabled)
            Dim sLast As String = f.tbxADF.Text
            ' Pumps for a full second with a condition that never holds, so a timer still running
            ' would have time to overwrite the box.
            Pump(Function() False, 1)
            Assert.Equal(sLast, f.tbxADF.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesDriverAndForm()
        Dim f As Form1 = Open("1")
        f.btnActive.PerformClick()
        Readings(f, 1)
        f.btnActive.PerformClick()
        f.btnExit.PerformClick()
        Dim wBase As Int32, w As Short, wBuf(0) As Short
        PISO813.PISO813_GetConfigAddressSpace(0, wBase, w, w, w, w, w, w)
        ' In the stub a block read returns nonzero only when ReadyBoard finds no board: the driver
        ' is closed or the board at that base is not enabled.
        Assert.NotEqual(0S, PISO813.PISO813_ADs_Hex(wBase, wBuf(0), 1))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub InvalidBoardDoesNotStart()
        Using f As Form1 = Open("0")
            f.btnActive.PerformClick()
            Assert.Equal(1, Dialogs)
            Assert.Equal("Active", f.btnActive.Text)
            Assert.False(f.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub FailingBlockReadStopsTimer()
        Using f As Form1 = Open("1")
            f.btnActive.PerformClick()
            Readings(f, 1)
            ' From here ReadyBoard returns Nothing, so the stub's block reads return 1 and its
            ' single reads return 0.
            PISO813.PISO813_DriverClose()
            ' Waits up to 5 s for DialogCloser to dismiss the message shown for the failed read.
            Pump(Function() Dialogs > 0)
            Assert.Equal(1, Dialogs)
            Assert.False(f.Timer1.Enabled)
        End Using
    End Sub
End Class
