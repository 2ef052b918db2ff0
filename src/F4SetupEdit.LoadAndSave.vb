Imports System.IO
Imports AxMBAXPLib

Partial Public Class F4SetupEdit
    Inherits F4Setup
    Private ComPort As New AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupEdit As SetupEdit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private PMSetupEdit As PMSetupEdit
    Private FileName As String = ""
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr

    Public Sub New()
        MyBase.New()
        UnitsTxBx1 = NewUnitsBox(1, 65)
        UnitsTxBx2 = NewUnitsBox(2, 128)
        UnitsTxBx3 = NewUnitsBox(3, 192)
    End Sub

    ' The units boxes sit right of the loop lists they belong to on the sensor page.
    Private Function NewUnitsBox(n As Integer, y As Integer) As TextBox
        Dim box As New TextBox With {
            .Font = New Font("Segoe UI Variable Display", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)),
            .Location = New Point(505, y), .MaxLength = 4, .Name = "UnitsTxBx" & n,
            .Size = New Size(50, 29), .Text = "XXXX"}
        SensorPage.Controls.Add(box)
        Return box
    End Function

    Private Sub UseSharedForms()
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit,
                        ViewData, SetupEdit, Me, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
    End Sub

    Protected Overrides Sub F4Setup_Load(sender As Object, e As EventArgs)
        Try
            ThemeManager.ApplyTheme(Me)
            Dim Winver = Environment.OSVersion.Version
            If Not ((Winver.Major = 6 And Winver.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If
            TopMost = True
            UseSharedForms()
            SetupEditInit.F4SetupInit(SetupInfoTemp, Me)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Saves the edited values, restarts polling and writes the settings file; an off-line row
    ''' only gets its file written.
    ''' </summary>
    Protected Overrides Sub ExitButton_Click(sender As Object, e As EventArgs)
        UseSharedForms()
        Dim RowNumber As Integer = CInt(SetupInfoTemp.WELVIMEXRowNumber)
        Dim OffLine As Boolean = MainStartup.DataGridView1.Rows(RowNumber).Cells("NetworkAddress").Value = "Off Line"
        SaveSettings.F4SaveSetupEditValues(SetupInfoTemp, ControlMain, Me)
        If OffLine OrElse GetProfileValues.StartPolling(ComPort, SetupInfoTemp, ControlMain, Control, SetupGraph, DataLogSetup, ProfileEditor, True) Then
            If Not OffLine Then
                F4SetupExit.SaveAdresses(ComPort, ControlMain, SetupInfoTemp, Control, DataLogSetup, SetupGraph, ProfileEditor, DataLogSettingsTemp)
                SaveSettings.F4SaveSetupEditValues(SetupInfoTemp, ControlMain, Me)
            End If
            Dim folderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Directory.CreateDirectory(folderPath)
            If File1.SaveXML(Path.Combine(folderPath, FileName), SetupInfoTemp, GetType(SetupInfo)) Then
                MessageBox.Show("Setup Saved")
            End If
            MainStartup.DataGridView1.Rows(RowNumber).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName
            If Not OffLine Then ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
        Else
            MessageBox.Show("F4 Communication Error, it will not be activated")
        End If
        Me.Close()
    End Sub
End Class
