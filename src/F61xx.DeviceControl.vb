' Drives an evaluation board through two FTDI MPSSE SPI interfaces: IoInterface talks to the chip
' and drives its trigger, mode, reset and LNA-enable GPIO lines, while IoInterfaceLevShift drives
' the level-shifter port. The expected order is InstantiateIoInterface, which builds both
' interfaces and computes the GPIO idle levels, then an Open overload, which opens both ports and
' usually calls ConfigurePort to set SPI mode, clock and idle levels and pulse reset. SetDevice
' selects a part and its register defaults, and ProgramDevice writes every register and returns
' the name/value pairs it wrote. Reflection helpers read and write register fields by name through
' meType.
Option Explicit On

Imports System.Runtime.CompilerServices
Imports System.ComponentModel
Imports System.Windows.Forms

Partial Public Class F61xx
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Both configurations are stored and an interface is built for each one. Any exception from
    ''' either constructor is sorted by the start of its message: a driver DLL that fails to load, a
    ''' missing driver function, or anything else. Each case shows a message box and marks the
    ''' driver handle invalid rather than rethrowing, so callers must check HasValidDriverHandle
    ''' before using the interfaces.
    ''' </summary>
    Private Sub InstantiateIoInterface(ByRef IoConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION, ByRef IoLevelShifterConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION)
        ' Cached here because getPropertyValue, getClassVariableValue, classVariableExists and
        ' setClassVariableValue all look members up on meType, and they need this assignment to
        ' have run first.
        meType = Me.GetType()
        pvt_clockFrequencyMHz = 1
        Me.IoConfiguration = IoConfiguration
        Me.IoLevelShifterConfiguration = IoLevelShifterConfiguration

        Try
            ' The chip-side interface is built first, so if this constructor throws, the
            ' level-shifter interface is never created.
            IoInterface = New FtdiMpsseSpi(IoConfiguration)
            IoInterfaceLevShift = New FtdiMpsseSpi(IoLevelShifterConfiguration)

        Catch ex As Exception
            If ex.Message.StartsWith("Failed to load FTD2XX.DLL") Then
                MessageBox.Show(ex.Message & vbCrLf & "Please insure the FTDI Drivers have been installed and the ZALNORIA adapter is plugged in to the USB port." & vbCrLf & "For help installing the drivers, please click on the Help menu then select Install Drivers.")
                _HasValidDriverHandle = False
            ElseIf ex.Message.StartsWith("Failed to load function") Then
                MessageBox.Show("There is a versioning issue with the FTDI driver and this application." & vbCrLf &
                                "Please contact ZALNORIA with the following error information:" &
                                vbCrLf & ex.Message)
                _HasValidDriverHandle = False
            Else
                MessageBox.Show("Please contact ZALNORIA with the following error information:" &
                vbCrLf & ex.Message)
                _HasValidDriverHandle = False
            End If
        End Try
        ' Idle levels are pushed only when the driver loaded, because SetGpioIdleValues
        ' dereferences both interfaces.
        If HasValidDriverHandle Then
            SetGpioIdleValues()
        End If

    End Sub

    ''' <summary>
    ''' Gives both interfaces the idle levels of this class's GPIO lines.
    ''' </summary>
    Private Sub SetGpioIdleValues()
        ' PORT_C_IDLE_VALUE and PORT_D_IDLE_VALUE must be computed before they are copied into the
        ' interfaces below. ConfigurePort reads the same fields later, so this call also has to
        ' happen before any Open.
        calculateGpioDefaultIdleValues()
        IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE = PORT_C_IDLE_VALUE
        IoInterface.FT_MPSSE_HIGH_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR
        IoInterface.FT_MPSSE_LOW_BUS_IDLE_VALUE = PORT_D_IDLE_VALUE
        ' In an MPSSE direction byte a set bit marks an output. &HFB leaves only bit 2 clear, and
        ' the same mask is applied again in ConfigurePort.
        IoInterface.FT_MPSSE_LOW_BUS_IDLE_DIR = (&HFB)

        IoInterfaceLevShift.FT_MPSSE_HIGH_BUS_IDLE_VALUE = DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE
        IoInterfaceLevShift.FT_MPSSE_HIGH_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR
        IoInterfaceLevShift.FT_MPSSE_LOW_BUS_IDLE_VALUE = &HFB
        IoInterfaceLevShift.FT_MPSSE_LOW_BUS_IDLE_DIR = &HFF

    End Sub

    Private Sub calculateGpioDefaultIdleValues()
        ' 2 ^ n gives a Double, and each term is multiplied by the bit's idle state. Only the mode
        ' and reset bits are multiplied by 1, so the result is 2^MODE_GPIO_BIT_NUMBER +
        ' 2^RESET_GPIO_BIT_NUMBER. For example, bit numbers 1 and 2 would give 2 + 4 = 6. Trigger
        ' and all four LNA enables idle low.
        PORT_C_IDLE_VALUE = (2 ^ TRIGGER_GPIO_BIT_NUMBER) * 0 _
            Or (2 ^ MODE_GPIO_BIT_NUMBER) * 1 _
            Or (2 ^ RESET_GPIO_BIT_NUMBER) * 1 _
            Or (2 ^ GPIO_LNA1_ENABLE_BIT_NUMBER) * 0 _
            Or (2 ^ GPIO_LNA2_ENABLE_BIT_NUMBER) * 0 _
            Or (2 ^ GPIO_LNA3_ENABLE_BIT_NUMBER) * 0 _
            Or (2 ^ GPIO_LNA4_ENABLE_BIT_NUMBER) * 0
        ' &H8 sets only bit 3 of the low byte.
        PORT_D_IDLE_VALUE = &H8

    End Sub
    ''' <summary>
    ''' Selects F6121 register defaults and the F6121 device. Unlike SetDevice, it leaves
    ''' pvt_BEAM2_ENABLED and pvt_MODE_PIN_ENABLED as they are.
    ''' </summary>
    Private Sub SetDefaultValue()

        MODE_GPIO = 1
        'default to a F6121.
        setDeviceDefaultsF6121()
        pvt_device = F61XX_DEVICE.F6121

    End Sub

