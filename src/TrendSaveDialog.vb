''' <summary>
''' Dialog shown when a charting session ends, asking the user whether
''' to save the trend data.  Provides a text box for the trend name
''' (defaulting to "Trend_yyyyMMdd_HHmmss") and shows the session
''' duration and record count when supplied.
''' </summary>
Partial Public Class TrendSaveDialog
    Inherits Form

    ''' <summary>The trend name the user entered (read after ShowDialog returns Yes).</summary>
    Public ReadOnly Property TrendName As String
        Get
            ' Leading and trailing spaces are dropped, so an entry of only spaces yields an empty
            ' string, and nothing in this class rejects that.
            Return txtTrendName.Text.Trim()
        End Get
    End Property

    ''' <summary>
    ''' Creates a new TrendSaveDialog.
    ''' </summary>
    ''' <param name="autoName">Pre-filled default trend name.</param>
    ''' <param name="durationText">Human-readable duration text, e.g. "2h 35m 08s 00c".</param>
    ''' <param name="recordCountText">Human-readable record count, e.g. "2.5M".</param>
    Public Sub New(autoName As String,
                   Optional durationText As String = Nothing,
                   Optional recordCountText As String = Nothing)
        ' This must run first, because the text box and labels used below are created there.
        InitializeControls()
        ' Only a null or empty autoName gets the timestamped local-time default; a name of only
        ' spaces is kept and later trims to empty.
        txtTrendName.Text = If(String.IsNullOrEmpty(autoName),
                               "Trend_" & DateTime.Now.ToString("yyyyMMdd_HHmmss"),
                               autoName)
        ' Selecting the whole name lets the user's first keystroke replace it.
        txtTrendName.SelectAll()

        ' Duration known
        If Not String.IsNullOrEmpty(durationText) Then
            lblDuration.Text = "Duration: " & durationText
            ' Both info labels start hidden, so a value that is not supplied leaves no caption.
            lblDuration.Visible = True
        End If

        ' Record count known
        If Not String.IsNullOrEmpty(recordCountText) Then
            lblRecordCount.Text = "Records: " & recordCountText
            ' This is shown independently of the duration, at its own position beside it.
            lblRecordCount.Visible = True
        End If
    End Sub

    Private Sub TrendSaveDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

End Class
