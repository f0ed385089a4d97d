''' <summary>
''' Typed DataSet of the BOM history table DPSBOMHISTORIE (see ../sql/history-tables.sql), filled and
''' written by sageOLRessListPosLogHelper.
''' </summary>
Public Class NewDataSet
    Inherits DataSet

    ''' <summary>
    ''' The only table. It is created before the constructor body runs, so the constructor can add
    ''' it to Tables and the property always returns this same instance.
    ''' </summary>
    Private ReadOnly _tableDPSBOMHISTORIE As New DPSBOMHISTORIEDataTable

    Public Sub New()
        ' Names the DataSet "NewDataSet", which is also the root element name when it is written
        ' as XML.
        MyBase.New("NewDataSet")
        Tables.Add(_tableDPSBOMHISTORIE)
    End Sub

    Public ReadOnly Property DPSBOMHISTORIE As DPSBOMHISTORIEDataTable
        Get
            Return _tableDPSBOMHISTORIE
        End Get
    End Property

    ''' <summary>
    ''' Typed table with eight text columns, then AENDERUNGSBLOCK_ID as Integer, DATUM as DateTime
    ''' and GEPRUEFT as Boolean, in that column order. No column has a default or disallows nulls.
    ''' </summary>
    Public Class DPSBOMHISTORIEDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("DPSBOMHISTORIE")
            For Each name As String In {"RESSLISTARTNUMMER", "RESSLISTPOSARTNUMMER", "RESSLISTPOSID", "AKTION", "FELD", "FELD_WERT_ALT", "FELD_WERT_NEU", "XMLDATEI"}
                Columns.Add(name, GetType(String))
            Next
            Columns.Add("AENDERUNGSBLOCK_ID", GetType(Integer))
            Columns.Add("DATUM", GetType(DateTime))
            Columns.Add("GEPRUEFT", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' AENDERUNGSBLOCK_ID is the one column with a typed accessor; it is looked up by name on
        ''' each read.
        ''' </summary>
        Public ReadOnly Property AENDERUNGSBLOCK_IDColumn As DataColumn
            Get
                Return Columns("AENDERUNGSBLOCK_ID")
            End Get
        End Property

        ''' <summary>
        ''' NewRow calls NewRowFromBuilder below, so the cast always succeeds. The row stays
        ''' detached until it is added to Rows.
        ''' </summary>
        Public Function NewDPSBOMHISTORIERow() As DPSBOMHISTORIERow
            Return DirectCast(NewRow(), DPSBOMHISTORIERow)
        End Function

        ''' <summary>
        ''' This override is what makes every row of this table a DPSBOMHISTORIERow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New DPSBOMHISTORIERow(builder)
        End Function

        ''' <summary>
        ''' Tells the DataTable which row type to use for its internal row arrays, matching
        ''' NewRowFromBuilder.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(DPSBOMHISTORIERow)
        End Function
    End Class

    Public Class DPSBOMHISTORIERow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so outside this assembly rows come only from the table's NewRow.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each getter converts the raw cell. A cell never set holds DBNull, and CStr of DBNull
        ''' throws InvalidCastException, so set a column before reading it.
        ''' </summary>
        Public Property RESSLISTARTNUMMER As String
            Get
                Return CStr(Me("RESSLISTARTNUMMER"))
            End Get
            Set(value As String)
                Me("RESSLISTARTNUMMER") = value
            End Set
        End Property

        Public Property RESSLISTPOSARTNUMMER As String
            Get
                Return CStr(Me("RESSLISTPOSARTNUMMER"))
            End Get
            Set(value As String)
                Me("RESSLISTPOSARTNUMMER") = value
            End Set
        End Property

        Public Property RESSLISTPOSID As String
            Get
                Return CStr(Me("RESSLISTPOSID"))
            End Get
            Set(value As String)
                Me("RESSLISTPOSID") = value
            End Set
        End Property

        Public Property AKTION As String
            Get
                Return CStr(Me("AKTION"))
            End Get
            Set(value As String)
                Me("AKTION") = value
            End Set
        End Property

        Public Property FELD As String
            Get
                Return CStr(Me("FELD"))
            End Get
            Set(value As String)
                Me("FELD") = value
            End Set
        End Property

        Public Property FELD_WERT_ALT As String
            Get
                Return CStr(Me("FELD_WERT_ALT"))
            End Get
            Set(value As String)
                Me("FELD_WERT_ALT") = value
            End Set
        End Property

        Public Property FELD_WERT_NEU As String
            Get
                Return CStr(Me("FELD_WERT_NEU"))
            End Get
            Set(value As String)
                Me("FELD_WERT_NEU") = value
            End Set
        End Property

        Public Property XMLDATEI As String
            Get
                Return CStr(Me("XMLDATEI"))
            End Get
            Set(value As String)
                Me("XMLDATEI") = value
            End Set
        End Property

        ''' <summary>
        ''' CInt, CDate and CBool below throw on a DBNull cell in the same way.
        ''' </summary>
        Public Property AENDERUNGSBLOCK_ID As Integer
            Get
                Return CInt(Me("AENDERUNGSBLOCK_ID"))
            End Get
            Set(value As Integer)
                Me("AENDERUNGSBLOCK_ID") = value
            End Set
        End Property

        Public Property DATUM As DateTime
            Get
                Return CDate(Me("DATUM"))
            End Get
            Set(value As DateTime)
                Me("DATUM") = value
            End Set
        End Property

        Public Property GEPRUEFT As Boolean
            Get
                Return CBool(Me("GEPRUEFT"))
            End Get
            Set(value As Boolean)
                Me("GEPRUEFT") = value
            End Set
        End Property
    End Class
End Class
