''' <summary>
''' Customers, suppliers and prospects, from table entidades.
''' </summary>
Public Class Entidades

    ''' <summary>
    ''' The entities of that type, of every type when it is Nothing, with their branch's name.
    ''' </summary>
    Public Shared Function ListaExtra(Tipo As TiposEntidade?) As List(Of EntidadeLista)
        Const Consulta = "SELECT e.*, f.nome AS filialnome FROM entidades e LEFT JOIN filiais f ON f.filial = e.filial "
        If Tipo Is Nothing Then Return Ler(Of EntidadeLista)(Consulta & "ORDER BY e.codigo")
        Return Ler(Of EntidadeLista)(Consulta & "WHERE e.tipo = $1 ORDER BY e.codigo", Tipo.ToString())
    End Function

    ''' <summary>
    ''' The entities whose conversion to client was asked for.
    ''' </summary>
    Public Shared Function ListaPedidoConversaoCliente() As List(Of Entidade)
        Return Ler(Of Entidade)("SELECT * FROM entidades WHERE pedidoconversaocliente ORDER BY codigo")
    End Function

    ''' <summary>
    ''' The customers, for customer support.
    ''' </summary>
    Public Shared Function ListaEntidadesApoioCliente() As List(Of EntidadeLista)
        Return ListaExtra(TiposEntidade.Cliente)
    End Function

End Class
