Imports System.ComponentModel
Imports System.Reflection


Partial Public Class F61xx
    Implements INotifyPropertyChanged


    'Write CH_BIAS
    Public Function write_CH_BIAS(ByRef channel As Byte) As List(Of KeyValuePair(Of String, UShort))

        ' The list built here is what the caller gets back, while the packed word goes only to
        ' WriteRegister. channel is taken ByRef but only read, so the caller's variable keeps its
        ' value. For this register the list ends with six entries: REGISTER first, then five
        ' fields.
        Dim registerData As New List(Of KeyValuePair(Of String, UShort))

        ' The channel number is spliced into the member names, so it must match a declared
        ' REG_CH_BIAS_n_ADDR property and the pvt_*_n fields. Any other value gives Nothing from
        ' the lookup and a NullReferenceException on GetValue. The property value is converted to
        ' Byte, so an address above 255 would raise OverflowException.
        Dim regAddr As Byte = meType.GetProperty(String.Format("REG_CH_BIAS_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)

        ' The address goes first under the key REGISTER. The field entries follow in the order
        ' they are added here, not in bit order.
        registerData.Add(New KeyValuePair(Of String, UInt16)("REGISTER", regAddr))

        ' The first field lookup runs after the REGISTER entry has been added. If it fails, the
        ' list is left part-built, but it is local, so the caller sees only the exception.
        Dim fldATT_BIAS As FieldInfo = meType.GetField(String.Format("pvt_ATT_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' The list records the stored value, not the masked one. With ATT_BIAS = 9 the list shows
        ' 9, while the word holds 9 And 7 = 1, which is 8 after the shift.
        Dim ATT_BIAS As UInt16 = fldATT_BIAS.GetValue(Me)
        ' List keys keep the channel suffix but drop the pvt_ prefix, so channel 2 gives the key
        ' ATT_BIAS_2. Because the local is a UInt16, a stored value outside 0-65535 throws
        ' OverflowException here, before the mask below could trim it.
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("ATT_BIAS_{0}", channel), ATT_BIAS))

        Dim fldCH_BIAS As FieldInfo = meType.GetField(String.Format("pvt_CH_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' CH_BIAS takes the lowest three bits of the word, so only 0-7 reaches the register. A
        ' stored 8 writes 0 for this field, while the list still shows 8.
        Dim CH_BIAS As UInt16 = fldCH_BIAS.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("CH_BIAS_{0}", channel), CH_BIAS))

        Dim fldLNA_BIAS As FieldInfo = meType.GetField(String.Format("pvt_LNA_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' LNA_BIAS sits at bits 13-15, the top of the word. A stored 4 alone becomes 4 << 13 =
        ' 32768 (&H8000), and a stored 7 alone gives &HE000.
        Dim LNA_BIAS As UInt16 = fldLNA_BIAS.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("LNA_BIAS_{0}", channel), LNA_BIAS))

        Dim fldPS_BIAS As FieldInfo = meType.GetField(String.Format("pvt_PS_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' PS_BIAS occupies bits 6-8, so a stored 5 adds 5 << 6 = 320 (&H140) to the word.
        Dim PS_BIAS As UInt16 = fldPS_BIAS.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("PS_BIAS_{0}", channel), PS_BIAS))

        Dim fldVGA_BIAS As FieldInfo = meType.GetField(String.Format("pvt_VGA_BIAS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' VGA_BIAS is the only four-bit field in this register, so it takes 0-15 where the other
        ' four take 0-7. A stored 15 adds 15 << 9 = 7680 (&H1E00).
        Dim VGA_BIAS As UInt16 = fldVGA_BIAS.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("VGA_BIAS_{0}", channel), VGA_BIAS))


        ' Bit layout is CH_BIAS 0-2, ATT_BIAS 3-5, PS_BIAS 6-8, VGA_BIAS 9-12, LNA_BIAS 13-15. The
        ' masks keep the fields from overlapping, so + gives the same result as Or. Example:
        ' CH_BIAS 2, ATT_BIAS 1 and VGA_BIAS 5 pack to 2 + 8 + 2560 = 2570 (&HA0A).
        Dim regValue As UInt32 = (((CType(fldATT_BIAS.GetValue(Me), UInt32) And &H7UI) << 3) +
                                    ((CType(fldCH_BIAS.GetValue(Me), UInt32) And &H7UI) << 0) +
                                    ((CType(fldLNA_BIAS.GetValue(Me), UInt32) And &H7UI) << 13) +
                                    ((CType(fldPS_BIAS.GetValue(Me), UInt32) And &H7UI) << 6) +
                                    ((CType(fldVGA_BIAS.GetValue(Me), UInt32) And &HFUI) << 9) + 0UI)
        ' Every write method passes this same load and SPI mode. The write happens after the list
        ' is built; if it throws, the caller gets no list.
        WriteRegister(regAddr, regValue, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        ' The caller receives the address and the raw field values. Nothing in the list holds the
        ' packed word that was written.
        Return registerData
    End Function

    'Write CH_CTRL
    Public Function write_CH_CTRL(ByRef channel As Byte) As List(Of KeyValuePair(Of String, UShort))

        ' This register has twelve fields, so the returned list ends with thirteen entries,
        ' REGISTER included.
        Dim registerData As New List(Of KeyValuePair(Of String, UShort))
        ' The same name rule as in write_CH_BIAS applies: channel must match a declared
        ' REG_CH_CTRL_n_ADDR property and pvt_*_n fields.
        Dim regAddr As Byte = meType.GetProperty(String.Format("REG_CH_CTRL_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)
        ' regAddr is a Byte, so it widens to UInt16 without loss for the REGISTER entry.
        registerData.Add(New KeyValuePair(Of String, UInt16)("REGISTER", regAddr))

        ' ATT_BITS is the widest field in this register, three bits at 10-12. A stored 5 adds 5 <<
        ' 10 = 5120 (&H1400).
        Dim fldATT_BITS As FieldInfo = meType.GetField(String.Format("pvt_ATT_BITS_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim ATT_BITS As UInt16 = fldATT_BITS.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("ATT_BITS_{0}", channel), ATT_BITS))

        Dim fldATT_EN As FieldInfo = meType.GetField(String.Format("pvt_ATT_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' ATT_EN, PS_EN, VGA_EN and LNA_EN fill bits 0-3 in that order, so all four set gives &HF.
        ' Combined with ATT_BITS 5, the word is 5120 + 15 = 5135 (&H140F).
        Dim ATT_EN As UInt16 = fldATT_EN.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("ATT_EN_{0}", channel), ATT_EN))

        Dim fldATT_MODE As FieldInfo = meType.GetField(String.Format("pvt_ATT_MODE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' The four mode flags ATT_MODE, PS_MODE, LNA_MODE and CH_MODE take one bit each at 4-7.
        ' All four set, with nothing else, gives &HF0.
        Dim ATT_MODE As UInt16 = fldATT_MODE.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("ATT_MODE_{0}", channel), ATT_MODE))

        Dim fldCH_MODE As FieldInfo = meType.GetField(String.Format("pvt_CH_MODE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' CH_MODE lands on bit 7, so a stored 1 adds 128 (&H80).
        Dim CH_MODE As UInt16 = fldCH_MODE.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("CH_MODE_{0}", channel), CH_MODE))

        Dim fldLNA_EN As FieldInfo = meType.GetField(String.Format("pvt_LNA_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' LNA_EN is packed at bit 3, so a stored 1 adds 8, and any even stored value adds nothing.
        Dim LNA_EN As UInt16 = fldLNA_EN.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("LNA_EN_{0}", channel), LNA_EN))

        Dim fldLNA_MODE As FieldInfo = meType.GetField(String.Format("pvt_LNA_MODE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim LNA_MODE As UInt16 = fldLNA_MODE.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("LNA_MODE_{0}", channel), LNA_MODE))

        Dim fldPS_EN As FieldInfo = meType.GetField(String.Format("pvt_PS_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim PS_EN As UInt16 = fldPS_EN.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("PS_EN_{0}", channel), PS_EN))

        Dim fldPS_MODE As FieldInfo = meType.GetField(String.Format("pvt_PS_MODE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' PS_MODE lands on bit 5, so it adds 32 when its stored value is odd.
        Dim PS_MODE As UInt16 = fldPS_MODE.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("PS_MODE_{0}", channel), PS_MODE))

        Dim fldPS_PHT As FieldInfo = meType.GetField(String.Format("pvt_PS_PHT_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' PS_PHT is two bits wide at 8-9, so it takes 0-3. A stored 3 adds 768 (&H300), while a
        ' stored 4 masks to 0 and adds nothing.
        Dim PS_PHT As UInt16 = fldPS_PHT.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("PS_PHT_{0}", channel), PS_PHT))

        Dim fldPT_EN As FieldInfo = meType.GetField(String.Format("pvt_PT_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' PT_EN is the single flag at bit 13, so set alone it gives 8192 (&H2000).
        Dim PT_EN As UInt16 = fldPT_EN.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("PT_EN_{0}", channel), PT_EN))

        Dim fldRSV_CTRL As FieldInfo = meType.GetField(String.Format("pvt_RSV_CTRL_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' RSV_CTRL takes the top two bits. A stored 3 alone gives &HC000 = 49152.
        Dim RSV_CTRL As UInt16 = fldRSV_CTRL.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("RSV_CTRL_{0}", channel), RSV_CTRL))

        Dim fldVGA_EN As FieldInfo = meType.GetField(String.Format("pvt_VGA_EN_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' Entries are appended in alphabetical order of field name, the same order as the terms in
        ' the sum below.
        Dim VGA_EN As UInt16 = fldVGA_EN.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("VGA_EN_{0}", channel), VGA_EN))


        ' Bit layout is ATT_EN 0, PS_EN 1, VGA_EN 2, LNA_EN 3, ATT_MODE 4, PS_MODE 5, LNA_MODE 6,
        ' CH_MODE 7, PS_PHT 8-9, ATT_BITS 10-12, PT_EN 13, RSV_CTRL 14-15, covering all 16 bits.
        ' Single-bit flags keep only bit 0, so a stored 2 writes 0.
        Dim regValue As UInt32 = (((CType(fldATT_BITS.GetValue(Me), UInt32) And &H7UI) << 10) +
                                    ((CType(fldATT_EN.GetValue(Me), UInt32) And &H1UI) << 0) +
                                    ((CType(fldATT_MODE.GetValue(Me), UInt32) And &H1UI) << 4) +
                                    ((CType(fldCH_MODE.GetValue(Me), UInt32) And &H1UI) << 7) +
                                    ((CType(fldLNA_EN.GetValue(Me), UInt32) And &H1UI) << 3) +
                                    ((CType(fldLNA_MODE.GetValue(Me), UInt32) And &H1UI) << 6) +
                                    ((CType(fldPS_EN.GetValue(Me), UInt32) And &H1UI) << 1) +
                                    ((CType(fldPS_MODE.GetValue(Me), UInt32) And &H1UI) << 5) +
                                    ((CType(fldPS_PHT.GetValue(Me), UInt32) And &H3UI) << 8) +
                                    ((CType(fldPT_EN.GetValue(Me), UInt32) And &H1UI) << 13) +
                                    ((CType(fldRSV_CTRL.GetValue(Me), UInt32) And &H3UI) << 14) +
                                    ((CType(fldVGA_EN.GetValue(Me), UInt32) And &H1UI) << 2) + 0UI)
        ' Each field is read a second time for this word, apart from the reads that filled the
        ' list. So the list and the written word come from two separate rounds of GetValue calls.
        WriteRegister(regAddr, regValue, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        Return registerData
    End Function

    'Write CH_SET
    Public Function write_CH_SET(ByRef channel As Byte) As List(Of KeyValuePair(Of String, UShort))

        ' This register's list holds six entries: REGISTER and five fields.
        Dim registerData As New List(Of KeyValuePair(Of String, UShort))
        ' The channel must match a declared REG_CH_SET_n_ADDR property and pvt_*_n fields, or the
        ' lookup yields Nothing and GetValue throws.
        Dim regAddr As Byte = meType.GetProperty(String.Format("REG_CH_SET_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("REGISTER", regAddr))

        ' CH_PWD is the single bit 0, so a stored 1 sets only that bit and the word is 1.
        Dim fldCH_PWD As FieldInfo = meType.GetField(String.Format("pvt_CH_PWD_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim CH_PWD As UInt16 = fldCH_PWD.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("CH_PWD_{0}", channel), CH_PWD))

        ' LNA_SW is bit 3. With CH_PWD 1 and LNA_SW 1 the word is 1 + 8 = 9.
        Dim fldLNA_SW As FieldInfo = meType.GetField(String.Format("pvt_LNA_SW_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim LNA_SW As UInt16 = fldLNA_SW.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("LNA_SW_{0}", channel), LNA_SW))

        ' PS_SET is six bits at 10-15. A stored 64 masks to 0 and writes nothing for this field,
        ' though the list shows 64.
        Dim fldPS_SET As FieldInfo = meType.GetField(String.Format("pvt_PS_SET_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim PS_SET As UInt16 = fldPS_SET.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("PS_SET_{0}", channel), PS_SET))

        ' RSV_CH_SET covers bits 1-2 and takes 0-3, so a stored 2 adds 2 << 1 = 4.
        Dim fldRSV_CH_SET As FieldInfo = meType.GetField(String.Format("pvt_RSV_CH_SET_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim RSV_CH_SET As UInt16 = fldRSV_CH_SET.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("RSV_CH_SET_{0}", channel), RSV_CH_SET))

        ' VGA_SET is six bits at 4-9, so VGA_SET 10 adds 160. With CH_PWD 1 and LNA_SW 1 as well,
        ' the word is 169 (&HA9).
        Dim fldVGA_SET As FieldInfo = meType.GetField(String.Format("pvt_VGA_SET_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim VGA_SET As UInt16 = fldVGA_SET.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("VGA_SET_{0}", channel), VGA_SET))

        ' Bit layout is CH_PWD 0, RSV_CH_SET 1-2, LNA_SW 3, VGA_SET 4-9, PS_SET 10-15. VGA_SET and
        ' PS_SET each take 0-63; PS_SET 63 alone gives &HFC00.
        Dim regValue As UInt32 = (((CType(fldCH_PWD.GetValue(Me), UInt32) And &H1UI) << 0) +
                                    ((CType(fldLNA_SW.GetValue(Me), UInt32) And &H1UI) << 3) +
                                    ((CType(fldPS_SET.GetValue(Me), UInt32) And &H3FUI) << 10) +
                                    ((CType(fldRSV_CH_SET.GetValue(Me), UInt32) And &H3UI) << 1) +
                                    ((CType(fldVGA_SET.GetValue(Me), UInt32) And &H3FUI) << 4) + 0UI)
        ' The register is written only after all five entries are in the list. A failed field
        ' lookup above therefore stops the method before WriteRegister is reached.
        WriteRegister(regAddr, regValue, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        Return registerData
    End Function

    'Write CH_SPARE
    Public Function write_CH_SPARE(ByRef channel As Byte) As List(Of KeyValuePair(Of String, UShort))

        ' With one field, this register's list holds just two entries.
        Dim registerData As New List(Of KeyValuePair(Of String, UShort))
        ' The channel must match a declared REG_CH_SPARE_n_ADDR property and pvt_RSV_SPARE_n
        ' field, or the lookup yields Nothing and GetValue throws.
        Dim regAddr As Byte = meType.GetProperty(String.Format("REG_CH_SPARE_{0}_ADDR", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("REGISTER", regAddr))

        ' RSV_SPARE is the only field here. It is read twice, once for the list and once for the
        ' packed word.
        Dim fldRSV_SPARE As FieldInfo = meType.GetField(String.Format("pvt_RSV_SPARE_{0}", channel), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim RSV_SPARE As UInt16 = fldRSV_SPARE.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)(String.Format("RSV_SPARE_{0}", channel), RSV_SPARE))

        ' The spare field fills the whole 16-bit word. Its mask matches the UShort range, so no
        ' stored value is cut.
        Dim regValue As UInt32 = (((CType(fldRSV_SPARE.GetValue(Me), UInt32) And &HFFFFUI) << 0) + 0UI)
        ' A stored &HABCD is written as &HABCD, since the field spans bits 0-15 with no shift.
        WriteRegister(regAddr, regValue, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        Return registerData
    End Function

    'Write CLK_CTRL
    Public Function write_CLK_CTRL() As List(Of KeyValuePair(Of String, UShort))

        ' The global writers take no channel argument, so every call looks up the same fixed
        ' members. This one returns five entries.
        Dim registerData As New List(Of KeyValuePair(Of String, UShort))
        ' Global registers use fixed member names with no channel suffix. A misspelt name still
        ' fails only at run time.
        Dim regAddr As Byte = meType.GetProperty("REG_CLK_CTRL_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("REGISTER", regAddr))

        ' ADC_CLK_HIGH comes first in the list but packs into bits 4-7, above ADC_CLK_LOW.
        Dim fldADC_CLK_HIGH As FieldInfo = meType.GetField("pvt_ADC_CLK_HIGH", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim ADC_CLK_HIGH As UInt16 = fldADC_CLK_HIGH.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("ADC_CLK_HIGH", ADC_CLK_HIGH))

        ' ADC_CLK_LOW 3, ADC_CLK_HIGH 2 and BASE_CLK_CTRL 1 pack to 3 + 32 + 256 = 291 (&H123).
        Dim fldADC_CLK_LOW As FieldInfo = meType.GetField("pvt_ADC_CLK_LOW", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim ADC_CLK_LOW As UInt16 = fldADC_CLK_LOW.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("ADC_CLK_LOW", ADC_CLK_LOW))

        ' BASE_CLK_CTRL fills bits 8-11, so a stored 15 alone gives &HF00.
        Dim fldBASE_CLK_CTRL As FieldInfo = meType.GetField("pvt_BASE_CLK_CTRL", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim BASE_CLK_CTRL As UInt16 = fldBASE_CLK_CTRL.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("BASE_CLK_CTRL", BASE_CLK_CTRL))

        ' RSV_CLK_CTRL is the top nibble, so a stored 15 alone writes &HF000.
        Dim fldRSV_CLK_CTRL As FieldInfo = meType.GetField("pvt_RSV_CLK_CTRL", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim RSV_CLK_CTRL As UInt16 = fldRSV_CLK_CTRL.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("RSV_CLK_CTRL", RSV_CLK_CTRL))

        ' There are four 4-bit fields: ADC_CLK_LOW 0-3, ADC_CLK_HIGH 4-7, BASE_CLK_CTRL 8-11,
        ' RSV_CLK_CTRL 12-15. Each takes 0-15, and a stored 17 would write 1.
        Dim regValue As UInt32 = (((CType(fldADC_CLK_HIGH.GetValue(Me), UInt32) And &HFUI) << 4) +
                                    ((CType(fldADC_CLK_LOW.GetValue(Me), UInt32) And &HFUI) << 0) +
                                    ((CType(fldBASE_CLK_CTRL.GetValue(Me), UInt32) And &HFUI) << 8) +
                                    ((CType(fldRSV_CLK_CTRL.GetValue(Me), UInt32) And &HFUI) << 12) + 0UI)
        ' All four nibbles together cover every bit, so the four stored values set the whole word.
        WriteRegister(regAddr, regValue, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        Return registerData
    End Function

    'Write CTRL_CFG
    Public Function write_CTRL_CFG() As List(Of KeyValuePair(Of String, UShort))

        ' Like the other global writers, this one uses fixed names and returns five entries.
        Dim registerData As New List(Of KeyValuePair(Of String, UShort))
        Dim regAddr As Byte = meType.GetProperty("REG_CTRL_CFG_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("REGISTER", regAddr))

        ' GLOBAL_PWD is one bit wide, so any odd stored value sets bit 4 and any even one clears
        ' it.
        Dim fldGLOBAL_PWD As FieldInfo = meType.GetField("pvt_GLOBAL_PWD", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim GLOBAL_PWD As UInt16 = fldGLOBAL_PWD.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("GLOBAL_PWD", GLOBAL_PWD))

        ' RSV_CTRL_CFG is shifted by 5, so its 11 bits fill 5-15. A stored 2048 masks to 0, and a
        ' stored 1 adds 32.
        Dim fldRSV_CTRL_CFG As FieldInfo = meType.GetField("pvt_RSV_CTRL_CFG", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim RSV_CTRL_CFG As UInt16 = fldRSV_CTRL_CFG.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("RSV_CTRL_CFG", RSV_CTRL_CFG))

        ' SA_INDEX is three bits at 0-2. SA_INDEX 5 with SCAN_MODE 1 gives 5 + 8 = 13 (&HD).
        Dim fldSA_INDEX As FieldInfo = meType.GetField("pvt_SA_INDEX", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim SA_INDEX As UInt16 = fldSA_INDEX.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("SA_INDEX", SA_INDEX))

        ' SCAN_MODE keeps only bit 0 of its stored value and writes it at bit 3.
        Dim fldSCAN_MODE As FieldInfo = meType.GetField("pvt_SCAN_MODE", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim SCAN_MODE As UInt16 = fldSCAN_MODE.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("SCAN_MODE", SCAN_MODE))

        ' Bit layout is SA_INDEX 0-2, SCAN_MODE 3, GLOBAL_PWD 4, RSV_CTRL_CFG 5-15 (11 bits,
        ' 0-2047). GLOBAL_PWD 1 alone gives &H10.
        Dim regValue As UInt32 = (((CType(fldGLOBAL_PWD.GetValue(Me), UInt32) And &H1UI) << 4) +
                                    ((CType(fldRSV_CTRL_CFG.GetValue(Me), UInt32) And &H7FFUI) << 5) +
                                    ((CType(fldSA_INDEX.GetValue(Me), UInt32) And &H7UI) << 0) +
                                    ((CType(fldSCAN_MODE.GetValue(Me), UInt32) And &H1UI) << 3) + 0UI)
        ' With every field at its maximum, the word is 7 + 8 + 16 + 65504 = 65535 (&HFFFF), so no
        ' bit is left uncovered.
        WriteRegister(regAddr, regValue, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        Return registerData
    End Function

    'Write LNA_IREF_1
    Public Function write_LNA_IREF_1() As List(Of KeyValuePair(Of String, UShort))

        ' This register's list holds four entries: REGISTER and three fields.
        Dim registerData As New List(Of KeyValuePair(Of String, UShort))
        Dim regAddr As Byte = meType.GetProperty("REG_LNA_IREF_1_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("REGISTER", regAddr))

        ' LNA_IREF_CONT_1 is five bits wide and takes 0-31. A stored 32 writes 0 for this field.
        Dim fldLNA_IREF_CONT_1 As FieldInfo = meType.GetField("pvt_LNA_IREF_CONT_1", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim LNA_IREF_CONT_1 As UInt16 = fldLNA_IREF_CONT_1.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("LNA_IREF_CONT_1", LNA_IREF_CONT_1))

        ' LNA_IREF_SHUTDOWN at bit 5 sits just above the five-bit field. CONT_1 31 with SHUTDOWN 1
        ' gives 31 + 32 = 63 (&H3F).
        Dim fldLNA_IREF_SHUTDOWN As FieldInfo = meType.GetField("pvt_LNA_IREF_SHUTDOWN", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim LNA_IREF_SHUTDOWN As UInt16 = fldLNA_IREF_SHUTDOWN.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("LNA_IREF_SHUTDOWN", LNA_IREF_SHUTDOWN))

        ' RSV_LNA_IREF_1 fills the upper byte, so a stored 1 adds 256 and a stored 256 masks to 0.
        Dim fldRSV_LNA_IREF_1 As FieldInfo = meType.GetField("pvt_RSV_LNA_IREF_1", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim RSV_LNA_IREF_1 As UInt16 = fldRSV_LNA_IREF_1.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("RSV_LNA_IREF_1", RSV_LNA_IREF_1))

        ' Bit layout is LNA_IREF_CONT_1 0-4, LNA_IREF_SHUTDOWN 5, RSV_LNA_IREF_1 8-15. No field
        ' covers bits 6-7, so they are always written as 0.
        Dim regValue As UInt32 = (((CType(fldLNA_IREF_CONT_1.GetValue(Me), UInt32) And &H1FUI) << 0) +
                                    ((CType(fldLNA_IREF_SHUTDOWN.GetValue(Me), UInt32) And &H1UI) << 5) +
                                    ((CType(fldRSV_LNA_IREF_1.GetValue(Me), UInt32) And &HFFUI) << 8) + 0UI)
        ' With every field at its maximum, the word is 31 + 32 + 65280 = 65343 (&HFF3F), showing
        ' bits 6-7 left at 0.
        WriteRegister(regAddr, regValue, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        Return registerData
    End Function

    'Write LNA_IREF_2
    Public Function write_LNA_IREF_2() As List(Of KeyValuePair(Of String, UShort))

        ' This register has the same shape as LNA_IREF_1, except that a three-bit LNA_IREF_MULT
        ' fills bits 5-7. It returns four entries.
        Dim registerData As New List(Of KeyValuePair(Of String, UShort))
        Dim regAddr As Byte = meType.GetProperty("REG_LNA_IREF_2_ADDR", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("REGISTER", regAddr))

        ' LNA_IREF_CONT_2 is five bits at the bottom of the word, taking 0-31.
        Dim fldLNA_IREF_CONT_2 As FieldInfo = meType.GetField("pvt_LNA_IREF_CONT_2", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim LNA_IREF_CONT_2 As UInt16 = fldLNA_IREF_CONT_2.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("LNA_IREF_CONT_2", LNA_IREF_CONT_2))

        ' LNA_IREF_MULT takes 0-7, so a stored 8 masks to 0 and a stored 7 adds 224 (&HE0).
        Dim fldLNA_IREF_MULT As FieldInfo = meType.GetField("pvt_LNA_IREF_MULT", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim LNA_IREF_MULT As UInt16 = fldLNA_IREF_MULT.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("LNA_IREF_MULT", LNA_IREF_MULT))

        ' RSV_LNA_IREF_2 takes the upper byte, so a stored 255 alone gives &HFF00.
        Dim fldRSV_LNA_IREF_2 As FieldInfo = meType.GetField("pvt_RSV_LNA_IREF_2", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Dim RSV_LNA_IREF_2 As UInt16 = fldRSV_LNA_IREF_2.GetValue(Me)
        registerData.Add(New KeyValuePair(Of String, UInt16)("RSV_LNA_IREF_2", RSV_LNA_IREF_2))

        ' Bit layout is LNA_IREF_CONT_2 0-4, LNA_IREF_MULT 5-7, RSV_LNA_IREF_2 8-15. LNA_IREF_MULT
        ' 3 and LNA_IREF_CONT_2 4 give 96 + 4 = 100 (&H64).
        Dim regValue As UInt32 = (((CType(fldLNA_IREF_CONT_2.GetValue(Me), UInt32) And &H1FUI) << 0) +
                                    ((CType(fldLNA_IREF_MULT.GetValue(Me), UInt32) And &H7UI) << 5) +
                                    ((CType(fldRSV_LNA_IREF_2.GetValue(Me), UInt32) And &HFFUI) << 8) + 0UI)
        ' With every field at its maximum, the word is 31 + 224 + 65280 = 65535 (&HFFFF), since
        ' the three fields cover all 16 bits.
        WriteRegister(regAddr, regValue, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        ' As in the other writers, the list is returned only after WriteRegister has returned
        ' without throwing.
        Return registerData
    End Function

End Class
