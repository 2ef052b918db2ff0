Imports System.ComponentModel
Imports System.Runtime.CompilerServices

''' <summary>
''' The decoded state of an MCT4 controller that Main1 binds its labels, toggles and grid cells to
''' (Main1.DataBinding and Main1.DataModelChanged). MCT4ModbusProcessor sets the values from each poll of block 180; a
''' property raises PropertyChanged only when its value changes. ProgramName is set by the profile
''' editor after a download.
''' </summary>
Public Class MCT4DataModel
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private ReadOnly _values As New Dictionary(Of String, Object)

    Private Function GetValue(Of T)(<CallerMemberName> Optional name As String = Nothing) As T
        Dim value As Object = Nothing
        If _values.TryGetValue(name, value) Then Return CType(value, T)
        If GetType(T) Is GetType(String) Then Return CType(CObj(""), T)
        Return Nothing
    End Function

    ''' <summary>Stores a value under a property name and tells the bindings when it changed.</summary>
    Friend Sub SetValue(name As String, value As Object)
        Dim old As Object = Nothing
        If _values.TryGetValue(name, old) AndAlso Equals(old, value) Then Return
        _values(name) = value
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(name))
    End Sub

    Public Property ProgramName As String
        Get
            Return GetValue(Of String)()
        End Get
        Set(value As String)
            SetValue(NameOf(ProgramName), value)
        End Set
    End Property

    Public ReadOnly Property Loop1ProcessVariable As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop1ProcessVariableFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop1Setpoint As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop1SetpointFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop1TargetSetpoint As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop1TargetSetpointFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop1PercentOutput As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop1PercentOutputFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop1StatusText As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop2ProcessVariable As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop2ProcessVariableFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop2Setpoint As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop2SetpointFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop2TargetSetpoint As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop2TargetSetpointFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop2PercentOutput As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop2PercentOutputFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop2StatusText As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop3ProcessVariable As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop3ProcessVariableFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop3Setpoint As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop3SetpointFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop3TargetSetpoint As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop3TargetSetpointFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop3PercentOutput As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop3PercentOutputFormatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop3StatusText As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop2OperationalStatusRegister As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop2OperationalStatus As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop3OperationalStatusRegister As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property Loop3OperationalStatus As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop1InputUnits As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop2InputUnits As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop3InputUnits As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop4InputUnits As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop5InputUnits As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop6InputUnits As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop7InputUnits As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Loop8InputUnits As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property ZonePV1Formatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property ZonePV2Formatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property ZonePV3Formatted As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Alarm1Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Alarm1BackgroundColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm1ForeColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm2Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Alarm2BackgroundColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm2ForeColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm3Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Alarm3BackgroundColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm3ForeColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm4Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Alarm4BackgroundColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm4ForeColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm5Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Alarm5BackgroundColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm5ForeColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm6Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Alarm6BackgroundColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm6ForeColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm7Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Alarm7BackgroundColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm7ForeColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm8Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Alarm8BackgroundColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm8ForeColor As Color
        Get
            Return GetValue(Of Color)()
        End Get
    End Property

    Public ReadOnly Property Alarm8Setpoint As Double
        Get
            Return GetValue(Of Double)()
        End Get
    End Property

    Public ReadOnly Property AlarmStatus As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property Event1Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Event2Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Event3Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Event4Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Event5Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Event6Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Event7Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property Event8Active As Boolean
        Get
            Return GetValue(Of Boolean)()
        End Get
    End Property

    Public ReadOnly Property CurrentStep As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property TotalSteps As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property CyclesRemaining As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property

    Public ReadOnly Property ProgramStatus As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property ProgramOperationalStatus As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property StepTimeRemaining As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property TimeRemaining As String
        Get
            Return GetValue(Of String)()
        End Get
    End Property

    Public ReadOnly Property ManualStatusRegister As Integer
        Get
            Return GetValue(Of Integer)()
        End Get
    End Property
End Class
