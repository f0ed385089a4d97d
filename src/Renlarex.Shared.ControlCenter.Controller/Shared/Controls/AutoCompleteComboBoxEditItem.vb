Imports DevExpress.Xpf.Editors

Namespace [Shared].Controls

   ''' <summary>
   ''' This class is used to show export- and report definitions in a comboBox. This is done in the xaml, the text that's shown is the value of property 'display' of this class.
   ''' To avoid opening an export or report, which belongs to a different object than the current one, this KeyfieldValues are kept in this class. Before running the definition
   ''' load, it is checked, whether the ComboBoxEdit.EditValue's 'Entry' coincides with the currently active object. If not, a warning is shown.
   ''' </summary>
   Public Class AutoCompleteComboBoxEditItem
      Inherits ComboBoxEditItem
      ''' <summary>
      ''' Key and locator values start as empty strings, never Nothing.
      ''' </summary>
      Public Property Keyfield1Value As String = String.Empty
      Public Property KeyField2Value As String = String.Empty
      Public Property Matchcode1Value As String = String.Empty
      Public Property Matchcode2Value As String = String.Empty
      Public Property LokatorKuerzel As String = String.Empty
      Public Property LokatorWert As String = String.Empty
      Private _itemIndex As Integer = 0

      ''' <summary>
      ''' Shadows hides the base ItemIndex. This value is seen only through a reference of this
      ''' type.
      ''' </summary>
      Public Shadows ReadOnly Property ItemIndex As Integer
         Get
            Return _itemIndex
         End Get
      End Property

      ''' <summary>
      ''' The index is fixed at construction and has no setter.
      ''' </summary>
      Public Sub New(ByVal index As Integer)
         MyBase.New()
         _itemIndex = index
      End Sub

   End Class
End Namespace
