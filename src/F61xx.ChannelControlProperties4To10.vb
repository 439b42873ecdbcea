' Exposes the control settings of channels 4 through 10 as UInt16 properties, each backed by a
' private pvt_ field with the same name. Every getter first calls read_CH_CTRL with its channel
' number when IoInterface.IsOpen is true, then returns the backing field. Every setter stores the
' value, calls write_CH_CTRL with the same channel number when the interface is open, and then
' raises NotifyPropertyChanged with the property's name. The channel literal, not the property,
' decides which read_CH_CTRL or write_CH_CTRL argument is used, so every property of one channel
' goes through the same call. When the interface is closed, the properties act as plain cached
' fields that still raise change notifications.
Partial Public Class F61xx


#Region "CH_Ctrl"

#Region "Property from CH_4"
    ''' <summary>
    ''' Both accessors use channel 4. If the literal is changed in only one of them, this property
    ''' would read one channel and write another.
    ''' </summary>
    Public Property CH_MODE_4() As UInt16
        Get
            ' The read runs before the return on every get, not just the first one. With the
            ' interface open, reading the eight channel-4 properties in a row makes eight
            ' read_CH_CTRL(4) calls.
            If (IoInterface.IsOpen) Then read_CH_CTRL(4)
            ' With IoInterface closed, this returns only what was last stored here. For example,
            ' after CH_MODE_4 = 3 is assigned while closed, a later get returns 3 without any I/O.
            Return pvt_CH_MODE_4
        End Get
        Set(ByVal value As UInt16)
            ' The field is assigned before write_CH_CTRL(4) runs. If that call builds its output
            ' from the channel-4 fields, it already sees the new value; swapping these two lines
            ' would let it see the old one.
            pvt_CH_MODE_4 = value
            ' There is no range check: any UInt16 from 0 to 65535 is stored and passed on
            ' unchanged.
            If (IoInterface.IsOpen) Then write_CH_CTRL(4)
            ' Raised whether or not the interface is open, but only after write_CH_CTRL returns.
            ' If that call throws, the field already holds the new value and no notification is
            ' raised.
            NotifyPropertyChanged("CH_MODE_4")
        End Set
    End Property

    ''' <summary>
    ''' Shares channel 4 with CH_MODE_4, so a get here makes the same read_CH_CTRL(4) call as every
    ''' other channel-4 getter.
    ''' </summary>
    Public Property LNA_MODE_4() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(4)
            Return pvt_LNA_MODE_4
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_MODE_4 = value
            ' The channel number, not the property, selects the write_CH_CTRL call. Setting
            ' LNA_MODE_4 and then CH_MODE_4 makes two identical write_CH_CTRL(4) calls.
            If (IoInterface.IsOpen) Then write_CH_CTRL(4)
            ' The string must stay equal to the property name. It is plain text, so renaming the
            ' property does not update it.
            NotifyPropertyChanged("LNA_MODE_4")
        End Set
    End Property

    Public Property PS_MODE_4() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(4)
            Return pvt_PS_MODE_4
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_MODE_4 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(4)
            NotifyPropertyChanged("PS_MODE_4")
        End Set
    End Property

    ''' <summary>
    ''' Same read-then-return and store-write-notify pattern as the other channel-4 properties.
    ''' </summary>
    Public Property ATT_MODE_4() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(4)
            Return pvt_ATT_MODE_4
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_MODE_4 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(4)
            NotifyPropertyChanged("ATT_MODE_4")
        End Set
    End Property

    Public Property LNA_EN_4() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(4)
            Return pvt_LNA_EN_4
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_EN_4 = value
            ' There is no equality check. Assigning LNA_EN_4 its current value still calls
            ' write_CH_CTRL(4) and still raises the notification.
            If (IoInterface.IsOpen) Then write_CH_CTRL(4)
            NotifyPropertyChanged("LNA_EN_4")
        End Set
    End Property

    Public Property VGA_EN_4() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(4)
            Return pvt_VGA_EN_4
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_EN_4 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(4)
            NotifyPropertyChanged("VGA_EN_4")
        End Set
    End Property

    Public Property PS_EN_4() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(4)
            Return pvt_PS_EN_4
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_EN_4 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(4)
            NotifyPropertyChanged("PS_EN_4")
        End Set
    End Property

    ''' <summary>
    ''' The last channel-4 property. Its getter and setter use channel 4 like the properties above
    ''' it.
    ''' </summary>
    Public Property ATT_EN_4() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(4)
            Return pvt_ATT_EN_4
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_EN_4 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(4)
            NotifyPropertyChanged("ATT_EN_4")
        End Set
    End Property
#End Region

#Region "Property from CH_5"
    ''' <summary>
    ''' First property of channel 5. All of its accessors pass 5 to read_CH_CTRL and write_CH_CTRL.
    ''' </summary>
    Public Property RSV_CTRL_5() As UInt16
        Get
            ' If read_CH_CTRL(5) throws, the exception leaves the getter before the return, so the
            ' caller gets no value at all rather than the cached one.
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_RSV_CTRL_5
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CTRL_5 = value
            ' With the interface open, PT_EN_5 = 1 followed by ATT_BITS_5 = 5 makes two
            ' write_CH_CTRL(5) calls and raises "PT_EN_5" and then "ATT_BITS_5".
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("RSV_CTRL_5")
        End Set
    End Property

    Public Property PT_EN_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_PT_EN_5
        End Get
        Set(ByVal value As UInt16)
            pvt_PT_EN_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            ' Only PT_EN_5 is named, even though this setter shares write_CH_CTRL(5) with every
            ' other channel-5 property; none of those is notified here.
            NotifyPropertyChanged("PT_EN_5")
        End Set
    End Property

    Public Property ATT_BITS_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_ATT_BITS_5
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_BITS_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("ATT_BITS_5")
        End Set
    End Property

    ''' <summary>
    ''' IsOpen is checked anew on each access. Once the interface opens, later gets of this property
    ''' start calling read_CH_CTRL(5) with no other setup from this code.
    ''' </summary>
    Public Property PS_PHT_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_PS_PHT_5
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_PHT_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("PS_PHT_5")
        End Set
    End Property

    Public Property CH_MODE_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_CH_MODE_5
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_MODE_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("CH_MODE_5")
        End Set
    End Property

    Public Property LNA_MODE_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_LNA_MODE_5
        End Get
        Set(ByVal value As UInt16)
            ' Zero is stored like any other value; nothing here treats 0 as unset or as a reset.
            pvt_LNA_MODE_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("LNA_MODE_5")
        End Set
    End Property

    Public Property PS_MODE_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_PS_MODE_5
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_MODE_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("PS_MODE_5")
        End Set
    End Property

    Public Property ATT_MODE_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_ATT_MODE_5
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_MODE_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("ATT_MODE_5")
        End Set
    End Property

    Public Property LNA_EN_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            ' Returns the backing field itself, so any change made to pvt_LNA_EN_5 during
            ' read_CH_CTRL(5) is reflected in this result.
            Return pvt_LNA_EN_5
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_EN_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("LNA_EN_5")
        End Set
    End Property

    Public Property VGA_EN_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_VGA_EN_5
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_EN_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("VGA_EN_5")
        End Set
    End Property

    Public Property PS_EN_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_PS_EN_5
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_EN_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            NotifyPropertyChanged("PS_EN_5")
        End Set
    End Property

    Public Property ATT_EN_5() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(5)
            Return pvt_ATT_EN_5
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_EN_5 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(5)
            ' Any code that reads a property in response to this notification runs its getter,
            ' which calls read_CH_CTRL(6) again when the interface is open.
            NotifyPropertyChanged("ATT_EN_5")
        End Set
    End Property
