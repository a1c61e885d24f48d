''' <summary>
''' Branches, from table filiais.
''' </summary>
Public Class Filiais

    Public Shared Function Lista() As List(Of clsFilial)
        Return Ler(Of clsFilial)("SELECT * FROM filiais ORDER BY filial")
    End Function

End Class
