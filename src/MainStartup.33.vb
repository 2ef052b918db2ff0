Imports System.Environment
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports ChartDirector
Imports Profile.Logic
Imports Microsoft.Win32
Imports System.Reflection

Partial Public Class MainStartup
    Inherits Form


#Region "   Variables/Properties/Declares/Const"

    ''' <summary>
    ''' Field order and widths must match the native level-3 file record; the two IntPtr fields
    ''' point at unmanaged strings and need explicit marshaling.
    ''' </summary>
    Private Structure FILE_INFO_3
        Public fi3_id As Integer
        Public fi3_permissions As Integer
        Public fi3_num_locks As Integer
        Public fi3_pathname As IntPtr
        Public fi3_username As IntPtr
    End Structure

    ''' <summary>
    ''' A Boolean in a marshaled structure defaults to a 4-byte Win32 BOOL, which keeps this layout
    ''' matching the native record.
    ''' </summary>
    Private Structure MINIDUMP_EXCEPTION_INFORMATION
        Public ThreadId As UInteger
        Public ExceptionPointers As IntPtr
        Public ClientPointers As Boolean

    End Structure

    Private Enum PROCESS_INFORMATION_CLASS
        ProcessBreakOnTermination = 29
    End Enum
#End Region


#Region "   Delegate"
    Public Delegate Sub GetDataGridValue(ByVal DataGridView As DataGridView, ByVal ColumnNum As Integer, ByVal RowNum As Integer)
    Public Delegate Sub GetDataGridValue2(ByVal DataGridView As DataGridView, ByVal ColumnNum As Integer, ByVal RowNum As Integer)
#End Region

End Class

Public Module DpiHelper

    ''' <summary>
    ''' Per-monitor awareness level passed to SetProcessDpiAwareness.
    ''' </summary>
    Private Const PROCESS_PER_MONITOR_DPI_AWARE As Integer = 2

    ''' <summary>
    ''' shcore.dll is absent before Windows 8.1, so this call can throw instead of returning a
    ''' result.
    ''' </summary>
    Private Declare Function SetProcessDpiAwareness Lib "shcore.dll" (
    ByVal awareness As Integer) As Integer

    <DllImport("user32.dll")>
    Private Function SetProcessDPIAware() As Boolean
    End Function


    ''' <summary>
    ''' Makes the current app Dpi aware.
    ''' </summary>
    Public Sub MakeAppDpiAware()
        ' A missing DLL or entry point is swallowed here; a nonzero result also falls through to
        ' the system-wide fallback.
        Try
            If SetProcessDpiAwareness(PROCESS_PER_MONITOR_DPI_AWARE) = 0 Then
                ' 0 = Success
                Return
            End If
        Catch
        End Try
        Try
            ' The Boolean result is ignored, so failure leaves the process DPI-unaware without
            ' notice.
            SetProcessDPIAware()
        Catch
        End Try
    End Sub

End Module
