' Wraps primitive, string and arbitrary object values in mutable holders that read the value back
' as any numeric type, take a new value from any object, and clone themselves. FromObject picks a
' holder from the value's runtime type, and each holder derives from INumeric, whose default
' conversions go through ToConvertible to an AccessorBase that converts its ToObject result with
' System.Convert. The integral, Boolean and Char holders that derive straight from INumeric pass
' their value to an Int32Value for every read they don't override, and UInt64Value passes its
' value to an Int64Value. DoubleValue truncates with Fix when it narrows, and it offers shared
' arithmetic and comparison on two holders. Compare and CompareObjects give their outcome as an
' Int32Value of 1, 8 or 32.
Partial Public Class Accessors
    Partial Private NotInheritable Class SingleValue
        Inherits AccessorBase
        ''' <summary>
        ''' SingleValue defines only ToObject, SetValue and Clone, so AccessorBase converts the
        ''' boxed Single with System.Convert, which rounds to nearest (2.7 gives 3 for ToInt32)
        ''' rather than truncating as DoubleValue does.
        ''' </summary>
        Private _singleValue As Single
        Public Sub New(ByVal value As Single)
            Me._singleValue = value
        End Sub
        Public Overrides Function ToObject() As Object
            Return Me._singleValue
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            ' Convert.ToSingle takes any IConvertible, so a boxed Integer or numeric text is
            ' stored as a Single, and Nothing stores 0.
            Me._singleValue = Convert.ToSingle(value)
        End Sub
        Public Overrides Function Clone() As INumeric
            Return New SingleValue(Me._singleValue)
        End Function
    End Class
    Partial Private NotInheritable Class DoubleValue
        Inherits AccessorBase
        Private _value As Double
        Public Sub New(ByVal value As Double)
            Me._value = value
        End Sub
        Public Overrides Function ToInt32() As Integer
            ' Fix truncates toward zero before narrowing, so 2.7 gives 2 and -2.7 gives -2, while
            ' a bare CInt would round 2.7 to 3.
            Return CInt(Fix(Me._value))
        End Function
        Public Overrides Function Clone() As INumeric
            Return New DoubleValue(Me._value)
        End Function
        ''' <summary>
        ''' Reads both operands as Double. When unwrap is set, each operand first goes through
        ''' ToNumeric, so a holder that points at a stored value is read through a fresh holder of
        ''' that value. With or without checkOverflow the result is the plain Double difference,
        ''' because Double arithmetic gives infinity on overflow instead of throwing.
        ''' </summary>
        Public Shared Function Subtract(ByVal left As INumeric, ByVal right As INumeric, ByVal checkOverflow As Boolean, ByVal unwrap As Boolean) As INumeric
            Dim leftValue As Double
            Dim rightValue As Double
            If Not unwrap Then
                leftValue = left.ToDouble()
            Else
                leftValue = left.ToNumeric().ToDouble()
            End If
            If Not unwrap Then
                rightValue = right.ToDouble()
            Else
                rightValue = right.ToNumeric().ToDouble()
            End If
            If checkOverflow Then
                Return New DoubleValue(leftValue - rightValue)
            End If
            Return New DoubleValue(leftValue - rightValue)
        End Function
        ''' <summary>
        ''' CULng is checked under Visual Basic's default settings, so -1.5 (Fix gives -1) raises
        ''' OverflowException.
        ''' </summary>
        Public Overrides Function ToUInt64() As ULong
            Return CULng(Fix(Me._value))
        End Function
        Public Overrides Function ToUInt16() As UShort
            Return CUShort(Fix(Me._value))
        End Function
        Public Overrides Function ToDouble() As Double
            Return Me._value
        End Function
        Public Overrides Function ToIntPtr() As IntPtr
            ' IntPtr.Size picks the source width: on a 32-bit process the truncated value must fit
            ' an Integer, and otherwise it is built from a Long.
            If 4 = IntPtr.Size Then
                Return New IntPtr(CInt(Fix(Me._value)))
            End If
            Return New IntPtr(CLng(Fix(Me._value)))
        End Function
        Public Overrides Function ToSingle() As Single
            Return CSng(Me._value)
        End Function
        ''' <summary>
        ''' Reads the operand directly, without ToNumeric, and returns a new holder, so the operand
        ''' keeps its value.
        ''' </summary>
        Public Shared Function Negate(ByVal value As INumeric) As INumeric
            Return New DoubleValue(-value.ToDouble())
        End Function
        Public Overrides Function ToBoolean() As Boolean
            ' Convert.ToBoolean is True for any nonzero value, so 0.0 gives False and 0.1 gives
            ' True.
            Return Convert.ToBoolean(Me._value)
        End Function
        ''' <summary>
        ''' Reads its operands the same way Subtract does, so 1E200 * 1E200 gives PositiveInfinity
        ''' in a new DoubleValue.
        ''' </summary>
        Public Shared Function Multiply(ByVal left As INumeric, ByVal right As INumeric, ByVal checkOverflow As Boolean, ByVal unwrap As Boolean) As INumeric
            Dim leftValue As Double
            Dim rightValue As Double
            If Not unwrap Then
                leftValue = left.ToDouble()
            Else
                leftValue = left.ToNumeric().ToDouble()
            End If
            If Not unwrap Then
                rightValue = right.ToDouble()
            Else
                rightValue = right.ToNumeric().ToDouble()
            End If
            If checkOverflow Then
                Return New DoubleValue(leftValue * rightValue)
            End If
            Return New DoubleValue(leftValue * rightValue)
        End Function
        Public Overrides Function ToInt16() As Short
            Return CShort(Fix(Me._value))
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return CUInt(Fix(Me._value))
        End Function
        Public Overrides Function GetTypeCode() As TypeCode
            Return TypeCode.Double
        End Function
        Public Overrides Function ToInt64() As Long
            Return CLng(Fix(Me._value))
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            ' DirectCast only unboxes an exact Double, so a boxed Integer or Single raises
            ' InvalidCastException here, unlike the Convert calls the other holders use.
            Me._value = DirectCast(value, Double)
        End Sub
        ''' <summary>
        ''' Reads its operands as in Subtract. The result is a new DoubleValue, so neither operand
        ''' holder is changed.
        ''' </summary>
        Public Shared Function Add(ByVal left As INumeric, ByVal right As INumeric, ByVal checkOverflow As Boolean, ByVal unwrap As Boolean) As INumeric
            Dim leftValue As Double
            Dim rightValue As Double
            If Not unwrap Then
                leftValue = left.ToDouble()
            Else
                leftValue = left.ToNumeric().ToDouble()
            End If
            If Not unwrap Then
                rightValue = right.ToDouble()
            Else
                rightValue = right.ToNumeric().ToDouble()
            End If
            If checkOverflow Then
                Return New DoubleValue(leftValue + rightValue)
            End If
            Return New DoubleValue(leftValue + rightValue)
        End Function
        ''' <summary>
        ''' Double division raises no exception, so 1/0 gives PositiveInfinity and 0/0 gives NaN.
        ''' </summary>
        Public Shared Function Divide(ByVal left As INumeric, ByVal right As INumeric, ByVal unwrap As Boolean) As INumeric
            Dim leftValue As Double
            Dim rightValue As Double
            If Not unwrap Then
                leftValue = left.ToDouble()
            Else
                leftValue = left.ToNumeric().ToDouble()
            End If
            If Not unwrap Then
                rightValue = right.ToDouble()
            Else
                rightValue = right.ToNumeric().ToDouble()
            End If
            Return New DoubleValue(leftValue / rightValue)
        End Function
        ''' <summary>
        ''' Gives 1 when the values are equal, 8 when left is greater and 32 otherwise, so 3 against
        ''' 5 gives 32 and 5 against 3 gives 8.
        ''' </summary>
        Public Shared Function Compare(ByVal left As INumeric, ByVal right As INumeric, ByVal unwrap As Boolean) As INumeric
            Dim leftValue As Double
            Dim rightValue As Double
            Dim result As Integer
            If Not unwrap Then
                leftValue = left.ToDouble()
            Else
                leftValue = left.ToNumeric().ToDouble()
            End If
            If Not unwrap Then
                rightValue = right.ToDouble()
            Else
                rightValue = right.ToNumeric().ToDouble()
            End If
            If leftValue = rightValue Then
                result = 1
            ElseIf Not (leftValue > rightValue) Then
                result = 32
            Else
                result = 8
            End If
            Return New Int32Value(result)
        End Function
        Public Overrides Function ToByte() As Byte
            Return CByte(Fix(Me._value))
        End Function
        Public Overrides Function ToChar() As Char
            ' The truncated value becomes a UTF-16 code unit, so 65.9 gives code 65. CUShort needs
            ' the value to be in 0 to 65535.
            Return ChrW(CUShort(Fix(Me._value)))
        End Function
        Public Overrides Function ToSByte() As SByte
            Return CSByte(Fix(Me._value))
        End Function
        Public Overrides Function ToUIntPtr() As UIntPtr
            If 4 = IntPtr.Size Then
                Return New UIntPtr(CUInt(Fix(Me._value)))
            End If
            Return New UIntPtr(CULng(Fix(Me._value)))
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
    End Class
    Partial Private NotInheritable Class StringValue
        Inherits AccessorBase
        Private _text As String
        Public Sub New(ByVal value As String)
            Me._text = value
        End Sub
        Public Overrides Sub SetValue(ByVal value As Object)
            ' Convert.ToString would turn Nothing into an empty string, so the check keeps Nothing
            ' distinct for ToBoolean.
            If value Is Nothing Then
                Me._text = Nothing
            Else
                Me._text = Convert.ToString(value)
            End If
        End Sub
        Public Overrides Function GetTypeCode() As TypeCode
            ' Reports Object rather than String. Numeric reads still run System.Convert on the
            ' text, so "42" gives 42 and non-numeric text raises FormatException.
            Return TypeCode.Object
        End Function
        Public Overrides Function ToString() As String
            Return Me._text
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._text
        End Function
        Public Overrides Function Clone() As INumeric
            Return New StringValue(Me._text)
        End Function
        Public Overrides Function ToBoolean() As Boolean
            ' True for any text that is not Nothing, including an empty string.
            Return Me._text IsNot Nothing
        End Function
    End Class
    Partial Private NotInheritable Class Int16Value
        Inherits INumeric
        Private _value As Short
        Public Sub New(ByVal value As Short)
            Me._value = value
        End Sub
        Public Overrides Function ToSByte() As SByte
            ' CSByte is checked, so 200 raises OverflowException and -100 passes.
            Return CSByte(Me._value)
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return CUInt(Me._value)
        End Function
        Public Overrides Function ToInt16() As Short
            Return Me._value
        End Function
        Public Overrides Function ToConvertible() As AccessorBase
            Return New Int32Value(Me.ToInt32())
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._value = Convert.ToInt16(value)
        End Sub
        Public Overrides Function ToInt32() As Integer
            Return CInt(Me._value)
        End Function
        Public Overrides Function ToUInt16() As UShort
            ' A negative Short such as -1 raises OverflowException under the default checked
            ' conversion.
            Return CUShort(Me._value)
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Function GetValueType() As Type
            Return GetType(Short)
        End Function
        Public Overrides Function Clone() As INumeric
            Return New Int16Value(Me._value)
        End Function
        Public Overrides Function ToByte() As Byte
            Return CByte(Me._value)
        End Function
    End Class
    Partial Private NotInheritable Class UInt16Value
        Inherits INumeric
        Private _value As UShort
        Public Sub New(ByVal value As UShort)
            Me._value = value
        End Sub
        ''' <summary>
        ''' Every UShort fits an Integer, so the Int32Value copy is exact.
        ''' </summary>
        Public Overrides Function ToConvertible() As AccessorBase
            Return New Int32Value(Me.ToInt32())
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._value = Convert.ToUInt16(value)
        End Sub
        Public Overrides Function ToInt32() As Integer
            Return CInt(Me._value)
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return CUInt(Me._value)
        End Function
        Public Overrides Function ToSByte() As SByte
            ' Values above 127 raise OverflowException.
            Return CSByte(Me._value)
        End Function
        Public Overrides Function ToByte() As Byte
            Return CByte(Me._value)
        End Function
        Public Overrides Function ToUInt16() As UShort
            Return Me._value
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Function ToInt16() As Short
            Return CShort(Me._value)
        End Function
        Public Overrides Function Clone() As INumeric
            Return New UInt16Value(Me._value)
        End Function
    End Class
    Partial Private NotInheritable Class BooleanValue
        Inherits INumeric
        Private _value As Boolean
        Public Sub New(ByVal value As Boolean)
            Me._value = value
        End Sub
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Function Clone() As INumeric
            Return New BooleanValue(Me._value)
        End Function
        Public Overrides Function ToConvertible() As AccessorBase
            Return New Int32Value(Me.ToInt32())
        End Function
        Public Overrides Function ToInt32() As Integer
            If Not Me._value Then
                Return 0
            End If
            Return 1
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            ' Convert.ToBoolean treats nonzero numbers as True and parses "True" or "False" text.
            ' Other text raises FormatException.
            Me._value = Convert.ToBoolean(value)
        End Sub
    End Class
    Partial Private NotInheritable Class CharValue
        Inherits INumeric
        Private _value As Char
        Public Sub New(ByVal value As Char)
            Me._value = value
        End Sub
        Public Overrides Function ToUInt16() As UShort
            ' AscW gives the UTF-16 code unit, so 'A' reads as 65 in every numeric form.
            Return CUShort(AscW(Me._value))
        End Function
        Public Overrides Function ToInt16() As Short
            Return CShort(AscW(Me._value))
        End Function
        Public Overrides Function Clone() As INumeric
            Return New CharValue(Me._value)
        End Function
        Public Overrides Function GetValueType() As Type
            Return GetType(Char)
        End Function
        Public Overrides Function ToSByte() As SByte
            ' CSByte overflows for codes above 127, and CShort overflows for codes above 32767.
            Return CSByte(AscW(Me._value))
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return CUInt(AscW(Me._value))
        End Function
        Public Overrides Function ToInt32() As Integer
            Return AscW(Me._value)
        End Function
        Public Overrides Function ToConvertible() As AccessorBase
            Return New Int32Value(Me.ToInt32())
        End Function
        Public Overrides Function ToByte() As Byte
            Return CByte(AscW(Me._value))
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            ' Convert.ToChar takes a numeric code or a one-character string, and a longer string
            ' raises FormatException.
            Me._value = Convert.ToChar(value)
        End Sub
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
    End Class
    Partial Private NotInheritable Class ByteValue
        Inherits INumeric
        Private _value As Byte
        Public Sub New(ByVal value As Byte)
            Me._value = value
        End Sub
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._value = Convert.ToByte(value)
        End Sub
        Public Overrides Function ToUInt16() As UShort
            Return CUShort(Me._value)
        End Function
        Public Overrides Function ToSByte() As SByte
            ' A Byte above 127 raises OverflowException under the checked CSByte.
            Return CSByte(Me._value)
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Function Clone() As INumeric
            Return New ByteValue(Me._value)
        End Function
        Public Overrides Function ToInt16() As Short
            Return CShort(Me._value)
        End Function
        Public Overrides Function ToInt32() As Integer
            Return CInt(Me._value)
        End Function
        Public Overrides Function ToByte() As Byte
            Return Me._value
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return CUInt(Me._value)
        End Function
        ''' <summary>
        ''' Byte widens exactly to Integer, so the reads that are not overridden see the same value.
        ''' </summary>
        Public Overrides Function ToConvertible() As AccessorBase
            Return New Int32Value(Me.ToInt32())
        End Function
    End Class
    Private NotInheritable Class SByteValue
        Inherits INumeric
        Private _value As SByte
        Public Overrides Function ToSByte() As SByte
            Return Me._value
        End Function
        Public Overrides Function ToInt16() As Short
            Return CShort(Me._value)
        End Function
        Public Overrides Function Clone() As INumeric
            Return New SByteValue(Me._value)
        End Function
        Public Overrides Function ToUInt16() As UShort
            ' Negative values raise OverflowException here and in ToByte and ToUInt32, so -1 is
            ' not wrapped to 65535.
            Return CUShort(Me._value)
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Function ToByte() As Byte
            Return CByte(Me._value)
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._value = Convert.ToSByte(value)
        End Sub
        Public Overrides Function ToUInt32() As UInteger
            Return CUInt(Me._value)
        End Function
        Public Overrides Function ToInt32() As Integer
            Return CInt(Me._value)
        End Function
        Public Overrides Function ToConvertible() As AccessorBase
            Return New Int32Value(Me.ToInt32())
        End Function
        Public Sub New(ByVal value As SByte)
            Me._value = value
        End Sub
    End Class
    Partial Private NotInheritable Class UInt32Value
        Inherits INumeric
        Private _value As UInteger
        Public Sub New(ByVal value As UInteger)
            Me._value = value
        End Sub
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Function ToSByte() As SByte
            Return CSByte(Me._value)
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return Me._value
        End Function
        Public Overrides Function Clone() As INumeric
            Return New UInt32Value(Me._value)
        End Function
        Public Overrides Function ToConvertible() As AccessorBase
            Return New Int32Value(Me.ToInt32())
        End Function
        Public Overrides Function ToUInt16() As UShort
            Return CUShort(Me._value)
        End Function
        Public Overrides Function GetValueType() As Type
            Return GetType(UInteger)
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._value = Convert.ToUInt32(value)
        End Sub
        Public Overrides Function ToInt32() As Integer
            Return CInt(Me._value)
        End Function
        Public Overrides Function ToInt16() As Short
            Return CShort(Me._value)
        End Function
        Public Overrides Function ToByte() As Byte
            Return CByte(Me._value)
        End Function
    End Class
    Partial Private NotInheritable Class UInt64Value
        Inherits INumeric
        Private _value As ULong
        Public Sub New(ByVal value As ULong)
            Me._value = value
        End Sub
        Public Overrides Function ToUInt32() As UInteger
            Return CUInt(Me._value)
        End Function
        Public Overrides Function ToUInt64() As ULong
            Return Me._value
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._value = Convert.ToUInt64(value)
        End Sub
        Public Overrides Function ToConvertible() As AccessorBase
            Return New Int64Value(Me.ToInt64())
        End Function
        Public Overrides Function Clone() As INumeric
            Return New UInt64Value(Me._value)
        End Function
        Public Overrides Function ToUInt16() As UShort
            Return CUShort(Me._value)
        End Function
        Public Overrides Function ToInt16() As Short
            Return CShort(Me._value)
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Function ToInt32() As Integer
            Return CInt(Me._value)
        End Function
        Public Overrides Function ToInt64() As Long
            Return CLng(Me._value)
        End Function
        Public Overrides Function ToByte() As Byte
            Return CByte(Me._value)
        End Function
        Public Overrides Function ToSByte() As SByte
            Return CSByte(Me._value)
        End Function
    End Class
    Partial Private NotInheritable Class NullValue
        Inherits AccessorBase
        ''' <summary>
        ''' Holds any object, including Nothing and the values FromObject has no holder for. Reads
        ''' convert it with System.Convert, where Nothing gives 0.
        ''' </summary>
        Private _value As Object
        Public Sub New(ByVal value As Object)
            Me._value = value
        End Sub
        Public Overrides Function Clone() As INumeric
            Return New NullValue(Me._value)
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._value = value
        End Sub
        Public Overrides Function GetTypeCode() As TypeCode
            Return TypeCode.Object
        End Function
        ''' <summary>
        ''' Compares references with Is, not values. The same object or two Nothing values give 1, a
        ''' Nothing right side gives 8, and anything else gives 32. Each ToObject call on a numeric
        ''' holder boxes anew, so two Int32Value holders of 7 give 32.
        ''' </summary>
        Public Shared Function CompareObjects(ByVal left As INumeric, ByVal right As INumeric) As INumeric
            Dim leftObject As Object = left.ToObject()
            Dim rightObject As Object = right.ToObject()
            If leftObject Is rightObject Then
                Return New Int32Value(1)
            ElseIf rightObject Is Nothing Then
                Return New Int32Value(8)
            Else
                Return New Int32Value(32)
            End If
        End Function
        Public Overrides Function ToBoolean() As Boolean
            Return Me._value IsNot Nothing
        End Function
    End Class
    Partial Private NotInheritable Class ConvertingValue
        Inherits AccessorBase
        ''' <summary>
        ''' Holder of the value last passed to SetValue. ToInt16 and ToObject read it, and through
        ''' ToObject so does every read inherited from AccessorBase, so it must be set before any of
        ''' them is called.
        ''' </summary>
        Private _inner As INumeric
        Private _targetType As Type
        ''' <summary>
        ''' The value exactly as passed, kept so ToBoolean can test it for Nothing.
        ''' </summary>
        Private _rawValue As Object
        Public Overrides Function GetTypeCode() As TypeCode
            ' Reports an unsigned type code sized to the process: UInt32 when IntPtr.Size is 4,
            ' and UInt64 otherwise.
            If 4 <> IntPtr.Size Then
                Return TypeCode.UInt64
            End If
            Return TypeCode.UInt32
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._rawValue = value
            ' FromObject picks a new holder for each stored value, so storing a String and then an
            ' Integer replaces a StringValue with an Int32Value.
            Me._inner = FromObject(value)
        End Sub
        Public Overrides Function ToBoolean() As Boolean
            Return Me._rawValue IsNot Nothing
        End Function
        Public Overrides Function ToInt16() As Short
            Return Me._inner.ToInt16()
        End Function
        Public Overrides Function ToObject() As Object
            Return Me._inner.ToObject()
        End Function
    End Class
    ''' <summary>
    ''' The root of every holder. A conversion that a holder does not override goes through
    ''' ToConvertible, and so does GetTypeCode. The Read, Store, HasValue and GetElement members
    ''' are plain names for the overridable members.
    ''' </summary>
    Friend MustInherit Class INumeric
        Public MustOverride Function ToObject() As Object
        Public MustOverride Sub SetValue(ByVal value As Object)
        ''' <summary>
        ''' Must return an AccessorBase carrying this value. The Overridable reads below call it
        ''' when a subclass keeps them, so an implementation must not call a read that the same
        ''' subclass leaves unoverridden, or the calls recurse without end.
        ''' </summary>
        Public MustOverride Function ToConvertible() As AccessorBase
        Public Overridable Function ToSByte() As SByte
            Return Me.ToConvertible().ToSByte()
        End Function
        Public Overridable Function ToByte() As Byte
            Return Me.ToConvertible().ToByte()
        End Function
        Public Overridable Function ToInt16() As Short
            Return Me.ToConvertible().ToInt16()
        End Function
        Public Overridable Function ToUInt16() As UShort
            Return Me.ToConvertible().ToUInt16()
        End Function
        Public Overridable Function ToInt32() As Integer
            Return Me.ToConvertible().ToInt32()
        End Function
        Public Overridable Function ToUInt32() As UInteger
            Return Me.ToConvertible().ToUInt32()
        End Function
        Public Overridable Function ToInt64() As Long
            Return Me.ToConvertible().ToInt64()
        End Function
        Public Overridable Function ToUInt64() As ULong
            Return Me.ToConvertible().ToUInt64()
        End Function
        Public Overridable Function ToSingle() As Single
            Return Me.ToConvertible().ToSingle()
        End Function
        Public Overridable Function ToDouble() As Double
            Return Me.ToConvertible().ToDouble()
        End Function
        Public Overridable Function ToIntPtr() As IntPtr
            Return Me.ToConvertible().ToIntPtr()
        End Function
        Public Overridable Function ToUIntPtr() As UIntPtr
            Return Me.ToConvertible().ToUIntPtr()
        End Function
        Public Overridable Function ToChar() As Char
            Return Me.ToConvertible().ToChar()
        End Function
        Public Overridable Function ToBoolean() As Boolean
            Return Me.ToConvertible().ToBoolean()
        End Function
        Public Overridable Function GetTypeCode() As TypeCode
            ' For a holder that derives straight from INumeric, this is the type code of its
            ' convertible form, so a ByteValue reports Int32.
            Return Me.ToConvertible().GetTypeCode()
        End Function
        Public Overridable Function ChangeType(ByVal type As Type, ByVal instance As Boolean) As Object
            Return Me.ToConvertible().ChangeType(type, instance)
        End Function
        Public Overridable Function Clone() As INumeric
            ' MemberwiseClone is shallow, so a holder of a reference object shares that object
            ' with its clone.
            Return DirectCast(Me.MemberwiseClone(), INumeric)
        End Function
        Public Overridable Function ToNumeric() As INumeric
            ' Returns the holder itself. ElementAccessor overrides it to give a new holder of the
            ' value it points at, and the unwrap path of DoubleValue's arithmetic relies on that.
            Return Me
        End Function
        Public Overridable Function GetValueType() As Type
            ' A Nothing value reports Object, because it has no runtime type to give.
            Dim value As Object = Me.ToObject()
            If value Is Nothing Then
                Return GetType(Object)
            End If
            Return value.GetType()
        End Function
        Public Overridable Sub SetField(ByVal field As Reflection.FieldInfo, ByVal value As Object)
            ' Writes the field on the object that ToObject returns, so the field must belong to
            ' that object's type. For a holder of a reference object, the change is visible
            ' through that object.
            field.SetValue(Me.ToObject(), value)
        End Sub
        Public Overridable Function IsAvailable() As Boolean
            Return True
        End Function
        Public Function ReadSByte() As SByte
            Return Me.ToSByte()
        End Function
        Public Function ReadByte() As Byte
            Return Me.ToByte()
        End Function
        Public Function ReadInt16() As Short
            Return Me.ToInt16()
        End Function
        Public Function ReadUInt16() As UShort
            Return Me.ToUInt16()
        End Function
        Public Function ReadInt32() As Integer
            Return Me.ToInt32()
        End Function
        Public Function ReadUInt32() As UInteger
            Return Me.ToUInt32()
        End Function
        Public Function ReadInt64() As Long
            Return Me.ToInt64()
        End Function
        Public Function ReadUInt64() As ULong
            Return Me.ToUInt64()
        End Function
        Public Function ReadSingle() As Single
            Return Me.ToSingle()
        End Function
        Public Function ReadDouble() As Double
            Return Me.ToDouble()
        End Function
        Public Function ReadIntPtr() As IntPtr
            Return Me.ToIntPtr()
        End Function
        Public Function ReadUIntPtr() As UIntPtr
            Return Me.ToUIntPtr()
        End Function
        Public Function ReadObject() As Object
            Return Me.ToObject()
        End Function
        Public Function GetElement() As Object
            Return Me.ToObject()
        End Function
        Public Function HasValue() As Boolean
            ' Follows ToBoolean, so an empty StringValue is True and a DoubleValue of 0.0 is
            ' False.
            Return Me.ToBoolean()
        End Function
        Public Sub Store(ByVal value As Object)
            Me.SetValue(value)
        End Sub
    End Class
    ''' <summary>
    ''' A holder that is its own convertible form. A conversion that it does not override converts
    ''' ToObject with System.Convert, and its type code follows GetValueType.
    ''' </summary>
    Friend MustInherit Class AccessorBase
        Inherits INumeric
        Public Overrides Function ToConvertible() As AccessorBase
            Return Me
        End Function
        Public Overrides Function ToSByte() As SByte
            ' System.Convert rounds to nearest with ties to even and checks the range, so 2.5
            ' gives 2, 3.5 gives 4 and 300 raises OverflowException.
            Return Convert.ToSByte(Me.ToObject())
        End Function
        Public Overrides Function ToByte() As Byte
            Return Convert.ToByte(Me.ToObject())
        End Function
        Public Overrides Function ToInt16() As Short
            Return Convert.ToInt16(Me.ToObject())
        End Function
        Public Overrides Function ToUInt16() As UShort
            Return Convert.ToUInt16(Me.ToObject())
        End Function
        Public Overrides Function ToInt32() As Integer
            Return Convert.ToInt32(Me.ToObject())
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return Convert.ToUInt32(Me.ToObject())
        End Function
        Public Overrides Function ToInt64() As Long
            Return Convert.ToInt64(Me.ToObject())
        End Function
        Public Overrides Function ToUInt64() As ULong
            Return Convert.ToUInt64(Me.ToObject())
        End Function
        Public Overrides Function ToSingle() As Single
            Return Convert.ToSingle(Me.ToObject())
        End Function
        Public Overrides Function ToDouble() As Double
            Return Convert.ToDouble(Me.ToObject())
        End Function
        Public Overrides Function ToChar() As Char
            Return Convert.ToChar(Me.ToObject())
        End Function
        Public Overrides Function ToBoolean() As Boolean
            Return Convert.ToBoolean(Me.ToObject())
        End Function
        Public Overrides Function ToIntPtr() As IntPtr
            ' The pointer size picks the source width, so a value above Integer.MaxValue fails
            ' only on a 32-bit process.
            If 4 = IntPtr.Size Then
                Return New IntPtr(Convert.ToInt32(Me.ToObject()))
            End If
            Return New IntPtr(Convert.ToInt64(Me.ToObject()))
        End Function
        Public Overrides Function ToUIntPtr() As UIntPtr
            If 4 = IntPtr.Size Then
                Return New UIntPtr(Convert.ToUInt32(Me.ToObject()))
            End If
            Return New UIntPtr(Convert.ToUInt64(Me.ToObject()))
        End Function
        Public Overrides Function GetTypeCode() As TypeCode
            ' Follows GetValueType, so an Int32Value reports Int32 and a SingleValue reports
            ' Single.
            Return Type.GetTypeCode(Me.GetValueType())
        End Function
        Public Overrides Function ChangeType(ByVal type As Type, ByVal instance As Boolean) As Object
            ' Convert.ChangeType does the conversion, and it raises InvalidCastException when the
            ' value cannot reach the target type.
            Return Convert.ChangeType(Me.ToObject(), type)
        End Function
    End Class
    ''' <summary>
    ''' Points at a value stored elsewhere. ToNumeric gives a fresh holder of that value.
    ''' </summary>
    Friend MustInherit Class ElementAccessor
        Inherits AccessorBase
        Public Overrides Function ToNumeric() As INumeric
            ' Reads the pointed-at value once and wraps it in whichever holder FromObject picks
            ' for its runtime type.
            Return FromObject(Me.ToObject())
        End Function
    End Class
    Friend NotInheritable Class Int32Value
        Inherits AccessorBase
        ''' <summary>
        ''' The convertible form of the smaller integral, Boolean and Char holders, and the result
        ''' type of Compare and CompareObjects. All its reads come from AccessorBase converting the
        ''' boxed Integer.
        ''' </summary>
        Private _value As Integer
        Public Sub New(ByVal value As Integer)
            Me._value = value
        End Sub
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            ' Convert.ToInt32 rounds a Double to even, so storing 2.5 keeps 2 and storing 3.5
            ' keeps 4.
            Me._value = Convert.ToInt32(value)
        End Sub
    End Class
    Friend NotInheritable Class Int64Value
        Inherits AccessorBase
        ''' <summary>
        ''' Convert.ToInt64 converts the stored value, so it must fit a Long or an OverflowException
        ''' is raised.
        ''' </summary>
        Private _value As Long
        Public Sub New(ByVal value As Long)
            Me._value = value
        End Sub
        Public Overrides Function ToObject() As Object
            Return Me._value
        End Function
        Public Overrides Sub SetValue(ByVal value As Object)
            Me._value = Convert.ToInt64(value)
        End Sub
    End Class
    ''' <summary>
    ''' Gives the holder of a value: Nothing, and any object without a holder of its own, goes to
    ''' NullValue.
    ''' </summary>
    Friend Shared Function FromObject(ByVal value As Object) As INumeric
        ' Enums are checked first, because Convert.GetTypeCode reports an enum's underlying type
        ' code and would send the enum to an integral holder.
        If TypeOf value Is [Enum] Then
            Return New EnumAccessor(DirectCast(value, [Enum]))
        ElseIf TypeOf value Is IntPtr Then
            Return New IntPtrAccessor(DirectCast(value, IntPtr))
        ElseIf TypeOf value Is UIntPtr Then
            Return New UIntPtrAccessor(DirectCast(value, UIntPtr))
        ElseIf TypeOf value Is Reflection.MethodBase Then
            Return New MethodAccessor(DirectCast(value, Reflection.MethodBase))
        End If
        ' Nothing gives TypeCode.Empty, and DBNull, Decimal and DateTime have codes with no case
        ' here, so all of them fall through to NullValue.
        Select Case Convert.GetTypeCode(value)
            Case TypeCode.Boolean
                Return New BooleanValue(DirectCast(value, Boolean))
            Case TypeCode.Char
                Return New CharValue(DirectCast(value, Char))
            Case TypeCode.SByte
                Return New SByteValue(DirectCast(value, SByte))
            Case TypeCode.Byte
                Return New ByteValue(DirectCast(value, Byte))
            Case TypeCode.Int16
                Return New Int16Value(DirectCast(value, Short))
            Case TypeCode.UInt16
                Return New UInt16Value(DirectCast(value, UShort))
            Case TypeCode.Int32
                Return New Int32Value(DirectCast(value, Integer))
            Case TypeCode.UInt32
                Return New UInt32Value(DirectCast(value, UInteger))
            Case TypeCode.Int64
                Return New Int64Value(DirectCast(value, Long))
            Case TypeCode.UInt64
                Return New UInt64Value(DirectCast(value, ULong))
            Case TypeCode.Single
                Return New SingleValue(DirectCast(value, Single))
            Case TypeCode.Double
                Return New DoubleValue(DirectCast(value, Double))
            Case TypeCode.String
                Return New StringValue(DirectCast(value, String))
        End Select
        Return New NullValue(value)
    End Function
    ''' <summary>
    ''' Gives the holder of an enum's underlying integral value.
    ''' </summary>
    Friend Shared Function WrapEnum(ByVal value As [Enum]) As INumeric
        ' Convert.ChangeType to the underlying type yields a boxed integral value, so an enum
        ' backed by Byte gets a ByteValue and one backed by Integer gets an Int32Value. Nothing is
        ' not accepted, because value.GetType() needs an instance.
        Return FromObject(Convert.ChangeType(value, [Enum].GetUnderlyingType(value.GetType())))
    End Function
End Class
