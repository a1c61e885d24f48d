Imports System.Configuration
Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Lista_Control
Imports Npgsql
Imports Xunit

' The tests share one database, the signed-in user and the open windows: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests do as a program and its user would: rows put in, a list shown on a form, the
''' grid read back, a row double-clicked.
''' </summary>
Module Apoio

    Sub Executar(sql As String)
        Using ligacao As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("ListaControl").ConnectionString)
            ligacao.Open()
            Using comando As New NpgsqlCommand(sql, ligacao)
                comando.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Docks the list in a shown form, which loads it, and gives its grid.
    ''' </summary>
    Function Mostrar(lista As lcBase) As UltraGrid
        Dim janela As New Form With {.Width = 800, .Height = 500}
        lista.Dock = DockStyle.Fill
        janela.Controls.Add(lista)
        janela.Show()
        Application.DoEvents()
        Return CType(Controlo(lista, "Grelha"), UltraGrid)
    End Function

    Function Controlo(lista As lcBase, nome As String) As Control
        Return lista.Controls.Find(nome, True).Single()
    End Function

    ''' <summary>
    ''' The captions of the visible columns, in the order shown.
    ''' </summary>
    Function Cabecalhos(grelha As UltraGrid) As String()
        Return grelha.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).
            OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.HeaderText).ToArray()
    End Function

    ''' <summary>
    ''' Each row as the values of these columns joined by "|".
    ''' </summary>
    Function Linhas(grelha As UltraGrid, ParamArray colunas() As String) As String()
        Return grelha.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|",
            colunas.Select(Function(c) Convert.ToString(r.Cells(c).Value)))).ToArray()
    End Function

    Sub DuploClique(grelha As UltraGrid, linha As Integer)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(grelha, {New DataGridViewCellEventArgs(0, linha)})
    End Sub

End Module

''' <summary>
''' Closes the windows a test opened.
''' </summary>
Public MustInherit Class Teste
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each janela In Application.OpenForms.Cast(Of Form).ToList()
            janela.Dispose()
        Next
    End Sub

End Class

''' <summary>
''' Maintenance forms of the program, as lcBase opens them; they keep the arguments given.
''' </summary>
Public Class frm_Mnt_Zona
    Inherits Form

    Public Shared Argumentos As Object()

    Public Sub New()
        Argumentos = {}
    End Sub

    Public Sub New(Zona As String)
        Argumentos = {Zona}
    End Sub

    Public Sub New(Zona As String, Duplicar As Boolean)
        Argumentos = {Zona, Duplicar}
    End Sub

End Class

Public Class frm_Mnt_Cartas_Porte
    Inherits Form

    Public Shared Argumentos As Object()

    Public Sub New(Carta_Porte As String, Serie As String)
        Argumentos = {Carta_Porte, Serie}
    End Sub

End Class
