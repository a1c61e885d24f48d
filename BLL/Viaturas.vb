''' <summary>
''' Vehicles, from table viaturas.
''' </summary>
Public Class Viaturas

    ''' <summary>
    ''' Todas lists the inactive vehicles too; otherwise only those whose Ativa is set.
    ''' </summary>
    Public Shared Function Lista(Todas As Boolean) As List(Of clsViatura)
        Return Ler(Of clsViatura)("SELECT * FROM viaturas WHERE $1 OR ativa ORDER BY matricula", Todas)
    End Function

End Class
