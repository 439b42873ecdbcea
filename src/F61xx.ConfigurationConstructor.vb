' Builds an F61xx from two FTDI board configurations, one for IO and one for the level shifter, by
' setting up device structures, creating the IO interface, then applying default values, in that
' order.
Imports System.ComponentModel
Imports IDTftdi.IDTftdi.generalSerialClass
Imports IDTftdi.IDTftdi.FTDI_CNTR_LIB


Partial Public Class F61xx
    Implements INotifyPropertyChanged


#Region "Constructors and enitity handles "

    Public ReadOnly Property HasValidDriverHandle As Boolean = True

    ''' <summary>
    ''' Both configurations are passed by reference straight through to InstantiateIoInterface.
    ''' </summary>
    Public Sub New(ByRef ioConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION, ByRef IoLevelShifterConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION)
        defineDeviceStructures()
        InstantiateIoInterface(ioConfiguration, IoLevelShifterConfiguration)
        SetDefaultValue()
    End Sub

#End Region 'Constructors and enitity handles '

#Region "IO method variables "

#End Region 'IO method variables '

#Region "Collection initialization methods "



#End Region 'Collection initialization methods '

End Class
