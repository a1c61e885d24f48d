''' <summary>
''' A delivery zone.
''' </summary>
Public Class clsZona
    Public Property Zona As String
    Public Property Descricao As String
End Class
