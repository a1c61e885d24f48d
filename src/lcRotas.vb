' Configures the route list on top of lcBase. The branch passed to the constructor is stored and
' later narrows the routes that Lista returns from BLL.Rotas.Lista. Carregar_Colunas builds a
' read-only band and attaches it only when the grid has a DisplayLayout.
Imports Classes
Imports Infragistics.Win.UltraWinGrid
Public Class lcRotas
    Inherits lcBase

    ''' <summary>
    ''' This field is set only by the constructor and read only by Lista. An empty value or "sede"
    ''' leaves the list unfiltered.
    ''' </summary>
    Private Property Filial As String

    Public Sub New(umaFilial As String)
        Filial = umaFilial
    End Sub

    Public Overrides Sub Carregar_Parametros()
        frm_Manutencao = "frmMntRota"
        Lista_Codigos.Add("Rota")
        Listagem_Titulo = "Rotas"
        Requer_Data = False
        PermiteDuplicar = False
        Active_Band = False
    End Sub

    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim band As New UltraGridBand(datagrid.DataMember, -1)
        Dim c As Short = 0

        Helper.ConfigurarColuna(band, c, "Rota", "Código", True, 70, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Tipo", "Tipo", True, 70, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Descricao", "Descrição", True, 150, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Filial", "Filial", True, 70, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Estafeta", "Estafeta", False, 70, Activation.NoEdit)
        ' The Estafeta column above is hidden, and this column shows the courier's name under the
        ' same caption.
        Helper.ConfigurarColuna(band, c, "EstafetaNome", "Estafeta", True, 150, Activation.NoEdit)
        Helper.ConfigurarColuna(band, c, "Novo", "Novo", False, 150, Activation.NoEdit)

        ' When DisplayLayout is Nothing, the band is still built but never attached, and the grid
        ' keeps its current layout.
        If Not datagrid.DisplayLayout Is Nothing Then

            datagrid.DisplayLayout.BandsSerializer.Add(band)
            datagrid.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns

        End If

    End Sub

    Public Overrides Function Lista() As Object
        Dim resultado = BLL.Rotas.Lista()
        ' For example, Filial "Porto" keeps only routes whose Filial lowercases to "porto" and
        ' drops routes with an empty Filial. Filial "Sede" or an empty Filial returns every route
        ' unchanged.
        If Not resultado Is Nothing AndAlso Not String.IsNullOrEmpty(Filial) AndAlso Filial.ToLower <> "sede" Then
            resultado = (From x In resultado Where Not String.IsNullOrEmpty(x.Filial) AndAlso x.Filial.ToLower = Filial.ToLower Select x).ToList
        End If
        Return resultado
    End Function

    Public Overrides Function Pesquisa(Chave As Object) As clsSimples
        Throw New NotImplementedException
    End Function

End Class
