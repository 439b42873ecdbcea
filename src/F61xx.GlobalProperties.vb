' Exposes the device's configuration and status register fields as bindable properties, each
' backed by a private cached field. A register-backed getter refreshes its cache through that
' register's read_ method when IoInterface is open, and otherwise returns the last cached value. A
' setter stores the new value, pushes it to the device through the matching write_ method when the
' interface is open, and then raises PropertyChanged. Fields in the same register share one
' read_/write_ pair, so each property access costs its own register transfer. The GPIO properties
' drive lines directly, and of the clock properties only ClockFrequencyMHz reaches IoInterface.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Partial Public Class F61xx
    Implements INotifyPropertyChanged

#Region "Events"
    ''' <summary>
    ''' Success and error events for register writes and reads. None of the property accessors in
    ''' this part raises them directly.
    ''' </summary>
    Public Event RegisterWritten As RegisterWrittenEventHandler
    Public Event RegisterWriteError As RegisterWriteErrorEventHandler
    Public Event RegisterRead As RegisterReadEventHandler
    Public Event RegisterReadError As RegisterReadErrorEventHandler
#End Region

    ''' <summary>
    ''' Read-only identity taken from idValue. No member here assigns it.
    ''' </summary>
    Public ReadOnly Property ID As Guid
        Get
            Return idValue
        End Get
    End Property

    ''' <summary>
    ''' Unlike the register fields, this getter never touches the hardware. It returns only what the
    ''' setter last stored.
    ''' </summary>
    Public Property MODE_GPIO As UShort
        Get
            Return pvt_MODE_GPIO
        End Get
        Set
            ' Any nonzero value counts as True. For example, 1 and 7 both pass True to
            ' setModeLine, and only 0 passes False.
            If IoInterface.IsOpen Then
                setModeLine(Value <> 0)
            End If
            ' The value is cached and announced even when the interface is closed, so it can be
            ' prepared before opening. The LNA enable setters below behave differently and drop
            ' the value in that case.
            pvt_MODE_GPIO = Value
            NotifyPropertyChanged("MODE_GPIO")
        End Set
    End Property

    Public Property LNA1_ENABLE_GPIO As UShort
        Get
            Return pvt_LNA1_ENABLE_GPIO
        End Get
        Set
            ' VB's And does not short-circuit, so pvt_device is compared even when the port is
            ' closed. Both conditions must hold. If either fails, the field keeps its previous
            ' value and no PropertyChanged is raised, so a closed port or another device type
            ' silently discards the assignment.
            If IoInterface.IsOpen And pvt_device = F61XX_DEVICE.F6222 Then
                ' The line is driven before the field is updated. If setLna1EnableLine throws, the
                ' cached value and the notification are both skipped.
                setLna1EnableLine(Value <> 0)
                pvt_LNA1_ENABLE_GPIO = Value
                NotifyPropertyChanged("LNA1_ENABLE_GPIO")
            End If
        End Set
    End Property

    Public Property LNA2_ENABLE_GPIO As UShort
        Get
            Return pvt_LNA2_ENABLE_GPIO
        End Get
        Set
            ' Same gate as LNA1: open interface and an F6222 device. Nonzero drives the line True.
            If IoInterface.IsOpen And pvt_device = F61XX_DEVICE.F6222 Then
                setLna2EnableLine(Value <> 0)
                pvt_LNA2_ENABLE_GPIO = Value
                NotifyPropertyChanged("LNA2_ENABLE_GPIO")
            End If
        End Set
    End Property

    Public Property LNA3_ENABLE_GPIO As UShort
        Get
            Return pvt_LNA3_ENABLE_GPIO
        End Get
        Set
            ' Same gate as the other LNA lines. The cache only changes after setLna3EnableLine has
            ' run.
            If IoInterface.IsOpen And pvt_device = F61XX_DEVICE.F6222 Then
                setLna3EnableLine(Value <> 0)
                pvt_LNA3_ENABLE_GPIO = Value
                NotifyPropertyChanged("LNA3_ENABLE_GPIO")
            End If
        End Set
    End Property

    Public Property LNA4_ENABLE_GPIO As UShort
        Get
            Return pvt_LNA4_ENABLE_GPIO
        End Get
        Set
            ' Same gate as the other LNA lines. Setting 0 on a non-F6222 device leaves
            ' pvt_LNA4_ENABLE_GPIO as it was.
            If IoInterface.IsOpen And pvt_device = F61XX_DEVICE.F6222 Then
                setLna4EnableLine(Value <> 0)
                pvt_LNA4_ENABLE_GPIO = Value
                NotifyPropertyChanged("LNA4_ENABLE_GPIO")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the clock frequency in MHz to use when reading data from a F61xx device
    ''' </summary>
    Public Property ReadFrequencyMHz As Double
        Get
            ' Plain cached value with no device access and no change notification.
            Return pvt_readClockFrequencyMHz
        End Get
        Set(ByVal value As Double)
            ' Only stored here. Nothing in this setter calls IoInterface or checks the value's
            ' range, and no PropertyChanged is raised.
            pvt_readClockFrequencyMHz = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the clock frequency in MHz to use when writing data to a F61xx device
    ''' </summary>
    Public Property WriteFrequencyMHz As Double
        Get
            Return pvt_writeClockFrequencyMHz
        End Get
        Set(ByVal value As Double)
            ' Like ReadFrequencyMHz, this is stored without validation or notification. It only
            ' has an effect where other code reads pvt_writeClockFrequencyMHz.
            pvt_writeClockFrequencyMHz = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the base clock frequency in MHz to use when reading data from or writing data to a 
    ''' F61xx device.
    ''' </summary>
    Public Property ClockFrequencyMHz As Double
        Get
            Return pvt_clockFrequencyMHz
        End Get
        Set(ByVal value As Double)
            ' This is called without an IsOpen check, unlike the register properties, and before
            ' the value is cached. If SetClockFrequencyMHz throws, pvt_clockFrequencyMHz keeps its
            ' previous value. No PropertyChanged is raised for this property.
            IoInterface.SetClockFrequencyMHz(value)  ' Set clock frequency
            pvt_clockFrequencyMHz = value
        End Set
    End Property

#Region "CTRL_CFG"
    ''' <summary>
    ''' Reserved CTRL_CFG bits, exposed read-only. They are refreshed by the same read_CTRL_CFG call
    ''' that GLOBAL_PWD and SA_INDEX use.
    ''' </summary>
    Public ReadOnly Property RSV_CTRL_CFG As UShort
        Get
            ' When the interface is closed, the getter returns the cached value without touching
            ' the device. That is the last value read, or whatever a setter stored.
            If IoInterface.IsOpen Then
                read_CTRL_CFG()
            End If
            Return pvt_RSV_CTRL_CFG
        End Get
    End Property

    Public Property GLOBAL_PWD As UShort
        Get
            If IoInterface.IsOpen Then
                ' Each get performs a full read_CTRL_CFG. Reading GLOBAL_PWD and then SA_INDEX
                ' therefore transfers the register twice.
                read_CTRL_CFG()
            End If
            Return pvt_GLOBAL_PWD
        End Get
        Set
            ' The field is assigned before write_CTRL_CFG because that method takes no argument
            ' and has to find the new value in pvt_GLOBAL_PWD.
            pvt_GLOBAL_PWD = Value
            If IoInterface.IsOpen Then
                write_CTRL_CFG()
            End If
            ' Raised whether or not the write happened, so bindings see the cached value change
            ' even while the interface is closed.
            NotifyPropertyChanged("GLOBAL_PWD")
        End Set
    End Property

    ''' <summary>
    ''' There is no getter, so the scan mode cannot be read back through a property. Callers must
    ''' track what they last set.
    ''' </summary>
    Public WriteOnly Property SCAN_MODE As UShort

        Set
            ' This is cached before write_CTRL_CFG runs, which is the same order the other
            ' CTRL_CFG setters use.
            pvt_SCAN_MODE = Value
            If IoInterface.IsOpen Then
                write_CTRL_CFG()
            End If
            NotifyPropertyChanged("SCAN_MODE")
        End Set
    End Property

    Public Property SA_INDEX As UShort
        Get
            If IoInterface.IsOpen Then
                read_CTRL_CFG()
            End If
            Return pvt_SA_INDEX
        End Get
        Set
            ' Setting SA_INDEX and GLOBAL_PWD one after the other issues two separate
            ' write_CTRL_CFG calls, with no batching between them.
            pvt_SA_INDEX = Value
            If IoInterface.IsOpen Then
                write_CTRL_CFG()
            End If
            NotifyPropertyChanged("SA_INDEX")
        End Set
    End Property

#End Region

#Region "PTAT_BIAS_CFG"
    ''' <summary>
    ''' Unlike RSV_CTRL_CFG, these reserved PTAT bits are writable. Setting them goes through the
    ''' same write_PTAT_BIAS_CFG used by every PTAT_BIAS_CFG field.
    ''' </summary>
    Public Property RSV_PTAT_15_12 As UShort
        Get
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_RSV_PTAT_15_12
        End Get
        Set
            pvt_RSV_PTAT_15_12 = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("RSV_PTAT_15_12")
        End Set
    End Property

    Public Property MB_PT2_SLOPE As UShort
        Get
            ' Each PTAT_BIAS_CFG getter triggers its own read_PTAT_BIAS_CFG. Reading all nine
            ' fields in turn costs nine register reads.
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_MB_PT2_SLOPE
        End Get
        Set
            pvt_MB_PT2_SLOPE = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("MB_PT2_SLOPE")
        End Set
    End Property

    Public Property MB_PT2_EN As UShort
        Get
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_MB_PT2_EN
        End Get
        Set
            ' Changing MB_PT2_EN and MB_PT2_SLOPE together takes two write_PTAT_BIAS_CFG calls, so
            ' the device receives one intermediate state between them.
            pvt_MB_PT2_EN = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("MB_PT2_EN")
        End Set
    End Property

    Public Property MB_PT_ADJ As UShort
        Get
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_MB_PT_ADJ
        End Get
        Set
            pvt_MB_PT_ADJ = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("MB_PT_ADJ")
        End Set
    End Property

    Public Property RSV_PTAT_4 As UShort
        Get
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_RSV_PTAT_4
        End Get
        Set
            pvt_RSV_PTAT_4 = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("RSV_PTAT_4")
        End Set
    End Property

    Public Property MB_EN As UShort
        Get
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_MB_EN
        End Get
        Set
            ' Each PTAT setter writes as soon as it is called. Setting MB_EN before MB_R_SEL
            ' applies the enable with the old resistor selection in between.
            pvt_MB_EN = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("MB_EN")
        End Set
    End Property

    Public Property RSV_PTAT_2 As UShort
        Get
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_RSV_PTAT_2
        End Get
        Set
            pvt_RSV_PTAT_2 = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("RSV_PTAT_2")
        End Set
    End Property

    Public Property MB_BG_SEL As UShort
        Get
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_MB_BG_SEL
        End Get
        Set
            ' The field is stored first so the argument-less write_PTAT_BIAS_CFG can pick it up.
            pvt_MB_BG_SEL = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("MB_BG_SEL")
        End Set
    End Property

    Public Property MB_R_SEL As UShort
        Get
            If IoInterface.IsOpen Then
                read_PTAT_BIAS_CFG()
            End If
            Return pvt_MB_R_SEL
        End Get
        Set
            pvt_MB_R_SEL = Value
            If IoInterface.IsOpen Then
                write_PTAT_BIAS_CFG()
            End If
            NotifyPropertyChanged("MB_R_SEL")
        End Set
    End Property

#End Region

#Region "SCRATCH"
    ''' <summary>
    ''' Sole field of its register. On an open interface, a set followed by a get goes out through
    ''' write_SCRATCH and comes back through read_SCRATCH.
    ''' </summary>
    Public Property SCRATCH As UShort
        Get
            If IoInterface.IsOpen Then
                read_SCRATCH()
            End If
            Return pvt_SCRATCH
        End Get
        Set
            pvt_SCRATCH = Value
            If IoInterface.IsOpen Then
                write_SCRATCH()
            End If
            NotifyPropertyChanged("SCRATCH")
        End Set
    End Property
#End Region

#Region "MO_MEM_ACT"
    ''' <summary>
    ''' A read-only status register that is re-read on every get.
    ''' </summary>
    Public ReadOnly Property ACTIVE_MODE As UShort
        Get
            If IoInterface.IsOpen Then
                ' ACTIVE_MODE and ACTIVE_LUT_STATE each issue their own read_MO_MEM_ACT. Two
                ' consecutive gets can therefore reflect different device states.
                read_MO_MEM_ACT()
            End If
            Return pvt_ACTIVE_MODE
        End Get
    End Property

    Public ReadOnly Property ACTIVE_LUT_STATE As UShort
        Get
            If IoInterface.IsOpen Then
                read_MO_MEM_ACT()
            End If
            Return pvt_ACTIVE_LUT_STATE
        End Get
    End Property

    Public ReadOnly Property RSV_ACTIVE As UShort
        Get
            If IoInterface.IsOpen Then
                read_MO_MEM_ACT()
            End If
            Return pvt_RSV_ACTIVE
        End Get
    End Property
