''' <summary>
''' A route of a branch, with the name of its courier.
''' </summary>
Public Class clsRota
    Public Property Rota As String
    Public Property Tipo As String
    Public Property Descricao As String
    Public Property Filial As String
    Public Property Estafeta As String
    Public Property EstafetaNome As String
    Public Property Novo As Boolean
End Class
