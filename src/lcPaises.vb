Imports BLL
Imports Classes

''' <summary>
''' List of countries. Rows come from bllPaises.Lista without filtering.
''' </summary>
Public Class lcPaises
  Inherits lcBase

  Sub New()
    MyBase.New()
  End Sub

  Overrides Sub Carregar_Parametros()

    frm_Manutencao = "frm_Mnt_Paises"

    ' Must match the key of the first column, "Pais", in Carregar_Colunas.
    Lista_Codigos.Add("Pais")

    '' Titulo do ecra da lista, sempre que possivel tentar utilizar o mesmo nome
    '' do nome das funcionalidades
    ''
    Listagem_Titulo = "Paises"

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

    ConfigurarColuna(mBand, lIndex, "Pais", "Código", True, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Nome", "Nome", True, 200, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Regra_Iva", "Regra Iva", False, 70, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Factura", "Factura", True, 70, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Guia", "Guia", True, 70, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "UE", "UE", True, 70, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    datagrid.DisplayLayout.BandsSerializer.Add(mBand)
    ' Widths are scaled to fill the grid. With all six columns visible, Nome (200 of 580) takes
    ' about a third, and each 70 column about 12%.
    datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
  End Sub

  Overrides Function Lista() As Object
    Return bllPaises.Lista()
  End Function

  Overrides Function Pesquisa(Chave As Object) As clsSimples
    Throw New NotImplementedException()
  End Function
End Class
