Imports ChipSelect = F61XX_DLL.FtdiMpsseSpi.ChipSelect
Imports Description = F61XX_DLL.IDTftdi.FT_ZALNORIA_DESCRIPTION

''' <summary>Job 15: SPI and GPIO at the adapter level, through FtdiMpsseSpi and IDTftdi.</summary>
Public Class AdapterTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh emulated board, because xUnit builds a new instance of the class for
    ''' each test. The constructor places that board in the shared FTD2XX.FTDI.Board slot, which is
    ''' why test parallelization is turned off for the assembly.
    ''' </summary>
    Private ReadOnly Board As New FTD2XX.EmulatedBoard
    Private ReadOnly Adapter As FtdiMpsseSpi

    ''' <summary>
    ''' The board must be installed before the adapter is built and opened, so that the adapter
    ''' finds its channels. Every test then starts with channel A open in MPSSE SPI mode.
    ''' </summary>
    Public Sub New()
        FTD2XX.FTDI.Board = Board
        Adapter = New FtdiMpsseSpi(BoardTest.Config(Description.DUAL_RS232_HS_A))
        Adapter.Open()
        Adapter.SetMpsseSpiMode()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The check is needed because the third test closes the adapter itself before disposal.
        If Adapter.IsOpen Then Adapter.Close()
    End Sub

    <Fact>
    Public Sub SpiFramesReachTheChipAndReadBack()
        ' A first byte whose top three bits are 1 marks a register write. The third byte is the
        ' address (2) and the last two bytes are the value, so register 2 becomes &H1234.
        Adapter.WriteSpiBytes(New Byte() {&H20, 0, 2, &H12, &H34}, 5UI, ChipSelect.Cs0)
        Assert.Equal(&H1234US, Board.Chip.Registers(2))
        ' The read frame names address 2 the same way, and the reply carries the register value in
        ' its last two bytes.
        Dim read As Byte() = {0, 0, 2, 0, 0}
        Assert.Equal(New Byte() {0, 0, 0, &H12, &H34}, Adapter.WriteSpiBytesWithReadback(read, 5UI, ChipSelect.Cs0))
        Assert.Equal(New Byte() {0, 0, 0, &H12, &H34}, Adapter.WriteSpiBytesWithReadback(read, 5UI, ChipSelect.Cs0, FtdiMpsseSpi.SpiReadMode.THREE_WIRE_TO_FOUR_WITH_BUFFER, spiWriteLength:=3))
        ' Plain THREE_WIRE mode is expected to throw here, while the buffered variant above
        ' returns the same bytes as the default mode.
        Assert.Throws(Of Exception)(Sub() Adapter.WriteSpiBytesWithReadback(read, 5UI, ChipSelect.Cs0, FtdiMpsseSpi.SpiReadMode.THREE_WIRE))
        Adapter.WriteSpiBits(New Byte() {1, 0}, 2UI, ChipSelect.Cs0)
        Assert.Equal(2, Board.Chip.ToggleBits.Count)
        ' Without the ending chip select, Cs0 stays low on channel A until writeChipSelectInactive
        ' raises it again.
        Adapter.WriteSpiBytes(New Byte() {&H20, 0}, 2UI, ChipSelect.Cs0, writeEndChipSelect:=False)
        Assert.Equal(0, Board.Channels(0).LowValue And ChipSelect.Cs0)
        Adapter.writeChipSelectInactive(ChipSelect.Cs0)
        Assert.Equal(ChipSelect.Cs0, CType(Board.Channels(0).LowValue And ChipSelect.Cs0, ChipSelect))
        Assert.Equal(New Byte() {&H20, 0}, Board.Chip.Frames.Last())
    End Sub

    <Fact>
    Public Sub GpioPortsAreSetAndRead()
        Dim value As Byte
        Dim level As Boolean
        ' All high-bus pins are made outputs, so setting bit 6 reads back as &H40 with every other
        ' bit zero.
        Adapter.FT_MPSSE_HIGH_BUS_IDLE_DIR = &HFF
        Adapter.SetPortCHighByteBitValue(True, 6)
        Adapter.GetPortCHighByteValue(value)
        Assert.Equal(&H40, value)
        Adapter.GetPortCHighBitValue(level, 6)
        Assert.True(level)
        Adapter.SetPortDLowByteBitValue(False, 3)
        Adapter.GetPortDLowBitValue(level, 3)
        Assert.False(level)
        Adapter.GetPortDLowByteValue(value)
        Assert.Equal(&HF7, value)                     ' &HF8 idle with bit 3 cleared; inputs 0 to 2 read high
        Adapter.SetMpsseLowByteOutputsLow()
        Adapter.SetMpsseHighByteOutputsLow()
        ' OR-ing both bytes checks in one assertion that every low and high output of channel A is
        ' now zero.
        Assert.Equal(0, Board.Channels(0).LowValue Or Board.Channels(0).HighValue)
    End Sub

    <Fact>
    Public Sub IdtftdiOpensByModelDescriptionOrSerialAndSpeaksMpsse()
        Dim levelShifter As New IDTftdi(BoardTest.Config(Description.DUAL_RS232_HS_B, "F61EVB01B"))
        levelShifter.Open()
        Dim value As Byte
        ' A direction of &HFF makes every pin an output, so each read returns exactly the byte
        ' just written.
        levelShifter.SetMpsseGpioHighByte(&H5A, &HFF)
        levelShifter.GetMpsseGpioHighByte(value)
        Assert.Equal(&H5A, value)
        levelShifter.SetMpsseGpioLowByte(&H3C, &HFF)
        levelShifter.GetMpsseGpioLowByte(value)
        Assert.Equal(&H3C, value)
        levelShifter.SetMpsseGpioHighAndLowByte(1, &HFF, 2, &HFF)
        Assert.Equal({1, 2}, {Board.Channels(1).HighValue, Board.Channels(1).LowValue})

        ' The engine answers an unknown opcode with &HFA and the opcode.
        Dim noData As Byte() = {}
        Dim response As Byte() = Nothing
        levelShifter.SendMpsseCommand(&HAB, noData, 2UI, response)
        Assert.Equal(New Byte() {&HFA, &HAB}, response)
        levelShifter.WriteBytes(New Byte() {&HAA, &H87}, 2UI)
        Assert.Equal(New Byte() {&HFA, &HAA}, levelShifter.ReadData(2UI))
        ' A reply that arrives in two chunks comes back whole and in order.
        levelShifter.WriteBytes(New Byte() {&H81}, 1UI)
        ' The helper thread waits until the first reply byte has been taken from the receive
        ' queue, then feeds the second command. ReadData must therefore keep collecting until both
        ' bytes have arrived.
        Dim secondChunk As New Thread(Sub()
                                          SpinWait.SpinUntil(Function() Board.Channels(1).RxQueue.Count = 0)
                                          Board.Channels(1).Execute(New Byte() {&H83}, 1)
                                      End Sub)
        secondChunk.Start()
        Assert.Equal(New Byte() {2, 1}, levelShifter.ReadData(2UI))
        levelShifter.WriteBytes(New Byte() {&HAA}, 1UI)
        levelShifter.FlushBuffer()
        ' Starting the count at 1 proves the call overwrote it after the flush dropped the pending
        ' error reply.
        Dim waiting As UInt32 = 1
        levelShifter.GetNumberRxBytesAvailable(waiting)
        Assert.Equal(0UI, waiting)
        levelShifter.SetMpsseDisableLoopback()
        levelShifter.SetMpsseEnableClockDivideByFive()
        levelShifter.SetMpsseFlushBufferToHost()
        levelShifter.Close()
        Assert.False(Board.Channels(1).Opened)

        ' Channel A is open already, and no adapter has this serial.
        Assert.Throws(Of Exception)(Sub() Call New IDTftdi(BoardTest.Config(Description.AUTOMATIC)).Open())
        Assert.Throws(Of Exception)(Sub() Call New IDTftdi(BoardTest.Config(Description.DUAL_RS232_HS_A, "NOSUCH01A")).Open())
        Adapter.Close()
        ' AUTOMATIC did not fall back to the free channel B above; once channel A is closed, it
        ' opens channel 0.
        Dim byModel As New IDTftdi(BoardTest.Config(Description.AUTOMATIC))
        byModel.Open()
        Assert.True(Board.Channels(0).Opened)
        byModel.Close()
    End Sub
End Class
