Imports Renlarex.Shared.RealTimeData.Common

Namespace Global.Renlarex.Shared.RealTimeData.Core

    ''' <summary>
    ''' Das Ergebnis eines Business-Prozesses: sein Name, die bearbeiteten Zeilen und die Summenzeile.
    ''' </summary>
    Public Class BusinessProcessResult

        Private ReadOnly _name As String
        Private ReadOnly _data As RowSet
        Private ReadOnly _totalLine As Row

        Public Sub New(ByVal name As String, ByVal data As RowSet, ByVal totalLine As Row)
            _name = name
            _data = data
            _totalLine = totalLine
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Data As RowSet
            Get
                Return _data
            End Get
        End Property

        ''' <summary>
        ''' Nothing, wenn der Prozess keine Summenzeile liefert.
        ''' </summary>
        Public ReadOnly Property TotalLine As Row
            Get
                Return _totalLine
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Fehler eines Business-Prozesses; source nennt die Stelle, an der er auftrat.
    ''' </summary>
    <Serializable()>
    Public Class BusinessProcessException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal source As String)
            MyBase.New(message)
            Me.Source = source
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

End Namespace
