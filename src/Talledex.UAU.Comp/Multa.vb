'''<summary>
''' Dados de Multa
'''</summary>
'''<remarks>
''' Dados da multa a ser aplicada no título a ser incluído por envio de arquivo texto ou WebService. Dados da(s) Multa(s).
''' Padrão FEBRABAN.
'''</remarks>
<ComClass()>
Public Class Multa
    Implements BoletoRegistroOnLine.Registros.Interface.IMulta

#Region " ATRIBUTOS "

    ''' <summary>
    ''' Data holds Date.MinValue when unset.
    ''' </summary>
    Public Property Data As Date Implements BoletoRegistroOnLine.Registros.Interface.IMulta.Data
    Public Property Tipo As String Implements BoletoRegistroOnLine.Registros.Interface.IMulta.Tipo
    ''' <summary>
    ''' Valor and Percentual are both kept, and nothing here stops both being set. Double cannot
    ''' hold every cent exactly, so round before sending.
    ''' </summary>
    Public Property Valor As Double Implements BoletoRegistroOnLine.Registros.Interface.IMulta.Valor
    Public Property Percentual As Double Implements BoletoRegistroOnLine.Registros.Interface.IMulta.Percentual

#End Region

#Region " MÉTODOS "

    ''' <summary>
    ''' This only suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IMulta.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
