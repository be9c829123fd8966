' Sends selected overdue parcels to the SPC Boa Vista integration and converts parcel records
' between DTO shapes. EnviarRemessaSPC walks the selected parcels in order. For each one it loads
' the configuration, fills in the caller's credentials and hands the parcel to EnviarParcelaSPC.
' It then folds every per-parcel result into one combined result. The private helpers build a
' sorted list of DTOParcelaInadimplencia from overdue-parcel records and map a single one into a
' DTOParcelaTitular.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp.SPC
Imports Talledex.UAU.Comp.SPCBoaVista
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports J3TTransformacaoLegado
Imports Talledex.UAU.ConfigInadimplencia
Imports Talledex.UAU.Comp.IntegracaoSoftwareParceiro

Partial Public Class GerIntegracaoSPC

#Region "Métodos Públicos"

#Region "Enviar remessa SPC"

    Public Function EnviarRemessaSPC(acao As Char,
                                     usuarioLogado As String,
                                     empresaSolicitanteSPC As Short,
                                     numeroSolicitanteSPC As String,
                                     codigoAcessoSPC As Integer,
                                     senhaSPC As String,
                                     codigoOcorrencia As Integer,
                                     tipoOcorrencia As Byte,
                                     codigoCategoria As String,
                                     ListaParcelasTitularSelecionadas() As DTOParcelaTitular) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim resultadoEnvio As New ResultadoExecucao
        Dim dtoSpcboaVista As New DTOSpcBoaVista

        ' Starts as True so the And on each pass works as an accumulator: one failed parcel leaves
        ' the combined result False for good.
        resultadoEnvio.Sucesso = True

        For Each parcelaTitular In ListaParcelasTitularSelecionadas
            ' The configuration is looked up per parcel from that parcel's Empresa and Obra, so
            ' parcels in one batch can use different configurations.
            dtoSpcboaVista = ObterConfiguracaoSPCBoaVista(parcelaTitular.Empresa, parcelaTitular.Obra, usuarioLogado)

            If dtoSpcboaVista Is Nothing Then
                resultado.Sucesso = False
                resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(ConfigInadimplencia.Enumeradores.TipoIntegradora.SPCBoaVista, parcelaTitular, "A empresa da parcela não está vinculada a uma configuração!"))
            Else
                ' Credentials and occurrence code supplied by the caller overwrite whatever the
                ' loaded configuration carried.
                dtoSpcboaVista.Solicitante = numeroSolicitanteSPC
                dtoSpcboaVista.CodAcesso = codigoAcessoSPC
                dtoSpcboaVista.Senha = senhaSPC
                dtoSpcboaVista.CodOcorrencia = codigoOcorrencia

                resultado = EnviarParcelaSPC(acao, usuarioLogado, parcelaTitular, dtoSpcboaVista, codigoOcorrencia, tipoOcorrencia, codigoCategoria, 0)
            End If

            ' Messages from every processed parcel are appended, so the returned result reports
            ' all parcels handled up to the stop point.
            resultadoEnvio.AddMensagem(resultado.Mensagem)
            resultadoEnvio.Sucesso = resultadoEnvio.Sucesso And resultado.Sucesso

            ' Processing halts at the first result whose Continua is False; parcels after it are
            ' not sent.
            If Not resultado.Continua Then
                Exit For
            End If
        Next

        Return resultadoEnvio

    End Function
#End Region

#End Region

#Region "Métodos Privados"
    Private Function TraduzParcelasParaDTOParcelaInadimplencia(usuario As String, parcelasFiltradas As List(Of IParcelaEmAtrasoDTO)) As List(Of DTOParcelaInadimplencia)
        Try

            ' Each overdue parcel is wrapped in a new DTOParcelaInadimplencia stamped with the
            ' user. The list is ordered by company, then job, then sale number, so parcels of the
            ' same sale end up next to each other.
            Dim listaOrdenada = From parcela In parcelasFiltradas
                                Let x = New DTOParcelaInadimplencia(usuario, parcela)
                                Order By x.Empresa_prc, x.Obra_Prc, x.NumVend_prc
                                Select x

            Return listaOrdenada.ToList()

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Criada a partir do tipo usado como parametro (DTOParcelaInadimplencia)
    ''' para evitar problemas com tipos não PUBLIC e PARTIAL 06/04/2011
    ''' </summary>
    Private Function TraduzParcelaParaDTOParcelaTitular(parcela As DTOParcelaInadimplencia) As DTOParcelaTitular
        Try

            Dim dtoParcelaTitular As New DTOParcelaTitular

            With dtoParcelaTitular
                .Acao = parcela.Acao
                .CodPes = parcela.Cod_pes
                .DataCadVenda = parcela.Data_Ven
                .DataVenc = parcela.Data_Prc
                .Empresa = parcela.Empresa_prc
                .EmpresaSolicitante = parcela.Empresa_prc
                .numParc = parcela.NumParc_Prc
                .NumParcGer = parcela.NumParcGer_Prc
                .NumVen = parcela.NumVend_prc
                .Obra = parcela.Obra_Prc
                .TipoPar = parcela.Tipo_Prc

                ' Existing SPC registration data is copied only when the action is "E". For any
                ' other action those fields keep their defaults.
                If parcela.Acao = "E" Then
                    .NumSPC = parcela.Num_spc
                    .Status = parcela.Status_spc
                    .UsrBaixa = parcela.UsrBaixa_spc
                    .DataBaixa = parcela.DataBaixa_spc
                    .UsrCad = parcela.UsrCad_spc
                    .DataCad = parcela.DataCad_spc
                End If
                .NovoIdContrato = parcela.NovoIdContrato_spc
                .ValParc = parcela.Valor_Prc
                .NomeTitular = parcela.Nome_pes
                ' InStr searches "2" for the text of Tipo_CVen. For example, 2 is found at
                ' position 1 and gives "A", while 1 or 3 return 0 and give "C".
                .TipoTitular = IIf(InStr(1, "2", CStr(parcela.Tipo_CVen)) <> 0, "A", "C")
                .RegraUtilizada = parcela.RegraUtilizada
            End With

            Return dtoParcelaTitular

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region
End Class
