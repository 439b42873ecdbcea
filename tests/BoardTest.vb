''' <summary>
''' Puts a new emulated board on the bus and opens a beamformer on it; closes it after the test.
''' </summary>
Public MustInherit Class BoardTest
    Implements IDisposable

    Protected ReadOnly Board As New FTD2XX.EmulatedBoard
    Protected ReadOnly Chip As FTD2XX.EmulatedChip = Board.Chip
    Protected ReadOnly Port As FTD2XX.EmulatedChannel = Board.Channels(0)
    Protected ReadOnly Beamformer As F61xx

    Protected Sub New()
        FTD2XX.FTDI.Board = Board
        Beamformer = New F61xx()
        Beamformer.Open()
    End Sub

    Public Shared Function Config(ByVal description As IDTftdi.FT_ZALNORIA_DESCRIPTION, Optional ByVal serial As String = Nothing) As IDTftdi.FTDI_BOARD_CONFIGURATION
        Return New IDTftdi.FTDI_BOARD_CONFIGURATION With {.FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H, .FT_DESCRIPTION = description,
                                                         .FT_SPECIFY_PRODUCT_DESCRIPTION = True, .FT_SPECIFY_SERIAL_NUMBER = serial IsNot Nothing, .FT_DESIRED_SERIAL = serial}
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Beamformer.close()
    End Sub
End Class
