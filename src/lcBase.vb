Imports System.Windows.Forms
Imports Classes
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Base of every list screen. When it loads it takes the list's parameters, shows its title,
''' builds the grid's band and binds the rows of Lista. A double-click on a row opens the form
''' named in frm_Manutencao with the row's key values; Novo and Duplicar open it too.
''' </summary>
Public MustInherit Class lcBase
    Inherits UserControl

    ''' <summary>
    ''' Class name of the maintenance form, one of the program's; empty opens nothing.
    ''' </summary>
    Public Property frm_Manutencao As String = ""
    ''' <summary>
    ''' Column keys whose values, in this order, are the form's constructor arguments.
    ''' </summary>
    Public Property Lista_Codigos As New List(Of String)
    Public Property Listagem_Titulo As String
    ''' <summary>
    ''' The rows come from Lista(DataInicio, DataFim), by the range chosen above the grid.
    ''' </summary>
    Public Property Requer_Data As Boolean
    ''' <summary>
    ''' Set by every list; it switches nothing on here.
    ''' </summary>
    Public Property Active_Band As Boolean
    Public Property PermiteInserir As Boolean = True
    Public Property PermiteDuplicar As Boolean = True

    Private ReadOnly Titulo As New Label With {.Name = "Titulo", .Dock = DockStyle.Top}
    Private ReadOnly Barra As New FlowLayoutPanel With {.Name = "Barra", .Dock = DockStyle.Top, .AutoSize = True}
    Private ReadOnly Grelha As New UltraGrid With {.Name = "Grelha", .Dock = DockStyle.Fill}
    Private ReadOnly Novo As New Button With {.Name = "Novo", .Text = "Novo"}
    Private ReadOnly Duplicar As New Button With {.Name = "Duplicar", .Text = "Duplicar"}
    Private ReadOnly DataInicio As New DateTimePicker With {.Name = "DataInicio", .Format = DateTimePickerFormat.Short, .Value = Today.AddMonths(-1)}
    Private ReadOnly DataFim As New DateTimePicker With {.Name = "DataFim", .Format = DateTimePickerFormat.Short, .Value = Today}
    Private ReadOnly Atualizar As New Button With {.Name = "Atualizar", .Text = "Atualizar"}

    Public Sub New()
        Barra.Controls.AddRange({Novo, Duplicar, DataInicio, DataFim, Atualizar})
        ' Docked in reverse order: the title on top, the bar below it, the grid in the rest.
        Controls.AddRange({Grelha, Barra, Titulo})
        AddHandler Grelha.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then Abrir(Valores_Chave(e.RowIndex))
        AddHandler Novo.Click, Sub() Abrir()
        AddHandler Duplicar.Click, Sub() If Grelha.CurrentRow IsNot Nothing Then Abrir(Valores_Chave(Grelha.CurrentRow.Index).Append(True).ToArray())
        AddHandler Atualizar.Click, Sub() Carregar()
    End Sub

    Public MustOverride Sub Carregar_Parametros()

    Public MustOverride Sub Carregar_Colunas(ByRef datagrid As UltraGrid)

    Public Overridable Function Lista() As Object
        Return Nothing
    End Function

    Public Overridable Function Lista(DataInicio As Date, DataFim As Date) As Object
        Return Nothing
    End Function

    Public Overridable Function Pesquisa(Chave As Object) As clsSimples
        Return Nothing
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        Carregar_Parametros()
        Titulo.Text = Listagem_Titulo
        Carregar_Colunas(Grelha)
        Novo.Visible = PermiteInserir
        Duplicar.Visible = PermiteDuplicar
        DataInicio.Visible = Requer_Data
        DataFim.Visible = Requer_Data
        Atualizar.Visible = Requer_Data
        Carregar()
        MyBase.OnLoad(e)
    End Sub

    Private Sub Carregar()
        Grelha.DataSource = If(Requer_Data, Lista(DataInicio.Value, DataFim.Value), Lista())
    End Sub

    Private Function Valores_Chave(linha As Integer) As Object()
        Return Lista_Codigos.Select(Function(codigo) Grelha.Rows(linha).Cells(codigo).Value).ToArray()
    End Function

    ''' <summary>
    ''' Creates the form named in frm_Manutencao, found among the loaded assemblies, with these
    ''' constructor arguments, and shows it.
    ''' </summary>
    Private Sub Abrir(ParamArray argumentos() As Object)
        If String.IsNullOrEmpty(frm_Manutencao) Then Return
        Dim tipo = AppDomain.CurrentDomain.GetAssemblies().SelectMany(Function(a) a.GetTypes()).
            FirstOrDefault(Function(t) t.Name = frm_Manutencao AndAlso GetType(Form).IsAssignableFrom(t))
        If tipo Is Nothing Then Throw New InvalidOperationException("O formulário " & frm_Manutencao & " não existe.")
        CType(Activator.CreateInstance(tipo, argumentos), Form).Show()
    End Sub

End Class
