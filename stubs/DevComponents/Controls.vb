' Stand-in for the DevComponents DotNetBar control suite: the input controls that Hosts Editor
' uses, on System.Windows.Forms. Styling members only hold their values.
Imports DevComponents.DotNetBar

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>
    ''' The small button at the right of a TextBoxX, shown by a label: under Mono a Button this
    ''' small draws no text.
    ''' </summary>
    Public Class InputButtonSettings
        Private ReadOnly button As New Label With {.Dock = DockStyle.Right, .Width = 36, .Visible = False, .BackColor = SystemColors.Control,
                                                   .BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.MiddleCenter}
        Private buttonVisible As Boolean

        Friend Sub New(owner As Control)
            owner.Controls.Add(button)
        End Sub

        Public Property Symbol As String
        Public Property SymbolColor As Color

        Public Property Text As String
            Get
                Return button.Text
            End Get
            Set(value As String)
                button.Text = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return button.Enabled
            End Get
            Set(value As Boolean)
                button.Enabled = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return buttonVisible
            End Get
            Set(value As Boolean)
                buttonVisible = value
                button.Visible = value
            End Set
        End Property
    End Class

    ''' <summary>A TextBox that shows WatermarkText while it is empty and has no focus.</summary>
    Public Class TextBoxX
        Inherits TextBox

        Private ReadOnly watermark As New Label With {.Dock = DockStyle.Fill, .ForeColor = SystemColors.GrayText}

        Public ReadOnly Property Border As New ElementStyle
        Public ReadOnly Property ButtonCustom As InputButtonSettings
        Public Property DisabledBackColor As Color
        ''' <summary>
        ''' Only held in this stub: Enter is not suppressed here. In TextBoxX, setting it stops the
        ''' beep that Enter makes in the box.
        ''' </summary>
        Public Property PreventEnterBeep As Boolean

        Public Sub New()
            ButtonCustom = New InputButtonSettings(Me)
            Controls.Add(watermark)
            AddHandler watermark.Click, Sub() Focus()
        End Sub

        Public Property WatermarkText As String
            Get
                Return watermark.Text
            End Get
            Set(value As String)
                watermark.Text = value
            End Set
        End Property

        Private Sub ShowWatermark()
            watermark.BackColor = BackColor
            watermark.Visible = Text = "" AndAlso Not Focused
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            ShowWatermark()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            watermark.Visible = False
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            ShowWatermark()
        End Sub
    End Class

    ''' <summary>A small control showing a help mark; the suite's symbol font is not here.</summary>
    Public Class SymbolBox
        Inherits Control

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        ''' <summary>
        ''' Never read in this stub: every box draws the same question mark whatever Symbol holds.
        ''' SymbolBox draws the symbol named here.
        ''' </summary>
        Public Property Symbol As String

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            e.Graphics.DrawEllipse(SystemPens.Highlight, 2, 2, Width - 5, Height - 5)
            TextRenderer.DrawText(e.Graphics, "?", Font, ClientRectangle, SystemColors.Highlight, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace
