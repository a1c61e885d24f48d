''' <summary>
''' A complaint about a consignment note, with the names of its client and operator.
''' </summary>
Public Class clsReclamacao
    Public Property Id As Integer
    Public Property CartaPorteId As Integer?
    Public Property Empresa As String
    Public Property Numero As String
    Public Property CartaPorte As String
    ''' <summary>
    ''' From alias clientenome: the entity whose codigo equals the complaint's cliente; Nothing when
    ''' the LEFT JOIN finds none.
    ''' </summary>
    Public Property ClienteNome As String
    ''' <summary>
    ''' ListaHistorico keeps Data from DataInicio's midnight up to, not including, the midnight
    ''' after DataFim: days 1 to 3 read Data &gt;= day 1 and &lt; day 4.
    ''' </summary>
    Public Property Data As Date
    Public Property TipoId As Integer?
    Public Property DescricaoMercadoria As String
    Public Property Descricao As String
    Public Property TipoEmbalagemId As Integer?
    Public Property PesoDanificado As Decimal
    Public Property ValorMercadoria As Decimal
    Public Property ValorMercadoriaDanificada As Decimal
    Public Property AnaliseCausa As String
    Public Property ValorOperador As Decimal
    Public Property FaturaOperador As String
    Public Property ValorCliente As Decimal
    Public Property FaturaCliente As String
    ''' <summary>
    ''' ListaAbertas lists only rows where this column is NULL.
    ''' </summary>
    Public Property DataFecho As Date?
    Public Property ObservacoesFecho As String
    Public Property Estado As String
    Public Property Contacto As String
    Public Property CartaPorteReposicao As String
    Public Property Operador As String
    ''' <summary>
    ''' From alias operadornome: the user whose username equals Operador.
    ''' </summary>
    Public Property OperadorNome As String
    Public Property Serie As String
    Public Property Carta_Porte As String
End Class