#End Region

#Region "CHIP_ID_VER"
    ''' <summary>
    ''' Specifies the mask revision level of the IC.
    ''' </summary>
    Public ReadOnly Property MASK_VER As UShort
        Get
            ' Identification fields have no setters, yet each get re-reads CHIP_ID_VER while the
            ' interface is open. Fetching all seven fields costs seven reads.
            If IoInterface.IsOpen Then
                read_CHIP_ID_VER()
            End If
            Return pvt_MASK_VER
        End Get
    End Property

    ''' <summary>
    ''' Readonly. Specifies a unique ID for a given IC which identifies what part the user has.
    ''' </summary>
    Public ReadOnly Property CHIP_ID As UShort
        Get
            ' When the interface is closed, this returns the cached pvt_CHIP_ID, which is only
            ' current if an earlier get ran while the interface was open.
            If IoInterface.IsOpen Then
                read_CHIP_ID_VER()
            End If
            Return pvt_CHIP_ID
        End Get
    End Property

    Public ReadOnly Property FREQ_BAND As UShort
        Get
            If IoInterface.IsOpen Then
                read_CHIP_ID_VER()
            End If
            Return pvt_FREQ_BAND
        End Get
    End Property

    Public ReadOnly Property TX_RX_TRX As UShort
        Get
            If IoInterface.IsOpen Then
                read_CHIP_ID_VER()
            End If
            Return pvt_TX_RX_TRX
        End Get
    End Property

    Public ReadOnly Property NUM_CHANNELS As UShort
        Get
            If IoInterface.IsOpen Then
                read_CHIP_ID_VER()
            End If
            Return pvt_NUM_CHANNELS
        End Get
    End Property

    ''' <summary>
    ''' This is the CHIP_ID_VER field read from the device. It is unrelated to MODE_GPIO, which
    ''' drives the mode line.
    ''' </summary>
    Public ReadOnly Property MODE As UShort
        Get
            If IoInterface.IsOpen Then
                read_CHIP_ID_VER()
            End If
            Return pvt_MODE
        End Get
    End Property

    Public ReadOnly Property RSV_CHIP_ID_VER As UShort
        Get
            If IoInterface.IsOpen Then
                read_CHIP_ID_VER()
            End If
            Return pvt_RSV_CHIP_ID_VER
        End Get
    End Property
