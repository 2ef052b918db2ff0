''' <summary>
''' Persists series visibility states into runtime SetupInfo fields.
''' </summary>
Public Class ChartVisibilitySync
    ''' <summary>
    ''' Walks a fixed table of chart series names and copies each visibility flag onto its
    ''' SetupInfo field. Each line passes the series key, the field's current value and a lambda
    ''' that writes the field. Every pair is handled on its own and touches a different field,
    ''' so the order of the lines does not change the result.
    ''' </summary>
    Public Shared Sub SyncToSetupInfo(seriesVisible As Dictionary(Of String, Boolean),
                                      setupInfo As SetupInfo)
        ' If either argument is missing, the method returns before any field is read or
        ' written, so a caller can pass Nothing without checking first.
        If seriesVisible Is Nothing OrElse setupInfo Is Nothing Then Return

        ' Each SyncBool call adds 1 when it writes a field and 0 otherwise, so this total
        ' counts the fields that actually changed in this pass.
        Dim changed As Integer = 0
        ' Zones 1 to 7 map to PenCkBx1 to PenCkBx7 in order. The series keys must match the
        ' dictionary's keys exactly, or the field is silently left alone.
        changed += SyncBool(seriesVisible, "Zone 1", setupInfo.PenCkBx1, Sub(v) setupInfo.PenCkBx1 = v)
        changed += SyncBool(seriesVisible, "Zone 2", setupInfo.PenCkBx2, Sub(v) setupInfo.PenCkBx2 = v)
        changed += SyncBool(seriesVisible, "Zone 3", setupInfo.PenCkBx3, Sub(v) setupInfo.PenCkBx3 = v)
        changed += SyncBool(seriesVisible, "Zone 4", setupInfo.PenCkBx4, Sub(v) setupInfo.PenCkBx4 = v)
        changed += SyncBool(seriesVisible, "Zone 5", setupInfo.PenCkBx5, Sub(v) setupInfo.PenCkBx5 = v)
        changed += SyncBool(seriesVisible, "Zone 6", setupInfo.PenCkBx6, Sub(v) setupInfo.PenCkBx6 = v)
        changed += SyncBool(seriesVisible, "Zone 7", setupInfo.PenCkBx7, Sub(v) setupInfo.PenCkBx7 = v)
        ' Heat and cool power alternate by controller and map onto PenCkBx9 to PenCkBx16. For
        ' example, PID 2 Cool PWR goes to PenCkBx12.
        changed += SyncBool(seriesVisible, "PID 1 Heat PWR", setupInfo.PenCkBx9, Sub(v) setupInfo.PenCkBx9 = v)
        changed += SyncBool(seriesVisible, "PID 1 Cool PWR", setupInfo.PenCkBx10, Sub(v) setupInfo.PenCkBx10 = v)
        changed += SyncBool(seriesVisible, "PID 2 Heat PWR", setupInfo.PenCkBx11, Sub(v) setupInfo.PenCkBx11 = v)
        changed += SyncBool(seriesVisible, "PID 2 Cool PWR", setupInfo.PenCkBx12, Sub(v) setupInfo.PenCkBx12 = v)
        changed += SyncBool(seriesVisible, "PID 3 Heat PWR", setupInfo.PenCkBx13, Sub(v) setupInfo.PenCkBx13 = v)
        changed += SyncBool(seriesVisible, "PID 3 Cool PWR", setupInfo.PenCkBx14, Sub(v) setupInfo.PenCkBx14 = v)
        changed += SyncBool(seriesVisible, "PID 4 Heat PWR", setupInfo.PenCkBx15, Sub(v) setupInfo.PenCkBx15 = v)
        changed += SyncBool(seriesVisible, "PID 4 Cool PWR", setupInfo.PenCkBx16, Sub(v) setupInfo.PenCkBx16 = v)
        ' Setpoint traces for controllers 1 to 4 map to PenCkBx20 to PenCkBx23.
        changed += SyncBool(seriesVisible, "PID 1 Setpoint", setupInfo.PenCkBx20, Sub(v) setupInfo.PenCkBx20 = v)
        changed += SyncBool(seriesVisible, "PID 2 Setpoint", setupInfo.PenCkBx21, Sub(v) setupInfo.PenCkBx21 = v)
        changed += SyncBool(seriesVisible, "PID 3 Setpoint", setupInfo.PenCkBx22, Sub(v) setupInfo.PenCkBx22 = v)
        changed += SyncBool(seriesVisible, "PID 4 Setpoint", setupInfo.PenCkBx23, Sub(v) setupInfo.PenCkBx23 = v)
        ' Current setpoint traces use their own PIDCurSPCkBx fields rather than the PenCkBx
        ' numbering.
        changed += SyncBool(seriesVisible, "PID 1 Current SP", setupInfo.PIDCurSPCkBx1, Sub(v) setupInfo.PIDCurSPCkBx1 = v)
        changed += SyncBool(seriesVisible, "PID 2 Current SP", setupInfo.PIDCurSPCkBx2, Sub(v) setupInfo.PIDCurSPCkBx2 = v)
        changed += SyncBool(seriesVisible, "PID 3 Current SP", setupInfo.PIDCurSPCkBx3, Sub(v) setupInfo.PIDCurSPCkBx3 = v)
        changed += SyncBool(seriesVisible, "PID 4 Current SP", setupInfo.PIDCurSPCkBx4, Sub(v) setupInfo.PIDCurSPCkBx4 = v)
        ' The two overall current setpoints map to fields that are not next to each other: the
        ' first to PenCkBx17, the second to PenCkBx24.
        changed += SyncBool(seriesVisible, "Current Setpoint", setupInfo.PenCkBx17, Sub(v) setupInfo.PenCkBx17 = v)
        changed += SyncBool(seriesVisible, "Current Setpoint 2", setupInfo.PenCkBx24, Sub(v) setupInfo.PenCkBx24 = v)
        ' Limit 1 and Limit 2 fill PenCkBx18 and PenCkBx19, between the current setpoint and
        ' controller setpoint fields.
        changed += SyncBool(seriesVisible, "Limit 1", setupInfo.PenCkBx18, Sub(v) setupInfo.PenCkBx18 = v)
        changed += SyncBool(seriesVisible, "Limit 2", setupInfo.PenCkBx19, Sub(v) setupInfo.PenCkBx19 = v)
        ' The band lines and their second set map onto named BandHigh and BandLow fields
        ' instead of numbered pens.
        changed += SyncBool(seriesVisible, "High Band", setupInfo.BandHighCkBx, Sub(v) setupInfo.BandHighCkBx = v)
        changed += SyncBool(seriesVisible, "Low Band", setupInfo.BandLowCkBx, Sub(v) setupInfo.BandLowCkBx = v)
        changed += SyncBool(seriesVisible, "High Band 2", setupInfo.BandHighCkBx2, Sub(v) setupInfo.BandHighCkBx2 = v)
        changed += SyncBool(seriesVisible, "Low Band 2", setupInfo.BandLowCkBx2, Sub(v) setupInfo.BandLowCkBx2 = v)
        ' Analog series names carry a two-digit code, and each maps to the AinPenCkBx field
        ' with the same two digits. For example, Analog 32 goes to AinPenCkBx32.
        changed += SyncBool(seriesVisible, "Analog 11", setupInfo.AinPenCkBx11, Sub(v) setupInfo.AinPenCkBx11 = v)
        changed += SyncBool(seriesVisible, "Analog 12", setupInfo.AinPenCkBx12, Sub(v) setupInfo.AinPenCkBx12 = v)
        changed += SyncBool(seriesVisible, "Analog 13", setupInfo.AinPenCkBx13, Sub(v) setupInfo.AinPenCkBx13 = v)
        changed += SyncBool(seriesVisible, "Analog 14", setupInfo.AinPenCkBx14, Sub(v) setupInfo.AinPenCkBx14 = v)
        changed += SyncBool(seriesVisible, "Analog 21", setupInfo.AinPenCkBx21, Sub(v) setupInfo.AinPenCkBx21 = v)
        changed += SyncBool(seriesVisible, "Analog 22", setupInfo.AinPenCkBx22, Sub(v) setupInfo.AinPenCkBx22 = v)
        changed += SyncBool(seriesVisible, "Analog 23", setupInfo.AinPenCkBx23, Sub(v) setupInfo.AinPenCkBx23 = v)
        changed += SyncBool(seriesVisible, "Analog 24", setupInfo.AinPenCkBx24, Sub(v) setupInfo.AinPenCkBx24 = v)
        changed += SyncBool(seriesVisible, "Analog 31", setupInfo.AinPenCkBx31, Sub(v) setupInfo.AinPenCkBx31 = v)
        changed += SyncBool(seriesVisible, "Analog 32", setupInfo.AinPenCkBx32, Sub(v) setupInfo.AinPenCkBx32 = v)
        changed += SyncBool(seriesVisible, "Analog 33", setupInfo.AinPenCkBx33, Sub(v) setupInfo.AinPenCkBx33 = v)
        changed += SyncBool(seriesVisible, "Analog 34", setupInfo.AinPenCkBx34, Sub(v) setupInfo.AinPenCkBx34 = v)
        changed += SyncBool(seriesVisible, "Analog 41", setupInfo.AinPenCkBx41, Sub(v) setupInfo.AinPenCkBx41 = v)
        changed += SyncBool(seriesVisible, "Analog 42", setupInfo.AinPenCkBx42, Sub(v) setupInfo.AinPenCkBx42 = v)
        changed += SyncBool(seriesVisible, "Analog 43", setupInfo.AinPenCkBx43, Sub(v) setupInfo.AinPenCkBx43 = v)
        changed += SyncBool(seriesVisible, "Analog 44", setupInfo.AinPenCkBx44, Sub(v) setupInfo.AinPenCkBx44 = v)
        changed += SyncBool(seriesVisible, "Analog 51", setupInfo.AinPenCkBx51, Sub(v) setupInfo.AinPenCkBx51 = v)
        changed += SyncBool(seriesVisible, "Analog 52", setupInfo.AinPenCkBx52, Sub(v) setupInfo.AinPenCkBx52 = v)
        changed += SyncBool(seriesVisible, "Analog 53", setupInfo.AinPenCkBx53, Sub(v) setupInfo.AinPenCkBx53 = v)
        changed += SyncBool(seriesVisible, "Analog 54", setupInfo.AinPenCkBx54, Sub(v) setupInfo.AinPenCkBx54 = v)
        changed += SyncBool(seriesVisible, "Analog 61", setupInfo.AinPenCkBx61, Sub(v) setupInfo.AinPenCkBx61 = v)
        changed += SyncBool(seriesVisible, "Analog 62", setupInfo.AinPenCkBx62, Sub(v) setupInfo.AinPenCkBx62 = v)
        changed += SyncBool(seriesVisible, "Analog 63", setupInfo.AinPenCkBx63, Sub(v) setupInfo.AinPenCkBx63 = v)
        changed += SyncBool(seriesVisible, "Analog 64", setupInfo.AinPenCkBx64, Sub(v) setupInfo.AinPenCkBx64 = v)
        ' Variables 1 to 16 map one-to-one onto VarCkBx1 to VarCkBx16.
        changed += SyncBool(seriesVisible, "Variable 1", setupInfo.VarCkBx1, Sub(v) setupInfo.VarCkBx1 = v)
        changed += SyncBool(seriesVisible, "Variable 2", setupInfo.VarCkBx2, Sub(v) setupInfo.VarCkBx2 = v)
        changed += SyncBool(seriesVisible, "Variable 3", setupInfo.VarCkBx3, Sub(v) setupInfo.VarCkBx3 = v)
        changed += SyncBool(seriesVisible, "Variable 4", setupInfo.VarCkBx4, Sub(v) setupInfo.VarCkBx4 = v)
        changed += SyncBool(seriesVisible, "Variable 5", setupInfo.VarCkBx5, Sub(v) setupInfo.VarCkBx5 = v)
        changed += SyncBool(seriesVisible, "Variable 6", setupInfo.VarCkBx6, Sub(v) setupInfo.VarCkBx6 = v)
        changed += SyncBool(seriesVisible, "Variable 7", setupInfo.VarCkBx7, Sub(v) setupInfo.VarCkBx7 = v)
        changed += SyncBool(seriesVisible, "Variable 8", setupInfo.VarCkBx8, Sub(v) setupInfo.VarCkBx8 = v)
        changed += SyncBool(seriesVisible, "Variable 9", setupInfo.VarCkBx9, Sub(v) setupInfo.VarCkBx9 = v)
        changed += SyncBool(seriesVisible, "Variable 10", setupInfo.VarCkBx10, Sub(v) setupInfo.VarCkBx10 = v)
        changed += SyncBool(seriesVisible, "Variable 11", setupInfo.VarCkBx11, Sub(v) setupInfo.VarCkBx11 = v)
        changed += SyncBool(seriesVisible, "Variable 12", setupInfo.VarCkBx12, Sub(v) setupInfo.VarCkBx12 = v)
        changed += SyncBool(seriesVisible, "Variable 13", setupInfo.VarCkBx13, Sub(v) setupInfo.VarCkBx13 = v)
        changed += SyncBool(seriesVisible, "Variable 14", setupInfo.VarCkBx14, Sub(v) setupInfo.VarCkBx14 = v)
        changed += SyncBool(seriesVisible, "Variable 15", setupInfo.VarCkBx15, Sub(v) setupInfo.VarCkBx15 = v)
        changed += SyncBool(seriesVisible, "Variable 16", setupInfo.VarCkBx16, Sub(v) setupInfo.VarCkBx16 = v)
    End Sub

    ''' <summary>
    ''' Compares one stored setting with the requested visibility and writes it only when they
    ''' differ. It returns 1 for a write and 0 otherwise, so the caller can add up the changes.
    ''' The current value is taken as Object so that ToBool can read whatever form the setting
    ''' is stored in.
    ''' </summary>
    Private Shared Function SyncBool(seriesVisible As Dictionary(Of String, Boolean),
                                     seriesKey As String,
                                     currentValue As Object,
                                     setter As Action(Of Boolean)) As Integer
        Dim targetBool As Boolean = False
        ' A key that is absent from the dictionary means no request was made for that series,
        ' so the stored field is kept as it is rather than being set to False.
        If Not seriesVisible.TryGetValue(seriesKey, targetBool) Then Return 0
        ' The comparison goes through ToBool, so a stored value whose meaning already matches
        ' counts as unchanged. For example, a stored "Y" with a requested True returns 0 and
        ' nothing is written.
        If ToBool(currentValue) = targetBool Then Return 0
        ' The write goes through the caller's lambda, because the setting is a property on
        ' SetupInfo and cannot be passed by reference here. For example, a stored "N" with a
        ' requested True converts to False, differs, and True is written.
        setter.Invoke(targetBool)
        Return 1
    End Function

    ''' <summary>
    ''' Turns a stored setting into a yes/no value and treats anything it does not recognize as
    ''' False.
    ''' </summary>
    Private Shared Function ToBool(value As Object) As Boolean
        ' A missing value counts as not visible, so a requested True on an empty field is
        ' always written.
        If value Is Nothing Then Return False
        ' A real Boolean is returned unchanged. Other non-string types, such as an Integer 1,
        ' fall through to the final False.
        If TypeOf value Is Boolean Then Return CBool(value)
        If TypeOf value Is String Then
            ' The text is trimmed and upper-cased so that case and spaces do not matter. For
            ' example, " yes " becomes "YES" and returns True, while "on" or "0" returns
            ' False.
            Dim text As String = CStr(value).Trim().ToUpper()
            Return text = "YES" OrElse text = "TRUE" OrElse text = "Y" OrElse text = "1"
        End If
        ' Any other type ends here as False. A stored numeric 1 therefore reads as not
        ' visible, and a requested True on it will be written.
        Return False
    End Function

End Class
