''' <summary>
''' Customers' addresses, from table enderecos.
''' </summary>
Public Class bllEnderecos

    ''' <summary>
    ''' The addresses of that customer only.
    ''' </summary>
    Public Shared Function Lista(Cliente As String) As List(Of clsEndereco)
        Return Ler(Of clsEndereco)("SELECT * FROM enderecos WHERE cliente = $1 ORDER BY id_endereco", Cliente)
    End Function

End Class
