''' <summary>
''' Delivery zones, from table zonas.
''' </summary>
Public Class bllZonas

    Public Shared Function Lista() As List(Of clsZona)
        Return Ler(Of clsZona)("SELECT * FROM zonas ORDER BY zona")
    End Function

    ''' <summary>
    ''' The zone of that code, with its description, or Nothing when there is none.
    ''' </summary>
    Public Shared Function Pesquisa(Zona As String) As clsSimples
        Return Ler(Of clsSimples)("SELECT zona AS codigo, descricao FROM zonas WHERE zona = $1", Zona).FirstOrDefault()
    End Function

End Class
