' STAND-IN for Infragistics UltraWinGrid, which no package registry here serves. It holds only
' the members that Lista_Control calls, written from those calls and built on the WinForms
' DataGridView: once rows are bound, the grid shows the columns of the band whose key is its
' DataMember, each tied to the row field of its key, in VisiblePosition order, read-only.
Imports System.Windows.Forms

Public Enum Activation
    NoEdit
    ActivateOnly
End Enum

Public Enum AutoFitStyle
    None
    ExtendLastColumn
    ResizeAllColumns
End Enum

Public Class UltraGridColumnHeader
    Public Property Caption As String
    Public Property VisiblePosition As Integer
End Class

Public Class UltraGridColumn
    Public Sub New(key As String)
        Me.Key = key
    End Sub

    Public ReadOnly Property Key As String
    Public ReadOnly Property Header As New UltraGridColumnHeader
    Public Property CellActivation As Activation
    Public Property Width As Integer
    Public Property Hidden As Boolean
End Class

Public Class UltraGridBand
    ' The parent index only places child bands; the lists build root bands (-1) alone.
    Public Sub New(key As String, parentIndex As Integer)
        Me.Key = key
    End Sub

    Public ReadOnly Property Key As String
    Public ReadOnly Property Columns As New List(Of UltraGridColumn)
End Class

Public Class UltraGridLayout
    Public ReadOnly Property BandsSerializer As New List(Of UltraGridBand)
    Public Property AutoFitStyle As AutoFitStyle
End Class

Public Class UltraGrid
    Inherits DataGridView

    Public ReadOnly Property DisplayLayout As New UltraGridLayout

    Public Sub New()
        AutoGenerateColumns = False
        [ReadOnly] = True
        AllowUserToAddRows = False
        AllowUserToDeleteRows = False
        RowHeadersVisible = False
        SelectionMode = DataGridViewSelectionMode.FullRowSelect
        MultiSelect = False
    End Sub

    ' The columns are made from the band before the base class binds the new rows to them.
    Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
        Columns.Clear()
        Dim banda = DisplayLayout.BandsSerializer.LastOrDefault(Function(b) b.Key = DataMember)
        If banda IsNot Nothing Then
            For Each coluna In banda.Columns.OrderBy(Function(c) c.Header.VisiblePosition)
                Columns.Add(New DataGridViewTextBoxColumn With {
                    .Name = coluna.Key, .DataPropertyName = coluna.Key, .HeaderText = coluna.Header.Caption,
                    .Width = coluna.Width, .Visible = Not coluna.Hidden, .Tag = coluna.Width})
            Next
        End If
        MyBase.OnDataSourceChanged(e)
        AjustarLarguras()
    End Sub

    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        AjustarLarguras()
    End Sub

    ' ExtendLastColumn gives the last visible column whatever width the others leave;
    ' ResizeAllColumns shares the whole width among the visible columns in proportion to theirs.
    Private Sub AjustarLarguras()
        Dim visiveis = Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).ToList()
        If visiveis.Count = 0 OrElse DisplayLayout.AutoFitStyle = AutoFitStyle.None Then Return
        Dim largura = ClientSize.Width - If(VerticalScrollBar.Visible, VerticalScrollBar.Width, 0)
        Dim total = visiveis.Sum(Function(c) CInt(c.Tag))
        Dim usada = 0
        For Each coluna In visiveis
            Dim nova = CInt(coluna.Tag)
            If coluna Is visiveis.Last() Then
                nova = Math.Max(If(DisplayLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn, nova, 0), largura - usada)
            ElseIf DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns Then
                nova = nova * largura \ total
            End If
            coluna.Width = Math.Max(coluna.MinimumWidth, nova)
            usada += coluna.Width
        Next
    End Sub
End Class
