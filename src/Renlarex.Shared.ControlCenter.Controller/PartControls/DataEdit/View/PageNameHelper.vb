' Renames docking layout elements after the data-edit page they show, so several pages can coexist
' without name clashes. Setting the PageName attached property passes the element, its current
' DataContext and the new value to ApplyName. ApplyName picks one rule by element type, and the
' first matching type wins. Callers can also call ApplyName directly and pass isDetailGroup for
' detail panels.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Docking

Namespace PartControls.DataEdit.View
    Friend Class PageNameHelper

        ''' <summary>
        ''' The default is an empty string, and WPF calls the change handler only when the value
        ''' changes, so setting an empty name renames nothing.
        ''' </summary>
        Public Shared PageNameProperty As DependencyProperty = DependencyProperty.RegisterAttached("PageName", GetType(String), GetType(PageNameHelper), New FrameworkPropertyMetadata("", AddressOf OnNameChanged))

        Public Shared Function GetPageName(d As DependencyObject) As String
            Return CStr(d.GetValue(PageNameProperty))
        End Function

        Public Shared Sub SetPageName(d As DependencyObject, value As Object)
            d.SetValue(PageNameProperty, value)
        End Sub

        ''' <summary>
        ''' Uses the DataContext present at change time; if that is not yet a DataEditPage, groups
        ''' and panels keep their names.
        ''' </summary>
        Private Shared Sub OnNameChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim layoutGroup = TryCast(d, FrameworkElement)
            If layoutGroup IsNot Nothing Then
                ApplyName(layoutGroup, layoutGroup.DataContext, CStr(e.NewValue))
            End If
        End Sub

        Public Shared Sub ApplyName(d As FrameworkElement, dataContext As Object, name As String)
            ApplyName(d, dataContext, name, False)
        End Sub

        Public Shared Sub ApplyName(d As FrameworkElement, dataContext As Object, name As String, isDetailGroup As Boolean)
            ' Der Name wird je nach Layoutgroup-Typ eingesetzt. Die Detailgruppe bekommt einen anderen Namen in Kombinaton mit der Seite, um Kollisionen zu verhindern.
            If TypeOf d Is LayoutGroup Then
                Dim g As LayoutGroup = DirectCast(d, LayoutGroup)
                Dim gpage = TryCast(dataContext, DataEditPage)
                If gpage IsNot Nothing Then
                    ' Only these three fixed names get a prefix; with Metadata.Name Orders,
                    ' MainGroup becomes Orders_MainGroup. The new name no longer matches, so a
                    ' repeated call leaves it unchanged.
                    Select Case g.Name
                        Case "MainGroup", "DetailSplitterGroup", "DetailGroup"
                            g.Name = gpage.Metadata.Name + "_" + g.Name
                    End Select
                End If
            ElseIf TypeOf d Is LayoutControlItem Then
                Dim i As LayoutControlItem = DirectCast(d, LayoutControlItem)
                ' Takes the prefix from the name argument, not from the DataContext; name Orders
                ' gives Orders_DetailSplitterItem.
                Select Case i.Name
                    Case "DetailSplitterItem"
                        i.Name = name + "_DetailSplitterItem"
                End Select
            ElseIf TypeOf d Is LayoutPanel Then
                ' Der Name des Panels wird auf den Namen der Seite plus _Panel bzw. _DetailPanel gesetzt.
                ' Grundlage ist eine Eigenschaft der Seite, die als Metadata bzw. Metadetail-Name hat: PanelName
                Dim p = DirectCast(d, LayoutPanel)
                Dim page = TryCast(dataContext, DataEditPage)
                ' Skips pages whose Name already contains _Page, compared ordinally and
                ' case-sensitively; the panel name itself comes from PanelName.
                If page IsNot Nothing AndAlso page.Name.IndexOf("_Page", StringComparison.Ordinal) = -1 Then
                    If isDetailGroup Then
                        ' Detail panels swap _Page for _DetailPage, so Orders_Page becomes
                        ' Orders_DetailPage and the main and detail panels of one page get
                        ' different names; BindableName is kept equal to Name.
                        p.Name = page.PanelName.Replace("_Page", "_DetailPage")
                        p.BindableName = p.Name
                    Else
                        p.Name = page.PanelName
                        p.BindableName = page.PanelName
                    End If
                End If
            End If
        End Sub

    End Class

End Namespace
