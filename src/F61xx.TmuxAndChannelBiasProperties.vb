' Exposes TMUX readings for indices 4 to 16 and bias settings for channels 1 to 10 as UShort
' properties of F61xx, each backed by a pvt_ field. Every getter first calls read_TMUX_DATA or
' read_CH_BIAS with its index when IoInterface.IsOpen is true, then returns the field. With the
' interface closed, a getter simply returns the last cached value. Bias setters store the value in
' the field, call write_CH_BIAS with the channel number when open, and then raise PropertyChanged
' under the property's own name. Because the read and write routines take only an index, they
' exchange values with these properties solely through the shared pvt_ fields.
Option Strict Off
Imports System.ComponentModel

Imports System.IO.Ports

Partial Public Class F61xx
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Read-only: reading this property is itself the refresh, so any code or binding that polls it
    ''' issues one read_TMUX_DATA(4) call per access while the interface is open.
    ''' </summary>
    Public ReadOnly Property ADC_DONE_TMUX_4 As UShort
        Get
            ' When the interface is closed no read happens and the getter still returns normally,
            ' so the return value alone does not show whether it is fresh or stale.
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(4)
            End If
            ' The value comes from pvt_ADC_DONE_TMUX_4 as it stands after read_TMUX_DATA(4)
            ' returns; the getter never assigns the field itself.
            Return pvt_ADC_DONE_TMUX_4
        End Get
    End Property

    ''' <summary>
    ''' Uses the same read_TMUX_DATA(4) call as ADC_DONE_TMUX_4, so reading both in turn performs
    ''' two separate reads, and the two results need not come from the same one.
    ''' </summary>
    Public ReadOnly Property DATA_TMUX_4 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(4)
            End If
            Return pvt_DATA_TMUX_4
        End Get
    End Property


    ''' <summary>
    ''' From index 5 on, each index has three read-only properties, RSV, ADC_DONE and DATA, and all
    ''' three refresh through read_TMUX_DATA with that index.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_5 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                ' The number passed here must match the one in the property and field names; a
                ' mismatch would refresh one index while returning the field of another.
                read_TMUX_DATA(5)
            End If
            Return pvt_RSV_TMUX_5
        End Get
    End Property

    ''' <summary>
    ''' Example: with the interface open, reading ADC_DONE_TMUX_5 calls read_TMUX_DATA(5) and
    ''' returns pvt_ADC_DONE_TMUX_5; with it closed, the same access makes no call and returns the
    ''' field as it was.
    ''' </summary>
    Public ReadOnly Property ADC_DONE_TMUX_5 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(5)
            End If
            Return pvt_ADC_DONE_TMUX_5
        End Get
    End Property

    ''' <summary>
    ''' Reading DATA_TMUX_5 right after ADC_DONE_TMUX_5 triggers a second read_TMUX_DATA(5), so a
    ''' flag checked first and a data word read next are not guaranteed to describe the same read.
    ''' </summary>
    Public ReadOnly Property DATA_TMUX_5 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(5)
            End If
            Return pvt_DATA_TMUX_5
        End Get
    End Property


    ''' <summary>
    ''' Getters run on the thread that reads them, so when a UI binding reads a TMUX property, the
    ''' device read happens on the UI thread.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_6 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(6)
            End If
            Return pvt_RSV_TMUX_6
        End Get
    End Property

    ''' <summary>
    ''' None of the TMUX getters raises PropertyChanged, even when a read changes the cached field,
    ''' so bound views show new values only when something makes them read the property again.
    ''' </summary>
    Public ReadOnly Property ADC_DONE_TMUX_6 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(6)
            End If
            Return pvt_ADC_DONE_TMUX_6
        End Get
    End Property

    ''' <summary>
    ''' With no setter, pvt_DATA_TMUX_6 is the only store for this value between reads.
    ''' </summary>
    Public ReadOnly Property DATA_TMUX_6 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(6)
            End If
            Return pvt_DATA_TMUX_6
        End Get
    End Property

    ''' <summary>
    ''' Reading all three index-7 properties costs three read_TMUX_DATA(7) calls on an open
    ''' interface.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_7 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(7)
            End If
            Return pvt_RSV_TMUX_7
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_7 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                ' An exception from read_TMUX_DATA propagates out of the getter, and the field is
                ' not returned in that case.
                read_TMUX_DATA(7)
            End If
            Return pvt_ADC_DONE_TMUX_7
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_7 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(7)
            End If
            Return pvt_DATA_TMUX_7
        End Get
    End Property

    ''' <summary>
    ''' The TMUX and bias properties use separate read routines with separate index ranges:
    ''' read_TMUX_DATA with 4 to 16 and read_CH_BIAS with 1 to 10.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_8 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(8)
            End If
            Return pvt_RSV_TMUX_8
        End Get
    End Property

    ''' <summary>
    ''' Example: two accesses of ADC_DONE_TMUX_8 a moment apart on an open interface perform two
    ''' reads and may return different values.
    ''' </summary>
    Public ReadOnly Property ADC_DONE_TMUX_8 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(8)
            End If
            Return pvt_ADC_DONE_TMUX_8
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_8 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(8)
            End If
            Return pvt_DATA_TMUX_8
        End Get
    End Property

    ''' <summary>
    ''' All TMUX properties share the same IoInterface test, so closing the interface turns every
    ''' one of them into a plain field read at once.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_9 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(9)
            End If
            Return pvt_RSV_TMUX_9
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_9 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(9)
            End If
            Return pvt_ADC_DONE_TMUX_9
        End Get
    End Property

    ''' <summary>
    ''' Each access of DATA_TMUX_9 is a fresh read, so keeping the returned value in a local avoids
    ''' repeated I/O within one calculation.
    ''' </summary>
    Public ReadOnly Property DATA_TMUX_9 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(9)
            End If
            Return pvt_DATA_TMUX_9
        End Get
    End Property

    ''' <summary>
    ''' The IsOpen test is made on every access rather than once per object, so the same property
    ''' can switch between live and cached behaviour as the interface opens and closes.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_10 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(10)
            End If
            Return pvt_RSV_TMUX_10
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_10 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(10)
            End If
            Return pvt_ADC_DONE_TMUX_10
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_10 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(10)
            End If
            Return pvt_DATA_TMUX_10
        End Get
    End Property

    Public ReadOnly Property RSV_TMUX_11 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(11)
            End If
            Return pvt_RSV_TMUX_11
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_11 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(11)
            End If
            Return pvt_ADC_DONE_TMUX_11
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_11 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(11)
            End If
            Return pvt_DATA_TMUX_11
        End Get
    End Property

    ''' <summary>
    ''' Because these getters have side effects, tools that read every property of the object, such
    ''' as a property grid or a debugger watch, perform one device read per TMUX property when the
    ''' interface is open.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_12 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(12)
            End If
            Return pvt_RSV_TMUX_12
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_12 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(12)
            End If
            Return pvt_ADC_DONE_TMUX_12
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_12 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(12)
            End If
            Return pvt_DATA_TMUX_12
        End Get
    End Property

    Public ReadOnly Property RSV_TMUX_13 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(13)
            End If
            Return pvt_RSV_TMUX_13
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_13 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(13)
            End If
            Return pvt_ADC_DONE_TMUX_13
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_13 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(13)
            End If
            Return pvt_DATA_TMUX_13
        End Get
    End Property

    Public ReadOnly Property RSV_TMUX_14 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(14)
            End If
            Return pvt_RSV_TMUX_14
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_14 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(14)
            End If
            Return pvt_ADC_DONE_TMUX_14
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_14 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(14)
            End If
            Return pvt_DATA_TMUX_14
        End Get
    End Property

    ''' <summary>
    ''' Example: reading RSV_TMUX_15, ADC_DONE_TMUX_15 and DATA_TMUX_15 in a loop of 10 iterations
    ''' on an open interface issues 30 read_TMUX_DATA(15) calls.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_15 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(15)
            End If
            Return pvt_RSV_TMUX_15
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_15 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(15)
            End If
            Return pvt_ADC_DONE_TMUX_15
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_15 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(15)
            End If
            Return pvt_DATA_TMUX_15
        End Get
    End Property

    ''' <summary>
    ''' Index 16 is the highest TMUX index exposed by these properties.
    ''' </summary>
    Public ReadOnly Property RSV_TMUX_16 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(16)
            End If
            Return pvt_RSV_TMUX_16
        End Get
    End Property

    Public ReadOnly Property ADC_DONE_TMUX_16 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(16)
            End If
            Return pvt_ADC_DONE_TMUX_16
        End Get
    End Property

    Public ReadOnly Property DATA_TMUX_16 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_TMUX_DATA(16)
            End If
            Return pvt_DATA_TMUX_16
        End Get
    End Property

    ''' <summary>
    ''' Read-write bias for channel 1. Its getter refreshes through read_CH_BIAS(1) and its setter
    ''' pushes through write_CH_BIAS(1); all five bias properties of a channel, LNA, VGA, PS, ATT
    ''' and CH, share these two routines, keyed only by channel number.
    ''' </summary>
    Public Property LNA_BIAS_1 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                ' Each get on an open interface performs a read of channel 1, so the getter may
                ' return a value other than the one last set if read_CH_BIAS(1) stores a different
                ' one in the field.
                read_CH_BIAS(1)
            End If
            Return pvt_LNA_BIAS_1
        End Get
        Set
            ' The field is assigned before write_CH_BIAS(1) is called because that routine
            ' receives only the channel number, so the new value must already be in the field when
            ' it runs.
            pvt_LNA_BIAS_1 = Value
            ' With the interface closed the value is only cached; this setter does not queue it,
            ' so nothing here sends it to the device once the interface opens.
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(1)
            End If
            ' Raised on every set, open or closed, and even when the value is unchanged, since
            ' nothing compares old and new first; the string must match the property name exactly
            ' for bindings to react.
            NotifyPropertyChanged("LNA_BIAS_1")
        End Set
    End Property

    ''' <summary>
    ''' Setting all five channel-1 bias properties in a row performs five write_CH_BIAS(1) calls,
    ''' one per setter.
    ''' </summary>
    Public Property VGA_BIAS_1 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(1)
            End If
            Return pvt_VGA_BIAS_1
        End Get
        Set
            pvt_VGA_BIAS_1 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(1)
            End If
            ' A binding that re-reads VGA_BIAS_1 on this notification calls the getter, which does
            ' read_CH_BIAS(1) when open, so one UI edit can cost a write followed by a read.
            NotifyPropertyChanged("VGA_BIAS_1")
        End Set
    End Property


    ''' <summary>
    ''' Example: with the interface closed, setting PS_BIAS_1 to 300 stores 300 in pvt_PS_BIAS_1 and
    ''' raises PropertyChanged for "PS_BIAS_1" with no write; a get while still closed then returns
    ''' 300.
    ''' </summary>
    Public Property PS_BIAS_1 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(1)
            End If
            Return pvt_PS_BIAS_1
        End Get
        Set
            pvt_PS_BIAS_1 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(1)
            End If
            NotifyPropertyChanged("PS_BIAS_1")
        End Set
    End Property

    ''' <summary>
    ''' Being UShort, a value reaching this setter is always between 0 and 65535; any conversion
    ''' from a wider type happens at the caller before the setter runs.
    ''' </summary>
    Public Property ATT_BIAS_1 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(1)
            End If
            Return pvt_ATT_BIAS_1
        End Get
        Set
            pvt_ATT_BIAS_1 = Value
            ' If write_CH_BIAS(1) throws, the exception leaves the setter after the field has been
            ' changed and before the notification is raised, so the cache holds the new value
            ' while listeners are not told.
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(1)
            End If
            NotifyPropertyChanged("ATT_BIAS_1")
        End Set
    End Property


    ''' <summary>
    ''' CH_BIAS_1 uses the same read_CH_BIAS(1) and write_CH_BIAS(1) calls as the four named
    ''' channel-1 biases.
    ''' </summary>
    Public Property CH_BIAS_1 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(1)
            End If
            Return pvt_CH_BIAS_1
        End Get
        Set
            pvt_CH_BIAS_1 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(1)
            End If
            NotifyPropertyChanged("CH_BIAS_1")
        End Set
    End Property

    ''' <summary>
    ''' For channel 2 the number 2 appears in the read call, the write call, the field name and the
    ''' notification string; all must agree, or a set would write one channel while notifying
    ''' another.
    ''' </summary>
    Public Property LNA_BIAS_2 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(2)
            End If
            Return pvt_LNA_BIAS_2
        End Get
        Set
            pvt_LNA_BIAS_2 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(2)
            End If
            ' The notification follows the write, so listeners run only after write_CH_BIAS(2) has
            ' returned.
            NotifyPropertyChanged("LNA_BIAS_2")
        End Set
    End Property

    Public Property VGA_BIAS_2 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(2)
            End If
            Return pvt_VGA_BIAS_2
        End Get
        Set
            pvt_VGA_BIAS_2 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(2)
            End If
            NotifyPropertyChanged("VGA_BIAS_2")
        End Set
    End Property


    ''' <summary>
    ''' Example: with the interface open, setting PS_BIAS_2 to 1200 stores 1200 in pvt_PS_BIAS_2,
    ''' calls write_CH_BIAS(2), then raises PropertyChanged for "PS_BIAS_2".
    ''' </summary>
    Public Property PS_BIAS_2 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(2)
            End If
            Return pvt_PS_BIAS_2
        End Get
        Set
            pvt_PS_BIAS_2 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(2)
            End If
            NotifyPropertyChanged("PS_BIAS_2")
        End Set
    End Property

    Public Property ATT_BIAS_2 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(2)
            End If
            Return pvt_ATT_BIAS_2
        End Get
        Set
            pvt_ATT_BIAS_2 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(2)
            End If
            NotifyPropertyChanged("ATT_BIAS_2")
        End Set
    End Property


    ''' <summary>
    ''' Getter and setter test IsOpen separately, so a set on a closed interface followed by a get
    ''' after it opens writes nothing but does read channel 2.
    ''' </summary>
    Public Property CH_BIAS_2 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(2)
            End If
            Return pvt_CH_BIAS_2
        End Get
        Set
            pvt_CH_BIAS_2 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(2)
            End If
            NotifyPropertyChanged("CH_BIAS_2")
        End Set
    End Property

    ''' <summary>
    ''' Setting runs on the caller's thread, so a set from a UI binding performs the device write on
    ''' the UI thread.
    ''' </summary>
    Public Property LNA_BIAS_3 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(3)
            End If
            Return pvt_LNA_BIAS_3
        End Get
        Set
            pvt_LNA_BIAS_3 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(3)
            End If
            NotifyPropertyChanged("LNA_BIAS_3")
        End Set
    End Property

    Public Property VGA_BIAS_3 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(3)
            End If
            Return pvt_VGA_BIAS_3
        End Get
        Set
            pvt_VGA_BIAS_3 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(3)
            End If
            ' Listeners receive only the property name, not the value; they get the value by
            ' calling the getter, which reads the device again when open.
            NotifyPropertyChanged("VGA_BIAS_3")
        End Set
    End Property


    Public Property PS_BIAS_3 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(3)
            End If
            Return pvt_PS_BIAS_3
        End Get
        Set
            pvt_PS_BIAS_3 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(3)
            End If
            NotifyPropertyChanged("PS_BIAS_3")
        End Set
    End Property

    ''' <summary>
    ''' No range check is made on the value; any UShort is stored before write_CH_BIAS(3) runs.
    ''' </summary>
    Public Property ATT_BIAS_3 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(3)
            End If
            Return pvt_ATT_BIAS_3
        End Get
        Set
            pvt_ATT_BIAS_3 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(3)
            End If
            NotifyPropertyChanged("ATT_BIAS_3")
        End Set
    End Property


    Public Property CH_BIAS_3 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(3)
            End If
            Return pvt_CH_BIAS_3
        End Get
        Set
            pvt_CH_BIAS_3 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(3)
            End If
            NotifyPropertyChanged("CH_BIAS_3")
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning 50 to LNA_BIAS_4 twice on an open interface performs write_CH_BIAS(4)
    ''' twice and raises two notifications.
    ''' </summary>
    Public Property LNA_BIAS_4 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(4)
            End If
            Return pvt_LNA_BIAS_4
        End Get
        Set
            pvt_LNA_BIAS_4 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(4)
            End If
            NotifyPropertyChanged("LNA_BIAS_4")
        End Set
    End Property

    Public Property VGA_BIAS_4 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(4)
            End If
            Return pvt_VGA_BIAS_4
        End Get
        Set
            pvt_VGA_BIAS_4 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(4)
            End If
            NotifyPropertyChanged("VGA_BIAS_4")
        End Set
    End Property


    Public Property PS_BIAS_4 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(4)
            End If
            Return pvt_PS_BIAS_4
        End Get
        Set
            pvt_PS_BIAS_4 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(4)
            End If
            NotifyPropertyChanged("PS_BIAS_4")
        End Set
    End Property

    Public Property ATT_BIAS_4 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(4)
            End If
            Return pvt_ATT_BIAS_4
        End Get
        Set
            pvt_ATT_BIAS_4 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(4)
            End If
            NotifyPropertyChanged("ATT_BIAS_4")
        End Set
    End Property


    ''' <summary>
    ''' The notification string is typed by hand, so renaming the property without editing
    ''' "CH_BIAS_4" here would leave bindings listening for the old name.
    ''' </summary>
    Public Property CH_BIAS_4 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(4)
            End If
            Return pvt_CH_BIAS_4
        End Get
        Set
            pvt_CH_BIAS_4 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(4)
            End If
            NotifyPropertyChanged("CH_BIAS_4")
        End Set
    End Property

    ''' <summary>
    ''' Channels 5 to 10 repeat the channel-1 pattern with their own number; each channel has
    ''' exactly five bias properties in this file.
    ''' </summary>
    Public Property LNA_BIAS_5 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(5)
            End If
            Return pvt_LNA_BIAS_5
        End Get
        Set
            pvt_LNA_BIAS_5 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(5)
            End If
            NotifyPropertyChanged("LNA_BIAS_5")
        End Set
    End Property

    Public Property VGA_BIAS_5 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(5)
            End If
            Return pvt_VGA_BIAS_5
        End Get
        Set
            pvt_VGA_BIAS_5 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(5)
            End If
            NotifyPropertyChanged("VGA_BIAS_5")
        End Set
    End Property

    Public Property PS_BIAS_5 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(5)
            End If
            Return pvt_PS_BIAS_5
        End Get
        Set
            pvt_PS_BIAS_5 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(5)
            End If
            NotifyPropertyChanged("PS_BIAS_5")
        End Set
    End Property

    Public Property ATT_BIAS_5 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(5)
            End If
            Return pvt_ATT_BIAS_5
        End Get
        Set
            pvt_ATT_BIAS_5 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(5)
            End If
            NotifyPropertyChanged("ATT_BIAS_5")
        End Set
    End Property

    Public Property CH_BIAS_5 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(5)
            End If
            Return pvt_CH_BIAS_5
        End Get
        Set
            pvt_CH_BIAS_5 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(5)
            End If
            NotifyPropertyChanged("CH_BIAS_5")
        End Set
    End Property

    ''' <summary>
    ''' Example: on an open interface, reading LNA_BIAS_6 and then VGA_BIAS_6 calls read_CH_BIAS(6)
    ''' twice, once per getter.
    ''' </summary>
    Public Property LNA_BIAS_6 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(6)
            End If
            Return pvt_LNA_BIAS_6
        End Get
        Set
            pvt_LNA_BIAS_6 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(6)
            End If
            NotifyPropertyChanged("LNA_BIAS_6")
        End Set
    End Property

    Public Property VGA_BIAS_6 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(6)
            End If
            Return pvt_VGA_BIAS_6
        End Get
        Set
            pvt_VGA_BIAS_6 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(6)
            End If
            NotifyPropertyChanged("VGA_BIAS_6")
        End Set
    End Property

    Public Property PS_BIAS_6 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(6)
            End If
            Return pvt_PS_BIAS_6
        End Get
        Set
            pvt_PS_BIAS_6 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(6)
            End If
            NotifyPropertyChanged("PS_BIAS_6")
        End Set
    End Property

    Public Property ATT_BIAS_6 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(6)
            End If
            Return pvt_ATT_BIAS_6
        End Get
        Set
            pvt_ATT_BIAS_6 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(6)
            End If
            NotifyPropertyChanged("ATT_BIAS_6")
        End Set
    End Property

    Public Property CH_BIAS_6 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(6)
            End If
            Return pvt_CH_BIAS_6
        End Get
        Set
            pvt_CH_BIAS_6 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(6)
            End If
            NotifyPropertyChanged("CH_BIAS_6")
        End Set
    End Property

    ''' <summary>
    ''' The setter itself never re-reads the device, so after a set the field holds the caller's
    ''' value until something else changes it, such as a get that calls read_CH_BIAS(7).
    ''' </summary>
    Public Property LNA_BIAS_7 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(7)
            End If
            Return pvt_LNA_BIAS_7
        End Get
        Set
            pvt_LNA_BIAS_7 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(7)
            End If
            NotifyPropertyChanged("LNA_BIAS_7")
        End Set
    End Property

    Public Property VGA_BIAS_7 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(7)
            End If
            Return pvt_VGA_BIAS_7
        End Get
        Set
            pvt_VGA_BIAS_7 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(7)
            End If
            NotifyPropertyChanged("VGA_BIAS_7")
        End Set
    End Property

    Public Property PS_BIAS_7 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(7)
            End If
            Return pvt_PS_BIAS_7
        End Get
        Set
            pvt_PS_BIAS_7 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(7)
            End If
            NotifyPropertyChanged("PS_BIAS_7")
        End Set
    End Property

    Public Property ATT_BIAS_7 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(7)
            End If
            Return pvt_ATT_BIAS_7
        End Get
        Set
            pvt_ATT_BIAS_7 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(7)
            End If
            NotifyPropertyChanged("ATT_BIAS_7")
        End Set
    End Property

    Public Property CH_BIAS_7 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(7)
            End If
            Return pvt_CH_BIAS_7
        End Get
        Set
            pvt_CH_BIAS_7 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(7)
            End If
            NotifyPropertyChanged("CH_BIAS_7")
        End Set
    End Property

    ''' <summary>
    ''' Bias getters, like the TMUX ones, perform a read on every access while open, so a property
    ''' grid or debugger display of this object reads channel 8 once per bias property shown.
    ''' </summary>
    Public Property LNA_BIAS_8 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(8)
            End If
            Return pvt_LNA_BIAS_8
        End Get
        Set
            pvt_LNA_BIAS_8 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(8)
            End If
            NotifyPropertyChanged("LNA_BIAS_8")
        End Set
    End Property

    Public Property VGA_BIAS_8 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(8)
            End If
            Return pvt_VGA_BIAS_8
        End Get
        Set
            pvt_VGA_BIAS_8 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(8)
            End If
            NotifyPropertyChanged("VGA_BIAS_8")
        End Set
    End Property

    Public Property PS_BIAS_8 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(8)
            End If
            Return pvt_PS_BIAS_8
        End Get
        Set
            pvt_PS_BIAS_8 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(8)
            End If
            NotifyPropertyChanged("PS_BIAS_8")
        End Set
    End Property

    Public Property ATT_BIAS_8 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(8)
            End If
            Return pvt_ATT_BIAS_8
        End Get
        Set
            pvt_ATT_BIAS_8 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(8)
            End If
            NotifyPropertyChanged("ATT_BIAS_8")
        End Set
    End Property

    Public Property CH_BIAS_8 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(8)
            End If
            Return pvt_CH_BIAS_8
        End Get
        Set
            pvt_CH_BIAS_8 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(8)
            End If
            NotifyPropertyChanged("CH_BIAS_8")
        End Set
    End Property

    ''' <summary>
    ''' With the interface closed, the channel-9 properties act as plain cached fields that still
    ''' notify on set.
    ''' </summary>
    Public Property LNA_BIAS_9 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(9)
            End If
            Return pvt_LNA_BIAS_9
        End Get
        Set
            pvt_LNA_BIAS_9 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(9)
            End If
            NotifyPropertyChanged("LNA_BIAS_9")
        End Set
    End Property

    Public Property VGA_BIAS_9 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(9)
            End If
            Return pvt_VGA_BIAS_9
        End Get
        Set
            pvt_VGA_BIAS_9 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(9)
            End If
            NotifyPropertyChanged("VGA_BIAS_9")
        End Set
    End Property

    Public Property PS_BIAS_9 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(9)
            End If
            Return pvt_PS_BIAS_9
        End Get
        Set
            pvt_PS_BIAS_9 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(9)
            End If
            NotifyPropertyChanged("PS_BIAS_9")
        End Set
    End Property

    Public Property ATT_BIAS_9 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(9)
            End If
            Return pvt_ATT_BIAS_9
        End Get
        Set
            pvt_ATT_BIAS_9 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(9)
            End If
            NotifyPropertyChanged("ATT_BIAS_9")
        End Set
    End Property

    Public Property CH_BIAS_9 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(9)
            End If
            Return pvt_CH_BIAS_9
        End Get
        Set
            pvt_CH_BIAS_9 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(9)
            End If
            NotifyPropertyChanged("CH_BIAS_9")
        End Set
    End Property

    ''' <summary>
    ''' Channel 10 is the highest bias channel exposed by these properties.
    ''' </summary>
    Public Property LNA_BIAS_10 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(10)
            End If
            Return pvt_LNA_BIAS_10
        End Get
        Set
            pvt_LNA_BIAS_10 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(10)
            End If
            NotifyPropertyChanged("LNA_BIAS_10")
        End Set
    End Property

    Public Property VGA_BIAS_10 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(10)
            End If
            Return pvt_VGA_BIAS_10
        End Get
        Set
            pvt_VGA_BIAS_10 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(10)
            End If
            NotifyPropertyChanged("VGA_BIAS_10")
        End Set
    End Property

    Public Property PS_BIAS_10 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(10)
            End If
            Return pvt_PS_BIAS_10
        End Get
        Set
            pvt_PS_BIAS_10 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(10)
            End If
            NotifyPropertyChanged("PS_BIAS_10")
        End Set
    End Property

    Public Property ATT_BIAS_10 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(10)
            End If
            Return pvt_ATT_BIAS_10
        End Get
        Set
            pvt_ATT_BIAS_10 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(10)
            End If
            NotifyPropertyChanged("ATT_BIAS_10")
        End Set
    End Property

    ''' <summary>
    ''' As with the other channels, changing CH_BIAS_10 raises PropertyChanged only under
    ''' "CH_BIAS_10"; bindings to the other channel-10 properties are not told, even though they
    ''' share the same read and write routines.
    ''' </summary>
    Public Property CH_BIAS_10 As UShort
        Get
            If Me.IoInterface.IsOpen Then
                read_CH_BIAS(10)
            End If
            Return pvt_CH_BIAS_10
        End Get
        Set
            pvt_CH_BIAS_10 = Value
            If Me.IoInterface.IsOpen Then
                write_CH_BIAS(10)
            End If
            NotifyPropertyChanged("CH_BIAS_10")
        End Set
    End Property


End Class
