' Replacement of the Krypton toolkit (ComponentFactory.Krypton.Toolkit), written from the program's
' own calls: the form and the controls, drawn with the colours of the palette.

Imports System.ComponentModel

Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>
    ''' The texts and image that a control shows; each change is handed to the control.
    ''' </summary>
    Public Class ContentValues

        Private ReadOnly Changed As Action
        Private _Text As String = ""
        Private _ExtraText As String = ""
        Private _Heading As String = ""
        Private _Description As String = ""
        Private _Image As Image

        Friend Sub New(ByVal changed As Action)
            Me.Changed = changed
        End Sub

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(ByVal value As String)
                _Text = value : Changed()
            End Set
        End Property

        Public Property ExtraText As String
            Get
                Return _ExtraText
            End Get
            Set(ByVal value As String)
                _ExtraText = value : Changed()
            End Set
        End Property

        Public Property Heading As String
            Get
                Return _Heading
            End Get
            Set(ByVal value As String)
                _Heading = value : Changed()
            End Set
        End Property

        Public Property Description As String
            Get
                Return _Description
            End Get
            Set(ByVal value As String)
                _Description = value : Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _Image
            End Get
            Set(ByVal value As Image)
                _Image = value : Changed()
            End Set
        End Property

        ''' <summary>
        ''' Images of the checked states, which these controls never reach; they are only kept.
        ''' </summary>
        Public ReadOnly Property ImageStates As New ImageStates

    End Class

    Public Class ImageStates
        Public Property ImageCheckedNormal As Image
        Public Property ImageCheckedPressed As Image
        Public Property ImageCheckedTracking As Image
    End Class

    ''' <summary>
    ''' Lays out an image and texts from left to right, vertically centred.
    ''' </summary>
    Friend Module ContentPainter

        Private Const Gap As Integer = 3

        Public Function Measure(ByVal image As Image, ByVal texts As String(), ByVal fonts As Font()) As Size
            Dim width As Integer = Gap, height As Integer = 0
            If image IsNot Nothing Then width += image.Width + Gap : height = image.Height
            For i As Integer = 0 To texts.Length - 1
                If String.IsNullOrEmpty(texts(i)) Then Continue For
                Dim size As Size = TextRenderer.MeasureText(texts(i), fonts(i))
                width += size.Width + Gap
                height = Math.Max(height, size.Height)
            Next
            Return New Size(width, height + 2 * Gap)
        End Function

        Public Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal image As Image, ByVal texts As String(), ByVal fonts As Font(), ByVal color As Color)
            Dim x As Integer = bounds.X + Gap
            If image IsNot Nothing Then
                g.DrawImage(image, x, bounds.Y + (bounds.Height - image.Height) \ 2, image.Width, image.Height)
                x += image.Width + Gap
            End If
            For i As Integer = 0 To texts.Length - 1
                If String.IsNullOrEmpty(texts(i)) Then Continue For
                Dim size As Size = TextRenderer.MeasureText(texts(i), fonts(i))
                TextRenderer.DrawText(g, texts(i), fonts(i), New Point(x, bounds.Y + (bounds.Height - size.Height) \ 2), color)
                x += size.Width + Gap
            Next
        End Sub

    End Module

    Public Class KryptonForm
        Inherits Form
        Implements IPaletteControl

        Friend Sub ApplyPalette() Implements IPaletteControl.ApplyPalette
            BackColor = Palette.Pick(PaletteMode.Global, Palette.Back)
        End Sub

        ''' <summary>
        ''' The Load handlers run first, so a palette that they choose is already the one shown.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Palette.Refresh(Me)
        End Sub

        ''' <summary>
        ''' Mono raises Shown even for a form that closed while it loaded; Windows Forms does not.
        ''' </summary>
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            If Not IsDisposed Then MyBase.OnShown(e)
        End Sub

    End Class

    Public Class KryptonPanel
        Inherits Panel
        Implements ISupportInitialize, IPaletteControl

        Private _PanelBackStyle As PaletteBackStyle = PaletteBackStyle.PanelClient
        Private _PaletteMode As PaletteMode = PaletteMode.Global

        Public Property PanelBackStyle As PaletteBackStyle
            Get
                Return _PanelBackStyle
            End Get
            Set(ByVal value As PaletteBackStyle)
                _PanelBackStyle = value : ApplyPalette()
            End Set
        End Property

        Public Property PaletteMode As PaletteMode
            Get
                Return _PaletteMode
            End Get
            Set(ByVal value As PaletteMode)
                _PaletteMode = value : ApplyPalette()
            End Set
        End Property

        Friend Sub ApplyPalette() Implements IPaletteControl.ApplyPalette
            BackColor = Palette.BackStyleColor(_PaletteMode, _PanelBackStyle)
            ForeColor = Palette.Pick(_PaletteMode, Palette.Text)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class KryptonButton
        Inherits Button
        Implements IPaletteControl

        Public ReadOnly Property Values As ContentValues

        Public Sub New()
            Values = New ContentValues(AddressOf ContentChanged)
            FlatStyle = FlatStyle.Flat
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public Overrides Property Text As String
            Get
                Return Values.Text
            End Get
            Set(ByVal value As String)
                Values.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Only the text and image reach the button, so ExtraText is kept but never shown, whereas
        ''' the Krypton button displays its extra text after the text.
        ''' </summary>
        Private Sub ContentChanged()
            MyBase.Text = Values.Text
            Image = Values.Image
        End Sub

        Friend Sub ApplyPalette() Implements IPaletteControl.ApplyPalette
            BackColor = Palette.Pick(PaletteMode.Global, Palette.ButtonBack)
            FlatAppearance.BorderColor = Palette.Pick(PaletteMode.Global, Palette.Border)
            ' The text keeps the system control-text colour whatever palette is active, whereas
            ' Krypton takes a button's text colour from the palette.
            ForeColor = SystemColors.ControlText
        End Sub

    End Class

    ''' <summary>
    ''' Shows the image, the text in the font of the label style and the extra text; sizes itself
    ''' to them.
    ''' </summary>
    Public Class KryptonLabel
        Inherits Control
        Implements IPaletteControl

        Private _LabelStyle As LabelStyle = LabelStyle.NormalControl
        Private _PaletteMode As PaletteMode = PaletteMode.Global

        Public ReadOnly Property Values As ContentValues

        Public Sub New()
            Values = New ContentValues(AddressOf ContentChanged)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
            AutoSize = True
            Font = StyleFont()
        End Sub

        Public Overrides Property Text As String
            Get
                Return Values.Text
            End Get
            Set(ByVal value As String)
                Values.Text = value
            End Set
        End Property

        Public Property LabelStyle As LabelStyle
            Get
                Return _LabelStyle
            End Get
            Set(ByVal value As LabelStyle)
                _LabelStyle = value
                Font = StyleFont()
                ContentChanged()
            End Set
        End Property

        Public Property PaletteMode As PaletteMode
            Get
                Return _PaletteMode
            End Get
            Set(ByVal value As PaletteMode)
                _PaletteMode = value : ApplyPalette()
            End Set
        End Property

        Protected Overridable Function StyleFont() As Font
            Return Palette.LabelFont(_LabelStyle)
        End Function

        Private Function Fonts() As Font()
            Return {Font, Palette.LabelFont(LabelStyle.NormalControl)}
        End Function

        Private Sub ContentChanged()
            If AutoSize Then Size = GetPreferredSize(Size.Empty)
            Invalidate()
        End Sub

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return ContentPainter.Measure(Values.Image, {Values.Text, Values.ExtraText}, Fonts())
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ContentPainter.Paint(e.Graphics, ClientRectangle, Values.Image, {Values.Text, Values.ExtraText}, Fonts(), ForeColor)
        End Sub

        Friend Sub ApplyPalette() Implements IPaletteControl.ApplyPalette
            ForeColor = Palette.Pick(_PaletteMode, Palette.Text)
        End Sub

    End Class

    Public Class KryptonLinkLabel
        Inherits KryptonLabel

        Public Event LinkClicked As EventHandler

        Public Sub New()
            Cursor = Cursors.Hand
        End Sub

        Protected Overrides Function StyleFont() As Font
            Return New Font(MyBase.StyleFont(), FontStyle.Underline)
        End Function

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent LinkClicked(Me, EventArgs.Empty)
        End Sub

    End Class

    ''' <summary>
    ''' A label whose text wraps within its width.
    ''' </summary>
    Public Class KryptonWrapLabel
        Inherits Label
        Implements IPaletteControl

        Public Sub New()
            AutoSize = False
            BackColor = Color.Transparent
        End Sub

        Friend Sub ApplyPalette() Implements IPaletteControl.ApplyPalette
            ForeColor = Palette.Pick(PaletteMode.Global, Palette.Text)
        End Sub

    End Class

    ''' <summary>
    ''' A bar with an image, a bold heading and a description.
    ''' </summary>
    Public Class KryptonHeader
        Inherits Control
        Implements IPaletteControl

        Private ReadOnly HeadingFont As New Font("Segoe UI", 9.75!, FontStyle.Bold)

        Public ReadOnly Property Values As ContentValues

        Public Sub New()
            Values = New ContentValues(AddressOf Invalidate)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            Using pen As New Pen(Palette.Pick(PaletteMode.Global, Palette.Border))
                e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
            ContentPainter.Paint(e.Graphics, ClientRectangle, Values.Image, {Values.Heading, Values.Description}, {HeadingFont, Font}, ForeColor)
        End Sub

        Friend Sub ApplyPalette() Implements IPaletteControl.ApplyPalette
            BackColor = Palette.Pick(PaletteMode.Global, Palette.Header)
            ForeColor = Palette.Pick(PaletteMode.Global, Palette.Text)
        End Sub

    End Class

    ''' <summary>
    ''' A border with the heading as caption around a panel that holds the content.
    ''' </summary>
    Public Class KryptonGroupBox
        Inherits Control
        Implements ISupportInitialize, IPaletteControl

        Private _CaptionStyle As LabelStyle
        Private CaptionFont As Font
        Private _GroupBackStyle As PaletteBackStyle = PaletteBackStyle.PanelClient

        Public ReadOnly Property Panel As New KryptonPanel
        Public ReadOnly Property Values As ContentValues

        ''' <summary>
        ''' How far the caption reaches over the border; only kept.
        ''' </summary>
        Public Property CaptionOverlap As Double

        Public Sub New()
            Values = New ContentValues(AddressOf Invalidate)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Controls.Add(Panel)
            CaptionStyle = LabelStyle.NormalControl
        End Sub

        Public Property CaptionStyle As LabelStyle
            Get
                Return _CaptionStyle
            End Get
            Set(ByVal value As LabelStyle)
                _CaptionStyle = value
                CaptionFont = Palette.LabelFont(value)
                PlacePanel()
            End Set
        End Property

        Public Property GroupBackStyle As PaletteBackStyle
            Get
                Return _GroupBackStyle
            End Get
            Set(ByVal value As PaletteBackStyle)
                _GroupBackStyle = value : ApplyPalette()
            End Set
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return CaptionFont.Height + 4
            End Get
        End Property

        ''' <summary>
        ''' The panel is placed at each change of size, which comes even while the layout is
        ''' suspended, so that the content anchored in it keeps its distances to the edges.
        ''' </summary>
        Private Sub PlacePanel()
            Panel.SetBounds(1, CaptionHeight, Math.Max(0, Width - 2), Math.Max(0, Height - CaptionHeight - 1))
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            PlacePanel()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            Using pen As New Pen(Palette.Pick(PaletteMode.Global, Palette.Border))
                e.Graphics.DrawRectangle(pen, 0, CaptionHeight - 1, Width - 1, Height - CaptionHeight)
            End Using
            ' Only the heading is drawn, so an image or description set on the caption is kept but
            ' not painted, whereas Krypton's group box shows them in its caption.
            TextRenderer.DrawText(e.Graphics, Values.Heading, CaptionFont, New Point(6, 1), ForeColor)
        End Sub

        Friend Sub ApplyPalette() Implements IPaletteControl.ApplyPalette
            BackColor = Palette.BackStyleColor(PaletteMode.Global, _GroupBackStyle)
            ForeColor = Palette.Pick(PaletteMode.Global, Palette.Text)
            Panel.PanelBackStyle = _GroupBackStyle
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>
    ''' A line in the border colour.
    ''' </summary>
    Public Class KryptonBorderEdge
        Inherits Control
        Implements IPaletteControl

        ''' <summary>
        ''' Only kept: the edge takes the size that its docking gives it.
        ''' </summary>
        Public Property AutoSizeMode As AutoSizeMode

        Friend Sub ApplyPalette() Implements IPaletteControl.ApplyPalette
            BackColor = Palette.Pick(PaletteMode.Global, Palette.Border)
        End Sub

    End Class

End Namespace
