''' <summary>
''' Contact records, from table databasefichas.
''' </summary>
Public Class DataBaseFichas

    Public Shared Function Lista() As List(Of clsDataBaseFicha)
        Return Ler(Of clsDataBaseFicha)("SELECT * FROM databasefichas ORDER BY id")
    End Function

End Class
