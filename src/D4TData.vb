''' <summary>
''' Copies the data-logging channel settings held in MainStartup.Menus onto a DataLogSetup form, so
''' the setup screen matches the current monitor configuration. Load first decides whether the
''' channel group box appears at all. It then sets each of the 24 RMS checkboxes visible or hidden
''' from its matching D4TEnable flag, and finally copies each MonitorName into the matching checkbox
''' caption. The settings are only read, never written, and nothing is kept between calls, so Load
''' can be called again to refresh the form after the settings change.
''' </summary>
Public Class D4TData

    ''' <summary>
    ''' Only properties of controls on the passed form are changed; the reference itself is never
    ''' reassigned. The form's controls must already exist, since every branch dereferences
    ''' D4TGrpBx1 and the first branch reaches all 24 checkboxes.
    ''' </summary>
    Public Shared Sub Load(ByRef DataLogSetup1 As DataLogSetup)
        ' Any nonzero MonitorDevice counts as configured: a value of 2 or -1 takes this branch
        ' just as 1 does, and only exactly 0 falls to the Else and hides the group.
        If MainStartup.Menus.MonitorDevice <> 0 Then

            ' 確認Datalog Setup視窗的通道 checkbox Enable or disable
            DataLogSetup1.D4TGrpBx1.Visible = True

            ' Each channel sets Visible in both branches rather than only turning boxes on. So if
            ' channel 1 is disabled before a second call, RMSCkBx1 is hidden again instead of
            ' staying shown from the first call. Flag N always drives box N; for example,
            ' D4TEnable5 False with D4TEnable6 True hides box 5 and shows box 6.
            If MainStartup.Menus.D4TEnable1 = True Then
                DataLogSetup1.RMSCkBx1.Visible = True
            Else
                DataLogSetup1.RMSCkBx1.Visible = False
            End If
            If MainStartup.Menus.D4TEnable2 = True Then
                DataLogSetup1.RMSCkBx2.Visible = True
            Else
                DataLogSetup1.RMSCkBx2.Visible = False
            End If
            If MainStartup.Menus.D4TEnable3 = True Then
                DataLogSetup1.RMSCkBx3.Visible = True
            Else
                DataLogSetup1.RMSCkBx3.Visible = False
            End If
            If MainStartup.Menus.D4TEnable4 = True Then
                DataLogSetup1.RMSCkBx4.Visible = True
            Else
                DataLogSetup1.RMSCkBx4.Visible = False
            End If

            ' Channels 5 to 8 follow the same one-flag-per-box pattern. Renumbering a channel
            ' means keeping its flag, its checkbox and its MonitorName assignment below at the
            ' same index.
            If MainStartup.Menus.D4TEnable5 = True Then
                DataLogSetup1.RMSCkBx5.Visible = True
            Else
                DataLogSetup1.RMSCkBx5.Visible = False
            End If
            If MainStartup.Menus.D4TEnable6 = True Then
                DataLogSetup1.RMSCkBx6.Visible = True
            Else
                DataLogSetup1.RMSCkBx6.Visible = False
            End If
            If MainStartup.Menus.D4TEnable7 = True Then
                DataLogSetup1.RMSCkBx7.Visible = True
            Else
                DataLogSetup1.RMSCkBx7.Visible = False
            End If
            If MainStartup.Menus.D4TEnable8 = True Then
                DataLogSetup1.RMSCkBx8.Visible = True
            Else
                DataLogSetup1.RMSCkBx8.Visible = False
            End If

            If MainStartup.Menus.D4TEnable9 = True Then
                DataLogSetup1.RMSCkBx9.Visible = True
            Else
                DataLogSetup1.RMSCkBx9.Visible = False
            End If
            If MainStartup.Menus.D4TEnable10 = True Then
                DataLogSetup1.RMSCkBx10.Visible = True
            Else
                DataLogSetup1.RMSCkBx10.Visible = False
            End If
            If MainStartup.Menus.D4TEnable11 = True Then
                DataLogSetup1.RMSCkBx11.Visible = True
            Else
                DataLogSetup1.RMSCkBx11.Visible = False
            End If
            If MainStartup.Menus.D4TEnable12 = True Then
                DataLogSetup1.RMSCkBx12.Visible = True
            Else
                DataLogSetup1.RMSCkBx12.Visible = False
            End If

            If MainStartup.Menus.D4TEnable13 = True Then
                DataLogSetup1.RMSCkBx13.Visible = True
            Else
                DataLogSetup1.RMSCkBx13.Visible = False
            End If
            If MainStartup.Menus.D4TEnable14 = True Then
                DataLogSetup1.RMSCkBx14.Visible = True
            Else
                DataLogSetup1.RMSCkBx14.Visible = False
            End If
            If MainStartup.Menus.D4TEnable15 = True Then
                DataLogSetup1.RMSCkBx15.Visible = True
            Else
                DataLogSetup1.RMSCkBx15.Visible = False
            End If
            If MainStartup.Menus.D4TEnable16 = True Then
                DataLogSetup1.RMSCkBx16.Visible = True
            Else
                DataLogSetup1.RMSCkBx16.Visible = False
            End If

            If MainStartup.Menus.D4TEnable17 = True Then
                DataLogSetup1.RMSCkBx17.Visible = True
            Else
                DataLogSetup1.RMSCkBx17.Visible = False
            End If
            If MainStartup.Menus.D4TEnable18 = True Then
                DataLogSetup1.RMSCkBx18.Visible = True
            Else
                DataLogSetup1.RMSCkBx18.Visible = False
            End If
            If MainStartup.Menus.D4TEnable19 = True Then
                DataLogSetup1.RMSCkBx19.Visible = True
            Else
                DataLogSetup1.RMSCkBx19.Visible = False
            End If
            If MainStartup.Menus.D4TEnable20 = True Then
                DataLogSetup1.RMSCkBx20.Visible = True
            Else
                DataLogSetup1.RMSCkBx20.Visible = False
            End If

            If MainStartup.Menus.D4TEnable21 = True Then
                DataLogSetup1.RMSCkBx21.Visible = True
            Else
                DataLogSetup1.RMSCkBx21.Visible = False
            End If
            If MainStartup.Menus.D4TEnable22 = True Then
                DataLogSetup1.RMSCkBx22.Visible = True
            Else
                DataLogSetup1.RMSCkBx22.Visible = False
            End If
            If MainStartup.Menus.D4TEnable23 = True Then
                DataLogSetup1.RMSCkBx23.Visible = True
            Else
                DataLogSetup1.RMSCkBx23.Visible = False
            End If
            If MainStartup.Menus.D4TEnable24 = True Then
                DataLogSetup1.RMSCkBx24.Visible = True
            Else
                DataLogSetup1.RMSCkBx24.Visible = False
            End If


            ' Captions are assigned for all 24 boxes whatever their enable flags, so a hidden box
            ' already carries its name if a later call makes it visible. MonitorName1 labels
            ' RMSCkBx1, and so on in step up to 24.
            DataLogSetup1.RMSCkBx1.Text = MainStartup.Menus.MonitorName1
            DataLogSetup1.RMSCkBx2.Text = MainStartup.Menus.MonitorName2
            DataLogSetup1.RMSCkBx3.Text = MainStartup.Menus.MonitorName3
            DataLogSetup1.RMSCkBx4.Text = MainStartup.Menus.MonitorName4

            DataLogSetup1.RMSCkBx5.Text = MainStartup.Menus.MonitorName5
            DataLogSetup1.RMSCkBx6.Text = MainStartup.Menus.MonitorName6
            DataLogSetup1.RMSCkBx7.Text = MainStartup.Menus.MonitorName7
            DataLogSetup1.RMSCkBx8.Text = MainStartup.Menus.MonitorName8

            DataLogSetup1.RMSCkBx9.Text = MainStartup.Menus.MonitorName9
            DataLogSetup1.RMSCkBx10.Text = MainStartup.Menus.MonitorName10
            DataLogSetup1.RMSCkBx11.Text = MainStartup.Menus.MonitorName11
            DataLogSetup1.RMSCkBx12.Text = MainStartup.Menus.MonitorName12

            DataLogSetup1.RMSCkBx13.Text = MainStartup.Menus.MonitorName13
            DataLogSetup1.RMSCkBx14.Text = MainStartup.Menus.MonitorName14
            DataLogSetup1.RMSCkBx15.Text = MainStartup.Menus.MonitorName15
            DataLogSetup1.RMSCkBx16.Text = MainStartup.Menus.MonitorName16

            DataLogSetup1.RMSCkBx17.Text = MainStartup.Menus.MonitorName17
            DataLogSetup1.RMSCkBx18.Text = MainStartup.Menus.MonitorName18
            DataLogSetup1.RMSCkBx19.Text = MainStartup.Menus.MonitorName19
            DataLogSetup1.RMSCkBx20.Text = MainStartup.Menus.MonitorName20

            DataLogSetup1.RMSCkBx21.Text = MainStartup.Menus.MonitorName21
            DataLogSetup1.RMSCkBx22.Text = MainStartup.Menus.MonitorName22
            DataLogSetup1.RMSCkBx23.Text = MainStartup.Menus.MonitorName23
            ' Names are copied exactly as stored, with no filtering or default caption applied
            ' here.
            DataLogSetup1.RMSCkBx24.Text = MainStartup.Menus.MonitorName24

        Else
            ' The Else touches only the group box, so the 24 checkboxes keep whatever Visible and
            ' Text values an earlier call left. When MonitorDevice later becomes nonzero, the
            ' branch above reapplies all of them.
            DataLogSetup1.D4TGrpBx1.Visible = False
        End If

    End Sub


End Class