#Region "     Simplified/Helper Routines"

    ''' <summary>
    ''' Configures the ZALNORIA Evaluation Board hardware adapter board (FT4232)
    ''' Sets the SPI communication port for the 2 ports to SPI communication.
    ''' </summary>
    ''' <remarks>
    ''' Must first instantiate an FtdiMpsseSpi and FtdiMpsseSpiLevelShifter class
    ''' prior to executing this routine.
    ''' </remarks>
    Public Sub Open()
        ' The level-shifter port is closed first if it is open, so each Open starts from a closed
        ' port. IsOpen stays False until both ports are open again.
        If Not IsNothing(IoInterfaceLevShift) Then
            If (IoInterfaceLevShift.IsOpen) Then
                IoInterfaceLevShift.Close()
                IsOpen = False
            End If
        End If
        IoInterfaceLevShift.Open()
        If Not IsNothing(IoInterface) Then
            If (IoInterface.IsOpen) Then
                IoInterface.Close()
                IsOpen = False
            End If
        End If
        ' IsOpen becomes True only after both Open calls return. ConfigurePort then sets SPI mode,
        ' clock and GPIO levels and pulses reset.
        IoInterface.Open()
        IsOpen = True
        ConfigurePort()
    End Sub
    ''' <summary>
    ''' Configures the ZALNORIA Evaluation Board hardware adapter board (FT4232)
    ''' Sets the SPI communication port for the 2 ports to SPI communication.
    ''' </summary>
    ''' <param name="configurePort">if set to <c>true</c> then re-configures the ports.</param>
    ''' <remarks>
    ''' Must first instantiate an FtdiMpsseSpi and FtdiMpsseSpiLevelShifter class
    ''' prior to executing this routine.
    ''' </remarks>
    Public Sub Open(ByRef configurePort As Boolean)
        ' Same close-then-reopen sequence as Open(). The flag only decides whether ConfigurePort
        ' runs afterwards, so False keeps whatever SPI and GPIO setup the ports had.
        If Not IsNothing(IoInterfaceLevShift) Then
            If (IoInterfaceLevShift.IsOpen) Then
                IoInterfaceLevShift.Close()
                IsOpen = False
            End If
        End If
        IoInterfaceLevShift.Open()
        If Not IsNothing(IoInterface) Then
            If (IoInterface.IsOpen) Then
                IoInterface.Close()
                IsOpen = False
            End If
        End If
        IoInterface.Open()
        IsOpen = True
        If configurePort Then
            Me.ConfigurePort()
        End If
    End Sub

    ''' <summary>
    ''' Configures the ZALNORIA Evaluation Board hardware adapter board (FT4232)
    ''' Sets the SPI communication port for the 2 ports to SPI communication.
    ''' </summary>
    ''' <param name="configurePort">if set to <c>true</c> re-configure the FT4232 SPI Port.</param>
    ''' <remarks></remarks>
    Public Sub Open(ByRef ioConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION, ByRef ioLevelShifterConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION, ByVal configurePort As Boolean)

        ' A missing interface is created from the given configuration. When configurePort is True,
        ' an existing interface is closed and replaced by a new instance built from the passed
        ' configuration. When it is False, the existing instance is reopened and the passed
        ' configuration is not used.
        If IsNothing(IoInterfaceLevShift) Then
            IoInterfaceLevShift = New FtdiMpsseSpi(ioLevelShifterConfiguration)
        Else
            If configurePort Then
                If (IoInterfaceLevShift.IsOpen) Then
                    IoInterfaceLevShift.Close()
                    IsOpen = False
                End If
                IoInterfaceLevShift = New FtdiMpsseSpi(ioLevelShifterConfiguration)
            Else
                If (IoInterfaceLevShift.IsOpen) Then
                    IoInterfaceLevShift.Close()
                    IsOpen = False
                End If
            End If
        End If
        IoInterfaceLevShift.Open()
        ' Same create, replace or reuse rule as the level-shifter port above, applied to the
        ' chip-side interface.
        If IsNothing(IoInterface) Then
            IoInterface = New FtdiMpsseSpi(ioConfiguration)
        Else
            If configurePort Then
                If (IoInterface.IsOpen) Then
                    IoInterface.Close()
                    IsOpen = False
                End If
                IoInterface = New FtdiMpsseSpi(ioConfiguration)
            Else
                If (IoInterface.IsOpen) Then
                    IoInterface.Close()
                    IsOpen = False
                End If
            End If
        End If
        IoInterface.Open()
        IsOpen = True
        If configurePort Then
            Me.ConfigurePort()
        End If
    End Sub


    ''' <summary>
    ''' Maps each of the six known parts to its info string. Any other enum value throws, so adding
    ''' a part means adding a branch here and in both SetDevice overloads and SetDeviceDefaults.
    ''' </summary>
    Public Function getDeviceInfo(ByVal device As F61XX_DEVICE) As String
        If device = F61XX_DEVICE.F6121 Then
            Return F6121_DEVICE_INFO
        ElseIf device = F61XX_DEVICE.F6122 Then
            Return F6122_DEVICE_INFO
        ElseIf device = F61XX_DEVICE.F6123 Then
            Return F6123_DEVICE_INFO
        ElseIf device = F61XX_DEVICE.F6202 Then
            Return F6202_DEVICE_INFO
        ElseIf device = F61XX_DEVICE.F6212 Then
            Return F6212_DEVICE_INFO
        ElseIf device = F61XX_DEVICE.F6222 Then
            Return F6222_DEVICE_INFO
        Else
            Throw (New Exception("F61xx.vb Unknown type of device."))
        End If
    End Function
    ''' <summary>
    ''' The text must equal the enum member's name, for example "F6202". Anything else, including an
    ''' empty string, throws.
    ''' </summary>
    Public Function getDeviceInfo(ByVal device As String) As String
        If (device = F61XX_DEVICE.F6121.ToString) Then
            Return F6121_DEVICE_INFO
        ElseIf (device = F61XX_DEVICE.F6122.ToString) Then
            Return F6122_DEVICE_INFO
        ElseIf (device = F61XX_DEVICE.F6123.ToString) Then
            Return F6123_DEVICE_INFO
        ElseIf (device = F61XX_DEVICE.F6202.ToString) Then
            Return F6202_DEVICE_INFO
        ElseIf (device = F61XX_DEVICE.F6212.ToString) Then
            Return F6212_DEVICE_INFO
        ElseIf (device = F61XX_DEVICE.F6222.ToString) Then
            Return F6222_DEVICE_INFO
        Else
            Throw (New Exception("F61xx.vb Unknown type of device."))
        End If
    End Function
    ''' <summary>
    ''' Sets the device.
    ''' </summary>
    ''' <param name="device">The device.</param>
    ''' <remarks></remarks>
    Public Sub SetDevice(ByVal device As F61XX_DEVICE)
        ' Each branch loads that part's register defaults, records the part and sets two
        ' capability flags. F6202 is the only part with BEAM2 disabled, and F6212 and F6222 are
        ' the only parts with the mode pin enabled.
        If device = F61XX_DEVICE.F6121 Then
            setDeviceDefaultsF6121()
            pvt_device = F61XX_DEVICE.F6121
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf device = F61XX_DEVICE.F6122 Then
            setDeviceDefaultsF6122()
            pvt_device = F61XX_DEVICE.F6122
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf device = F61XX_DEVICE.F6123 Then
            setDeviceDefaultsF6123()
            pvt_device = F61XX_DEVICE.F6123
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf device = F61XX_DEVICE.F6202 Then
            setDeviceDefaultsF6202()
            pvt_device = F61XX_DEVICE.F6202
            pvt_BEAM2_ENABLED = False
            pvt_MODE_PIN_ENABLED = False
        ElseIf device = F61XX_DEVICE.F6212 Then
            setDeviceDefaultsF6212()
            pvt_device = F61XX_DEVICE.F6212
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = True
        ElseIf device = F61XX_DEVICE.F6222 Then
            setDeviceDefaultsF6222()
            pvt_device = F61XX_DEVICE.F6222
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = True
        Else
            Throw (New Exception("F61xx.vb Unknown type of device."))
        End If

    End Sub
    ''' <summary>
    ''' Sets the device.
    ''' </summary>
    ''' <param name="device">The device.</param>
    ''' <remarks></remarks>
    Public Sub SetDevice(ByVal device As String)
        ' Same table as the enum overload, chosen by matching the text against each enum member's
        ' name.
        If device = F61XX_DEVICE.F6121.ToString Then
            setDeviceDefaultsF6121()
            pvt_device = F61XX_DEVICE.F6121
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf device = F61XX_DEVICE.F6122.ToString Then
            setDeviceDefaultsF6122()
            pvt_device = F61XX_DEVICE.F6122
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf device = F61XX_DEVICE.F6123.ToString Then
            setDeviceDefaultsF6123()
            pvt_device = F61XX_DEVICE.F6123
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf device = F61XX_DEVICE.F6202.ToString Then
            setDeviceDefaultsF6202()
            pvt_device = F61XX_DEVICE.F6202
            pvt_BEAM2_ENABLED = False
            pvt_MODE_PIN_ENABLED = False
        ElseIf device = F61XX_DEVICE.F6212.ToString Then
            setDeviceDefaultsF6212()
            pvt_device = F61XX_DEVICE.F6212
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = True
        ElseIf device = F61XX_DEVICE.F6222.ToString Then
            setDeviceDefaultsF6222()
            pvt_device = F61XX_DEVICE.F6222
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = True
        Else
            Throw (New Exception("F61xx.vb Unknown type of device."))
        End If
    End Sub

    ''' <summary>
    ''' Reloads register defaults and capability flags for the part already held in pvt_device
    ''' without changing pvt_device. Any register edits made since the last load are overwritten.
    ''' </summary>
    Public Sub SetDeviceDefaults()
        If pvt_device = F61XX_DEVICE.F6121 Then
            setDeviceDefaultsF6121()
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf pvt_device = F61XX_DEVICE.F6122 Then
            setDeviceDefaultsF6122()
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf pvt_device = F61XX_DEVICE.F6123 Then
            setDeviceDefaultsF6123()
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = False
        ElseIf pvt_device = F61XX_DEVICE.F6202 Then
            setDeviceDefaultsF6202()
            pvt_BEAM2_ENABLED = False
            pvt_MODE_PIN_ENABLED = False
        ElseIf pvt_device = F61XX_DEVICE.F6212 Then
            setDeviceDefaultsF6212()
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = True
        ElseIf pvt_device = F61XX_DEVICE.F6222 Then
            setDeviceDefaultsF6222()
            pvt_BEAM2_ENABLED = True
            pvt_MODE_PIN_ENABLED = True
        Else
            Throw (New Exception("F61xx.vb Unknown type of device."))
        End If
    End Sub
    ''' <summary>
    ''' Returns an empty array instead of failing when the interface was never created, for example
    ''' after a driver load failure.
    ''' </summary>
    Public Function GetSerialNumberArrayConfiguredDeviceType() As String()
        If IsNothing(IoInterface) Then
            Return {}
        End If
        Return IoInterface.GetSerialNumberArrayConfiguredDeviceType()
    End Function

    ''' <summary>
    ''' Gets the number of connected devices.
    ''' </summary>
    ''' <param name="adapterCount">The adapter count.</param>
    ''' <remarks></remarks>
    Public Sub GetNumberOfConnectedDevices(ByRef adapterCount As UInt32)
        ' Reports zero adapters when the interface was never created, so callers can treat a
        ' missing driver the same as no connected hardware.
        If IsNothing(IoInterface) Then
            adapterCount = 0
            Exit Sub
        End If

        IoInterface.GetNumberOfConnectedDevices(adapterCount)
    End Sub

    ''' <summary>
    ''' Only SetDevice and SetDeviceDefaults change this flag in this file.
    ''' </summary>
    Public ReadOnly Property BEAM2_ENABLED As Boolean
        Get
            Return pvt_BEAM2_ENABLED
        End Get
    End Property
    ''' <summary>
    ''' Only SetDevice and SetDeviceDefaults change this flag in this file.
    ''' </summary>
    Public ReadOnly Property MODE_PIN_ENABLED As Boolean
        Get
            Return pvt_MODE_PIN_ENABLED
        End Get
    End Property
    ''' <summary>
    ''' Programs the device.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ProgramDeviceDefaults() As List(Of KeyValuePair(Of String, UInt16))
        ' The register fields are reset to the selected part's defaults first, so ProgramDevice
        ' writes the defaults and not any edited values.
        SetDeviceDefaults()
        Return ProgramDevice()
    End Function

    ''' <summary>
    ''' Programs the device.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ProgramDevice() As List(Of KeyValuePair(Of String, UInt16))
        ' Each write_ call returns the name/value pairs it sent. They are appended in write order:
        ' global registers first, then the per-channel groups, then the four LNA IREF registers.
        Dim results As List(Of KeyValuePair(Of String, UInt16)) = write_CTRL_CFG()
        results.AddRange(write_ADC_CTRL())
        results.AddRange(write_ADC_TEST())
        results.AddRange(write_CLK_CTRL())
        results.AddRange(write_PCM_CTRL())
        results.AddRange(write_PTAT_BIAS_CFG())
        results.AddRange(write_TEST_MUX())
        results.AddRange(write_TEST_CTRL())
        Dim channelStep As Byte = 0
        ' F6202 programs only odd channels. With step 2, CHx runs 1, 3, ..., 15; the next value is
        ' 17, which is above 16, so 8 channels are written. Every other part uses step 1 and
        ' writes all 16 channels. The step is never zero, so the loop always ends.
        If pvt_device = F61XX_DEVICE.F6202 Then
            channelStep = 2
        Else
            channelStep = 1
        End If
        Dim CHx As Byte = 1
        Do Until CHx > 16
            results.AddRange(write_CH_BIAS(CHx))
            results.AddRange(write_CH_CTRL(CHx))
            results.AddRange(write_CH_SET(CHx))
            results.AddRange(write_CH_SPARE(CHx))
            CHx += channelStep
        Loop
        results.AddRange(write_LNA_IREF_1())
        results.AddRange(write_LNA_IREF_2())
        results.AddRange(write_LNA_IREF_3())
        results.AddRange(write_LNA_IREF_4())

        Return results
    End Function

    ''' <summary>
    ''' Every failure path returns F6222: a closed interface, a scratch read-back mismatch, any
    ''' exception, or no match in DEVICES. A returned F6222 therefore does not prove that an F6222
    ''' was detected.
    ''' </summary>
    Public Function autoDetectDevice() As F61XX_DEVICE
        Dim device As F61XX_DEVICE
        If IoInterface.IsOpen() Then
            Try
                Dim MODE, MASK_VER, CHIP_ID,
                    FREQ_BAND, TX_RX_TRX, NUM_CHANNELS As UInt16
                Dim detectedDevice As DeviceOptions
                Dim testvalues() As UInt16 = {1, 2, 4, 8, 16, 32, 64, 0}
                '
                ' Check communication to the board by reading the SCRATCH register
                '
                For Each value As UInt16 In testvalues
                    ' Each value is written and then read back through the SCRATCH property. The
                    ' values are single-bit patterns 1 to 64 followed by 0, so the register ends
                    ' the check at zero.
                    SCRATCH = value
                    If value <> SCRATCH Then
                        Return F61XX_DEVICE.F6222
                    End If
                Next
                ' The mode GPIO is driven to 1 before the identification fields are read.
                MODE_GPIO = 1
                MODE = Me.MODE
                MASK_VER = pvt_MASK_VER
                CHIP_ID = pvt_CHIP_ID
                FREQ_BAND = pvt_FREQ_BAND
                TX_RX_TRX = pvt_TX_RX_TRX
                NUM_CHANNELS = pvt_NUM_CHANNELS
                ' DEVICE_TYPE is filled in only so the object is complete. Whether a known entry
                ' matches depends on DeviceOptions.Equals, and the matching entry's own
                ' DEVICE_TYPE is returned.
                detectedDevice = New DeviceOptions With {.MASK_VER = MASK_VER, .CHIP_ID = CHIP_ID, .FREQ_BAND = FREQ_BAND, .MODE = MODE,
                                                         .NUM_CHANNELS = NUM_CHANNELS, .TX_RX_TRX = TX_RX_TRX,
                                                         .DEVICE_TYPE = F61XX_DEVICE.F6222}
                For Each knownDevice As DeviceOptions In DEVICES
                    If detectedDevice.Equals(knownDevice) Then
                        Return knownDevice.DEVICE_TYPE
                    End If
                Next
                Return F61XX_DEVICE.F6222
            Catch ex As Exception
                Return F61XX_DEVICE.F6222
            End Try
        Else
            device = F61XX_DEVICE.F6222
        End If

        Return device
    End Function
    ''' <summary>
    ''' Configures the port.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ConfigurePort()

        ' Order matters: SPI mode and a flushed buffer come before the 1 MHz clock, the clock
        ' before the GPIO bytes, and reset is pulsed last, once both ports hold their idle levels.
        IoInterface.SetMpsseSpiMode()
        IoInterface.FlushBuffer()

        ClockFrequencyMHz = 1.0
        IoInterface.SetClockFrequencyMHz(ClockFrequencyMHz)

        ' The idle fields are set and the same levels are also written to the pins at once.
        ' PORT_C_IDLE_VALUE and PORT_D_IDLE_VALUE must already be computed by
        ' calculateGpioDefaultIdleValues.
        IoInterface.FT_MPSSE_LOW_BUS_IDLE_VALUE = PORT_D_IDLE_VALUE
        IoInterface.FT_MPSSE_LOW_BUS_IDLE_DIR = (&HFB)
        IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE = PORT_C_IDLE_VALUE
        IoInterface.FT_MPSSE_HIGH_BUS_IDLE_DIR = &HFF

        IoInterface.SetMpsseGpioLowByte(PORT_D_IDLE_VALUE, (&HFB))
        IoInterface.SetMpsseGpioHighByte(PORT_C_IDLE_VALUE, &HFF)


        ' The level-shifter port gets the same SPI mode and clock as the chip-side port. Its low
        ' byte drives &HFB with every bit set as an output.
        IoInterfaceLevShift.SetMpsseSpiMode()
        IoInterfaceLevShift.FlushBuffer()
        IoInterfaceLevShift.SetClockFrequencyMHz(ClockFrequencyMHz)
        IoInterfaceLevShift.FT_MPSSE_LOW_BUS_IDLE_VALUE = (&HFB)
        IoInterfaceLevShift.FT_MPSSE_LOW_BUS_IDLE_DIR = &HFF
        IoInterfaceLevShift.FT_MPSSE_HIGH_BUS_IDLE_VALUE = DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE
        IoInterfaceLevShift.FT_MPSSE_HIGH_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR


        IoInterfaceLevShift.SetMpsseGpioLowByte((&HFB), &HFF)
        IoInterfaceLevShift.SetMpsseGpioHighByte(DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE, DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR)

        ' Pulsed only after the mode and reset idle levels are on the pins, so the chip leaves
        ' reset with the mode line at its idle level.
        toggleResetLine()

    End Sub

    ''' <summary>
    ''' Each port is closed only if it exists and is open, so calling this twice, or before any
    ''' Open, does nothing to the ports. IsOpen is cleared in every case.
    ''' </summary>
    Public Sub close()
        If Not IsNothing(IoInterface) Then
            If (IoInterface.IsOpen) Then
                IoInterface.Close()
            End If
        End If
        If Not IsNothing(IoInterfaceLevShift) Then
            If (IoInterfaceLevShift.IsOpen) Then
                IoInterfaceLevShift.Close()
            End If
        End If
        IsOpen = False

    End Sub

    ''' <summary>
    ''' Runs on the garbage collector's finalizer thread. The chip-side port is closed through
    ''' close(), which also closes the level-shifter port; the second check covers the case where
    ''' only the level-shifter port was still open.
    ''' </summary>
    Protected Overrides Sub Finalize()
        If Not IsNothing(IoInterface) Then
            If (IoInterface.IsOpen) Then
                close()
            End If
        End If
        If Not IsNothing(IoInterfaceLevShift) Then
            If (IoInterfaceLevShift.IsOpen) Then
                IoInterfaceLevShift.Close()
            End If
        End If
        IsOpen = False

    End Sub
    ''' <summary>
    ''' Gets the value of the property( i.e. property of type integer) .
    ''' </summary>
    ''' <param name="propertyName">Name of the register.</param>
    ''' <returns>the number value of property</returns>
    ''' <exception cref="System.Exception"></exception>
    ''' <remarks>This allows the user to get the number values of registers
    ''' by name and not incorrectly mispelled register names.  If the mispelled register name
    ''' is attempted the function will throw an exception</remarks>
    Public Function getPropertyValue(ByRef propertyName As String) As UInt16
        ' The name is upper-cased before lookup, so property names must be all upper case to be
        ' found. Public and non-public instance properties both qualify, and a miss throws.
        Dim propInfo As System.Reflection.PropertyInfo = meType.GetProperty(propertyName.ToUpper(),
                                     Reflection.BindingFlags.Instance Or
                                     Reflection.BindingFlags.Public Or
                                     Reflection.BindingFlags.NonPublic)
        If IsNothing(propInfo) Then
            Throw (New Exception("Unknown variable name"))
        End If
        ' The returned Object is converted to UInt16 on return, so the property's value must fit
        ' in UInt16.
        Return propInfo.GetValue(Me)

    End Function

    ''' <summary>
    ''' Gets the value of the register from the class variable named like: pvt_XXXXXX.
    ''' </summary>
    ''' <param name="registerName">Name of the register.</param>
    ''' <returns>the number value of property</returns>
    ''' <exception cref="System.Exception"></exception>
    ''' <remarks>This allows the user to get the number values of registers
    ''' by name and not incorrectly mispelled register names.  If the mispelled
    ''' register name is attempted the function will throw an exception.
    ''' This function accesses the registers by the variable names. Not the property names.
    ''' </remarks>
    Public Function getClassVariableValue(ByRef registerName As String) As UInt16
        ' Looks up the backing field "pvt_" plus the upper-cased name; for example, "scratch"
        ' resolves to pvt_SCRATCH. A miss throws.
        Dim fieldInfo As System.Reflection.FieldInfo = meType.GetField(String.Format("pvt_{0}", registerName.ToUpper()),
                                     Reflection.BindingFlags.Instance Or
                                     Reflection.BindingFlags.Public Or
                                     Reflection.BindingFlags.NonPublic)
        If IsNothing(fieldInfo) Then
            Throw (New Exception("Unknown variable name"))
        End If
        Return fieldInfo.GetValue(Me)

    End Function

    ''' <summary>
    ''' Determine if the named variable exists.
    ''' </summary>
    ''' <param name="fieldName">Name of the register.</param>
    ''' <returns>boolean value if it is determined the field exists.</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function classVariableExists(ByRef fieldName As String) As Boolean
        ' Uses the same "pvt_" plus upper-case name rule as getClassVariableValue, but reports a
        ' miss as False instead of throwing.
        Dim fieldInfo As System.Reflection.FieldInfo = meType.GetField(String.Format("pvt_{0}", fieldName.ToUpper()),
                                     Reflection.BindingFlags.Instance Or
                                     Reflection.BindingFlags.Public Or
                                     Reflection.BindingFlags.NonPublic)
        If IsNothing(fieldInfo) Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Sets the class variable value.
    ''' </summary>
    ''' <param name="fieldName">Name of the register class variable. ( i.e. pvt_xxxxxxx). </param>
    ''' <param name="value">The value.</param>
    ''' <remarks>This sets the class' register variable and not the property of the class.
    ''' To set the property of the class the TransmitRegister routine should be used.
    ''' </remarks>
    ''' <exception cref="System.Exception">Unknown field name</exception>
    Public Sub setClassVariableValue(ByRef fieldName As String, ByRef value As UInt16)
        ' Only the field changes; nothing is sent to the device. Reflection rejects the boxed
        ' UInt16 if the field's type cannot accept it.
        Dim fieldInfo As System.Reflection.FieldInfo = meType.GetField(String.Format("pvt_{0}", fieldName.ToUpper()),
                                    Reflection.BindingFlags.Instance Or
                                    Reflection.BindingFlags.Public Or
                                    Reflection.BindingFlags.NonPublic)
        If IsNothing(fieldInfo) Then
            Throw (New Exception("Unknown variable name"))
        End If
        fieldInfo.SetValue(Me, value)

    End Sub
    ''' <summary>
    ''' Sets the class variable value.
    ''' </summary>
    ''' <param name="fieldName">Name of the register class variable. ( i.e. pvt_xxxxxxx). </param>
    ''' <param name="value">The value.</param>
    ''' <exception cref="System.Exception">Unknown field name</exception>
    Public Sub setClassVariableValue(ByRef fieldName As String, ByRef value As Double)
        ' Unlike the UInt16 overload, the name is not upper-cased, so its case must match the
        ' field's exactly after the "pvt_" prefix.
        Dim fieldInfo As System.Reflection.FieldInfo = meType.GetField(String.Format("pvt_{0}", fieldName),
                                    Reflection.BindingFlags.Instance Or
                                    Reflection.BindingFlags.Public Or
                                    Reflection.BindingFlags.NonPublic)
        If IsNothing(fieldInfo) Then
            Throw (New Exception("Unknown variable name"))
        End If
        fieldInfo.SetValue(Me, value)

    End Sub