#End Region

#Region "CLK_CTRL"
    ''' <summary>
    ''' Reserved CLK_CTRL bits, readable only. The other three CLK_CTRL fields are writable through
    ''' write_CLK_CTRL.
    ''' </summary>
    Public ReadOnly Property RSV_CLK_CTRL As UShort
        Get
            If IoInterface.IsOpen Then
                read_CLK_CTRL()
            End If
            Return pvt_RSV_CLK_CTRL
        End Get
    End Property

    Public Property BASE_CLK_CTRL As UShort
        Get
            If IoInterface.IsOpen Then
                read_CLK_CTRL()
            End If
            Return pvt_BASE_CLK_CTRL
        End Get
        Set
            ' This goes to the device register through write_CLK_CTRL. It is separate from
            ' ClockFrequencyMHz, which goes to IoInterface.
            pvt_BASE_CLK_CTRL = Value
            If IoInterface.IsOpen Then
                write_CLK_CTRL()
            End If
            NotifyPropertyChanged("BASE_CLK_CTRL")
        End Set
    End Property

    Public Property ADC_CLK_HIGH As UShort
        Get
            If IoInterface.IsOpen Then
                read_CLK_CTRL()
            End If
            Return pvt_ADC_CLK_HIGH
        End Get
        Set
            ' Setting ADC_CLK_HIGH and ADC_CLK_LOW takes two write_CLK_CTRL calls. The first write
            ' carries the new high value alongside whatever low value is cached.
            pvt_ADC_CLK_HIGH = Value
            If IoInterface.IsOpen Then
                write_CLK_CTRL()
            End If
            NotifyPropertyChanged("ADC_CLK_HIGH")
        End Set
    End Property


    Public Property ADC_CLK_LOW As UShort
        Get
            If IoInterface.IsOpen Then
                read_CLK_CTRL()
            End If
            Return pvt_ADC_CLK_LOW
        End Get
        Set
            pvt_ADC_CLK_LOW = Value
            If IoInterface.IsOpen Then
                write_CLK_CTRL()
            End If
            NotifyPropertyChanged("ADC_CLK_LOW")
        End Set
    End Property

