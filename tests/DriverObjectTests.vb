<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Jobs 1, 4, 13 and 14: the driver object, its variants, settings files and fields by name.</summary>
Public Class DriverObjectTests

    <Fact>
    Public Sub EveryConstructorGivesAnF6121WithItsDefaults()
        Dim adapter As New FtdiMpsseSpi(BoardTest.Config(IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A))
        ' The three constructors are the default one, one taking two board configurations and one
        ' taking two adapters. None of the objects is opened, yet each must hold a valid driver
        ' handle.
        Dim made As F61xx() = {New F61xx(),
                               New F61xx(BoardTest.Config(IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A), BoardTest.Config(IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B)),
                               New F61xx(adapter, New FtdiMpsseSpi(BoardTest.Config(IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B)))}
        For Each beamformer As F61xx In made
            Assert.True(beamformer.HasValidDriverHandle)
            ' F6121 sets VGA_BIAS to 7; F6122, the next variant, sets 6.
            Assert.Equal(7US, beamformer.getClassVariableValue("VGA_BIAS_1"))
            ' Assert.Subset requires the six names to be among SUPPORTED_DEVICES, which may hold
            ' more.
            Assert.Subset(New HashSet(Of String)(beamformer.SUPPORTED_DEVICES), New HashSet(Of String) From {"F6121", "F6122", "F6123", "F6202", "F6212", "F6222"})
        Next
        ' Each object gets its own ID.
        Assert.Equal(3, made.Select(Function(beamformer) beamformer.ID).Distinct().Count())
        ' The adapters handed in get the GPIO idle levels: mode (bit 4) and reset (bit 0) high, chip select Cs0 high.
        Assert.Equal(&H11, adapter.FT_MPSSE_HIGH_BUS_IDLE_VALUE)
        Assert.Equal(&H8, adapter.FT_MPSSE_LOW_BUS_IDLE_VALUE)
    End Sub

    <Fact>
    Public Sub SetDeviceChoosesTheVariantAndItsDefaults()
        Dim beamformer As New F61xx()
        beamformer.SetDevice(F61XX_DEVICE.F6122)
        Assert.Equal(6US, beamformer.getClassVariableValue("VGA_BIAS_1"))
        beamformer.setClassVariableValue("VGA_BIAS_1", 1US)
        ' SetDeviceDefaults restores the variant's value after a manual change.
        beamformer.SetDeviceDefaults()
        Assert.Equal(6US, beamformer.getClassVariableValue("VGA_BIAS_1"))
        Assert.True(beamformer.BEAM2_ENABLED)
        Assert.False(beamformer.MODE_PIN_ENABLED)
        ' The string overload selects a variant the same way the enum overload does, here one that
        ' has the mode pin.
        beamformer.SetDevice("F6212")
        Assert.True(beamformer.MODE_PIN_ENABLED)
        Assert.StartsWith("F6212:", beamformer.getDeviceInfo(F61XX_DEVICE.F6212))
        ' getDeviceInfo gives the same text for the enum value and for the string name.
        Assert.Equal(beamformer.getDeviceInfo(F61XX_DEVICE.F6123), beamformer.getDeviceInfo("F6123"))
    End Sub

    <Fact>
    Public Sub F6202HasNeitherBeam2NorTheModePin()
        Dim beamformer As New F61xx()
        beamformer.SetDevice("F6202")
        Assert.False(beamformer.BEAM2_ENABLED)
        Assert.False(beamformer.MODE_PIN_ENABLED)
        ' Switching to F6121 and back must leave BEAM2 off again, so each selection sets the flags
        ' afresh.
        beamformer.SetDevice(F61XX_DEVICE.F6121)
        beamformer.SetDevice(F61XX_DEVICE.F6202)
        Assert.False(beamformer.BEAM2_ENABLED)
        Assert.Contains("channels 1, 3, .., 15", beamformer.getDeviceInfo("F6202"))
    End Sub

    <Fact>
    Public Sub UnknownVariantThrows()
        Dim beamformer As New F61xx()
        ' Casting 9 into the enum gives a value outside the named variants, which tests the enum
        ' overloads too.
        Dim unknown As F61XX_DEVICE = CType(9, F61XX_DEVICE)
        Assert.Throws(Of Exception)(Sub() beamformer.SetDevice("F9999"))
        Assert.Throws(Of Exception)(Sub() beamformer.SetDevice(unknown))
        Assert.Throws(Of Exception)(Sub() beamformer.getDeviceInfo("F9999"))
        Assert.Throws(Of Exception)(Sub() beamformer.getDeviceInfo(unknown))
    End Sub

    <Fact>
    Public Sub SettingsFileRoundTrip()
        Dim saved As New F61xx()
        saved.setClassVariableValue("PS_SET_5", 33US)
        saved.setClassVariableValue("MODE_GPIO", 0US)
        ' The temporary file is deleted in Finally, so a failed assertion leaves nothing behind.
        Dim fileName As String = Path.GetTempFileName()
        Try
            saved.saveSettingsFile(fileName)
            Dim root As XElement = XDocument.Load(fileName).Root
            Assert.Equal("BEAMFORMER_SETTINGS", root.Name.LocalName)
            ' The root's children are exactly the settingsFileFields names, in the same order.
            Assert.Equal(saved.settingsFileFields, root.Elements().Select(Function(element) element.Name.LocalName))

            Dim loaded As New F61xx()
            ' A fresh object must take every field from the file, including the edited PS_SET_5
            ' and MODE_GPIO.
            loaded.loadSettingsFile(fileName)
            Assert.Equal(33US, loaded.getClassVariableValue("PS_SET_5"))
            Assert.Equal(0US, loaded.MODE_GPIO)
            For Each field As String In saved.settingsFileFields
                Assert.Equal(saved.getClassVariableValue(field), loaded.getClassVariableValue(field))
            Next
        Finally
            File.Delete(fileName)
        End Try
    End Sub

    <Fact>
    Public Sub FieldsByName()
        Dim beamformer As New F61xx()
        ' The UInt16 form matches names regardless of case, so scratch, Scratch and SCRATCH all
        ' reach one field.
        beamformer.setClassVariableValue("scratch", 77US)
        Assert.True(beamformer.classVariableExists("Scratch"))
        Assert.Equal(77US, beamformer.getClassVariableValue("SCRATCH"))
        ' With the interface closed the property gives the field.
        Assert.Equal(77US, beamformer.getPropertyValue("scratch"))
        ' The Double form takes the exact name readClockFrequencyMHz, which backs
        ' ReadFrequencyMHz.
        beamformer.setClassVariableValue("readClockFrequencyMHz", 2.5)
        Assert.Equal(2.5, beamformer.ReadFrequencyMHz)
        ' RegPropertyNames lists 100 register names.
        Assert.Equal(100, beamformer.RegPropertyNames.Count)
        Assert.Contains("REG_TMUX_DATA_9_ADDR", beamformer.RegPropertyNames)
        ' Every field named for the settings file exists on the object.
        Assert.All(beamformer.settingsFileFields, Sub(field) Assert.True(beamformer.classVariableExists(field)))
    End Sub

    <Fact>
    Public Sub UnknownNamesThrow()
        Dim beamformer As New F61xx()
        ' An unknown name gives False from the existence check but throws from each getter and
        ' setter.
        Assert.False(beamformer.classVariableExists("NO_SUCH_FIELD"))
        Assert.Throws(Of Exception)(Sub() beamformer.getPropertyValue("NO_SUCH_FIELD"))
        Assert.Throws(Of Exception)(Sub() beamformer.getClassVariableValue("NO_SUCH_FIELD"))
        Assert.Throws(Of Exception)(Sub() beamformer.setClassVariableValue("NO_SUCH_FIELD", 1US))
        ' The Double form does not upper-case the name.
        Assert.Throws(Of Exception)(Sub() beamformer.setClassVariableValue("READCLOCKFREQUENCYMHZ", 1.0))
    End Sub
End Class
