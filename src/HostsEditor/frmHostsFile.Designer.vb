Namespace HostsEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHostsFile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnXClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnXSave = New DevComponents.DotNetBar.ButtonX()
        Me.tbHostFile = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.btnXClose)
        Me.Panel1.Controls.Add(Me.btnXSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 375)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(624, 43)
        Me.Panel1.TabIndex = 0
        '
        'btnXClose
        '
        Me.btnXClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnXClose.Location = New System.Drawing.Point(431, 6)
        Me.btnXClose.Name = "btnXClose"
        Me.btnXClose.Size = New System.Drawing.Size(89, 30)
        Me.btnXClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnXClose.TabIndex = 18
        Me.btnXClose.Text = "Close"
        '
        'btnXSave
        '
        Me.btnXSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXSave.Location = New System.Drawing.Point(527, 6)
        Me.btnXSave.Name = "btnXSave"
        Me.btnXSave.Size = New System.Drawing.Size(89, 30)
        Me.btnXSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnXSave.TabIndex = 17
        Me.btnXSave.Text = "Save"
        '
        'tbHostFile
        '
        Me.tbHostFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbHostFile.Location = New System.Drawing.Point(0, 0)
        Me.tbHostFile.Multiline = True
        Me.tbHostFile.Name = "tbHostFile"
        Me.tbHostFile.Size = New System.Drawing.Size(624, 375)
        Me.tbHostFile.TabIndex = 1
        '
        'frmHostsFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.btnXClose
        Me.ClientSize = New System.Drawing.Size(624, 418)
        Me.Controls.Add(Me.tbHostFile)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.Name = "frmHostsFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit your hosts file"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnXClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tbHostFile As TextBox
End Class
End Namespace
