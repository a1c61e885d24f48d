' Describes a read-only grid listing of postal codes for one country and postal code filter: the
' constructor stores both values, Carregar_Parametros sets the listing settings, Carregar_Colunas
' builds one band of three columns, and Lista passes the stored values to the business layer each
' time it is called.
Option Explicit On

Imports BLL
Imports Classes

Public Class lcCodigos_Postais
    Inherits lcBase

    ''' <summary>
    ''' Country and postal code are captured once by the constructor and reused by Lista on every
    ''' call, so a different filter needs a new instance.
    ''' </summary>
    Dim Pais As String
    Dim Codigo_Postal As String

    Public Sub New(umPais As String, umCodigo_Postal As String)

        Pais = umPais
        Codigo_Postal = umCodigo_Postal

    End Sub

    Public Overrides Sub Carregar_Parametros()

        frm_Manutencao = ""

        ' The name added matches the key of the visible Codigo_Postal column built in
        ' Carregar_Colunas.
        Lista_Codigos.Add("Codigo_Postal")

        Listagem_Titulo = "Códigos Postais"
        Requer_Data = False
		Active_Band = False
	End Sub


    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)

        'carrega as colunas para o grid
        Dim LocalBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim LocalColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim aa As Short = 0

        LocalBand = New Infragistics.Win.UltraWinGrid.UltraGridBand(datagrid.DataMember, -1)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Pais")
        LocalColumn.Header.Caption = "Pais"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        ' Hidden but still part of the band, so the country value stays in each row while only
        ' code and locality show; Localidade, being the last column, is the one ExtendLastColumn
        ' stretches.
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Codigo_Postal")
        LocalColumn.Header.Caption = "Código Postal"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Localidade")
        LocalColumn.Header.Caption = "Localidade"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 150
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        datagrid.DisplayLayout.BandsSerializer.Add(LocalBand)
        datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

    End Sub


    Public Overrides Function Lista() As Object

        Lista = bllCodigos_Postais.Ver_Codigos_Postais(Pais, Codigo_Postal)

    End Function
End Class
