' Exposes channel settings of the F61xx class as UInt16 properties: ten tied to channel 16 through
' read_CH_CTRL and write_CH_CTRL, and a per-channel group for channels 1 to 13 through read_CH_SET
' and write_CH_SET. When IoInterface is open, each getter calls the matching read for its channel
' and then returns its pvt_ field. Each setter stores into that field, calls the matching write
' when the interface is open, and raises PropertyChanged with its own name. The read and write
' routines receive only a channel number, so the pvt_ fields are the shared state through which
' values pass between these properties and those routines. With the interface closed, the
' properties act as a notifying cache and make no device calls.
Option Explicit On
Imports System
Imports System.io
Imports System.threading
Imports System.IO.Ports
Imports System.ComponentModel

Partial Public Class F61xx : Implements INotifyPropertyChanged

    ''' <summary>
    ''' ATT_BITS_16 is the first of ten properties tied to channel 16 through read_CH_CTRL(16) and
    ''' write_CH_CTRL(16). All ten follow the same read-then-return and store-write-notify pattern,
    ''' so a change to that pattern has to be made in each of them.
    ''' </summary>
    Public Property ATT_BITS_16 As UInt16
        Get
            ' With the interface closed, the getter skips the read and returns the cached field,
            ' so a view bound to this property still shows the last stored value.
            If (IoInterface.IsOpen) Then
                ' The read is given only the channel number, not the property, so it is the same
                ' call for all ten channel 16 properties. It runs on every get while the interface
                ' is open.
                read_CH_CTRL(16)
            End If
            ' The value returned is the field as it stands after the read. If the read leaves it
            ' untouched, this is the last value set.
            Return pvt_ATT_BITS_16
        End Get
        Set(ByVal value As UInt16)
            ' The field is assigned before the write because write_CH_CTRL(16) receives no value,
            ' only the channel. Swapping these two steps would issue the write while the field
            ' still held the previous attenuation bits.
            pvt_ATT_BITS_16 = value
            If (IoInterface.IsOpen) Then
                ' Example: setting ATT_BITS_16 to 5 with the interface open stores 5, calls
                ' write_CH_CTRL(16), then notifies. With it closed, only the store and the
                ' notification happen, and nothing in this setter sends the 5 later.
                write_CH_CTRL(16)
            End If
            ' The string must match the property name exactly, because PropertyChanged listeners
            ' such as bindings match on it. Renaming the property without changing this literal
            ' leaves bound views stale.
            NotifyPropertyChanged("ATT_BITS_16")
        End Set
    End Property
'________________________________________________________________________________________________________________________
Public Property PS_PHT_16 As UInt16
        Get
            ' PS_PHT_16 uses the same channel 16 read as ATT_BITS_16, so reading both in turn
            ' while open calls read_CH_CTRL(16) twice, once per getter.
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            Return pvt_PS_PHT_16
        End Get
        Set(ByVal value As UInt16)
            ' There is no comparison with the previous value, so assigning the same number again
            ' still performs the write and raises the notification.
            pvt_PS_PHT_16 = value
            If (IoInterface.IsOpen) Then
                ' If write_CH_CTRL throws, the exception leaves this setter after the field has
                ' already changed. The cache then holds the new value, and the notification two
                ' lines down is skipped.
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("PS_PHT_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_MODE_16 As UInt16
        Get
            ' Each get of CH_MODE_16 while open costs one read_CH_CTRL(16) call. Code that reads
            ' it in a loop, or through a frequently refreshed binding, generates that traffic each
            ' time.
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            ' If the read throws, this line is not reached, and the caller of the getter receives
            ' the exception instead of the cached value.
            Return pvt_CH_MODE_16
        End Get
        Set(ByVal value As UInt16)
            ' Only the UInt16 type limits the value, to 0 through 65535. The setter does no range
            ' check of its own, so any value in that range reaches the field and the write.
            pvt_CH_MODE_16 = value
            If (IoInterface.IsOpen) Then
                ' All ten channel 16 setters call the same write_CH_CTRL(16). Setting CH_MODE_16
                ' and then LNA_MODE_16 therefore issues two writes, each made with the fields as
                ' they stand at that moment.
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("CH_MODE_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_MODE_16 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            Return pvt_LNA_MODE_16
        End Get
        Set(ByVal value As UInt16)
            ' The other nine channel 16 fields are not refreshed before this write. Whatever
            ' write_CH_CTRL(16) takes from them is their cached value.
            pvt_LNA_MODE_16 = value
            If (IoInterface.IsOpen) Then
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("LNA_MODE_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_MODE_16 As UInt16
        Get
            ' Getters raise no PropertyChanged. If read_CH_CTRL(16) alters this or a sibling
            ' field, bound views learn of it only when they next call a getter.
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            Return pvt_PS_MODE_16
        End Get
        Set(ByVal value As UInt16)
            ' Setting PS_MODE_16 while closed still raises the notification below, so a view
            ' updates to show a value that no write call has carried.
            pvt_PS_MODE_16 = value
            If (IoInterface.IsOpen) Then
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("PS_MODE_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property ATT_MODE_16 As UInt16
        Get
            ' The read must come before the Return. Swapping them would hand back the field as it
            ' was, and the read would never run.
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            Return pvt_ATT_MODE_16
        End Get
        Set(ByVal value As UInt16)
            ' Example: ATT_MODE_16 = 0 on a closed interface leaves pvt_ATT_MODE_16 at 0 and
            ' notifies "ATT_MODE_16". A get after the interface opens calls read_CH_CTRL(16)
            ' first, so the result is whatever the field holds after that read.
            pvt_ATT_MODE_16 = value
            If (IoInterface.IsOpen) Then
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("ATT_MODE_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_EN_16 As UInt16
        Get
            ' IsOpen is checked on every call. The same property can therefore return a value
            ' fetched after a read at one moment and a purely cached one the next, as the
            ' interface opens or closes.
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            Return pvt_LNA_EN_16
        End Get
        Set(ByVal value As UInt16)
            ' Write and notification run in that order. A PropertyChanged handler that reads
            ' LNA_EN_16 back starts a new read_CH_CTRL(16) only after write_CH_CTRL(16) has
            ' returned.
            pvt_LNA_EN_16 = value
            If (IoInterface.IsOpen) Then
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("LNA_EN_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_EN_16 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            Return pvt_VGA_EN_16
        End Get
        Set(ByVal value As UInt16)
            ' The setter never calls the getter, so no read happens before the write. The write
            ' runs with pvt_VGA_EN_16 holding exactly the value passed in.
            pvt_VGA_EN_16 = value
            If (IoInterface.IsOpen) Then
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("VGA_EN_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_EN_16 As UInt16
        Get
            ' Reading PS_EN_16 from a PropertyChanged handler of another channel 16 property
            ' starts another read_CH_CTRL(16), so chains of handlers multiply the reads.
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            Return pvt_PS_EN_16
        End Get
        Set(ByVal value As UInt16)
            ' The assignment is unconditional. The cache reflects the requested value whether or
            ' not the interface is open and whether or not the write succeeds.
            pvt_PS_EN_16 = value
            If (IoInterface.IsOpen) Then
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("PS_EN_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property ATT_EN_16 As UInt16
        Get
            ' ATT_EN_16 is the last of the channel 16 properties. From here on, the properties use
            ' read_CH_SET and write_CH_SET with channel numbers 1 through 13.
            If (IoInterface.IsOpen) Then
                read_CH_CTRL(16)
            End If
            Return pvt_ATT_EN_16
        End Get
        Set(ByVal value As UInt16)
            ' The field is written before IoInterface is consulted. If the IsOpen check itself
            ' throws, the new value is still cached and no notification is raised.
            pvt_ATT_EN_16 = value
            If (IoInterface.IsOpen) Then
                write_CH_CTRL(16)
            End If
            NotifyPropertyChanged("ATT_EN_16")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_1 As UInt16
        Get
            ' From PS_SET_1 on, properties come in channel groups. The number passed to
            ' read_CH_SET and write_CH_SET must match the suffix of the property, its field and
            ' its notification string, or a get or set reaches a different channel than its name.
            If (IoInterface.IsOpen) Then
                ' read_CH_SET is keyed only by channel. Reading PS_SET_1, VGA_SET_1, LNA_SW_1,
                ' RSV_CH_SET_1 and CH_PWD_1 one after another calls read_CH_SET(1) five times.
                read_CH_SET(1)
            End If
            Return pvt_PS_SET_1
        End Get
        Set(ByVal value As UInt16)
            ' Example: PS_SET_1 = 40 stores 40 in pvt_PS_SET_1, calls write_CH_SET(1) with the
            ' field already holding 40, then raises PropertyChanged for "PS_SET_1".
            pvt_PS_SET_1 = value
            If (IoInterface.IsOpen) Then
                ' write_CH_SET gets no indication of which channel 1 field changed; every channel
                ' 1 setter leads to this same call with the same argument.
                write_CH_SET(1)
            End If
            ' The notification names only PS_SET_1. Listeners of the other channel 1 properties
            ' are not told, even though their setters share this write.
            NotifyPropertyChanged("PS_SET_1")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_1 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(1)
            End If
            Return pvt_VGA_SET_1
        End Get
        Set(ByVal value As UInt16)
            ' Example with the interface closed: VGA_SET_1 = 300 stores 300, skips write_CH_SET(1)
            ' and notifies. A later get while still closed returns 300 without any read call.
            pvt_VGA_SET_1 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(1)
            End If
            NotifyPropertyChanged("VGA_SET_1")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_1 As UInt16
        Get
            ' An exception from read_CH_SET(1) reaches whatever invoked the LNA_SW_1 getter, such
            ' as a binding, and no cached value is returned in that case.
            If (IoInterface.IsOpen) Then
                read_CH_SET(1)
            End If
            Return pvt_LNA_SW_1
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_1 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(1)
            End If
            NotifyPropertyChanged("LNA_SW_1")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_1 As UInt16
        Get
            ' RSV_CH_SET_1 has the same get and set path as the other channel 1 properties. Its
            ' getter makes a full read_CH_SET(1) call even though it returns only this one field.
            If (IoInterface.IsOpen) Then
                read_CH_SET(1)
            End If
            Return pvt_RSV_CH_SET_1
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_1 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(1)
            End If
            NotifyPropertyChanged("RSV_CH_SET_1")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_1 As UInt16
        Get
            ' After all five channel 1 properties are set in turn, five write_CH_SET(1) calls have
            ' been made. Only the last of them runs with all five fields already holding their new
            ' values.
            If (IoInterface.IsOpen) Then
                read_CH_SET(1)
            End If
            Return pvt_CH_PWD_1
        End Get
        Set(ByVal value As UInt16)
            ' A PropertyChanged handler that assigns CH_PWD_1 again re-enters this setter, which
            ' writes and raises the event again. No change check stops that cycle.
            pvt_CH_PWD_1 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(1)
            End If
            NotifyPropertyChanged("CH_PWD_1")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_2 As UInt16
        Get
            ' Adding a channel by copying a block means changing the literal in both the read and
            ' the write, plus the field name and the notification string.
            If (IoInterface.IsOpen) Then
                read_CH_SET(2)
            End If
            Return pvt_PS_SET_2
        End Get
        Set(ByVal value As UInt16)
            ' Example: PS_SET_2 = 7 with the interface open stores 7, calls write_CH_SET(2), then
            ' notifies "PS_SET_2". No channel 1 or channel 16 field is assigned by this setter.
            pvt_PS_SET_2 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(2)
            End If
            NotifyPropertyChanged("PS_SET_2")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_2 As UInt16
        Get
            ' Reading VGA_SET_2 while closed returns pvt_VGA_SET_2 directly, with no
            ' read_CH_SET(2) call.
            If (IoInterface.IsOpen) Then
                read_CH_SET(2)
            End If
            Return pvt_VGA_SET_2
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_SET_2 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(2)
            End If
            NotifyPropertyChanged("VGA_SET_2")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_2 As UInt16
        Get
            ' The Return waits for read_CH_SET(2) to come back. A slow read makes this getter
            ' equally slow on whatever thread reads LNA_SW_2, including a UI thread driving a
            ' binding.
            If (IoInterface.IsOpen) Then
                read_CH_SET(2)
            End If
            Return pvt_LNA_SW_2
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_2 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(2)
            End If
            ' PropertyChanged handlers run on the thread that called this setter, so a set from a
            ' background thread notifies from that thread.
            NotifyPropertyChanged("LNA_SW_2")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_2 As UInt16
        Get
            ' The getter does not compare the field with its earlier value. A change picked up by
            ' read_CH_SET(2) produces no notification for RSV_CH_SET_2.
            If (IoInterface.IsOpen) Then
                read_CH_SET(2)
            End If
            Return pvt_RSV_CH_SET_2
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_2 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(2)
            End If
            NotifyPropertyChanged("RSV_CH_SET_2")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_2 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(2)
            End If
            Return pvt_CH_PWD_2
        End Get
        Set(ByVal value As UInt16)
            ' Example: setting CH_PWD_2 to 1 and then to 0 while open makes two write_CH_SET(2)
            ' calls, the first with the field at 1 and the second with it at 0.
            pvt_CH_PWD_2 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(2)
            End If
            NotifyPropertyChanged("CH_PWD_2")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_3 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(3)
            End If
            Return pvt_PS_SET_3
        End Get
        Set(ByVal value As UInt16)
            ' Example: PS_SET_3 = 65535, the largest UInt16, passes straight to the field and to
            ' write_CH_SET(3); nothing here clamps it.
            pvt_PS_SET_3 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(3)
            End If
            NotifyPropertyChanged("PS_SET_3")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_3 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(3)
            End If
            Return pvt_VGA_SET_3
        End Get
        Set(ByVal value As UInt16)
            ' Writing VGA_SET_3 does not read channel 3 first. Any of the other channel 3 fields
            ' that write_CH_SET(3) takes are as last cached.
            pvt_VGA_SET_3 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(3)
            End If
            NotifyPropertyChanged("VGA_SET_3")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_3 As UInt16
        Get
            ' After the interface closes, LNA_SW_3 switches to returning its cached field without
            ' raising any error.
            If (IoInterface.IsOpen) Then
                read_CH_SET(3)
            End If
            Return pvt_LNA_SW_3
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_3 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(3)
            End If
            NotifyPropertyChanged("LNA_SW_3")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_3 As UInt16
        Get
            ' The getter applies no conversion or masking; it returns pvt_RSV_CH_SET_3 exactly as
            ' it stands after the read.
            If (IoInterface.IsOpen) Then
                read_CH_SET(3)
            End If
            Return pvt_RSV_CH_SET_3
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_3 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(3)
            End If
            NotifyPropertyChanged("RSV_CH_SET_3")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_3 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(3)
            End If
            Return pvt_CH_PWD_3
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_3 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(3)
            End If
            ' The literal "CH_PWD_3" must change together with the property name. A typo here
            ' raises PropertyChanged for a name that no binding watches.
            NotifyPropertyChanged("CH_PWD_3")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_4 As UInt16
        Get
            ' PS_SET_4 and the rest of channel 4 never call read_CH_CTRL or write_CH_CTRL; only
            ' the channel 4 set routines are used.
            If (IoInterface.IsOpen) Then
                read_CH_SET(4)
            End If
            Return pvt_PS_SET_4
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_4 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(4)
            End If
            NotifyPropertyChanged("PS_SET_4")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_4 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(4)
            End If
            Return pvt_VGA_SET_4
        End Get
        Set(ByVal value As UInt16)
            ' Example with the interface open: assigning VGA_SET_4 = 20 and then reading it runs
            ' write_CH_SET(4) and then read_CH_SET(4). The get returns pvt_VGA_SET_4 as it stands
            ' after that read.
            pvt_VGA_SET_4 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(4)
            End If
            NotifyPropertyChanged("VGA_SET_4")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_4 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(4)
            End If
            Return pvt_LNA_SW_4
        End Get
        Set(ByVal value As UInt16)
            ' The notification is raised even when the new value equals the old one, so bound
            ' views refresh on every assignment to LNA_SW_4.
            pvt_LNA_SW_4 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(4)
            End If
            NotifyPropertyChanged("LNA_SW_4")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_4 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(4)
            End If
            Return pvt_RSV_CH_SET_4
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_4 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(4)
            End If
            NotifyPropertyChanged("RSV_CH_SET_4")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_4 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(4)
            End If
            Return pvt_CH_PWD_4
        End Get
        Set(ByVal value As UInt16)
            ' If write_CH_SET(4) throws, pvt_CH_PWD_4 keeps the new value, but the notification
            ' below is skipped and bound views stay on the old value.
            pvt_CH_PWD_4 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(4)
            End If
            NotifyPropertyChanged("CH_PWD_4")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_5 As UInt16
        Get
            ' Setting PS_SET_5 and then reading it while open runs write_CH_SET(5), the
            ' notification and read_CH_SET(5), in that order.
            If (IoInterface.IsOpen) Then
                read_CH_SET(5)
            End If
            Return pvt_PS_SET_5
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_5 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(5)
            End If
            NotifyPropertyChanged("PS_SET_5")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_5 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(5)
            End If
            Return pvt_VGA_SET_5
        End Get
        Set(ByVal value As UInt16)
            ' Example: VGA_SET_5 = 12 while closed stores 12 and notifies "VGA_SET_5".
            ' write_CH_SET(5) is skipped, and nothing in this setter sends the 12 once the
            ' interface opens.
            pvt_VGA_SET_5 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(5)
            End If
            NotifyPropertyChanged("VGA_SET_5")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_5 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(5)
            End If
            Return pvt_LNA_SW_5
        End Get
        Set(ByVal value As UInt16)
            ' Setting LNA_SW_5 from inside a PropertyChanged handler for another channel 5
            ' property adds one more write_CH_SET(5) call each time that handler runs.
            pvt_LNA_SW_5 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(5)
            End If
            NotifyPropertyChanged("LNA_SW_5")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_5 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(5)
            End If
            Return pvt_RSV_CH_SET_5
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_5 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(5)
            End If
            NotifyPropertyChanged("RSV_CH_SET_5")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_5 As UInt16
        Get
            ' While open, a get of CH_PWD_5 makes exactly one read_CH_SET(5) call before
            ' returning, however recently the channel was read.
            If (IoInterface.IsOpen) Then
                read_CH_SET(5)
            End If
            Return pvt_CH_PWD_5
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_5 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(5)
            End If
            NotifyPropertyChanged("CH_PWD_5")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_6 As UInt16
        Get
            ' PS_SET_6 and the four properties after it pass 6, matching the _6 suffix of their
            ' fields and notification names.
            If (IoInterface.IsOpen) Then
                read_CH_SET(6)
            End If
            Return pvt_PS_SET_6
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_6 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(6)
            End If
            NotifyPropertyChanged("PS_SET_6")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_6 As UInt16
        Get
            ' A changed VGA_SET_6 value picked up by read_CH_SET(6) reaches a bound view only when
            ' that view next calls this getter.
            If (IoInterface.IsOpen) Then
                read_CH_SET(6)
            End If
            Return pvt_VGA_SET_6
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_SET_6 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(6)
            End If
            NotifyPropertyChanged("VGA_SET_6")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_6 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(6)
            End If
            Return pvt_LNA_SW_6
        End Get
        Set(ByVal value As UInt16)
            ' Example: assigning LNA_SW_6 = 1 twice while open gives two write_CH_SET(6) calls and
            ' two "LNA_SW_6" notifications.
            pvt_LNA_SW_6 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(6)
            End If
            NotifyPropertyChanged("LNA_SW_6")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_6 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(6)
            End If
            Return pvt_RSV_CH_SET_6
        End Get
        Set(ByVal value As UInt16)
            ' Calling write_CH_SET(6) before this assignment would run the write with the previous
            ' RSV_CH_SET_6 value still in the field.
            pvt_RSV_CH_SET_6 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(6)
            End If
            NotifyPropertyChanged("RSV_CH_SET_6")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_6 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(6)
            End If
            Return pvt_CH_PWD_6
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_6 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(6)
            End If
            ' The notification comes only after write_CH_SET(6) returns, so handlers never run
            ' while that write is in progress on this thread.
            NotifyPropertyChanged("CH_PWD_6")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_7 As UInt16
        Get
            ' If this literal were 6, reads of PS_SET_7 would go to channel 6 while the getter
            ' still returned pvt_PS_SET_7.
            If (IoInterface.IsOpen) Then
                read_CH_SET(7)
            End If
            Return pvt_PS_SET_7
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_7 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(7)
            End If
            NotifyPropertyChanged("PS_SET_7")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_7 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(7)
            End If
            Return pvt_VGA_SET_7
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_SET_7 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(7)
            End If
            NotifyPropertyChanged("VGA_SET_7")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_7 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(7)
            End If
            Return pvt_LNA_SW_7
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_7 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(7)
            End If
            NotifyPropertyChanged("LNA_SW_7")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_7 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(7)
            End If
            Return pvt_RSV_CH_SET_7
        End Get
        Set(ByVal value As UInt16)
            ' The assignment is unconditional. The open check governs only the write, not the
            ' cache or the notification.
            pvt_RSV_CH_SET_7 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(7)
            End If
            NotifyPropertyChanged("RSV_CH_SET_7")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_7 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(7)
            End If
            Return pvt_CH_PWD_7
        End Get
        Set(ByVal value As UInt16)
            ' Example: CH_PWD_7 = 0 while closed leaves pvt_CH_PWD_7 at 0 and raises "CH_PWD_7",
            ' so listeners see 0 even though write_CH_SET(7) was never called.
            pvt_CH_PWD_7 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(7)
            End If
            NotifyPropertyChanged("CH_PWD_7")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_8 As UInt16
        Get
            ' Each channel 8 getter checks IsOpen on its own. Reading all five in sequence can mix
            ' read-backed and cached results if the interface changes state midway.
            If (IoInterface.IsOpen) Then
                read_CH_SET(8)
            End If
            Return pvt_PS_SET_8
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_8 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(8)
            End If
            NotifyPropertyChanged("PS_SET_8")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_8 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(8)
            End If
            Return pvt_VGA_SET_8
        End Get
        Set(ByVal value As UInt16)
            ' Example: VGA_SET_8 = 1000 stores 1000, writes channel 8 when the interface is open,
            ' and notifies "VGA_SET_8".
            pvt_VGA_SET_8 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(8)
            End If
            NotifyPropertyChanged("VGA_SET_8")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_8 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(8)
            End If
            Return pvt_LNA_SW_8
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_8 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(8)
            End If
            NotifyPropertyChanged("LNA_SW_8")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_8 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(8)
            End If
            Return pvt_RSV_CH_SET_8
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_8 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(8)
            End If
            NotifyPropertyChanged("RSV_CH_SET_8")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_8 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(8)
            End If
            Return pvt_CH_PWD_8
        End Get
        Set(ByVal value As UInt16)
            ' A handler that answers this notification by setting CH_PWD_8 again, even to the same
            ' value, keeps cycling, because each set writes and notifies again.
            pvt_CH_PWD_8 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(8)
            End If
            NotifyPropertyChanged("CH_PWD_8")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_9 As UInt16
        Get
            ' PS_SET_9 uses 9 in both its read and its write. Changing only one of the two would
            ' make gets and sets address different channels.
            If (IoInterface.IsOpen) Then
                read_CH_SET(9)
            End If
            Return pvt_PS_SET_9
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_9 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(9)
            End If
            NotifyPropertyChanged("PS_SET_9")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_9 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(9)
            End If
            Return pvt_VGA_SET_9
        End Get
        Set(ByVal value As UInt16)
            ' Example: if write_CH_SET(9) throws while VGA_SET_9 is being set to 3, pvt_VGA_SET_9
            ' is 3, no "VGA_SET_9" notification is raised, and the caller receives the exception.
            pvt_VGA_SET_9 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(9)
            End If
            NotifyPropertyChanged("VGA_SET_9")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_9 As UInt16
        Get
            ' With the interface open, a view that reads LNA_SW_9 on every refresh issues
            ' read_CH_SET(9) at that refresh rate.
            If (IoInterface.IsOpen) Then
                read_CH_SET(9)
            End If
            Return pvt_LNA_SW_9
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_9 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(9)
            End If
            NotifyPropertyChanged("LNA_SW_9")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_9 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(9)
            End If
            Return pvt_RSV_CH_SET_9
        End Get
        Set(ByVal value As UInt16)
            ' The earlier value of pvt_RSV_CH_SET_9 is overwritten here before any write is
            ' attempted, so it cannot be restored from this setter if the write fails.
            pvt_RSV_CH_SET_9 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(9)
            End If
            NotifyPropertyChanged("RSV_CH_SET_9")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_9 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(9)
            End If
            Return pvt_CH_PWD_9
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_9 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(9)
            End If
            NotifyPropertyChanged("CH_PWD_9")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_10 As UInt16
        Get
            ' From channel 10 on the literals have two digits; the _10 suffix of the field and the
            ' notification string must match this one.
            If (IoInterface.IsOpen) Then
                read_CH_SET(10)
            End If
            Return pvt_PS_SET_10
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_10 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(10)
            End If
            NotifyPropertyChanged("PS_SET_10")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_10 As UInt16
        Get
            ' A get of VGA_SET_10 right after a set, while open, runs read_CH_SET(10). It returns
            ' whatever the field holds after that read, not necessarily the value just set.
            If (IoInterface.IsOpen) Then
                read_CH_SET(10)
            End If
            Return pvt_VGA_SET_10
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_SET_10 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(10)
            End If
            NotifyPropertyChanged("VGA_SET_10")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_10 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(10)
            End If
            Return pvt_LNA_SW_10
        End Get
        Set(ByVal value As UInt16)
            ' Only pvt_LNA_SW_10 is assigned by this setter before write_CH_SET(10); no field of
            ' channel 9 or 11 is assigned here.
            pvt_LNA_SW_10 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(10)
            End If
            NotifyPropertyChanged("LNA_SW_10")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_10 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(10)
            End If
            Return pvt_RSV_CH_SET_10
        End Get
        Set(ByVal value As UInt16)
            ' With the interface closed, this setter does only the store and the notification, so
            ' a value set offline stays in pvt_RSV_CH_SET_10 until something assigns the field
            ' again.
            pvt_RSV_CH_SET_10 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(10)
            End If
            NotifyPropertyChanged("RSV_CH_SET_10")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_10 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(10)
            End If
            Return pvt_CH_PWD_10
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_10 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(10)
            End If
            NotifyPropertyChanged("CH_PWD_10")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_11 As UInt16
        Get
            ' A get of PS_SET_11 never calls write_CH_SET(11), and a set never calls
            ' read_CH_SET(11).
            If (IoInterface.IsOpen) Then
                read_CH_SET(11)
            End If
            Return pvt_PS_SET_11
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_11 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(11)
            End If
            NotifyPropertyChanged("PS_SET_11")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_11 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(11)
            End If
            Return pvt_VGA_SET_11
        End Get
        Set(ByVal value As UInt16)
            ' Example: setting VGA_SET_11 to 8 and then VGA_SET_12 to 8 while open produces
            ' write_CH_SET(11) and then write_CH_SET(12), one call per channel, in call order.
            pvt_VGA_SET_11 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(11)
            End If
            NotifyPropertyChanged("VGA_SET_11")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_11 As UInt16
        Get
            ' While IoInterface.IsOpen is false, LNA_SW_11 never calls read_CH_SET(11), so no read
            ' exception can arise from this getter.
            If (IoInterface.IsOpen) Then
                read_CH_SET(11)
            End If
            Return pvt_LNA_SW_11
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_11 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(11)
            End If
            NotifyPropertyChanged("LNA_SW_11")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_11 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(11)
            End If
            Return pvt_RSV_CH_SET_11
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_11 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(11)
            End If
            NotifyPropertyChanged("RSV_CH_SET_11")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_11 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(11)
            End If
            Return pvt_CH_PWD_11
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_11 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(11)
            End If
            NotifyPropertyChanged("CH_PWD_11")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_12 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(12)
            End If
            Return pvt_PS_SET_12
        End Get
        Set(ByVal value As UInt16)
            pvt_PS_SET_12 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(12)
            End If
            NotifyPropertyChanged("PS_SET_12")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_12 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(12)
            End If
            Return pvt_VGA_SET_12
        End Get
        Set(ByVal value As UInt16)
            ' Example: VGA_SET_12 = 0 raises "VGA_SET_12" even if the field already held 0, and
            ' writes channel 12 again when the interface is open.
            pvt_VGA_SET_12 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(12)
            End If
            NotifyPropertyChanged("VGA_SET_12")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property LNA_SW_12 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(12)
            End If
            Return pvt_LNA_SW_12
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_12 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(12)
            End If
            NotifyPropertyChanged("LNA_SW_12")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property RSV_CH_SET_12 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(12)
            End If
            Return pvt_RSV_CH_SET_12
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_12 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(12)
            End If
            NotifyPropertyChanged("RSV_CH_SET_12")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property CH_PWD_12 As UInt16
        Get
            ' Reading CH_PWD_12 from a PropertyChanged handler of another channel 12 property adds
            ' one read_CH_SET(12) call each time that handler runs.
            If (IoInterface.IsOpen) Then
                read_CH_SET(12)
            End If
            Return pvt_CH_PWD_12
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_12 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(12)
            End If
            NotifyPropertyChanged("CH_PWD_12")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property PS_SET_13 As UInt16
        Get
            ' Channel 13 has PS_SET_13 and VGA_SET_13 in this file, and both pass 13 to
            ' read_CH_SET and write_CH_SET.
            If (IoInterface.IsOpen) Then
                read_CH_SET(13)
            End If
            Return pvt_PS_SET_13
        End Get
        Set(ByVal value As UInt16)
            ' Example: PS_SET_13 = 90 while open stores 90, calls write_CH_SET(13), then notifies
            ' "PS_SET_13". A following get calls read_CH_SET(13) before returning pvt_PS_SET_13.
            pvt_PS_SET_13 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(13)
            End If
            NotifyPropertyChanged("PS_SET_13")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
Public Property VGA_SET_13 As UInt16
        Get
            If (IoInterface.IsOpen) Then
                read_CH_SET(13)
            End If
            Return pvt_VGA_SET_13
        End Get
        Set(ByVal value As UInt16)
            ' Setting PS_SET_13 and VGA_SET_13 back to back gives two write_CH_SET(13) calls, and
            ' only the second runs with both fields already updated.
            pvt_VGA_SET_13 = value
            If (IoInterface.IsOpen) Then
                write_CH_SET(13)
            End If
            ' The notification comes last, after the store and any write. A handler that reads
            ' VGA_SET_13 while the interface is closed therefore sees the new value.
            NotifyPropertyChanged("VGA_SET_13")
        End Set
    End Property
'_____________________________________________________________________________________________________________________________________________
End Class
