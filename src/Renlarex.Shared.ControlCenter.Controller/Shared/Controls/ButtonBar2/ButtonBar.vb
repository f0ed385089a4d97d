Namespace [Shared].Controls.ButtonBar2
Partial Friend Class ButtonBar
End Class
End Namespace
