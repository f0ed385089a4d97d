Partial Public Class AsyncAwaitSupportedEventArgs
    Inherits EventArgs
End Class
