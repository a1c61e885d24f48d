' Builds the client-entity list screen for one Filial: parameters for the list, the grid band's
' column layout, and the rows to show. The constructor stores the Filial, and only Lista reads it
' back, to narrow the entities to that branch. Carregar_Parametros sets the shared lcBase fields:
' the maintenance form name, key column, title and flags. Carregar_Colunas lays out one band of
' read-only columns whose keys must match the EntidadeLista properties that Lista returns.
' Pesquisa has no lookup and throws on every call.
Imports BLL
Imports Classes
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Public Class lcEntidadesApoioCliente
  Inherits lcBase

  ''' <summary>
  ''' Set once in the constructor and read only by Lista; an empty value or "sede" in any casing
  ''' means no branch filter.
  ''' </summary>
  Private Property Filial As String

  '' Sobreponho o construtor pois tenho de passar a Filial
  Sub New(ByVal umaFilial As String)
    ' MyBase.New must be the first statement of a VB constructor, so the base setup runs before
    ' Filial is stored.
    MyBase.New()
    Filial = umaFilial
  End Sub

  Overrides Sub Carregar_Parametros()

    frm_Manutencao = "frmMntEntidadeApoioCliente"

    ' The key column is "Entidade", which Carregar_Colunas keeps hidden; it is still added to the
    ' band, so each row carries the key even though the user never sees it.
    Lista_Codigos.Add("Entidade")

    ' Titulo do ecra da lista, sempre que possivel tentar utilizar o mesmo nome
    ' do nome das funcionalidades
    '
    Listagem_Titulo = "Clientes"

    ' Se a tabela tem datas associadas ou se chave e data !!!
    Requer_Data = False

    'Se foi implementado o CodigoExterno na table sql
    Active_Band = False

    ' Together with PermiteInserir below, these flags turn off duplicating and inserting, so this
    ' screen works only on entities that already exist.
    PermiteDuplicar = False

    PermiteInserir = False
  End Sub

  Public Overrides Sub Carregar_Colunas(ByRef datagrid As UltraGrid)

    ' The band is keyed by the grid's DataMember, so this layout applies to the list that gets
    ' bound, and -1 places it as the root band with no parent.
    Dim mBand As New UltraGridBand(datagrid.DataMember, -1)
    ' A single column variable is reused: each block builds a new column and adds it to mBand
    ' before the variable is pointed at the next one.
    Dim mCol As UltraGridColumn

    Dim lIndex As Short

    ' lIndex gives the display order; each block assigns it and then adds one, so hidden columns
    ' also take a position. For example, Entidade takes 0 and Codigo takes 1, yet Codigo is the
    ' first column shown.
    lIndex = 0

    mCol = New UltraGridColumn("Entidade")
    mCol.Header.Caption = "Entidade"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    ' Hidden columns stay in the band so their values remain in the row data and the band's
    ' layout, even though the user does not see them.
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Codigo")
    mCol.Header.Caption = "Código"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Nome")
    mCol.Header.Caption = "Nome"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 200
    mCol.Header.VisiblePosition = lIndex
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Tipo")
    mCol.Header.Caption = "Tipo"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Hidden = True
    mCol.Header.VisiblePosition = lIndex
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Filial")
    mCol.Header.Caption = "Filial"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Hidden = True
    mCol.Header.VisiblePosition = lIndex
    lIndex += 1
    mBand.Columns.Add(mCol)

    ' Filial itself is hidden just above, and this column shows FilialNome under the same "Filial"
    ' caption, so the user sees one branch column.
    mCol = New UltraGridColumn("FilialNome")
    mCol.Header.Caption = "Filial"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("NIF")
    mCol.Header.Caption = "NIF"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    ' Hidden is set to False explicitly here and for the contact columns that follow, while most
    ' later columns are set to True.
    mCol.Hidden = False
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Telefone")
    mCol.Header.Caption = "Telefone"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = False
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Telemovel")
    mCol.Header.Caption = "Telemovel"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = False
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Email")
    mCol.Header.Caption = "Email"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = False
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("SetorAtividade")
    mCol.Header.Caption = "Setor Atividade"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 200
    mCol.Hidden = True
    mCol.Header.VisiblePosition = lIndex
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Concorrencia")
    mCol.Header.Caption = "Concorrência"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Hidden = True
    mCol.Header.VisiblePosition = lIndex
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Data")
    mCol.Header.Caption = "Data"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Notas")
    mCol.Header.Caption = "Notas"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    ' Hidden column whose header repeats the raw field name, as do several of the columns below.
    mCol = New UltraGridColumn("PropostasApresentadas")
    mCol.Header.Caption = "PropostasApresentadas"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Comercial")
    mCol.Header.Caption = "Comercial"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("MetodoEntrada")
    mCol.Header.Caption = "Metodo Entrada"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("MetodoEntradaDescricao")
    mCol.Header.Caption = "Metodo Entrada Descrição"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Novo")
    mCol.Header.Caption = "Novo"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Morada")
    mCol.Header.Caption = "Morada"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("Operador")
    mCol.Header.Caption = "Operador"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)


    mCol = New UltraGridColumn("ContasExternas")
    mCol.Header.Caption = "Contas Externas"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)


    mCol = New UltraGridColumn("Site")
    mCol.Header.Caption = "Site"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)


    mCol = New UltraGridColumn("EnvioFaturaAutomaticaEmails")
    mCol.Header.Caption = "EnvioFaturaAutomaticaEmails"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("EnvioFaturaAutomaticaExcel")
    mCol.Header.Caption = "EnvioFaturaAutomaticaExcel"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("EnvioFaturaPapel")
    mCol.Header.Caption = "Envio Fatura em Papel"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("RecolhaFema")
    mCol.Header.Caption = "RecolhaFema"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("GoExpressConta")
    mCol.Header.Caption = "GoExpressConta"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("CTTExpressoConta")
    mCol.Header.Caption = "CTTExpressoConta"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    mCol = New UltraGridColumn("NotasApoioCliente")
    mCol.Header.Caption = "NotasApoioCliente"
    mCol.CellActivation = Activation.NoEdit
    mCol.Width = 100
    mCol.Header.VisiblePosition = lIndex
    mCol.Hidden = True
    lIndex += 1
    mBand.Columns.Add(mCol)

    ' From here the helper takes over from the hand-written blocks; it receives lIndex so these
    ' columns carry on from the positions already assigned above.
    ConfigurarColuna(mBand, lIndex, "FichaDataBase", "FichaDataBase", False, 10, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "CTTExpressoCentro", "CTTExpressoCentro", False, 10, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "LinksDataBase", "LinksDataBase", False, 10, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "RotaRecolha", "RotaRecolha", False, 10, Activation.NoEdit)

    ConfigurarColuna(mBand, lIndex, "DataRecolha", "DataRecolha", False, 10, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "RotaEntrega", "RotaEntrega", False, 10, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "DataEntrega", "DataEntrega", False, 10, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "RecolhaFixa", "RecolhaFixa", False, 10, Activation.NoEdit)

    ConfigurarColuna(mBand, lIndex, "DataRecolhaFinal", "DataRecolhaFinal", False, 10, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "DataRecolhaInicial2", "DataRecolhaInicial2", False, 10, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "DataRecolhaFinal2", "DataRecolhaFinal2", False, 10, Activation.NoEdit)

    ConfigurarColuna(mBand, lIndex, "CodigoPostal", "C. Postal", True, 80, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Cidade", "Localidade", True, 200, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Particular", "Particular", True, 80, Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Situacao", "Situacao", False, 80, Activation.NoEdit)
    ' The band is built off to the side and only added to the layout here, after all columns
    ' exist, so the grid gets the complete column set at once.
    datagrid.DisplayLayout.BandsSerializer.Add(mBand)

  End Sub

  Overrides Function Lista() As Object
    ' The full list comes from the business layer; any filtering by branch happens in memory
    ' below.
    Dim resultado As List(Of EntidadeLista) = Entidades.ListaEntidadesApoioCliente()

    ' The filter is skipped when the list is Nothing, when Filial is empty, or when Filial is
    ' "sede" in any casing. Comparison ignores case: with Filial "Porto", entities with Filial
    ' "PORTO" or "porto" are kept. Entities with an empty or null Filial are dropped whenever the
    ' filter runs.
    If resultado IsNot Nothing AndAlso Not String.IsNullOrEmpty(Filial) AndAlso Filial.ToLower() <> "sede" Then
      'Selecionar consoante o que está na filial'
      resultado = resultado.Where(Function(x) Not String.IsNullOrEmpty(x.Filial) AndAlso x.Filial.ToLower() = Filial.ToLower()).Select(Function(x) x).ToList()
    End If
    ' Without a filter this is the business-layer list unchanged, including Nothing if that is
    ' what came back; it is typed as Object to match the base signature.
    Return resultado
  End Function

  Overrides Function Pesquisa(ByVal Chave As Object) As clsSimples
    Throw New NotImplementedException
  End Function

End Class
