''' <summary>
''' A contact record of the commercial database.
''' </summary>
Public Class clsDataBaseFicha
    ''' <summary>
    ''' DataBaseFichas.Lista returns the records ordered by this value, which Ler maps from column
    ''' id, ignoring case.
    ''' </summary>
    Public Property ID As Integer
    Public Property Nome As String
    Public Property Morada1 As String
    Public Property Morada2 As String
    Public Property CodigoPostal As String
    Public Property Localidade As String
    Public Property Pais As String
    Public Property Contacto As String
    Public Property Telefone As String
    Public Property Web As String
    Public Property TelefoneContacto As String
    Public Property EmailContacto As String
    Public Property Fax As String
    Public Property Email As String
    ''' <summary>
    ''' Ler converts the column with Convert.ChangeType; a NULL leaves False, so it reads like a
    ''' stored false, and the same holds for EFornecedor.
    ''' </summary>
    Public Property ECliente As Boolean
    Public Property EFornecedor As Boolean
    Public Property Notas As String
    Public Property Mercado As String
    Public Property Servicos As String
    Public Property Tabelas As String
    Public Property NIF As String
    Public Property Numero As String
    Public Property ZonaNota1 As String
    Public Property ZonaNota2 As String
    Public Property ZonaCentro As String
    Public Property ZonaOutros As String
End Class
