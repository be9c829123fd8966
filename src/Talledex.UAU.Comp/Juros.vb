'''<summary>
''' Dados de Juros
'''</summary>
'''<remarks>
''' Dados dos juros que serão cobrados após o vencimento a ser aplicados no título a ser incluído por envio de arquivo texto ou WebService. Dados do(s) Juros.
''' Padrão FEBRABAN versão 2.4.
'''</remarks>
<ComClass()>
Public Class Juros
    Implements BoletoRegistroOnLine.Registros.Interface.IJuros

#Region " ATRIBUTOS "

    ''' <summary>
    ''' Data holds Date.MinValue when unset, and Tipo is free text.
    ''' </summary>
    Public Property Data As Date Implements BoletoRegistroOnLine.Registros.Interface.IJuros.Data
    Public Property Tipo As String Implements BoletoRegistroOnLine.Registros.Interface.IJuros.Tipo
    ''' <summary>
    ''' Valor and Percentual are separate Doubles, and nothing here ties either to Tipo. Double
    ''' cannot hold every cent exactly, so rounding is left to the caller.
    ''' </summary>
    Public Property Valor As Double Implements BoletoRegistroOnLine.Registros.Interface.IJuros.Valor
    Public Property Percentual As Double Implements BoletoRegistroOnLine.Registros.Interface.IJuros.Percentual

#End Region

#Region " MÉTODOS "

    ''' <summary>
    ''' This only suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IJuros.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
