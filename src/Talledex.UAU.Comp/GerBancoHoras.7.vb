' Deletes a worker's automatic hour-bank compensations for one payroll month, and defines the
' status, entry-type and bank-origin codes used with the hour bank. The function reads the month's
' compensation rows, resolves the bank code once, then fills one EntidadeBancoDeHora per row and
' passes it to ExcluirCapRHBancoHoras.
Imports Talledex.UAU

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Folha.BancoHoras

Partial Public Class GerBancoHoras


#Region "Exclusão de Compensações"

    Public Function ExcluiCompensacoesAutomaticasNoMes(numCapRh As Integer, empresa As Integer, mesFolha As DateTime, usrLogado As String) As Boolean
        Dim oCapRhBancoHoras As New CapRHBancoHoras,
            oGerBancoHoras As New GerBancoHoras,
            oInfo As New EntidadeBancoDeHora,
            oGerCapacitacao As New GerCapacitacao,
            oRepCapacitacao As New CapacitacaoRH,
            oRepBancoHoras As New BancoHoras

        Try
            ' "2" is the same number enStatusBanco gives compensacaoAutomatica; an empty result
            ' returns False without deleting anything.
            oCapRhBancoHoras = oGerBancoHoras.BuscaCompesacaoDoFuncionario(numCapRh, mesFolha, "2")

            If oCapRhBancoHoras.RowCount = 0 Then
                Return False
            End If

            ' Resolved once before the loop, so every row deleted here gets the bank code from
            ' this one lookup.
            Dim codigoBancoVigenteNoPeriodo As Integer = ObtenhaCodigoBhsPelaUltimaCompensacao(numCapRh, mesFolha)

            Do While Not oCapRhBancoHoras.DefaultView.EOF

                ' The same oInfo object is reused for every row, so any field not reassigned keeps
                ' the previous row's value.
                With oInfo
                    .Sequencia = oCapRhBancoHoras.NumSeq_CapRhBH
                    .NumCapRH = numCapRh
                    .MesFolha = mesFolha.ToString
                    .usuario = usrLogado
                    .CodBancoHora = ObtenhaCodigoBHPorChaveDoSindicato(codigoBancoVigenteNoPeriodo, empresa)

                    ' This lookup depends only on numCapRh, so every iteration gets the same
                    ' employee; with no row found, the code and name are never set.
                    oRepCapacitacao = oGerCapacitacao.RetornaCodPessoaENomeFuncionario(numCapRh)
                    If oRepCapacitacao.RowCount > 0 Then
                        .CodFuncionario = CInt(oRepCapacitacao.GetColumn("Cod_pes"))
                        .NomeFuncionario = CStr(oRepCapacitacao.GetColumn("Nome_pes"))
                    End If
                End With

                ExcluirCapRHBancoHoras(oInfo)

                ' Without this advance the EOF test never becomes true and the first row repeats
                ' forever.
                oCapRhBancoHoras.MoveNext()
            Loop
            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    Public Enum enStatusBanco As Integer
        saldoHoras = 0
        compensacaoManual = 1
        compensacaoAutomatica = 2
        compensacaoTransferencia = 3
        compensacaoMudancaSindicato = 4
    End Enum

    Public Enum enTipoLancamento As Integer
        credito = 0
        debito = 1
    End Enum

    ''' <summary>
    ''' The origem codes MontaComentarioDeAlteracaoDoBH takes: 1 the hour bank's settings, 2 the
    ''' union's settings.
    ''' </summary>
    Public Enum enumTipoBancoHora As Integer
        Profissional = 1
        Sindical = 2
    End Enum

End Class
