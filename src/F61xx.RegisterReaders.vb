' Refreshes the cached bit-field members of the F61xx class from hardware register reads, with one
' method per register layout. Each method looks up the register address from a REG_..._ADDR
' property and its target members from pvt_... field names by reflection on meType. It then calls
' ReadRegister once and fills each field from the returned UInt32 by masking and shifting, storing
' the result as a UShort. Per-channel methods format their channel number into both the property
' name and the field names, so one method serves every channel whose numbered members exist.
' Fields are written through FieldInfo.SetValue, so these methods raise no PropertyChanged event
' themselves.
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Reflection

Partial Public Class F61xx
    Implements INotifyPropertyChanged

#Region "    Register Read/Write Function"

    ''' <summary>
    ''' Splits the register into RSV_ADC_CTRL1 (bits 0-7), TEMP (bit 8), TEST_MUX (bit 9), OSC_EN
    ''' (bit 10), OSC_FREQ (bits 11-12) and RSV_ADC_CTRL2 (bits 13-15), which together cover all 16
    ''' low bits. For example, a read of &amp;H1D05 gives RSV_ADC_CTRL1 = 5, TEMP = 1, TEST_MUX = 0,
    ''' OSC_EN = 1, OSC_FREQ = 3 and RSV_ADC_CTRL2 = 0.
    ''' </summary>
    Public Sub read_ADC_CTRL()
        ' The binding flags match public and private instance members but not shared ones. If no
        ' property has this name, GetProperty returns Nothing and GetValue throws before any
        ' register access. The Object it returns is converted implicitly to Byte.
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_ADC_CTRL_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        ' GetField returns Nothing for an unknown name without throwing. A misspelled field
        ' therefore fails only at its SetValue, after the register has been read and the fields
        ' assigned before it have already changed.
        Dim pvt_OSC_EN As FieldInfo = meType.GetField("pvt_OSC_EN", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_OSC_FREQ As FieldInfo = meType.GetField("pvt_OSC_FREQ", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_ADC_CTRL1 As FieldInfo = meType.GetField("pvt_RSV_ADC_CTRL1", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_ADC_CTRL2 As FieldInfo = meType.GetField("pvt_RSV_ADC_CTRL2", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_TEMP As FieldInfo = meType.GetField("pvt_TEMP", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_TEST_MUX As FieldInfo = meType.GetField("pvt_TEST_MUX", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        ' The register is read once, so every field below comes from the same value instead of
        ' from separate reads that could differ.
        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        ' Each assignment ANDs with the field's mask and then shifts right by the position of the
        ' mask's lowest bit, which leaves the field at bit 0. Changing a field's width or position
        ' means changing both numbers together. Every mask here lies within &HFFFF, so CUShort
        ' cannot overflow. The target field must accept a boxed UShort, or SetValue throws.
        pvt_OSC_EN.SetValue(Me, CUShort((lTMP And &H400) >> &HA%))
        pvt_OSC_FREQ.SetValue(Me, CUShort((lTMP And &H1800) >> &HB%))
        pvt_RSV_ADC_CTRL1.SetValue(Me, CUShort((lTMP And &HFF) >> &H0%))
        pvt_RSV_ADC_CTRL2.SetValue(Me, CUShort((lTMP And &HE000) >> &HD%))
        pvt_TEMP.SetValue(Me, CUShort((lTMP And &H100) >> &H8%))
        pvt_TEST_MUX.SetValue(Me, CUShort((lTMP And &H200) >> &H9%))

    End Sub

    ''' <summary>
    ''' Layout: ADC_I_X2 (bit 0), CHOPPER_EN (bit 1), TD_LSB (bit 2), AOUT_EN (bit 3), AOUT_SEL
    ''' (bits 4-5) and RSV_ADC_TEST (bits 6-15). For example, &amp;H0035 gives ADC_I_X2 = 1,
    ''' CHOPPER_EN = 0, TD_LSB = 1, AOUT_EN = 0, AOUT_SEL = 3 and RSV_ADC_TEST = 0.
    ''' </summary>
    Public Sub read_ADC_TEST()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_ADC_TEST_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_ADC_I_X2 As FieldInfo = meType.GetField("pvt_ADC_I_X2", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_AOUT_EN As FieldInfo = meType.GetField("pvt_AOUT_EN", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_AOUT_SEL As FieldInfo = meType.GetField("pvt_AOUT_SEL", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_CHOPPER_EN As FieldInfo = meType.GetField("pvt_CHOPPER_EN", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_ADC_TEST As FieldInfo = meType.GetField("pvt_RSV_ADC_TEST", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_TD_LSB As FieldInfo = meType.GetField("pvt_TD_LSB", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_ADC_I_X2.SetValue(Me, CUShort((lTMP And &H1) >> &H0%))
        pvt_AOUT_EN.SetValue(Me, CUShort((lTMP And &H8) >> &H3%))
        pvt_AOUT_SEL.SetValue(Me, CUShort((lTMP And &H30) >> &H4%))
        pvt_CHOPPER_EN.SetValue(Me, CUShort((lTMP And &H2) >> &H1%))
        ' This field is ten bits wide, so it ranges from 0 to 1023.
        pvt_RSV_ADC_TEST.SetValue(Me, CUShort((lTMP And &HFFC0) >> &H6%))
        pvt_TD_LSB.SetValue(Me, CUShort((lTMP And &H4) >> &H2%))

    End Sub

    ''' <summary>
    ''' Layout: RSV_CHIP_ID_VER (bit 0), MODE (bit 1), NUM_CHANNELS (bits 2-3), TX_RX_TRX (bit 4),
    ''' FREQ_BAND (bits 5-7), CHIP_ID (bits 8-10) and MASK_VER (bits 11-15). For example, &amp;H0A2C
    ''' gives MASK_VER = 1, CHIP_ID = 2, FREQ_BAND = 1, TX_RX_TRX = 0, NUM_CHANNELS = 3, MODE = 0
    ''' and the reserved bit 0.
    ''' </summary>
    Public Sub read_CHIP_ID_VER()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_CHIP_ID_VER_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_CHIP_ID As FieldInfo = meType.GetField("pvt_CHIP_ID", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_FREQ_BAND As FieldInfo = meType.GetField("pvt_FREQ_BAND", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_MASK_VER As FieldInfo = meType.GetField("pvt_MASK_VER", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_MODE As FieldInfo = meType.GetField("pvt_MODE", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_NUM_CHANNELS As FieldInfo = meType.GetField("pvt_NUM_CHANNELS", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_CHIP_ID_VER As FieldInfo = meType.GetField("pvt_RSV_CHIP_ID_VER", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_TX_RX_TRX As FieldInfo = meType.GetField("pvt_TX_RX_TRX", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_CHIP_ID.SetValue(Me, CUShort((lTMP And &H700) >> &H8%))
        pvt_FREQ_BAND.SetValue(Me, CUShort((lTMP And &HE0) >> &H5%))
        pvt_MASK_VER.SetValue(Me, CUShort((lTMP And &HF800) >> &HB%))
        pvt_MODE.SetValue(Me, CUShort((lTMP And &H2) >> &H1%))
        pvt_NUM_CHANNELS.SetValue(Me, CUShort((lTMP And &HC) >> &H2%))
        pvt_RSV_CHIP_ID_VER.SetValue(Me, CUShort((lTMP And &H1) >> &H0%))
        pvt_TX_RX_TRX.SetValue(Me, CUShort((lTMP And &H10) >> &H4%))
    End Sub

    ''' <summary>
    ''' The channel is passed ByRef but never changed here. String.Format writes it as plain decimal
    ''' digits, so channel 3 selects REG_CH_BIAS_3_ADDR and fields such as pvt_ATT_BIAS_3. A channel
    ''' with no matching property makes the address lookup throw before any read.
    ''' </summary>
    Public Sub read_CH_BIAS(ByRef channel As Byte)
        Dim THIS_REG_ADDR As Byte = meType.GetProperty(String.Format("REG_CH_BIAS_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        ' Each field of the channel is looked up by the same numbered suffix, so only the chosen
        ' channel's cached values change.
        Dim pvt_ATT_BIAS As FieldInfo = meType.GetField(String.Format("pvt_ATT_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_CH_BIAS As FieldInfo = meType.GetField(String.Format("pvt_CH_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_LNA_BIAS As FieldInfo = meType.GetField(String.Format("pvt_LNA_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_PS_BIAS As FieldInfo = meType.GetField(String.Format("pvt_PS_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_VGA_BIAS As FieldInfo = meType.GetField(String.Format("pvt_VGA_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        ' Layout: CH_BIAS (bits 0-2), ATT_BIAS (bits 3-5), PS_BIAS (bits 6-8), VGA_BIAS (bits
        ' 9-12) and LNA_BIAS (bits 13-15). For example, &H2E4B gives CH_BIAS = 3, ATT_BIAS = 1,
        ' PS_BIAS = 1, VGA_BIAS = 7 and LNA_BIAS = 1.
        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_ATT_BIAS.SetValue(Me, CUShort((lTMP And &H38) >> &H3%))
        pvt_CH_BIAS.SetValue(Me, CUShort((lTMP And &H7) >> &H0%))
        pvt_LNA_BIAS.SetValue(Me, CUShort((lTMP And &HE000) >> &HD%))
        pvt_PS_BIAS.SetValue(Me, CUShort((lTMP And &H1C0) >> &H6%))
        pvt_VGA_BIAS.SetValue(Me, CUShort((lTMP And &H1E00) >> &H9%))
    End Sub

    ''' <summary>
    ''' Uses the same numbered-name lookup as read_CH_BIAS. The low byte holds single-bit flags:
    ''' ATT_EN, PS_EN, VGA_EN and LNA_EN in bits 0-3, then ATT_MODE, PS_MODE, LNA_MODE and CH_MODE
    ''' in bits 4-7. The upper bits hold PS_PHT (bits 8-9), ATT_BITS (bits 10-12), PT_EN (bit 13)
    ''' and RSV_CTRL (bits 14-15).
    ''' </summary>
    Public Sub read_CH_CTRL(ByRef channel As Byte)
        Dim THIS_REG_ADDR As Byte = meType.GetProperty(String.Format("REG_CH_CTRL_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_ATT_BITS As FieldInfo = meType.GetField(String.Format("pvt_ATT_BITS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_ATT_EN As FieldInfo = meType.GetField(String.Format("pvt_ATT_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_ATT_MODE As FieldInfo = meType.GetField(String.Format("pvt_ATT_MODE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_CH_MODE As FieldInfo = meType.GetField(String.Format("pvt_CH_MODE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_LNA_EN As FieldInfo = meType.GetField(String.Format("pvt_LNA_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_LNA_MODE As FieldInfo = meType.GetField(String.Format("pvt_LNA_MODE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_PS_EN As FieldInfo = meType.GetField(String.Format("pvt_PS_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_PS_MODE As FieldInfo = meType.GetField(String.Format("pvt_PS_MODE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_PS_PHT As FieldInfo = meType.GetField(String.Format("pvt_PS_PHT_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_PT_EN As FieldInfo = meType.GetField(String.Format("pvt_PT_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_CTRL As FieldInfo = meType.GetField(String.Format("pvt_RSV_CTRL_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_VGA_EN As FieldInfo = meType.GetField(String.Format("pvt_VGA_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        ' For example, &H2E0F sets all four enable flags to 1 and all four mode flags to 0. It
        ' also gives PS_PHT = 2, ATT_BITS = 3, PT_EN = 1 and RSV_CTRL = 0.
        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_ATT_BITS.SetValue(Me, CUShort((lTMP And &H1C00) >> &HA%))
        pvt_ATT_EN.SetValue(Me, CUShort((lTMP And &H1) >> &H0%))
        pvt_ATT_MODE.SetValue(Me, CUShort((lTMP And &H10) >> &H4%))
        pvt_CH_MODE.SetValue(Me, CUShort((lTMP And &H80) >> &H7%))
        pvt_LNA_EN.SetValue(Me, CUShort((lTMP And &H8) >> &H3%))
        pvt_LNA_MODE.SetValue(Me, CUShort((lTMP And &H40) >> &H6%))
        pvt_PS_EN.SetValue(Me, CUShort((lTMP And &H2) >> &H1%))
        pvt_PS_MODE.SetValue(Me, CUShort((lTMP And &H20) >> &H5%))
        pvt_PS_PHT.SetValue(Me, CUShort((lTMP And &H300) >> &H8%))
        pvt_PT_EN.SetValue(Me, CUShort((lTMP And &H2000) >> &HD%))
        pvt_RSV_CTRL.SetValue(Me, CUShort((lTMP And &HC000) >> &HE%))
        pvt_VGA_EN.SetValue(Me, CUShort((lTMP And &H4) >> &H2%))
    End Sub

    ''' <summary>
    ''' Layout: CH_PWD (bit 0), RSV_CH_SET (bits 1-2), LNA_SW (bit 3), VGA_SET (bits 4-9) and PS_SET
    ''' (bits 10-15). Both setting fields are six bits wide and range from 0 to 63.
    ''' </summary>
    Public Sub read_CH_SET(ByRef channel As Byte)
        Dim THIS_REG_ADDR As Byte = meType.GetProperty(String.Format("REG_CH_SET_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_CH_PWD As FieldInfo = meType.GetField(String.Format("pvt_CH_PWD_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_LNA_SW As FieldInfo = meType.GetField(String.Format("pvt_LNA_SW_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_PS_SET As FieldInfo = meType.GetField(String.Format("pvt_PS_SET_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_CH_SET As FieldInfo = meType.GetField(String.Format("pvt_RSV_CH_SET_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_VGA_SET As FieldInfo = meType.GetField(String.Format("pvt_VGA_SET_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_CH_PWD.SetValue(Me, CUShort((lTMP And &H1) >> &H0%))
        pvt_LNA_SW.SetValue(Me, CUShort((lTMP And &H8) >> &H3%))
        ' For example, &H8C38 gives PS_SET = &H23 = 35, VGA_SET = 3, LNA_SW = 1, CH_PWD = 0 and
        ' RSV_CH_SET = 0.
        pvt_PS_SET.SetValue(Me, CUShort((lTMP And &HFC00) >> &HA%))
        pvt_RSV_CH_SET.SetValue(Me, CUShort((lTMP And &H6) >> &H1%))
        pvt_VGA_SET.SetValue(Me, CUShort((lTMP And &H3F0) >> &H4%))
    End Sub

    ''' <summary>
    ''' The whole 16-bit register goes into one field for the chosen channel.
    ''' </summary>
    Public Sub read_CH_SPARE(ByRef channel As Byte)
        Dim THIS_REG_ADDR As Byte = meType.GetProperty(String.Format("REG_CH_SPARE_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_RSV_SPARE As FieldInfo = meType.GetField(String.Format("pvt_RSV_SPARE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        ' The &HFFFF mask drops any bits of the UInt32 above bit 15, which keeps CUShort from
        ' overflowing. The zero shift only follows the same pattern as the other fields.
        pvt_RSV_SPARE.SetValue(Me, CUShort((lTMP And &HFFFF) >> &H0%))
    End Sub

    ''' <summary>
    ''' The register is split into four nibbles: ADC_CLK_LOW (bits 0-3), ADC_CLK_HIGH (bits 4-7),
    ''' BASE_CLK_CTRL (bits 8-11) and RSV_CLK_CTRL (bits 12-15). For example, &amp;H0312 gives 2, 1,
    ''' 3 and 0 respectively.
    ''' </summary>
    Public Sub read_CLK_CTRL()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_CLK_CTRL_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_ADC_CLK_HIGH As FieldInfo = meType.GetField("pvt_ADC_CLK_HIGH", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_ADC_CLK_LOW As FieldInfo = meType.GetField("pvt_ADC_CLK_LOW", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_BASE_CLK_CTRL As FieldInfo = meType.GetField("pvt_BASE_CLK_CTRL", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_CLK_CTRL As FieldInfo = meType.GetField("pvt_RSV_CLK_CTRL", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_ADC_CLK_HIGH.SetValue(Me, CUShort((lTMP And &HF0) >> &H4%))
        pvt_ADC_CLK_LOW.SetValue(Me, CUShort((lTMP And &HF) >> &H0%))
        pvt_BASE_CLK_CTRL.SetValue(Me, CUShort((lTMP And &HF00) >> &H8%))
        pvt_RSV_CLK_CTRL.SetValue(Me, CUShort((lTMP And &HF000) >> &HC%))
    End Sub

    ''' <summary>
    ''' The whole 16-bit register is stored as one value. As in read_CH_SPARE, the mask discards any
    ''' bits above bit 15.
    ''' </summary>
    Public Sub read_CRC_RESULT()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_CRC_RESULT_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_CRC_RESULT As FieldInfo = meType.GetField("pvt_CRC_RESULT", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_CRC_RESULT.SetValue(Me, CUShort((lTMP And &HFFFF) >> &H0%))
    End Sub

    ''' <summary>
    ''' Layout: SA_INDEX (bits 0-2, range 0-7), SCAN_MODE (bit 3), GLOBAL_PWD (bit 4) and
    ''' RSV_CTRL_CFG (bits 5-15, eleven bits). For example, &amp;H001D gives SA_INDEX = 5, SCAN_MODE
    ''' = 1 and GLOBAL_PWD = 1.
    ''' </summary>
    Public Sub read_CTRL_CFG()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_CTRL_CFG_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_GLOBAL_PWD As FieldInfo = meType.GetField("pvt_GLOBAL_PWD", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_CTRL_CFG As FieldInfo = meType.GetField("pvt_RSV_CTRL_CFG", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_SA_INDEX As FieldInfo = meType.GetField("pvt_SA_INDEX", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_SCAN_MODE As FieldInfo = meType.GetField("pvt_SCAN_MODE", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_GLOBAL_PWD.SetValue(Me, CUShort((lTMP And &H10) >> &H4%))
        pvt_RSV_CTRL_CFG.SetValue(Me, CUShort((lTMP And &HFFE0) >> &H5%))
        pvt_SA_INDEX.SetValue(Me, CUShort((lTMP And &H7) >> &H0%))
        pvt_SCAN_MODE.SetValue(Me, CUShort((lTMP And &H8) >> &H3%))
    End Sub

    ''' <summary>
    ''' Layout: LNA_IREF_CONT_1 (bits 0-4, range 0-31), LNA_IREF_SHUTDOWN (bit 5) and RSV_LNA_IREF_1
    ''' (bits 8-15). Bits 6-7 are not copied into any field, so their value is not kept after the
    ''' read.
    ''' </summary>
    Public Sub read_LNA_IREF_1()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_LNA_IREF_1_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_LNA_IREF_CONT_1 As FieldInfo = meType.GetField("pvt_LNA_IREF_CONT_1", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_LNA_IREF_SHUTDOWN As FieldInfo = meType.GetField("pvt_LNA_IREF_SHUTDOWN", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_LNA_IREF_1 As FieldInfo = meType.GetField("pvt_RSV_LNA_IREF_1", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_LNA_IREF_CONT_1.SetValue(Me, CUShort((lTMP And &H1F) >> &H0%))
        pvt_LNA_IREF_SHUTDOWN.SetValue(Me, CUShort((lTMP And &H20) >> &H5%))
        pvt_RSV_LNA_IREF_1.SetValue(Me, CUShort((lTMP And &HFF00) >> &H8%))
    End Sub

    ''' <summary>
    ''' This register has the same five-bit control field as register 1. Its bits 5-7 hold
    ''' LNA_IREF_MULT (range 0-7) instead of a shutdown flag, so all 16 bits are stored. For
    ''' example, &amp;H0065 gives LNA_IREF_CONT_2 = 5 and LNA_IREF_MULT = 3.
    ''' </summary>
    Public Sub read_LNA_IREF_2()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_LNA_IREF_2_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_LNA_IREF_CONT_2 As FieldInfo = meType.GetField("pvt_LNA_IREF_CONT_2", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_LNA_IREF_MULT As FieldInfo = meType.GetField("pvt_LNA_IREF_MULT", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_LNA_IREF_2 As FieldInfo = meType.GetField("pvt_RSV_LNA_IREF_2", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_LNA_IREF_CONT_2.SetValue(Me, CUShort((lTMP And &H1F) >> &H0%))
        pvt_LNA_IREF_MULT.SetValue(Me, CUShort((lTMP And &HE0) >> &H5%))
        pvt_RSV_LNA_IREF_2.SetValue(Me, CUShort((lTMP And &HFF00) >> &H8%))
    End Sub

    ''' <summary>
    ''' Only the five-bit control field and the reserved high byte are stored; bits 5-7 are not
    ''' copied into any field.
    ''' </summary>
    Public Sub read_LNA_IREF_3()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_LNA_IREF_3_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_LNA_IREF_CONT_3 As FieldInfo = meType.GetField("pvt_LNA_IREF_CONT_3", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_LNA_IREF_3 As FieldInfo = meType.GetField("pvt_RSV_LNA_IREF_3", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_LNA_IREF_CONT_3.SetValue(Me, CUShort((lTMP And &H1F) >> &H0%))
        pvt_RSV_LNA_IREF_3.SetValue(Me, CUShort((lTMP And &HFF00) >> &H8%))
    End Sub

    ''' <summary>
    ''' Uses the same layout as read_LNA_IREF_3: bits 0-4 and bits 8-15 are stored, and bits 5-7 are
    ''' not copied.
    ''' </summary>
    Public Sub read_LNA_IREF_4()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_LNA_IREF_4_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_LNA_IREF_CONT_4 As FieldInfo = meType.GetField("pvt_LNA_IREF_CONT_4", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_LNA_IREF_4 As FieldInfo = meType.GetField("pvt_RSV_LNA_IREF_4", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_LNA_IREF_CONT_4.SetValue(Me, CUShort((lTMP And &H1F) >> &H0%))
        pvt_RSV_LNA_IREF_4.SetValue(Me, CUShort((lTMP And &HFF00) >> &H8%))
    End Sub

    ''' <summary>
    ''' Layout: RSV_ACTIVE (bits 0-4), ACTIVE_LUT_STATE (bits 5-12, eight bits, range 0-255) and
    ''' ACTIVE_MODE (bits 13-15). For example, &amp;H6FE0 gives ACTIVE_MODE = 3, ACTIVE_LUT_STATE =
    ''' &amp;H7F = 127 and RSV_ACTIVE = 0.
    ''' </summary>
    Public Sub read_MO_MEM_ACT()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_MO_MEM_ACT_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_ACTIVE_LUT_STATE As FieldInfo = meType.GetField("pvt_ACTIVE_LUT_STATE", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_ACTIVE_MODE As FieldInfo = meType.GetField("pvt_ACTIVE_MODE", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_ACTIVE As FieldInfo = meType.GetField("pvt_RSV_ACTIVE", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_ACTIVE_LUT_STATE.SetValue(Me, CUShort((lTMP And &H1FE0) >> &H5%))
        pvt_ACTIVE_MODE.SetValue(Me, CUShort((lTMP And &HE000) >> &HD%))
        pvt_RSV_ACTIVE.SetValue(Me, CUShort((lTMP And &H1F) >> &H0%))
    End Sub

    ''' <summary>
    ''' Layout: PCM_START (bit 0), PCM_CH_SEL (bits 1-2), PCM_CLK_DIV (bits 3-6) and RSV_PCM_CTRL
    ''' (bits 7-15). For example, &amp;H002D gives PCM_START = 1, PCM_CH_SEL = 2 and PCM_CLK_DIV =
    ''' 5.
    ''' </summary>
    Public Sub read_PCM_CTRL()
        Dim THIS_REG_ADDR As Byte = meType.GetProperty("REG_PCM_CTRL_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_PCM_CH_SEL As FieldInfo = meType.GetField("pvt_PCM_CH_SEL", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_PCM_CLK_DIV As FieldInfo = meType.GetField("pvt_PCM_CLK_DIV", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_PCM_START As FieldInfo = meType.GetField("pvt_PCM_START", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_PCM_CTRL As FieldInfo = meType.GetField("pvt_RSV_PCM_CTRL", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_PCM_CH_SEL.SetValue(Me, CUShort((lTMP And &H6) >> &H1%))
        pvt_PCM_CLK_DIV.SetValue(Me, CUShort((lTMP And &H78) >> &H3%))
        pvt_PCM_START.SetValue(Me, CUShort((lTMP And &H1) >> &H0%))
        pvt_RSV_PCM_CTRL.SetValue(Me, CUShort((lTMP And &HFF80) >> &H7%))
    End Sub

    ''' <summary>
    ''' Uses the same numbered-name lookup as the other per-channel readers, so only the chosen
    ''' channel's two fields are updated.
    ''' </summary>
    Public Sub read_PCM_DATA(ByRef channel As Byte)
        Dim THIS_REG_ADDR As Byte = meType.GetProperty(String.Format("REG_PCM_DATA_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        Dim pvt_PCM_DATA As FieldInfo = meType.GetField(String.Format("pvt_PCM_DATA_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim pvt_RSV_PCM_DATA As FieldInfo = meType.GetField(String.Format("pvt_RSV_PCM_DATA_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

        ' PCM_DATA holds the low twelve bits (range 0-4095) and RSV_PCM_DATA the top four. For
        ' example, &H3ABC gives PCM_DATA = &HABC = 2748 and RSV_PCM_DATA = 3.
        Dim lTMP As UInt32 = ReadRegister(THIS_REG_ADDR)
        pvt_PCM_DATA.SetValue(Me, CUShort((lTMP And &HFFF) >> &H0%))
        pvt_RSV_PCM_DATA.SetValue(Me, CUShort((lTMP And &HF000) >> &HC%))
    End Sub


#End Region


End Class
