''' <summary>
''' Sets up a read-only list of "DataBase" records shown in an Infragistics UltraGrid, built on the
''' inherited `Lista_Control.lcBase` behaviour. `Carregar_Parametros` fills inherited settings: the
''' name of the maintenance form, the key field, the list title and four Boolean options, all set to
''' False. `Carregar_Colunas` builds one band of 26 columns, identified by field name, and hands it
''' to the grid's layout; only seven of those columns are visible. `Lista` supplies the rows by
''' passing through the result of `BLL.DataBaseFichas.Lista`. The key name registered in
''' `Carregar_Parametros`, "ID", is also the key of the first grid column, so a rename has to touch
''' both places.
''' </summary>
Public Class lcDataBaseFichas : Inherits Lista_Control.lcBase

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Only assigns inherited members and returns nothing. The maintenance form is named by a
    ''' string, so renaming that form is not caught at compile time and has to be mirrored here by
    ''' hand.
    ''' </summary>
    Public Overrides Sub Carregar_Parametros()
        frm_Manutencao = "frm_Mnt_DataBaseFicha"
        ' "ID" is the same key given to the hidden first column in `Carregar_Colunas`; keep the
        ' two spellings identical.
        Lista_Codigos.Add("ID")
        Listagem_Titulo = "Lista DataBase"
        ' These four flags are written here but never read anywhere in this class, so whatever
        ' they control is decided by the inherited code.
        Requer_Data = False
        PermiteInserir = False
        PermiteDuplicar = False
        Active_Band = False
    End Sub

    ''' <summary>
    ''' Every column is built with the same steps: key, caption, NoEdit activation, width, optional
    ''' Hidden, then position. Because every column is NoEdit, no cell in the grid can be edited.
    ''' The `datagrid` parameter is passed ByRef, but it is never reassigned; only its layout is
    ''' changed.
    ''' </summary>
    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim x As Infragistics.Win.UltraWinGrid.UltraGridColumn
        ' The band's key is the grid's current `DataMember`, and a parent index of -1 makes it a
        ' root band rather than a child of another band.
        Dim objBand As New Infragistics.Win.UltraWinGrid.UltraGridBand(datagrid.DataMember, -1)

        ' Running display position. Every column takes the next index, hidden ones included, so
        ' positions run 0 (ID) to 25 (ZonaOutros). A new column needs its own ac += 1, or it will
        ' share a slot with the next one.
        Dim ac As Int16 = 0

        ' ID is the only column with width 100; every other column uses 200.
        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ID")
        x.Header.Caption = "ID"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Hidden = True
        x.Width = 100
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        ' Nome takes position 1 but is the leftmost visible column, because ID at position 0 is
        ' hidden.
        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Nome")
        x.Header.Caption = "Nome"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Morada1")
        x.Header.Caption = "Morada 1"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Morada2")
        x.Header.Caption = "Morada 2"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CodigoPostal")
        x.Header.Caption = "Código Postal"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Localidade")
        x.Header.Caption = "Localidade"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Pais")
        x.Header.Caption = "País"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        ' Setting Hidden after `VisiblePosition` rather than before has no effect on the result; a
        ' hidden column still keeps its numbered slot.
        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Contacto")
        x.Header.Caption = "Contacto"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        x.Hidden = True
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Telefone")
        x.Header.Caption = "Telefone"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Web")
        x.Header.Caption = "Web"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        x.Hidden = True
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TelefoneContacto")
        x.Header.Caption = "Telefone Contacto"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("EmailContacto")
        x.Header.Caption = "Email Contacto"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Fax")
        x.Header.Caption = "Fax"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Email")
        x.Header.Caption = "Email"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        ' From this column to the end, each caption is exactly its key, with no spacing or accents
        ' added.
        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ECliente")
        x.Header.Caption = "ECliente"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("EFornecedor")
        x.Header.Caption = "EFornecedor"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Notas")
        x.Header.Caption = "Notas"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Mercado")
        x.Header.Caption = "Mercado"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Servicos")
        x.Header.Caption = "Servicos"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Tabelas")
        x.Header.Caption = "Tabelas"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        ' NIF, at position 20, is the last column that is not hidden. That makes it the column
        ' `ExtendLastColumn` stretches.
        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("NIF")
        x.Header.Caption = "NIF"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Numero")
        x.Header.Caption = "Numero"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ZonaNota1")
        x.Header.Caption = "ZonaNota1"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ZonaNota2")
        x.Header.Caption = "ZonaNota2"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ZonaCentro")
        x.Header.Caption = "ZonaCentro"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        ' ZonaOutros receives position 25, after which `ac` reaches 26, equal to the number of
        ' columns added.
        x = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ZonaOutros")
        x.Header.Caption = "ZonaOutros"
        x.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        x.Width = 200
        x.Hidden = True
        x.Header.VisiblePosition = ac
        ac += 1
        objBand.Columns.Add(x)

        ' The band is registered only once all 26 columns have been added to it.
        datagrid.DisplayLayout.BandsSerializer.Add(objBand)
        ' With `ExtendLastColumn`, the last visible column grows to fill any spare width. The
        ' visible columns are Nome, Código Postal, Localidade, Telefone, Email Contacto, Email and
        ' NIF, which is 7 × 200 = 1400 pixels. In a grid 1600 pixels wide, NIF would therefore
        ' absorb the extra 200.
        datagrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
    End Sub


    ''' <summary>
    ''' Returns the business-layer result unchanged but typed as Object, so any caller must already
    ''' know the concrete type to use it.
    ''' </summary>
    Public Overrides Function Lista() As Object
        Return BLL.DataBaseFichas.Lista()
    End Function

    Public Overrides Function Pesquisa(Chave As Object) As Classes.clsSimples
        Throw New NotImplementedException()
    End Function
End Class
