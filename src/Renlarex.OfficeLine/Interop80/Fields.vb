Imports Renlarex.OfficeLine.Shared

Namespace Interop80

    ' The fields of the partial facade classes that their members read and write but that their own
    ' files do not declare. Each class keeps its wrapped engine object (_realCollection/_realObject)
    ' and the COM wrappers it hands out and caches (_external...).

    Partial Public Class ErrorCollection
        Private _realCollection As ApplicationStateInfo

        ''' <summary>
        ''' Number under which a VB runtime error (zero or positive VBA number) is recorded, so it
        ''' cannot be mistaken for one of the application's own error numbers.
        ''' </summary>
        Private Const errRuntime As Integer = -2147221504 + 1 ' vbObjectError + 1
    End Class

    Partial Public Class GenericColumnCollection
        Private _realCollection As Renlarex.OfficeLine.Data.Schema.ColumnInfoCollection
    End Class

    Partial Public Class HistoricalUserCollection
        Private _realCollection As Renlarex.OfficeLine.Data.Entities.Main.USysSecurityUserHistorySet
    End Class

    Partial Public Class Mandant
        Private _externalErrorCollection As ErrorCollection
    End Class

    Partial Public Class MandantCollection
        Private _realCollection As Renlarex.OfficeLine.Engine.MandantCollection
    End Class

    Partial Public Class OLSecurity
        Private _externalClients As SecClients
        Private _externalErrorCollection As ErrorCollection
        Private _externalFormPermissions As SecFormPermissions
        Private _externalGroups As SecGroups
        Private _externalPermissions As SecPermissions
        Private _externalUsers As SecUsers
    End Class

    Partial Public Class OLServer
        Private _publicDataSources As PublicDataSources
    End Class

    Partial Public Class ServerMandant
        Private _publicDataSources As PublicDataSources
    End Class

    Partial Public Class SecClients
        Private _realCollection As Renlarex.OfficeLine.Security.SecClients
    End Class

    Partial Public Class SecFormOptions
        Private _realCollection As Renlarex.OfficeLine.Security.SecFormOptions
    End Class

    Partial Public Class SecFormPermission
        Private _externalFormOptions As SecFormOptions
    End Class

    Partial Public Class SecFormPermissions
        Private _realCollection As Renlarex.OfficeLine.Security.SecFormPermissions
    End Class

    Partial Public Class SecGroup
        Private _realObject As Renlarex.OfficeLine.Security.SecGroup
        Private _externalGroups As SecGroups
        Private _externalUsers As SecUsers
    End Class

    Partial Public Class SecGroups
        Private _realCollection As Renlarex.OfficeLine.Security.SecGroups
    End Class

    Partial Public Class SecOptions
        Private _realCollection As Renlarex.OfficeLine.Security.SecOptions
    End Class

    Partial Public Class SecParameters
        Private _realCollection As Renlarex.OfficeLine.Security.SecParameters
    End Class

    Partial Public Class SecPermission
        Private _externalOptions As SecOptions
        Private _externalRules As SecRules
    End Class

    Partial Public Class SecPermissions
        Private _realCollection As Renlarex.OfficeLine.Security.SecPermissions
    End Class

    Partial Public Class SecRule
        Private _externalParameters As SecParameters
    End Class

End Namespace
