Imports System.ComponentModel

Partial Public Class F61xx
    Implements INotifyPropertyChanged

    ' id of the instance
    Private idValue As Guid = Guid.NewGuid

    ' type of F61xx device

    ' define default gpio bit positions
    ' GPIO Direction (0 == output, 1 == Input)
    Private MODE_GPIO_BIT_NUMBER As Integer = &H4
    ''' <summary>
    ''' These are bit numbers, not masks. The mask is 1 shifted left by the number: MODE 4 gives
    ''' &amp;H10, TRIGGER 2 gives &amp;H04 and RESET 0 gives &amp;H01.
    ''' </summary>
    Private TRIGGER_GPIO_BIT_NUMBER As Integer = &H2
    Private RESET_GPIO_BIT_NUMBER As Integer = &H0

    ' define default gpio bit positions
    ' GPIO Direction (0 == output, 1 == input)

#Region "Support for Tracking Configuration"
    ''' <summary>
    ''' HasValidDriverHandle starts True while IsOpen starts False. A new instance therefore reports
    ''' a valid handle before anything is opened, so test IsOpen to know whether the device is open.
    ''' </summary>
    Public IsOpen As Boolean = False
    ''' <summary>
    ''' modelNumber and versionNumber read 0, and serialNumber reads Nothing, until something
    ''' assigns them.
    ''' </summary>
    Public modelNumber As UInt16
    Public versionNumber As UInt16
    Public serialNumber As String
#End Region

