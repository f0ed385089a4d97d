<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileDialogControl
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        SplitContainer = New System.Windows.Forms.SplitContainer()
        TreeDirectories = New Renlarex.Shared.Dialogs.FileSystemTreeView()
        ListFiles = New Renlarex.Shared.Dialogs.FileSystemListView()
        LabelError = New System.Windows.Forms.Label()
        CType(SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer.Panel1.SuspendLayout()
        SplitContainer.Panel2.SuspendLayout()
        SplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer.Location = New System.Drawing.Point(0, 0)
        SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        SplitContainer.Panel1.Controls.Add(TreeDirectories)
        SplitContainer.Panel1MinSize = 150
        '
        'SplitContainer.Panel2
        '
        SplitContainer.Panel2.Controls.Add(ListFiles)
        SplitContainer.Panel2.Controls.Add(LabelError)
        SplitContainer.Panel2MinSize = 150
        SplitContainer.Size = New System.Drawing.Size(650, 350)
        SplitContainer.SplitterDistance = 192
        SplitContainer.TabIndex = 0
        '
        'TreeDirectories
        '
        TreeDirectories.Dock = System.Windows.Forms.DockStyle.Fill
        TreeDirectories.ImageIndex = 0
        TreeDirectories.Location = New System.Drawing.Point(0, 0)
        TreeDirectories.Name = "TreeDirectories"
        TreeDirectories.SelectedImageIndex = 0
        TreeDirectories.Size = New System.Drawing.Size(192, 350)
        TreeDirectories.TabIndex = 0
        '
        'ListFiles
        '
        ListFiles.Dock = System.Windows.Forms.DockStyle.Fill
        ListFiles.FullRowSelect = True
        ListFiles.Location = New System.Drawing.Point(0, 0)
        ListFiles.Name = "ListFiles"
        ListFiles.ShowGroups = False
        ListFiles.Size = New System.Drawing.Size(454, 350)
        ListFiles.TabIndex = 0
        ListFiles.UseCompatibleStateImageBehavior = False
        ListFiles.View = System.Windows.Forms.View.Details
        '
        'LabelError
        '
        LabelError.Dock = System.Windows.Forms.DockStyle.Fill
        LabelError.Location = New System.Drawing.Point(0, 0)
        LabelError.Name = "LabelError"
        LabelError.Size = New System.Drawing.Size(454, 350)
        LabelError.TabIndex = 1
        LabelError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FileOpenDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(SplitContainer)
        Me.Name = "FileOpenDialog"
        Me.Size = New System.Drawing.Size(650, 350)
        SplitContainer.Panel1.ResumeLayout(False)
        SplitContainer.Panel2.ResumeLayout(False)
        CType(SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeDirectories As FileSystemTreeView
    Friend WithEvents ListFiles As FileSystemListView
    Friend WithEvents LabelError As System.Windows.Forms.Label

End Class
