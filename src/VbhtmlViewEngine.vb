Imports System.IO
Imports Nancy
Imports Nancy.ViewEngines
Imports Nancy.ViewEngines.SuperSimpleViewEngine

''' <summary>
''' Renders the web status views (Views/*.vbhtml) with Nancy's Super Simple View Engine. The
''' tables of a model hold DataGridViewCell objects, so each table is handed to the view as a
''' list of rows, each row naming its cell values by column: @Each.Model.DataTable1 with
''' @Current.WelvimexName.
''' </summary>
Public Class VbhtmlViewEngine
    Implements IViewEngine

    Private ReadOnly _engine As New Nancy.ViewEngines.SuperSimpleViewEngine.SuperSimpleViewEngine()

    Public ReadOnly Property Extensions As IEnumerable(Of String) Implements IViewEngine.Extensions
        Get
            Return {"vbhtml"}
        End Get
    End Property

    Public Sub Initialize(viewEngineStartupContext As ViewEngineStartupContext) Implements IViewEngine.Initialize
    End Sub

    Public Function RenderView(viewLocationResult As ViewLocationResult, model As Object, renderContext As IRenderContext) As Response Implements IViewEngine.RenderView
        Dim template As String
        Using reader = viewLocationResult.Contents()()
            template = reader.ReadToEnd()
        End Using
        Dim html = _engine.Render(template, ViewModel(model, renderContext), New NancyViewEngineHost(renderContext))
        Return New Responses.HtmlResponse(contents:=Sub(stream)
                                                         Dim bytes = System.Text.Encoding.UTF8.GetBytes(html)
                                                         stream.Write(bytes, 0, bytes.Length)
                                                     End Sub)
    End Function

    ''' <summary>
    ''' The model's properties by name, each DataTable turned into its rows and each path under
    ''' the site root ("~/Debug/Splash.jpg") into its URL.
    ''' </summary>
    Private Shared Function ViewModel(model As Object, renderContext As IRenderContext) As IDictionary(Of String, Object)
        Dim values As New Dictionary(Of String, Object)
        If model Is Nothing Then Return values
        For Each prop In model.GetType().GetProperties()
            Dim value = prop.GetValue(model)
            Dim table = TryCast(value, DataTable)
            If table IsNot Nothing Then
                Dim rows As New List(Of IDictionary(Of String, Object))
                For Each row As DataRow In table.Rows
                    Dim cells As New Dictionary(Of String, Object)
                    For Each column As DataColumn In table.Columns
                        Dim cell = TryCast(row(column), DataGridViewCell)
                        cells(column.ColumnName) = If(cell IsNot Nothing, If(cell.Value, ""), row(column))
                    Next
                    rows.Add(cells)
                Next
                value = rows
            ElseIf TypeOf value Is String AndAlso CStr(value).StartsWith("~/") Then
                value = renderContext.ParsePath(CStr(value))
            End If
            values(prop.Name) = value
        Next
        Return values
    End Function
End Class
