''' <summary>
''' Countries, from table paises.
''' </summary>
Public Class bllPaises

    Public Shared Function Lista() As List(Of clsPais)
        Return Ler(Of clsPais)("SELECT * FROM paises ORDER BY pais")
    End Function

End Class
