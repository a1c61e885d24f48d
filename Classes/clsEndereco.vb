''' <summary>
''' An address of a customer.
''' </summary>
Public Class clsEndereco
    ''' <summary>
    ''' bllEnderecos.Lista orders a customer's addresses by this column.
    ''' </summary>
    Public Property ID_Endereco As Integer
    ''' <summary>
    ''' bllEnderecos.Lista reads only the rows whose value here equals its Cliente argument.
    ''' </summary>
    Public Property Cliente As String
    Public Property Codigo As String
    Public Property Nome As String
    Public Property Contacto As String
    Public Property Telefone As String
    Public Property Morada1 As String
    Public Property Morada2 As String
    Public Property CodigoPostal As String
    Public Property Cidade As String
    Public Property Pais As String
    Public Property Estado As String
    Public Property email As String
    Public Property USA_Estado As String
End Class
