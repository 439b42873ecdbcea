' Holds the state of one F61xx device object: the two FtdiMpsseSpi interfaces it talks through,
' the GPIO idle bytes for their high buses, fixed text describing each supported variant, and a
' UInt16 cache for every register field of the device. The constructor sets things up in a fixed
' order. It first calls defineDeviceStructures while both interface fields are still Nothing. It
' then stores the normal and level-shifter interfaces and records the runtime type. It applies
' GPIO idle values only when both interfaces are present, and it ends with SetDefaultValue. The
' register caches all start at zero, so any value SetDefaultValue assigns replaces them.
Imports System.ComponentModel

Partial Public Class F61xx
    Implements INotifyPropertyChanged

    ' id of the instance
    Private idValue As Guid = Guid.NewGuid

    ' type of F61xx device


    ' define default gpio bit positions
    ' GPIO Direction (0 == output, 1 == input)

#Region "Support for Tracking Configuration"
    ''' <summary>
    ''' These public fields have no initializer, so the two UInt16 numbers start at 0 and
    ''' serialNumber starts at Nothing. Until some code stores real values, 0 and Nothing here mean
    ''' that nothing has been recorded yet.
    ''' </summary>
    Public modelNumber As UInt16
    ''' <summary>
    ''' Because this is a UInt16, a version number must fit in 0 to 65535. With VB's default
    ''' overflow checking, converting a larger or negative Integer into it throws an
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Public versionNumber As UInt16
    Public serialNumber As String
#End Region

#Region "Support for IO Interface"
    ' the FtdiMpsseSpi IO Interface that is in NORMAL mode
    Public WithEvents IoInterface As FtdiMpsseSpi
    ' the FtdiMpsseSpi IO Interface of the Level Shifter device
    Public WithEvents IoInterfaceLevShift As FtdiMpsseSpi

    ''' <summary>
    ''' &amp;H1 is binary 00000001, so in the idle byte for the normal interface's high bus only bit
    ''' 0 is 1 and bits 1 to 7 are 0. To raise another pin at idle, OR in its bit; for example, bit
    ''' 3 gives &amp;H9.
    ''' </summary>
    Private _DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte = &H1
    ''' <summary>
    ''' &amp;HFF sets all eight direction bits, so every pin of the high bus gets the same
    ''' direction. These fields are ordinary Private fields rather than Const, so code inside the
    ''' class can change them before the idle values are applied.
    ''' </summary>
    Private _DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte = &HFF
    ''' <summary>
    ''' Unlike the &amp;H1 used for the normal interface, the level shifter's high bus idles with
    ''' all eight value bits set. The two buses therefore start from different idle patterns.
    ''' </summary>
    Private _DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE As Byte = &HFF
    ''' <summary>
    ''' The direction byte is the same &amp;HFF as the normal interface, so both high buses use one
    ''' direction for all eight pins and differ only in their idle value byte.
    ''' </summary>
    Private _DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR As Byte = &HFF

    ' the configurations the interfaces were made from, and the GPIO idle levels of ports C and D
    Private IoConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION
    ''' <summary>
    ''' This is a second FTDI_BOARD_CONFIGURATION, kept next to IoConfiguration, so the
    ''' level-shifter interface has its own configuration record rather than sharing the normal one.
    ''' </summary>
    Private IoLevelShifterConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION
    ''' <summary>
    ''' These Byte fields start at 0 and keep that value until some code assigns them. The
    ''' constructor body shown does not assign either one directly.
    ''' </summary>
    Private PORT_C_IDLE_VALUE As Byte
    Private PORT_D_IDLE_VALUE As Byte

    ' what getDeviceInfo tells of each variant: its detection table entry, flags and channels
    Private Const F6121_DEVICE_INFO As String = "F6121: MASK_VER 1, CHIP_ID 1, FREQ_BAND 1, TX_RX_TRX 1, NUM_CHANNELS 0, MODE 1; BEAM2 enabled, no mode pin; programs channels 1 to 16."
    ''' <summary>
    ''' The F6121, F6122 and F6123 strings differ only in FREQ_BAND, which is 1, 2 and 3
    ''' respectively. Every other table field, both flags and the channel range 1 to 16 are the same
    ''' in all three, so a new band variant of this family changes only that one number.
    ''' </summary>
    Private Const F6122_DEVICE_INFO As String = "F6122: MASK_VER 1, CHIP_ID 1, FREQ_BAND 2, TX_RX_TRX 1, NUM_CHANNELS 0, MODE 1; BEAM2 enabled, no mode pin; programs channels 1 to 16."
    Private Const F6123_DEVICE_INFO As String = "F6123: MASK_VER 1, CHIP_ID 1, FREQ_BAND 3, TX_RX_TRX 1, NUM_CHANNELS 0, MODE 1; BEAM2 enabled, no mode pin; programs channels 1 to 16."
    ''' <summary>
    ''' F6202 is the only variant listed with CHIP_ID 0, MODE 0 and BEAM2 disabled. Its channel list
    ''' 1, 3, .., 15 steps by two, which gives eight channels: 1, 3, 5, 7, 9, 11, 13 and 15.
    ''' </summary>
    Private Const F6202_DEVICE_INFO As String = "F6202: MASK_VER 1, CHIP_ID 0, FREQ_BAND 2, TX_RX_TRX 1, NUM_CHANNELS 0, MODE 0; BEAM2 disabled, no mode pin; programs channels 1, 3, .., 15."
    ''' <summary>
    ''' F6212 quotes exactly the same table entry as F6122: MASK_VER 1, CHIP_ID 1, FREQ_BAND 2,
    ''' TX_RX_TRX 1, NUM_CHANNELS 0, MODE 1. In these strings only the text "mode pin enabled" sets
    ''' it apart.
    ''' </summary>
    Private Const F6212_DEVICE_INFO As String = "F6212: MASK_VER 1, CHIP_ID 1, FREQ_BAND 2, TX_RX_TRX 1, NUM_CHANNELS 0, MODE 1; BEAM2 enabled, mode pin enabled; programs channels 1 to 16."
    ''' <summary>
    ''' F6222 shares that same table entry too and adds LNA1..4 enable lines. Those four lines match
    ''' the four LNA1 to LNA4 ENABLE_GPIO fields of this class, which start at &amp;H0.
    ''' </summary>
    Private Const F6222_DEVICE_INFO As String = "F6222: MASK_VER 1, CHIP_ID 1, FREQ_BAND 2, TX_RX_TRX 1, NUM_CHANNELS 0, MODE 1; BEAM2 enabled, mode pin enabled, LNA1..4 enable lines; programs channels 1 to 16."

