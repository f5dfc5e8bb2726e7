' Stands in for the Infragistics controls: UltraExplorerBar (namespace
' Infragistics.Win.UltraWinExplorerBar), drawn as a list bar: the group headers, with the items of
' the selected group under its header. Clicking an item raises ItemClick; styles are kept and ignored.
Option Infer On
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Global.Infragistics.Win.UltraWinExplorerBar

    Public Enum UltraExplorerBarStyle
        [Default]
        Listbar
    End Enum

    Public Enum UltraExplorerBarViewStyle
        [Default]
        XPExplorerBar
    End Enum

    Public Class ItemSettings
        Public ReadOnly Property AppearancesSmall As New AppearancesSmall
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As UltraExplorerBarItem
        Public Sub New(item As UltraExplorerBarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class ExplorerBarEventManager
        Public Property AllEventsEnabled As Boolean = True
    End Class

    Public Class UltraExplorerBarItem
        Private txt As String
        Friend Group As UltraExplorerBarGroup
        Public Property Key As String
        Public Property ToolTipText As String
        Public Property Checked As Boolean
        Public ReadOnly Property Settings As New ItemSettings

        Public Property Text As String
            Get
                Return txt
            End Get
            Set(value As String)
                txt = value
                Group?.Bar?.Invalidate()
            End Set
        End Property

        ''' <summary>The active item is highlighted.</summary>
        Public Property Active As Boolean
            Get
                Return Group?.Bar?.ActiveItem Is Me
            End Get
            Set(value As Boolean)
                If value Then Group.Bar.ActiveItem = Me
                Group.Bar.Invalidate()
            End Set
        End Property
    End Class

    Public Class UltraExplorerBarGroup
        Friend Bar As UltraExplorerBar
        Public Property Key As String
        Public Property Text As String
        Public Property Expanded As Boolean
        Public Property Active As Boolean
        Public ReadOnly Property Items As New KeyedList(Of UltraExplorerBarItem)(Function(i) i.Key, Sub(i) i.Group = Me)

        ''' <summary>The selected group shows its items.</summary>
        Public Property Selected As Boolean
            Get
                Return Bar?.SelectedGroup Is Me
            End Get
            Set(value As Boolean)
                If value Then Bar.SelectedGroup = Me
                Bar.Invalidate()
            End Set
        End Property
    End Class

    Public Class UltraExplorerBar
        Inherits Control
        Implements ISupportInitialize

        Private Const RowHeight As Integer = 24
        Private ReadOnly tip As New ToolTip()
        Private group As UltraExplorerBarGroup
        Friend ActiveItem As UltraExplorerBarItem
        Public ReadOnly Property Groups As KeyedList(Of UltraExplorerBarGroup)
        Public ReadOnly Property EventManager As New ExplorerBarEventManager
        Public Property ImageSizeSmall As Size
        Public Property ShowDefaultContextMenu As Boolean
        Public Property Style As UltraExplorerBarStyle
        Public Property ViewStyle As UltraExplorerBarViewStyle

        Public Event ItemClick(sender As Object, e As ItemEventArgs)

        Public Sub New()
            Groups = New KeyedList(Of UltraExplorerBarGroup)(Function(g) g.Key, Sub(g) g.Bar = Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = SystemColors.Window
        End Sub

        Friend Property SelectedGroup As UltraExplorerBarGroup
            Get
                Return If(group, If(Groups.Count > 0, Groups(0), Nothing))
            End Get
            Set(value As UltraExplorerBarGroup)
                group = value
            End Set
        End Property

        ''' <summary>The item with this key in any group, or Nothing.</summary>
        Public Function GetItemByKey(key As String) As UltraExplorerBarItem
            For Each g In Groups
                Dim i = g.Items.Find(Function(x) String.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase))
                If i IsNot Nothing Then Return i
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' BeginUpdate does nothing in this stub, unlike Infragistics, where painting is held back
        ''' until EndUpdate. Here EndUpdate only repaints.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            Invalidate()
        End Sub

        ' Each row: a group header, or an item of the selected group.
        Private Function RowsShown() As List(Of Object)
            Dim r As New List(Of Object)
            For Each g In Groups
                r.Add(g)
                If g Is SelectedGroup Then r.AddRange(g.Items)
            Next
            Return r
        End Function

        Private Function RowAt(y As Integer) As Object
            Dim r = RowsShown(), i = y \ RowHeight
            Return If(i < r.Count, r(i), Nothing)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim y = 0
            For Each o In RowsShown()
                Dim rc As New Rectangle(0, y, Width - 1, RowHeight - 1)
                Dim g = TryCast(o, UltraExplorerBarGroup)
                If g IsNot Nothing Then
                    e.Graphics.FillRectangle(SystemBrushes.Control, rc)
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, rc)
                    Using bold As New Font(Font, FontStyle.Bold)
                        TextRenderer.DrawText(e.Graphics, g.Text, bold, rc, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                    End Using
                Else
                    If o Is ActiveItem Then e.Graphics.FillRectangle(Brushes.PaleGoldenrod, rc)
                    rc.X += 12
                    TextRenderer.DrawText(e.Graphics, DirectCast(o, UltraExplorerBarItem).Text, Font, rc, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                End If
                y += RowHeight
            Next
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim text = TryCast(RowAt(e.Y), UltraExplorerBarItem)?.ToolTipText
            If tip.GetToolTip(Me) <> If(text, "") Then tip.SetToolTip(Me, text)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim o = RowAt(e.Y)
            If TypeOf o Is UltraExplorerBarGroup Then
                SelectedGroup = DirectCast(o, UltraExplorerBarGroup)
            ElseIf TypeOf o Is UltraExplorerBarItem Then
                ActiveItem = DirectCast(o, UltraExplorerBarItem)
                If EventManager.AllEventsEnabled Then RaiseEvent ItemClick(Me, New ItemEventArgs(ActiveItem))
            End If
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
