Imports System.Text.Json
Imports ChartDirector
Imports Profile.Utility.ChartCustomizationService
Imports Profile.Utility.Configuration.CrossDAOUtilities
Imports Profile.Utility.ProfileInterfaces
Imports Profile.Utility.SignalProcessor
Imports Profile.Utility.Misc
Imports Profile.Utility.ChartUtils
Imports Profile.Utility.ProfileDataInterface
Imports Profile.Utility.NumericEntryDialog
Imports ChartDirector.Layer

Partial Public Class ChartCustomizationDialog
    Inherits Form

#Region "Methods"
#Region "Initialization"

    ''' <summary>
    ''' Copies each chart series' show/hide state from the saved setup into the appearance settings,
    ''' writing a series only when its channel's enable flag reads as on. Every flag goes through
    ''' the local isEnabled parser, so Boolean and text forms of a stored value read alike. Zones 1
    ''' to 6, limits 1 and 2, the 24 analog channels and variables 1 to 16 each pair one enable flag
    ''' with one show flag. The PID series of zones 1 to 4 and the setpoint and band series of zones
    ''' 1 and 2 follow their zone's enable flag. Variables are skipped entirely when F4ChannelNumber
    ''' is 20.
    ''' </summary>
    Private Sub InitializeSeriesVisibility(settings As ChartAppearanceSettings, setupInfo As SetupInfo)
        ' If setupInfo or settings is Nothing, or any property read or SeriesVisible assignment
        ' throws, control jumps to the empty Catch: series already written keep their new values,
        ' the rest are left unwritten, and the caller gets no sign of it.
        Try
            ' Helper function to safely parse database values (handles 1/0, Yes/No, True/False)
            Dim isEnabled = Function(value As Object) As Boolean
                                ' A missing value reads as off, which hides a series when it is a
                                ' show flag and, when it is an enable flag, skips that series
                                ' entirely.
                                If value Is Nothing Then Return False
                                ' Boolean values pass straight through; this and String are the
                                ' only types that can yield True.
                                If TypeOf value Is Boolean Then Return CBool(value)
                                If TypeOf value Is String Then
                                    ' Trimming and upper-casing make the match ignore case and
                                    ' surrounding spaces, so " yes " becomes "YES" and returns
                                    ' True; the last clause makes every other non-empty text true
                                    ' as well, so "1" and "-1" give True while "0", "n" and "   "
                                    ' give False.
                                    Dim strValue = CStr(value).Trim().ToUpper()
                                    ' Enhanced parsing: handles "YES", "TRUE", "Y", any non-zero number, etc.
                                    ' Only returns False for "NO", "FALSE", "N", "0", or empty
                                    Return strValue = "YES" OrElse strValue = "TRUE" OrElse strValue = "Y" OrElse (strValue <> "NO" AndAlso strValue <> "FALSE" AndAlso strValue <> "N" AndAlso strValue <> "0" AndAlso strValue.Length > 0)
                                End If
                                ' Every other type falls through to False, including numeric types
                                ' such as Integer or Double and DBNull, so a stored number never
                                ' turns a flag on.
                                Return False
                            End Function

            ' Temperature Zones - Button Control (enable/disable) and Checkbox Control (show/hide)
            If isEnabled(setupInfo.ZoneButton1) Then
                ' The enable flag decides whether the key is written at all, and only then does
                ' the show flag pick True or False: ZoneButton1 = "Yes" with PenCkBx1 = "No"
                ' writes Zone 1 as hidden, while ZoneButton1 = "No" writes nothing for Zone 1.
                settings.SeriesVisible("Zone 1") = isEnabled(setupInfo.PenCkBx1)
            End If
            If isEnabled(setupInfo.ZoneButton2) Then
                settings.SeriesVisible("Zone 2") = isEnabled(setupInfo.PenCkBx2)
            End If
            If isEnabled(setupInfo.ZoneButton3) Then
                settings.SeriesVisible("Zone 3") = isEnabled(setupInfo.PenCkBx3)
            End If
            If isEnabled(setupInfo.ZoneButton4) Then
                settings.SeriesVisible("Zone 4") = isEnabled(setupInfo.PenCkBx4)
            End If
            If isEnabled(setupInfo.ZoneButton5) Then
                settings.SeriesVisible("Zone 5") = isEnabled(setupInfo.PenCkBx5)
            End If
            If isEnabled(setupInfo.ZoneButton6) Then
                ' Zone 6 ends the zone series; only zones 1 to 4 get PID series below, and only
                ' zones 1 and 2 get setpoint and band series.
                settings.SeriesVisible("Zone 6") = isEnabled(setupInfo.PenCkBx6)
            End If

            ' PID shadow controls (only if corresponding zone is enabled)

            If isEnabled(setupInfo.ZoneButton1) Then
                ' PID show flags sit at fixed offsets from the zone number n: heat is
                ' PenCkBx(2n+7), cool is PenCkBx(2n+8) and setpoint is PenCkBx(n+19), so zone 3
                ' reads PenCkBx13, PenCkBx14 and PenCkBx22.
                settings.SeriesVisible("PID 1 Heat PWR") = isEnabled(setupInfo.PenCkBx9)
                settings.SeriesVisible("PID 1 Cool PWR") = isEnabled(setupInfo.PenCkBx10)
                settings.SeriesVisible("PID 1 Setpoint") = isEnabled(setupInfo.PenCkBx20)
                ' The current-setpoint flag of each PID comes from its own numbered PIDCurSPCkBx
                ' property, outside the PenCkBx range.
                settings.SeriesVisible("PID 1 Current SP") = isEnabled(setupInfo.PIDCurSPCkBx1)
            End If
            If isEnabled(setupInfo.ZoneButton2) Then
                settings.SeriesVisible("PID 2 Heat PWR") = isEnabled(setupInfo.PenCkBx11)
                settings.SeriesVisible("PID 2 Cool PWR") = isEnabled(setupInfo.PenCkBx12)
                settings.SeriesVisible("PID 2 Setpoint") = isEnabled(setupInfo.PenCkBx21)
                settings.SeriesVisible("PID 2 Current SP") = isEnabled(setupInfo.PIDCurSPCkBx2)
            End If
            If isEnabled(setupInfo.ZoneButton3) Then
                settings.SeriesVisible("PID 3 Heat PWR") = isEnabled(setupInfo.PenCkBx13)
                settings.SeriesVisible("PID 3 Cool PWR") = isEnabled(setupInfo.PenCkBx14)
                settings.SeriesVisible("PID 3 Setpoint") = isEnabled(setupInfo.PenCkBx22)
                settings.SeriesVisible("PID 3 Current SP") = isEnabled(setupInfo.PIDCurSPCkBx3)
            End If
            If isEnabled(setupInfo.ZoneButton4) Then
                settings.SeriesVisible("PID 4 Heat PWR") = isEnabled(setupInfo.PenCkBx15)
                settings.SeriesVisible("PID 4 Cool PWR") = isEnabled(setupInfo.PenCkBx16)
                settings.SeriesVisible("PID 4 Setpoint") = isEnabled(setupInfo.PenCkBx23)
                settings.SeriesVisible("PID 4 Current SP") = isEnabled(setupInfo.PIDCurSPCkBx4)
            End If

            ' Zone 1's setpoint and band series use unsuffixed names, while zone 2's copies below
            ' add " 2"; their setpoint show flags are PenCkBx17 and PenCkBx24.
            If isEnabled(setupInfo.ZoneButton1) Then
                settings.SeriesVisible("Current Setpoint") = isEnabled(setupInfo.PenCkBx17)
                settings.SeriesVisible("High Band") = isEnabled(setupInfo.BandHighCkBx)
                settings.SeriesVisible("Low Band") = isEnabled(setupInfo.BandLowCkBx)
            End If
            If isEnabled(setupInfo.ZoneButton2) Then
                settings.SeriesVisible("Current Setpoint 2") = isEnabled(setupInfo.PenCkBx24)
                settings.SeriesVisible("High Band 2") = isEnabled(setupInfo.BandHighCkBx2)
                settings.SeriesVisible("Low Band 2") = isEnabled(setupInfo.BandLowCkBx2)
            End If


            ' Limits - Button Control (enable/disable) and Checkbox Control (show/hide)
            If isEnabled(setupInfo.LimitButton1) Then
                ' Limit show flags follow the zone-1 setpoint in the pen numbering: PenCkBx18 for
                ' limit 1 and PenCkBx19 for limit 2.
                settings.SeriesVisible("Limit 1") = isEnabled(setupInfo.PenCkBx18)
            End If
            If isEnabled(setupInfo.LimitButton2) Then
                settings.SeriesVisible("Limit 2") = isEnabled(setupInfo.PenCkBx19)
            End If

            ' Analog Input Channels - Button Control (enable/disable) and Checkbox Control (show/hide)
            If isEnabled(setupInfo.SlotCkBx11) Then
                ' Analog channels carry two-digit numbers whose first digit runs 1 to 6 and second
                ' 1 to 4, giving 24 channels from 11 through 64; each series name uses the same
                ' two digits as its SlotCkBx and AinPenCkBx properties.
                settings.SeriesVisible("Analog 11") = isEnabled(setupInfo.AinPenCkBx11)
            End If
            If isEnabled(setupInfo.SlotCkBx12) Then
                settings.SeriesVisible("Analog 12") = isEnabled(setupInfo.AinPenCkBx12)
            End If
            If isEnabled(setupInfo.SlotCkBx13) Then
                settings.SeriesVisible("Analog 13") = isEnabled(setupInfo.AinPenCkBx13)
            End If
            If isEnabled(setupInfo.SlotCkBx14) Then
                settings.SeriesVisible("Analog 14") = isEnabled(setupInfo.AinPenCkBx14)
            End If
            If isEnabled(setupInfo.SlotCkBx21) Then
                settings.SeriesVisible("Analog 21") = isEnabled(setupInfo.AinPenCkBx21)
            End If
            If isEnabled(setupInfo.SlotCkBx22) Then
                settings.SeriesVisible("Analog 22") = isEnabled(setupInfo.AinPenCkBx22)
            End If
            If isEnabled(setupInfo.SlotCkBx23) Then
                settings.SeriesVisible("Analog 23") = isEnabled(setupInfo.AinPenCkBx23)
            End If
            If isEnabled(setupInfo.SlotCkBx24) Then
                settings.SeriesVisible("Analog 24") = isEnabled(setupInfo.AinPenCkBx24)
            End If
            If isEnabled(setupInfo.SlotCkBx31) Then
                settings.SeriesVisible("Analog 31") = isEnabled(setupInfo.AinPenCkBx31)
            End If
            If isEnabled(setupInfo.SlotCkBx32) Then
                settings.SeriesVisible("Analog 32") = isEnabled(setupInfo.AinPenCkBx32)
            End If
            If isEnabled(setupInfo.SlotCkBx33) Then
                settings.SeriesVisible("Analog 33") = isEnabled(setupInfo.AinPenCkBx33)
            End If
            If isEnabled(setupInfo.SlotCkBx34) Then
                settings.SeriesVisible("Analog 34") = isEnabled(setupInfo.AinPenCkBx34)
            End If
            If isEnabled(setupInfo.SlotCkBx41) Then
                settings.SeriesVisible("Analog 41") = isEnabled(setupInfo.AinPenCkBx41)
            End If
            If isEnabled(setupInfo.SlotCkBx42) Then
                settings.SeriesVisible("Analog 42") = isEnabled(setupInfo.AinPenCkBx42)
            End If
            If isEnabled(setupInfo.SlotCkBx43) Then
                settings.SeriesVisible("Analog 43") = isEnabled(setupInfo.AinPenCkBx43)
            End If
            If isEnabled(setupInfo.SlotCkBx44) Then
                settings.SeriesVisible("Analog 44") = isEnabled(setupInfo.AinPenCkBx44)
            End If
            If isEnabled(setupInfo.SlotCkBx51) Then
                settings.SeriesVisible("Analog 51") = isEnabled(setupInfo.AinPenCkBx51)
            End If
            If isEnabled(setupInfo.SlotCkBx52) Then
                settings.SeriesVisible("Analog 52") = isEnabled(setupInfo.AinPenCkBx52)
            End If
            If isEnabled(setupInfo.SlotCkBx53) Then
                settings.SeriesVisible("Analog 53") = isEnabled(setupInfo.AinPenCkBx53)
            End If
            If isEnabled(setupInfo.SlotCkBx54) Then
                settings.SeriesVisible("Analog 54") = isEnabled(setupInfo.AinPenCkBx54)
            End If
            If isEnabled(setupInfo.SlotCkBx61) Then
                settings.SeriesVisible("Analog 61") = isEnabled(setupInfo.AinPenCkBx61)
            End If
            If isEnabled(setupInfo.SlotCkBx62) Then
                settings.SeriesVisible("Analog 62") = isEnabled(setupInfo.AinPenCkBx62)
            End If
            If isEnabled(setupInfo.SlotCkBx63) Then
                settings.SeriesVisible("Analog 63") = isEnabled(setupInfo.AinPenCkBx63)
            End If
            If isEnabled(setupInfo.SlotCkBx64) Then
                settings.SeriesVisible("Analog 64") = isEnabled(setupInfo.AinPenCkBx64)
            End If

            ' Variables - Only create series if F4 is not set to Note entry (channel 20)
            ' This ensures we don't create Variable series when F4 is used for Note entry
            If setupInfo.F4ChannelNumber <> 20 Then
                ' Variables - Button Control (enable/disable) and Checkbox Control (show/hide)
                If isEnabled(setupInfo.VarButton1) Then
                    ' Each of the 16 variables pairs VarButtonN with VarCkBxN, the same index as
                    ' in its series name, so the enable and show flags of Variable 7 are
                    ' VarButton7 and VarCkBx7.
                    settings.SeriesVisible("Variable 1") = isEnabled(setupInfo.VarCkBx1)
                End If
                If isEnabled(setupInfo.VarButton2) Then
                    settings.SeriesVisible("Variable 2") = isEnabled(setupInfo.VarCkBx2)
                End If
                If isEnabled(setupInfo.VarButton3) Then
                    settings.SeriesVisible("Variable 3") = isEnabled(setupInfo.VarCkBx3)
                End If
                If isEnabled(setupInfo.VarButton4) Then
                    settings.SeriesVisible("Variable 4") = isEnabled(setupInfo.VarCkBx4)
                End If
                If isEnabled(setupInfo.VarButton5) Then
                    settings.SeriesVisible("Variable 5") = isEnabled(setupInfo.VarCkBx5)
                End If
                If isEnabled(setupInfo.VarButton6) Then
                    settings.SeriesVisible("Variable 6") = isEnabled(setupInfo.VarCkBx6)
                End If
                If isEnabled(setupInfo.VarButton7) Then
                    settings.SeriesVisible("Variable 7") = isEnabled(setupInfo.VarCkBx7)
                End If
                If isEnabled(setupInfo.VarButton8) Then
                    settings.SeriesVisible("Variable 8") = isEnabled(setupInfo.VarCkBx8)
                End If
                If isEnabled(setupInfo.VarButton9) Then
                    settings.SeriesVisible("Variable 9") = isEnabled(setupInfo.VarCkBx9)
                End If
                If isEnabled(setupInfo.VarButton10) Then
                    settings.SeriesVisible("Variable 10") = isEnabled(setupInfo.VarCkBx10)
                End If
                If isEnabled(setupInfo.VarButton11) Then
                    settings.SeriesVisible("Variable 11") = isEnabled(setupInfo.VarCkBx11)
                End If
                If isEnabled(setupInfo.VarButton12) Then
                    settings.SeriesVisible("Variable 12") = isEnabled(setupInfo.VarCkBx12)
                End If
                If isEnabled(setupInfo.VarButton13) Then
                    settings.SeriesVisible("Variable 13") = isEnabled(setupInfo.VarCkBx13)
                End If
                If isEnabled(setupInfo.VarButton14) Then
                    settings.SeriesVisible("Variable 14") = isEnabled(setupInfo.VarCkBx14)
                End If
                If isEnabled(setupInfo.VarButton15) Then
                    settings.SeriesVisible("Variable 15") = isEnabled(setupInfo.VarCkBx15)
                End If
                If isEnabled(setupInfo.VarButton16) Then
                    ' Variable 16 is the last entry written; the method returns nothing, and its
                    ' only effect is the entries it has written to settings.
                    settings.SeriesVisible("Variable 16") = isEnabled(setupInfo.VarCkBx16)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region
#End Region
End Class
