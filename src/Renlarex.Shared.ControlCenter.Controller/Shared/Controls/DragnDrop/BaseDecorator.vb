' Decorator whose protected DecoratedUIElement walks through nested BaseDecorator children to the
' innermost wrapped element.
Imports System.Windows
Imports System.Windows.Controls

Namespace [Shared].Controls.DragnDrop
   Public Class BaseDecorator
      Inherits Decorator

#Region "Public Properties"

      Protected ReadOnly Property DecoratedUIElement() As UIElement
         Get
            ' Matches the exact type name, so a child of a derived class is returned as is.
            If Child.[GetType]().Name.Equals("BaseDecorator") Then
               Return CType(Child, BaseDecorator).DecoratedUIElement
            End If
            Return Child
         End Get
      End Property

#End Region

   End Class

End Namespace
