Imports System.ComponentModel
Imports System.Data.OleDb

Partial Public Class SetupEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

  ''' <summary>
  ''' The port control is created with the form instance, before the constructor calls
  ''' InitializeComponent.
  ''' </summary>
  Private ComPort As New AxMBAXPLib.AxMbaxp
  Private FileName As String = ""
  Private IsLoaded As Boolean = False
  Public LastTypeFlag As Boolean = False
  Public WELVIMEXConfig As String = ""
  Public OneTimeFlag As Boolean = False
  ''' <summary>
  ''' Slot usage is held as text defaulting to "NO", while the slot numbers below start at zero.
  ''' </summary>
  Public LimitUsed1 As String = "NO"
  Public LimitUsed2 As String = "NO"
  Public LimitSlotNum1 As Integer = 0
  Public LimitSlotNum2 As Integer = 0
  Public TempAnalogScale As Integer = 0
  Public TempInputScale As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base form's cleanup even if disposing the container throws.
        Try
            ' Components are released only on explicit disposal and are skipped when no container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
