' Stands in for the Infragistics controls: UltraTabControl with its tabs and pages (namespaces
' Infragistics.Win.UltraWinTabControl and Infragistics.Win.UltraWinTabs). The control draws a row of
' tab headers and shows the selected tab's page below them; styles are kept and ignored.
Option Infer On
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Global.Infragistics.Win.UltraWinTabs

    ''' <summary>
    ''' Only two of the library's tab orientations are declared here; the real TabOrientation enum
    ''' also has values that place the headers on the bottom, left or right.
    ''' </summary>
    Public Enum TabOrientation
        [Default]
        TopLeft
    End Enum

    Public Enum TabLayoutStyle
        [Default]
        SingleRowSizeToFit
    End Enum

End Namespace

Namespace Global.Infragistics.Win.UltraWinTabControl

    Public Enum UltraTabControlStyle
        [Default]
        Flat
        VisualStudio2005
        Office2007Ribbon
        Office2010Ribbon
    End Enum

    Public Enum ViewStyle
        [Default]
        VisualStudio2003
    End Enum

    ''' <summary>
    ''' This stub's event args carry no data, unlike Infragistics, whose SelectedTabChangedEventArgs
    ''' exposes the newly selected tab and the tab that was selected before it.
    ''' </summary>
    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    Public Class UltraTab
        Private txt As String, shown As Boolean = True
        Friend Owner As UltraTabControl
        Public Property Key As String
        Public Property TabPage As UltraTabPageControl

        Public Property Text As String
            Get
                Return txt
            End Get
            Set(value As String)
                txt = value
                Owner?.Invalidate()
            End Set
        End Property

        ''' <summary>A hidden tab loses its header; if it was selected, the first visible tab is selected.</summary>
        Public Property Visible As Boolean
            Get
                Return shown
            End Get
            Set(value As Boolean)
                shown = value
                Owner?.TabsChanged()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedTab Is Me
            End Get
            Set(value As Boolean)
                If value Then Owner.SelectedTab = Me
            End Set
        End Property
    End Class

    Public Class UltraTabControl
        Inherits Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 21
        Private sel As UltraTab, sharedPage As UltraTabSharedControlsPage
        Public ReadOnly Property Tabs As KeyedList(Of UltraTab)
        Public ReadOnly Property ActiveTabAppearance As New Appearance
        Public ReadOnly Property HotTrackAppearance As New Appearance
        Public ReadOnly Property TabHeaderAreaAppearance As New Appearance
        Public Property Appearance As Appearance
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property Style As UltraTabControlStyle
        Public Property ViewStyle As ViewStyle
        Public Property UseHotTracking As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        ''' <summary>
        ''' The value is stored but never read, so the headers are always drawn in one row along the
        ''' top, whereas Infragistics lays the headers out on the side this property names.
        ''' </summary>
        Public Property TabOrientation As UltraWinTabs.TabOrientation
        Public Property TabLayoutStyle As UltraWinTabs.TabLayoutStyle

        Public Event SelectedTabChanged(sender As Object, e As SelectedTabChangedEventArgs)

        Public Sub New()
            Tabs = New KeyedList(Of UltraTab)(Function(t) t.Key, AddressOf Adopt)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Private Sub Adopt(t As UltraTab)
            t.Owner = Me
            TabsChanged()
        End Sub

        Public Property SharedControlsPage As UltraTabSharedControlsPage
            Get
                Return sharedPage
            End Get
            Set(value As UltraTabSharedControlsPage)
                sharedPage = value
                If value IsNot Nothing Then value.Visible = False
            End Set
        End Property

        Public Property SelectedTab As UltraTab
            Get
                If sel Is Nothing Then TabsChanged()
                Return sel
            End Get
            Set(value As UltraTab)
                If value Is sel Then Return
                sel = value
                ShowPage()
                RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs())
            End Set
        End Property

        ' Without a selection (as after the designer adds the tabs), the first visible tab is taken
        ' silently; a hidden selected tab gives way to the first visible one.
        Friend Sub TabsChanged()
            Dim first = Tabs.Find(Function(t) t.Visible)
            If sel Is Nothing Then
                sel = first
                ShowPage()
            ElseIf Not sel.Visible AndAlso first IsNot Nothing Then
                SelectedTab = first
            End If
            Invalidate()
        End Sub

        Private Sub ShowPage()
            For Each t In Tabs
                If t.TabPage IsNot Nothing Then t.TabPage.Visible = t Is sel
            Next
            PerformLayout()
            Invalidate()
        End Sub

        Private Function HeaderRects() As List(Of KeyValuePair(Of UltraTab, Rectangle))
            Dim r As New List(Of KeyValuePair(Of UltraTab, Rectangle)), x = 0
            For Each t In Tabs
                If Not t.Visible Then Continue For
                Dim w = TextRenderer.MeasureText(If(t.Text, ""), Font).Width + 12
                r.Add(New KeyValuePair(Of UltraTab, Rectangle)(t, New Rectangle(x, 0, w, HeaderHeight)))
                x += w
            Next
            Return r
        End Function

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If sel Is Nothing Then TabsChanged()
            For Each t In Tabs
                If t.TabPage IsNot Nothing Then t.TabPage.SetBounds(1, HeaderHeight, Width - 2, Height - HeaderHeight - 1)
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.DrawRectangle(SystemPens.ControlDark, 0, HeaderHeight - 1, Width - 1, Height - HeaderHeight)
            For Each h In HeaderRects()
                Dim rc = h.Value
                If h.Key Is sel Then
                    g.FillRectangle(SystemBrushes.Window, rc)
                Else
                    rc.Inflate(0, -2)
                    rc.Offset(0, 2)
                End If
                g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                TextRenderer.DrawText(g, h.Key.Text, Font, rc, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For Each h In HeaderRects()
                If h.Value.Contains(e.Location) Then SelectedTab = h.Key
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
