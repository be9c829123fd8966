Imports Talledex.UAU.Fiscal.Impostos.SituacaoTributaria.CSTIBSCBS
Imports Talledex.UAU.Comp

''' <summary>
''' Lets the tax-status code reach number generation through ISituacaoTributariaProxy.
''' </summary>
Public Class GerSituacaoTributaria
    Implements ISituacaoTributariaProxy

    ''' <summary>
    ''' Creates a new GerNumControl on every call and returns its result unchanged.
    ''' </summary>
    Public Function GerarNumControl(codigo As String, empresa As Integer) As Double Implements ISituacaoTributariaProxy.GerarNumControl
        'O método GerarNumControl está na nova DLL UAU.Comp, em Comp.NumControl.
        'Para evitar que a UAU.Comp ficasse dependente da UAU.Fiscal, foi necessário
        '  modificar a maneira que a Cst estava chamando o GerarNumControl

        Return New UAU.Comp.GerNumControl().GeraNumControl(codigo, empresa)
    End Function

End Class
