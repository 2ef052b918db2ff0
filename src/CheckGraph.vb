Public Class CheckGraph
    ''' <summary>
    ''' True only when some pen box is both checked and visible; a checked but hidden box doesn't
    ''' count.
    ''' </summary>
    Public Shared Function Enabled(ByVal SetupGraph As SetupGraph) As Boolean
        Dim Result As Boolean = False
        ' And/Or don't short-circuit, so all twelve properties are read on every call.
        If (SetupGraph.PenChkBx1.Checked And SetupGraph.PenChkBx1.Visible) Or (SetupGraph.PenChkBx2.Checked And SetupGraph.PenChkBx2.Visible) Or (SetupGraph.PenChkBx3.Checked And SetupGraph.PenChkBx3.Visible) Or (SetupGraph.PenChkBx4.Checked And SetupGraph.PenChkBx4.Visible) Or (SetupGraph.PenChkBx5.Checked And SetupGraph.PenChkBx5.Visible) Or (SetupGraph.PenChkBx6.Checked And SetupGraph.PenChkBx6.Visible) Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

End Class
