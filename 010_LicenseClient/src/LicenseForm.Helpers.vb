' Collects, in a nested Helpers class of the LicenseForm window, Shared methods of one statement
' each that the form's logic can route its Windows Forms and license-service work through. Most
' take an Object, cast it with CType to the expected type, then get or set one property or make
' one call, so a wrong type shows up as an InvalidCastException inside the helper and not at the
' caller. They cover grid and list setup, walking grid rows and reading cell values, VB-style
' conversions and comparisons, reading fields of the ServerIfCommon license and login types, and
' the steps of the license request path: turning a request into XML text, handing a request to the
' server interface's BDLicenseRequest and turning returned text into a BDLicenseResponse. No
' helper keeps state, so call order matters only where the wrapped API requires it, as with
' enumerators, dialogs and the cursor.
Partial Public Class LicenseForm
    Inherits System.Windows.Forms.Form

    Partial Friend Class Helpers

        ''' <summary>
        ''' Sets the pixel width of a grid column. DataGridViewColumn rejects a width below its
        ''' MinimumWidth, which is 5 by default, with an ArgumentOutOfRangeException. A value of 3
        ''' therefore fails while 5 is accepted. The target must be the column itself, such as one
        ''' returned by GetColumnAt1, not the grid or its collection.
        ''' </summary>
        Friend Shared Sub SetColumnWidth1(ByVal target As Object, ByVal value As Integer)
            CType(target, System.Windows.Forms.DataGridViewColumn).Width = value
        End Sub

        ''' <summary>
        ''' Returns the grid's own column collection and not a snapshot, so columns added or removed
        ''' later show through it. The result is the target type that GetColumnAt1 expects, which
        ''' makes the pair the two-step path from a grid to one of its columns.
        ''' </summary>
        Friend Shared Function GetGridColumns1(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        ''' <summary>
        ''' Looks a column up by zero-based position in the collection. An index below 0, or at or
        ''' above Count, throws ArgumentOutOfRangeException: with three columns, index 2 returns the
        ''' last one and index 3 throws. The position follows collection order, not DisplayIndex, so
        ''' reordering columns on screen does not change which column comes back.
        ''' </summary>
        Friend Shared Function GetColumnAt1(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        ''' <summary>
        ''' Does the same as SetColumnWidth1. The numbered variants of the width, column-collection
        ''' and column-lookup helpers differ only in name, so any of them works in place of another,
        ''' but a change made to one does not carry over to the rest.
        ''' </summary>
        Friend Shared Sub SetColumnWidth22(ByVal target As Object, ByVal value As Integer)
            CType(target, System.Windows.Forms.DataGridViewColumn).Width = value
        End Sub

        Friend Shared Function GetGridColumns22(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt2(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnWidth32(ByVal target As Object, ByVal value As Integer)
            CType(target, System.Windows.Forms.DataGridViewColumn).Width = value
        End Sub

        Friend Shared Function GetGridColumns32(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt3(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnWidth4(ByVal target As Object, ByVal value As Integer)
            CType(target, System.Windows.Forms.DataGridViewColumn).Width = value
        End Sub

        Friend Shared Function GetGridColumns42(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt4(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        ''' <summary>
        ''' Marks a single column read-only or editable. The grid-wide flag set through
        ''' SetGridReadOnly takes precedence: while the whole grid is read-only, passing False here
        ''' does not make this column's cells editable.
        ''' </summary>
        Friend Shared Sub SetColumnReadOnly1(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).ReadOnly = value
        End Sub

        Friend Shared Function GetGridColumns52(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt5(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnReadOnly2(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).ReadOnly = value
        End Sub

        Friend Shared Function GetGridColumns62(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt6(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnReadOnly3(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).ReadOnly = value
        End Sub

        Friend Shared Function GetGridColumns72(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt7(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnReadOnly4(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).ReadOnly = value
        End Sub

        Friend Shared Function GetGridColumns82(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt8(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnReadOnly5(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).ReadOnly = value
        End Sub

        Friend Shared Function GetGridColumns92(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt9(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnReadOnly6(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).ReadOnly = value
        End Sub

        Friend Shared Function GetGridColumns102(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt10(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnReadOnly7(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).ReadOnly = value
        End Sub

        Friend Shared Function GetGridColumns112(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt11(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnReadOnly8(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).ReadOnly = value
        End Sub

        Friend Shared Function GetGridColumns122(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt12(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        ''' <summary>
        ''' Hides or shows a column without removing it. Its cells keep their values and stay
        ''' reachable by position through GetCellAt and by name through GetCellByName, so hidden
        ''' columns can still carry data that is read back from each row.
        ''' </summary>
        Friend Shared Sub SetColumnVisible(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).Visible = value
        End Sub

        Friend Shared Function GetGridColumns13(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt13(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        ''' <summary>
        ''' Returns the header cell of a column. Because DataGridViewColumnHeaderCell derives from
        ''' DataGridViewCell, the result can go straight to GetCellStyle1 to reach that header's own
        ''' style.
        ''' </summary>
        Friend Shared Function GetColumnHeaderCell1(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnHeaderCell
            Return CType(target, System.Windows.Forms.DataGridViewColumn).HeaderCell
        End Function

        ''' <summary>
        ''' Returns the cell's own Style, which the grid creates on first access if none exists yet.
        ''' Entries left unset in it fall back to the inherited default styles, so a change made
        ''' here affects just this one cell, or this one header when the cell is a header cell.
        ''' </summary>
        Friend Shared Function GetCellStyle1(ByVal target As Object) As System.Windows.Forms.DataGridViewCellStyle
            Return CType(target, System.Windows.Forms.DataGridViewCell).Style
        End Function

        ''' <summary>
        ''' WrapMode is tri-state: True wraps long text onto several lines inside the cell, False
        ''' keeps it on one line, and NotSet defers to the inherited style. The chain
        ''' GetGridColumns, GetColumnAt, GetColumnHeaderCell, GetCellStyle and SetCellWrapMode takes
        ''' a grid and a column index down to the wrapping of that one header.
        ''' </summary>
        Friend Shared Sub SetCellWrapMode1(ByVal target As Object, ByVal value As System.Windows.Forms.DataGridViewTriState)
            CType(target, System.Windows.Forms.DataGridViewCellStyle).WrapMode = value
        End Sub

        Friend Shared Function GetGridColumns14(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt14(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Function GetColumnHeaderCell2(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnHeaderCell
            Return CType(target, System.Windows.Forms.DataGridViewColumn).HeaderCell
        End Function

        Friend Shared Function GetCellStyle2(ByVal target As Object) As System.Windows.Forms.DataGridViewCellStyle
            Return CType(target, System.Windows.Forms.DataGridViewCell).Style
        End Function

        ''' <summary>
        ''' Works exactly like SetCellWrapMode1. The six numbered header-wrapping groups from here
        ''' down are the same chain under different names, one group for each column whose header is
        ''' set up.
        ''' </summary>
        Friend Shared Sub SetCellWrapMode2(ByVal target As Object, ByVal value As System.Windows.Forms.DataGridViewTriState)
            CType(target, System.Windows.Forms.DataGridViewCellStyle).WrapMode = value
        End Sub

        Friend Shared Function GetGridColumns15(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt15(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Function GetColumnHeaderCell3(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnHeaderCell
            Return CType(target, System.Windows.Forms.DataGridViewColumn).HeaderCell
        End Function

        Friend Shared Function GetCellStyle3(ByVal target As Object) As System.Windows.Forms.DataGridViewCellStyle
            Return CType(target, System.Windows.Forms.DataGridViewCell).Style
        End Function

        Friend Shared Sub SetCellWrapMode3(ByVal target As Object, ByVal value As System.Windows.Forms.DataGridViewTriState)
            CType(target, System.Windows.Forms.DataGridViewCellStyle).WrapMode = value
        End Sub

        Friend Shared Function GetGridColumns16(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt16(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Function GetColumnHeaderCell4(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnHeaderCell
            Return CType(target, System.Windows.Forms.DataGridViewColumn).HeaderCell
        End Function

        Friend Shared Function GetCellStyle4(ByVal target As Object) As System.Windows.Forms.DataGridViewCellStyle
            Return CType(target, System.Windows.Forms.DataGridViewCell).Style
        End Function

        Friend Shared Sub SetCellWrapMode4(ByVal target As Object, ByVal value As System.Windows.Forms.DataGridViewTriState)
            CType(target, System.Windows.Forms.DataGridViewCellStyle).WrapMode = value
        End Sub

        Friend Shared Function GetGridColumns17(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt17(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Function GetColumnHeaderCell5(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnHeaderCell
            Return CType(target, System.Windows.Forms.DataGridViewColumn).HeaderCell
        End Function

        Friend Shared Function GetCellStyle5(ByVal target As Object) As System.Windows.Forms.DataGridViewCellStyle
            Return CType(target, System.Windows.Forms.DataGridViewCell).Style
        End Function

        Friend Shared Sub SetCellWrapMode5(ByVal target As Object, ByVal value As System.Windows.Forms.DataGridViewTriState)
            CType(target, System.Windows.Forms.DataGridViewCellStyle).WrapMode = value
        End Sub

        Friend Shared Function GetGridColumns18(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt18(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Function GetColumnHeaderCell6(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnHeaderCell
            Return CType(target, System.Windows.Forms.DataGridViewColumn).HeaderCell
        End Function

        Friend Shared Function GetCellStyle6(ByVal target As Object) As System.Windows.Forms.DataGridViewCellStyle
            Return CType(target, System.Windows.Forms.DataGridViewCell).Style
        End Function

        Friend Shared Sub SetCellWrapMode6(ByVal target As Object, ByVal value As System.Windows.Forms.DataGridViewTriState)
            CType(target, System.Windows.Forms.DataGridViewCellStyle).WrapMode = value
        End Sub

        ''' <summary>
        ''' Hides or shows the narrow row-header strip on the left edge of the grid, which holds the
        ''' current-row glyph. Hiding it gives that width back to the data columns.
        ''' </summary>
        Friend Shared Sub SetGridRowHeadersVisible(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridView).RowHeadersVisible = value
        End Sub

        ''' <summary>
        ''' When False, users can no longer drag column borders. Widths set in code through the
        ''' SetColumnWidth helpers still apply.
        ''' </summary>
        Friend Shared Sub SetGridAllowResizeColumns(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridView).AllowUserToResizeColumns = value
        End Sub

        ''' <summary>
        ''' When False, users can no longer drag row borders to change row heights. The setting has
        ''' no effect on heights set from code.
        ''' </summary>
        Friend Shared Sub SetGridAllowResizeRows(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridView).AllowUserToResizeRows = value
        End Sub

        Friend Shared Function GetGridColumns19(ByVal target As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(target, System.Windows.Forms.DataGridView).Columns
        End Function

        Friend Shared Function GetColumnAt19(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(target, System.Windows.Forms.DataGridViewColumnCollection).Item(index)
        End Function

        Friend Shared Sub SetColumnVisible2(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridViewColumn).Visible = value
        End Sub

        ''' <summary>
        ''' With AllowUserToAddRows True, the grid keeps a blank new-row placeholder at the bottom,
        ''' and that row counts in Rows.Count and appears while enumerating Rows. Setting it False
        ''' removes the placeholder, so loops over rows see only data rows: three data rows give a
        ''' count of 4 with the placeholder and 3 without it.
        ''' </summary>
        Friend Shared Sub SetGridAllowAddRows(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridView).AllowUserToAddRows = value
        End Sub

        ''' <summary>
        ''' Makes every cell in the grid read-only at once, overriding the per-column settings made
        ''' through SetColumnReadOnly.
        ''' </summary>
        Friend Shared Sub SetGridReadOnly(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.DataGridView).ReadOnly = value
        End Sub

        ''' <summary>
        ''' FullRowSelect highlights the whole row across its subitems. Like GridLines in the next
        ''' helper, it has a visible effect only when the ListView's View is Details, which
        ''' SetListView2 can set.
        ''' </summary>
        Friend Shared Sub SetListFullRowSelect(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.ListView).FullRowSelect = value
        End Sub

        Friend Shared Sub SetListGridLines(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.ListView).GridLines = value
        End Sub

        ''' <summary>
        ''' Ascending or Descending sorts items by their Text, the first column, and keeps
        ''' re-sorting as items are added. None leaves items in the order they were inserted. The
        ''' subitem columns are never the sort key for this built-in sorting.
        ''' </summary>
        Friend Shared Sub SetListSorting(ByVal target As Object, ByVal value As System.Windows.Forms.SortOrder)
            CType(target, System.Windows.Forms.ListView).Sorting = value
        End Sub

        ''' <summary>
        ''' Chooses the ListView layout. Columns added through AddListColumns appear as headers only
        ''' in View.Details.
        ''' </summary>
        Friend Shared Sub SetListView2(ByVal target As Object, ByVal value As System.Windows.Forms.View)
            CType(target, System.Windows.Forms.ListView).View = value
        End Sub

        Friend Shared Sub SetColumnHeaderText1(ByVal target As Object, ByVal value As String)
            CType(target, System.Windows.Forms.ColumnHeader).Text = value
        End Sub

        ''' <summary>
        ''' Sets a ListView column width. Besides pixel counts, -1 sizes the column to its longest
        ''' item and -2 sizes it to its header text; on the last column, -2 fills the remaining
        ''' width.
        ''' </summary>
        Friend Shared Sub SetColumnHeaderWidth1(ByVal target As Object, ByVal value As Integer)
            CType(target, System.Windows.Forms.ColumnHeader).Width = value
        End Sub

        Friend Shared Sub SetColumnHeaderText22(ByVal target As Object, ByVal value As String)
            CType(target, System.Windows.Forms.ColumnHeader).Text = value
        End Sub

        Friend Shared Sub SetColumnHeaderWidth2(ByVal target As Object, ByVal value As Integer)
            CType(target, System.Windows.Forms.ColumnHeader).Width = value
        End Sub

        ''' <summary>
        ''' CDbl parses with the current culture's number format and accepts group separators. Under
        ''' a culture that uses a period for decimals, "1.5" gives 1.5 while "1,5" gives 15, because
        ''' the comma is read as a thousands separator. Text that is not a number throws
        ''' InvalidCastException.
        ''' </summary>
        Friend Shared Function ParseDouble(ByVal text As String) As Double
            Return CDbl(text)
        End Function

        Friend Shared Sub SetColumnHeaderText32(ByVal target As Object, ByVal value As String)
            CType(target, System.Windows.Forms.ColumnHeader).Text = value
        End Sub

        Friend Shared Sub SetColumnHeaderWidth3(ByVal target As Object, ByVal value As Integer)
            CType(target, System.Windows.Forms.ColumnHeader).Width = value
        End Sub

        ''' <summary>
        ''' Returns the ListView's live column collection. That collection is the target type that
        ''' AddListColumns1 casts to.
        ''' </summary>
        Friend Shared Function GetListColumns1(ByVal target As Object) As System.Windows.Forms.ListView.ColumnHeaderCollection
            Return CType(target, System.Windows.Forms.ListView).Columns
        End Function

        ''' <summary>
        ''' Appends the headers after any existing ones, in array order. The first header in the
        ''' collection becomes the column for each item's Text, and later headers show subitems by
        ''' position. A Nothing array throws ArgumentNullException.
        ''' </summary>
        Friend Shared Sub AddListColumns1(ByVal target As Object, ByVal headers As System.Windows.Forms.ColumnHeader())
            CType(target, System.Windows.Forms.ListView.ColumnHeaderCollection).AddRange(headers)
        End Sub

        Friend Shared Function GetListColumns2(ByVal target As Object) As System.Windows.Forms.ListView.ColumnHeaderCollection
            Return CType(target, System.Windows.Forms.ListView).Columns
        End Function

        Friend Shared Sub AddListColumns2(ByVal target As Object, ByVal headers As System.Windows.Forms.ColumnHeader())
            CType(target, System.Windows.Forms.ListView.ColumnHeaderCollection).AddRange(headers)
        End Sub

        ''' <summary>
        ''' Reads OptionID, typed as Byte and so in the range 0 to 255. The parameter is already an
        ''' Option, so a wrong argument type is caught when the code is compiled rather than by a
        ''' cast at run time.
        ''' </summary>
        Friend Shared Function GetOptionId1(ByVal target As ServerIfCommon.Option) As Byte
            Return target.OptionID
        End Function

        Friend Shared Function GetOptionId2(ByVal target As ServerIfCommon.Option) As Byte
            Return target.OptionID
        End Function

        ''' <summary>
        ''' Returns OptionType as an Integer, while OptionID comes back as a Byte. When mixing the
        ''' two in arithmetic or comparisons, keep those widths in mind.
        ''' </summary>
        Friend Shared Function GetOptionType(ByVal target As ServerIfCommon.Option) As Integer
            Return target.OptionType
        End Function

        Friend Shared Function GetOptionId3(ByVal target As ServerIfCommon.Option) As Byte
            Return target.OptionID
        End Function

        ''' <summary>
        ''' Returns the grid's live row collection. If the new-row placeholder is on, it includes
        ''' that placeholder as its last row.
        ''' </summary>
        Friend Shared Function GetGridRows1(ByVal target As Object) As System.Windows.Forms.DataGridViewRowCollection
            Return CType(target, System.Windows.Forms.DataGridView).Rows
        End Function

        ''' <summary>
        ''' Starts the For Each protocol by hand. The returned enumerator sits before the first
        ''' element, so MoveNext1 must return True before GetCurrentItem1 may be read, and the walk
        ''' ends when MoveNext1 returns False. Afterwards, the enumerator can be passed to a
        ''' DisposeObject helper provided it implements IDisposable.
        ''' </summary>
        Friend Shared Function EnumerateItems1(ByVal target As Object) As System.Collections.IEnumerator
            Return CType(target, System.Collections.IEnumerable).GetEnumerator()
        End Function

        ''' <summary>
        ''' Current is typed Object; for a row collection each element is a DataGridViewRow, which
        ''' GetRowCells1 casts back. The value is valid only after a MoveNext call returned True,
        ''' not before the first call and not after one returned False.
        ''' </summary>
        Friend Shared Function GetCurrentItem1(ByVal target As Object) As Object
            Return CType(target, System.Collections.IEnumerator).Current
        End Function

        ''' <summary>
        ''' Returns the cells of one row. They can be reached by position through GetCellAt1 or by
        ''' column name through GetCellByName1.
        ''' </summary>
        Friend Shared Function GetRowCells1(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        ''' <summary>
        ''' Takes the cell at a position that follows the grid's column order. Index 0 is the first
        ''' column even when that column is hidden. An index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Friend Shared Function GetCellAt1(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(index)
        End Function

        ''' <summary>
        ''' Value is whatever the cell holds, boxed as Object: a string, number or Boolean, Nothing
        ''' for an empty cell or the new-row placeholder, or DBNull for a null in bound data.
        ''' Comparisons and conversions such as ToInt1 and ToBool1 then handle whichever of these
        ''' arrives.
        ''' </summary>
        Friend Shared Function GetCellValue1(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        ''' <summary>
        ''' Compares two Objects with VB's late-bound = rules, choosing a numeric or a string
        ''' comparison from their runtime types. With textCompare True, strings compare
        ''' case-insensitively, so "ABC" equals "abc"; with False they compare by character code and
        ''' differ. Nothing counts as an empty string or zero, so Nothing against "" gives True, and
        ''' UInt16 7 against Integer 7 gives True where Object.Equals would give False.
        ''' </summary>
        Friend Shared Function CompareObjectsEqual1(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(left, right, textCompare)
        End Function

        Friend Shared Function GetRowCells2(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        ''' <summary>
        ''' Finds the cell by the column's Name, not by its header text. A name that matches no
        ''' column throws ArgumentException, so renaming a grid column breaks every lookup that
        ''' still passes the old name.
        ''' </summary>
        Friend Shared Function GetCellByName1(ByVal target As Object, ByVal name As String) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(name)
        End Function

        Friend Shared Function GetCellValue2(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        ''' <summary>
        ''' Returns its argument as it stands, with no conversion.
        ''' </summary>
        Friend Shared Function GetObjectValue1(ByVal target As Object) As Object
            Return target
        End Function

        ''' <summary>
        ''' Writes the value's text and a newline to standard output; Nothing prints an empty line.
        ''' In a windowed process with no console attached, the output is not visible anywhere.
        ''' </summary>
        Friend Shared Sub WriteLine1(ByVal target As Object)
            Console.WriteLine(target)
        End Sub

        Friend Shared Function GetRowCells3(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        Friend Shared Function GetCellByName2(ByVal target As Object, ByVal name As String) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(name)
        End Function

        Friend Shared Function GetCellValue3(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        ''' <summary>
        ''' Returns the negation of the equality test above, under the same VB rules. Nothing
        ''' against "" therefore gives False, and "ABC" against "abc" with textCompare True also
        ''' gives False.
        ''' </summary>
        Friend Shared Function CompareObjectsNotEqual1(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectNotEqual(left, right, textCompare)
        End Function

        ''' <summary>
        ''' Shows a modal message box and blocks until it is dismissed. The result reports which
        ''' button closed it, for example DialogResult.Yes or DialogResult.No for
        ''' MessageBoxButtons.YesNo. No owner is passed, so the box attaches to the currently active
        ''' window.
        ''' </summary>
        Friend Shared Function ShowMessage1(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
            Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon)
        End Function

        Friend Shared Function GetRowCells4(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        Friend Shared Function GetCellByName3(ByVal target As Object, ByVal name As String) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(name)
        End Function

        Friend Shared Function GetCellValue4(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        ''' <summary>
        ''' CInt follows VB conversion rules. Fractions round to the nearest even number, so 2.5
        ''' gives 2 and 3.5 gives 4. Nothing gives 0 and the string "12" gives 12. Non-numeric text
        ''' throws InvalidCastException, values outside the Integer range throw OverflowException,
        ''' and DBNull throws InvalidCastException.
        ''' </summary>
        Friend Shared Function ToInt1(ByVal target As Object) As Integer
            Return CInt(target)
        End Function

        ''' <summary>
        ''' ApplicationID is a UInt16 (0 to 65535) and ApplicationVersion a Short (-32768 to 32767).
        ''' Compared with a boxed Integer from a grid cell through CompareObjectsEqual, both match
        ''' numerically, so ID 7 equals a cell holding 7.
        ''' </summary>
        Friend Shared Function GetApplicationId1(ByVal target As ServerIfCommon.BDLicenseInfo) As UInt16
            Return target.ApplicationID
        End Function

        Friend Shared Function GetApplicationVersion1(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationVersion
        End Function

        Friend Shared Function GetApplicationId2(ByVal target As ServerIfCommon.BDLicenseInfo) As UInt16
            Return target.ApplicationID
        End Function

        Friend Shared Function GetApplicationName1(ByVal target As ServerIfCommon.BDLicenseInfo) As String
            Return target.ApplicationName
        End Function

        Friend Shared Function GetApplicationVersion2(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationVersion
        End Function

        ''' <summary>
        ''' ApplicationRevision is a Short, the same width as ApplicationVersion, so together the
        ''' two fit a version and revision pair that can be shown or compared.
        ''' </summary>
        Friend Shared Function GetApplicationRevision1(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationRevision
        End Function

        Friend Shared Function GetApplicationName2(ByVal target As ServerIfCommon.BDLicenseInfo) As String
            Return target.ApplicationName
        End Function

        ''' <summary>
        ''' Shows the form modally and returns the DialogResult it closed with, set either by a
        ''' button's DialogResult or by assigning the form's DialogResult. A form shown this way is
        ''' hidden, not disposed, when it closes. Its fields and controls can still be read
        ''' afterwards, until it is released through a DisposeObject helper.
        ''' </summary>
        Friend Shared Function ShowDialog1(ByVal target As Object) As System.Windows.Forms.DialogResult
            Return CType(target, System.Windows.Forms.Form).ShowDialog()
        End Function

        ''' <summary>
        ''' Casts to IDisposable before calling Dispose. An object that does not implement the
        ''' interface throws InvalidCastException, and Nothing makes the call throw
        ''' NullReferenceException.
        ''' </summary>
        Friend Shared Sub DisposeObject1(ByVal target As Object)
            CType(target, System.IDisposable).Dispose()
        End Sub

        ''' <summary>
        ''' Advances the enumerator. True means GetCurrentItem now returns the next element, and
        ''' False means the walk is finished.
        ''' </summary>
        Friend Shared Function MoveNext1(ByVal target As Object) As Boolean
            Return CType(target, System.Collections.IEnumerator).MoveNext()
        End Function

        Friend Shared Sub DisposeObject2(ByVal target As Object)
            CType(target, System.IDisposable).Dispose()
        End Sub

        ''' <summary>
        ''' Casts the target to ClientServerConnect, calls its Reconnection method and returns that
        ''' method's Boolean result unchanged.
        ''' </summary>
        Friend Shared Function Reconnect1(ByVal target As Object) As Boolean
            Return CType(target, CommonLibrary.ClientServerConnect).Reconnection()
        End Function

        ''' <summary>
        ''' Disabling a control also disables every child it contains and stops it from taking focus
        ''' or input. Enabling it again restores the children's own Enabled settings.
        ''' </summary>
        Friend Shared Sub SetControlEnabled1(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.Control).Enabled = value
        End Sub

        Friend Shared Function GetGridRows2(ByVal target As Object) As System.Windows.Forms.DataGridViewRowCollection
            Return CType(target, System.Windows.Forms.DataGridView).Rows
        End Function

        ''' <summary>
        ''' Begins a second hand-written row walk with the same protocol as EnumerateItems1. Each
        ''' enumerator is independent, so two walks over the same grid do not disturb each other's
        ''' position.
        ''' </summary>
        Friend Shared Function EnumerateItems2(ByVal target As Object) As System.Collections.IEnumerator
            Return CType(target, System.Collections.IEnumerable).GetEnumerator()
        End Function

        Friend Shared Function GetCurrentItem2(ByVal target As Object) As Object
            Return CType(target, System.Collections.IEnumerator).Current
        End Function

        Friend Shared Function GetRowCells5(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        Friend Shared Function GetCellAt2(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(index)
        End Function

        Friend Shared Function GetCellValue5(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        Friend Shared Function CompareObjectsEqual2(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(left, right, textCompare)
        End Function

        Friend Shared Function MoveNext2(ByVal target As Object) As Boolean
            Return CType(target, System.Collections.IEnumerator).MoveNext()
        End Function

        Friend Shared Sub DisposeObject3(ByVal target As Object)
            CType(target, System.IDisposable).Dispose()
        End Sub

        Friend Shared Function GetGridRows3(ByVal target As Object) As System.Windows.Forms.DataGridViewRowCollection
            Return CType(target, System.Windows.Forms.DataGridView).Rows
        End Function

        Friend Shared Function EnumerateItems3(ByVal target As Object) As System.Collections.IEnumerator
            Return CType(target, System.Collections.IEnumerable).GetEnumerator()
        End Function

        Friend Shared Function GetCurrentItem3(ByVal target As Object) As Object
            Return CType(target, System.Collections.IEnumerator).Current
        End Function

        Friend Shared Function GetRowCells6(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        Friend Shared Function GetCellAt3(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(index)
        End Function

        Friend Shared Function GetCellValue6(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        ''' <summary>
        ''' Uses the same late-bound equality rules as CompareObjectsEqual1, including matching
        ''' Nothing against an empty string or zero.
        ''' </summary>
        Friend Shared Function CompareObjectsEqual3(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(left, right, textCompare)
        End Function

        Friend Shared Function GetRowCells7(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        Friend Shared Function GetCellByName4(ByVal target As Object, ByVal name As String) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(name)
        End Function

        Friend Shared Function GetCellValue7(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        Friend Shared Function GetObjectValue2(ByVal target As Object) As Object
            Return target
        End Function

        Friend Shared Sub WriteLine2(ByVal target As Object)
            Console.WriteLine(target)
        End Sub

        Friend Shared Function GetRowCells8(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        Friend Shared Function GetCellByName5(ByVal target As Object, ByVal name As String) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(name)
        End Function

        Friend Shared Function GetCellValue8(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        ''' <summary>
        ''' Converts with the same CInt rules as ToInt1: banker's rounding, Nothing as 0, and an
        ''' exception for text that is not numeric.
        ''' </summary>
        Friend Shared Function ToInt2(ByVal target As Object) As Integer
            Return CInt(target)
        End Function

        Friend Shared Function GetRowCells9(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        Friend Shared Function GetCellByName6(ByVal target As Object, ByVal name As String) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(name)
        End Function

        Friend Shared Function GetCellValue9(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        Friend Shared Function CompareObjectsNotEqual2(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectNotEqual(left, right, textCompare)
        End Function

        ''' <summary>
        ''' Reads UserID from the login part of a request, which GetLoginRequest takes out of a
        ''' BDLicenseRequest.
        ''' </summary>
        Friend Shared Function GetUserId1(ByVal target As ServerIfCommon.BDLoginRequest) As String
            Return target.UserID
        End Function

        Friend Shared Function GetLicenseId1(ByVal target As ServerIfCommon.BDLicenseInfo) As Integer
            Return target.LicenseID
        End Function

        Friend Shared Function GetApplicationId3(ByVal target As ServerIfCommon.BDLicenseInfo) As UInt16
            Return target.ApplicationID
        End Function

        Friend Shared Function GetApplicationVersion3(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationVersion
        End Function

        Friend Shared Function GetApplicationRevision2(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationRevision
        End Function

        ''' <summary>
        ''' UsingLicenseID is an Integer, the same type as LicenseID, so the two can be compared
        ''' directly without conversion.
        ''' </summary>
        Friend Shared Function GetUsingLicenseId1(ByVal target As ServerIfCommon.BDLicenseInfo) As Integer
            Return target.UsingLicenseID
        End Function

        ''' <summary>
        ''' Reads LicenseForm as a Byte, range 0 to 255. The name refers to the license record's
        ''' property, not to the enclosing form class.
        ''' </summary>
        Friend Shared Function GetLicenseForm(ByVal target As ServerIfCommon.BDLicenseInfo) As Byte
            Return target.LicenseForm
        End Function

        Friend Shared Function GetApplicationId4(ByVal target As ServerIfCommon.BDLicenseInfo) As UInt16
            Return target.ApplicationID
        End Function

        Friend Shared Function GetApplicationVersion4(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationVersion
        End Function

        Friend Shared Function GetApplicationName3(ByVal target As ServerIfCommon.BDLicenseInfo) As String
            Return target.ApplicationName
        End Function

        Friend Shared Function GetApplicationId5(ByVal target As ServerIfCommon.BDLicenseInfo) As UInt16
            Return target.ApplicationID
        End Function

        Friend Shared Function GetApplicationVersion5(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationVersion
        End Function

        Friend Shared Function GetOptionId4(ByVal target As ServerIfCommon.Option) As Byte
            Return target.OptionID
        End Function

        Friend Shared Function GetApplicationId6(ByVal target As ServerIfCommon.BDLicenseInfo) As UInt16
            Return target.ApplicationID
        End Function

        Friend Shared Function GetApplicationVersion6(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationVersion
        End Function

        Friend Shared Function ShowDialog2(ByVal target As Object) As System.Windows.Forms.DialogResult
            Return CType(target, System.Windows.Forms.Form).ShowDialog()
        End Function

        Friend Shared Function GetUserId2(ByVal target As ServerIfCommon.BDLoginRequest) As String
            Return target.UserID
        End Function

        Friend Shared Function GetLicenseId2(ByVal target As ServerIfCommon.BDLicenseInfo) As Integer
            Return target.LicenseID
        End Function

        Friend Shared Function GetApplicationId7(ByVal target As ServerIfCommon.BDLicenseInfo) As UInt16
            Return target.ApplicationID
        End Function

        Friend Shared Function GetApplicationVersion7(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationVersion
        End Function

        Friend Shared Function GetApplicationRevision3(ByVal target As ServerIfCommon.BDLicenseInfo) As Short
            Return target.ApplicationRevision
        End Function

        Friend Shared Function GetUsingLicenseId2(ByVal target As ServerIfCommon.BDLicenseInfo) As Integer
            Return target.UsingLicenseID
        End Function

        Friend Shared Function GetGridRows4(ByVal target As Object) As System.Windows.Forms.DataGridViewRowCollection
            Return CType(target, System.Windows.Forms.DataGridView).Rows
        End Function

        ''' <summary>
        ''' Counts rows including the new-row placeholder while AllowUserToAddRows is True. With two
        ''' data rows the count is 3, so a loop from 0 to count - 1 also reaches the blank row.
        ''' </summary>
        Friend Shared Function GetRowCount(ByVal target As Object) As Integer
            Return CType(target, System.Windows.Forms.DataGridViewRowCollection).Count
        End Function

        Friend Shared Function GetGridRows5(ByVal target As Object) As System.Windows.Forms.DataGridViewRowCollection
            Return CType(target, System.Windows.Forms.DataGridView).Rows
        End Function

        ''' <summary>
        ''' Indexes rows from 0 to Count - 1; any other index throws ArgumentOutOfRangeException.
        ''' Indexing this way unshares the row, giving it its own DataGridViewRow object. When the
        ''' placeholder is on, the last index addresses it, and its cells hold Nothing.
        ''' </summary>
        Friend Shared Function GetRowAt(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewRow
            Return CType(target, System.Windows.Forms.DataGridViewRowCollection).Item(index)
        End Function

        Friend Shared Function GetRowCells10(ByVal target As Object) As System.Windows.Forms.DataGridViewCellCollection
            Return CType(target, System.Windows.Forms.DataGridViewRow).Cells
        End Function

        Friend Shared Function GetCellAt4(ByVal target As Object, ByVal index As Integer) As System.Windows.Forms.DataGridViewCell
            Return CType(target, System.Windows.Forms.DataGridViewCellCollection).Item(index)
        End Function

        Friend Shared Function GetCellValue10(ByVal target As Object) As Object
            Return CType(target, System.Windows.Forms.DataGridViewCell).Value
        End Function

        ''' <summary>
        ''' CBool treats any nonzero number as True and 0 as False. It accepts the strings "True"
        ''' and "False" in any case, as well as numeric text such as "1". Nothing gives False, and
        ''' other text throws InvalidCastException. A cell value of Nothing therefore reads as
        ''' False.
        ''' </summary>
        Friend Shared Function ToBool1(ByVal target As Object) As Boolean
            Return CBool(target)
        End Function

        Friend Shared Function GetOptionId5(ByVal target As ServerIfCommon.Option) As Byte
            Return target.OptionID
        End Function

        Friend Shared Function ShowMessage2(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
            Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon)
        End Function

        Friend Shared Sub SetControlEnabled22(ByVal target As Object, ByVal value As Boolean)
            CType(target, System.Windows.Forms.Control).Enabled = value
        End Sub

        Friend Shared Sub DisposeObject4(ByVal target As Object)
            CType(target, System.IDisposable).Dispose()
        End Sub

        Friend Shared Function MoveNext3(ByVal target As Object) As Boolean
            Return CType(target, System.Collections.IEnumerator).MoveNext()
        End Function

        Friend Shared Sub DisposeObject5(ByVal target As Object)
            CType(target, System.IDisposable).Dispose()
        End Sub

        Friend Shared Function ShowMessage3(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
            Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon)
        End Function

        ''' <summary>
        ''' Returns the login part nested inside a license request. GetUserId reads the UserID from
        ''' that part.
        ''' </summary>
        Friend Shared Function GetLoginRequest(ByVal target As ServerIfCommon.BDLicenseRequest) As ServerIfCommon.BDLoginRequest
            Return target.LoginRequest
        End Function

        ''' <summary>
        ''' Returns the cursor shown right now. Saving this value before calling SetCurrentCursor
        ''' with GetWaitCursor lets the caller put it back once the long work ends.
        ''' </summary>
        Friend Shared Function GetCurrentCursor() As System.Windows.Forms.Cursor
            Return System.Windows.Forms.Cursor.Current
        End Function

        Friend Shared Function GetWaitCursor() As System.Windows.Forms.Cursor
            Return System.Windows.Forms.Cursors.WaitCursor
        End Function

        ''' <summary>
        ''' Cursor.Current holds only until the application next handles messages or the mouse moves
        ''' over a control with its own cursor. A wait cursor set here therefore shows reliably only
        ''' while the UI thread is busy.
        ''' </summary>
        Friend Shared Sub SetCurrentCursor(ByVal value As System.Windows.Forms.Cursor)
            System.Windows.Forms.Cursor.Current = value
        End Sub

        ''' <summary>
        ''' DoEvents handles the queued window messages now, so pending repaints, such as a disabled
        ''' button or the wait cursor, appear before a long call. It also lets clicks and other
        ''' handlers run in the middle of the caller. Disabling the relevant controls first through
        ''' SetControlEnabled keeps such clicks from starting the same work again.
        ''' </summary>
        Friend Shared Sub ProcessEvents()
            System.Windows.Forms.Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Produces the request's XML text through the request type's own XmlSerialize method. A
        ''' target that is not a BDLicenseRequest throws InvalidCastException.
        ''' </summary>
        Friend Shared Function SerializeLicenseRequest(ByVal target As Object) As String
            Return CType(target, ServerIfCommon.BDLicenseRequest).XmlSerialize()
        End Function

        Friend Shared Function Reconnect2(ByVal target As Object) As Boolean
            Return CType(target, CommonLibrary.ClientServerConnect).Reconnection()
        End Function

        ''' <summary>
        ''' Returns the server interface object held by the connection. SendLicenseRequest casts its
        ''' target back to that ServerIF type.
        ''' </summary>
        Friend Shared Function GetWebReferences(ByVal target As CommonLibrary.ClientServerConnect) As CommonLibrary.SCNetworkProtect.ServerIF
            Return target.WebReferences
        End Function

        ''' <summary>
        ''' Calls BDLicenseRequest on the server interface and returns its String result. Because
        ''' the result comes back directly, the calling thread waits until it is available.
        ''' </summary>
        Friend Shared Function SendLicenseRequest(ByVal target As Object, ByVal request As Object) As String
            Return CType(target, CommonLibrary.SCNetworkProtect.ServerIF).BDLicenseRequest(request)
        End Function

        ''' <summary>
        ''' Turns response text into a BDLicenseResponse through that type's shared XmlDeserialize.
        ''' The login part of the result is then read through the GetLoginResponse helpers.
        ''' </summary>
        Friend Shared Function DeserializeLicenseResponse(ByVal text As String) As ServerIfCommon.BDLicenseResponse
            Return ServerIfCommon.BDLicenseResponse.XmlDeserialize(text)
        End Function

        Friend Shared Function GetLoginResponse1(ByVal target As ServerIfCommon.BDLicenseResponse) As ServerIfCommon.BDLoginResponse
            Return target.LoginResponse
        End Function

        ''' <summary>
        ''' Returns the SQLServerConErr flag of a login response as a Boolean.
        ''' </summary>
        Friend Shared Function GetSqlServerConnectionError(ByVal target As ServerIfCommon.BDLoginResponse) As Boolean
            Return target.SQLServerConErr
        End Function

        ''' <summary>
        ''' Returns LoginReconect's result as a plain Object. ToBool2 can turn that into a Boolean
        ''' under CBool rules.
        ''' </summary>
        Friend Shared Function LoginReconnect(ByVal target As Object) As Object
            Return CType(target, CommonLibrary.ClientServerConnect).LoginReconect()
        End Function

        Friend Shared Function ToBool2(ByVal target As Object) As Boolean
            Return CBool(target)
        End Function

        Friend Shared Function GetUserId3(ByVal target As ServerIfCommon.BDLoginRequest) As String
            Return target.UserID
        End Function

        ''' <summary>
        ''' CType to String converts rather than only casting, so a boxed number is turned into text
        ''' first: 123 gives length 3. Nothing becomes a Nothing string, and reading its Length
        ''' throws NullReferenceException.
        ''' </summary>
        Friend Shared Function GetStringLength(ByVal target As Object) As Integer
            Return CType(target, String).Length
        End Function

        Friend Shared Function GetUserId4(ByVal target As ServerIfCommon.BDLoginRequest) As String
            Return target.UserID
        End Function

        ''' <summary>
        ''' Substring needs startIndex + length to be no more than the string's length. "ABCDEFGH"
        ''' with 0 and 5 gives "ABCDE", while asking for 10 characters from those 8 throws
        ''' ArgumentOutOfRangeException, so GetStringLength gives the bound to check against.
        ''' </summary>
        Friend Shared Function Substring1(ByVal target As Object, ByVal startIndex As Integer, ByVal length As Integer) As String
            Return CType(target, String).Substring(startIndex, length)
        End Function

        ''' <summary>
        ''' The VB Trim function removes leading and trailing spaces, and turns Nothing into an
        ''' empty string where String.Trim would throw.
        ''' </summary>
        Friend Shared Function TrimText(ByVal text As String) As String
            Return Trim(text)
        End Function

        Friend Shared Function GetLoginResponse2(ByVal target As ServerIfCommon.BDLicenseResponse) As ServerIfCommon.BDLoginResponse
            Return target.LoginResponse
        End Function

        ''' <summary>
        ''' Returns the Status flag of a login response as a Boolean.
        ''' </summary>
        Friend Shared Function GetLoginStatus(ByVal target As ServerIfCommon.BDLoginResponse) As Boolean
            Return target.Status
        End Function

        Friend Shared Function GetLoginResponse3(ByVal target As ServerIfCommon.BDLicenseResponse) As ServerIfCommon.BDLoginResponse
            Return target.LoginResponse
        End Function

        Friend Shared Function GetServerMessage1(ByVal target As ServerIfCommon.BDLoginResponse) As String
            Return target.ServerMsg
        End Function

        ''' <summary>
        ''' Returns -1, 0 or 1 for less, equal or greater, and treats Nothing as an empty string, so
        ''' Nothing against "" gives 0. With textCompare False, "a" against "A" gives 1 because
        ''' character 97 is above 65; with True, the comparison ignores case and gives 0. An
        ''' equality test checks the result against 0.
        ''' </summary>
        Friend Shared Function CompareStrings(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(left, right, textCompare)
        End Function

        ''' <summary>
        ''' + on two Strings concatenates them, and a Nothing operand acts as empty. ("Server: ",
        ''' Nothing) therefore gives "Server: " without an exception.
        ''' </summary>
        Friend Shared Function ConcatStrings1(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

        Friend Shared Function GetLoginResponse4(ByVal target As ServerIfCommon.BDLicenseResponse) As ServerIfCommon.BDLoginResponse
            Return target.LoginResponse
        End Function

        Friend Shared Function GetServerMessage2(ByVal target As ServerIfCommon.BDLoginResponse) As String
            Return target.ServerMsg
        End Function

        Friend Shared Function ConcatStrings2(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

        ''' <summary>
        ''' Reads ApplicationID from a LicenseCode as a UInt16, the same type as in BDLicenseInfo,
        ''' so the two IDs compare directly.
        ''' </summary>
        Friend Shared Function GetLicenseCodeApplicationId(ByVal target As ServerIfCommon.LicenseCode) As UInt16
            Return target.ApplicationID
        End Function

        Friend Shared Function GetLicenseCodeVersion(ByVal target As ServerIfCommon.LicenseCode) As Short
            Return target.ApplicationVersion
        End Function

        ''' <summary>
        ''' Returns the Status flag of a LicenseCode as a Boolean. It is separate from the login
        ''' response's Status read by GetLoginStatus.
        ''' </summary>
        Friend Shared Function GetLicenseCodeStatus(ByVal target As ServerIfCommon.LicenseCode) As Boolean
            Return target.Status
        End Function

        Friend Shared Function GetApplicationName4(ByVal target As ServerIfCommon.BDLicenseInfo) As String
            Return target.ApplicationName
        End Function

        Friend Shared Function GetApplicationName5(ByVal target As ServerIfCommon.BDLicenseInfo) As String
            Return target.ApplicationName
        End Function

        Friend Shared Function ConcatStrings3(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

        Friend Shared Function ConcatStrings4(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

        Friend Shared Function ConcatStrings5(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

        Friend Shared Function GetApplicationName6(ByVal target As ServerIfCommon.BDLicenseInfo) As String
            Return target.ApplicationName
        End Function

        Friend Shared Function ConcatStrings6(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

        Friend Shared Function ConcatStrings7(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

        Friend Shared Function ConcatStrings8(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

        ''' <summary>
        ''' Returns ServerMsg from a LicenseCode. Like the login response's ServerMsg, it is a
        ''' String that the ConcatStrings helpers can append to other text.
        ''' </summary>
        Friend Shared Function GetLicenseCodeServerMessage(ByVal target As ServerIfCommon.LicenseCode) As String
            Return target.ServerMsg
        End Function

        ''' <summary>
        ''' Joins the three strings from left to right, so "a", "b" and "c" give "abc". A Nothing
        ''' part drops out as empty.
        ''' </summary>
        Friend Shared Function ConcatThreeStrings(ByVal first As String, ByVal second As String, ByVal third As String) As String
            Return first + second + third
        End Function

        ''' <summary>
        ''' Joins two strings just as ConcatStrings1 does, with Nothing treated as empty.
        ''' </summary>
        Friend Shared Function ConcatStrings9(ByVal first As String, ByVal second As String) As String
            Return first + second
        End Function

    End Class

End Class