#End Region

#Region "ADC_CTRL"
    ''' <summary>
    ''' Read-only reserved bits. They are refreshed by the same read_ADC_CTRL call as OSC_FREQ,
    ''' OSC_EN, TEST_MUX and TEMP.
    ''' </summary>
    Public ReadOnly Property RSV_ADC_CTRL2 As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_CTRL()
            End If
            Return pvt_RSV_ADC_CTRL2
        End Get
    End Property

    Public Property OSC_FREQ As UShort

        Get
            If IoInterface.IsOpen Then
                read_ADC_CTRL()
            End If
            Return pvt_OSC_FREQ
        End Get

        Set
            ' Cached before write_ADC_CTRL, which takes no argument.
            pvt_OSC_FREQ = Value
            If IoInterface.IsOpen Then
                write_ADC_CTRL()
            End If
            NotifyPropertyChanged("OSC_FREQ")
        End Set
    End Property

    Public Property OSC_EN As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_CTRL()
            End If
            Return pvt_OSC_EN
        End Get
        Set
            ' The enable is written on its own. Changing OSC_FREQ afterwards causes a second
            ' write_ADC_CTRL.
            pvt_OSC_EN = Value
            If IoInterface.IsOpen Then
                write_ADC_CTRL()
            End If
            NotifyPropertyChanged("OSC_EN")
        End Set
    End Property

    ''' <summary>
    ''' This field belongs to ADC_CTRL and uses read_ADC_CTRL and write_ADC_CTRL. It does not use
    ''' read_TEST_MUX like TEST_MUX1 through TEST_MUX16.
    ''' </summary>
    Public Property TEST_MUX As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_CTRL()
            End If
            Return pvt_TEST_MUX
        End Get
        Set
            pvt_TEST_MUX = Value
            If IoInterface.IsOpen Then
                write_ADC_CTRL()
            End If
            NotifyPropertyChanged("TEST_MUX")
        End Set
    End Property

    ''' <summary>
    ''' A settable ADC_CTRL field. It is distinct from DATA_TEMP, which comes from read_TEMP_DATA.
    ''' </summary>
    Public Property TEMP As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_CTRL()
            End If
            Return pvt_TEMP
        End Get
        Set
            pvt_TEMP = Value
            If IoInterface.IsOpen Then
                write_ADC_CTRL()
            End If
            NotifyPropertyChanged("TEMP")
        End Set
    End Property

    Public ReadOnly Property RSV_ADC_CTRL1 As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_CTRL()
            End If
            Return pvt_RSV_ADC_CTRL1
        End Get
    End Property
#End Region

#Region "TEST_CTRL"
    ''' <summary>
    ''' Unlike most reserved fields here, this one is writable and shares write_TEST_CTRL with
    ''' IO_TEST and the SRAM controls.
    ''' </summary>
    Public Property RSV_TEST_CTRL As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_CTRL()
            End If
            Return pvt_RSV_TEST_CTRL
        End Get
        Set
            pvt_RSV_TEST_CTRL = Value
            If IoInterface.IsOpen Then
                write_TEST_CTRL()
            End If
            NotifyPropertyChanged("RSV_TEST_CTRL")
        End Set
    End Property

    ''' <summary>
    ''' A read-only flag in the same register as the settable SRAM_BIST, SRAM_CRC and SRAM_INIT.
    ''' Polling it after setting one of those performs a fresh read_TEST_CTRL on each get.
    ''' </summary>
    Public ReadOnly Property SRAM_DONE As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_CTRL()
            End If
            Return pvt_SRAM_DONE
        End Get
    End Property

    ''' <summary>
    ''' Read independently of SRAM_DONE. Checking both flags takes two reads, which may see
    ''' different register contents.
    ''' </summary>
    Public ReadOnly Property SRAM_ERR As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_CTRL()
            End If
            Return pvt_SRAM_ERR
        End Get
    End Property

    Public Property IO_TEST As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_CTRL()
            End If
            Return pvt_IO_TEST
        End Get

        Set
            ' Cached first so write_TEST_CTRL sends the new value. The notification follows even
            ' when the interface is closed.
            pvt_IO_TEST = Value
            If IoInterface.IsOpen Then
                write_TEST_CTRL()
            End If
            NotifyPropertyChanged("IO_TEST")
        End Set
    End Property

    Public Property SRAM_CRC As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_CTRL()
            End If
            Return pvt_SRAM_CRC
        End Get

        Set
            ' Each TEST_CTRL setter writes immediately. Setting SRAM_CRC and SRAM_BIST produces
            ' two write_TEST_CTRL calls, in the order the assignments run.
            pvt_SRAM_CRC = Value
            If IoInterface.IsOpen Then
                write_TEST_CTRL()
            End If
            NotifyPropertyChanged("SRAM_CRC")
        End Set

    End Property

    Public Property SRAM_BIST As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_CTRL()
            End If
            Return pvt_SRAM_BIST
        End Get

        Set
            pvt_SRAM_BIST = Value
            If IoInterface.IsOpen Then
                write_TEST_CTRL()
            End If
            NotifyPropertyChanged("SRAM_BIST")
        End Set


    End Property

    Public Property SRAM_INIT As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_CTRL()
            End If
            Return pvt_SRAM_INIT
        End Get

        Set
            ' Same store, write, notify order as the other TEST_CTRL fields.
            pvt_SRAM_INIT = Value
            If IoInterface.IsOpen Then
                write_TEST_CTRL()
            End If
            NotifyPropertyChanged("SRAM_INIT")
        End Set
    End Property
#End Region

#Region "CRC_RESULT"
    ''' <summary>
    ''' Read-only and refreshed from the device on each get while the interface is open. Otherwise
    ''' it returns the value from the last successful get.
    ''' </summary>
    Public ReadOnly Property CRC_RESULT As UShort
        Get
            If IoInterface.IsOpen Then
                read_CRC_RESULT()
            End If
            Return pvt_CRC_RESULT
        End Get
    End Property
#End Region

#Region "TEST_MUX"

    ''' <summary>
    ''' Sixteen properties, TEST_MUX16 down to TEST_MUX1, share read_TEST_MUX and write_TEST_MUX.
    ''' Setting several of them costs one write per property.
    ''' </summary>
    Public Property TEST_MUX16 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX16
        End Get
        Set
            ' Stored before write_TEST_MUX so that the argument-less write sees the new value.
            pvt_TEST_MUX16 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX16")
        End Set
    End Property

    Public Property TEST_MUX15 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX15
        End Get
        Set
            pvt_TEST_MUX15 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX15")
        End Set
    End Property

    Public Property TEST_MUX14 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX14
        End Get
        Set
            pvt_TEST_MUX14 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX14")
        End Set
    End Property

    Public Property TEST_MUX13 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX13
        End Get
        Set
            pvt_TEST_MUX13 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX13")
        End Set
    End Property


    Public Property TEST_MUX12 As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX12
        End Get

        Set
            pvt_TEST_MUX12 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX12")
        End Set

    End Property

    ''' <summary>
    ''' The getter re-reads the whole TEST_MUX register just to return this one field.
    ''' </summary>
    Public Property TEST_MUX11 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX11
        End Get
        Set
            pvt_TEST_MUX11 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX11")
        End Set
    End Property


    Public Property TEST_MUX10 As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX10
        End Get

        Set
            pvt_TEST_MUX10 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX10")
        End Set

    End Property


    Public Property TEST_MUX9 As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX9
        End Get

        Set
            pvt_TEST_MUX9 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX9")
        End Set

    End Property

    Public Property TEST_MUX8 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX8
        End Get
        Set
            pvt_TEST_MUX8 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX8")
        End Set
    End Property

    Public Property TEST_MUX7 As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX7
        End Get

        Set
            ' Changing a single mux field still calls write_TEST_MUX with the register's other
            ' cached fields unchanged here.
            pvt_TEST_MUX7 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX7")
        End Set

    End Property


    Public Property TEST_MUX6 As UShort

        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX6
        End Get

        Set
            pvt_TEST_MUX6 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX6")
        End Set

    End Property

    Public Property TEST_MUX5 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX5
        End Get
        Set
            pvt_TEST_MUX5 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX5")
        End Set
    End Property

    Public Property TEST_MUX4 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX4
        End Get
        Set
            pvt_TEST_MUX4 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX4")
        End Set
    End Property

    Public Property TEST_MUX3 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX3
        End Get
        Set
            pvt_TEST_MUX3 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX3")
        End Set
    End Property

    Public Property TEST_MUX2 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX2
        End Get
        Set
            pvt_TEST_MUX2 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX2")
        End Set
    End Property


    Public Property TEST_MUX1 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEST_MUX()
            End If
            Return pvt_TEST_MUX1
        End Get
        Set
            ' Last of the sixteen mux fields. It follows the same store, write, notify order.
            pvt_TEST_MUX1 = Value
            If IoInterface.IsOpen Then
                write_TEST_MUX()
            End If
            NotifyPropertyChanged("TEST_MUX1")
        End Set
    End Property
