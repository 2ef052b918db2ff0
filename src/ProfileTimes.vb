''' <summary>
''' Holds step and total times as text; the properties have no declared type, so they take and
''' return Object.
''' </summary>
Public Class ProfileTimes
    Private cStepTimeHr As String = "00"
    ''' <summary>
    ''' Assigning Nothing stores "00", and the getter also turns a Nothing field into "00", so
    ''' StepTimeHr never returns Nothing.
    ''' </summary>
    Property StepTimeHr
        Get
            If cStepTimeHr = Nothing Then
                Return "00"
            Else
                Return cStepTimeHr
            End If
        End Get
        Set(value)
            If value = Nothing Then
                cStepTimeHr = "00"
            Else
                cStepTimeHr = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This field starts as Nothing, but the StepTimeMin getter still returns "00" until a value is
    ''' set.
    ''' </summary>
    Private cStepTimeMin As String
    Property StepTimeMin
        Get
            If cStepTimeMin = Nothing Then
                Return "00"
            Else
                Return cStepTimeMin
            End If
        End Get
        Set(value)
            If value = Nothing Then
                cStepTimeMin = "00"
            Else
                cStepTimeMin = value
            End If

        End Set
    End Property
    Private cStepTimeSec As String = "00"
    ''' <summary>
    ''' Seconds are stored and returned exactly as given, so after Nothing is assigned, the getter
    ''' returns Nothing.
    ''' </summary>
    Property StepTimeSec
        Get
            Return cStepTimeSec
        End Get

        Set(value)
            cStepTimeSec = value
        End Set
    End Property
    ''' <summary>
    ''' The total-time getters return the field directly; it starts as "00" and the setters replace
    ''' Nothing with "00", so these getters never return Nothing.
    ''' </summary>
    Private cTotalTimeHr As String = "00"
    Property TotalTimeHr
        Get
            Return cTotalTimeHr
        End Get
        Set(value)
            If value = Nothing Then
                cTotalTimeHr = "00"
            Else
                cTotalTimeHr = value
            End If

        End Set
    End Property
    Private cTotalTimeMin As String = "00"
    Property TotalTimeMin
        Get
            Return cTotalTimeMin
        End Get
        Set(value)
            If value = Nothing Then
                cTotalTimeMin = "00"
            Else
                cTotalTimeMin = value
            End If

        End Set
    End Property

End Class
