Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Runtime.InteropServices
Imports AxMBAXPLib
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Partial Public Class Variables
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A fresh instance is created for each form and handed to SelectForm.Used during Load.
    ''' </summary>
    Dim ComPort As New AxMbaxp
    Private FileName As String = ""
    Private TempValue As String = ""

    Dim MouseToggle As Boolean = False
    Private EditMode As Boolean = False
    Private HideFlag As Boolean = False
    Private GridSize As Integer = 10

    ' ===== EDITING VARIABLES ========

    'Variables
    Private isEditMode As Boolean = False
    ''' <summary>
    ''' Starts at None, so a newly opened form is never in the middle of an edit.
    ''' </summary>
    Private CurrentEditState As EditState = EditState.None

    ' SetupControlArrays method
    Private _varNameLabels(15) As Label
    ''' <summary>
    ''' Each array runs from index 0 to 15, giving sixteen slots, and is filled by
    ''' SetupControlArrays before any code reads it.
    ''' </summary>
    Private _varDigNameLabels(15) As Label
    Private _varValueTextBoxes(15) As TextBox
    Private _varCheckBoxes(15) As CheckBox
    Private _suppressToggle As Boolean = False   ' re-entrancy guard

    ''' <summary>
    ''' Declared without a type, so it holds an Object. It points at the all-users application data
    ''' folder rather than a per-user one.
    ''' </summary>
    Private folderPath = Path.Combine(
           Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
           "ProcessView\Settings")
    'Feel free to ignore anything marked with  DEBUG or ###



    '###START COPY HERE FOR OTHER SCREENS###
    'VARIABLES SCREEN SPECIFIC CODE


    'Variables Alarm 1 button

    ''' <summary>
    ''' Leaves SetupInfoTemp as Nothing. Load then throws when it reads the name at the title step,
    ''' and the Catch shows the error and skips all remaining setup.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    Public Sub New(sourceTable As DataTable, ownerMain1 As Main1,
                   setupInfo As SetupInfo, fileName As String)
        InitializeComponent()
        _sourceTable = sourceTable
        ControlMain = ownerMain1
        SetupInfoTemp = setupInfo
        ' Me is required because the parameter has the same name as the field, and Visual Basic
        ' names are case-insensitive.
        Me.FileName = fileName
    End Sub

    Private Sub Variables_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every load starts in view mode, whatever mode was used last time.
        isEditMode = False    '  By default view or edit mode? ####
        Try
            ThemeManager.ApplyTheme(Me)  ' ADDED 12.03.25
            FormScaler.ScaleForm(Me)  ' ADDED 12.03.25
            ' Must run before PopulateTabPages and UpdateValues, which work through these arrays.
            SetupControlArrays()    'Variables Only

            DisableLabelInteraction() 'disables clicking on names

            'All screens start here. For some reason, clicking on the grid here 
            'instead of clicking on the art as it seems it was intended, there 
            'seems to be a "feature" that the call to select form, then center
            'form along with the statement below " CurrentEditState = EditState.None"
            'then "Me.Close" overwite the grid form name as default both here and 
            'when adding a new script. The weird part only variables screen 
            'overwrote call back to it's self! Why I put a statement to return 
            'to it's self wont let it close after release I don't know!
            Dim self = Text
            ' Text is captured just before this call and written back just after it, so the
            ' caption is the same as before the call when the title is set below.
            SelectForm.Used(self, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11,
                            Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData,
                            SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph,
                            PMSetupEdit, DataLogSettingsTemp, VariablesRef, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
            Text = self
            Me.Text = SetupInfoTemp.WelvimexName & " Variables"
            ' TopMost keeps the window above the other screens. AutoScroll lets the tabs scroll
            ' once the form is shrunk toward its minimum size.
            Me.TopMost = True
            Me.AutoScroll = True
            Me.MinimumSize = New Size(300, 200)
            ' A stored top of zero is treated as "no saved position", and the designer's size and
            ' location are kept.
            If SetupInfoTemp.VarFormTop <> 0 Then
                ' Saved sizes are clamped to the 300 by 200 minimum set above. For example, a
                ' stored width of 250 opens at 300, while 640 is kept as it is.
                Dim savedWidth As Integer = If(SetupInfoTemp.VarFormW < 300, 300, SetupInfoTemp.VarFormW)
                Dim savedHeight As Integer = If(SetupInfoTemp.VarFormH < 200, 200, SetupInfoTemp.VarFormH)
                Me.Width = savedWidth
                Me.Height = savedHeight
                Me.Left = SetupInfoTemp.VarFormLeft   ' #####
                Me.Top = SetupInfoTemp.VarFormTop   ' #####
            End If
            ' Names are laid out before values are written, so UpdateValues finds the controls
            ' already in place.
            PopulateTabPages()
            UpdateValues()

        Catch ex As Exception
            MessageBox.Show("Variables screen setup did not complete: " & ex.Message,
                            "Variables", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Both tab pages share one set of handlers.
        AddHandler AnalogTabPage.Paint, AddressOf TabPage_Paint
        AddHandler AnalogTabPage.MouseMove, AddressOf TabPage_MouseMove
        AddHandler AnalogTabPage.MouseUp, AddressOf TabPage_MouseUp
        AddHandler AnalogTabPage.Click, AddressOf TabPage_Click

        AddHandler DigitalTabPage.Paint, AddressOf TabPage_Paint
        AddHandler DigitalTabPage.MouseMove, AddressOf TabPage_MouseMove
        AddHandler DigitalTabPage.MouseUp, AddressOf TabPage_MouseUp
        AddHandler DigitalTabPage.Click, AddressOf TabPage_Click
    End Sub

End Class
'END MY FORM EDIT CONTROLS
'available to all other forms
'FROM THIS POINT DOWN COPY AND PASTE TO OTHER SCREENS IF NOT ALREADY IN

'###END COPY HERE###
