''' <summary>
''' Services, from table servicos.
''' </summary>
Public Class bllServicos

    Public Shared Function Lista() As List(Of clsServico)
        Return Ler(Of clsServico)("SELECT * FROM servicos ORDER BY servico")
    End Function

End Class
