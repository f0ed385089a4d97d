Namespace My.Resources

    ''' <summary>
    ''' Resources of RemotingLibrary: the tray icon is embedded as Resources\PriveTorIcon.ico.
    ''' </summary>
    Friend Module Resources

        Friend ReadOnly Property PriveTorIcon() As System.Drawing.Icon
            Get
                Using stream As System.IO.Stream = GetType(Resources).Assembly.GetManifestResourceStream("RemotingLibrary.PriveTorIcon.ico")
                    Return New System.Drawing.Icon(stream)
                End Using
            End Get
        End Property

    End Module

End Namespace
