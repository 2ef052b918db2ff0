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
    Private Declare Auto Function GetVolumeInformation Lib "kernel32.dll" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As System.Text.StringBuilder, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As UInteger, ByVal lpMaximumComponentLength As Integer, ByVal lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As System.Text.StringBuilder, ByVal nFileSystemNameSize As Integer) As Boolean
    Private Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
    Private Declare Function GetCurrentThreadId Lib "kernel32.dll" () As UInteger
    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function SetProcessInformation(ByVal hProcess As IntPtr, ByVal ProcessInformationClass As PROCESS_INFORMATION_CLASS, ByRef ProcessInformation As Integer, ByVal ProcessInformationSize As Integer) As Boolean
    End Function
    <DllImport("dbghelp.dll", SetLastError:=True)>
    Private Shared Function MiniDumpWriteDump(ByVal hProcess As IntPtr, ByVal ProcessId As UInteger, ByVal hFile As IntPtr, ByVal DumpType As Integer, ByRef ExceptionParam As MINIDUMP_EXCEPTION_INFORMATION, ByVal UserStreamParam As IntPtr, ByVal CallbackParam As IntPtr) As Boolean
    End Function
    <DllImport("netapi32.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function NetFileEnum(ByVal servername As String, ByVal basepath As String, ByVal username As String, ByVal level As Integer, ByRef bufptr As IntPtr, ByVal prefmaxlen As Integer, ByRef entriesread As Integer, ByRef totalentries As Integer, ByRef resume_handle As IntPtr) As Integer
    End Function
    <DllImport("netapi32.dll")>
    Private Shared Function NetApiBufferFree(ByVal Buffer As IntPtr) As Integer
    End Function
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
