' Builds a SpreadsheetML workbook string from the given grid rows. A fixed template is loaded
' first, and its two date number formats are filled with the current culture's patterns. One Row
' element is then appended per header or data row. Cell values are written in culture-neutral XML
' form with an ss:Type derived from the field's data type. Date and DateTime cells reference the
' localised styles, so the format carries the locale and the value does not. Template rows spread
' labels and values over separate cells, and the result is empty when the view has no visible
' columns.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Xml
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiEdit

Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' Creates Xml data in a copy and paste compatible way to Excel and OpenOffice 
    ''' -> new lines are read, xml structure will be read and pasted into different cells.
    ''' Attention: values on clipboard only will be recognized as Reliabel Date or DateTime
    '''            if the Localisation is based only on Calendar dates
    ''' We deliver always InvariantCulture dates and DateTime. So the Localisation was done wrong.
    ''' Actual Localisation is made here to create a good OS System unabhängige recognized copy and paste function.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class XmlSpreadsheetForClipboard

        Public Sub New(grid As MyGridControl, view As DevExpress.Xpf.Grid.TableView, vm As DataFieldMultiEditViewModel)
            _grid = grid
            _view = view
            _vm = vm
        End Sub

        Private _view As DevExpress.Xpf.Grid.TableView
        Private _vm As DataFieldMultiEditViewModel
        Private _grid As MyGridControl

        Public Function BuildXml(rowHandles As IEnumerable(Of Integer), includeHeader As Boolean) As String
            Dim xmlBody As String = ""

            Dim columnCount As Integer = _view.VisibleColumns.Count
            If columnCount > 0 Then
                Dim xmlDoc As New XmlDocument()

                ' The template supplies the namespaces, a single Table element and two
                ' NumberFormat placeholders, so it must parse before any row can be added.
                xmlDoc.LoadXml(XmlSpreadsheetBodyTemplate())

                Dim nodelist As XmlNodeList
                Dim tmpNode As XmlNode
                ' The template's Table sits in the default namespace without a prefix, so matching
                ' the plain name "Table" finds it, and the first match receives all rows.
                nodelist = xmlDoc.GetElementsByTagName(XMLNODE_TABLE)
                Dim tableNode = nodelist(0)

                nodelist = xmlDoc.GetElementsByTagName(XMLNODE_NumberFormat)
                ' For en-US, ReplaceDate becomes "M/d/yyyy" and ReplaceDateTime becomes "M/d/yyyy
                ' h:mm:ss tt". Other values are left untouched.
                For Each tmpNode In nodelist
                    ' Every NumberFormat in the template carries ss:Format, so the attribute
                    ' lookup finds a value here.
                    Dim att As XmlAttribute = tmpNode.Attributes("ss:Format")
                    If att.Value = "ReplaceDate" Then
                        att.Value = DateTimeFormatInfo.CurrentInfo.ShortDatePattern
                    ElseIf att.Value = "ReplaceDateTime" Then
                        att.Value = String.Concat(DateTimeFormatInfo.CurrentInfo.ShortDatePattern, " ", DateTimeFormatInfo.CurrentInfo.LongTimePattern)
                    End If
                Next

                Dim row As XmlNode


                Dim rowIndex As Integer

                If includeHeader Then
                    ' Rows are created in the spreadsheet namespace, which is the document's
                    ' default namespace, so they serialize without a prefix.
                    row = xmlDoc.CreateNode(XmlNodeType.Element, XMLNODE_ROW, ROOT_NAMESPACE)
                    For Each column In _view.VisibleColumns
                        ' Header captions are always written as String cells.
                        XmlSpreadSheetCreateCell(xmlDoc, row, RealTimeData.Common.Enumerations.DataTypeDataRecord.String, column.HeaderCaption.ToString)
                    Next
                    tableNode.AppendChild(row)
                    rowIndex += 1
                End If

                For Each handleInGridView In rowHandles
                    If handleInGridView = DevExpress.Xpf.Grid.DataControlBase.NewItemRowHandle OrElse
                       handleInGridView = DevExpress.Xpf.Grid.DataControlBase.InvalidRowHandle Then
                        Continue For 'Führt in for-Schleife zu dem nächsten Schleifeninkrement
                    End If

                    Dim rowVM = _vm.Items(_grid.GetListIndexByRowHandle(handleInGridView))
                    row = xmlDoc.CreateNode(XmlNodeType.Element, XMLNODE_ROW, ROOT_NAMESPACE)

                    If rowVM.TemplateDescription Is Nothing Then

                        For Each column In _view.VisibleColumns
                            Dim field = rowVM.DataFields(column.Name)
                            If TypeOf field Is DataFieldRtfBoxViewModel Then
                                ' Rich-text fields are copied as plain text from their RTF Value
                                ' and typed as String.
                                XmlSpreadSheetCreateCell(xmlDoc, row, RealTimeData.Common.Enumerations.DataTypeDataRecord.String, Renlarex.Core.Tools.ConversionHelper.RtfToPlainText(field.Value))
                            Else
                                ' Other fields go through their culture-neutral value, so the
                                ' pasted text does not depend on the user's number or date format.
                                XmlSpreadSheetCreateCell(xmlDoc, row, field.DataType,
                                                         ValueInvariantToXML(field.DataType, field.ValueInvariant))
                            End If

                        Next
                    Else
                        BuildNoneStandardTemplate(xmlDoc:=xmlDoc, row:=row, rowVM:=rowVM)

                    End If

                    tableNode.AppendChild(row)
                    rowIndex += 1
                Next
                ' The output includes the XML declaration and the mso-application processing
                ' instruction from the template.
                xmlBody = xmlDoc.OuterXml

            End If

            Return xmlBody
        End Function


        ''' <summary>
        ''' For each visible field, writes a label cell when the label is visible and then a value
        ''' cell. A row with two labelled fields therefore has four cells, whatever the header
        ''' contains.
        ''' </summary>
        Private Sub BuildNoneStandardTemplate(xmlDoc As XmlDocument, row As XmlNode, rowVM As RowViewModel)
            Dim colIndex As Integer
            For Each templateField In rowVM.TemplateDescription.TemplateFields

                If templateField.DataField.Visibility = Windows.Visibility.Visible Then

                    If templateField.LabelVisibility = Windows.Visibility.Visible Then
                        XmlSpreadSheetCreateCell(xmlDoc, row, RealTimeData.Common.Enumerations.DataTypeDataRecord.String, templateField.Label)
                        colIndex += 1
                    End If

                    If TypeOf templateField.DataField Is DataFieldRtfBoxViewModel Then
                        Dim rtf = templateField.DataField.Value
                        rtf = Renlarex.Core.Tools.ConversionHelper.RtfToPlainText(rtf)
                        XmlSpreadSheetCreateCell(xmlDoc, row, RealTimeData.Common.Enumerations.DataTypeDataRecord.String, rtf)
                    Else
                        XmlSpreadSheetCreateCell(xmlDoc, row, templateField.DataField.DataType,
                                             ValueInvariantToXML(templateField.DataField.DataType, templateField.DataField.ValueInvariant))
                    End If
                    colIndex += 1
                End If

            Next
        End Sub


        ''' <summary>
        ''' Each value becomes a Cell with a Data child. Date and DateTime cells also get
        ''' ss:StyleID, which must match a Style ID in the template; DateLocalised and
        ''' DateTimeLocalised are defined there.
        ''' </summary>
        Private Sub XmlSpreadSheetCreateCell(xmlDoc As XmlDocument, parent As XmlNode, dataType As RealTimeData.Common.Enumerations.DataTypeDataRecord, value As String)
            Dim xmlAttribute As XmlAttribute
            Dim dataTypeXml As XmlSpreadSheetDataType = TypenameFromDataType(dataType)
            ' The enum member name is written as the ss:Type text, for example Number.
            Dim dataTypeXmlValue As String = [Enum].GetName(GetType(XmlSpreadSheetDataType), dataTypeXml)
            Dim cellNode As XmlNode
            Dim dataNode As XmlNode

            cellNode = xmlDoc.CreateNode(XmlNodeType.Element, "Cell", ROOT_NAMESPACE)
            parent.AppendChild(cellNode)

            If dataType = RealTimeData.Common.Enumerations.DataTypeDataRecord.Date Then
                ' The prefixed name is created together with the spreadsheet namespace, so "ss"
                ' resolves to the namespace bound in the template.
                xmlAttribute = xmlDoc.CreateAttribute(XMLATTRIBUTE_StyleID, ROOT_NAMESPACE)
                xmlAttribute.Value = "DateLocalised"
                cellNode.Attributes.Append(xmlAttribute)
            ElseIf dataType = RealTimeData.Common.Enumerations.DataTypeDataRecord.DateTime Then
                xmlAttribute = xmlDoc.CreateAttribute(XMLATTRIBUTE_StyleID, ROOT_NAMESPACE)
                xmlAttribute.Value = "DateTimeLocalised"
                cellNode.Attributes.Append(xmlAttribute)
            End If

            dataNode = xmlDoc.CreateNode(XmlNodeType.Element, "Data", ROOT_NAMESPACE)

            cellNode.AppendChild(dataNode)

            xmlAttribute = xmlDoc.CreateAttribute("ss:Type", ROOT_NAMESPACE)
            xmlAttribute.Value = dataTypeXmlValue
            dataNode.Attributes.Append(xmlAttribute)
            ' InnerText escapes characters such as < and &, so raw values cannot break the XML.
            dataNode.InnerText = value

        End Sub

        ''' <summary>
        ''' Boolean maps to Boolean, Decimal and Integer to Number, and Date and DateTime to
        ''' DateTime. Every other simple type keeps the String default.
        ''' </summary>
        Private Function TypenameFromDataType(ByVal dataType As RealTimeData.Common.Enumerations.DataTypeDataRecord) As XmlSpreadSheetDataType
            Dim result As XmlSpreadSheetDataType = XmlSpreadSheetDataType.String
            Select Case RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(dataType)
                Case RealTimeData.Common.Enumerations.DataTypeSimple.Boolean
                    result = XmlSpreadSheetDataType.Boolean

                Case RealTimeData.Common.Enumerations.DataTypeSimple.Decimal,
                     RealTimeData.Common.Enumerations.DataTypeSimple.Integer
                    result = XmlSpreadSheetDataType.Number

                Case RealTimeData.Common.Enumerations.DataTypeSimple.Date,
                     RealTimeData.Common.Enumerations.DataTypeSimple.DateTime
                    result = XmlSpreadSheetDataType.DateTime
            End Select
            Return result
        End Function

        ''' <summary>
        ''' Parses the culture-neutral string and writes it in XML form. Booleans become "true" or
        ''' "false", and decimals use a dot without grouping, so 1234.5 stays "1234.5". Dates take
        ''' the yyyy-MM-ddTHH:mm:ss form, and any other type is passed through unchanged.
        ''' </summary>
        Private Function ValueInvariantToXML(ByVal dataType As RealTimeData.Common.Enumerations.DataTypeDataRecord, ByVal valueInvariant As String) As String
            Dim result As String
            Select Case RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(dataType)
                Case RealTimeData.Common.Enumerations.DataTypeSimple.Boolean
                    result = Xml.XmlConvert.ToString(RealTimeData.Common.Utilities.Conversion.ToBoolean(valueInvariant))

                Case RealTimeData.Common.Enumerations.DataTypeSimple.Integer
                    result = Xml.XmlConvert.ToString(RealTimeData.Common.Utilities.Conversion.ToInt32(valueInvariant))

                Case RealTimeData.Common.Enumerations.DataTypeSimple.Decimal
                    result = Xml.XmlConvert.ToString(RealTimeData.Common.Utilities.Conversion.ToDecimal(valueInvariant, False))

                Case RealTimeData.Common.Enumerations.DataTypeSimple.Date,
                     RealTimeData.Common.Enumerations.DataTypeSimple.DateTime
                    ' In Unspecified mode the written text keeps the clock time as given and has no offset.
                    result = Xml.XmlConvert.ToString(RealTimeData.Common.Utilities.Conversion.ToDateTime(valueInvariant, False), XmlDateTimeSerializationMode.Unspecified)

                Case Else
                    result = valueInvariant
            End Select
            Return result
        End Function

        Private Function XmlSpreadsheetBodyTemplate() As String
            ' XCData serves only as a holder for the literal, and Value returns the text as
            ' written. The text starts directly with the XML declaration, so LoadXml accepts it.
            Dim temp As New XCData("<?xml version=""1.0""?>
                <?mso-application progid=""Excel.Sheet""?>
                <Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet""

                 xmlns:o=""urn:schemas-microsoft-com:office:office""
                 xmlns:x=""urn:schemas-microsoft-com:office:excel""
                 xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet""
                 xmlns:html=""http://www.w3.org/TR/REC-html40"">
                  <Styles>
                    <Style ss:ID=""DateLocalised"">
                      <NumberFormat ss:Format=""ReplaceDate""/>
                    </Style>
                    <Style ss:ID=""DateTimeLocalised"">
                      <NumberFormat ss:Format=""ReplaceDateTime""/>
                    </Style>
                  </Styles>
                  <Worksheet ss:Name=""Tabelle1"">
                    <Table >
                    </Table>
                  </Worksheet>
                </Workbook>
                    ")
            ' The style IDs DateLocalised and DateTimeLocalised and the placeholders ReplaceDate
            ' and ReplaceDateTime must match the strings used in BuildXml and
            ' XmlSpreadSheetCreateCell.
            Return temp.Value
        End Function


        Private Const XMLNODE_STYLE As String = "Style"
        Private Const XMLNODE_NumberFormat As String = "NumberFormat"
        ''' <summary>
        ''' A prefixed name that only resolves through the namespace passed with it when the
        ''' attribute is created.
        ''' </summary>
        Private Const XMLATTRIBUTE_StyleID As String = "ss:StyleID"
        Private Const XMLNODE_TABLE As String = "Table"
        Private Const XMLNODE_ROW As String = "Row"
        Private Const ROOT_NAMESPACE As String = "urn:schemas-microsoft-com:office:spreadsheet"

    End Class


End Namespace
