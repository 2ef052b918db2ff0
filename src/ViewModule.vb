Imports Nancy

''' <summary>
''' A Nancy module whose constructor registers two GET routes. Each request reads current data
''' from MainStartup at that moment.
''' </summary>
Public Class ViewModule
    Inherits NancyModule
    ''' <summary>
    ''' Shared across all instances and requests. Only the "/" route sets it, so "/data" uses
    ''' the value from the last "/" request, or False before any.
    ''' </summary>
    Public Shared AlarmExists As Boolean = False
    Public Sub New()
        ' This Try covers only route registration. Exceptions thrown later, while a handler
        ' runs for a request, are not caught here.
        Try
            MyBase.Get("/") = Function(parameters As Object)
                                  Dim Instance = MainStartup.Instance
                                  Dim TestString As String = Instance.GetDataViewValue(Instance.DataGridView1, 2, 1)

                                  ' Columns("AlarmState") gives Nothing when the grid has no
                                  ' such column, in which case the alarm flag is False.
                                  AlarmExists = Instance.DataGridView1.Columns("AlarmState") IsNot Nothing AndAlso Instance.DataGridView1.Columns("AlarmState").Visible
                                  Dim Test1String As String = MainStartup.GetDataValue()
                                  Dim table As DataTable = MainStartup.GetDataTableView
                                  Dim ImagePath As String = System.AppDomain.CurrentDomain.BaseDirectory
                                  Dim SplashPath As String = "~/Debug/Splash.jpg"
                                  ' Both branches build the same model and differ only in
                                  ' AlarmColExists and how the view name is written.
                                  If AlarmExists = True Then
                                      Dim Post As PostData = New PostData With {
                                          .AlarmColExists = True,
                                          .ImagePath = SplashPath,
                                          .DataTable1 = table
                                      }
                                      Return Me.View("ViewData.vbhtml", Post)
                                  Else
                                      Dim Post As PostData = New PostData With {.AlarmColExists = False, .ImagePath = SplashPath,
                                                                                .DataTable1 = table}
                                      Return Me.View("ViewData", Post)
                                  End If
                              End Function

            ' Like "/" but fills DataTable2 from GetProcessData instead of DataTable1, and
            ' takes the alarm flag from the shared field rather than reading it again.
            MyBase.Get("/data") = Function(parameters As Object)
                                      Dim Instance = MainStartup.Instance
                                      Dim TestString As String = Instance.GetDataViewValue2(Instance.WebGridView2, 1, 1)
                                      Dim Test1String As String = MainStartup.GetDataValue()
                                      Dim table As DataTable = MainStartup.GetProcessData
                                      Dim ImagePath As String = System.AppDomain.CurrentDomain.BaseDirectory
                                      Dim SplashPath As String = "~/Debug/Splash.jpg"
                                      If AlarmExists = True Then
                                          Dim Post As PostData = New PostData With {
                                          .AlarmColExists = True,
                                          .ImagePath = SplashPath,
                                          .DataTable2 = table
                                      }
                                          Return Me.View("ProcessData.vbhtml", Post)
                                      Else
                                          Dim Post As PostData = New PostData With {.AlarmColExists = False, .ImagePath = SplashPath,
                                                                                    .DataTable2 = table}
                                          Return Me.View("ProcessData", Post)
                                      End If
                                  End Function

        Catch ex As Exception
        End Try
    End Sub

End Class
