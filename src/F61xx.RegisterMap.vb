' Holds the register map of the F61xx partial class and builds its two-channel FTDI I/O link at
' construction. The constructor runs defineDeviceStructures, fills one board configuration for
' channel A and one for channel B of an FT2232H, hands both to InstantiateIoInterface, then calls
' SetDefaultValue. _RegPropertyNames lists 100 register names, and each one matches one of the
' underscore-prefixed address fields below, which span addresses 0 to 108. settingsFileFields
' names the settings file keys, running from global settings through per-channel bias, control,
' set and spare fields to PCM, LNA reference and GPIO entries.
Option Explicit On

Imports System.IO
Imports System.ComponentModel

Partial Public Class F61xx
    Implements INotifyPropertyChanged  ' Data binding
#Region "Constructor"
    ''' <summary>
    ''' Takes no arguments and fixes every hardware choice here, so targeting another FTDI part or
    ''' channel means editing this constructor rather than passing values in.
    ''' </summary>
    Public Sub New()
        ' Called first, ahead of InstantiateIoInterface and SetDefaultValue; keep it first when
        ' reordering, because the later two calls run against whatever state it has set up.
        Me.defineDeviceStructures()
        ' Instantiate ioIntercace:
        Dim desiredIoConfig As New IDTftdi.FTDI_BOARD_CONFIGURATION
        ' A second, separate configuration object for the level-shifter link; both objects are
        ' filled field by field before either is passed on.
        Dim desiredLevelShifterConfig As New IDTftdi.FTDI_BOARD_CONFIGURATION
        ' Both configurations name the same device model, the FT2232H, whose two channels are told
        ' apart below by their A and B description values.
        desiredIoConfig.FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H
        ' Channel A of the part is chosen through a value of the product description enumeration.
        desiredIoConfig.FT_DESCRIPTION = IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A
        ' These two flags select matching by product description rather than by serial number, so
        ' the configuration names no particular unit.
        desiredIoConfig.FT_SPECIFY_SERIAL_NUMBER = False
        desiredIoConfig.FT_SPECIFY_PRODUCT_DESCRIPTION = True
        ' Left empty, in step with the serial flag being False two lines up.
        desiredIoConfig.FT_DESIRED_SERIAL = ""

        desiredLevelShifterConfig.FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H
        ' Channel B of the same part; everything else mirrors desiredIoConfig.
        desiredLevelShifterConfig.FT_DESCRIPTION = IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B
        ' Uses the same selection flags as channel A, so both channels are matched by description
        ' in the same way.
        desiredLevelShifterConfig.FT_SPECIFY_SERIAL_NUMBER = False
        desiredLevelShifterConfig.FT_SPECIFY_PRODUCT_DESCRIPTION = True
        desiredLevelShifterConfig.FT_DESIRED_SERIAL = ""

        ' Takes the channel A configuration as the first argument and the level-shifter one as the
        ' second; swapping the arguments would swap which channel plays which role.
        InstantiateIoInterface(desiredIoConfig, desiredLevelShifterConfig)
        ' Runs last, only after the interface setup call has returned.
        Me.SetDefaultValue()
    End Sub


#End Region

    ' FTDI:
    Private meType As Type = Nothing        ' Retains object type

    ' Private And Public Objects And properties:
    Protected IDT_fileVersion As String
    ''' <summary>
    ''' Holds a Version rather than text, so its major, minor and build parts compare numerically:
    ''' for example, 2.10 ranks above 2.9.
    ''' </summary>
    Protected ftdi_library As Version
    ''' <summary>
    ''' Two fields of the same IDTftdi type let two interface objects exist side by side; nothing in
    ''' this part of the class assigns either field, so each stays Nothing until other code sets it.
    ''' </summary>
    Protected BestIdt As IDTftdi ' Declare an object to our class, we can create more than 1 object of our class
    Protected Beam2Idt As IDTftdi ' Declare an object to our class, we can create more than 1 object of our class


#Region "Constructor and fields."
#End Region


