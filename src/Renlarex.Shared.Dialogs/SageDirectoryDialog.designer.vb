<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SageDirectoryDialog
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        LabelText = New System.Windows.Forms.Label()
        TreeDirectories = New Renlarex.Shared.Dialogs.FileSystemTreeView()
        PanelBottom = New System.Windows.Forms.FlowLayoutPanel()
        ButtonCancel = New System.Windows.Forms.Button()
        ButtonOk = New System.Windows.Forms.Button()
        LabelError = New System.Windows.Forms.Label()
        PanelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelText
        '
        LabelText.Dock = System.Windows.Forms.DockStyle.Top
        LabelText.Name = "LabelText"
        LabelText.Padding = New System.Windows.Forms.Padding(3)
        LabelText.Size = New System.Drawing.Size(384, 40)
        '
        'TreeDirectories
        '
        TreeDirectories.Dock = System.Windows.Forms.DockStyle.Fill
        TreeDirectories.Name = "TreeDirectories"
        TreeDirectories.TabIndex = 0
        '
        'PanelBottom
        '
        PanelBottom.Controls.Add(ButtonCancel)
        PanelBottom.Controls.Add(ButtonOk)
        PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        PanelBottom.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        PanelBottom.Name = "PanelBottom"
        PanelBottom.Size = New System.Drawing.Size(384, 34)
        PanelBottom.TabIndex = 1
        '
        'ButtonCancel
        '
        ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ButtonCancel.Name = "ButtonCancel"
        ButtonCancel.Size = New System.Drawing.Size(90, 25)
        ButtonCancel.TabIndex = 1
        '
        'ButtonOk
        '
        ButtonOk.Enabled = False
        ButtonOk.Name = "ButtonOk"
        ButtonOk.Size = New System.Drawing.Size(90, 25)
        ButtonOk.TabIndex = 0
        '
        'LabelError
        '
        LabelError.Dock = System.Windows.Forms.DockStyle.Bottom
        LabelError.ForeColor = System.Drawing.Color.Red
        LabelError.Name = "LabelError"
        LabelError.Size = New System.Drawing.Size(384, 20)
        '
        'SageDirectoryDialog
        '
        Me.AcceptButton = ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = ButtonCancel
        Me.ClientSize = New System.Drawing.Size(384, 420)
        Me.Controls.Add(TreeDirectories)
        Me.Controls.Add(LabelText)
        Me.Controls.Add(LabelError)
        Me.Controls.Add(PanelBottom)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "SageDirectoryDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        PanelBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelText As System.Windows.Forms.Label
    Friend WithEvents TreeDirectories As FileSystemTreeView
    Friend WithEvents PanelBottom As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents LabelError As System.Windows.Forms.Label

End Class
