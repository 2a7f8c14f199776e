Imports System.Windows.Forms

''' <summary>
''' A column header that also carries a sort direction flag for its column.
''' </summary>
Public Class ColHeader
    'Inheret the Windows.Forms.ColumnHeader and add a boolean
    'which indicates whether or not to sort ascending or descending.
    Inherits ColumnHeader

    Public ascending As Boolean

    'Constructor
    Public Sub New(ByVal [text] As String, ByVal width As Integer, ByVal align As HorizontalAlignment, _
        ByVal asc As Boolean)

        Me.Text = [text]
        Me.Width = width
        Me.TextAlign = align
        Me.ascending = asc
    End Sub '[New]
End Class 'ColHeader
