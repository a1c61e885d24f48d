''' <summary>
''' A type of package.
''' </summary>
Public Class clsTipoPacote
    Public Property Pacote As String
    Public Property Descricao As String
    Public Property Codigo_UPS As String
End Class
