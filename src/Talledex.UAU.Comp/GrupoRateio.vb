'''<summary>
''' Grupo rateio.
'''</summary>
<ComClass()>
Public Class GrupoRateio
    Implements BoletoRegistroOnLine.Registros.Interface.IGrupoRateio

#Region " ATRIBUTOS "

    Public Property AgenciaGrupo As String Implements BoletoRegistroOnLine.Registros.Interface.IGrupoRateio.AgenciaGrupo
    Public Property ContaGrupo As String Implements BoletoRegistroOnLine.Registros.Interface.IGrupoRateio.ContaGrupo
    ''' <summary>
    ''' The check digit is a separate string from ContaGrupo, so the account number and its digit
    ''' are set apart.
    ''' </summary>
    Public Property DigitoVerificadorConta As String Implements BoletoRegistroOnLine.Registros.Interface.IGrupoRateio.DigitoVerificadorConta
    Public Property TipoRateio As String Implements BoletoRegistroOnLine.Registros.Interface.IGrupoRateio.TipoRateio
    ''' <summary>
    ''' Stored as given: nothing here checks its sign or range, or relates it to TipoRateio.
    ''' </summary>
    Public Property ValorPercentualRateio As Double Implements BoletoRegistroOnLine.Registros.Interface.IGrupoRateio.ValorPercentualRateio

#End Region

    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IGrupoRateio.Dispose
        ' Only suppresses finalization and clears no field, so the object stays usable after
        ' Dispose.
        GC.SuppressFinalize(Me)
    End Sub

End Class
