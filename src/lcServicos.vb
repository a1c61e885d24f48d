' Defines the services listing. Carregar_Parametros names the maintenance form and Servico as code
' field; Carregar_Colunas builds one top-level band with twenty-three columns added block by
' block, then makes eleven calls to Helper.ConfigurarColuna on the same band; Lista returns
' bllServicos.Lista(). Of the columns built directly here only Servico, Nome and Descricao are
' visible, while the rest stay hidden in the band so their values remain in each row. The shared
' counter aa sets each display position, so inserting or removing a block changes the position
' every later column receives.
Option Explicit On

Imports BLL
Imports Classes

Public Class lcServicos
    Inherits lcBase

    Public Overrides Sub Carregar_Parametros()

        frm_Manutencao = "frm_Mnt_Servicos"

        ' The code field Servico is the first column, shown under the caption Código rather than
        ' its own name; its key must keep that exact spelling to bind.
        Lista_Codigos.Add("Servico")

        Listagem_Titulo = "Serviços"
        Requer_Data = False
		Active_Band = False

    End Sub


    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)

        'carrega as colunas para o grid
        Dim LocalBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim LocalColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        ' Display position counter, a Short starting at 0; each block assigns it to
        ' VisiblePosition and then adds 1, so the block order fixes the column order.
        Dim aa As Short = 0

        ' DataMember as band key and -1 as parent index make this the grid's top-level band;
        ' column keys must equal the field names in the data from Lista.
        LocalBand = New Infragistics.Win.UltraWinGrid.UltraGridBand(datagrid.DataMember, -1)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Servico")
        LocalColumn.Header.Caption = "Código"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Nome")
        LocalColumn.Header.Caption = "Nome"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 200
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        ' Descricao is the widest column at 250 and, among the columns built directly here, the
        ' last visible one, so it receives ExtendLastColumn's extra width unless a helper column
        ' below is shown after it.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Descricao")
        LocalColumn.Header.Caption = "Descrição"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 250
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        ' From Tipo onward every column built here is hidden, at positions 3 to 22; hidden columns
        ' still take a position value, so aa advances for them too.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Tipo")
        LocalColumn.Header.Caption = "Tipo"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 50
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Conversao")
        LocalColumn.Header.Caption = "Conversão"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 50
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Taxa_Combustivel")
        LocalColumn.Header.Caption = "Taxa_Combustivel"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Peso_Max")
        LocalColumn.Header.Caption = "Peso Máximo"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Largura_MAX")
        LocalColumn.Header.Caption = "Largura Máxima"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Altura_MAX")
        LocalColumn.Header.Caption = "Altura Máxima"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)


        ' Like the other *_MAX columns it is hidden with width 100; that width only matters if the
        ' column is unhidden.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Comprimento_MAX")
        LocalColumn.Header.Caption = "Comp. Máximo"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("N_Volumes_MAX")
        LocalColumn.Header.Caption = "N.º Vol. Máximo"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Volumetria_MAX")
        LocalColumn.Header.Caption = "Volum. Máxima"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        ' Empresa and Empresa_Servico are captioned Empresa Externa and Serviço Externo; captions
        ' are free text and can change without affecting binding, unlike the keys.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Empresa")
        LocalColumn.Header.Caption = "Empresa Externa"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Empresa_Servico")
        LocalColumn.Header.Caption = "Serviço Externo"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Recolha_Entrega")
        LocalColumn.Header.Caption = "Recolha na Entrega"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        ' Peso_MAX_CP and Volumetria_MAX_CP are separate fields from Peso_Max and Volumetria_MAX
        ' above, so each needs its own column key to bind.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Peso_MAX_CP")
        LocalColumn.Header.Caption = "Peso maximo/CP"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Volumetria_MAX_CP")
        LocalColumn.Header.Caption = "Vol. maxima/CP"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Entrega_Sabado")
        LocalColumn.Header.Caption = "Entrega Sábado"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)


        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Cobranca")
        LocalColumn.Header.Caption = "Cobrança"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

		' ModoFaturacao, AgendamentoEntrega and ContaUPS follow the same pattern as the earlier
		' blocks; a copied block must keep the VisiblePosition then aa += 1 pair so positions stay
		' unique and consecutive.
		LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ModoFaturacao")
		LocalColumn.Header.Caption = "Modo Faturação"
		LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
		LocalColumn.Hidden = True
		LocalColumn.Width = 100
		LocalColumn.Header.VisiblePosition = aa
		aa += 1
		LocalBand.Columns.Add(LocalColumn)

		LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AgendamentoEntrega")
		LocalColumn.Header.Caption = "Agendamento Entrega"
		LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
		LocalColumn.Hidden = True
		LocalColumn.Width = 100
		LocalColumn.Header.VisiblePosition = aa
		aa += 1
		LocalBand.Columns.Add(LocalColumn)

        ' Novo sits at position 21; since positions come from aa, moving this block changes its
        ' position and that of ContaUPS after it.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Novo")
        LocalColumn.Header.Caption = "Novo"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Hidden = True
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

		LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ContaUPS")
		LocalColumn.Header.Caption = "Conta UPS"
		LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
		LocalColumn.Hidden = True
		LocalColumn.Width = 100
		LocalColumn.Header.VisiblePosition = aa
		aa += 1
		LocalBand.Columns.Add(LocalColumn)

		' Columns 0 to 22 are used above, so aa is 23 here and the helper columns continue from 23.
		Helper.ConfigurarColuna(LocalBand, aa, "CobrancaDinheiro", "Cobrança Dinheiro", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        ' Ativo is the only helper call passing True and width 50; every other helper call passes
        ' False and width 10.
        Helper.ConfigurarColuna(LocalBand, aa, "Ativo", "Ativo", True, 50, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        ' Each helper call receives the same aa variable, so the positions from 23 on depend on
        ' how ConfigurarColuna uses and advances it.
        Helper.ConfigurarColuna(LocalBand, aa, "DAC", "DAC", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        Helper.ConfigurarColuna(LocalBand, aa, "COD", "COD", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        Helper.ConfigurarColuna(LocalBand, aa, "AgendamentoRecolha", "AgendamentoRecolha", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        Helper.ConfigurarColuna(LocalBand, aa, "ServicoInterno", "ServicoInterno", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        Helper.ConfigurarColuna(LocalBand, aa, "ForcaMedidas", "ForcaMedidas", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        Helper.ConfigurarColuna(LocalBand, aa, "ServicoTaxa", "ServicoTaxa", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        Helper.ConfigurarColuna(LocalBand, aa, "PerimetroMAX", "PerimetroMAX", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        Helper.ConfigurarColuna(LocalBand, aa, "PerimetroFormulaCalculo", "PerimetroFormulaCalculo", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
        Helper.ConfigurarColuna(LocalBand, aa, "Perimetro", "Perimetro", False, 10, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
		' The band is registered after every block and helper call have run, so all their columns
		' are on it when the layout takes it; ExtendLastColumn then widens the last visible column
		' to fill the grid.
		datagrid.DisplayLayout.BandsSerializer.Add(LocalBand)
        datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

    End Sub


    ''' <summary>
    ''' Returns bllServicos.Lista() as Object with no filter; unlike the address and postal code
    ''' listings, this class takes no constructor arguments.
    ''' </summary>
    Public Overrides Function Lista() As Object

        Lista = bllServicos.Lista()

    End Function
End Class
