' Stands in for GrapeCity MultiRow: a plain stand-in written from its callers only, not the vendor's product.
' The template a designer file fills: one row of cells and the column header sections.

Public Class Template
    Inherits System.ComponentModel.Component

    Public ReadOnly Property Row As New Row()
    Public ReadOnly Property ColumnHeaders As New List(Of ColumnHeaderSection)
    Public Property Width As Integer
End Class

Public Class Row
    Public ReadOnly Property Cells As New List(Of Cell)
    Public Property Height As Integer
    Public Property Border As Border
End Class

Public Class ColumnHeaderSection
    Public ReadOnly Property Cells As New List(Of Cell)
    Public Property Height As Integer
    Public Property Name As String
End Class
