' Stands in for GrapeCity MultiRow: a plain stand-in written from its callers only, not the vendor's product.
' Cells. Template cells are unbound; GcMultiRow.Item and CurrentCell hand out copies bound to one
' grid cell, whose Value and Style read and write that cell on screen.

Public Class Cell
    Private mValue As Object
    Private mStyle As CellStyle
    Private mGrid As GcMultiRow
    Private mRow As Integer = -1
    Private mCol As Integer = -1

    Public Property Name As String
    Public Property Location As Point
    Public Property Size As Size
    Public Property TabIndex As Integer
    Public Property TabStop As Boolean = True
    Public Property Selectable As Boolean = True
    Public Property Enabled As Boolean = True
    Public Property [ReadOnly] As Boolean
    Public Property DataField As String

    ''' <summary>Row of the grid cell this cell stands for; -1 for a template cell.</summary>
    Public ReadOnly Property RowIndex As Integer
        Get
            Return mRow
        End Get
    End Property

    ''' <summary>Index of the cell in the row (the grid column); -1 for a template cell.</summary>
    Public ReadOnly Property CellIndex As Integer
        Get
            Return mCol
        End Get
    End Property

    Public Property Style As CellStyle
        Get
            If mStyle Is Nothing Then mStyle = New CellStyle()
            If mGrid IsNot Nothing AndAlso mStyle.mTarget Is Nothing Then
                mStyle = mStyle.BoundTo(GridCell.Style)
            End If
            Return mStyle
        End Get
        Set(value As CellStyle)
            mStyle = value
        End Set
    End Property

    Public Property Value As Object
        Get
            If mGrid IsNot Nothing Then Return GridCell.Value
            Return mValue
        End Get
        Set(value As Object)
            If mGrid IsNot Nothing Then
                Dim c = GridCell
                c.Value = ConvertValue(value, c.Value)
            Else
                mValue = ConvertValue(value, mValue)
            End If
        End Set
    End Property

    Private ReadOnly Property GridCell As DataGridViewCell
        Get
            Return mGrid.Rows(mRow).Cells(mCol)
        End Get
    End Property

    ''' <summary>Turns a value set on the cell into the value it keeps.</summary>
    Friend Overridable Function ConvertValue(value As Object, old As Object) As Object
        Return value
    End Function

    ''' <summary>Whether the user may type into the cell.</summary>
    Friend Overridable ReadOnly Property Editable As Boolean
        Get
            Return Not [ReadOnly] AndAlso Selectable AndAlso Enabled
        End Get
    End Property

    Friend Function Bind(grid As GcMultiRow, row As Integer, col As Integer) As Cell
        Dim c = DirectCast(MemberwiseClone(), Cell)
        c.mGrid = grid : c.mRow = row : c.mCol = col
        Return c
    End Function
End Class

Public Class TextBoxCell
    Inherits Cell
End Class

''' <summary>Holds a Decimal: text such as "1,234,568" is kept as 1234568.</summary>
Public Class NumericUpDownCell
    Inherits Cell

    Public Property Maximum As Decimal = 100D
    Public Property Minimum As Decimal = 0D
    Public Property ThousandsSeparator As Boolean
    Public Property InterceptArrowKeys As Boolean = True
    Public Property ShowSpinButton As CellButtonVisibility
    Public Property ShowSpinButtonInEditState As Boolean

    ''' <summary>Nothing, DBNull and blank text give Nothing; text that is no number keeps the old value.</summary>
    Friend Overrides Function ConvertValue(value As Object, old As Object) As Object
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
        If TypeOf value Is String Then
            Dim s = CStr(value).Trim()
            If s = "" Then Return Nothing
            Dim d As Decimal
            If Decimal.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) OrElse
               Decimal.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d
            Return old
        End If
        Try
            Return Convert.ToDecimal(value, CultureInfo.CurrentCulture)
        Catch ex As Exception
            Return old
        End Try
    End Function
End Class

Public Class ButtonCell
    Inherits Cell
    Public Property FlatStyle As FlatStyle

    Friend Overrides ReadOnly Property Editable As Boolean
        Get
            Return False
        End Get
    End Property
End Class

Public Class RowHeaderCell
    Inherits Cell
    Public Property ResizeMode As ResizeMode
    Public Property SelectionMode As MultiRowSelectionMode
    Public Property ShowIndicator As Boolean = True

    Friend Overrides ReadOnly Property Editable As Boolean
        Get
            Return False
        End Get
    End Property
End Class

Public Class ColumnHeaderCell
    Inherits Cell
    Public Property ResizeMode As ResizeMode
    Public Property SelectionMode As MultiRowSelectionMode
    Public Property FlatStyle As FlatStyle
    Public Property HoverDirection As HoverDirection
    Public Property GutterStyles As GutterStyles
End Class
