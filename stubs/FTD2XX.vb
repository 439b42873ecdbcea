' STAND-IN: not FTDI's D2XX driver wrapper. No USB adapter exists on these machines, so this
' replaces the wrapper that IDTftdi inherits with an emulated evaluation board: one FT2232H whose
' channel A carries one F61xx chip on chip select Cs0 and whose channel B (the level shifter) has
' GPIO only. Written from the library's own calls; only the members the library calls are here.
Namespace FTD2XX

    Public Class FTDI

        Public Enum FT_STATUS
            FT_OK
            FT_DEVICE_NOT_FOUND
            FT_DEVICE_NOT_OPENED
        End Enum

        Public Enum FT_DEVICE
            FT_DEVICE_2232H
        End Enum

        Public Class FT_DEVICE_INFO_NODE
            Public [Type] As FT_DEVICE
            Public Description As String
            Public SerialNumber As String
            Public Flags As UInt32
        End Class

        ''' <summary>
        ''' The board on the bus, shared by every FTDI object. A test or the example may replace it
        ''' with a new one, or give its chip an identity and look at the frames it received.
        ''' </summary>
        Public Shared Property Board As New EmulatedBoard

        Private attachedChannel As EmulatedChannel

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return attachedChannel IsNot Nothing
            End Get
        End Property

        Public Function GetNumberOfDevices(ByRef devCount As UInt32) As FT_STATUS
            devCount = CUInt(Board.Channels.Length)
            Return FT_STATUS.FT_OK
        End Function

        Public Function GetDeviceList(ByVal devicelist() As FT_DEVICE_INFO_NODE) As FT_STATUS
            For i As Integer = 0 To Math.Min(devicelist.Length, Board.Channels.Length) - 1
                Dim ch As EmulatedChannel = Board.Channels(i)
                devicelist(i) = New FT_DEVICE_INFO_NODE With {.Type = FT_DEVICE.FT_DEVICE_2232H, .Description = ch.Description,
                                                              .SerialNumber = ch.SerialNumber, .Flags = If(ch.Opened, 1UI, 0UI)}
            Next
            Return FT_STATUS.FT_OK
        End Function

        Public Function OpenBySerialNumber(ByVal serialnumber As String) As FT_STATUS
            Return OpenChannel(Array.Find(Board.Channels, Function(ch) ch.SerialNumber = serialnumber))
        End Function

        Public Function OpenByDescription(ByVal description As String) As FT_STATUS
            Return OpenChannel(Array.Find(Board.Channels, Function(ch) ch.Description = description))
        End Function

        Private Function OpenChannel(ByVal ch As EmulatedChannel) As FT_STATUS
            If ch Is Nothing Then Return FT_STATUS.FT_DEVICE_NOT_FOUND
            If ch.Opened OrElse IsOpen Then Return FT_STATUS.FT_DEVICE_NOT_OPENED
            ch.Opened = True
            attachedChannel = ch
            Return FT_STATUS.FT_OK
        End Function

        Public Function FT_Close() As FT_STATUS
            If Not IsOpen Then Return FT_STATUS.FT_DEVICE_NOT_OPENED
            attachedChannel.Opened = False
            attachedChannel = Nothing
            Return FT_STATUS.FT_OK
        End Function

        Public Function Write(ByVal dataBuffer() As Byte, ByVal numBytesToWrite As UInt32, ByRef numBytesWritten As UInt32) As FT_STATUS
            If Not IsOpen Then Return FT_STATUS.FT_DEVICE_NOT_OPENED
            numBytesWritten = CUInt(Math.Min(numBytesToWrite, dataBuffer.Length))
            attachedChannel.Execute(dataBuffer, CInt(numBytesWritten))
            Return FT_STATUS.FT_OK
        End Function

        Public Function Read(ByVal dataBuffer() As Byte, ByVal numBytesToRead As UInt32, ByRef numBytesRead As UInt32) As FT_STATUS
            If Not IsOpen Then Return FT_STATUS.FT_DEVICE_NOT_OPENED
            numBytesRead = 0
            Do While numBytesRead < numBytesToRead AndAlso numBytesRead < dataBuffer.Length AndAlso attachedChannel.RxQueue.Count > 0
                dataBuffer(CInt(numBytesRead)) = attachedChannel.RxQueue.Dequeue()
                numBytesRead += 1UI
            Loop
            Return FT_STATUS.FT_OK
        End Function

        ''' <summary>
        ''' Bit 0 of the mask empties the receive queue. Writes are carried out at once, so there
        ''' is never a transmit queue for bit 1 to empty.
        ''' </summary>
        Public Function Purge(ByVal purgemask As UInt32) As FT_STATUS
            If Not IsOpen Then Return FT_STATUS.FT_DEVICE_NOT_OPENED
            If (purgemask And 1UI) <> 0 Then attachedChannel.RxQueue.Clear()
            Return FT_STATUS.FT_OK
        End Function

        Public Function GetRxBytesAvailable(ByRef rxQueue As UInt32) As FT_STATUS
            If Not IsOpen Then Return FT_STATUS.FT_DEVICE_NOT_OPENED
            rxQueue = CUInt(attachedChannel.RxQueue.Count)
            Return FT_STATUS.FT_OK
        End Function

        Public Function GetTxBytesWaiting(ByRef txQueue As UInt32) As FT_STATUS
            If IsOpen Then txQueue = 0
            Return OpenStatus
        End Function

        Public Function ResetDevice() As FT_STATUS
            If Not IsOpen Then Return FT_STATUS.FT_DEVICE_NOT_OPENED
            attachedChannel.RxQueue.Clear()
            Return FT_STATUS.FT_OK
        End Function

        ' The settings below change nothing on the emulated board; like the driver, they fail only
        ' on a channel that is not open.
        Private ReadOnly Property OpenStatus As FT_STATUS
            Get
                Return If(IsOpen, FT_STATUS.FT_OK, FT_STATUS.FT_DEVICE_NOT_OPENED)
            End Get
        End Property

        Public Function SetBitMode(ByVal mask As Byte, ByVal bitMode As Byte) As FT_STATUS
            Return OpenStatus
        End Function

        Public Function SetLatency(ByVal latency As Byte) As FT_STATUS
            Return OpenStatus
        End Function

        Public Function SetFlowControl(ByVal flowControl As UInt16, ByVal xon As Byte, ByVal xoff As Byte) As FT_STATUS
            Return OpenStatus
        End Function

        Public Function SetTimeouts(ByVal readTimeout As UInt32, ByVal writeTimeout As UInt32) As FT_STATUS
            Return OpenStatus
        End Function
    End Class

    ''' <summary>
    ''' One FT2232H: channel A drives the chip, channel B the level shifter. Both serials start
    ''' with the same 8 characters, as the two channels of one part do.
    ''' </summary>
    Public Class EmulatedBoard
        Public ReadOnly Chip As New EmulatedChip
        Public ReadOnly Channels As EmulatedChannel()

        Public Sub New()
            Channels = {New EmulatedChannel("DUAL RS232-HS A", "F61EVB01A", Chip), New EmulatedChannel("DUAL RS232-HS B", "F61EVB01B", Nothing)}
        End Sub
    End Class

    ''' <summary>
    ''' One channel's MPSSE engine. Every answer goes to RxQueue, where Read takes it from.
    ''' </summary>
    Public Class EmulatedChannel
        Private Const CS0_PIN As Byte = &H8
        Public ReadOnly Description As String
        Public ReadOnly SerialNumber As String
        Public Opened As Boolean
        Public ReadOnly RxQueue As New Queue(Of Byte)
        Public LowValue, LowDirection, HighValue, HighDirection As Byte
        Public ClockDivisor As Integer
        Private ReadOnly spiChip As EmulatedChip

        Public Sub New(ByVal description As String, ByVal serialNumber As String, ByVal spiChip As EmulatedChip)
            Me.Description = description
            Me.SerialNumber = serialNumber
            Me.spiChip = spiChip
        End Sub

        Private ReadOnly Property ChipSelected As Boolean
            Get
                Return spiChip IsNot Nothing AndAlso (LowValue And CS0_PIN) = 0
            End Get
        End Property

        Public Sub Execute(ByVal data() As Byte, ByVal count As Integer)
            Dim i As Integer = 0
            Do While i < count
                Dim opcode As Byte = data(i)
                i += 1
                Select Case opcode
                    Case &H80
                        Dim wasSelected As Boolean = ChipSelected
                        LowValue = data(i)
                        LowDirection = data(i + 1)
                        i += 2
                        If wasSelected AndAlso Not ChipSelected Then spiChip.EndFrame()
                    Case &H82
                        HighValue = data(i)
                        HighDirection = data(i + 1)
                        i += 2
                    Case &H81
                        ' Input pins read high: MISO is pulled up when nothing drives it.
                        RxQueue.Enqueue(LowValue Or Not LowDirection)
                    Case &H83
                        RxQueue.Enqueue(HighValue Or Not HighDirection)
                    Case &H86
                        ClockDivisor = data(i) Or (CInt(data(i + 1)) << 8)
                        i += 2
                    Case &H84, &H85, &H87, &H8A, &H8B, &H8C, &H8D, &H96, &H97
                    Case &H31
                        Dim length As Integer = (data(i) Or (CInt(data(i + 1)) << 8)) + 1
                        i += 2
                        For n As Integer = 0 To length - 1
                            RxQueue.Enqueue(If(ChipSelected, spiChip.ClockByte(data(i + n)), CByte(&HFF)))
                        Next
                        i += length
                    Case &H33
                        RxQueue.Enqueue(If(ChipSelected, spiChip.ClockBits(data(i) + 1, data(i + 1)), CByte(&HFF)))
                        i += 2
                    Case Else
                        RxQueue.Enqueue(&HFA)
                        RxQueue.Enqueue(opcode)
                End Select
            Loop
        End Sub
    End Class

    ''' <summary>
    ''' The F61xx chip on channel A. It gathers the bytes clocked while it is selected into one
    ''' frame, answers reads while they are clocked and acts on writes when chip select rises.
    ''' </summary>
    Public Class EmulatedChip
        Public Const CHIP_ID_REGISTER As Integer = 4
        Public Address As Byte = 0
        Public ReadOnly Registers(127) As UInt16
        Public ReadOnly Lut(15, 127) As UInt16
        ''' <summary>Every frame received, in order, as it was clocked in.</summary>
        Public ReadOnly Frames As New List(Of Byte())
        ''' <summary>The bit counts and values of the bit commands received.</summary>
        Public ReadOnly ToggleBits As New List(Of KeyValuePair(Of Integer, Byte))
        Private ReadOnly frame As New List(Of Byte)

        ''' <summary>
        ''' Gives the chip its identity: the CHIP_ID_VER fields as read_CHIP_ID_VER decodes them.
        ''' </summary>
        Public Sub SetIdentity(ByVal maskVer As Integer, ByVal chipId As Integer, ByVal freqBand As Integer, ByVal txRxTrx As Integer, ByVal numChannels As Integer, ByVal mode As Integer)
            Registers(CHIP_ID_REGISTER) = CUShort(maskVer << 11 Or chipId << 8 Or freqBand << 5 Or txRxTrx << 4 Or numChannels << 2 Or mode << 1)
        End Sub

        ''' <summary>
        ''' The byte on MISO while one byte is clocked in. The header answers 0; a register read
        ''' (mode 0) or local LUT read (mode 7) addressed to this chip then answers its 16-bit
        ''' words high byte first. Nothing drives MISO otherwise, so it reads &amp;HFF.
        ''' </summary>
        Public Function ClockByte(ByVal mosi As Byte) As Byte
            frame.Add(mosi)
            Dim index As Integer = frame.Count - 1
            If index < 3 Then Return 0
            If frame(1) <> Address Then Return &HFF
            Dim word As UInt16
            Select Case frame(0) >> 5
                Case 0
                    word = Registers((frame(2) + (index - 3) \ 2) And &H7F)
                Case 7
                    If index > 4 Then Return &HFF
                    word = Lut(frame(0) And &HF, frame(2) And &H7F)
                Case Else
                    Return &HFF
            End Select
            Return CByte(If((index - 3) Mod 2 = 0, word >> 8, word And &HFF))
        End Function

        Public Function ClockBits(ByVal bitCount As Integer, ByVal mosi As Byte) As Byte
            ToggleBits.Add(New KeyValuePair(Of Integer, Byte)(bitCount, mosi))
            Return 0
        End Function

        Public Sub EndFrame()
            Dim f As Byte() = frame.ToArray()
            frame.Clear()
            If f.Length = 0 Then Return
            Frames.Add(f)
            Select Case f(0) >> 5
                Case 1 ' register write
                    If f.Length >= 5 AndAlso f(1) = Address AndAlso f(2) <> CHIP_ID_REGISTER Then Registers(f(2) And &H7F) = CUShort(CInt(f(3)) << 8 Or f(4))
                Case 6 ' local LUT write, channel in bits 4:1
                    If f.Length >= 5 AndAlso f(1) = Address Then Lut((f(0) >> 1) And &HF, f(2) And &H7F) = CUShort(CInt(f(3)) << 8 Or f(4))
                Case 2 ' global LUT write to every chip; bit 4 selects all channels
                    If f.Length >= 4 Then
                        For ch As Integer = 0 To 15
                            If (f(0) And &H10) <> 0 OrElse ch = (f(0) And &HF) Then Lut(ch, f(1) And &H7F) = CUShort(CInt(f(2)) << 8 Or f(3))
                        Next
                    End If
            End Select
        End Sub
    End Class

End Namespace
