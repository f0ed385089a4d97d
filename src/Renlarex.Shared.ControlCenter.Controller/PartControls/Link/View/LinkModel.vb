' Builds the display state for one link in a link part from its metadata and an optional query
' result, and is bound by the list and symbol views. The constructor first picks the link, button
' and symbol titles and any filter indicator, then fills those titles and the other state from the
' first row of the query result. It sets the key field values for the link call and which traffic
' light image shows. All state is fixed at construction and only read afterwards through read-only
' properties. The icon properties also need the presenter passed in, because they resolve image
' paths through its Host.
Namespace PartControls.Link.View
	Friend Class LinkModel
		Implements System.ComponentModel.INotifyPropertyChanged

#Region "Members"
		Private _metadata As RealTimeData.Common.LinkPartLink
		Private _linkTitle As String = String.Empty
		Private _buttonTitle As String = String.Empty
		Private _symbolTitle As String = String.Empty
		''' <summary>
		''' Nine slots, indexed 0 to 8, which matches the loop in GetKeyFields. A slot with no
		''' configured key field stays Nothing.
		''' </summary>
		Private _keyFieldValues As String() = New String(8) {}
		Private _hasErrors As Boolean = False
		''' <summary>
		''' All three traffic light images start Collapsed, and SetupTrafficLight makes at most one
		''' of them Visible.
		''' </summary>
		Private _traffcLightRedImageVisibility As System.Windows.Visibility = System.Windows.Visibility.Collapsed
		Private _traffcLightYellowImageVisibility As System.Windows.Visibility = System.Windows.Visibility.Collapsed
		Private _traffcLightGreenImageVisibility As System.Windows.Visibility = System.Windows.Visibility.Collapsed
		Private _filterVisibility As System.Windows.Visibility = System.Windows.Visibility.Collapsed
		Private _filterToolTip As String = String.Empty
		Private _presenter As LinkPartControl = Nothing
		''' <summary>
		''' Starts as an empty collection and is handed to FilterHelper.AddFilterTooltip for every
		''' active filter field.
		''' </summary>
		Private _operatorsComplete As FilterOperatorCollection
#End Region '"Members"

