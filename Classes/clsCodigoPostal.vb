''' <summary>
''' A postal code of a country.
''' </summary>
Public Class clsCodigoPostal
    Public Property Pais As String
    Public Property Codigo_Postal As String
    Public Property Localidade As String
End Class