#End Region

#Region "Property from CH_6"
    ''' <summary>
    ''' Channel 6 block. Every accessor passes 6; copying a property from another block means
    ''' changing the literal in both the getter and the setter.
    ''' </summary>
    Public Property RSV_CTRL_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_RSV_CTRL_6
        End Get
        Set(ByVal value As UInt16)
            ' Stored before the open check, so a value assigned while closed stays in
            ' pvt_RSV_CTRL_6 and is what the getter returns until something else replaces it.
            pvt_RSV_CTRL_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            ' The name string includes the channel suffix; "RSV_CTRL_6" and "RSV_CTRL_5" are
            ' separate notifications for separate properties.
            NotifyPropertyChanged("RSV_CTRL_6")
        End Set
    End Property

    Public Property PT_EN_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_PT_EN_6
        End Get
        Set(ByVal value As UInt16)
            pvt_PT_EN_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("PT_EN_6")
        End Set
    End Property

    ''' <summary>
    ''' A get with the interface closed makes no call at all and just returns pvt_ATT_BITS_6.
    ''' </summary>
    Public Property ATT_BITS_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_ATT_BITS_6
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_BITS_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("ATT_BITS_6")
        End Set
    End Property

    Public Property PS_PHT_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_PS_PHT_6
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_PHT_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("PS_PHT_6")
        End Set
    End Property

    ''' <summary>
    ''' With the interface open, each get calls read_CH_CTRL(6) and each set calls write_CH_CTRL(6);
    ''' with it closed, neither call is made.
    ''' </summary>
    Public Property CH_MODE_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_CH_MODE_6
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_MODE_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("CH_MODE_6")
        End Set
    End Property

    Public Property LNA_MODE_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_LNA_MODE_6
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_MODE_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("LNA_MODE_6")
        End Set
    End Property

    Public Property PS_MODE_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_PS_MODE_6
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_MODE_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("PS_MODE_6")
        End Set
    End Property

    Public Property ATT_MODE_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_ATT_MODE_6
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_MODE_6 = value
            ' Called at most once per assignment, and only when IoInterface.IsOpen is true at that
            ' moment.
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("ATT_MODE_6")
        End Set
    End Property

    Public Property LNA_EN_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_LNA_EN_6
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_EN_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("LNA_EN_6")
        End Set
    End Property

    Public Property VGA_EN_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_VGA_EN_6
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_EN_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("VGA_EN_6")
        End Set
    End Property

    Public Property PS_EN_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_PS_EN_6
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_EN_6 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("PS_EN_6")
        End Set
    End Property

    ''' <summary>
    ''' Last channel-6 property. It follows the same read, store, write and notify order as the rest
    ''' of the block.
    ''' </summary>
    Public Property ATT_EN_6() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(6)
            Return pvt_ATT_EN_6
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_EN_6 = value
            ' If the interface is closed at this point, the new value is not sent now. A later set
            ' made while the interface is open is what calls write_CH_CTRL(6).
            If (IoInterface.IsOpen) Then write_CH_CTRL(6)
            NotifyPropertyChanged("ATT_EN_6")
        End Set
    End Property
#End Region

#Region "Property from CH_7"
    ''' <summary>
    ''' Channel 7 block. Its properties and backing fields carry the suffix 7 and pass 7 to both
    ''' channel calls.
    ''' </summary>
    Public Property RSV_CTRL_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_RSV_CTRL_7
        End Get
        Set(ByVal value As UInt16)
            ' The value is kept even when write_CH_CTRL(7) is skipped, because the assignment does
            ' not depend on IsOpen.
            pvt_RSV_CTRL_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("RSV_CTRL_7")
        End Set
    End Property

    Public Property PT_EN_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_PT_EN_7
        End Get
        Set(ByVal value As UInt16)
            pvt_PT_EN_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("PT_EN_7")
        End Set
    End Property

    ''' <summary>
    ''' Reading ATT_BITS_7 twice with the interface open makes two read_CH_CTRL(7) calls; nothing
    ''' here caches the result between gets.
    ''' </summary>
    Public Property ATT_BITS_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_ATT_BITS_7
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_BITS_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("ATT_BITS_7")
        End Set
    End Property

    Public Property PS_PHT_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_PS_PHT_7
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_PHT_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("PS_PHT_7")
        End Set
    End Property

    ''' <summary>
    ''' Any UInt16 is accepted. For example, CH_MODE_7 = 65535 is stored and written as given.
    ''' </summary>
    Public Property CH_MODE_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_CH_MODE_7
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_MODE_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("CH_MODE_7")
        End Set
    End Property

    Public Property LNA_MODE_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_LNA_MODE_7
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_MODE_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("LNA_MODE_7")
        End Set
    End Property

    Public Property PS_MODE_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_PS_MODE_7
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_MODE_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("PS_MODE_7")
        End Set
    End Property

    ''' <summary>
    ''' Notification follows the write, so listeners hear of the change only after write_CH_CTRL(7)
    ''' has returned.
    ''' </summary>
    Public Property ATT_MODE_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_ATT_MODE_7
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_MODE_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("ATT_MODE_7")
        End Set
    End Property

    Public Property LNA_EN_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_LNA_EN_7
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_EN_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("LNA_EN_7")
        End Set
    End Property

    Public Property VGA_EN_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_VGA_EN_7
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_EN_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("VGA_EN_7")
        End Set
    End Property

    Public Property PS_EN_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_PS_EN_7
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_EN_7 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("PS_EN_7")
        End Set
    End Property

    ''' <summary>
    ''' Last channel-7 property. It has the same accessor order and the same channel argument as the
    ''' rest of the block.
    ''' </summary>
    Public Property ATT_EN_7() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(7)
            Return pvt_ATT_EN_7
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_EN_7 = value
            ' Assigning the same value twice makes two write_CH_CTRL(7) calls, since the setter
            ' never compares the old and new values.
            If (IoInterface.IsOpen) Then write_CH_CTRL(7)
            NotifyPropertyChanged("ATT_EN_7")
        End Set
    End Property
