''' <summary>
''' Sets up a read-only list of user records on top of lcBase: its overrides set the list's
''' parameters, build its grid columns, supply its rows and look up one record. Carregar_Parametros
''' fills inherited fields, and the code key it adds, Username, is also the key of the first column
''' that Carregar_Colunas builds. Carregar_Colunas puts columns from Helper.ConfigurarColuna calls
''' and columns built one by one into one band, numbers their header positions with a single
''' counter, and hands the band to the grid at the end. Lista and Pesquisa both read from
''' BLL.bllUtilizadores, but only Lista narrows the rows to the signed-in user's Filial.
''' </summary>
Public Class lcUtilizadores
    Inherits lcBase

#Region "Overrides"
    ''' <summary>
    ''' Only assigns values to fields inherited from lcBase. Nothing is loaded or bound here, so
    ''' these values take effect only through the code that later reads those fields.
    ''' </summary>
    Public Overrides Sub Carregar_Parametros()
        ' The maintenance form is named by a string, so renaming that form is not checked when
        ' compiling.
        frm_Manutencao = "frm_Mnt_Utilizadores"
        ' This matches the key of the first grid column below, captioned Código.
        Lista_Codigos.Add("Username")

        'Opções do Titulo da Lista
        Listagem_Titulo = "Clientes"
        'Opções do Datasource
        Requer_Data = False
        ' Neither Requer_Data nor Active_Band is read anywhere in this class. Both are set to
        ' False here only for the code that reads them.
        Active_Band = False

    End Sub

    ''' <summary>
    ''' Builds one band holding every column. Every column is ActivateOnly, so cells can be selected
    ''' but not edited from this list.
    ''' </summary>
    Public Overrides Sub Carregar_Colunas(ByRef datagrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        ' The band takes the grid's DataMember as its key, so it lines up with the list bound to
        ' the grid.
        Dim band As New Infragistics.Win.UltraWinGrid.UltraGridBand(datagrid.DataMember, -1)
        ' Cx counts header positions across the whole band and starts at 0 below. Each block built
        ' one by one reads it and then adds one, so the order of those blocks in this method is
        ' the order of their positions.
        Dim Cx As Integer
        ' One variable serves every column built one by one. Each block starts with New, so no
        ' setting carries over from the previous column, and the earlier column stays in the band
        ' after the variable moves on to the next.
        Dim AddColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        '****************************************************************************************

        Cx = 0
        ' Column keys are the names the grid matches against the bound rows' properties. A key
        ' that differs from the property name leaves that column unfilled.
        Helper.ConfigurarColuna(band, Cx, "Username", "Código", True, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        ' Password comes right after Username and passes False where Username passes True. It is
        ' still created with its own key like every other column.
        Helper.ConfigurarColuna(band, Cx, "Password", "Password", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        ' In this first group only Username, Nome, Cargo and Email pass True as the fifth
        ' argument. Widths are 100, except Nome and Morada at 200 and Email at 150.
        Helper.ConfigurarColuna(band, Cx, "Nome", "Nome", True, 200, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "Cargo", "Cargo", True, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "Contacto", "Contacto", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "Telefone", "Telefone", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "Email", "Email", True, 150, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "Morada", "Morada", False, 200, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        ' The key keeps the underscore while the caption adds the accent and a space. Only the key
        ' has to match the bound property's name.
        Helper.ConfigurarColuna(band, Cx, "Codigo_Postal", "Código Postal", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "Localidade", "Localidade", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "Pais", "País", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        ' The three UPS columns keep underscores in their keys, while their captions reorder the
        ' words, as in Conta UPS for UPS_Conta.
        Helper.ConfigurarColuna(band, Cx, "UPS_Conta", "Conta UPS", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "UPS_User", "User UPS", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "UPS_Pass", "Pass UPS", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)

        '****************************************************************************************
        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SeguroNacionalData")
        ' The caption is only the header text. The key given to the constructor stays the name
        ' used for binding, so a caption can change freely while a key cannot.
        AddColumn.Header.Caption = "Seguro Nacional Data"
        ' ActivateOnly here matches the activation passed to every Helper call, so the whole band
        ' stays selectable but not editable.
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        ' The current Cx is assigned first and incremented after, so each column takes the next
        ' free place. For example, if Cx is 14 here, SeguroNacionalData gets position 14 and the
        ' next column gets 15.
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        ' A hidden column stays in the band and has already taken a position from Cx on the line
        ' above. Hidden columns therefore count toward the positions of the visible columns after
        ' them.
        AddColumn.Hidden = True
        ' Each column built one by one, from here to Entidade, uses width 100.
        AddColumn.Width = 100
        ' None of the keys added one by one repeats a key passed to Helper, so each key listed in
        ' this method names one column of the band.
        band.Columns.Add(AddColumn)

        ' From here to Entidade each block repeats the same five settings, and only the key, the
        ' caption and Hidden differ. A new column can copy any block and change those three.
        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SeguroInternacionalData")
        AddColumn.Header.Caption = "Seguro Internacional Data"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Conta_Faturacao")
        AddColumn.Header.Caption = "Conta Faturacao"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Desconto_Taxa_Combustivel")
        ' This caption keeps the key's underscores, where the captions of its neighbours use
        ' spaces.
        AddColumn.Header.Caption = "Desconto_Taxa_Combustivel"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Desconto_Contra_Reembolso_Nacional")
        AddColumn.Header.Caption = "Desconto Contra Reembolso Nacional"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Desconto_Contra_Reembolso_Internacional")
        AddColumn.Header.Caption = "Desconto Contra Reembolso Internacional"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Desconto_Seguro_Nacional")
        AddColumn.Header.Caption = "Desconto Seguro Nacional"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Desconto_Seguro_Internacional")
        AddColumn.Header.Caption = "Desconto Seguro Internacional"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        ' Among the columns built one by one, NIF and Filial are the only ones left visible.
        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("NIF")
        AddColumn.Header.Caption = "NIF"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        ' NIF is the ninth column built one by one, so it takes the starting value of Cx plus 8.
        ' With the 14 assumed in the example above, that is position 22.
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = False
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Ultimo_Acesso")
        AddColumn.Header.Caption = "Ultimo Acesso"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PagamentoPortes")
        AddColumn.Header.Caption = "Pagamento Portes"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ContaTerceiros")
        AddColumn.Header.Caption = "Conta Terceiros"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ContaSuspensa")
        AddColumn.Header.Caption = "Conta Suspensa"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MotivoSuspensao")
        AddColumn.Header.Caption = "Motivo Suspensão"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("EntregaRecolhaMorada")
        AddColumn.Header.Caption = "Entrega Recolha Morada"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("EnvialiaConta")
        AddColumn.Header.Caption = "Conta Enviália"
        ' The caption reorders the key's words and adds an accent, so the header reads Conta
        ' Enviália while the key stays EnvialiaConta.
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        ' This shows the same Filial value that Lista compares with the signed-in user's branch.
        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Filial")
        AddColumn.Header.Caption = "Filial"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        ' Filial is the seventeenth column built one by one, so its position is the starting Cx
        ' plus 16. From 14, that is 30, eight places after NIF.
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = False
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AgenciaEnvialia")
        ' This caption, and those after it down to PagamentoDespesasAlfandegariasConta, repeat
        ' their keys unchanged, so those headers show the joined words as they are.
        AddColumn.Header.Caption = "AgenciaEnvialia"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Notas")
        AddColumn.Header.Caption = "Notas"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("EmailsValidacaoPackingList")
        AddColumn.Header.Caption = "EmailsValidacaoPackingList"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportacaoAutomatica")
        AddColumn.Header.Caption = "ExportacaoAutomatica"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Visitado")
        AddColumn.Header.Caption = "Visitado"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DataVisita")
        AddColumn.Header.Caption = "DataVisita"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ComercialVisita")
        AddColumn.Header.Caption = "ComercialVisita"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PagamentoDespesasAlfandegarias")
        AddColumn.Header.Caption = "PagamentoDespesasAlfandegarias"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PagamentoDespesasAlfandegariasConta")
        AddColumn.Header.Caption = "PagamentoDespesasAlfandegariasConta"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AtualizarDados")
        ' Atualizar Dados splits its key into words, as do the captions for
        ' GravacaoAutomaticaMoradas and CodigoClienteEnvialia below.
        AddColumn.Header.Caption = "Atualizar Dados"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GravacaoAutomaticaMoradas")
        AddColumn.Header.Caption = "Gravação Automática Moradas"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CodigoClienteEnvialia")
        AddColumn.Header.Caption = "Código Cliente Envialia"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AgendamentoEntrega")
        AddColumn.Header.Caption = "Agendamento Entrega"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Data_Criacao")
        AddColumn.Header.Caption = "Data Criação"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        AddColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Entidade")
        AddColumn.Header.Caption = "Entidade"
        AddColumn.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        ' Entidade is the thirty-second and last column built one by one. After this block Cx is
        ' 32 more than it was at SeguroNacionalData, so starting from 14 it reaches 46, the value
        ' passed to the next Helper call.
        AddColumn.Header.VisiblePosition = Cx : Cx += 1
        AddColumn.Hidden = True
        AddColumn.Width = 100
        band.Columns.Add(AddColumn)

        ' Helper takes over again for the remaining columns. It receives the Cx left by the last
        ' column built above.
        Helper.ConfigurarColuna(band, Cx, "RotaRecolha", "RotaRecolha", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        ' Every Helper call from here to the end passes False as the fifth argument, so none of
        ' these columns joins Username, Nome, Cargo and Email in the True group.
        Helper.ConfigurarColuna(band, Cx, "DataRecolha", "DataRecolha", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "RotaEntrega", "RotaEntrega", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "DataEntrega", "DataEntrega", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "RecolhaFema", "RecolhaFema", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "GoExpressConta", "GoExpressConta", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "CTTExpressoCentro", "CTTExpressoCentro", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "CTTExpressoConta", "CTTExpressoConta", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "FaturacaoConsolidada", "FaturacaoConsolidada", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "AgendamentoRecolha", "AgendamentoRecolha", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "EnvioDacsEmails", "EnvioDacsEmails", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "ConverterInterno", "ConverterInterno", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "HoraLimiteRecolha", "HoraLimiteRecolha", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "PagamentoAto", "PagamentoAto", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "FilialExterna", "FilialExterna", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "Particular", "Particular", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "NotificacaoSMS", "NotificacaoSMS", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "NotificacaoEmail", "NotificacaoEmail", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "NotificacaoTelefone", "NotificacaoTelefone", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "DeFerias", "DeFerias", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "ModeloEntradaCaixas", "ModeloEntradaCaixas", False, 100, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        ' The logistics option columns from here on are given width 10, where the columns above
        ' use 100 or more.
        Helper.ConfigurarColuna(band, Cx, "LogisticaModeloEmailValidacaoPackingList", "LogisticaModeloEmailValidacaoPackingList", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "LogisticaModeloExportacaoStock", "LogisticaModeloExportacaoStock", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "LogisticaModeloCriacaoPedidoExpedicao", "LogisticaModeloCriacaoPedidoExpedicao", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "LogisticaMetodoCriacaoPedidoExpedicao", "LogisticaMetodoCriacaoPedidoExpedicao", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "LogisticaCriarPedidoExpedicaoCarregaMoradasEntradaCaixas", "LogisticaCriarPedidoExpedicaoCarregaMoradasEntradaCaixas", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "LogisticaCriarPedidoExpedicaoSemExpedicao", "LogisticaCriarPedidoExpedicaoSemExpedicao", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "LogisticaCriarPedidoExpedicaoCodigoNomeCliente", "LogisticaCriarPedidoExpedicaoCodigoNomeCliente", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "LogisticaCriarPedidoExpedicaoEncomendaCodigoCliente", "LogisticaCriarPedidoExpedicaoEncomendaCodigoCliente", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        Helper.ConfigurarColuna(band, Cx, "LogisticaCriarPedidoExpedicaoEncomendaComCOD", "LogisticaCriarPedidoExpedicaoEncomendaComCOD", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
        ' EmailsNotificacaoCOD has no Logistica prefix but still takes width 10, like the nine
        ' Logistica columns before it.
        Helper.ConfigurarColuna(band, Cx, "EmailsNotificacaoCOD", "EmailsNotificacaoCOD", False, 10, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)

        ' The grid receives the finished band only through this call. Everything above only
        ' prepares the band.
        datagrid.DisplayLayout.BandsSerializer.Add(band)
    End Sub

    ''' <summary>
    ''' Supplies the grid rows. Branch users see only rows whose Filial equals their own.
    ''' </summary>
    Public Overrides Function Lista() As Object
        ' The list comes from the business layer unfiltered. The type inferred for lst here must
        ' accept the List that ToList produces below, since that result is assigned back to the
        ' same variable. The function returns it as Object.
        Dim lst = BLL.bllUtilizadores.Lista()
        ' Filter only when the signed-in user has a branch and it is not head office. "Sede"
        ' matches in any letter case, so "SEDE" and "sede" both mean head office and get the full
        ' list. A user with no branch also gets the full list. A Nothing result from Lista is
        ' returned as it is, without filtering.
        If lst IsNot Nothing AndAlso Not String.IsNullOrEmpty(BLL.bllUtilizadores.UtilizadorAtual.Filial) AndAlso BLL.bllUtilizadores.UtilizadorAtual.Filial.ToLower() <> "sede" Then
            ' Rows whose Filial is empty or Nothing are tested first so ToLower is never called on
            ' Nothing. Such rows are therefore never shown to a branch user. The match ignores
            ' case, so a row with "Porto" is shown to a user whose branch is "porto". ToList turns
            ' the query into a list at this point.
            lst = lst.Where(Function(x) Not String.IsNullOrEmpty(x.Filial) AndAlso x.Filial.ToLower() = BLL.bllUtilizadores.UtilizadorAtual.Filial.ToLower()).Select(Function(x) x).ToList()
        End If
        ' The result is either the unfiltered list, the branch subset, or Nothing when the
        ' business layer returned Nothing.
        Return lst
    End Function

    ''' <summary>
    ''' Chave is passed on unchanged, so any conversion or lookup by name happens inside
    ''' Pesquisa_Nome.
    ''' </summary>
    Public Overrides Function Pesquisa(Chave As Object) As Classes.clsSimples
        ' Lista's Filial filter does not apply to this lookup. Whatever Pesquisa_Nome returns,
        ' including Nothing, reaches the caller unchanged, whatever the signed-in user's branch.
        Return BLL.bllUtilizadores.Pesquisa_Nome(Chave)
    End Function
#End Region

End Class
