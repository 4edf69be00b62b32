Namespace HostsEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.BalloonTip1 = New DevComponents.DotNetBar.BalloonTip()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.TimerFindText = New System.Windows.Forms.Timer(Me.components)
        Me.atHostEditor = New DevComponents.AdvTree.AdvTree()
        Me.chHost = New DevComponents.AdvTree.ColumnHeader()
        Me.chIP = New DevComponents.AdvTree.ColumnHeader()
        Me.chStatus = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ipHost = New DevComponents.DotNetBar.ItemPanel()
        Me.btnXPermit = New DevComponents.DotNetBar.ButtonX()
        Me.tbxFind = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.sbHelp = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.cbiCheckAll = New DevComponents.DotNetBar.CheckBoxItem()
        Me.biAddHost = New DevComponents.DotNetBar.ButtonItem()
        Me.biAddPermitted = New DevComponents.DotNetBar.ButtonItem()
        Me.biAddBlocked = New DevComponents.DotNetBar.ButtonItem()
        Me.biOpenHost = New DevComponents.DotNetBar.ButtonItem()
        Me.biVerify = New DevComponents.DotNetBar.ButtonItem()
        Me.biVerifySelected = New DevComponents.DotNetBar.ButtonItem()
        Me.biVerifyAllUnknown = New DevComponents.DotNetBar.ButtonItem()
        Me.biEdit = New DevComponents.DotNetBar.ButtonItem()
        Me.btiHost = New DevComponents.DotNetBar.ButtonItem()
        Me.btiIP = New DevComponents.DotNetBar.ButtonItem()
        Me.biRemove = New DevComponents.DotNetBar.ButtonItem()
        Me.biSaveHosts = New DevComponents.DotNetBar.ButtonItem()
        Me.biHostsFile = New DevComponents.DotNetBar.ButtonItem()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.ControlContainerItem2 = New DevComponents.DotNetBar.ControlContainerItem()
        CType(Me.atHostEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ipHost.SuspendLayout()
        Me.SuspendLayout()
        'PanelEx1
        Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelEx1.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(816, 40)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx1.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 0
        Me.PanelEx1.Text = "ping"
        'atHostEditor
        Me.atHostEditor.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.atHostEditor.BackColor = System.Drawing.SystemColors.Window
        Me.atHostEditor.BackgroundStyle.Class = "TreeBorderKey"
        Me.atHostEditor.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.atHostEditor.Columns.Add(Me.chHost)
        Me.atHostEditor.Columns.Add(Me.chIP)
        Me.atHostEditor.Columns.Add(Me.chStatus)
        Me.atHostEditor.Dock = System.Windows.Forms.DockStyle.Left
        Me.atHostEditor.DoubleClickTogglesNode = False
        Me.atHostEditor.DragDropEnabled = False
        Me.atHostEditor.DragDropNodeCopyEnabled = False
        Me.atHostEditor.ExpandWidth = 0
        Me.atHostEditor.GridColumnLines = False
        Me.atHostEditor.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.atHostEditor.Location = New System.Drawing.Point(0, 40)
        Me.atHostEditor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.atHostEditor.Name = "atHostEditor"
        Me.atHostEditor.NodesConnector = Me.NodeConnector1
        Me.atHostEditor.NodeStyle = Me.ElementStyle1
        Me.atHostEditor.PathSeparator = ";"
        Me.atHostEditor.Size = New System.Drawing.Size(586, 515)
        Me.atHostEditor.Styles.Add(Me.ElementStyle1)
        Me.atHostEditor.Styles.Add(Me.ElementStyle2)
        Me.atHostEditor.TabIndex = 1
        'chHost
        Me.chHost.Name = "chHost"
        Me.chHost.Text = "Host"
        Me.chHost.Width.Absolute = 260
        'chIP
        Me.chIP.Name = "chIP"
        Me.chIP.Text = "IP Address"
        Me.chIP.Width.Absolute = 150
        'chStatus
        Me.chStatus.Name = "chStatus"
        Me.chStatus.Text = "status"
        Me.chStatus.Width.Absolute = 120
        'NodeConnector1
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.WindowText
        'ElementStyle1
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.WindowText
        'ElementStyle2
        Me.ElementStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ElementStyle2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.ElementStyle2.BackColorGradientAngle = 90
        Me.ElementStyle2.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderBottomWidth = 1
        Me.ElementStyle2.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle2.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderLeftWidth = 1
        Me.ElementStyle2.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderRightWidth = 1
        Me.ElementStyle2.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderTopWidth = 1
        Me.ElementStyle2.CornerDiameter = 4
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Description = "Blue"
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.PaddingBottom = 1
        Me.ElementStyle2.PaddingLeft = 1
        Me.ElementStyle2.PaddingRight = 1
        Me.ElementStyle2.PaddingTop = 1
        Me.ElementStyle2.TextColor = System.Drawing.Color.Black
        'ipHost
        Me.ipHost.AutoScroll = True
        Me.ipHost.BackgroundStyle.Class = "ItemContainer"
        Me.ipHost.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ipHost.ContainerControlProcessDialogKey = True
        Me.ipHost.Controls.Add(Me.btnXPermit)
        Me.ipHost.Controls.Add(Me.tbxFind)
        Me.ipHost.Controls.Add(Me.sbHelp)
        Me.ipHost.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.ipHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ipHost.DragDropSupport = True
        Me.ipHost.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbiCheckAll, Me.biAddHost, Me.biOpenHost, Me.biVerify, Me.biEdit, Me.biRemove, Me.biSaveHosts, Me.biHostsFile, Me.ControlContainerItem1, Me.ControlContainerItem2})
        Me.ipHost.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ipHost.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ipHost.Location = New System.Drawing.Point(586, 40)
        Me.ipHost.Name = "ipHost"
        Me.ipHost.ReserveLeftSpace = False
        Me.ipHost.Size = New System.Drawing.Size(230, 515)
        Me.ipHost.TabIndex = 2
        'btnXPermit
        Me.btnXPermit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXPermit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXPermit.Location = New System.Drawing.Point(60, 454)
        Me.btnXPermit.Name = "btnXPermit"
        Me.btnXPermit.Size = New System.Drawing.Size(118, 30)
        Me.btnXPermit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXPermit.TabIndex = 1
        Me.btnXPermit.Text = "Permitted List"
        'tbxFind
        Me.tbxFind.BackColor = System.Drawing.Color.White
        Me.tbxFind.Border.Class = "TextBoxBorder"
        Me.tbxFind.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbxFind.ButtonCustom.Enabled = False
        Me.tbxFind.ButtonCustom.Symbol = ""
        Me.tbxFind.ButtonCustom.SymbolColor = System.Drawing.Color.Green
        Me.tbxFind.ButtonCustom.Visible = True
        Me.tbxFind.DisabledBackColor = System.Drawing.Color.White
        Me.tbxFind.ForeColor = System.Drawing.Color.Black
        Me.tbxFind.Location = New System.Drawing.Point(41, 259)
        Me.tbxFind.Margin = New System.Windows.Forms.Padding(2)
        Me.tbxFind.Name = "tbxFind"
        Me.tbxFind.PreventEnterBeep = True
        Me.tbxFind.Size = New System.Drawing.Size(148, 23)
        Me.tbxFind.TabIndex = 0
        Me.tbxFind.WatermarkText = "Find"
        'sbHelp
        Me.sbHelp.BackColor = System.Drawing.Color.Transparent
        Me.sbHelp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbHelp.Location = New System.Drawing.Point(101, 285)
        Me.sbHelp.Name = "sbHelp"
        Me.sbHelp.Size = New System.Drawing.Size(28, 28)
        Me.sbHelp.Symbol = ""
        Me.sbHelp.TabIndex = 115
        'cbiCheckAll
        Me.cbiCheckAll.BeginGroup = True
        Me.cbiCheckAll.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.cbiCheckAll.Name = "cbiCheckAll"
        Me.cbiCheckAll.Text = "Check All"
        'biAddHost
        Me.biAddHost.AutoExpandOnClick = True
        Me.biAddHost.BeginGroup = True
        Me.biAddHost.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biAddHost.Name = "biAddHost"
        Me.biAddHost.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.biAddPermitted, Me.biAddBlocked})
        Me.biAddHost.Symbol = ""
        Me.biAddHost.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biAddHost.Text = "Add"
        'biAddPermitted
        Me.biAddPermitted.Name = "biAddPermitted"
        Me.biAddPermitted.Symbol = ""
        Me.biAddPermitted.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biAddPermitted.SymbolSize = 16.0!
        Me.biAddPermitted.Text = "Permitted"
        'biAddBlocked
        Me.biAddBlocked.BeginGroup = True
        Me.biAddBlocked.Name = "biAddBlocked"
        Me.biAddBlocked.Symbol = ""
        Me.biAddBlocked.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biAddBlocked.SymbolSize = 16.0!
        Me.biAddBlocked.Text = "Blocked"
        'biOpenHost
        Me.biOpenHost.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biOpenHost.Name = "biOpenHost"
        Me.biOpenHost.Symbol = ""
        Me.biOpenHost.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biOpenHost.Text = "Open"
        'biVerify
        Me.biVerify.AutoExpandOnClick = True
        Me.biVerify.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biVerify.Name = "biVerify"
        Me.biVerify.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.biVerifySelected, Me.biVerifyAllUnknown})
        Me.biVerify.Symbol = ""
        Me.biVerify.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biVerify.Text = "Verify"
        'biVerifySelected
        Me.biVerifySelected.Name = "biVerifySelected"
        Me.biVerifySelected.Symbol = ""
        Me.biVerifySelected.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biVerifySelected.SymbolSize = 16.0!
        Me.biVerifySelected.Text = "Selected"
        'biVerifyAllUnknown
        Me.biVerifyAllUnknown.Name = "biVerifyAllUnknown"
        Me.biVerifyAllUnknown.Symbol = ""
        Me.biVerifyAllUnknown.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biVerifyAllUnknown.SymbolSize = 16.0!
        Me.biVerifyAllUnknown.Text = "All unknown"
        'biEdit
        Me.biEdit.AutoExpandOnClick = True
        Me.biEdit.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biEdit.Name = "biEdit"
        Me.biEdit.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btiHost, Me.btiIP})
        Me.biEdit.Symbol = ""
        Me.biEdit.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biEdit.Text = "Edit"
        'btiHost
        Me.btiHost.Name = "btiHost"
        Me.btiHost.Symbol = ""
        Me.btiHost.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btiHost.SymbolSize = 16.0!
        Me.btiHost.Text = "Host"
        'btiIP
        Me.btiIP.Name = "btiIP"
        Me.btiIP.Symbol = ""
        Me.btiIP.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btiIP.SymbolSize = 16.0!
        Me.btiIP.Text = "IP Address"
        'biRemove
        Me.biRemove.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biRemove.Name = "biRemove"
        Me.biRemove.Symbol = ""
        Me.biRemove.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biRemove.Text = "Remove"
        'biSaveHosts
        Me.biSaveHosts.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biSaveHosts.Name = "biSaveHosts"
        Me.biSaveHosts.Symbol = ""
        Me.biSaveHosts.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biSaveHosts.Text = "Save"
        'biHostsFile
        Me.biHostsFile.BeginGroup = True
        Me.biHostsFile.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biHostsFile.Name = "biHostsFile"
        Me.biHostsFile.Symbol = ""
        Me.biHostsFile.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.biHostsFile.Text = "Hosts File"
        'ControlContainerItem1
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Control = Me.tbxFind
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        'ControlContainerItem2
        Me.ControlContainerItem2.AllowItemResize = False
        Me.ControlContainerItem2.Control = Me.sbHelp
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        'frmMain
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(816, 555)
        Me.Controls.Add(Me.ipHost)
        Me.Controls.Add(Me.atHostEditor)
        Me.Controls.Add(Me.PanelEx1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.atHostEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ipHost.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BalloonTip1 As DevComponents.DotNetBar.BalloonTip
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents TimerFindText As System.Windows.Forms.Timer
    Friend WithEvents atHostEditor As DevComponents.AdvTree.AdvTree
    Friend WithEvents chHost As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents chIP As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents chStatus As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ipHost As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents btnXPermit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents biAddHost As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biAddPermitted As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biAddBlocked As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biOpenHost As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biVerify As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biVerifySelected As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biVerifyAllUnknown As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biSaveHosts As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents btiHost As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiIP As DevComponents.DotNetBar.ButtonItem
    Private WithEvents tbxFind As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cbiCheckAll As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents biHostsFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents sbHelp As DevComponents.DotNetBar.Controls.SymbolBox

End Class
End Namespace
