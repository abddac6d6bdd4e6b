Namespace ASP

    ''' <summary>
    ''' The application class.
    ''' </summary>
    Public Class global_asax
        Inherits HttpApplication
    End Class

End Namespace
