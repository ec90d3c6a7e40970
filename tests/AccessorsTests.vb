Imports System.Reflection
Imports System.Runtime.InteropServices

Public Class AccessorsTests
    ''' <summary>
    ''' A value type, so an array of it hands out boxed copies. It is used to check that field
    ''' stores reach the array and that a field can be read from native memory.
    ''' </summary>
    Public Structure Slot
        Public Number As Integer
    End Structure

    Public Class Box
        Public Number As Integer
    End Class

    Private Shared ReadOnly NumberField As FieldInfo = GetType(Slot).GetField("Number")

    Private Shared Function Wrap(ByVal value As Object) As Accessors.INumeric
        Return Accessors.FromObject(value)
    End Function

    ''' <summary>
    ''' Creates one of Accessors' private holders, which no member of Accessors hands out.
    ''' </summary>
    Private Shared Function Make(ByVal name As String, ByVal ParamArray args() As Object) As Accessors.INumeric
        ' Activator picks the constructor whose parameters fit args, so their order must match it,
        ' such as array before index for ArrayAccessor.
        Return DirectCast(Activator.CreateInstance(GetType(Accessors).GetNestedType(name, BindingFlags.NonPublic), args), Accessors.INumeric)
    End Function

    Private Shared Function Calc(ByVal holder As String, ByVal name As String, ByVal ParamArray args() As Object) As Accessors.INumeric
        ' Invoke gets Nothing as its target, so the named method must be Shared and must return an
        ' INumeric.
        Return DirectCast(GetType(Accessors).GetNestedType(holder, BindingFlags.NonPublic).GetMethod(name).Invoke(Nothing, args), Accessors.INumeric)
    End Function

    <Fact>
    Public Sub ReadsAValueAsOtherTypes()
        ' Reading 3.5 as Int32 is expected to give 3. A Char reads as its code, 65, and an enum as
        ' its number, 5 for Friday.
        Assert.Equal(3, Wrap(3.5).ToInt32())
        Assert.Equal(1L, Wrap(True).ToInt64())
        Assert.Equal(65, Wrap("A"c).ToInt32())
        Assert.Equal(5, Wrap(DayOfWeek.Friday).ToInt32())
        Assert.Equal(42, Wrap(New IntPtr(42)).ToInt32())
        Assert.Equal(7UI, Wrap(New UIntPtr(7)).ToUInt32())
        ' Reads are checked: -1 as a UInt16 throws instead of wrapping to 65535.
        Assert.Throws(Of OverflowException)(Sub() Wrap(-1S).ToUInt16())
        Dim large = Wrap(CULng(Long.MaxValue) + 1UL)
        Assert.Equal(CULng(Long.MaxValue) + 1UL, large.ToUInt64())
        Assert.Throws(Of OverflowException)(Sub() large.ToDouble())
    End Sub

    <Fact>
    Public Sub HasValueRules()
        Dim text = Wrap("")
        ' An empty string still counts as a value; only Nothing clears it.
        Assert.True(text.ToBoolean())
        text.SetValue(Nothing)
        Assert.False(text.ToBoolean())
        Assert.Null(text.ToObject())
        Assert.False(Wrap(Nothing).ToBoolean())
        Assert.True(Wrap(New Object()).ToBoolean())
        ' NaN counts as a value while -0.0 does not, and zero pointers count as empty.
        Assert.True(Wrap(Double.NaN).ToBoolean())
        Assert.False(Wrap(-0.0).ToBoolean())
        Assert.False(Wrap(IntPtr.Zero).ToBoolean())
        Assert.False(Wrap(UIntPtr.Zero).ToBoolean())
        Assert.True(Wrap(MethodBase.GetCurrentMethod()).ToBoolean())
    End Sub

    <Fact>
    Public Sub StoresConvertOrRefuse()
        Dim number = Wrap(1.5)
        ' A Double holder refuses an Integer. A Char holder refuses a Double but takes a String,
        ' so "B" reads as 66.
        Assert.Throws(Of InvalidCastException)(Sub() number.SetValue(5))
        Dim letter = Wrap("A"c)
        Assert.Throws(Of InvalidCastException)(Sub() letter.SetValue(65.0))
        letter.SetValue("B")
        Assert.Equal(66, letter.ToInt32())
        Dim day = Wrap(DayOfWeek.Friday)
        Assert.Throws(Of ArgumentException)(Sub() day.SetValue(Nothing))
        day.SetValue(DayOfWeek.Monday)
        Assert.Equal(1, day.ToInt32())
        Dim small = Wrap(0S)
        ' A Short holder converts instead, and 2.5 becomes 2.
        small.SetValue(2.5)
        Assert.Equal(2S, small.ToInt16())
        ' After storing the Integer 12, ToObject still gives an Integer while ToInt16 converts.
        Dim converting = Make("ConvertingValue")
        converting.SetValue(12)
        Assert.Equal(12S, converting.ToInt16())
        Assert.Equal(12, converting.ToObject())
        converting.SetValue(Nothing)
        Assert.False(converting.ToBoolean())
    End Sub

    <Fact>
    Public Sub CloneCopiesAndTheFencedWrapperRefuses()
        Dim original = Wrap(1.5)
        ' The copy is separate: storing 2.5 into it leaves the original at 1.5.
        Dim copy = original.Clone()
        copy.SetValue(2.5)
        Assert.Equal(1.5, original.ToDouble())
        Assert.Equal(2.5, copy.ToDouble())
        ' The fenced wrapper refuses to copy, but a store through it changes original, and its
        ' type code comes from the Double inside.
        Dim fenced = Make("DelegatingValue", original)
        Assert.Throws(Of InvalidOperationException)(Sub() fenced.Clone())
        fenced.SetValue(4.0)
        Assert.Equal(4, fenced.ToInt32())
        Assert.Equal(TypeCode.Double, fenced.GetTypeCode())
    End Sub

    <Fact>
    Public Sub DoubleArithmeticAndCompare()
        Assert.Equal(5.0, Calc("DoubleValue", "Add", Wrap(2.0), Wrap(3.0), False, False).ToDouble())
        Assert.Equal(-1.0, Calc("DoubleValue", "Subtract", Wrap(2.0), Wrap(3.0), True, False).ToDouble())
        Assert.Equal(6.0, Calc("DoubleValue", "Multiply", Wrap(2.0), Wrap(3.0), False, False).ToDouble())
        Assert.Equal(Double.PositiveInfinity, Calc("DoubleValue", "Divide", Wrap(1.0), Wrap(0.0), False).ToDouble())
        Assert.True(Double.IsNaN(Calc("DoubleValue", "Divide", Wrap(0.0), Wrap(0.0), False).ToDouble()))
        Assert.Equal(-2.0, Calc("DoubleValue", "Negate", Wrap(2.0)).ToDouble())
        ' Compare answers with flags: 1 for equal, 8 when the first is greater, and 32 when it is
        ' less or unordered, as for NaN against NaN.
        Assert.Equal(1, Calc("DoubleValue", "Compare", Wrap(3.0), Wrap(3.0), False).ToInt32())
        Assert.Equal(8, Calc("DoubleValue", "Compare", Wrap(5.0), Wrap(2.0), False).ToInt32())
        Assert.Equal(32, Calc("DoubleValue", "Compare", Wrap(2.0), Wrap(5.0), False).ToInt32())
        Assert.Equal(32, Calc("DoubleValue", "Compare", Wrap(Double.NaN), Wrap(Double.NaN), False).ToInt32())
        ' An array element as first operand must give the same results for both values of the last
        ' argument.
        Dim element = Make("ArrayAccessor", New Double() {4.0}, 0)
        For Each unwrap In {False, True}
            Assert.Equal(5.0, Calc("DoubleValue", "Add", element, Wrap(1.0), False, unwrap).ToDouble())
            Assert.Equal(2.0, Calc("DoubleValue", "Divide", element, Wrap(2.0), unwrap).ToDouble())
            Assert.Equal(1, Calc("DoubleValue", "Compare", element, Wrap(4.0), unwrap).ToInt32())
        Next
    End Sub

    <Fact>
    Public Sub CompareObjectsComparesReferences()
        Dim shared1 As New Object()
        ' Only the same reference, or Nothing against Nothing, counts as equal, so two separate
        ' strings with equal text give 32.
        Assert.Equal(1, Calc("NullValue", "CompareObjects", Wrap(shared1), Wrap(shared1)).ToInt32())
        Assert.Equal(1, Calc("NullValue", "CompareObjects", Wrap(Nothing), Wrap(Nothing)).ToInt32())
        Assert.Equal(8, Calc("NullValue", "CompareObjects", Wrap(shared1), Wrap(Nothing)).ToInt32())
        Assert.Equal(32, Calc("NullValue", "CompareObjects", Wrap(Nothing), Wrap(shared1)).ToInt32())
        Assert.Equal(32, Calc("NullValue", "CompareObjects", Wrap(New String("a"c, 2)), Wrap(New String("a"c, 2))).ToInt32())
    End Sub

    <Fact>
    Public Sub ArrayElementStoresNarrowToTheElementType()
        Dim bytes = Make("ArrayAccessor", New Byte(0) {}, 0)
        ' 300 does not fit a Byte and throws, while 2.5 stored into an Integer array becomes 2.
        Assert.Throws(Of OverflowException)(Sub() bytes.SetValue(300))
        Dim integers = New Integer(1) {}
        Make("ArrayAccessor", integers, 1).SetValue(2.5)
        Assert.Equal(2, integers(1))
        Dim slots = New Slot(0) {}
        ' The owner is an array element, so setting Number goes through ArrayAccessor.SetField,
        ' which writes the changed box back into slots(0).
        Dim field = Make("FieldAccessor", NumberField, Make("ArrayAccessor", slots, 0))
        field.SetValue(7)
        Assert.Equal(7, slots(0).Number)
        Assert.Equal(7, field.ToObject())
    End Sub

    <Fact>
    Public Sub FieldIsReadAndWrittenThroughItsOwner()
        Dim owner As New Box()
        Dim field = Make("FieldAccessor", GetType(Box).GetField("Number"), Wrap(owner))
        field.SetValue(11)
        Assert.Equal(11, owner.Number)
        Assert.Equal(11, field.ToObject())
        Dim memory = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(Slot)))
        Try
            ' The fresh block has no old contents to free, hence False, and the Finally frees it
            ' even when the assert fails.
            Marshal.StructureToPtr(New Slot With {.Number = 9}, memory, False)
            ' The owner wraps an IntPtr and Slot is a struct, so the Slot is copied out of memory
            ' before 9 is read.
            Assert.Equal(9, Make("FieldAccessor", NumberField, Wrap(memory)).ToObject())
        Finally
            Marshal.FreeHGlobal(memory)
        End Try
    End Sub

    <Fact>
    Public Sub PairStoresIntoTheTailFirst()
        Dim tail = Wrap(0S)
        Dim head = Wrap("")
        Dim pair = Make("PairAccessor", tail, head)
        ' 2.7 rounds to 3 in the Short tail, and the head receives "3" read back from the tail,
        ' not "2.7".
        pair.SetValue(2.7)
        Assert.Equal(3S, tail.ToObject())
        Assert.Equal("3", head.ToObject())
        Assert.Equal(3S, pair.ToObject())
        Assert.Equal(GetType(Short), pair.GetValueType())
        Assert.True(pair.HasValue())
        ' HasValue follows the tail only, so a zero IntPtr tail gives False even with a head
        ' beside it.
        Assert.False(Make("PairAccessor", Wrap(IntPtr.Zero), head).HasValue())
    End Sub
End Class
