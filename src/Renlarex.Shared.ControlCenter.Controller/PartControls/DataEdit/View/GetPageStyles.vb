' Gathers the styles a data-edit page layout uses, each looked up by resource key through the
' element given to the constructor, so one pass of lookups serves later uses. A structure built
' with the default constructor leaves every style Nothing.
Imports System.Windows
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Namespace PartControls.DataEdit.View
    Structure GetPageStyles
        Public Property DocumentPanelStyle As Style
        Public Property StandardGroupStyle As Style
        Public Property SingleGroupStyle As Style
        Public Property RichtextGroupStyle As Style
        Public Property PageRowGroupStyle As Style
        Public Property MemoWithFunctionGroupStyle As Style
        Public Property StandardFieldStyle As Style
        Public Property SingleFieldStyle As Style

        Public Sub New(fe As FrameworkElement)
            DocumentPanelStyle = UIHelper.GetResource(Of Style)(fe, "DocumentPanelStyle")
            StandardGroupStyle = GetStandardGroupStyle(fe)
            SingleGroupStyle = UIHelper.GetResource(Of Style)(fe, "SingleGroupStyle")
            ' The resource key spells RichText with a capital T, unlike the property name.
            RichtextGroupStyle = UIHelper.GetResource(Of Style)(fe, "RichTextGroupStyle")
            PageRowGroupStyle = UIHelper.GetResource(Of Style)(fe, "PageRowGroupStyle")
            ' The key is MemoWithFunctionStyle, without Group, so renaming the resource or the key
            ' breaks this lookup.
            MemoWithFunctionGroupStyle = UIHelper.GetResource(Of Style)(fe, "MemoWithFunctionStyle")
            StandardFieldStyle = UIHelper.GetResource(Of Style)(fe, "StandardFieldStyle")
            SingleFieldStyle = UIHelper.GetResource(Of Style)(fe, "SingleFieldStyle")
        End Sub

        ''' <summary>
        ''' Shared so callers can get only the standard group style without building the whole
        ''' structure; the constructor reuses it, which keeps that key in one place.
        ''' </summary>
        Public Shared Function GetStandardGroupStyle(fe As FrameworkElement) As Style
            Return UIHelper.GetResource(Of Style)(fe, "StandardGroupStyle")
        End Function

    End Structure

End Namespace
