Imports System.ComponentModel
Imports IDTftdi.IDTftdi.generalSerialClass
Imports IDTftdi.IDTftdi.FTDI_CNTR_LIB


Partial Public Class F61xx
    Implements INotifyPropertyChanged


#Region "Constructors and enitity handles "

    Public ReadOnly Property IsOpen As Boolean = False
    Public ReadOnly Property HasValidDriverHandle As Boolean = True

    ''' <summary>
    ''' Both configurations are passed ByRef, so an assignment to either parameter inside this
    ''' constructor replaces the caller's variable.
    ''' </summary>
    Public Sub New(ByRef ioConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION, ByRef IoLevelShifterConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION)
        ' Field initializers, including the register map and both name lists, have already run
        ' when the constructor body starts. SetDefaultValue runs last, after the I/O interface has
        ' been instantiated.
        defineDeviceStructures()
        InstantiateIoInterface(ioConfiguration, IoLevelShifterConfiguration)
        SetDefaultValue()
    End Sub

#End Region 'Constructors and enitity handles '

#Region "IO method variables "

#End Region 'IO method variables '

#Region "Collection initialization methods "

    ''' <summary>
    ''' This list holds the same 100 register names as the _REG_..._ADDR fields below, each without
    ''' the leading underscore. It is in string sort order, so CH_BIAS_10 comes before CH_BIAS_2,
    ''' and a name's position in the list says nothing about its address.
    ''' </summary>
    Private _RegPropertyNames As New Collections.Generic.List(Of String) From {
                                 "REG_ADC_CTRL_ADDR", "REG_ADC_TEST_ADDR", "REG_CHIP_ID_VER_ADDR", "REG_CH_BIAS_1_ADDR", "REG_CH_BIAS_10_ADDR",
                                 "REG_CH_BIAS_11_ADDR", "REG_CH_BIAS_12_ADDR", "REG_CH_BIAS_13_ADDR", "REG_CH_BIAS_14_ADDR", "REG_CH_BIAS_15_ADDR",
                                 "REG_CH_BIAS_16_ADDR", "REG_CH_BIAS_2_ADDR", "REG_CH_BIAS_3_ADDR", "REG_CH_BIAS_4_ADDR", "REG_CH_BIAS_5_ADDR",
                                 "REG_CH_BIAS_6_ADDR", "REG_CH_BIAS_7_ADDR", "REG_CH_BIAS_8_ADDR", "REG_CH_BIAS_9_ADDR", "REG_CH_CTRL_1_ADDR",
                                 "REG_CH_CTRL_10_ADDR", "REG_CH_CTRL_11_ADDR", "REG_CH_CTRL_12_ADDR", "REG_CH_CTRL_13_ADDR", "REG_CH_CTRL_14_ADDR",
                                 "REG_CH_CTRL_15_ADDR", "REG_CH_CTRL_16_ADDR", "REG_CH_CTRL_2_ADDR", "REG_CH_CTRL_3_ADDR", "REG_CH_CTRL_4_ADDR",
                                 "REG_CH_CTRL_5_ADDR", "REG_CH_CTRL_6_ADDR", "REG_CH_CTRL_7_ADDR", "REG_CH_CTRL_8_ADDR", "REG_CH_CTRL_9_ADDR",
                                 "REG_CH_SET_1_ADDR", "REG_CH_SET_10_ADDR", "REG_CH_SET_11_ADDR", "REG_CH_SET_12_ADDR", "REG_CH_SET_13_ADDR",
                                 "REG_CH_SET_14_ADDR", "REG_CH_SET_15_ADDR", "REG_CH_SET_16_ADDR", "REG_CH_SET_2_ADDR", "REG_CH_SET_3_ADDR",
                                 "REG_CH_SET_4_ADDR", "REG_CH_SET_5_ADDR", "REG_CH_SET_6_ADDR", "REG_CH_SET_7_ADDR", "REG_CH_SET_8_ADDR",
                                 "REG_CH_SET_9_ADDR", "REG_CH_SPARE_1_ADDR", "REG_CH_SPARE_10_ADDR", "REG_CH_SPARE_11_ADDR", "REG_CH_SPARE_12_ADDR",
                                 "REG_CH_SPARE_13_ADDR", "REG_CH_SPARE_14_ADDR", "REG_CH_SPARE_15_ADDR", "REG_CH_SPARE_16_ADDR", "REG_CH_SPARE_2_ADDR",
                                 "REG_CH_SPARE_3_ADDR", "REG_CH_SPARE_4_ADDR", "REG_CH_SPARE_5_ADDR", "REG_CH_SPARE_6_ADDR", "REG_CH_SPARE_7_ADDR",
                                 "REG_CH_SPARE_8_ADDR", "REG_CH_SPARE_9_ADDR", "REG_CLK_CTRL_ADDR", "REG_CRC_RESULT_ADDR", "REG_CTRL_CFG_ADDR",
                                 "REG_LNA_IREF_1_ADDR", "REG_LNA_IREF_2_ADDR", "REG_LNA_IREF_3_ADDR", "REG_LNA_IREF_4_ADDR", "REG_MO_MEM_ACT_ADDR",
                                 "REG_PCM_CTRL_ADDR", "REG_PCM_DATA_1_ADDR", "REG_PCM_DATA_2_ADDR", "REG_PCM_DATA_3_ADDR", "REG_PTAT_BIAS_CFG_ADDR",
                                 "REG_SCRATCH_ADDR", "REG_TEMP_DATA_ADDR", "REG_TEST_CTRL_ADDR", "REG_TEST_MUX_ADDR", "REG_TMUX_DATA_1_ADDR",
                                 "REG_TMUX_DATA_10_ADDR", "REG_TMUX_DATA_11_ADDR", "REG_TMUX_DATA_12_ADDR", "REG_TMUX_DATA_13_ADDR", "REG_TMUX_DATA_14_ADDR",
                                 "REG_TMUX_DATA_15_ADDR", "REG_TMUX_DATA_16_ADDR", "REG_TMUX_DATA_2_ADDR", "REG_TMUX_DATA_3_ADDR", "REG_TMUX_DATA_4_ADDR",
                                 "REG_TMUX_DATA_5_ADDR", "REG_TMUX_DATA_6_ADDR", "REG_TMUX_DATA_7_ADDR", "REG_TMUX_DATA_8_ADDR", "REG_TMUX_DATA_9_ADDR"
                                }

    ''' <summary>
    ''' These address fields are mutable instance fields, not constants, so each F61xx instance
    ''' carries its own copy of the map.
    ''' </summary>
    Private _REG_ADC_CTRL_ADDR As UInt32 = 6
    Private _REG_ADC_TEST_ADDR As UInt32 = 10
    Private _REG_CHIP_ID_VER_ADDR As UInt32 = 4
    ''' <summary>
    ''' Each channel n owns four consecutive addresses starting at 32 + 4*(n-1): BIAS, then CTRL at
    ''' +1, SET at +2 and SPARE at +3. Channel 10 gives 32 + 36 = 68, so its CTRL, SET and SPARE
    ''' registers sit at 69, 70 and 71. Channel 16 ends the block at 95.
    ''' </summary>
    Private _REG_CH_BIAS_1_ADDR As UInt32 = 32
    Private _REG_CH_BIAS_10_ADDR As UInt32 = 68
    Private _REG_CH_BIAS_11_ADDR As UInt32 = 72
    Private _REG_CH_BIAS_12_ADDR As UInt32 = 76
    Private _REG_CH_BIAS_13_ADDR As UInt32 = 80
    Private _REG_CH_BIAS_14_ADDR As UInt32 = 84
    Private _REG_CH_BIAS_15_ADDR As UInt32 = 88
    Private _REG_CH_BIAS_16_ADDR As UInt32 = 92
    Private _REG_CH_BIAS_2_ADDR As UInt32 = 36
    Private _REG_CH_BIAS_3_ADDR As UInt32 = 40
    Private _REG_CH_BIAS_4_ADDR As UInt32 = 44
    Private _REG_CH_BIAS_5_ADDR As UInt32 = 48
    Private _REG_CH_BIAS_6_ADDR As UInt32 = 52
    Private _REG_CH_BIAS_7_ADDR As UInt32 = 56
    Private _REG_CH_BIAS_8_ADDR As UInt32 = 60
    Private _REG_CH_BIAS_9_ADDR As UInt32 = 64
    ''' <summary>
    ''' CTRL for channel n sits at 33 + 4*(n-1), one address above that channel's BIAS. Channel 5
    ''' gives 33 + 16 = 49.
    ''' </summary>
    Private _REG_CH_CTRL_1_ADDR As UInt32 = 33
    Private _REG_CH_CTRL_10_ADDR As UInt32 = 69
    Private _REG_CH_CTRL_11_ADDR As UInt32 = 73
    Private _REG_CH_CTRL_12_ADDR As UInt32 = 77
    Private _REG_CH_CTRL_13_ADDR As UInt32 = 81
    Private _REG_CH_CTRL_14_ADDR As UInt32 = 85
    Private _REG_CH_CTRL_15_ADDR As UInt32 = 89
    Private _REG_CH_CTRL_16_ADDR As UInt32 = 93
    Private _REG_CH_CTRL_2_ADDR As UInt32 = 37
    Private _REG_CH_CTRL_3_ADDR As UInt32 = 41
    Private _REG_CH_CTRL_4_ADDR As UInt32 = 45
    Private _REG_CH_CTRL_5_ADDR As UInt32 = 49
    Private _REG_CH_CTRL_6_ADDR As UInt32 = 53
    Private _REG_CH_CTRL_7_ADDR As UInt32 = 57
    Private _REG_CH_CTRL_8_ADDR As UInt32 = 61
    Private _REG_CH_CTRL_9_ADDR As UInt32 = 65
    ''' <summary>
    ''' SET for channel n sits at 34 + 4*(n-1). Channel 16 gives 34 + 60 = 94.
    ''' </summary>
    Private _REG_CH_SET_1_ADDR As UInt32 = 34
    Private _REG_CH_SET_10_ADDR As UInt32 = 70
    Private _REG_CH_SET_11_ADDR As UInt32 = 74
    Private _REG_CH_SET_12_ADDR As UInt32 = 78
    Private _REG_CH_SET_13_ADDR As UInt32 = 82
    Private _REG_CH_SET_14_ADDR As UInt32 = 86
    Private _REG_CH_SET_15_ADDR As UInt32 = 90
    Private _REG_CH_SET_16_ADDR As UInt32 = 94
    Private _REG_CH_SET_2_ADDR As UInt32 = 38
    Private _REG_CH_SET_3_ADDR As UInt32 = 42
    Private _REG_CH_SET_4_ADDR As UInt32 = 46
    Private _REG_CH_SET_5_ADDR As UInt32 = 50
    Private _REG_CH_SET_6_ADDR As UInt32 = 54
    Private _REG_CH_SET_7_ADDR As UInt32 = 58
    Private _REG_CH_SET_8_ADDR As UInt32 = 62
    Private _REG_CH_SET_9_ADDR As UInt32 = 66
    ''' <summary>
    ''' SPARE for channel n sits at 35 + 4*(n-1), the last of the channel's four. Channel 9 gives 35
    ''' + 32 = 67.
    ''' </summary>
    Private _REG_CH_SPARE_1_ADDR As UInt32 = 35
    Private _REG_CH_SPARE_10_ADDR As UInt32 = 71
    Private _REG_CH_SPARE_11_ADDR As UInt32 = 75
    Private _REG_CH_SPARE_12_ADDR As UInt32 = 79
    Private _REG_CH_SPARE_13_ADDR As UInt32 = 83
    Private _REG_CH_SPARE_14_ADDR As UInt32 = 87
    Private _REG_CH_SPARE_15_ADDR As UInt32 = 91
    Private _REG_CH_SPARE_16_ADDR As UInt32 = 95
    Private _REG_CH_SPARE_2_ADDR As UInt32 = 39
    Private _REG_CH_SPARE_3_ADDR As UInt32 = 43
    Private _REG_CH_SPARE_4_ADDR As UInt32 = 47
    Private _REG_CH_SPARE_5_ADDR As UInt32 = 51
    Private _REG_CH_SPARE_6_ADDR As UInt32 = 55
    Private _REG_CH_SPARE_7_ADDR As UInt32 = 59
    Private _REG_CH_SPARE_8_ADDR As UInt32 = 63
    Private _REG_CH_SPARE_9_ADDR As UInt32 = 67
    Private _REG_CLK_CTRL_ADDR As UInt32 = 5
    Private _REG_CRC_RESULT_ADDR As UInt32 = 8
    ''' <summary>
    ''' Addresses 0 to 11 hold the chip-wide registers. No register in this map uses 12 to 15, 96 to
    ''' 99 or 104.
    ''' </summary>
    Private _REG_CTRL_CFG_ADDR As UInt32 = 0
    ''' <summary>
    ''' The four LNA_IREF registers take 105 to 108, after the PCM registers at 100 to 103.
    ''' </summary>
    Private _REG_LNA_IREF_1_ADDR As UInt32 = 105
    Private _REG_LNA_IREF_2_ADDR As UInt32 = 106
    Private _REG_LNA_IREF_3_ADDR As UInt32 = 107
    Private _REG_LNA_IREF_4_ADDR As UInt32 = 108
    Private _REG_MO_MEM_ACT_ADDR As UInt32 = 3
    Private _REG_PCM_CTRL_ADDR As UInt32 = 100
    Private _REG_PCM_DATA_1_ADDR As UInt32 = 101
    Private _REG_PCM_DATA_2_ADDR As UInt32 = 102
    Private _REG_PCM_DATA_3_ADDR As UInt32 = 103
    Private _REG_PTAT_BIAS_CFG_ADDR As UInt32 = 1
    Private _REG_SCRATCH_ADDR As UInt32 = 2
    Private _REG_TEMP_DATA_ADDR As UInt32 = 11
    Private _REG_TEST_CTRL_ADDR As UInt32 = 7
    Private _REG_TEST_MUX_ADDR As UInt32 = 9
    ''' <summary>
    ''' TMUX_DATA_n sits at 15 + n, so the sixteen registers fill 16 to 31, directly below the first
    ''' channel block at 32. TMUX_DATA_10 gives 15 + 10 = 25.
    ''' </summary>
    Private _REG_TMUX_DATA_1_ADDR As UInt32 = 16
    Private _REG_TMUX_DATA_10_ADDR As UInt32 = 25
    Private _REG_TMUX_DATA_11_ADDR As UInt32 = 26
    Private _REG_TMUX_DATA_12_ADDR As UInt32 = 27
    Private _REG_TMUX_DATA_13_ADDR As UInt32 = 28
    Private _REG_TMUX_DATA_14_ADDR As UInt32 = 29
    Private _REG_TMUX_DATA_15_ADDR As UInt32 = 30
    Private _REG_TMUX_DATA_16_ADDR As UInt32 = 31
    Private _REG_TMUX_DATA_2_ADDR As UInt32 = 17
    Private _REG_TMUX_DATA_3_ADDR As UInt32 = 18
    Private _REG_TMUX_DATA_4_ADDR As UInt32 = 19
    Private _REG_TMUX_DATA_5_ADDR As UInt32 = 20
    Private _REG_TMUX_DATA_6_ADDR As UInt32 = 21
    Private _REG_TMUX_DATA_7_ADDR As UInt32 = 22
    Private _REG_TMUX_DATA_8_ADDR As UInt32 = 23
    Private _REG_TMUX_DATA_9_ADDR As UInt32 = 24

    ''' <summary>
    ''' MODE_GPIO starts at 1 and the four LNA enable levels at 0. These five are the only entries
    ''' in settingsFileFields that are not register fields.
    ''' </summary>
    Private pvt_MODE_GPIO As Integer = 1
    Private pvt_LNA1_ENABLE_GPIO As Integer = 0
    Private pvt_LNA2_ENABLE_GPIO As Integer = 0
    Private pvt_LNA3_ENABLE_GPIO As Integer = 0
    Private pvt_LNA4_ENABLE_GPIO As Integer = 0

    'register address/property  map

    Private chipAddress As UInt16 = 0
    ''' <summary>
    ''' Each name here is a pvt_ field without the prefix. The register fields follow their
    ''' declaration order, and the five GPIO levels come last. The chip ID and version fields are
    ''' left out, along with ACTIVE_MODE and the other active-state fields, SRAM_DONE, SRAM_ERR and
    ''' CRC_RESULT. The done and data fields of TEMP and TMUX and the PCM_DATA_n fields are also
    ''' omitted. So are the RSV_ fields of the control-config, clock, ADC, test, temperature, TMUX,
    ''' PCM and LNA_IREF registers. TEMP itself and the RSV_PTAT, RSV_CTRL_n, RSV_CH_SET_n and
    ''' RSV_SPARE_n fields are kept.
    ''' </summary>
    Private settingsFileFields As New Collections.Generic.List(Of String) From {
"GLOBAL_PWD",
"SCAN_MODE",
"SA_INDEX",
"RSV_PTAT_15_12",
"MB_PT2_SLOPE",
"MB_PT2_EN",
"MB_PT_ADJ",
"RSV_PTAT_4",
"MB_EN",
"RSV_PTAT_2",
"MB_BG_SEL",
"MB_R_SEL",
"SCRATCH",
"BASE_CLK_CTRL",
"ADC_CLK_HIGH",
"ADC_CLK_LOW",
"OSC_FREQ",
"OSC_EN",
"TEST_MUX",
"TEMP",
"IO_TEST",
"SRAM_CRC",
"SRAM_BIST",
"SRAM_INIT",
"TEST_MUX16",
"TEST_MUX15",
"TEST_MUX14",
"TEST_MUX13",
"TEST_MUX12",
"TEST_MUX11",
"TEST_MUX10",
"TEST_MUX9",
"TEST_MUX8",
"TEST_MUX7",
"TEST_MUX6",
"TEST_MUX5",
"TEST_MUX4",
"TEST_MUX3",
"TEST_MUX2",
"TEST_MUX1",
"AOUT_SEL",
"AOUT_EN",
"TD_LSB",
"CHOPPER_EN",
"ADC_I_X2",
"LNA_BIAS_1",
"VGA_BIAS_1",
"PS_BIAS_1",
"ATT_BIAS_1",
"CH_BIAS_1",
"LNA_BIAS_2",
"VGA_BIAS_2",
"PS_BIAS_2",
"ATT_BIAS_2",
"CH_BIAS_2",
"LNA_BIAS_3",
"VGA_BIAS_3",
"PS_BIAS_3",
"ATT_BIAS_3",
"CH_BIAS_3",
"LNA_BIAS_4",
"VGA_BIAS_4",
"PS_BIAS_4",
"ATT_BIAS_4",
"CH_BIAS_4",
"LNA_BIAS_5",
"VGA_BIAS_5",
"PS_BIAS_5",
"ATT_BIAS_5",
"CH_BIAS_5",
"LNA_BIAS_6",
"VGA_BIAS_6",
"PS_BIAS_6",
"ATT_BIAS_6",
"CH_BIAS_6",
"LNA_BIAS_7",
"VGA_BIAS_7",
"PS_BIAS_7",
"ATT_BIAS_7",
"CH_BIAS_7",
"LNA_BIAS_8",
"VGA_BIAS_8",
"PS_BIAS_8",
"ATT_BIAS_8",
"CH_BIAS_8",
"LNA_BIAS_9",
"VGA_BIAS_9",
"PS_BIAS_9",
"ATT_BIAS_9",
"CH_BIAS_9",
"LNA_BIAS_10",
"VGA_BIAS_10",
"PS_BIAS_10",
"ATT_BIAS_10",
"CH_BIAS_10",
"LNA_BIAS_11",
"VGA_BIAS_11",
"PS_BIAS_11",
"ATT_BIAS_11",
"CH_BIAS_11",
"LNA_BIAS_12",
"VGA_BIAS_12",
"PS_BIAS_12",
"ATT_BIAS_12",
"CH_BIAS_12",
"LNA_BIAS_13",
"VGA_BIAS_13",
"PS_BIAS_13",
"ATT_BIAS_13",
"CH_BIAS_13",
"LNA_BIAS_14",
"VGA_BIAS_14",
"PS_BIAS_14",
"ATT_BIAS_14",
"CH_BIAS_14",
"LNA_BIAS_15",
"VGA_BIAS_15",
"PS_BIAS_15",
"ATT_BIAS_15",
"CH_BIAS_15",
"LNA_BIAS_16",
"VGA_BIAS_16",
"PS_BIAS_16",
"ATT_BIAS_16",
"CH_BIAS_16",
"RSV_CTRL_1",
"PT_EN_1",
"ATT_BITS_1",
"PS_PHT_1",
"CH_MODE_1",
"LNA_MODE_1",
"PS_MODE_1",
"ATT_MODE_1",
"LNA_EN_1",
"VGA_EN_1",
"PS_EN_1",
"ATT_EN_1",
"RSV_CTRL_2",
"PT_EN_2",
"ATT_BITS_2",
"PS_PHT_2",
"CH_MODE_2",
"LNA_MODE_2",
"PS_MODE_2",
"ATT_MODE_2",
"LNA_EN_2",
"VGA_EN_2",
"PS_EN_2",
"ATT_EN_2",
"RSV_CTRL_3",
"PT_EN_3",
"ATT_BITS_3",
"PS_PHT_3",
"CH_MODE_3",
"LNA_MODE_3",
"PS_MODE_3",
"ATT_MODE_3",
"LNA_EN_3",
"VGA_EN_3",
"PS_EN_3",
"ATT_EN_3",
"RSV_CTRL_4",
"PT_EN_4",
"ATT_BITS_4",
"PS_PHT_4",
"CH_MODE_4",
"LNA_MODE_4",
"PS_MODE_4",
"ATT_MODE_4",
"LNA_EN_4",
"VGA_EN_4",
"PS_EN_4",
"ATT_EN_4",
"RSV_CTRL_5",
"PT_EN_5",
"ATT_BITS_5",
"PS_PHT_5",
"CH_MODE_5",
"LNA_MODE_5",
"PS_MODE_5",
"ATT_MODE_5",
"LNA_EN_5",
"VGA_EN_5",
"PS_EN_5",
"ATT_EN_5",
"RSV_CTRL_6",
"PT_EN_6",
"ATT_BITS_6",
"PS_PHT_6",
"CH_MODE_6",
"LNA_MODE_6",
"PS_MODE_6",
"ATT_MODE_6",
"LNA_EN_6",
"VGA_EN_6",
"PS_EN_6",
"ATT_EN_6",
"RSV_CTRL_7",
"PT_EN_7",
"ATT_BITS_7",
"PS_PHT_7",
"CH_MODE_7",
"LNA_MODE_7",
"PS_MODE_7",
"ATT_MODE_7",
"LNA_EN_7",
"VGA_EN_7",
"PS_EN_7",
"ATT_EN_7",
"RSV_CTRL_8",
"PT_EN_8",
"ATT_BITS_8",
"PS_PHT_8",
"CH_MODE_8",
"LNA_MODE_8",
"PS_MODE_8",
"ATT_MODE_8",
"LNA_EN_8",
"VGA_EN_8",
"PS_EN_8",
"ATT_EN_8",
"RSV_CTRL_9",
"PT_EN_9",
"ATT_BITS_9",
"PS_PHT_9",
"CH_MODE_9",
"LNA_MODE_9",
"PS_MODE_9",
"ATT_MODE_9",
"LNA_EN_9",
"VGA_EN_9",
"PS_EN_9",
"ATT_EN_9",
"RSV_CTRL_10",
"PT_EN_10",
"ATT_BITS_10",
"PS_PHT_10",
"CH_MODE_10",
"LNA_MODE_10",
"PS_MODE_10",
"ATT_MODE_10",
"LNA_EN_10",
"VGA_EN_10",
"PS_EN_10",
"ATT_EN_10",
"RSV_CTRL_11",
"PT_EN_11",
"ATT_BITS_11",
"PS_PHT_11",
"CH_MODE_11",
"LNA_MODE_11",
"PS_MODE_11",
"ATT_MODE_11",
"LNA_EN_11",
"VGA_EN_11",
"PS_EN_11",
"ATT_EN_11",
"RSV_CTRL_12",
"PT_EN_12",
"ATT_BITS_12",
"PS_PHT_12",
"CH_MODE_12",
"LNA_MODE_12",
"PS_MODE_12",
"ATT_MODE_12",
"LNA_EN_12",
"VGA_EN_12",
"PS_EN_12",
"ATT_EN_12",
"RSV_CTRL_13",
"PT_EN_13",
"ATT_BITS_13",
"PS_PHT_13",
"CH_MODE_13",
"LNA_MODE_13",
"PS_MODE_13",
"ATT_MODE_13",
"LNA_EN_13",
"VGA_EN_13",
"PS_EN_13",
"ATT_EN_13",
"RSV_CTRL_14",
"PT_EN_14",
"ATT_BITS_14",
"PS_PHT_14",
"CH_MODE_14",
"LNA_MODE_14",
"PS_MODE_14",
"ATT_MODE_14",
"LNA_EN_14",
"VGA_EN_14",
"PS_EN_14",
"ATT_EN_14",
"RSV_CTRL_15",
"PT_EN_15",
"ATT_BITS_15",
"PS_PHT_15",
"CH_MODE_15",
"LNA_MODE_15",
"PS_MODE_15",
"ATT_MODE_15",
"LNA_EN_15",
"VGA_EN_15",
"PS_EN_15",
"ATT_EN_15",
"RSV_CTRL_16",
"PT_EN_16",
"ATT_BITS_16",
"PS_PHT_16",
"CH_MODE_16",
"LNA_MODE_16",
"PS_MODE_16",
"ATT_MODE_16",
"LNA_EN_16",
"VGA_EN_16",
"PS_EN_16",
"ATT_EN_16",
"PS_SET_1",
"VGA_SET_1",
"LNA_SW_1",
"RSV_CH_SET_1",
"CH_PWD_1",
"PS_SET_2",
"VGA_SET_2",
"LNA_SW_2",
"RSV_CH_SET_2",
"CH_PWD_2",
"PS_SET_3",
"VGA_SET_3",
"LNA_SW_3",
"RSV_CH_SET_3",
"CH_PWD_3",
"PS_SET_4",
"VGA_SET_4",
"LNA_SW_4",
"RSV_CH_SET_4",
"CH_PWD_4",
"PS_SET_5",
"VGA_SET_5",
"LNA_SW_5",
"RSV_CH_SET_5",
"CH_PWD_5",
"PS_SET_6",
"VGA_SET_6",
"LNA_SW_6",
"RSV_CH_SET_6",
"CH_PWD_6",
"PS_SET_7",
"VGA_SET_7",
"LNA_SW_7",
"RSV_CH_SET_7",
"CH_PWD_7",
"PS_SET_8",
"VGA_SET_8",
"LNA_SW_8",
"RSV_CH_SET_8",
"CH_PWD_8",
"PS_SET_9",
"VGA_SET_9",
"LNA_SW_9",
"RSV_CH_SET_9",
"CH_PWD_9",
"PS_SET_10",
"VGA_SET_10",
"LNA_SW_10",
"RSV_CH_SET_10",
"CH_PWD_10",
"PS_SET_11",
"VGA_SET_11",
"LNA_SW_11",
"RSV_CH_SET_11",
"CH_PWD_11",
"PS_SET_12",
"VGA_SET_12",
"LNA_SW_12",
"RSV_CH_SET_12",
"CH_PWD_12",
"PS_SET_13",
"VGA_SET_13",
"LNA_SW_13",
"RSV_CH_SET_13",
"CH_PWD_13",
"PS_SET_14",
"VGA_SET_14",
"LNA_SW_14",
"RSV_CH_SET_14",
"CH_PWD_14",
"PS_SET_15",
"VGA_SET_15",
"LNA_SW_15",
"RSV_CH_SET_15",
"CH_PWD_15",
"PS_SET_16",
"VGA_SET_16",
"LNA_SW_16",
"RSV_CH_SET_16",
"CH_PWD_16",
"RSV_SPARE_1",
"RSV_SPARE_2",
"RSV_SPARE_3",
"RSV_SPARE_4",
"RSV_SPARE_5",
"RSV_SPARE_6",
"RSV_SPARE_7",
"RSV_SPARE_8",
"RSV_SPARE_9",
"RSV_SPARE_10",
"RSV_SPARE_11",
"RSV_SPARE_12",
"RSV_SPARE_13",
"RSV_SPARE_14",
"RSV_SPARE_15",
"RSV_SPARE_16",
"PCM_CLK_DIV",
"PCM_CH_SEL",
"PCM_START",
"LNA_IREF_SHUTDOWN",
"LNA_IREF_CONT_1",
"LNA_IREF_MULT",
"LNA_IREF_CONT_2",
"LNA_IREF_CONT_3",
"LNA_IREF_CONT_4",
"MODE_GPIO",
"LNA1_ENABLE_GPIO",
"LNA2_ENABLE_GPIO",
"LNA3_ENABLE_GPIO",
"LNA4_ENABLE_GPIO"
}


#End Region 'Collection initialization methods '

End Class
