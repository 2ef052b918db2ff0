Imports System.Net.Sockets

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declares the controller grid's columns and backs a default indexed property with a per-index
    ''' array of existence flags. It also keeps a shared rolling log of timestamped events. Adds and
    ''' snapshots lock the same list, so an export never sees it half-changed.
    ''' </summary>
    Friend WithEvents WelvimexName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AlarmState As DataGridViewTextBoxColumn
    Friend WithEvents ActiveProfile As DataGridViewTextBoxColumn
    Friend WithEvents ProfileStatus As DataGridViewTextBoxColumn
    Friend WithEvents CurrentStep As DataGridViewTextBoxColumn
    Friend WithEvents StepNumber As DataGridViewTextBoxColumn
    Friend WithEvents StepTime As DataGridViewTextBoxColumn
    Friend WithEvents TotalTime As DataGridViewTextBoxColumn
    Friend WithEvents NetworkAddress As DataGridViewTextBoxColumn
    Friend WithEvents Enabled As DataGridViewCheckBoxColumn
    Private WithEvents btnDatabaseInspector As Button

    Private _controllerExists() As Boolean
    ''' <summary>
    ''' Hiding the property from designer serialization and the property grid keeps the designer
    ''' from trying to persist an indexed value.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Default Public Property ControllerExists(ByVal index As Integer) As Boolean
        Get
            ' An index outside the array's bounds throws from both the getter and the setter.
            Return _controllerExists(index)
        End Get
        Set(ByVal value As Boolean)
            _controllerExists(index) = value
        End Set
    End Property

    ' Performance Event Log - Stores only critical events for diagnostics
    ''' <summary>
    ''' Logs events, keeping only the most recent ones
    ''' </summary>
    Private Shared Sub LogEvent(ByVal eventDesc As String)
        Try
            SyncLock RecentEvents
                ' Millisecond precision keeps events logged within the same second
                ' distinguishable.
                Dim timestamp As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff")
                RecentEvents.Add(String.Format("{0}: {1}", timestamp, eventDesc))

                ' Keep only last 50 events to prevent memory growth
                If RecentEvents.Count > 50 Then
                    ' Dropping the oldest entry after each add caps the log at 50. The 51st add
                    ' leaves events 2 through 51.
                    RecentEvents.RemoveAt(0)
                End If
            End SyncLock
        Catch ex As Exception
            ' Silent fail - logging must never crash the application
        End Try
    End Sub

    ''' <summary>
    ''' Gets recent events for diagnostics export
    ''' </summary>
    Private Shared Function GetRecentEventsSnapshot() As String
        Try
            SyncLock RecentEvents
                ' Entries come out oldest first, one per line. An empty log gives an empty string.
                Return String.Join(Environment.NewLine, RecentEvents)
            End SyncLock
        Catch ex As Exception
            ' Failures come back as text instead of being thrown, so the caller always gets a
            ' string.
            Return String.Format("Error retrieving events: {0}", ex.Message)
        End Try
    End Function

End Class
