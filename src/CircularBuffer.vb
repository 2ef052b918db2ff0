''' <summary>
''' Fixed-capacity ring of doubles. Once it is full, each Add overwrites the oldest value, so reads
''' always run from oldest to newest.
''' </summary>
Public Class CircularBuffer
    Private _buffer() As Double
    ''' <summary>
    ''' Slot the next Add writes to. When the buffer is full, this slot also holds the oldest value.
    ''' </summary>
    Private _head As Integer = 0
    Private _count As Integer = 0
    Private _capacity As Integer

    ''' <summary>
    ''' A capacity below 1 leaves no slot, so Add then throws.
    ''' </summary>
    Public Sub New(capacity As Integer)
        _capacity = capacity
        ReDim _buffer(capacity - 1)
    End Sub

    Public Property Capacity As Integer
        Get
            Return _capacity
        End Get
        Set(value As Integer)
            If value <> _capacity Then
                ' Capture current data before resizing
                Dim currentData() As Double = ToArray()
                _capacity = value
                ReDim _buffer(value - 1)
                _head = 0
                _count = 0
                ' Restore data (take last 'value' items if shrinking)
                Dim startIdx As Integer = Math.Max(0, currentData.Length - value)

                ' Holding 5 values and resizing to 3 gives startIdx 2. The oldest two values are
                ' dropped and the newest three are re-added, oldest first.
                For i As Integer = startIdx To currentData.Length - 1
                    Add(currentData(i))
                Next
            End If
        End Set
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _count
        End Get
    End Property

    Public Sub Add(value As Double)
        _buffer(_head) = value
        ' Wraps back to slot 0 after the last slot.
        _head = (_head + 1) Mod _capacity
        ' Count stops at capacity, which is the point where overwriting begins.
        If _count < _capacity Then _count += 1
    End Sub

    Public Sub Clear()
        _head = 0
        _count = 0
        ' ReDim without Preserve zeroes every slot.
        ReDim _buffer(_capacity - 1)
    End Sub

    Public Function ToArray() As Double()
        If _count = 0 Then Return {}
        Dim result(_count - 1) As Double
        ' While the buffer is not yet full, values sit contiguously from slot 0.
        If _count < _capacity Then
            Array.Copy(_buffer, result, _count)
        Else
            ' When full, the oldest value is at _head. With capacity 4 and _head 1, slots 1 to 3
            ' are copied first, then slot 0.
            Dim tailLen As Integer = _capacity - _head
            Array.Copy(_buffer, _head, result, 0, tailLen)
            If _head > 0 Then
                Array.Copy(_buffer, 0, result, tailLen, _head)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Destination must hold at least Count values. Returns how many were written, in oldest-first
    ''' order.
    ''' </summary>
    Public Function CopyTo(destination() As Double) As Integer
        If _count = 0 Then Return 0
        If _count < _capacity Then
            Array.Copy(_buffer, destination, _count)
        Else
            Dim tailLen As Integer = _capacity - _head
            Array.Copy(_buffer, _head, destination, 0, tailLen)
            If _head > 0 Then
                Array.Copy(_buffer, 0, destination, tailLen, _head)
            End If
        End If
        Return _count
    End Function

    Public Default ReadOnly Property Item(index As Integer) As Double
        Get
            If index < 0 OrElse index >= _count Then
                Throw New IndexOutOfRangeException($"CircularBuffer index {index} out of range (Count={_count})")
            End If
            ' Adding _capacity keeps the sum nonnegative, since _count never exceeds _capacity.
            ' With capacity 4, count 4 and _head 1, index 0 maps to (1-4+0+4) Mod 4 = 1.
            Dim physicalIdx As Integer = (_head - _count + index + _capacity) Mod _capacity
            Return _buffer(physicalIdx)
        End Get
    End Property
End Class
