''' <summary>
''' Kinds of entity: a customer, a supplier, or a prospect that is not a customer yet.
''' </summary>
Public Enum TiposEntidade
    Cliente
    Fornecedor
    Potencial
End Enum
