Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Size
Imports System.Security.Permissions 'may not be required
Imports System.Security.Principal
Imports ProcView
Imports Profile.Utility.Monitor
Imports Profile.Utility.Functions
Imports Profile.Utility.Earth
Imports Profile.Utility.Global ' User Globals Module
Imports Profile.Utility.UserDefaults
Imports Profile.Utility.Temporary
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form


    Private Sub AddWELVIMEXMenuItem_Click(sender As Object, e As EventArgs) Handles AddWELVIMEXMenuItem.Click
        If RemoveFlag = False Then
            ' MonitorSetup is Shared and is cleared before Setup is shown, so it already reads
            ' False when Setup opens.
            MonitorSetup = False
            Setup.Text = "Add New WELVIMEX Online"
            Setup.Show()
        Else
            MessageBox.Show("Please restart ProcessView to add another Controller!")
        End If

    End Sub

    Private Sub CommsMenuItem_Click(sender As Object, e As EventArgs) Handles CommsMenuItem.Click

        Dim Row As Integer

        ' The index comes from the grid's current row, so every check applies to the row the user
        ' last focused.
        If DataGridView1.CurrentRow Is Nothing Then
            MessageBox.Show("Blank Network View Row Selected! Please select a populated Network View Row")
            Exit Sub
        End If
        Row = DataGridView1.CurrentRow.Index

        ' Rows whose first cell holds this exact text are turned away before the address cell is
        ' read.
        If DataGridView1.Rows(Row).Cells(0).Value <> "RMS/4118" Then
            ' Convert.ToString gives an empty string for a null cell value, so Contains does not
            ' throw on an empty address.
            If Convert.ToString(DataGridView1.Rows(Row).Cells("NetworkAddress").Value).Contains("Server") Then
                MessageBox.Show("Cannot change communications parameters for the selected F4 Server, please remove the existing controller from the network and then add a new controller with the new communication settings.")
            Else
                ' This check is reached only for rows that are not servers; an empty first cell
                ' means the row holds no controller.
                If DataGridView1.Rows(Row).Cells(0).Value <> "" Then
                    Comms.Show()
                Else
                    MessageBox.Show("Blank Network View Row Selected! Please select a populated Network View Row")
                End If
            End If
        Else
            MessageBox.Show("Please select an WELVIMEX or F4 controller")
        End If


    End Sub

End Class
