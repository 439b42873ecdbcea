' Holds the settings and lookup data for driving an F61xx-family chip through the FtdiMpsseSpi
' wrapper. These cover the GPIO bit positions for mode, trigger, reset and four LNA enables, the
' chip address, the chip select and a read-back flag. A long run of read-only properties exposes
' register addresses and default high-bus idle value and direction bytes, each returning a stored
' byte, so changing an address means changing its backing field, not its property.
' defineDeviceStructures builds the DEVICES table, indexed by the F61XX_DEVICE enum, and must run
' before DEVICES is read, since until then the array is Nothing. SUPPORTED_DEVICES lists the same
' enum's names, so the list and the six-slot table line up only while the enum's values are
' exactly 0 through 5.
Partial Public Class F61xx
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Per-part option table indexed by the integer value of F61XX_DEVICE; it stays Nothing until
    ''' defineDeviceStructures allocates and fills it.
    ''' </summary>
    Private DEVICES() As DeviceOptions

    ''' <summary>
    ''' These are bit positions, not masks: the defaults 4, 2, 0 and 7, 5, 3, 1 are seven distinct
    ''' values in 0..7, so each fits one bit of an 8-bit byte; as a mask, bit 4 is 1 &lt;&lt; 4 =
    ''' &amp;H10.
    ''' </summary>
    Private _MODE_GPIO_BIT_NUMBER As Byte = 4
    ''' <summary>
    ''' Private with a setter, so only code inside this class can move the mode bit, and nothing
    ''' checks that a new value stays within 0..7.
    ''' </summary>
    Private Property MODE_GPIO_BIT_NUMBER As Byte
        Get
            Return Me._MODE_GPIO_BIT_NUMBER
        End Get
        Set(value As Byte)
            Me._MODE_GPIO_BIT_NUMBER = value
        End Set
    End Property

    ''' <summary>
    ''' Default position 2 corresponds to mask 1 &lt;&lt; 2 = &amp;H04.
    ''' </summary>
    Private _TRIGGER_GPIO_BIT_NUMBER As Byte = 2
    Private Property TRIGGER_GPIO_BIT_NUMBER As Byte
        Get
            Return Me._TRIGGER_GPIO_BIT_NUMBER
        End Get
        Set(value As Byte)
            Me._TRIGGER_GPIO_BIT_NUMBER = value
        End Set
    End Property

    ''' <summary>
    ''' Default position 0 corresponds to mask &amp;H01, the lowest bit.
    ''' </summary>
    Private _RESET_GPIO_BIT_NUMBER As Byte = 0
    Private Property RESET_GPIO_BIT_NUMBER As Byte
        Get
            Return Me._RESET_GPIO_BIT_NUMBER
        End Get
        Set(value As Byte)
            Me._RESET_GPIO_BIT_NUMBER = value
        End Set
    End Property

    ''' <summary>
    ''' The four LNA enables take the odd positions 7, 5, 3, 1 in descending order with LNA1
    ''' highest, while mode, trigger and reset take the even positions 4, 2, 0; together they use
    ''' every bit from 0 to 7 except bit 6. LNA1 at bit 7 gives mask &amp;H80.
    ''' </summary>
    Private _GPIO_LNA1_ENABLE_BIT_NUMBER As Byte = 7
    Private Property GPIO_LNA1_ENABLE_BIT_NUMBER As Byte
        Get
            Return Me._GPIO_LNA1_ENABLE_BIT_NUMBER
        End Get
        Set(value As Byte)
            Me._GPIO_LNA1_ENABLE_BIT_NUMBER = value
        End Set
    End Property

    Private _GPIO_LNA2_ENABLE_BIT_NUMBER As Byte = 5
    Private Property GPIO_LNA2_ENABLE_BIT_NUMBER As Byte
        Get
            Return Me._GPIO_LNA2_ENABLE_BIT_NUMBER
        End Get
        Set(value As Byte)
            Me._GPIO_LNA2_ENABLE_BIT_NUMBER = value
        End Set
    End Property

    Private _GPIO_LNA3_ENABLE_BIT_NUMBER As Byte = 3
    Private Property GPIO_LNA3_ENABLE_BIT_NUMBER As Byte
        Get
            Return Me._GPIO_LNA3_ENABLE_BIT_NUMBER
        End Get
        Set(value As Byte)
            Me._GPIO_LNA3_ENABLE_BIT_NUMBER = value
        End Set
    End Property

    ''' <summary>
    ''' LNA4 at bit 1 gives mask &amp;H02; combining all four LNA defaults yields &amp;H80 Or
    ''' &amp;H20 Or &amp;H08 Or &amp;H02 = &amp;HAA.
    ''' </summary>
    Private _GPIO_LNA4_ENABLE_BIT_NUMBER As Byte = 1
    Private Property GPIO_LNA4_ENABLE_BIT_NUMBER As Byte
        Get
            Return Me._GPIO_LNA4_ENABLE_BIT_NUMBER
        End Get
        Set(value As Byte)
            Me._GPIO_LNA4_ENABLE_BIT_NUMBER = value
        End Set
    End Property

    ''' <summary>
    ''' Plain flag with no checks; setting it does not itself open or close any connection and
    ''' raises no event here, so whoever changes the link state must also update this value.
    ''' </summary>
    Private _IsOpen As Boolean
    Public Property IsOpen As Boolean
        Get
            Return Me._IsOpen
        End Get
        Set(value As Boolean)
            Me._IsOpen = value
        End Set
    End Property

    ''' <summary>
    ''' Default idle level and direction bytes for the high bus; there is no setter, so these values
    ''' change only through their backing fields. The LEV_SHIFT pair below is a second, independent
    ''' value and direction pair.
    ''' </summary>
    Public ReadOnly Property DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte
        Get
            Return Me._DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_VALUE
        End Get
    End Property

    Public ReadOnly Property DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte
        Get
            Return Me._DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR
        End Get
    End Property

    Public ReadOnly Property DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE As Byte
        Get
            Return Me._DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE
        End Get
    End Property

    Public ReadOnly Property DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR As Byte
        Get
            Return Me._DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR
        End Get
    End Property

    ''' <summary>
    ''' Builds a new array on every read from Enum.GetNames, which orders names by underlying value.
    ''' Index i of the result therefore matches DEVICES(i) only while the enum values run 0..5
    ''' without gaps, and callers may modify the returned array without affecting later reads.
    ''' </summary>
    Public ReadOnly Property SUPPORTED_DEVICES As String()
        Get
            Return [Enum].GetNames(GetType(F61XX_DEVICE))
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored list itself, not a copy, so a caller that adds or removes names changes
    ''' what every later caller sees.
    ''' </summary>
    Public ReadOnly Property RegPropertyNames As List(Of String)
        Get
            Return Me._RegPropertyNames
        End Get
    End Property

    ''' <summary>
    ''' Register addresses are exposed privately and read-only, and each getter only forwards its
    ''' backing byte; no address is computed from a channel number, so each register must be reached
    ''' through its own property.
    ''' </summary>
    Private ReadOnly Property REG_ADC_CTRL_ADDR As Byte
        Get
            Return Me._REG_ADC_CTRL_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_ADC_TEST_ADDR As Byte
        Get
            Return Me._REG_ADC_TEST_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CHIP_ID_VER_ADDR As Byte
        Get
            Return Me._REG_CHIP_ID_VER_ADDR
        End Get
    End Property

    ''' <summary>
    ''' The per-channel groups of sixteen (CH_BIAS, CH_CTRL, CH_SET, CH_SPARE, TMUX_DATA) appear in
    ''' text order 1, 10 to 16, then 2 to 9, so channel 2 follows channel 16 when scanning for a
    ''' register.
    ''' </summary>
    Private ReadOnly Property REG_CH_BIAS_1_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_1_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_10_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_10_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_11_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_11_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_12_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_12_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_13_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_13_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_14_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_14_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_15_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_15_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_16_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_16_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_2_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_2_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_3_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_3_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_4_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_4_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_5_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_5_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_6_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_6_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_7_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_7_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_8_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_8_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_BIAS_9_ADDR As Byte
        Get
            Return Me._REG_CH_BIAS_9_ADDR
        End Get
    End Property

    ''' <summary>
    ''' Sixteen control-register addresses, one per channel number, in the same text order as the
    ''' bias group above.
    ''' </summary>
    Private ReadOnly Property REG_CH_CTRL_1_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_1_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_10_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_10_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_11_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_11_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_12_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_12_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_13_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_13_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_14_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_14_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_15_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_15_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_16_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_16_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_2_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_2_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_3_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_3_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_4_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_4_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_5_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_5_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_6_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_6_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_7_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_7_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_8_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_8_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_CTRL_9_ADDR As Byte
        Get
            Return Me._REG_CH_CTRL_9_ADDR
        End Get
    End Property

    ''' <summary>
    ''' Sixteen CH_SET addresses, again ordered 1, 10..16, 2..9.
    ''' </summary>
    Private ReadOnly Property REG_CH_SET_1_ADDR As Byte
        Get
            Return Me._REG_CH_SET_1_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_10_ADDR As Byte
        Get
            Return Me._REG_CH_SET_10_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_11_ADDR As Byte
        Get
            Return Me._REG_CH_SET_11_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_12_ADDR As Byte
        Get
            Return Me._REG_CH_SET_12_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_13_ADDR As Byte
        Get
            Return Me._REG_CH_SET_13_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_14_ADDR As Byte
        Get
            Return Me._REG_CH_SET_14_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_15_ADDR As Byte
        Get
            Return Me._REG_CH_SET_15_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_16_ADDR As Byte
        Get
            Return Me._REG_CH_SET_16_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_2_ADDR As Byte
        Get
            Return Me._REG_CH_SET_2_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_3_ADDR As Byte
        Get
            Return Me._REG_CH_SET_3_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_4_ADDR As Byte
        Get
            Return Me._REG_CH_SET_4_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_5_ADDR As Byte
        Get
            Return Me._REG_CH_SET_5_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_6_ADDR As Byte
        Get
            Return Me._REG_CH_SET_6_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_7_ADDR As Byte
        Get
            Return Me._REG_CH_SET_7_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_8_ADDR As Byte
        Get
            Return Me._REG_CH_SET_8_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SET_9_ADDR As Byte
        Get
            Return Me._REG_CH_SET_9_ADDR
        End Get
    End Property

    ''' <summary>
    ''' Sixteen CH_SPARE addresses; like the other groups, there is no indexed accessor, so code
    ''' that loops over channels must map each channel number to the matching property itself.
    ''' </summary>
    Private ReadOnly Property REG_CH_SPARE_1_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_1_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_10_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_10_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_11_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_11_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_12_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_12_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_13_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_13_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_14_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_14_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_15_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_15_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_16_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_16_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_2_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_2_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_3_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_3_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_4_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_4_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_5_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_5_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_6_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_6_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_7_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_7_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_8_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_8_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CH_SPARE_9_ADDR As Byte
        Get
            Return Me._REG_CH_SPARE_9_ADDR
        End Get
    End Property

    ''' <summary>
    ''' Chip-wide registers follow, ordered alphabetically by name.
    ''' </summary>
    Private ReadOnly Property REG_CLK_CTRL_ADDR As Byte
        Get
            Return Me._REG_CLK_CTRL_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CRC_RESULT_ADDR As Byte
        Get
            Return Me._REG_CRC_RESULT_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_CTRL_CFG_ADDR As Byte
        Get
            Return Me._REG_CTRL_CFG_ADDR
        End Get
    End Property

    ''' <summary>
    ''' Four LNA_IREF addresses, the same count as the four LNA enable bit positions defined above.
    ''' </summary>
    Private ReadOnly Property REG_LNA_IREF_1_ADDR As Byte
        Get
            Return Me._REG_LNA_IREF_1_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_LNA_IREF_2_ADDR As Byte
        Get
            Return Me._REG_LNA_IREF_2_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_LNA_IREF_3_ADDR As Byte
        Get
            Return Me._REG_LNA_IREF_3_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_LNA_IREF_4_ADDR As Byte
        Get
            Return Me._REG_LNA_IREF_4_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_MO_MEM_ACT_ADDR As Byte
        Get
            Return Me._REG_MO_MEM_ACT_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_PCM_CTRL_ADDR As Byte
        Get
            Return Me._REG_PCM_CTRL_ADDR
        End Get
    End Property

    ''' <summary>
    ''' Three PCM_DATA addresses, numbered 1 to 3.
    ''' </summary>
    Private ReadOnly Property REG_PCM_DATA_1_ADDR As Byte
        Get
            Return Me._REG_PCM_DATA_1_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_PCM_DATA_2_ADDR As Byte
        Get
            Return Me._REG_PCM_DATA_2_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_PCM_DATA_3_ADDR As Byte
        Get
            Return Me._REG_PCM_DATA_3_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_PTAT_BIAS_CFG_ADDR As Byte
        Get
            Return Me._REG_PTAT_BIAS_CFG_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_SCRATCH_ADDR As Byte
        Get
            Return Me._REG_SCRATCH_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TEMP_DATA_ADDR As Byte
        Get
            Return Me._REG_TEMP_DATA_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TEST_CTRL_ADDR As Byte
        Get
            Return Me._REG_TEST_CTRL_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TEST_MUX_ADDR As Byte
        Get
            Return Me._REG_TEST_MUX_ADDR
        End Get
    End Property

    ''' <summary>
    ''' Sixteen TMUX_DATA addresses, the last per-channel group, in the same 1, 10..16, 2..9 order.
    ''' </summary>
    Private ReadOnly Property REG_TMUX_DATA_1_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_1_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_10_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_10_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_11_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_11_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_12_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_12_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_13_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_13_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_14_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_14_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_15_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_15_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_16_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_16_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_2_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_2_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_3_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_3_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_4_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_4_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_5_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_5_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_6_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_6_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_7_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_7_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_8_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_8_ADDR
        End Get
    End Property

    Private ReadOnly Property REG_TMUX_DATA_9_ADDR As Byte
        Get
            Return Me._REG_TMUX_DATA_9_ADDR
        End Get
    End Property

    ''' <summary>
    ''' Defaults to False; the setter only stores the value and raises no change notification.
    ''' </summary>
    Private _READBACK_EVERY_WRITE As Boolean
    Public Property READBACK_EVERY_WRITE As Boolean
        Get
            Return Me._READBACK_EVERY_WRITE
        End Get
        Set(value As Boolean)
            Me._READBACK_EVERY_WRITE = value
        End Set
    End Property

    ''' <summary>
    ''' Any byte value from 0 to 255 is accepted without checks; the default is 0 until it is set.
    ''' </summary>
    Private _chipAddress As Byte
    Public Property chipAddress As Byte
        Get
            Return Me._chipAddress
        End Get
        Set(value As Byte)
            Me._chipAddress = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to Cs0, so an instance whose chip select is never set uses that value.
    ''' </summary>
    Private _chipSelect As FtdiMpsseSpi.ChipSelect = FtdiMpsseSpi.ChipSelect.Cs0
    Public Property chipSelect As FtdiMpsseSpi.ChipSelect
        Get
            Return Me._chipSelect
        End Get
        Set(value As FtdiMpsseSpi.ChipSelect)
            Me._chipSelect = value
        End Set
    End Property


    ''' <summary>
    ''' Allocates and fills DEVICES with one DeviceOptions entry per part. It must run before any
    ''' lookup by F61XX_DEVICE, and calling it again rebuilds the table from scratch.
    ''' </summary>
    Private Sub defineDeviceStructures()
        ' An upper bound of 5 creates six slots, 0 to 5. Without Preserve, any earlier contents
        ' are dropped. Every enum value used as an index below must fall within 0..5, or the
        ' assignment throws IndexOutOfRangeException.
        ReDim DEVICES(5)

        ' F6121, F6122 and F6123 differ only in FREQ_BAND (1, 2 and 3) and DEVICE_TYPE; all six
        ' entries share MASK_VER 1, TX_RX_TRX 1 and NUM_CHANNELS 0.
        Me.DEVICES(F61XX_DEVICE.F6121) = New DeviceOptions With {
        .MASK_VER = 1,
        .CHIP_ID = 1,
        .TX_RX_TRX = 1,
        .NUM_CHANNELS = 0,
        .MODE = 1,
        .FREQ_BAND = 1,
        .DEVICE_TYPE = F61XX_DEVICE.F6121
        }

        Me.DEVICES(F61XX_DEVICE.F6122) = New DeviceOptions With {
.MASK_VER = 1,
.CHIP_ID = 1,
.TX_RX_TRX = 1,
.NUM_CHANNELS = 0,
.MODE = 1,
.FREQ_BAND = 2,
.DEVICE_TYPE = F61XX_DEVICE.F6122
}
        Me.DEVICES(F61XX_DEVICE.F6123) = New DeviceOptions With {
.MASK_VER = 1,
.CHIP_ID = 1,
.TX_RX_TRX = 1,
.NUM_CHANNELS = 0,
.MODE = 1,
.FREQ_BAND = 3,
.DEVICE_TYPE = F61XX_DEVICE.F6123
}
        ' F6202 is the only entry with CHIP_ID 0 and MODE 0; the other five use 1 for both.
        Me.DEVICES(F61XX_DEVICE.F6202) = New DeviceOptions With {
.MASK_VER = 1,
.CHIP_ID = 0,
.TX_RX_TRX = 1,
.NUM_CHANNELS = 0,
.MODE = 0,
.FREQ_BAND = 2,
.DEVICE_TYPE = F61XX_DEVICE.F6202
}
        ' F6212 carries the same field values as F6122 apart from DEVICE_TYPE, so code that
        ' selects behavior by these fields cannot tell the two apart.
        Me.DEVICES(F61XX_DEVICE.F6212) = New DeviceOptions With {
.MASK_VER = 1,
.CHIP_ID = 1,
.TX_RX_TRX = 1,
.NUM_CHANNELS = 0,
.MODE = 1,
.FREQ_BAND = 2,
.DEVICE_TYPE = F61XX_DEVICE.F6212
}
        ' F6222 also matches F6122 apart from DEVICE_TYPE. If the enum gains a seventh member, its
        ' name will appear in SUPPORTED_DEVICES, but the table will need both a larger ReDim bound
        ' and a new entry here.
        Me.DEVICES(F61XX_DEVICE.F6222) = New DeviceOptions With {
.MASK_VER = 1,
.CHIP_ID = 1,
.TX_RX_TRX = 1,
.NUM_CHANNELS = 0,
.MODE = 1,
.FREQ_BAND = 2,
.DEVICE_TYPE = F61XX_DEVICE.F6222
}


    End Sub


End Class
