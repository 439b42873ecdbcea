' Fills the private settings fields of the partial F61xx class with fixed default values for three
' device variants. It also declares the delegate signatures for register read and write outcomes,
' and the byte-sized enumerations and the LutEntry structure that other code uses to describe
' devices, SPI access modes and lookup-table contents. All three default routines assign the same
' set of fields. Whichever routine runs last therefore decides the final state, and none of them
' resets fields that it skips. Per-channel values go through setVariableByStringName, which takes
' a base field name, a channel number and a value, instead of through direct assignments.
Imports System.ComponentModel

Partial Public Class F61xx
    Implements INotifyPropertyChanged

#Region "Default Values"

#Region "F6222 Defaults"

    ''' <summary>
    ''' Loads the F6222 defaults: global fields first, then every channel from 1 to 16, then the LNA
    ''' current reference, clock, temperature and test-multiplexer fields. It differs from the F6112
    ''' and F6202 routines only in the channel loop and the LNA reference group.
    ''' </summary>
    Private Sub setDeviceDefaultsF6222()
        pvt_GLOBAL_PWD = 1

        pvt_RSV_CTRL_CFG = 0

        pvt_SA_INDEX = 0
        pvt_SCAN_MODE = 0

        pvt_MB_BG_SEL = 1
        pvt_MB_EN = 0
        pvt_MB_PT2_EN = 0
        pvt_MB_PT2_SLOPE = 6
        pvt_MB_PT_ADJ = 4
        pvt_MB_R_SEL = 0
        pvt_RSV_PTAT_15_12 = 0
        pvt_RSV_PTAT_2 = 0
        pvt_RSV_PTAT_4 = 0

        ' Step 1 visits all sixteen channels, so each one gets the same seventeen per-channel
        ' values. The name strings must match what setVariableByStringName expects, because the
        ' compiler cannot check these spellings.
        For rf_channel As Integer = 1 To 16 Step 1
            setVariableByStringName("pvt_CH_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_ATT_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_PS_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_VGA_BIAS", rf_channel, 6)
            setVariableByStringName("pvt_LNA_BIAS", rf_channel, 3)

            setVariableByStringName("pvt_ATT_EN", rf_channel, 1)
            setVariableByStringName("pvt_PS_EN", rf_channel, 1)
            setVariableByStringName("pvt_VGA_EN", rf_channel, 1)
            setVariableByStringName("pvt_LNA_EN", rf_channel, 1)

            setVariableByStringName("pvt_ATT_MODE", rf_channel, 1)
            setVariableByStringName("pvt_PS_MODE", rf_channel, 1)
            setVariableByStringName("pvt_LNA_MODE", rf_channel, 1)
            setVariableByStringName("pvt_CH_MODE", rf_channel, 1)

            setVariableByStringName("pvt_PS_PHT", rf_channel, 3)
            setVariableByStringName("pvt_ATT_BITS", rf_channel, 3)
            setVariableByStringName("pvt_PT_EN", rf_channel, 1)
            setVariableByStringName("pvt_RSV_CTRL", rf_channel, 0)
            setVariableByStringName("pvt_CH_PWD", rf_channel, 1)
            setVariableByStringName("pvt_RSV_CH_SET", rf_channel, 0)
            setVariableByStringName("pvt_LNA_SW", rf_channel, 1)
            ' VGA_SET starts at 63, while PS_SET and both reserved per-channel settings start at
            ' 0.
            setVariableByStringName("pvt_VGA_SET", rf_channel, 63)
            setVariableByStringName("pvt_PS_SET", rf_channel, 0)
        Next


        ' Here the LNA reference group is 4 for the multiplier, 7 for each CONT field and 0 for
        ' SHUTDOWN. The F6112 and F6202 routines use 3, 0 and 1 instead.
        pvt_LNA_IREF_MULT = 4

        pvt_LNA_IREF_CONT_1 = 7
        pvt_LNA_IREF_SHUTDOWN = 0
        pvt_LNA_IREF_CONT_2 = 7
        pvt_LNA_IREF_CONT_3 = 7
        pvt_LNA_IREF_CONT_4 = 7

        pvt_ADC_CLK_LOW = 0
        pvt_ADC_CLK_HIGH = 3
        pvt_BASE_CLK_CTRL = 11

        pvt_TEMP = 0

        pvt_TEST_MUX = 0
        pvt_OSC_EN = 0
        pvt_OSC_FREQ = 0
        pvt_TEST_MUX16 = 0
        pvt_TEST_MUX15 = 0
        pvt_TEST_MUX14 = 0
        pvt_TEST_MUX13 = 0
        pvt_TEST_MUX12 = 0
        pvt_TEST_MUX11 = 0
        pvt_TEST_MUX10 = 0
        pvt_TEST_MUX9 = 0
        pvt_TEST_MUX8 = 0
        pvt_TEST_MUX7 = 0
        pvt_TEST_MUX6 = 0
        pvt_TEST_MUX5 = 0
        pvt_TEST_MUX4 = 0
        pvt_TEST_MUX3 = 0
        pvt_TEST_MUX2 = 0
        pvt_TEST_MUX1 = 0
        pvt_AOUT_EN = 0
        pvt_AOUT_SEL = 0
        pvt_ADC_I_X2 = 1
        pvt_CHOPPER_EN = 1
    End Sub

#End Region

#Region "F6112 Defaults"

    ''' <summary>
    ''' Loads the F6112 defaults. Its values match the F6202 routine line for line, and it differs
    ''' from the F6222 routine only in the channel loop and the LNA reference group.
    ''' </summary>
    Private Sub setDeviceDefaultsF6112()
        pvt_GLOBAL_PWD = 1

        pvt_RSV_CTRL_CFG = 0

        pvt_SA_INDEX = 0
        pvt_SCAN_MODE = 0

        pvt_MB_BG_SEL = 1
        pvt_MB_EN = 0
        pvt_MB_PT2_EN = 0
        pvt_MB_PT2_SLOPE = 6
        pvt_MB_PT_ADJ = 4
        pvt_MB_R_SEL = 0
        pvt_RSV_PTAT_15_12 = 0
        pvt_RSV_PTAT_2 = 0
        pvt_RSV_PTAT_4 = 0

        ' With Step 2 the loop visits channels 1, 3, 5, 7, 9, 11, 13 and 15, which is eight
        ' passes. Channels 2, 4 and the other even numbers keep whatever values they already had.
        For rf_channel As Integer = 1 To 15 Step 2
            setVariableByStringName("pvt_CH_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_ATT_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_PS_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_VGA_BIAS", rf_channel, 6)
            setVariableByStringName("pvt_LNA_BIAS", rf_channel, 3)

            setVariableByStringName("pvt_ATT_EN", rf_channel, 1)
            setVariableByStringName("pvt_PS_EN", rf_channel, 1)
            setVariableByStringName("pvt_VGA_EN", rf_channel, 1)
            setVariableByStringName("pvt_LNA_EN", rf_channel, 1)

            setVariableByStringName("pvt_ATT_MODE", rf_channel, 1)
            setVariableByStringName("pvt_PS_MODE", rf_channel, 1)
            setVariableByStringName("pvt_LNA_MODE", rf_channel, 1)
            setVariableByStringName("pvt_CH_MODE", rf_channel, 1)

            setVariableByStringName("pvt_PS_PHT", rf_channel, 3)
            setVariableByStringName("pvt_ATT_BITS", rf_channel, 3)
            setVariableByStringName("pvt_PT_EN", rf_channel, 1)
            setVariableByStringName("pvt_RSV_CTRL", rf_channel, 0)
            setVariableByStringName("pvt_CH_PWD", rf_channel, 1)
            setVariableByStringName("pvt_RSV_CH_SET", rf_channel, 0)
            setVariableByStringName("pvt_LNA_SW", rf_channel, 1)
            setVariableByStringName("pvt_VGA_SET", rf_channel, 63)
            setVariableByStringName("pvt_PS_SET", rf_channel, 0)
        Next

        ' The multiplier is 3, every CONT field is 0 and SHUTDOWN is 1, the reverse pattern from
        ' the F6222 routine.
        pvt_LNA_IREF_MULT = 3

        pvt_LNA_IREF_CONT_1 = 0
        pvt_LNA_IREF_SHUTDOWN = 1
        pvt_LNA_IREF_CONT_2 = 0
        pvt_LNA_IREF_CONT_3 = 0
        pvt_LNA_IREF_CONT_4 = 0

        pvt_ADC_CLK_LOW = 0
        pvt_ADC_CLK_HIGH = 3
        pvt_BASE_CLK_CTRL = 11

        pvt_TEMP = 0

        pvt_TEST_MUX = 0
        pvt_OSC_EN = 0
        pvt_OSC_FREQ = 0
        pvt_TEST_MUX16 = 0
        pvt_TEST_MUX15 = 0
        pvt_TEST_MUX14 = 0
        pvt_TEST_MUX13 = 0
        pvt_TEST_MUX12 = 0
        pvt_TEST_MUX11 = 0
        pvt_TEST_MUX10 = 0
        pvt_TEST_MUX9 = 0
        pvt_TEST_MUX8 = 0
        pvt_TEST_MUX7 = 0
        pvt_TEST_MUX6 = 0
        pvt_TEST_MUX5 = 0
        pvt_TEST_MUX4 = 0
        pvt_TEST_MUX3 = 0
        pvt_TEST_MUX2 = 0
        pvt_TEST_MUX1 = 0
        pvt_AOUT_EN = 0
        pvt_AOUT_SEL = 0
        pvt_ADC_I_X2 = 1
        pvt_CHOPPER_EN = 1

    End Sub

#End Region

#Region "F6202 Defaults"

    ''' <summary>
    ''' Loads the F6202 defaults, using the same values and the same odd-channel loop as the F6112
    ''' routine.
    ''' </summary>
    Private Sub setDeviceDefaultsF6202()
        pvt_GLOBAL_PWD = 1

        pvt_RSV_CTRL_CFG = 0

        pvt_SA_INDEX = 0
        pvt_SCAN_MODE = 0

        pvt_MB_BG_SEL = 1
        pvt_MB_EN = 0
        pvt_MB_PT2_EN = 0
        pvt_MB_PT2_SLOPE = 6
        pvt_MB_PT_ADJ = 4
        pvt_MB_R_SEL = 0
        pvt_RSV_PTAT_15_12 = 0
        pvt_RSV_PTAT_2 = 0
        pvt_RSV_PTAT_4 = 0

        ' As in the F6112 routine, only the odd channels from 1 to 15 are written. Even channels
        ' are left unchanged.
        For rf_channel As Integer = 1 To 15 Step 2
            setVariableByStringName("pvt_CH_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_ATT_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_PS_BIAS", rf_channel, 3)
            setVariableByStringName("pvt_VGA_BIAS", rf_channel, 6)
            setVariableByStringName("pvt_LNA_BIAS", rf_channel, 3)

            setVariableByStringName("pvt_ATT_EN", rf_channel, 1)
            setVariableByStringName("pvt_PS_EN", rf_channel, 1)
            setVariableByStringName("pvt_VGA_EN", rf_channel, 1)
            setVariableByStringName("pvt_LNA_EN", rf_channel, 1)

            setVariableByStringName("pvt_ATT_MODE", rf_channel, 1)
            setVariableByStringName("pvt_PS_MODE", rf_channel, 1)
            setVariableByStringName("pvt_LNA_MODE", rf_channel, 1)
            setVariableByStringName("pvt_CH_MODE", rf_channel, 1)

            setVariableByStringName("pvt_PS_PHT", rf_channel, 3)
            setVariableByStringName("pvt_ATT_BITS", rf_channel, 3)
            setVariableByStringName("pvt_PT_EN", rf_channel, 1)
            setVariableByStringName("pvt_RSV_CTRL", rf_channel, 0)
            setVariableByStringName("pvt_CH_PWD", rf_channel, 1)
            setVariableByStringName("pvt_RSV_CH_SET", rf_channel, 0)
            setVariableByStringName("pvt_LNA_SW", rf_channel, 1)
            setVariableByStringName("pvt_VGA_SET", rf_channel, 63)
            setVariableByStringName("pvt_PS_SET", rf_channel, 0)
        Next

        ' The LNA reference group matches the F6112 routine: multiplier 3, CONT fields 0, SHUTDOWN
        ' 1.
        pvt_LNA_IREF_MULT = 3

        pvt_LNA_IREF_CONT_1 = 0
        pvt_LNA_IREF_SHUTDOWN = 1
        pvt_LNA_IREF_CONT_2 = 0
        pvt_LNA_IREF_CONT_3 = 0
        pvt_LNA_IREF_CONT_4 = 0

        pvt_ADC_CLK_LOW = 0
        pvt_ADC_CLK_HIGH = 3
        pvt_BASE_CLK_CTRL = 11

        pvt_TEMP = 0

        pvt_TEST_MUX = 0
        pvt_OSC_EN = 0
        pvt_OSC_FREQ = 0
        pvt_TEST_MUX16 = 0
        pvt_TEST_MUX15 = 0
        pvt_TEST_MUX14 = 0
        pvt_TEST_MUX13 = 0
        pvt_TEST_MUX12 = 0
        pvt_TEST_MUX11 = 0
        pvt_TEST_MUX10 = 0
        pvt_TEST_MUX9 = 0
        pvt_TEST_MUX8 = 0
        pvt_TEST_MUX7 = 0
        pvt_TEST_MUX6 = 0
        pvt_TEST_MUX5 = 0
        pvt_TEST_MUX4 = 0
        pvt_TEST_MUX3 = 0
        pvt_TEST_MUX2 = 0
        pvt_TEST_MUX1 = 0
        pvt_AOUT_EN = 0
        pvt_AOUT_SEL = 0
        pvt_ADC_I_X2 = 1
        pvt_CHOPPER_EN = 1

    End Sub

#End Region

#End Region

#Region "Events"

    '//////declarations//////
    Public Delegate Sub RegisterReadEventHandler(sender As F61xx, registerAddress As UInteger, registerValue As UInteger)
    ''' <summary>
    ''' The error delegates carry only the register address, with no value, while the success
    ''' delegates also pass the value that was read or written. Both kinds pass the F61xx instance
    ''' as the sender.
    ''' </summary>
    Public Delegate Sub RegisterReadErrorEventHandler(sender As F61xx, registerAddress As UInteger)
    Public Delegate Sub RegisterWrittenEventHandler(sender As F61xx, registerAddress As UInteger, registerValue As UInteger)
    Public Delegate Sub RegisterWriteErrorEventHandler(sender As F61xx, registerAddress As UInteger)
