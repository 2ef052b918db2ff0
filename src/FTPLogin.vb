Imports System.IO

Public Class FTPLogin
    ''' <summary>
    ''' These form fields are never read in this class except for DataLogSetup; they are handed to
    ''' SelectForm.Used at load, and FileName is shadowed by a local in the click handler.
    ''' </summary>
    Private ComPort As New AxMBAXPLib.AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private FileName As String = ""
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private Limit As Limit
    Private ViewData As ViewData
    Private SetupEdit As SetupEdit
    Private F4SetupEdit As F4SetupEdit
    Private PMSetupEdit As PMSetupEdit
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private SetupGraph As SetupGraph
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    Private folderPath As String = ""
    Private fullpath As String = ""

    ''' <summary>
    ''' Fills the boxes from the in-memory MainStartup.Menus and skips empty stored values so the
    ''' boxes keep their designer text (the port 21).
    ''' </summary>
    Private Sub FTPLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call ThemeManager.ApplyTheme(Me)

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ' Keeps this dialog above the other open forms while it is shown.
        Me.TopMost = True

        If MainStartup.Menus.FTPSite <> "" Then
            FTPSiteTxBx.Text = MainStartup.Menus.FTPSite
        End If

        If MainStartup.Menus.FTPUserName <> "" Then
            FTPUserNameTxBx.Text = MainStartup.Menus.FTPUserName
        End If

        If MainStartup.Menus.FTPPW <> "" Then
            FTPPasswordTxBx.Text = MainStartup.Menus.FTPPW
        End If

        If MainStartup.Menus.FTPPort <> "" Then
            PortTxBx.Text = MainStartup.Menus.FTPPort
        End If

    End Sub

    ''' <summary>
    ''' Copies the entries to MainStartup, writes the whole Menus object to the settings file, then
    ''' checks for empty fields.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click

        MainStartup.FTPPassword = FTPPasswordTxBx.Text
        MainStartup.FTPUserName = FTPUserNameTxBx.Text
        MainStartup.FTPSite = FTPSiteTxBx.Text
        MainStartup.FTPPort = PortTxBx.Text
        Dim FileName = "SettingsF4TM.XML"
        Dim PlainFTPPW = MainStartup.Menus.FTPPW
        Dim PlainAuditPW = MainStartup.Menus.AuditPassword

        Try  'XML path
            ' CommonApplicationData is shared by all users, for example
            ' C:\ProgramData\ProcessView\Settings\SettingsF4TM.XML on a typical install.
            folderPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            fullpath = Path.Combine(folderPath, FileName)
            '*******************************  Save ongoing settings in the XML file *******************************
            MainStartup.Menus.FTPPW = FTPPasswordTxBx.Text
            PlainFTPPW = MainStartup.Menus.FTPPW
            'Encrypt Coms XML data before save
            MainStartup.Menus.FTPPW = Encrypt.PlainText(MainStartup.Menus.FTPPW)
            ' AuditPassword is serialized with the same Menus object, so it is encrypted for the
            ' write too and must be decrypted again afterwards, like FTPPW.
            MainStartup.Menus.AuditPassword = Encrypt.PlainText(MainStartup.Menus.AuditPassword)
            MainStartup.Menus.FTPUserName = FTPUserNameTxBx.Text
            MainStartup.Menus.FTPSite = FTPSiteTxBx.Text
            MainStartup.Menus.FTPPort = PortTxBx.Text
            ' SaveXML reports failure by returning False rather than throwing.
            If File1.SaveXML(fullpath, MainStartup.Menus, GetType(MenuMgr)) = False Then
                MessageBox.Show("Save XML File Error")
            End If
            'Decrypt after save in order to use the info
            MainStartup.Menus.FTPPW = Decrypt.EncryptText(MainStartup.Menus.FTPPW)
            MainStartup.Menus.AuditPassword = Decrypt.EncryptText(MainStartup.Menus.AuditPassword)
        Catch ex As Exception
            ' Any exception from the path, encryption or save steps ends up here, and the method
            ' still goes on to the completeness check.
            MainStartup.Menus.FTPPW = PlainFTPPW
            MainStartup.Menus.AuditPassword = PlainAuditPW
            MessageBox.Show("Directory Create Error")
        End Try

        ' Runs after the save, so partial entries are still written; the port is not checked.
        If FTPSiteTxBx.Text = "" Or FTPUserNameTxBx.Text = "" Or FTPPasswordTxBx.Text = "" Then
            MessageBox.Show("Incomplete FTP site information!  FTP Transfer cannot be done!")
            ' Acts only when a form named DataLogSetup is open, and searches only the direct child
            ' controls of StartStop for FTPChkBx.
            For Each frm As Form In Application.OpenForms
                If frm.Name.Equals("DataLogSetup") Then
                    Dim ctrl As Control
                    For Each ctrl In DataLogSetup.StartStop.Controls
                        If ctrl.GetType Is GetType(CheckBox) Then
                            If ctrl.Name = "FTPChkBx" Then
                                ' The 0 converts to False, which unticks the box.
                                CType(ctrl, CheckBox).Checked = 0
                            End If
                        End If
                    Next
                End If
            Next
        End If
        ' The dialog closes whether or not the save succeeded.
        Me.Close()
    End Sub
End Class
