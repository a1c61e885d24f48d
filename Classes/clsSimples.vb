''' <summary>
''' A code and its description, as a Pesquisa returns it.
''' </summary>
Public Class clsSimples
    Public Property Codigo As String
    Public Property Descricao As String
End Class