#Region "Support for IO Interface"
    ' the FtdiMpsseSpi IO Interface that is in NORMAL mode
    Public WithEvents IoInterface As FtdiMpsseSpi
    ' the FtdiMpsseSpi IO Interface of the Level Shifter device
    Public WithEvents IoInterfaceLevShift As FtdiMpsseSpi

    ''' <summary>
    ''' Only bit 0 is 1 in this idle value, and the other seven high-bus bits idle at 0.
    ''' </summary>
    Private _DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte = &H1
    ''' <summary>
    ''' &amp;HFF gives all eight high-bus bits the same direction.
    ''' </summary>
    Private _DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte = &HFF
    ''' <summary>
    ''' The level shifter idles with all eight bits at 1, unlike &amp;H1 for the normal interface.
    ''' </summary>
    Private _DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE As Byte = &HFF
    Private _DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR As Byte = &HFF

#End Region

#Region "Register Listing"

    ' list private class level properties
#Region "Property Values"


#End Region

#Region "Register Names"
    ''' <summary>
    ''' Each string is the name of an address field above without its leading underscore, in the
    ''' same order. Strings are not checked against field names when compiling, so renaming, adding
    ''' or removing an address field means editing this list as well.
    ''' </summary>
    Private _RegPropertyNames As New List(Of String) From {"REG_ADC_CTRL_ADDR", "REG_ADC_TEST_ADDR", "REG_CHIP_ID_VER_ADDR", "REG_CH_BIAS_1_ADDR", "REG_CH_BIAS_10_ADDR", "REG_CH_BIAS_11_ADDR", "REG_CH_BIAS_12_ADDR", "REG_CH_BIAS_13_ADDR", "REG_CH_BIAS_14_ADDR", "REG_CH_BIAS_15_ADDR", "REG_CH_BIAS_16_ADDR", "REG_CH_BIAS_2_ADDR", "REG_CH_BIAS_3_ADDR", "REG_CH_BIAS_4_ADDR", "REG_CH_BIAS_5_ADDR", "REG_CH_BIAS_6_ADDR", "REG_CH_BIAS_7_ADDR", "REG_CH_BIAS_8_ADDR", "REG_CH_BIAS_9_ADDR", "REG_CH_CTRL_1_ADDR", "REG_CH_CTRL_10_ADDR", "REG_CH_CTRL_11_ADDR", "REG_CH_CTRL_12_ADDR", "REG_CH_CTRL_13_ADDR", "REG_CH_CTRL_14_ADDR", "REG_CH_CTRL_15_ADDR", "REG_CH_CTRL_16_ADDR", "REG_CH_CTRL_2_ADDR", "REG_CH_CTRL_3_ADDR", "REG_CH_CTRL_4_ADDR", "REG_CH_CTRL_5_ADDR", "REG_CH_CTRL_6_ADDR", "REG_CH_CTRL_7_ADDR", "REG_CH_CTRL_8_ADDR", "REG_CH_CTRL_9_ADDR", "REG_CH_SET_1_ADDR", "REG_CH_SET_10_ADDR", "REG_CH_SET_11_ADDR", "REG_CH_SET_12_ADDR", "REG_CH_SET_13_ADDR", "REG_CH_SET_14_ADDR", "REG_CH_SET_15_ADDR", "REG_CH_SET_16_ADDR", "REG_CH_SET_2_ADDR", "REG_CH_SET_3_ADDR", "REG_CH_SET_4_ADDR", "REG_CH_SET_5_ADDR", "REG_CH_SET_6_ADDR", "REG_CH_SET_7_ADDR", "REG_CH_SET_8_ADDR", "REG_CH_SET_9_ADDR", "REG_CH_SPARE_1_ADDR", "REG_CH_SPARE_10_ADDR", "REG_CH_SPARE_11_ADDR", "REG_CH_SPARE_12_ADDR", "REG_CH_SPARE_13_ADDR", "REG_CH_SPARE_14_ADDR", "REG_CH_SPARE_15_ADDR", "REG_CH_SPARE_16_ADDR", "REG_CH_SPARE_2_ADDR", "REG_CH_SPARE_3_ADDR", "REG_CH_SPARE_4_ADDR", "REG_CH_SPARE_5_ADDR", "REG_CH_SPARE_6_ADDR", "REG_CH_SPARE_7_ADDR", "REG_CH_SPARE_8_ADDR", "REG_CH_SPARE_9_ADDR", "REG_CLK_CTRL_ADDR", "REG_CRC_RESULT_ADDR", "REG_CTRL_CFG_ADDR", "REG_LNA_IREF_1_ADDR", "REG_LNA_IREF_2_ADDR", "REG_LNA_IREF_3_ADDR", "REG_LNA_IREF_4_ADDR", "REG_MO_MEM_ACT_ADDR", "REG_PCM_CTRL_ADDR", "REG_PCM_DATA_1_ADDR", "REG_PCM_DATA_2_ADDR", "REG_PCM_DATA_3_ADDR", "REG_PTAT_BIAS_CFG_ADDR", "REG_SCRATCH_ADDR", "REG_TEMP_DATA_ADDR", "REG_TEST_CTRL_ADDR", "REG_TEST_MUX_ADDR", "REG_TMUX_DATA_1_ADDR", "REG_TMUX_DATA_10_ADDR", "REG_TMUX_DATA_11_ADDR", "REG_TMUX_DATA_12_ADDR", "REG_TMUX_DATA_13_ADDR", "REG_TMUX_DATA_14_ADDR", "REG_TMUX_DATA_15_ADDR", "REG_TMUX_DATA_16_ADDR", "REG_TMUX_DATA_2_ADDR", "REG_TMUX_DATA_3_ADDR", "REG_TMUX_DATA_4_ADDR", "REG_TMUX_DATA_5_ADDR", "REG_TMUX_DATA_6_ADDR", "REG_TMUX_DATA_7_ADDR", "REG_TMUX_DATA_8_ADDR", "REG_TMUX_DATA_9_ADDR"}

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
    ''' Each pvt_ field holds one register bit field as a UInt16, from 0 to 65535, and all start at
    ''' 0. Nothing in these declarations limits a value to the width of its bit field. RSV_CTRL_CFG
    ''' is not in settingsFileFields, while GLOBAL_PWD, SCAN_MODE and SA_INDEX are.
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
    ''' <summary>
    ''' None of ACTIVE_MODE, ACTIVE_LUT_STATE, RSV_ACTIVE, MASK_VER, CHIP_ID, FREQ_BAND, TX_RX_TRX,
    ''' NUM_CHANNELS, MODE or RSV_CHIP_ID_VER is in settingsFileFields.
    ''' </summary>
    Private pvt_ACTIVE_MODE As UInt16 = 0
    Private pvt_ACTIVE_LUT_STATE As UInt16 = 0
    Private pvt_RSV_ACTIVE As UInt16 = 0
    Private pvt_MASK_VER As UInt16 = 0
    Private pvt_CHIP_ID As UInt16 = 0
    Private pvt_FREQ_BAND As UInt16 = 0
    Private pvt_TX_RX_TRX As UInt16 = 0
    Private pvt_NUM_CHANNELS As UInt16 = 0
    Private pvt_MODE As UInt16 = 0
    Private pvt_RSV_CHIP_ID_VER As UInt16 = 0
    ''' <summary>
    ''' RSV_CLK_CTRL is left out of settingsFileFields, while BASE_CLK_CTRL, ADC_CLK_HIGH and
    ''' ADC_CLK_LOW are in it.
    ''' </summary>
    Private pvt_RSV_CLK_CTRL As UInt16 = 0
    Private pvt_BASE_CLK_CTRL As UInt16 = 0
    Private pvt_ADC_CLK_HIGH As UInt16 = 0
    Private pvt_ADC_CLK_LOW As UInt16 = 0
    ''' <summary>
    ''' RSV_ADC_CTRL2 and RSV_ADC_CTRL1 are left out of settingsFileFields, while OSC_FREQ, OSC_EN,
    ''' TEST_MUX and TEMP are in it.
    ''' </summary>
    Private pvt_RSV_ADC_CTRL2 As UInt16 = 0
    Private pvt_OSC_FREQ As UInt16 = 0
    Private pvt_OSC_EN As UInt16 = 0
    Private pvt_TEST_MUX As UInt16 = 0
    Private pvt_TEMP As UInt16 = 0
    Private pvt_RSV_ADC_CTRL1 As UInt16 = 0
    ''' <summary>
    ''' RSV_TEST_CTRL, SRAM_DONE and SRAM_ERR are left out of settingsFileFields, while IO_TEST,
    ''' SRAM_CRC, SRAM_BIST and SRAM_INIT are in it.
    ''' </summary>
    Private pvt_RSV_TEST_CTRL As UInt16 = 0
    Private pvt_SRAM_DONE As UInt16 = 0
    Private pvt_SRAM_ERR As UInt16 = 0
    Private pvt_IO_TEST As UInt16 = 0
    Private pvt_SRAM_CRC As UInt16 = 0
    Private pvt_SRAM_BIST As UInt16 = 0
    Private pvt_SRAM_INIT As UInt16 = 0
    ''' <summary>
    ''' CRC_RESULT is not in settingsFileFields, but all sixteen TEST_MUXn fields below it are.
    ''' </summary>
    Private pvt_CRC_RESULT As UInt16 = 0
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
    ''' <summary>
    ''' RSV_ADC_TEST is left out of settingsFileFields, while AOUT_SEL through ADC_I_X2 are in it.
    ''' </summary>
    Private pvt_RSV_ADC_TEST As UInt16 = 0
    Private pvt_AOUT_SEL As UInt16 = 0
    Private pvt_AOUT_EN As UInt16 = 0
    Private pvt_TD_LSB As UInt16 = 0
    Private pvt_CHOPPER_EN As UInt16 = 0
    Private pvt_ADC_I_X2 As UInt16 = 0
    ''' <summary>
    ''' RSV_TEMP, ADC_DONE_TEMP and DATA_TEMP are not in settingsFileFields.
    ''' </summary>
    Private pvt_RSV_TEMP As UInt16 = 0
    Private pvt_ADC_DONE_TEMP As UInt16 = 0
    Private pvt_DATA_TEMP As UInt16 = 0
    ''' <summary>
    ''' Each TMUX register has three fields, RSV, ADC_DONE and DATA, for 1 to 16. None of these 48
    ''' fields is in settingsFileFields.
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
    ''' Each channel from 1 to 16 has five bias fields, and all of them are in settingsFileFields.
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
    ''' Each channel has twelve control fields, and all of them, RSV_CTRL_n included, are in
    ''' settingsFileFields.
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
    ''' Each channel has five SET fields, and all of them, RSV_CH_SET_n included, are in
    ''' settingsFileFields.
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
    ''' RSV_SPARE_1 to 16 are all in settingsFileFields.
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
    ''' Only PCM_CLK_DIV, PCM_CH_SEL and PCM_START from this group are in settingsFileFields.
    ''' RSV_PCM_CTRL and the PCM_DATA and RSV_PCM_DATA fields are not.
    ''' </summary>
    Private pvt_RSV_PCM_CTRL As UInt16 = 0
    Private pvt_PCM_CLK_DIV As UInt16 = 0
    Private pvt_PCM_CH_SEL As UInt16 = 0
    Private pvt_PCM_START As UInt16 = 0
    Private pvt_RSV_PCM_DATA_1 As UInt16 = 0
    Private pvt_PCM_DATA_1 As UInt16 = 0
    Private pvt_RSV_PCM_DATA_2 As UInt16 = 0
    Private pvt_PCM_DATA_2 As UInt16 = 0
    Private pvt_RSV_PCM_DATA_3 As UInt16 = 0
    Private pvt_PCM_DATA_3 As UInt16 = 0
    ''' <summary>
    ''' RSV_LNA_IREF_1 to 4 are left out of settingsFileFields, while the other six LNA_IREF fields
    ''' are in it.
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

    ' Returns if record data is saved every write
    Public READBACK_EVERY_WRITE As Boolean = False


    ' address of the device
    Public chipAddress As Byte = 0

    Public chipSelect As FtdiMpsseSpi.ChipSelect = FtdiMpsseSpi.ChipSelect.Cs0


#Region "Settings File Variables"
    ''' <summary>
    ''' Each name is a pvt_ field without its prefix, in declaration order, with the five GPIO
    ''' fields last. Some fields are left out, such as CHIP_ID, CRC_RESULT, SRAM_DONE, DATA_TEMP,
    ''' every ADC_DONE_TMUX_n and DATA_TMUX_n, the clock frequencies, BEAM2_ENABLED and
    ''' MODE_PIN_ENABLED. None of these is in this set. A rename of any listed pvt_ field must be
    ''' repeated here, because the compiler does not check these strings.
    ''' </summary>
    Public settingsFileFields As New List(Of String) From {"GLOBAL_PWD", "SCAN_MODE", "SA_INDEX", "RSV_PTAT_15_12", "MB_PT2_SLOPE", "MB_PT2_EN", "MB_PT_ADJ", "RSV_PTAT_4", "MB_EN", "RSV_PTAT_2", "MB_BG_SEL", "MB_R_SEL", "SCRATCH", "BASE_CLK_CTRL", "ADC_CLK_HIGH", "ADC_CLK_LOW", "OSC_FREQ", "OSC_EN", "TEST_MUX", "TEMP", "IO_TEST", "SRAM_CRC", "SRAM_BIST", "SRAM_INIT", "TEST_MUX16", "TEST_MUX15", "TEST_MUX14", "TEST_MUX13", "TEST_MUX12", "TEST_MUX11", "TEST_MUX10", "TEST_MUX9", "TEST_MUX8", "TEST_MUX7", "TEST_MUX6", "TEST_MUX5", "TEST_MUX4", "TEST_MUX3", "TEST_MUX2", "TEST_MUX1", "AOUT_SEL", "AOUT_EN", "TD_LSB", "CHOPPER_EN", "ADC_I_X2", "LNA_BIAS_1", "VGA_BIAS_1", "PS_BIAS_1", "ATT_BIAS_1", "CH_BIAS_1", "LNA_BIAS_2", "VGA_BIAS_2", "PS_BIAS_2", "ATT_BIAS_2", "CH_BIAS_2", "LNA_BIAS_3", "VGA_BIAS_3", "PS_BIAS_3", "ATT_BIAS_3", "CH_BIAS_3", "LNA_BIAS_4", "VGA_BIAS_4", "PS_BIAS_4", "ATT_BIAS_4", "CH_BIAS_4", "LNA_BIAS_5", "VGA_BIAS_5", "PS_BIAS_5", "ATT_BIAS_5", "CH_BIAS_5", "LNA_BIAS_6", "VGA_BIAS_6", "PS_BIAS_6", "ATT_BIAS_6", "CH_BIAS_6", "LNA_BIAS_7", "VGA_BIAS_7", "PS_BIAS_7", "ATT_BIAS_7", "CH_BIAS_7", "LNA_BIAS_8", "VGA_BIAS_8", "PS_BIAS_8", "ATT_BIAS_8", "CH_BIAS_8", "LNA_BIAS_9", "VGA_BIAS_9", "PS_BIAS_9", "ATT_BIAS_9", "CH_BIAS_9", "LNA_BIAS_10", "VGA_BIAS_10", "PS_BIAS_10", "ATT_BIAS_10", "CH_BIAS_10", "LNA_BIAS_11", "VGA_BIAS_11", "PS_BIAS_11", "ATT_BIAS_11", "CH_BIAS_11", "LNA_BIAS_12", "VGA_BIAS_12", "PS_BIAS_12", "ATT_BIAS_12", "CH_BIAS_12", "LNA_BIAS_13", "VGA_BIAS_13", "PS_BIAS_13", "ATT_BIAS_13", "CH_BIAS_13", "LNA_BIAS_14", "VGA_BIAS_14", "PS_BIAS_14", "ATT_BIAS_14", "CH_BIAS_14", "LNA_BIAS_15", "VGA_BIAS_15", "PS_BIAS_15", "ATT_BIAS_15", "CH_BIAS_15", "LNA_BIAS_16", "VGA_BIAS_16", "PS_BIAS_16", "ATT_BIAS_16", "CH_BIAS_16", "RSV_CTRL_1", "PT_EN_1", "ATT_BITS_1", "PS_PHT_1", "CH_MODE_1", "LNA_MODE_1", "PS_MODE_1", "ATT_MODE_1", "LNA_EN_1", "VGA_EN_1", "PS_EN_1", "ATT_EN_1", "RSV_CTRL_2", "PT_EN_2", "ATT_BITS_2", "PS_PHT_2", "CH_MODE_2", "LNA_MODE_2", "PS_MODE_2", "ATT_MODE_2", "LNA_EN_2", "VGA_EN_2", "PS_EN_2", "ATT_EN_2", "RSV_CTRL_3", "PT_EN_3", "ATT_BITS_3", "PS_PHT_3", "CH_MODE_3", "LNA_MODE_3", "PS_MODE_3", "ATT_MODE_3", "LNA_EN_3", "VGA_EN_3", "PS_EN_3", "ATT_EN_3", "RSV_CTRL_4", "PT_EN_4", "ATT_BITS_4", "PS_PHT_4", "CH_MODE_4", "LNA_MODE_4", "PS_MODE_4", "ATT_MODE_4", "LNA_EN_4", "VGA_EN_4", "PS_EN_4", "ATT_EN_4", "RSV_CTRL_5", "PT_EN_5", "ATT_BITS_5", "PS_PHT_5", "CH_MODE_5", "LNA_MODE_5", "PS_MODE_5", "ATT_MODE_5", "LNA_EN_5", "VGA_EN_5", "PS_EN_5", "ATT_EN_5", "RSV_CTRL_6", "PT_EN_6", "ATT_BITS_6", "PS_PHT_6", "CH_MODE_6", "LNA_MODE_6", "PS_MODE_6", "ATT_MODE_6", "LNA_EN_6", "VGA_EN_6", "PS_EN_6", "ATT_EN_6", "RSV_CTRL_7", "PT_EN_7", "ATT_BITS_7", "PS_PHT_7", "CH_MODE_7", "LNA_MODE_7", "PS_MODE_7", "ATT_MODE_7", "LNA_EN_7", "VGA_EN_7", "PS_EN_7", "ATT_EN_7", "RSV_CTRL_8", "PT_EN_8", "ATT_BITS_8", "PS_PHT_8", "CH_MODE_8", "LNA_MODE_8", "PS_MODE_8", "ATT_MODE_8", "LNA_EN_8", "VGA_EN_8", "PS_EN_8", "ATT_EN_8", "RSV_CTRL_9", "PT_EN_9", "ATT_BITS_9", "PS_PHT_9", "CH_MODE_9", "LNA_MODE_9", "PS_MODE_9", "ATT_MODE_9", "LNA_EN_9", "VGA_EN_9", "PS_EN_9", "ATT_EN_9", "RSV_CTRL_10", "PT_EN_10", "ATT_BITS_10", "PS_PHT_10", "CH_MODE_10", "LNA_MODE_10", "PS_MODE_10", "ATT_MODE_10", "LNA_EN_10", "VGA_EN_10", "PS_EN_10", "ATT_EN_10", "RSV_CTRL_11", "PT_EN_11", "ATT_BITS_11", "PS_PHT_11", "CH_MODE_11", "LNA_MODE_11", "PS_MODE_11", "ATT_MODE_11", "LNA_EN_11", "VGA_EN_11", "PS_EN_11", "ATT_EN_11", "RSV_CTRL_12", "PT_EN_12", "ATT_BITS_12", "PS_PHT_12", "CH_MODE_12", "LNA_MODE_12", "PS_MODE_12", "ATT_MODE_12", "LNA_EN_12", "VGA_EN_12", "PS_EN_12", "ATT_EN_12", "RSV_CTRL_13", "PT_EN_13", "ATT_BITS_13", "PS_PHT_13", "CH_MODE_13", "LNA_MODE_13", "PS_MODE_13", "ATT_MODE_13", "LNA_EN_13", "VGA_EN_13", "PS_EN_13", "ATT_EN_13", "RSV_CTRL_14", "PT_EN_14", "ATT_BITS_14", "PS_PHT_14", "CH_MODE_14", "LNA_MODE_14", "PS_MODE_14", "ATT_MODE_14", "LNA_EN_14", "VGA_EN_14", "PS_EN_14", "ATT_EN_14", "RSV_CTRL_15", "PT_EN_15", "ATT_BITS_15", "PS_PHT_15", "CH_MODE_15", "LNA_MODE_15", "PS_MODE_15", "ATT_MODE_15", "LNA_EN_15", "VGA_EN_15", "PS_EN_15", "ATT_EN_15", "RSV_CTRL_16", "PT_EN_16", "ATT_BITS_16", "PS_PHT_16", "CH_MODE_16", "LNA_MODE_16", "PS_MODE_16", "ATT_MODE_16", "LNA_EN_16", "VGA_EN_16", "PS_EN_16", "ATT_EN_16", "PS_SET_1", "VGA_SET_1", "LNA_SW_1", "RSV_CH_SET_1", "CH_PWD_1", "PS_SET_2", "VGA_SET_2", "LNA_SW_2", "RSV_CH_SET_2", "CH_PWD_2", "PS_SET_3", "VGA_SET_3", "LNA_SW_3", "RSV_CH_SET_3", "CH_PWD_3", "PS_SET_4", "VGA_SET_4", "LNA_SW_4", "RSV_CH_SET_4", "CH_PWD_4", "PS_SET_5", "VGA_SET_5", "LNA_SW_5", "RSV_CH_SET_5", "CH_PWD_5", "PS_SET_6", "VGA_SET_6", "LNA_SW_6", "RSV_CH_SET_6", "CH_PWD_6", "PS_SET_7", "VGA_SET_7", "LNA_SW_7", "RSV_CH_SET_7", "CH_PWD_7", "PS_SET_8", "VGA_SET_8", "LNA_SW_8", "RSV_CH_SET_8", "CH_PWD_8", "PS_SET_9", "VGA_SET_9", "LNA_SW_9", "RSV_CH_SET_9", "CH_PWD_9", "PS_SET_10", "VGA_SET_10", "LNA_SW_10", "RSV_CH_SET_10", "CH_PWD_10", "PS_SET_11", "VGA_SET_11", "LNA_SW_11", "RSV_CH_SET_11", "CH_PWD_11", "PS_SET_12", "VGA_SET_12", "LNA_SW_12", "RSV_CH_SET_12", "CH_PWD_12", "PS_SET_13", "VGA_SET_13", "LNA_SW_13", "RSV_CH_SET_13", "CH_PWD_13", "PS_SET_14", "VGA_SET_14", "LNA_SW_14", "RSV_CH_SET_14", "CH_PWD_14", "PS_SET_15", "VGA_SET_15", "LNA_SW_15", "RSV_CH_SET_15", "CH_PWD_15", "PS_SET_16", "VGA_SET_16", "LNA_SW_16", "RSV_CH_SET_16", "CH_PWD_16", "RSV_SPARE_1", "RSV_SPARE_2", "RSV_SPARE_3", "RSV_SPARE_4", "RSV_SPARE_5", "RSV_SPARE_6", "RSV_SPARE_7", "RSV_SPARE_8", "RSV_SPARE_9", "RSV_SPARE_10", "RSV_SPARE_11", "RSV_SPARE_12", "RSV_SPARE_13", "RSV_SPARE_14", "RSV_SPARE_15", "RSV_SPARE_16", "PCM_CLK_DIV", "PCM_CH_SEL", "PCM_START", "LNA_IREF_SHUTDOWN", "LNA_IREF_CONT_1", "LNA_IREF_MULT", "LNA_IREF_CONT_2", "LNA_IREF_CONT_3", "LNA_IREF_CONT_4", "MODE_GPIO", "LNA1_ENABLE_GPIO", "LNA2_ENABLE_GPIO", "LNA3_ENABLE_GPIO", "LNA4_ENABLE_GPIO"}

#End Region 'Settings File Variables

    ''' <summary>
    ''' Field initializers run before this body, so defineDeviceStructures and SetDefaultValue both
    ''' start from the declared initial values. If either argument is Nothing, the matching
    ''' interface field stays Nothing.
    ''' </summary>
    Sub New(ByRef ftdiObject As FtdiMpsseSpi, ByRef ftdiLevShifterObject As FtdiMpsseSpi)

        ' Call the private method that defines the registers addresses for the F6120,. F6121, and F6122 devices
        Me.defineDeviceStructures()

        ' set the iO interface 
        IoInterface = ftdiObject
        ' Assigning a WithEvents field moves any Handles-clause handlers in this class from the
        ' previous object to the new one.
        IoInterfaceLevShift = ftdiLevShifterObject

        ' Keep this after both interface assignments, or SetDefaultValue will find Nothing in
        ' either interface if it reaches one. It also runs after every field initializer in this
        ' class, so any value it sets replaces the initial value declared above.
        SetDefaultValue()

    End Sub

End Class
