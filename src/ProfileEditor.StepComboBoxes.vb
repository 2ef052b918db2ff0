Imports Profile.Utility.Common
Imports AxMBAXPLib
Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor


#Region "Set Program Step"

#Region "Guaranteed Soak Combo Boxes"

    ''' <summary>
    ''' Stores the first guaranteed-soak choice in the selected step's GuarSoakEnab1 column.
    ''' SelectForm.Used is called first, whether or not a step is selected. Any exception from the
    ''' write is caught and dropped, so a failed store leaves the row as it was and reports nothing.
    ''' The other soak, event-output and end handlers follow this same pattern, each with its own
    ''' column.
    ''' </summary>
    Private Sub GuarSoak1CmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuarSoak1CmboBx.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                ' With no step selected there is no row to write, so the choice is ignored. It is
                ' not kept for a step selected later.
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    ' The stored value is the selected item object itself, not its index, so the
                    ' row receives whatever the combo box lists as that entry.
                    TempProfile.Rows(index)("GuarSoakEnab1") = GuarSoak1CmboBx.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as the first soak box, but writes GuarSoakEnab2 of the selected step.
    ''' </summary>
    Private Sub GuarSoak2CmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuarSoak2CmboBx.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("GuarSoakEnab2") = GuarSoak2CmboBx.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing GuarSoakEnab3 of the selected step.
    ''' </summary>
    Private Sub GuarSoak3CmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuarSoak3CmboBx.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("GuarSoakEnab3") = GuarSoak3CmboBx.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing GuarSoakEnab4 of the selected step.
    ''' </summary>
    Private Sub GuarSoak4CmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuarSoak4CmboBx.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("GuarSoakEnab4") = GuarSoak4CmboBx.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

#End Region

#Region "Event Output Combo Boxes"
    ''' <summary>
    ''' Stores the first event-output choice in EventOut1 of the selected step. Gating by IsLoaded,
    ''' the SelectForm.Used call and the discarded exception work as in the soak handlers.
    ''' </summary>
    Private Sub EventCmboBx1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventCmboBx1.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut1") = EventCmboBx1.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing EventOut2.
    ''' </summary>
    Private Sub EventCmboBx2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventCmboBx2.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut2") = EventCmboBx2.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing EventOut3.
    ''' </summary>
    Private Sub EventCmboBx3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventCmboBx3.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut3") = EventCmboBx3.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing EventOut4.
    ''' </summary>
    Private Sub EventCmboBx4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventCmboBx4.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    ' This test repeats the outer one, so the write still happens exactly when a
                    ' step is selected, as in the other event handlers.
                    If StepLstBx.SelectedIndex <> -1 Then
                        Dim index As Integer = StepLstBx.SelectedIndex
                        TempProfile.Rows(index)("EventOut4") = EventCmboBx4.SelectedItem
                    End If
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing EventOut5.
    ''' </summary>
    Private Sub EventCmboBx5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventCmboBx5.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut5") = EventCmboBx5.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing EventOut6.
    ''' </summary>
    Private Sub EventCmboBx6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventCmboBx6.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut6") = EventCmboBx6.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing EventOut7.
    ''' </summary>
    Private Sub EventCmboBx7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventCmboBx7.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut7") = EventCmboBx7.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing EventOut8 of the selected step.
    ''' </summary>
    Private Sub EventCmboBx8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventCmboBx8.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut8") = EventCmboBx8.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub
#End Region

#Region "End Combo boxes"
    ''' <summary>
    ''' Handles the first end action: stores the choice for the end step and shows or hides the
    ''' first end set-point entry.
    ''' </summary>
    Private Sub EndCmboBx1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndCmboBx1.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                ' Unlike the other handlers, this stores EndStep1 only when the selected step's
                ' list text equals "End". For any other selected step, the choice is not stored
                ' but still changes the set-point entry's visibility. And does not short-circuit,
                ' so SelectedItem is compared even when nothing is selected. Visual Basic then
                ' treats Nothing as an empty string, which is not equal to "End", so the test is
                ' False.
                If Not StepLstBx.SelectedIndex = -1 And StepLstBx.SelectedItem = "End" Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EndStep1") = EndCmboBx1.SelectedItem
                End If
                ' Index 2 is the third item. For example, picking index 0 or 1, or clearing the
                ' box to -1, hides EndSP1Lbl and EndSP1TxBx, while picking index 2 shows them.
                ' This runs even with no step selected, because it sits outside the step check. If
                ' the write above throws, this step is skipped and the visibility stays as it was.
                If EndCmboBx1.SelectedIndex = 2 Then
                    EndSP1Lbl.Visible = True
                    EndSP1TxBx.Visible = True
                Else
                    EndSP1Lbl.Visible = False
                    EndSP1TxBx.Visible = False
                End If
            Catch

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Handles the second end action: writes EndStep2 for any selected step, with no "End" text
    ''' test, then shows or hides the second set-point entry.
    ''' </summary>
    Private Sub EndCmboBx2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndCmboBx2.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EndStep2") = EndCmboBx2.SelectedItem
                End If
                ' Same rule as for EndCmboBx1: only index 2 shows EndSP2Lbl and EndSP2TxBx, and an
                ' exception from the write above skips this toggle.
                If EndCmboBx2.SelectedIndex = 2 Then
                    EndSP2Lbl.Visible = True
                    EndSP2TxBx.Visible = True
                Else
                    EndSP2Lbl.Visible = False
                    EndSP2TxBx.Visible = False
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores the third end action in EndStep3 of the selected step. No set-point entry depends on
    ''' this box.
    ''' </summary>
    Private Sub EndCmboBx3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndCmboBx3.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EndStep3") = EndCmboBx3.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores the fourth end action in EndStep4 of the selected step. With no step selected, only
    ''' SelectForm.Used runs.
    ''' </summary>
    Private Sub EndCmboBx4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndCmboBx4.SelectedIndexChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EndStep4") = EndCmboBx4.SelectedItem
                End If
            Catch

            End Try
        End If
    End Sub

#End Region

#End Region

End Class