#End Region

#Region "ADC_TEST"
    ''' <summary>
    ''' Reserved ADC_TEST bits, readable only. They are refreshed with the writable fields below.
    ''' </summary>
    Public ReadOnly Property RSV_ADC_TEST As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_TEST()
            End If
            Return pvt_RSV_ADC_TEST
        End Get
    End Property

    Public Property AOUT_SEL As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_TEST()
            End If
            Return pvt_AOUT_SEL
        End Get
        Set
            ' Setting AOUT_SEL before AOUT_EN sends the selection first. The enable follows in a
            ' second write_ADC_TEST.
            pvt_AOUT_SEL = Value
            If IoInterface.IsOpen Then
                write_ADC_TEST()
            End If
            NotifyPropertyChanged("AOUT_SEL")
        End Set
    End Property

    Public Property AOUT_EN As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_TEST()
            End If
            Return pvt_AOUT_EN
        End Get
        Set
            pvt_AOUT_EN = Value
            If IoInterface.IsOpen Then
                write_ADC_TEST()
            End If
            NotifyPropertyChanged("AOUT_EN")
        End Set
    End Property

    Public Property TD_LSB As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_TEST()
            End If
            Return pvt_TD_LSB
        End Get
        Set
            pvt_TD_LSB = Value
            If IoInterface.IsOpen Then
                write_ADC_TEST()
            End If
            NotifyPropertyChanged("TD_LSB")
        End Set
    End Property

    Public Property CHOPPER_EN As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_TEST()
            End If
            Return pvt_CHOPPER_EN
        End Get
        Set
            ' Each ADC_TEST setter writes immediately. There is no way here to combine several
            ' field changes into one write.
            pvt_CHOPPER_EN = Value
            If IoInterface.IsOpen Then
                write_ADC_TEST()
            End If
            NotifyPropertyChanged("CHOPPER_EN")
        End Set
    End Property

    Public Property ADC_I_X2 As UShort
        Get
            If IoInterface.IsOpen Then
                read_ADC_TEST()
            End If
            Return pvt_ADC_I_X2
        End Get
        Set
            pvt_ADC_I_X2 = Value
            If IoInterface.IsOpen Then
                write_ADC_TEST()
            End If
            NotifyPropertyChanged("ADC_I_X2")
        End Set
    End Property
#End Region

#Region "TEMP_DATA"
    ''' <summary>
    ''' Read-only fields of TEMP_DATA, each refreshed by its own read_TEMP_DATA call.
    ''' </summary>
    Public ReadOnly Property RSV_TEMP As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEMP_DATA()
            End If
            Return pvt_RSV_TEMP
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TEMP As UShort
        Get
            ' Checking ADC_DONE_TEMP and then reading DATA_TEMP takes two separate reads. The data
            ' can therefore come from a later transfer than the done flag.
            If IoInterface.IsOpen Then
                read_TEMP_DATA()
            End If
            Return pvt_ADC_DONE_TEMP
        End Get
    End Property

    Public ReadOnly Property DATA_TEMP As UShort
        Get
            If IoInterface.IsOpen Then
                read_TEMP_DATA()
            End If
            Return pvt_DATA_TEMP
        End Get
    End Property
