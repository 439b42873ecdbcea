' The library's main path against the emulated board of stubs/: usage: mono Example.exe settings.xml
Module Program
    Sub Main(args As String())
        ' Without a command-line argument the settings are saved to settings.xml in the working
        ' directory.
        Dim settingsFile As String = If(args.Length > 0, args(0), "settings.xml")
        Dim beamformer As New F61xx()
        Dim adapterCount As UInt32
        ' If no adapter object exists yet, the count is reported as 0 without querying the bus.
        beamformer.GetNumberOfConnectedDevices(adapterCount)
        Console.WriteLine("Adapters on the bus: {0}, serials: {1}", adapterCount, String.Join(", ", beamformer.GetSerialNumberArrayConfiguredDeviceType()))

        ' Open closes either interface that is already open, then reopens both and configures the
        ' port, which sets the SPI clock to 1 MHz and pulses reset.
        beamformer.Open()
        Console.WriteLine("Open: {0}", beamformer.IsOpen)
        ' The emulated chip is given an F6121 identity, as a real one carries it in CHIP_ID_VER.
        FTD2XX.FTDI.Board.Chip.SetIdentity(maskVer:=1, chipId:=1, freqBand:=1, txRxTrx:=1, numChannels:=0, mode:=1)
        ' Detection returns F6222 on every failure path, so F6222 here can also mean detection
        ' failed.
        Dim detected As F61XX_DEVICE = beamformer.autoDetectDevice()
        Console.WriteLine("Detected: {0}", detected)
        ' SetDevice throws on an unknown variant.
        beamformer.SetDevice(detected)
        Console.WriteLine(beamformer.getDeviceInfo(detected))

        beamformer.READBACK_EVERY_WRITE = True
        ' The variant defaults are reloaded before writing, so VGA_SET_3 is assigned after this
        ' call to keep 21.
        Dim programmed As List(Of KeyValuePair(Of String, UInt16)) = beamformer.ProgramDeviceDefaults()
        ' programmed(1) is the second pair and throws if fewer than two were returned.
        Console.WriteLine("Programmed {0} registers, the first {1} = {2}", programmed.Where(Function(entry) entry.Key = "REGISTER").Count(), programmed(1).Key, programmed(1).Value)

        beamformer.VGA_SET_3 = 21
        Console.WriteLine("VGA_SET_3 read back: {0}", beamformer.VGA_SET_3)
        beamformer.WriteRegister(2, &HBEEFUI)
        Console.WriteLine("Register 2 read back: 0x{0:X4}", beamformer.ReadRegister(2))

        beamformer.WriteLutLocal(5, 3, New LutEntry With {.phaseValue = 21, .gainValue = 42, .lnaSwValue = 1, .chPwd = 0}, beamformer.chipAddress)
        Dim lut As LutEntry = beamformer.ReadLocalLut_Struct(5, 3, beamformer.chipAddress)
        Console.WriteLine("LUT 5 channel 3 read back: phase {0}, gain {1}, LNA switch {2}, power-down {3}", lut.phaseValue, lut.gainValue, lut.lnaSwValue, lut.chPwd)

        beamformer.WriteFastBeamSteeringModeLocal(5)
        ' The trigger pulses low-high-low and ends at its idle low level.
        beamformer.toggleTriggerLine()
        Console.WriteLine("Frames the chip received: {0}", FTD2XX.FTDI.Board.Chip.Frames.Count)

        beamformer.saveSettingsFile(settingsFile)
        Console.WriteLine("Settings saved to {0}", settingsFile)
        ' Both interfaces are closed and IsOpen is cleared, so the next line prints False.
        beamformer.close()
        Console.WriteLine("Open: {0}", beamformer.IsOpen)
    End Sub
End Module
