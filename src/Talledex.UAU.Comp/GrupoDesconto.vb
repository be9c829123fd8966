'''<summary>
''' Grupo de desconto.
'''</summary>
'''<remarks>
''' Classe que representa os dados de desconto de um grupo de desconto.
''' Padrão FEBRABAN versão 2.4 adaptado para XML.
'''</remarks>
<ComClass()>
Public Class GrupoDesconto
    Implements BoletoRegistroOnLine.Registros.Interface.IGrupoDesconto

#Region " ATRIBUTOS "

    ''' <summary>
    ''' Data holds Date.MinValue when unset.
    ''' </summary>
    Public Property Data As Date Implements BoletoRegistroOnLine.Registros.Interface.IGrupoDesconto.Data
    Public Property Tipo As String Implements BoletoRegistroOnLine.Registros.Interface.IGrupoDesconto.Tipo
    ''' <summary>
    ''' Valor and Percentual are both stored, and which one applies is not decided here. Double
    ''' may not hold cents exactly.
    ''' </summary>
    Public Property Valor As Double Implements BoletoRegistroOnLine.Registros.Interface.IGrupoDesconto.Valor
    Public Property Percentual As Double Implements BoletoRegistroOnLine.Registros.Interface.IGrupoDesconto.Percentual

#End Region

#Region " MÉTODOS "

    ''' <summary>
    ''' This only suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IGrupoDesconto.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
