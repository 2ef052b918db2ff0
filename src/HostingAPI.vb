Imports Nancy
Imports Nancy.Conventions
Imports Nancy.Hosting.Self

''' <summary>
''' Hosts the web status pages (ViewModule) on http://localhost:{My.Settings.Port}/. One host
''' serves the whole program: Start stops a host already running and starts one on the port now
''' saved, so the Web Server dialog can change the port. WebEnabled tells whether a host runs.
''' </summary>
Public Class HostingAPI
    Public Shared WebEnabled As Boolean = False
    Private Shared _host As NancyHost
    Private Shared ReadOnly _hostLock As New Object()

    Public Sub Start()
        SyncLock _hostLock
            If _host IsNot Nothing Then
                _host.Dispose()
                _host = Nothing
                WebEnabled = False
            End If
            ' RewriteLocalhost False keeps the listener on localhost instead of every address.
            Dim config As New HostConfiguration With {
                .RewriteLocalhost = False,
                .UrlReservations = New UrlReservations With {.CreateAutomatically = False}}
            Dim host As New NancyHost(New WebBootstrapper(), config, New Uri("http://localhost:" & My.Settings.Port & "/"))
            host.Start()
            _host = host
            WebEnabled = True
        End SyncLock
    End Sub

    ''' <summary>
    ''' Roots the site in the program's folder and serves the files under its Debug folder, such
    ''' as the Splash.jpg the views show.
    ''' </summary>
    Private Class WebBootstrapper
        Inherits DefaultNancyBootstrapper

        Protected Overrides ReadOnly Property RootPathProvider As IRootPathProvider
            Get
                Return New DefaultRootPathProvider()
            End Get
        End Property

        Protected Overrides Sub ConfigureConventions(nancyConventions As NancyConventions)
            MyBase.ConfigureConventions(nancyConventions)
            nancyConventions.StaticContentsConventions.Add(StaticContentConventionBuilder.AddDirectory("Debug"))
        End Sub
    End Class
End Class
