' Stands in for the Infragistics controls: UltraGrid, UltraCombo and UltraDropDown (namespace
' Infragistics.Win.UltraWinGrid), bound to a DataTable and shown through a WinForms DataGridView.
' Each control keeps its own DataView, so sorting one leaves the others sharing the table alone.
Option Infer On
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Global.Infragistics.Win.UltraWinGrid

    Public Enum SortIndicator
        None
        Ascending
        Descending
    End Enum

    Public Enum ColumnStyle
        [Default]
        CheckBox
    End Enum

    Public Enum SelectType
        [Default]
        None
        [Single]
    End Enum

    Public Enum CellClickAction
        [Default]
        RowSelect
    End Enum

    Public Enum AutoFitStyle
        None
        ResizeAllColumns
    End Enum

    Public Enum HeaderClickAction
        [Default]
        SortSingle
        SortMulti
    End Enum

    Public Enum AllowAddNew
        [Default]
        No
    End Enum

    Public Enum AllowColSizing
        [Default]
        Free
    End Enum

    Public Enum UltraComboAction
        Dropdown
        CloseDropdown
    End Enum

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public ReadOnly Property Layout As UltraGridLayout
        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
    End Class

    Public Class FilterCellValueChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class CellUIElement
        Inherits UIElement
    End Class

    ''' <summary>The grids are always read-only with whole-row selection, which is all the program asks of these settings.</summary>
    Public Class UltraGridOverride
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowColSizing As AllowColSizing
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CellClickAction As CellClickAction
        Public Property DefaultRowHeight As Integer
        Public Property HeaderClickAction As HeaderClickAction
        Public Property MinRowHeight As Integer
        Public Property RowSelectors As DefaultableBoolean
        Public Property SelectTypeCell As SelectType
        Public Property SelectTypeCol As SelectType
        Public Property SelectTypeRow As SelectType
        Public ReadOnly Property CellAppearance As New Appearance
        Public ReadOnly Property EditCellAppearance As New Appearance
        Public ReadOnly Property HeaderAppearance As New Appearance
        Public ReadOnly Property RowAlternateAppearance As New Appearance
        Public ReadOnly Property RowAppearance As New Appearance
        Public ReadOnly Property RowSelectorAppearance As New Appearance
        Public ReadOnly Property SelectedRowAppearance As New Appearance
    End Class

    Public Class UltraGridLayout
        Private ReadOnly owner As UltraGridBase
        Private fit As AutoFitStyle
        Public Property Appearance As New Appearance
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property Bands As BandsCollection

        Friend Sub New(owner As UltraGridBase)
            Me.owner = owner
            Bands = New BandsCollection()
        End Sub

        Public Property AutoFitStyle As AutoFitStyle
            Get
                Return fit
            End Get
            Set(value As AutoFitStyle)
                fit = value
                owner.List.AutoSizeColumnsMode = If(value = AutoFitStyle.ResizeAllColumns, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property
    End Class

    ''' <summary>The bound table gives one band, Bands(0).</summary>
    Public Class BandsCollection
        Friend ReadOnly Band As New UltraGridBand
        Default Public ReadOnly Property Item(index As Integer) As UltraGridBand
            Get
                ' Infragistics gives a band for each child relation of the bound source. This stub
                ' has only band 0, and any other index throws ArgumentOutOfRangeException.
                If index <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return Band
            End Get
        End Property
    End Class

    Public Class UltraGridBand
        Public ReadOnly Property Columns As New KeyedList(Of UltraGridColumn)(Function(c) c.Key)
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property UseRowLayout As Boolean
    End Class

    ''' <summary>One column of the bound table, kept in the owner's DataGridView column.</summary>
    Public Class UltraGridColumn
        Private ReadOnly owner As UltraGridBase
        Private sort As SortIndicator
        Friend ReadOnly Col As DataGridViewColumn
        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As ColumnHeader
        Public Property ValueList As UltraDropDown

        Friend Sub New(owner As UltraGridBase, col As DataGridViewColumn)
            Me.owner = owner
            Me.Col = col
            Key = col.Name
            col.Tag = Me
            Header = New ColumnHeader(Me)
        End Sub

        Public Property Width As Integer
            Get
                Return Col.Width
            End Get
            Set(value As Integer)
                ' The grid takes any width; DataGridView refuses one below its minimum (5 by default).
                If value < Col.MinimumWidth Then Col.MinimumWidth = Math.Max(2, value)
                Col.Width = Math.Max(2, value)
            End Set
        End Property

        Public Property Hidden As Boolean
            Get
                Return Not Col.Visible
            End Get
            Set(value As Boolean)
                Col.Visible = Not value
            End Set
        End Property

        Public Property Format As String
            Get
                Return Col.DefaultCellStyle.Format
            End Get
            Set(value As String)
                Col.DefaultCellStyle.Format = value
            End Set
        End Property

        ''' <summary>CheckBox draws the cell as a check box (0/-1, False/True).</summary>
        Public Property Style As ColumnStyle

        ''' <summary>Ascending or Descending sorts the owner's rows by this column.</summary>
        Public Property SortIndicator As SortIndicator
            Get
                Return sort
            End Get
            Set(value As SortIndicator)
                sort = value
                ' Only one sort is kept: setting any column's indicator replaces View.Sort
                ' outright, and None clears it whichever column set it. Other columns'
                ' SortIndicator values are left as they were. Infragistics instead tracks the
                ' sorted columns in the band's SortedColumns.
                If owner.View IsNot Nothing Then owner.View.Sort = If(value = SortIndicator.None, "", "[" & Key & "]" & If(value = SortIndicator.Descending, " DESC", ""))
            End Set
        End Property
    End Class

    Public Class ColumnHeader
        Private ReadOnly column As UltraGridColumn
        Public ReadOnly Property Appearance As New Appearance
        Friend Sub New(column As UltraGridColumn)
            Me.column = column
        End Sub
        Public Property Caption As String
            Get
                Return column.Col.HeaderText
            End Get
            Set(value As String)
                column.Col.HeaderText = value
            End Set
        End Property
    End Class

    ''' <summary>What UltraGrid, UltraCombo and UltraDropDown share: binding, layout and the row list.</summary>
    Public MustInherit Class UltraGridBase
        Inherits Control
        Implements ISupportInitialize

        Private source As Object
        Friend View As DataView
        Friend ReadOnly List As DataGridView
        Public ReadOnly Property DisplayLayout As UltraGridLayout
        ''' <summary>
        ''' DrawFilter, FlatMode and SupportThemes are stored but never read here, whereas
        ''' Infragistics consults a draw filter while drawing the grid's elements.
        ''' </summary>
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property FlatMode As Boolean
        Public Property SupportThemes As Boolean

        ''' <summary>Raised each time a table is bound, before the rows are shown.</summary>
        Public Event InitializeLayout(sender As Object, e As InitializeLayoutEventArgs)

        Protected Sub New(list As DataGridView)
            Me.List = list
            DisplayLayout = New UltraGridLayout(Me)
            list.AutoGenerateColumns = False
            list.ReadOnly = True
            list.AllowUserToAddRows = False
            list.AllowUserToDeleteRows = False
            list.AllowUserToResizeRows = False
            list.MultiSelect = False
            list.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            list.BackgroundColor = SystemColors.Window
            AddHandler list.CellFormatting, AddressOf FormatCell
            AddHandler list.CellPainting, AddressOf PaintCell
        End Sub

        ''' <summary>A DataTable (or Nothing). Setting one rebuilds the columns from the table and raises InitializeLayout.</summary>
        Public Property DataSource As Object
            Get
                Return source
            End Get
            Set(value As Object)
                source = value
                List.DataSource = Nothing
                List.Columns.Clear()
                Dim cols = DisplayLayout.Bands(0).Columns
                cols.Clear()
                ' Only a DataTable binds. A DataSet or DataView fails this CType with
                ' InvalidCastException, whereas Infragistics accepts such list sources.
                View = If(value Is Nothing, Nothing, New DataView(CType(value, DataTable)))
                If View IsNot Nothing Then
                    For Each dc As DataColumn In View.Table.Columns
                        Dim c As New DataGridViewTextBoxColumn With {.Name = dc.ColumnName, .DataPropertyName = dc.ColumnName, .HeaderText = dc.ColumnName}
                        List.Columns.Add(c)
                        cols.Add(New UltraGridColumn(Me, c))
                    Next
                    RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                    List.DataSource = View
                End If
                OnRebound()
            End Set
        End Property

        ''' <summary>
        ''' dataMember is ignored, unlike Infragistics, where it names the table or relation of a
        ''' DataSet to show. Here dataSource must itself be a DataTable.
        ''' </summary>
        Public Sub SetDataBinding(dataSource As Object, dataMember As String)
            Me.DataSource = dataSource
        End Sub

        Protected Overridable Sub OnRebound()
        End Sub

        ' Value-list columns show the drop-down's display text.
        Private Sub FormatCell(sender As Object, e As DataGridViewCellFormattingEventArgs)
            Dim c = TryCast(List.Columns(e.ColumnIndex).Tag, UltraGridColumn)
            If c Is Nothing OrElse c.ValueList Is Nothing Then Return
            e.Value = c.ValueList.TextOf(e.Value)
            e.FormattingApplied = True
        End Sub

        Private Sub PaintCell(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim c = TryCast(List.Columns(e.ColumnIndex).Tag, UltraGridColumn)
            If c Is Nothing OrElse c.Style <> ColumnStyle.CheckBox Then Return
            Dim s = Convert.ToString(e.Value), b As Boolean
            If IsNumeric(s) Then b = CDbl(s) <> 0 Else Boolean.TryParse(s, b)
            Dim r = e.CellBounds
            Using br As New SolidBrush(If((e.State And DataGridViewElementStates.Selected) <> 0, e.CellStyle.SelectionBackColor, e.CellStyle.BackColor))
                e.Graphics.FillRectangle(br, r)
            End Using
            e.Paint(r, DataGridViewPaintParts.Border)
            ControlPaint.DrawCheckBox(e.Graphics, r.X + (r.Width - 13) \ 2, r.Y + (r.Height - 13) \ 2, 13, 13, If(b, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            e.Handled = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraGrid
        Inherits UltraGridBase

        Public Sub New()
            MyBase.New(New DataGridView())
            List.Dock = DockStyle.Fill
            Controls.Add(List)
        End Sub
    End Class

    ''' <summary>DisplayMember names the column shown as the text (the first column when unset).</summary>
    Public MustInherit Class UltraDropDownBase
        Inherits UltraGridBase
        Public Property DisplayMember As String
        Public Property ValueMember As String

        Protected Sub New(list As DataGridView)
            MyBase.New(list)
        End Sub

        Friend Function DisplayText(row As DataRow) As String
            Return Convert.ToString(If(String.IsNullOrEmpty(DisplayMember), row(0), row(DisplayMember)))
        End Function
    End Class

    ''' <summary>A value list for a grid column: maps ValueMember values to DisplayMember text.</summary>
    Public Class UltraDropDown
        Inherits UltraDropDownBase

        Public Sub New()
            MyBase.New(New DataGridView())
        End Sub

        Friend Function TextOf(value As Object) As Object
            If View Is Nothing OrElse String.IsNullOrEmpty(ValueMember) Then Return value
            For Each r As DataRowView In View
                If Convert.ToString(r(ValueMember)) = Convert.ToString(value) Then Return DisplayText(r.Row)
            Next
            Return value
        End Function
    End Class

    Public Class UltraGridCell
        Public ReadOnly Property Text As String
        Friend Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class CellsCollection
        Private ReadOnly row As DataRow
        Friend Sub New(row As DataRow)
            Me.row = row
        End Sub
        Default Public ReadOnly Property Item(key As Object) As UltraGridCell
            Get
                ' Text here is the raw value through Convert.ToString, with no column Format or
                ' value-list text applied. The library's cell Text is the text as the grid shows
                ' it.
                Return New UltraGridCell(Convert.ToString(If(TypeOf key Is String, row(CStr(key)), row(CInt(key)))))
            End Get
        End Property
    End Class

    Public Class UltraGridRow
        Private ReadOnly combo As UltraCombo
        Friend ReadOnly Row As DataRow
        Friend Sub New(combo As UltraCombo, row As DataRow)
            Me.combo = combo
            Me.Row = row
        End Sub
        Public ReadOnly Property Cells As CellsCollection
            Get
                Return New CellsCollection(Row)
            End Get
        End Property
        ''' <summary>Setting True makes this the combo's SelectedRow and shows its text.</summary>
        Public Property Selected As Boolean
            Get
                Return combo.SelectedRow IsNot Nothing AndAlso combo.SelectedRow.Row Is Row
            End Get
            Set(value As Boolean)
                If value Then combo.SelectRow(Me) Else If Selected Then combo.SelectRow(Nothing)
            End Set
        End Property
    End Class

    ''' <summary>The rows in the combo's current (sorted) order.</summary>
    Public Class RowsCollection
        Private ReadOnly combo As UltraCombo
        Friend Sub New(combo As UltraCombo)
            Me.combo = combo
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return If(combo.View Is Nothing, 0, combo.View.Count)
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return New UltraGridRow(combo, combo.View(index).Row)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A text box (Textbox, the focused child, so ActiveControl.Parent is the combo) with a button
    ''' that drops a multi-column list onto the form below it. Typing selects the first row whose text
    ''' starts with what was typed and completes the text; Text set in code selects the row whose
    ''' text matches. Key-up in the text box is raised as the combo's KeyUp.
    ''' </summary>
    Public Class UltraCombo
        Inherits UltraDropDownBase

        Private Const ButtonWidth As Integer = 17
        Private selRow As UltraGridRow
        Private typing, busy As Boolean
        Public ReadOnly Property Textbox As New TextBox
        Public ReadOnly Property Rows As RowsCollection
        ''' <summary>
        ''' Appearance, DisplayStyle and UseFlatMode are stored but never applied to the text box or
        ''' the list, unlike the library's combo.
        ''' </summary>
        Public Property Appearance As Appearance
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property UseFlatMode As DefaultableBoolean

        Public Event AfterCloseUp As EventHandler
        ''' <summary>
        ''' FilterCellValueChanged is declared but never raised in this stub, whereas Infragistics
        ''' raises it when a filter cell's value changes.
        ''' </summary>
        Public Event FilterCellValueChanged(sender As Object, e As FilterCellValueChangedEventArgs)

        Public Sub New()
            MyBase.New(New DropList())
            Rows = New RowsCollection(Me)
            SetStyle(ControlStyles.Selectable, False)
            List.Visible = False
            List.TabStop = False
            List.RowHeadersVisible = False
            List.BorderStyle = BorderStyle.FixedSingle
            Controls.Add(Textbox)
            AddHandler Textbox.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler Textbox.KeyDown, AddressOf TextKeyDown
            AddHandler Textbox.KeyPress, Sub(s, e) typing = Not Char.IsControl(e.KeyChar)
            AddHandler Textbox.TextChanged, AddressOf TextEdited
            AddHandler Textbox.Leave, Sub() CloseList()
            AddHandler Textbox.MouseDown, Sub(s, e) Textbox.Focus()
            AddHandler List.CellMouseClick, Sub(s, e) If e.RowIndex >= 0 Then PickRow(e.RowIndex)
        End Sub

        Public Property CharacterCasing As CharacterCasing
            Get
                Return Textbox.CharacterCasing
            End Get
            Set(value As CharacterCasing)
                Textbox.CharacterCasing = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return Textbox.Text
            End Get
            Set(value As String)
                Textbox.Text = value
            End Set
        End Property

        Public ReadOnly Property SelectedRow As UltraGridRow
            Get
                Return selRow
            End Get
        End Property

        Public ReadOnly Property IsDroppedDown As Boolean
            Get
                Return List.Visible
            End Get
        End Property

        Public Sub PerformAction(action As UltraComboAction)
            If action = UltraComboAction.Dropdown Then DropDown() Else CloseList()
        End Sub

        Friend Sub SelectRow(row As UltraGridRow)
            selRow = row
            busy = True
            If row IsNot Nothing Then Textbox.Text = DisplayText(row.Row)
            busy = False
            ShowSelection()
        End Sub

        ' After (re)binding, the text selects the row it matches, if any.
        Protected Overrides Sub OnRebound()
            typing = False
            TextEdited(Me, EventArgs.Empty)
        End Sub

        ' Matches the text against the rows: a typed prefix selects and completes, other text must match whole.
        Private Sub TextEdited(sender As Object, e As EventArgs)
            If busy Then Return
            Dim t = Textbox.Text, prefix = typing
            typing = False
            selRow = Nothing
            If View IsNot Nothing AndAlso t <> "" Then
                For Each rv As DataRowView In View
                    Dim s = DisplayText(rv.Row)
                    If s.Equals(t, StringComparison.OrdinalIgnoreCase) OrElse (prefix AndAlso s.StartsWith(t, StringComparison.OrdinalIgnoreCase)) Then
                        selRow = New UltraGridRow(Me, rv.Row)
                        If s.Length > t.Length Then
                            busy = True
                            Textbox.Text = s
                            Textbox.Select(t.Length, s.Length - t.Length)
                            busy = False
                        End If
                        Exit For
                    End If
                Next
            End If
            ShowSelection()
        End Sub

        Private Sub TextKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                If IsDroppedDown Then CloseList() Else DropDown()
                e.Handled = True
            ElseIf (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso Rows.Count > 0 Then
                Dim i = -1
                If selRow IsNot Nothing Then i = RowIndex(selRow.Row)
                i = Math.Max(0, Math.Min(Rows.Count - 1, i + If(e.KeyCode = Keys.Down, 1, -1)))
                SelectRow(Rows(i))
                Textbox.SelectAll()
                e.Handled = True
            End If
        End Sub

        Private Function RowIndex(row As DataRow) As Integer
            For i = 0 To View.Count - 1
                If View(i).Row Is row Then Return i
            Next
            Return -1
        End Function

        Private Sub PickRow(index As Integer)
            SelectRow(Rows(index))
            CloseList()
            Textbox.Focus()
        End Sub

        Private Sub ShowSelection()
            If Not List.Visible Then Return
            List.ClearSelection()
            Dim i = If(selRow Is Nothing, -1, RowIndex(selRow.Row))
            If i < 0 OrElse i >= List.Rows.Count Then Return
            List.Rows(i).Selected = True
            Try
                List.FirstDisplayedScrollingRowIndex = i
            Catch ex As InvalidOperationException
            End Try
        End Sub

        ' The list is placed on the form, below the combo (above it when there is no room below).
        Private Sub DropDown()
            Dim f = FindForm()
            If f Is Nothing OrElse View Is Nothing OrElse List.Visible Then Return
            If List.Parent IsNot f Then f.Controls.Add(List)
            Dim w = 2, h = List.ColumnHeadersHeight + 2 + Math.Min(View.Count, 10) * List.RowTemplate.Height
            For Each c As DataGridViewColumn In List.Columns
                If c.Visible Then w += c.Width
            Next
            If View.Count > 10 Then w += SystemInformation.VerticalScrollBarWidth
            w = Math.Min(Math.Max(w, Width), f.ClientSize.Width)
            Dim p = f.PointToClient(PointToScreen(New Point(0, Height)))
            If p.Y + h > f.ClientSize.Height Then p.Y = Math.Max(0, p.Y - Height - h)
            p.X = Math.Max(0, Math.Min(p.X, f.ClientSize.Width - w))
            List.SetBounds(p.X, p.Y, w, h)
            List.BringToFront()
            List.Visible = True
            ShowSelection()
        End Sub

        Private Sub CloseList()
            If Not List.Visible Then Return
            List.Visible = False
            RaiseEvent AfterCloseUp(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Textbox.SetBounds(0, 0, Math.Max(0, Width - ButtonWidth), Height)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawComboButton(e.Graphics, New Rectangle(Width - ButtonWidth, 0, ButtonWidth, Height), If(Enabled, ButtonState.Normal, ButtonState.Inactive))
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.X < Width - ButtonWidth Then Return
            Textbox.Focus()
            If IsDroppedDown Then CloseList() Else DropDown()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Textbox.Focus()
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            Textbox.ContextMenu = Nothing
            Textbox.ContextMenuStrip = ContextMenuStrip
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then List.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>The drop-down list never takes the focus from the combo's text box.</summary>
        Private Class DropList
            Inherits DataGridView
            Public Sub New()
                SetStyle(ControlStyles.Selectable, False)
            End Sub
        End Class
    End Class

End Namespace
