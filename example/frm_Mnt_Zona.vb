Imports System.Windows.Forms
Imports BLL

''' <summary>
''' Maintenance form of a zone, as lcZonas opens it: for a zone (double-click), for a new one
''' (Novo) or for a copy of a zone (Duplicar). It shows the zone it was opened for.
''' </summary>
Public Class frm_Mnt_Zona
    Inherits Form

    Public Sub New()
        Me.New(Nothing, False)
    End Sub

    Public Sub New(Zona As String)
        Me.New(Zona, False)
    End Sub

    Public Sub New(Zona As String, Duplicar As Boolean)
        Text = If(Duplicar, "Duplicar zona", If(Zona Is Nothing, "Nova zona", "Zona"))
        Dim simples = If(Zona Is Nothing, Nothing, bllZonas.Pesquisa(Zona))
        Controls.Add(New Label With {.Dock = DockStyle.Fill,
            .Text = If(simples Is Nothing, "", simples.Codigo & " - " & simples.Descricao)})
    End Sub

End Class
