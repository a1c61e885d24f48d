Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Column building shared by the lists.
''' </summary>
Public Module Helper

    ''' <summary>
    ''' Adds to the band a column of that key, caption, width and activation, hidden unless
    ''' visivel, at VisiblePosition posicao, then moves posicao on to the next slot.
    ''' </summary>
    Public Sub ConfigurarColuna(band As UltraGridBand, ByRef posicao As Integer, key As String, caption As String, visivel As Boolean, largura As Integer, ativacao As Activation)
        Dim coluna As New UltraGridColumn(key)
        coluna.Header.Caption = caption
        coluna.Header.VisiblePosition = posicao
        coluna.Hidden = Not visivel
        coluna.Width = largura
        coluna.CellActivation = ativacao
        band.Columns.Add(coluna)
        posicao += 1
    End Sub

End Module
