Option Explicit On
Imports System.ComponentModel

Partial Public Class F61xx
    Implements INotifyPropertyChanged

    ' *************** PROPERTIES ***************
#Region "Properties"

#Region "Properties - Public"

#Region "Properties - F61xx - Read Write - Channel Control Registers"

    ''' <summary>
    ''' Every property here follows one pattern. The number suffix is the channel, and the getter
    ''' and setter both pass that number to read_CH_CTRL and write_CH_CTRL. Four things must agree:
    ''' the suffix, the number in the getter, the number in the setter, and the name given to
    ''' NotifyPropertyChanged. A copied block with one of them left unchanged reads or writes
    ''' another channel, or announces the wrong property. Values are UInt16 with no range check
    ''' here, so any value is stored and handed on as is.
    ''' </summary>
    Public Property PS_PHT_10 As UInt16
        Get
            ' A get has a side effect while the connection is open: each access goes to the
            ' device, including one from data binding or a debugger watch. IsOpen is checked on
            ' every get. The same property can therefore switch between device-backed and cached
            ' results as the connection opens and closes.
            If IoInterface.IsOpen Then
                ' Every property of channel 10 makes this same call with only the channel number.
                ' The read therefore serves the channel, not this one field. Reading five
                ' properties of channel 10 in a row makes five device reads of the same channel.
                read_CH_CTRL(10)
            End If
            ' With the connection closed the getter does no I/O and returns whatever the field
            ' last held. Once open, it returns the field as it stands after read_CH_CTRL(10).
            Return pvt_PS_PHT_10
        End Get
        Set(value As UInt16)
            ' The field is assigned before write_CH_CTRL(10) runs because that call gets only the
            ' channel number, not the value. The new value has to be in the backing field when the
            ' call runs. Moving the assignment after the call would send what the field held
            ' before.
            pvt_PS_PHT_10 = value
            ' When the connection is closed the value is only cached and nothing reaches the
            ' device. Nothing in this setter sends it later. Once the connection opens, the next
            ' get calls read_CH_CTRL(10) before returning the field.
            If IoInterface.IsOpen Then
                ' Every setter of channel 10 calls this same write with the same argument, so the
                ' call cannot tell which field changed. Each assignment while open sends channel
                ' 10 as a whole. Setting several fields of one channel in a row makes one device
                ' write per assignment.
                write_CH_CTRL(10)
            End If
            ' This is raised on every assignment, open or closed, even when the new value equals
            ' the old one. It comes after the write, so if write_CH_CTRL throws, the field has
            ' already changed and no notification goes out. The string must match the property
            ' name exactly, because listeners match on it. A listener that re-reads the property
            ' in response will, while open, trigger read_CH_CTRL(10) again. Each bound set is then
            ' followed by a device read.
            NotifyPropertyChanged("PS_PHT_10")
        End Set
    End Property

    Public Property CH_MODE_10 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(10)
            End If
            Return pvt_CH_MODE_10
        End Get
        Set(value As UInt16)
            ' Traced while closed: CH_MODE_10 = 3 stores 3 in pvt_CH_MODE_10, skips
            ' write_CH_CTRL(10) and raises "CH_MODE_10". A handler that reads it back gets 3 with
            ' no device access.
            pvt_CH_MODE_10 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(10)
            End If
            ' The literal is the only link between this setter and a binding on CH_MODE_10.
            ' Renaming the property leaves the string as it was, and listeners stop matching.
            NotifyPropertyChanged("CH_MODE_10")
        End Set
    End Property

    Public Property LNA_MODE_10 As UInt16
        Get
            If IoInterface.IsOpen Then
                ' If read_CH_CTRL(10) throws, the exception leaves the getter before the Return.
                ' The caller then gets no value at all, not the cached one.
                read_CH_CTRL(10)
            End If
            Return pvt_LNA_MODE_10
        End Get
        Set(value As UInt16)
            ' Mode and enable fields are plain UInt16 values here, not booleans. Nothing limits an
            ' enable to 0 or 1 before it is stored and written.
            pvt_LNA_MODE_10 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(10)
            End If
            ' The literal must stay "LNA_MODE_10", not "LNA_EN_10". Both belong to channel 10 and
            ' differ by one word, so a swapped literal compiles and runs but notifies the wrong
            ' binding.
            NotifyPropertyChanged("LNA_MODE_10")
        End Set
    End Property

    Public Property PS_MODE_10 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(10)
            End If
            ' With the connection closed this returns pvt_PS_MODE_10 exactly as last assigned. A
            ' value set while closed reads back unchanged until the connection opens.
            Return pvt_PS_MODE_10
        End Get
        Set(value As UInt16)
            ' Assigning PS_MODE_10 the value it already holds still writes channel 10 while open
            ' and still notifies. No comparison with the old value is made anywhere in the setter.
            pvt_PS_MODE_10 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(10)
            End If
            NotifyPropertyChanged("PS_MODE_10")
        End Set
    End Property

    Public Property ATT_MODE_10 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(10)
            End If
            Return pvt_ATT_MODE_10
        End Get
        Set(value As UInt16)
            ' The parameter is UInt16, so a caller passing an Integer such as -1 or 70000 fails in
            ' the conversion before this assignment runs, under Visual Basic's default overflow
            ' checking.
            pvt_ATT_MODE_10 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(10)
            End If
            NotifyPropertyChanged("ATT_MODE_10")
        End Set
    End Property

    Public Property LNA_EN_10 As UInt16
        Get
            ' Reading LNA_EN_10 right after setting it while open costs two device calls for
            ' channel 10: write_CH_CTRL(10) from the setter, then read_CH_CTRL(10) from this
            ' check.
            If IoInterface.IsOpen Then
                read_CH_CTRL(10)
            End If
            Return pvt_LNA_EN_10
        End Get
        Set(value As UInt16)
            ' An enable of 2 is kept as 2 in pvt_LNA_EN_10. This setter neither masks nor rejects
            ' it.
            pvt_LNA_EN_10 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(10)
            End If
            NotifyPropertyChanged("LNA_EN_10")
        End Set
    End Property

    ''' <summary>
    ''' VGA_EN_10 differs from LNA_EN_10 and PS_EN_10 only in its field and its notification name.
    ''' All three pass the same channel argument, 10.
    ''' </summary>
    Public Property VGA_EN_10 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(10)
            End If
            Return pvt_VGA_EN_10
        End Get
        Set(value As UInt16)
            pvt_VGA_EN_10 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(10)
            End If
            ' The assignment came first, so a handler for this event already finds pvt_VGA_EN_10
            ' holding the new value when the event arrives.
            NotifyPropertyChanged("VGA_EN_10")
        End Set
    End Property

    Public Property PS_EN_10 As UInt16
        Get
            If IoInterface.IsOpen Then
                ' Each get of PS_EN_10 while open makes its own read. An expression such as
                ' PS_EN_10 + PS_EN_10 therefore reads channel 10 twice.
                read_CH_CTRL(10)
            End If
            Return pvt_PS_EN_10
        End Get
        Set(value As UInt16)
            pvt_PS_EN_10 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(10)
            End If
            NotifyPropertyChanged("PS_EN_10")
        End Set
    End Property

    ''' <summary>
    ''' ATT_EN_10 is the last channel-10 property; the blocks below use 11. A block copied from here
    ''' needs every 10 changed: in the getter, in the setter and in the literal.
    ''' </summary>
    Public Property ATT_EN_10 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(10)
            End If
            Return pvt_ATT_EN_10
        End Get
        Set(value As UInt16)
            ' Setting ATT_EN_10 and then CH_MODE_10 while open makes two separate
            ' write_CH_CTRL(10) calls. By the time the second call runs, both fields already hold
            ' their new values.
            pvt_ATT_EN_10 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(10)
            End If
            NotifyPropertyChanged("ATT_EN_10")
        End Set
    End Property

    ''' <summary>
    ''' Channel 11 starts here and runs through ATT_EN_11. Every property in this group must pass 11
    ''' to both read_CH_CTRL and write_CH_CTRL. Any change to the shared pattern above applies here
    ''' too.
    ''' </summary>
    Public Property RSV_CTRL_11 As UInt16
        Get
            ' The getter and the setter each evaluate IsOpen on their own. If the connection
            ' closes between a set and the next get, that get returns the cached field without a
            ' read.
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_RSV_CTRL_11
        End Get
        Set(value As UInt16)
            ' RSV_CTRL_11 is handled exactly like the other fields. The value set here is stored
            ' and sent with the rest of channel 11 whenever any channel-11 property is set while
            ' open.
            pvt_RSV_CTRL_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            ' "RSV_CTRL_11" is a name string like the others and is treated no differently. A
            ' listener bound to it receives the event on every set, open or closed.
            NotifyPropertyChanged("RSV_CTRL_11")
        End Set
    End Property

    Public Property PT_EN_11 As UInt16
        Get
            ' PT_EN_11 reads channel 11 like its neighbours. Every channel-11 getter passes the
            ' same number, so each of them refreshes the same channel.
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_PT_EN_11
        End Get
        Set(value As UInt16)
            ' Example: PT_EN_11 = 1 while open stores 1, calls write_CH_CTRL(11) once, then raises
            ' "PT_EN_11". While closed, the same assignment makes no call and still raises the
            ' event.
            pvt_PT_EN_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            NotifyPropertyChanged("PT_EN_11")
        End Set
    End Property

    ''' <summary>
    ''' ATT_BITS_11 is a plain UInt16 like the enables. Any value from 0 to 65535 is accepted and
    ''' stored here without being cut to a narrower width.
    ''' </summary>
    Public Property ATT_BITS_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_ATT_BITS_11
        End Get
        Set(value As UInt16)
            ' ATT_BITS_11 and ATT_EN_11 belong to the same channel call. Setting either one while
            ' open sends channel 11, including whatever the other currently holds in its field.
            pvt_ATT_BITS_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            ' Listeners see "ATT_BITS_11" only. Nothing here also raises "ATT_EN_11", even though
            ' both fields go to the same channel write.
            NotifyPropertyChanged("ATT_BITS_11")
        End Set
    End Property

    ''' <summary>
    ''' PS_PHT_11 has the same shape as PS_PHT_10. It differs only in its field, the channel 11
    ''' passed in both accessors, and the literal.
    ''' </summary>
    Public Property PS_PHT_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_PS_PHT_11
        End Get
        Set(value As UInt16)
            pvt_PS_PHT_11 = value
            ' This check sits after the assignment, so the field changes whether or not a device
            ' write follows. The open state decides only whether write_CH_CTRL(11) runs.
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            NotifyPropertyChanged("PS_PHT_11")
        End Set
    End Property

    Public Property CH_MODE_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_CH_MODE_11
        End Get
        Set(value As UInt16)
            ' If write_CH_CTRL(11) throws here, pvt_CH_MODE_11 keeps the new value. A later get
            ' while closed returns that value even though the write did not complete.
            pvt_CH_MODE_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            NotifyPropertyChanged("CH_MODE_11")
        End Set
    End Property

    Public Property LNA_MODE_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                ' A get of LNA_MODE_11 calls read_CH_CTRL(11) and no other channel. Reading
                ' channel-11 properties never touches channels 10 or 12.
                read_CH_CTRL(11)
            End If
            Return pvt_LNA_MODE_11
        End Get
        Set(value As UInt16)
            ' Setting LNA_MODE_11 calls write_CH_CTRL(11) only. Each setter in this file writes
            ' exactly one channel, the one in its own name.
            pvt_LNA_MODE_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            NotifyPropertyChanged("LNA_MODE_11")
        End Set
    End Property

    Public Property PS_MODE_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                ' Reading all eleven channel-11 properties in turn while open makes eleven reads
                ' of channel 11, one per getter.
                read_CH_CTRL(11)
            End If
            Return pvt_PS_MODE_11
        End Get
        Set(value As UInt16)
            ' Example: PS_MODE_11 = 4 while open stores 4, writes channel 11, then notifies. A
            ' bound control that re-reads the property gets pvt_PS_MODE_11 as it stands after the
            ' read its getter makes.
            pvt_PS_MODE_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            NotifyPropertyChanged("PS_MODE_11")
        End Set
    End Property

    ''' <summary>
    ''' ATT_MODE_11 and ATT_BITS_11 are distinct fields of channel 11. Setting one leaves the
    ''' other's field as it was.
    ''' </summary>
    Public Property ATT_MODE_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_ATT_MODE_11
        End Get
        Set(value As UInt16)
            pvt_ATT_MODE_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            ' The notification goes out even while the connection is closed. Bound controls
            ' therefore refresh from the cache with no device present.
            NotifyPropertyChanged("ATT_MODE_11")
        End Set
    End Property

    ''' <summary>
    ''' LNA_EN_11 uses the same getter shape as the rest of channel 11: the open check, then
    ''' read_CH_CTRL(11), then return of its own field.
    ''' </summary>
    Public Property LNA_EN_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_LNA_EN_11
        End Get
        Set(value As UInt16)
            ' Two assignments of 0 then 1 to LNA_EN_11 while open make two channel-11 writes. Each
            ' is followed by its own "LNA_EN_11" event.
            pvt_LNA_EN_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            NotifyPropertyChanged("LNA_EN_11")
        End Set
    End Property

    Public Property VGA_EN_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_VGA_EN_11
        End Get
        Set(value As UInt16)
            ' A value of 0 stored in pvt_VGA_EN_11 is written the same way as any other value. No
            ' branch here treats zero specially.
            pvt_VGA_EN_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            NotifyPropertyChanged("VGA_EN_11")
        End Set
    End Property

    Public Property PS_EN_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            ' The returned value comes only from pvt_PS_EN_11. It never comes from any other field
            ' read or written by the channel call.
            Return pvt_PS_EN_11
        End Get
        Set(value As UInt16)
            pvt_PS_EN_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            NotifyPropertyChanged("PS_EN_11")
        End Set
    End Property

    ''' <summary>
    ''' ATT_EN_11 closes channel 11; the next block passes 12. A mismatch in any one of the four
    ''' places shows up only as wrong device or binding behaviour, not as a compile error.
    ''' </summary>
    Public Property ATT_EN_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(11)
            End If
            Return pvt_ATT_EN_11
        End Get
        Set(value As UInt16)
            pvt_ATT_EN_11 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(11)
            End If
            ' The event name here must read "ATT_EN_11". A leftover "ATT_EN_10" would announce a
            ' channel-10 change while this setter wrote channel 11.
            NotifyPropertyChanged("ATT_EN_11")
        End Set
    End Property

    ''' <summary>
    ''' Channel 12 starts here and runs through ATT_EN_12. Every property in this group must pass 12
    ''' to both read_CH_CTRL and write_CH_CTRL.
    ''' </summary>
    Public Property RSV_CTRL_12 As UInt16
        Get
            ' RSV_CTRL_12 begins channel 12. Its getter and setter pass 12, and it is handled
            ' exactly like every other field of the channel.
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_RSV_CTRL_12
        End Get
        Set(value As UInt16)
            pvt_RSV_CTRL_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            ' Every set of RSV_CTRL_12 notifies, including a set to the same value. A listener
            ' that writes the property back in its handler would cause another set and another
            ' event.
            NotifyPropertyChanged("RSV_CTRL_12")
        End Set
    End Property

    Public Property PT_EN_12 As UInt16
        Get
            ' PT_EN_12 refreshes channel 12 on each get while open, so binding it to a control
            ' that polls its value makes a device read per poll.
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_PT_EN_12
        End Get
        Set(value As UInt16)
            ' Example: with the connection closed, PT_EN_12 = 1 stores 1 and raises "PT_EN_12".
            ' The device is not told.
            pvt_PT_EN_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("PT_EN_12")
        End Set
    End Property

    ''' <summary>
    ''' ATT_BITS_12 accepts any UInt16. A value such as 65535 is stored and passed on as is.
    ''' </summary>
    Public Property ATT_BITS_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_ATT_BITS_12
        End Get
        Set(value As UInt16)
            pvt_ATT_BITS_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            ' The literal carries the 12 suffix. A copy that kept "ATT_BITS_11" would refresh
            ' channel-11 bindings after a channel-12 write.
            NotifyPropertyChanged("ATT_BITS_12")
        End Set
    End Property

    Public Property PS_PHT_12 As UInt16
        Get
            ' This check and the read inside it run before the Return. Reversing them would return
            ' the field as it was before read_CH_CTRL(12) ran.
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_PS_PHT_12
        End Get
        Set(value As UInt16)
            ' PS_PHT_12 keeps the assign, check, write, notify order, so a listener never sees the
            ' event before the field holds the new value.
            pvt_PS_PHT_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("PS_PHT_12")
        End Set
    End Property

    Public Property CH_MODE_12 As UInt16
        Get
            ' CH_MODE_12 reads back through read_CH_CTRL(12). A get while open therefore returns
            ' the field as it stands after that call, not simply the last value assigned here.
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_CH_MODE_12
        End Get
        Set(value As UInt16)
            ' Setting CH_MODE_12 while closed and then opening the connection sends nothing by
            ' itself. Only a later set of a channel-12 property calls write_CH_CTRL(12).
            pvt_CH_MODE_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("CH_MODE_12")
        End Set
    End Property

    Public Property LNA_MODE_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_LNA_MODE_12
        End Get
        Set(value As UInt16)
            ' LNA_MODE_12 stores its value before any device call, so pvt_LNA_MODE_12 holds the
            ' new value even if the connection is closed.
            pvt_LNA_MODE_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("LNA_MODE_12")
        End Set
    End Property

    Public Property PS_MODE_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            ' While closed, every channel-12 getter returns its own cached field, so reading the
            ' channel needs no I/O and cannot fail on the device.
            Return pvt_PS_MODE_12
        End Get
        Set(value As UInt16)
            ' Setting PS_MODE_12 twice with the same value while open makes two identical
            ' channel-12 writes and two events.
            pvt_PS_MODE_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("PS_MODE_12")
        End Set
    End Property

    ''' <summary>
    ''' ATT_MODE_12 and ATT_EN_12 share the channel argument 12 but keep separate backing fields and
    ''' separate event names.
    ''' </summary>
    Public Property ATT_MODE_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_ATT_MODE_12
        End Get
        Set(value As UInt16)
            pvt_ATT_MODE_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("ATT_MODE_12")
        End Set
    End Property

    ''' <summary>
    ''' LNA_EN_12 follows the channel-12 pattern: the get refreshes channel 12 while open, and the
    ''' set stores, writes while open, then notifies.
    ''' </summary>
    Public Property LNA_EN_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_LNA_EN_12
        End Get
        Set(value As UInt16)
            ' An enable stored as 5 stays 5; nothing in this setter narrows pvt_LNA_EN_12 to 0 or
            ' 1.
            pvt_LNA_EN_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("LNA_EN_12")
        End Set
    End Property

    Public Property VGA_EN_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_VGA_EN_12
        End Get
        Set(value As UInt16)
            ' Example: VGA_EN_12 = 1 while open means one write_CH_CTRL(12), then "VGA_EN_12".
            ' While closed, no write happens but the event is the same.
            pvt_VGA_EN_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("VGA_EN_12")
        End Set
    End Property

    Public Property PS_EN_12 As UInt16
        Get
            ' Two gets of PS_EN_12 in a row while open make two reads of channel 12. Nothing here
            ' keeps the first result for the second.
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_PS_EN_12
        End Get
        Set(value As UInt16)
            pvt_PS_EN_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            NotifyPropertyChanged("PS_EN_12")
        End Set
    End Property

    ''' <summary>
    ''' ATT_EN_12 is the last channel-12 property; the next block passes 13.
    ''' </summary>
    Public Property ATT_EN_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(12)
            End If
            Return pvt_ATT_EN_12
        End Get
        Set(value As UInt16)
            pvt_ATT_EN_12 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(12)
            End If
            ' The literal must match the property name exactly, suffix included, as "ATT_EN_12".
            NotifyPropertyChanged("ATT_EN_12")
        End Set
    End Property

    ''' <summary>
    ''' Channel 13 starts here and runs through ATT_EN_13. Every property in this group must pass 13
    ''' to both read_CH_CTRL and write_CH_CTRL.
    ''' </summary>
    Public Property RSV_CTRL_13 As UInt16
        Get
            ' RSV_CTRL_13 starts channel 13. Its argument of 13 must match the 13 in its name.
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_RSV_CTRL_13
        End Get
        Set(value As UInt16)
            ' Stored first so that write_CH_CTRL(13), which gets only the channel number, runs
            ' after pvt_RSV_CTRL_13 holds the new value.
            pvt_RSV_CTRL_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("RSV_CTRL_13")
        End Set
    End Property

    Public Property PT_EN_13 As UInt16
        Get
            ' PT_EN_13 calls read_CH_CTRL(13) on every get while open, including a get made by a
            ' handler of its own event.
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_PT_EN_13
        End Get
        Set(value As UInt16)
            pvt_PT_EN_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("PT_EN_13")
        End Set
    End Property

    ''' <summary>
    ''' ATT_BITS_13 is stored and written as a whole UInt16 with no limit applied here.
    ''' </summary>
    Public Property ATT_BITS_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_ATT_BITS_13
        End Get
        Set(value As UInt16)
            pvt_ATT_BITS_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            ' Raised after write_CH_CTRL(13), so it goes out only if that call returns normally or
            ' is skipped because the connection is closed.
            NotifyPropertyChanged("ATT_BITS_13")
        End Set
    End Property

    ''' <summary>
    ''' PS_PHT_13 differs from PS_PHT_12 only in its field, the argument 13 and the literal.
    ''' </summary>
    Public Property PS_PHT_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_PS_PHT_13
        End Get
        Set(value As UInt16)
            pvt_PS_PHT_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("PS_PHT_13")
        End Set
    End Property

    Public Property CH_MODE_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_CH_MODE_13
        End Get
        Set(value As UInt16)
            ' Example: CH_MODE_13 = 2 while open stores 2, writes channel 13 once, and notifies
            ' "CH_MODE_13". A get straight after makes one read of channel 13.
            pvt_CH_MODE_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("CH_MODE_13")
        End Set
    End Property

    Public Property LNA_MODE_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_LNA_MODE_13
        End Get
        Set(value As UInt16)
            ' LNA_MODE_13 is assigned whatever arrives; there is no check against the old value or
            ' any range.
            pvt_LNA_MODE_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("LNA_MODE_13")
        End Set
    End Property

    Public Property PS_MODE_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            ' With the connection closed, this returns pvt_PS_MODE_13 exactly as last set, whether
            ' that was before or after any earlier open period.
            Return pvt_PS_MODE_13
        End Get
        Set(value As UInt16)
            pvt_PS_MODE_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("PS_MODE_13")
        End Set
    End Property

    Public Property ATT_MODE_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_ATT_MODE_13
        End Get
        Set(value As UInt16)
            ' A set of ATT_MODE_13 followed by a set of ATT_EN_13 while open makes two channel-13
            ' writes, one per assignment.
            pvt_ATT_MODE_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("ATT_MODE_13")
        End Set
    End Property

    Public Property LNA_EN_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_LNA_EN_13
        End Get
        Set(value As UInt16)
            ' LNA_EN_13 keeps the shared order of assign, write while open, then notify.
            pvt_LNA_EN_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("LNA_EN_13")
        End Set
    End Property

    Public Property VGA_EN_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_VGA_EN_13
        End Get
        Set(value As UInt16)
            ' A value of 0 is stored in pvt_VGA_EN_13 and written like any other value; zero gets
            ' no special path.
            pvt_VGA_EN_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("VGA_EN_13")
        End Set
    End Property

    Public Property PS_EN_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            ' Each open get of PS_EN_13 makes its own channel-13 read before returning.
            Return pvt_PS_EN_13
        End Get
        Set(value As UInt16)
            pvt_PS_EN_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("PS_EN_13")
        End Set
    End Property

    ''' <summary>
    ''' ATT_EN_13 ends channel 13; the next block must pass 14 everywhere.
    ''' </summary>
    Public Property ATT_EN_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(13)
            End If
            Return pvt_ATT_EN_13
        End Get
        Set(value As UInt16)
            pvt_ATT_EN_13 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(13)
            End If
            NotifyPropertyChanged("ATT_EN_13")
        End Set
    End Property

    ''' <summary>
    ''' Channel 14 starts here and runs through ATT_EN_14. Every property in this group must pass 14
    ''' to both read_CH_CTRL and write_CH_CTRL.
    ''' </summary>
    Public Property RSV_CTRL_14 As UInt16
        Get
            ' RSV_CTRL_14 starts channel 14. Each property through ATT_EN_14 passes 14 to both
            ' channel calls.
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_RSV_CTRL_14
        End Get
        Set(value As UInt16)
            pvt_RSV_CTRL_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            ' The notification names RSV_CTRL_14 alone, even though the write that came before it
            ' covers channel 14.
            NotifyPropertyChanged("RSV_CTRL_14")
        End Set
    End Property

    Public Property PT_EN_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_PT_EN_14
        End Get
        Set(value As UInt16)
            ' Example: PT_EN_14 = 0 while closed stores 0 in pvt_PT_EN_14 and raises "PT_EN_14";
            ' nothing reaches the device.
            pvt_PT_EN_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("PT_EN_14")
        End Set
    End Property

    Public Property ATT_BITS_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_ATT_BITS_14
        End Get
        Set(value As UInt16)
            ' ATT_BITS_14 accepts the full UInt16 range; nothing here narrows the value before it
            ' is stored.
            pvt_ATT_BITS_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("ATT_BITS_14")
        End Set
    End Property

    Public Property PS_PHT_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_PS_PHT_14
        End Get
        Set(value As UInt16)
            pvt_PS_PHT_14 = value
            If IoInterface.IsOpen Then
                ' Setting PS_PHT_14 while open writes channel 14 once per assignment, so a slider
                ' bound to it writes once for every value it passes through.
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("PS_PHT_14")
        End Set
    End Property

    Public Property CH_MODE_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_CH_MODE_14
        End Get
        Set(value As UInt16)
            ' If write_CH_CTRL(14) throws, pvt_CH_MODE_14 keeps the new value and "CH_MODE_14" is
            ' not raised.
            pvt_CH_MODE_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("CH_MODE_14")
        End Set
    End Property

    Public Property LNA_MODE_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_LNA_MODE_14
        End Get
        Set(value As UInt16)
            ' LNA_MODE_14 follows the channel-14 pattern with no extra logic.
            pvt_LNA_MODE_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("LNA_MODE_14")
        End Set
    End Property

    Public Property PS_MODE_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_PS_MODE_14
        End Get
        Set(value As UInt16)
            ' Assigning the same PS_MODE_14 value twice while open still makes two writes and two
            ' events.
            pvt_PS_MODE_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("PS_MODE_14")
        End Set
    End Property

    Public Property ATT_MODE_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            ' Returns pvt_ATT_MODE_14 after the optional read; the read is the only thing the
            ' connection state changes in this getter.
            Return pvt_ATT_MODE_14
        End Get
        Set(value As UInt16)
            pvt_ATT_MODE_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("ATT_MODE_14")
        End Set
    End Property

    Public Property LNA_EN_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_LNA_EN_14
        End Get
        Set(value As UInt16)
            ' An enable of 3 is kept as 3 in pvt_LNA_EN_14 and written unchanged.
            pvt_LNA_EN_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("LNA_EN_14")
        End Set
    End Property

    Public Property VGA_EN_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_VGA_EN_14
        End Get
        Set(value As UInt16)
            ' VGA_EN_14 writes channel 14 only; no other channel is touched by this setter.
            pvt_VGA_EN_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("VGA_EN_14")
        End Set
    End Property

    Public Property PS_EN_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            ' While closed this returns the cached pvt_PS_EN_14 with no device access.
            Return pvt_PS_EN_14
        End Get
        Set(value As UInt16)
            pvt_PS_EN_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            NotifyPropertyChanged("PS_EN_14")
        End Set
    End Property

    ''' <summary>
    ''' ATT_EN_14 ends channel 14; the next block passes 15.
    ''' </summary>
    Public Property ATT_EN_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(14)
            End If
            Return pvt_ATT_EN_14
        End Get
        Set(value As UInt16)
            pvt_ATT_EN_14 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(14)
            End If
            ' This literal is "ATT_EN_14"; a stale suffix would make a listener refresh a
            ' different property.
            NotifyPropertyChanged("ATT_EN_14")
        End Set
    End Property

    ''' <summary>
    ''' Channel 15 starts here and runs through ATT_EN_15. Every property in this group must pass 15
    ''' to both read_CH_CTRL and write_CH_CTRL.
    ''' </summary>
    Public Property RSV_CTRL_15 As UInt16
        Get
            ' RSV_CTRL_15 begins channel 15; each property in the group passes 15 to read_CH_CTRL
            ' and write_CH_CTRL.
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_RSV_CTRL_15
        End Get
        Set(value As UInt16)
            pvt_RSV_CTRL_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("RSV_CTRL_15")
        End Set
    End Property

    Public Property PT_EN_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_PT_EN_15
        End Get
        Set(value As UInt16)
            ' Example: PT_EN_15 = 1 while open stores 1, writes channel 15, and then raises
            ' "PT_EN_15".
            pvt_PT_EN_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("PT_EN_15")
        End Set
    End Property

    Public Property ATT_BITS_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_ATT_BITS_15
        End Get
        Set(value As UInt16)
            ' ATT_BITS_15 stores any UInt16 as given; the setter applies no mask.
            pvt_ATT_BITS_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("ATT_BITS_15")
        End Set
    End Property

    Public Property PS_PHT_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_PS_PHT_15
        End Get
        Set(value As UInt16)
            ' PS_PHT_15 is assigned before the IsOpen check, so the cache holds it whether or not
            ' the device is reached.
            pvt_PS_PHT_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("PS_PHT_15")
        End Set
    End Property

    Public Property CH_MODE_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_CH_MODE_15
        End Get
        Set(value As UInt16)
            ' CH_MODE_15 sets only its own field; the other channel-15 fields keep their values.
            pvt_CH_MODE_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("CH_MODE_15")
        End Set
    End Property

    Public Property LNA_MODE_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_LNA_MODE_15
        End Get
        Set(value As UInt16)
            ' LNA_MODE_15 keeps the assign, write while open, notify order used throughout this
            ' file.
            pvt_LNA_MODE_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("LNA_MODE_15")
        End Set
    End Property

    Public Property PS_MODE_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            ' Returns pvt_PS_MODE_15; while open this comes after read_CH_CTRL(15) runs.
            Return pvt_PS_MODE_15
        End Get
        Set(value As UInt16)
            pvt_PS_MODE_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("PS_MODE_15")
        End Set
    End Property

    Public Property ATT_MODE_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_ATT_MODE_15
        End Get
        Set(value As UInt16)
            ' Two channel-15 sets in a row while open make two writes of channel 15.
            pvt_ATT_MODE_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("ATT_MODE_15")
        End Set
    End Property

    Public Property LNA_EN_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_LNA_EN_15
        End Get
        Set(value As UInt16)
            ' An enable value other than 0 or 1 passes through pvt_LNA_EN_15 unchanged.
            pvt_LNA_EN_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("LNA_EN_15")
        End Set
    End Property

    Public Property VGA_EN_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_VGA_EN_15
        End Get
        Set(value As UInt16)
            ' A set of VGA_EN_15 while closed is only cached; nothing here sends it when the
            ' connection opens later.
            pvt_VGA_EN_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("VGA_EN_15")
        End Set
    End Property

    Public Property PS_EN_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            ' Each get of PS_EN_15 while open makes one read of channel 15.
            Return pvt_PS_EN_15
        End Get
        Set(value As UInt16)
            pvt_PS_EN_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            NotifyPropertyChanged("PS_EN_15")
        End Set
    End Property

    ''' <summary>
    ''' ATT_EN_15 ends channel 15; the next block passes 16.
    ''' </summary>
    Public Property ATT_EN_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(15)
            End If
            Return pvt_ATT_EN_15
        End Get
        Set(value As UInt16)
            pvt_ATT_EN_15 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(15)
            End If
            ' The literal must read "ATT_EN_15" to match the property.
            NotifyPropertyChanged("ATT_EN_15")
        End Set
    End Property

    ''' <summary>
    ''' Channel 16 starts here. Every property in this group must pass 16 to both read_CH_CTRL and
    ''' write_CH_CTRL, like the channels above.
    ''' </summary>
    Public Property RSV_CTRL_16 As UInt16
        Get
            ' Channel 16 has two properties in this file, RSV_CTRL_16 and PT_EN_16. A get of
            ' either while open reads channel 16.
            If IoInterface.IsOpen Then
                read_CH_CTRL(16)
            End If
            Return pvt_RSV_CTRL_16
        End Get
        Set(value As UInt16)
            ' Stored before write_CH_CTRL(16) so that the call, which gets only the channel
            ' number, runs after pvt_RSV_CTRL_16 holds the new value.
            pvt_RSV_CTRL_16 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("RSV_CTRL_16")
        End Set
    End Property

    Public Property PT_EN_16 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(16)
            End If
            Return pvt_PT_EN_16
        End Get
        Set(value As UInt16)
            ' Example: PT_EN_16 = 1 while open stores 1, writes channel 16 once, then raises
            ' "PT_EN_16". While closed, it only stores and notifies.
            pvt_PT_EN_16 = value
            If IoInterface.IsOpen Then
                write_CH_CTRL(16)
            End If
            ' This is the last notification in the file; its literal must match PT_EN_16 exactly.
            NotifyPropertyChanged("PT_EN_16")
        End Set
    End Property

#End Region 'Channel Control Properties

#End Region 'Properties - Public

#End Region 'Properties

End Class
