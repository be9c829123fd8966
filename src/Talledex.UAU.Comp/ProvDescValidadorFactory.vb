''' <summary>
''' Maps a provision or discount event code to a new validator instance, comparing it against codes
''' read from a fresh EnProventoDesconto. A new validator is created on each call.
''' </summary>
Public Class ProvDescValidadorFactory

    Public Shared Function RetornaValidador(codigo As Integer) As IValidacaoProvDesc
        Dim validadores As EnProventoDesconto

        validadores = New EnProventoDesconto

        ' Select Case takes the first matching case, so if two properties shared a code, the
        ' earlier validator would win.
        Select Case codigo
            Case validadores.PensaoAlimenticiaFeriasFolha.Codigo : Return New ValidarEvento119
            Case validadores.InssSobreDecTercSalarioRescisao.Codigo : Return New ValidarEvento387
            Case validadores.InssOutrasEmpresas.Codigo : Return New ValidarEvento967
            Case validadores.BaseInssOutrasEmpresas.Codigo : Return New ValidarEvento968

            Case validadores.AntecipacaoRemuneracaoFerias.Codigo : Return New ValidarEvento3009
            Case validadores.AntecipacaoAdicionalUmTercoFerias.Codigo : Return New ValidarEvento3010
            Case validadores.Antecipacao13Salario.Codigo : Return New ValidarEvento3011
            Case validadores.RemuneracaoDiasAfastamentoCovid19.Codigo : Return New ValidarEvento3018


            Case validadores.InssFerias.Codigo : Return New ValidarEvento937
            Case validadores.DifRemuneracaoFerias.Codigo : Return New ValidarEvento391
            Case validadores.DifAdiconalTercoFerias.Codigo : Return New ValidarEvento392
            Case validadores.DifInssFerias.Codigo : Return New ValidarEvento393
            Case validadores.DiferencaINSSEOuAntecipFerias.Codigo : Return New ValidarEvento934

            Case Else
                ' Unmapped codes yield Nothing, so callers must check before using the validator.
                Return Nothing
        End Select

    End Function

End Class