#End Region

#Region "Private Variables"

#End Region

End Class


''' <summary>
''' Byte-backed device identifiers. UNKNOWN and F6222 are both declared with the value 5.
''' </summary>
Public Enum F61XX_DEVICE As Byte
    F6121 = 0
    F6122 = 1
    F6123 = 2
    F6202 = 3
    F6212 = 4
    F6222 = 5
    UNKNOWN = 5
End Enum
''' <summary>
''' The same two codes serve both load kinds: 1 selects immediate and 2 selects delay, for fast beam
''' steering and for RF channel registers alike.
''' </summary>
Public Enum F61XX_RF_LOAD As Byte
    FAST_BEAM_STEERING_IMMEDIATE = &H1
    FAST_BEAM_STEERING_DELAY = &H2
    RF_CHAN_REGISTER_IMMEDIATE = &H1
    RF_CHAN_REGISTER_DELAY = &H2
End Enum

''' <summary>
''' Selects between global operation at 0 and subarray operation at 1.
''' </summary>
Public Enum F61XX_SUBARRAY_MODE As Byte
    GLOBAL_MODE = &H0
    SUBARRAY = &H1
End Enum

''' <summary>
''' Eight SPI access codes numbered 0 through 7 with no gaps, split between local and global targets
''' and between register, lookup-table and fast-beam operations.
''' </summary>
Public Enum F61XX_SPI_MODE As Byte
    LOCAL_REG_READ = &H0
    LOCAL_REG_WRITE = &H1
    GLOBAL_LUT_WRITE = &H2
    GLOBAL_REG_WRITE = &H3
    GLOBAL_FAST_BEAM_WRITE = &H4
    LOCAL_FAST_BEAM_WRITE = &H5
    LOCAL_LUT_WRITE = &H6
    LOCAL_LUT_READ = &H7
End Enum

''' <summary>
''' 0 addresses a single channel and 1 addresses all channels.
''' </summary>
Public Enum F61XX_LUT_MODE As Byte
    SINGLE_CHANNEL = &H0
    ALL_CHANNELS = &H1
End Enum

''' <summary>
''' 1 selects clocked lookup-table increment and 0 disables it.
''' </summary>
Public Enum F61XX_TOGGLE_ENABLE As Byte
    NO_CLK_LUT_INCREMENT = &H0
    CLK_LUT_INCREMENT = &H1
End Enum

''' <summary>
''' Groups the phase, gain, LNA switch and channel power-down values for one lookup-table entry.
''' Each field is a Byte, so a caller must keep every value between 0 and 255.
''' </summary>
Public Structure LutEntry
    Public phaseValue As Byte
    Public gainValue As Byte
    Public lnaSwValue As Byte
    Public chPwd As Byte
End Structure
