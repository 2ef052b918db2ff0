Imports AxMBAXPLib

''' <summary>
''' Profile editor
''' </summary>
Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

#Region " Var "
    ''' <summary>
    ''' Created once with the form, so every method uses the same serial control instance.
    ''' </summary>
    Dim ComPort As New AxMbaxp
    Dim FileName As String = ""
    Dim TempValue As String = ""
    ''' <summary>
    ''' Public, so outside code can read or fill it; it starts with no columns or rows.
    ''' </summary>
    Public TempProfile As New DataTable
    Dim InputEvent1Status As Int32 = 0
    Dim InputEvent2Status As Int32 = 0
    Dim InputEvent3Status As Int32 = 0
    Dim InputEvent4Status As Int32 = 0
    ''' <summary>
    ''' These four public flags start False and nothing shown sets them.
    ''' </summary>
    Public DeleteProfileFlag As Boolean = False
    Public EditProfileFlag As Boolean = False
    Public ImportFileFlag As Boolean = False
    Public OffLineEditorFlag As Boolean = False
    Private IsLoaded As Boolean = False
    Private NoString As String = String.Empty
    Dim ProfileBusy As Boolean = False
    Dim StepBusy As Boolean = False

    Private ControlVisible1 As Boolean = False
    Private ControlVisible2 As Boolean = False
    Private ControlVisible3 As Boolean = False
    Private ControlVisible4 As Boolean = False

    ''' <summary>
    ''' The time parts are kept as strings, each starting at "0".
    ''' </summary>
    Dim InstantHour As String = "0"
    Dim InstantMin As String = "0"
    Dim InstantSec As String = "0"
#End Region

    'Required by the Windows Form Designer

    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before anything touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base cleanup still runs if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
