' Defines the zone listing: Carregar_Parametros names the maintenance form and the Zona code
' field, Carregar_Colunas builds one read-only band with Zona and Descricao, Lista returns
' bllZonas.Lista(), and Pesquisa looks a single zone up by its key.
Option Explicit On

Imports Classes
Imports BLL

Public Class lcZonas
    Inherits lcBase

    Public Overrides Sub Carregar_Parametros()
        frm_Manutencao = "frm_Mnt_Zona"

        Lista_Codigos.Add("Zona")

        Listagem_Titulo = "Zonas"
        Requer_Data = False
		Active_Band = False
	End Sub


    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)

        'carrega as colunas para o grid
        Dim LocalBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim LocalColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim aa As Short = 0

        LocalBand = New Infragistics.Win.UltraWinGrid.UltraGridBand(datagrid.DataMember, -1)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Zona")
        LocalColumn.Header.Caption = "Zona"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Descricao")
        ' The Descricao field is shown under the caption Nome; the column key must stay Descricao
        ' to bind to the data.
        LocalColumn.Header.Caption = "Nome"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 200
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        datagrid.DisplayLayout.BandsSerializer.Add(LocalBand)
        datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

    End Sub


    Public Overrides Function Lista() As Object

        Lista = bllZonas.Lista()

    End Function

    ''' <summary>
    ''' CType turns the Object key into a String before bllZonas.Pesquisa; a key that cannot convert
    ''' to String raises InvalidCastException here.
    ''' </summary>
    Public Overrides Function Pesquisa(Chave As Object) As clsSimples

        Pesquisa = bllZonas.Pesquisa(CType(Chave, String))

    End Function
End Class