#Region "REGISTERS INITIALIZATION (REGISTERS BLOCKS)"
    ''' <summary>
    ''' Sorted as plain text, so numbered names run 1, 10–16, 2–9 rather than in numeric order, and
    ''' the order says nothing about addresses. Each of the 100 entries equals an address field name
    ''' below with its leading underscore removed, so adding a register means adding both. ReadOnly
    ''' stops the list from being replaced, but not from being changed through Add or Remove.
    ''' </summary>
    Public ReadOnly Property _RegPropertyNames As List(Of String) = New List(Of String) From
        {
            "REG_ADC_CTRL_ADDR",
            "REG_ADC_TEST_ADDR",
            "REG_CHIP_ID_VER_ADDR",
            "REG_CH_BIAS_1_ADDR",
            "REG_CH_BIAS_10_ADDR",
            "REG_CH_BIAS_11_ADDR",
            "REG_CH_BIAS_12_ADDR",
            "REG_CH_BIAS_13_ADDR",
            "REG_CH_BIAS_14_ADDR",
            "REG_CH_BIAS_15_ADDR",
            "REG_CH_BIAS_16_ADDR",
            "REG_CH_BIAS_2_ADDR",
            "REG_CH_BIAS_3_ADDR",
            "REG_CH_BIAS_4_ADDR",
            "REG_CH_BIAS_5_ADDR",
            "REG_CH_BIAS_6_ADDR",
            "REG_CH_BIAS_7_ADDR",
            "REG_CH_BIAS_8_ADDR",
            "REG_CH_BIAS_9_ADDR",
            "REG_CH_CTRL_1_ADDR",
            "REG_CH_CTRL_10_ADDR",
            "REG_CH_CTRL_11_ADDR",
            "REG_CH_CTRL_12_ADDR",
            "REG_CH_CTRL_13_ADDR",
            "REG_CH_CTRL_14_ADDR",
            "REG_CH_CTRL_15_ADDR",
            "REG_CH_CTRL_16_ADDR",
            "REG_CH_CTRL_2_ADDR",
            "REG_CH_CTRL_3_ADDR",
            "REG_CH_CTRL_4_ADDR",
            "REG_CH_CTRL_5_ADDR",
            "REG_CH_CTRL_6_ADDR",
            "REG_CH_CTRL_7_ADDR",
            "REG_CH_CTRL_8_ADDR",
            "REG_CH_CTRL_9_ADDR",
            "REG_CH_SET_1_ADDR",
            "REG_CH_SET_10_ADDR",
            "REG_CH_SET_11_ADDR",
            "REG_CH_SET_12_ADDR",
            "REG_CH_SET_13_ADDR",
            "REG_CH_SET_14_ADDR",
            "REG_CH_SET_15_ADDR",
            "REG_CH_SET_16_ADDR",
            "REG_CH_SET_2_ADDR",
            "REG_CH_SET_3_ADDR",
            "REG_CH_SET_4_ADDR",
            "REG_CH_SET_5_ADDR",
            "REG_CH_SET_6_ADDR",
            "REG_CH_SET_7_ADDR",
            "REG_CH_SET_8_ADDR",
            "REG_CH_SET_9_ADDR",
            "REG_CH_SPARE_1_ADDR",
            "REG_CH_SPARE_10_ADDR",
            "REG_CH_SPARE_11_ADDR",
            "REG_CH_SPARE_12_ADDR",
            "REG_CH_SPARE_13_ADDR",
            "REG_CH_SPARE_14_ADDR",
            "REG_CH_SPARE_15_ADDR",
            "REG_CH_SPARE_16_ADDR",
            "REG_CH_SPARE_2_ADDR",
            "REG_CH_SPARE_3_ADDR",
            "REG_CH_SPARE_4_ADDR",
            "REG_CH_SPARE_5_ADDR",
            "REG_CH_SPARE_6_ADDR",
            "REG_CH_SPARE_7_ADDR",
            "REG_CH_SPARE_8_ADDR",
            "REG_CH_SPARE_9_ADDR",
            "REG_CLK_CTRL_ADDR",
            "REG_CRC_RESULT_ADDR",
            "REG_CTRL_CFG_ADDR",
            "REG_LNA_IREF_1_ADDR",
            "REG_LNA_IREF_2_ADDR",
            "REG_LNA_IREF_3_ADDR",
            "REG_LNA_IREF_4_ADDR",
            "REG_MO_MEM_ACT_ADDR",
            "REG_PCM_CTRL_ADDR",
            "REG_PCM_DATA_1_ADDR",
            "REG_PCM_DATA_2_ADDR",
            "REG_PCM_DATA_3_ADDR",
            "REG_PTAT_BIAS_CFG_ADDR",
            "REG_SCRATCH_ADDR",
            "REG_TEMP_DATA_ADDR",
            "REG_TEST_CTRL_ADDR",
            "REG_TEST_MUX_ADDR",
            "REG_TMUX_DATA_1_ADDR",
            "REG_TMUX_DATA_10_ADDR",
            "REG_TMUX_DATA_11_ADDR",
            "REG_TMUX_DATA_12_ADDR",
            "REG_TMUX_DATA_13_ADDR",
            "REG_TMUX_DATA_14_ADDR",
            "REG_TMUX_DATA_15_ADDR",
            "REG_TMUX_DATA_16_ADDR",
            "REG_TMUX_DATA_2_ADDR",
            "REG_TMUX_DATA_3_ADDR",
            "REG_TMUX_DATA_4_ADDR",
            "REG_TMUX_DATA_5_ADDR",
            "REG_TMUX_DATA_6_ADDR",
            "REG_TMUX_DATA_7_ADDR",
            "REG_TMUX_DATA_8_ADDR",
            "REG_TMUX_DATA_9_ADDR"
        }


    ' REGISTERS ADDRESSES
    Private _REG_ADC_CTRL_ADDR As Integer = 6
    ''' <summary>
    ''' The global registers sit at 0–11 but appear here in name order: CTRL_CFG 0, PTAT_BIAS_CFG 1,
    ''' SCRATCH 2, MO_MEM_ACT 3, CHIP_ID_VER 4, CLK_CTRL 5, ADC_CTRL 6, TEST_CTRL 7, CRC_RESULT 8,
    ''' TEST_MUX 9, ADC_TEST 10, TEMP_DATA 11.
    ''' </summary>
    Private _REG_ADC_TEST_ADDR As Integer = 10
    Private _REG_CHIP_ID_VER_ADDR As Integer = 4
    ''' <summary>
    ''' Each channel n owns a block of four registers at base 32 + 4 × (n − 1): BIAS at the base,
    ''' CTRL at +1, SET at +2 and SPARE at +3. For channel 10 the base is 32 + 36 = 68, which gives
    ''' 68, 69, 70 and 71; channel 16 ends the range at 95.
    ''' </summary>
    Private _REG_CH_BIAS_1_ADDR As Integer = 32
    ''' <summary>
    ''' Channels 10 to 16 sit right after channel 1 here only because of text sorting; by address
    ''' they follow channel 9, whose block starts at 64.
    ''' </summary>
    Private _REG_CH_BIAS_10_ADDR As Integer = 68
    Private _REG_CH_BIAS_11_ADDR As Integer = 72
    Private _REG_CH_BIAS_12_ADDR As Integer = 76
    Private _REG_CH_BIAS_13_ADDR As Integer = 80
    Private _REG_CH_BIAS_14_ADDR As Integer = 84
    Private _REG_CH_BIAS_15_ADDR As Integer = 88
    Private _REG_CH_BIAS_16_ADDR As Integer = 92
    Private _REG_CH_BIAS_2_ADDR As Integer = 36
    Private _REG_CH_BIAS_3_ADDR As Integer = 40
    Private _REG_CH_BIAS_4_ADDR As Integer = 44
    Private _REG_CH_BIAS_5_ADDR As Integer = 48
    Private _REG_CH_BIAS_6_ADDR As Integer = 52
    Private _REG_CH_BIAS_7_ADDR As Integer = 56
    Private _REG_CH_BIAS_8_ADDR As Integer = 60
    Private _REG_CH_BIAS_9_ADDR As Integer = 64
    ''' <summary>
    ''' CTRL is one past BIAS in every channel; for example, channel 1 has CTRL at 33 beside BIAS at
    ''' 32.
    ''' </summary>
    Private _REG_CH_CTRL_1_ADDR As Integer = 33
    Private _REG_CH_CTRL_10_ADDR As Integer = 69
    Private _REG_CH_CTRL_11_ADDR As Integer = 73
    Private _REG_CH_CTRL_12_ADDR As Integer = 77
    Private _REG_CH_CTRL_13_ADDR As Integer = 81
    Private _REG_CH_CTRL_14_ADDR As Integer = 85
    Private _REG_CH_CTRL_15_ADDR As Integer = 89
    Private _REG_CH_CTRL_16_ADDR As Integer = 93
    Private _REG_CH_CTRL_2_ADDR As Integer = 37
    Private _REG_CH_CTRL_3_ADDR As Integer = 41
    Private _REG_CH_CTRL_4_ADDR As Integer = 45
    Private _REG_CH_CTRL_5_ADDR As Integer = 49
    Private _REG_CH_CTRL_6_ADDR As Integer = 53
    Private _REG_CH_CTRL_7_ADDR As Integer = 57
    Private _REG_CH_CTRL_8_ADDR As Integer = 61
    Private _REG_CH_CTRL_9_ADDR As Integer = 65
    ''' <summary>
    ''' SET is two past the channel base: for channel 3 that is 32 + 8 + 2 = 42.
    ''' </summary>
    Private _REG_CH_SET_1_ADDR As Integer = 34
    Private _REG_CH_SET_10_ADDR As Integer = 70
    Private _REG_CH_SET_11_ADDR As Integer = 74
    Private _REG_CH_SET_12_ADDR As Integer = 78
    Private _REG_CH_SET_13_ADDR As Integer = 82
    Private _REG_CH_SET_14_ADDR As Integer = 86
    Private _REG_CH_SET_15_ADDR As Integer = 90
    Private _REG_CH_SET_16_ADDR As Integer = 94
    Private _REG_CH_SET_2_ADDR As Integer = 38
    Private _REG_CH_SET_3_ADDR As Integer = 42
    Private _REG_CH_SET_4_ADDR As Integer = 46
    Private _REG_CH_SET_5_ADDR As Integer = 50
    Private _REG_CH_SET_6_ADDR As Integer = 54
    Private _REG_CH_SET_7_ADDR As Integer = 58
    Private _REG_CH_SET_8_ADDR As Integer = 62
    Private _REG_CH_SET_9_ADDR As Integer = 66
    ''' <summary>
    ''' SPARE closes each block at base + 3, so the next channel's BIAS follows directly: SPARE_1 is
    ''' at 35 and BIAS_2 is at 36.
    ''' </summary>
    Private _REG_CH_SPARE_1_ADDR As Integer = 35
    Private _REG_CH_SPARE_10_ADDR As Integer = 71
    Private _REG_CH_SPARE_11_ADDR As Integer = 75
    Private _REG_CH_SPARE_12_ADDR As Integer = 79
    Private _REG_CH_SPARE_13_ADDR As Integer = 83
    Private _REG_CH_SPARE_14_ADDR As Integer = 87
    Private _REG_CH_SPARE_15_ADDR As Integer = 91
    Private _REG_CH_SPARE_16_ADDR As Integer = 95
    Private _REG_CH_SPARE_2_ADDR As Integer = 39
    Private _REG_CH_SPARE_3_ADDR As Integer = 43
    Private _REG_CH_SPARE_4_ADDR As Integer = 47
    Private _REG_CH_SPARE_5_ADDR As Integer = 51
    Private _REG_CH_SPARE_6_ADDR As Integer = 55
    Private _REG_CH_SPARE_7_ADDR As Integer = 59
    Private _REG_CH_SPARE_8_ADDR As Integer = 63
    Private _REG_CH_SPARE_9_ADDR As Integer = 67
    Private _REG_CLK_CTRL_ADDR As Integer = 5
    Private _REG_CRC_RESULT_ADDR As Integer = 8
    Private _REG_CTRL_CFG_ADDR As Integer = 0
    ''' <summary>
    ''' The four LNA reference registers are consecutive at 105–108, starting two past the PCM
    ''' group's end at 103, so 104 has no entry.
    ''' </summary>
    Private _REG_LNA_IREF_1_ADDR As Integer = 105
    Private _REG_LNA_IREF_2_ADDR As Integer = 106
    Private _REG_LNA_IREF_3_ADDR As Integer = 107
    Private _REG_LNA_IREF_4_ADDR As Integer = 108
    Private _REG_MO_MEM_ACT_ADDR As Integer = 3
    ''' <summary>
    ''' PCM control at 100 is followed by its three data registers at 101–103; addresses 96–99,
    ''' between the last channel block and this group, have no entry.
    ''' </summary>
    Private _REG_PCM_CTRL_ADDR As Integer = 100
    Private _REG_PCM_DATA_1_ADDR As Integer = 101
    Private _REG_PCM_DATA_2_ADDR As Integer = 102
    Private _REG_PCM_DATA_3_ADDR As Integer = 103
    Private _REG_PTAT_BIAS_CFG_ADDR As Integer = 1
    Private _REG_SCRATCH_ADDR As Integer = 2
    Private _REG_TEMP_DATA_ADDR As Integer = 11
    Private _REG_TEST_CTRL_ADDR As Integer = 7
    Private _REG_TEST_MUX_ADDR As Integer = 9
    ''' <summary>
    ''' TMUX_DATA_n sits at 15 + n, which fills 16–31 between the global block and the first channel
    ''' block; for n = 10 that gives 25. Addresses 12–15 have no entry.
    ''' </summary>
    Private _REG_TMUX_DATA_1_ADDR As Integer = 16
    Private _REG_TMUX_DATA_10_ADDR As Integer = 25
    Private _REG_TMUX_DATA_11_ADDR As Integer = 26
    Private _REG_TMUX_DATA_12_ADDR As Integer = 27
    Private _REG_TMUX_DATA_13_ADDR As Integer = 28
    Private _REG_TMUX_DATA_14_ADDR As Integer = 29
    Private _REG_TMUX_DATA_15_ADDR As Integer = 30
    Private _REG_TMUX_DATA_16_ADDR As Integer = 31
    Private _REG_TMUX_DATA_2_ADDR As Integer = 17
    Private _REG_TMUX_DATA_3_ADDR As Integer = 18
    Private _REG_TMUX_DATA_4_ADDR As Integer = 19
    Private _REG_TMUX_DATA_5_ADDR As Integer = 20
    Private _REG_TMUX_DATA_6_ADDR As Integer = 21
    Private _REG_TMUX_DATA_7_ADDR As Integer = 22
    Private _REG_TMUX_DATA_8_ADDR As Integer = 23
    Private _REG_TMUX_DATA_9_ADDR As Integer = 24


    ' DEVICE SINGLE-PARAMETER REGISTERS FIELDS (UPDATED BY USER INPUT):
    ' All init. settings for all devices are the same.
    ''' <summary>
    ''' Has no initializer, so it reads 0 until something assigns it.
    ''' </summary>
    Protected pvt_MODE_BEAM1_DEFAULT As UInt16                              ' save original byte starting mode value
    ''' <summary>
    ''' Being a Byte, it holds values from 0 to 255 and starts at 0, like the field above, until
    ''' something assigns it.
    ''' </summary>
    Protected pvt_GPIO_setter As Byte                                       ' return value from GPIO set function
#End Region

    ' Settings file fields names:
    Public ReadOnly Property settingsFileFields As List(Of String) = New List(Of String) From
        {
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


End Class  ' F61XX
