''' <summary>
''' Users, from table utilizadores, and the user signed in to the program.
''' </summary>
Public Class bllUtilizadores

    ''' <summary>
    ''' Set by the program when its user signs in; the lists read its Filial.
    ''' </summary>
    Public Shared Property UtilizadorAtual As clsUtilizador

    Public Shared Function Lista() As List(Of clsUtilizador)
        Return Ler(Of clsUtilizador)("SELECT * FROM utilizadores ORDER BY username")
    End Function

    ''' <summary>
    ''' The user of that username, with the name, or Nothing when there is none.
    ''' </summary>
    Public Shared Function Pesquisa_Nome(Username As String) As clsSimples
        Return Ler(Of clsSimples)("SELECT username AS codigo, nome AS descricao FROM utilizadores WHERE username = $1", Username).FirstOrDefault()
    End Function

End Class
