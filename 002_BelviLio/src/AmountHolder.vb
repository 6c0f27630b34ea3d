''' <summary>
''' Keeps forty-two independent Decimal amounts, each reached only through its own numbered get and
''' set method, with no collection, index or total over them. A caller stores a value with
''' SetAmountNN and reads it back with the matching GetAmountNN. The class does no arithmetic,
''' validation or conversion on the way through. It is sealed and has only a parameterless
''' constructor, so an instance is built empty and filled afterwards.
''' </summary>
Public NotInheritable Class AmountHolder
    ''' <summary>
    ''' Slots amount01 through amount42 all share one layout: a private Decimal written only by its
    ''' own SetAmountNN and read only by its own GetAmountNN, where NN is the same two-digit number
    ''' as in the field name.
    ''' </summary>
    Private amount01 As Decimal
    Private amount02 As Decimal
    Private amount03 As Decimal
    Private amount04 As Decimal
    Private amount05 As Decimal
    Private amount06 As Decimal
    Private amount07 As Decimal
    Private amount08 As Decimal
    Private amount09 As Decimal
    Private amount10 As Decimal
    Private amount11 As Decimal
    Private amount12 As Decimal
    Private amount13 As Decimal
    Private amount14 As Decimal
    Private amount15 As Decimal
    Private amount16 As Decimal
    Private amount17 As Decimal
    Private amount18 As Decimal
    Private amount19 As Decimal
    Private amount20 As Decimal
    Private amount21 As Decimal
    Private amount22 As Decimal
    Private amount23 As Decimal
    Private amount24 As Decimal
    Private amount25 As Decimal
    Private amount26 As Decimal
    Private amount27 As Decimal
    Private amount28 As Decimal
    Private amount29 As Decimal
    Private amount30 As Decimal
    Private amount31 As Decimal
    Private amount32 As Decimal
    Private amount33 As Decimal
    Private amount34 As Decimal
    Private amount35 As Decimal
    Private amount36 As Decimal
    Private amount37 As Decimal
    Private amount38 As Decimal
    Private amount39 As Decimal
    Private amount40 As Decimal
    Private amount41 As Decimal
    Private amount42 As Decimal

    ''' <summary>
    ''' Assigns nothing, so all 42 slots begin at the Decimal default of 0D, and a caller fills them
    ''' one setter call at a time after construction.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns the field unchanged, so a slot that was never written reads 0D, exactly like a slot
    ''' explicitly set to 0D; zero therefore cannot be used to tell an unset slot from a set one.
    ''' </summary>
    Public Function GetAmount01() As Decimal
        Return amount01
    End Function

    ''' <summary>
    ''' Stores value with no range, sign or rounding check, so any Decimal is kept, negatives
    ''' included; a later call replaces the earlier one, e.g. SetAmount01(5.25D) then
    ''' SetAmount01(-1D) leaves GetAmount01 returning -1D.
    ''' </summary>
    Public Sub SetAmount01(value As Decimal)
        ' Decimal keeps its scale on assignment, so after SetAmount01(1.50D) the value reads back
        ' with two decimal places, as 1.50 rather than 1.5.
        amount01 = value
    End Sub

    ''' <summary>
    ''' Each getter reads only its own field, so the value in slot 02 is untouched by writes to slot
    ''' 01 or any other slot, and the same holds for every pair that follows.
    ''' </summary>
    Public Function GetAmount02() As Decimal
        Return amount02
    End Function

    Public Sub SetAmount02(value As Decimal)
        amount02 = value
    End Sub

    Public Function GetAmount03() As Decimal
        Return amount03
    End Function

    Public Sub SetAmount03(value As Decimal)
        amount03 = value
    End Sub

    Public Function GetAmount04() As Decimal
        Return amount04
    End Function

    Public Sub SetAmount04(value As Decimal)
        amount04 = value
    End Sub

    Public Function GetAmount05() As Decimal
        Return amount05
    End Function

    Public Sub SetAmount05(value As Decimal)
        amount05 = value
    End Sub

    Public Function GetAmount06() As Decimal
        Return amount06
    End Function

    Public Sub SetAmount06(value As Decimal)
        amount06 = value
    End Sub

    Public Function GetAmount07() As Decimal
        Return amount07
    End Function

    Public Sub SetAmount07(value As Decimal)
        amount07 = value
    End Sub

    Public Function GetAmount08() As Decimal
        Return amount08
    End Function

    Public Sub SetAmount08(value As Decimal)
        amount08 = value
    End Sub

    Public Function GetAmount09() As Decimal
        Return amount09
    End Function

    Public Sub SetAmount09(value As Decimal)
        amount09 = value
    End Sub

    ''' <summary>
    ''' No method here sums or compares slots, so a total such as amount 09 plus amount 10 is left
    ''' to the caller, where Decimal addition can overflow near the type's limit of about 7.9E28.
    ''' </summary>
    Public Function GetAmount10() As Decimal
        Return amount10
    End Function

    Public Sub SetAmount10(value As Decimal)
        amount10 = value
    End Sub

    Public Function GetAmount11() As Decimal
        Return amount11
    End Function

    Public Sub SetAmount11(value As Decimal)
        amount11 = value
    End Sub

    Public Function GetAmount12() As Decimal
        Return amount12
    End Function

    Public Sub SetAmount12(value As Decimal)
        amount12 = value
    End Sub

    Public Function GetAmount13() As Decimal
        Return amount13
    End Function

    Public Sub SetAmount13(value As Decimal)
        amount13 = value
    End Sub

    Public Function GetAmount14() As Decimal
        Return amount14
    End Function

    Public Sub SetAmount14(value As Decimal)
        amount14 = value
    End Sub

    Public Function GetAmount15() As Decimal
        Return amount15
    End Function

    Public Sub SetAmount15(value As Decimal)
        amount15 = value
    End Sub

    Public Function GetAmount16() As Decimal
        Return amount16
    End Function

    Public Sub SetAmount16(value As Decimal)
        amount16 = value
    End Sub

    Public Function GetAmount17() As Decimal
        Return amount17
    End Function

    Public Sub SetAmount17(value As Decimal)
        amount17 = value
    End Sub

    Public Function GetAmount18() As Decimal
        Return amount18
    End Function

    Public Sub SetAmount18(value As Decimal)
        amount18 = value
    End Sub

    Public Function GetAmount19() As Decimal
        Return amount19
    End Function

    Public Sub SetAmount19(value As Decimal)
        amount19 = value
    End Sub

    Public Function GetAmount20() As Decimal
        Return amount20
    End Function

    Public Sub SetAmount20(value As Decimal)
        amount20 = value
    End Sub

    ''' <summary>
    ''' The pairs share no state, so calling SetAmount21 before or after any other setter gives the
    ''' same end result in every slot.
    ''' </summary>
    Public Function GetAmount21() As Decimal
        Return amount21
    End Function

    Public Sub SetAmount21(value As Decimal)
        amount21 = value
    End Sub

    Public Function GetAmount22() As Decimal
        Return amount22
    End Function

    Public Sub SetAmount22(value As Decimal)
        amount22 = value
    End Sub

    Public Function GetAmount23() As Decimal
        Return amount23
    End Function

    Public Sub SetAmount23(value As Decimal)
        amount23 = value
    End Sub

    Public Function GetAmount24() As Decimal
        Return amount24
    End Function

    Public Sub SetAmount24(value As Decimal)
        amount24 = value
    End Sub

    Public Function GetAmount25() As Decimal
        Return amount25
    End Function

    Public Sub SetAmount25(value As Decimal)
        amount25 = value
    End Sub

    Public Function GetAmount26() As Decimal
        Return amount26
    End Function

    Public Sub SetAmount26(value As Decimal)
        amount26 = value
    End Sub

    Public Function GetAmount27() As Decimal
        Return amount27
    End Function

    Public Sub SetAmount27(value As Decimal)
        amount27 = value
    End Sub

    Public Function GetAmount28() As Decimal
        Return amount28
    End Function

    Public Sub SetAmount28(value As Decimal)
        amount28 = value
    End Sub

    Public Function GetAmount29() As Decimal
        Return amount29
    End Function

    Public Sub SetAmount29(value As Decimal)
        amount29 = value
    End Sub

    Public Function GetAmount30() As Decimal
        Return amount30
    End Function

    Public Sub SetAmount30(value As Decimal)
        amount30 = value
    End Sub

    Public Function GetAmount31() As Decimal
        Return amount31
    End Function

    Public Sub SetAmount31(value As Decimal)
        amount31 = value
    End Sub

    Public Function GetAmount32() As Decimal
        Return amount32
    End Function

    ''' <summary>
    ''' The class has no lock, and a Decimal write is not guaranteed atomic in .NET, so two threads
    ''' setting slot 32 at once may leave an unpredictable value; adjusting a slot also takes a
    ''' separate get and set.
    ''' </summary>
    Public Sub SetAmount32(value As Decimal)
        amount32 = value
    End Sub

    Public Function GetAmount33() As Decimal
        Return amount33
    End Function

    Public Sub SetAmount33(value As Decimal)
        amount33 = value
    End Sub

    Public Function GetAmount34() As Decimal
        Return amount34
    End Function

    Public Sub SetAmount34(value As Decimal)
        amount34 = value
    End Sub

    Public Function GetAmount35() As Decimal
        Return amount35
    End Function

    Public Sub SetAmount35(value As Decimal)
        amount35 = value
    End Sub

    Public Function GetAmount36() As Decimal
        Return amount36
    End Function

    Public Sub SetAmount36(value As Decimal)
        amount36 = value
    End Sub

    Public Function GetAmount37() As Decimal
        Return amount37
    End Function

    Public Sub SetAmount37(value As Decimal)
        amount37 = value
    End Sub

    Public Function GetAmount38() As Decimal
        Return amount38
    End Function

    Public Sub SetAmount38(value As Decimal)
        amount38 = value
    End Sub

    Public Function GetAmount39() As Decimal
        Return amount39
    End Function

    Public Sub SetAmount39(value As Decimal)
        amount39 = value
    End Sub

    Public Function GetAmount40() As Decimal
        Return amount40
    End Function

    Public Sub SetAmount40(value As Decimal)
        amount40 = value
    End Sub

    Public Function GetAmount41() As Decimal
        Return amount41
    End Function

    Public Sub SetAmount41(value As Decimal)
        amount41 = value
    End Sub

    ''' <summary>
    ''' Slot 42 is the last one, so the holder has exactly 42 slots and no way to add more at run
    ''' time.
    ''' </summary>
    Public Function GetAmount42() As Decimal
        Return amount42
    End Function

    ''' <summary>
    ''' Setters raise no event, so anything that displays these values must call the getters again
    ''' after a write to see the change.
    ''' </summary>
    Public Sub SetAmount42(value As Decimal)
        amount42 = value
    End Sub
End Class
