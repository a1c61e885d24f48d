''' <summary>
''' A service the company sells, with its limits and options.
''' </summary>
Public Class clsServico
    ''' <summary>
    ''' bllServicos.Lista orders the services by this column.
    ''' </summary>
    Public Property Servico As String
    Public Property Nome As String
    Public Property Descricao As String
    Public Property Tipo As String
    ''' <summary>
    ''' Decimal and Integer properties here stay 0 when the column is NULL, since Ler skips NULLs;
    ''' other values go through Convert.ChangeType.
    ''' </summary>
    Public Property Conversao As Decimal
    Public Property Taxa_Combustivel As Boolean
    ''' <summary>
    ''' Ler looks properties up ignoring case, so another property spelled like this one in a
    ''' different case, e.g. PESO_MAX, would make the lookup ambiguous.
    ''' </summary>
    Public Property Peso_Max As Decimal
    Public Property Largura_MAX As Decimal
    Public Property Altura_MAX As Decimal
    Public Property Comprimento_MAX As Decimal
    Public Property N_Volumes_MAX As Integer
    Public Property Volumetria_MAX As Decimal
    Public Property Empresa As String
    Public Property Empresa_Servico As String
    Public Property Recolha_Entrega As Boolean
    Public Property Peso_MAX_CP As Decimal
    Public Property Volumetria_MAX_CP As Decimal
    Public Property Entrega_Sabado As Boolean
    Public Property Cobranca As Boolean
    Public Property ModoFaturacao As String
    Public Property AgendamentoEntrega As Boolean
    Public Property Novo As Boolean
    Public Property ContaUPS As String
    Public Property CobrancaDinheiro As Boolean
    ''' <summary>
    ''' Filled like every Boolean here: a NULL column leaves it False.
    ''' </summary>
    Public Property Ativo As Boolean
    Public Property DAC As Boolean
    Public Property COD As Boolean
    Public Property AgendamentoRecolha As Boolean
    Public Property ServicoInterno As Boolean
    Public Property ForcaMedidas As Boolean
    Public Property ServicoTaxa As Boolean
    Public Property PerimetroMAX As Decimal
    Public Property PerimetroFormulaCalculo As String
    Public Property Perimetro As Boolean
End Class
