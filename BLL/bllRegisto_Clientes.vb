''' <summary>
''' Customer registration requests, from table registo_clientes.
''' </summary>
Public Class bllRegisto_Clientes

    Public Shared Function Lista() As List(Of clsRegistoCliente)
        Return Ler(Of clsRegistoCliente)("SELECT * FROM registo_clientes ORDER BY id")
    End Function

End Class
