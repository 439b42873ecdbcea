Imports Description = F61XX_DLL.IDTftdi.FT_ZALNORIA_DESCRIPTION

''' <summary>Jobs 2, 3 and 5 to 12 through F61xx, against the emulated board.</summary>
Public Class BoardJobTests
    Inherits BoardTest

    <Fact>
    Public Sub FindsTheAdaptersOnTheBus()
        Dim count As UInt32
        ' The emulated board exposes two channels, and both count as connected even though channel
        ' A is already open.
        Beamformer.GetNumberOfConnectedDevices(count)
        Assert.Equal(2UI, count)
        ' Channel A is open, so no free adapter of the configured kind is left.
        Assert.Empty(Beamformer.GetSerialNumberArrayConfiguredDeviceType())
        Beamformer.close()
        ' Serial numbers come back without the trailing channel letter: channel serial F61EVB01A
        ' gives F61EVB01, and below, F61EVB02B gives F61EVB02.
        Assert.Equal({"F61EVB01"}, Beamformer.GetSerialNumberArrayConfiguredDeviceType())
        Assert.Equal({"F61EVB01"}, New IDTftdi(Config(Description.DUAL_RS232_HS_B)).GetSerialNumberArrayConfiguredDeviceType())
        ' The replacement channel B has a non-HS description, so it is found by a DUAL_RS232_B
        ' configuration.
        Board.Channels(1) = New FTD2XX.EmulatedChannel("DUAL RS232 B", "F61EVB02B", Nothing)
        Assert.Equal({"F61EVB02"}, New IDTftdi(Config(Description.DUAL_RS232_B)).GetSerialNumberArrayConfiguredDeviceType())
    End Sub

    <Fact>
    Public Sub OpenConfiguresThePortAndCloseReleasesIt()
        Assert.True(Beamformer.IsOpen)
        Assert.Equal(29, Port.ClockDivisor)           ' 1 MHz from the 60 MHz base
        Assert.Equal(&H11, Port.HighValue)            ' mode and reset idle high, after the reset pulse
        Assert.Equal(&H8, Port.LowValue)              ' chip select idles high
        ' Open configures channel B as well, leaving its low byte at &HFB.
        Assert.Equal(&HFB, Board.Channels(1).LowValue)
        Beamformer.close()
        Assert.False(Beamformer.IsOpen)
        Assert.False(Port.Opened OrElse Board.Channels(1).Opened)

        ' Zeroing the divisor and reopening with False leaves it at 0, so that flag skips the
        ' clock setup. The overload with explicit configurations and True sets 29 again.
        Port.ClockDivisor = 0
        Beamformer.Open(False)
        Assert.True(Port.Opened AndAlso Board.Channels(1).Opened)
        Assert.Equal(0, Port.ClockDivisor)
        Beamformer.Open(Config(Description.DUAL_RS232_HS_A, "F61EVB01A"), Config(Description.DUAL_RS232_HS_B), True)
        Assert.Equal(29, Port.ClockDivisor)
    End Sub

    <Fact>
    Public Sub OpenThrowsWhenNoAdapterMatches()
        Beamformer.close()
        Assert.Throws(Of Exception)(Sub() Beamformer.Open(Config(Description.FT2232H_MINIMODULE_A), Config(Description.DUAL_RS232_HS_B), True))
        Assert.Throws(Of Exception)(Sub() Beamformer.Open(Config(Description.DUAL_RS232_HS_A, "NOSUCH01A"), Config(Description.DUAL_RS232_HS_B), True))
        ' Neither failed attempt leaves channel A open.
        Assert.False(Port.Opened)
    End Sub

    <Fact>
    Public Sub ProgramDeviceWritesGlobalsThenEveryChannelThenLnaReferences()
        Dim written As List(Of KeyValuePair(Of String, UInt16)) = Beamformer.ProgramDeviceDefaults()
        ' The third byte of each frame is the register address, as in the adapter-level SPI test.
        Assert.All(Chip.Frames, Sub(frame) Assert.Equal(1, frame(0) >> 5))    ' register writes
        Dim addresses As List(Of Integer) = Chip.Frames.Select(Function(frame) CInt(frame(2))).ToList()
        ' The expected order is eight global registers, then 64 channel registers from 32 to 95
        ' (four per channel for 16 channels), then 105 to 108 last.
        Assert.Equal({0, 6, 10, 5, 100, 1, 9, 7}, addresses.Take(8))
        Assert.Equal(Enumerable.Range(32, 64), addresses.Skip(8).Take(64))
        Assert.Equal({105, 106, 107, 108}, addresses.Skip(72))
        ' The returned list holds one REGISTER entry per written register, and their values must
        ' match the frame addresses in the same order.
        Assert.Equal(addresses, written.Where(Function(entry) entry.Key = "REGISTER").Select(Function(entry) CInt(entry.Value)))
        Assert.Equal(7US, Beamformer.VGA_BIAS_16)
    End Sub

    <Fact>
    Public Sub F6202ProgramsOddChannelsOnly()
        Beamformer.SetDevice(F61XX_DEVICE.F6202)
        Beamformer.ProgramDevice()
        Dim channelAddresses As IEnumerable(Of Integer) = Chip.Frames.Select(Function(frame) CInt(frame(2))).Where(Function(address) address >= 32 AndAlso address < 96)
        ' Channel n, counting from 1, owns registers 32 + 4 × (n − 1) to that plus 3. Channels 1,
        ' 3, .., 15 therefore give 32 to 35, 40 to 43, and so on up to 88 to 91, which is the
        ' range starting at 32 + 8n for n = 0 to 7.
        Dim expected As IEnumerable(Of Integer) = Enumerable.Range(0, 8).SelectMany(Function(n) Enumerable.Range(32 + 8 * n, 4))
        Assert.Equal(expected, channelAddresses)
    End Sub

    <Fact>
    Public Sub RegistersAreWrittenAndReadBack()
        Dim events As New List(Of String)
        AddHandler Beamformer.RegisterWritten, Sub(sender, address, value) events.Add($"written {address} {value:X}")
        AddHandler Beamformer.RegisterRead, Sub(sender, address, value) events.Add($"read {address} {value:X}")
        Beamformer.READBACK_EVERY_WRITE = True
        Beamformer.WriteRegister(2, &H1234UI)
        Assert.Equal(&H1234US, Chip.Registers(2))
        ' With readback on, one WriteRegister raises the read event before the written event, both
        ' carrying the checked value.
        Assert.Equal({"read 2 1234", "written 2 1234"}, events)
        Chip.Registers(3) = &HABCD
        ' The count form reads consecutive registers, here 2 and 3, and raises one read event for
        ' each.
        Assert.Equal({&H1234UI, &HABCDUI}, Beamformer.ReadRegister(2, 2))
        Assert.Equal({"read 2 1234", "written 2 1234", "read 2 1234", "read 3 ABCD"}, events)
    End Sub

    <Fact>
    Public Sub ReadbackMismatchRetriesThenReportsAndThrows()
        Dim errors As New List(Of UInteger)
        AddHandler Beamformer.RegisterWriteError, Sub(sender, address) errors.Add(address)
        Beamformer.READBACK_EVERY_WRITE = True
        Beamformer.chipAddress = 5                    ' no chip answers at address 5
        ' Frames sent to chip address 5 leave the emulated chip untouched, so every readback
        ' mismatches.
        Assert.Throws(Of Exception)(Sub() Beamformer.WriteRegister(2, &H1234UI))
        Assert.Equal({2UI}, errors)
        ' Five write frames for one call means the write was tried five times before the single
        ' RegisterWriteError for address 2 and the exception.
        Assert.Equal(5, Chip.Frames.Where(Function(frame) frame(0) >> 5 = 1).Count())
        Assert.Equal(0US, Chip.Registers(2))
        ' Both LUT write overloads, called with 5 as their last argument, throw as well.
        Assert.Throws(Of Exception)(Sub() Beamformer.WriteLutLocal(1, 2, New LutEntry With {.phaseValue = 3}, 5))
        Assert.Throws(Of Exception)(Sub() Beamformer.WriteLutLocal(1, 2, 3, 0, 0, 0, 5))
    End Sub

    <Fact>
    Public Sub ClosedInterfaceWritesNothingAndReadsZero()
        Beamformer.close()
        Chip.Registers(2) = &H55
        Beamformer.WriteRegister(2, 1)
        Beamformer.WriteLutLocal(1, 2, 3, 4, 1, 1, 0)
        Beamformer.WriteLutGlobal(1, F61XX_LUT_MODE.ALL_CHANNELS, 0, 3, 4, 1, 1)
        Beamformer.WriteFastBeamSteeringModeLocal(1)
        Beamformer.SCRATCH = 9
        ' While closed, no write reaches the chip and reads return zeros of the requested length.
        ' The property keeps its value in the field.
        Assert.Empty(Chip.Frames)
        Assert.Equal(0UI, Beamformer.ReadRegister(2))
        Assert.Equal({0UI, 0UI}, Beamformer.ReadRegister(2, 2))
        Assert.Equal(New Byte(3) {}, Beamformer.ReadLocalLut_Array(1, 2, 0))
        Assert.Equal(9US, Beamformer.SCRATCH)
    End Sub

    <Fact>
    Public Sub FieldPropertiesWriteAndReadTheChip()
        Dim changed As New List(Of String)
        AddHandler Beamformer.PropertyChanged, Sub(sender, e) changed.Add(e.PropertyName)
        ' Setting the property raises PropertyChanged once, with its own name, and writes the chip
        ' immediately.
        Beamformer.VGA_SET_3 = 21
        Assert.Equal({"VGA_SET_3"}, changed)
        Assert.Equal(21, (Chip.Registers(42) >> 4) And &H3F)    ' CH_SET of channel 3, bits 4 to 9
        ' With the interface open, the getter reads the chip: &H3F0 holds &H3F in bits 4 to 9.
        Chip.Registers(42) = &H3F0
        Assert.Equal(&H3FUS, Beamformer.VGA_SET_3)
        ' write_CH_SET returns the register address as its first entry, followed by each field
        ' name with the value it sent.
        Dim fields As List(Of KeyValuePair(Of String, UInt16)) = Beamformer.write_CH_SET(3)
        Assert.Equal(New KeyValuePair(Of String, UInt16)("REGISTER", 42), fields(0))
        Assert.Contains(New KeyValuePair(Of String, UInt16)("VGA_SET_3", &H3F), fields)
    End Sub

    <Fact>
    Public Sub EveryRegisterReadsBackWhatItsWriterSent()
        For Each writer As Reflection.MethodInfo In GetType(F61xx).GetMethods().Where(Function(method) method.Name.StartsWith("write_"))
            Dim reader As Reflection.MethodInfo = GetType(F61xx).GetMethod("read_" & writer.Name.Substring(6))
            ' Writers without parameters run once; the others run for channel bytes 1 to 16.
            Dim channels As Object()() = If(writer.GetParameters().Length = 0, {New Object() {}}, Enumerable.Range(1, 16).Select(Function(ch) New Object() {CByte(ch)}).ToArray())
            For Each channel As Object() In channels
                ' This first call only collects the field names, skipping the leading REGISTER
                ' entry.
                Dim names As List(Of String) = CType(writer.Invoke(Beamformer, channel), List(Of KeyValuePair(Of String, UInt16))).Skip(1).Select(Function(entry) entry.Key).ToList()
                names.ForEach(Sub(name) Beamformer.setClassVariableValue(name, &HFFFFUS))
                Dim sent As List(Of KeyValuePair(Of String, UInt16)) = CType(writer.Invoke(Beamformer, channel), List(Of KeyValuePair(Of String, UInt16)))
                ' The register value written with every field set to &HFFFF becomes the reference.
                Dim register As UInt16 = Chip.Registers(sent(0).Value)
                names.ForEach(Sub(name) Beamformer.setClassVariableValue(name, 0US))
                ' After the fields are cleared, the reader must refill each one from the chip with
                ' a nonzero value.
                reader.Invoke(Beamformer, channel)
                Assert.All(names, Sub(name) Assert.NotEqual(0US, Beamformer.getClassVariableValue(name)))
                writer.Invoke(Beamformer, channel)
                ' Rewriting the refilled fields must reproduce the reference, which shows that
                ' reader and writer use the same bits for every field.
                Assert.Equal(register, Chip.Registers(sent(0).Value))
            Next
        Next
    End Sub

    <Fact>
    Public Sub AutoDetectMatchesTheChipIdentity()
        Chip.SetIdentity(maskVer:=1, chipId:=1, freqBand:=1, txRxTrx:=1, numChannels:=0, mode:=1)
        ' The identity written by SetIdentity decides the variant: these values give F6121, and
        ' the next set gives F6202.
        Assert.Equal(F61XX_DEVICE.F6121, Beamformer.autoDetectDevice())
        Chip.SetIdentity(maskVer:=1, chipId:=0, freqBand:=2, txRxTrx:=1, numChannels:=0, mode:=0)
        Assert.Equal(F61XX_DEVICE.F6202, Beamformer.autoDetectDevice())
        ' Clearing only the chip ID register changes the answer to F6222.
        Chip.Registers(FTD2XX.EmulatedChip.CHIP_ID_REGISTER) = 0
        Assert.Equal(F61XX_DEVICE.F6222, Beamformer.autoDetectDevice())
    End Sub

    <Fact>
    Public Sub AutoDetectAnswersF6222WhenTheScratchTestFails()
        Chip.SetIdentity(maskVer:=1, chipId:=1, freqBand:=1, txRxTrx:=1, numChannels:=0, mode:=1)
        Beamformer.chipAddress = 5
        ' Exactly one write frame is sent: the failed scratch check is not retried, and detection
        ' falls back to F6222.
        Assert.Equal(F61XX_DEVICE.F6222, Beamformer.autoDetectDevice())
        Assert.Equal(1, Chip.Frames.Where(Function(frame) frame(0) >> 5 = 1).Count())
    End Sub

    <Fact>
    Public Sub LutEntriesAreWrittenAndReadBack()
        Beamformer.READBACK_EVERY_WRITE = True
        ' The arguments are LUT entry 5 and channel 3, then phase, gain, LNA switch and power-down
        ' values, in the order the struct read checks them.
        Beamformer.WriteLutLocal(5, 3, 21, 42, 1, 1, 0)
        Dim entry As LutEntry = Beamformer.ReadLocalLut_Struct(5, 3, 0)
        Assert.Equal(New Byte() {21, 42, 1, 1}, {entry.phaseValue, entry.gainValue, entry.lnaSwValue, entry.chPwd})
        ' Struct fields that are left unset are written as 0.
        Beamformer.WriteLutLocal(6, 15, New LutEntry With {.phaseValue = 63, .gainValue = 1}, 0)
        Assert.Equal(New Byte() {63, 1, 0, 0}, Beamformer.ReadLocalLut_Array(6, 15, 0))
        Beamformer.WriteLutGlobal(7, F61XX_LUT_MODE.ALL_CHANNELS, 0, 9, 8, 0, 1)
        ' ALL_CHANNELS writes the same entry to every LUT channel, indexed 0 to 15 here.
        Assert.All(Enumerable.Range(0, 16), Sub(ch) Assert.Equal(New Byte() {9, 8, 0, 1}, Beamformer.ReadLocalLut_Array(7, CByte(ch), 0)))
        Beamformer.WriteLutGlobal(8, F61XX_LUT_MODE.SINGLE_CHANNEL, 2, New LutEntry With {.phaseValue = 4})
        Assert.Equal(4, Beamformer.ReadLocalLut_Struct(8, 2, 0).phaseValue)
        ' SINGLE_CHANNEL touches only channel 2, so channel 3 keeps 0.
        Assert.Equal(0, Beamformer.ReadLocalLut_Struct(8, 3, 0).phaseValue)
    End Sub

    <Fact>
    Public Sub FastBeamSteeringFramesReachTheChip()
        Beamformer.WriteFastBeamSteeringModeLocal(5)
        Beamformer.WriteFastBeamSteeringModeGlobal(True, False, 2, 6)
        Beamformer.WriteFastBeamSteeringModeGlobal(F61XX_TOGGLE_ENABLE.NO_CLK_LUT_INCREMENT, F61XX_SUBARRAY_MODE.SUBARRAY, 1, 7)
        Beamformer.WriteFastBeamSteeringModeGlobalToggleModeNextLut()
        ' The local command makes a three-byte frame and each global command a two-byte frame. The
        ' next-LUT toggle adds no frame, while the chip logs two toggle bits.
        Assert.Equal({New Byte() {&HA1, 0, &HA}, New Byte() {&H92, &HC}, New Byte() {&H89, &HE}}, Chip.Frames)
        Assert.Equal(2, Chip.ToggleBits.Count)
    End Sub

    <Fact>
    Public Sub GpioLinesDriveThePortPins()
        ' On channel A's high byte, the trigger line is bit 2, reset is bit 0, mode is bit 4, LNA2
        ' enable is bit 5 and, in the next test, LNA1 enable is bit 7. Each toggle inverts the
        ' current level.
        Beamformer.setTriggerLine(True)
        Assert.Equal(&H4, Port.HighValue And &H4)
        Beamformer.toggleTriggerLine()
        Assert.Equal(0, Port.HighValue And &H4)
        Beamformer.setResetLine(False)
        Assert.Equal(0, Port.HighValue And &H1)
        Beamformer.toggleResetLine()
        Assert.Equal(&H1, Port.HighValue And &H1)
        Beamformer.MODE_GPIO = 0
        Assert.Equal(0, Port.HighValue And &H10)
        Beamformer.setModeLine(True)
        Assert.Equal(&H10, Port.HighValue And &H10)
        ' Driving the mode line also updates the MODE field.
        Assert.Equal(1US, Beamformer.getClassVariableValue("MODE"))
        Beamformer.SetDevice(F61XX_DEVICE.F6222)
        ' On F6222 the LNA enable property keeps the value it is given and drives its pin.
        Beamformer.LNA2_ENABLE_GPIO = 1
        Assert.Equal(1US, Beamformer.LNA2_ENABLE_GPIO)
        Assert.Equal(&H20, Port.HighValue And &H20)
        Beamformer.setLna3EnableLine(False)            ' the LNA lines leave the mode alone
        Assert.Equal(1US, Beamformer.getClassVariableValue("MODE"))
        Beamformer.setAllGpioLow()
        Assert.Equal(0, Port.HighValue Or Port.LowValue)
    End Sub

    <Fact>
    Public Sub LnaEnableLinesActOnF6222Only()
        Beamformer.SetDevice(F61XX_DEVICE.F6212)
        Beamformer.LNA1_ENABLE_GPIO = 1
        ' On F6212 the LNA enable setter has no effect: the property stays 0 and bit 7 is not
        ' driven.
        Assert.Equal(0US, Beamformer.LNA1_ENABLE_GPIO)
        Assert.Equal(0, Port.HighValue And &H80)
    End Sub

    <Fact>
    Public Sub ClockRatesSetTheAdapterDivisor()
        ' A divisor d gives 60 / (2 × (d + 1)) MHz, so 10 MHz needs d = 2, 2 MHz needs d = 14 and
        ' 1 MHz needs d = 29.
        Beamformer.ClockFrequencyMHz = 10
        Assert.Equal(2, Port.ClockDivisor)
        ' The read and write rates take effect only when a read or write runs, which is why each
        ' one is followed by a register access.
        Beamformer.ReadFrequencyMHz = 2
        Beamformer.ReadRegister(2)
        Assert.Equal(14, Port.ClockDivisor)
        Beamformer.WriteFrequencyMHz = 1
        Beamformer.WriteRegister(2, 0)
        Assert.Equal(29, Port.ClockDivisor)
        ' ClockFrequencyMHz reports the rate last applied, which here is the write rate.
        Assert.Equal(1.0, Beamformer.ClockFrequencyMHz)
    End Sub

    <Fact>
    Public Sub ClockRatesPastTheLimitsThrow()
        ' Rates above MAX_CLOCK_FREQ_MHZ or below MIN_CLOCK_FREQ_MHZ throw, and the rate and
        ' divisor set by Open stay unchanged.
        Assert.Throws(Of Exception)(Sub() Beamformer.ClockFrequencyMHz = FtdiMpsseSpi.MAX_CLOCK_FREQ_MHZ + 1)
        Assert.Throws(Of Exception)(Sub() Beamformer.IoInterface.SetClockFrequencyMHz(FtdiMpsseSpi.MIN_CLOCK_FREQ_MHZ / 2))
        Assert.Equal(1.0, Beamformer.ClockFrequencyMHz)
        Assert.Equal(29, Port.ClockDivisor)
    End Sub
End Class
