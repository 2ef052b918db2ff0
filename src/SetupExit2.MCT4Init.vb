Imports Profile
Imports System.Data.SQLite
Imports System.IO.Ports
Imports System.Net.Sockets
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf

Partial Public Class SetupExit2
    ''' <summary>
    ''' Copies the controller setup from the MCT4Setup edit form into SetupInfoTemp, then applies
    ''' those settings to the main control screen, the startup list, the two alarm pages, the
    ''' data-log setup, the profile editor, the graph setup and the chart legend. Most data moves
    ''' one way, from form controls into SetupInfoTemp fields and then into label texts and Visible
    ''' flags; PV numbers are the exception and are read from ControlMain. Every visibility block
    ''' sets its controls either on or off from the stored flags. The event-output block runs twice.
    ''' The second pass is the last to write the data-log checkbox captions and the event panel
    ''' state, so its values are what the screens end up with.
    ''' </summary>
    Public Shared Sub MCT4Init(SetupInfoTemp As SetupInfo, ControlMain As Main1, SetupEdit As MCT4Setup, ControlForm As Control1, DataLogSetup As DataLogSetup, DataLogSettingsTemp As DataLogSettings)
        ' SelectedIndex picks the layout used by the Select Case on MCT4Config further down. An
        ' index of -1 (nothing selected) or any value above 4 matches no case there, so the zone
        ' and PV names keep the values SetupInfoTemp already held.
        SetupInfoTemp.MCT4Config = SetupEdit.CtrlTypeCmBx.SelectedIndex
        ' Zone buttons 4 to 6 are set to the literal "NO" on every call, whatever layout was
        ' chosen, so any earlier value for them is replaced.
        SetupInfoTemp.ZoneButton4 = "NO"
        SetupInfoTemp.ZoneButton5 = "NO"
        SetupInfoTemp.ZoneButton6 = "NO"

        ' Both cascade flags are cleared on Setup and in SetupInfoTemp on every call. This also
        ' happens for layouts 1 and 3, even though their branches below fill cascade inner names.
        Setup.Cascade1 = False
        SetupInfoTemp.CascadeUsed1 = False
        Setup.Cascade2 = False
        SetupInfoTemp.CascadeUsed2 = False

        ' The units go to ControlMain first and are then copied back into SetupInfoTemp, so the
        ' main screen and the stored setup hold the same three unit label texts. The same texts
        ' are also stored as Unit and LoopUnits below.
        ControlMain.ProfileUnits1 = SetupEdit.CntrlUnitLbl1.Text
        ControlMain.ProfileUnits2 = SetupEdit.CntrlUnitLbl2.Text
        ControlMain.ProfileUnits3 = SetupEdit.CntrlUnitLbl3.Text
        SetupInfoTemp.ProfileUnits1 = ControlMain.ProfileUnits1
        SetupInfoTemp.ProfileUnits2 = ControlMain.ProfileUnits2
        SetupInfoTemp.ProfileUnits3 = ControlMain.ProfileUnits3
        ' Loop types come straight from the edit form's loop labels, one per loop. They are stored
        ' for all three loops whatever layout was chosen.
        SetupInfoTemp.LoopType1 = SetupEdit.LoopLbl1.Text
        SetupInfoTemp.LoopType2 = SetupEdit.LoopLbl2.Text
        SetupInfoTemp.LoopType3 = SetupEdit.LoopLbl3.Text
        SetupInfoTemp.Unit1 = SetupEdit.CntrlUnitLbl1.Text
        SetupInfoTemp.Unit2 = SetupEdit.CntrlUnitLbl2.Text
        SetupInfoTemp.Unit3 = SetupEdit.CntrlUnitLbl3.Text
        SetupInfoTemp.LoopUnits1 = SetupEdit.CntrlUnitLbl1.Text
        SetupInfoTemp.LoopUnits2 = SetupEdit.CntrlUnitLbl2.Text
        SetupInfoTemp.LoopUnits3 = SetupEdit.CntrlUnitLbl3.Text
        ' PV numbers move the other way, from ControlMain into the stored setup, so ControlMain
        ' must already hold the current numbers when this method runs.
        SetupInfoTemp.PV1Number = ControlMain.PV1Number
        SetupInfoTemp.PV2Number = ControlMain.PV2Number
        SetupInfoTemp.PV3Number = ControlMain.PV3Number
        ' WelvimexNumber picks which of the fifty startup labels shows this controller's name; with a
        ' value of 3, only WELVIMEX3 changes. A number outside 1 to 50 matches no case, so no label is
        ' renamed. Any exception is discarded by the empty Catch, and the rest of the setup still
        ' applies.
        Try
            Select Case SetupInfoTemp.WelvimexNumber
                Case 1
                    MainStartup.WELVIMEX1.Text = SetupInfoTemp.WelvimexName
                Case 2
                    MainStartup.WELVIMEX2.Text = SetupInfoTemp.WelvimexName
                Case 3
                    MainStartup.WELVIMEX3.Text = SetupInfoTemp.WelvimexName
                Case 4
                    MainStartup.WELVIMEX4.Text = SetupInfoTemp.WelvimexName
                Case 5
                    MainStartup.WELVIMEX5.Text = SetupInfoTemp.WelvimexName
                Case 6
                    MainStartup.WELVIMEX6.Text = SetupInfoTemp.WelvimexName
                Case 7
                    MainStartup.WELVIMEX7.Text = SetupInfoTemp.WelvimexName
                Case 8
                    MainStartup.WELVIMEX8.Text = SetupInfoTemp.WelvimexName
                Case 9
                    MainStartup.WELVIMEX9.Text = SetupInfoTemp.WelvimexName
                Case 10
                    MainStartup.WELVIMEX10.Text = SetupInfoTemp.WelvimexName
                Case 11
                    MainStartup.WELVIMEX11.Text = SetupInfoTemp.WelvimexName
                Case 12
                    MainStartup.WELVIMEX12.Text = SetupInfoTemp.WelvimexName
                Case 13
                    MainStartup.WELVIMEX13.Text = SetupInfoTemp.WelvimexName
                Case 14
                    MainStartup.WELVIMEX14.Text = SetupInfoTemp.WelvimexName
                Case 15
                    MainStartup.WELVIMEX15.Text = SetupInfoTemp.WelvimexName
                Case 16
                    MainStartup.WELVIMEX16.Text = SetupInfoTemp.WelvimexName
                Case 17
                    MainStartup.WELVIMEX17.Text = SetupInfoTemp.WelvimexName
                Case 18
                    MainStartup.WELVIMEX18.Text = SetupInfoTemp.WelvimexName
                Case 19
                    MainStartup.WELVIMEX19.Text = SetupInfoTemp.WelvimexName
                Case 20
                    MainStartup.WELVIMEX20.Text = SetupInfoTemp.WelvimexName
                Case 21
                    MainStartup.WELVIMEX21.Text = SetupInfoTemp.WelvimexName
                Case 22
                    MainStartup.WELVIMEX22.Text = SetupInfoTemp.WelvimexName
                Case 23
                    MainStartup.WELVIMEX23.Text = SetupInfoTemp.WelvimexName
                Case 24
                    MainStartup.WELVIMEX24.Text = SetupInfoTemp.WelvimexName
                Case 25
                    MainStartup.WELVIMEX25.Text = SetupInfoTemp.WelvimexName
                Case 26
                    MainStartup.WELVIMEX26.Text = SetupInfoTemp.WelvimexName
                Case 27
                    MainStartup.WELVIMEX27.Text = SetupInfoTemp.WelvimexName
                Case 28
                    MainStartup.WELVIMEX28.Text = SetupInfoTemp.WelvimexName
                Case 29
                    MainStartup.WELVIMEX29.Text = SetupInfoTemp.WelvimexName
                Case 30
                    MainStartup.WELVIMEX30.Text = SetupInfoTemp.WelvimexName
                Case 31
                    MainStartup.WELVIMEX31.Text = SetupInfoTemp.WelvimexName
                Case 32
                    MainStartup.WELVIMEX32.Text = SetupInfoTemp.WelvimexName
                Case 33
                    MainStartup.WELVIMEX33.Text = SetupInfoTemp.WelvimexName
                Case 34
                    MainStartup.WELVIMEX34.Text = SetupInfoTemp.WelvimexName
                Case 35
                    MainStartup.WELVIMEX35.Text = SetupInfoTemp.WelvimexName
                Case 36
                    MainStartup.WELVIMEX36.Text = SetupInfoTemp.WelvimexName
                Case 37
                    MainStartup.WELVIMEX37.Text = SetupInfoTemp.WelvimexName
                Case 38
                    MainStartup.WELVIMEX38.Text = SetupInfoTemp.WelvimexName
                Case 39
                    MainStartup.WELVIMEX39.Text = SetupInfoTemp.WelvimexName
                Case 40
                    MainStartup.WELVIMEX40.Text = SetupInfoTemp.WelvimexName
                Case 41
                    MainStartup.WELVIMEX41.Text = SetupInfoTemp.WelvimexName
                Case 42
                    MainStartup.WELVIMEX42.Text = SetupInfoTemp.WelvimexName
                Case 43
                    MainStartup.WELVIMEX43.Text = SetupInfoTemp.WelvimexName
                Case 44
                    MainStartup.WELVIMEX44.Text = SetupInfoTemp.WelvimexName
                Case 45
                    MainStartup.WELVIMEX45.Text = SetupInfoTemp.WelvimexName
                Case 46
                    MainStartup.WELVIMEX46.Text = SetupInfoTemp.WelvimexName
                Case 47
                    MainStartup.WELVIMEX47.Text = SetupInfoTemp.WelvimexName
                Case 48
                    MainStartup.WELVIMEX48.Text = SetupInfoTemp.WelvimexName
                Case 49
                    MainStartup.WELVIMEX49.Text = SetupInfoTemp.WelvimexName
                Case 50
                    MainStartup.WELVIMEX50.Text = SetupInfoTemp.WelvimexName
            End Select
        Catch ex As Exception

        End Try
        ' Each layout writes only the names it uses, and any name it skips keeps its previous
        ' value. This matters further down, because the data-log setpoint options appear for every
        ' PV name that is not empty.
        Select Case SetupInfoTemp.MCT4Config
            Case Is = 0 '1 zone
                ' Layout 0 names only zone 1, and that name also becomes the first PV name.
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.PV1Name = SetupEdit.CntrlTxBx1.Text
            Case Is = 1 'cas
                ' Layout 1 stores the second text as both zone 2 and the first cascade inner name.
                ' It gives no second PV name, so PV2Name keeps its previous value.
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.CASInnerName1 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.PV1Name = SetupEdit.CntrlTxBx1.Text

            Case Is = 2 '2 zone
                ' Layout 2 names two zones, and each zone name is also used as a PV name.
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.PV1Name = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.PV2Name = SetupEdit.CntrlTxBx2.Text
            Case Is = 3
                ' Layout 3 names three zones and also stores the third text as the second cascade
                ' inner name. It sets only two PV names, so PV3Name is left as it was.
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.CASInnerName2 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.PV1Name = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.PV2Name = SetupEdit.CntrlTxBx2.Text

            Case Is = 4 '3 zone
                ' Layout 4 is the only layout that writes all three PV names.
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.PV1Name = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.PV2Name = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.PV3Name = SetupEdit.CntrlTxBx3.Text
        End Select
        ' Event texts come from the edit form's output buttons. The used or unused decision
        ' further down reads SetupInfoTemp.OutButton1 to OutButton8 instead, and this method never
        ' writes those fields, so they must be set before the call.
        SetupInfoTemp.EventText1 = SetupEdit.OutButton1.Text
        SetupInfoTemp.EventText2 = SetupEdit.OutButton2.Text
        SetupInfoTemp.EventText3 = SetupEdit.OutButton3.Text
        SetupInfoTemp.EventText4 = SetupEdit.OutButton4.Text
        SetupInfoTemp.EventText5 = SetupEdit.OutButton5.Text
        SetupInfoTemp.EventText6 = SetupEdit.OutButton6.Text
        SetupInfoTemp.EventText7 = SetupEdit.OutButton7.Text
        SetupInfoTemp.EventText8 = SetupEdit.OutButton8.Text

        ' These eight checkbox states later decide which alarm labels, status lamps, alarm page
        ' groups and data-log alarm options are shown.
        SetupInfoTemp.AlarmUsed1 = SetupEdit.AlmCkBx1.Checked
        SetupInfoTemp.AlarmUsed2 = SetupEdit.AlmCkBx2.Checked
        SetupInfoTemp.AlarmUsed3 = SetupEdit.AlmCkBx3.Checked
        SetupInfoTemp.AlarmUsed4 = SetupEdit.AlmCkBx4.Checked
        SetupInfoTemp.AlarmUsed5 = SetupEdit.AlmCkBx5.Checked
        SetupInfoTemp.AlarmUsed6 = SetupEdit.AlmCkBx6.Checked
        SetupInfoTemp.AlarmUsed7 = SetupEdit.AlmCkBx7.Checked
        SetupInfoTemp.AlarmUsed8 = SetupEdit.AlmCkBx8.Checked
        ' Alarm names become the main screen and alarm page labels. The data-log alarm checkbox
        ' captions are built from the separate AlarmText fields, not from these names.
        SetupInfoTemp.AlarmName1 = SetupEdit.AlmTxBx1.Text
        SetupInfoTemp.AlarmName2 = SetupEdit.AlmTxBx2.Text
        SetupInfoTemp.AlarmName3 = SetupEdit.AlmTxBx3.Text
        SetupInfoTemp.AlarmName4 = SetupEdit.AlmTxBx4.Text
        SetupInfoTemp.AlarmName5 = SetupEdit.AlmTxBx5.Text
        SetupInfoTemp.AlarmName6 = SetupEdit.AlmTxBx6.Text
        SetupInfoTemp.AlarmName7 = SetupEdit.AlmTxBx7.Text
        SetupInfoTemp.AlarmName8 = SetupEdit.AlmTxBx8.Text


        ' Labels receives SetupInfoTemp after it has been filled and before the visibility blocks
        ' run. Any control property that Labels sets and that the following lines also set
        ' therefore ends with the values written after this call.
        MCT4Set.Labels(SetupInfoTemp, ControlMain, Control1, DataLogSettingsTemp, DataLogSetup)
        ' PV4Name is never written in this method, so the fourth title keeps whatever name the
        ' setup held before.
        ControlMain.PV1Title = SetupInfoTemp.PV1Name
        ControlMain.PV2Title = SetupInfoTemp.PV2Name
        ControlMain.PV3Title = SetupInfoTemp.PV3Name
        ControlMain.PV4Title = SetupInfoTemp.PV4Name
        ' This is the first pass over the event outputs. The second pass further down repeats
        ' these writes and replaces the data-log checkbox captions with one-line versions.
        ControlMain.EventText1.Text = SetupInfoTemp.EventText1
        ControlMain.EventText2.Text = SetupInfoTemp.EventText2
        ControlMain.EventText3.Text = SetupInfoTemp.EventText3
        ControlMain.EventText4.Text = SetupInfoTemp.EventText4
        ControlMain.EventText5.Text = SetupInfoTemp.EventText5
        ControlMain.EventText6.Text = SetupInfoTemp.EventText6
        ControlMain.EventText7.Text = SetupInfoTemp.EventText7
        ControlMain.EventText8.Text = SetupInfoTemp.EventText8
        ' An output counts as unused only when its stored value equals "Not Used"; a Nothing value
        ' compares unequal, so it counts as used. Hiding an output affects only the main screen
        ' and the profile editor. Its data-log checkbox and the event group are not hidden here
        ' and keep their earlier visibility.
        If SetupInfoTemp.OutButton1 = "Not Used" Then
            ControlMain.EventText1.Visible = False
            ControlMain.Toggle1.Visible = False
            ProfileEditor.EventCmboBx1.Visible = False
            ProfileEditor.EventOutLbl1.Visible = False
        Else
            ControlMain.EventText1.Visible = True
            ControlMain.Toggle1.Visible = True
            ' Showing any single output is enough to reveal the whole data-log event group, and no
            ' step in this method hides that group again.
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx1.Visible = True
            DataLogSetup.EventOutCkBx1.Text = SetupInfoTemp.EventText1
            ProfileEditor.EventCmboBx1.Visible = True
            ProfileEditor.EventOutLbl1.Visible = True
            ProfileEditor.EventOutLbl1.Text = SetupInfoTemp.EventText1
        End If
        If SetupInfoTemp.OutButton2 = "Not Used" Then
            ControlMain.EventText2.Visible = False
            ControlMain.Toggle2.Visible = False
            ProfileEditor.EventCmboBx2.Visible = False
            ProfileEditor.EventOutLbl2.Visible = False
        Else
            ControlMain.EventText2.Visible = True
            ControlMain.Toggle2.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx2.Visible = True
            DataLogSetup.EventOutCkBx2.Text = SetupInfoTemp.EventText2
            ProfileEditor.EventCmboBx2.Visible = True
            ProfileEditor.EventOutLbl2.Visible = True
            ProfileEditor.EventOutLbl2.Text = SetupInfoTemp.EventText2
        End If
        If SetupInfoTemp.OutButton3 = "Not Used" Then
            ControlMain.EventText3.Visible = False
            ControlMain.Toggle3.Visible = False
            ProfileEditor.EventCmboBx3.Visible = False
            ProfileEditor.EventOutLbl3.Visible = False
        Else
            ControlMain.EventText3.Visible = True
            ControlMain.Toggle3.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx3.Visible = True
            DataLogSetup.EventOutCkBx3.Text = SetupInfoTemp.EventText3
            ProfileEditor.EventCmboBx3.Visible = True
            ProfileEditor.EventOutLbl3.Visible = True
            ProfileEditor.EventOutLbl3.Text = SetupInfoTemp.EventText3
        End If
        If SetupInfoTemp.OutButton4 = "Not Used" Then
            ControlMain.EventText4.Visible = False
            ControlMain.Toggle4.Visible = False
            ProfileEditor.EventCmboBx4.Visible = False
            ProfileEditor.EventOutLbl4.Visible = False
        Else
            ControlMain.EventText4.Visible = True
            ControlMain.Toggle4.Visible = True
            ProfileEditor.EventCmboBx4.Visible = True
            ProfileEditor.EventOutLbl4.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx4.Visible = True
            DataLogSetup.EventOutCkBx4.Text = SetupInfoTemp.EventText4
            ProfileEditor.EventCmboBx4.Visible = True
            ProfileEditor.EventOutLbl4.Visible = True
            ProfileEditor.EventOutLbl4.Text = SetupInfoTemp.EventText4
        End If
        If SetupInfoTemp.OutButton5 = "Not Used" Then
            ControlMain.EventText5.Visible = False
            ControlMain.Toggle5.Visible = False
            ProfileEditor.EventCmboBx5.Visible = False
            ProfileEditor.EventOutLbl5.Visible = False
        Else
            ControlMain.EventText5.Visible = True
            ControlMain.Toggle5.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx5.Visible = True
            DataLogSetup.EventOutCkBx5.Text = SetupInfoTemp.EventText5
            ProfileEditor.EventCmboBx5.Visible = True
            ProfileEditor.EventOutLbl5.Visible = True
            ProfileEditor.EventOutLbl5.Text = SetupInfoTemp.EventText5
        End If
        If SetupInfoTemp.OutButton6 = "Not Used" Then
            ControlMain.EventText6.Visible = False
            ControlMain.Toggle6.Visible = False
            ProfileEditor.EventCmboBx6.Visible = False
            ProfileEditor.EventOutLbl6.Visible = False
        Else
            ControlMain.EventText6.Visible = True
            ControlMain.Toggle6.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx6.Visible = True
            DataLogSetup.EventOutCkBx6.Text = SetupInfoTemp.EventText6
            ProfileEditor.EventCmboBx6.Visible = True
            ProfileEditor.EventOutLbl6.Visible = True
            ProfileEditor.EventOutLbl6.Text = SetupInfoTemp.EventText6
        End If
        If SetupInfoTemp.OutButton7 = "Not Used" Then
            ControlMain.EventText7.Visible = False
            ControlMain.Toggle7.Visible = False
            ProfileEditor.EventCmboBx7.Visible = False
            ProfileEditor.EventOutLbl7.Visible = False
        Else
            ControlMain.EventText7.Visible = True
            ControlMain.Toggle7.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx7.Visible = True
            DataLogSetup.EventOutCkBx7.Text = SetupInfoTemp.EventText7
            ProfileEditor.EventCmboBx7.Visible = True
            ProfileEditor.EventOutLbl7.Visible = True
            ProfileEditor.EventOutLbl7.Text = SetupInfoTemp.EventText7
        End If
        If SetupInfoTemp.OutButton8 = "Not Used" Then
            ControlMain.EventText8.Visible = False
            ControlMain.Toggle8.Visible = False
            ProfileEditor.EventCmboBx8.Visible = False
            ProfileEditor.EventOutLbl8.Visible = False
        Else
            ControlMain.EventText8.Visible = True
            ControlMain.Toggle8.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx8.Visible = True
            DataLogSetup.EventOutCkBx8.Text = SetupInfoTemp.EventText8
            ProfileEditor.EventCmboBx8.Visible = True
            ProfileEditor.EventOutLbl8.Visible = True
            ProfileEditor.EventOutLbl8.Text = SetupInfoTemp.EventText8
        End If
        ' The event panel is hidden when all eight outputs are "Not Used" or when no profile is in
        ' use. For example, with output 2 used but ProfileUsed False, the panel is hidden here,
        ' until the final check at the end of the method sets it again.
        If (SetupInfoTemp.OutButton1 = "Not Used" And SetupInfoTemp.OutButton2 = "Not Used" And SetupInfoTemp.OutButton3 = "Not Used" And SetupInfoTemp.OutButton4 = "Not Used" And SetupInfoTemp.OutButton5 = "Not Used" And SetupInfoTemp.OutButton6 = "Not Used" And SetupInfoTemp.OutButton7 = "Not Used" And SetupInfoTemp.OutButton8 = "Not Used") Or Not SetupInfoTemp.ProfileUsed Then
            ControlMain.EventOutPanel.Visible = False
        Else
            ControlMain.EventOutPanel.Visible = True
        End If

        '16 name label error alarm 2
        Try
            ' Alarm names 1 and 2 go to the main screen labels and are then copied to the first
            ' alarm page. The page labels for alarms 3 to 8 are written only when the matching
            ' AlarmText is not Nothing. An exception anywhere in this Try skips the remaining
            ' label, caption and group writes in it, and it is discarded without a message.
            ControlMain.AlarmLbl1.Text = SetupInfoTemp.AlarmName1
            Alarm1.AlarmLabel1.Text = ControlMain.AlarmLbl1.Text
            ControlMain.AlarmLbl2.Text = SetupInfoTemp.AlarmName2
            Alarm1.AlarmLabel2.Text = ControlMain.AlarmLbl2.Text

            If SetupInfoTemp.AlarmText3 IsNot Nothing Then
                Alarm1.AlarmLabel3.Text = CStr(SetupInfoTemp.AlarmName3)
            End If
            If SetupInfoTemp.AlarmText4 IsNot Nothing Then
                Alarm1.AlarmLabel4.Text = CStr(SetupInfoTemp.AlarmName4)
            End If
            If SetupInfoTemp.AlarmText5 IsNot Nothing Then
                Alarm2.AlarmLbl5.Text = CStr(SetupInfoTemp.AlarmName5)
            End If
            If SetupInfoTemp.AlarmText6 IsNot Nothing Then
                Alarm2.AlarmLabel6.Text = CStr(SetupInfoTemp.AlarmName6)
            End If
            If SetupInfoTemp.AlarmText7 IsNot Nothing Then
                Alarm2.AlarmLabel7.Text = CStr(SetupInfoTemp.AlarmName7)
            End If
            If SetupInfoTemp.AlarmText8 IsNot Nothing Then
                Alarm2.AlarmLabel8.Text = CStr(SetupInfoTemp.AlarmName8)
            End If
            ' All four data-log alarm groups are hidden first. The per-alarm checks below reopen
            ' group (n+1)\2 for each used alarm n, so alarms 1 and 2 share group 1, 3 and 4 share
            ' group 2, and so on. An exception earlier in this Try leaves the groups as they were.
            DataLogSetup.AlarmGrpBx1.Visible = False
            DataLogSetup.AlarmGrpBx2.Visible = False
            DataLogSetup.AlarmGrpBx3.Visible = False
            DataLogSetup.AlarmGrpBx4.Visible = False
            If SetupInfoTemp.AlarmText1 IsNot Nothing Then
                ' Line feeds in the alarm text become spaces, and one line feed then separates the
                ' setpoint suffix. For example, "Oven" Lf "Temp" becomes "Oven Temp", a new line,
                ' then " High SP". Only Lf is replaced, so a carriage return stays in the caption.
                DataLogSetup.AlarmHighCkBx1.Text = SetupInfoTemp.AlarmText1.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx1.Text = SetupInfoTemp.AlarmText1.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText2 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx2.Text = SetupInfoTemp.AlarmText2.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx2.Text = SetupInfoTemp.AlarmText2.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText3 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx3.Text = SetupInfoTemp.AlarmText3.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx3.Text = SetupInfoTemp.AlarmText3.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText4 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx4.Text = SetupInfoTemp.AlarmText4.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx4.Text = SetupInfoTemp.AlarmText4.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText5 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx5.Text = SetupInfoTemp.AlarmText5.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx5.Text = SetupInfoTemp.AlarmText5.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText6 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx6.Text = SetupInfoTemp.AlarmText6.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx6.Text = SetupInfoTemp.AlarmText6.Replace(vbLf, " ") + vbLf + " Low SP"
            End If

            If SetupInfoTemp.AlarmText7 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx7.Text = SetupInfoTemp.AlarmText7.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx7.Text = SetupInfoTemp.AlarmText7.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText8 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx8.Text = SetupInfoTemp.AlarmText8.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx8.Text = SetupInfoTemp.AlarmText8.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
        Catch ex As Exception

        End Try
        ' Each alarm block hides or shows the main label, its status lamp, the alarm page group
        ' and the three data-log options together, so they stay in step. A used alarm also
        ' rewrites its main label from AlarmName, so the label is correct even if the Try above
        ' stopped early.
        If SetupInfoTemp.AlarmUsed1 = False Then
            ControlMain.AlarmLbl1.Visible = False
            ControlMain.AlarmStatus1.Visible = False
            Alarm1.AlarmGrpBx1.Visible = False
            DataLogSetup.AlarmHighCkBx1.Visible = False
            DataLogSetup.AlarmLowCkBx1.Visible = False
            DataLogSetup.AlarmStatCkBx1.Visible = False
        Else
            ControlMain.AlarmLbl1.Visible = True
            ControlMain.AlarmLbl1.Text = SetupInfoTemp.AlarmName1
            ControlMain.AlarmStatus1.Visible = True
            Alarm1.AlarmGrpBx1.Visible = True
            DataLogSetup.AlarmHighCkBx1.Visible = True
            DataLogSetup.AlarmLowCkBx1.Visible = True
            DataLogSetup.AlarmStatCkBx1.Visible = True
            DataLogSetup.AlarmGrpBx1.Visible = True
        End If

        If SetupInfoTemp.AlarmUsed2 = False Then
            ControlMain.AlarmLbl2.Visible = False
            ControlMain.AlarmStatus2.Visible = False
            Alarm1.AlarmGrpBx2.Visible = False
            DataLogSetup.AlarmHighCkBx2.Visible = False
            DataLogSetup.AlarmLowCkBx2.Visible = False
            DataLogSetup.AlarmStatCkBx2.Visible = False
        Else
            ControlMain.AlarmLbl2.Visible = True
            ControlMain.AlarmLbl2.Text = SetupInfoTemp.AlarmName2
            ControlMain.AlarmStatus2.Visible = True
            Alarm1.AlarmGrpBx2.Visible = True
            DataLogSetup.AlarmHighCkBx2.Visible = True
            DataLogSetup.AlarmLowCkBx2.Visible = True
            DataLogSetup.AlarmStatCkBx2.Visible = True
            ' Alarm 2 reopens group 1, the same group as alarm 1, so the group shows when either
            ' alarm of the pair is used. For example, with alarm 1 off and alarm 2 on, group 1 is
            ' still shown.
            DataLogSetup.AlarmGrpBx1.Visible = True
        End If
        If SetupInfoTemp.AlarmUsed3 = False Then
            ControlMain.AlarmLbl3.Visible = False
            ControlMain.AlarmStatus3.Visible = False
            Alarm1.AlarmGrpBx3.Visible = False
            DataLogSetup.AlarmHighCkBx3.Visible = False
            DataLogSetup.AlarmLowCkBx3.Visible = False
            DataLogSetup.AlarmStatCkBx3.Visible = False
        Else
            ControlMain.AlarmLbl3.Visible = True
            ControlMain.AlarmLbl3.Text = CStr(SetupInfoTemp.AlarmName3)
            ControlMain.AlarmStatus3.Visible = True
            Alarm1.AlarmGrpBx3.Visible = True
            DataLogSetup.AlarmHighCkBx3.Visible = True
            DataLogSetup.AlarmLowCkBx3.Visible = True
            DataLogSetup.AlarmStatCkBx3.Visible = True
            ' Alarm 3 opens data-log group 2, which it shares with alarm 4.
            DataLogSetup.AlarmGrpBx2.Visible = True
        End If

        If SetupInfoTemp.AlarmUsed4 = False Then
            ControlMain.AlarmLbl4.Visible = False
            ControlMain.AlarmStatus4.Visible = False
            Alarm1.AlarmGrpBx4.Visible = False
            DataLogSetup.AlarmHighCkBx4.Visible = False
            DataLogSetup.AlarmLowCkBx4.Visible = False
            DataLogSetup.AlarmStatCkBx4.Visible = False
        Else
            Alarm1.AlarmGrpBx4.Visible = True
            ControlMain.AlarmLbl4.Visible = True
            ControlMain.AlarmLbl4.Text = SetupInfoTemp.AlarmName4
            ControlMain.AlarmStatus4.Visible = True
            DataLogSetup.AlarmHighCkBx4.Visible = True
            DataLogSetup.AlarmLowCkBx4.Visible = True
            DataLogSetup.AlarmStatCkBx4.Visible = True
            DataLogSetup.AlarmGrpBx2.Visible = True
        End If
        If SetupInfoTemp.AlarmUsed5 = False Then
            ControlMain.AlarmLbl5.Visible = False
            ControlMain.AlarmStatus5.Visible = False
            ' The second alarm page names its groups GroupBox5 to GroupBox8, not AlarmGrpBx, so
            ' these lines address different control names from alarms 1 to 4.
            Alarm2.GroupBox5.Visible = False
            DataLogSetup.AlarmHighCkBx5.Visible = False
            DataLogSetup.AlarmLowCkBx5.Visible = False
            DataLogSetup.AlarmStatCkBx5.Visible = False
        Else
            Alarm2.GroupBox5.Visible = True
            ControlMain.AlarmLbl5.Visible = True
            ControlMain.AlarmLbl5.Text = SetupInfoTemp.AlarmName5
            ControlMain.AlarmStatus5.Visible = True
            DataLogSetup.AlarmHighCkBx5.Visible = True
            DataLogSetup.AlarmLowCkBx5.Visible = True
            DataLogSetup.AlarmStatCkBx5.Visible = True
            ' Alarms 5 and 6 share data-log group 3.
            DataLogSetup.AlarmGrpBx3.Visible = True
        End If
        If SetupInfoTemp.AlarmUsed6 = False Then
            ControlMain.AlarmLbl6.Visible = False
            ControlMain.AlarmStatus6.Visible = False
            Alarm2.GroupBox6.Visible = False
            DataLogSetup.AlarmHighCkBx6.Visible = False
            DataLogSetup.AlarmLowCkBx6.Visible = False
            DataLogSetup.AlarmStatCkBx6.Visible = False
        Else
            Alarm2.GroupBox6.Visible = True
            ControlMain.AlarmLbl6.Visible = True
            ControlMain.AlarmLbl6.Text = SetupInfoTemp.AlarmName6
            ControlMain.AlarmStatus6.Visible = True
            DataLogSetup.AlarmHighCkBx6.Visible = True
            DataLogSetup.AlarmLowCkBx6.Visible = True
            DataLogSetup.AlarmStatCkBx6.Visible = True
            DataLogSetup.AlarmGrpBx3.Visible = True
        End If
        If SetupInfoTemp.AlarmUsed7 = False Then
            ControlMain.AlarmLbl7.Visible = False
            ControlMain.AlarmStatus7.Visible = False
            Alarm2.GroupBox7.Visible = False
            DataLogSetup.AlarmHighCkBx7.Visible = False
            DataLogSetup.AlarmLowCkBx7.Visible = False
            DataLogSetup.AlarmStatCkBx7.Visible = False
        Else
            Alarm2.GroupBox7.Visible = True
            ControlMain.AlarmLbl7.Visible = True
            ControlMain.AlarmLbl7.Text = SetupInfoTemp.AlarmName7
            ControlMain.AlarmStatus7.Visible = True
            DataLogSetup.AlarmHighCkBx7.Visible = True
            DataLogSetup.AlarmLowCkBx7.Visible = True
            DataLogSetup.AlarmStatCkBx7.Visible = True
            ' Alarms 7 and 8 share data-log group 4.
            DataLogSetup.AlarmGrpBx4.Visible = True
        End If
        If SetupInfoTemp.AlarmUsed8 = False Then
            ControlMain.AlarmLbl8.Visible = False
            ControlMain.AlarmStatus8.Visible = False
            Alarm2.GroupBox8.Visible = False
            DataLogSetup.AlarmHighCkBx8.Visible = False
            DataLogSetup.AlarmLowCkBx8.Visible = False
            DataLogSetup.AlarmStatCkBx8.Visible = False
        Else
            Alarm2.GroupBox8.Visible = True
            ControlMain.AlarmLbl8.Visible = True
            ControlMain.AlarmLbl8.Text = SetupInfoTemp.AlarmName8
            ControlMain.AlarmStatus8.Visible = True
            DataLogSetup.AlarmHighCkBx8.Visible = True
            DataLogSetup.AlarmLowCkBx8.Visible = True
            DataLogSetup.AlarmStatCkBx8.Visible = True
            DataLogSetup.AlarmGrpBx4.Visible = True
        End If

        ' With no alarm used, the alarm panel and both alarm page menu items are hidden. Otherwise
        ' the panel shows, and each menu item is made visible when any alarm of its four is used.
        ' This branch only ever sets items visible. For example, with alarms 1 to 4 off and alarm
        ' 6 on, the panel and the 5 to 8 item show, and the 1 to 4 item keeps its previous state.
        If SetupInfoTemp.AlarmUsed1 = False And SetupInfoTemp.AlarmUsed2 = False And SetupInfoTemp.AlarmUsed3 = False And SetupInfoTemp.AlarmUsed4 = False And SetupInfoTemp.AlarmUsed5 = False And SetupInfoTemp.AlarmUsed6 = False And SetupInfoTemp.AlarmUsed7 = False And SetupInfoTemp.AlarmUsed8 = False Then
            ControlMain.AlarmPanel.Visible = False
            ControlMain.Alarms14MenuItem.Visible = False
            ControlMain.Alarms58MenuItem.Visible = False
        Else
            ControlMain.AlarmPanel.Visible = True
            If Not (SetupInfoTemp.AlarmUsed1 = False And SetupInfoTemp.AlarmUsed2 = False And SetupInfoTemp.AlarmUsed3 = False And SetupInfoTemp.AlarmUsed4 = False) Then
                ControlMain.Alarms14MenuItem.Visible = True
            End If
            If Not (SetupInfoTemp.AlarmUsed5 = False And SetupInfoTemp.AlarmUsed6 = False And SetupInfoTemp.AlarmUsed7 = False And SetupInfoTemp.AlarmUsed8 = False) Then
                ControlMain.Alarms58MenuItem.Visible = True
            End If
        End If
        ' The PV titles are written again with the same names as before. The PV units take the
        ' profile units copied earlier from the edit form's unit labels.
        ControlMain.PV1Title = SetupInfoTemp.PV1Name
        ControlMain.PV2Title = SetupInfoTemp.PV2Name
        ControlMain.PV3Title = SetupInfoTemp.PV3Name
        ControlMain.PVUnits1 = SetupInfoTemp.ProfileUnits1
        ControlMain.PVUnits2 = SetupInfoTemp.ProfileUnits2
        ControlMain.PVUnits3 = SetupInfoTemp.ProfileUnits3
        ' All eight setpoint logging options are hidden first, including the fourth pair. Only the
        ' first three pairs can be reopened below, so the fourth pair always ends hidden after
        ' this method.
        DataLogSetup.TargetSPCkBx.Visible = False
        DataLogSetup.TargetSPCkBx2.Visible = False
        DataLogSetup.TargetSPCkBx3.Visible = False
        DataLogSetup.TargetSPCkBx4.Visible = False
        DataLogSetup.CurrentSPCkBx.Visible = False
        DataLogSetup.CurrentSPCkBx2.Visible = False
        DataLogSetup.CurrentSPCkBx3.Visible = False
        DataLogSetup.CurrentSPCkBx4.Visible = False
        ' The setpoint captions are copied from ControlMain's own SP labels, not from the setup,
        ' so they repeat whatever text those labels already hold.
        ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
        ControlMain.SPLabel2.Text = ControlMain.SPLbl2.Text
        ControlMain.SPLabel3.Text = ControlMain.SPLbl3.Text

        ' A PV name that is empty or Nothing hides both setpoint options for that PV; VB treats
        ' Nothing as equal to an empty string here. Otherwise the name heads a two-line caption,
        ' so "Oven" gives "Oven", a new line, then "Target SP". Names the chosen layout did not
        ' set keep their old values, so an old name can still show these options.
        If SetupInfoTemp.PV1Name = "" Then
            DataLogSetup.TargetSPCkBx.Visible = False
            DataLogSetup.CurrentSPCkBx.Visible = False
        Else
            DataLogSetup.TargetSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Target SP"
            DataLogSetup.CurrentSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Current SP"
            DataLogSetup.TargetSPCkBx.Visible = True
            DataLogSetup.CurrentSPCkBx.Visible = True
        End If
        If SetupInfoTemp.PV2Name = "" Then

            DataLogSetup.TargetSPCkBx2.Visible = False

            DataLogSetup.CurrentSPCkBx2.Visible = False

        Else

            DataLogSetup.TargetSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Target SP"
            DataLogSetup.CurrentSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Current SP"
            DataLogSetup.TargetSPCkBx2.Visible = True
            DataLogSetup.CurrentSPCkBx2.Visible = True

        End If
        If SetupInfoTemp.PV3Name = "" Then

            DataLogSetup.TargetSPCkBx3.Visible = False

            DataLogSetup.CurrentSPCkBx3.Visible = False

        Else

            DataLogSetup.TargetSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Target SP"
            DataLogSetup.CurrentSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Current SP"
            DataLogSetup.TargetSPCkBx3.Visible = True
            DataLogSetup.CurrentSPCkBx3.Visible = True

        End If
        ' The second loop's setpoint and heat and cool readouts are hidden on the main screen and
        ' in the graph setup for every layout, including layouts that name a second zone.
        ControlMain.SPLbl2.Visible = False
        ControlMain.PIDHeatLbl2.Visible = False
        ControlMain.PIDCoolLbl2.Visible = False
        ControlMain.SPValue2.Visible = False
        ControlMain.PIDCoolValue2.Visible = False
        ControlMain.PIDHeatValue2.Visible = False
        SetupGraph.SPLabel2.Visible = False
        SetupGraph.PID2Heat.Visible = False
        SetupGraph.PID2Cool.Visible = False
        ' Unit2 holds the same unit label text that ProfileUnits2 received earlier, so this keeps
        ' the second profile unit equal to the edit form's second unit label.
        ControlMain.ProfileUnits2 = SetupInfoTemp.Unit2
        'Change chart legend name based on the loop name given in setup
        If SetupInfoTemp.ZoneLoopComboBox1 = 1 Then
            ' When ZoneLoopComboBox1 is 1, the first PID series take zone 3's name; otherwise they
            ' take zone 1's name. Each legend name is the zone name plus a suffix, so "Oven" gives
            ' "Oven Setpoint". A Nothing name joins as empty text and gives " Setpoint". The ?.
            ' operator skips each call when ChartManager is Nothing, which leaves the legend
            ' unchanged.
            ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", CStr(SetupInfoTemp.ZoneName3 & (" Profile Current SP")))
            ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", CStr(SetupInfoTemp.ZoneName3 & (" Setpoint")))
            ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", CStr(SetupInfoTemp.ZoneName3 & (" Power")))
        Else
            ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", CStr(SetupInfoTemp.ZoneName1 & (" Profile Current SP")))
            ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", CStr(SetupInfoTemp.ZoneName1 & (" Setpoint")))
            ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", CStr(SetupInfoTemp.ZoneName1 & (" Power")))
        End If

        'zone 2

        ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint 2", CStr(SetupInfoTemp.ZoneName2 & (" Profile Current SP")))
        ' The zone 2 legend entries always take zone 2's name, whatever layout was chosen. With a
        ' one-zone layout, they show whatever zone 2 name the setup already held.
        ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Setpoint", CStr(SetupInfoTemp.ZoneName2 & (" Setpoint")))
        ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Heat PWR", CStr(SetupInfoTemp.ZoneName2 & (" Power")))


        ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint 2", CStr(SetupInfoTemp.ZoneName2 & (" Profile Current SP")))
        ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Setpoint", CStr(SetupInfoTemp.ZoneName2 & (" Setpoint")))
        ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Heat PWR", CStr(SetupInfoTemp.ZoneName2 & (" Power")))


        ' The third PID series lose their display names and are disabled on every call, including
        ' layout 4, which names a third zone.
        ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Current SP", "")
        ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Setpoint", "")
        ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Heat PWR", "")
        ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Current SP", False)
        ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Setpoint", False)
        ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Heat PWR", False)


        ' This second pass over the eight event outputs matches the first pass, with two
        ' exceptions. The data-log checkbox captions are flattened to one line, and as the last
        ' pass its captions and panel state are the ones left on screen.
        ControlMain.EventText1.Text = SetupInfoTemp.EventText1
        ControlMain.EventText2.Text = SetupInfoTemp.EventText2
        ControlMain.EventText3.Text = SetupInfoTemp.EventText3
        ControlMain.EventText4.Text = SetupInfoTemp.EventText4
        ControlMain.EventText5.Text = SetupInfoTemp.EventText5
        ControlMain.EventText6.Text = SetupInfoTemp.EventText6
        ControlMain.EventText7.Text = SetupInfoTemp.EventText7
        ControlMain.EventText8.Text = SetupInfoTemp.EventText8
        If SetupInfoTemp.OutButton1 = "Not Used" Then
            ControlMain.EventText1.Visible = False
            ControlMain.Toggle1.Visible = False
            ProfileEditor.EventCmboBx1.Visible = False
            ProfileEditor.EventOutLbl1.Visible = False
        Else
            ControlMain.EventText1.Visible = True
            ControlMain.Toggle1.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx1.Visible = True
            ' Calling ToString on the event text means a Nothing text would throw here, and no Try
            ' surrounds this line. The Lf replacement runs first, then the Cr replacement, so
            ' "Door" CrLf "Lock" becomes "Door  Lock" with two spaces. The profile editor label
            ' still gets the original text with its line breaks.
            DataLogSetup.EventOutCkBx1.Text = SetupInfoTemp.EventText1.ToString.Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ").Replace(vbCrLf, " ")
            ProfileEditor.EventCmboBx1.Visible = True
            ProfileEditor.EventOutLbl1.Visible = True
            ProfileEditor.EventOutLbl1.Text = SetupInfoTemp.EventText1
        End If
        If SetupInfoTemp.OutButton2 = "Not Used" Then
            ControlMain.EventText2.Visible = False
            ControlMain.Toggle2.Visible = False
            ProfileEditor.EventCmboBx2.Visible = False
            ProfileEditor.EventOutLbl2.Visible = False
        Else
            ControlMain.EventText2.Visible = True
            ControlMain.Toggle2.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx2.Visible = True
            DataLogSetup.EventOutCkBx2.Text = SetupInfoTemp.EventText2.ToString.Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ").Replace(vbCrLf, " ")
            ProfileEditor.EventCmboBx2.Visible = True
            ProfileEditor.EventOutLbl2.Visible = True
            ProfileEditor.EventOutLbl2.Text = SetupInfoTemp.EventText2
        End If
        If SetupInfoTemp.OutButton3 = "Not Used" Then
            ControlMain.EventText3.Visible = False
            ControlMain.Toggle3.Visible = False
            ProfileEditor.EventCmboBx3.Visible = False
            ProfileEditor.EventOutLbl3.Visible = False
        Else
            ControlMain.EventText3.Visible = True
            ControlMain.Toggle3.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx3.Visible = True
            DataLogSetup.EventOutCkBx3.Text = SetupInfoTemp.EventText3.ToString.Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ").Replace(vbCrLf, " ")
            ProfileEditor.EventCmboBx3.Visible = True
            ProfileEditor.EventOutLbl3.Visible = True
            ProfileEditor.EventOutLbl3.Text = SetupInfoTemp.EventText3
        End If
        If SetupInfoTemp.OutButton4 = "Not Used" Then
            ControlMain.EventText4.Visible = False
            ControlMain.Toggle4.Visible = False
            ProfileEditor.EventCmboBx4.Visible = False
            ProfileEditor.EventOutLbl4.Visible = False
        Else
            ControlMain.EventText4.Visible = True
            ControlMain.Toggle4.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx4.Visible = True
            DataLogSetup.EventOutCkBx4.Text = SetupInfoTemp.EventText4.ToString.Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ").Replace(vbCrLf, " ")
            ProfileEditor.EventCmboBx4.Visible = True
            ProfileEditor.EventOutLbl4.Visible = True
            ProfileEditor.EventOutLbl4.Text = SetupInfoTemp.EventText4
        End If
        If SetupInfoTemp.OutButton5 = "Not Used" Then
            ControlMain.EventText5.Visible = False
            ControlMain.Toggle5.Visible = False
            ProfileEditor.EventCmboBx5.Visible = False
            ProfileEditor.EventOutLbl5.Visible = False
        Else
            ControlMain.EventText5.Visible = True
            ControlMain.Toggle5.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx5.Visible = True
            DataLogSetup.EventOutCkBx5.Text = SetupInfoTemp.EventText5.ToString.Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ").Replace(vbCrLf, " ")
            ProfileEditor.EventCmboBx5.Visible = True
            ProfileEditor.EventOutLbl5.Visible = True
            ProfileEditor.EventOutLbl5.Text = SetupInfoTemp.EventText5
        End If
        If SetupInfoTemp.OutButton6 = "Not Used" Then
            ControlMain.EventText6.Visible = False
            ControlMain.Toggle6.Visible = False
            ProfileEditor.EventCmboBx6.Visible = False
            ProfileEditor.EventOutLbl6.Visible = False
        Else
            ControlMain.EventText6.Visible = True
            ControlMain.Toggle6.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx6.Visible = True
            DataLogSetup.EventOutCkBx6.Text = SetupInfoTemp.EventText6.ToString.Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ").Replace(vbCrLf, " ")
            ProfileEditor.EventCmboBx6.Visible = True
            ProfileEditor.EventOutLbl6.Visible = True
            ProfileEditor.EventOutLbl6.Text = SetupInfoTemp.EventText6
        End If
        If SetupInfoTemp.OutButton7 = "Not Used" Then
            ControlMain.EventText7.Visible = False
            ControlMain.Toggle7.Visible = False
            ProfileEditor.EventCmboBx7.Visible = False
            ProfileEditor.EventOutLbl7.Visible = False
        Else
            ControlMain.EventText7.Visible = True
            ControlMain.Toggle7.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx7.Visible = True
            DataLogSetup.EventOutCkBx7.Text = SetupInfoTemp.EventText7.ToString.Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ").Replace(vbCrLf, " ")
            ProfileEditor.EventCmboBx7.Visible = True
            ProfileEditor.EventOutLbl7.Visible = True
            ProfileEditor.EventOutLbl7.Text = SetupInfoTemp.EventText7
        End If
        If SetupInfoTemp.OutButton8 = "Not Used" Then
            ControlMain.EventText8.Visible = False
            ControlMain.Toggle8.Visible = False
            ProfileEditor.EventCmboBx8.Visible = False
            ProfileEditor.EventOutLbl8.Visible = False
        Else
            ControlMain.EventText8.Visible = True
            ControlMain.Toggle8.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx8.Visible = True
            DataLogSetup.EventOutCkBx8.Text = SetupInfoTemp.EventText8.ToString.Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ").Replace(vbCrLf, " ")
            ProfileEditor.EventCmboBx8.Visible = True
            ProfileEditor.EventOutLbl8.Visible = True

            ProfileEditor.EventOutLbl8.Text = SetupInfoTemp.EventText8
        End If
        ' The panel is set again from the eight outputs alone, without the ProfileUsed test of the
        ' first pass. Because this is the last write, it decides the final state: with ProfileUsed
        ' False and output 2 used, the panel ends visible.
        If SetupInfoTemp.OutButton1 = "Not Used" And SetupInfoTemp.OutButton2 = "Not Used" And SetupInfoTemp.OutButton3 = "Not Used" And SetupInfoTemp.OutButton4 = "Not Used" And SetupInfoTemp.OutButton5 = "Not Used" And SetupInfoTemp.OutButton6 = "Not Used" And SetupInfoTemp.OutButton7 = "Not Used" And SetupInfoTemp.OutButton8 = "Not Used" Then
            ControlMain.EventOutPanel.Visible = False
        Else
            ControlMain.EventOutPanel.Visible = True

        End If
    End Sub
End Class
