Imports System.ComponentModel
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml

Partial Public Class F61xx
    Implements INotifyPropertyChanged

#Region "Register Properties"

    Public Sub read_PTAT_BIAS_CFG()
        ' Addresses and fields are looked up by name through reflection, so the compiler does not
        ' catch a renamed property or field. GetProperty or GetField then returns Nothing, and its
        ' first use throws NullReferenceException.
        Dim regAddr As Byte = CByte(meType.GetProperty("REG_PTAT_BIAS_CFG_ADDR", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Me))
        Dim pvt_MB_BG_SEL As FieldInfo = meType.GetField("pvt_MB_BG_SEL", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_MB_EN As FieldInfo = meType.GetField("pvt_MB_EN", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_MB_PT2_EN As FieldInfo = meType.GetField("pvt_MB_PT2_EN", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_MB_PT2_SLOPE As FieldInfo = meType.GetField("pvt_MB_PT2_SLOPE", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_MB_PT_ADJ As FieldInfo = meType.GetField("pvt_MB_PT_ADJ", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_MB_R_SEL As FieldInfo = meType.GetField("pvt_MB_R_SEL", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_RSV_PTAT_15_12 As FieldInfo = meType.GetField("pvt_RSV_PTAT_15_12", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_RSV_PTAT_2 As FieldInfo = meType.GetField("pvt_RSV_PTAT_2", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_RSV_PTAT_4 As FieldInfo = meType.GetField("pvt_RSV_PTAT_4", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        ' If ReadRegister throws, no field has been changed yet. If the interface is closed, every
        ' field is set to 0.
        Dim rawValue As UInteger
        '  First read the raw register value
        rawValue = ReadRegister(regAddr)
        '  Now parse the raw value into field values
        pvt_MB_BG_SEL.SetValue(Me, CUShort((rawValue And &H2I) >> 1))
        ' These are fields, not properties, so no property setter runs and these assignments raise
        ' no PropertyChanged.
        pvt_MB_EN.SetValue(Me, CUShort((rawValue And &H8I) >> 3))
        pvt_MB_PT2_EN.SetValue(Me, CUShort((rawValue And &H100I) >> 8))
        ' Each field is the raw value And its mask, shifted down. MB_PT2_SLOPE takes bits 11:9, so
        ' raw &H0A00 gives 5.
        pvt_MB_PT2_SLOPE.SetValue(Me, CUShort((rawValue And &HE00I) >> 9))
        pvt_MB_PT_ADJ.SetValue(Me, CUShort((rawValue And &HE0I) >> 5))
        pvt_MB_R_SEL.SetValue(Me, CUShort((rawValue And &H1I) >> 0))
        pvt_RSV_PTAT_15_12.SetValue(Me, CUShort((rawValue And &HF000I) >> 12))
        pvt_RSV_PTAT_2.SetValue(Me, CUShort((rawValue And &H4I) >> 2))
        pvt_RSV_PTAT_4.SetValue(Me, CUShort((rawValue And &H10I) >> 4))
    End Sub

    Public Sub read_SCRATCH()
        Dim regAddr As Byte = CByte(meType.GetProperty("REG_SCRATCH_ADDR", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Me))
        Dim pvt_SCRATCH As FieldInfo = meType.GetField("pvt_SCRATCH", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim rawValue As UInteger
        '  First read the raw register value
        rawValue = ReadRegister(regAddr)
        '  Now parse the raw value into field values
        pvt_SCRATCH.SetValue(Me, CUShort((rawValue And &HFFFFI) >> 0))
    End Sub

    Public Sub read_TEMP_DATA()
        Dim regAddr As Byte = CByte(meType.GetProperty("REG_TEMP_DATA_ADDR", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Me))
        Dim pvt_ADC_DONE_TEMP As FieldInfo = meType.GetField("pvt_ADC_DONE_TEMP", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_DATA_TEMP As FieldInfo = meType.GetField("pvt_DATA_TEMP", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_RSV_TEMP As FieldInfo = meType.GetField("pvt_RSV_TEMP", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim rawValue As UInteger
        '  First read the raw register value
        rawValue = ReadRegister(regAddr)
        '  Now parse the raw value into field values
        pvt_ADC_DONE_TEMP.SetValue(Me, CUShort((rawValue And &H400I) >> 10))
        ' DATA_TEMP is bits 9:0, ADC_DONE_TEMP is bit 10 and RSV_TEMP is bits 15:11. Raw &H0523
        ' gives done 1 and data &H123 (291).
        pvt_DATA_TEMP.SetValue(Me, CUShort((rawValue And &H3FFI) >> 0))
        pvt_RSV_TEMP.SetValue(Me, CUShort((rawValue And &HF800I) >> 11))
    End Sub

    Public Sub read_TEST_CTRL()
        Dim regAddr As Byte = CByte(meType.GetProperty("REG_TEST_CTRL_ADDR", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Me))
        Dim pvt_IO_TEST As FieldInfo = meType.GetField("pvt_IO_TEST", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_RSV_TEST_CTRL As FieldInfo = meType.GetField("pvt_RSV_TEST_CTRL", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_SRAM_BIST As FieldInfo = meType.GetField("pvt_SRAM_BIST", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_SRAM_CRC As FieldInfo = meType.GetField("pvt_SRAM_CRC", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_SRAM_DONE As FieldInfo = meType.GetField("pvt_SRAM_DONE", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_SRAM_ERR As FieldInfo = meType.GetField("pvt_SRAM_ERR", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_SRAM_INIT As FieldInfo = meType.GetField("pvt_SRAM_INIT", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim rawValue As UInteger
        '  First read the raw register value
        rawValue = ReadRegister(regAddr)
        '  Now parse the raw value into field values
        pvt_IO_TEST.SetValue(Me, CUShort((rawValue And &H8I) >> 3))
        pvt_RSV_TEST_CTRL.SetValue(Me, CUShort((rawValue And &HFF00I) >> 8))
        pvt_SRAM_BIST.SetValue(Me, CUShort((rawValue And &H2I) >> 1))
        pvt_SRAM_CRC.SetValue(Me, CUShort((rawValue And &H4I) >> 2))
        pvt_SRAM_DONE.SetValue(Me, CUShort((rawValue And &H80I) >> 7))
        ' SRAM_ERR is the only multi-bit field here, in bits 6:4, so raw &H50 gives 5.
        pvt_SRAM_ERR.SetValue(Me, CUShort((rawValue And &H70I) >> 4))
        pvt_SRAM_INIT.SetValue(Me, CUShort((rawValue And &H1I) >> 0))
    End Sub

    Public Sub read_TEST_MUX()
        Dim regAddr As Byte = CByte(meType.GetProperty("REG_TEST_MUX_ADDR", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Me))
        Dim pvt_TEST_MUX1 As FieldInfo = meType.GetField("pvt_TEST_MUX1", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX10 As FieldInfo = meType.GetField("pvt_TEST_MUX10", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX11 As FieldInfo = meType.GetField("pvt_TEST_MUX11", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX12 As FieldInfo = meType.GetField("pvt_TEST_MUX12", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX13 As FieldInfo = meType.GetField("pvt_TEST_MUX13", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX14 As FieldInfo = meType.GetField("pvt_TEST_MUX14", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX15 As FieldInfo = meType.GetField("pvt_TEST_MUX15", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX16 As FieldInfo = meType.GetField("pvt_TEST_MUX16", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX2 As FieldInfo = meType.GetField("pvt_TEST_MUX2", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX3 As FieldInfo = meType.GetField("pvt_TEST_MUX3", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX4 As FieldInfo = meType.GetField("pvt_TEST_MUX4", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX5 As FieldInfo = meType.GetField("pvt_TEST_MUX5", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX6 As FieldInfo = meType.GetField("pvt_TEST_MUX6", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX7 As FieldInfo = meType.GetField("pvt_TEST_MUX7", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX8 As FieldInfo = meType.GetField("pvt_TEST_MUX8", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_TEST_MUX9 As FieldInfo = meType.GetField("pvt_TEST_MUX9", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim rawValue As UInteger
        '  First read the raw register value
        rawValue = ReadRegister(regAddr)
        '  Now parse the raw value into field values
        pvt_TEST_MUX1.SetValue(Me, CUShort((rawValue And &H1I) >> 0))
        ' TEST_MUXn sits in bit n-1, so TEST_MUX10 is bit 9 and TEST_MUX16 is bit 15.
        pvt_TEST_MUX10.SetValue(Me, CUShort((rawValue And &H200I) >> 9))
        pvt_TEST_MUX11.SetValue(Me, CUShort((rawValue And &H400I) >> 10))
        pvt_TEST_MUX12.SetValue(Me, CUShort((rawValue And &H800I) >> 11))
        pvt_TEST_MUX13.SetValue(Me, CUShort((rawValue And &H1000I) >> 12))
        pvt_TEST_MUX14.SetValue(Me, CUShort((rawValue And &H2000I) >> 13))
        pvt_TEST_MUX15.SetValue(Me, CUShort((rawValue And &H4000I) >> 14))
        pvt_TEST_MUX16.SetValue(Me, CUShort((rawValue And &H8000I) >> 15))
        pvt_TEST_MUX2.SetValue(Me, CUShort((rawValue And &H2I) >> 1))
        pvt_TEST_MUX3.SetValue(Me, CUShort((rawValue And &H4I) >> 2))
        pvt_TEST_MUX4.SetValue(Me, CUShort((rawValue And &H8I) >> 3))
        pvt_TEST_MUX5.SetValue(Me, CUShort((rawValue And &H10I) >> 4))
        pvt_TEST_MUX6.SetValue(Me, CUShort((rawValue And &H20I) >> 5))
        pvt_TEST_MUX7.SetValue(Me, CUShort((rawValue And &H40I) >> 6))
        pvt_TEST_MUX8.SetValue(Me, CUShort((rawValue And &H80I) >> 7))
        pvt_TEST_MUX9.SetValue(Me, CUShort((rawValue And &H100I) >> 8))
    End Sub

    Public Sub read_TMUX_DATA(ByRef channel As Byte)
        ' channel only builds names such as REG_TMUX_DATA_3_ADDR and pvt_DATA_TMUX_3. A channel
        ' with no matching member fails at its first use. The bit layout matches TEMP_DATA.
        Dim regAddr As Byte = CByte(meType.GetProperty(String.Format("REG_TMUX_DATA_{0}_ADDR", channel), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Me))
        Dim pvt_ADC_DONE_TMUX As FieldInfo = meType.GetField(String.Format("pvt_ADC_DONE_TMUX_{0}", channel), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_DATA_TMUX As FieldInfo = meType.GetField(String.Format("pvt_DATA_TMUX_{0}", channel), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim pvt_RSV_TMUX As FieldInfo = meType.GetField(String.Format("pvt_RSV_TMUX_{0}", channel), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Dim rawValue As UInteger
        '  First read the raw register value
        rawValue = ReadRegister(regAddr)
        '  Now parse the raw value into field values
        pvt_ADC_DONE_TMUX.SetValue(Me, CUShort((rawValue And &H400I) >> 10))
        pvt_DATA_TMUX.SetValue(Me, CUShort((rawValue And &H3FFI) >> 0))
        pvt_RSV_TMUX.SetValue(Me, CUShort((rawValue And &HF800I) >> 11))
    End Sub

#End Region

#Region "XML File Loading and Saving"
    ''' <summary>
    ''' Loads the settings file with the file name provided in
    ''' the arguments. The values are taken from the file and 
    ''' entered into the internal class variables.
    ''' </summary>
    ''' <param name="fileName">The full path to the file 
    ''' to be read.</param>
    Public Sub loadSettingsFile(ByVal fileName As String)
        Try
            Dim xmlDoc As New System.Xml.XmlDocument()
            Dim xmlNodeRoots As System.Xml.XmlNodeList
            xmlDoc.Load(fileName)
            ' GetElementsByTagName matches at any depth, and every match is processed in document
            ' order.
            xmlNodeRoots = xmlDoc.GetElementsByTagName("BEAMFORMER_SETTINGS")
            ' if the file has no root element named "BEAMFORMER_SETTINGS",
            ' it's considered to be an invalid settings file.
            If xmlNodeRoots.Count = 0 Then
                MessageBox.Show("No root element with the name 'BEAMFORMER_SETTINGS'. ",
                                "File Import Error",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End If
            ' Now check the tag names under the root to verify that they are
            ' the names that we expect and are not user-modified.
            For Each xmlNodeRoot As System.Xml.XmlNode In xmlNodeRoots
                For Each xmlNode As System.Xml.XmlNode In xmlNodeRoot
                    ' Tag names are upper-cased and trimmed before lookup, so "scratch" and
                    ' "SCRATCH" are looked up alike.
                    Dim NodeName As String = xmlNode.Name.ToUpper.Trim
                    If classVariableExists(NodeName) Then
                        ' UShort.Parse throws on non-numeric text or on values outside 0..65535.
                        ' The Catch then ends the whole load, and any values already applied stay
                        ' applied.
                        Dim value As UShort = UShort.Parse(xmlNode.InnerText)
                        Call setClassVariableValue(NodeName, value)
                    Else
                        ' Each unknown tag shows its own message box, and loading continues with
                        ' the next tag.
                        Call MessageBox.Show("The XML Tag """ & xmlNode.Name & """ is not recognized." + Chr(13) + Chr(10) + _
                                             "This tag will be ignored.", _
                                             "XML File element error", _
                                             MessageBoxButtons.OK, _
                                             MessageBoxIcon.Information)
                    End If
                Next
            Next
        Catch ex As Exception
            ' Failures are reported only in a message box. The method returns normally, so callers
            ' cannot detect a failed load.
            MessageBox.Show("Error in parsing the xml file" + Chr(13) + Chr(10) + _
                             fileName + Chr(13) + Chr(10) + _
                             ex.Message, _
                             "Error loading XML file", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves a settings file with the name provided in the argument.
    ''' </summary>
    Public Sub saveSettingsFile(ByVal fileName As String)
        Try
            Dim settings As New XmlWriterSettings
            settings.Indent = True
            Using writer As XmlWriter = XmlWriter.Create(fileName, settings)
                ' Build Xml with writer.
                writer.WriteStartDocument()
                writer.WriteStartElement("BEAMFORMER_SETTINGS")
                ' Only names in settingsFileFields that also exist as class variables are written;
                ' the rest are skipped without notice. Values are written as decimal text, which
                ' loadSettingsFile reads back with UShort.Parse.
                For Each SettingsFileField As String In settingsFileFields
                    If classVariableExists(SettingsFileField) Then
                        Dim fieldValue As UShort = getClassVariableValue(SettingsFileField)
                        writer.WriteElementString(SettingsFileField, fieldValue.ToString)
                    End If
                Next
                writer.WriteEndElement()
                writer.WriteEndDocument()
            End Using
        Catch ex As Exception
            ' As with loading, errors surface only in a message box. A failure after
            ' XmlWriter.Create can leave a partial file behind.
            MessageBox.Show("Error in creating the xml file" + Chr(13) + Chr(10) + _
                             fileName + Chr(13) + Chr(10) + _
                             ex.Message, _
                             "Error creating XML file", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Register Read/Write"

    ''' <summary>
    ''' This function writes to a single register in the F61xx TX beamformer. It will perform a
    ''' read after the write and verify (if the READBACK_EVERY_WRITE property is set).  If
    ''' it fails the write will be attempted again up to 5 times.  If after 5 tries the write was
    ''' never successful an exception will be thrown.
    ''' </summary>
    Public Sub WriteRegister(ByVal registerAddress As UInteger, ByVal value As UInteger, _
                             Optional ByVal rfLoad As F61XX_RF_LOAD = F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, _
                             Optional ByVal spiMode As F61XX_SPI_MODE = F61XX_SPI_MODE.LOCAL_REG_WRITE)
        ' With the interface closed, the write is skipped without notice and no event is raised.
        If Not (Me.IoInterface.IsOpen) Then Exit Sub

        '  The writeBuf has line content:
        '  Address,Data,Data
        Dim writeBuf(4) As Byte

        ' Byte 0 carries spiMode in bits 7:5 and rfLoad in bits 4:3. Bytes 3 and 4 hold the value
        ' high byte first, so &H1234 goes out as &H12, &H34. Only the low 16 bits of value are
        ' sent.
        writeBuf(0) = (spiMode And 7) << 5
        writeBuf(0) = writeBuf(0) Or (rfLoad And 3) << 3
        writeBuf(1) = Me.chipAddress And &H7FUI
        writeBuf(2) = registerAddress And &H7FUI
        writeBuf(3) = (value And &HFF00UI) >> 8
        writeBuf(4) = value And &HFFUI

        ' Reads and writes can use different clock rates. The clock is changed only when the
        ' current rate differs from the write rate.
        If Me.pvt_writeClockFrequencyMHz <> Me.pvt_clockFrequencyMHz Then
            Me.ClockFrequencyMHz = Me.pvt_writeClockFrequencyMHz
        End If

        ' Read Back optionally every time the register is written
        ' to check and see that the write was done properly.
        Dim writeAttempt As Integer = 1
        Dim errorFlag As Boolean = False
        Dim readvalue As UInteger

        ' A single mismatch does not cause a rewrite. The write is repeated only after two
        ' readbacks in a row disagree.
        Do
            errorFlag = False

            Me.IoInterface.WriteSpiBytes(writeBuf, writeBuf.Length, _
                                         Me.chipSelect, True, IDTftdi.FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
            If Not Me.READBACK_EVERY_WRITE Then Exit Do

            readvalue = Me.ReadRegister(registerAddress)
            ' With readback on, value must fit in 16 bits, because the readback is 16 bits wide
            ' and a larger value never compares equal.
            If value = readvalue Then
                Exit Do
            Else
                ' Try again
                readvalue = Me.ReadRegister(registerAddress)
                If value <> readvalue Then
                    errorFlag = True
                Else
                    errorFlag = False
                    Exit Do
                End If
            End If
            writeAttempt = writeAttempt + 1
        Loop While writeAttempt <= 5

        If Me.READBACK_EVERY_WRITE Then
            ' writeAttempt starts at 1 and only grows, so the outcome rests on errorFlag alone. It
            ' is True only when both readbacks of the fifth attempt mismatched.
            If writeAttempt > 0 Then
                ' Error happened when writing to the current register... if we get 
                ' into this error then the beamformer has not been initialized 
                ' successfully
                If errorFlag Then
                    ' Listeners get RegisterWriteError before the exception leaves this method,
                    ' and RegisterWritten is then not raised.
                    RaiseEvent RegisterWriteError(Me, registerAddress)
                    Throw New Exception(String.Format("F61xx.vb:  Readback error on register address 0x{0:X2}." + _
                                                      "  Wrote 0x{1:X3} Read 0x{2:X3}.", _
                                                      registerAddress, value, readvalue))
                End If
            End If
        End If

        ' This is raised after every completed write, including when readback is off.
        RaiseEvent RegisterWritten(Me, registerAddress, value)

    End Sub

    ''' <summary>
    ''' This function reads a single register in the F61xx TX beamformer up to 5 times until
    ''' given up.  If the regiser cannot be read successfully then an exception will be thrown.
    ''' </summary>
    ''' <param name="registerAddress">The address to read</param>
    ''' <returns>A 16-bit value of the register read data.</returns>
    Public Function ReadRegister(ByVal registerAddress As UInteger) As UInteger
        ' With the interface closed this returns 0, which callers such as the read_ methods cannot
        ' tell from a register that really reads 0.
        If Not (Me.IoInterface.IsOpen) Then Return 0

        '  The readBuf has line content:
        '  Address,Data,Data
        Dim readBuf(4) As Byte

        ' Byte 0 is zero and the chip address MSB is clear. This is what separates this frame from
        ' the write frame.
        readBuf(0) = &H0            'NOP
        readBuf(1) = Me.chipAddress And &H7FUI      'MSB is 0 for a read access
        readBuf(2) = registerAddress And &H7FUI
        readBuf(3) = 0 'NOP
        readBuf(4) = 0 'NOP

        If Me.pvt_readClockFrequencyMHz <> Me.pvt_clockFrequencyMHz Then
            Me.ClockFrequencyMHz = Me.pvt_readClockFrequencyMHz
        End If


        Dim readValue As Byte() = Nothing
        Dim readError As Boolean = False
        Dim readCount As Integer = 1


        ' Attempt to read the registers up to 5 times
        Do
            readError = False
            readValue = Me.IoInterface.WriteSpiBytesWithReadback(readBuf, readBuf.Length, Me.chipSelect, _
                                                                 FtdiMpsseSpi.SpiReadMode.FOUR_WIRE, _
                                                                 FtdiMpsseSpi.SpiReadBufferBit.AC0, _
                                                                 1, _
                                                                 FtdiMpsseSpi.SpiActiveReadBufferState.READ_ACTIVE_HIGH)
            ' A reply is accepted only if its first three bytes, clocked back during the header,
            ' are each &H00 or &HFF. Anything else counts as a failed transfer and is retried
            ' after 20 ms, up to five times. The returned array must hold at least five bytes.
            If readValue(0) = &H0 Or readValue(0) = &HFF Then
                If readValue(1) = &H0 Or readValue(1) = &HFF Then
                    If readValue(2) = &H0 Or readValue(2) = &HFF Then
                        readError = False
                        Exit Do
                    End If
                End If
            End If
            readError = True
            ' Wait a little bit

            Thread.Sleep(20)
            readCount += 1
        Loop While readCount <= 5

        ' Raise an error if we still do not get the proper response
        If readError Then
            RaiseEvent RegisterReadError(Me, registerAddress)
            Throw New Exception("Unable to read from the F61xx")
        End If

        ' Data comes back high byte first, so bytes &H12 and &H34 give &H1234.
        Dim value As UInteger = CUInt(readValue(3)) << 8 Or readValue(4)
        RaiseEvent RegisterRead(Me, registerAddress, value)
        Return value
    End Function

    ''' <summary>
    ''' This function reads a continuous series of registers in the F61xx beamformer.  
    ''' </summary>
    ''' <param name="registerAddress">The address to begin reading from.</param>
    ''' <param name="registerReadCount">The number of registers to read.</param>
    ''' <returns>An array of results.</returns>
    Public Function ReadRegister(ByVal registerAddress As UInteger, ByVal registerReadCount As UInteger) As UInteger()
        Dim retValues As UInteger()
        ' registerReadCount must be at least 1. The array is sized before the open check, so a
        ' closed interface still returns registerReadCount zeros.
        ReDim retValues(registerReadCount - 1)

        If Not (Me.IoInterface.IsOpen) Then Return retValues


        '  The readBuf has line content, one line for each register to be read:
        '  Address,Data,Data,Address,Data,Data,Address,Data,Data...
        Dim readBuf(2 + 2 * registerReadCount) As Byte
        readBuf(0) = &H0            'NOP
        readBuf(1) = Me.chipAddress And &H7FUI      'MSB is 0 for a read access
        readBuf(2) = registerAddress And &H7FUI

        If Me.pvt_readClockFrequencyMHz <> Me.pvt_clockFrequencyMHz Then
            Me.ClockFrequencyMHz = Me.pvt_readClockFrequencyMHz
        End If


        Dim readValue As Byte() = Nothing
        Dim readError As Boolean = False
        Dim readCount As Integer = 1


        ' Attempt to read the registers up to 2 times
        Do
            ' This overload makes only two attempts, against five for the single-register read.
            readError = False
            readValue = Me.IoInterface.WriteSpiBytesWithReadback(readBuf, _
                                                                 readBuf.Length, _
                                                                 Me.chipSelect, _
                                                                 FtdiMpsseSpi.SpiReadMode.FOUR_WIRE, _
                                                                 FtdiMpsseSpi.SpiReadBufferBit.AC0, _
                                                                 1, _
                                                                 FtdiMpsseSpi.SpiActiveReadBufferState.READ_ACTIVE_HIGH)
            If readValue(0) = &H0 Or readValue(0) = &HFF Then
                If readValue(1) = &H0 Or readValue(1) = &HFF Then
                    If readValue(2) = &H0 Or readValue(2) = &HFF Then
                        readError = False
                        Exit Do
                    End If
                End If
            End If
            readError = True
            ' Wait a little bit

            Thread.Sleep(20)
            readCount += 1
        Loop While readCount <= 2

        ' Raise an error if we still do not get the proper response
        If readError Then
            RaiseEvent RegisterReadError(Me, registerAddress)
            Throw New Exception("Unable to read from the F61xx")
        End If


        Dim retIndex As Integer
        retIndex = -1
        ' Each pair is read high byte first. Each value is reported through RegisterRead at
        ' registerAddress plus its index.
        For i = 3 To readValue.Length - 1 Step 2
            retIndex = retIndex + 1
            retValues(retIndex) = CUInt(readValue(i)) << 8 Or readValue(i + 1)
            RaiseEvent RegisterRead(Me, registerAddress + retIndex, retValues(retIndex))
        Next
        Return retValues
    End Function

#End Region

#Region "LUT Access"

    ''' <summary>
    ''' This function writes to a single LUT address, using the local
    ''' address method.  This is the fastest and most efficient way
    ''' of writing to the LUT.  Be very aware that the ordering of the
    ''' parameters here is NOT the same as the original global registers
    ''' used for the F61xxA.
    ''' </summary>
    ''' <param name="lutAddress">The address of the LUT to be written.</param>
    ''' <param name="lutChannel">The channel of the LUT (0-15)</param>
    ''' <param name="phaseValue">The desired phase value.</param>
    ''' <param name="gainValue">The desired gain value.</param>
    ''' <param name="lnaSwValue">The set of LNA Switches.</param>
    Public Sub WriteLutLocal(ByVal lutAddress As Byte, _
                             ByVal lutChannel As Byte, _
                             ByVal phaseValue As Byte, _
                             ByVal gainValue As Byte, _
                             ByVal lnaSwValue As Byte, _
                             ByVal chPwd As Byte, _
                             ByVal chipAddress As Byte)
        ' Ensure that the interface is open
        If Not (IoInterface.IsOpen) Then Exit Sub

        Dim writeBuf(4) As Byte

        ' The channel goes in bits 4:1 above the fixed &HC0, so channel 5 gives &HCA. The mask
        ' folds channels above 15, so 17 addresses channel 1.
        writeBuf(0) = &HC0I Or ((lutChannel And &HFI) << 1) ' 0xC0 | local address | 0 | 0 | channels
        ' chipAddress here is the parameter, not Me.chipAddress, so the caller picks the chip on
        ' each call.
        writeBuf(1) = chipAddress And &H7FI                 ' beamformer chip selection
        writeBuf(2) = lutAddress And &H7FI                  ' address
        ' Gain is split across two bytes. Its bits 5:4 end byte 3 and its bits 3:0 start byte 4.
        ' Phase &H15, gain &H2A, lnaSw 1 and chPwd 1 give byte 3 = &H56 and byte 4 = &HA9.
        writeBuf(3) = ((phaseValue And &H3FI) << 2) Or _
                      ((gainValue And &H30I) >> 4)          ' phase | gain
        writeBuf(4) = ((gainValue And &HFI) << 4) Or _
                      ((lnaSwValue And &H1I) << 3) Or _
                      (chPwd And &H1I)                      ' gain | lnaSw | chpwd

        If Me.pvt_writeClockFrequencyMHz <> Me.pvt_clockFrequencyMHz Then
            Me.ClockFrequencyMHz = Me.pvt_writeClockFrequencyMHz
        End If

        Dim writeAttempt As Integer = 1
        Dim errorFlag As Boolean
        ' Each attempt writes once and then reads back up to twice before writing again, so one
        ' call makes at most five writes and ten reads. After five failed attempts it throws, as
        ' the LutEntry overload does.
        Do
            errorFlag = False
            IoInterface.WriteSpiBytes(writeBuf, writeBuf.Length, chipSelect, True, IDTftdi.FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
            ' only perform a readback if the readback property is "True"
            If Not Me.READBACK_EVERY_WRITE Then Exit Do
            ' Now read the lut back to make sure that the write passed
            ' Use the function for reading a Lut but pass in the
            ' lutAddress rather than the address of our LUT.
            Dim rdBackValue As LutEntry = ReadLocalLut_Struct(lutAddress, lutChannel, chipAddress)
            ' All four fields must equal the inputs as passed. Each input must fit its mask (phase
            ' and gain 0..63, lnaSw and chPwd 0..1), or the readback cannot match and every
            ' attempt is used up.
            If Not (rdBackValue.phaseValue <> phaseValue Or _
               rdBackValue.gainValue <> gainValue Or _
               rdBackValue.lnaSwValue <> lnaSwValue Or _
               rdBackValue.chPwd <> chPwd) _
               Then
                Exit Do
            Else
                ' Try again
                rdBackValue = ReadLocalLut_Struct(lutAddress, lutChannel, chipAddress)
                If rdBackValue.phaseValue <> phaseValue Or _
                   rdBackValue.lnaSwValue <> lnaSwValue Or _
                   rdBackValue.gainValue <> gainValue Or _
                   rdBackValue.chPwd <> chPwd _
                    Then
                    errorFlag = True
                Else
                    errorFlag = False
                    Exit Do
                End If
            End If
            writeAttempt = writeAttempt + 1
        Loop While writeAttempt <= 5
        If writeAttempt > 5 AndAlso errorFlag Then
            Throw New Exception(String.Format("F61xx.vb:  Readback error on lut address {0}.", lutAddress))
        End If
    End Sub

    ''' <summary>
    ''' This function writes to a single LUT address, using the local
    ''' address method.  This is the fastest and most efficient way
    ''' of writing to the LUT.  Be very aware that the ordering of the
    ''' parameters here is NOT the same as the original global registers
    ''' used for the F61xxA.
    ''' </summary>
    ''' <param name="lutAddress">The address of the LUT to be written.</param>
    ''' <param name="lutChannel">The channel of the LUT (0-15)</param>
    ''' <param name="lutDataEntry">The new lut data entry</param>
    Public Sub WriteLutLocal(ByVal lutAddress As Byte, _
                             ByVal lutChannel As Byte, _
                             ByVal lutDataEntry As LutEntry, _
                             ByVal chipAddress As Byte)
        ' Ensure that the interface is open
        If Not (IoInterface.IsOpen) Then Exit Sub

        Dim writeBuf(4) As Byte

        writeBuf(0) = &HC0I Or ((lutChannel And &HFI) << 1) ' 0xC0 | local address | 0 | 0 | channels
        writeBuf(1) = chipAddress And &H7FI                 ' beamformer chip selection
        writeBuf(2) = lutAddress And &H7FI                  ' address
        writeBuf(3) = ((lutDataEntry.phaseValue And &H3FI) << 2) Or _
                      ((lutDataEntry.gainValue And &H30I) >> 4)          ' phase | gain
        writeBuf(4) = ((lutDataEntry.gainValue And &HFI) << 4) Or _
                      ((lutDataEntry.lnaSwValue And &H1I) << 3) Or _
                      (lutDataEntry.chPwd And &H1I)                      ' gain | lnaSw | chpwd

        If Me.pvt_writeClockFrequencyMHz <> Me.pvt_clockFrequencyMHz Then
            Me.ClockFrequencyMHz = Me.pvt_writeClockFrequencyMHz
        End If

        Dim writeAttempt As Integer = 1
        Dim errorFlag As Boolean
        Do
            errorFlag = False
            IoInterface.WriteSpiBytes(writeBuf, writeBuf.Length, chipSelect, True, IDTftdi.FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
            ' only perform a readback if the readback property is "True"
            If Not Me.READBACK_EVERY_WRITE Then Exit Do
            ' Now read the lut back to make sure that the write passed
            ' Use the function for reading a Lut but pass in the
            ' lutAddress rather than the address of our LUT.
            Dim rdBackValue As LutEntry = ReadLocalLut_Struct(lutAddress, lutChannel, chipAddress)
            ' The same rule applies here: each lutDataEntry field must fit its mask, or the
            ' readback never matches.
            If Not (rdBackValue.phaseValue <> lutDataEntry.phaseValue Or _
               rdBackValue.lnaSwValue <> lutDataEntry.lnaSwValue Or _
               rdBackValue.gainValue <> lutDataEntry.gainValue Or _
               rdBackValue.chPwd <> lutDataEntry.chPwd) _
               Then
                Exit Do

            Else
                ' Try again
                rdBackValue = ReadLocalLut_Struct(lutAddress, lutChannel, chipAddress)
                If rdBackValue.phaseValue <> lutDataEntry.phaseValue Or _
                   rdBackValue.lnaSwValue <> lutDataEntry.lnaSwValue Or _
                   rdBackValue.gainValue <> lutDataEntry.gainValue Or _
                   rdBackValue.chPwd <> lutDataEntry.chPwd _
                    Then
                    errorFlag = True
                Else
                    errorFlag = False

                    Exit Do
                End If
            End If
            writeAttempt = writeAttempt + 1
        Loop While writeAttempt <= 5
        ' writeAttempt passes 5 only when the loop ran out of attempts. errorFlag then says whether
        ' the last attempt's second readback also mismatched. No RegisterWriteError event is
        ' raised here.
        If writeAttempt > 5 Then
            ' Error happened when writing to the current register... if we get 
            ' into this error then the beamformer has not been initialized 
            ' successfully
            If errorFlag Then
                Throw New Exception(string.format("F61xx.vb:  Readback error on lut address {0}.", _
                                                  lutAddress))
            End If
        End If
    End Sub

    ''' <summary>
    ''' This method writes to a single LUT address using the
    ''' global register addressing method.  This is not the
    ''' recommended method of accessing the LUTs.
    ''' </summary>
    Public Sub WriteLutGlobal(ByVal lutAddress As Byte, _
                              ByVal lutMode As F61XX_LUT_MODE, _
                              ByVal lutChannel As Byte, _
                              ByVal phaseValue As Byte, _
                              ByVal gainValue As Byte, _
                              ByVal lnaSwValue As Byte, _
                              ByVal chPwd As Byte)
        ' Ensure that the interface is open
        If Not (IoInterface.IsOpen) Then Exit Sub

        Dim writeBuf(3) As Byte
        ' global 0 | lutMode | lutChannel
        writeBuf(0) = &H40I Or ((lutMode And &H1I) << 4) Or lutChannel And &HFI
        ' lutAddress(6:0)
        writeBuf(1) = lutAddress And &H7FI

        writeBuf(2) = ((phaseValue And &H3FI) << 2) Or _
                      ((gainValue And &H30I) >> 4)          ' phase | gain(5:4)
        writeBuf(3) = ((gainValue And &HFI) << 4) Or _
                      ((lnaSwValue And &H1I) << 3) Or _
                      (chPwd And &H1I)                      ' gain(3:0) | lnaSw | chpwd

        If Me.pvt_writeClockFrequencyMHz <> Me.pvt_clockFrequencyMHz Then
            Me.ClockFrequencyMHz = Me.pvt_writeClockFrequencyMHz
        End If

        ' This path never reads back, whatever READBACK_EVERY_WRITE says, and it raises no event.
        IoInterface.WriteSpiBytes(writeBuf, writeBuf.Length, Me.chipSelect, True, IDTftdi.FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST)
    End Sub

#End Region

End Class
