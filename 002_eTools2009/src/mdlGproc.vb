' Shared helpers for styling Infragistics grids and driving a drop-down combo from the keyboard.
' gp_SetColorScheme applies one visual scheme, and optionally a read-only mode, to a grid passed
' in untyped. fp_SetGridlayout is meant to be fed the arguments of a grid's InitializeLayout
' event, and makes that grid read-only with row-click selection. gp_ddkeyup is meant to run on a
' combo's key-up: it forces a selection when text is typed with nothing selected, then opens or
' closes the drop-down depending on the key.
Imports vb = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Module mdlGproc


    ''' <summary>
    ''' ctrl is typed Object, so every member below is resolved late at run time; a control lacking
    ''' FlatMode, DrawFilter or DisplayLayout raises a run-time error here, not a compile error.
    ''' </summary>
    Public Sub gp_SetColorScheme(ByVal ctrl As Object, Optional ByVal AutoFitColumns As Boolean = False, Optional ByVal DoResize As Boolean = False, Optional ByVal ShowRowSelector As Boolean = True, Optional ByVal isEditable As Boolean = True, Optional ByVal CellHighlight As Short = 10)
        Dim oColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        With ctrl
            .FlatMode = True
            ' A fresh draw filter instance is attached on every call, replacing any filter the
            ' grid already had.
            .DrawFilter = New NoRowBorders_DrawFilter

            .SupportThemes = True

            With .DisplayLayout
                .Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.None
                .Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None

                ' When not editable, cells and columns cannot be selected and only one row at a
                ' time can be. Clicking any cell selects its whole row, and add, delete and update
                ' are all refused.
                If Not isEditable Then
                    .Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
                    .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
                    .Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
                    .Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
                    .Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
                    .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                    .Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
                End If

                .Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight

                .Appearance.FontData.Name = "Verdana"
                .Appearance.FontData.SizeInPoints = 8

                .Override.MinRowHeight = 16
                .Override.DefaultRowHeight = 18

                ' Only columns already present in the top band at call time are touched, so this
                ' should run after the grid is bound. Columns in child bands or added later keep
                ' their default header alpha.
                For Each oColumn In .Bands(0).Columns
                    oColumn.Header.Appearance.ThemedElementAlpha = Infragistics.Win.Alpha.UseAlphaLevel
                Next

                .Override.HeaderAppearance.BackColor = System.Drawing.SystemColors.ControlLightLight

                .Override.HeaderAppearance.BackColor2 = System.Drawing.Color.FromArgb(-2828614)
                .Override.HeaderAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
                .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

                .Override.CellAppearance.BorderColor = System.Drawing.Color.Gainsboro

                ' The pale yellow back colour and 10-point font apply only while a cell is in edit
                ' mode. This makes the editing cell stand out against the 8-point Verdana used
                ' elsewhere.
                If isEditable Then
                    .Override.EditCellAppearance.BackColor = System.Drawing.Color.FromArgb((CType(255, Integer)), (CType(255, Integer)), (CType(192, Integer)))
                    .Override.EditCellAppearance.FontData.SizeInPoints = 10
                End If

                'Alternate Rows Appearance
                .Override.RowAlternateAppearance.BackColor = System.Drawing.Color.White
                .Override.RowAlternateAppearance.BackColor2 = System.Drawing.Color.AliceBlue
                .Override.RowAlternateAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.None
                .Override.RowAlternateAppearance.BackHatchStyle = Infragistics.Win.BackHatchStyle.NarrowHorizontal
                .Override.RowAlternateAppearance.BackGradientAlignment = Infragistics.Win.GradientAlignment.Container
                .Override.RowAlternateAppearance.BorderColor = System.Drawing.Color.Transparent


                'Normal Rows Appearance
                .Override.RowAppearance.BackColor = System.Drawing.Color.White
                .Override.RowAlternateAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.None
                .Override.RowAppearance.BorderColor = System.Drawing.Color.Gainsboro

                ' With ShowRowSelector False, the row selector column is hidden and none of its
                ' appearance settings are applied.
                If ShowRowSelector Then
                    .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
                    .Override.RowSelectorAppearance.BackColor = System.Drawing.Color.WhiteSmoke
                    .Override.RowSelectorAppearance.BackColor2 = System.Drawing.Color.FromArgb(-2828614)
                    .Override.RowSelectorAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
                Else
                    .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
                End If

                .Override.SelectedRowAppearance.BackColor = System.Drawing.SystemColors.Highlight
                .Override.SelectedRowAppearance.ForeColor = System.Drawing.SystemColors.HighlightText
                .Override.SelectedRowAppearance.BorderColor = System.Drawing.Color.Black
                .Override.SelectedRowAppearance.BackHatchStyle = Infragistics.Win.BackHatchStyle.None

                ' AutoFitStyle is only ever set, never reset, so calling again with False leaves
                ' an earlier ResizeAllColumns in place.
                If AutoFitColumns Then .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            End With
        End With
    End Sub
    ''' <summary>
    ''' Only the grid's Override settings change here. AllowAddNew is not touched, so whether new
    ''' rows can be added depends on what was set before.
    ''' </summary>
    Sub fp_SetGridlayout(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        With e.Layout.Override
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .HeaderAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle

            .RowSelectors = Infragistics.Win.DefaultableBoolean.False

        End With

    End Sub
    ''' <summary>
    ''' Modifier-only keys such as Alt, Shift, Caps Lock and Ctrl return at once, so pressing them
    ''' neither changes the selection nor opens the list.
    ''' </summary>
    Public Sub gp_ddkeyup(ByRef e As System.Windows.Forms.KeyEventArgs, ByRef ddControlName As Infragistics.Win.UltraWinGrid.UltraCombo)
        On Error GoTo Err_Renamed
        If (e.KeyCode = System.Windows.Forms.Keys.Menu Or e.KeyCode = System.Windows.Forms.Keys.ShiftKey Or e.KeyCode = System.Windows.Forms.Keys.CapsLock Or e.KeyCode = System.Windows.Forms.Keys.ControlKey) Then
            Exit Sub
        End If
        ' If text has been typed but no row is selected, the first row is picked and its first
        ' cell's text replaces the typed text. For example, typing "x" over a list whose first row
        ' reads "Alpha" leaves "Alpha" selected.
        If ddControlName.Text.Trim <> "" And ddControlName.Rows.Count > 0 Then
            If ddControlName.SelectedRow Is Nothing Then
                e.Handled = True
                ddControlName.Rows(0).Selected = True
                ddControlName.Text = ddControlName.Rows(0).Cells(0).Text & ""
            End If
        End If
        ' Enter, Escape and Tab close an open list. Any other key opens a closed one, and DoEvents
        ' lets the drop-down show before the handler returns.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Escape Or e.KeyCode = System.Windows.Forms.Keys.Tab Then
            If ddControlName.IsDroppedDown = True Then
                ddControlName.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)
            End If
        Else
            If ddControlName.IsDroppedDown = False Then
                ddControlName.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.Dropdown)
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        Exit Sub
' Any run-time error in the handler falls through to a beep instead of propagating to the caller.
Err_Renamed:
        Resume Err_Beep
Err_Beep:
        Beep()
    End Sub

End Module
