' Stands in for GrapeCity MultiRow: a plain stand-in written from its callers only, not the vendor's product.
' The grid: a DataGridView with one column per template row cell (named by the cell's Name, left
' to right as the cells stand), headed by the template's column header cell over that cell.

Public Enum SelectionActions
    MoveToNextCell
End Enum

''' <summary>Keys the grid handles itself, each bound to an action.</summary>
Public Class ShortcutKeyManager
    Friend ReadOnly Map As New Dictionary(Of Keys, SelectionActions)

    Public Sub Register(action As SelectionActions, key As Keys)
        Map(key) = action
    End Sub
End Class

Public Class CellEventArgs
    Inherits EventArgs

    Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String)
        Me.RowIndex = rowIndex : Me.CellIndex = cellIndex : Me.CellName = cellName
    End Sub
    Public ReadOnly Property RowIndex As Integer
    Public ReadOnly Property CellIndex As Integer
    Public ReadOnly Property CellName As String
End Class

Public Class CellMouseEventArgs
    Inherits CellEventArgs

    Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String, button As MouseButtons)
        MyBase.New(rowIndex, cellIndex, cellName)
        Me.Button = button
    End Sub
    Public ReadOnly Property Button As MouseButtons
End Class

Public Class GcMultiRow
    Inherits DataGridView

    Private mTemplate As Template
    Private ReadOnly mCells As New List(Of Cell)
    Private mBusy As Integer
    ' The cell an event is being raised for; CurrentCell and CurrentRow report it meanwhile.
    Private mEvt As New Point(-1, -1)
    Private mScrollBars As ScrollBars = ScrollBars.Both

    ''' <summary>Raised for the cell left when the current cell moves or the grid loses focus, after any edit is committed.</summary>
    Public Shadows Event CellValidated As EventHandler(Of CellEventArgs)
    ''' <summary>Raised when a cell (not a header) is clicked.</summary>
    Public Shadows Event CellMouseClick As EventHandler(Of CellMouseEventArgs)

    Public Sub New()
        AllowUserToAddRows = False
        AllowUserToResizeRows = False
        RowHeadersVisible = False
        MultiSelect = False
        SelectionMode = DataGridViewSelectionMode.CellSelect
        EnableHeadersVisualStyles = False
        ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Public ReadOnly Property ShortcutKeyManager As New ShortcutKeyManager()
    Public Property HideSelection As Boolean
    Public Property ScrollOnThumbTrack As ScrollOnThumbTrack

    ''' <summary>Kept as set; Vertical still scrolls sideways, as the row is laid out in one line.</summary>
    Public Shadows Property ScrollBars As ScrollBars
        Get
            Return mScrollBars
        End Get
        Set(value As ScrollBars)
            mScrollBars = value
            MyBase.ScrollBars = If(value = ScrollBars.Vertical, ScrollBars.Both, value)
        End Set
    End Property

    Public Property Template As Template
        Get
            Return mTemplate
        End Get
        Set(value As Template)
            mTemplate = value
            BuildColumns()
        End Set
    End Property

    ''' <summary>Setting it adds or drops rows at the end; new cells start with their template Value.</summary>
    Public Shadows Property RowCount As Integer
        Get
            Return MyBase.RowCount
        End Get
        Set(value As Integer)
            mBusy += 1
            Try
                Dim old = MyBase.RowCount
                If value < old Then
                    EndEdit()
                    If CurrentCellAddress.Y >= value Then MyBase.CurrentCell = Nothing
                End If
                If value = 0 Then Rows.Clear() Else MyBase.RowCount = value
                For r = old To value - 1
                    For c = 0 To mCells.Count - 1
                        MyBase.Rows(r).Cells(c).Value = mCells(c).Value
                    Next
                Next
            Finally
                mBusy -= 1
            End Try
        End Set
    End Property

    ''' <summary>The cell named cellName in row rowIndex.</summary>
    Default Public Shadows ReadOnly Property Item(rowIndex As Integer, cellName As String) As Cell
        Get
            Dim col = Columns(cellName)
            If col Is Nothing Then Throw New ArgumentException("No cell named " & cellName, NameOf(cellName))
            If Not IsCell(rowIndex, col.Index) Then Throw New ArgumentOutOfRangeException(NameOf(rowIndex))
            Return mCells(col.Index).Bind(Me, rowIndex, col.Index)
        End Get
    End Property

    Public Shadows Property CurrentCell As Cell
        Get
            Dim p = If(mEvt.Y >= 0, mEvt, CurrentCellAddress)
            If Not IsCell(p.Y, p.X) Then Return Nothing
            Return mCells(p.X).Bind(Me, p.Y, p.X)
        End Get
        Set(value As Cell)
            MyBase.CurrentCell = If(value Is Nothing, Nothing, MyBase.Rows(value.RowIndex).Cells(value.CellIndex))
        End Set
    End Property

    Public Shadows ReadOnly Property CurrentRow As DataGridViewRow
        Get
            If IsCell(mEvt.Y, mEvt.X) Then Return MyBase.Rows(mEvt.Y)
            Return MyBase.CurrentRow
        End Get
    End Property

    Friend Function TemplateCell(col As Integer) As Cell
        Return If(col >= 0 AndAlso col < mCells.Count, mCells(col), Nothing)
    End Function

    Private Function IsCell(row As Integer, col As Integer) As Boolean
        Return row >= 0 AndAlso row < MyBase.RowCount AndAlso col >= 0 AndAlso col < mCells.Count
    End Function

    Private Sub BuildColumns()
        mBusy += 1
        Try
            Rows.Clear()
            Columns.Clear()
            mCells.Clear()
            If mTemplate Is Nothing Then Return
            ' Rows are as tall as the lowest template cell, yet tall enough for the text to be drawn.
            Dim rowH = mTemplate.Row.Height, cellH = 0, fontH = Font.Height
            For Each c In mTemplate.Row.Cells
                rowH = Math.Max(rowH, c.Location.Y + c.Size.Height)
                If c.Size.Height > 0 AndAlso (cellH = 0 OrElse c.Size.Height < cellH) Then cellH = c.Size.Height
                If c.Style.Font IsNot Nothing Then fontH = Math.Max(fontH, c.Style.Font.Height)
            Next
            ' One column per row cell, standing left to right as the cells do in the template.
            For Each c In mTemplate.Row.Cells.OrderBy(Function(x) x.Location.X).ThenBy(Function(x) x.Location.Y)
                Dim col As DataGridViewColumn
                If TypeOf c Is ButtonCell Then col = New DataGridViewButtonColumn() Else col = New DataGridViewColumn(New GridTextCell())
                col.Name = c.Name
                col.Width = Math.Max(c.Size.Width, 8)
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.ReadOnly = Not c.Editable
                c.Style.ApplyTo(col.DefaultCellStyle)
                Dim h = HeaderFor(c, rowH)
                If h IsNot Nothing Then
                    col.HeaderText = CStr(h.Value)
                    h.Style.ApplyTo(col.HeaderCell.Style)
                End If
                mCells.Add(c)
                Columns.Add(col)
            Next
            RowTemplate.Height = Math.Max(cellH, fontH + 7)
            If mTemplate.ColumnHeaders.Count > 0 Then ColumnHeadersHeight = Math.Max(mTemplate.ColumnHeaders(0).Height, 18)
        Finally
            mBusy -= 1
        End Try
    End Sub

    ''' <summary>The header cell over the middle of c, on the same tier (relative height) as c.</summary>
    Private Function HeaderFor(c As Cell, rowH As Integer) As Cell
        Dim cx = c.Location.X + c.Size.Width / 2.0
        Dim cy = (c.Location.Y + c.Size.Height / 2.0) / Math.Max(rowH, 1)
        Dim best As Cell = Nothing, bestD = Double.MaxValue
        For Each sec In mTemplate.ColumnHeaders
            For Each h In sec.Cells
                If cx >= h.Location.X AndAlso cx < h.Location.X + h.Size.Width Then
                    Dim d = Math.Abs((h.Location.Y + h.Size.Height / 2.0) / Math.Max(sec.Height, 1) - cy)
                    If d < bestD Then best = h : bestD = d
                End If
            Next
        Next
        Return best
    End Function

    ''' <summary>After the current cell moves, raises CellValidated for the cell left (its edit is committed by then).</summary>
    Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
        Dim old = CurrentCellAddress
        Dim ok = MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        If ok AndAlso (old.X <> columnIndex OrElse old.Y <> rowIndex) Then RaiseCellValidated(old.Y, old.X)
        Return ok
    End Function

    ''' <summary>Leaving the grid commits the edit and validates the current cell.</summary>
    Protected Overrides Sub OnLeave(e As EventArgs)
        EndEdit(DataGridViewDataErrorContexts.LeaveControl)
        MyBase.OnLeave(e)
        RaiseCellValidated(CurrentCellAddress.Y, CurrentCellAddress.X)
    End Sub

    Private Sub RaiseCellValidated(row As Integer, col As Integer)
        If mBusy = 0 AndAlso IsCell(row, col) Then AsCurrent(row, col, Sub() RaiseEvent CellValidated(Me, New CellEventArgs(row, col, mCells(col).Name)))
    End Sub

    Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseClick(e)
        If mBusy = 0 AndAlso IsCell(e.RowIndex, e.ColumnIndex) Then AsCurrent(e.RowIndex, e.ColumnIndex,
            Sub() RaiseEvent CellMouseClick(Me, New CellMouseEventArgs(e.RowIndex, e.ColumnIndex, mCells(e.ColumnIndex).Name, e.Button)))
    End Sub

    ''' <summary>Runs raise with CurrentCell and CurrentRow reporting the given cell.</summary>
    Private Sub AsCurrent(row As Integer, col As Integer, raise As Action)
        Dim old = mEvt
        mEvt = New Point(col, row)
        Try
            raise()
        Finally
            mEvt = old
        End Try
    End Sub

    Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
        e.ThrowException = False
    End Sub

    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
        Return DoShortcut(keyData) OrElse MyBase.ProcessDialogKey(keyData)
    End Function

    ' While a cell is being edited its keys reach the grid here first.
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        Const WM_KEYDOWN = &H100
        If m.Msg = WM_KEYDOWN AndAlso DoShortcut(CType(m.WParam.ToInt32(), Keys) Or ModifierKeys) Then Return True
        Return MyBase.ProcessKeyPreview(m)
    End Function

    Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
        Return DoShortcut(e.KeyData) OrElse MyBase.ProcessDataGridViewKey(e)
    End Function

    Private Function DoShortcut(key As Keys) As Boolean
        Dim action As SelectionActions
        If Not ShortcutKeyManager.Map.TryGetValue(key, action) Then Return False
        If action = SelectionActions.MoveToNextCell Then MoveToNextCell()
        Return True
    End Function

    ''' <summary>Commits the edit and moves right (then to the next row) to the next cell the user can type into.</summary>
    Private Sub MoveToNextCell()
        Dim p = CurrentCellAddress
        If Not IsCell(p.Y, p.X) Then Return
        Dim r = p.Y, c = p.X
        Do
            c += 1
            If c >= mCells.Count Then c = 0 : r += 1
            If r >= MyBase.RowCount Then
                EndEdit()
                Return
            End If
            If mCells(c).Editable AndAlso mCells(c).TabStop AndAlso Columns(c).Visible Then
                MyBase.CurrentCell = MyBase.Rows(r).Cells(c)
                Return
            End If
        Loop
    End Sub
End Class

''' <summary>A grid text cell that keeps values as its template cell does and shows numbers formatted.</summary>
Friend Class GridTextCell
    Inherits DataGridViewTextBoxCell

    Private ReadOnly Property Template As Cell
        Get
            Dim g = TryCast(DataGridView, GcMultiRow)
            Return If(g Is Nothing, Nothing, g.TemplateCell(ColumnIndex))
        End Get
    End Property

    Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle, formattedValueTypeConverter As System.ComponentModel.TypeConverter, valueTypeConverter As System.ComponentModel.TypeConverter) As Object
        Dim t = Template
        If t Is Nothing Then Return formattedValue
        Return t.ConvertValue(formattedValue, If(RowIndex >= 0, Value, Nothing))
    End Function

    Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, valueTypeConverter As System.ComponentModel.TypeConverter, formattedValueTypeConverter As System.ComponentModel.TypeConverter, context As DataGridViewDataErrorContexts) As Object
        Dim n = TryCast(Template, NumericUpDownCell)
        If n IsNot Nothing AndAlso TypeOf value Is Decimal Then
            Return CDec(value).ToString(If(n.ThousandsSeparator, "#,##0", "0"), CultureInfo.CurrentCulture)
        End If
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
        Return Convert.ToString(value, CultureInfo.CurrentCulture)
    End Function
End Class
