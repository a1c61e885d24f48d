''' <summary>
''' A customer, supplier or prospect. Entidade is its number, Codigo its customer code.
''' </summary>
Public Class Entidade
    ''' <summary>
    ''' BaseDados.Ler fills each property from the result column of the same name, ignoring case; a
    ''' NULL column leaves the property at its default.
    ''' </summary>
    Public Property Entidade As Integer
    ''' <summary>
    ''' Reclamacoes joins complaints on e.codigo = r.cliente, and ListaExtra sorts the entities by
    ''' this column.
    ''' </summary>
    Public Property Codigo As String
    Public Property Nome As String
    ''' <summary>
    ''' Ler parses the column's text with Enum.Parse, and ListaExtra filters on the member's name
    ''' from ToString, e.g. 'Cliente'.
    ''' </summary>
    Public Property Tipo As TiposEntidade
    Public Property Filial As String
    Public Property NIF As String
    Public Property Telefone As String
    Public Property Telemovel As String
    Public Property Email As String
    Public Property SetorAtividade As String
    Public Property Concorrencia As String
    ''' <summary>
    ''' Nullable, so a NULL date stays Nothing; Boolean properties such as Novo read False for NULL
    ''' instead.
    ''' </summary>
    Public Property Data As Date?
    Public Property Notas As String
    Public Property PropostasApresentadas As String
    Public Property Comercial As String
    Public Property MetodoEntrada As String
    Public Property MetodoEntradaDescricao As String
    Public Property Novo As Boolean
    Public Property Morada As String
    Public Property Operador As String
    Public Property ContasExternas As String
    Public Property Site As String
    Public Property EnvioFaturaAutomaticaEmails As Boolean
    Public Property EnvioFaturaAutomaticaExcel As Boolean
    Public Property EnvioFaturaPapel As Boolean
    Public Property RecolhaFema As Boolean
    Public Property GoExpressConta As String
    Public Property CTTExpressoConta As String
    Public Property NotasApoioCliente As String
    Public Property FichaDataBase As Integer?
    Public Property CTTExpressoCentro As String
    Public Property LinksDataBase As String
    Public Property RotaRecolha As String
    Public Property DataRecolha As Date?
    Public Property RotaEntrega As String
    Public Property DataEntrega As Date?
    Public Property RecolhaFixa As Boolean
    Public Property DataRecolhaFinal As Date?
    Public Property DataRecolhaInicial2 As Date?
    Public Property DataRecolhaFinal2 As Date?
    Public Property CodigoPostal As String
    Public Property Cidade As String
    Public Property Particular As Boolean
    Public Property Situacao As String
End Class

''' <summary>
''' An entity as the lists show it, with the name of its branch.
''' </summary>
Public Class EntidadeLista
    Inherits Entidade

    ''' <summary>
    ''' Filled from the alias filialnome of ListaExtra's LEFT JOIN on Filial; stays Nothing when no
    ''' branch matches.
    ''' </summary>
    Public Property FilialNome As String
End Class
