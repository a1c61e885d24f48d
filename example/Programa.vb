Imports System.Windows.Forms
Imports BLL
Imports Lista_Control

''' <summary>
''' Shows one list of Lista_Control in a window: ListaExemplo username list [arguments].
''' </summary>
Module Programa

    Sub Main(argumentos As String())
        If argumentos.Length < 2 Then
            MessageBox.Show("Uso: ListaExemplo <username> <lista> [argumentos]", "ListaExemplo")
            Return
        End If
        ' Signing in: the real program checks the password too; here the username is enough.
        bllUtilizadores.UtilizadorAtual = bllUtilizadores.Lista().FirstOrDefault(Function(u) u.Username = argumentos(0))
        If bllUtilizadores.UtilizadorAtual Is Nothing Then
            MessageBox.Show("Utilizador desconhecido: " & argumentos(0), "ListaExemplo")
            Return
        End If
        Dim tipo = GetType(lcBase).Assembly.GetType("Lista_Control." & argumentos(1), True)
        Dim construtor = tipo.GetConstructors().First(Function(c) c.GetParameters().Length = argumentos.Length - 2)
        Dim valores = construtor.GetParameters().Select(Function(p, i) Converter(argumentos(i + 2), p.ParameterType)).ToArray()
        Dim lista = CType(construtor.Invoke(valores), lcBase)
        lista.Dock = DockStyle.Fill
        Dim janela As New Form With {.Text = "ListaExemplo - " & argumentos(1), .Width = 1000, .Height = 600}
        janela.Controls.Add(lista)
        Application.Run(janela)
    End Sub

    ''' <summary>
    ''' An empty argument is Nothing; a TiposEntidade is given by its name.
    ''' </summary>
    Private Function Converter(texto As String, tipo As Type) As Object
        If texto = "" Then Return Nothing
        tipo = If(Nullable.GetUnderlyingType(tipo), tipo)
        If tipo.IsEnum Then Return [Enum].Parse(tipo, texto)
        Return Convert.ChangeType(texto, tipo)
    End Function

End Module
