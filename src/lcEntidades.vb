' Two grid-listing classes built on lcBase describe how an Infragistics UltraGrid shows entity
' records and supply the rows for it. Each one sets its maintenance form, key column and title in
' Carregar_Parametros. Each builds one band of read-only columns in Carregar_Colunas and registers
' it through the grid layout's BandsSerializer. Each fetches its rows from Entidades in Lista.
' lcEntidades keeps a type and a branch given at construction and uses both when fetching, while
' lcEntidadesEsperaConversao takes no arguments and applies no filter.
Imports BLL
Imports Classes
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Lists entities of an optional type, narrowed to one branch unless the branch is empty or "sede";
''' its band exposes many fields of each record, but only a few of them are visible.
''' </summary>
Public Class lcEntidades : Inherits lcBase

    ''' <summary>
    ''' Branch code compared case-insensitively against each record's Filial in Lista; empty or
    ''' Nothing disables the filter.
    ''' </summary>
    Private Property Filial As String
    ''' <summary>
    ''' Nullable entity type passed unchanged to Entidades.ListaExtra, so Nothing reaches that call
    ''' as-is.
    ''' </summary>
    Private Property Tipo As TiposEntidade?
    ''' <summary>
    ''' Only stores the two filters; no data is read until Lista runs.
    ''' </summary>
    Public Sub New(umTipo As TiposEntidade?, umaFilial As String)
        Me.Tipo = umTipo
        Me.Filial = umaFilial
    End Sub
    ''' <summary>
    ''' "Codigo" is registered as the key column, and it matches a visible column of that key in the
    ''' band below.
    ''' </summary>
    Public Overrides Sub Carregar_Parametros()
        Me.frm_Manutencao = "frmMntEntidades"
        Me.Lista_Codigos.Add("Codigo")
        Me.Listagem_Titulo = "Entidades"
        Me.Requer_Data = False
        Me.Active_Band = False
    End Sub

    ''' <summary>
    ''' Each column key must match a property name of the objects returned by Lista for its cells to
    ''' bind; captions are only display text.
    ''' </summary>
    Public Overrides Sub Carregar_Colunas(ByRef datagrid As UltraGrid)
        Dim Banda_E As New UltraGridBand(datagrid.DataMember, -1)
        Dim Coluna As UltraGridColumn
        ' Running visual position: each block assigns the current value and then increments it, so
        ' block order is display order (Entidade 0, Codigo 1, Nome 2, … NotasApoioCliente 29,
        ' leaving 30 for the helper calls).
        Dim Indice As Short = 0

        ' Kept in the band though hidden, so the value stays bound to the row without being shown.
        Coluna = New UltraGridColumn("Entidade")
        Coluna.Header.Caption = "Entidade"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' Visible key column, matching the entry added to Lista_Codigos.
        Coluna = New UltraGridColumn("Codigo")
        Coluna.Header.Caption = "Código"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Nome")
        Coluna.Header.Caption = "Nome"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 200
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Tipo")
        Coluna.Header.Caption = "Tipo"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' Branch code stays bound but hidden; FilialNome is shown next under the same caption
        ' "Filial", so users see the name while Lista filters on this code.
        Coluna = New UltraGridColumn("Filial")
        Coluna.Header.Caption = "Filial"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Hidden = True
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("FilialNome")
        Coluna.Header.Caption = "Filial"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' NIF, Telefone, Telemovel and Email set Hidden explicitly to False, so these four stay
        ' visible among the contact fields.
        Coluna = New UltraGridColumn("NIF")
        Coluna.Header.Caption = "NIF"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = False
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Telefone")
        Coluna.Header.Caption = "Telefone"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = False
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Telemovel")
        Coluna.Header.Caption = "Telemovel"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = False
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Email")
        Coluna.Header.Caption = "Email"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = False
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' Visible and given double width (200), like Nome.
        Coluna = New UltraGridColumn("SetorAtividade")
        Coluna.Header.Caption = "Setor Atividade"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 200
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' From here to NotasApoioCliente every column except Data is hidden, so these fields ride
        ' along with the row without cluttering the grid.
        Coluna = New UltraGridColumn("Concorrencia")
        Coluna.Header.Caption = "Concorrência"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Hidden = True
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' Data is the only column in this stretch left visible.
        Coluna = New UltraGridColumn("Data")
        Coluna.Header.Caption = "Data"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Notas")
        Coluna.Header.Caption = "Notas"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("PropostasApresentadas")
        Coluna.Header.Caption = "PropostasApresentadas"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Comercial")
        Coluna.Header.Caption = "Comercial"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("MetodoEntrada")
        Coluna.Header.Caption = "Metodo Entrada"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("MetodoEntradaDescricao")
        Coluna.Header.Caption = "Metodo Entrada Descrição"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Novo")
        Coluna.Header.Caption = "Novo"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Morada")
        Coluna.Header.Caption = "Morada"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Operador")
        Coluna.Header.Caption = "Operador"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("ContasExternas")
        Coluna.Header.Caption = "Contas Externas"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Site")
        Coluna.Header.Caption = "Site"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("EnvioFaturaAutomaticaEmails")
        Coluna.Header.Caption = "EnvioFaturaAutomaticaEmails"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("EnvioFaturaAutomaticaExcel")
        Coluna.Header.Caption = "EnvioFaturaAutomaticaExcel"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("EnvioFaturaPapel")
        Coluna.Header.Caption = "Envio Fatura em Papel"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("RecolhaFema")
        Coluna.Header.Caption = "RecolhaFema"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("GoExpressConta")
        Coluna.Header.Caption = "GoExpressConta"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("CTTExpressoConta")
        Coluna.Header.Caption = "CTTExpressoConta"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("NotasApoioCliente")
        Coluna.Header.Caption = "NotasApoioCliente"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' Remaining columns go through Helper.ConfigurarColuna with the same band and Indice. The
        ' arguments are key, caption, a flag, width and activation, and the keys are repeated as
        ' captions here.
        Helper.ConfigurarColuna(Banda_E, Indice, "FichaDataBase", "FichaDataBase", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "CTTExpressoCentro", "CTTExpressoCentro", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "LinksDataBase", "LinksDataBase", False, 10, Activation.ActivateOnly)

        ' Route and pickup/delivery fields use the same pattern: flag False, width 10, caption
        ' equal to key.
        Helper.ConfigurarColuna(Banda_E, Indice, "RotaRecolha", "RotaRecolha", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "DataRecolha", "DataRecolha", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "RotaEntrega", "RotaEntrega", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "DataEntrega", "DataEntrega", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "RecolhaFixa", "RecolhaFixa", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "DataRecolhaFinal", "DataRecolhaFinal", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "DataRecolhaInicial2", "DataRecolhaInicial2", False, 10, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "DataRecolhaFinal2", "DataRecolhaFinal2", False, 10, Activation.ActivateOnly)

        ' These last four differ from the group above: flag True, real widths (80, 200, 80, 120)
        ' and captions that differ from the key, e.g. key Cidade shown as "Localidade".
        Helper.ConfigurarColuna(Banda_E, Indice, "CodigoPostal", "C. Postal", True, 80, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "Cidade", "Localidade", True, 200, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "Particular", "Particular", True, 80, Activation.ActivateOnly)
        Helper.ConfigurarColuna(Banda_E, Indice, "Situacao", "Situação", True, 120, Activation.ActivateOnly)

        ' The band is added only when the grid, its DisplayLayout and its BandsSerializer all
        ' exist; otherwise the band built above is discarded and the grid keeps its current
        ' layout.
        If Not datagrid Is Nothing Then
            If Not datagrid.DisplayLayout Is Nothing AndAlso Not datagrid.DisplayLayout.BandsSerializer Is Nothing Then
                datagrid.DisplayLayout.BandsSerializer.Add(Banda_E)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fetches by type, then optionally narrows by branch. Example: Filial "Porto" with records
    ''' whose Filial is "PORTO", "Braga" and Nothing keeps only the first. Filial "Sede" or empty
    ''' returns everything ListaExtra gave.
    ''' </summary>
    Public Overrides Function Lista() As Object
        Dim Resultado = Entidades.ListaExtra(Tipo)
        ' Filtering is skipped if ListaExtra returned Nothing, so Nothing is passed straight back
        ' to the caller.
        If Not Resultado Is Nothing AndAlso Not String.IsNullOrEmpty(Me.Filial) AndAlso Me.Filial.ToLower <> "sede" Then
            ' Both sides are lowered before comparing, and records with an empty or Nothing Filial
            ' are dropped rather than compared.
            Resultado = (From x In Resultado Where Not String.IsNullOrEmpty(x.Filial) AndAlso x.Filial.ToLower = Me.Filial.ToLower Select x).ToList
        End If
        Return Resultado
    End Function

    Public Overrides Function Pesquisa(Chave As Object) As clsSimples
        Throw New NotImplementedException
    End Function
End Class

''' <summary>
''' Lists entities from Entidades.ListaPedidoConversaoCliente with a four-column band; unlike
''' lcEntidades it has no constructor arguments and no branch filter.
''' </summary>
Public Class lcEntidadesEsperaConversao : Inherits lcBase


    Public Overrides Sub Carregar_Parametros()
        ' Uses a different maintenance form name and keys on "Entidade", which here is the hidden
        ' first column rather than a visible code.
        Me.frm_Manutencao = "frmMntEntidade"
        Me.Lista_Codigos.Add("Entidade")
        Me.Listagem_Titulo = "Entidades"
        Me.Requer_Data = False
        Me.Active_Band = False
    End Sub

    ''' <summary>
    ''' Positions follow the same running Indice pattern: Entidade 0, Nome 1, Filial 2, NIF 3.
    ''' </summary>
    Public Overrides Sub Carregar_Colunas(ByRef datagrid As UltraGrid)
        Dim Banda_E As New UltraGridBand(datagrid.DataMember, -1)
        Dim Coluna As UltraGridColumn
        Dim Indice As Short = 0

        Coluna = New UltraGridColumn("Entidade")
        Coluna.Header.Caption = "Entidade"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        Coluna = New UltraGridColumn("Nome")
        Coluna.Header.Caption = "Nome"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 200
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' The branch code itself is shown here; this band has no FilialNome column.
        Coluna = New UltraGridColumn("Filial")
        Coluna.Header.Caption = "Filial"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' NIF is hidden here, whereas lcEntidades shows it.
        Coluna = New UltraGridColumn("NIF")
        Coluna.Header.Caption = "NIF"
        Coluna.CellActivation = Activation.ActivateOnly
        Coluna.Width = 100
        Coluna.Header.VisiblePosition = Indice
        Coluna.Hidden = True
        Indice += 1
        Banda_E.Columns.Add(Coluna)

        ' Registers the band without the Nothing checks used in lcEntidades, so this requires a
        ' grid whose DisplayLayout and BandsSerializer are already set.
        datagrid.DisplayLayout.BandsSerializer.Add(Banda_E)
        ' ResizeAllColumns scales columns to fill the grid width, so the 100/200 widths act as
        ' proportions rather than fixed sizes.
        datagrid.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
    End Sub

    ''' <summary>
    ''' Returns the Entidades result as-is, with no type or branch narrowing.
    ''' </summary>
    Public Overrides Function Lista() As Object
        Return Entidades.ListaPedidoConversaoCliente()
    End Function

    Public Overrides Function Pesquisa(Chave As Object) As clsSimples
        Throw New NotImplementedException
    End Function
End Class
