''' <summary>
''' A country and the documents its shipments need.
''' </summary>
Public Class clsPais
    Public Property Pais As String
    Public Property Nome As String
    Public Property Regra_Iva As String
    Public Property Factura As Boolean
    Public Property Guia As Boolean
    Public Property UE As Boolean
End Class
