Public Class ChartTests
    <Fact>
    Public Sub CircularBufferKeepsNewestValuesOldestFirst()
        Dim buffer As New CircularBuffer(3)
        For Each v In {1.0, 2.0, 3.0, 4.0, 5.0}
            buffer.Add(v)
        Next
        Assert.Equal(New Double() {3.0, 4.0, 5.0}, buffer.ToArray())
        buffer.Capacity = 2
        Assert.Equal(New Double() {4.0, 5.0}, buffer.ToArray())
    End Sub
End Class
