''' <summary>
''' A sealed holder for 42 independent decimal amounts, each exposed through a Get/Set pair with the
''' same two-digit index. Nothing relates or totals the slots, and no setter validates its value, so
''' negatives and any decimal scale are stored as given.
''' </summary>
Public NotInheritable Class AmountRecord

    ''' <summary>
    ''' Each field starts at the Decimal default of zero, so an amount that was never set cannot be
    ''' told apart from one set to zero.
    ''' </summary>
    Private amount01 As [Decimal]
    ''' <summary>
    ''' Each field carries the same two-digit number as its Get and Set pair, from 01 through 42,
    ''' and that number is the only link between them; a copied pair left with a stale number would
    ''' silently read or write a different slot.
    ''' </summary>
    Private amount02 As [Decimal]
    Private amount03 As [Decimal]
    Private amount04 As [Decimal]
    Private amount05 As [Decimal]
    Private amount06 As [Decimal]
    Private amount07 As [Decimal]
    Private amount08 As [Decimal]
    Private amount09 As [Decimal]
    Private amount10 As [Decimal]
    Private amount11 As [Decimal]
    Private amount12 As [Decimal]
    Private amount13 As [Decimal]
    Private amount14 As [Decimal]
    Private amount15 As [Decimal]
    Private amount16 As [Decimal]
    Private amount17 As [Decimal]
    Private amount18 As [Decimal]
    Private amount19 As [Decimal]
    Private amount20 As [Decimal]
    ''' <summary>
    ''' These are instance fields, so every AmountRecord object holds its own 42 amounts, and
    ''' writing slot 20 on one record leaves slot 20 of every other record as it was.
    ''' </summary>
    Private amount21 As [Decimal]
    Private amount22 As [Decimal]
    Private amount23 As [Decimal]
    Private amount24 As [Decimal]
    Private amount25 As [Decimal]
    Private amount26 As [Decimal]
    Private amount27 As [Decimal]
    Private amount28 As [Decimal]
    Private amount29 As [Decimal]
    Private amount30 As [Decimal]
    Private amount31 As [Decimal]
    Private amount32 As [Decimal]
    Private amount33 As [Decimal]
    Private amount34 As [Decimal]
    Private amount35 As [Decimal]
    Private amount36 As [Decimal]
    Private amount37 As [Decimal]
    Private amount38 As [Decimal]
    Private amount39 As [Decimal]
    Private amount40 As [Decimal]
    Private amount41 As [Decimal]
    ''' <summary>
    ''' The class is NotInheritable and the fields are Private, so a forty-third amount can only be
    ''' added in this class, as a new field together with a new Get and Set pair numbered 43.
    ''' </summary>
    Private amount42 As [Decimal]


    ''' <summary>
    ''' Every getter returns its field unchanged, with no rounding or scaling.
    ''' </summary>
    Public Function GetAmount01() As [Decimal]
        ' Decimal is a value type, so the caller receives a copy; adding to or rounding the
        ' returned value changes nothing in the record until it is passed back through
        ' SetAmount01.
        Return Me.amount01
    End Function
    ''' <summary>
    ''' Every setter overwrites the previous value. Nothing is recorded about whether a slot was
    ''' ever set.
    ''' </summary>
    Public Sub SetAmount01(ByVal value As [Decimal])
        ' The stored Decimal keeps the scale it arrived with: after
        ' SetAmount01(Decimal.Parse("1.50")), GetAmount01() returns a value that compares equal to
        ' 1.5 but still formats with two decimal places.
        Me.amount01 = value
    End Sub
    ''' <summary>
    ''' GetAmount02 reads only amount02, and no getter changes any field, so getters can be called
    ''' in any order and as often as needed without affecting one another.
    ''' </summary>
    Public Function GetAmount02() As [Decimal]
        Return Me.amount02
    End Function
    ''' <summary>
    ''' Setters do not depend on one another, so SetAmount02 may be called before, after or without
    ''' SetAmount01; for any one slot, the last call wins.
    ''' </summary>
    Public Sub SetAmount02(ByVal value As [Decimal])
        Me.amount02 = value
    End Sub
    Public Function GetAmount03() As [Decimal]
        Return Me.amount03
    End Function
    Public Sub SetAmount03(ByVal value As [Decimal])
        Me.amount03 = value
    End Sub
    Public Function GetAmount04() As [Decimal]
        Return Me.amount04
    End Function
    Public Sub SetAmount04(ByVal value As [Decimal])
        Me.amount04 = value
    End Sub
    Public Function GetAmount05() As [Decimal]
        Return Me.amount05
    End Function
    Public Sub SetAmount05(ByVal value As [Decimal])
        Me.amount05 = value
    End Sub
    Public Function GetAmount06() As [Decimal]
        Return Me.amount06
    End Function
    Public Sub SetAmount06(ByVal value As [Decimal])
        Me.amount06 = value
    End Sub
    Public Function GetAmount07() As [Decimal]
        Return Me.amount07
    End Function
    Public Sub SetAmount07(ByVal value As [Decimal])
        Me.amount07 = value
    End Sub
    Public Function GetAmount08() As [Decimal]
        Return Me.amount08
    End Function
    Public Sub SetAmount08(ByVal value As [Decimal])
        Me.amount08 = value
    End Sub
    Public Function GetAmount09() As [Decimal]
        Return Me.amount09
    End Function
    Public Sub SetAmount09(ByVal value As [Decimal])
        Me.amount09 = value
    End Sub
    ''' <summary>
    ''' Indexes below ten are written with a leading zero, so the ninth pair is GetAmount09 and the
    ''' tenth is GetAmount10; callers must use the padded names.
    ''' </summary>
    Public Function GetAmount10() As [Decimal]
        Return Me.amount10
    End Function
    Public Sub SetAmount10(ByVal value As [Decimal])
        Me.amount10 = value
    End Sub
    Public Function GetAmount11() As [Decimal]
        Return Me.amount11
    End Function
    Public Sub SetAmount11(ByVal value As [Decimal])
        Me.amount11 = value
    End Sub
    Public Function GetAmount12() As [Decimal]
        Return Me.amount12
    End Function
    Public Sub SetAmount12(ByVal value As [Decimal])
        Me.amount12 = value
    End Sub
    Public Function GetAmount13() As [Decimal]
        Return Me.amount13
    End Function
    Public Sub SetAmount13(ByVal value As [Decimal])
        Me.amount13 = value
    End Sub
    Public Function GetAmount14() As [Decimal]
        Return Me.amount14
    End Function
    Public Sub SetAmount14(ByVal value As [Decimal])
        Me.amount14 = value
    End Sub
    Public Function GetAmount15() As [Decimal]
        Return Me.amount15
    End Function
    Public Sub SetAmount15(ByVal value As [Decimal])
        Me.amount15 = value
    End Sub
    Public Function GetAmount16() As [Decimal]
        Return Me.amount16
    End Function
    Public Sub SetAmount16(ByVal value As [Decimal])
        Me.amount16 = value
    End Sub
    Public Function GetAmount17() As [Decimal]
        Return Me.amount17
    End Function
    Public Sub SetAmount17(ByVal value As [Decimal])
        Me.amount17 = value
    End Sub
    Public Function GetAmount18() As [Decimal]
        Return Me.amount18
    End Function
    Public Sub SetAmount18(ByVal value As [Decimal])
        Me.amount18 = value
    End Sub
    Public Function GetAmount19() As [Decimal]
        Return Me.amount19
    End Function
    Public Sub SetAmount19(ByVal value As [Decimal])
        Me.amount19 = value
    End Sub
    Public Function GetAmount20() As [Decimal]
        Return Me.amount20
    End Function
    ''' <summary>
    ''' The setter only stores its argument, so it raises no overflow itself; a result beyond the
    ''' Decimal limit of about 7.9E28 fails in the caller's arithmetic before SetAmount20 is
    ''' reached.
    ''' </summary>
    Public Sub SetAmount20(ByVal value As [Decimal])
        Me.amount20 = value
    End Sub
    Public Function GetAmount21() As [Decimal]
        Return Me.amount21
    End Function
    Public Sub SetAmount21(ByVal value As [Decimal])
        Me.amount21 = value
    End Sub
    Public Function GetAmount22() As [Decimal]
        Return Me.amount22
    End Function
    Public Sub SetAmount22(ByVal value As [Decimal])
        Me.amount22 = value
    End Sub
    Public Function GetAmount23() As [Decimal]
        Return Me.amount23
    End Function
    Public Sub SetAmount23(ByVal value As [Decimal])
        Me.amount23 = value
    End Sub
    Public Function GetAmount24() As [Decimal]
        Return Me.amount24
    End Function
    Public Sub SetAmount24(ByVal value As [Decimal])
        Me.amount24 = value
    End Sub
    Public Function GetAmount25() As [Decimal]
        Return Me.amount25
    End Function
    Public Sub SetAmount25(ByVal value As [Decimal])
        Me.amount25 = value
    End Sub
    Public Function GetAmount26() As [Decimal]
        Return Me.amount26
    End Function
    Public Sub SetAmount26(ByVal value As [Decimal])
        Me.amount26 = value
    End Sub
    Public Function GetAmount27() As [Decimal]
        Return Me.amount27
    End Function
    Public Sub SetAmount27(ByVal value As [Decimal])
        Me.amount27 = value
    End Sub
    Public Function GetAmount28() As [Decimal]
        Return Me.amount28
    End Function
    Public Sub SetAmount28(ByVal value As [Decimal])
        Me.amount28 = value
    End Sub
    Public Function GetAmount29() As [Decimal]
        Return Me.amount29
    End Function
    Public Sub SetAmount29(ByVal value As [Decimal])
        Me.amount29 = value
    End Sub
    Public Function GetAmount30() As [Decimal]
        Return Me.amount30
    End Function
    ''' <summary>
    ''' Decimal equality ignores trailing zeros, so comparing GetAmount30() with 100D gives True
    ''' whether 100, 100.0 or 100.00 was stored, even though their text forms differ.
    ''' </summary>
    Public Sub SetAmount30(ByVal value As [Decimal])
        Me.amount30 = value
    End Sub
    Public Function GetAmount31() As [Decimal]
        Return Me.amount31
    End Function
    Public Sub SetAmount31(ByVal value As [Decimal])
        Me.amount31 = value
    End Sub
    Public Function GetAmount32() As [Decimal]
        Return Me.amount32
    End Function
    Public Sub SetAmount32(ByVal value As [Decimal])
        Me.amount32 = value
    End Sub
    Public Function GetAmount33() As [Decimal]
        Return Me.amount33
    End Function
    Public Sub SetAmount33(ByVal value As [Decimal])
        Me.amount33 = value
    End Sub
    Public Function GetAmount34() As [Decimal]
        Return Me.amount34
    End Function
    Public Sub SetAmount34(ByVal value As [Decimal])
        Me.amount34 = value
    End Sub
    Public Function GetAmount35() As [Decimal]
        Return Me.amount35
    End Function
    Public Sub SetAmount35(ByVal value As [Decimal])
        Me.amount35 = value
    End Sub
    Public Function GetAmount36() As [Decimal]
        Return Me.amount36
    End Function
    Public Sub SetAmount36(ByVal value As [Decimal])
        Me.amount36 = value
    End Sub
    Public Function GetAmount37() As [Decimal]
        Return Me.amount37
    End Function
    Public Sub SetAmount37(ByVal value As [Decimal])
        Me.amount37 = value
    End Sub
    Public Function GetAmount38() As [Decimal]
        Return Me.amount38
    End Function
    Public Sub SetAmount38(ByVal value As [Decimal])
        Me.amount38 = value
    End Sub
    Public Function GetAmount39() As [Decimal]
        Return Me.amount39
    End Function
    Public Sub SetAmount39(ByVal value As [Decimal])
        Me.amount39 = value
    End Sub
    Public Function GetAmount40() As [Decimal]
        Return Me.amount40
    End Function
    ''' <summary>
    ''' Slots are filled independently, so a record can hold amounts in slots 01 and 40 while every
    ''' slot in between still holds its starting value; nothing compacts or reorders the slots.
    ''' </summary>
    Public Sub SetAmount40(ByVal value As [Decimal])
        Me.amount40 = value
    End Sub
    ''' <summary>
    ''' The getters have no side effects, so reading a slot twice with no setter call in between
    ''' returns the same value both times.
    ''' </summary>
    Public Function GetAmount41() As [Decimal]
        Return Me.amount41
    End Function
    ''' <summary>
    ''' The incoming value is taken ByVal and copied into the field, so the caller's variable and
    ''' this slot do not share storage after the call.
    ''' </summary>
    Public Sub SetAmount41(ByVal value As [Decimal])
        Me.amount41 = value
    End Sub
    ''' <summary>
    ''' Slot 42 is the highest index. There is no indexed accessor, so code that walks all slots
    ''' must call each pair by name.
    ''' </summary>
    Public Function GetAmount42() As [Decimal]
        ' Like every getter, this one runs no check and can raise no exception on a record that
        ' was never written; it then returns the Decimal starting value.
        Return Me.amount42
    End Function
    Public Sub SetAmount42(ByVal value As [Decimal])
        ' Setters return nothing, so a caller learns what a slot holds only by calling the
        ' matching getter afterward.
        Me.amount42 = value
    End Sub


End Class
