Namespace HostsEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPermitListOnly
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
        Me.lvPermit = New System.Windows.Forms.ListView()
        Me.chHost = New System.Windows.Forms.ColumnHeader()
        Me.chIP = New System.Windows.Forms.ColumnHeader()
        Me.chStatus = New System.Windows.Forms.ColumnHeader()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.btnXClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 375)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(560, 43)
        Me.Panel1.TabIndex = 0
        '
        'btnXClose
        '
        Me.btnXClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnXClose.Location = New System.Drawing.Point(463, 6)
        Me.btnXClose.Name = "btnXClose"
        Me.btnXClose.Size = New System.Drawing.Size(89, 30)
        Me.btnXClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnXClose.TabIndex = 1
        Me.btnXClose.Text = "Close"
        '
        'lvPermit
        '
        Me.lvPermit.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chHost, Me.chIP, Me.chStatus})
        Me.lvPermit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPermit.FullRowSelect = True
        Me.lvPermit.Location = New System.Drawing.Point(0, 0)
        Me.lvPermit.Name = "lvPermit"
        Me.lvPermit.Size = New System.Drawing.Size(560, 375)
        Me.lvPermit.TabIndex = 0
        Me.lvPermit.View = System.Windows.Forms.View.Details
        '
        'chHost
        '
        Me.chHost.Text = "Host"
        Me.chHost.Width = 260
        '
        'chIP
        '
        Me.chIP.Text = "IP Address"
        Me.chIP.Width = 150
        '
        'chStatus
        '
        Me.chStatus.Text = "status"
        Me.chStatus.Width = 120
        '
        'frmPermitListOnly
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.btnXClose
        Me.ClientSize = New System.Drawing.Size(560, 418)
        Me.Controls.Add(Me.lvPermit)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPermitListOnly"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Permitted List"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnXClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lvPermit As ListView
    Friend WithEvents chHost As ColumnHeader
    Friend WithEvents chIP As ColumnHeader
    Friend WithEvents chStatus As ColumnHeader
End Class
End Namespace
