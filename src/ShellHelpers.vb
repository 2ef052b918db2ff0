' Small classes the controller panel (Main1) calls by name and that nothing else defines.

''' <summary>
''' Copies the alarm names kept in the controller's settings (AlarmName1 to AlarmName8) onto the
''' panel's alarm labels.
''' </summary>
Public Class AlarmNames
    Public Shared Sub ReadAll(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1)
        For i = 1 To 8
            Dim Name As String = CStr(CallByName(SetupInfoTemp, "AlarmName" & i, CallType.Get))
            If Not String.IsNullOrEmpty(Name) Then CType(CallByName(ControlMain, "AlarmLbl" & i, CallType.Get), Label).Text = Name
        Next
    End Sub
End Class

''' <summary>
''' Copies row 0 of the panel's analog table (columns Analog11, Analog12, ... named by module and
''' channel) into the process data store, like VariableStoreUpdater does for the variables.
''' </summary>
Public Class AnalogStoreUpdater
    Public Shared Sub Update(ByVal analogTable As DataTable, ByVal store As ProcessDataStore)
        If store Is Nothing OrElse analogTable Is Nothing OrElse analogTable.Rows.Count = 0 Then Return
        Dim row = analogTable.Rows(0)
        For Each column As DataColumn In analogTable.Columns
            Dim key As Integer
            If column.ColumnName.StartsWith("Analog") AndAlso Integer.TryParse(column.ColumnName.Substring(6), key) AndAlso Not row.IsNull(column) Then
                Try
                    store.SetAnalog(key, CDbl(row(column)))
                Catch
                End Try
            End If
        Next
    End Sub
End Class

''' <summary>
''' The number of steps in the controller's current profile, as shown in the panel's total-step
''' label. The WELVIMEX holds it in register NumberFileStepsAddr; for the F4 and PM families no
''' register is known, so they show "--", the label's text for an unknown total.
''' </summary>
Public Class ReadTotal
    Public Shared Function StepsWELVIMEX(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo) As String
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, Address.NumberFileStepsAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then Return ComPort.Register(0, 0).ToString
        Return "--"
    End Function

    Public Shared Function StepsF4(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo) As String
        Return "--"
    End Function

    Public Shared Function StepsPM(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo) As String
        Return "--"
    End Function
End Class

''' <summary>Clears the communication error flag of the controller's slot once it answers again.</summary>
Public Class ResetError
    Public Shared Sub Flag(ByVal SetupInfoTemp As SetupInfo)
        GetType(MainStartup).GetField("ComError" & SetupInfoTemp.WelvimexNumber)?.SetValue(Nothing, False)
    End Sub
End Class

''' <summary>
''' The count of pens (SetupInfo.PenCkBx1, PenCkBx2, ...) switched on for the trend, or -1 when the
''' panel has no setup: with no pen on, the panel's tick still does its run-state work.
''' </summary>
Public Class Find
    Public Shared Function ActiveSeries(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal SetupGraph As SetupGraph) As Integer
        If SetupInfoTemp Is Nothing Then Return -1
        Dim i As Integer = 1, Count As Integer = 0
        Do
            Dim Pen = GetType(SetupInfo).GetProperty("PenCkBx" & i)
            If Pen Is Nothing Then Return Count
            If CBool(Pen.GetValue(SetupInfoTemp)) Then Count += 1
            i += 1
        Loop
    End Function
End Class

''' <summary>Layout settings of the controller panel: the gap, in pixels, kept above the chart legend.</summary>
Public Class EzSecureConfiguration
    Public Shared ReadOnly Property Instance As New EzSecureConfiguration
    Public Property ChartLegendGap As Integer = 10
End Class

''' <summary>An empty profile table for one of a panel's forty profile slots; a profile read fills it.</summary>
Public Class CreateProfile
    Public Shared Function DataTable() As DataTable
        Return New DataTable("Profile")
    End Function
End Class

''' <summary>The "please wait" notice shown while a panel reads its controller.</summary>
Public Class PleaseWait
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Please Wait"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ControlBox = False
        Me.ClientSize = New Size(300, 80)
        Me.Controls.Add(New Label With {.Text = "Please wait . . .", .Font = New Font("Microsoft Sans Serif", 12.0!), .Bounds = New Rectangle(10, 25, 280, 30)})
    End Sub
End Class

''' <summary>
''' Stops a controller's cyclic reads while a screen talks to it directly, the job of
''' DisableComs.Address, under the name the profile screens call it by.
''' </summary>
Public Class Disable
    Public Shared Sub Communications(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp)
        DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)
    End Sub
End Class