#Region "Constructor"
		''' <summary>
		''' Public constructor by metadata
		''' </summary>
		''' <param name="metadata"></param>
		''' <param name="hasErrors"></param>
		''' <param name="queryResult"></param>
		Public Sub New(metadata As RealTimeData.Common.LinkPartLink, hasErrors As Boolean, queryResult As RealTimeData.Common.DataQueryResult, presenter As LinkPartControl)
			' Only metadata is checked here. queryResult may be Nothing, which Prepare handles,
			' while presenter is only needed later by SmallIcon and LargeIcon.
			If metadata Is Nothing Then
				Throw New ArgumentNullException("metadata")
			End If

			Me._presenter = presenter
			Me._metadata = metadata
			Me._hasErrors = hasErrors

			Me._operatorsComplete = New FilterOperatorCollection

			' The order matters: Initialize must pick the titles first, because
			' ReplacePlaceholders edits those strings in place.
			Me.Initialize()
			Me.Prepare(queryResult)
		End Sub

		''' <summary>
		''' Initialisiert Link Button Texte
		''' </summary>
		Private Sub Initialize()
			Dim mLink = Me._metadata
			' A link with errors shows its plain Title in all three places and never gets a filter
			' indicator.
			If Me._hasErrors Then
				Me._linkTitle = mLink.Title
				Me._buttonTitle = mLink.Title
				Me._symbolTitle = mLink.Title
			Else
				Me._linkTitle = mLink.TitleLink
				Me._buttonTitle = mLink.TitleButton
				Me._symbolTitle = mLink.TitleSymbol

				If mLink.Fields IsNot Nothing Then
					For Each f As RealTimeData.Common.LinkPartLinkField In mLink.Fields
						' The first active filter makes the indicator visible. The tooltip is then
						' built once from all fields, so the loop can stop.
						If f.IsFilterActive Then
							Me._filterVisibility = System.Windows.Visibility.Visible
							Me._filterToolTip = CreateFilterTooltip(mLink.Fields)
							Exit For
						End If
					Next
				End If

			End If
		End Sub

		''' <summary>
		''' bereitet den Link vor
		''' </summary>
		''' <param name="queryResult"></param>        
		Private Sub Prepare(ByVal queryResult As RealTimeData.Common.DataQueryResult)
			' Placeholders, key fields and traffic light need both a query result and an
			' error-free link. A Custom function call always gets its key, in slot 0, from
			' FunctionCallParameter1.
			If queryResult IsNot Nothing AndAlso Me._hasErrors = False Then
				Me.ReplacePlaceholders(queryResult)
				Me.GetKeyFields(queryResult)
				Me.SetupTrafficLight(queryResult)
			End If

			If Me._metadata.FunctionCall IsNot Nothing AndAlso Me._metadata.FunctionCall.Type = RealTimeData.Common.Enumerations.FunctionCallType.Custom Then
				Me._keyFieldValues(0) = Me._metadata.FunctionCallParameter1
			End If
		End Sub

		''' <summary>
		''' Setzt die Werte für den Daten-Platzhalter
		''' </summary>
		''' <param name="queryResult">Result Daten Set</param>
		Private Sub ReplacePlaceholders(ByVal queryResult As RealTimeData.Common.DataQueryResult)
			If queryResult Is Nothing Then
				Throw New ArgumentNullException("queryResult")
			End If

			Dim value As String = String.Empty
			Dim valueForError As Object
			' Placeholders are numbered from 1 in the order of Fields, so the first field fills
			' "$[ParameterValue(1)]", the second "$[ParameterValue(2)]", and so on.
			Dim count As Integer = 1
			Dim placeholder As String

			If Me._metadata.Fields IsNot Nothing Then
				For Each mField As RealTimeData.Common.LinkPartLinkField In Me._metadata.Fields
					Try
						' Every field reads the first row only. Reading the column or formatting
						' its value can fail, for example when there are no rows, and the Catch
						' then substitutes a fallback.
						value = RealTimeData.Common.Utilities.Formatting.Format(queryResult.Rows(0)(mField.Name), mField.DataType, mField.DecimalPlaces, True)

					Catch ex As Exception
						valueForError = String.Empty
						' The fallback value depends on the data type modulo 100. A type of 102
						' gives 2, so it is formatted from 0, while a type of 105 gives 5 and is
						' formatted from an empty string.
						Select Case (CInt(mField.DataType) Mod 100)
							Case 1, 2, 3
								valueForError = 0
						End Select
						value = RealTimeData.Common.Utilities.Formatting.Format(valueForError, mField.DataType, mField.DecimalPlaces, True)
					Finally
						' This runs in Finally, so a failed field still replaces its placeholder
						' and advances count, which keeps later fields matched to their numbers.
						placeholder = String.Format(System.Globalization.CultureInfo.InvariantCulture, "$[ParameterValue({0})]", count)
						Me._linkTitle = Me._linkTitle.Replace(placeholder, value)
						Me._buttonTitle = Me._buttonTitle.Replace(placeholder, value)
						Me._symbolTitle = Me._symbolTitle.Replace(placeholder, value)
						count = count + 1
					End Try
				Next
			End If
		End Sub

		''' <summary>
		''' Ermittelt die Schlüsselfelder im Query-Ergebnis
		''' </summary>
		''' <param name="queryResult">Result Daten Set</param>        
		Private Sub GetKeyFields(ByVal queryResult As RealTimeData.Common.DataQueryResult)
			' Custom calls are left out because Prepare fills their slot 0 from
			' FunctionCallParameter1. At least one row is required since only row 0 is read.
			If Me._metadata.FunctionCall IsNot Nothing AndAlso Me._metadata.FunctionCall.Type <> RealTimeData.Common.Enumerations.FunctionCallType.Custom AndAlso queryResult IsNot Nothing AndAlso queryResult.Rows IsNot Nothing _
					AndAlso queryResult.Rows.Count > 0 Then

				Dim value As String = String.Empty

				For index As Integer = 0 To 8
					If Me._metadata.DataSource IsNot Nothing Then
						' Each index asks the data source for the column name of its key field. An
						' empty name leaves that slot untouched.
						value = Me._metadata.DataSource.GetKeyFieldValue(index)
					End If

					If String.IsNullOrEmpty(value) = False Then
						Me._keyFieldValues(index) = queryResult.Rows(0)(value).ToString()
					End If
				Next
			End If
		End Sub

		''' <summary>
		''' Incasements the image type with according colour.
		''' </summary>
		''' <param name="queryResult">The query result.</param>
		Private Sub SetupTrafficLight(ByVal queryResult As RealTimeData.Common.DataQueryResult)
			Dim trafficLightField As RealTimeData.Common.LinkPartLinkField = Nothing
			If Me._metadata.Fields IsNot Nothing Then
				For Each field As RealTimeData.Common.LinkPartLinkField In Me._metadata.Fields
					' Only the first field whose TrafficLight is above Disabled drives the light.
					' Any later fields are ignored.
					If field.TrafficLight > RealTimeData.Common.Enumerations.TrafficLightType.Disabled Then
						trafficLightField = field
						Exit For
					End If
				Next
			End If

			If trafficLightField IsNot Nothing AndAlso queryResult IsNot Nothing AndAlso queryResult.Rows IsNot Nothing AndAlso queryResult.Rows.Count > 0 Then
				Dim value = queryResult.Rows(0)(trafficLightField.Name)
				If value IsNot Nothing Then
					' Red is the starting colour before detection. A colour outside the three
					' cases below leaves every image Collapsed.
					Dim colour = [Shared].TrafficLightColors.Red

					' With USes valuation the colour is derived from the cell value alone.
					' Otherwise it is computed from the field's data type and its green and yellow
					' limits, including whether each limit is inclusive.
					If trafficLightField.TrafficLightValuation = RealTimeData.Common.Enumerations.TrafficLightValuation.USes Then
						colour = [Shared].TrafficLightHelper.DetectTrafficLight(value)
					Else
						Dim param As New RealTimeData.Common.TrafficLightParameter() With
						{
							   .Type = trafficLightField.TrafficLight,
							   .Valuation = trafficLightField.TrafficLightValuation,
							   .LimitGreen = trafficLightField.TrafficLightLimitGreen,
							   .IsLimitGreenInclusive = trafficLightField.IsTrafficLightLimitGreenInclusive,
							   .LimitYellow = trafficLightField.TrafficLightLimitYellow,
							   .IsLimitYellowInclusive = trafficLightField.IsTrafficLightLimitYellowInclusive,
							   .IsAvailable = trafficLightField.IsTrafficLightAvailable
						}

						colour = [Shared].TrafficLightHelper.DetectTrafficLight(trafficLightField.DataType, param, value)
					End If

					Select Case colour
						Case [Shared].TrafficLightColors.Red
							Me._traffcLightRedImageVisibility = System.Windows.Visibility.Visible

						Case [Shared].TrafficLightColors.Yellow
							Me._traffcLightYellowImageVisibility = System.Windows.Visibility.Visible

						Case [Shared].TrafficLightColors.Green
							Me._traffcLightGreenImageVisibility = System.Windows.Visibility.Visible

					End Select
				End If
			End If
		End Sub

		''' <summary>
		''' Adds one ShortView entry per field whose filter is active, and returns an empty string
		''' when nothing was appended.
		''' </summary>
		Private Function CreateFilterTooltip(ByVal fields As RealTimeData.Common.LinkPartLinkFields) As String
			If fields Is Nothing Then
				Return String.Empty
			End If

			Dim tooltip As New System.Text.StringBuilder()

			For Each fld As RealTimeData.Common.LinkPartLinkField In fields
				If fld.IsFilterActive Then
					FilterHelper.AddFilterTooltip(Me._operatorsComplete, fld, MultiselectFilterInfoStyleEnum.ShortView, True, tooltip)

				End If
			Next

			If tooltip.Length = 0 Then
				Return String.Empty
			Else
				Return tooltip.ToString()
			End If
		End Function


#End Region '"Constructor"

#Region "Properties"
		Public ReadOnly Property Metadata() As RealTimeData.Common.LinkPartLink
			Get
				Return Me._metadata
			End Get
		End Property

		Public ReadOnly Property LinkTitle() As String
			Get
				Return Me._linkTitle
			End Get
		End Property

		Public ReadOnly Property ButtonTitle() As String
			Get
				Return Me._buttonTitle
			End Get
		End Property

		Public ReadOnly Property SymbolTitle() As String
			Get
				Return Me._symbolTitle
			End Get
		End Property

		Public ReadOnly Property KeyFieldValues() As String()
			Get
				Return Me._keyFieldValues
			End Get
		End Property

		''' <summary>
		''' The Usage picks a 24-pixel image from the White folder. A Usage outside the four cases
		''' leaves the name empty, so the path becomes just "White\".
		''' </summary>
		Public ReadOnly Property SmallIcon As System.Windows.Media.Imaging.BitmapSource
			Get
				Dim imageName = ""

				Select Case Me._metadata.Usage
					Case RealTimeData.Common.Enumerations.LinkPartLinkUsageType.Edit
						imageName = "edit_24"
					Case RealTimeData.Common.Enumerations.LinkPartLinkUsageType.Report
						imageName = "report_24"
					Case RealTimeData.Common.Enumerations.LinkPartLinkUsageType.Admin
						imageName = "admin_24"
					Case RealTimeData.Common.Enumerations.LinkPartLinkUsageType.Internet
						imageName = "internet_24"
				End Select
				Return ImageCache.GetImage(Me._presenter.Host.GetImageResourcePath("White\" & imageName))
			End Get
		End Property

		''' <summary>
		''' Same lookup as SmallIcon, but with the 60-pixel variants.
		''' </summary>
		Public ReadOnly Property LargeIcon As System.Windows.Media.Imaging.BitmapSource
			Get
				Dim imageName = ""

				Select Case Me._metadata.Usage
					Case RealTimeData.Common.Enumerations.LinkPartLinkUsageType.Edit
						imageName = "edit_60"
					Case RealTimeData.Common.Enumerations.LinkPartLinkUsageType.Report
						imageName = "report_60"
					Case RealTimeData.Common.Enumerations.LinkPartLinkUsageType.Admin
						imageName = "admin_60"
					Case RealTimeData.Common.Enumerations.LinkPartLinkUsageType.Internet
						imageName = "internet_60"
				End Select
				Return ImageCache.GetImage(Me._presenter.Host.GetImageResourcePath("White\" & imageName))
			End Get
		End Property

		Public ReadOnly Property HasErrors() As Boolean
			Get
				Return Me._hasErrors
			End Get
		End Property

		''' <summary>
		''' Always the same invalid-link resource text, whatever HasErrors says.
		''' </summary>
		Public ReadOnly Property ErrorMessage() As String
			Get
				Return My.Resources.Resources.ErrorInvalidLink
			End Get
		End Property

		Public ReadOnly Property TraffcLightRedImageVisibility() As System.Windows.Visibility
			Get
				Return Me._traffcLightRedImageVisibility
			End Get
		End Property

		Public ReadOnly Property TraffcLightYellowImageVisibility() As System.Windows.Visibility
			Get
				Return Me._traffcLightYellowImageVisibility
			End Get
		End Property

		Public ReadOnly Property TraffcLightGreenImageVisibility() As System.Windows.Visibility
			Get
				Return Me._traffcLightGreenImageVisibility
			End Get
		End Property

		Public ReadOnly Property FilterVisibility() As System.Windows.Visibility
			Get
				Return Me._filterVisibility
			End Get
		End Property

		Public ReadOnly Property FilterToolTip() As String
			Get
				Return Me._filterToolTip
			End Get
		End Property

#End Region '"Properties"

#Region "Events"
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region '"Events"

	End Class
End Namespace
