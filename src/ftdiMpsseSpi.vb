Imports System.Threading
Imports F61XX_DLL.FTD2XX
Public Class FtdiMpsseSpi : Inherits IDTftdi
    Public Const FLUSH_LENGTH As UInt32 = 1
    Public Const CHIP_SELECT_LOW_REPEAT_COUNT As UInt32 = 3  'Specify at least two because first one or two clock will be cut off.  also is at least one 1.5 clock periods.  I have also seen CL7210 clocking at I need to initilize to the new state so CL7210 won't take my data sent
    Public Const CHIP_SELECT_HIGH_REPEAT_COUNT As UInt32 = 5
    Public Const BUFFER_ENABLE_REPEAT_COUNT As UInt32 = 3
    Public Const BUFFER_DISABLE_REPEAT_COUNT As UInt32 = 2
    Public Const MAX_CLOCK_FREQ_MHZ As Double = 30.0
    Public Const MIN_CLOCK_FREQ_MHZ As Double = 60.0 / 131072  ' 60 MHz / (2 * 65536): the largest 16-bit divisor
    Public Const MAX_NUMBER_FTDI_BOARDS As Integer = 32
    ''' <summary>
    ''' Counted for the final CS-inactive triple in the buffer sizes.
    ''' </summary>
    Public Const WRITE_BYTE_HEADER_LENGTH As UInt32 = 3
    Public Const WRITE_GPIO_HEADER_LENGTH As UInt32 = 3
    ''' <summary>
    ''' Bytes per bit command: opcode, length and data.
    ''' </summary>
    Public Const WRITE_BITS_MESSAGE_LENGTH As UInt32 = 3
    ''' <summary>
    ''' Low-bus bits 0 to 2. The ChipSelect values start at bit 3, clear of these.
    ''' </summary>
    Public Const FT_MPSSE_CLOCK_VALUE As Integer = &H1
    Public Const FT_MPSSE_MOSI_VALUE As Integer = &H2
    Public Const FT_MPSSE_MISO_VALUE As Integer = &H4
    Public Const SPI_MODE As Byte = &H0  'Only SPI_MODE 0 IS Supported.  Future code could add Modes 1-3

    Private Structure ReadCmdMask
        Dim rdActive As Byte
        Dim rdInactive As Byte
        Dim rdCmd As Byte
        Dim rdIdleDir As Byte
    End Structure
    Private Structure CsCmdMask
        Dim csActive As Byte
        Dim csInactive As Byte
        Dim csCmd As Byte
        Dim csIdleDir As Byte
    End Structure


    Public Enum SpiReadMode As Integer
        FOUR_WIRE
        THREE_WIRE
        THREE_WIRE_TO_FOUR_WITH_BUFFER
    End Enum

    Public Enum SpiReadBufferBit As Integer
        AC0 = 1
        AC1 = 2
        AC2 = 4
        AC3 = 8
        AC4 = &H10
        AC5 = &H20
        AC6 = &H40
        AC7 = &H80
    End Enum
    Public Enum SpiActiveReadBufferState As Integer
        READ_ACTIVE_LOW
        READ_ACTIVE_HIGH
    End Enum
    Private _FT_MPSSE_LOW_BUS_IDLE_VALUE As Byte
    Private _FT_MPSSE_LOW_BUS_IDLE_DIR As Byte
    Private _FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte
    Private _FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte
    Private _GPIO_PORT_C_DIRECTION As Byte = &H0  'hex 00
    Private _GPIO_PORT_C_VALUE As Byte = &H0  'hex 00
    Private DEFAULT_FT_MPSSE_LOW_BUS_IDLE_VALUE As Byte = &HF8
    Private DEFAULT_FT_MPSSE_LOW_BUS_IDLE_DIR As Byte = &HF8
    Private DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte = &H0
    Private DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte = &H0
    Private pvt_clockFrequencyMHz As Double = 0.0
    ''' <summary>
    ''' Several names share a value: Cs0 to Cs4, AD3 to AD7 and AC3 to AC7 are all &amp;H8 to
    ''' &amp;H80, so the enum alone cannot tell the low bus from the high bus.
    ''' </summary>
    Public Enum ChipSelect As Integer
        None = 0
        Cs0 = &H8
        Cs1 = &H10
        Cs2 = &H20
        Cs3 = &H40
        Cs4 = &H80
        AD3 = &H8
        AD4 = &H10
        AD5 = &H20
        AD6 = &H40
        AD7 = &H80
        AC0 = &H1
        AC1 = &H2
        AC2 = &H4
        AC3 = &H8
        AC4 = &H10
        AC5 = &H20
        AC6 = &H40
        AC7 = &H80
    End Enum

    Protected Shadows Status As FT_STATUS

    Public Property FT_MPSSE_LOW_BUS_IDLE_VALUE As Byte
        Get
            Return _FT_MPSSE_LOW_BUS_IDLE_VALUE
        End Get
        Set(value As Byte)
            _FT_MPSSE_LOW_BUS_IDLE_VALUE = value
        End Set
    End Property

    Public Property FT_MPSSE_LOW_BUS_IDLE_DIR As Byte
        Get
            Return _FT_MPSSE_LOW_BUS_IDLE_DIR
        End Get
        Set(value As Byte)
            _FT_MPSSE_LOW_BUS_IDLE_DIR = value
        End Set
    End Property

    Public Property FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte
        Get
            Return _FT_MPSSE_HIGH_BUS_IDLE_VALUE
        End Get
        Set(value As Byte)
            _FT_MPSSE_HIGH_BUS_IDLE_VALUE = value
        End Set
    End Property

    Public Property FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte
        Get
            Return _FT_MPSSE_HIGH_BUS_IDLE_DIR
        End Get
        Set(value As Byte)
            _FT_MPSSE_HIGH_BUS_IDLE_DIR = value
        End Set
    End Property
    Sub New()
        MyBase.New()
        DefineLocalVariables()
    End Sub
    Sub New(ByRef configuration As FTDI_BOARD_CONFIGURATION)
        MyBase.New(configuration)
        DefineLocalVariables()
    End Sub
    ''' <summary>
    ''' Both constructors call this, so every instance starts from the default idle levels and
    ''' directions.
    ''' </summary>
    Private Sub DefineLocalVariables()
        FT_MPSSE_LOW_BUS_IDLE_VALUE = DEFAULT_FT_MPSSE_LOW_BUS_IDLE_VALUE
        FT_MPSSE_LOW_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_LOW_BUS_IDLE_DIR
        FT_MPSSE_HIGH_BUS_IDLE_VALUE = DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_VALUE
        FT_MPSSE_HIGH_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR
    End Sub
    Public Sub SetMpsseSpiMode()
        Dim recvdLength As UInt32
        Dim receiveByteBuffer() As Byte
        Status = FT_STATUS.FT_OK
        'Check commands for setting gpio as inputs/outputs
        'command Direction Value Command Direction Value
        '80 Low byte XX82 High byte XX
        'Low Byte GPIOL0/SCK, GPIOL1/DO and GPIOL2/DI stay as outputs
        Status = ResetDevice()
        If Status <> FT_STATUS.FT_OK Then Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.ResetDevice returned error " & Status.ToString)
        ' The device is reset, then bit mode 0 resets the controller and bit mode 2 enables MPSSE.
        ' The sleeps give the chip time to switch before the next command.
        Status = SetBitMode(&H0, &H0)
        If Status <> FT_STATUS.FT_OK Then Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.setBitMode returned error " & Status.ToString)
        System.Threading.Thread.Sleep(20)
        Status = SetBitMode(&H0, &H2)
        If Status <> FT_STATUS.FT_OK Then Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.setBitMode returned error " & Status.ToString)
        System.Threading.Thread.Sleep(150)
        Status = SetLatency(LATENCY)
        If Status <> FT_STATUS.FT_OK Then Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.SetLatency returned error " & Status.ToString)
        ' &H100 selects RTS/CTS flow control in the D2XX API.
        Status = SetFlowControl(&H100, &H0, &H0)
        If Status <> FT_STATUS.FT_OK Then Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.SetFlowControl returned error " & Status.ToString)
        Status = SetTimeouts(RX_TIMEOUT, TX_TIMEOUT)
        If Status <> FT_STATUS.FT_OK Then Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.SetTimeouts returned error " & Status.ToString)
        'Check that the MPSSE engine can be synchronized with a bogus command
        FlushBuffer()
        ' The flush above clears stale bytes so the two-byte replies line up with the probes.
        Dim tx8(0) As Byte
        tx8(0) = FT_MPSSE_TEST_FAILCODE
        recvdLength = 2
        ReDim receiveByteBuffer(recvdLength - 1)
        'Send a bad command
        SendMpsseCommand(FT_MPSSE_TEST_FAILCODE, tx8, recvdLength, receiveByteBuffer)
        ' A synchronized engine answers an unknown opcode with &HFA followed by that opcode, so
        ' both probes throw when either reply byte differs.
        If receiveByteBuffer.Length = 2 AndAlso (receiveByteBuffer(0) <> FT_MPSSE_FAILCODE OrElse receiveByteBuffer(1) <> FT_MPSSE_TEST_FAILCODE) Then
            Throw New Exception("ftdiMpsseSpi.vb Error intializing MPSSE engine.")
        End If
        recvdLength = 2
        tx8(0) = FT_MPSSE_TEST_FAILCODE2
        'Send a bad command
        SendMpsseCommand(FT_MPSSE_TEST_FAILCODE2, tx8, recvdLength, receiveByteBuffer)
        If receiveByteBuffer.Length = 2 AndAlso (receiveByteBuffer(0) <> FT_MPSSE_FAILCODE OrElse receiveByteBuffer(1) <> FT_MPSSE_TEST_FAILCODE2) Then
            Throw New Exception("ftdiMpsseSpi.vb Error intializing MPSSE engine.")
        End If

        ' Configure the MPSSE settings
        
        SetMpsseGpioLowByte(FT_MPSSE_LOW_BUS_IDLE_VALUE, FT_MPSSE_LOW_BUS_IDLE_DIR)
        ' GPIO is set to idle levels before clocking is configured. The default low value &HF8
        ' holds Cs0 to Cs4 high, which is their inactive level in the write routines.
        SetMpsseGpioHighByte(FT_MPSSE_HIGH_BUS_IDLE_VALUE, FT_MPSSE_HIGH_BUS_IDLE_DIR)
        'Next the code will configure the SPI mode as follows
        SetMpsseDisableLoopback()
        'Next the connected device. The Divide by 5 sets the clock input value at 60MHz.
        SetMpsseDisableClockDivideByFive()
        'Next the connected device.  Turns off adaptive clocking
        SetMpsseDisableAdaptiveClocking()
        'Next the code will configure the SPI mode as follows. 
        SetMpsseDisableThreePhaseClocking()
    End Sub
    Public Sub SetClockFrequencyMHz(ByVal clockFreqMHz As Double)
        Dim recvdLength As UInt32 = 0
        Dim receiveByteBuffer(0) As Byte
        Dim tx() As Byte
        Dim clockDivisorValue As UInt32
        Status = FT_STATUS.FT_OK

        If clockFreqMHz > MAX_CLOCK_FREQ_MHZ Then
            Throw New Exception($"ftdiMpsseSpi.vb: Max clock Frequency of {MAX_CLOCK_FREQ_MHZ:F2} exceeded.")
        End If
        If clockFreqMHz < MIN_CLOCK_FREQ_MHZ Then
            Throw New Exception($"ftdiMpsseSpi.vb: Min clock Frequency of {MIN_CLOCK_FREQ_MHZ:F2} required.")
        End If
        ' This stores the requested rate, not the rate the divisor achieves.
        pvt_clockFrequencyMHz = clockFreqMHz
        'First calculate the SCK frequency.  With divide by five 60 MHz clock enabled the
        'SCK = 60 MHz/((1 + [(1 + clockDivisorValue) * 2]). When divide by five is disabled
        'SCK = 12 ,MHz/((1 + [(1 + clockDivisorValue) * 2]).
        clockDivisorValue = Convert.ToUInt32(Math.Floor((60000000 / (clockFreqMHz * 1000000)) / 2 - 1))
        ReDim tx(1)
        Array.Clear(tx, 0, tx.Length)
        ' The clock command takes the divisor's low byte first, then the high byte.
        tx(0) = CByte(clockDivisorValue And &HFF)
        tx(1) = CByte(clockDivisorValue >> 8)
        'Send a command to set the SPI clock
        SendMpsseCommand(FT_MPSSE_CLOCK_DIVIDER_COMMAND, tx, recvdLength, receiveByteBuffer)
    End Sub

    Public Sub GetPortCHighBitValue(ByRef value As Boolean, ByRef bit As Byte)
        Dim highByte As Byte = 0
        GetMpsseGpioHighByte(highByte)
        ' bit must be 0 to 7 so that 2 ^ bit fits a Byte. The masked bit is shifted down to 0 or 1
        ' before conversion.
        value = Convert.ToBoolean((highByte And CByte(2 ^ bit)) >> CInt(bit))
    End Sub
    Public Sub GetPortCHighByteValue(ByRef value As Byte)
        GetMpsseGpioHighByte(value)
    End Sub
    Public Sub GetPortDLowBitValue(ByRef value As Boolean, ByRef bit As Byte)
        Dim LowByteValue As Byte = 0
        GetMpsseGpioLowByte(LowByteValue)
        value = Convert.ToBoolean((LowByteValue And CByte(2 ^ bit)) >> bit)
    End Sub

    Public Sub GetPortDLowByteValue(ByRef value As Byte)
        GetMpsseGpioLowByte(value)
    End Sub

    Public Sub SetPortCHighByteBitValue(ByRef value As Boolean, ByRef bit As Byte)
        If value Then
            ' The cached idle value is updated too, so later transfers and the CS and read masks
            ' keep this pin level.
            FT_MPSSE_HIGH_BUS_IDLE_VALUE = FT_MPSSE_HIGH_BUS_IDLE_VALUE Or CByte(2 ^ bit)
        Else
            FT_MPSSE_HIGH_BUS_IDLE_VALUE = FT_MPSSE_HIGH_BUS_IDLE_VALUE And Not CByte(2 ^ bit)
        End If
        SetMpsseGpioHighByte(FT_MPSSE_HIGH_BUS_IDLE_VALUE, FT_MPSSE_HIGH_BUS_IDLE_DIR)
    End Sub
    Public Sub SetMpsseLowByteOutputsLow()
        ' Only the pins are driven low; the cached idle value is kept, so the next transfer's CS
        ' writes restore idle levels.
        SetMpsseGpioLowByte(0, FT_MPSSE_LOW_BUS_IDLE_DIR)
    End Sub
    Public Sub SetMpsseHighByteOutputsLow()
        SetMpsseGpioHighByte(0, FT_MPSSE_HIGH_BUS_IDLE_DIR)
    End Sub
    Public Sub SetPortDLowByteBitValue(ByRef value As Boolean, ByRef bit As Byte)
        If value Then
            FT_MPSSE_LOW_BUS_IDLE_VALUE = FT_MPSSE_LOW_BUS_IDLE_VALUE Or CByte(2 ^ bit)
        Else
            FT_MPSSE_LOW_BUS_IDLE_VALUE = FT_MPSSE_LOW_BUS_IDLE_VALUE And Not CByte(2 ^ bit)
        End If
        SetMpsseGpioLowByte(FT_MPSSE_LOW_BUS_IDLE_VALUE, FT_MPSSE_LOW_BUS_IDLE_DIR)
    End Sub


    Public Sub WriteSpiBytes(ByRef byteArray() As Byte, ByRef lengthToSend As UInt32, ByRef chipSelectPin As ChipSelect, ByVal Optional writeEndChipSelect As Boolean = True, ByVal Optional mpsseDataCmd As Byte = FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
        Dim csPinValue As Byte
        Dim csActiveValue As Byte
        Dim csInactiveValue As Byte
        Dim transmitBuffer() As Byte
        Dim i As Integer
        Dim leftover As Integer
        Dim lengthToRead As UInt32

        csPinValue = CByte(chipSelectPin)
        ' CS is active low: the selected bit is cleared from the cached idle value, and the idle
        ' value itself is used as the inactive state. With the default &HF8 and Cs1 (&H10), active
        ' is &HE8 and inactive &HF8. The chosen pin's idle bit must be set for CS to rise at the
        ' end.
        csActiveValue = FT_MPSSE_LOW_BUS_IDLE_VALUE And Not csPinValue
        csInactiveValue = FT_MPSSE_LOW_BUS_IDLE_VALUE

        'Assert chip select and put command for writing byte, send lengthToSend, and then send the data bytes.
        'Set Chip select active low for a few commands then set it back high for at least 150 nsec
        If writeEndChipSelect Then
            ' Sizing assumes three CS-low and five CS-high repeats: 12 is the 3×3 CS bytes plus
            ' the 3-byte data header, 15 is 5×3, WRITE_BYTE_HEADER_LENGTH covers the final
            ' CS-inactive triple and FLUSH_LENGTH the SEND_IMMEDIATE byte. For lengthToSend = 4
            ' that is 9 + 3 + 4 + 15 + 3 + 1 = 35 bytes. Changing the repeat constants without
            ' changing these literals leaves the buffer the wrong size.
            ReDim transmitBuffer(CInt(12UI + lengthToSend + 15UI + WRITE_BYTE_HEADER_LENGTH + FLUSH_LENGTH - 1))
        Else
            ' Without the closing CS sequence, only the CS-low triples, header, data and
            ' SEND_IMMEDIATE are sent, for example 9 + 3 + 4 + 1 = 17 bytes for four data bytes.
            ' CS stays asserted for the next call.
            ReDim transmitBuffer(CInt(12UI + lengthToSend + FLUSH_LENGTH - 1))
        End If
        i = 0
        ' Repeated SET_BITS_LOW writes of the same value add command time between CS going low and
        ' the first clock.
        For leftover = 1 To CHIP_SELECT_LOW_REPEAT_COUNT
            transmitBuffer(i) = FT_MPSSE_SET_GPIO_LOW_COMMAND
            i += 1
            transmitBuffer(i) = csActiveValue
            i += 1
            transmitBuffer(i) = FT_MPSSE_LOW_BUS_IDLE_DIR  'SPI_CLK, SPI_MOSI and CS_H1 are configured as outputs.  The rest are inputs 11110000=&HF0
            i += 1
        Next
        'The following bytes are written back on the same clock edge as the write occured.
        'Message Command MSB DI size  MSB DI date n
        transmitBuffer(i) = mpsseDataCmd
        i += 1
        ' The length field is count minus one, low byte then high byte, so lengthToSend must be in
        ' the range 1 to 65536.
        transmitBuffer(i) = CByte((lengthToSend - 1) And &HFF&)
        i += 1
        transmitBuffer(i) = CByte((lengthToSend - 1) >> 8)
        i += 1
        'Copy all of the bytes to be transmitted into the local transmit buffer.
        Array.Copy(byteArray, 0, transmitBuffer, i, CInt(lengthToSend))
        i += CInt(lengthToSend)
        'Now set the chip select inactive high again so the clock stops as close to the inactive state as possible
        If writeEndChipSelect Then
            ' CS stays asserted for five more commands after the data, so the last clock completes
            ' before CS rises in the triple below.
            For leftover = 1 To CHIP_SELECT_HIGH_REPEAT_COUNT
                transmitBuffer(i) = FT_MPSSE_SET_GPIO_LOW_COMMAND
                i += 1
                transmitBuffer(i) = csActiveValue
                i += 1
                transmitBuffer(i) = FT_MPSSE_LOW_BUS_IDLE_DIR  'SPI_CLK, SPI_MOSI and CS_H1 are configured as outputs.  The rest are inputs 11110000=&HF0
                i += 1
            Next
            'Set the lower 4 bits of the gpio low in an intermediate state during a byte write to the Cs0-Cs3 bits
            transmitBuffer(i) = FT_MPSSE_SET_GPIO_LOW_COMMAND
            i += 1
            transmitBuffer(i) = csInactiveValue
            i += 1
            transmitBuffer(i) = FT_MPSSE_LOW_BUS_IDLE_DIR  'SPI_CLK, SPI_MOSI and CS_H1 are configured as outputs.  The rest are inputs 11110000=&HF0
            i += 1
        End If
        ' SEND_IMMEDIATE goes last so the chip returns the read bytes at once instead of waiting
        ' for the latency timer.
        transmitBuffer(i) = FT_MPSSE_FLUSH_COMMAND  'I do not send this flush until all of the commands are written to the device in one Write command
        'If the RX buffer has characters in it, read them out.
        lengthToRead = 0
        ' Bytes left from an earlier call are flushed so the count checks below only see this
        ' transfer's echo. A flush that leaves data behind throws.
        GetNumberRxBytesAvailable(lengthToRead)
        If lengthToRead > 0 Then
            FlushBuffer()
            lengthToRead = 0
            GetNumberRxBytesAvailable(lengthToRead)
            If lengthToRead <> 0 Then
                Throw New Exception("ftdiMpsseSpi.vb Bytes left in Rx buffer after buffer flush.")
            End If
        End If
        ' Up to three attempts are made, each polling for about 20 ms (10 × 2 ms). A count below 3
        ' that differs from lengthToSend resends the whole frame, CS sequence included. Any other
        ' mismatch, or a short count after the third attempt, throws.
        For leftover = 1 To 3
            WriteBytes(transmitBuffer, transmitBuffer.Length)
            For i = 1 To 10
                lengthToRead = 0
                GetNumberRxBytesAvailable(lengthToRead)
                'Spin here while getting number of bytes waiting in the receiver buffer just in case it has not been received yet.
                If lengthToRead = lengthToSend Then Exit For
                Thread.Sleep(2)
            Next
            If lengthToRead = lengthToSend Then Exit For
            If Not (lengthToRead < 3 And lengthToRead <> lengthToSend) Then
                Throw New Exception("ftdiMpsse.vb Bytes in queue does not match desired read length.")
            End If
        Next
        If lengthToRead <> lengthToSend Then
            Throw New Exception("ftdiMpsse.vb Bytes in queue does not match desired read length.")
        End If
        ' The &H31 command clocks one byte in for every byte out, so exactly lengthToSend bytes
        ' are expected. Here they are only drained and discarded.
        ReadData(lengthToSend)
        lengthToRead = 0
        GetNumberRxBytesAvailable(lengthToRead)
        ' Anything beyond the echo is flushed, and a non-empty queue afterwards throws.
        If lengthToRead > 0 Then
            FlushBuffer()
        End If
        lengthToRead = 0
        GetNumberRxBytesAvailable(lengthToRead)
        If lengthToRead <> 0 Then
            Throw New Exception("ftdiMpsseSpi.vb Bytes left in Rx buffer after buffer flush.")
        End If
    End Sub
    ''' <summary>
    ''' Uses the same framing as WriteSpiBytes, but each bitArray entry gets its own 3-byte bit
    ''' command, and one read byte is expected per entry.
    ''' </summary>
    Public Sub WriteSpiBits(ByRef bitArray() As Byte, ByRef lengthToSend As UInt32, ByRef chipSelectPin As ChipSelect, ByVal Optional writeEndChipSelect As Boolean = True, ByVal Optional mpsseDataCmd As Byte = FT_MPSSE_WR_BITS_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
        Dim csPinValue As Byte
        Dim csActiveValue As Byte
        Dim csInactiveValue As Byte
        Dim transmitBuffer() As Byte
        Dim i As Integer
        Dim leftover As Integer
        Dim lengthToRead As UInt32

        csPinValue = CByte(chipSelectPin)
        csActiveValue = FT_MPSSE_LOW_BUS_IDLE_VALUE And Not csPinValue
        csInactiveValue = FT_MPSSE_LOW_BUS_IDLE_VALUE

        'Assert chip select and put command for writing byte, send lengthToSend, and then send the data bytes.
        'Set Chip select active low for a few commands then set it back high for at least 150 nsec
        If writeEndChipSelect Then
            ' Sizing is 9 CS-low bytes, 3 bytes per bit command, 15 CS-high bytes, 3 for the
            ' inactive triple and 1 flush byte. For four entries that is 9 + 12 + 15 + 3 + 1 = 40.
            ReDim transmitBuffer(CInt(9UI + (WRITE_BITS_MESSAGE_LENGTH * lengthToSend) + 15UI + WRITE_BYTE_HEADER_LENGTH + FLUSH_LENGTH - 1))
        Else
            ReDim transmitBuffer(CInt(9UI + (WRITE_BITS_MESSAGE_LENGTH * lengthToSend) + FLUSH_LENGTH - 1))
        End If
        i = 0
        For leftover = 1 To CHIP_SELECT_LOW_REPEAT_COUNT
            transmitBuffer(i) = FT_MPSSE_SET_GPIO_LOW_COMMAND
            i += 1
            transmitBuffer(i) = csActiveValue
            i += 1
            transmitBuffer(i) = FT_MPSSE_LOW_BUS_IDLE_DIR  'SPI_CLK, SPI_MOSI and CS_H1 are configured as outputs.  The rest are inputs 11110000=&HF0
            i += 1
        Next
        'The following bytes are written back on the same clock edge as the write occured.
        'Message Command MSB DI size  MSB DI date n
        For leftover = 0 To CInt(lengthToSend - 1)
            transmitBuffer(i) = mpsseDataCmd
            i += 1
            ' Length byte 0 is count minus one, so each command clocks a single bit taken from
            ' bitArray(leftover).
            transmitBuffer(i) = 0
            i += 1
            transmitBuffer(i) = bitArray(leftover)
            i += 1
        Next
        'Now set the chip select inactive high again so the clock stops as close to the inactive state as possible
        If writeEndChipSelect Then
            For leftover = 1 To CHIP_SELECT_HIGH_REPEAT_COUNT
                transmitBuffer(i) = FT_MPSSE_SET_GPIO_LOW_COMMAND
                i += 1
                transmitBuffer(i) = csActiveValue
                i += 1
                transmitBuffer(i) = FT_MPSSE_LOW_BUS_IDLE_DIR  'SPI_CLK, SPI_MOSI and CS_H1 are configured as outputs.  The rest are inputs 11110000=&HF0
                i += 1
            Next
            'Set the lower 4 bits of the gpio low in an intermediate state during a byte write to the Cs0-Cs3 bits
            transmitBuffer(i) = FT_MPSSE_SET_GPIO_LOW_COMMAND
            i += 1
            transmitBuffer(i) = csInactiveValue
            i += 1
            transmitBuffer(i) = FT_MPSSE_LOW_BUS_IDLE_DIR  'SPI_CLK, SPI_MOSI and CS_H1 are configured as outputs.  The rest are inputs 11110000=&HF0
            i += 1
        End If
        transmitBuffer(i) = FT_MPSSE_FLUSH_COMMAND  'I do not send this flush until all of the commands are written to the device in one Write command
        'If the RX buffer has characters in it, read them out.
        lengthToRead = 0
        GetNumberRxBytesAvailable(lengthToRead)
        If lengthToRead > 0 Then
            FlushBuffer()
            lengthToRead = 0
            GetNumberRxBytesAvailable(lengthToRead)
            If lengthToRead <> 0 Then
                Throw New Exception("ftdiMpsseSpi.vb Bytes left in Rx buffer after buffer flush.")
            End If
        End If
        WriteBytes(transmitBuffer, transmitBuffer.Length)
        ' Busy-polls up to 10000 times with no sleep and no resend, unlike the byte path. A short
        ' count after the loop throws.
        For i = 1 To 10000
            lengthToRead = 0
            GetNumberRxBytesAvailable(lengthToRead)
            If lengthToRead = lengthToSend Then Exit For
        Next
        If lengthToRead <> lengthToSend Then
            Throw New Exception("ftdiMpsse.vb Bytes in queue does not match desired read length.")
        End If
        'Spin here while getting number of bytes waiting in the receiver buffer just in case it has not been received yet.
        ReadData(lengthToSend)
        lengthToRead = 0
        GetNumberRxBytesAvailable(lengthToRead)
        If lengthToRead > 0 Then
            FlushBuffer()
        End If
        lengthToRead = 0
        GetNumberRxBytesAvailable(lengthToRead)
        If lengthToRead <> 0 Then
            Throw New Exception("ftdiMpsseSpi.vb Bytes left in Rx buffer after buffer flush.")
        End If
    End Sub

    Public Sub writeChipSelectInactive(ByRef chipSelectPin As ChipSelect)
        Dim csInactiveValue As Byte
        Dim recvdLength As UInt32 = 0
        Dim transmitBuffer() As Byte

        csInactiveValue = CByte(chipSelectPin)
        ' The whole cached low-bus idle value is written, returning every low-bus output to its
        ' idle level.
        csInactiveValue = FT_MPSSE_LOW_BUS_IDLE_VALUE

        ' Four bytes: SET_BITS_LOW, value, direction and SEND_IMMEDIATE.
        ReDim transmitBuffer(3)
        Dim cnt As Integer = 0
        transmitBuffer(cnt) = FT_MPSSE_SET_GPIO_LOW_COMMAND
        cnt += 1
        transmitBuffer(cnt) = csInactiveValue
        cnt += 1
        transmitBuffer(cnt) = FT_MPSSE_LOW_BUS_IDLE_DIR  'SPI_CLK, SPI_MOSI and CS_H1 are configured as outputs.  The rest are inputs 11110000=&HF0
        cnt += 1
        transmitBuffer(cnt) = FT_MPSSE_FLUSH_COMMAND

        recvdLength = 0
        GetNumberRxBytesAvailable(recvdLength)
        If recvdLength > 0 Then
            FlushBuffer()
            recvdLength = 0
            GetNumberRxBytesAvailable(recvdLength)
            If recvdLength <> 0 Then
                Throw New Exception("ftdiMpsseSpi.vb Bytes left in Rx buffer after buffer flush.")
            End If
        End If
        WriteBytes(transmitBuffer, transmitBuffer.Length)
        ' SET_BITS_LOW returns no data, so the queue is normally empty here. Anything present is
        ' flushed, and a leftover throws.
        Thread.Sleep(0)
        recvdLength = 0
        GetNumberRxBytesAvailable(recvdLength)
        If recvdLength > 0 Then
            FlushBuffer()
        End If
        recvdLength = 0
        GetNumberRxBytesAvailable(recvdLength)
        If recvdLength <> 0 Then
            Throw New Exception("ftdiMpsseSpi.vb Bytes left in Rx buffer after buffer flush.")
        End If

    End Sub
    ''' <summary>
    ''' readBitNumber must be exactly one AC bit; combined or other values throw. For active low,
    ''' the enable bit is cleared when active and set when inactive; for active high it is the
    ''' reverse. For example, idle &amp;H00 with AC0 active high gives active &amp;H01 and inactive
    ''' &amp;H00.
    ''' </summary>
    Private Function getRdCmdMask(ByRef readBitNumber As SpiReadBufferBit, ByVal activeReadState As SpiActiveReadBufferState) As ReadCmdMask
        Dim rdMask As Byte = &H0
        Dim retVal As ReadCmdMask
        ' The buffer-enable pin is on the AC (high) bus, so its command is always SET_BITS_HIGH.
        retVal.rdCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
        If readBitNumber = SpiReadBufferBit.AC0 Then
            rdMask = SpiReadBufferBit.AC0
        ElseIf readBitNumber = SpiReadBufferBit.AC1 Then
            rdMask = SpiReadBufferBit.AC1
        ElseIf readBitNumber = SpiReadBufferBit.AC2 Then
            rdMask = SpiReadBufferBit.AC2
        ElseIf readBitNumber = SpiReadBufferBit.AC3 Then
            rdMask = SpiReadBufferBit.AC3
        ElseIf readBitNumber = SpiReadBufferBit.AC4 Then
            rdMask = SpiReadBufferBit.AC4
        ElseIf readBitNumber = SpiReadBufferBit.AC5 Then
            rdMask = SpiReadBufferBit.AC5
        ElseIf readBitNumber = SpiReadBufferBit.AC6 Then
            rdMask = SpiReadBufferBit.AC6
        ElseIf readBitNumber = SpiReadBufferBit.AC7 Then
            rdMask = SpiReadBufferBit.AC7
        Else
            Throw New Exception("ftdiMpsseSpi.vb The buffer enable code is only supported on AC bus.")
        End If
        If activeReadState = SpiActiveReadBufferState.READ_ACTIVE_LOW Then
            ' The Read buffer is active low or active high
            retVal.rdActive = FT_MPSSE_HIGH_BUS_IDLE_VALUE And Not rdMask
            retVal.rdInactive = FT_MPSSE_HIGH_BUS_IDLE_VALUE Or rdMask
        Else
            retVal.rdActive = FT_MPSSE_HIGH_BUS_IDLE_VALUE Or rdMask
            retVal.rdInactive = FT_MPSSE_HIGH_BUS_IDLE_VALUE And Not rdMask
        End If
        retVal.rdIdleDir = FT_MPSSE_HIGH_BUS_IDLE_DIR
        Return retVal
    End Function
    Private Function getCsCmdMask(chipSelectValue As ChipSelect) As CsCmdMask
        Dim retVal As CsCmdMask
        Dim localChipSelect As ChipSelect
        ' Select Case True takes the first true case. AC3 to AC7 share their values with Cs0 to
        ' Cs4 (&H8 to &H80), so they match the first block and resolve to the low bus. Only AC0 to
        ' AC2 select SET_BITS_HIGH. None, or any other value, falls back to Cs0 on the low bus.
        Select Case True
            Case chipSelectValue = ChipSelect.Cs0
                localChipSelect = ChipSelect.Cs0
                retVal.csCmd = FT_MPSSE_SET_GPIO_LOW_COMMAND
            Case chipSelectValue = ChipSelect.Cs1
                localChipSelect = ChipSelect.Cs1
                retVal.csCmd = FT_MPSSE_SET_GPIO_LOW_COMMAND
            Case chipSelectValue = ChipSelect.Cs2
                localChipSelect = ChipSelect.Cs2
                retVal.csCmd = FT_MPSSE_SET_GPIO_LOW_COMMAND
            Case chipSelectValue = ChipSelect.Cs3
                localChipSelect = ChipSelect.Cs3
                retVal.csCmd = FT_MPSSE_SET_GPIO_LOW_COMMAND
            Case chipSelectValue = ChipSelect.Cs4
                localChipSelect = ChipSelect.Cs4
                retVal.csCmd = FT_MPSSE_SET_GPIO_LOW_COMMAND

            Case chipSelectValue = ChipSelect.AC0
                localChipSelect = ChipSelect.AC0
                retVal.csCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
            Case chipSelectValue = ChipSelect.AC1
                localChipSelect = ChipSelect.AC1
                retVal.csCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
            Case chipSelectValue = ChipSelect.AC2
                localChipSelect = ChipSelect.AC2
                retVal.csCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
            Case chipSelectValue = ChipSelect.Cs0
                localChipSelect = ChipSelect.Cs0
                retVal.csCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
            Case chipSelectValue = ChipSelect.Cs1
                localChipSelect = ChipSelect.Cs1
                retVal.csCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
            Case chipSelectValue = ChipSelect.Cs2
                localChipSelect = ChipSelect.Cs2
                retVal.csCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
            Case chipSelectValue = ChipSelect.Cs3
                localChipSelect = ChipSelect.Cs3
                retVal.csCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
            Case chipSelectValue = ChipSelect.Cs4
                localChipSelect = ChipSelect.Cs4
                retVal.csCmd = FT_MPSSE_SET_GPIO_HIGH_COMMAND
            Case Else
                localChipSelect = ChipSelect.Cs0
                retVal.csCmd = FT_MPSSE_SET_GPIO_LOW_COMMAND
        End Select
        If retVal.csCmd = FT_MPSSE_SET_GPIO_LOW_COMMAND Then
            ' Unlike WriteSpiBytes, the inactive value forces the pin bit high whatever its idle
            ' level. Cs0 with idle &HF8 gives active &HF0 and inactive &HF8.
            retVal.csActive = FT_MPSSE_LOW_BUS_IDLE_VALUE And Not CByte(localChipSelect)
            retVal.csInactive = FT_MPSSE_LOW_BUS_IDLE_VALUE Or CByte(localChipSelect)
            retVal.csIdleDir = FT_MPSSE_LOW_BUS_IDLE_DIR
        Else
            retVal.csActive = FT_MPSSE_HIGH_BUS_IDLE_VALUE And Not CByte(localChipSelect)
            retVal.csInactive = FT_MPSSE_HIGH_BUS_IDLE_VALUE Or CByte(localChipSelect)
            retVal.csIdleDir = FT_MPSSE_HIGH_BUS_IDLE_DIR
        End If
        Return retVal
    End Function
    ''' <summary>
    ''' FOUR_WIRE clocks all bytes in one command. THREE_WIRE_TO_FOUR_WITH_BUFFER clocks the first
    ''' spiWriteLength bytes, asserts the read-buffer pin, then clocks the rest. THREE_WIRE throws.
    ''' Both counts are sent minus one, so spiWriteLength must be at least 1 and lengthToSend must
    ''' be greater than spiWriteLength.
    ''' </summary>
    Public Function WriteSpiBytesWithReadback(ByRef byteArray() As Byte, ByRef lengthToSend As UInt32, ByRef chipSelectPin As ChipSelect, Optional ByVal spiReadMode As SpiReadMode = SpiReadMode.FOUR_WIRE, Optional ByVal spiReadBufferPin As SpiReadBufferBit = SpiReadBufferBit.AC0, Optional ByVal spiWriteLength As Byte = 1, Optional ByVal spiActiveReadBufferStateValue As SpiActiveReadBufferState = SpiActiveReadBufferState.READ_ACTIVE_HIGH) As Byte()
        Dim rdActive As Byte = &H0
        Dim rdInactive As Byte = &H0
        Dim rdCmd As Byte = &H0
        Dim rdIdleDir As Byte = &H0
        Dim csCmd As Byte = &H0
        Dim csActive As Byte
        Dim csInactive As Byte
        Dim readArray() As Byte
        Dim i As Integer
        Dim leftover As UInt32
        Dim lengthToRead As UInt32
        Dim spiRdCsCmdMask As CsCmdMask = Nothing
        Dim spiRdCmdMask As ReadCmdMask = Nothing
        Dim rdCsIdleDir As Byte = &H0

        If spiReadMode = SpiReadMode.FOUR_WIRE Then
            spiRdCsCmdMask = getCsCmdMask(chipSelectPin)
        ElseIf spiReadMode = SpiReadMode.THREE_WIRE_TO_FOUR_WITH_BUFFER Then
            spiRdCsCmdMask = getCsCmdMask(chipSelectPin)
            spiRdCmdMask = getRdCmdMask(spiReadBufferPin, spiActiveReadBufferStateValue)
            rdActive = spiRdCmdMask.rdActive
            rdInactive = spiRdCmdMask.rdInactive
            rdCmd = spiRdCmdMask.rdCmd
            rdIdleDir = spiRdCmdMask.rdIdleDir
        Else
            Throw New Exception("ftdiMpsseSpi.vbThree wire read is not supported.")
        End If
        csActive = spiRdCsCmdMask.csActive
        csInactive = spiRdCsCmdMask.csInactive
        csCmd = spiRdCsCmdMask.csCmd
        rdCsIdleDir = spiRdCsCmdMask.csIdleDir
        ' Base size matches WriteSpiBytes: 12 + n + 15 + 3 + 1. Buffer mode adds 21: 9 for the
        ' enable repeats, 3 for the second data header, 6 for the disable repeats and 3 for the
        ' read-inactive triple. With lengthToSend = 4 that gives 35 in four-wire mode and 56 with
        ' the buffer.
        Dim transmitBufferLength As UInt32 = (12UI + lengthToSend + 15UI + WRITE_BYTE_HEADER_LENGTH + FLUSH_LENGTH)
        If spiReadMode = SpiReadMode.THREE_WIRE_TO_FOUR_WITH_BUFFER Then
            transmitBufferLength += 21UI
        End If

        Dim transmitBuffer(CInt(transmitBufferLength - 1)) As Byte
        i = 0
        For leftover = 1 To CHIP_SELECT_LOW_REPEAT_COUNT
            transmitBuffer(i) = csCmd
            i += 1
            transmitBuffer(i) = csActive
            i += 1
            transmitBuffer(i) = rdCsIdleDir
            i += 1
        Next
        If spiReadMode = SpiReadMode.FOUR_WIRE Then
            'The following bytes are written back on the same clock edge as the write occured.
            'Message Command MSB DI size  MSB DI date n
            transmitBuffer(i) = FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST
            i += 1
            transmitBuffer(i) = CByte((lengthToSend - 1) And &HFF&)
            i += 1
            transmitBuffer(i) = CByte((lengthToSend - 1) >> 8)
            i += 1
            'Copy all of the bytes to be transmitted into the local transmit buffer.
            Array.Copy(byteArray, 0, transmitBuffer, i, CInt(lengthToSend))
            i += CInt(lengthToSend)
        ElseIf spiReadMode = SpiReadMode.THREE_WIRE_TO_FOUR_WITH_BUFFER Then
            'The following bytes are written back on the same clock edge as the write occured.
            'Message Command MSB DI size  MSB DI date n
            transmitBuffer(i) = FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST
            i += 1
            transmitBuffer(i) = CByte((spiWriteLength - 1) And &HFF)
            i += 1
            transmitBuffer(i) = CByte((spiWriteLength - 1) >> 8)
            i += 1
            'Copy all of the bytes to be transmitted into the local transmit buffer.
            Array.Copy(byteArray, 0, transmitBuffer, i, CInt(spiWriteLength))
            i += CInt(spiWriteLength)
            'Configure the Read data is input.  Read buffer is output and asserted
            For leftover = 1 To BUFFER_ENABLE_REPEAT_COUNT
                transmitBuffer(i) = rdCmd
                i += 1
                transmitBuffer(i) = rdActive
                i += 1
                transmitBuffer(i) = rdIdleDir              'SPI_CLK, SPI_MOSI and CS_H1 are configured as outputs.  The rest are inputs 11110000=&HF0
                i += 1
            Next
            'AC bus Byte write just the number of bytes after the write bits sent.
            transmitBuffer(i) = FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST
            i += 1
            transmitBuffer(i) = CByte(((lengthToSend - spiWriteLength) - 1) And &HFF&)
            i += 1
            transmitBuffer(i) = CByte(((lengthToSend - spiWriteLength) - 1) >> 8)
            i += 1
            'Copy all of the bytes to be transmitted into the local transmit buffer.
            Array.Copy(byteArray, CLng(spiWriteLength), transmitBuffer, i, CInt(lengthToSend - spiWriteLength))
            i += CInt(lengthToSend - spiWriteLength)
        End If
        'Next just wait for a while before setting the chip select from active to inactive.

        'Now set the chip select inactive high again so the clock stops as close to the inactive state as possible
        For leftover = 1 To CHIP_SELECT_HIGH_REPEAT_COUNT
            transmitBuffer(i) = csCmd
            i += 1
            transmitBuffer(i) = csActive
            i += 1
            transmitBuffer(i) = rdCsIdleDir
            i += 1
        Next
        'Set the lower 4 bits of the gpio low in an intermediate state during a byte write to the Cs0-Cs3 bits
        transmitBuffer(i) = csCmd
        i += 1
        transmitBuffer(i) = csInactive
        i += 1
        transmitBuffer(i) = rdCsIdleDir
        i += 1
        ' The buffer is released only after CS has gone inactive, with two extra CS-inactive
        ' writes as spacing.
        If spiReadMode = SpiReadMode.THREE_WIRE_TO_FOUR_WITH_BUFFER Then
            For leftover = 1 To BUFFER_DISABLE_REPEAT_COUNT
                transmitBuffer(i) = csCmd
                i += 1
                transmitBuffer(i) = csInactive
                i += 1
                transmitBuffer(i) = rdCsIdleDir
                i += 1
            Next
            'Turn off the read buffer active to force a change and load the shift register in some bus implementations
            transmitBuffer(i) = rdCmd
            i += 1
            transmitBuffer(i) = rdInactive
            i += 1
            transmitBuffer(i) = rdIdleDir
            i += 1
        End If
        transmitBuffer(i) = FT_MPSSE_FLUSH_COMMAND  'I do not send this flush until all of the commands are written to the device in one Write command
        'If the RX buffer has characters in it, read them out.
        lengthToRead = 0
        GetNumberRxBytesAvailable(lengthToRead)
        If lengthToRead > 0 Then
            FlushBuffer()
        End If
        GetNumberRxBytesAvailable(lengthToRead)
        If lengthToRead <> 0 Then
            Throw New Exception("ftdiMpsseSpi.vb Bytes left in Rx buffer after buffer flush.")
        End If
        For leftover = 1 To 3
            WriteBytes(transmitBuffer, transmitBuffer.Length)
            For i = 1 To 10
                lengthToRead = 0
                GetNumberRxBytesAvailable(lengthToRead)
                'Spin here while getting number of bytes waiting in the receiver buffer just in case it has not been received yet.
                If lengthToRead = lengthToSend Then Exit For
                Thread.Sleep(2)
            Next
            If lengthToRead = lengthToSend Then Exit For
            If Not (lengthToRead < 3 And lengthToRead <> lengthToSend) Then
                Throw New Exception("ftdiMpsse.vb Bytes in queue does not match desired read length.")
            End If
        Next
        If lengthToRead <> lengthToSend Then
            Throw New Exception("ftdiMpsse.vb Bytes in queue does not match desired read length.")
        End If
        ' The reply holds lengthToSend bytes covering the whole transfer. In buffer mode with
        ' lengthToSend 4 and spiWriteLength 1, byte 0 is captured during the write part and bytes
        ' 1 to 3 after the buffer is enabled.
        readArray = ReadData(lengthToSend)
        GetNumberRxBytesAvailable(lengthToRead)
        If lengthToRead > 0 Then
            FlushBuffer()
        End If

        Return readArray

    End Function
End Class