#End Region

#Region "TMUX_DATA"
    ''' <summary>
    ''' read_TMUX_DATA takes an index, and each getter passes the one matching its suffix. For
    ''' example, DATA_TMUX_3 calls read_TMUX_DATA(3) and returns pvt_DATA_TMUX_3.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_1 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TMUX_DATA(1)
            End If
            Return pvt_RSV_TMUX_1
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_1 As UShort
        Get
            If IoInterface.IsOpen Then
                ' Like the TEMP_DATA pair, the done flag and DATA_TMUX_1 are fetched by separate
                ' reads. A set flag does not guarantee the data comes from the same transfer.
                read_TMUX_DATA(1)
            End If
            Return pvt_ADC_DONE_TMUX_1
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_1 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TMUX_DATA(1)
            End If
            Return pvt_DATA_TMUX_1
        End Get
    End Property

    Public ReadOnly Property RSV_TMUX_2 As UShort
        Get
            If IoInterface.IsOpen Then
                ' Index 2 selects the second set. Passing the wrong index here would refresh
                ' another set while returning a stale pvt_RSV_TMUX_2.
                read_TMUX_DATA(2)
            End If
            Return pvt_RSV_TMUX_2
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_2 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TMUX_DATA(2)
            End If
            Return pvt_ADC_DONE_TMUX_2
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_2 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TMUX_DATA(2)
            End If
            Return pvt_DATA_TMUX_2
        End Get
    End Property

    Public ReadOnly Property RSV_TMUX_3 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TMUX_DATA(3)
            End If
            Return pvt_RSV_TMUX_3
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_3 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TMUX_DATA(3)
            End If
            Return pvt_ADC_DONE_TMUX_3
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_3 As UShort
        Get
            If IoInterface.IsOpen Then
                read_TMUX_DATA(3)
            End If
            Return pvt_DATA_TMUX_3
        End Get
    End Property

    Public ReadOnly Property RSV_TMUX_4 As UShort
        Get
            If IoInterface.IsOpen Then
                ' Index 4 follows the same pattern as 1 to 3, with the getter returning the cached
                ' field for that index.
                read_TMUX_DATA(4)
            End If
            Return pvt_RSV_TMUX_4
        End Get
    End Property

#End Region

End Class