#End Region

#Region "GPIO Handlers"

    ''' <summary>
    ''' Gives a low-high-low pulse, matching the trigger line's low idle level in PORT_C_IDLE_VALUE.
    ''' </summary>
    Public Sub toggleTriggerLine()

        IoInterface.SetPortCHighByteBitValue(False, TRIGGER_GPIO_BIT_NUMBER)
        IoInterface.SetPortCHighByteBitValue(True, TRIGGER_GPIO_BIT_NUMBER)
        IoInterface.SetPortCHighByteBitValue(False, TRIGGER_GPIO_BIT_NUMBER)
    End Sub
    ''' <summary>
    ''' Drives the trigger pin only. No field records its state.
    ''' </summary>
    Public Sub setTriggerLine(ByRef state As Boolean)
        IoInterface.SetPortCHighByteBitValue(state, TRIGGER_GPIO_BIT_NUMBER)
    End Sub
    ''' <summary>
    ''' Gives a high-low-high pulse. The reset line idles high, so the low phase is the active
    ''' reset.
    ''' </summary>
    Public Sub toggleResetLine()

        IoInterface.SetPortCHighByteBitValue(True, RESET_GPIO_BIT_NUMBER)
        IoInterface.SetPortCHighByteBitValue(False, RESET_GPIO_BIT_NUMBER)
        IoInterface.SetPortCHighByteBitValue(True, RESET_GPIO_BIT_NUMBER)
    End Sub

    ''' <summary>
    ''' Drives the reset pin only. No field records its state.
    ''' </summary>
    Public Sub setResetLine(ByRef state As Boolean)
        IoInterface.SetPortCHighByteBitValue(state, RESET_GPIO_BIT_NUMBER)
    End Sub
    ''' <summary>
    ''' Both the pin and pvt_MODE are updated, keeping the field in step with the pin without a
    ''' read-back.
    ''' </summary>
    Public Sub setModeLine(ByRef state As Boolean)
        IoInterface.SetPortCHighByteBitValue(state, MODE_GPIO_BIT_NUMBER)
        ' pvt_MODE holds 1 after the mode line is set high and 0 after it is set low.
        pvt_MODE = If(state, 1US, 0US)
    End Sub
    ''' <summary>
    ''' Each LNA enable setter drives its pin and mirrors the state into the matching
    ''' pvt_LNAn_ENABLE_GPIO field as 1 or 0.
    ''' </summary>
    Public Sub setLna1EnableLine(ByRef state As Boolean)
        IoInterface.SetPortCHighByteBitValue(state, GPIO_LNA1_ENABLE_BIT_NUMBER)
        pvt_LNA1_ENABLE_GPIO = If(state, 1US, 0US)
    End Sub

    Public Sub setLna2EnableLine(ByRef state As Boolean)
        IoInterface.SetPortCHighByteBitValue(state, GPIO_LNA2_ENABLE_BIT_NUMBER)
        pvt_LNA2_ENABLE_GPIO = If(state, 1US, 0US)
    End Sub
    Public Sub setLna3EnableLine(ByRef state As Boolean)
        IoInterface.SetPortCHighByteBitValue(state, GPIO_LNA3_ENABLE_BIT_NUMBER)
        pvt_LNA3_ENABLE_GPIO = If(state, 1US, 0US)
    End Sub

    Public Sub setLna4EnableLine(ByRef state As Boolean)
        IoInterface.SetPortCHighByteBitValue(state, GPIO_LNA4_ENABLE_BIT_NUMBER)
        pvt_LNA4_ENABLE_GPIO = If(state, 1US, 0US)
    End Sub

    ''' <summary>
    ''' Drives every output on both bytes of the chip-side port low. pvt_MODE is set to 0 to match
    ''' the low mode line.
    ''' </summary>
    Public Sub setAllGpioLow()
        IoInterface.SetMpsseLowByteOutputsLow()
        IoInterface.SetMpsseHighByteOutputsLow()
        pvt_MODE = 0
    End Sub

#End Region

#Region "Property Changed Handlers "

    ''' <summary>
    ''' Used to notify readers of this class, that a property has been changed.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Generic function to notify anyone that a property has been changed.
    ''' </summary>
    ''' <param name="propertyName">Name of the property that has been updated.</param>
    Private Sub NotifyPropertyChanged(<CallerMemberName> Optional ByVal propertyName As String = Nothing)
        ' With CallerMemberName, a call made without an argument from inside a property passes
        ' that property's name, so listeners receive the right name without a hard-coded string.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

#End Region

End Class
