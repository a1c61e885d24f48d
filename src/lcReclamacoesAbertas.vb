' Configures the list of open complaints on top of lcBase. Carregar_Parametros fills the inherited
' list settings. Carregar_Colunas builds one read-only grid band whose columns cover the complaint
' fields. Lista supplies the rows from BLL.Reclamacoes.ListaAbertas. The class differs from
' lcReclamacoesHistorico in three ways: it needs no date range, it overrides the parameterless
' Lista, and it keeps Estado and DataFecho hidden.
Imports Classes
Imports Infragistics.Win.UltraWinGrid
Public Class lcReclamacoesAbertas
    Inherits lcBase

    Sub New()
    End Sub

    Public Overrides Sub Carregar_Parametros()
        frm_Manutencao = "frm_Mnt_Cartas_Porte"
        ' Carta_Porte and Serie become the list's key fields. Both are also declared as hidden
        ' columns at the end of Carregar_Colunas.
        Lista_Codigos.Add("Carta_Porte")
        Lista_Codigos.Add("Serie")
        Listagem_Titulo = "Reclamações Abertas"
        ' No date range is requested, which matches this class overriding only the parameterless
        ' Lista. The history list sets this to True and overrides the dated overload instead.
        Requer_Data = False
        Active_Band = False
        ' Inserting and duplicating are both switched off, so this list only browses existing
        ' complaints.
        PermiteInserir = False
        PermiteDuplicar = False
    End Sub

    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        ' The band is keyed by the grid's DataMember, and parent index -1 makes it a root band.
        ' Every column below uses Activation.NoEdit, so nothing in the grid can be edited.
        Dim band As New UltraGridBand(datagrid.DataMember, -1)
        Dim c As Short = 0

        ' Columns flagged False are hidden and get a nominal width of 10. Visible columns get
        ' widths from 80 to 200, which ResizeAllColumns later scales to the grid width, so the
        ' widths act as proportions.
        Helper.ConfigurarColuna(band, c, "Id", "Id", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "CartaPorteId", "CartaPorteId", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Empresa", "Empresa", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Numero", "Reclamação", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "CartaPorte", "Carta Porte", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ClienteNome", "Cliente", True, 200, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Data", "Data", True, 100, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "TipoId", "Tipo Reclamação", True, 80, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "DescricaoMercadoria", "DescricaoMercadoria", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Descricao", "Descrição", True, 200, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "TipoEmbalagemId", "TipoEmbalagemId", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "PesoDanificado", "PesoDanificado", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ValorMercadoria", "ValorMercadoria", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ValorMercadoriaDanificada", "ValorMercadoriaDanificada", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "AnaliseCausa", "AnaliseCausa", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ValorOperador", "Valor Operador", True, 120, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "FaturaOperador", "Fatura Operador", True, 120, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ValorCliente", "Valor Cliente", True, 120, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "FaturaCliente", "FaturaCliente", True, 120, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "DataFecho", "DataFecho", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "ObservacoesFecho", "ObservacoesFecho", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Estado", "Estado", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Contacto", "Contacto", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "CartaPorteReposicao", "CartaPorteReposicao", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Operador", "Operador", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "OperadorNome", "OperadorNome", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Serie", "Serie", False, 10, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Carta_Porte", "Carta_Porte", False, 10, Activation.NoEdit)

        ' Adding the band to BandsSerializer applies the built layout to the grid. Unlike lcRotas
        ' and lcViaturas, DisplayLayout is not checked for Nothing first.
        datagrid.DisplayLayout.BandsSerializer.Add(band)
        datagrid.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
    End Sub

    Public Overrides Function Lista() As Object
        ' The open complaints come back exactly as ListaAbertas returns them, with no branch
        ' filtering.
        Return BLL.Reclamacoes.ListaAbertas()
    End Function

    Public Overrides Function Pesquisa(Chave As Object) As clsSimples
        Throw New NotImplementedException
    End Function

End Class
