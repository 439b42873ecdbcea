' Builds and sends SPI frames that write look-up-table entries and select beam-steering modes,
' decodes LUT entries read back from a chip, and fills the class's shadow fields with per-part
' default values. Every transfer first checks IoInterface.IsOpen and sends nothing when it is
' closed. Before a write the clock is moved to the write frequency, and before a read to the read
' frequency, by assigning ClockFrequencyMHz only when the stored current frequency differs. The
' bit layout that WriteLutGlobal packs is the one the two ReadLocalLut functions unpack. The
' default routines assign fields directly and use reflection to reach the sixteen numbered copies
' of each per-channel field.
Option Strict On
Imports System.ComponentModel
Imports System.Timers
Imports System.Reflection

Partial Public Class F61xx
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Packs one LUT entry into a 4-byte frame and writes it. The frame has no chip-address byte,
    ''' unlike the local beam-steering frame.
    ''' </summary>
    Public Sub WriteLutGlobal(ByVal lutAddress As Byte, ByVal lutMode As Byte, ByVal lutChannel As Byte, ByVal lut As LutEntry)
        Dim writeBytes As Byte()
        Dim numBytes As UInt32

        If IoInterface.IsOpen Then
            ReDim writeBytes(3)
            ' Byte 0 is the fixed 0x40 pattern, with the mode bit in bit 4 and a 4-bit channel in
            ' bits 3..0. For lutMode 1 and lutChannel 5 it is 0x40 Or 0x10 Or 0x05 = 0x55. Higher
            ' bits of mode and channel are masked off, not rejected.
            writeBytes(0) = CByte(&H40 Or ((lutMode And &H1) << 4) Or (lutChannel And &HF))
            ' Only the low 7 bits of the address are kept, so 0x85 and 0x05 select the same entry.
            writeBytes(1) = CByte(lutAddress And &H7F)
            ' The 6-bit phase fills bits 7..2, and the top two bits of the 6-bit gain fill bits
            ' 1..0. Phase 0x2A with gain 0x25 gives 0xA8 Or 0x02 = 0xAA.
            writeBytes(2) = CByte(((lut.phaseValue And &H3F) << 2) Or ((lut.gainValue And &H30) >> 4))
            ' The low four gain bits go to bits 7..4, the LNA switch bit to bit 3 and the
            ' power-down bit to bit 0, leaving bits 2 and 1 zero. Gain 0x25 with both flags set
            ' gives 0x50 Or 0x08 Or 0x01 = 0x59.
            writeBytes(3) = CByte(((lut.gainValue And &HF) << 4) Or ((lut.lnaSwValue And &H1) << 3) Or (lut.chPwd And &H1))
            numBytes = CUInt(writeBytes.Length)

            ' The ClockFrequencyMHz setter is invoked only when the stored current frequency
            ' differs from the write frequency.
            If Not pvt_writeClockFrequencyMHz = pvt_clockFrequencyMHz Then
                ClockFrequencyMHz = pvt_writeClockFrequencyMHz
            End If

            ' Sends every frame byte on chipSelect using the falling-edge, MSB-first byte command.
            ' The True flag and the command constant go to IoInterface unchanged.
            IoInterface.WriteSpiBytes(writeBytes, numBytes, chipSelect, True, IDTftdi.FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
        End If
    End Sub

    ''' <summary>
    ''' Sends a 3-byte frame that points the chip named by the class's chipAddress field at one LUT
    ''' address. The rfLoad option defaults to the immediate value.
    ''' </summary>
    Public Sub WriteFastBeamSteeringModeLocal(ByVal lutAddress As Byte, Optional ByVal rfLoad As F61XX_RF_LOAD = F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE)
        Dim writeBytes As Byte()
        Dim numBytes As UInt32

        If IoInterface.IsOpen Then
            ReDim writeBytes(2)
            ' Only the low two bits of the rfLoad value are ORed into the fixed 0xA0 pattern, so
            ' an enum value of 1 gives 0xA1.
            writeBytes(0) = CByte(&HA0 Or (CByte(rfLoad) And &H3))
            writeBytes(1) = CByte(chipAddress And &H7F)
            ' The 7-bit LUT address is shifted up one place, which always leaves bit 0 clear.
            ' Address 0x45 becomes 0x8A.
            writeBytes(2) = CByte((lutAddress And &H7F) << 1)
            numBytes = CUInt(writeBytes.Length)

            If Not pvt_writeClockFrequencyMHz = pvt_clockFrequencyMHz Then
                ClockFrequencyMHz = pvt_writeClockFrequencyMHz
            End If

            IoInterface.WriteSpiBytes(writeBytes, numBytes, chipSelect, True, IDTftdi.FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
        End If
    End Sub

    ''' <summary>
    ''' Convert.ToByte maps True to 1 and False to 0. Those values are cast to the two enums before
    ''' the call passes to the enum overload.
    ''' </summary>
    Public Sub WriteFastBeamSteeringModeGlobal(ByVal toggleEnable As Boolean, ByVal subArrayEnable As Boolean, ByVal subArrayIndex As Byte, ByVal lutAddress As Byte)
        Call WriteFastBeamSteeringModeGlobal(CType(Convert.ToByte(toggleEnable), F61XX_TOGGLE_ENABLE), CType(Convert.ToByte(subArrayEnable), F61XX_SUBARRAY_MODE), subArrayIndex, lutAddress)
    End Sub

    ''' <summary>
    ''' Sends a 2-byte frame with no chip address, carrying the toggle and sub-array flags, a
    ''' sub-array index and a LUT address.
    ''' </summary>
    Public Sub WriteFastBeamSteeringModeGlobal(ByVal toggleEnable As F61XX_TOGGLE_ENABLE, ByVal subArrayEnable As F61XX_SUBARRAY_MODE, ByVal subArrayIndex As Byte, ByVal lutAddress As Byte)
        Dim writeBytes As Byte()
        Dim numBytes As UInt32

        ' The buffer is sized before the IsOpen check, but it is only filled and sent when the
        ' interface is open.
        ReDim writeBytes(1)

        If IoInterface.IsOpen Then
            ' Bit 4 carries the toggle value, bit 3 the sub-array value, and bits 2..0 the index
            ' masked to 0..7. Toggle 1, sub-array 0 and index 5 give 0x80 Or 0x10 Or 0x05 = 0x95.
            ' The two enum values are not masked.
            writeBytes(0) = CByte(&H80 Or (CByte(toggleEnable) << 4) Or (CByte(subArrayEnable) << 3) Or (subArrayIndex And &H7))
            ' Uses the same address layout as the local frame: 7 bits shifted left one, with bit 0
            ' zero.
            writeBytes(1) = CByte((lutAddress And &H7F) << 1)
            numBytes = CUInt(writeBytes.Length)

            If Not pvt_writeClockFrequencyMHz = pvt_clockFrequencyMHz Then
                ClockFrequencyMHz = pvt_writeClockFrequencyMHz
            End If

            IoInterface.WriteSpiBytes(writeBytes, numBytes, chipSelect, True, IDTftdi.FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
        End If
    End Sub

    ''' <summary>
    ''' Sends a two-element buffer that is never filled, so both elements keep their default value
    ''' of zero.
    ''' </summary>
    Public Sub WriteFastBeamSteeringModeGlobalToggleModeNextLut()
        Dim writeBytes As Byte()
        Dim numBytes As UInt32

        If IoInterface.IsOpen Then
            ReDim writeBytes(1)
            numBytes = CUInt(writeBytes.Length)

            If Not pvt_writeClockFrequencyMHz = pvt_clockFrequencyMHz Then
                ClockFrequencyMHz = pvt_writeClockFrequencyMHz
            End If

            ' Unlike the other writers, this one uses WriteSpiBits with the bits command constant
            ' and passes a count of 2.
            IoInterface.WriteSpiBits(writeBytes, numBytes, chipSelect, True, IDTftdi.FT_MPSSE_WR_BITS_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
        End If
    End Sub

    ''' <summary>
    ''' Reads one channel's LUT entry from the chip whose address is passed in and returns Nothing
    ''' when the interface is closed. The parameter hides the class field of the same name, so the
    ''' argument, not the field, addresses the chip.
    ''' </summary>
    Public Function ReadLocalLut_Struct(ByVal lutAddress As Byte, ByVal lutChannel As Byte, ByVal chipAddress As Byte) As LutEntry
        Dim writeBytes As Byte()
        Dim readBytes As Byte()
        Dim numBytes As UInt32

        If Not IoInterface.IsOpen Then
            Return Nothing
        End If

        ReDim writeBytes(4)
        ' Byte 0 is the 0xE0 pattern plus a 4-bit channel. Unlike the global write frame, it
        ' carries no mode bit.
        writeBytes(0) = CByte(&HE0 Or (lutChannel And &HF))
        writeBytes(1) = CByte(chipAddress And &H7F)
        writeBytes(2) = CByte(lutAddress And &H7F)
        ' The two zero bytes clock the reply out. The decoding below reads the entry from the
        ' positions of these bytes, readBytes(3) and readBytes(4).
        writeBytes(3) = CByte(0)
        writeBytes(4) = CByte(0)
        numBytes = CUInt(writeBytes.Length)

        ' Reads switch to the read frequency under the same only-if-different rule, so a later
        ' write may switch the clock back.
        If Not pvt_readClockFrequencyMHz = pvt_clockFrequencyMHz Then
            ClockFrequencyMHz = pvt_readClockFrequencyMHz
        End If

        ' Does a four-wire write with readback. The result is indexed up to position 4, so it must
        ' hold at least five bytes.
        readBytes = IoInterface.WriteSpiBytesWithReadback(writeBytes, numBytes, chipSelect, FtdiMpsseSpi.SpiReadMode.FOUR_WIRE, FtdiMpsseSpi.SpiReadBufferBit.AC0, 1, FtdiMpsseSpi.SpiActiveReadBufferState.READ_ACTIVE_HIGH)

        Dim tempLut As LutEntry = Nothing

        With tempLut
            ' Unpacks the layout WriteLutGlobal builds. Reading back 0xAA, 0x59 gives phase 0xAA
            ' >> 2 = 0x2A, gain (0x02 << 4) Or 0x05 = 0x25, LNA switch 1 and power-down 1, the
            ' values written earlier. Bits 2 and 1 of the last byte are ignored.
            .phaseValue = CByte(readBytes(3) >> 2)
            .gainValue = CByte(((readBytes(3) And &H3) << 4) Or ((readBytes(4) And &HF0) >> 4))
            .lnaSwValue = CByte((readBytes(4) And &H8) >> 3)
            .chPwd = CByte(readBytes(4) And &H1)
        End With

        Return tempLut

    End Function

    ''' <summary>
    ''' Uses the same frame and decoding as ReadLocalLut_Struct but returns four bytes in this
    ''' order: phase, gain, LNA switch, power-down.
    ''' </summary>
    Public Function ReadLocalLut_Array(ByVal lutAddress As Byte, ByVal lutChannel As Byte, ByVal chipAddress As Byte) As Byte()
        Dim writeBytes As Byte()
        Dim readBytes As Byte()
        Dim numBytes As UInt32
        ' The four elements start at zero, so a closed interface returns an all-zero array rather
        ' than Nothing.
        Dim lutBytes(3) As Byte

        If Not IoInterface.IsOpen Then
            Return lutBytes
        End If

        ReDim writeBytes(4)
        writeBytes(0) = CByte(&HE0 Or (lutChannel And &HF))
        writeBytes(1) = CByte(chipAddress And &H7F)
        writeBytes(2) = CByte(lutAddress And &H7F)
        writeBytes(3) = CByte(0)
        writeBytes(4) = CByte(0)
        numBytes = CUInt(writeBytes.Length)


        If Not pvt_readClockFrequencyMHz = pvt_clockFrequencyMHz Then
            ClockFrequencyMHz = pvt_readClockFrequencyMHz
        End If

        readBytes = IoInterface.WriteSpiBytesWithReadback(writeBytes, numBytes, chipSelect, FtdiMpsseSpi.SpiReadMode.FOUR_WIRE, FtdiMpsseSpi.SpiReadBufferBit.AC0, 1, FtdiMpsseSpi.SpiActiveReadBufferState.READ_ACTIVE_HIGH)

        ' Ranges are phase 0..63, gain 0..63, and LNA switch and power-down 0 or 1, each derived
        ' exactly as in the struct reader.
        lutBytes(0) = CByte(readBytes(3) >> 2)
        lutBytes(1) = CByte(((readBytes(3) And &H3) << 4) Or ((readBytes(4) And &HF0) >> 4))
        lutBytes(2) = CByte((readBytes(4) And &H8) >> 3)
        lutBytes(3) = CByte(readBytes(4) And &H1)

        Return lutBytes
    End Function

    ''' <summary>
    ''' Both the F6111 and F6113 setters take the generic default set unchanged.
    ''' </summary>
    Protected Sub setDeviceDefaultsF6111()
        Call setDeviceDefaultsGeneric()
    End Sub

    Protected Sub setDeviceDefaultsF6113()
        Call setDeviceDefaultsGeneric()
    End Sub

    ''' <summary>
    ''' Builds the field name as name &amp; "_" &amp; channel, so "pvt_CH_BIAS" and 3 give
    ''' "pvt_CH_BIAS_3". It searches public and non-public instance fields of the type held in
    ''' meType. If no field matches, GetField returns Nothing and SetValue throws. The field's type
    ''' must accept a boxed UShort. The field is written directly, so no property setter runs.
    ''' </summary>
    Private Sub setVariableByStringName(ByRef name As String, ByRef channel As Integer, ByRef value As UShort)
        Dim type As Type = meType
        Dim fieldName As String
        Dim field As FieldInfo
        fieldName = name & "_" & channel.ToString
        field = type.GetField(fieldName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        field.SetValue(Me, value)
    End Sub


    ''' <summary>
    ''' These fields are left untouched and keep their earlier values: pvt_CHOPPER_EN and every
    ''' numbered test-mux field other than 5 to 8 and 16.
    ''' </summary>
    Private Sub setDeviceDefaultsGeneric()
        pvt_GLOBAL_PWD = &H1
        pvt_RSV_CTRL_CFG = &H0
        pvt_SA_INDEX = &H0
        pvt_SCAN_MODE = &H0
        pvt_MB_BG_SEL = &H1
        pvt_MB_EN = &H0
        pvt_MB_PT2_EN = &H0
        pvt_MB_PT2_SLOPE = &H6
        pvt_MB_PT_ADJ = &H4
        pvt_MB_R_SEL = &H0
        pvt_RSV_PTAT_15_12 = &H0
        pvt_RSV_PTAT_2 = &H0
        pvt_RSV_PTAT_4 = &H0

        ' Channels run from 1 to 16, so fields suffixed _1 through _16 must exist for every name
        ' below. Each pass makes 22 reflection writes, 352 in all.
        For i As Integer = 1 To 16
            setVariableByStringName("pvt_CH_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_BIAS", i, &H3)
            setVariableByStringName("pvt_PS_BIAS", i, &H3)
            setVariableByStringName("pvt_VGA_BIAS", i, &H7)
            setVariableByStringName("pvt_LNA_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_EN", i, &H1)
            setVariableByStringName("pvt_PS_EN", i, &H1)
            setVariableByStringName("pvt_VGA_EN", i, &H1)
            setVariableByStringName("pvt_LNA_EN", i, &H1)
            setVariableByStringName("pvt_ATT_MODE", i, &H1)
            setVariableByStringName("pvt_PS_MODE", i, &H0)
            setVariableByStringName("pvt_LNA_MODE", i, &H1)
            setVariableByStringName("pvt_CH_MODE", i, &H1)
            setVariableByStringName("pvt_PS_PHT", i, &H0)
            setVariableByStringName("pvt_ATT_BITS", i, &H0)
            setVariableByStringName("pvt_PT_EN", i, &H1)
            setVariableByStringName("pvt_RSV_CTRL", i, &H0)
            setVariableByStringName("pvt_CH_PWD", i, &H1)
            setVariableByStringName("pvt_RSV_CH_SET", i, &H0) 'is PS_PT?
            setVariableByStringName("pvt_LNA_SW", i, &H1)
            setVariableByStringName("pvt_VGA_SET", i, &H3F)
            setVariableByStringName("pvt_PS_SET", i, &H0)

        Next

        ' The generic set uses 3 for the multiplier and 0x10 for the four control fields. The
        ' F6121, F6122, F6123 and F6212 routines use 4 and 0xF.
        pvt_LNA_IREF_MULT = &H3
        pvt_LNA_IREF_CONT_1 = &H10
        pvt_LNA_IREF_SHUTDOWN = &H1
        pvt_LNA_IREF_CONT_2 = &H10
        pvt_LNA_IREF_CONT_3 = &H10
        pvt_LNA_IREF_CONT_4 = &H10
        pvt_ADC_CLK_LOW = &H0
        pvt_ADC_CLK_HIGH = &H3
        pvt_BASE_CLK_CTRL = &HB
        pvt_TEMP = &H0
        pvt_TEST_MUX = &H0
        pvt_OSC_EN = &H0
        pvt_OSC_FREQ = &H0
        pvt_TEST_MUX5 = &H0
        pvt_TEST_MUX6 = &H0
        pvt_TEST_MUX7 = &H0
        pvt_TEST_MUX8 = &H0
        pvt_TEST_MUX16 = &H0
        pvt_AOUT_EN = &H0
        pvt_AOUT_SEL = &H0
        pvt_ADC_I_X2 = &H0

    End Sub

    ''' <summary>
    ''' Compared with the generic set, MB_PT2_SLOPE is 4 instead of 6, PS_MODE is 1, the LNA_IREF
    ''' values differ and ADC_I_X2 is 1. It also assigns all sixteen numbered test-mux fields and
    ''' pvt_CHOPPER_EN.
    ''' </summary>
    Private Sub setDeviceDefaultsF6121()
        pvt_GLOBAL_PWD = &H1
        pvt_RSV_CTRL_CFG = &H0
        pvt_SA_INDEX = &H0
        pvt_SCAN_MODE = &H0
        pvt_MB_BG_SEL = &H1
        pvt_MB_EN = &H0
        pvt_MB_PT2_EN = &H0
        pvt_MB_PT2_SLOPE = &H4
        pvt_MB_PT_ADJ = &H4
        pvt_MB_R_SEL = &H0
        pvt_RSV_PTAT_15_12 = &H0
        pvt_RSV_PTAT_2 = &H0
        pvt_RSV_PTAT_4 = &H0

        ' Runs the same 22 per-channel assignments over channels 1 to 16. PS_MODE is the only
        ' per-channel value that differs from the generic loop.
        For i As Integer = 1 To 16
            setVariableByStringName("pvt_CH_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_BIAS", i, &H3)
            setVariableByStringName("pvt_PS_BIAS", i, &H3)
            setVariableByStringName("pvt_VGA_BIAS", i, &H7)
            setVariableByStringName("pvt_LNA_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_EN", i, &H1)
            setVariableByStringName("pvt_PS_EN", i, &H1)
            setVariableByStringName("pvt_VGA_EN", i, &H1)
            setVariableByStringName("pvt_LNA_EN", i, &H1)
            setVariableByStringName("pvt_ATT_MODE", i, &H1)
            setVariableByStringName("pvt_PS_MODE", i, &H1) '6111=&H0
            setVariableByStringName("pvt_LNA_MODE", i, &H1)
            setVariableByStringName("pvt_CH_MODE", i, &H1)
            setVariableByStringName("pvt_PS_PHT", i, &H0)
            setVariableByStringName("pvt_ATT_BITS", i, &H0)
            setVariableByStringName("pvt_PT_EN", i, &H1)
            setVariableByStringName("pvt_RSV_CTRL", i, &H0)
            setVariableByStringName("pvt_CH_PWD", i, &H1)
            setVariableByStringName("pvt_RSV_CH_SET", i, &H0) 'is PS_PT?
            setVariableByStringName("pvt_LNA_SW", i, &H1)
            setVariableByStringName("pvt_VGA_SET", i, &H3F)
            setVariableByStringName("pvt_PS_SET", i, &H0)

        Next

        pvt_LNA_IREF_MULT = &H4
        pvt_LNA_IREF_CONT_1 = &HF
        pvt_LNA_IREF_SHUTDOWN = &H1
        pvt_LNA_IREF_CONT_2 = &HF
        pvt_LNA_IREF_CONT_3 = &HF
        pvt_LNA_IREF_CONT_4 = &HF
        pvt_ADC_CLK_LOW = &H0
        pvt_ADC_CLK_HIGH = &H3
        pvt_BASE_CLK_CTRL = &HB
        pvt_TEMP = &H0
        pvt_TEST_MUX = &H0
        pvt_OSC_EN = &H0
        pvt_OSC_FREQ = &H0
        ' All sixteen numbered test-mux fields are cleared here, so none keeps an earlier value
        ' the way several do after the generic set.
        pvt_TEST_MUX16 = &H0
        pvt_TEST_MUX15 = &H0
        pvt_TEST_MUX14 = &H0
        pvt_TEST_MUX13 = &H0
        pvt_TEST_MUX12 = &H0
        pvt_TEST_MUX11 = &H0
        pvt_TEST_MUX10 = &H0
        pvt_TEST_MUX9 = &H0
        pvt_TEST_MUX8 = &H0
        pvt_TEST_MUX7 = &H0
        pvt_TEST_MUX6 = &H0
        pvt_TEST_MUX5 = &H0
        pvt_TEST_MUX4 = &H0
        pvt_TEST_MUX3 = &H0
        pvt_TEST_MUX2 = &H0
        pvt_TEST_MUX1 = &H0
        pvt_AOUT_EN = &H0
        pvt_AOUT_SEL = &H0
        pvt_ADC_I_X2 = &H1
        ' Among the routines in this class, only the F6121, F6122, F6123 and F6212 ones assign
        ' pvt_CHOPPER_EN, and each sets it to 1.
        pvt_CHOPPER_EN = &H1
    End Sub

    ''' <summary>
    ''' Matches F6121 except that VGA_BIAS is 6 and PS_PHT and ATT_BITS are 3 on every channel.
    ''' </summary>
    Private Sub setDeviceDefaultsF6122()
        pvt_GLOBAL_PWD = &H1
        pvt_RSV_CTRL_CFG = &H0
        pvt_SA_INDEX = &H0
        pvt_SCAN_MODE = &H0
        pvt_MB_BG_SEL = &H1
        pvt_MB_EN = &H0
        pvt_MB_PT2_EN = &H0
        pvt_MB_PT2_SLOPE = &H4
        pvt_MB_PT_ADJ = &H4
        pvt_MB_R_SEL = &H0
        pvt_RSV_PTAT_15_12 = &H0
        pvt_RSV_PTAT_2 = &H0
        pvt_RSV_PTAT_4 = &H0

        For i As Integer = 1 To 16
            setVariableByStringName("pvt_CH_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_BIAS", i, &H3)
            setVariableByStringName("pvt_PS_BIAS", i, &H3)
            setVariableByStringName("pvt_VGA_BIAS", i, &H6) '6122=&h6
            setVariableByStringName("pvt_LNA_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_EN", i, &H1)
            setVariableByStringName("pvt_PS_EN", i, &H1)
            setVariableByStringName("pvt_VGA_EN", i, &H1)
            setVariableByStringName("pvt_LNA_EN", i, &H1)
            setVariableByStringName("pvt_ATT_MODE", i, &H1)
            setVariableByStringName("pvt_PS_MODE", i, &H1) '6111=&h0
            setVariableByStringName("pvt_LNA_MODE", i, &H1)
            setVariableByStringName("pvt_CH_MODE", i, &H1)
            ' PS_PHT and ATT_BITS are 3 here, where the F6121 and F6123 loops and the generic loop
            ' use 0.
            setVariableByStringName("pvt_PS_PHT", i, &H3) '6111=&h0
            setVariableByStringName("pvt_ATT_BITS", i, &H3) '6111=&h0
            setVariableByStringName("pvt_PT_EN", i, &H1)
            setVariableByStringName("pvt_RSV_CTRL", i, &H0)
            setVariableByStringName("pvt_CH_PWD", i, &H1)
            setVariableByStringName("pvt_RSV_CH_SET", i, &H0) 'is PS_PT?
            setVariableByStringName("pvt_LNA_SW", i, &H1)
            setVariableByStringName("pvt_VGA_SET", i, &H3F)
            setVariableByStringName("pvt_PS_SET", i, &H0)

        Next

        pvt_LNA_IREF_MULT = &H4
        pvt_LNA_IREF_CONT_1 = &HF
        pvt_LNA_IREF_SHUTDOWN = &H1
        pvt_LNA_IREF_CONT_2 = &HF
        pvt_LNA_IREF_CONT_3 = &HF
        pvt_LNA_IREF_CONT_4 = &HF
        pvt_ADC_CLK_LOW = &H0
        pvt_ADC_CLK_HIGH = &H3
        pvt_BASE_CLK_CTRL = &HB
        pvt_TEMP = &H0
        pvt_TEST_MUX = &H0
        pvt_OSC_EN = &H0
        pvt_OSC_FREQ = &H0
        pvt_TEST_MUX16 = &H0
        pvt_TEST_MUX15 = &H0
        pvt_TEST_MUX14 = &H0
        pvt_TEST_MUX13 = &H0
        pvt_TEST_MUX12 = &H0
        pvt_TEST_MUX11 = &H0
        pvt_TEST_MUX10 = &H0
        pvt_TEST_MUX9 = &H0
        pvt_TEST_MUX8 = &H0
        pvt_TEST_MUX7 = &H0
        pvt_TEST_MUX6 = &H0
        pvt_TEST_MUX5 = &H0
        pvt_TEST_MUX4 = &H0
        pvt_TEST_MUX3 = &H0
        pvt_TEST_MUX2 = &H0
        pvt_TEST_MUX1 = &H0
        pvt_AOUT_EN = &H0
        pvt_AOUT_SEL = &H0
        pvt_ADC_I_X2 = &H1
        pvt_CHOPPER_EN = &H1
    End Sub

    ''' <summary>
    ''' Matches F6121 except for MB_PT2_SLOPE, which is 3 here, the lowest slope of all the
    ''' routines.
    ''' </summary>
    Private Sub setDeviceDefaultsF6123()
        pvt_GLOBAL_PWD = &H1
        pvt_RSV_CTRL_CFG = &H0
        pvt_SA_INDEX = &H0
        pvt_SCAN_MODE = &H0
        pvt_MB_BG_SEL = &H1
        pvt_MB_EN = &H0
        pvt_MB_PT2_EN = &H0
        pvt_MB_PT2_SLOPE = &H3
        pvt_MB_PT_ADJ = &H4
        pvt_MB_R_SEL = &H0
        pvt_RSV_PTAT_15_12 = &H0
        pvt_RSV_PTAT_2 = &H0
        pvt_RSV_PTAT_4 = &H0

        For i As Integer = 1 To 16
            setVariableByStringName("pvt_CH_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_BIAS", i, &H3)
            setVariableByStringName("pvt_PS_BIAS", i, &H3)
            setVariableByStringName("pvt_VGA_BIAS", i, &H7) '6122=&h6
            setVariableByStringName("pvt_LNA_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_EN", i, &H1)
            setVariableByStringName("pvt_PS_EN", i, &H1)
            setVariableByStringName("pvt_VGA_EN", i, &H1)
            setVariableByStringName("pvt_LNA_EN", i, &H1)
            setVariableByStringName("pvt_ATT_MODE", i, &H1)
            setVariableByStringName("pvt_PS_MODE", i, &H1) '6111=&h0
            setVariableByStringName("pvt_LNA_MODE", i, &H1)
            setVariableByStringName("pvt_CH_MODE", i, &H1)
            setVariableByStringName("pvt_PS_PHT", i, &H0) '6111=&h0
            setVariableByStringName("pvt_ATT_BITS", i, &H0) '6111=&h0
            setVariableByStringName("pvt_PT_EN", i, &H1)
            setVariableByStringName("pvt_RSV_CTRL", i, &H0)
            setVariableByStringName("pvt_CH_PWD", i, &H1)
            setVariableByStringName("pvt_RSV_CH_SET", i, &H0) 'is PS_PT?
            setVariableByStringName("pvt_LNA_SW", i, &H1)
            setVariableByStringName("pvt_VGA_SET", i, &H3F)
            setVariableByStringName("pvt_PS_SET", i, &H0)

        Next

        pvt_LNA_IREF_MULT = &H4
        pvt_LNA_IREF_CONT_1 = &HF
        pvt_LNA_IREF_SHUTDOWN = &H1
        pvt_LNA_IREF_CONT_2 = &HF
        pvt_LNA_IREF_CONT_3 = &HF
        pvt_LNA_IREF_CONT_4 = &HF
        pvt_ADC_CLK_LOW = &H0
        pvt_ADC_CLK_HIGH = &H3
        pvt_BASE_CLK_CTRL = &HB
        pvt_TEMP = &H0
        pvt_TEST_MUX = &H0
        pvt_OSC_EN = &H0
        pvt_OSC_FREQ = &H0
        pvt_TEST_MUX16 = &H0
        pvt_TEST_MUX15 = &H0
        pvt_TEST_MUX14 = &H0
        pvt_TEST_MUX13 = &H0
        pvt_TEST_MUX12 = &H0
        pvt_TEST_MUX11 = &H0
        pvt_TEST_MUX10 = &H0
        pvt_TEST_MUX9 = &H0
        pvt_TEST_MUX8 = &H0
        pvt_TEST_MUX7 = &H0
        pvt_TEST_MUX6 = &H0
        pvt_TEST_MUX5 = &H0
        pvt_TEST_MUX4 = &H0
        pvt_TEST_MUX3 = &H0
        pvt_TEST_MUX2 = &H0
        pvt_TEST_MUX1 = &H0
        pvt_AOUT_EN = &H0
        pvt_AOUT_SEL = &H0
        pvt_ADC_I_X2 = &H1
        pvt_CHOPPER_EN = &H1
    End Sub

    ''' <summary>
    ''' Assigns the same values as setDeviceDefaultsF6122, field by field, including the per-channel
    ''' VGA_BIAS 6, PS_PHT 3 and ATT_BITS 3.
    ''' </summary>
    Private Sub setDeviceDefaultsF6212()
        pvt_GLOBAL_PWD = &H1
        pvt_RSV_CTRL_CFG = &H0
        pvt_SA_INDEX = &H0
        pvt_SCAN_MODE = &H0
        pvt_MB_BG_SEL = &H1
        pvt_MB_EN = &H0
        pvt_MB_PT2_EN = &H0
        pvt_MB_PT2_SLOPE = &H4
        pvt_MB_PT_ADJ = &H4
        pvt_MB_R_SEL = &H0
        pvt_RSV_PTAT_15_12 = &H0
        pvt_RSV_PTAT_2 = &H0
        pvt_RSV_PTAT_4 = &H0

        For i As Integer = 1 To 16
            setVariableByStringName("pvt_CH_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_BIAS", i, &H3)
            setVariableByStringName("pvt_PS_BIAS", i, &H3)
            setVariableByStringName("pvt_VGA_BIAS", i, &H6)
            setVariableByStringName("pvt_LNA_BIAS", i, &H3)
            setVariableByStringName("pvt_ATT_EN", i, &H1)
            setVariableByStringName("pvt_PS_EN", i, &H1)
            setVariableByStringName("pvt_VGA_EN", i, &H1)
            setVariableByStringName("pvt_LNA_EN", i, &H1)
            setVariableByStringName("pvt_ATT_MODE", i, &H1)
            setVariableByStringName("pvt_PS_MODE", i, &H1) '6111=&h0
            setVariableByStringName("pvt_LNA_MODE", i, &H1)
            setVariableByStringName("pvt_CH_MODE", i, &H1)
            setVariableByStringName("pvt_PS_PHT", i, &H3) '6111=&h0
            setVariableByStringName("pvt_ATT_BITS", i, &H3) '6111=&h0
            setVariableByStringName("pvt_PT_EN", i, &H1)
            setVariableByStringName("pvt_RSV_CTRL", i, &H0)
            setVariableByStringName("pvt_CH_PWD", i, &H1)
            setVariableByStringName("pvt_RSV_CH_SET", i, &H0) 'is PS_PT?
            setVariableByStringName("pvt_LNA_SW", i, &H1)
            setVariableByStringName("pvt_VGA_SET", i, &H3F)
            setVariableByStringName("pvt_PS_SET", i, &H0)

        Next

        ' Uses the same LNA_IREF multiplier of 4 and control values of 0xF as the other F612x
        ' routines.
        pvt_LNA_IREF_MULT = &H4
        pvt_LNA_IREF_CONT_1 = &HF
        pvt_LNA_IREF_SHUTDOWN = &H1
        pvt_LNA_IREF_CONT_2 = &HF
        pvt_LNA_IREF_CONT_3 = &HF
        pvt_LNA_IREF_CONT_4 = &HF
        pvt_ADC_CLK_LOW = &H0
        pvt_ADC_CLK_HIGH = &H3
        pvt_BASE_CLK_CTRL = &HB
        pvt_TEMP = &H0
        pvt_TEST_MUX = &H0
        pvt_OSC_EN = &H0
        pvt_OSC_FREQ = &H0
        pvt_TEST_MUX16 = &H0
        pvt_TEST_MUX15 = &H0
        pvt_TEST_MUX14 = &H0
        pvt_TEST_MUX13 = &H0
        pvt_TEST_MUX12 = &H0
        pvt_TEST_MUX11 = &H0
        pvt_TEST_MUX10 = &H0
        pvt_TEST_MUX9 = &H0
        pvt_TEST_MUX8 = &H0
        pvt_TEST_MUX7 = &H0
        pvt_TEST_MUX6 = &H0
        pvt_TEST_MUX5 = &H0
        pvt_TEST_MUX4 = &H0
        pvt_TEST_MUX3 = &H0
        pvt_TEST_MUX2 = &H0
        pvt_TEST_MUX1 = &H0
        pvt_AOUT_EN = &H0
        pvt_AOUT_SEL = &H0
        ' ADC_I_X2 is 1 in every routine except the generic one, which sets it to 0.
        pvt_ADC_I_X2 = &H1
        pvt_CHOPPER_EN = &H1
    End Sub
End Class
