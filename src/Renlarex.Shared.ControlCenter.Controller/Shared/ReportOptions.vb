Namespace [Shared]

    ''' <summary>
    ''' Names of the report parameters the print queue reads.
    ''' </summary>
    Friend NotInheritable Class ReportOptions

        ''' <summary>
        ''' The named parameter that carries a report's culture (ReportPartControl.PrintReport adds it).
        ''' </summary>
        Public Const ReportCultureName As String = "reportCulture"

    End Class

End Namespace
