<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SageFileDialog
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
        FileControl = New Renlarex.Shared.Dialogs.FileDialogControl()
        PanelBottom = New System.Windows.Forms.TableLayoutPanel()
        LabelFileName = New System.Windows.Forms.Label()
        TextFileName = New System.Windows.Forms.TextBox()
        ButtonOk = New System.Windows.Forms.Button()
        LabelFileType = New System.Windows.Forms.Label()
        ComboFileType = New System.Windows.Forms.ComboBox()
        ButtonCancel = New System.Windows.Forms.Button()
        PanelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'FileControl
        '
        FileControl.Dock = System.Windows.Forms.DockStyle.Fill
        FileControl.Location = New System.Drawing.Point(0, 0)
        FileControl.Name = "FileControl"
        FileControl.Size = New System.Drawing.Size(684, 370)
        FileControl.TabIndex = 0
        '
        'PanelBottom
        '
        PanelBottom.ColumnCount = 3
        PanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        PanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        PanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        PanelBottom.Controls.Add(LabelFileName, 0, 0)
        PanelBottom.Controls.Add(TextFileName, 1, 0)
        PanelBottom.Controls.Add(ButtonOk, 2, 0)
        PanelBottom.Controls.Add(LabelFileType, 0, 1)
        PanelBottom.Controls.Add(ComboFileType, 1, 1)
        PanelBottom.Controls.Add(ButtonCancel, 2, 1)
        PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        PanelBottom.Name = "PanelBottom"
        PanelBottom.RowCount = 2
        PanelBottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        PanelBottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        PanelBottom.Size = New System.Drawing.Size(684, 64)
        PanelBottom.TabIndex = 1
        '
        'LabelFileName
        '
        LabelFileName.Anchor = System.Windows.Forms.AnchorStyles.Left
        LabelFileName.AutoSize = True
        LabelFileName.Name = "LabelFileName"
        '
        'TextFileName
        '
        TextFileName.Dock = System.Windows.Forms.DockStyle.Fill
        TextFileName.Name = "TextFileName"
        TextFileName.TabIndex = 0
        '
        'ButtonOk
        '
        ButtonOk.Dock = System.Windows.Forms.DockStyle.Fill
        ButtonOk.Name = "ButtonOk"
        ButtonOk.TabIndex = 1
        '
        'LabelFileType
        '
        LabelFileType.Anchor = System.Windows.Forms.AnchorStyles.Left
        LabelFileType.AutoSize = True
        LabelFileType.Name = "LabelFileType"
        '
        'ComboFileType
        '
        ComboFileType.Dock = System.Windows.Forms.DockStyle.Fill
        ComboFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboFileType.Name = "ComboFileType"
        ComboFileType.TabIndex = 2
        '
        'ButtonCancel
        '
        ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ButtonCancel.Dock = System.Windows.Forms.DockStyle.Fill
        ButtonCancel.Name = "ButtonCancel"
        ButtonCancel.TabIndex = 3
        '
        'SageFileDialog
        '
        Me.AcceptButton = ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = ButtonCancel
        Me.ClientSize = New System.Drawing.Size(684, 434)
        Me.Controls.Add(FileControl)
        Me.Controls.Add(PanelBottom)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "SageFileDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        PanelBottom.ResumeLayout(False)
        PanelBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FileControl As FileDialogControl
    Friend WithEvents PanelBottom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelFileName As System.Windows.Forms.Label
    Friend WithEvents TextFileName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents LabelFileType As System.Windows.Forms.Label
    Friend WithEvents ComboFileType As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

End Class
