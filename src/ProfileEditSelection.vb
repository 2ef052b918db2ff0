Public Class ProfileEditSelection

    ''' <summary>
    ''' Set on Load from MainStartup.SetupInfoOffLine; each checkbox handler writes its controller's
    ''' channel number into it.
    ''' </summary>
    Private SetupInfoTemp As SetupInfo
    ''' <summary>
    ''' Guards the handlers: InitializeComponent checks WELVIMEXChkBx before Load runs, which raises
    ''' CheckedChanged while SetupInfoTemp is still Nothing.
    ''' </summary>
    Private IsLoaded As Boolean = False

    Private Sub ProfileEditSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        ThemeManager.ApplyTheme(Me)

        ' keep screen aspect ratio with window sizes
        Dim osv As Version
        osv = System.Environment.OSVersion.Version
        ' And binds tighter than Or, so scaling is skipped when the version is 6.1 or DisplayScale
        ' is True; version 10.0 with DisplayScale False scales.
        If Not (osv.Major = 6 And osv.Minor = 1 Or MainStartup.Menus.DisplayScale = True) Then FormScaler.ScaleForm(Me)

        SetupInfoTemp = MainStartup.SetupInfoOffLine
        WELVIMEXChkBx.Checked = (SetupInfoTemp.F4ChannelNumber = 0)
        F4ChkBx.Checked = (SetupInfoTemp.F4ChannelNumber = 1)
        PMChkBx.Checked = (SetupInfoTemp.F4ChannelNumber = 10)
        MCT4CkBx.Checked = (SetupInfoTemp.F4ChannelNumber = 20)
        IsLoaded = True

    End Sub

    Private Sub WELVIMEXChkBx_CheckedChanged(sender As Object, e As EventArgs) Handles WELVIMEXChkBx.CheckedChanged
        ' Checking one box unchecks the other three, so they act as a single choice; those
        ' unchecks re-enter their handlers with Checked False and do nothing.
        If WELVIMEXChkBx.Checked = True And IsLoaded = True Then
            F4ChkBx.Checked = False
            PMChkBx.Checked = False
            MCT4CkBx.Checked = False
            SetupInfoTemp.F4ChannelNumber = 0
        End If
    End Sub

    Private Sub F4ChkBx_CheckedChanged(sender As Object, e As EventArgs) Handles F4ChkBx.CheckedChanged
        If F4ChkBx.Checked = True And IsLoaded = True Then
            WELVIMEXChkBx.Checked = False
            PMChkBx.Checked = False
            MCT4CkBx.Checked = False
            SetupInfoTemp.F4ChannelNumber = 1
        End If
    End Sub

    Private Sub PMChkBx_CheckedChanged(sender As Object, e As EventArgs) Handles PMChkBx.CheckedChanged
        If PMChkBx.Checked = True And IsLoaded = True Then
            WELVIMEXChkBx.Checked = False
            F4ChkBx.Checked = False
            MCT4CkBx.Checked = False
            SetupInfoTemp.F4ChannelNumber = 10
        End If
    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        ' With ControlBox off this is the only way out; the choice is already stored on each
        ' check, so nothing is saved here.
        Me.Close()
    End Sub

    Private Sub MCT4CkBx_CheckedChanged(sender As Object, e As EventArgs) Handles MCT4CkBx.CheckedChanged
        If MCT4CkBx.Checked = True And IsLoaded = True Then
            WELVIMEXChkBx.Checked = False
            F4ChkBx.Checked = False
            PMChkBx.Checked = False
            SetupInfoTemp.F4ChannelNumber = 20
        End If
    End Sub
End Class
