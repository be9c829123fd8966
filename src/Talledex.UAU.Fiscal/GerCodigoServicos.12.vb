' Checks whether each fiscal service code has complete tax-discount settings, keeps and removes
' person–service-code links, and looks up descriptions for due-date types, financial movement
' categories and inputs. ValidarParametrosImpostosPorCodigoServicoFiscal walks a recordset of
' service codes. It checks each code's discount parameters against the supplier's tax list, and
' for ISS it hands off to ValidarParametrosCodigoSRF. It gathers every missing setting into one
' message. The link methods use ConsultarPessoaServicoFiscalPorChave to block duplicate inserts,
' and single deletions first ask GerContratos about contracts, measurements and addenda the change
' would affect.
#Region "Imports"
Imports UAU.Helpers.PermissionControl
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.Infra
Imports System.Runtime.InteropServices

#End Region

Partial Public Class GerCodigoServicos

#Region "Métodos da Interface"

#Region "Methods"

#Region "Codigo de Serviços"

    ''' <summary>
    ''' Builds one report of missing settings for every distinct CodCSF in codigosServico. Records
    ''' of codes that pass are deleted from the caller's recordset while no failure has yet been
    ''' found. Sucesso is false as soon as any parameter row lacks a setting.
    ''' </summary>
    Public Function ValidarParametrosImpostosPorCodigoServicoFiscal(ByRef codigosServico As Recordset, CodFornecedorContrato As Integer, CodidadePrestacaoServico As Integer, codigoServico As String, TipoNotaFiscal As TipoNotaFiscais) As Comp.ResultadoExecucao
        ' Put in front of the gathered text only when something failed, so a successful result
        ' carries no message.
        Dim cabecalho As String = "Os descontos abaixo relacionados ao código de serviço fiscal estão faltando as seguintes parametrizações: " & ControlChars.CrLf & ControlChars.CrLf
        Dim enunciado As String
        Dim msgAuxiliar As String = ""
        Dim result As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        ' Holds the CodCSF values already handled, so a code repeated across records is validated
        ' and reported once.
        Dim codsServicosFiscais As List(Of String) = New List(Of String)
        Dim parametros As Recordset

        Dim lstImpostosPessoa As List(Of DescontosContrato.ImpostoPorPessoa)

        Dim objDescontosContrato As DescontosContrato = New DescontosContrato

        ' Holds one "TipoImposto-CodImposto-NumImposto;" key per tax already handled, e.g. 11, 5
        ' and 2 give "11-5-2;". The type-11 branch below tests it with InStr so the same tax is
        ' not checked again.
        Dim tiposImpFalhas As String = ""
        Dim codSRF As Repositorio.CodigoServicoFiscalPrefeitura

        Dim endereco As GerPessoas = New GerPessoas
        Dim numCidade, codCidade As Integer
        Dim infoCodImpostoIss As CodigoImposto
        Dim addImposto As Boolean

        Dim resultadoCodigoSRF As Comp.ResultadoExecucao = New Comp.ResultadoExecucao

        result.LimparMensagem()
        resultadoCodigoSRF.LimparMensagem()
        result.Sucesso = True
        resultadoCodigoSRF.Sucesso = True

        Try

            ' With an empty recordset nothing runs and the result stays successful with no
            ' message.
            If codigosServico.RecordCount > 0 Then
                codigosServico.MoveFirst()

                '-- Validar os impostos
                lstImpostosPessoa = objDescontosContrato.MontarListaTipoImposto(CodFornecedorContrato)

                ' City of the supplier's address of type 0. If it is not a whole number, 0 is
                ' used, and then ISS is checked only when the prefecture lookup gives a city.
                If Not Integer.TryParse(endereco.ConsultarEnderecoPorPessoaETipo(CodFornecedorContrato, 0).GetInfoData.GetValueColumn("NumCid_pend"), numCidade) Then
                    numCidade = 0
                End If

                ' The upper bound is never the real stop: the loop leaves through the EOF test
                ' after MoveNext.
                For i As Integer = 0 To codigosServico.RecordCount

                    If (Not codsServicosFiscais.Contains(codigosServico.Fields("CodCSF").Value.ToString)) Then

                        ' Parameter rows are fetched for the supplier's city and the service city,
                        ' so the same code can give different rows for different suppliers.
                        parametros = ConsultarParametrosDescontoImposto(codigosServico.Fields("CodCSF").Value, False, numCidade, CodidadePrestacaoServico)

                        codsServicosFiscais.Add(codigosServico.Fields("CodCSF").Value.ToString)

                        While Not parametros.EOF

                            ' Each parameter row is compared with every tax type the supplier is
                            ' subject to, so one row can be reported more than once if several
                            ' list entries match it.
                            For Each tipoimposto In lstImpostosPessoa

                                enunciado = ""
                                addImposto = False

                                ' Type 6 is ISS, per the existing comment. ISS settings come from
                                ' the tax registered for the city, not from this parameter row.
                                If tipoimposto.tipo = parametros.Fields("TipoImposto").Value And parametros.Fields("TipoImposto").Value = 6 Then
                                    'PARA AS RETENÇÕES DE ISS
                                    codCidade = numCidade
                                    codSRF = BuscarCodigoServicoFiscalPorPrefeitura(codigosServico.Fields("CodCSF").Value, numCidade, CodidadePrestacaoServico, codigoServico, CStr(TipoNotaFiscal))
                                    ' A prefecture-specific service code with a city overrides the
                                    ' supplier's city. SeparaCodigo takes the city code out of
                                    ' NumCid_csfp.
                                    If Not codSRF.DefaultView.EOF AndAlso Not String.IsNullOrEmpty(codSRF.GetColumn("NumCid_csfp").ToString) Then
                                        codCidade = Comp.MetodosGerais.SeparaCodigo(codSRF.GetColumn("NumCid_csfp"), "")

                                    End If

                                    ' Without a positive city no ISS tax is looked up, addImposto
                                    ' stays false, and the row falls through to the generic checks
                                    ' below.
                                    If codCidade > 0 Then

                                        infoCodImpostoIss = ConsultarCodigoImpostoISSPorCidade(codCidade)

                                        If infoCodImpostoIss.RowCount > 0 Then
                                            ' Passes False, so the SRF check adds no header of its
                                            ' own and its text fits into this method's message.
                                            resultadoCodigoSRF = ValidarParametrosCodigoSRF(infoCodImpostoIss.GetColumn("NumImposto"), codigosServico.Fields("CodCSF").Value, False)
                                            If Not resultadoCodigoSRF.Sucesso Then
                                                msgAuxiliar &= resultadoCodigoSRF.Mensagem
                                                result.Sucesso = False
                                            End If
                                            ' Marks the row as handled even if the SRF check
                                            ' passed, so the generic checks below are skipped for
                                            ' it.
                                            addImposto = True
                                            tiposImpFalhas &= infoCodImpostoIss.GetColumn("TipoImposto") & "-" & infoCodImpostoIss.GetColumn("CodImposto") & "-" & infoCodImpostoIss.GetColumn("NumImposto") & ";"
                                        End If
                                    End If

                                End If

                                ' Runs the generic checks when the types match, or when the
                                ' supplier's type is 2, 3 or 4 (Like "[234]" matches a single
                                ' character). In that second case the row must also be type 11 and
                                ' its key not yet recorded.
                                If Not addImposto AndAlso (tipoimposto.tipo = parametros.Fields("TipoImposto").Value Or (tipoimposto.tipo Like "[234]" And parametros.Fields("TipoImposto").Value = 11 And InStr(tiposImpFalhas, parametros.Fields("TipoImposto").Value & "-" & parametros.Fields("CodImposto").Value & "-" & parametros.Fields("NumImposto").Value & ";") = 0)) Then

                                    If IsDBNull(parametros.Fields("TipoVenc").Value) Then
                                        enunciado = " -Frequência " & Environment.NewLine
                                    End If

                                    If IsDBNull(parametros.Fields("ItemProcesso").Value) Then
                                        enunciado &= " -Item do processo " & Environment.NewLine
                                    End If

                                    ' A missing supplier counts only when the row is not flagged
                                    ' to use the process's main supplier.
                                    If IsDBNull(parametros.Fields("CodFornecedor").Value) AndAlso Not CBool(parametros.Fields("FornProcPrinc").Value) Then
                                        enunciado &= " -Fornecedor " & Environment.NewLine
                                    End If

                                    If IsDBNull(parametros.Fields("CAP").Value) Then
                                        enunciado &= " -CAP do item do processo " & Environment.NewLine
                                    End If

                                    If IsDBNull(parametros.Fields("Nominal").Value) Then
                                        enunciado &= " -Nominal " & Environment.NewLine
                                    End If

                                    If IsDBNull(parametros.Fields("CodMovFinanc").Value) Then
                                        enunciado &= " -Movimentação financeira " & Environment.NewLine
                                    End If

                                    ' Code and tax identifiers are written only when at least one
                                    ' setting is missing.
                                    If enunciado <> "" Then
                                        msgAuxiliar &= "**Código Serviço Fiscal: " & codigosServico.Fields("CodCSF").Value & Environment.NewLine _
                                                & "**Código do Imposto: " & parametros.Fields("CodImposto").Value & " - " & parametros.Fields("DescrCodImposto").Value & Environment.NewLine _
                                                & "**Número do Imposto: " & parametros.Fields("NumImposto").Value & Environment.NewLine _
                                                & Environment.NewLine
                                        msgAuxiliar &= enunciado & Environment.NewLine & Environment.NewLine

                                        result.Sucesso = False
                                    End If

                                    ' The key is recorded whether or not the row failed, which
                                    ' stops later type-11 matches for the same tax.
                                    tiposImpFalhas &= parametros.Fields("TipoImposto").Value & "-" & parametros.Fields("CodImposto").Value & "-" & parametros.Fields("NumImposto").Value & ";"
                                End If
                            Next

                            parametros.MoveNext()
                        End While

                        '-- Deletar o registro do servico fiscal para evitar de ser retornado um valor caso chamado novamente a função
                        If result.Sucesso Then
                            ' Removes the current service-code record so a later call on the same
                            ' recordset does not validate it again. Because Sucesso never turns
                            ' back to true, once any code fails no later record is removed.
                            codigosServico.Delete(AffectEnum.adAffectCurrent)
                        End If

                    End If

                    codigosServico.MoveNext()

                    ' Stops after the last record, including when a Delete left the cursor there.
                    If codigosServico.EOF Then Exit For

                Next

            End If

            If Not result.Sucesso Then
                result.Mensagem = cabecalho & msgAuxiliar
            End If

            endereco.Dispose()

            Return result
        Catch
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Checks the parameter row for one SRF tax number and service code. When LimparMensagem is
    ''' false, the message holds only the per-tax detail, with no heading.
    ''' </summary>
    Public Function ValidarParametrosCodigoSRF(ByRef codigosServicoSRF As Integer, CodigoServicoFiscal As Integer, Optional LimparMensagem As Boolean = True) As Comp.ResultadoExecucao

        Dim enunciado As String = ""
        Dim cabecalho As String = ""
        Dim result As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        Dim parametros As Recordset
        Dim msgAuxiliar As String = ""


        ' With the default True, the heading goes before the details. The caller above passes
        ' False and supplies its own heading.
        If LimparMensagem Then
            result.LimparMensagem()
            enunciado = "O código SRF está faltando as seguintes parametrizações: " & ControlChars.CrLf & ControlChars.CrLf
        End If

        result.Sucesso = True
        Try

            ' Only the row at the recordset's current position is inspected.
            parametros = ConsultarParametrosCodigoSRF(codigosServicoSRF, CodigoServicoFiscal)

            ' Despite its name, cabecalho gathers the list of missing settings, and enunciado
            ' holds the heading.
            If IsDBNull(parametros.Fields("TipoVenc").Value) Then
                cabecalho = " -Frequência " & Environment.NewLine
            End If

            If IsDBNull(parametros.Fields("ItemProcesso").Value) Then
                cabecalho &= " -Item do processo " & Environment.NewLine
            End If

            If IsDBNull(parametros.Fields("CodFornecedor").Value) AndAlso Not CBool(parametros.Fields("FornProcPrinc").Value) Then
                cabecalho &= " -Fornecedor " & Environment.NewLine
            End If

            If IsDBNull(parametros.Fields("CAP").Value) Then
                cabecalho &= " -CAP do item do processo " & Environment.NewLine
            End If

            If IsDBNull(parametros.Fields("Nominal").Value) Then
                cabecalho &= " -Nominal " & Environment.NewLine
            End If
            If IsDBNull(parametros.Fields("CodMovFinanc").Value) Then
                cabecalho &= " -Movimentação financeira " & Environment.NewLine
            End If
            ' Any missing setting fails the result and adds the tax identifiers ahead of the list.
            If cabecalho <> "" Then
                msgAuxiliar &= "**Código do Imposto: " & parametros.Fields("CodImposto").Value & " - " & parametros.Fields("DescrCodImposto").Value & Environment.NewLine _
                    & "**Número do Imposto: " & parametros.Fields("NumImposto").Value & Environment.NewLine _
                    & Environment.NewLine
                msgAuxiliar &= cabecalho & Environment.NewLine & Environment.NewLine

                result.Sucesso = False
            End If

            If Not result.Sucesso Then
                result.Mensagem = enunciado & msgAuxiliar
            End If

            Return result
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty string when no due-date type has this code.
    ''' </summary>
    Public Function RetornaDescricaoTipoVenc(ByVal codTipoVenc As String) As String

        Dim descrTipoVenc As String = "", rst As TipoVenc = New TipoVenc

        Try
            With rst
                .Where.Cod_tv.Value = codTipoVenc
                .Query.Load("AND")

                If Not .DefaultView.EOF Then
                    descrTipoVenc = rst.Descr_tv
                End If
            End With

            Return descrTipoVenc
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty string when no financial movement category has this code.
    ''' </summary>
    Public Function RetornaDescricaoCategMovFin(ByVal codMovFin As String) As String

        Dim descrCategMovFin As String = "", rst As CategoriasDeMovFin = New CategoriasDeMovFin

        Try
            With rst
                .Where.Codigo_cmf.Value = codMovFin
                .Query.Load("AND")

                If Not .DefaultView.EOF Then
                    descrCategMovFin = rst.Desc_cmf
                End If
            End With

            Return descrCategMovFin
        Catch
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns an empty string when no input has this code.
    ''' </summary>
    Public Function RetornaDescricaoInsumo(ByVal codInsumo As String) As String

        Dim descrInsumo As String = "", rst As InsumosGeral = New InsumosGeral

        Try
            With rst
                .Where.Cod_ins.Value = codInsumo
                .Query.Load("AND")

                If Not .DefaultView.EOF Then
                    descrInsumo = rst.Descr_ins
                End If
            End With

            Return descrInsumo
        Catch
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Inserts the given link unless the person already has this fiscal service code, in which case
    ''' it fails with a message and inserts nothing.
    ''' </summary>
    Public Function InserirPessoaServicoFiscal(ByVal infoPessoaServicoFiscal As PessoaServicoFiscalInfo) As Comp.ResultadoExecucao

        Dim result As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        Dim repPessoaServicoFiscal As PessoaServicoFiscal = New PessoaServicoFiscal

        result.Sucesso = False

        Try
            '-- Consultar se a chave primaria ja existe
            If Not ConsultarPessoaServicoFiscalPorChave(infoPessoaServicoFiscal.CodPes_psf, infoPessoaServicoFiscal.NumCsf_psf).DefaultView.EOF Then
                result.Mensagem = "O código de serviço fiscal já foi vinculado à pessoa."
            Else
                repPessoaServicoFiscal.Insert(infoPessoaServicoFiscal)
                result.Sucesso = True
            End If

            Return result
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the link from the two codes. When validar is False, an existing link counts as
    ''' success, so callers can ensure a link exists without treating a repeat as an error.
    ''' </summary>
    Public Function InserirPessoaServicoFiscal(ByVal codPessoa As Integer, ByVal codServicoFiscal As Integer, Optional validar As Boolean = True) As Comp.ResultadoExecucao

        Dim result As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        Dim repPessoaServicoFiscal As PessoaServicoFiscal = New PessoaServicoFiscal
        Dim infoPessoaServicoFiscal As New PessoaServicoFiscalInfo
        result.Sucesso = False

        Try
            '-- Consultar se a chave primaria ja existe
            If Not ConsultarPessoaServicoFiscalPorChave(codPessoa, codServicoFiscal).DefaultView.EOF Then
                If validar Then
                    result.Mensagem = "O código de serviço fiscal já foi vinculado à pessoa."
                Else
                    result.Sucesso = True
                End If
                ' Returns before the insert, so an existing link is never written twice.
                Return result
            End If


            infoPessoaServicoFiscal.CodPes_psf = codPessoa
            infoPessoaServicoFiscal.NumCsf_psf = codServicoFiscal

            repPessoaServicoFiscal.Insert(infoPessoaServicoFiscal)
            result.Sucesso = True


            Return result
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Removes a person's link to one fiscal service code only if GerContratos reports no affected
    ''' contract, measurement or addendum, checked in that order.
    ''' </summary>
    Public Function ExcluirPessoaServicoFiscal(ByVal codPessoa As Integer, ByVal codServicoFiscal As Integer) As Comp.ResultadoExecucao

        Dim result As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        Dim repPessoaServicoFiscal = New PessoaServicoFiscal
        result.Sucesso = False

        Try

            Dim gercontratos = New Comp.GerContratos

            ''validar contrato impactado
            result = gercontratos.VerificaImpactoContratoAlteracaoServicoFiscalDaPessoa(codPessoa, codServicoFiscal)
            ' The GerContratos result takes the place of the local one, so its message reaches the
            ' caller, and later checks and the delete are skipped.
            If Not result.Sucesso Then Return result

            ''validar medição impactada
            result = gercontratos.VerificarImpactoMedicaoAlteracaoServicoFiscalDaPessoa(codPessoa, codServicoFiscal)
            If Not result.Sucesso Then Return result

            ''validar aditivo impactado
            result = gercontratos.VerificaImpactoAditivoContratoAlteracaoServicoFiscalDaPessoa(codPessoa, codServicoFiscal)
            If Not result.Sucesso Then Return result


            With repPessoaServicoFiscal
                .Where.CodPes_psf.Operator = WhereParameter.Operand.Equal
                .Where.CodPes_psf.Value = codPessoa
                .Where.NumCsf_psf.Operator = WhereParameter.Operand.Equal
                .Where.NumCsf_psf.Value = codServicoFiscal

                ' Deletes every row matching both person and service code.
                .Query.DeleteFromQuery("AND")
                result.Sucesso = True
            End With

            Return result
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes all of the person's service-code links at once, without the impact checks
    ''' ExcluirPessoaServicoFiscal runs.
    ''' </summary>
    Public Function ExcluirPessoaServicoFiscalPorFonecedor(ByVal codPessoa As Integer) As Comp.ResultadoExecucao

        Dim result As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        Dim repPessoaServicoFiscal = New PessoaServicoFiscal
        result.Sucesso = False

        Try
            With repPessoaServicoFiscal
                .Where.CodPes_psf.Operator = WhereParameter.Operand.Equal
                .Where.CodPes_psf.Value = codPessoa

                .Query.DeleteFromQuery("AND")
                result.Sucesso = True
            End With

            Return result
        Catch
            Throw
        End Try

    End Function

#End Region

#End Region

#End Region

End Class
