Public Class BatchInput
    Private Sub BatchInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each row fills the ten columns in grid order (Batch, Enable1, Part1 … Part4,
            ' Enable5); because the array is String, False goes into the checkbox cells as the
            ' text "False".
            BatchGV1.Rows.Add(New String() {"Batch ID", False, "Product  1 Number", False, "Product 2 Number", False, "Product 3 Number", False, "Product 4 Number", False})
            BatchGV1.Rows.Add(New String() {"Load Operator", False, "Product 1 Rev", False, "Product 2 Rev", False, "Product 3 Rev", False, "Product 4 Rev", False})
            BatchGV1.Rows.Add(New String() {"Unload Operator", False, "Job Order #1", False, "Job Order #2", False, "Job Order #3", False, "Job Order #4", False})
            BatchGV1.Rows.Add(New String() {"Furnace ID", False, "Misc 1-A", False, "Misc 2-A", False, "Misc 3-A", False, "Misc 4-A", False})
            BatchGV1.Rows.Add(New String() {"Specification", False, "Misc 1-B", False, "Misc 2-B", False, "Misc 3-B", False, "Misc 4-B", False})
            BatchGV1.Rows.Add(New String() {"Specification Rev", False, "Misc 1-C", False, "Misc 2-C", False, "Misc 3-C", False, "Misc 4-C", False})
            ' Adding rows selects the first cell, so the selection is cleared.
            BatchGV1.ClearSelection()
            ' Turning this off drops the blank new-row at the bottom, so the grid shows only the
            ' six data rows.
            BatchGV1.AllowUserToAddRows = False
            BatchGV1.Rows.RemoveAt(BatchGV1.Rows.Count)
        Catch ex As Exception
        End Try

    End Sub
End Class