#End Region

#Region "Property from CH_8"
    ''' <summary>
    ''' Channel 8 block. Every getter and setter passes 8 to read_CH_CTRL or write_CH_CTRL.
    ''' </summary>
    Public Property RSV_CTRL_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_RSV_CTRL_8
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CTRL_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("RSV_CTRL_8")
        End Set
    End Property

    Public Property PT_EN_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_PT_EN_8
        End Get
        Set(ByVal value As UInt16)
            ' The assignment happens even if the later write fails, so pvt_PT_EN_8 may then hold a
            ' value that write_CH_CTRL(8) did not complete.
            pvt_PT_EN_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("PT_EN_8")
        End Set
    End Property

    Public Property ATT_BITS_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_ATT_BITS_8
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_BITS_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("ATT_BITS_8")
        End Set
    End Property

    Public Property PS_PHT_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_PS_PHT_8
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_PHT_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("PS_PHT_8")
        End Set
    End Property

    ''' <summary>
    ''' The getter has no effect other than the optional read_CH_CTRL(8) call, and the setter's only
    ''' effects are the store, the optional write and the notification.
    ''' </summary>
    Public Property CH_MODE_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_CH_MODE_8
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_MODE_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("CH_MODE_8")
        End Set
    End Property

    Public Property LNA_MODE_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_LNA_MODE_8
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_MODE_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("LNA_MODE_8")
        End Set
    End Property

    Public Property PS_MODE_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_PS_MODE_8
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_MODE_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("PS_MODE_8")
        End Set
    End Property

    Public Property ATT_MODE_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_ATT_MODE_8
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_MODE_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("ATT_MODE_8")
        End Set
    End Property

    ''' <summary>
    ''' The open check is repeated in each accessor, not stored, so the getter and the setter can
    ''' see different IsOpen states on successive calls.
    ''' </summary>
    Public Property LNA_EN_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_LNA_EN_8
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_EN_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("LNA_EN_8")
        End Set
    End Property

    Public Property VGA_EN_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_VGA_EN_8
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_EN_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("VGA_EN_8")
        End Set
    End Property

    Public Property PS_EN_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_PS_EN_8
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_EN_8 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("PS_EN_8")
        End Set
    End Property

    ''' <summary>
    ''' Last channel-8 property. It uses the same channel-8 calls as the properties above it.
    ''' </summary>
    Public Property ATT_EN_8() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(8)
            Return pvt_ATT_EN_8
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_EN_8 = value
            ' Runs even when the interface is closed, so an offline assignment still raises
            ' "ATT_EN_8".
            If (IoInterface.IsOpen) Then write_CH_CTRL(8)
            NotifyPropertyChanged("ATT_EN_8")
        End Set
    End Property
