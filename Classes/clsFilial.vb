''' <summary>
''' A branch of the company.
''' </summary>
Public Class clsFilial
    Public Property Filial As String
    Public Property Nome As String
End Class
