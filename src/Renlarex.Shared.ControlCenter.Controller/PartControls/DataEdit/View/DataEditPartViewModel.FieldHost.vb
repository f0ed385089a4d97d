Namespace PartControls.DataEdit.View

    ''' <summary>
    ''' The data edit part holds the per-field configuration values (GetConfigValue, SetConfigValue,
    ''' TryGetConfigValue) for its fields.
    ''' </summary>
    Partial Class DataEditPartViewModel
        Implements IFieldHost
    End Class

End Namespace
