Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' The site's settings from web.config.
    ''' </summary>
    Public Class AppSettings

        Public ReadOnly Property ConnectionString() As String
            Get
                Return System.Configuration.ConfigurationManager.ConnectionStrings("PharmacyStore").ConnectionString
            End Get
        End Property

        ''' <summary>
        ''' The log file; a relative path is taken from the site's root.
        ''' </summary>
        Public ReadOnly Property LogFile() As String
            Get
                Return System.IO.Path.Combine(System.Web.HttpRuntime.AppDomainAppPath, System.Configuration.ConfigurationManager.AppSettings("LogFile"))
            End Get
        End Property

    End Class

End Namespace
