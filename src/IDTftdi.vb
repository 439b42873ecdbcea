Imports FT = F61XX_DLL.FTD2XX.FTDI
Imports System.Runtime.InteropServices
Imports System.Threading

''' <summary>
''' Extends the D2XX wrapper so that Read, Write and Purge act on the handle opened by Open. Every
''' byte and MPSSE method here assumes Open has succeeded.
''' </summary>
Public Class IDTftdi
    Inherits FTD2XX.FTDI
    'This is the file that will contain the generic ZALNORIA FTDI functions.
    'Notes on routines:
    'FT_HIGH_SPEED_DEVICES vs. FT2232H

    Public Enum FT_ZALNORIA_DESCRIPTION
        ''' <summary>
        ''' The values above AUTOMATIC are distinct powers of two, but the matching code in this
        ''' class compares them for equality only.
        ''' </summary>
        UNDEFINED = 0
        AUTOMATIC = 1
        FT2232H_MINIMODULE_A = 2
        FT2232H_MINIMODULE_B = 4
        DUAL_RS232_HS_A = 8
        DUAL_RS232_HS_B = 16
        DUAL_RS232_A = 32
        DUAL_RS232_B = 64
    End Enum

    ''' <summary>
    ''' Settings copied by the configuration constructor. The serial is taken only when
    ''' FT_SPECIFY_SERIAL_NUMBER is True.
    ''' </summary>
    Structure FTDI_BOARD_CONFIGURATION
        Public FT_MODEL As FTD2XX.FTDI.FT_DEVICE
        Public FT_DESCRIPTION As FT_ZALNORIA_DESCRIPTION
        Public FT_SPECIFY_PRODUCT_DESCRIPTION As Boolean
        Public FT_PRODUCT_DESCRIPTION As String
        Public FT_SPECIFY_SERIAL_NUMBER As Boolean
        Public FT_DESIRED_SERIAL As String
    End Structure

#Region "VARIABLES"
    'VARIABLES
    Private _ftdiInstance As FT
