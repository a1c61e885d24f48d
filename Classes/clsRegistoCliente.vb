''' <summary>
''' A request of a new customer to be registered.
''' </summary>
Public Class clsRegistoCliente
    Public Property ID As Integer
    Public Property Nome As String
    Public Property Morada As String
    Public Property CodigoPostal As String
    Public Property Localidade As String
    Public Property Pais As String
    Public Property Telefone As String
    Public Property Email As String
    Public Property Contacto As String
    Public Property Data As Date?
    Public Property NIF As String
End Class
