' Holds a named drag contract with up to six sender field names in slots numbered 1 to 6.
' SetSenderField ignores indexes outside that range. GetSenderField returns Nothing for an index
' that is out of range or unset. GetSenderFields returns all six slots as a zero-based array.
Namespace [Shared]
    Friend Class PartDragContract
        ''' <summary>
        ''' Slots are 1-based; for example, slot 1 ends up at array index 0 in GetSenderFields.
        ''' </summary>
        Private Const MinValue As Integer = 1
        Private Const MaxValue As Integer = 6

        Private _name As String
        Private _senderFields As Dictionary(Of Integer, String)

        Public Sub New(ByVal name As String)
            _name = name
            _senderFields = New Dictionary(Of Integer, String)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return Me._name
            End Get
        End Property

        Public Function GetSenderField(ByVal index As Integer) As String

            ' An index out of range gives Nothing, exactly like a valid slot that was never set.
            If index < MinValue OrElse index > MaxValue Then
                Return Nothing
            End If

            If Not _senderFields.ContainsKey(index) Then
                Return Nothing
            End If

            Return _senderFields(index)

        End Function

        Public Sub SetSenderField(ByVal index As Integer, ByVal value As String)

            ' An index out of range is dropped without an error; a valid index adds the value or
            ' overwrites it.
            If index < MinValue OrElse index > MaxValue Then
                Return
            End If

            If _senderFields.ContainsKey(index) Then
                _senderFields(index) = value
            Else
                _senderFields.Add(index, value)
            End If

        End Sub

        Public Function GetSenderFields() As String()

            ' The array holds MaxValue (6) elements. Slot i goes to index i - 1; for example, if
            ' only slot 3 is set, index 2 holds its value and the others are Nothing.
            Dim fields As String() = New String(MaxValue - 1) {}
            For i = MinValue To MaxValue
                fields(i - 1) = GetSenderField(i)
            Next
            Return fields

        End Function
    End Class
End Namespace
