Imports System.Configuration

Namespace Cylaza.Mediware.CAS.SqlDataLayer

    ''' <summary>
    ''' The data layer's settings: the connection string named CAS in web.config (or in the
    ''' config file of the program that hosts the classes).
    ''' </summary>
    Public Class AppSettings

        Public Shared ReadOnly Property ConnectionString As String
            Get
                Return ConfigurationManager.ConnectionStrings("CAS").ConnectionString
            End Get
        End Property

    End Class

End Namespace
