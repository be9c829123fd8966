'''<summary>
''' Instrução de Cobrança
'''</summary>
'''<remarks>
''' Instrução de cobrança que é enviada juntamente com o boleto bancário e que permite um cliente cadastrar a instrução que deseja ter com um determinado boleto como:
''' Não cobrar juros após o vencimento.
'''</remarks>
<ComClass()>
Public Class Instrucao
    Implements BoletoRegistroOnLine.Registros.Interface.IInstrucao

#Region " ATRIBUTOS "

    Public Property TipoInstrucao As String Implements BoletoRegistroOnLine.Registros.Interface.IInstrucao.TipoInstrucao
    Public Property InstrucaoCobranca As String Implements BoletoRegistroOnLine.Registros.Interface.IInstrucao.InstrucaoCobranca
    ''' <summary>
    ''' QuantidadeDias is text, not a number, so it is passed on as given; nothing here checks
    ''' that it holds digits.
    ''' </summary>
    Public Property QuantidadeDias As String Implements BoletoRegistroOnLine.Registros.Interface.IInstrucao.QuantidadeDias
    ''' <summary>
    ''' DataInstrucao is a Date and is never Nothing; when unset it holds Date.MinValue
    ''' (1/1/0001).
    ''' </summary>
    Public Property DataInstrucao As Date Implements BoletoRegistroOnLine.Registros.Interface.IInstrucao.DataInstrucao

#End Region

    ''' <summary>
    ''' This only suppresses finalization, and the properties keep their values.
    ''' </summary>
    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IInstrucao.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
