Imports System.IO
Imports AxMBAXPLib

Partial Public Class MCT4SetupEdit
    Inherits MCT4Setup
    Private ComPort As New AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupEdit As SetupEdit
    Private F4SetupEdit As F4SetupEdit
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

    ' The slot is the number in the title ("MCT4 Setup Edit 3"); the 4 of "MCT4" is no part of it.
    Private Sub UseSharedForms()
        SelectForm.Used(Text.Replace("MCT4", ""), ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit,
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
    End Sub

    Protected Overrides Sub Setup_Load(sender As Object, e As EventArgs)
        Try
            ThemeManager.ApplyTheme(Me)
            Dim osVersion = Environment.OSVersion.Version
            If Not (osVersion.Major = 6 And osVersion.Minor = 1 Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If
            TopMost = True
            UseSharedForms()
            SetupEditInit.MCT4SetupInit(SetupInfoTemp, Me)
            ' Save And Exit, hidden by the designer, is shown as the add form's load shows it.
            ExitButton.Visible = True
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Applies the edited layout, restarts polling and writes the settings file; an off-line row
    ''' only gets its file written.
    ''' </summary>
    Protected Overrides Sub ExitButton_Click(sender As Object, e As EventArgs)
        UseSharedForms()
        Dim RowNumber As Integer = CInt(SetupInfoTemp.WELVIMEXRowNumber)
        Dim OffLine As Boolean = MainStartup.DataGridView1.Rows(RowNumber).Cells("NetworkAddress").Value = "Off Line"
        SetupExit2.MCT4InitEdit(SetupInfoTemp, ControlMain, Me, Control, DataLogSetup, DataLogSettingsTemp)
        SaveSettings.MCT4SaveSetupEditValues(SetupInfoTemp, ControlMain, MainStartup.Menus, Me)
        If OffLine OrElse GetProfileValues.StartPolling(ComPort, SetupInfoTemp, ControlMain, Control, SetupGraph, DataLogSetup, ProfileEditor, True) Then
            Dim folderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Directory.CreateDirectory(folderPath)
            If File1.SaveXML(Path.Combine(folderPath, FileName), SetupInfoTemp, GetType(SetupInfo)) Then
                MessageBox.Show("Setup Saved")
            End If
            MainStartup.DataGridView1.Rows(RowNumber).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName
            If Not OffLine Then ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
        Else
            MessageBox.Show("MCT4 Controller Communication Error, it will not be activated")
        End If
        Me.Close()
    End Sub
End Class
