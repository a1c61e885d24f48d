Imports System.Windows.Forms
Imports BLL
Imports Classes
Imports Lista_Control
Imports Xunit

''' <summary>
''' One test a list: the rows and columns a user sees once the list is shown.
''' </summary>
Public Class ListasTestes
    Inherits Teste

    <Fact>
    Public Sub Zonas_MostraZonaENome_ePesquisaDaAZona()
        ' Z2 is inserted before Z1, yet the grid lists Z1 first, so the list is sorted by zone
        ' code. The bound column is Descricao even though its header reads "Nome".
        Executar("DELETE FROM zonas; INSERT INTO zonas VALUES ('Z2', 'Porto'), ('Z1', 'Lisboa')")
        Dim lista As New lcZonas
        Dim grelha = Mostrar(lista)
        Assert.Equal({"Zona", "Nome"}, Cabecalhos(grelha))
        Assert.Equal({"Z1|Lisboa", "Z2|Porto"}, Linhas(grelha, "Zona", "Descricao"))
        ' Pesquisa looks a row up by its key and returns an object with Codigo and Descricao
        ' filled from that row.
        Dim zona = lista.Pesquisa("Z2")
        Assert.Equal("Z2|Porto", zona.Codigo & "|" & zona.Descricao)
    End Sub

    <Fact>
    Public Sub Paises_SeisColunasRedimensionadasALarguraDaGrelha()
        ' Six columns are inserted, but only five headers are expected, because Regra_Iva stays in
        ' the data while its column is hidden.
        Executar("DELETE FROM paises; INSERT INTO paises VALUES ('PT', 'Portugal', 'N', true, false, true)")
        Dim grelha = Mostrar(New lcPaises)
        Assert.Equal({"Código", "Nome", "Factura", "Guia", "UE"}, Cabecalhos(grelha))
        Assert.Equal({"PT|Portugal|N|True|False|True"}, Linhas(grelha, "Pais", "Nome", "Regra_Iva", "Factura", "Guia", "UE"))
        ' Regra_Iva is hidden; the five shown fill the width in proportion to 100/200/70/70/70.
        Assert.Equal(grelha.ClientSize.Width, grelha.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Sum(Function(c) c.Width))
        ' Nome's nominal width is twice Pais's. The 1.95–2.05 range allows for rounding when the
        ' widths are scaled to whole pixels.
        Assert.InRange(grelha.Columns("Nome").Width / grelha.Columns("Pais").Width, 1.95, 2.05)
    End Sub

    <Fact>
    Public Sub Filiais_MostraFilialENome_ANomeFicaOResto()
        ' Sul is inserted before Norte, but Norte is listed first, so the list is ordered by
        ' filial code.
        Executar("DELETE FROM filiais; INSERT INTO filiais VALUES ('Sul', 'Filial Sul'), ('Norte', 'Filial Norte')")
        Dim grelha = Mostrar(New lcFiliais)
        Assert.Equal({"Norte|Filial Norte", "Sul|Filial Sul"}, Linhas(grelha, "Filial", "Nome"))
        ' Filial keeps a fixed 100 pixels and is not scaled like the country columns. Nome takes
        ' whatever client width remains.
        Assert.Equal(100, grelha.Columns("Filial").Width)
        Assert.Equal(grelha.ClientSize.Width - 100, grelha.Columns("Nome").Width)
    End Sub

    <Fact>
    Public Sub CodigosPostais_DoPaisComecadosPeloCodigo_SemFormulario()
        ' The Spanish row shares the "10" prefix with the Lisbon codes, so excluding it shows the
        ' country filter applies together with the prefix.
        Executar("DELETE FROM codigos_postais; INSERT INTO codigos_postais VALUES ('PT', '1000-001', 'Lisboa'), " &
                 "('PT', '1050-002', 'Lisboa'), ('PT', '4000-001', 'Porto'), ('ES', '10001', 'Madrid')")
        Dim grelha = Mostrar(New lcCodigos_Postais("PT", "10"))
        Assert.Equal({"Código Postal", "Localidade"}, Cabecalhos(grelha))
        Assert.Equal({"1000-001", "1050-002"}, Linhas(grelha, "Codigo_Postal"))
        ' An empty prefix drops the prefix filter but keeps the country filter: all three PT codes
        ' are listed and ES is not.
        Assert.Equal({"1000-001", "1050-002", "4000-001"}, Linhas(Mostrar(New lcCodigos_Postais("PT", "")), "Codigo_Postal"))
        ' No maintenance form: a double-click opens nothing.
        Dim abertas = Application.OpenForms.Count
        DuploClique(grelha, 0)
        Assert.Equal(abertas, Application.OpenForms.Count)
    End Sub

    <Fact>
    Public Sub Enderecos_SoOsDoCliente()
        ' Client C2 also has an address M1, so an address is identified by client and code
        ' together, and only C1's rows may appear.
        Executar("DELETE FROM enderecos; INSERT INTO enderecos (cliente, codigo, nome, morada1, cidade, pais) VALUES " &
                 "('C1', 'M1', 'Sede', 'Rua A', 'Lisboa', 'PT'), ('C2', 'M1', 'Outra', 'Rua B', 'Porto', 'PT'), ('C1', 'M2', 'Armazém', 'Rua C', 'Braga', 'PT')")
        Dim grelha = Mostrar(New lcEnderecos("C1"))
        Assert.Equal({"Código", "Nome", "Morada", "Cidade", "País"}, Cabecalhos(grelha))
        ' Cliente is read from the grid but is not among the visible headers.
        Assert.Equal({"C1|M1|Sede|Rua A", "C1|M2|Armazém|Rua C"}, Linhas(grelha, "Cliente", "Codigo", "Nome", "Morada1"))
    End Sub

    <Fact>
    Public Sub Servicos_MostraCodigoNomeDescricaoEAtivo()
        Executar("DELETE FROM servicos; INSERT INTO servicos (servico, nome, descricao, peso_max, ativo) VALUES ('S24', 'Expresso', 'Entrega em 24h', 30, true)")
        Dim grelha = Mostrar(New lcServicos)
        Assert.Equal({"Código", "Nome", "Descrição", "Ativo"}, Cabecalhos(grelha))
        ' Peso_Max is in the grid's data but has no visible header, just like the hidden columns
        ' in the other lists.
        Assert.Equal({"S24|Expresso|Entrega em 24h|True|30"}, Linhas(grelha, "Servico", "Nome", "Descricao", "Ativo", "Peso_Max"))
    End Sub

    <Fact>
    Public Sub TiposPacotes_MostraCodigoEDescricao()
        Executar("DELETE FROM tipos_pacote; INSERT INTO tipos_pacote VALUES ('CX', 'Caixa', '02'), ('EN', 'Envelope', '01')")
        Dim grelha = Mostrar(New lcTiposPacotes)
        Assert.Equal({"Código", "Descrição"}, Cabecalhos(grelha))
        ' Codigo_UPS is loaded but hidden. CX sorts before EN by package code.
        Assert.Equal({"CX|Caixa|02", "EN|Envelope|01"}, Linhas(grelha, "Pacote", "Descricao", "Codigo_UPS"))
    End Sub

    <Fact>
    Public Sub RegistoClientes_MostraOsPedidos()
        Executar("DELETE FROM registo_clientes; INSERT INTO registo_clientes (nome, morada, codigopostal, localidade, data, nif) VALUES " &
                 "('Loja Azul', 'Rua D', '1000-001', 'Lisboa', '2026-12-01', '500000000')")
        Dim grelha = Mostrar(New lcRegistoClientes)
        Assert.Equal({"Nome", "Morada", "Código Postal", "Localidade", "Data"}, Cabecalhos(grelha))
        ' CodigoPostal and NIF are bound, but only CodigoPostal appears among the headers.
        Assert.Equal({"Loja Azul|1000-001|500000000"}, Linhas(grelha, "Nome", "CodigoPostal", "NIF"))
        ' The Data cell holds a Date value, not text. The VB literal is month/day, so this is 1
        ' December 2026, matching the inserted '2026-12-01'.
        Assert.Equal(#12/1/2026#, grelha.Rows(0).Cells("Data").Value)
    End Sub

    <Fact>
    Public Sub DataBaseFichas_MostraAsFichas_SemNovoNemDuplicar()
        Executar("DELETE FROM databasefichas; INSERT INTO databasefichas (nome, codigopostal, localidade, telefone, emailcontacto, email, nif, ecliente) VALUES " &
                 "('Café Central', '4000-001', 'Porto', '220000000', 'ana@cafe.pt', 'geral@cafe.pt', '501000000', true)")
        Dim lista As New lcDataBaseFichas
        Dim grelha = Mostrar(lista)
        Assert.Equal({"Nome", "Código Postal", "Localidade", "Telefone", "Email Contacto", "Email", "NIF"}, Cabecalhos(grelha))
        ' ECliente is loaded as a boolean column without a visible header.
        Assert.Equal({"Café Central|Porto|geral@cafe.pt|True"}, Linhas(grelha, "Nome", "Localidade", "Email", "ECliente"))
        ' This list hides both the Novo and Duplicar buttons, so new records cannot be created
        ' from it.
        Assert.False(Controlo(lista, "Novo").Visible)
        Assert.False(Controlo(lista, "Duplicar").Visible)
    End Sub

    <Fact>
    Public Sub Rotas_DaFilialComONomeDoEstafeta()
        Executar("DELETE FROM utilizadores; DELETE FROM rotas; INSERT INTO utilizadores (username, nome) VALUES ('ana', 'Ana Costa'); " &
                 "INSERT INTO rotas VALUES ('R1', 'E', 'Porto centro', 'NORTE', 'ana'), ('R2', 'R', 'Faro', 'Sul', NULL), ('R3', 'E', 'Sem filial', '', NULL)")
        ' The filter "Norte" matches the row stored as 'NORTE', so filial comparison ignores case.
        ' R2 (Sul) and R3 (empty filial) are dropped.
        Dim grelha = Mostrar(New lcRotas("Norte"))
        Assert.Equal({"Código", "Tipo", "Descrição", "Filial", "Estafeta"}, Cabecalhos(grelha))
        ' EstafetaNome is the utilizadores nome looked up through the route's username.
        Assert.Equal({"R1|NORTE|Ana Costa"}, Linhas(grelha, "Rota", "Filial", "EstafetaNome"))
    End Sub

    <Fact>
    Public Sub Viaturas_DaFilialComAsInativas()
        ' 'sul' and 'Sul' both match the filter "SUL". The inactive Mota is still listed with
        ' Ativa False.
        Executar("DELETE FROM viaturas; INSERT INTO viaturas VALUES ('AA-00-01', 'Carrinha', 1000, 'sul', true), " &
                 "('AA-00-02', 'Mota', 500, 'Sul', false), ('AA-00-03', 'Camião', 9000, 'Norte', true)")
        Dim grelha = Mostrar(New lcViaturas("SUL"))
        Assert.Equal({"Matrícula", "Descrição", "KMs", "Filial", "Ativa"}, Cabecalhos(grelha))
        Assert.Equal({"AA-00-01|True", "AA-00-02|False"}, Linhas(grelha, "Matricula", "Ativa"))
    End Sub

    <Fact>
    Public Sub Entidades_DoTipoComONomeDaFilial()
        Executar("DELETE FROM filiais; DELETE FROM entidades; INSERT INTO filiais VALUES ('Norte', 'Filial Norte'); " &
                 "INSERT INTO entidades (codigo, nome, tipo, filial) VALUES ('C1', 'Loja Azul', 'Cliente', 'Norte'), " &
                 "('F1', 'Papelaria', 'Fornecedor', 'Norte'), ('C2', 'Loja Verde', 'Cliente', 'Sul')")
        ' Cliente type with an empty filial lists clients of every filial and excludes the
        ' supplier. C2's FilialNome is blank because filiais has no 'Sul' row, yet the row is
        ' kept.
        Assert.Equal({"C1|Cliente|Filial Norte", "C2|Cliente|"}, Linhas(Mostrar(New lcEntidades(TiposEntidade.Cliente, "")), "Codigo", "Tipo", "FilialNome"))
        ' With no type and filial "norte", both Norte entities are listed whatever their type, and
        ' the Sul client is excluded.
        Assert.Equal({"C1", "F1"}, Linhas(Mostrar(New lcEntidades(Nothing, "norte")), "Codigo"))
    End Sub

    <Fact>
    Public Sub EntidadesEsperaConversao_SoAsQuePediramConversao()
        ' Both rows are Potencial and they belong to different filiais; only
        ' pedidoconversaocliente decides which one is listed.
        Executar("DELETE FROM entidades; INSERT INTO entidades (codigo, nome, tipo, filial, pedidoconversaocliente) VALUES " &
                 "('P1', 'Oficina', 'Potencial', 'Norte', true), ('P2', 'Talho', 'Potencial', 'Sul', false)")
        Dim grelha = Mostrar(New lcEntidadesEsperaConversao)
        Assert.Equal({"Nome", "Filial"}, Cabecalhos(grelha))
        Assert.Equal({"Oficina|Norte"}, Linhas(grelha, "Nome", "Filial"))
    End Sub

    <Fact>
    Public Sub EntidadesApoioCliente_ClientesDaFilial_SemNovoNemDuplicar()
        ' C1 matches despite being stored in upper case. F1 is excluded as a Fornecedor, C2 by its
        ' filial, and C3 because its filial is NULL.
        Executar("DELETE FROM entidades; INSERT INTO entidades (codigo, nome, tipo, filial) VALUES ('C1', 'Loja Azul', 'Cliente', 'NORTE'), " &
                 "('F1', 'Papelaria', 'Fornecedor', 'Norte'), ('C2', 'Loja Verde', 'Cliente', 'Sul'), ('C3', 'Loja Rosa', 'Cliente', NULL)")
        Dim lista As New lcEntidadesApoioCliente("Norte")
        Assert.Equal({"C1"}, Linhas(Mostrar(lista), "Codigo"))
        Assert.False(Controlo(lista, "Novo").Visible)
        Assert.False(Controlo(lista, "Duplicar").Visible)
    End Sub

    <Fact>
    Public Sub Utilizadores_DaFilialDoUtilizador_ePesquisaDaONome()
        Executar("DELETE FROM utilizadores; INSERT INTO utilizadores (username, nome, filial) VALUES " &
                 "('ana', 'Ana Costa', 'Norte'), ('rui', 'Rui Lopes', 'NORTE'), ('eva', 'Eva Dias', 'Sul'), ('ze', 'Zé', NULL)")
        ' The filial filter comes from the shared bllUtilizadores.UtilizadorAtual rather than a
        ' constructor argument, so it is set before the list is created. "norte" matches both
        ' 'Norte' and 'NORTE', while the NULL-filial user is excluded.
        bllUtilizadores.UtilizadorAtual = New clsUtilizador With {.Username = "ana", .Filial = "norte"}
        Dim lista As New lcUtilizadores
        Assert.Equal({"ana", "rui"}, Linhas(Mostrar(lista), "Username"))
        ' Pesquisa on the users list returns the user's nome in Descricao.
        Assert.Equal("Rui Lopes", lista.Pesquisa("rui").Descricao)
    End Sub

    ''' <summary>
    ''' The shared setup ends at VALUES so each test can append its own reclamation tuples. The
    ''' single client and user give ClienteNome and OperadorNome.
    ''' </summary>
    Private Const Reclamacoes = "DELETE FROM entidades; DELETE FROM utilizadores; DELETE FROM reclamacoes; " &
        "INSERT INTO entidades (codigo, nome, tipo) VALUES ('C1', 'Loja Azul', 'Cliente'); " &
        "INSERT INTO utilizadores (username, nome) VALUES ('ana', 'Ana Costa'); " &
        "INSERT INTO reclamacoes (numero, cliente, operador, data, datafecho, serie, carta_porte) VALUES "

    <Fact>
    Public Sub ReclamacoesAbertas_SemDataDeFecho_AbremACartaDePorte()
        ' R2 has a closing date, so only R1 counts as open.
        Executar(Reclamacoes & "('R1', 'C1', 'ana', '2026-03-01', NULL, 'A', '100'), ('R2', 'C1', 'ana', '2026-03-02', '2026-03-05', 'A', '101')")
        Dim grelha = Mostrar(New lcReclamacoesAbertas)
        Assert.Equal({"R1|Loja Azul|Ana Costa"}, Linhas(grelha, "Numero", "ClienteNome", "OperadorNome"))
        DuploClique(grelha, 0)
        ' Double-clicking opens the cartas de porte form with carta_porte first and serie second,
        ' here "100" and "A".
        Assert.Equal({"100", "A"}, frm_Mnt_Cartas_Porte.Argumentos)
    End Sub

    <Fact>
    Public Sub ReclamacoesHistorico_NoIntervaloEscolhido_IncluindoOsDoisDias()
        ' The rows sit on 28 Feb, 1 Mar, 31 Mar and 1 Apr, one on each side of both ends of the
        ' interval.
        Executar(Reclamacoes & "('R1', 'C1', 'ana', '2026-02-28', NULL, 'A', '1'), ('R2', 'C1', 'ana', '2026-03-01', '2026-03-02', 'A', '2'), " &
                 "('R3', 'C1', 'ana', '2026-03-31', NULL, 'A', '3'), ('R4', 'C1', 'ana', '2026-04-01', NULL, 'A', '4')")
        Dim lista As New lcReclamacoesHistorico
        Dim grelha = Mostrar(lista)
        Assert.True(Controlo(lista, "DataInicio").Visible)
        CType(Controlo(lista, "DataInicio"), DateTimePicker).Value = #3/1/2026#
        CType(Controlo(lista, "DataFim"), DateTimePicker).Value = #3/31/2026#
        ' The grid is only checked after Atualizar is clicked, once both dates are set.
        CType(Controlo(lista, "Atualizar"), Button).PerformClick()
        ' Both end days are included and R2 is listed even though it is closed, so the history
        ' list ignores datafecho.
        Assert.Equal({"R2|Loja Azul", "R3|Loja Azul"}, Linhas(grelha, "Numero", "ClienteNome"))
    End Sub

End Class
