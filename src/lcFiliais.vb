' Defines the branch listing: Carregar_Parametros names the maintenance form and the Filial code
' field, Carregar_Colunas builds one band with the Filial and Nome columns, both read-only, and
' Lista returns whatever Filiais.Lista() yields.
Option Explicit On

Imports BLL
Imports Classes

Public Class lcFiliais
    Inherits lcBase

    Public Overrides Sub Carregar_Parametros()

        frm_Manutencao = "frm_Mnt_Filial"

        ' Matches the key of the first grid column, so the code field and the first column shown
        ' are the same.
        Lista_Codigos.Add("Filial")

        Listagem_Titulo = "Filiais"
        Requer_Data = False
		Active_Band = False
	End Sub


    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)

        'carrega as colunas para o grid
        Dim LocalBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim LocalColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim aa As Short = 0

        LocalBand = New Infragistics.Win.UltraWinGrid.UltraGridBand(datagrid.DataMember, -1)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Filial")
        LocalColumn.Header.Caption = "Filial"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Nome")
        LocalColumn.Header.Caption = "Nome"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        ' Nome is the last column, so ExtendLastColumn stretches it past 200 to fill the remaining
        ' width.
        LocalColumn.Width = 200
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        datagrid.DisplayLayout.BandsSerializer.Add(LocalBand)
        datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

    End Sub


    Public Overrides Function Lista() As Object

        Lista = Filiais.Lista()

    End Function
End Class
