' Stands in for the Infragistics controls: the shared Infragistics.Win types (appearances, enums,
' the draw-filter interface), UltraLabel and UltraProgressBar. Cosmetic settings are kept and ignored.
Option Infer On
Imports System.Collections.Generic
Imports System.ComponentModel

Namespace Global.Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum EmbeddableElementDisplayStyle
        [Default]
        Office2007
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Solid
        InsetSoft
    End Enum

    Public Enum GradientStyle
        [Default]
        None
        Vertical
        Horizontal
    End Enum

    Public Enum GradientAlignment
        [Default]
        Container
    End Enum

    Public Enum BackHatchStyle
        [Default]
        None
        NarrowHorizontal
    End Enum

    Public Enum HAlign
        [Default]
        Left
    End Enum

    Public Enum Alpha
        [Default]
        UseAlphaLevel
    End Enum

    <Flags>
    Public Enum DrawPhase
        None = 0
        BeforeDrawBorders = 1
        BeforeDrawImage = 2
        BeforeDrawFocus = 4
    End Enum

    Public Class Appearance
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BackGradientStyle As GradientStyle
        Public Property BackHatchStyle As BackHatchStyle
        Public Property BorderColor As Color
        Public Property ForeColor As Color
        Public Property TextHAlign As HAlign
        Public Property ThemedElementAlpha As Alpha
        Public Property Image As Object
        Public ReadOnly Property FontData As New FontData
    End Class

    Public Class FontData
        Public Property Bold As DefaultableBoolean
        Public Property Name As String
        Public Property SizeInPoints As Single
    End Class

    Public Class AppearancesSmall
        Public Property Appearance As Appearance
        Public Property ActiveAppearance As Appearance
    End Class

    ''' <summary>Draw filters are stored by the controls and never called.</summary>
    Public Interface IUIElementDrawFilter
        Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase
        Function DrawElement(drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean
    End Interface

    Public Class UIElement
        Public Property Rect As Rectangle
    End Class

    Public Structure UIElementDrawParams
        ''' <summary>
        ''' Element has no setter and is never assigned, so it is always Nothing in this stub,
        ''' unlike Infragistics, where it is the UI element being drawn.
        ''' </summary>
        Public ReadOnly Property Element As UIElement
        ''' <summary>
        ''' The body is empty, so nothing is painted in this stub, unlike Infragistics, where
        ''' DrawBorders draws the element's borders in the given style and sides.
        ''' </summary>
        Public Sub DrawBorders(borderStyle As UIElementBorderStyle, sides As Border3DSide, rect As Rectangle)
        End Sub
    End Structure

    ''' <summary>A list whose items are also found by key (case-insensitive); an unknown key throws.</summary>
    Public Class KeyedList(Of T)
        Inherits List(Of T)
        Private ReadOnly keyOf As Func(Of T, String), onAdd As Action(Of T)

        Public Sub New(keyOf As Func(Of T, String), Optional onAdd As Action(Of T) = Nothing)
            Me.keyOf = keyOf
            Me.onAdd = onAdd
        End Sub

        Default Public Overloads ReadOnly Property Item(key As String) As T
            Get
                For Each x In Me
                    If String.Equals(keyOf(x), key, StringComparison.OrdinalIgnoreCase) Then Return x
                Next
                Throw New KeyNotFoundException("Key not found: " & key)
            End Get
        End Property

        Public Shadows Sub AddRange(items As IEnumerable(Of T))
            MyBase.AddRange(items)
            If onAdd IsNot Nothing Then
                For Each x In items
                    onAdd(x)
                Next
            End If
        End Sub
    End Class

End Namespace

Namespace Global.Infragistics.Win.Misc

    Public Class UltraLabel
        Inherits Label
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Global.Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar
        Implements ISupportInitialize

        Public Property BorderStyle As Infragistics.Win.UIElementBorderStyle
        Public Property FillAppearance As Infragistics.Win.Appearance

        ''' <summary>Values outside Minimum..Maximum are clamped.</summary>
        Public Shadows Property Value As Integer
            Get
                Return MyBase.Value
            End Get
            Set(value As Integer)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
