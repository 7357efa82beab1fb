' Replacement of the Krypton toolkit (ComponentFactory.Krypton.Toolkit), written from the program's
' own calls: the palettes, their enums and the manager that picks the global one.

Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>
    ''' The palette of one control; Global follows the manager's palette.
    ''' </summary>
    Public Enum PaletteMode
        [Global]
        Office2007Blue
        Office2010Silver
    End Enum

    Public Enum PaletteModeManager
        Office2010Blue
        Office2010Silver
        Office2010Black
        Office2007Blue
        Office2007Silver
        Office2007Black
        SparkleBlue
        SparkleOrange
        SparklePurple
        ProfessionalOffice2003
        ProfessionalSystem
    End Enum

    Public Enum PaletteBackStyle
        PanelClient
        PanelLowProfile
        ControlClient
        GridHeaderColumnList
    End Enum

    Public Enum LabelStyle
        NormalControl
        NormalPanel
        TitleControl
        TitlePanel
        ItalicControl
        SuperTip
        ToolTip
    End Enum

    ''' <summary>
    ''' A control that takes its colours from the palette.
    ''' </summary>
    Friend Interface IPaletteControl
        Sub ApplyPalette()
    End Interface

    ''' <summary>
    ''' The colours of each palette, and the global palette that the manager sets.
    ''' </summary>
    Friend NotInheritable Class Palette

        Public Const Back As Integer = 0
        Public Const LowProfile As Integer = 1
        Public Const Header As Integer = 2
        Public Const Border As Integer = 3
        Public Const Text As Integer = 4
        Public Const ButtonBack As Integer = 5

        Public Shared GlobalMode As PaletteModeManager = PaletteModeManager.Office2010Blue

        ' Back, low profile, header, border, text and button colours, in the order of the enum.
        Private Shared ReadOnly Table As Integer()() = {
            New Integer() {&HCFDDEE, &HBBCEE6, &HE4ECF7, &H8DB2E3, &H1E395B, &HF0F5FB},
            New Integer() {&HE9EDF1, &HDDE2E8, &HF3F5F7, &HA5ACB5, &H3B3B3B, &HFAFAFA},
            New Integer() {&H838383, &H6B6B6B, &H4A4A4A, &H2B2B2B, &HF5F5F5, &HDDDDDD},
            New Integer() {&HBFDBFF, &HA5C8F5, &HD5E4F2, &H6593CF, &H15428B, &HDCE9F9},
            New Integer() {&HD0D4DD, &HBCC1CC, &HEBEEF4, &HA1A6B0, &H4C535C, &HF1F2F5},
            New Integer() {&H535353, &H3B3B3B, &H2F2F2F, &H1B1B1B, &HF0F0F0, &HDADADA},
            New Integer() {&H1F3A5C, &H16304D, &H2F5989, &HC1F33, &HFFFFFF, &HD8E6F5},
            New Integer() {&H7A3C0A, &H5E2E08, &HA8561A, &H3D1E04, &HFFFFFF, &HFBE1C8},
            New Integer() {&H4A2765, &H381D4D, &H6A4290, &H24123A, &HFFFFFF, &HE6D8F1},
            New Integer() {&HC3DAF9, &H9EBEF5, &HE3EFFF, &H2D96, &H0, &HFFFFFF}
        }

        ''' <summary>
        ''' One colour of the palette that a control with the given mode uses.
        ''' </summary>
        Public Shared Function Pick(ByVal mode As PaletteMode, ByVal index As Integer) As Color
            Dim manager As PaletteModeManager = GlobalMode
            If mode <> PaletteMode.Global Then manager = [Enum].Parse(GetType(PaletteModeManager), mode.ToString())
            If manager = PaletteModeManager.ProfessionalSystem Then
                Return {SystemColors.Control, SystemColors.ControlLight, SystemColors.ControlLightLight,
                        SystemColors.ControlDark, SystemColors.ControlText, SystemColors.Control}(index)
            End If
            Return Color.FromArgb(&HFF000000 Or Table(manager)(index))
        End Function

        Public Shared Function BackStyleColor(ByVal mode As PaletteMode, ByVal style As PaletteBackStyle) As Color
            Select Case style
                Case PaletteBackStyle.PanelLowProfile : Return Pick(mode, LowProfile)
                Case PaletteBackStyle.GridHeaderColumnList : Return Pick(mode, Header)
                Case PaletteBackStyle.ControlClient : Return Pick(mode, ButtonBack)
                Case Else : Return Pick(mode, Back)
            End Select
        End Function

        Public Shared Function LabelFont(ByVal style As LabelStyle) As Font
            Select Case style
                Case LabelStyle.TitleControl, LabelStyle.TitlePanel : Return New Font("Segoe UI", 12.0!, FontStyle.Bold)
                Case LabelStyle.ItalicControl : Return New Font("Segoe UI", 9.0!, FontStyle.Italic)
                Case LabelStyle.SuperTip, LabelStyle.ToolTip : Return New Font("Segoe UI", 9.0!, FontStyle.Bold)
                Case Else : Return New Font("Segoe UI", 9.0!)
            End Select
        End Function

        ''' <summary>
        ''' Gives every palette control under the given one its colours again.
        ''' </summary>
        Public Shared Sub Refresh(ByVal control As Control)
            If TypeOf control Is IPaletteControl Then DirectCast(control, IPaletteControl).ApplyPalette()
            For Each child As Control In control.Controls
                Refresh(child)
            Next
            control.Invalidate()
        End Sub

    End Class

    ''' <summary>
    ''' Sets the palette of every Krypton control that has no palette of its own.
    ''' </summary>
    Public Class KryptonManager
        Inherits System.ComponentModel.Component

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property GlobalPaletteMode As PaletteModeManager
            Get
                Return Palette.GlobalMode
            End Get
            Set(ByVal value As PaletteModeManager)
                Palette.GlobalMode = value
                For Each form As Form In Application.OpenForms
                    Palette.Refresh(form)
                Next
            End Set
        End Property

    End Class

End Namespace
