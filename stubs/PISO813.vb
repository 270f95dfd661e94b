' Stand-in for the PISO-813 card and its driver, which can't be had here. It simulates
' PISO813_BOARDS installed boards (default 1), each with 32 channels and a 12-bit A/D converter.
' Channel c of every board carries a sine wave of peak 10 / (c + 1) V, one period every 25
' conversions; each conversion on a board advances that board's sample count by one.
Module PISO813

    Private Class Board
        Public AddrBase As Int32
        Public Enabled As Boolean
        Public Channel As Short
        Public Gain As Short
        Public Jmp20v As Short
        Public BiUni As Short = 1
        Public Count As Int32
    End Class

    Dim bOpen As Boolean
    Dim dwCardID As Int32
    Dim Boards() As Board = {}

    Public Function PISO813_DriverInit() As Short
        bOpen = True
        Return 0
    End Function

    Public Sub PISO813_DriverClose()
        bOpen = False
    End Sub

    Public Function PISO813_SearchCard(ByRef wBoards As Short, ByVal dwPIOPISOCardID As Int32) As Short
        Dim sBoards As String = Environment.GetEnvironmentVariable("PISO813_BOARDS")
        wBoards = If(String.IsNullOrEmpty(sBoards), 1, CShort(sBoards))
        dwCardID = dwPIOPISOCardID
        ReDim Boards(wBoards - 1)
        For i As Integer = 0 To wBoards - 1
            Boards(i) = New Board With {.AddrBase = &HC000 + i * &H100}
        Next
        Return 0
    End Function

    Public Function PISO813_GetConfigAddressSpace(ByVal wBoardNo As Short, ByRef wAddrBase As Int32, ByRef wIrqNo As Short, ByRef wSubVendor As Short, ByRef wSubDevice As Short, ByRef wSubAux As Short, ByRef wSlotBus As Short, ByRef wSlotDevice As Short) As Short
        If wBoardNo < 0 Or wBoardNo >= Boards.Length Then Return 1
        wAddrBase = Boards(wBoardNo).AddrBase
        wIrqNo = 5 + wBoardNo
        wSubVendor = (dwCardID >> 16) And &HFF
        wSubDevice = (dwCardID >> 8) And &HFF
        wSubAux = dwCardID And &HFF
        wSlotBus = 0
        wSlotDevice = 8 + wBoardNo
        Return 0
    End Function

    ' Writing 1 to a board's base address enables that board; only an enabled board converts.
    Public Sub PISO813_OutputByte(ByVal address As Int32, ByVal bValue As Short)
        Dim b As Board = Array.Find(Boards, Function(x) x.AddrBase = address)
        If b IsNot Nothing Then b.Enabled = (bValue = 1)
    End Sub

    Public Sub PISO813_SetChGain(ByVal wBase As Int32, ByVal wChannel As Short, ByVal wGainCode As Short)
        Dim b As Board = Array.Find(Boards, Function(x) x.AddrBase = wBase)
        If b Is Nothing Then Exit Sub
        b.Channel = wChannel
        b.Gain = wGainCode
    End Sub

    Public Function PISO813_AD_Hex(ByVal wBase As Int32) As Short
        Dim b As Board = ReadyBoard(wBase)
        If b Is Nothing Then Return 0
        Return Sample(b)
    End Function

    ' The jumpers sit on the card: they are taken to be as the last float call stated.
    Public Function PISO813_AD_Float(ByVal wBase As Int32, ByVal wJmp20v As Short, ByVal wBiUni As Short) As Single
        Dim b As Board = ReadyBoard(wBase)
        If b Is Nothing Then Return 0
        b.Jmp20v = wJmp20v
        b.BiUni = wBiUni
        Return ToVolts(b, Sample(b))
    End Function

    Public Function PISO813_ADs_Hex(ByVal wBase As Int32, ByRef wBuf As Short, ByVal dwCount As Int32) As Short
        Dim b As Board = ReadyBoard(wBase)
        If b Is Nothing Then Return 1
        For i As Integer = 0 To dwCount - 1
            System.Runtime.CompilerServices.Unsafe.Add(wBuf, i) = Sample(b)
        Next
        Return 0
    End Function

    Public Function PISO813_ADs_Float(ByVal wBase As Int32, ByVal wJmp20v As Short, ByVal wBiUni As Short, ByRef fBuf As Single, ByVal dwCount As Int32) As Short
        Dim b As Board = ReadyBoard(wBase)
        If b Is Nothing Then Return 1
        b.Jmp20v = wJmp20v
        b.BiUni = wBiUni
        For i As Integer = 0 To dwCount - 1
            System.Runtime.CompilerServices.Unsafe.Add(fBuf, i) = ToVolts(b, Sample(b))
        Next
        Return 0
    End Function

    Private Function ReadyBoard(ByVal wBase As Int32) As Board
        If Not bOpen Then Return Nothing
        Return Array.Find(Boards, Function(x) x.AddrBase = wBase And x.Enabled)
    End Function

    ' Full scale is (20 V with the 20 V jumper, else 10 V) / 2^gain; bipolar spans -full/2 .. +full/2.
    Private Function Span(ByVal b As Board) As Double
        Return If(b.Jmp20v = 1, 20, 10) / 2 ^ b.Gain
    End Function

    Private Function Bottom(ByVal b As Board) As Double
        Return If(b.BiUni = 1, -Span(b) / 2, 0)
    End Function

    ' One conversion: the 12-bit code of the board's channel, code 0 at the bottom of the span and
    ' 4095 at the top, clamped.
    Private Function Sample(ByVal b As Board) As Short
        Dim dVolts As Double = 10 / (b.Channel + 1) * Math.Sin(2 * Math.PI * b.Count / 25)
        b.Count += 1
        Return Math.Max(0, Math.Min(4095, Math.Floor((dVolts - Bottom(b)) * 4096 / Span(b))))
    End Function

    Private Function ToVolts(ByVal b As Board, ByVal wCode As Short) As Single
        Return Bottom(b) + wCode * Span(b) / 4096
    End Function

End Module
