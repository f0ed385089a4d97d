Namespace Interop80

    ''' <summary>
    ''' Error numbers the facade records in an ErrorCollection itself, in the 1000 range of the
    ''' application's error numbers.
    ''' </summary>
    Friend Enum ApplicationStateCodes
        ''' <summary>The licence of the application could not be granted (License.Create).</summary>
        LicenseError = 1010
    End Enum

End Namespace
