''' <summary>
''' Copies MainStartup.CommsDataTable into the grid as text on load, and keeps
''' MainStartup.CommsPopUpFlag true only between loading and closing.
''' </summary>
Public Class CommsPopUp

    Private Sub CommsPopUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Apply theme first
        ThemeManager.ApplyTheme(Me)

        ' Apply DPI scaling for multi-monitor support
        FormScaler.ScaleForm(Me)

        Me.TopMost = True
        Me.CenterToParent()

        ComLogDGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        ComLogDGV.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        ComLogDGV.ClearSelection()

        ' Rows are added by index, so j matches the table row; the table's columns must line up
        ' with the grid's five columns, since Cells(i) exists only for i from 0 to 4.
        ComLogDGV.Rows.Clear()
        For j As Integer = 0 To (MainStartup.CommsDataTable.Rows.Count - 1)
            ComLogDGV.Rows.Add()
            ComLogDGV.Rows(j).Cells("Status").Style.ForeColor = Color.Red
            For i As Integer = 0 To (MainStartup.CommsDataTable.Columns.Count - 1)
                ' Column 1 is the Duration column, which always shows NA and is never copied from
                ' the table.
                If i = 1 Then ' missing field
                    ComLogDGV.Rows(j).Cells(i).Value = "NA"
                Else
                    ComLogDGV.Rows(j).Cells(i).Value = MainStartup.CommsDataTable.Rows(j)(i).ToString
                End If
            Next
        Next

        MainStartup.CommsPopUpFlag = True

    End Sub

    Private Sub CommsPopUp_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MainStartup.CommsPopUpFlag = False
    End Sub
End Class
