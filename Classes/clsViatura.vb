''' <summary>
''' A vehicle of a branch.
''' </summary>
Public Class clsViatura
    Public Property Matricula As String
    Public Property Descricao As String
    Public Property KMs As Integer
    Public Property Filial As String
    Public Property Ativa As Boolean
    Public Property Novo As Boolean
End Class
