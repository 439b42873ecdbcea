Option Explicit On
Imports System.Xml.Serialization
Imports System.ComponentModel



Partial Public Class F61xx
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Writes the LNA_IREF_3 register. The register address comes from the REG_LNA_IREF_3_ADDR
    ''' property. LNA_IREF_CONT_3 goes into bits 0-4 and RSV_LNA_IREF_3 into bits 8-15. Bits 5-7 are
    ''' always sent as 0. Every field is read before WriteRegister is called, so a missing or
    ''' unconvertible member throws before anything is sent to the chip.
    ''' </summary>
    Public Function write_LNA_IREF_3() As List(Of KeyValuePair(Of String, UInt16))
        ' The list starts with the "REGISTER" entry, followed by the fields in the order they are
        ' read, not in bit order. Callers should look entries up by key, not by position.
        Dim ldL As New List(Of KeyValuePair(Of String, UInt16))

        '  setup unshifted register value
        Dim data1 As Byte = meType.GetProperty("REG_LNA_IREF_3_ADDR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Me)

        ' The property value is narrowed to Byte, so an address above 255 throws OverflowException
        ' instead of being truncated.
        ldL.Add(New KeyValuePair(Of String, UInt16)("REGISTER", data1))

        '"required_access":"WRITE", "variable_name":"LNA_IREF_CONT_3", "var_bit_width":5, "bit_width":5, "bit_offset":0, "reset_value":16, "isValid":true, "description":"Controls LNA bias CURRENT for LNA 3"
        Dim LNA_IREF_CONT_3_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_LNA_IREF_CONT_3", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        ' GetField returns Nothing when no field has this name, so GetValue then throws
        ' NullReferenceException. The narrowing to UInt16 throws OverflowException if the field
        ' holds a value outside 0..65535.
        Dim LNA_IREF_CONT_3 As UInt16 = LNA_IREF_CONT_3_ReflectionInfo.GetValue(Me)
        ' The list reports the stored value unmasked, but the register gets only its low 5 bits.
        ' For example, a stored 40 is listed as 40 while the chip receives 40 And &H1F = 8.
        ldL.Add(New KeyValuePair(Of String, UInt16)("LNA_IREF_CONT_3", LNA_IREF_CONT_3))

        Dim RSV_LNA_IREF_3_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_RSV_LNA_IREF_3", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim RSV_LNA_IREF_3 As UInt16 = RSV_LNA_IREF_3_ReflectionInfo.GetValue(Me)
        ' The packed value re-reads each field instead of using these locals. The terms are
        ' combined with + rather than Or, which is only correct while no mask and shift overlap
        ' another field's bits. With the reset values (CONT 16, RSV 0) the packed value is &H0010.
        ldL.Add(New KeyValuePair(Of String, UInt16)("RSV_LNA_IREF_3", RSV_LNA_IREF_3))

        '    combined unshifted register value

        Dim dataVal1 As UInt32 = (((CUInt(LNA_IREF_CONT_3_ReflectionInfo.GetValue(Me))) And &H1FUI) << 0) +
                                 (((CUInt(RSV_LNA_IREF_3_ReflectionInfo.GetValue(Me))) And &HFFUI) << 8) +
                                 0

        '   write the register over the Control & Status Interface or over the SPI interface 

        WriteRegister(data1, dataVal1, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)

        Return ldL
    End Function


    ''' <summary>
    ''' Same layout as write_LNA_IREF_3: LNA_IREF_CONT_4 in bits 0-4, RSV_LNA_IREF_4 in bits 8-15,
    ''' and bits 5-7 zero. The address comes from REG_LNA_IREF_4_ADDR.
    ''' </summary>
    Public Function write_LNA_IREF_4() As List(Of KeyValuePair(Of String, UInt16))
        Dim ldL As New List(Of KeyValuePair(Of String, UInt16))

        '  setup unshifted register [0..142] value
        Dim data1 As Byte = meType.GetProperty("REG_LNA_IREF_4_ADDR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Me)

        ldL.Add(New KeyValuePair(Of String, UInt16)("REGISTER", data1))

        '"required_access":"WRITE", "variable_name":"LNA_IREF_CONT_4", "var_bit_width":5, "local_addr":"0x008E", "bit_width":5, "bit_offset":0, "reset_value":16, "isValid":true, "description":"Controls LNA bias CURRENT for LNA 4"
        Dim LNA_IREF_CONT_4_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_LNA_IREF_CONT_4", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim LNA_IREF_CONT_4 As UInt16 = LNA_IREF_CONT_4_ReflectionInfo.GetValue(Me)
        ' As for LNA 3, the list shows the unmasked value while only 5 bits are written. A stored
        ' 33 is listed as 33 but reaches the chip as 1.
        ldL.Add(New KeyValuePair(Of String, UInt16)("LNA_IREF_CONT_4", LNA_IREF_CONT_4))

        Dim RSV_LNA_IREF_4_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_RSV_LNA_IREF_4", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim RSV_LNA_IREF_4 As UInt16 = RSV_LNA_IREF_4_ReflectionInfo.GetValue(Me)
        ' With CONT 16 and RSV 0 the packed value is &H0010. A stored RSV of 3 adds 3 << 8 =
        ' &H0300.
        ldL.Add(New KeyValuePair(Of String, UInt16)("RSV_LNA_IREF_4", RSV_LNA_IREF_4))

        '    combined unshifted register value

        Dim dataVal1 As UInt32 = (((CUInt(LNA_IREF_CONT_4_ReflectionInfo.GetValue(Me))) And &H1FUI) << 0) +
                                 (((CUInt(RSV_LNA_IREF_4_ReflectionInfo.GetValue(Me))) And &HFFUI) << 8) +
                                 0

        '   write the register over the Control & Status Interface or over the SPI interface 

        WriteRegister(data1, dataVal1, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)

        Return ldL
    End Function


    ''' <summary>
    ''' Writes PCM_CTRL with PCM_START in bit 0, PCM_CH_SEL in bits 1-2, PCM_CLK_DIV in bits 3-6 and
    ''' RSV_PCM_CTRL in bits 7-15. Together these cover all 16 bits with no gaps.
    ''' </summary>
    Public Function write_PCM_CTRL() As List(Of KeyValuePair(Of String, UInt16))
        Dim ldL As New List(Of KeyValuePair(Of String, UInt16))

        '  setup unshifted register [0..25] value
        Dim data1 As Byte = meType.GetProperty("REG_PCM_CTRL_ADDR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Me)

        ldL.Add(New KeyValuePair(Of String, UInt16)("REGISTER", data1))

        '"required_access":"WRITE", "variable_name":"PCM_CH_SEL", "var_bit_width":2, "local_addr":"0x0019", "bit_width":2, "bit_offset":1, "reset_value":0, "isValid":true, "description":"Selects the PCM Channel to be Read back"
        Dim PCM_CH_SEL_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_PCM_CH_SEL", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        ' PCM_CH_SEL is masked to 2 bits, so only channel values 0-3 reach the register. A stored
        ' 5 is written as 1.
        Dim PCM_CH_SEL As UInt16 = PCM_CH_SEL_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("PCM_CH_SEL", PCM_CH_SEL))

        '"required_access":"WRITE", "variable_name":"PCM_CLK_DIV", "var_bit_width":4, "local_addr":"0x0019", "bit_width":4, "bit_offset":3, "reset_value":2, "isValid":true, "description":"Controls the clock rate of the PCM output interface."
        Dim PCM_CLK_DIV_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_PCM_CLK_DIV", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        ' PCM_CLK_DIV is masked to 4 bits at offset 3. A stored 2 contributes 2 << 3 = 16, and a
        ' stored 17 is written as 1.
        Dim PCM_CLK_DIV As UInt16 = PCM_CLK_DIV_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("PCM_CLK_DIV", PCM_CLK_DIV))

        '"required_access":"WRITE", "variable_name":"PCM_START", "var_bit_width":1, "local_addr":"0x0019", "bit_width":1, "bit_offset":0, "reset_value":0, "isValid":true, "description":"NOT USED Begins the sampling of data on the PCM input "
        Dim PCM_START_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_PCM_START", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim PCM_START As UInt16 = PCM_START_ReflectionInfo.GetValue(Me)
        ' PCM_START is still packed into bit 0 even though its description says it is not used, so
        ' a stored 1 sets bit 0 on every write.
        ldL.Add(New KeyValuePair(Of String, UInt16)("PCM_START", PCM_START))

        '"required_access":"WRITE", "variable_name":"RSV_PCM_CTRL", "var_bit_width":9, "local_addr":"0x0019", "bit_width":9, "bit_offset":7, "reset_value":0, "isValid":true, "description":""
        Dim RSV_PCM_CTRL_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_RSV_PCM_CTRL", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim RSV_PCM_CTRL As UInt16 = RSV_PCM_CTRL_ReflectionInfo.GetValue(Me)
        ' With the reset values (CH_SEL 0, CLK_DIV 2, START 0, RSV 0) the packed value is &H0010.
        ' CH_SEL 3 and CLK_DIV 2 together give (3 << 1) + (2 << 3) = &H0016.
        ldL.Add(New KeyValuePair(Of String, UInt16)("RSV_PCM_CTRL", RSV_PCM_CTRL))

        '    combined unshifted register value

        Dim dataVal1 As UInt32 = (((CUInt(PCM_CH_SEL_ReflectionInfo.GetValue(Me))) And &H3UI) << 1) +
                                 (((CUInt(PCM_CLK_DIV_ReflectionInfo.GetValue(Me))) And &HFUI) << 3) +
                                 (((CUInt(PCM_START_ReflectionInfo.GetValue(Me))) And &H1UI) << 0) +
                                 (((CUInt(RSV_PCM_CTRL_ReflectionInfo.GetValue(Me))) And &H1FFUI) << 7) +
                                 0

        '   write the register over the Control & Status Interface or over the SPI interface 

        WriteRegister(data1, dataVal1, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)

        Return ldL
    End Function


    ''' <summary>
    ''' Writes PTAT_BIAS_CFG with MB_R_SEL in bit 0, MB_BG_SEL in bit 1, RSV_PTAT_2 in bit 2, MB_EN
    ''' in bit 3, RSV_PTAT_4 in bit 4, MB_PT_ADJ in bits 5-7, MB_PT2_EN in bit 8, MB_PT2_SLOPE in
    ''' bits 9-11 and RSV_PTAT_15_12 in bits 12-15. The fields are read alphabetically, not by bit
    ''' position.
    ''' </summary>
    Public Function write_PTAT_BIAS_CFG() As List(Of KeyValuePair(Of String, UInt16))
        Dim ldL As New List(Of KeyValuePair(Of String, UInt16))

        '  setup unshifted register [0..57] value
        Dim data1 As Byte = meType.GetProperty("REG_PTAT_BIAS_CFG_ADDR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Me)

        ldL.Add(New KeyValuePair(Of String, UInt16)("REGISTER", data1))

        '"required_access":"WRITE", "variable_name":"MB_BG_SEL", "var_bit_width":1, "local_addr":"0x0039", "bit_width":1, "bit_offset":1, "reset_value":1, "isValid":true, "description":"Selects between Beamformer bandgap voltage and 1/2 of Beamformer bandgap voltage as input for PTAT current generation circuit."
        Dim MB_BG_SEL_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_MB_BG_SEL", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        ' MB_BG_SEL has reset value 1, so a stored 0 clears bit 1 on the next write.
        Dim MB_BG_SEL As UInt16 = MB_BG_SEL_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("MB_BG_SEL", MB_BG_SEL))

        '"required_access":"WRITE", "variable_name":"MB_EN", "var_bit_width":1, "local_addr":"0x0039", "bit_width":1, "bit_offset":3, "reset_value":1, "isValid":true, "description":"Asserted high turns on PTAT current generation circuit."
        Dim MB_EN_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_MB_EN", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        ' MB_EN sits in bit 3 with reset value 1. Storing 0 here clears bit 3 when this register
        ' is written.
        Dim MB_EN As UInt16 = MB_EN_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("MB_EN", MB_EN))

        '"required_access":"WRITE", "variable_name":"MB_PT2_EN", "var_bit_width":1, "local_addr":"0x0039", "bit_width":1, "bit_offset":8, "reset_value":0, "isValid":true, "description":"Asserted high selects secondary (slope adjust) current input for PTAT current generation circuit."
        Dim MB_PT2_EN_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_MB_PT2_EN", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim MB_PT2_EN As UInt16 = MB_PT2_EN_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("MB_PT2_EN", MB_PT2_EN))

        '"required_access":"WRITE", "variable_name":"MB_PT2_SLOPE", "var_bit_width":3, "local_addr":"0x0039", "bit_width":3, "bit_offset":9, "reset_value":0, "isValid":true, "description":"Controls the amount of secondary PT current for PTAT current generation circuit."
        Dim MB_PT2_SLOPE_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_MB_PT2_SLOPE", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        ' MB_PT2_SLOPE and MB_PT_ADJ are both 3 bits wide, masked with &H7 at offsets 9 and 5. A
        ' stored 8 in either one is written as 0.
        Dim MB_PT2_SLOPE As UInt16 = MB_PT2_SLOPE_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("MB_PT2_SLOPE", MB_PT2_SLOPE))

        '"required_access":"WRITE", "variable_name":"MB_PT_ADJ", "var_bit_width":3, "local_addr":"0x0039", "bit_width":3, "bit_offset":5, "reset_value":4, "isValid":true, "description":"Controls the amount of primary PT current for PTAT current generation circuit."
        Dim MB_PT_ADJ_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_MB_PT_ADJ", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim MB_PT_ADJ As UInt16 = MB_PT_ADJ_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("MB_PT_ADJ", MB_PT_ADJ))

        '"required_access":"WRITE", "variable_name":"MB_R_SEL", "var_bit_width":1, "local_addr":"0x0039", "bit_width":1, "bit_offset":0, "reset_value":0, "isValid":true, "description":"Asserted high selects alternate resistor for PTAT current generation circuit."
        Dim MB_R_SEL_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_MB_R_SEL", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim MB_R_SEL As UInt16 = MB_R_SEL_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("MB_R_SEL", MB_R_SEL))

        '"required_access":"WRITE", "variable_name":"RSV_PTAT_15_12", "var_bit_width":4, "local_addr":"0x0039", "bit_width":4, "bit_offset":12, "reset_value":0, "isValid":true, "description":""
        Dim RSV_PTAT_15_12_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_RSV_PTAT_15_12", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim RSV_PTAT_15_12 As UInt16 = RSV_PTAT_15_12_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("RSV_PTAT_15_12", RSV_PTAT_15_12))

        '"required_access":"WRITE", "variable_name":"RSV_PTAT_2", "var_bit_width":1, "local_addr":"0x0039", "bit_width":1, "bit_offset":2, "reset_value":0, "isValid":true, "description":""
        Dim RSV_PTAT_2_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_RSV_PTAT_2", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim RSV_PTAT_2 As UInt16 = RSV_PTAT_2_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("RSV_PTAT_2", RSV_PTAT_2))

        '"required_access":"WRITE", "variable_name":"RSV_PTAT_4", "var_bit_width":1, "local_addr":"0x0039", "bit_width":1, "bit_offset":4, "reset_value":1, "isValid":true, "description":""
        Dim RSV_PTAT_4_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_RSV_PTAT_4", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim RSV_PTAT_4 As UInt16 = RSV_PTAT_4_ReflectionInfo.GetValue(Me)
        ' The reserved fields are written with their stored values, not forced to 0. RSV_PTAT_4
        ' resets to 1, so storing 0 there changes bit 4. With all the reset values listed above,
        ' the packed value is 2 + 8 + 16 + (4 << 5) = 154 = &H009A.
        ldL.Add(New KeyValuePair(Of String, UInt16)("RSV_PTAT_4", RSV_PTAT_4))

        '    combined unshifted register value

        Dim dataVal1 As UInt32 = (((CUInt(MB_BG_SEL_ReflectionInfo.GetValue(Me))) And &H1UI) << 1) +
                                 (((CUInt(MB_EN_ReflectionInfo.GetValue(Me))) And &H1UI) << 3) +
                                 (((CUInt(MB_PT2_EN_ReflectionInfo.GetValue(Me))) And &H1UI) << 8) +
                                 (((CUInt(MB_PT2_SLOPE_ReflectionInfo.GetValue(Me))) And &H7UI) << 9) +
                                 (((CUInt(MB_PT_ADJ_ReflectionInfo.GetValue(Me))) And &H7UI) << 5) +
                                 (((CUInt(MB_R_SEL_ReflectionInfo.GetValue(Me))) And &H1UI) << 0) +
                                 (((CUInt(RSV_PTAT_15_12_ReflectionInfo.GetValue(Me))) And &HFUI) << 12) +
                                 (((CUInt(RSV_PTAT_2_ReflectionInfo.GetValue(Me))) And &H1UI) << 2) +
                                 (((CUInt(RSV_PTAT_4_ReflectionInfo.GetValue(Me))) And &H1UI) << 4) +
                                 0

        '   write the register over the Control & Status Interface or over the SPI interface 

        WriteRegister(data1, dataVal1, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)

        Return ldL
    End Function


    ''' <summary>
    ''' Writes SCRATCH as a single 16-bit field at offset 0. The &amp;HFFFF mask lets any UInt16
    ''' pattern through unchanged.
    ''' </summary>
    Public Function write_SCRATCH() As List(Of KeyValuePair(Of String, UInt16))
        Dim ldL As New List(Of KeyValuePair(Of String, UInt16))

        '  setup unshifted register [0..251] value
        Dim data1 As Byte = meType.GetProperty("REG_SCRATCH_ADDR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Me)

        ldL.Add(New KeyValuePair(Of String, UInt16)("REGISTER", data1))

        '"required_access":"WRITE", "variable_name":"SCRATCH", "var_bit_width":16, "local_addr":"0x00FB", "bit_width":16, "bit_offset":0, "reset_value":0, "isValid":true, "description":"A scratch register with no function set for testing."
        Dim SCRATCH_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_SCRATCH", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim SCRATCH As UInt16 = SCRATCH_ReflectionInfo.GetValue(Me)
        ' The list entry and the written value match here, because the UInt16 local cannot hold
        ' anything the 16-bit mask would remove. For example, a stored &H1234 is both listed and
        ' written as &H1234.
        ldL.Add(New KeyValuePair(Of String, UInt16)("SCRATCH", SCRATCH))

        '    combined unshifted register value

        Dim dataVal1 As UInt32 = (((CUInt(SCRATCH_ReflectionInfo.GetValue(Me))) And &HFFFFUI) << 0) +
                                 0

        '   write the register over the Control & Status Interface or over the SPI interface 

        WriteRegister(data1, dataVal1, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)

        Return ldL
    End Function


    ''' <summary>
    ''' Writes TEST_CTRL with SRAM_INIT in bit 0, SRAM_BIST in bit 1, SRAM_CRC in bit 2, IO_TEST in
    ''' bit 3, SRAM_ERR in bits 4-6, SRAM_DONE in bit 7 and RSV_TEST_CTRL in bits 8-15.
    ''' </summary>
    Public Function write_TEST_CTRL() As List(Of KeyValuePair(Of String, UInt16))
        Dim ldL As New List(Of KeyValuePair(Of String, UInt16))

        '  setup unshifted register [0..210] value
        Dim data1 As Byte = meType.GetProperty("REG_TEST_CTRL_ADDR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Me)

        ldL.Add(New KeyValuePair(Of String, UInt16)("REGISTER", data1))

        '"required_access":"WRITE", "variable_name":"IO_TEST", "var_bit_width":1, "local_addr":"0x00D2", "bit_width":1, "bit_offset":3, "reset_value":0, "isValid":true, "description":"Selects between normal function of SPARE pins and status outputs for SRAM BIST tests."
        Dim IO_TEST_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_IO_TEST", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim IO_TEST As UInt16 = IO_TEST_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("IO_TEST", IO_TEST))

        '"required_access":"WRITE", "variable_name":"RSV_TEST_CTRL", "var_bit_width":8, "local_addr":"0x00D2", "bit_width":8, "bit_offset":8, "reset_value":0, "isValid":true, "description":""
        Dim RSV_TEST_CTRL_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_RSV_TEST_CTRL", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim RSV_TEST_CTRL As UInt16 = RSV_TEST_CTRL_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("RSV_TEST_CTRL", RSV_TEST_CTRL))

        '"required_access":"WRITE", "variable_name":"SRAM_BIST", "var_bit_width":1, "local_addr":"0x00D2", "bit_width":1, "bit_offset":1, "reset_value":0, "isValid":true, "description":"Starts a BIST on the SRAM"
        Dim SRAM_BIST_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_SRAM_BIST", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim SRAM_BIST As UInt16 = SRAM_BIST_ReflectionInfo.GetValue(Me)
        ' SRAM_BIST in bit 1 is written with its stored value each time this register is written,
        ' not only when a test is wanted.
        ldL.Add(New KeyValuePair(Of String, UInt16)("SRAM_BIST", SRAM_BIST))

        '"required_access":"WRITE", "variable_name":"SRAM_CRC", "var_bit_width":1, "local_addr":"0x00D2", "bit_width":1, "bit_offset":2, "reset_value":0, "isValid":true, "description":""
        Dim SRAM_CRC_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_SRAM_CRC", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim SRAM_CRC As UInt16 = SRAM_CRC_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("SRAM_CRC", SRAM_CRC))

        '"required_access":"READ", "variable_name":"SRAM_DONE", "var_bit_width":1, "local_addr":"0x00D2", "bit_width":1, "bit_offset":7, "reset_value":0, "isValid":true, "description":"Goes low during the SRAM BIST on and goes high when the SRAM BIST is complete."
        Dim SRAM_DONE_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_SRAM_DONE", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim SRAM_DONE As UInt16 = SRAM_DONE_ReflectionInfo.GetValue(Me)
        ' SRAM_DONE is listed as READ access but is still packed into bit 7, so whatever the
        ' stored field holds is sent with the write.
        ldL.Add(New KeyValuePair(Of String, UInt16)("SRAM_DONE", SRAM_DONE))

        '"required_access":"READ", "variable_name":"SRAM_ERR", "var_bit_width":3, "local_addr":"0x00D2", "bit_width":3, "bit_offset":4, "reset_value":0, "isValid":true, "description":"For SRAM BIST - Bit 1 goes high if the memory error flag goes high.  Bit 6 goes high if the CRC stored in SRAM doesn't match the calculated CRC in the Control Logic. Bit 0 Goes high if the SRAM INIT delay runs and (SRAM BIST is not asserted) and (phase enable from biphase is not asserted)."
        Dim SRAM_ERR_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_SRAM_ERR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim SRAM_ERR As UInt16 = SRAM_ERR_ReflectionInfo.GetValue(Me)
        ' SRAM_ERR is also listed as READ access, yet it is masked to 3 bits and packed into bits
        ' 4-6. A stored 5 contributes 5 << 4 = &H0050.
        ldL.Add(New KeyValuePair(Of String, UInt16)("SRAM_ERR", SRAM_ERR))

        '"required_access":"WRITE", "variable_name":"SRAM_INIT", "var_bit_width":1, "local_addr":"0x00D2", "bit_width":1, "bit_offset":0, "reset_value":1, "isValid":true, "description":"Goes to SRAM_INIT state if SRAM_INIT is set to 1 and will stay in SRAM_INIT until SRAM_INIT is set to 0."
        Dim SRAM_INIT_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_SRAM_INIT", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim SRAM_INIT As UInt16 = SRAM_INIT_ReflectionInfo.GetValue(Me)
        ' SRAM_INIT resets to 1, and per its description the SRAM stays in SRAM_INIT until this
        ' bit is written as 0. With all the reset values the packed value is &H0001.
        ldL.Add(New KeyValuePair(Of String, UInt16)("SRAM_INIT", SRAM_INIT))

        '    combined unshifted register value

        Dim dataVal1 As UInt32 = (((CUInt(IO_TEST_ReflectionInfo.GetValue(Me))) And &H1UI) << 3) +
                                 (((CUInt(RSV_TEST_CTRL_ReflectionInfo.GetValue(Me))) And &HFFUI) << 8) +
                                 (((CUInt(SRAM_BIST_ReflectionInfo.GetValue(Me))) And &H1UI) << 1) +
                                 (((CUInt(SRAM_CRC_ReflectionInfo.GetValue(Me))) And &H1UI) << 2) +
                                 (((CUInt(SRAM_DONE_ReflectionInfo.GetValue(Me))) And &H1UI) << 7) +
                                 (((CUInt(SRAM_ERR_ReflectionInfo.GetValue(Me))) And &H7UI) << 4) +
                                 (((CUInt(SRAM_INIT_ReflectionInfo.GetValue(Me))) And &H1UI) << 0) +
                                 0

        '   write the register over the Control & Status Interface or over the SPI interface 

        WriteRegister(data1, dataVal1, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)

        Return ldL
    End Function


    ''' <summary>
    ''' Writes TEST_MUX, where TEST_MUXn occupies bit n-1. The fields are read and summed in name
    ''' order (1, 10-16, 2-9) rather than bit order. This is harmless only because each term has its
    ''' own single bit.
    ''' </summary>
    Public Function write_TEST_MUX() As List(Of KeyValuePair(Of String, UInt16))
        Dim ldL As New List(Of KeyValuePair(Of String, UInt16))

        '  setup unshifted register [0..77] value
        Dim data1 As Byte = meType.GetProperty("REG_TEST_MUX_ADDR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Me)

        ldL.Add(New KeyValuePair(Of String, UInt16)("REGISTER", data1))

        '"required_access":"WRITE", "variable_name":"TEST_MUX1", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":0, "reset_value":0, "isValid":true, "description":"If asserted high overrides normal function of SPARE pin 1 and connects output level for internal signal to the pin."
        Dim TEST_MUX1_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        ' TEST_MUX1 is bit 0. Every TEST_MUX field is masked with &H1, so any odd stored value
        ' sets its bit and any even value clears it.
        Dim TEST_MUX1 As UInt16 = TEST_MUX1_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX1", TEST_MUX1))

        '"required_access":"WRITE", "variable_name":"TEST_MUX10", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":9, "reset_value":0, "isValid":true, "description":""
        Dim TEST_MUX10_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX10", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX10 As UInt16 = TEST_MUX10_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX10", TEST_MUX10))

        '"required_access":"WRITE", "variable_name":"TEST_MUX11", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":10, "reset_value":0, "isValid":true, "description":""
        Dim TEST_MUX11_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX11", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX11 As UInt16 = TEST_MUX11_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX11", TEST_MUX11))

        '"required_access":"WRITE", "variable_name":"TEST_MUX12", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":11, "reset_value":0, "isValid":true, "description":""
        Dim TEST_MUX12_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX12", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX12 As UInt16 = TEST_MUX12_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX12", TEST_MUX12))

        '"required_access":"WRITE", "variable_name":"TEST_MUX13", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":12, "reset_value":0, "isValid":true, "description":""
        Dim TEST_MUX13_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX13", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX13 As UInt16 = TEST_MUX13_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX13", TEST_MUX13))

        '"required_access":"WRITE", "variable_name":"TEST_MUX14", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":13, "reset_value":0, "isValid":true, "description":""
        Dim TEST_MUX14_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX14", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX14 As UInt16 = TEST_MUX14_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX14", TEST_MUX14))

        '"required_access":"WRITE", "variable_name":"TEST_MUX15", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":14, "reset_value":0, "isValid":true, "description":""
        Dim TEST_MUX15_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX15", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX15 As UInt16 = TEST_MUX15_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX15", TEST_MUX15))

        '"required_access":"WRITE", "variable_name":"TEST_MUX16", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":15, "reset_value":0, "isValid":true, "description":""
        Dim TEST_MUX16_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX16", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        ' TEST_MUX16 is shifted by 15, the top bit of the 16-bit register. With TEST_MUX1 and
        ' TEST_MUX16 both set, the packed value is &H8001.
        Dim TEST_MUX16 As UInt16 = TEST_MUX16_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX16", TEST_MUX16))

        '"required_access":"READ", "variable_name":"TEST_MUX2", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":1, "reset_value":0, "isValid":true, "description":"If asserted high overrides normal function of SPARE pin 2 and connects output level for internal signal to the pin."
        Dim TEST_MUX2_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX2", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX2 As UInt16 = TEST_MUX2_ReflectionInfo.GetValue(Me)
        ' TEST_MUX2 is listed as READ access but is still packed into bit 1 like the writable
        ' fields.
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX2", TEST_MUX2))

        '"required_access":"WRITE", "variable_name":"TEST_MUX3", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":2, "reset_value":0, "isValid":true, "description":"If asserted high overrides normal function of SPARE pin 3 and connects output level for internal signal to the pin."
        Dim TEST_MUX3_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX3", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX3 As UInt16 = TEST_MUX3_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX3", TEST_MUX3))

        '"required_access":"WRITE", "variable_name":"TEST_MUX4", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":3, "reset_value":0, "isValid":true, "description":"If asserted high overrides normal function of SPARE pin 4 and connects output level for internal signal to the pin."
        Dim TEST_MUX4_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX4", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX4 As UInt16 = TEST_MUX4_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX4", TEST_MUX4))

        '"required_access":"WRITE", "variable_name":"TEST_MUX5", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":4, "reset_value":0, "isValid":true, "description":"If asserted high overrides normal function of SPARE pin 5 and connects output level for internal signal to the pin."
        Dim TEST_MUX5_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX5", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX5 As UInt16 = TEST_MUX5_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX5", TEST_MUX5))

        '"required_access":"WRITE", "variable_name":"TEST_MUX6", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":5, "reset_value":0, "isValid":true, "description":"If asserted high overrides normal function of SPARE pin 6 and connects output level for internal signal to the pin."
        Dim TEST_MUX6_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX6", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX6 As UInt16 = TEST_MUX6_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX6", TEST_MUX6))

        '"required_access":"WRITE", "variable_name":"TEST_MUX7", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":6, "reset_value":0, "isValid":true, "description":"If asserted high overrides normal function of SPARE pin 7 and connects output level for internal signal to the pin."
        Dim TEST_MUX7_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX7", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX7 As UInt16 = TEST_MUX7_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX7", TEST_MUX7))

        '"required_access":"WRITE", "variable_name":"TEST_MUX8", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":7, "reset_value":0, "isValid":true, "description":"If asserted high overrides normal function of SPARE pin 8 and connects output level for internal signal to the pin."
        Dim TEST_MUX8_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX8", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX8 As UInt16 = TEST_MUX8_ReflectionInfo.GetValue(Me)
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX8", TEST_MUX8))

        '"required_access":"WRITE", "variable_name":"TEST_MUX9", "var_bit_width":1, "local_addr":"0x004D", "bit_width":1, "bit_offset":8, "reset_value":0, "isValid":true, "description":""
        Dim TEST_MUX9_ReflectionInfo As Reflection.FieldInfo = meType.GetField("pvt_TEST_MUX9", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim TEST_MUX9 As UInt16 = TEST_MUX9_ReflectionInfo.GetValue(Me)
        ' With every TEST_MUX field at its reset value of 0 the packed value is &H0000. Setting
        ' TEST_MUX9 alone gives 1 << 8 = &H0100.
        ldL.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX9", TEST_MUX9))

        '    combined unshifted register value

        Dim dataVal1 As UInt32 = (((CUInt(TEST_MUX1_ReflectionInfo.GetValue(Me))) And &H1UI) << 0) +
                                 (((CUInt(TEST_MUX10_ReflectionInfo.GetValue(Me))) And &H1UI) << 9) +
                                 (((CUInt(TEST_MUX11_ReflectionInfo.GetValue(Me))) And &H1UI) << 10) +
                                 (((CUInt(TEST_MUX12_ReflectionInfo.GetValue(Me))) And &H1UI) << 11) +
                                 (((CUInt(TEST_MUX13_ReflectionInfo.GetValue(Me))) And &H1UI) << 12) +
                                 (((CUInt(TEST_MUX14_ReflectionInfo.GetValue(Me))) And &H1UI) << 13) +
                                 (((CUInt(TEST_MUX15_ReflectionInfo.GetValue(Me))) And &H1UI) << 14) +
                                 (((CUInt(TEST_MUX16_ReflectionInfo.GetValue(Me))) And &H1UI) << 15) +
                                 (((CUInt(TEST_MUX2_ReflectionInfo.GetValue(Me))) And &H1UI) << 1) +
                                 (((CUInt(TEST_MUX3_ReflectionInfo.GetValue(Me))) And &H1UI) << 2) +
                                 (((CUInt(TEST_MUX4_ReflectionInfo.GetValue(Me))) And &H1UI) << 3) +
                                 (((CUInt(TEST_MUX5_ReflectionInfo.GetValue(Me))) And &H1UI) << 4) +
                                 (((CUInt(TEST_MUX6_ReflectionInfo.GetValue(Me))) And &H1UI) << 5) +
                                 (((CUInt(TEST_MUX7_ReflectionInfo.GetValue(Me))) And &H1UI) << 6) +
                                 (((CUInt(TEST_MUX8_ReflectionInfo.GetValue(Me))) And &H1UI) << 7) +
                                 (((CUInt(TEST_MUX9_ReflectionInfo.GetValue(Me))) And &H1UI) << 8) +
                                 0

        '   write the register over the Control & Status Interface or over the SPI interface 

        WriteRegister(data1, dataVal1, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)

        Return ldL
    End Function


End Class
