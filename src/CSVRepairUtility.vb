Imports System.IO

''' <summary>
''' Repairs a data-log CSV file chosen by the user: lines whose field count differs from the
''' header's (for example a row cut short when the program stopped mid-write) are dropped, and the
''' file is written back.
''' </summary>
Public Class CSVRepairUtility
    Public Shared Sub RepairCSVFile()
        Using dialog As New OpenFileDialog With {.Filter = "CSV files (*.csv)|*.csv"}
            If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim lines = File.ReadAllLines(dialog.FileName)
            If lines.Length = 0 Then Exit Sub
            Dim fields As Integer = lines(0).Split(","c).Length
            Dim kept = lines.Where(Function(l) l.Split(","c).Length = fields).ToArray()
            File.WriteAllLines(dialog.FileName, kept)
            MessageBox.Show($"{lines.Length - kept.Length} damaged line(s) removed.")
        End Using
    End Sub
End Class
