''' <summary>
''' Groups three short material part kind codes as string constants.
''' </summary>
Public NotInheritable Class MaterialteileartenEnum
    Public Const Beistellteil As String = "BT"
    Public Const Infoteil As String = "IT"
    Public Const EinkaufsteilLieferant As String = "ETL"
End Class
