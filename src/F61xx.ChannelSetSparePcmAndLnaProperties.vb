' Exposes bit fields of the CH_SET, CH_SPARE, PCM_CTRL, PCM_DATA and LNA_IREF registers as UInt16
' properties, each backed by a pvt_ field of the same name. Each getter refreshes the cache
' through the register's read routine when IoInterface is open, then returns the cached field.
' Each setter stores the value, writes the register when the interface is open, and raises a
' change notification. Properties that share a register call the same read and write routine with
' the same index. write_ADC_CTRL and write_ADC_TEST fetch their fields and register address by
' reflection, pack them into one payload for WriteRegister, and return the name and value pairs
' they used.
Imports System.ComponentModel

Partial Public Class F61xx
    Implements INotifyPropertyChanged

    '============================================================================
    ' Register: CH_SET
    '============================================================================
    Public Property LNA_SW_13 As UInt16
        Get
            ' The device is read on every get while the interface is open. Reading LNA_SW_13,
            ' RSV_CH_SET_13 and CH_PWD_13 one after another therefore calls read_CH_SET(13) three
            ' times.
            If IoInterface.IsOpen Then read_CH_SET(13)
            Return pvt_LNA_SW_13
        End Get
        Set(ByVal value As UInt16)
            ' The field is assigned before write_CH_SET runs because the write call receives only
            ' the index 13, not the new value.
            pvt_LNA_SW_13 = value
            ' With the interface closed, only the cached field changes and the device is not
            ' touched. The notification below still fires, so bound views show a value the device
            ' has not received.
            If IoInterface.IsOpen Then write_CH_SET(13)
            ' The property name is passed as a literal string. Renaming the property without
            ' editing this string leaves listeners watching the old name.
            NotifyPropertyChanged("LNA_SW_13")
        End Set
    End Property
    Public Property RSV_CH_SET_13 As UInt16
        Get
            ' RSV_CH_SET_13 uses the same index 13 as LNA_SW_13 and CH_PWD_13. A get of any of the
            ' three goes through the same read_CH_SET(13) call.
            If IoInterface.IsOpen Then read_CH_SET(13)
            Return pvt_RSV_CH_SET_13
        End Get
        Set(ByVal value As UInt16)
            ' There is no range check, so any UInt16 is kept in the field. How much of it reaches
            ' the device is decided inside write_CH_SET.
            pvt_RSV_CH_SET_13 = value
            If IoInterface.IsOpen Then write_CH_SET(13)
            NotifyPropertyChanged("RSV_CH_SET_13")
        End Set
    End Property
    Public Property CH_PWD_13 As UInt16
        Get
            ' CH_PWD_13 is the last channel 13 field here. The same get pattern follows for every
            ' field of channels 14 to 16.
            If IoInterface.IsOpen Then read_CH_SET(13)
            Return pvt_CH_PWD_13
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_13 = value
            ' Each setter issues its own write. Changing all three channel 13 fields results in
            ' three separate write_CH_SET(13) calls, one per assignment.
            If IoInterface.IsOpen Then write_CH_SET(13)
            NotifyPropertyChanged("CH_PWD_13")
        End Set
    End Property
    ''' <summary>
    ''' Channel 14 starts here. PS_SET_14, VGA_SET_14, LNA_SW_14, RSV_CH_SET_14 and CH_PWD_14 all
    ''' pass index 14, and channels 15 and 16 repeat this five-field layout with their own index.
    ''' </summary>
    Public Property PS_SET_14 As UInt16
        Get
            ' The index equals the numeric suffix of the property name. When adding a channel, the
            ' getter index, the setter index and the notification string must all carry the same
            ' number, since nothing checks them against each other.
            If IoInterface.IsOpen Then read_CH_SET(14)
            Return pvt_PS_SET_14
        End Get
        Set(ByVal value As UInt16)
            ' Setting PS_SET_14 writes register index 14, the same index every other channel 14
            ' setter uses.
            pvt_PS_SET_14 = value
            If IoInterface.IsOpen Then write_CH_SET(14)
            NotifyPropertyChanged("PS_SET_14")
        End Set
    End Property
    Public Property VGA_SET_14 As UInt16
        Get
            ' A value bound to VGA_SET_14 in a view is re-read from the device each time the
            ' binding queries it while the interface is open.
            If IoInterface.IsOpen Then read_CH_SET(14)
            Return pvt_VGA_SET_14
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_SET_14 = value
            ' Setting VGA_SET_14 and then PS_SET_14 produces two write_CH_SET(14) calls. The first
            ' is sent before PS_SET_14 holds its new value.
            If IoInterface.IsOpen Then write_CH_SET(14)
            NotifyPropertyChanged("VGA_SET_14")
        End Set
    End Property
    Public Property LNA_SW_14 As UInt16
        Get
            ' LNA_SW_14 follows the same read-then-return order. The returned value is the field
            ' after the refresh, not the value read before it.
            If IoInterface.IsOpen Then read_CH_SET(14)
            Return pvt_LNA_SW_14
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_14 = value
            ' The write goes to index 14 even though the value is stored only in pvt_LNA_SW_14.
            If IoInterface.IsOpen Then write_CH_SET(14)
            NotifyPropertyChanged("LNA_SW_14")
        End Set
    End Property
    Public Property RSV_CH_SET_14 As UInt16
        Get
            ' The reserved field is readable and writable like the named ones.
            If IoInterface.IsOpen Then read_CH_SET(14)
            Return pvt_RSV_CH_SET_14
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_14 = value
            If IoInterface.IsOpen Then write_CH_SET(14)
            NotifyPropertyChanged("RSV_CH_SET_14")
        End Set
    End Property
    Public Property CH_PWD_14 As UInt16
        Get
            ' CH_PWD_14 reads through index 14, like the other channel 14 fields.
            If IoInterface.IsOpen Then read_CH_SET(14)
            Return pvt_CH_PWD_14
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_14 = value
            If IoInterface.IsOpen Then write_CH_SET(14)
            NotifyPropertyChanged("CH_PWD_14")
        End Set
    End Property
    ''' <summary>
    ''' Channel 15 uses index 15 for all five of its fields.
    ''' </summary>
    Public Property PS_SET_15 As UInt16
        Get
            ' If the interface is closed, this returns whatever was last stored by the setter or
            ' by an earlier read.
            If IoInterface.IsOpen Then read_CH_SET(15)
            Return pvt_PS_SET_15
        End Get
        Set(ByVal value As UInt16)
            ' The value is cached even when no device is attached. A later open does not push it
            ' by itself; it reaches the device only through a later write_CH_SET(15) call.
            pvt_PS_SET_15 = value
            If IoInterface.IsOpen Then write_CH_SET(15)
            NotifyPropertyChanged("PS_SET_15")
        End Set
    End Property
    Public Property VGA_SET_15 As UInt16
        Get
            ' VGA_SET_15 refreshes through read_CH_SET(15), the same call as every channel 15
            ' getter.
            If IoInterface.IsOpen Then read_CH_SET(15)
            Return pvt_VGA_SET_15
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_SET_15 = value
            If IoInterface.IsOpen Then write_CH_SET(15)
            NotifyPropertyChanged("VGA_SET_15")
        End Set
    End Property
    Public Property LNA_SW_15 As UInt16
        Get
            ' LNA_SW_15 reads through the same index 15 call as the rest of channel 15.
            If IoInterface.IsOpen Then read_CH_SET(15)
            Return pvt_LNA_SW_15
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_15 = value
            If IoInterface.IsOpen Then write_CH_SET(15)
            NotifyPropertyChanged("LNA_SW_15")
        End Set
    End Property
    Public Property RSV_CH_SET_15 As UInt16
        Get
            ' RSV_CH_SET_15 shares read_CH_SET(15) with the other channel 15 fields.
            If IoInterface.IsOpen Then read_CH_SET(15)
            Return pvt_RSV_CH_SET_15
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_15 = value
            If IoInterface.IsOpen Then write_CH_SET(15)
            NotifyPropertyChanged("RSV_CH_SET_15")
        End Set
    End Property
    Public Property CH_PWD_15 As UInt16
        Get
            ' CH_PWD_15 closes channel 15. Its get still triggers a full read_CH_SET(15).
            If IoInterface.IsOpen Then read_CH_SET(15)
            Return pvt_CH_PWD_15
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_15 = value
            If IoInterface.IsOpen Then write_CH_SET(15)
            NotifyPropertyChanged("CH_PWD_15")
        End Set
    End Property
    ''' <summary>
    ''' Channel 16 is the highest CH_SET index handled here. All five of its fields pass 16.
    ''' </summary>
    Public Property PS_SET_16 As UInt16
        Get
            If IoInterface.IsOpen Then read_CH_SET(16)
            Return pvt_PS_SET_16
        End Get
        Set(ByVal value As UInt16)
            ' The setter raises the notification after the write. Listeners run only once
            ' write_CH_SET(16) has returned, or immediately if the interface is closed.
            pvt_PS_SET_16 = value
            If IoInterface.IsOpen Then write_CH_SET(16)
            NotifyPropertyChanged("PS_SET_16")
        End Set
    End Property
    Public Property VGA_SET_16 As UInt16
        Get
            ' VGA_SET_16 refreshes through read_CH_SET(16).
            If IoInterface.IsOpen Then read_CH_SET(16)
            Return pvt_VGA_SET_16
        End Get
        Set(ByVal value As UInt16)
            pvt_VGA_SET_16 = value
            If IoInterface.IsOpen Then write_CH_SET(16)
            NotifyPropertyChanged("VGA_SET_16")
        End Set
    End Property
    Public Property LNA_SW_16 As UInt16
        Get
            ' LNA_SW_16 refreshes through the same index 16 call.
            If IoInterface.IsOpen Then read_CH_SET(16)
            Return pvt_LNA_SW_16
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_SW_16 = value
            If IoInterface.IsOpen Then write_CH_SET(16)
            NotifyPropertyChanged("LNA_SW_16")
        End Set
    End Property
    Public Property RSV_CH_SET_16 As UInt16
        Get
            ' RSV_CH_SET_16 refreshes through read_CH_SET(16) like its neighbours.
            If IoInterface.IsOpen Then read_CH_SET(16)
            Return pvt_RSV_CH_SET_16
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_CH_SET_16 = value
            If IoInterface.IsOpen Then write_CH_SET(16)
            NotifyPropertyChanged("RSV_CH_SET_16")
        End Set
    End Property
    Public Property CH_PWD_16 As UInt16
        Get
            ' CH_PWD_16 is the last CH_SET field in this set.
            If IoInterface.IsOpen Then read_CH_SET(16)
            Return pvt_CH_PWD_16
        End Get
        Set(ByVal value As UInt16)
            pvt_CH_PWD_16 = value
            If IoInterface.IsOpen Then write_CH_SET(16)
            NotifyPropertyChanged("CH_PWD_16")
        End Set
    End Property

    '============================================================================
    ' Register: CH_SPARE
    '============================================================================
    Public Property RSV_SPARE_1 As UInt16
        Get
            ' CH_SPARE runs from index 1 to 16 with one property per index here. A get or set of
            ' RSV_SPARE_n touches only read_CH_SPARE(n) or write_CH_SPARE(n).
            If IoInterface.IsOpen Then read_CH_SPARE(1)
            Return pvt_RSV_SPARE_1
        End Get
        Set(ByVal value As UInt16)
            ' Although named reserved, this property has a setter. It forwards any UInt16 to
            ' write_CH_SPARE(1) without a range check.
            pvt_RSV_SPARE_1 = value
            If IoInterface.IsOpen Then write_CH_SPARE(1)
            NotifyPropertyChanged("RSV_SPARE_1")
        End Set
    End Property
    Public Property RSV_SPARE_2 As UInt16
        Get
            ' Index 2 is read on every get while open, like every other spare.
            If IoInterface.IsOpen Then read_CH_SPARE(2)
            Return pvt_RSV_SPARE_2
        End Get
        Set(ByVal value As UInt16)
            ' RSV_SPARE_2 follows the same setter order: store, write if open, then notify.
            pvt_RSV_SPARE_2 = value
            If IoInterface.IsOpen Then write_CH_SPARE(2)
            NotifyPropertyChanged("RSV_SPARE_2")
        End Set
    End Property
    Public Property RSV_SPARE_3 As UInt16
        Get
            If IoInterface.IsOpen Then read_CH_SPARE(3)
            Return pvt_RSV_SPARE_3
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_3 = value
            If IoInterface.IsOpen Then write_CH_SPARE(3)
            NotifyPropertyChanged("RSV_SPARE_3")
        End Set
    End Property
    Public Property RSV_SPARE_4 As UInt16
        Get
            ' Reading all sixteen spares one by one issues sixteen separate read_CH_SPARE calls
            ' while the interface is open.
            If IoInterface.IsOpen Then read_CH_SPARE(4)
            Return pvt_RSV_SPARE_4
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_4 = value
            If IoInterface.IsOpen Then write_CH_SPARE(4)
            NotifyPropertyChanged("RSV_SPARE_4")
        End Set
    End Property
    Public Property RSV_SPARE_5 As UInt16
        Get
            If IoInterface.IsOpen Then read_CH_SPARE(5)
            Return pvt_RSV_SPARE_5
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_5 = value
            If IoInterface.IsOpen Then write_CH_SPARE(5)
            NotifyPropertyChanged("RSV_SPARE_5")
        End Set
    End Property
    Public Property RSV_SPARE_6 As UInt16
        Get
            ' RSV_SPARE_6 passes index 6 to read_CH_SPARE.
            If IoInterface.IsOpen Then read_CH_SPARE(6)
            Return pvt_RSV_SPARE_6
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_6 = value
            If IoInterface.IsOpen Then write_CH_SPARE(6)
            NotifyPropertyChanged("RSV_SPARE_6")
        End Set
    End Property
    Public Property RSV_SPARE_7 As UInt16
        Get
            If IoInterface.IsOpen Then read_CH_SPARE(7)
            Return pvt_RSV_SPARE_7
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_7 = value
            If IoInterface.IsOpen Then write_CH_SPARE(7)
            NotifyPropertyChanged("RSV_SPARE_7")
        End Set
    End Property
    Public Property RSV_SPARE_8 As UInt16
        Get
            ' RSV_SPARE_8 passes index 8.
            If IoInterface.IsOpen Then read_CH_SPARE(8)
            Return pvt_RSV_SPARE_8
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_8 = value
            If IoInterface.IsOpen Then write_CH_SPARE(8)
            NotifyPropertyChanged("RSV_SPARE_8")
        End Set
    End Property
    Public Property RSV_SPARE_9 As UInt16
        Get
            If IoInterface.IsOpen Then read_CH_SPARE(9)
            Return pvt_RSV_SPARE_9
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_9 = value
            If IoInterface.IsOpen Then write_CH_SPARE(9)
            NotifyPropertyChanged("RSV_SPARE_9")
        End Set
    End Property
    Public Property RSV_SPARE_10 As UInt16
        Get
            ' RSV_SPARE_10 passes index 10.
            If IoInterface.IsOpen Then read_CH_SPARE(10)
            Return pvt_RSV_SPARE_10
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_10 = value
            If IoInterface.IsOpen Then write_CH_SPARE(10)
            NotifyPropertyChanged("RSV_SPARE_10")
        End Set
    End Property
    Public Property RSV_SPARE_11 As UInt16
        Get
            If IoInterface.IsOpen Then read_CH_SPARE(11)
            Return pvt_RSV_SPARE_11
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_11 = value
            If IoInterface.IsOpen Then write_CH_SPARE(11)
            NotifyPropertyChanged("RSV_SPARE_11")
        End Set
    End Property
    Public Property RSV_SPARE_12 As UInt16
        Get
            ' RSV_SPARE_12 passes index 12.
            If IoInterface.IsOpen Then read_CH_SPARE(12)
            Return pvt_RSV_SPARE_12
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_12 = value
            If IoInterface.IsOpen Then write_CH_SPARE(12)
            NotifyPropertyChanged("RSV_SPARE_12")
        End Set
    End Property
    Public Property RSV_SPARE_13 As UInt16
        Get
            If IoInterface.IsOpen Then read_CH_SPARE(13)
            Return pvt_RSV_SPARE_13
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_13 = value
            If IoInterface.IsOpen Then write_CH_SPARE(13)
            NotifyPropertyChanged("RSV_SPARE_13")
        End Set
    End Property
    Public Property RSV_SPARE_14 As UInt16
        Get
            ' RSV_SPARE_14 passes index 14.
            If IoInterface.IsOpen Then read_CH_SPARE(14)
            Return pvt_RSV_SPARE_14
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_14 = value
            If IoInterface.IsOpen Then write_CH_SPARE(14)
            NotifyPropertyChanged("RSV_SPARE_14")
        End Set
    End Property
    Public Property RSV_SPARE_15 As UInt16
        Get
            If IoInterface.IsOpen Then read_CH_SPARE(15)
            Return pvt_RSV_SPARE_15
        End Get
        Set(ByVal value As UInt16)
            pvt_RSV_SPARE_15 = value
            If IoInterface.IsOpen Then write_CH_SPARE(15)
            NotifyPropertyChanged("RSV_SPARE_15")
        End Set
    End Property
    Public Property RSV_SPARE_16 As UInt16
        Get
            ' Index 16 is the last spare.
            If IoInterface.IsOpen Then read_CH_SPARE(16)
            Return pvt_RSV_SPARE_16
        End Get
        Set(ByVal value As UInt16)
            ' The value reaches write_CH_SPARE(16) through the field, which is assigned first.
            pvt_RSV_SPARE_16 = value
            If IoInterface.IsOpen Then write_CH_SPARE(16)
            NotifyPropertyChanged("RSV_SPARE_16")
        End Set
    End Property

    '============================================================================
    ' Register: PCM_CTRL
    '============================================================================
    Public ReadOnly Property RSV_PCM_CTRL As UInt16
        Get
            ' RSV_PCM_CTRL has no setter, so its field changes only through read_PCM_CTRL or other
            ' code in the class. The get still forces a device read when the interface is open.
            If IoInterface.IsOpen Then read_PCM_CTRL()
            Return pvt_RSV_PCM_CTRL
        End Get
    End Property
    Public Property PCM_CLK_DIV As UInt16
        Get
            ' PCM_CTRL takes no index. RSV_PCM_CTRL, PCM_CLK_DIV, PCM_CH_SEL and PCM_START all
            ' share read_PCM_CTRL and write_PCM_CTRL.
            If IoInterface.IsOpen Then read_PCM_CTRL()
            Return pvt_PCM_CLK_DIV
        End Get
        Set(ByVal value As UInt16)
            ' Each PCM_CTRL setter issues its own write_PCM_CTRL. Setting PCM_CLK_DIV and then
            ' PCM_CH_SEL gives two device writes, and the first is sent before PCM_CH_SEL changes.
            pvt_PCM_CLK_DIV = value
            If IoInterface.IsOpen Then write_PCM_CTRL()
            NotifyPropertyChanged("PCM_CLK_DIV")
        End Set
    End Property
    Public Property PCM_CH_SEL As UInt16
        Get
            If IoInterface.IsOpen Then read_PCM_CTRL()
            Return pvt_PCM_CH_SEL
        End Get
        Set(ByVal value As UInt16)
            ' Set PCM_CH_SEL before PCM_START when both change. Otherwise the write issued for
            ' PCM_START is sent while PCM_CH_SEL still holds its old value.
            pvt_PCM_CH_SEL = value
            If IoInterface.IsOpen Then write_PCM_CTRL()
            NotifyPropertyChanged("PCM_CH_SEL")
        End Set
    End Property
    Public Property PCM_START As UInt16
        Get
            If IoInterface.IsOpen Then read_PCM_CTRL()
            Return pvt_PCM_START
        End Get
        Set(ByVal value As UInt16)
            ' PCM_START is written as soon as it is assigned. Any clock divider or channel setting
            ' meant to apply to it must already be set.
            pvt_PCM_START = value
            If IoInterface.IsOpen Then write_PCM_CTRL()
            NotifyPropertyChanged("PCM_START")
        End Set
    End Property

    '============================================================================
    ' Register: PCM_DATA
    '============================================================================
    Public ReadOnly Property RSV_PCM_DATA_1 As UInt16
        Get
            ' PCM_DATA has indices 1 to 3. Each index has a reserved part and a data part, and all
            ' six properties are read-only.
            If IoInterface.IsOpen Then read_PCM_DATA(1)
            Return pvt_RSV_PCM_DATA_1
        End Get
    End Property
    Public ReadOnly Property PCM_DATA_1 As UInt16
        Get
            ' Reading RSV_PCM_DATA_1 and then PCM_DATA_1 calls read_PCM_DATA(1) twice, once per
            ' get.
            If IoInterface.IsOpen Then read_PCM_DATA(1)
            Return pvt_PCM_DATA_1
        End Get
    End Property
    Public ReadOnly Property RSV_PCM_DATA_2 As UInt16
        Get
            ' Index 2 is refreshed independently of index 1.
            If IoInterface.IsOpen Then read_PCM_DATA(2)
            Return pvt_RSV_PCM_DATA_2
        End Get
    End Property
    Public ReadOnly Property PCM_DATA_2 As UInt16
        Get
            ' With the interface closed, this returns whatever the last read_PCM_DATA(2) left in
            ' the field.
            If IoInterface.IsOpen Then read_PCM_DATA(2)
            Return pvt_PCM_DATA_2
        End Get
    End Property
    Public ReadOnly Property RSV_PCM_DATA_3 As UInt16
        Get
            If IoInterface.IsOpen Then read_PCM_DATA(3)
            Return pvt_RSV_PCM_DATA_3
        End Get
    End Property
    Public ReadOnly Property PCM_DATA_3 As UInt16
        Get
            ' Index 3 is the last PCM_DATA entry.
            If IoInterface.IsOpen Then read_PCM_DATA(3)
            Return pvt_PCM_DATA_3
        End Get
    End Property

    '============================================================================
    ' Register: LNA_IREF_1
    '============================================================================
    Public ReadOnly Property RSV_LNA_IREF_1 As UInt16
        Get
            ' Each of LNA_IREF_1 to LNA_IREF_4 has its own read and write routine, with no index
            ' argument. Each also has a read-only reserved property.
            If IoInterface.IsOpen Then read_LNA_IREF_1()
            Return pvt_RSV_LNA_IREF_1
        End Get
    End Property
    Public Property LNA_IREF_SHUTDOWN As UInt16
        Get
            ' LNA_IREF_SHUTDOWN and LNA_IREF_CONT_1 both go through read_LNA_IREF_1, so reading
            ' both costs two reads.
            If IoInterface.IsOpen Then read_LNA_IREF_1()
            Return pvt_LNA_IREF_SHUTDOWN
        End Get
        Set(ByVal value As UInt16)
            ' Setting LNA_IREF_SHUTDOWN and then LNA_IREF_CONT_1 sends two write_LNA_IREF_1 calls,
            ' in that order.
            pvt_LNA_IREF_SHUTDOWN = value
            If IoInterface.IsOpen Then write_LNA_IREF_1()
            NotifyPropertyChanged("LNA_IREF_SHUTDOWN")
        End Set
    End Property
    Public Property LNA_IREF_CONT_1 As UInt16
        Get
            ' LNA_IREF_CONT_1 refreshes through read_LNA_IREF_1, like LNA_IREF_SHUTDOWN.
            If IoInterface.IsOpen Then read_LNA_IREF_1()
            Return pvt_LNA_IREF_CONT_1
        End Get
        Set(ByVal value As UInt16)
            pvt_LNA_IREF_CONT_1 = value
            If IoInterface.IsOpen Then write_LNA_IREF_1()
            NotifyPropertyChanged("LNA_IREF_CONT_1")
        End Set
    End Property

    '============================================================================
    ' Register: LNA_IREF_2
    '============================================================================
    Public ReadOnly Property RSV_LNA_IREF_2 As UInt16
        Get
            ' LNA_IREF_2 holds LNA_IREF_MULT and LNA_IREF_CONT_2 besides the reserved part.
            If IoInterface.IsOpen Then read_LNA_IREF_2()
            Return pvt_RSV_LNA_IREF_2
        End Get
    End Property
    Public Property LNA_IREF_MULT As UInt16
        Get
            If IoInterface.IsOpen Then read_LNA_IREF_2()
            Return pvt_LNA_IREF_MULT
        End Get
        Set(ByVal value As UInt16)
            ' The value is stored before write_LNA_IREF_2 runs, since that call takes no argument.
            pvt_LNA_IREF_MULT = value
            If IoInterface.IsOpen Then write_LNA_IREF_2()
            NotifyPropertyChanged("LNA_IREF_MULT")
        End Set
    End Property
    Public Property LNA_IREF_CONT_2 As UInt16
        Get
            If IoInterface.IsOpen Then read_LNA_IREF_2()
            Return pvt_LNA_IREF_CONT_2
        End Get
        Set(ByVal value As UInt16)
            ' Setting LNA_IREF_CONT_2 writes the same LNA_IREF_2 register as LNA_IREF_MULT.
            pvt_LNA_IREF_CONT_2 = value
            If IoInterface.IsOpen Then write_LNA_IREF_2()
            NotifyPropertyChanged("LNA_IREF_CONT_2")
        End Set
    End Property

    '============================================================================
    ' Register: LNA_IREF_3
    '============================================================================
    Public ReadOnly Property RSV_LNA_IREF_3 As UInt16
        Get
            ' LNA_IREF_3 exposes only LNA_IREF_CONT_3 besides the reserved part.
            If IoInterface.IsOpen Then read_LNA_IREF_3()
            Return pvt_RSV_LNA_IREF_3
        End Get
    End Property
    Public Property LNA_IREF_CONT_3 As UInt16
        Get
            If IoInterface.IsOpen Then read_LNA_IREF_3()
            Return pvt_LNA_IREF_CONT_3
        End Get
        Set(ByVal value As UInt16)
            ' Setting LNA_IREF_CONT_3 calls write_LNA_IREF_3.
            pvt_LNA_IREF_CONT_3 = value
            If IoInterface.IsOpen Then write_LNA_IREF_3()
            NotifyPropertyChanged("LNA_IREF_CONT_3")
        End Set
    End Property

    '============================================================================
    ' Register: LNA_IREF_4
    '============================================================================
    Public ReadOnly Property RSV_LNA_IREF_4 As UInt16
        Get
            ' LNA_IREF_4 mirrors LNA_IREF_3 with one control field and one reserved part.
            If IoInterface.IsOpen Then read_LNA_IREF_4()
            Return pvt_RSV_LNA_IREF_4
        End Get
    End Property
    Public Property LNA_IREF_CONT_4 As UInt16
        Get
            If IoInterface.IsOpen Then read_LNA_IREF_4()
            Return pvt_LNA_IREF_CONT_4
        End Get
        Set(ByVal value As UInt16)
            ' Setting LNA_IREF_CONT_4 calls write_LNA_IREF_4, then notifies listeners.
            pvt_LNA_IREF_CONT_4 = value
            If IoInterface.IsOpen Then write_LNA_IREF_4()
            NotifyPropertyChanged("LNA_IREF_CONT_4")
        End Set
    End Property

    ''' <summary>
    ''' Packs ADC_CTRL from six pvt_ fields and sends it, without checking IoInterface.IsOpen first.
    ''' The returned list starts with ("REGISTER", address), followed by one pair per field holding
    ''' the field's raw, unmasked value.
    ''' </summary>
    Public Function write_ADC_CTRL() As List(Of KeyValuePair(Of String, UInt16))

        Dim retval As New List(Of KeyValuePair(Of String, UInt16))

        Dim REG_ADC_CTRL_ADDR_Type As Type = meType
        ' The address comes from the REG_ADC_CTRL_ADDR property, found by reflection with public
        ' and non-public instance flags. If that property is absent, GetProperty returns Nothing
        ' and the next line throws.
        Dim REG_ADC_CTRL_ADDR_PropInfo As System.Reflection.PropertyInfo = REG_ADC_CTRL_ADDR_Type.GetProperty("REG_ADC_CTRL_ADDR", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The value is converted to Byte for WriteRegister and widened back to UInt16 for the list
        ' entry.
        Dim REG_ADC_CTRL_ADDR As Byte = CType(REG_ADC_CTRL_ADDR_PropInfo.GetValue(Me), Byte)
        retval.Add(New KeyValuePair(Of String, UInt16)("REGISTER", REG_ADC_CTRL_ADDR))

        '============================================================================
        ' bit: ADC CTRL - OSC_EN
        '============================================================================
        Dim OSC_EN_Type As Type = meType
        ' Fields are found by their exact pvt_ names. Renaming a backing field without updating
        ' this string makes GetField return Nothing, and the method throws before anything is
        ' written.
        Dim OSC_EN_FieldInfo As System.Reflection.FieldInfo = OSC_EN_Type.GetField("pvt_OSC_EN", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The boxed field value is converted to UShort for the list. The payload below calls
        ' GetValue again rather than reusing this variable.
        Dim OSC_EN As UShort = CType(OSC_EN_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("OSC_EN", OSC_EN))

        '============================================================================
        ' bit: ADC CTRL - OSC_FREQ
        '============================================================================
        Dim OSC_FREQ_Type As Type = meType
        ' OSC_FREQ gets two bits (11 and 12). The list keeps the unmasked value, so a stored 5 is
        ' reported as 5 while only 5 And 3 = 1 is packed, giving 2048.
        Dim OSC_FREQ_FieldInfo As System.Reflection.FieldInfo = OSC_FREQ_Type.GetField("pvt_OSC_FREQ", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim OSC_FREQ As UShort = CType(OSC_FREQ_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("OSC_FREQ", OSC_FREQ))

        '============================================================================
        ' bit: ADC CTRL - RSV_ADC_CTRL1
        '============================================================================
        Dim RSV_ADC_CTRL1_Type As Type = meType
        ' RSV_ADC_CTRL1 fills bits 0 to 7, the widest field in this register.
        Dim RSV_ADC_CTRL1_FieldInfo As System.Reflection.FieldInfo = RSV_ADC_CTRL1_Type.GetField("pvt_RSV_ADC_CTRL1", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim RSV_ADC_CTRL1 As UShort = CType(RSV_ADC_CTRL1_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("RSV_ADC_CTRL1", RSV_ADC_CTRL1))

        '============================================================================
        ' bit: ADC CTRL - RSV_ADC_CTRL2
        '============================================================================
        Dim RSV_ADC_CTRL2_Type As Type = meType
        ' RSV_ADC_CTRL2 fills the top three bits, 13 to 15.
        Dim RSV_ADC_CTRL2_FieldInfo As System.Reflection.FieldInfo = RSV_ADC_CTRL2_Type.GetField("pvt_RSV_ADC_CTRL2", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim RSV_ADC_CTRL2 As UShort = CType(RSV_ADC_CTRL2_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("RSV_ADC_CTRL2", RSV_ADC_CTRL2))

        '============================================================================
        ' bit: ADC CTRL - TEMP
        '============================================================================
        Dim TEMP_Type As Type = meType
        ' TEMP is a single bit at position 8.
        Dim TEMP_FieldInfo As System.Reflection.FieldInfo = TEMP_Type.GetField("pvt_TEMP", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim TEMP As UShort = CType(TEMP_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("TEMP", TEMP))

        '============================================================================
        ' bit: ADC CTRL - TEST_MUX
        '============================================================================
        Dim TEST_MUX_Type As Type = meType
        ' TEST_MUX is a single bit at position 9, between TEMP and OSC_EN.
        Dim TEST_MUX_FieldInfo As System.Reflection.FieldInfo = TEST_MUX_Type.GetField("pvt_TEST_MUX", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim TEST_MUX As UShort = CType(TEST_MUX_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("TEST_MUX", TEST_MUX))

        ' Fields are masked to their widths and shifted into disjoint ranges, so + acts like Or:
        ' bits 0-7 RSV_ADC_CTRL1, 8 TEMP, 9 TEST_MUX, 10 OSC_EN, 11-12 OSC_FREQ, 13-15
        ' RSV_ADC_CTRL2. Example: OSC_EN=1 and OSC_FREQ=2, others 0, gives 1024 + 4096 = 5120
        ' (&H1400).
        Dim payload As UInt32 = CType(
            ((CType((OSC_EN_FieldInfo.GetValue(Me)), UInt32) And &H1UI) << 10) +
            ((CType((OSC_FREQ_FieldInfo.GetValue(Me)), UInt32) And &H3UI) << 11) +
            ((CType((RSV_ADC_CTRL1_FieldInfo.GetValue(Me)), UInt32) And &HFFUI) << 0) +
            ((CType((RSV_ADC_CTRL2_FieldInfo.GetValue(Me)), UInt32) And &H7UI) << 13) +
            ((CType((TEMP_FieldInfo.GetValue(Me)), UInt32) And &H1UI) << 8) +
            ((CType((TEST_MUX_FieldInfo.GetValue(Me)), UInt32) And &H1UI) << 9) + 0UI, UInt32)
        ' The register is written before the list is returned. If WriteRegister throws, the caller
        ' gets no list.
        Call Me.WriteRegister(REG_ADC_CTRL_ADDR, payload, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        Return retval
    End Function
    ''' <summary>
    ''' Packs ADC_TEST the same way as write_ADC_CTRL: address first in the list, then the raw field
    ''' values, then one WriteRegister call with no IsOpen check.
    ''' </summary>
    Public Function write_ADC_TEST() As List(Of KeyValuePair(Of String, UInt16))

        Dim retval As New List(Of KeyValuePair(Of String, UInt16))

        Dim REG_ADC_TEST_ADDR_Type As Type = meType
        ' The address property is found by name. A missing REG_ADC_TEST_ADDR property makes
        ' GetValue fail on Nothing.
        Dim REG_ADC_TEST_ADDR_PropInfo As System.Reflection.PropertyInfo = REG_ADC_TEST_ADDR_Type.GetProperty("REG_ADC_TEST_ADDR", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim REG_ADC_TEST_ADDR As Byte = CType(REG_ADC_TEST_ADDR_PropInfo.GetValue(Me), Byte)
        retval.Add(New KeyValuePair(Of String, UInt16)("REGISTER", REG_ADC_TEST_ADDR))

        '============================================================================
        ' bit: ADC TEST - ADC_I_X2
        '============================================================================
        Dim ADC_I_X2_Type As Type = meType
        ' ADC_I_X2 is bit 0 of the payload.
        Dim ADC_I_X2_FieldInfo As System.Reflection.FieldInfo = ADC_I_X2_Type.GetField("pvt_ADC_I_X2", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim ADC_I_X2 As UShort = CType(ADC_I_X2_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("ADC_I_X2", ADC_I_X2))

        '============================================================================
        ' bit: ADC TEST - AOUT_EN
        '============================================================================
        Dim AOUT_EN_Type As Type = meType
        ' AOUT_EN is bit 3.
        Dim AOUT_EN_FieldInfo As System.Reflection.FieldInfo = AOUT_EN_Type.GetField("pvt_AOUT_EN", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim AOUT_EN As UShort = CType(AOUT_EN_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("AOUT_EN", AOUT_EN))

        '============================================================================
        ' bit: ADC TEST - AOUT_SEL
        '============================================================================
        Dim AOUT_SEL_Type As Type = meType
        ' AOUT_SEL takes two bits, 4 and 5. A stored 6 is packed as 6 And 3 = 2, giving 32, while
        ' the list still shows 6.
        Dim AOUT_SEL_FieldInfo As System.Reflection.FieldInfo = AOUT_SEL_Type.GetField("pvt_AOUT_SEL", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim AOUT_SEL As UShort = CType(AOUT_SEL_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("AOUT_SEL", AOUT_SEL))

        '============================================================================
        ' bit: ADC TEST - CHOPPER_EN
        '============================================================================
        Dim CHOPPER_EN_Type As Type = meType
        ' CHOPPER_EN is bit 1.
        Dim CHOPPER_EN_FieldInfo As System.Reflection.FieldInfo = CHOPPER_EN_Type.GetField("pvt_CHOPPER_EN", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim CHOPPER_EN As UShort = CType(CHOPPER_EN_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("CHOPPER_EN", CHOPPER_EN))

        '============================================================================
        ' bit: ADC TEST - RSV_ADC_TEST
        '============================================================================
        Dim RSV_ADC_TEST_Type As Type = meType
        ' RSV_ADC_TEST takes the ten bits from 6 to 15 (mask &H3FF).
        Dim RSV_ADC_TEST_FieldInfo As System.Reflection.FieldInfo = RSV_ADC_TEST_Type.GetField("pvt_RSV_ADC_TEST", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim RSV_ADC_TEST As UShort = CType(RSV_ADC_TEST_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("RSV_ADC_TEST", RSV_ADC_TEST))

        '============================================================================
        ' bit: ADC TEST - TD_LSB
        '============================================================================
        Dim TD_LSB_Type As Type = meType
        ' TD_LSB is bit 2, completing the low nibble with ADC_I_X2, CHOPPER_EN and AOUT_EN.
        Dim TD_LSB_FieldInfo As System.Reflection.FieldInfo = TD_LSB_Type.GetField("pvt_TD_LSB", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim TD_LSB As UShort = CType(TD_LSB_FieldInfo.GetValue(Me), UShort)
        retval.Add(New KeyValuePair(Of String, UInt16)("TD_LSB", TD_LSB))

        ' Layout: bit 0 ADC_I_X2, 1 CHOPPER_EN, 2 TD_LSB, 3 AOUT_EN, 4-5 AOUT_SEL, 6-15
        ' RSV_ADC_TEST. Example: AOUT_EN=1 and AOUT_SEL=3, others 0, gives 8 + 48 = 56 (&H38).
        Dim payload As UInt32 = CType(
            ((CType((ADC_I_X2_FieldInfo.GetValue(Me)), UInt32) And &H1UI) << 0) +
            ((CType((AOUT_EN_FieldInfo.GetValue(Me)), UInt32) And &H1UI) << 3) +
            ((CType((AOUT_SEL_FieldInfo.GetValue(Me)), UInt32) And &H3UI) << 4) +
            ((CType((CHOPPER_EN_FieldInfo.GetValue(Me)), UInt32) And &H1UI) << 1) +
            ((CType((RSV_ADC_TEST_FieldInfo.GetValue(Me)), UInt32) And &H3FFUI) << 6) +
            ((CType((TD_LSB_FieldInfo.GetValue(Me)), UInt32) And &H1UI) << 2) + 0UI, UInt32)
        ' Uses the same load and SPI mode arguments as write_ADC_CTRL, and returns the list only
        ' after the write completes.
        Call Me.WriteRegister(REG_ADC_TEST_ADDR, payload, F61XX_RF_LOAD.FAST_BEAM_STEERING_IMMEDIATE, F61XX_SPI_MODE.LOCAL_REG_WRITE)
        Return retval
    End Function
End Class
