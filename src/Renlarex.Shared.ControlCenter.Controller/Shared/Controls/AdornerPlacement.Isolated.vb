Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls

Namespace [Shared].Controls

''' <summary>
''' Position enumeration for the placement of an adornment either inside or outside of a button or textbox.
'''  This is used in a lot of buttons and textbox. The goal is to create a lookless control
'''  and use this enumeration to control placement in the styles in resources.xaml in the specific control
'''  projects like buttons and textbox.
''' </summary>
''' <remarks>
''' This is new and you will see new properties for placement in these newer controls. This allows
'''  a more general approach to these buttons and textboxes. The goal is to support all of these
''' using lookless ControlTemplates and reusable Style in resources.xaml. This enumeration is a part of this new
'''  infrastructure. Although the constants are defined as Integers, a byte value is used to keep
''' the size minimal.
''' </remarks>
Friend Enum AdornerPlacement As Byte
     ''' <summary>
     ''' The enum is backed by a Byte, so every member value must stay within 0 to 255.
     ''' </summary>
     Inside = 0
     Outside = 1
End Enum

End Namespace
