' Stands in for the Infragistics controls: UltraToolbarsManager and its tools (namespace
' Infragistics.Win.UltraWinToolbars). The designer's tool tree becomes a WinForms menu bar in the
' dock area of its position and context menus for SetContextMenuUltra. Root tools (manager.Tools)
' carry the shared caption; the tools placed in menus refer to them by key.
Option Infer On
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Global.Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
        Floating
    End Enum

    Public Enum MenuAnimationStyle
        [Default]
        Fade
    End Enum

    Public Enum RuntimeCustomizationOptions
        [Default]
        None
    End Enum

    ''' <summary>
    ''' Only two styles are declared; the library's ToolbarStyle has many more, and in this stub the
    ''' Style property changes nothing because every bar is a plain MenuStrip.
    ''' </summary>
    Public Enum ToolbarStyle
        [Default]
        Office2007
    End Enum

    Public Class SharedProps
        Public Property Caption As String
        Public Property Category As String
        Public ReadOnly Property AppearancesSmall As New AppearancesSmall
    End Class

    Public Class InstanceProps
        Public Property IsFirstInGroup As Boolean
        Public Property Visible As DefaultableBoolean
    End Class

    Public Class ToolBase
        Public ReadOnly Property Key As String
        Public ReadOnly Property SharedProps As New SharedProps
        Public ReadOnly Property InstanceProps As New InstanceProps
        Public Sub New(key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class ButtonTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class PopupMenuTool
        Inherits ToolBase
        Public ReadOnly Property Tools As New List(Of ToolBase)
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class UltraToolbar
        Public ReadOnly Property Key As String
        Public ReadOnly Property NonInheritedTools As New List(Of ToolBase)
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public Property DockedPosition As DockedPosition
        Public Property FloatingLocation As Point
        Public Property FloatingSize As Size
        Public Property IsMainMenuBar As Boolean
        Public Property Text As String
        Public Property Visible As Boolean = True
        Public Sub New(key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class RibbonTab
        Public ReadOnly Property Key As String
        Public Property Caption As String
        Public Sub New(key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class Ribbon
        Public Property Visible As Boolean
        Public ReadOnly Property NonInheritedRibbonTabs As New List(Of RibbonTab)
    End Class

    ''' <summary>
    ''' The bars built here are fixed MenuStrips, so none of these Allow settings has any effect,
    ''' while in Infragistics they decide whether users may customize, hide, float or dock toolbars
    ''' on each edge.
    ''' </summary>
    Public Class ToolbarSettings
        Public Property AllowCustomize As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property AllowDockLeft As DefaultableBoolean
        Public Property AllowDockRight As DefaultableBoolean
        Public Property AllowDockTop As DefaultableBoolean
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowHiding As DefaultableBoolean
    End Class

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As ToolBase
        Public Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
    End Class

    ''' <summary>An edge of the form; the manager puts the visible toolbars docked there into it as a menu bar.</summary>
    Public Class UltraToolbarsDockArea
        Inherits Control
        Private Shared ReadOnly Docks As DockStyle() = {DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right, DockStyle.None}
        Private pos As DockedPosition, manager As UltraToolbarsManager

        Public Property DockedPosition As DockedPosition
            Get
                Return pos
            End Get
            Set(value As DockedPosition)
                pos = value
                Dock = Docks(value)
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return manager
            End Get
            Set(value As UltraToolbarsManager)
                manager = value
                value.Areas.Add(Me)
            End Set
        End Property
    End Class

    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Private isOn As Boolean = True
        Friend ReadOnly Areas As New List(Of UltraToolbarsDockArea)
        Private ReadOnly bars As New List(Of MenuStrip)
        Public ReadOnly Property Tools As New KeyedList(Of ToolBase)(Function(t) t.Key)
        Public ReadOnly Property Toolbars As New List(Of UltraToolbar)
        ''' <summary>
        ''' Setting Ribbon.Visible shows nothing in this stub, since EndInit reads only Toolbars,
        ''' whereas Infragistics draws a ribbon with these tabs at the top of the form.
        ''' </summary>
        Public ReadOnly Property Ribbon As New Ribbon
        Public ReadOnly Property ToolbarSettings As New ToolbarSettings
        Public Property DesignerFlags As Integer
        Public Property DockWithinContainer As Control
        Public Property DockWithinContainerBaseType As Type
        Public Property ImageSizeSmall As Size
        Public Property MenuAnimationStyle As MenuAnimationStyle
        Public Property Office2007UICompatibility As Boolean
        Public Property RuntimeCustomizationOptions As RuntimeCustomizationOptions
        Public Property ShowFullMenusDelay As Integer
        Public Property Style As ToolbarStyle

        Public Event ToolClick(sender As Object, e As ToolClickEventArgs)

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>False disables the menu bars and context menus.</summary>
        Public Property Enabled As Boolean
            Get
                Return isOn
            End Get
            Set(value As Boolean)
                isOn = value
                For Each b In bars
                    b.Enabled = value
                Next
            End Set
        End Property

        ''' <summary>
        ''' BeginUpdate and EndUpdate are empty here; in Infragistics they hold back the manager's
        ''' repainting and updates between the two calls.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub
        Public Sub EndUpdate()
        End Sub

        ''' <summary>The control's context menu shows the items of the root popup menu tool with this key.</summary>
        Public Sub SetContextMenuUltra(control As Control, key As String)
            Dim menu As New ContextMenuStrip()
            menu.Items.Add(key)
            AddHandler menu.Opening, Sub(s, e)
                                         Fill(menu.Items, DirectCast(Tools(key), PopupMenuTool).Tools)
                                         e.Cancel = Not isOn OrElse menu.Items.Count = 0
                                     End Sub
            control.ContextMenuStrip = menu
        End Sub

        Private Function Caption(tool As ToolBase) As String
            Dim root = Tools.Find(Function(t) t.Key = tool.Key)
            Return If(root?.SharedProps.Caption, If(tool.SharedProps.Caption, tool.Key))
        End Function

        ' Menu items are rebuilt each time a menu opens, so captions set in code show at once.
        Private Sub Fill(items As ToolStripItemCollection, tools As List(Of ToolBase))
            items.Clear()
            For Each t In tools
                If t.InstanceProps.Visible = DefaultableBoolean.False Then Continue For
                If t.InstanceProps.IsFirstInGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator())
                items.Add(MakeItem(t))
            Next
        End Sub

        Private Function MakeItem(tool As ToolBase) As ToolStripMenuItem
            Dim item As New ToolStripMenuItem(Caption(tool))
            Dim popup = TryCast(Tools.Find(Function(t) t.Key = tool.Key), PopupMenuTool)
            If popup Is Nothing Then popup = TryCast(tool, PopupMenuTool)
            If popup Is Nothing Then
                AddHandler item.Click, Sub() RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
            Else
                Fill(item.DropDownItems, popup.Tools)
                AddHandler item.DropDownOpening, Sub() Fill(item.DropDownItems, popup.Tools)
            End If
            Return item
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Builds the menu bars, once the designer has given the tools, toolbars and dock areas.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each area In Areas
                For Each bar In Toolbars
                    If Not bar.Visible OrElse bar.DockedPosition <> area.DockedPosition Then Continue For
                    Dim strip As New MenuStrip With {.Dock = DockStyle.Fill, .Enabled = isOn}
                    For Each t In bar.NonInheritedTools
                        strip.Items.Add(MakeItem(t))
                    Next
                    bars.Add(strip)
                    area.Controls.Add(strip)
                    If area.Dock = DockStyle.Top OrElse area.Dock = DockStyle.Bottom Then area.Height = strip.PreferredSize.Height
                Next
            Next
        End Sub
    End Class

End Namespace