#End Region

#Region "Register Listing"

    ' list private class level properties
#Region "Property Values"


#End Region

#Region "Register Names"

#End Region

#End Region

    ' Class level property that holds the F61xx device type
    Private pvt_device As F61XX_DEVICE = F61XX_DEVICE.F6121

    ' Class level property that holds the description of the F61xx MODE_GPIO
    Private pvt_MODE_GPIO As UInt16 = &H1

    ' Class level property that holds the description of the F61xx LNA1_ENABLE_GPIO
    Private pvt_LNA1_ENABLE_GPIO As UInt16 = &H0

    ' Class level property that holds the description of the F61xx LNA2_ENABLE_GPIO
    Private pvt_LNA2_ENABLE_GPIO As UInt16 = &H0

    ' Class level property that holds the description of the F61xx LNA3_ENABLE_GPIO
    Private pvt_LNA3_ENABLE_GPIO As UInt16 = &H0

    ' Class level property that holds the description of the F61xx LNA4_ENABLE_GPIO
    Private pvt_LNA4_ENABLE_GPIO As UInt16 = &H0

    ' Class level property that holds if the beam2 is enabled or not
    Private pvt_BEAM2_ENABLED As Boolean = True

    ' Class level property that holds if the mode pin is enabled or not
    Private pvt_MODE_PIN_ENABLED As Boolean = True

    ' Class level property that holds the clock frequency
    Private pvt_clockFrequencyMHz As Double = 1

    ' Class level property that holds the clock frequency used to decode data received back from the device
    Private pvt_readClockFrequencyMHz As Double = 1

    ' Class level property that holds the clock frequency used to encode data to be written to the device
    Private pvt_writeClockFrequencyMHz As Double = 1

    ' Class level property that holds the size of the receive queue on the  mode pin
    Public rxQueueLength As UInt32 = 3

