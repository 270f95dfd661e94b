' Reads an analog-input card through the PISO813 driver and plots its samples. On load, the form
' starts the driver, counts the boards and fills the range choices. The Active button gets the
' chosen board's base address, sets its channel and gain, and starts a timer. Each timer tick
' reads one value and a block of values, then draws the block as a line scaled to the limits in
' lblYup and lblYdown. Changing the jumper or polarity box rebuilds the input list through
' SetInputRange, and the input handler then works out those limits again.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Math

Partial Public Class Form1

    Dim pbGB As PictureBox = New PictureBox
    Const fDataNo = 100
    ''' <summary>
    ''' Receives one block of converted samples per tick; fDataNo sets both its length and the count
    ''' asked of the driver.
    ''' </summary>
    Dim fBuffer(fDataNo - 1) As Single
    Const hDataNo = 100
    Dim hBuffer(hDataNo - 1) As Short
    Dim wInitialCode As Short
    Dim YS(1) As Single
    Dim wCfgCode As Short
    Dim wADChNo As Short
    Dim wBiUni As Short
    Dim wJmp20v As Short
    Dim dwCount As Int32
    ''' <summary>
    ''' Set while a tick is running, so a tick started from DoEvents returns at once instead of
    ''' overlapping the first.
    ''' </summary>
    Dim bProcess As Boolean
    Dim wAddrBase As Int32
    Dim wIrqNo As Short
    Dim wSubVendor As Short
    Dim wSubDevice As Short
    Dim wSubAux As Short
    Dim wSlotBus As Short
    Dim wSlotDevice As Short
    Dim wSelectBoard As Short
    Dim wBoard As Short
    Dim wRetVal As Short
    Dim Yadf As Single
    Dim Yadf2 As Single

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pbGB = New PictureBox
        With pbGB
            .Left = 40
            .Top = 20
            .Width = 400
            .Height = 100
        End With
        pbGB.BackColor = Color.Gold
        Me.Controls.Add(pbGB)
        pbGB.Show()
        wInitialCode = PISO813.PISO813_DriverInit
        If (wInitialCode <> 0) Then
            MsgBox("Can not initial Driver!!!", MsgBoxStyle.OkOnly, "PISO813 Card Error")
            btnActive.Enabled = False
        Else
            btnActive.Enabled = True
        End If
        ' On success, wBoard holds the number of boards found, which sets the Total box and the
        ' highest board index offered.
        If PISO813.PISO813_SearchCard(wBoard, &H800A00) <> 0 Then
            MsgBox("Search Card Error!!!", MsgBoxStyle.OkOnly, " PIODIO card Error")
            btnActive.Enabled = False
        Else
            btnActive.Enabled = True
        End If
        tbxTotal.Text = wBoard
        nudActive.Minimum = 0
        nudActive.Maximum = wBoard - 1
        ' Setting these indexes fires their change handlers, which already rebuild the input list.
        cbxBiUni.SelectedIndex = 1
        cbxJump20V.SelectedIndex = 1
        cbxChannel.SelectedIndex = 0
        wADChNo = 0

        YS(0) = 5
        YS(1) = -5
        wCfgCode = cbxInput.SelectedIndex
        wADChNo = cbxChannel.SelectedIndex
        Call SetInputRange()
        ' Called directly so the limit labels are filled even if no selection actually changed.
        cbxInput_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub cbxBiUni_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxBiUni.SelectedIndexChanged
        Call SetInputRange()
        ' SetInputRange resets the input selection, so the limits are worked out again to match.
        cbxInput_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub cbxJump20V_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxJump20V.SelectedIndexChanged
        ' With the jumper index at 1, polarity is forced to index 1 and locked.
        If cbxJump20V.SelectedIndex = 1 Then
            cbxBiUni.SelectedIndex = 1
            cbxBiUni.Enabled = False
        Else
            cbxBiUni.Enabled = True
        End If
        Call SetInputRange()
        cbxInput_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The full scale halves for each step of the gain index. For example, jumper 0, polarity 1 and
    ''' input 2 give 5 / 2^2 = 1.25, so the range is -1.25 to 1.25. Polarity index 0 pins the lower
    ''' limit at 0. Jumper 1 with polarity 0 and input 0 matches the "No Use" entry and gives 0.
    ''' </summary>
    Private Sub cbxInput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxInput.SelectedIndexChanged
        Dim tmp_Up As Single
        Dim tmp_Dn As Single
        wCfgCode = cbxInput.SelectedIndex
        If cbxJump20V.SelectedIndex = 0 Then
            If cbxBiUni.SelectedIndex = 0 Then
                tmp_Up = 10 / (2 ^ cbxInput.SelectedIndex)
            Else
                tmp_Up = 5 / (2 ^ cbxInput.SelectedIndex)
            End If
        Else
            If cbxBiUni.SelectedIndex = 0 Then
                tmp_Up = 20 / (2 ^ cbxInput.SelectedIndex)
                If cbxInput.SelectedIndex = 0 Then tmp_Up = 0
            Else
                tmp_Up = 10 / (2 ^ cbxInput.SelectedIndex)
            End If
        End If

        If cbxBiUni.SelectedIndex = 0 Then
            tmp_Dn = 0
        Else
            tmp_Dn = tmp_Up * (-1)
        End If

        lblYup.Text = tmp_Up
        lblYdown.Text = tmp_Dn
    End Sub

    ''' <summary>
    ''' Keeps the input list in the same order as the exponents used in the input handler, so index
    ''' i in the list matches full scale / 2^i.
    ''' </summary>
    Private Sub SetInputRange()
        cbxInput.Items.Clear()
        If cbxJump20V.SelectedIndex = 1 Then
            cbxJump20V.Text = cbxJump20V.Items.Item(1)
            If cbxBiUni.SelectedIndex = 0 Then
                cbxBiUni.Text = cbxBiUni.Items.Item(0)
                cbxInput.Items.Add("No Use")
                cbxInput.Text = cbxInput.Items.Item(0)
            Else
                cbxBiUni.Text = cbxBiUni.Items.Item(1)
                cbxInput.Items.Add("-10~10")
                cbxInput.Items.Add("-5~5")
                cbxInput.Items.Add("-2.5~2.5")
                cbxInput.Items.Add("-1.25~1.25")
                cbxInput.Items.Add("-0.625~0.625")
                cbxInput.Text = cbxInput.Items.Item(0)
            End If
        Else
            cbxJump20V.Text = cbxJump20V.Items.Item(0)
            If cbxBiUni.SelectedIndex = 0 Then
                cbxBiUni.Text = cbxBiUni.Items.Item(0)
                cbxInput.Items.Add("0~10")
                cbxInput.Items.Add("0~5")
                cbxInput.Items.Add("0~2.5")
                cbxInput.Items.Add("0~1.25")
                cbxInput.Items.Add("0~0.625")
                cbxInput.Text = cbxInput.Items.Item(0)
            Else
                cbxBiUni.Text = cbxBiUni.Items.Item(1)
                cbxInput.Items.Add("-5~5")
                cbxInput.Items.Add("-2.5~2.5")
                cbxInput.Items.Add("-1.25~1.25")
                cbxInput.Items.Add("-0.625~0.625")
                cbxInput.Text = cbxInput.Items.Item(0)
            End If
        End If
        ' Clearing the items drops the selection, so one is set again here, which also fires the
        ' input handler.
        cbxInput.SelectedIndex = 0
        If cbxJump20V.SelectedIndex = 0 Then
            ' With jumper 0 and unipolar, index 1 is chosen, so the list shows "0~5" and the
            ' handler computes 10 / 2 = 5.
            If cbxBiUni.SelectedIndex = 0 Then cbxInput.SelectedIndex = 1
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closes the driver before the form closes. Exit is disabled while sampling, so the timer
        ' is stopped by then.
        PISO813.PISO813_DriverClose()
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim ig As Graphics
        Dim i As Int32
        Dim tmp_Pen As Pen
        Dim tmp_Pt1 As PointF
        Dim tmp_Pt2 As PointF
        If bProcess = True Then Exit Sub
        bProcess = True
        ' wJmp20v and wBiUni come from the values taken when Active was pressed, not from the
        ' current combo boxes.
        tbxADF.Text = Format(PISO813.PISO813_AD_Float(wAddrBase, wJmp20v, wBiUni), "###,###.000")
        tbxADH.Text = Hex(PISO813.PISO813_AD_Hex(wAddrBase))
        ' Reset before each block read, since the same count is passed for both the float and hex
        ' reads.
        dwCount = fDataNo
        Application.DoEvents()
        ' The first element is passed as the start of the buffer for the driver to fill.
        If PISO813.PISO813_ADs_Float(wAddrBase, wJmp20v, wBiUni, fBuffer(0), dwCount) <> 0 Then
            MsgBox("PISO813 PISO813_Ads_Float() Error!!!")
            bProcess = False
            Timer1.Enabled = False
            Exit Sub
        End If
        If PISO813.PISO813_ADs_Hex(wAddrBase, hBuffer(0), dwCount) <> 0 Then
            MsgBox("PISO813 PISO813_Ads_Hex() Error!!!")
            bProcess = False
            Timer1.Enabled = False
            Exit Sub
        End If

        tmp_Pen = New Pen(Color.Red)
        ig = pbGB.CreateGraphics

        tmp_Pt1 = New PointF
        tmp_Pt2 = New PointF
        ig.Clear(pbGB.BackColor)
        ' Each point is 4 pixels to the right of the last. Y maps the lower limit to 100 and the
        ' upper limit to 0. For example, with limits -5 and 5, a sample of 2.5 gives 100 - 7.5 *
        ' 100 / 10 = 25.
        For i = 1 To fDataNo - 1
            tmp_Pt1.X = i * 4
            tmp_Pt1.Y = 100 - (fBuffer(i - 1) - Val(lblYdown.Text)) * 100 / (Val(lblYup.Text) - Val(lblYdown.Text))
            tmp_Pt2.X = (i + 1) * 4
            tmp_Pt2.Y = 100 - (fBuffer(i) - Val(lblYdown.Text)) * 100 / (Val(lblYup.Text) - Val(lblYdown.Text))

            ig.DrawLine(tmp_Pen, tmp_Pt1.X, tmp_Pt1.Y, tmp_Pt2.X, tmp_Pt2.Y)
            Application.DoEvents()
        Next
        tmp_Pen.Dispose()
        ig.Dispose()
        bProcess = False

    End Sub

    Private Sub btnActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActive.Click
        Dim RetCode As Short
        ' The same button starts and stops sampling. Its caption holds the current state.
        If btnActive.Text = "Stop" Then
            Timer1.Enabled = False
            btnExit.Enabled = True
            btnActive.Text = "Active"
            Exit Sub
        End If

        If Val(nudActive.Text) > Val(tbxTotal.Text) - 1 Or Val(nudActive.Text) < 0 Then
            MsgBox("Invalid Board Number,Please Retry!!!")
            Exit Sub
        End If
        ' Fills wAddrBase and the slot details for the chosen board. Every later driver call uses
        ' wAddrBase.
        RetCode = PISO813.PISO813_GetConfigAddressSpace(nudActive.Value, wAddrBase, wIrqNo, wSubVendor, wSubDevice, wSubAux, wSlotBus, wSlotDevice)
        If RetCode <> 0 Then
            MsgBox("Get Config Address Space Error!!")
            Exit Sub
        End If
        Call PISO813.PISO813_OutputByte(wAddrBase, 1)

        wCfgCode = cbxInput.SelectedIndex
        wADChNo = cbxChannel.SelectedIndex
        ' The combo box indexes are passed straight through as the channel number and gain code.
        Call PISO813.PISO813_SetChGain(wAddrBase, wADChNo, wCfgCode)

        wADChNo = cbxChannel.SelectedIndex
        ' Taken once here, so changing polarity or jumper while sampling does not change the
        ' conversion until sampling is restarted.
        wBiUni = cbxBiUni.SelectedIndex
        wJmp20v = cbxJump20V.SelectedIndex
        Timer1.Enabled = True
        btnActive.Text = "Stop"
        btnExit.Enabled = False

    End Sub
End Class
