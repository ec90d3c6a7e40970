' Wraps different value sources behind the AccessorBase and ElementAccessor overrides of Accessors
' so callers can read, convert and write them the same way. DelegatingValue forwards its overrides
' to an inner INumeric, with a memory fence after each typed read and before each write.
' PairAccessor writes through a tail and then copies the tail's value into a head. FieldAccessor
' and ArrayAccessor address one field of an owner or one array slot, and ArrayAccessor writes
' modified struct elements back into the array. MethodAccessor, IntPtrAccessor, UIntPtrAccessor
' and EnumAccessor hold their own value; the last three rebuild an inner numeric view whenever it
' changes, and their numeric conversions read from that view.
Imports System.Runtime.InteropServices

Partial Public Class Accessors

    Partial Private NotInheritable Class DelegatingValue
        Inherits AccessorBase
        ''' <summary>
        ''' The wrapped value, set only by the constructor; every override except Clone and
        ''' ToConvertible forwards to it.
        ''' </summary>
        Private _inner As INumeric

        Public Sub New(inner As INumeric)
            _inner = inner
        End Sub

        Public Overrides Function ToBoolean() As Boolean
            Dim result = _inner.HasValue()
            ' The full fence after the read stops later loads and stores from being reordered
            ' ahead of it. Every typed read below uses this read-then-fence pattern, while
            ' IsAvailable, GetValueType and GetTypeCode forward without a fence.
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function ToSByte() As SByte
            Dim result = _inner.ReadSByte()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function IsAvailable() As Boolean
            Return _inner.IsAvailable()
        End Function

        Public Overrides Function ToUInt64() As ULong
            Dim result = _inner.ReadUInt64()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function ToByte() As Byte
            Dim result = _inner.ReadByte()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function GetValueType() As Type
            Return _inner.GetValueType()
        End Function

        Public Overrides Function Clone() As INumeric
            ' Any caller that clones accessors gets InvalidOperationException for this wrapper
            ' instead of a copy.
            Throw New InvalidOperationException()
        End Function

        Public Overrides Sub SetValue(value As Object)
            ' The fence comes before the store, the mirror of the read side, so earlier memory
            ' operations complete before the value reaches the inner store.
            Threading.Thread.MemoryBarrier()
            _inner.Store(value)
        End Sub

        Public Overrides Function ToUInt32() As UInteger
            Dim result = _inner.ReadUInt32()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function ToConvertible() As AccessorBase
            ' Returning itself keeps conversions on this wrapper's fenced overrides rather than
            ' letting them reach the inner value directly.
            Return Me
        End Function

        Public Overrides Function ToObject() As Object
            Dim result = _inner.ReadObject()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function GetTypeCode() As TypeCode
            Return _inner.GetTypeCode()
        End Function

        Public Overrides Function ToInt16() As Short
            Dim result = _inner.ReadInt16()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function ToInt32() As Integer
            Dim result = _inner.ReadInt32()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function ToSingle() As Single
            Dim result = _inner.ReadSingle()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function ToDouble() As Double
            Dim result = _inner.ReadDouble()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Sub SetField(field As Reflection.FieldInfo, value As Object)
            ' Field writes use the same fence-then-forward order as SetValue.
            Threading.Thread.MemoryBarrier()
            _inner.SetField(field, value)
        End Sub

        Public Overrides Function ToInt64() As Long
            Dim result = _inner.ReadInt64()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

        Public Overrides Function ToUInt16() As UShort
            Dim result = _inner.ReadUInt16()
            Threading.Thread.MemoryBarrier()
            Return result
        End Function

    End Class

    Partial Private NotInheritable Class PairAccessor
        Inherits ElementAccessor
        ''' <summary>
        ''' Receives a copy of the tail's value after every SetValue; reads never consult it.
        ''' </summary>
        Private _head As INumeric
        ''' <summary>
        ''' The primary value: type, object and HasValue all come from here.
        ''' </summary>
        Private _tail As INumeric

        Public Sub New(tail As INumeric, head As INumeric)
            _tail = tail
            _head = head
        End Sub

        Public Overrides Function GetValueType() As Type
            Return _tail.GetValueType()
        End Function

        Public Overrides Sub SetValue(value As Object)
            ' The tail stores first and the head then receives the tail's value as read back, so
            ' the head gets whatever form the tail's Store left, not the raw argument.
            _tail.Store(value)
            _head.Store(_tail.ReadObject())
        End Sub

        Public Overrides Function ToObject() As Object
            Return _tail.ReadObject()
        End Function

        Public Overrides Function ToBoolean() As Boolean
            ' Only the tail's own HasValue is checked. The head is not required for HasValue to return True.
            Return _tail.HasValue()
        End Function

        Public Overrides Function Clone() As INumeric
            ' The clone shares the same tail and head instances rather than copies of them.
            Return New PairAccessor(_tail, _head)
        End Function
    End Class

    Partial Private NotInheritable Class FieldAccessor
        Inherits ElementAccessor
        ''' <summary>
        ''' Holds the object or pointer whose field this accessor reads; writes are handed to it
        ''' through SetField.
        ''' </summary>
        Private _owner As INumeric
        Private _field As Reflection.FieldInfo

        Public Sub New(field As Reflection.FieldInfo, owner As INumeric)
            _field = field
            _owner = owner
        End Sub

        Public Overrides Function Clone() As INumeric
            Return New FieldAccessor(_field, _owner)
        End Function

        Public Overrides Function ToObject() As Object
            ' A field is read through a pointer only when the owner is a pointer or IntPtr and the
            ' field belongs to a struct. Every other case, including a pointer whose field belongs
            ' to a class, reads the field from the owner's object.
            If _owner.GetValueType().IsPointer OrElse _owner.GetValueType() Is GetType(IntPtr) Then
                If _field.DeclaringType.IsValueType Then
                    ' PtrToStructure copies the struct out of unmanaged memory into a new boxed
                    ' instance, and the field is read from that copy.
                    Return _field.GetValue(Marshal.PtrToStructure(_owner.ReadIntPtr(), _field.DeclaringType))
                End If
            End If
            Return _field.GetValue(_owner.ReadObject())
        End Function

        Public Overrides Function GetValueType() As Type
            Return _field.FieldType
        End Function

        Public Overrides Sub SetValue(value As Object)
            ' The owner's SetField decides how the change reaches storage; for a struct held in an
            ' array, ArrayAccessor.SetField below writes the modified box back.
            _owner.SetField(_field, value)
        End Sub
    End Class

    Partial Private NotInheritable Class ArrayAccessor
        Inherits ElementAccessor
        ''' <summary>
        ''' Not range-checked here; Array.GetValue and SetValue throw IndexOutOfRangeException for
        ''' an index outside the array.
        ''' </summary>
        Private _index As Integer
        Private _array As Array

        Public Sub New(array As Array, index As Integer)
            _array = array
            _index = index
        End Sub

        Public Overrides Function GetValueType() As Type
            ' Taken from the array's runtime type, so an Integer() reports Int32 whatever value
            ' the slot holds.
            Return _array.GetType.GetElementType
        End Function

        Public Overrides Sub SetField(field As Reflection.FieldInfo, value As Object)
            Dim element = GetElement()
            ' Array.GetValue hands back a boxed copy of a struct element, so setting the field on
            ' it alone would leave the array untouched. The modified box is therefore written back
            ' with Store, while a reference element is changed in place on the shared instance.
            If TypeOf element Is ValueType Then
                ' Held as ValueType, the box is not copied when passed on, as an Object would be.
                Dim box As ValueType = DirectCast(element, ValueType)
                field.SetValue(box, value)
                Store(box)
            Else
                field.SetValue(element, value)
            End If
        End Sub

        Public Overrides Function ToObject() As Object
            Return _array.GetValue(_index)
        End Function

        Public Overrides Function Clone() As INumeric
            Return New ArrayAccessor(_array, _index)
        End Function

        Public Overrides Sub SetValue(value As Object)
            ' Integer-typed element types and Char convert the value to the exact element type
            ' first, because Array.SetValue does not narrow, for example Integer into Byte().
            ' Convert checks range and rounds: 200 becomes Byte 200, 300 throws OverflowException,
            ' and Double 2.5 becomes Int32 2 while 3.5 becomes 4.
            Select Case Type.GetTypeCode(_array.GetType.GetElementType)
                Case TypeCode.SByte
                    _array.SetValue(Convert.ToSByte(value), _index)
                Case TypeCode.Byte
                    _array.SetValue(Convert.ToByte(value), _index)
                Case TypeCode.Char
                    _array.SetValue(Convert.ToChar(value), _index)
                Case TypeCode.Int16
                    _array.SetValue(Convert.ToInt16(value), _index)
                Case TypeCode.UInt16
                    _array.SetValue(Convert.ToUInt16(value), _index)
                Case TypeCode.Int32
                    _array.SetValue(Convert.ToInt32(value), _index)
                Case TypeCode.UInt32
                    _array.SetValue(Convert.ToUInt32(value), _index)
                Case TypeCode.Int64
                    _array.SetValue(Convert.ToInt64(value), _index)
                Case TypeCode.UInt64
                    _array.SetValue(Convert.ToUInt64(value), _index)
                Case Else
                    ' Boolean, Single, Double, Decimal, String, structs and other element types
                    ' pass the value through unchanged, so Array.SetValue's own rules apply and it
                    ' rejects a value it cannot store as the element type.
                    _array.SetValue(value, _index)
            End Select
        End Sub
    End Class

    Private NotInheritable Class MethodAccessor
        Inherits AccessorBase
        ''' <summary>
        ''' Replaced by SetValue; Nothing is a valid state and makes ToBoolean return False.
        ''' </summary>
        Private _method As Reflection.MethodBase

        Public Sub New(method As Reflection.MethodBase)
            _method = method
        End Sub

        Public Overrides Sub SetValue(value As Object)
            ' DirectCast throws InvalidCastException for any value that is not a MethodBase.
            _method = DirectCast(value, Reflection.MethodBase)
        End Sub

        Public Overrides Function ToIntPtr() As IntPtr
            ' Reads the function pointer from the method's runtime handle, so a Nothing method
            ' raises NullReferenceException here.
            Return _method.MethodHandle.GetFunctionPointer
        End Function

        Public Overrides Function Clone() As INumeric
            Return New MethodAccessor(_method)
        End Function

        Public Overrides Function ToObject() As Object
            Return _method
        End Function

        Public Overrides Function ToBoolean() As Boolean
            Return _method IsNot Nothing
        End Function
    End Class

    Private NotInheritable Class IntPtrAccessor
        Inherits AccessorBase
        ''' <summary>
        ''' Numeric view of _pointer, rebuilt with WrapIntPtr by the constructor and SetValue so the
        ''' two never disagree.
        ''' </summary>
        Private _inner As INumeric
        ''' <summary>
        ''' The value this accessor reports as its object, IntPtr and truth value.
        ''' </summary>
        Private _pointer As IntPtr

        Public Sub New(pointer As IntPtr)
            _pointer = pointer
            _inner = WrapIntPtr(_pointer)
        End Sub

        Public Overrides Sub SetValue(value As Object)
            _pointer = DirectCast(value, IntPtr)
            _inner = WrapIntPtr(_pointer)
        End Sub

        Public Overrides Function Clone() As INumeric
            Return New IntPtrAccessor(_pointer)
        End Function

        Public Overrides Function ToObject() As Object
            Return _pointer
        End Function

        Public Overrides Function ToIntPtr() As IntPtr
            Return _pointer
        End Function
        Public Overrides Function ToSByte() As SByte
            Return _inner.ReadSByte()
        End Function
        Public Overrides Function ToByte() As Byte
            Return _inner.ReadByte()
        End Function
        Public Overrides Function ToInt16() As Short
            Return _inner.ReadInt16()
        End Function
        Public Overrides Function ToUInt16() As UShort
            Return _inner.ReadUInt16()
        End Function
        Public Overrides Function ToInt32() As Integer
            Return _inner.ReadInt32()
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return _inner.ReadUInt32()
        End Function
        Public Overrides Function ToInt64() As Long
            Return _inner.ReadInt64()
        End Function
        Public Overrides Function ToUInt64() As ULong
            Return _inner.ReadUInt64()
        End Function
        ''' <summary>
        ''' Chooses the view by process pointer size: 4 gives Int32Value and anything else gives
        ''' Int64Value, so typed reads see the pointer as a signed integer of native width.
        ''' </summary>
        Private Shared Function WrapIntPtr(pointer As IntPtr) As INumeric
            Select Case IntPtr.Size
                Case 4
                    Return New Int32Value(pointer.ToInt32)
                Case Else
                    Return New Int64Value(pointer.ToInt64)
            End Select
        End Function
        Public Overrides Function ToSingle() As Single
            Return _inner.ReadSingle()
        End Function
        Public Overrides Function ToDouble() As Double
            Return _inner.ReadDouble()
        End Function
        Public Overrides Function GetValueType() As Type
            ' Reports IntPtr even though GetTypeCode, ChangeType and the numeric reads come from
            ' the Int32Value or Int64Value view.
            Return GetType(IntPtr)
        End Function
        Public Overrides Function GetTypeCode() As TypeCode
            Return _inner.GetTypeCode()
        End Function
        Public Overrides Function ChangeType(type As System.Type, instance As Boolean) As Object
            Return _inner.ChangeType(type, instance)
        End Function
        Public Overrides Function ToUIntPtr() As UIntPtr
            Return _inner.ReadUIntPtr()
        End Function
        Public Overrides Function ToBoolean() As Boolean
            ' Tests the stored pointer against zero directly, without going through the inner
            ' view.
            Return _pointer <> IntPtr.Zero
        End Function
    End Class

    Partial Private NotInheritable Class UIntPtrAccessor
        Inherits AccessorBase
        Private _inner As INumeric
        Private _pointer As UIntPtr

        Public Sub New(pointer As UIntPtr)
            _pointer = pointer
            _inner = WrapUIntPtr(_pointer)
        End Sub

        ''' <summary>
        ''' The bits are reinterpreted through a byte round trip rather than converted by value, so
        ''' no overflow occurs. On a 4-byte process, UIntPtr 4294967295 becomes bytes FF FF FF FF
        ''' and then Int32 -1, where a checked conversion would have thrown.
        ''' </summary>
        Private Shared Function WrapUIntPtr(pointer As UIntPtr) As INumeric
            Select Case IntPtr.Size
                Case 4
                    Return New Int32Value(BitConverter.ToInt32(BitConverter.GetBytes(pointer.ToUInt32()), 0))
                Case Else
                    Return New Int64Value(BitConverter.ToInt64(BitConverter.GetBytes(pointer.ToUInt64()), 0))
            End Select
        End Function

        Public Overrides Function Clone() As INumeric
            Return New UIntPtrAccessor(_pointer)
        End Function

        Public Overrides Sub SetValue(value As Object)
            _pointer = DirectCast(value, UIntPtr)
            _inner = WrapUIntPtr(_pointer)
        End Sub

        Public Overrides Function ToObject() As Object
            Return _pointer
        End Function

        Public Overrides Function ChangeType(type As System.Type, instance As Boolean) As Object
            Return _inner.ChangeType(type, instance)
        End Function

        Public Overrides Function ToIntPtr() As IntPtr
            ' Comes from the reinterpreted signed view, so large unsigned pointers come back as
            ' negative IntPtr values.
            Return _inner.ReadIntPtr()
        End Function
        Public Overrides Function ToSByte() As SByte
            Return _inner.ReadSByte()
        End Function
        Public Overrides Function ToByte() As Byte
            Return _inner.ReadByte()
        End Function
        Public Overrides Function ToInt16() As Short
            Return _inner.ReadInt16()
        End Function
        Public Overrides Function ToUInt16() As UShort
            Return _inner.ReadUInt16()
        End Function
        Public Overrides Function ToInt32() As Integer
            Return _inner.ReadInt32()
        End Function
        Public Overrides Function ToUInt32() As UInteger
            Return _inner.ReadUInt32()
        End Function
        Public Overrides Function ToInt64() As Long
            Return _inner.ReadInt64()
        End Function
        Public Overrides Function ToUInt64() As ULong
            Return _inner.ReadUInt64()
        End Function
        Public Overrides Function ToSingle() As Single
            Return _inner.ReadSingle()
        End Function
        Public Overrides Function ToDouble() As Double
            Return _inner.ReadDouble()
        End Function
        Public Overrides Function GetTypeCode() As System.TypeCode
            Return _inner.GetTypeCode()
        End Function
        Public Overrides Function ToBoolean() As Boolean
            ' Tests the stored unsigned pointer against zero, independent of the inner view.
            Return _pointer <> UIntPtr.Zero
        End Function
        Public Overrides Function ToUIntPtr() As UIntPtr
            Return _pointer
        End Function
    End Class

    Partial Private NotInheritable Class EnumAccessor
        Inherits AccessorBase
        ''' <summary>
        ''' Numeric view built by WrapEnum; it is assigned only in SetValue, which the constructor
        ''' also runs.
        ''' </summary>
        Private _inner As INumeric
        ''' <summary>
        ''' The enum value reported by ToObject and GetValueType.
        ''' </summary>
        Private _enumValue As [Enum]

        Public Sub New(value As [Enum])
            ' Going through SetValue applies its null check and builds the inner view, so
            ' constructing with Nothing throws ArgumentException.
            SetValue(value)
        End Sub

        Public Overrides Function ToSByte() As SByte
            Return _inner.ReadSByte()
        End Function

        Public Overrides Function GetTypeCode() As TypeCode
            Return _inner.GetTypeCode()
        End Function

        Public Overrides Function ChangeType(type As System.Type, instance As Boolean) As Object
            Return _inner.ChangeType(type, instance)
        End Function

        Public Overrides Function ToIntPtr() As IntPtr
            ' Reads through this object's own ReadInt64 or ReadInt32 by pointer size instead of
            ' _inner. On a 4-byte process, an enum value of -1 reads as Int32 -1, widens to Long
            ' -1 and becomes IntPtr -1.
            Dim value As Long
            If IntPtr.Size <> 4 Then
                value = ReadInt64()
            Else
                value = ReadInt32()
            End If
            Return New IntPtr(value)
        End Function

        Public Overrides Function ToUIntPtr() As UIntPtr
            ' Same size choice as ToIntPtr. On a 4-byte process the UInt32 read is zero-extended
            ' into the ULong, so 4294967295 stays 4294967295.
            Dim value As ULong
            If IntPtr.Size <> 4 Then
                value = ReadUInt64()
            Else
                value = ReadUInt32()
            End If
            Return New UIntPtr(value)
        End Function

        Public Overrides Function ToInt32() As Integer
            Return _inner.ReadInt32()
        End Function

        Public Overrides Function ToDouble() As Double
            Return _inner.ReadDouble()
        End Function

        Public Overrides Function ToSingle() As Single
            Return _inner.ReadSingle()
        End Function

        Public Overrides Function ToUInt16() As UShort
            Return _inner.ReadUInt16()
        End Function

        Public Overrides Function Clone() As INumeric
            ' Rebuilds through the constructor, so the clone gets its own inner view from the same
            ' enum value.
            Return New EnumAccessor(_enumValue)
        End Function

        Public Overrides Function GetValueType() As Type
            ' Returns the enum's own type, not its underlying integer type, while GetTypeCode
            ' comes from the inner view.
            Return _enumValue.GetType()
        End Function

        Public Overrides Function ToObject() As Object
            Return _enumValue
        End Function

        Public Overrides Sub SetValue(value As Object)
            ' Nothing is rejected up front; a non-Enum value instead fails at the DirectCast with
            ' InvalidCastException.
            If value Is Nothing Then
                Throw New ArgumentException()
            End If
            _enumValue = DirectCast(value, [Enum])
            _inner = WrapEnum(_enumValue)
        End Sub

        Public Overrides Function ToUInt32() As UInteger
            Return _inner.ReadUInt32()
        End Function

        Public Overrides Function ToByte() As Byte
            Return _inner.ReadByte()
        End Function

        Public Overrides Function ToInt16() As Short
            Return _inner.ReadInt16()
        End Function
    End Class

End Class