#Region "Register Field Values"
    ''' <summary>
    ''' Each field below is a cached copy of one device register field, stored as a UInt16 whatever
    ''' the field's real bit width, so a one-bit enable and a wide data value are held the same way.
    ''' All start at zero. Field initializers run before the constructor body, so any value
    ''' SetDefaultValue assigns at the end of New replaces these zeros.
    ''' </summary>
    Private pvt_RSV_CTRL_CFG As UInt16 = 0
    Private pvt_GLOBAL_PWD As UInt16 = 0
    Private pvt_SCAN_MODE As UInt16 = 0
    Private pvt_SA_INDEX As UInt16 = 0
    Private pvt_RSV_PTAT_15_12 As UInt16 = 0
    Private pvt_MB_PT2_SLOPE As UInt16 = 0
    Private pvt_MB_PT2_EN As UInt16 = 0
    Private pvt_MB_PT_ADJ As UInt16 = 0
    Private pvt_RSV_PTAT_4 As UInt16 = 0
    Private pvt_MB_EN As UInt16 = 0
    Private pvt_RSV_PTAT_2 As UInt16 = 0
    Private pvt_MB_BG_SEL As UInt16 = 0
    Private pvt_MB_R_SEL As UInt16 = 0
    Private pvt_SCRATCH As UInt16 = 0
    Private pvt_ACTIVE_MODE As UInt16 = 0
    Private pvt_ACTIVE_LUT_STATE As UInt16 = 0
    Private pvt_RSV_ACTIVE As UInt16 = 0
    ''' <summary>
    ''' MASK_VER through MODE are the six fields the variant strings above quote as each device's
    ''' detection table entry. For example, an F6202 entry reads CHIP_ID 0 and MODE 0, while every
    ''' other listed variant reads 1 and 1.
    ''' </summary>
    Private pvt_MASK_VER As UInt16 = 0
    Private pvt_CHIP_ID As UInt16 = 0
    Private pvt_FREQ_BAND As UInt16 = 0
    Private pvt_TX_RX_TRX As UInt16 = 0
    ''' <summary>
    ''' All six variant strings give NUM_CHANNELS as 0, even though they program either 16 or 8
    ''' channels. The value held in this field therefore does not equal the number of channels a
    ''' variant programs.
    ''' </summary>
    Private pvt_NUM_CHANNELS As UInt16 = 0
    Private pvt_MODE As UInt16 = 0
    Private pvt_RSV_CHIP_ID_VER As UInt16 = 0
    Private pvt_RSV_CLK_CTRL As UInt16 = 0
    Private pvt_BASE_CLK_CTRL As UInt16 = 0
    Private pvt_ADC_CLK_HIGH As UInt16 = 0
    Private pvt_ADC_CLK_LOW As UInt16 = 0
    Private pvt_RSV_ADC_CTRL2 As UInt16 = 0
    Private pvt_OSC_FREQ As UInt16 = 0
    Private pvt_OSC_EN As UInt16 = 0
    Private pvt_TEST_MUX As UInt16 = 0
    Private pvt_TEMP As UInt16 = 0
    Private pvt_RSV_ADC_CTRL1 As UInt16 = 0
    Private pvt_RSV_TEST_CTRL As UInt16 = 0
    Private pvt_SRAM_DONE As UInt16 = 0
    Private pvt_SRAM_ERR As UInt16 = 0
    Private pvt_IO_TEST As UInt16 = 0
    Private pvt_SRAM_CRC As UInt16 = 0
    Private pvt_SRAM_BIST As UInt16 = 0
    Private pvt_SRAM_INIT As UInt16 = 0
    Private pvt_CRC_RESULT As UInt16 = 0
    ''' <summary>
    ''' The sixteen TEST_MUX fields are declared from 16 down to 1. Declaration order has no effect
    ''' on their values, which are reached only by name.
    ''' </summary>
    Private pvt_TEST_MUX16 As UInt16 = 0
    Private pvt_TEST_MUX15 As UInt16 = 0
    Private pvt_TEST_MUX14 As UInt16 = 0
    Private pvt_TEST_MUX13 As UInt16 = 0
    Private pvt_TEST_MUX12 As UInt16 = 0
    Private pvt_TEST_MUX11 As UInt16 = 0
    Private pvt_TEST_MUX10 As UInt16 = 0
    Private pvt_TEST_MUX9 As UInt16 = 0
    Private pvt_TEST_MUX8 As UInt16 = 0
    Private pvt_TEST_MUX7 As UInt16 = 0
    Private pvt_TEST_MUX6 As UInt16 = 0
    Private pvt_TEST_MUX5 As UInt16 = 0
    Private pvt_TEST_MUX4 As UInt16 = 0
    Private pvt_TEST_MUX3 As UInt16 = 0
    Private pvt_TEST_MUX2 As UInt16 = 0
    Private pvt_TEST_MUX1 As UInt16 = 0
    Private pvt_RSV_ADC_TEST As UInt16 = 0
    Private pvt_AOUT_SEL As UInt16 = 0
    Private pvt_AOUT_EN As UInt16 = 0
    Private pvt_TD_LSB As UInt16 = 0
    Private pvt_CHOPPER_EN As UInt16 = 0
    Private pvt_ADC_I_X2 As UInt16 = 0
    ''' <summary>
    ''' The temperature readback uses three fields: a reserved part, a done flag and a data value.
    ''' The same three-part pattern repeats for each TMUX number below.
    ''' </summary>
    Private pvt_RSV_TEMP As UInt16 = 0
    Private pvt_ADC_DONE_TEMP As UInt16 = 0
    Private pvt_DATA_TEMP As UInt16 = 0
    ''' <summary>
    ''' The RSV, ADC_DONE and DATA triple repeats for TMUX_1 through TMUX_16, 48 fields in all. The
    ''' numeric suffix is the only difference between them, so code that walks them by an index must
    ''' map it to suffixes 1 to 16, not 0 to 15.
    ''' </summary>
    Private pvt_RSV_TMUX_1 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_1 As UInt16 = 0
    Private pvt_DATA_TMUX_1 As UInt16 = 0
    Private pvt_RSV_TMUX_2 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_2 As UInt16 = 0
    Private pvt_DATA_TMUX_2 As UInt16 = 0
    Private pvt_RSV_TMUX_3 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_3 As UInt16 = 0
    Private pvt_DATA_TMUX_3 As UInt16 = 0
    Private pvt_RSV_TMUX_4 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_4 As UInt16 = 0
    Private pvt_DATA_TMUX_4 As UInt16 = 0
    Private pvt_RSV_TMUX_5 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_5 As UInt16 = 0
    Private pvt_DATA_TMUX_5 As UInt16 = 0
    Private pvt_RSV_TMUX_6 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_6 As UInt16 = 0
    Private pvt_DATA_TMUX_6 As UInt16 = 0
    Private pvt_RSV_TMUX_7 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_7 As UInt16 = 0
    Private pvt_DATA_TMUX_7 As UInt16 = 0
    Private pvt_RSV_TMUX_8 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_8 As UInt16 = 0
    Private pvt_DATA_TMUX_8 As UInt16 = 0
    Private pvt_RSV_TMUX_9 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_9 As UInt16 = 0
    Private pvt_DATA_TMUX_9 As UInt16 = 0
    Private pvt_RSV_TMUX_10 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_10 As UInt16 = 0
    Private pvt_DATA_TMUX_10 As UInt16 = 0
    Private pvt_RSV_TMUX_11 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_11 As UInt16 = 0
    Private pvt_DATA_TMUX_11 As UInt16 = 0
    Private pvt_RSV_TMUX_12 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_12 As UInt16 = 0
    Private pvt_DATA_TMUX_12 As UInt16 = 0
    Private pvt_RSV_TMUX_13 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_13 As UInt16 = 0
    Private pvt_DATA_TMUX_13 As UInt16 = 0
    Private pvt_RSV_TMUX_14 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_14 As UInt16 = 0
    Private pvt_DATA_TMUX_14 As UInt16 = 0
    Private pvt_RSV_TMUX_15 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_15 As UInt16 = 0
    Private pvt_DATA_TMUX_15 As UInt16 = 0
    Private pvt_RSV_TMUX_16 As UInt16 = 0
    Private pvt_ADC_DONE_TMUX_16 As UInt16 = 0
    Private pvt_DATA_TMUX_16 As UInt16 = 0
    ''' <summary>
    ''' There are five bias fields per channel (LNA, VGA, PS, ATT and CH) for channels 1 to 16, 80
    ''' fields in all. The suffix is the channel number and matches the 1-to-16 channel numbering
    ''' used in the variant strings.
    ''' </summary>
    Private pvt_LNA_BIAS_1 As UInt16 = 0
    Private pvt_VGA_BIAS_1 As UInt16 = 0
    Private pvt_PS_BIAS_1 As UInt16 = 0
    Private pvt_ATT_BIAS_1 As UInt16 = 0
    Private pvt_CH_BIAS_1 As UInt16 = 0
    Private pvt_LNA_BIAS_2 As UInt16 = 0
    Private pvt_VGA_BIAS_2 As UInt16 = 0
    Private pvt_PS_BIAS_2 As UInt16 = 0
    Private pvt_ATT_BIAS_2 As UInt16 = 0
    Private pvt_CH_BIAS_2 As UInt16 = 0
    Private pvt_LNA_BIAS_3 As UInt16 = 0
    Private pvt_VGA_BIAS_3 As UInt16 = 0
    Private pvt_PS_BIAS_3 As UInt16 = 0
    Private pvt_ATT_BIAS_3 As UInt16 = 0
    Private pvt_CH_BIAS_3 As UInt16 = 0
    Private pvt_LNA_BIAS_4 As UInt16 = 0
    Private pvt_VGA_BIAS_4 As UInt16 = 0
    Private pvt_PS_BIAS_4 As UInt16 = 0
    Private pvt_ATT_BIAS_4 As UInt16 = 0
    Private pvt_CH_BIAS_4 As UInt16 = 0
    Private pvt_LNA_BIAS_5 As UInt16 = 0
    Private pvt_VGA_BIAS_5 As UInt16 = 0
    Private pvt_PS_BIAS_5 As UInt16 = 0
    Private pvt_ATT_BIAS_5 As UInt16 = 0
    Private pvt_CH_BIAS_5 As UInt16 = 0
    Private pvt_LNA_BIAS_6 As UInt16 = 0
    Private pvt_VGA_BIAS_6 As UInt16 = 0
    Private pvt_PS_BIAS_6 As UInt16 = 0
    Private pvt_ATT_BIAS_6 As UInt16 = 0
    Private pvt_CH_BIAS_6 As UInt16 = 0
    Private pvt_LNA_BIAS_7 As UInt16 = 0
    Private pvt_VGA_BIAS_7 As UInt16 = 0
    Private pvt_PS_BIAS_7 As UInt16 = 0
    Private pvt_ATT_BIAS_7 As UInt16 = 0
    Private pvt_CH_BIAS_7 As UInt16 = 0
    Private pvt_LNA_BIAS_8 As UInt16 = 0
    Private pvt_VGA_BIAS_8 As UInt16 = 0
    Private pvt_PS_BIAS_8 As UInt16 = 0
    Private pvt_ATT_BIAS_8 As UInt16 = 0
    Private pvt_CH_BIAS_8 As UInt16 = 0
    Private pvt_LNA_BIAS_9 As UInt16 = 0
    Private pvt_VGA_BIAS_9 As UInt16 = 0
    Private pvt_PS_BIAS_9 As UInt16 = 0
    Private pvt_ATT_BIAS_9 As UInt16 = 0
    Private pvt_CH_BIAS_9 As UInt16 = 0
    Private pvt_LNA_BIAS_10 As UInt16 = 0
    Private pvt_VGA_BIAS_10 As UInt16 = 0
    Private pvt_PS_BIAS_10 As UInt16 = 0
    Private pvt_ATT_BIAS_10 As UInt16 = 0
    Private pvt_CH_BIAS_10 As UInt16 = 0
    Private pvt_LNA_BIAS_11 As UInt16 = 0
    Private pvt_VGA_BIAS_11 As UInt16 = 0
    Private pvt_PS_BIAS_11 As UInt16 = 0
    Private pvt_ATT_BIAS_11 As UInt16 = 0
    Private pvt_CH_BIAS_11 As UInt16 = 0
    Private pvt_LNA_BIAS_12 As UInt16 = 0
    Private pvt_VGA_BIAS_12 As UInt16 = 0
    Private pvt_PS_BIAS_12 As UInt16 = 0
    Private pvt_ATT_BIAS_12 As UInt16 = 0
    Private pvt_CH_BIAS_12 As UInt16 = 0
    Private pvt_LNA_BIAS_13 As UInt16 = 0
    Private pvt_VGA_BIAS_13 As UInt16 = 0
    Private pvt_PS_BIAS_13 As UInt16 = 0
    Private pvt_ATT_BIAS_13 As UInt16 = 0
    Private pvt_CH_BIAS_13 As UInt16 = 0
    Private pvt_LNA_BIAS_14 As UInt16 = 0
    Private pvt_VGA_BIAS_14 As UInt16 = 0
    Private pvt_PS_BIAS_14 As UInt16 = 0
    Private pvt_ATT_BIAS_14 As UInt16 = 0
    Private pvt_CH_BIAS_14 As UInt16 = 0
    Private pvt_LNA_BIAS_15 As UInt16 = 0
    Private pvt_VGA_BIAS_15 As UInt16 = 0
    Private pvt_PS_BIAS_15 As UInt16 = 0
    Private pvt_ATT_BIAS_15 As UInt16 = 0
    Private pvt_CH_BIAS_15 As UInt16 = 0
    Private pvt_LNA_BIAS_16 As UInt16 = 0
    Private pvt_VGA_BIAS_16 As UInt16 = 0
    Private pvt_PS_BIAS_16 As UInt16 = 0
    Private pvt_ATT_BIAS_16 As UInt16 = 0
    Private pvt_CH_BIAS_16 As UInt16 = 0
    ''' <summary>
    ''' There are twelve control fields per channel, from RSV_CTRL through ATT_EN, repeated for
    ''' channels 1 to 16, which gives 192 fields. Adding a control field means adding sixteen
    ''' declarations, one per suffix, to keep the channels uniform.
    ''' </summary>
    Private pvt_RSV_CTRL_1 As UInt16 = 0
    Private pvt_PT_EN_1 As UInt16 = 0
    Private pvt_ATT_BITS_1 As UInt16 = 0
    Private pvt_PS_PHT_1 As UInt16 = 0
    Private pvt_CH_MODE_1 As UInt16 = 0
    Private pvt_LNA_MODE_1 As UInt16 = 0
    Private pvt_PS_MODE_1 As UInt16 = 0
    Private pvt_ATT_MODE_1 As UInt16 = 0
    Private pvt_LNA_EN_1 As UInt16 = 0
    Private pvt_VGA_EN_1 As UInt16 = 0
    Private pvt_PS_EN_1 As UInt16 = 0
    Private pvt_ATT_EN_1 As UInt16 = 0
    Private pvt_RSV_CTRL_2 As UInt16 = 0
    Private pvt_PT_EN_2 As UInt16 = 0
    Private pvt_ATT_BITS_2 As UInt16 = 0
    Private pvt_PS_PHT_2 As UInt16 = 0
    Private pvt_CH_MODE_2 As UInt16 = 0
    Private pvt_LNA_MODE_2 As UInt16 = 0
    Private pvt_PS_MODE_2 As UInt16 = 0
    Private pvt_ATT_MODE_2 As UInt16 = 0
    Private pvt_LNA_EN_2 As UInt16 = 0
    Private pvt_VGA_EN_2 As UInt16 = 0
    Private pvt_PS_EN_2 As UInt16 = 0
    Private pvt_ATT_EN_2 As UInt16 = 0
    Private pvt_RSV_CTRL_3 As UInt16 = 0
    Private pvt_PT_EN_3 As UInt16 = 0
    Private pvt_ATT_BITS_3 As UInt16 = 0
    Private pvt_PS_PHT_3 As UInt16 = 0
    Private pvt_CH_MODE_3 As UInt16 = 0
    Private pvt_LNA_MODE_3 As UInt16 = 0
    Private pvt_PS_MODE_3 As UInt16 = 0
    Private pvt_ATT_MODE_3 As UInt16 = 0
    Private pvt_LNA_EN_3 As UInt16 = 0
    Private pvt_VGA_EN_3 As UInt16 = 0
    Private pvt_PS_EN_3 As UInt16 = 0
    Private pvt_ATT_EN_3 As UInt16 = 0
    Private pvt_RSV_CTRL_4 As UInt16 = 0
    Private pvt_PT_EN_4 As UInt16 = 0
    Private pvt_ATT_BITS_4 As UInt16 = 0
    Private pvt_PS_PHT_4 As UInt16 = 0
    Private pvt_CH_MODE_4 As UInt16 = 0
    Private pvt_LNA_MODE_4 As UInt16 = 0
    Private pvt_PS_MODE_4 As UInt16 = 0
    Private pvt_ATT_MODE_4 As UInt16 = 0
    Private pvt_LNA_EN_4 As UInt16 = 0
    Private pvt_VGA_EN_4 As UInt16 = 0
    Private pvt_PS_EN_4 As UInt16 = 0
    Private pvt_ATT_EN_4 As UInt16 = 0
    Private pvt_RSV_CTRL_5 As UInt16 = 0
    Private pvt_PT_EN_5 As UInt16 = 0
    Private pvt_ATT_BITS_5 As UInt16 = 0
    Private pvt_PS_PHT_5 As UInt16 = 0
    Private pvt_CH_MODE_5 As UInt16 = 0
    Private pvt_LNA_MODE_5 As UInt16 = 0
    Private pvt_PS_MODE_5 As UInt16 = 0
    Private pvt_ATT_MODE_5 As UInt16 = 0
    Private pvt_LNA_EN_5 As UInt16 = 0
    Private pvt_VGA_EN_5 As UInt16 = 0
    Private pvt_PS_EN_5 As UInt16 = 0
    Private pvt_ATT_EN_5 As UInt16 = 0
    Private pvt_RSV_CTRL_6 As UInt16 = 0
    Private pvt_PT_EN_6 As UInt16 = 0
    Private pvt_ATT_BITS_6 As UInt16 = 0
    Private pvt_PS_PHT_6 As UInt16 = 0
    Private pvt_CH_MODE_6 As UInt16 = 0
    Private pvt_LNA_MODE_6 As UInt16 = 0
    Private pvt_PS_MODE_6 As UInt16 = 0
    Private pvt_ATT_MODE_6 As UInt16 = 0
    Private pvt_LNA_EN_6 As UInt16 = 0
    Private pvt_VGA_EN_6 As UInt16 = 0
    Private pvt_PS_EN_6 As UInt16 = 0
    Private pvt_ATT_EN_6 As UInt16 = 0
    Private pvt_RSV_CTRL_7 As UInt16 = 0
    Private pvt_PT_EN_7 As UInt16 = 0
    Private pvt_ATT_BITS_7 As UInt16 = 0
    Private pvt_PS_PHT_7 As UInt16 = 0
    Private pvt_CH_MODE_7 As UInt16 = 0
    Private pvt_LNA_MODE_7 As UInt16 = 0
    Private pvt_PS_MODE_7 As UInt16 = 0
    Private pvt_ATT_MODE_7 As UInt16 = 0
    Private pvt_LNA_EN_7 As UInt16 = 0
    Private pvt_VGA_EN_7 As UInt16 = 0
    Private pvt_PS_EN_7 As UInt16 = 0
    Private pvt_ATT_EN_7 As UInt16 = 0
    Private pvt_RSV_CTRL_8 As UInt16 = 0
    Private pvt_PT_EN_8 As UInt16 = 0
    Private pvt_ATT_BITS_8 As UInt16 = 0
    Private pvt_PS_PHT_8 As UInt16 = 0
    Private pvt_CH_MODE_8 As UInt16 = 0
    Private pvt_LNA_MODE_8 As UInt16 = 0
    Private pvt_PS_MODE_8 As UInt16 = 0
    Private pvt_ATT_MODE_8 As UInt16 = 0
    Private pvt_LNA_EN_8 As UInt16 = 0
    Private pvt_VGA_EN_8 As UInt16 = 0
    Private pvt_PS_EN_8 As UInt16 = 0
    Private pvt_ATT_EN_8 As UInt16 = 0
    Private pvt_RSV_CTRL_9 As UInt16 = 0
    Private pvt_PT_EN_9 As UInt16 = 0
    Private pvt_ATT_BITS_9 As UInt16 = 0
    Private pvt_PS_PHT_9 As UInt16 = 0
    Private pvt_CH_MODE_9 As UInt16 = 0
    Private pvt_LNA_MODE_9 As UInt16 = 0
    Private pvt_PS_MODE_9 As UInt16 = 0
    Private pvt_ATT_MODE_9 As UInt16 = 0
    Private pvt_LNA_EN_9 As UInt16 = 0
    Private pvt_VGA_EN_9 As UInt16 = 0
    Private pvt_PS_EN_9 As UInt16 = 0
    Private pvt_ATT_EN_9 As UInt16 = 0
    Private pvt_RSV_CTRL_10 As UInt16 = 0
    Private pvt_PT_EN_10 As UInt16 = 0
    Private pvt_ATT_BITS_10 As UInt16 = 0
    Private pvt_PS_PHT_10 As UInt16 = 0
    Private pvt_CH_MODE_10 As UInt16 = 0
    Private pvt_LNA_MODE_10 As UInt16 = 0
    Private pvt_PS_MODE_10 As UInt16 = 0
    Private pvt_ATT_MODE_10 As UInt16 = 0
    Private pvt_LNA_EN_10 As UInt16 = 0
    Private pvt_VGA_EN_10 As UInt16 = 0
    Private pvt_PS_EN_10 As UInt16 = 0
    Private pvt_ATT_EN_10 As UInt16 = 0
    Private pvt_RSV_CTRL_11 As UInt16 = 0
    Private pvt_PT_EN_11 As UInt16 = 0
    Private pvt_ATT_BITS_11 As UInt16 = 0
    Private pvt_PS_PHT_11 As UInt16 = 0
    Private pvt_CH_MODE_11 As UInt16 = 0
    Private pvt_LNA_MODE_11 As UInt16 = 0
    Private pvt_PS_MODE_11 As UInt16 = 0
    Private pvt_ATT_MODE_11 As UInt16 = 0
    Private pvt_LNA_EN_11 As UInt16 = 0
    Private pvt_VGA_EN_11 As UInt16 = 0
    Private pvt_PS_EN_11 As UInt16 = 0
    Private pvt_ATT_EN_11 As UInt16 = 0
    Private pvt_RSV_CTRL_12 As UInt16 = 0
    Private pvt_PT_EN_12 As UInt16 = 0
    Private pvt_ATT_BITS_12 As UInt16 = 0
    Private pvt_PS_PHT_12 As UInt16 = 0
    Private pvt_CH_MODE_12 As UInt16 = 0
    Private pvt_LNA_MODE_12 As UInt16 = 0
    Private pvt_PS_MODE_12 As UInt16 = 0
    Private pvt_ATT_MODE_12 As UInt16 = 0
    Private pvt_LNA_EN_12 As UInt16 = 0
    Private pvt_VGA_EN_12 As UInt16 = 0
    Private pvt_PS_EN_12 As UInt16 = 0
    Private pvt_ATT_EN_12 As UInt16 = 0
    Private pvt_RSV_CTRL_13 As UInt16 = 0
    Private pvt_PT_EN_13 As UInt16 = 0
    Private pvt_ATT_BITS_13 As UInt16 = 0
    Private pvt_PS_PHT_13 As UInt16 = 0
    Private pvt_CH_MODE_13 As UInt16 = 0
    Private pvt_LNA_MODE_13 As UInt16 = 0
    Private pvt_PS_MODE_13 As UInt16 = 0
    Private pvt_ATT_MODE_13 As UInt16 = 0
    Private pvt_LNA_EN_13 As UInt16 = 0
    Private pvt_VGA_EN_13 As UInt16 = 0
    Private pvt_PS_EN_13 As UInt16 = 0
    Private pvt_ATT_EN_13 As UInt16 = 0
    Private pvt_RSV_CTRL_14 As UInt16 = 0
    Private pvt_PT_EN_14 As UInt16 = 0
    Private pvt_ATT_BITS_14 As UInt16 = 0
    Private pvt_PS_PHT_14 As UInt16 = 0
    Private pvt_CH_MODE_14 As UInt16 = 0
    Private pvt_LNA_MODE_14 As UInt16 = 0
    Private pvt_PS_MODE_14 As UInt16 = 0
    Private pvt_ATT_MODE_14 As UInt16 = 0
    Private pvt_LNA_EN_14 As UInt16 = 0
    Private pvt_VGA_EN_14 As UInt16 = 0
    Private pvt_PS_EN_14 As UInt16 = 0
    Private pvt_ATT_EN_14 As UInt16 = 0
    Private pvt_RSV_CTRL_15 As UInt16 = 0
    Private pvt_PT_EN_15 As UInt16 = 0
    Private pvt_ATT_BITS_15 As UInt16 = 0
    Private pvt_PS_PHT_15 As UInt16 = 0
    Private pvt_CH_MODE_15 As UInt16 = 0
    Private pvt_LNA_MODE_15 As UInt16 = 0
    Private pvt_PS_MODE_15 As UInt16 = 0
    Private pvt_ATT_MODE_15 As UInt16 = 0
    Private pvt_LNA_EN_15 As UInt16 = 0
    Private pvt_VGA_EN_15 As UInt16 = 0
    Private pvt_PS_EN_15 As UInt16 = 0
    Private pvt_ATT_EN_15 As UInt16 = 0
    Private pvt_RSV_CTRL_16 As UInt16 = 0
    Private pvt_PT_EN_16 As UInt16 = 0
    Private pvt_ATT_BITS_16 As UInt16 = 0
    Private pvt_PS_PHT_16 As UInt16 = 0
    Private pvt_CH_MODE_16 As UInt16 = 0
    Private pvt_LNA_MODE_16 As UInt16 = 0
    Private pvt_PS_MODE_16 As UInt16 = 0
    Private pvt_ATT_MODE_16 As UInt16 = 0
    Private pvt_LNA_EN_16 As UInt16 = 0
    Private pvt_VGA_EN_16 As UInt16 = 0
    Private pvt_PS_EN_16 As UInt16 = 0
    Private pvt_ATT_EN_16 As UInt16 = 0
    ''' <summary>
    ''' There are five setting fields per channel (PS_SET, VGA_SET, LNA_SW, RSV_CH_SET and CH_PWD)
    ''' for channels 1 to 16, 80 fields in all. The F6202 text lists only the odd channels, yet
    ''' fields for all sixteen channels are still declared here and start at zero.
    ''' </summary>
    Private pvt_PS_SET_1 As UInt16 = 0
    Private pvt_VGA_SET_1 As UInt16 = 0
    Private pvt_LNA_SW_1 As UInt16 = 0
    Private pvt_RSV_CH_SET_1 As UInt16 = 0
    Private pvt_CH_PWD_1 As UInt16 = 0
    Private pvt_PS_SET_2 As UInt16 = 0
    Private pvt_VGA_SET_2 As UInt16 = 0
    Private pvt_LNA_SW_2 As UInt16 = 0
    Private pvt_RSV_CH_SET_2 As UInt16 = 0
    Private pvt_CH_PWD_2 As UInt16 = 0
    Private pvt_PS_SET_3 As UInt16 = 0
    Private pvt_VGA_SET_3 As UInt16 = 0
    Private pvt_LNA_SW_3 As UInt16 = 0
    Private pvt_RSV_CH_SET_3 As UInt16 = 0
    Private pvt_CH_PWD_3 As UInt16 = 0
    Private pvt_PS_SET_4 As UInt16 = 0
    Private pvt_VGA_SET_4 As UInt16 = 0
    Private pvt_LNA_SW_4 As UInt16 = 0
    Private pvt_RSV_CH_SET_4 As UInt16 = 0
    Private pvt_CH_PWD_4 As UInt16 = 0
    Private pvt_PS_SET_5 As UInt16 = 0
    Private pvt_VGA_SET_5 As UInt16 = 0
    Private pvt_LNA_SW_5 As UInt16 = 0
    Private pvt_RSV_CH_SET_5 As UInt16 = 0
    Private pvt_CH_PWD_5 As UInt16 = 0
    Private pvt_PS_SET_6 As UInt16 = 0
    Private pvt_VGA_SET_6 As UInt16 = 0
    Private pvt_LNA_SW_6 As UInt16 = 0
    Private pvt_RSV_CH_SET_6 As UInt16 = 0
    Private pvt_CH_PWD_6 As UInt16 = 0
    Private pvt_PS_SET_7 As UInt16 = 0
    Private pvt_VGA_SET_7 As UInt16 = 0
    Private pvt_LNA_SW_7 As UInt16 = 0
    Private pvt_RSV_CH_SET_7 As UInt16 = 0
    Private pvt_CH_PWD_7 As UInt16 = 0
    Private pvt_PS_SET_8 As UInt16 = 0
    Private pvt_VGA_SET_8 As UInt16 = 0
    Private pvt_LNA_SW_8 As UInt16 = 0
    Private pvt_RSV_CH_SET_8 As UInt16 = 0
    Private pvt_CH_PWD_8 As UInt16 = 0
    Private pvt_PS_SET_9 As UInt16 = 0
    Private pvt_VGA_SET_9 As UInt16 = 0
    Private pvt_LNA_SW_9 As UInt16 = 0
    Private pvt_RSV_CH_SET_9 As UInt16 = 0
    Private pvt_CH_PWD_9 As UInt16 = 0
    Private pvt_PS_SET_10 As UInt16 = 0
    Private pvt_VGA_SET_10 As UInt16 = 0
    Private pvt_LNA_SW_10 As UInt16 = 0
    Private pvt_RSV_CH_SET_10 As UInt16 = 0
    Private pvt_CH_PWD_10 As UInt16 = 0
    Private pvt_PS_SET_11 As UInt16 = 0
    Private pvt_VGA_SET_11 As UInt16 = 0
    Private pvt_LNA_SW_11 As UInt16 = 0
    Private pvt_RSV_CH_SET_11 As UInt16 = 0
    Private pvt_CH_PWD_11 As UInt16 = 0
    Private pvt_PS_SET_12 As UInt16 = 0
    Private pvt_VGA_SET_12 As UInt16 = 0
    Private pvt_LNA_SW_12 As UInt16 = 0
    Private pvt_RSV_CH_SET_12 As UInt16 = 0
    Private pvt_CH_PWD_12 As UInt16 = 0
    Private pvt_PS_SET_13 As UInt16 = 0
    Private pvt_VGA_SET_13 As UInt16 = 0
    Private pvt_LNA_SW_13 As UInt16 = 0
    Private pvt_RSV_CH_SET_13 As UInt16 = 0
    Private pvt_CH_PWD_13 As UInt16 = 0
    Private pvt_PS_SET_14 As UInt16 = 0
    Private pvt_VGA_SET_14 As UInt16 = 0
    Private pvt_LNA_SW_14 As UInt16 = 0
    Private pvt_RSV_CH_SET_14 As UInt16 = 0
    Private pvt_CH_PWD_14 As UInt16 = 0
    Private pvt_PS_SET_15 As UInt16 = 0
    Private pvt_VGA_SET_15 As UInt16 = 0
    Private pvt_LNA_SW_15 As UInt16 = 0
    Private pvt_RSV_CH_SET_15 As UInt16 = 0
    Private pvt_CH_PWD_15 As UInt16 = 0
    Private pvt_PS_SET_16 As UInt16 = 0
    Private pvt_VGA_SET_16 As UInt16 = 0
    Private pvt_LNA_SW_16 As UInt16 = 0
    Private pvt_RSV_CH_SET_16 As UInt16 = 0
    Private pvt_CH_PWD_16 As UInt16 = 0
    ''' <summary>
    ''' Sixteen reserved spare fields follow, numbered 1 to 16 like the channels. They are declared
    ''' and start at zero like every other field.
    ''' </summary>
    Private pvt_RSV_SPARE_1 As UInt16 = 0
    Private pvt_RSV_SPARE_2 As UInt16 = 0
    Private pvt_RSV_SPARE_3 As UInt16 = 0
    Private pvt_RSV_SPARE_4 As UInt16 = 0
    Private pvt_RSV_SPARE_5 As UInt16 = 0
    Private pvt_RSV_SPARE_6 As UInt16 = 0
    Private pvt_RSV_SPARE_7 As UInt16 = 0
    Private pvt_RSV_SPARE_8 As UInt16 = 0
    Private pvt_RSV_SPARE_9 As UInt16 = 0
    Private pvt_RSV_SPARE_10 As UInt16 = 0
    Private pvt_RSV_SPARE_11 As UInt16 = 0
    Private pvt_RSV_SPARE_12 As UInt16 = 0
    Private pvt_RSV_SPARE_13 As UInt16 = 0
    Private pvt_RSV_SPARE_14 As UInt16 = 0
    Private pvt_RSV_SPARE_15 As UInt16 = 0
    Private pvt_RSV_SPARE_16 As UInt16 = 0
    ''' <summary>
    ''' The PCM control fields are a reserved part, a clock divider, a channel select and a start
    ''' value, each cached separately rather than as one packed register word.
    ''' </summary>
    Private pvt_RSV_PCM_CTRL As UInt16 = 0
    Private pvt_PCM_CLK_DIV As UInt16 = 0
    Private pvt_PCM_CH_SEL As UInt16 = 0
    Private pvt_PCM_START As UInt16 = 0
    ''' <summary>
    ''' There are three PCM data values, each paired with its own reserved companion field, so this
    ''' group holds six fields in all.
    ''' </summary>
    Private pvt_RSV_PCM_DATA_1 As UInt16 = 0
    Private pvt_PCM_DATA_1 As UInt16 = 0
    Private pvt_RSV_PCM_DATA_2 As UInt16 = 0
    Private pvt_PCM_DATA_2 As UInt16 = 0
    Private pvt_RSV_PCM_DATA_3 As UInt16 = 0
    Private pvt_PCM_DATA_3 As UInt16 = 0
    ''' <summary>
    ''' The LNA_IREF group has four numbered RSV and CONT pairs. The first pair also carries
    ''' SHUTDOWN and the second also carries MULT, so the groups are not all the same size.
    ''' </summary>
    Private pvt_RSV_LNA_IREF_1 As UInt16 = 0
    Private pvt_LNA_IREF_SHUTDOWN As UInt16 = 0
    Private pvt_LNA_IREF_CONT_1 As UInt16 = 0
    Private pvt_RSV_LNA_IREF_2 As UInt16 = 0
    Private pvt_LNA_IREF_MULT As UInt16 = 0
    Private pvt_LNA_IREF_CONT_2 As UInt16 = 0
    Private pvt_RSV_LNA_IREF_3 As UInt16 = 0
    Private pvt_LNA_IREF_CONT_3 As UInt16 = 0
    Private pvt_RSV_LNA_IREF_4 As UInt16 = 0
    Private pvt_LNA_IREF_CONT_4 As UInt16 = 0
