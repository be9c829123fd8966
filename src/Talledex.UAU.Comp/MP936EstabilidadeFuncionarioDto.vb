' Carries an employee's stability period, day total, value and agreement message, and checks a
' termination date against a stored labour agreement. The check loads the agreement by number and
' returns an empty string, a warning ending in a line break, or the current message property.
Imports Talledex.UAU.Comp.GerCapRhAcordoContratoTrabalho
Public Class MP936EstabilidadeFuncionarioDto
    Public Property DataInicialPeriodo As DateTime
    Public Property DataFinalPeriodo As DateTime
    Public Property QtdeTotalDias As Integer
    Public Property ValorEstabilidade As Double
    Public Property MsgAcordoMP936 As String


    Protected Friend Function ValidaSeAcordoTemInterrupcaoCancelamento(numAcordo As Integer, DataRescisao As Date) As String
        Dim _GerCapRhAcordoContratoTrabalho As New GerCapRhAcordoContratoTrabalho
        Dim _CapRhAcordoContratoTrabalho As New Repositorio.CapRhAcordoContratoTrabalho
        Try
            _CapRhAcordoContratoTrabalho = _GerCapRhAcordoContratoTrabalho.ConsultarAcordoContratoTrabalhoPorChave(numAcordo)
            ' An unknown agreement number yields no warning.
            If _CapRhAcordoContratoTrabalho.RowCount = 0 Then
                Return ""
            End If
            ' A termination after the agreement's end date needs no warning.
            If DataRescisao > _CapRhAcordoContratoTrabalho.DataFinalAcordo_CapRhACT Then
                Return ""
            End If
            If _CapRhAcordoContratoTrabalho.IsColumnNull("DataInterrupcao_CapRhACT") Then
                Return "O funcionário possui acordo de trabalho sobre a MP936, portanto, o acordo deve ser interrompido ou cancelado. Verifique!" & vbCrLf
            Else
                ' With the interruption on the 10th, a termination on the 10th warns and one on
                ' the 11th passes.
                If DataRescisao <= _CapRhAcordoContratoTrabalho.DataInterrupcao_CapRhACT Then
                    Return "O funcionário tem acordo trabalhista sobre a MP936, portanto, a data de afastamento deve ser maior que a data de interrupção. Verifique!" & vbCrLf
                End If
            End If
            _CapRhAcordoContratoTrabalho = Nothing
            ' Reached only when the termination falls after the interruption date; returns the
            ' MsgAcordoMP936 property as it stands.
            Return _MsgAcordoMP936

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
