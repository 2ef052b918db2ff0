Partial Class SoftAlarms
    Inherits System.Windows.Forms.Form

    Friend WithEvents LowAlmValue5 As TextBox
    Friend WithEvents AudibleCkBx5 As CheckBox
    Friend WithEvents LowAlmLbl5 As Label
    Friend WithEvents HighAlmLbl5 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents AlmResetBtn5 As Button
    Friend WithEvents AlmSilBtn5 As Button
    Friend WithEvents HighAlmValue6 As TextBox
    Friend WithEvents HighAlarmCkBx6 As CheckBox
    Friend WithEvents LowAlarmCkBx6 As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents LowAlmValue6 As TextBox
    Friend WithEvents AudibleCkBx6 As CheckBox
    Friend WithEvents LowAlmLbl6 As Label
    Friend WithEvents HighAlmLbl6 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents AlmResetBtn6 As Button
    Friend WithEvents AlmSilBtn6 As Button
    Friend WithEvents HighAlmValue7 As TextBox
    Friend WithEvents HighAlarmCkBx7 As CheckBox
    Friend WithEvents LowAlarmCkBx7 As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents LowAlmValue7 As TextBox
    Friend WithEvents AudibleCkBx7 As CheckBox
    Friend WithEvents LowAlmLbl7 As Label
    Friend WithEvents HighAlmLbl7 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents AlmResetBtn7 As Button
    Friend WithEvents AlmSilBtn7 As Button
    Friend WithEvents HighAlmValue8 As TextBox
    Friend WithEvents HighAlarmCkBx8 As CheckBox
    Friend WithEvents LowAlarmCkBx8 As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents LowAlmValue8 As TextBox
    Friend WithEvents AudibleCkBx8 As CheckBox
    Friend WithEvents LowAlmLbl8 As Label
    Friend WithEvents HighAlmLbl8 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents AlmResetBtn8 As Button
    Friend WithEvents AlmSilBtn8 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents AlarmSettingsBtn As Button
    Friend WithEvents ReturnBtn As Button


    Private _alarmGrpBx1Shim As GroupBoxShim
    Friend ReadOnly Property AlarmGrpBx1 As GroupBoxShim
        Get
            If _alarmGrpBx1Shim Is Nothing Then
                _alarmGrpBx1Shim = New GroupBoxShim(TabPage1, AlarmPanel1, AlarmTabControl)
            End If

            Return _alarmGrpBx1Shim
        End Get
    End Property

    Private _alarmGrpBx2Shim As GroupBoxShim
    Friend ReadOnly Property AlarmGrpBx2 As GroupBoxShim
        Get
            If _alarmGrpBx2Shim Is Nothing Then
                _alarmGrpBx2Shim = New GroupBoxShim(TabPage2, AlarmPanel2, AlarmTabControl)
            End If

            Return _alarmGrpBx2Shim
        End Get
    End Property

    Private _alarmGrpBx3Shim As GroupBoxShim
    Friend ReadOnly Property AlarmGrpBx3 As GroupBoxShim
        Get
            If _alarmGrpBx3Shim Is Nothing Then
                _alarmGrpBx3Shim = New GroupBoxShim(TabPage3, AlarmPanel3, AlarmTabControl)
            End If

            Return _alarmGrpBx3Shim
        End Get
    End Property

    Private _alarmGrpBx4Shim As GroupBoxShim
    Friend ReadOnly Property AlarmGrpBx4 As GroupBoxShim
        Get
            If _alarmGrpBx4Shim Is Nothing Then
                _alarmGrpBx4Shim = New GroupBoxShim(TabPage4, AlarmPanel4, AlarmTabControl)
            End If

            Return _alarmGrpBx4Shim
        End Get
    End Property

    Private _alarmGrpBx5Shim As GroupBoxShim
    Friend ReadOnly Property AlarmGrpBx5 As GroupBoxShim
        Get
            If _alarmGrpBx5Shim Is Nothing Then
                _alarmGrpBx5Shim = New GroupBoxShim(TabPage5, AlarmPanel5, AlarmTabControl)
            End If

            Return _alarmGrpBx5Shim
        End Get
    End Property

    Private _alarmGrpBx6Shim As GroupBoxShim
    Friend ReadOnly Property AlarmGrpBx6 As GroupBoxShim
        Get
            If _alarmGrpBx6Shim Is Nothing Then
                _alarmGrpBx6Shim = New GroupBoxShim(TabPage6, AlarmPanel6, AlarmTabControl)
            End If

            Return _alarmGrpBx6Shim
        End Get
    End Property

    Private _alarmGrpBx7Shim As GroupBoxShim
    Friend ReadOnly Property AlarmGrpBx7 As GroupBoxShim
        Get
            If _alarmGrpBx7Shim Is Nothing Then
                _alarmGrpBx7Shim = New GroupBoxShim(TabPage7, AlarmPanel7, AlarmTabControl)
            End If

            Return _alarmGrpBx7Shim
        End Get
    End Property

    Private _alarmGrpBx8Shim As GroupBoxShim
    Friend ReadOnly Property AlarmGrpBx8 As GroupBoxShim
        Get
            If _alarmGrpBx8Shim Is Nothing Then
                _alarmGrpBx8Shim = New GroupBoxShim(TabPage8, AlarmPanel8, AlarmTabControl)
            End If

            Return _alarmGrpBx8Shim
        End Get
    End Property

    ' Stands for each alarm's former GroupBox: a tab page of AlarmTabControl and its panel.
    Friend Class GroupBoxShim
        Private ReadOnly _tabPage As TabPage
        Private ReadOnly _panel As RoundedPanel
        Private ReadOnly _tabControl As TabControl

        Public Sub New(tabPage As TabPage, panel As RoundedPanel, tabControl As TabControl)
            _tabPage = tabPage
            _panel = panel
            _tabControl = tabControl
        End Sub

        Public ReadOnly Property Panel As RoundedPanel
            Get
                Return _panel
            End Get
        End Property

        Public Shared Widening Operator CType(shim As GroupBoxShim) As System.Windows.Forms.Control
            Return If(shim Is Nothing, Nothing, shim._panel)
        End Operator

        Public Property Visible As Boolean
            Get
                Return _tabControl.TabPages.Contains(_tabPage)
            End Get
            Set(value As Boolean)
                If value Then
                    If Not _tabControl.TabPages.Contains(_tabPage) Then
                        _tabControl.TabPages.Add(_tabPage)
                    End If
                Else
                    If _tabControl.TabPages.Contains(_tabPage) Then
                        _tabControl.TabPages.Remove(_tabPage)
                    End If
                End If
            End Set
        End Property

        Public Property Text As String
            Get
                Return _tabPage.Text
            End Get
            Set(value As String)
                _tabPage.Text = value
                _panel.TitleText = value
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _panel.BackColor
            End Get
            Set(value As Color)
                _panel.BackColor = value
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _panel.ForeColor
            End Get
            Set(value As Color)
                _panel.ForeColor = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _panel.Enabled
            End Get
            Set(value As Boolean)
                _panel.Enabled = value
            End Set
        End Property
    End Class
End Class
