Imports BLL
Imports Classes

''' <summary>
''' List of package types, keyed by the Pacote code.
''' </summary>
Public Class lcTiposPacotes
  Inherits lcBase

  Sub New()
    MyBase.New()
  End Sub

  Overrides Sub Carregar_Parametros()

    '' Indica qual a FORM de manutencao que sera lançada

    frm_Manutencao = "frm_Mnt_Pacotes"


    Lista_Codigos.Add("Pacote")

    '' Titulo do ecra da lista, sempre que possivel tentar utilizar o mesmo nome
    '' do nome das funcionalidades
    ''
    Listagem_Titulo = "Tipos de Pacote"

    '' Campos que definem a chave primaria, para consultar a BD
    '' colocar nome das PK da Tabela 'ex; Lista_Codigos.Add("Cidade")

    '' Se a tabela tem datas associadas ou se chave e data !!!

    Requer_Data = False

    ''Se foi implementado o CodigoExterno na table sql '
    '
    Active_Band = False

  End Sub

  Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)
    Dim mBand As New Infragistics.Win.UltraWinGrid.UltraGridBand(datagrid.DataMember, -1)

    Dim lIndex As Short

    lIndex = 0

    ' This key must stay "Pacote" to match the key set in Carregar_Parametros.
    ConfigurarColuna(mBand, lIndex, "Pacote", "Código", True, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Descricao", "Descrição", True, 200, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Codigo_UPS", "Código UPS", False, 70, Infragistics.Win.UltraWinGrid.Activation.NoEdit)

    datagrid.DisplayLayout.BandsSerializer.Add(mBand)
    ' Widths are scaled to fill the grid. With all three columns visible, 100/200/70 split it
    ' about 27%/54%/19%.
    datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
  End Sub

  Overrides Function Lista() As Object
    Return bllTipos_Pacote.Lista
  End Function

  Overrides Function Pesquisa(Chave As Object) As clsSimples
    Throw New NotImplementedException()
  End Function

End Class
