Imports System.Windows.Forms
Imports BLL
Imports Classes
Imports Lista_Control
Imports Xunit

''' <summary>
''' What every list does through lcBase, and the rules the lists rest on.
''' </summary>
Public Class lcBaseTestes
    Inherits Teste

    <Fact>
    Public Sub Lista_MostraOTitulo_eAbreOFormularioPorDuploCliqueNovoEDuplicar()
        Executar("DELETE FROM zonas; INSERT INTO zonas VALUES ('Z1', 'Lisboa'), ('Z2', 'Porto')")
        Dim lista As New lcZonas
        Dim grelha = Mostrar(lista)
        ' A plain list such as lcZonas shows its title and keeps the date pickers hidden.
        Assert.Equal("Zonas", Controlo(lista, "Titulo").Text)
        Assert.False(Controlo(lista, "DataInicio").Visible)
        ' Double-clicking row 1 passes that row's key, Z2, as the form's only argument.
        DuploClique(grelha, 1)
        Assert.Equal({"Z2"}, frm_Mnt_Zona.Argumentos)
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is frm_Mnt_Zona)
        CType(Controlo(lista, "Novo"), Button).PerformClick()
        ' Novo opens the form with no arguments.
        Assert.Empty(frm_Mnt_Zona.Argumentos)
        ' The current cell chooses the row that Duplicar copies; here it is row 0, so the key is
        ' Z1.
        grelha.CurrentCell = grelha.Rows(0).Cells(0)
        CType(Controlo(lista, "Duplicar"), Button).PerformClick()
        ' Duplicar passes the key followed by True.
        Assert.Equal({"Z1", True}, frm_Mnt_Zona.Argumentos)
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("SEDE")>
    Public Sub FiltroFilial_VaziaOuSede_VeTodasAsLinhas(filial As String)
        Executar("DELETE FROM rotas; INSERT INTO rotas (rota, filial) VALUES ('R1', 'Norte'), ('R2', 'Sul'), ('R3', NULL)")
        ' Both an empty filial and "SEDE" list every route, including R3 with a NULL filial, which
        ' a named filial would drop.
        Assert.Equal({"R1", "R2", "R3"}, Linhas(Mostrar(New lcRotas(filial)), "Rota"))
    End Sub

    <Fact>
    Public Sub FiltroFilial_UtilizadorDaSede_VeTodosOsUtilizadores()
        Executar("DELETE FROM utilizadores; INSERT INTO utilizadores (username, filial) VALUES ('ana', 'Norte'), ('ze', NULL)")
        ' A current user from filial "Sede" sees users of every filial, including the one whose
        ' filial is NULL.
        bllUtilizadores.UtilizadorAtual = New clsUtilizador With {.Username = "admin", .Filial = "Sede"}
        Assert.Equal({"ana", "ze"}, Linhas(Mostrar(New lcUtilizadores), "Username"))
    End Sub

    <Fact>
    Public Sub Pesquisa_DeChaveDesconhecida_DaNothing()
        Executar("DELETE FROM zonas; DELETE FROM utilizadores")
        ' Both tables are emptied first, so Pesquisa with an unknown key returns Nothing instead
        ' of failing.
        Assert.Null(New lcZonas().Pesquisa("ZX"))
        Assert.Null(New lcUtilizadores().Pesquisa("ninguem"))
    End Sub

End Class