#End Region



#Region "Settings File Variables"

#End Region 'Settings File Variables

    ''' <summary>
    ''' Both interfaces arrive already created, and either one may be Nothing. The body never
    ''' assigns to the parameters, so ByRef has no visible effect here and the caller's variables
    ''' stay as they were. defineDeviceStructures runs first, while IoInterface and
    ''' IoInterfaceLevShift are still Nothing.
    ''' </summary>
    Sub New(ByRef ftdiObject As FtdiMpsseSpi, ByRef ftdiLevShifterObject As FtdiMpsseSpi)

        ' Call the private method that defines the registers addresses for the F6120,. F6121, and F6122 devices
        Me.defineDeviceStructures()

        ' set the iO interface 
        IoInterface = ftdiObject
        ' Assigning a WithEvents field attaches any Handles-clause handlers in this class to the
        ' new object and detaches them from the previous one. From this point on, handlers for
        ' either interface receive that interface's events.
        IoInterfaceLevShift = ftdiLevShifterObject
        ' GetType returns the runtime type of the instance, so for an object of a class derived
        ' from F61xx meType holds the derived type, not F61xx.
        meType = Me.GetType()
        ' The GPIO idle values are set only when both interfaces are present, which lets an object
        ' be built with no hardware attached. For example, if IoInterface is set but
        ' IoInterfaceLevShift is Nothing, the test becomes Not (False OrElse True), which is
        ' False, so SetGpioIdleValues is skipped.
        If Not (IsNothing(IoInterface) OrElse IsNothing(IoInterfaceLevShift)) Then SetGpioIdleValues()

        ' SetDefaultValue runs in every case, whether or not the interfaces exist. It comes last,
        ' after the interfaces are stored and the GPIO step has run or been skipped, so it sees
        ' the final interface fields.
        SetDefaultValue()

    End Sub

End Class
