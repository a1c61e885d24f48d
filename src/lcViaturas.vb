' Configures the vehicle list on top of lcBase. It applies the same branch filtering as lcRotas to
' the rows from BLL.Viaturas.Lista(True). The filter keys on Matricula, and the grid band holds
' read-only columns.
Imports Classes
Imports Infragistics.Win.UltraWinGrid
Public Class lcViaturas
    Inherits lcBase

    ''' <summary>
    ''' This field is assigned once in the constructor. Lista compares it case-insensitively against
    ''' each vehicle's Filial.
    ''' </summary>
    Private Property Filial As String

    Public Sub New(umaFilial As String)
        Filial = umaFilial
    End Sub

    Public Overrides Sub Carregar_Parametros()
        frm_Manutencao = "frmMntViatura"
        Lista_Codigos.Add("Matricula")
        Listagem_Titulo = "Viaturas"
        Requer_Data = False
        PermiteDuplicar = False
        Active_Band = False
    End Sub

    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim band As New UltraGridBand(datagrid.DataMember, -1)
        Dim c As Short = 0

        Helper.ConfigurarColuna(band, c, "Matricula", "Matrícula", True, 70, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Descricao", "Descrição", True, 150, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "KMs", "KMs", True, 70, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Filial", "Filial", True, 70, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Ativa", "Ativa", True, 70, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Novo", "Novo", False, 150, Activation.NoEdit)

        ' The band is attached only when DisplayLayout exists; otherwise the grid layout is left
        ' untouched.
        If Not datagrid.DisplayLayout Is Nothing Then
            datagrid.DisplayLayout.BandsSerializer.Add(band)
            datagrid.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        End If

    End Sub

    Public Overrides Function Lista() As Object
        Dim resultado = BLL.Viaturas.Lista(True)
        ' This filter has the same rule as lcRotas. An empty Filial or "sede" keeps every vehicle.
        ' Any other value, such as "Lisboa", keeps only vehicles whose Filial matches it ignoring
        ' case, and drops vehicles with an empty Filial.
        If Not resultado Is Nothing AndAlso Not String.IsNullOrEmpty(Filial) AndAlso Filial.ToLower <> "sede" Then
            resultado = (From x In resultado Where Not String.IsNullOrEmpty(x.Filial) AndAlso x.Filial.ToLower = Filial.ToLower Select x).ToList
        End If
        Return resultado
    End Function

    Public Overrides Function Pesquisa(Chave As Object) As clsSimples
        Throw New NotImplementedException
    End Function

End Class
