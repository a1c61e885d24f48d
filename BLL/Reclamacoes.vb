''' <summary>
''' Complaints, from table reclamacoes, with the names of their client entity and operator user.
''' </summary>
Public Class Reclamacoes

    Private Const Consulta = "SELECT r.*, e.nome AS clientenome, u.nome AS operadornome FROM reclamacoes r " &
        "LEFT JOIN entidades e ON e.codigo = r.cliente LEFT JOIN utilizadores u ON u.username = r.operador "

    ''' <summary>
    ''' The complaints not closed yet, that is with no DataFecho.
    ''' </summary>
    Public Shared Function ListaAbertas() As List(Of clsReclamacao)
        Return Ler(Of clsReclamacao)(Consulta & "WHERE r.datafecho IS NULL ORDER BY r.id")
    End Function

    ''' <summary>
    ''' The complaints, open or closed, whose Data falls on a day from DataInicio to DataFim,
    ''' both included.
    ''' </summary>
    Public Shared Function ListaHistorico(DataInicio As Date, DataFim As Date) As List(Of clsReclamacao)
        Return Ler(Of clsReclamacao)(Consulta & "WHERE r.data >= $1 AND r.data < $2 ORDER BY r.id", DataInicio.Date, DataFim.Date.AddDays(1))
    End Function

End Class
