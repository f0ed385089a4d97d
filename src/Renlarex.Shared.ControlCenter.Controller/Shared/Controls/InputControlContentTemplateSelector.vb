Imports System.Windows.Controls
Imports System.Windows

Namespace [Shared].Controls

    ''' <summary>
    ''' Picks a field template by priority: memo text box, then a field with a function button name,
    ''' else the plain template. Items that are not DataFieldViewModel get the base selection.
    ''' </summary>
    Friend Class InputControlContentTemplateSelector
        Inherits DataTemplateSelector

        ''' <summary>DataTemplate with button</summary>
        Public Property WithButtonTemplate() As DataTemplate

        ''' <summary>DataTemplate without button</summary>
        Public Property WithoutButtonTemplate() As DataTemplate

        ''' <summary>
        ''' SelectTemplate never returns this template.
        ''' </summary>
        Public Property WithoutButtonWithoutBorderTemplate() As DataTemplate

        ''' <summary>DataTemplate for Memo</summary>
        Public Property MemoTemplate() As DataTemplate

        ''' <summary>Selects the template</summary>
        ''' <param name="item">         The item. </param>
        ''' <param name="container">   The container. </param>
        ''' <returns>The template</returns>
        Public Overrides Function SelectTemplate(item As Object, container As DependencyObject) As DataTemplate
            Dim template = MyBase.SelectTemplate(item, container)
            Dim fieldItem = TryCast(item, DataFieldViewModel)
            If fieldItem IsNot Nothing Then
                ' The memo check comes first, so a memo field that also has a function button name
                ' still gets MemoTemplate.
                If TypeOf fieldItem Is DataFieldTextBoxViewModel AndAlso DirectCast(fieldItem, DataFieldTextBoxViewModel).IsMemoField Then
                    template = MemoTemplate
                ElseIf Not String.IsNullOrEmpty(fieldItem.FunctionButtonFunctionName) Then
                    template = WithButtonTemplate
                Else
                    template = WithoutButtonTemplate
                End If
            End If
            Return template
        End Function
    End Class

    ''' <summary>
    ''' Returns the same template for every item, including Nothing.
    ''' </summary>
    Friend Class InputControlGridTemplateSelector
        Inherits DataTemplateSelector

        Public Property InputControlGridTemplate() As DataTemplate

        ''' <summary>Selects the template</summary>
        ''' <param name="item">         The item. </param>
        ''' <param name="container">   The container. </param>
        ''' <returns>The template</returns>
        Public Overrides Function SelectTemplate(item As Object, container As DependencyObject) As DataTemplate
            Return InputControlGridTemplate
        End Function
    End Class

    Friend Class InputControlContentTemplateSelectorHeader
        Inherits DataTemplateSelector

        Public Property HeaderTemplate() As DataTemplate

        ''' <summary>Selects the template</summary>
        ''' <param name="item">         The item. </param>
        ''' <param name="container">   The container. </param>
        ''' <returns>The template</returns>
        Public Overrides Function SelectTemplate(item As Object, container As DependencyObject) As DataTemplate
            ' Items that are not DataFieldViewModel keep the base selection; every
            ' DataFieldViewModel gets HeaderTemplate.
            Dim template = MyBase.SelectTemplate(item, container)
            Dim fieldItem = TryCast(item, DataFieldViewModel)
            If fieldItem IsNot Nothing Then
                template = HeaderTemplate
            End If
            Return template
        End Function
    End Class
End Namespace