#End Region

#Region "Property from CH_9"
    ''' <summary>
    ''' Channel 9 block. It has the same twelve properties as channels 5 through 8, with the suffix
    ''' 9 and the channel argument 9.
    ''' </summary>
    Public Property RSV_CTRL_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_RSV_CTRL_9
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CTRL_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("RSV_CTRL_9")
        End Set
    End Property

    Public Property PT_EN_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_PT_EN_9
        End Get
        Set(ByVal value As UInt16)
            ' Setting PT_EN_9 = 0 while open stores 0 and calls write_CH_CTRL(9) just as a nonzero
            ' value does.
            pvt_PT_EN_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("PT_EN_9")
        End Set
    End Property

    Public Property ATT_BITS_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_ATT_BITS_9
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_BITS_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("ATT_BITS_9")
        End Set
    End Property

    Public Property PS_PHT_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_PS_PHT_9
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_PHT_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("PS_PHT_9")
        End Set
    End Property

    ''' <summary>
    ''' Reading CH_MODE_9 and then LNA_MODE_9 while open makes two read_CH_CTRL(9) calls, one per
    ''' property get.
    ''' </summary>
    Public Property CH_MODE_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_CH_MODE_9
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_MODE_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("CH_MODE_9")
        End Set
    End Property

    Public Property LNA_MODE_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_LNA_MODE_9
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_MODE_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("LNA_MODE_9")
        End Set
    End Property

    Public Property PS_MODE_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_PS_MODE_9
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_MODE_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("PS_MODE_9")
        End Set
    End Property

    Public Property ATT_MODE_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_ATT_MODE_9
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_MODE_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("ATT_MODE_9")
        End Set
    End Property

    ''' <summary>
    ''' Getting and setting both pass channel 9. Only the backing field and the notification string
    ''' differ from the other channel-9 properties.
    ''' </summary>
    Public Property LNA_EN_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_LNA_EN_9
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_EN_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("LNA_EN_9")
        End Set
    End Property

    Public Property VGA_EN_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_VGA_EN_9
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_EN_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("VGA_EN_9")
        End Set
    End Property

    Public Property PS_EN_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_PS_EN_9
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_EN_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            NotifyPropertyChanged("PS_EN_9")
        End Set
    End Property

    ''' <summary>
    ''' Last channel-9 property. It follows the same read, store, write and notify order.
    ''' </summary>
    Public Property ATT_EN_9() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(9)
            Return pvt_ATT_EN_9
        End Get
        Set(ByVal value As UInt16)
            pvt_ATT_EN_9 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(9)
            ' Notification comes last, so pvt_ATT_EN_9 already holds the new value by the time
            ' this runs.
            NotifyPropertyChanged("ATT_EN_9")
        End Set
    End Property
#End Region

#Region "Property from CH_10"
    ''' <summary>
    ''' Channel 10 block. Each accessor here passes 10, the highest channel number used in this
    ''' file.
    ''' </summary>
    Public Property RSV_CTRL_10() As UInt16
        Get
            ' With the interface open, this read runs before every return. With it closed, the
            ' getter returns pvt_RSV_CTRL_10 directly.
            If (IoInterface.IsOpen) Then read_CH_CTRL(10)
            Return pvt_RSV_CTRL_10
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CTRL_10 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(10)
            NotifyPropertyChanged("RSV_CTRL_10")
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as PT_EN in channels 5 through 9, but with channel argument 10 and fields with
    ''' the suffix 10.
    ''' </summary>
    Public Property PT_EN_10() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(10)
            Return pvt_PT_EN_10
        End Get
        Set(ByVal value As UInt16)
            pvt_PT_EN_10 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(10)
            ' Raised after the optional write. If write_CH_CTRL(10) throws, this line is not
            ' reached.
            NotifyPropertyChanged("PT_EN_10")
        End Set
    End Property

    ''' <summary>
    ''' Last property in the file. Its channel literal 10 must match in both the getter and the
    ''' setter.
    ''' </summary>
    Public Property ATT_BITS_10() As UInt16
        Get
            If (IoInterface.IsOpen) Then read_CH_CTRL(10)
            Return pvt_ATT_BITS_10
        End Get
        Set(ByVal value As UInt16)
            ' No validation or masking is done before storing, so the full UInt16 value reaches
            ' the field.
            pvt_ATT_BITS_10 = value
            If (IoInterface.IsOpen) Then write_CH_CTRL(10)
            ' The name string matches the property exactly, as in every other setter in this file.
            NotifyPropertyChanged("ATT_BITS_10")
        End Set
    End Property

#End Region

#End Region


End Class
