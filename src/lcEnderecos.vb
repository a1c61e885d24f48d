' Sets up a read-only grid of the addresses belonging to one customer. The constructor stores the
' customer, Carregar_Parametros sets the listing settings with ID_Endereco as its code field,
' Carregar_Colunas lays out one band of thirteen columns, and Lista hands the stored customer to
' bllEnderecos.Lista to get the rows. Only Codigo, Nome, Morada1, Cidade and Pais are shown; the
' other columns stay in the band hidden, so their values remain in each row.
Option Explicit On

Imports Classes
Imports BLL

Public Class lcEnderecos
    Inherits lcBase

    ''' <summary>
    ''' Set only by the constructor and read by Lista, so each instance lists one customer's
    ''' addresses.
    ''' </summary>
    Private Property Cliente As String

    Public Sub New(umCliente As String)
        Cliente = umCliente
    End Sub

    Public Overrides Sub Carregar_Parametros()

        ' The code field is the hidden ID_Endereco column rather than the visible Codigo, so the
        ' value it names is present in each row though not displayed.
        Lista_Codigos.Add("ID_Endereco")

        Listagem_Titulo = "Lista de Contactos"
        Requer_Data = False
		Active_Band = False
	End Sub


    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)

        'carrega as colunas para o grid
        Dim LocalBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim LocalColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        ' Running display position: each column takes the current value and then increments it, so
        ' the order of the blocks below is the order of the columns, hidden ones included, from 0
        ' to 12.
        Dim aa As Short = 0

        ' The band is keyed with the grid's DataMember and parent index -1, making it the
        ' top-level band for the bound list; each column key must match a field name in the data
        ' from Lista for its values to appear.
        LocalBand = New Infragistics.Win.UltraWinGrid.UltraGridBand(datagrid.DataMember, -1)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ID_Endereco")
        LocalColumn.Header.Caption = "ID"
        ' NoEdit on every column keeps the listing read-only: cells can be selected but not
        ' changed.
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Cliente")
        LocalColumn.Header.Caption = "Cliente"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Codigo")
        LocalColumn.Header.Caption = "Código"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 60
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Nome")
        LocalColumn.Header.Caption = "Nome"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 150
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Contacto")
        LocalColumn.Header.Caption = "Contacto"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Telefone")
        LocalColumn.Header.Caption = "Telefone"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        ' Morada1 is the only address line shown; Morada2 below reuses the caption Morada but is
        ' hidden, so the heading never appears twice.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Morada1")
        LocalColumn.Header.Caption = "Morada"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 150
        LocalColumn.Hidden = False
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Morada2")
        LocalColumn.Header.Caption = "Morada"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)


        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CodigoPostal")
        LocalColumn.Header.Caption = "Código Postal"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Hidden = True
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Cidade")
        LocalColumn.Header.Caption = "Cidade"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        ' Pais is the last visible column, so ExtendLastColumn widens it beyond its width of 50 to
        ' fill any spare grid width.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Pais")
        LocalColumn.Header.Caption = "País"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 50
        LocalColumn.Header.VisiblePosition = aa
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Estado")
        LocalColumn.Header.Caption = "Estado"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        LocalColumn.Hidden = True
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("email")
        LocalColumn.Header.Caption = "Email"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        LocalColumn.Hidden = True
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        ' Estado, email and USA_Estado set Hidden after VisiblePosition; the order of these
        ' property assignments makes no difference to the result.
        LocalColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("USA_Estado")
        LocalColumn.Header.Caption = "USA Estado"
        LocalColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        LocalColumn.Width = 100
        LocalColumn.Header.VisiblePosition = aa
        LocalColumn.Hidden = True
        aa += 1
        LocalBand.Columns.Add(LocalColumn)

        datagrid.DisplayLayout.BandsSerializer.Add(LocalBand)
        datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

    End Sub


    Public Overrides Function Lista() As Object

        Lista = bllEnderecos.Lista(Cliente)

    End Function
End Class
