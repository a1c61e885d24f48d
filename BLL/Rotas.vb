''' <summary>
''' Routes, from table rotas, with the name of the user who is each route's courier.
''' </summary>
Public Class Rotas

    Public Shared Function Lista() As List(Of clsRota)
        Return Ler(Of clsRota)("SELECT r.*, u.nome AS estafetanome FROM rotas r LEFT JOIN utilizadores u ON u.username = r.estafeta ORDER BY r.rota")
    End Function

End Class
