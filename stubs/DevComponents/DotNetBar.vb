' Stand-in for the DevComponents DotNetBar control suite: plain System.Windows.Forms controls with
' only the members that Hosts Editor and the W10MPCL replacement use. Styling members only hold
' their values.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    Public Enum eDotNetBarStyle
        StyleManagerControlled
        Metro
    End Enum

    Public Enum eColorSchemePart
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Enum eBorderType
        SingleLine
    End Enum

    Public Enum eBorderSide
        Bottom
    End Enum

    Public Enum eCornerType
        Square
    End Enum

    Public Enum eStyleBorderType
        Solid
    End Enum

    Public Enum eOrientation
        Vertical
    End Enum

    Public Enum eButtonColor
        OrangeWithBackground
    End Enum

    Public Enum eButtonStyle
        ImageAndText
    End Enum

    Public Enum eSymbolSet
        Material
    End Enum

    Public Enum eMenuVisibility
        VisibleAlways
    End Enum

    Public Enum eToastPosition
        MiddleCenter
    End Enum

    Public NotInheritable Class Dpi
        Private Shared scaling As SizeF = New SizeF(1, 1)

        Public Shared Property AutoScaleImages As Boolean = True

        Public Shared Sub SetScaling(factor As SizeF)
            scaling = factor
        End Sub
    End Class

    Public Class ElementStyle
        Public Property Name As String
        Public Property [Class] As String
        Public Property Description As String
        Public Property CornerType As eCornerType
        Public Property CornerDiameter As Integer
        Public Property TextColor As Color
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorGradientAngle As Integer
        Public Property BorderColor As Color
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTopWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property PaddingTop As Integer
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
    End Class

    Public Class ItemStyleColor
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    Public Class ItemStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As New ItemStyleColor
        Public ReadOnly Property BackColor2 As New ItemStyleColor
        Public ReadOnly Property BorderColor As New ItemStyleColor
        Public ReadOnly Property ForeColor As New ItemStyleColor
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property GradientAngle As Integer
    End Class

    Public Class ButtonX
        Inherits Button

        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
    End Class

    ''' <summary>A panel that shows its Text centred, as a heading.</summary>
    Public Class PanelEx
        Inherits Panel

        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As Color
        Public ReadOnly Property Style As New ItemStyle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Style.Alignment is not read in this stub, so the text is always centred. PanelEx
            ' aligns its text by Style.Alignment.
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, Height - 1, Width, Height - 1)
        End Sub
    End Class

    ''' <summary>Shows a caption and text in a balloon while the mouse rests on a control.</summary>
    Public Class BalloonTip
        Inherits Component

        Private ReadOnly captions As New Dictionary(Of Control, String)
        Private ReadOnly texts As New Dictionary(Of Control, String)
        Private ReadOnly tip As New ToolTip With {.IsBalloon = True}

        Public Property CaptionIcon As ToolTipIcon

        Public Event BalloonDisplaying As EventHandler

        Public Sub SetBalloonCaption(control As Control, caption As String)
            captions(control) = caption
            Watch(control)
        End Sub

        Public Sub SetBalloonText(control As Control, text As String)
            texts(control) = text
            Watch(control)
        End Sub

        Private Sub Watch(control As Control)
            RemoveHandler control.MouseHover, AddressOf ShowBalloon
            AddHandler control.MouseHover, AddressOf ShowBalloon
        End Sub

        Private Sub ShowBalloon(sender As Object, e As EventArgs)
            Dim control As Control = CType(sender, Control)
            RaiseEvent BalloonDisplaying(Me, EventArgs.Empty)
            Dim caption As String = Nothing
            Dim text As String = Nothing
            captions.TryGetValue(control, caption)
            texts.TryGetValue(control, text)
            tip.ToolTipTitle = caption
            tip.ToolTipIcon = CaptionIcon
            tip.Show(text, control, control.Width \ 2, control.Height \ 2, 15000)
        End Sub
    End Class

    Public Class SubItemsCollection
        Inherits Collection(Of BaseItem)

        Public Sub AddRange(items As BaseItem())
            For Each item As BaseItem In items
                Add(item)
            Next
        End Sub
    End Class

    ''' <summary>An item of an ItemPanel, shown there by the control that CreateView makes.</summary>
    Public Class BaseItem
        Inherits Component

        Private itemText As String = ""
        Private itemEnabled As Boolean = True
        Protected Friend View As Control

        Public Property Name As String
        Public Property BeginGroup As Boolean
        Public ReadOnly Property SubItems As New SubItemsCollection

        Public Event Click As EventHandler

        Public Property Text As String
            Get
                Return itemText
            End Get
            Set(value As String)
                itemText = value
                If View IsNot Nothing Then View.Text = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return itemEnabled
            End Get
            Set(value As Boolean)
                itemEnabled = value
                If View IsNot Nothing Then View.Enabled = value
            End Set
        End Property

        Public Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Protected Friend Overridable Function CreateView() As Control
            Return Nothing
        End Function

        ''' <summary>
        ''' A menu entry for this item as it stands now, with its sub-items; choosing it raises Click.
        ''' </summary>
        Public Function CreateMenuItem() As ToolStripMenuItem
            Dim entry As New ToolStripMenuItem(Text) With {.Enabled = Enabled}
            For Each subItem As BaseItem In SubItems
                entry.DropDownItems.Add(subItem.CreateMenuItem())
            Next
            If SubItems.Count = 0 Then AddHandler entry.Click, Sub() RaiseClick()
            Return entry
        End Function
    End Class

    Public Class ButtonItem
        Inherits BaseItem

        Public Property AutoExpandOnClick As Boolean
        Public Property ButtonStyle As eButtonStyle
        Public Property Symbol As String
        Public Property SymbolSet As eSymbolSet
        Public Property SymbolSize As Single
        Public Property SymbolColor As Color

        Protected Friend Overrides Function CreateView() As Control
            ' Symbol, SymbolSet, SymbolSize and SymbolColor are not read here, so the button shows
            ' text only. ButtonItem draws its symbol beside the text.
            Dim button As New Button With {.Text = Text, .Enabled = Enabled, .Height = 30}
            AddHandler button.Click,
                Sub()
                    If AutoExpandOnClick AndAlso SubItems.Count > 0 Then
                        Dim menu As New ContextMenuStrip
                        For Each subItem As BaseItem In SubItems
                            menu.Items.Add(subItem.CreateMenuItem())
                        Next
                        menu.Show(button, 0, button.Height)
                    End If
                    RaiseClick()
                End Sub
            Return button
        End Function
    End Class

    Public Class CheckBoxItem
        Inherits BaseItem

        Private state As CheckState

        Public Property CheckSignSize As Size

        Public Property CheckState As CheckState
            Get
                Return state
            End Get
            Set(value As CheckState)
                state = value
                If View IsNot Nothing Then CType(View, CheckBox).CheckState = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return state <> CheckState.Unchecked
            End Get
            Set(value As Boolean)
                CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property

        Protected Friend Overrides Function CreateView() As Control
            Dim box As New CheckBox With {.Text = Text, .Enabled = Enabled, .AutoCheck = False, .CheckState = state, .Height = 26}
            AddHandler box.Click,
                Sub()
                    Checked = Not Checked
                    RaiseClick()
                End Sub
            Return box
        End Function
    End Class

    Public Class ControlContainerItem
        Inherits BaseItem

        Public Property AllowItemResize As Boolean
        Public Property Control As Control
        Public Property MenuVisibility As eMenuVisibility

        Protected Friend Overrides Function CreateView() As Control
            Return Control
        End Function
    End Class

    ''' <summary>Shows its Items top to bottom; other child controls stay where they are put.</summary>
    Public Class ItemPanel
        Inherits Panel

        Private arranging As Boolean

        Public ReadOnly Property Items As New SubItemsCollection
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property ContainerControlProcessDialogKey As Boolean
        Public Property DragDropSupport As Boolean
        Public Property LayoutOrientation As eOrientation
        Public Property LicenseKey As String
        Public Property ReserveLeftSpace As Boolean

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If arranging Then Return
            arranging = True
            Dim y As Integer = 8
            For Each item As BaseItem In Items
                ' Each item gets its own Windows Forms control here, made once by CreateView and
                ' then kept in View. ItemPanel draws its items itself and hosts a control only for
                ' a ControlContainerItem.
                If item.View Is Nothing Then item.View = item.CreateView()
                If item.View Is Nothing Then Continue For
                If item.View.Parent IsNot Me Then Controls.Add(item.View)
                If item.BeginGroup AndAlso y > 8 Then y += 8
                Dim width As Integer = If(TypeOf item Is ControlContainerItem, item.View.Width, ClientSize.Width - 16)
                item.View.SetBounds((ClientSize.Width - width) \ 2, y + AutoScrollPosition.Y, width, item.View.Height)
                y += item.View.Height + 4
            Next
            arranging = False
        End Sub
    End Class

End Namespace
