''' <summary>
''' Runs the inherited health-plan calculation for vacation and joins the resulting discounts into
''' one text string exposed by EventosCalculo. Call CalculoFuncionarioFerias first, because each
''' call replaces the string left by the previous one. The returned ResultadoExecucao is the
''' inherited _Resultado field.
''' </summary>
<ComClass()>
Public Class CalculoPlanoSaudeFerias
    Inherits CalculoPlanoSaude

#Region "Variáveis Privadas"

    ''' <summary>
    ''' Written only by CalculoFuncionarioFerias and read by EventosCalculo.
    ''' </summary>
    Private _EventosCalculados As String

#End Region

#Region "Métodos Públicos"


    Public Function CalculoFuncionarioFerias(ByVal capacitacao As Repositorio.CapacitacaoRH, ByVal mesFolha As Date, ByVal usuario As String, ByVal quantidadeDiasFerias As Integer) As ResultadoExecucao

        Dim resultado As List(Of CalculoPlanoSaude.DescontoMes)
        Dim eventos As New List(Of String)

        ' Passes the Ferias location and the vacation day count, and fixes the three trailing
        ' arguments at zero.
        resultado = CalculaValoresPlanoSaude(capacitacao, mesFolha, EnLocalCalculo.Ferias, usuario, quantidadeDiasFerias, 0, 0, 0)

        ' When nothing is calculated, EventosCalculo returns Nothing.
        _EventosCalculados = Nothing
        If resultado.Count > 0 Then

            resultado.ForEach(Sub(i)
                                  eventos.Add(String.Format("{0}|{1}", i.Evento, i.Valor))
                              End Sub)


            ' Entries are "evento|valor" joined by ";". For example, two discounts give
            ' "E1|50;E2|12". Valor is formatted with the current culture.
            _EventosCalculados = String.Join(";", eventos.ToArray)
        End If

        Return _Resultado

    End Function

#End Region

#Region "Métodos Get/Set"

    ''' <summary>
    ''' Returns Nothing until CalculoFuncionarioFerias has been called.
    ''' </summary>
    Public ReadOnly Property EventosCalculo As String
        Get
            Return _EventosCalculados
        End Get
    End Property

#End Region

End Class
