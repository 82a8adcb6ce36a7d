' Stands in for GrapeCity MultiRow: a plain stand-in written from its callers only, not the vendor's product.
' Styles, borders and the enums the template designer files set. Values are kept; only colours,
' font and alignment are shown by the grid.

Public Enum MultiRowContentAlignment
    MiddleLeft = 16
    MiddleCenter = 32
    MiddleRight = 64
End Enum

Public Enum MultiRowTriState
    NotSet
    [True]
    [False]
End Enum

Public Enum TextEffect
    Flat
End Enum

Public Enum MultiRowTextImageRelation
    Overlay
End Enum

Public Enum ImeSentenceMode
    Normal
    CharMode
End Enum

Public Enum LineStyle
    None
    Thin
End Enum

Public Enum ResizeMode
    None
End Enum

Public Enum MultiRowSelectionMode
    None
End Enum

Public Enum CellButtonVisibility
    NotShown
    Always
End Enum

Public Enum HoverDirection
    None
End Enum

<Flags()>
Public Enum GutterStyles
    None = 0
    Left = 1
    Bottom = 8
End Enum

Public Enum ConditionalCellStyleOperator
    LessThan
End Enum

Public Enum ScrollOnThumbTrack
    NotSet = 0
End Enum

''' <summary>One border line: its style and colour.</summary>
Public Structure Line
    Public Sub New(style As LineStyle, color As Color)
        Me.Style = style
        Me.Color = color
    End Sub
    Public Property Style As LineStyle
    Public Property Color As Color
End Structure

Public Class Border
    Public Property Outline As Line
    Public Property Top As Line
    Public Property Bottom As Line
    Public Property Left As Line
    Public Property Right As Line
End Class

''' <summary>
''' A cell style. A style handed out by a grid cell (grid(r, name).Style) writes BackColor and
''' ForeColor through to that one cell on screen.
''' </summary>
Public Class CellStyle
    Private mBack As Color
    Private mFore As Color
    Friend mTarget As DataGridViewCellStyle

    Public Property BackColor As Color
        Get
            If mTarget IsNot Nothing AndAlso Not mTarget.BackColor.IsEmpty Then Return mTarget.BackColor
            Return mBack
        End Get
        Set(value As Color)
            mBack = value
            If mTarget IsNot Nothing Then mTarget.BackColor = value
        End Set
    End Property

    Public Property ForeColor As Color
        Get
            If mTarget IsNot Nothing AndAlso Not mTarget.ForeColor.IsEmpty Then Return mTarget.ForeColor
            Return mFore
        End Get
        Set(value As Color)
            mFore = value
            If mTarget IsNot Nothing Then mTarget.ForeColor = value
        End Set
    End Property

    Public Property Border As Border
    Public Property DisabledForeColor As Color
    Public Property SelectionForeColor As Color
    Public Property Font As Font
    Public Property Format As String
    Public Property ImageAlign As MultiRowContentAlignment
    Public Property TextAlign As MultiRowContentAlignment
    Public Property ImeMode As ImeMode
    Public Property ImeSentenceMode As ImeSentenceMode
    Public Property Multiline As MultiRowTriState
    Public Property WordWrap As MultiRowTriState
    Public Property TextAngle As Single
    Public Property TextEffect As TextEffect
    Public Property TextImageRelation As MultiRowTextImageRelation
    Public Property TextIndent As Integer

    ''' <summary>A copy of this style that writes its colours to one grid cell.</summary>
    Friend Function BoundTo(target As DataGridViewCellStyle) As CellStyle
        Dim s = DirectCast(MemberwiseClone(), CellStyle)
        s.mTarget = target
        Return s
    End Function

    ''' <summary>Copies colours, font and alignment onto a grid style.</summary>
    Friend Sub ApplyTo(dst As DataGridViewCellStyle)
        If Not mBack.IsEmpty Then dst.BackColor = mBack
        If Not mFore.IsEmpty Then dst.ForeColor = mFore
        If Not SelectionForeColor.IsEmpty Then dst.SelectionForeColor = SelectionForeColor
        If Font IsNot Nothing Then dst.Font = Font
        If TextAlign <> 0 Then dst.Alignment = CType(TextAlign, DataGridViewContentAlignment)
    End Sub
End Class

''' <summary>Several styles in one: takes the look of the first plain one; conditions are not applied.</summary>
Public Class CombinedCellStyle
    Inherits CellStyle

    Public Sub New(items As CellStyle())
        For Each s In items
            If s IsNot Nothing AndAlso Not TypeOf s Is ConditionalCellStyle Then
                BackColor = s.BackColor : ForeColor = s.ForeColor : SelectionForeColor = s.SelectionForeColor
                Font = s.Font : TextAlign = s.TextAlign : Border = s.Border : Format = s.Format
                Exit For
            End If
        Next
    End Sub
End Class

''' <summary>A style kept for its conditions; the conditions are stored, never evaluated.</summary>
Public Class ConditionalCellStyle
    Inherits CellStyle

    Public Sub New(items As ConditionalCellStyleItem())
        Me.Items = items
    End Sub
    Public ReadOnly Property Items As ConditionalCellStyleItem()
End Class

Public Class ConditionalCellStyleItem
    Public Sub New(style As CellStyle, op As ConditionalCellStyleOperator, value1 As Object, value2 As Object)
        Me.Style = style : Me.Operator = op : Me.Value1 = value1 : Me.Value2 = value2
    End Sub
    Public ReadOnly Property Style As CellStyle
    Public ReadOnly Property [Operator] As ConditionalCellStyleOperator
    Public ReadOnly Property Value1 As Object
    Public ReadOnly Property Value2 As Object
End Class
