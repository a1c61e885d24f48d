''' <summary>
''' Package types, from table tipos_pacote.
''' </summary>
Public Class bllTipos_Pacote

    Public Shared Function Lista() As List(Of clsTipoPacote)
        Return Ler(Of clsTipoPacote)("SELECT * FROM tipos_pacote ORDER BY pacote")
    End Function

End Class
