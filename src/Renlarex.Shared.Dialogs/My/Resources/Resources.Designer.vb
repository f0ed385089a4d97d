Option Strict On
Option Explicit On

Imports Renlarex.Core.Resources

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private _factory As Global.Renlarex.Core.Resources.ResourceManagerFactory

        Private _resourceCulture As Global.System.Globalization.CultureInfo = Global.System.Globalization.CultureInfo.CurrentCulture

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return _resourceCulture
            End Get
            Set
                _resourceCulture = value
            End Set
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManagerFactory() As Global.Renlarex.Core.Resources.ResourceManagerFactory
            Get
                If ReferenceEquals(_factory, Nothing) Then
                    Dim temp As Global.Renlarex.Core.Resources.ResourceManagerFactory = New Global.Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.Shared.Dialogs.Resources", GetType(Resources).Assembly)
                    _factory = temp
                End If
                Return _factory
            End Get
        End Property

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                Return ResourceManagerFactory.GetResourceManager(_resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ButtonCancel() As String
            Get
                Return ResourceManager.GetString("ButtonCancel", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ButtonOk() As String
            Get
                Return ResourceManager.GetString("ButtonOk", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ButtonOpen() As String
            Get
                Return ResourceManager.GetString("ButtonOpen", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ButtonSave() As String
            Get
                Return ResourceManager.GetString("ButtonSave", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ColumnChangeDate() As String
            Get
                Return ResourceManager.GetString("ColumnChangeDate", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ColumnName() As String
            Get
                Return ResourceManager.GetString("ColumnName", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ColumnSize() As String
            Get
                Return ResourceManager.GetString("ColumnSize", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultFileOpenMultiSelectTitle() As String
            Get
                Return ResourceManager.GetString("DefaultFileOpenMultiSelectTitle", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultFileOpenTitle() As String
            Get
                Return ResourceManager.GetString("DefaultFileOpenTitle", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultFileSaveTitle() As String
            Get
                Return ResourceManager.GetString("DefaultFileSaveTitle", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultGetDirectoryTitle() As String
            Get
                Return ResourceManager.GetString("DefaultGetDirectoryTitle", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorInvalidComputerName() As String
            Get
                Return ResourceManager.GetString("ErrorInvalidComputerName", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorNoDrives() As String
            Get
                Return ResourceManager.GetString("ErrorNoDrives", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorNotANetworkShare() As String
            Get
                Return ResourceManager.GetString("ErrorNotANetworkShare", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LabelFileName() As String
            Get
                Return ResourceManager.GetString("LabelFileName", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LabelFileType() As String
            Get
                Return ResourceManager.GetString("LabelFileType", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextComputer() As String
            Get
                Return ResourceManager.GetString("TextComputer", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextOn() As String
            Get
                Return ResourceManager.GetString("TextOn", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property imgArrowDown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgArrowDown", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgArrowUp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgArrowUp", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgCD() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgCD", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgComputer() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgComputer", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgDocument() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgDocument", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgFixed() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgFixed", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgFolder() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgFolder", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgNetwork() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgNetwork", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgNetworkShare() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgNetworkShare", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgRAM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgRAM", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgRemovable() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgRemovable", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgUnknown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imgUnknown", _resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
