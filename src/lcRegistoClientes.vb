Imports BLL
Imports Classes

''' <summary>
''' List of customer registration requests. No branch filtering is applied here, and Lista returns
''' the service result unchanged.
''' </summary>
Public Class lcRegistoClientes
  Inherits lcBase

  Sub New()
    MyBase.New()
  End Sub

  Public Overrides Sub Carregar_Parametros()
    '' Indica qual a FORM de manutencao que sera lançada

    frm_Manutencao = "frm_Mnt_Registo_Clientes"

    ' The key is the ID column, which is the first column defined in Carregar_Colunas.
    Lista_Codigos.Add("ID")

    '' Titulo do ecra da lista, sempre que possivel tentar utilizar o mesmo nome
    '' do nome das funcionalidades
    ''
    Listagem_Titulo = "Lista de pedidos de registo"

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

    ConfigurarColuna(mBand, lIndex, "ID", "ID", False, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Nome", "Nome", True, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Morada", "Morada", True, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "CodigoPostal", "Código Postal", True, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Localidade", "Localidade", True, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Pais", "País", False, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Telefone", "Telefone", False, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Email", "Email", False, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Contacto", "Contacto", False, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "Data", "Data", True, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    ConfigurarColuna(mBand, lIndex, "NIF", "NIF", False, 100, Infragistics.Win.UltraWinGrid.Activation.NoEdit)
    datagrid.DisplayLayout.BandsSerializer.Add(mBand)
    ' ResizeAllColumns stretches or shrinks the columns to fill the grid width. The equal widths
    ' of 100 therefore act as equal shares, not pixel sizes.
    datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
  End Sub

  Public Overrides Function Lista() As Object
    Return bllRegisto_Clientes.Lista
  End Function

  Public Overrides Function Pesquisa(ByVal Chave As Object) As clsSimples
    Throw New NotImplementedException()
  End Function
End Class