#Region "FTDI_DEFAULTS"
    Private _LATENCY As Byte
    Private _RX_TIMEOUT As Byte
    Private _TX_TIMEOUT As Byte
    Private _WRITE_MASK As Byte
    Private _DEADMAN_TIMEOUT As UInt32
    Public Const FLUSH As Byte = &H87

    Private Const DEFAULT_LATENCY As Byte = 8 '< This is the default latency if FPGA program and flash can be used.
    Private Const DEFAULT_RX_TIMEOUT As Byte = 50
    Private Const DEFAULT_TX_TIMEOUT As Byte = 50

    Public Property LATENCY() As Byte
        Get
            Return _LATENCY
        End Get
        Set(ByVal value As Byte)
            _LATENCY = value
        End Set
    End Property

    Public Property RX_TIMEOUT() As Byte
        Get
            Return _RX_TIMEOUT
        End Get
        Set(ByVal value As Byte)
            _RX_TIMEOUT = value
        End Set
    End Property

    Public Property TX_TIMEOUT() As Byte
        Get
            Return _TX_TIMEOUT
        End Get
        Set(ByVal value As Byte)
            _TX_TIMEOUT = value
        End Set
    End Property

    Public Property WRITE_MASK() As Byte
        Get
            Return _WRITE_MASK
        End Get
        Set(ByVal value As Byte)
            _WRITE_MASK = value
        End Set
    End Property
    Private Const DEFAULT_WRITE_MASK As Byte = &HFF

    Public Property DEADMAN_TIMEOUT() As UInt32
        Get
            Return _DEADMAN_TIMEOUT
        End Get
        Set(ByVal value As UInt32)
            _DEADMAN_TIMEOUT = value
        End Set
    End Property
    Private Const DEFAULT_DEADMAN_TIMEOUT As Integer = 500 ' ms

    Public Const FT_BAUD_300 As UInt32 = 300
    Public Const FT_BAUD_600 As UInt32 = 600
    Public Const FT_BAUD_1200 As UInt32 = 1200
    Public Const FT_BAUD_2400 As UInt32 = 2400
    Public Const FT_BAUD_4800 As UInt32 = 4800
    Public Const FT_BAUD_9600 As UInt32 = 9600
    Public Const FT_BAUD_14400 As UInt32 = 14400
    Public Const FT_BAUD_19200 As UInt32 = 19200
    Public Const FT_BAUD_38400 As UInt32 = 38400
    Public Const FT_BAUD_57600 As UInt32 = 57600
    Public Const FT_BAUD_115200 As UInt32 = 115200
    Public Const FT_BAUD_230400 As UInt32 = 230400
    Public Const FT_BAUD_460800 As UInt32 = 460800
    Public Const FT_BAUD_921600 As UInt32 = 921600

    ''' <summary>
    ''' 1 Or 2 selects both the receive and transmit queues.
    ''' </summary>
    Public Const FT_PURGE_ALL As Byte = 3

    ''' <summary>
    ''' The opcodes are built from flag bits. Adding 0x01 clocks data out on the falling edge (0x10
    ''' -&gt; 0x11), adding 0x02 selects bit mode (0x11 -&gt; 0x13), and adding 0x08 selects LSB
    ''' first (0x11 -&gt; 0x19).
    ''' </summary>
    Public Const FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_NO_READ_MSB_FIRST As Byte = &H11 '< Use this command if we are storing DATA on the FALLING Clock Edge
    Public Const FT_MPSSE_WR_BYTES_CMD_RISING_CLOCK_EDGE_NO_READ_MSB_FIRST As Byte = &H10
    Public Const FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST As Byte = &H31 '< Use this command if we are storing DATA on the RISING Clock Edge
    Public Const FT_MPSSE_WR_BYTES_CMD_RISING_CLOCK_EDGE_WITH_READ_MSB_FIRST As Byte = &H34

    Public Const FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_NO_READ_LSB_FIRST As Byte = &H19 '< Use this command if we are storing DATA on the FALLING Clock Edge
    Public Const FT_MPSSE_WR_BYTES_CMD_RISING_CLOCK_EDGE_NO_READ_LSB_FIRST As Byte = &H18
    Public Const FT_MPSSE_WR_BYTES_CMD_FALLING_CLOCK_EDGE_WITH_READ_LSB_FIRST As Byte = &H39 '< Use this command if we are storing DATA on the RISING Clock Edge
    Public Const FT_MPSSE_WR_BYTES_CMD_RISING_CLOCK_EDGE_WITH_READ_LSB_FIRST As Byte = &H3C

    Public Const FT_MPSSE_WR_BITS_CMD_FALLING_CLOCK_EDGE_NO_READ_MSB_FIRST As Byte = &H13 '< Use this command if we are storing DATA on the FALLING Clock Edge
    Public Const FT_MPSSE_WR_BITS_CMD_RISING_CLOCK_EDGE_NO_READ_MSB_FIRST As Byte = &H12
    Public Const FT_MPSSE_WR_BITS_CMD_FALLING_CLOCK_EDGE_WITH_READ_MSB_FIRST As Byte = &H33 '< Use this command if we are storing DATA on the RISING Clock Edge
    Public Const FT_MPSSE_WR_BITS_CMD_RISING_CLOCK_EDGE_WITH_READ_MSB_FIRST As Byte = &H36

    Public Const FT_MPSSE_WR_BITS_CMD_FALLING_CLOCK_EDGE_NO_READ_LSB_FIRST As Byte = &H1B '< Use this command if we are storing DATA on the FALLING Clock Edge
    Public Const FT_MPSSE_WR_BITS_CMD_RISING_CLOCK_EDGE_NO_READ_LSB_FIRST As Byte = &H1A
    Public Const FT_MPSSE_WR_BITS_CMD_FALLING_CLOCK_EDGE_WITH_READ_LSB_FIRST As Byte = &H3B '< Use this command if we are storing DATA on the RISING Clock Edge
    Public Const FT_MPSSE_WR_BITS_CMD_RISING_CLOCK_EDGE_WITH_READ_LSB_FIRST As Byte = &H3E

    Public Const FT_MPSSE_FAILCODE As Byte = &HFA '< This signals the buffer location where the first failing read back data is going to occur.
    Public Const FT_MPSSE_TEST_FAILCODE As Integer = 10
    Public Const FT_MPSSE_TEST_FAILCODE2 As Integer = 171

    Public Const FT_MPSSE_SET_GPIO_LOW_COMMAND As Byte = &H80
    Public Const FT_MPSSE_SET_GPIO_HIGH_COMMAND As Byte = &H82
    Public Const FT_MPSSE_GET_GPIO_LOW_COMMAND As Byte = &H81
    Public Const FT_MPSSE_GET_GPIO_HIGH_COMMAND As Byte = &H83

    Public Const FT_MPSSE_DISABLE_LOOPBACK_COMMAND As Byte = &H85
    Public Const FT_MPSSE_ENABLE_LOOPBACK_COMMAND As Byte = &H84
    Public Const FT_MPSSE_CLOCK_DIVIDER_COMMAND As Byte = &H86

    Public Const FT_MPSSE_DISABLE_CLOCK_DIVIDE_BY_FIVE_COMMAND As Byte = &H8A
    Public Const FT_MPSSE_ENABLE_CLOCK_DIVIDE_BY_FIVE_COMMAND As Byte = &H8B
    Public Const FT_MPSSE_DISABLE_ADAPTIVE_CLOCKING_COMMAND As Byte = &H97
    Public Const FT_MPSSE_ENABLE_ADAPTIVE_CLOCKING_COMMAND As Byte = &H96
    Public Const FT_MPSSE_DISABLE_THREE_PHASE_CLOCKING_COMMAND As Byte = &H8D
    Public Const FT_MPSSE_ENABLE_THREE_PHASE_CLOCKING_COMMAND As Byte = &H8C

    Public Const FT_MPSSE_FLUSH_COMMAND As Byte = FLUSH

    ''' <summary>
    ''' These are the return codes of the Win32 wait functions.
    ''' </summary>
    Public Const WAIT_ABANDONED As Byte = &H80
    Public Const WAIT_FAILED As UInt32 = &HFFFFFFFFUI
    Public Const WAIT_OBJECT_0 As Byte = &H0
    Public Const WAIT_TIMEOUT As UInt32 = &H102

    Public FT_DESIRED_SERIAL As String = ""
    Protected FT_SERIAL As String = ""
    Protected FT_DEVICE_COUNT As UInt32 = 0
    Public FT_SPECIFY_SERIAL_NUMBER As Boolean = False
    Public FT_SPECIFY_PRODUCT_DESCRIPTION As Boolean = False
    Public FT_PRODUCT_DESCRIPTION As String = ""
    Protected FT_DESCRIPTION As FT_ZALNORIA_DESCRIPTION
    Protected FT_MODEL As FTD2XX.FTDI.FT_DEVICE
#End Region
    'PRIVATE VARIABLES
    Dim deviceCount As UInt32 = 0
    Dim searchForSpecificSn As Boolean = False
    Dim _configuration As FTDI_BOARD_CONFIGURATION
    'GENERIC VARIABLES
    Dim ftStatus As FT.FT_STATUS
#End Region

    Public Sub New()
        SetFtdiDefaults()
    End Sub

    ''' <summary>
    ''' The structure is only read here, never written back to the caller.
    ''' </summary>
    Public Sub New(ByRef configuration As FTDI_BOARD_CONFIGURATION)
        SetFtdiDefaults()

        FT_MODEL = configuration.FT_MODEL
        FT_DESCRIPTION = configuration.FT_DESCRIPTION
        FT_SPECIFY_PRODUCT_DESCRIPTION = configuration.FT_SPECIFY_PRODUCT_DESCRIPTION
        FT_PRODUCT_DESCRIPTION = configuration.FT_PRODUCT_DESCRIPTION

        ' When no serial is requested, FT_DESIRED_SERIAL keeps its initial value and Open ignores
        ' it.
        If (configuration.FT_SPECIFY_SERIAL_NUMBER) Then
            FT_SPECIFY_SERIAL_NUMBER = True
            FT_DESIRED_SERIAL = configuration.FT_DESIRED_SERIAL
        End If

    End Sub
    ''' <summary>
    ''' Both constructors start from these defaults, and later property sets override them.
    ''' </summary>
    Public Sub SetFtdiDefaults()
        LATENCY = DEFAULT_LATENCY
        RX_TIMEOUT = DEFAULT_RX_TIMEOUT
        TX_TIMEOUT = DEFAULT_TX_TIMEOUT
        WRITE_MASK = DEFAULT_WRITE_MASK
        DEADMAN_TIMEOUT = DEFAULT_DEADMAN_TIMEOUT
    End Sub
    Public Sub Open()
        'Open FTDI device. Loop through all possible devices and match the device model.
        'Parameter checking is bypassed to prevent Exceptions from being thrown during processing
        FT_DEVICE_COUNT = 0

        ' Throws if enumeration fails or finds no device, so the list below always has at least
        ' one entry.
        Dim ftStatus As FT.FT_STATUS = GetNumberOfDevices(FT_DEVICE_COUNT)
        If (ftStatus <> FT.FT_STATUS.FT_OK) Then
            Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.GetNumberOfDevices returned error " & ftStatus.ToString())
        ElseIf FT_DEVICE_COUNT = 0 Then
            Throw New Exception("No FTDI devices on the bus")
        End If

        ' VB array bounds are upper indices, so this allocates exactly FT_DEVICE_COUNT nodes.
        Dim ftdiDeviceList(FT_DEVICE_COUNT - 1) As FT.FT_DEVICE_INFO_NODE
        ftStatus = GetDeviceList(ftdiDeviceList)
        If ftStatus <> FT.FT_STATUS.FT_OK Then
            Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.GetDeviceList returned error " & ftStatus.ToString())
        End If

        'Only open the device if it's found on the bus and matches demands specified by the user.
        Dim foundModel As Boolean = False
        Dim foundDescr As Boolean = False
        Dim foundSerialNumber As Boolean = False

        ' Search lists of non-connected and connected devices for matching descriptions
        Dim ftDeviceSingle As FT.FT_DEVICE_INFO_NODE = Nothing

        ' After Exit For, ftDeviceSingle still holds the node that completed the match, and
        ' OpenByDescription below uses its description.
        For Each ftDeviceSingle In ftdiDeviceList
            If (ftDeviceSingle.Type = FT_MODEL) Then
                foundModel = True
                ' Description and serial are matched on this node alone.
                foundDescr = False
                foundSerialNumber = False

                ' Look for default names
                ' Search for full or partial match, but avoid world of pain with unicode character '-' - search for "B" instead of "FT2232H-B"
                If (FT_DESCRIPTION = FT_ZALNORIA_DESCRIPTION.AUTOMATIC) Then
                    foundDescr = True
                Else
                    ' Descriptions are compared for equality, so UNDEFINED or a combination such
                    ' as FT2232H_MINIMODULE_A Or DUAL_RS232_HS_A (2 Or 8 = 10) matches no Case and
                    ' skips every node.
                    Select Case (FT_DESCRIPTION)
                        Case FT_ZALNORIA_DESCRIPTION.FT2232H_MINIMODULE_A
                            ' The third argument True makes the comparison case-insensitive; the
                            ' whole description must match, not a part.
                            If (String.Compare(ftDeviceSingle.Description, "FT2232H MINIMODULE A", True) = 0) Then
                                foundDescr = True
                            End If
                        Case FT_ZALNORIA_DESCRIPTION.FT2232H_MINIMODULE_B
                            If (String.Compare(ftDeviceSingle.Description, "FT2232H MINIMODULE B", True) = 0) Then
                                foundDescr = True
                            End If
                        Case FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A
                            If (String.Compare(ftDeviceSingle.Description, "DUAL RS232-HS A", True) = 0) Then
                                foundDescr = True
                            End If
                        Case FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B
                            If (String.Compare(ftDeviceSingle.Description, "DUAL RS232-HS B", True) = 0) Then
                                foundDescr = True
                            End If
                        Case FT_ZALNORIA_DESCRIPTION.DUAL_RS232_A
                            If (String.Compare(ftDeviceSingle.Description, "DUAL RS232 A", True) = 0) Then
                                foundDescr = True
                            End If
                        Case FT_ZALNORIA_DESCRIPTION.DUAL_RS232_B
                            If (String.Compare(ftDeviceSingle.Description, "DUAL RS232 B", True) = 0) Then
                                foundDescr = True
                            End If
                        Case Else
                            ' Catch undefined device description types
                            Continue For
                    End Select
                End If

                ' If correct model and description, search for a specific serial number
                If (FT_SPECIFY_SERIAL_NUMBER = True) AndAlso (String.Compare(ftDeviceSingle.SerialNumber, FT_DESIRED_SERIAL) = 0) Then
                    foundSerialNumber = True
                ElseIf (FT_SPECIFY_SERIAL_NUMBER = False) Then
                    foundSerialNumber = True
                End If

                If foundModel AndAlso foundDescr AndAlso foundSerialNumber Then
                    Exit For   ' Exit from loop
                End If
            End If
        Next

        ' Check to ensure we were able to find a board matching our search criteria.
        If (foundModel = False) OrElse (foundDescr = False) OrElse (foundSerialNumber = False) Then
            Throw New System.Exception("Unable to locate USB board tha matches the constraints provided")
        End If

        ' Open device for communication
        If FT_SPECIFY_SERIAL_NUMBER = True Then
            ftStatus = OpenBySerialNumber(FT_DESIRED_SERIAL)
            If ftStatus <> FT.FT_STATUS.FT_OK Then
                Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.OpenBySerialNumber returned error " & ftStatus.ToString())
            End If
        ElseIf FT_SPECIFY_PRODUCT_DESCRIPTION = True Then
            ' Without a serial, the device is opened by the description read from the matched
            ' node, whether or not FT_SPECIFY_PRODUCT_DESCRIPTION is set.
            ftStatus = OpenByDescription(ftDeviceSingle.Description)
            If ftStatus <> FT.FT_STATUS.FT_OK Then
                Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.OpenByDescription returned error " & ftStatus.ToString())
            End If
        Else
            ftStatus = OpenByDescription(ftDeviceSingle.Description)
            If ftStatus <> FT.FT_STATUS.FT_OK Then
                Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.OpenByDescription returned error " & ftStatus.ToString())
            End If

        End If


        'If the DEBUG_FTDI_PARAMETERS option has been defined, then print out the actual description and serial number that was found.
#If DEBUG_FTDI_PARAMETERS Then
    Debug.Print("IDTftdi.vb FTDI device " & ftDeviceSingle.Type.ToString & " " & ftDeviceSingle.Description & " has been opened and assigned Serial Number: " & ftDeviceSingle.SerialNumber)
#End If
    End Sub
    Public Sub Close()
        Dim ftStatus As FT.FT_STATUS = FT_Close()
        If ftStatus <> FT.FT_STATUS.FT_OK Then
            Throw New Exception("IDTftdi.vb: FT_Close call returned " & ftStatus.ToString())
        End If
    End Sub

    Public Sub GetNumberOfConnectedDevices(ByRef connectedDevices As UInt32)
        Dim ftStatus As FT.FT_STATUS = FT.FT_STATUS.FT_OK

        ftStatus = GetNumberOfDevices(connectedDevices)
        If ftStatus <> FT.FT_STATUS.FT_OK Then
            Throw New Exception("IDTftdi.vb: GetNumberOfDevices call returned " & ftStatus.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Returns the serials, truncated and de-duplicated, of adapters of FT_MODEL that match
    ''' FT_DESCRIPTION and are not open.
    ''' </summary>
    Public Function GetSerialNumberArrayConfiguredDeviceType() As String()

        'This function will get an array of serial numbers for the PCI cards of the same model type as the one described in the current configuration.
        Dim ftStatus As FT.FT_STATUS = FT.FT_STATUS.FT_OK
        Dim connectedDevices As UInt32 = 0
        Dim connectDevInt As Integer = 0

        GetNumberOfConnectedDevices(connectedDevices)
        connectDevInt = CInt(connectedDevices)

        ' Starts as an empty array, so when nothing matches a zero-length array is returned, not
        ' Nothing.
        Dim FT_serial(-1) As String
        If connectDevInt > 0 Then
            Dim ftdeviceInfoNodeArray(connectDevInt - 1) As FT.FT_DEVICE_INFO_NODE
            ftStatus = GetDeviceList(ftdeviceInfoNodeArray)
            If ftStatus <> FT.FT_STATUS.FT_OK Then
                Throw New Exception("IDTftdi.vb: GetDeviceList call returned " & ftStatus.ToString())
            End If

            Dim loop_count As Integer = 0
            For Each singleDevice As FT.FT_DEVICE_INFO_NODE In ftdeviceInfoNodeArray
                Dim foundModel As Boolean = False
                Dim foundDescr As Boolean = False
                Dim notOpen As Boolean = False

                If singleDevice.Type = FT_MODEL Then
                    foundModel = True

                    ' Look for default names
                    ' Search for full or partial match, but avoid world of pain with unicode character '-' - search for "B" instead of "FT2232H-B"
                    If (FT_DESCRIPTION = FT_ZALNORIA_DESCRIPTION.AUTOMATIC) Then
                        foundDescr = True
                    Else
                        ' A description that is no single known value (UNDEFINED or a
                        ' combination) skips every node, and the result is an empty array.
                        Select Case (FT_DESCRIPTION)
                            Case FT_ZALNORIA_DESCRIPTION.FT2232H_MINIMODULE_A
                                If (String.Compare(singleDevice.Description, "FT2232H MINIMODULE A", True) = 0) Then
                                    foundDescr = True
                                End If
                            Case FT_ZALNORIA_DESCRIPTION.FT2232H_MINIMODULE_B
                                If (String.Compare(singleDevice.Description, "FT2232H MINIMODULE B", True) = 0) Then
                                    foundDescr = True
                                End If
                            Case FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A
                                If (String.Compare(singleDevice.Description, "DUAL RS232-HS A", True) = 0) Then
                                    foundDescr = True
                                End If
                            Case FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B
                                If (String.Compare(singleDevice.Description, "DUAL RS232-HS B", True) = 0) Then
                                    foundDescr = True
                                End If
                            Case FT_ZALNORIA_DESCRIPTION.DUAL_RS232_A
                                If (String.Compare(singleDevice.Description, "DUAL RS232 A", True) = 0) Then
                                    foundDescr = True
                                End If
                            Case FT_ZALNORIA_DESCRIPTION.DUAL_RS232_B
                                If (String.Compare(singleDevice.Description, "DUAL RS232 B", True) = 0) Then
                                    foundDescr = True
                                End If
                            Case Else
                                ' Catch undefined device description types
                                Continue For
                        End Select
                    End If

                    ' Only take devices that are not already open
                    If ((singleDevice.Flags And 1UI) <> 1UI) Then
                        notOpen = True
                    End If
                    If (foundModel AndAlso foundDescr AndAlso notOpen) Then
                        ' store it's details in the array
                        Dim serialString As String = singleDevice.SerialNumber.Substring(0, Math.Min(8, singleDevice.SerialNumber.Length))

                        ' Make sure the serial number is not already in the list
                        Dim serialFound As Boolean = False
                        For Each singleString As String In FT_serial
                            ' Duplicates are detected case-insensitively, and the first spelling
                            ' seen is kept.
                            If (String.Compare(serialString, singleString, True) = 0) Then
                                serialFound = True
                                Exit For
                            End If
                        Next

                        If (serialFound = False) Then
                            loop_count = loop_count + 1
                            ReDim Preserve FT_serial(loop_count - 1)
                            FT_serial(loop_count - 1) = serialString
                        End If
                    End If
                End If
            Next singleDevice
        End If
#If DEBUG_FTDI_PARAMETERS Then
        Debug.Print("IDTftdi.vb Devices found " & connectDevInt)
#End If

        Return FT_serial
    End Function
    Public Sub FlushBuffer()
        'FT_PURGE rxFlag
        Dim rxBytesAvailable As UInt32 = 0
        GetNumberRxBytesAvailable(rxBytesAvailable)
        Const TEMP_BUFFER_SIZE As Integer = 10001

        If (rxBytesAvailable > 0) Then
            Dim bytesReceived As UInt32 = 0
            Dim tempReadBuffer(TEMP_BUFFER_SIZE - 1) As Byte
            Array.Clear(tempReadBuffer, 0, tempReadBuffer.Length)

            ' All queued bytes are read into the scratch buffer and dropped.
            ftStatus = Read(tempReadBuffer, rxBytesAvailable, bytesReceived)
            If ftStatus <> FT.FT_STATUS.FT_OK Then
                Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.Read returned error " & ftStatus.ToString())
            ElseIf bytesReceived < rxBytesAvailable Then
                Throw New Exception("IDTftdi.vb Error reading bytes from device.")
            End If
        End If

    End Sub

    Public Sub GetNumberRxBytesAvailable(ByRef rxQueueLength As UInt32)
        Try
            'FT_GetQueueStatus(hndlr, DWORD rxBytesAvailable)
            ftStatus = GetRxBytesAvailable(rxQueueLength)
        Catch ex As System.Exception
            Throw New System.Exception("IDTftdi.vb Call to FTD2XX_NET.GetRxBytesAvailable returned error " & ftStatus.ToString())
        End Try
    End Sub

    Public Sub GetNumberTxBytesWaiting(ByRef txQueueLength As UInt32)
        Try
            ftStatus = GetTxBytesWaiting(txQueueLength)
        Catch ex As System.Exception
            Throw New System.Exception("IDTftdi.vb Call to FTD2XX_NET.GetRxBytesAvailable returned error " & ftStatus.ToString())
        End Try
    End Sub

    Public Sub WriteBytes(ByVal writeData() As Byte, ByVal byteCount As UInt32)
        Dim ftStatus As FT.FT_STATUS = FT.FT_STATUS.FT_OK
        Dim bytesSent As UInt32 = 0

        ' Purge mask 3 clears both the receive and transmit queues (1 Or 2), so any unread reply
        ' is lost before this write.
        ftStatus = Purge(FT_PURGE_ALL)    'clear the in & out buffer
        If ftStatus <> FT.FT_STATUS.FT_OK Then
            Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.Purge returned error " & ftStatus.ToString())
        End If
        Dim numTries As Integer = 0
        Try
            ' Makes up to three attempts. An exception from Write ends the attempts and is passed
            ' on; otherwise the status stored last decides whether the method throws.
            For numTries = 1 To 3
                ftStatus = Write(writeData, byteCount, bytesSent)
                If ftStatus = FT.FT_STATUS.FT_OK Then Exit For
            Next
        Catch ex As Exception
            Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.Write failed: " & ex.Message, ex)
        End Try
        If ftStatus <> FT.FT_STATUS.FT_OK Then
            Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.Write returned error " & ftStatus.ToString())
        ElseIf bytesSent <> byteCount Then
            Throw New Exception(String.Format("IDTftdi.vb Unsuccessful FTDI Write command. Number of bytes clocked out {0:D} do not match bytes sent {1:D}", bytesSent, byteCount))
        End If
    End Sub
    Public Function ReadData(ByVal bytesToRead As UInt32) As Byte()
        Dim ftStatus As FT.FT_STATUS = FT.FT_STATUS.FT_OK
        Dim timeoutTick As UInt32 = 0   'set the real timeout
        Dim readDataTimeout As UInt32 = 50000
        Dim timeout As Boolean = False
        Dim bytesAvailable As UInt32 = 0
        Dim bytesReceived As UInt32 = 0
        Dim completeByteCount As UInt32 = 0
        Dim readBuffer(bytesToRead - 1) As Byte


        ' completeByteCount keeps the running total of the chunks read so far.
        Do While ((completeByteCount < bytesToRead) AndAlso (Not timeout))
            'Give other threads an opportunity to run before polling for the queue status
            Thread.Sleep(0)
            GetNumberRxBytesAvailable(bytesAvailable)
            'Give other threads an opportunity to run before reading from the queue
            Thread.Sleep(0)

            If (bytesAvailable > 0) Then

                bytesReceived = 0   ' Clear bytesReceived to avoid runtime error in D2XX
                ' Each chunk is read into its own buffer, sized to the bytes still missing, and
                ' copied in after the chunks before it.
                Dim chunkBuffer(bytesToRead - completeByteCount - 1) As Byte
                ftStatus = Read(chunkBuffer, bytesAvailable, bytesReceived)
                If ftStatus <> FT.FT_STATUS.FT_OK Then
                    Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.Read returned error " & ftStatus.ToString())
                End If

                ' Record the total number of bytes we've received to make sure we are getting enough.
                ' Read never fills more than chunkBuffer, so the chunk always fits after the others.
                Array.Copy(chunkBuffer, 0, readBuffer, CInt(completeByteCount), CInt(bytesReceived))
                completeByteCount += bytesReceived

                'Increment the timeout counter
                timeoutTick += 1UI
                ' A tick is either one Read followed by a 1 ms sleep or one empty poll with no
                ' real wait. The 50000-tick limit is therefore not a fixed time: 50000 reads take
                ' at least 50 s, while empty polls can use it up far sooner.
                If (timeoutTick >= readDataTimeout) Then
                    timeout = True
                Else
                    Thread.Sleep(1)
                End If

            Else
                If (timeoutTick >= readDataTimeout) Then
                    timeout = True
                Else
                    timeoutTick += 1UI
                End If
            End If
        Loop

        ' Throws when the summed chunks fall short of bytesToRead, including after a timeout.
        If (completeByteCount < bytesToRead) Then
            Throw New Exception("IDTftdi.vb Error reading bytes from device.")
        End If

        ReadData = readBuffer

    End Function
    ''' <summary>
    ''' Only responseData is changed by this call. dataArray must not be Nothing because its Length
    ''' is read.
    ''' </summary>
    Public Sub SendMpsseCommand(ByRef command As Byte, ByRef dataArray() As Byte, ByRef responseLength As UInt32, ByRef responseData() As Byte) 'For communicating TO the FTDI board (e.g. through the MPSSE)
        Dim bytesReceived() As Byte
        Dim ftStatus As FT.FT_STATUS = FT.FT_STATUS.FT_OK
        Dim bytesWritten As UInt32

        ' Put the command and data into the array along with the Flush command
        Dim dataAndCommandArray(dataArray.Length + 1) As Byte
        Array.Clear(dataAndCommandArray, 0, dataAndCommandArray.Length)
        dataAndCommandArray(0) = command
        If (dataArray.Length <> 0) Then
            Array.Copy(dataArray, 0, dataAndCommandArray, 1, dataArray.Length)
        End If
        ' The trailing flush opcode makes the chip send any pending read result to the host at
        ' once instead of holding it in its buffer.
        dataAndCommandArray(dataArray.Length + 1) = FT_MPSSE_FLUSH_COMMAND

        'Purge the read buffer if there is anything in it.
        FlushBuffer()
        'Write the specified command to the FTDI 
        bytesWritten = 0
        ftStatus = Write(dataAndCommandArray, dataAndCommandArray.Length, bytesWritten)

        If ftStatus <> FT.FT_STATUS.FT_OK Then
            Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.Write returned error " & ftStatus.ToString())
        ElseIf dataAndCommandArray.Length <> bytesWritten Then
            Throw New Exception("IDTftdi.vb sendMpsseCommand Bytes written does not match desired write length.")
        End If


        ' responseData is replaced by the array that ReadData builds. When no bytes are expected,
        ' anything already in the receive queue right after the write is read and dropped.
        If responseLength > 0 Then
            bytesReceived = ReadData(responseLength)
            responseData = bytesReceived
        Else
            Dim bytesAvailable As UInt32 = 0
            GetNumberRxBytesAvailable(bytesAvailable)
            If bytesAvailable > 0 Then
                FlushBuffer()
            End If
        End If


    End Sub

    Public Sub SetMpsseGpioHighAndLowByte(ByVal highBusVal As Byte, ByVal highBusDir As Byte, ByVal lowBusVal As Byte, ByVal lowBusDir As Byte)
        Dim responseLength As UInt32

        ' Both GPIO commands go out in one six-byte write, high byte first. No flush opcode is
        ' appended because neither command returns data.
        Dim writeArray(5) As Byte
        Dim readArray(0) As Byte
        Dim ftStatus As FT.FT_STATUS = FT.FT_STATUS.FT_OK

        writeArray(0) = FT_MPSSE_SET_GPIO_HIGH_COMMAND
        writeArray(1) = highBusVal
        writeArray(2) = highBusDir
        writeArray(3) = FT_MPSSE_SET_GPIO_LOW_COMMAND
        writeArray(4) = lowBusVal
        writeArray(5) = lowBusDir

        'Purge the read buffer if there is anything in it.
        FlushBuffer()
        ' Always zero here, so the ReadData branch below never runs.
        responseLength = 0

        'Write the specified command to the FTDI device
        Dim bytesWritten As UInt32 = 0
        ftStatus = Write(writeArray, writeArray.Length, bytesWritten)

        If ftStatus <> FT.FT_STATUS.FT_OK Then
            Throw New Exception("IDTftdi.vb Call to FTD2XX_NET.Write returned error " & ftStatus.ToString())
        ElseIf writeArray.Length <> bytesWritten Then
            Throw New Exception("IDTftdi.vb sendMpsseCommand Bytes written does not match desired write length.")
        End If

        If responseLength > 0 Then
            ReadData(responseLength)

        Else
            Dim bytesAvailable As UInt32 = 0

            GetNumberRxBytesAvailable(bytesAvailable)
            If (bytesAvailable > 0) Then
                FlushBuffer()
            End If
        End If


    End Sub
    Public Sub SetMpsseFlushBufferToHost()
        ' With no data, SendMpsseCommand writes the flush opcode twice: {0x87, 0x87}.
        Dim dataArray() As Byte = {}
        Dim responseBytes() As Byte = {}
        Dim responseLength As UInt32 = 0

        SendMpsseCommand(FT_MPSSE_FLUSH_COMMAND, dataArray, responseLength, responseBytes)
    End Sub

    'Here is an example of sending an MPSSE command.
    ' We want to set the high byte of GPIO
    Public Sub SetMpsseGpioHighByte(ByVal busVal As Byte, ByVal busDir As Byte)
        Dim dataArray(1) As Byte
        Dim responseData(0) As Byte
        Dim responseLength As UInt32

        dataArray(0) = busVal
        dataArray(1) = busDir
        responseLength = 0

        SendMpsseCommand(FT_MPSSE_SET_GPIO_HIGH_COMMAND, dataArray, responseLength, responseData)

    End Sub
    Public Sub GetMpsseGpioHighByte(ByRef busVal As Byte)
        ' (-1) makes an empty array, so only {opcode, 0x87} is written and then one reply byte is
        ' read.
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte
        Dim responseLength As UInt32

        responseLength = 1
        SendMpsseCommand(FT_MPSSE_GET_GPIO_HIGH_COMMAND, dataArray, responseLength, responseData)

        busVal = responseData(0)
    End Sub
    Public Sub GetMpsseGpioLowByte(ByRef busVal As Byte)
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte
        Dim responseLength As UInt32

        responseLength = 1
        SendMpsseCommand(FT_MPSSE_GET_GPIO_LOW_COMMAND, dataArray, responseLength, responseData)

        busVal = responseData(0)
    End Sub
    Public Sub SetMpsseGpioLowByte(ByVal busVal As Byte, ByVal busDir As Byte)
        Dim dataArray(1) As Byte
        Dim responseData(0) As Byte
        Dim responseLength As UInt32

        dataArray(0) = busVal
        dataArray(1) = busDir
        responseLength = 0

        SendMpsseCommand(FT_MPSSE_SET_GPIO_LOW_COMMAND, dataArray, responseLength, responseData)
    End Sub

    Public Sub SetMpsseDisableLoopback()
        Dim responseLength As UInt32 = 0
        ' The opcode takes no data: {0x85, 0x87}.
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte

        SendMpsseCommand(FT_MPSSE_DISABLE_LOOPBACK_COMMAND, dataArray, responseLength, responseData)
    End Sub
    Public Sub SetMpsseEnableLoopback()
        Dim responseLength As UInt32 = 0
        ' The opcode takes no data: {opcode, 0x87}. The clock setters below build the same
        ' two-byte packet.
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte

        SendMpsseCommand(FT_MPSSE_ENABLE_LOOPBACK_COMMAND, dataArray, responseLength, responseData)
    End Sub
    Public Sub SetMpsseDisableClockDivideByFive()
        Dim responseLength As UInt32 = 0
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte

        SendMpsseCommand(FT_MPSSE_DISABLE_CLOCK_DIVIDE_BY_FIVE_COMMAND, dataArray, responseLength, responseData)
    End Sub
    Public Sub SetMpsseEnableClockDivideByFive()
        Dim responseLength As UInt32 = 0
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte

        SendMpsseCommand(FT_MPSSE_ENABLE_CLOCK_DIVIDE_BY_FIVE_COMMAND, dataArray, responseLength, responseData)
    End Sub
    Public Sub SetMpsseDisableAdaptiveClocking()
        Dim responseLength As UInt32 = 0
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte

        SendMpsseCommand(FT_MPSSE_DISABLE_ADAPTIVE_CLOCKING_COMMAND, dataArray, responseLength, responseData)
    End Sub
    Public Sub SetMpsseEnableAdaptiveClocking()
        Dim responseLength As UInt32 = 0
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte

        SendMpsseCommand(FT_MPSSE_ENABLE_ADAPTIVE_CLOCKING_COMMAND, dataArray, responseLength, responseData)
    End Sub
    Public Sub SetMpsseDisableThreePhaseClocking()
        Dim responseLength As UInt32 = 0
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte

        SendMpsseCommand(FT_MPSSE_DISABLE_THREE_PHASE_CLOCKING_COMMAND, dataArray, responseLength, responseData)
    End Sub
    Public Sub SetMpsseEnableThreePhaseClocking()
        Dim responseLength As UInt32 = 0
        Dim dataArray(-1) As Byte
        Dim responseData(0) As Byte

        SendMpsseCommand(FT_MPSSE_ENABLE_THREE_PHASE_CLOCKING_COMMAND, dataArray, responseLength, responseData)
    End Sub

End Class

Public Structure DeviceOptions
    '5 digit "partno.." F61XXXX --> doesn't include the "F612B" 
    Public MASK_VER As UShort
    Public CHIP_ID As UShort
    Public FREQ_BAND As UShort
    Public TX_RX_TRX As UShort
    Public NUM_CHANNELS As UShort
    Public MODE As UShort
    Public DEVICE_TYPE As F61XX_DEVICE

    Public Function Equals(ByVal ob As Object) As Boolean
        Dim rv As Boolean
        Dim cb As DeviceOptions

        If TypeOf ob Is DeviceOptions Then
            cb = DirectCast(ob, DeviceOptions)
            ' DEVICE_TYPE is not compared, so two options that differ only in device type are
            ' equal.
            rv = _
               ((MASK_VER = cb.MASK_VER) And _
               (CHIP_ID = cb.CHIP_ID) And _
               (TX_RX_TRX = cb.TX_RX_TRX) And _
               (NUM_CHANNELS = cb.NUM_CHANNELS) And _
               (MODE = cb.MODE) And _
               (FREQ_BAND = cb.FREQ_BAND))

        Else
            rv = False
        End If

        Equals = rv
    End Function


End Structure
