' Exposes bias settings for channels 11 to 16 and control settings for channels 1 to 4 as UInt16
' properties, each backed by a pvt_ field with the same name. A getter first calls read_CH_BIAS or
' read_CH_CTRL with its channel number while IoInterface is open, then returns the backing field.
' A setter stores into the field, then calls write_CH_BIAS or write_CH_CTRL with the channel
' number while open, and finally raises a change notification. The properties of one channel share
' one read call and one write call, keyed only by that number. With the interface closed, the
' properties act as a plain cache that never touches the device.
Option Explicit On
Imports System
Imports System.Net.Sockets
Imports System.ComponentModel

Imports Modbus.Device
Imports System.IO.Ports

Imports System.IO.MemoryMappedFiles
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class F61xx
#Region "Class Variables and Public Members access"


    ' Notify when properties change
    Implements INotifyPropertyChanged


    ''' <summary>
    ''' The pattern repeated below: the getter refreshes through the channel's read call only while
    ''' IoInterface.IsOpen, then returns the backing field. With the interface closed, it returns
    ''' whatever was last stored or read.
    ''' </summary>
    Public Property LNA_BIAS_11 As UInt16
        Get
            ' Every get reaches the device. Reading LNA_BIAS_11, VGA_BIAS_11 and PS_BIAS_11 in a
            ' row calls read_CH_BIAS(11) three times, not once.
            If IoInterface.IsOpen Then
                read_CH_BIAS(11)
            End If
            ' If read_CH_BIAS(11) throws, this return is never reached and the exception goes to
            ' the caller instead of a cached value.
            Return pvt_LNA_BIAS_11
        End Get
        Set(ByVal Value As UInt16)
            ' The field is assigned before the write because write_CH_BIAS receives only the
            ' channel number 11, not Value. The backing field is the only route by which this
            ' setter passes the new value on.
            pvt_LNA_BIAS_11 = Value
            ' With the interface closed, the setter only caches. The device keeps its old setting
            ' until a channel-11 bias property is set again while the interface is open.
            If IoInterface.IsOpen Then
                write_CH_BIAS(11)
            End If
            ' The notification is raised whether or not the device was written, and even when
            ' Value equals the old field. If write_CH_BIAS(11) throws, this line is skipped,
            ' although pvt_LNA_BIAS_11 already holds the new value.
            NotifyPropertyChanged("LNA_BIAS_11")
        End Set
    End Property

    ''' <summary>
    ''' Uses the same channel-11 read and write calls as the other four channel-11 bias properties.
    ''' Only the backing field that is returned or assigned differs.
    ''' </summary>
    Public Property VGA_BIAS_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(11)
            End If
            Return pvt_VGA_BIAS_11
        End Get
        Set(ByVal Value As UInt16)
            ' Changing only this field still sends a full write_CH_BIAS(11) call, just as a change
            ' to any sibling field of channel 11 does.
            pvt_VGA_BIAS_11 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(11)
            End If
            NotifyPropertyChanged("VGA_BIAS_11")
        End Set
    End Property

    ''' <summary>
    ''' Returns pvt_PS_BIAS_11 after the channel-11 read. Whether that read changed the field
    ''' depends on read_CH_BIAS alone, not on this getter.
    ''' </summary>
    Public Property PS_BIAS_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(11)
            End If
            Return pvt_PS_BIAS_11
        End Get
        Set(ByVal Value As UInt16)
            ' There is no range check. Any UInt16 from 0 to 65535 is stored as given, and any
            ' limit is left to write_CH_BIAS(11) or the device.
            pvt_PS_BIAS_11 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(11)
            End If
            NotifyPropertyChanged("PS_BIAS_11")
        End Set
    End Property

    ''' <summary>
    ''' Has its own field, pvt_ATT_BIAS_11, separate from ATT_BITS_n and ATT_EN_n in the control
    ''' group. Those go through the control calls, not read_CH_BIAS.
    ''' </summary>
    Public Property ATT_BIAS_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(11)
            End If
            Return pvt_ATT_BIAS_11
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BIAS_11 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(11)
            End If
            NotifyPropertyChanged("ATT_BIAS_11")
        End Set
    End Property

    ''' <summary>
    ''' The fifth bias property of channel 11. In this code it has its own backing field and is not
    ''' computed from the other four.
    ''' </summary>
    Public Property CH_BIAS_11 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(11)
            End If
            Return pvt_CH_BIAS_11
        End Get
        Set(ByVal Value As UInt16)
            ' This assignment is kept in the cache even when the write that follows fails, so a
            ' later get with the interface closed returns this value.
            pvt_CH_BIAS_11 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(11)
            End If
            NotifyPropertyChanged("CH_BIAS_11")
        End Set
    End Property

    ''' <summary>
    ''' Channel 12 repeats the channel-11 block. Only the channel argument, the field name and the
    ''' notification name change, and when copying a block all three must agree.
    ''' </summary>
    Public Property LNA_BIAS_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                ' Passing 12 here while the field is pvt_LNA_BIAS_12 keeps the read and the
                ' returned field on the same channel. A mismatched number would refresh one
                ' channel and return another.
                read_CH_BIAS(12)
            End If
            Return pvt_LNA_BIAS_12
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_BIAS_12 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(12)
            End If
            ' The notification name carries the channel suffix. A copied block that still said
            ' "LNA_BIAS_11" here would refresh the wrong binding.
            NotifyPropertyChanged("LNA_BIAS_12")
        End Set
    End Property

    Public Property VGA_BIAS_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(12)
            End If
            Return pvt_VGA_BIAS_12
        End Get
        Set(ByVal Value As UInt16)
            ' Calling write_CH_BIAS(12) after this store lets the call see the new VGA value
            ' together with the current values of the other channel-12 fields.
            pvt_VGA_BIAS_12 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(12)
            End If
            NotifyPropertyChanged("VGA_BIAS_12")
        End Set
    End Property

    Public Property PS_BIAS_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(12)
            End If
            Return pvt_PS_BIAS_12
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_BIAS_12 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(12)
            End If
            NotifyPropertyChanged("PS_BIAS_12")
        End Set
    End Property

    ''' <summary>
    ''' As a worked case, setting ATT_BIAS_12 to 300 while open makes pvt_ATT_BIAS_12 300, runs
    ''' write_CH_BIAS(12), then announces ATT_BIAS_12. While closed, only the store and the
    ''' announcement happen.
    ''' </summary>
    Public Property ATT_BIAS_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(12)
            End If
            Return pvt_ATT_BIAS_12
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BIAS_12 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(12)
            End If
            NotifyPropertyChanged("ATT_BIAS_12")
        End Set
    End Property

    Public Property CH_BIAS_12 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(12)
            End If
            ' Returns the field even when the interface is closed, so callers cannot tell a device
            ' reading from a cached value by the result alone.
            Return pvt_CH_BIAS_12
        End Get
        Set(ByVal Value As UInt16)
            pvt_CH_BIAS_12 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(12)
            End If
            NotifyPropertyChanged("CH_BIAS_12")
        End Set
    End Property

    ''' <summary>
    ''' Channel 13 follows the same read-then-return and store-then-write order as channels 11 and
    ''' 12.
    ''' </summary>
    Public Property LNA_BIAS_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(13)
            End If
            Return pvt_LNA_BIAS_13
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_BIAS_13 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(13)
            End If
            ' Raised after the write, so a listener that reads LNA_BIAS_13 in response triggers a
            ' fresh read_CH_BIAS(13) while the interface is open.
            NotifyPropertyChanged("LNA_BIAS_13")
        End Set
    End Property

    Public Property VGA_BIAS_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(13)
            End If
            Return pvt_VGA_BIAS_13
        End Get
        Set(ByVal Value As UInt16)
            pvt_VGA_BIAS_13 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(13)
            End If
            NotifyPropertyChanged("VGA_BIAS_13")
        End Set
    End Property

    ''' <summary>
    ''' As a worked case, setting PS_BIAS_13 to 200 with the interface closed stores 200 and
    ''' notifies. The next get, still closed, returns 200 without a device call.
    ''' </summary>
    Public Property PS_BIAS_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(13)
            End If
            Return pvt_PS_BIAS_13
        End Get
        Set(ByVal Value As UInt16)
            ' Assigning the same value twice still repeats the device write and the notification,
            ' because nothing compares Value with the old field.
            pvt_PS_BIAS_13 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(13)
            End If
            NotifyPropertyChanged("PS_BIAS_13")
        End Set
    End Property

    Public Property ATT_BIAS_13 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(13)
            End If
            Return pvt_ATT_BIAS_13
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BIAS_13 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(13)
            End If
            NotifyPropertyChanged("ATT_BIAS_13")
        End Set
    End Property

    Public Property CH_BIAS_13 As UInt16
        Get
            ' Controls that bind to this getter and re-read it on every refresh cause a
            ' read_CH_BIAS(13) each time while the interface is open.
            If IoInterface.IsOpen Then
                read_CH_BIAS(13)
            End If
            Return pvt_CH_BIAS_13
        End Get
        Set(ByVal Value As UInt16)
            pvt_CH_BIAS_13 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(13)
            End If
            NotifyPropertyChanged("CH_BIAS_13")
        End Set
    End Property

    ''' <summary>
    ''' Channel 14 bias, with the same five-property layout of LNA, VGA, PS, ATT and CH used for
    ''' every bias channel from 11 to 16.
    ''' </summary>
    Public Property LNA_BIAS_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(14)
            End If
            Return pvt_LNA_BIAS_14
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_BIAS_14 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(14)
            End If
            NotifyPropertyChanged("LNA_BIAS_14")
        End Set
    End Property

    Public Property VGA_BIAS_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(14)
            End If
            Return pvt_VGA_BIAS_14
        End Get
        Set(ByVal Value As UInt16)
            pvt_VGA_BIAS_14 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(14)
            End If
            ' The property name is passed as a literal string, so renaming the property without
            ' updating this argument silently breaks the notification.
            NotifyPropertyChanged("VGA_BIAS_14")
        End Set
    End Property

    Public Property PS_BIAS_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(14)
            End If
            Return pvt_PS_BIAS_14
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_BIAS_14 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(14)
            End If
            NotifyPropertyChanged("PS_BIAS_14")
        End Set
    End Property

    ''' <summary>
    ''' Shares read_CH_BIAS(14) with four siblings, so reading all five channel-14 values issues
    ''' five reads of the same channel.
    ''' </summary>
    Public Property ATT_BIAS_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(14)
            End If
            Return pvt_ATT_BIAS_14
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BIAS_14 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(14)
            End If
            NotifyPropertyChanged("ATT_BIAS_14")
        End Set
    End Property

    Public Property CH_BIAS_14 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(14)
            End If
            Return pvt_CH_BIAS_14
        End Get
        Set(ByVal Value As UInt16)
            ' The store precedes the IsOpen test, so the cached value is updated whether or not a
            ' device write follows.
            pvt_CH_BIAS_14 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(14)
            End If
            NotifyPropertyChanged("CH_BIAS_14")
        End Set
    End Property

    ''' <summary>
    ''' Channel 15 bias. The argument 15 is the only link between these properties and the device
    ''' channel that read_CH_BIAS and write_CH_BIAS address.
    ''' </summary>
    Public Property LNA_BIAS_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(15)
            End If
            Return pvt_LNA_BIAS_15
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_BIAS_15 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(15)
            End If
            NotifyPropertyChanged("LNA_BIAS_15")
        End Set
    End Property

    Public Property VGA_BIAS_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(15)
            End If
            Return pvt_VGA_BIAS_15
        End Get
        Set(ByVal Value As UInt16)
            pvt_VGA_BIAS_15 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(15)
            End If
            NotifyPropertyChanged("VGA_BIAS_15")
        End Set
    End Property

    ''' <summary>
    ''' Returns pvt_PS_BIAS_15, which a set made while the interface was closed may have changed
    ''' without the device ever seeing it.
    ''' </summary>
    Public Property PS_BIAS_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(15)
            End If
            Return pvt_PS_BIAS_15
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_BIAS_15 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(15)
            End If
            NotifyPropertyChanged("PS_BIAS_15")
        End Set
    End Property

    Public Property ATT_BIAS_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(15)
            End If
            Return pvt_ATT_BIAS_15
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BIAS_15 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(15)
            End If
            NotifyPropertyChanged("ATT_BIAS_15")
        End Set
    End Property

    ''' <summary>
    ''' Like the other CH_BIAS properties, it is stored and written independently of the LNA, VGA,
    ''' PS and ATT values of the same channel.
    ''' </summary>
    Public Property CH_BIAS_15 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(15)
            End If
            Return pvt_CH_BIAS_15
        End Get
        Set(ByVal Value As UInt16)
            pvt_CH_BIAS_15 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(15)
            End If
            NotifyPropertyChanged("CH_BIAS_15")
        End Set
    End Property

    ''' <summary>
    ''' Channel 16 is the highest bias channel handled in this file. Numbers below 11 are not used
    ''' with read_CH_BIAS here.
    ''' </summary>
    Public Property LNA_BIAS_16 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(16)
            End If
            Return pvt_LNA_BIAS_16
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_BIAS_16 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(16)
            End If
            NotifyPropertyChanged("LNA_BIAS_16")
        End Set
    End Property

    Public Property VGA_BIAS_16 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(16)
            End If
            Return pvt_VGA_BIAS_16
        End Get
        Set(ByVal Value As UInt16)
            pvt_VGA_BIAS_16 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(16)
            End If
            NotifyPropertyChanged("VGA_BIAS_16")
        End Set
    End Property

    ''' <summary>
    ''' A single get costs one read_CH_BIAS(16) call while open. A view polling several channel-16
    ''' values multiplies that cost.
    ''' </summary>
    Public Property PS_BIAS_16 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(16)
            End If
            Return pvt_PS_BIAS_16
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_BIAS_16 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(16)
            End If
            NotifyPropertyChanged("PS_BIAS_16")
        End Set
    End Property

    Public Property ATT_BIAS_16 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(16)
            End If
            Return pvt_ATT_BIAS_16
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BIAS_16 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(16)
            End If
            NotifyPropertyChanged("ATT_BIAS_16")
        End Set
    End Property

    ''' <summary>
    ''' The last bias property. Below, the control properties switch to read_CH_CTRL and
    ''' write_CH_CTRL.
    ''' </summary>
    Public Property CH_BIAS_16 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_BIAS(16)
            End If
            Return pvt_CH_BIAS_16
        End Get
        Set(ByVal Value As UInt16)
            ' If this assignment is followed by a failing write_CH_BIAS(16), the exception skips
            ' the notification, so bindings keep showing the previous value while the field holds
            ' the new one.
            pvt_CH_BIAS_16 = Value
            If IoInterface.IsOpen Then
                write_CH_BIAS(16)
            End If
            NotifyPropertyChanged("CH_BIAS_16")
        End Set
    End Property

    ''' <summary>
    ''' Control properties number their channels from 1. Channel 1 has twelve of them, each with its
    ''' own pvt_ field, and all twelve go through read_CH_CTRL(1) and write_CH_CTRL(1).
    ''' </summary>
    Public Property RSV_CTRL_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                ' The argument is 1 here, not 11. The bias calls and the control calls are
                ' separate, so a channel number only has to match within its own family.
                read_CH_CTRL(1)
            End If
            Return pvt_RSV_CTRL_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_RSV_CTRL_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("RSV_CTRL_1")
        End Set
    End Property

    ''' <summary>
    ''' Typed UInt16 like the rest, so this on/off-style setting accepts any value up to 65535.
    ''' Nothing in the setter restricts it to 0 or 1.
    ''' </summary>
    Public Property PT_EN_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_PT_EN_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_PT_EN_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("PT_EN_1")
        End Set
    End Property

    ''' <summary>
    ''' Like any control value of channel 1, ATT_BITS_1 reaches the device only through
    ''' write_CH_CTRL(1), which receives no value argument and must find this field itself.
    ''' </summary>
    Public Property ATT_BITS_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_ATT_BITS_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BITS_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("ATT_BITS_1")
        End Set
    End Property

    ''' <summary>
    ''' Returns pvt_PS_PHT_1 after the channel-1 control read. Like the others, it has no bias
    ''' counterpart call.
    ''' </summary>
    Public Property PS_PHT_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_PS_PHT_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_PHT_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("PS_PHT_1")
        End Set
    End Property

    ''' <summary>
    ''' Setting CH_MODE_1 while closed changes only the cache. A later set of any channel-1 control
    ''' while open calls write_CH_CTRL(1) and carries this cached state along with it.
    ''' </summary>
    Public Property CH_MODE_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_CH_MODE_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_CH_MODE_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("CH_MODE_1")
        End Set
    End Property

    Public Property LNA_MODE_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_LNA_MODE_1
        End Get
        Set(ByVal Value As UInt16)
            ' Stored first so that write_CH_CTRL(1), called with only the channel number, can
            ' reach the new LNA mode.
            pvt_LNA_MODE_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("LNA_MODE_1")
        End Set
    End Property

    Public Property PS_MODE_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_PS_MODE_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_MODE_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("PS_MODE_1")
        End Set
    End Property

    Public Property ATT_MODE_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_ATT_MODE_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_MODE_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("ATT_MODE_1")
        End Set
    End Property

    ''' <summary>
    ''' Each of the twelve channel-1 controls triggers its own read on get. Reading LNA_EN_1,
    ''' VGA_EN_1, PS_EN_1 and ATT_EN_1 in a row calls read_CH_CTRL(1) four times.
    ''' </summary>
    Public Property LNA_EN_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_LNA_EN_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_EN_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("LNA_EN_1")
        End Set
    End Property

    Public Property VGA_EN_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_VGA_EN_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_VGA_EN_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("VGA_EN_1")
        End Set
    End Property

    Public Property PS_EN_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_PS_EN_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_EN_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            NotifyPropertyChanged("PS_EN_1")
        End Set
    End Property

    ''' <summary>
    ''' The last channel-1 control. A new channel-1 control needs its own backing field, the
    ''' channel-1 read and write calls, and a matching notification name.
    ''' </summary>
    Public Property ATT_EN_1 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(1)
            End If
            Return pvt_ATT_EN_1
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_EN_1 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(1)
            End If
            ' The event fires after the write completes, so listeners see it only once the device
            ' call has returned without an exception, or right away when the interface is closed.
            NotifyPropertyChanged("ATT_EN_1")
        End Set
    End Property

    ''' <summary>
    ''' Channel 2 repeats the twelve-property channel-1 block. Only the suffix and the channel
    ''' argument 2 differ.
    ''' </summary>
    Public Property RSV_CTRL_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_RSV_CTRL_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_RSV_CTRL_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("RSV_CTRL_2")
        End Set
    End Property

    Public Property PT_EN_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_PT_EN_2
        End Get
        Set(ByVal Value As UInt16)
            ' No value is passed to write_CH_CTRL(2). The field set on the line above is what
            ' links this setter to the device write.
            pvt_PT_EN_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("PT_EN_2")
        End Set
    End Property

    Public Property ATT_BITS_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_ATT_BITS_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BITS_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("ATT_BITS_2")
        End Set
    End Property

    Public Property PS_PHT_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_PS_PHT_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_PHT_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("PS_PHT_2")
        End Set
    End Property

    ''' <summary>
    ''' Reading CH_MODE_2 while open refreshes through read_CH_CTRL(2) first, so two reads in a row
    ''' can differ if the device state changed between them.
    ''' </summary>
    Public Property CH_MODE_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_CH_MODE_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_CH_MODE_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("CH_MODE_2")
        End Set
    End Property

    Public Property LNA_MODE_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_LNA_MODE_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_MODE_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("LNA_MODE_2")
        End Set
    End Property

    Public Property PS_MODE_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_PS_MODE_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_MODE_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("PS_MODE_2")
        End Set
    End Property

    ''' <summary>
    ''' Follows the same store, conditional write, then notify order. Reordering it so the write
    ''' comes first would send the old value.
    ''' </summary>
    Public Property ATT_MODE_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_ATT_MODE_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_MODE_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("ATT_MODE_2")
        End Set
    End Property

    Public Property LNA_EN_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_LNA_EN_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_EN_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("LNA_EN_2")
        End Set
    End Property

    Public Property VGA_EN_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_VGA_EN_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_VGA_EN_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("VGA_EN_2")
        End Set
    End Property

    Public Property PS_EN_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_PS_EN_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_EN_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("PS_EN_2")
        End Set
    End Property

    ''' <summary>
    ''' If the interface closes between sets, later changes stay only in pvt_ATT_EN_2 until a set
    ''' while open triggers write_CH_CTRL(2).
    ''' </summary>
    Public Property ATT_EN_2 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(2)
            End If
            Return pvt_ATT_EN_2
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_EN_2 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(2)
            End If
            NotifyPropertyChanged("ATT_EN_2")
        End Set
    End Property

    ''' <summary>
    ''' Channel 3 again has all twelve control properties, routed through read_CH_CTRL(3) and
    ''' write_CH_CTRL(3).
    ''' </summary>
    Public Property RSV_CTRL_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_RSV_CTRL_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_RSV_CTRL_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("RSV_CTRL_3")
        End Set
    End Property

    Public Property PT_EN_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_PT_EN_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_PT_EN_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("PT_EN_3")
        End Set
    End Property

    Public Property ATT_BITS_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_ATT_BITS_3
        End Get
        Set(ByVal Value As UInt16)
            ' As a worked case, setting ATT_BITS_3 to 5 while open stores 5, calls
            ' write_CH_CTRL(3) and announces ATT_BITS_3. A following get calls read_CH_CTRL(3)
            ' before returning the field.
            pvt_ATT_BITS_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("ATT_BITS_3")
        End Set
    End Property

    Public Property PS_PHT_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_PS_PHT_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_PHT_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("PS_PHT_3")
        End Set
    End Property

    ''' <summary>
    ''' Has its own field, pvt_CH_MODE_3, independent of LNA_MODE_3, PS_MODE_3 and ATT_MODE_3. This
    ''' code never derives one mode from another.
    ''' </summary>
    Public Property CH_MODE_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_CH_MODE_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_CH_MODE_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("CH_MODE_3")
        End Set
    End Property

    Public Property LNA_MODE_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_LNA_MODE_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_MODE_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("LNA_MODE_3")
        End Set
    End Property

    Public Property PS_MODE_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_PS_MODE_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_MODE_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("PS_MODE_3")
        End Set
    End Property

    Public Property ATT_MODE_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_ATT_MODE_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_MODE_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("ATT_MODE_3")
        End Set
    End Property

    ''' <summary>
    ''' A failing read_CH_CTRL(3) makes this getter throw rather than fall back to the cached
    ''' pvt_LNA_EN_3.
    ''' </summary>
    Public Property LNA_EN_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_LNA_EN_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_LNA_EN_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("LNA_EN_3")
        End Set
    End Property

    Public Property VGA_EN_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_VGA_EN_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_VGA_EN_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("VGA_EN_3")
        End Set
    End Property

    Public Property PS_EN_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_PS_EN_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_EN_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("PS_EN_3")
        End Set
    End Property

    ''' <summary>
    ''' The final channel-3 control. It shares the channel-3 calls with the eleven properties above
    ''' it.
    ''' </summary>
    Public Property ATT_EN_3 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(3)
            End If
            Return pvt_ATT_EN_3
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_EN_3 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(3)
            End If
            NotifyPropertyChanged("ATT_EN_3")
        End Set
    End Property

    ''' <summary>
    ''' This file exposes only four control properties for channel 4: RSV_CTRL_4, PT_EN_4,
    ''' ATT_BITS_4 and PS_PHT_4, all through read_CH_CTRL(4) and write_CH_CTRL(4).
    ''' </summary>
    Public Property RSV_CTRL_4 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(4)
            End If
            Return pvt_RSV_CTRL_4
        End Get
        Set(ByVal Value As UInt16)
            pvt_RSV_CTRL_4 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(4)
            End If
            NotifyPropertyChanged("RSV_CTRL_4")
        End Set
    End Property

    Public Property PT_EN_4 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(4)
            End If
            Return pvt_PT_EN_4
        End Get
        Set(ByVal Value As UInt16)
            ' As on other channels, the field is stored before write_CH_CTRL(4), the only step
            ' that can carry PT_EN_4 to the device.
            pvt_PT_EN_4 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(4)
            End If
            NotifyPropertyChanged("PT_EN_4")
        End Set
    End Property

    Public Property ATT_BITS_4 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(4)
            End If
            Return pvt_ATT_BITS_4
        End Get
        Set(ByVal Value As UInt16)
            pvt_ATT_BITS_4 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(4)
            End If
            NotifyPropertyChanged("ATT_BITS_4")
        End Set
    End Property

    ''' <summary>
    ''' Returns pvt_PS_PHT_4 after the channel-4 control read when open, or the last stored value
    ''' when closed.
    ''' </summary>
    Public Property PS_PHT_4 As UInt16
        Get
            If IoInterface.IsOpen Then
                read_CH_CTRL(4)
            End If
            Return pvt_PS_PHT_4
        End Get
        Set(ByVal Value As UInt16)
            pvt_PS_PHT_4 = Value
            If IoInterface.IsOpen Then
                write_CH_CTRL(4)
            End If
            ' Raised even when the interface is closed, so a bound view shows the new PS_PHT_4
            ' value before the device has received it.
            NotifyPropertyChanged("PS_PHT_4")
        End Set
    End Property


#End Region
End Class
