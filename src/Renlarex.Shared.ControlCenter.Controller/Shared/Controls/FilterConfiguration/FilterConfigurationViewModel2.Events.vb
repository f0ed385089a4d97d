Imports System

Namespace [Shared].Controls.FilterConfiguration
    Partial Friend Class FilterConfigurationViewModel2
        ''' <summary>
        ''' Raised around removal of a filter row, through OnRemovingFilterSettingsItem and
        ''' OnRemovedFilterSettingsItem.
        ''' </summary>
        Friend Event FilterSettingsItemRemoving(sender As Object, e As FilterSettingsItemRemoveEventArgs)
        ''' <summary>
        ''' Declared through the delegate below, while the Removing event uses an inline parameter
        ''' list. Both take the same sender and arguments, so one handler method can serve either
        ''' event.
        ''' </summary>
        Friend Event FilterSettingsItemRemoved As FilterSettingsItemRemoveEventHandler

        Friend Delegate Sub FilterSettingsItemRemoveEventHandler(sender As Object, e As FilterSettingsItemRemoveEventArgs)

        Friend Sub OnRemovingFilterSettingsItem(e As FilterSettingsItemRemoveEventArgs)
            RaiseEvent FilterSettingsItemRemoving(Me, e)
        End Sub

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so this can be called without any
        ''' subscriber.
        ''' </summary>
        Friend Sub OnRemovedFilterSettingsItem(e As FilterSettingsItemRemoveEventArgs)
            RaiseEvent FilterSettingsItemRemoved(Me, e)
        End Sub
    End Class
End Namespace
