' Configures the complaint history list on top of lcBase. It mirrors lcReclamacoesAbertas, with a
' few differences: it requires a date range and overrides the dated Lista overload, which passes
' both dates to BLL.Reclamacoes.ListaHistorico. It also shows Estado and DataFecho as visible
' columns, because closed complaints appear here. Carregar_Parametros sets the inherited list
' settings, and Carregar_Colunas builds a single read-only root band.
Imports Classes
Imports Infragistics.Win.UltraWinGrid
Public Class lcReclamacoesHistorico
    Inherits lcBase

    Sub New()
    End Sub

    Public Overrides Sub Carregar_Parametros()
        frm_Manutencao = "frm_Mnt_Cartas_Porte"
        ' The key fields are the same pair as in the open list. Both are also declared as hidden
        ' columns at the end of the band.
        Lista_Codigos.Add("Carta_Porte")
        Lista_Codigos.Add("Serie")
        Listagem_Titulo = "Histórico de reclamações"
        ' True here pairs with the Lista(DataInicio, DataFim) override below. It is the only
        ' setting that differs from the open-complaints list apart from the title.
        Requer_Data = True
        Active_Band = False
        PermiteInserir = False
        PermiteDuplicar = False
    End Sub

    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        ' Parent index -1 makes this a root band. As in the open list, every column is NoEdit.
        Dim band As New UltraGridBand(datagrid.DataMember, -1)
        Dim c As Short = 0

        Helper.ConfigurarColuna(band, c, "Id", "Id", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "CartaPorteId", "CartaPorteId", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Empresa", "Empresa", True, 100, Activation.NoEdit)
        ' Estado and DataFecho are visible here, at width 100, while the open list keeps both
        ' hidden.
        Helper.ConfigurarColuna(band, c, "Estado", "Estado", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Numero", "Reclamação", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "CartaPorte", "Carta Porte", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ClienteNome", "Cliente", True, 200, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Data", "Data", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "TipoId", "Tipo Reclamação", True, 80, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "DescricaoMercadoria", "DescricaoMercadoria", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Descricao", "Descrição", True, 200, Activation.NoEdit)
        ' The closing date sits between Descricao and the hidden detail columns. That position
        ' places it among the visible columns before the operator and client values.
        Helper.ConfigurarColuna(band, c, "DataFecho", "Data Fecho", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "TipoEmbalagemId", "TipoEmbalagemId", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "PesoDanificado", "PesoDanificado", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ValorMercadoria", "ValorMercadoria", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ValorMercadoriaDanificada", "ValorMercadoriaDanificada", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "AnaliseCausa", "AnaliseCausa", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ValorOperador", "Valor Operador", True, 120, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "FaturaOperador", "FaturaOperador", True, 120, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ValorCliente", "Valor Cliente", True, 120, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "FaturaCliente", "Fatura Cliente", True, 120, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ObservacoesFecho", "ObservacoesFecho", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Contacto", "Contacto", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "CartaPorteReposicao", "CartaPorteReposicao", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Operador", "Operador", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "OperadorNome", "OperadorNome", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Serie", "Serie", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Carta_Porte", "Carta_Porte", False, 10, Activation.NoEdit)

        ' ResizeAllColumns scales the visible widths to fill the grid.
        datagrid.DisplayLayout.BandsSerializer.Add(band)
        datagrid.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
    End Sub

    Public Overrides Function Lista(DataInicio As Date, DataFim As Date) As Object
        ' Both dates are forwarded unchanged, with no check that DataInicio is on or before
        ' DataFim.
        Return BLL.Reclamacoes.ListaHistorico(DataInicio, DataFim)
    End Function

    Public Overrides Function Pesquisa(Chave As Object) As clsSimples
        Throw New NotImplementedException
    End Function

End Class
