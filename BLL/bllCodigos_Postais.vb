''' <summary>
''' Postal codes, from table codigos_postais.
''' </summary>
Public Class bllCodigos_Postais

    ''' <summary>
    ''' The codes of that country that begin with Codigo_Postal; all of them when it is empty.
    ''' </summary>
    Public Shared Function Ver_Codigos_Postais(Pais As String, Codigo_Postal As String) As List(Of clsCodigoPostal)
        Return Ler(Of clsCodigoPostal)("SELECT * FROM codigos_postais WHERE pais = $1 AND starts_with(codigo_postal, $2) ORDER BY codigo_postal", Pais, If(Codigo_Postal, ""))
    End Function

End Class
