''' <summary>
''' Imports labor allocation records (employee, payroll month, allocation company and work,
''' allocated quantity) either row by row from an Excel sheet or as a single API item, and saves
''' each one through GerCapRhAlocacao. ImportaArquivo picks the path from IsApi. Both paths call
''' ValidaArquivo first. As a side effect, ValidaArquivo writes NumCapRH and CodObraLotacao onto the
''' item, and those values then feed PreencheInfoAlocacao. Results are gathered in
''' ResultadoExecucao, and Sucesso is finally derived from whether any message was added.
''' GeracaoArquivoModelo separately replaces a .xlsx template on disk.
''' </summary>
Public Class ImportarAlocacaoMaoDeObra
    Implements IImportacoesFolha

    ''' <summary>
    ''' The checks run in a fixed order. These return at once: an invalid date, an empty
    ''' registration, an empty allocation work, an employee not found, an unknown allocation company
    ''' and a CNPJ mismatch. Problems with the lotação company, the allocation work and user access
    ''' only add messages, so several can pile up before Sucesso is set from the message count.
    ''' </summary>
    Private Function ValidaArquivo(item As Object) As ResultadoExecucao Implements IImportacoesFolha.ValidaArquivo
        Dim result As ResultadoExecucao
        Dim infoRegimeTrabTemp As New Repositorio.ObrUsr
        Dim infoObra As New Repositorio.Obras
        Dim gerObras As New GerObras
        Dim res As New ResultadoExecucao
        Dim infoEmpresas As New Repositorio.Empresas
        Dim itemAlocacao As Object
        Dim infoCapRH As New Repositorio.CapRhEmpresa
        Dim gerCapacitacao As New GerCapacitacao
        Dim codEmpresaLot As Integer
        Dim gerCapRHEmpresas As Repositorio.CapRhEmpresaInfo
        Dim infoFuncCapacitacao As New Repositorio.CapacitacaoRH
        Dim InfoCapEmp As New Repositorio.CapRhEmpresaInfo

        Try
            res.Continua = True
            itemAlocacao = item

            ' Date.MinValue is the value ImportaExcel stores when the MesFolha cell is not a date,
            ' so such rows stop here.
            If itemAlocacao.MesFolha.Equals(Date.MinValue) Then
                res.AddMensagem("Data informada é inválida. Verifique!")
                res.Sucesso = False
                Return res
            End If
            If (item.Matricula.Length = 0) Then
                res.AddMensagem("Matrícula informada é inválida. Verifique!")
                res.Sucesso = False
                Return res
            End If
            If (item.CodObraAlocacao.Length = 0) Then
                res.AddMensagem("Código da obra de alocação informada é inválida. Verifique!")
                res.Sucesso = False
                Return res
            End If

            ' The empty work argument searches by lotação company and registration only. The row
            ' found supplies NumCapRH and the lotação work, both written back onto the item. They
            ' must be set before the access check below, which uses CodObraLotacao.
            infoFuncCapacitacao = gerCapacitacao.ConsultarFuncPorEmpresaObraMatricula(itemAlocacao.CodEmpresaLotacao, "", itemAlocacao.Matricula)
            If infoFuncCapacitacao.RowCount = 0 Then
                res.AddMensagem("Funcionário não encontrado para empresa de lotação e matrícula informada")
                res.Sucesso = False
                Return res
            End If

            itemAlocacao.NumCapRH = infoFuncCapacitacao.GetColumn("Num_CapRH")
            itemAlocacao.CodObraLotacao = infoFuncCapacitacao.GetColumn("Obra_CapRH")

            ' Failures in this block add a message but do not return, so the allocation checks
            ' still run and the message later forces Sucesso to False.
            Using gerempresas As New GerEmpresas
                'verifica se a empresa de lotacao encontrada está com acesso para o usuario
                If gerempresas.ConsultarEmpresaChave(itemAlocacao.CodEmpresaLotacao).RowCount = 0 Then
                    res.AddMensagem($"Empresa de lotação {itemAlocacao.CodEmpresaLotacao} informada não encontrada.")
                Else
                    If gerObras.ConsultarUsuarioAcessoNaObraPorChave(itemAlocacao.Usuario,
                                                               itemAlocacao.CodEmpresaLotacao,
                                                               itemAlocacao.CodObraLotacao).RowCount = 0 Then
                        res.AddMensagem($"O usuário {itemAlocacao.Usuario} não tem acesso a empresa {itemAlocacao.CodEmpresaLotacao} e obra {itemAlocacao.CodObraLotacao}.")
                    End If
                End If
            End Using


            Using gerempresas As New GerEmpresas
                'verifica se a empresa e obra estão com acesso para o usuario
                If gerempresas.ConsultarEmpresaChave(itemAlocacao.CodEmpresaAlocacao).RowCount = 0 Then
                    res.AddMensagem($"Empresa para alocação {itemAlocacao.CodEmpresaAlocacao} informada não encontrada.")
                    res.Sucesso = False
                    Return res
                End If
            End Using
            Using gerEmpresasCnpj As New GerEmpresas
                'validar se o Cnpj da empresa de lotacao é igual ao Cnpj da empresa de alocação
                'caso o funcionario esteja transferido, sera obtido o cod da empresa de lotação através do banco da capacitação
                'no mês da folha de alocação
                InfoCapEmp.DataFolha_CapEmp = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, itemAlocacao.MesFolha)
                InfoCapEmp.NumCapRh_CapEmp = itemAlocacao.NumCapRH

                'busca na CapRhEmpresa para ver se o funcionário se encontrava em outra empresa no mês da folha informada. Caso não exista registro, é por que ele estava na empresa de lotação informada pela planilha.
                infoCapRH = gerCapacitacao.ConsultarCapRHEmpresaDoFuncionario(InfoCapEmp.NumCapRh_CapEmp, InfoCapEmp.DataFolha_CapEmp)
                ' A CapRhEmpresa row means the employee sat in another company that month, so its
                ' company overrides the sheet value. Example: the sheet gives lotação 1, the
                ' transfer row gives 5 and allocation is 7, so the CNPJs of 5 and 7 are compared.
                If infoCapRH.RowCount > 0 Then
                    codEmpresaLot = CType(infoCapRH, Repositorio._CapRhEmpresa).Empresa_CapEmp
                Else
                    codEmpresaLot = itemAlocacao.CodEmpresaLotacao
                End If

                If gerEmpresasCnpj.SeCNPJIgual(codEmpresaLot, itemAlocacao.CodEmpresaAlocacao) = False Then
                    res.AddMensagem($"Cnpj da empresa de lotação do funcionário no mês de alocação, diferente da empresa onde está sendo alocado")
                    res.Sucesso = False
                    Return res
                End If
            End Using

            ' A missing allocation work clears Continua instead of returning, which skips the
            ' access check below; its message still makes the final result fail.
            If gerObras.ConsultarObraChave(itemAlocacao.CodEmpresaAlocacao, itemAlocacao.CodObraAlocacao).RowCount = 0 Then
                res.AddMensagem($"Obra para alocação informada {itemAlocacao.CodObraAlocacao} não encontrada.")
                res.Continua = False
            End If
            If res.Continua Then
                If gerObras.ConsultarUsuarioAcessoNaObraPorChave(itemAlocacao.Usuario,
                                                           itemAlocacao.CodEmpresaAlocacao,
                                                           itemAlocacao.CodObraAlocacao).RowCount = 0 Then
                    res.AddMensagem($"O usuário {itemAlocacao.Usuario} não tem acesso a empresa de rateio {itemAlocacao.CodEmpresaAlocacao} e obra de rateio {itemAlocacao.CodObraAlocacao}.")
                End If
            End If

            ' Counts every message added above, including those from checks that did not return.
            res.Sucesso = res.QuantidadeMensagens = 0
            itemAlocacao = Nothing
            result = res
        Catch ex As Exception
            Throw ex
        End Try

        Return result
    End Function

    ''' <summary>
    ''' The template path must end in ".xlsx" exactly; String.Equals is case-sensitive, so ".XLSX"
    ''' is rejected. Any existing file is deleted first, and the template is generated only if that
    ''' deletion succeeded.
    ''' </summary>
    Public Function GeracaoArquivoModelo(item As Object) As ResultadoExecucao Implements IImportacoesFolha.GeracaoArquivoModelo
        Dim Result As ResultadoExecucao
        Dim res As New ResultadoExecucao
        Try
            res.Sucesso = True
            Dim f As New System.IO.FileInfo(item.CaminhoDeImportacao)
            If f.Extension.Equals(".xlsx") = False Then
                res.Sucesso = False
                res.AddMensagem("O arquivo deve ser do tipo .xlsx")
                Return res
            End If
            Try
                If System.IO.File.Exists(item.CaminhoDeImportacao) Then
                    System.IO.File.Delete(item.CaminhoDeImportacao)
                End If
            Catch ex As Exception
                ' A failed delete is reported as the file being open, and generation is then
                ' skipped.
                res.Sucesso = False
                res.AddMensagem("O arquivo excel está aberto, feche-o por favor e prossiga com a operação.")
            End Try
            If res.Sucesso Then
                ' res is replaced by the generator's result, so the extra message is added on top
                ' of whatever that call reported.
                res = MetodosGerais.GerarModeloExcel(item.CaminhoDeImportacao, item.ModeloDeImportacao)
                If Not res.Sucesso Then
                    res.AddMensagem("Arquivo modelo de importação .xlsx não foi gerado.")
                End If
            End If
            Result = res
        Catch ex As Exception
            Throw ex
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' item is late-bound; passing it to methods typed DTOImportaAlocacao converts it at run time,
    ''' so any other type fails there and the exception is rethrown.
    ''' </summary>
    Public Function ImportaArquivo(item As Object) As ResultadoExecucao Implements IImportacoesFolha.ImportaArquivo
        Try
            If item.IsApi Then
                Return ImportaAPI(item)
            Else
                Return ImportaExcel(item)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The same DTO is reused for every row, and each row overwrites its fields before validation.
    ''' NumCapRH and CodObraLotacao therefore always belong to the current row. Rejected rows add
    ''' text and processing moves on to the next row, so valid rows are still saved.
    ''' </summary>
    Private Function ImportaExcel(item As DTOImportaAlocacao) As ResultadoExecucao
        Dim excelDS As New DataSet
        Dim res As New ResultadoExecucao
        Dim result As ResultadoExecucao
        Dim gerCapRhAlocacao As New GerCapRhAlocacao
        Dim infoAlocacao As New Repositorio.CapRhAlocacaoInfo

        Try
            With item
                excelDS = MetodosGerais.OpenExcelToDataSet(.CaminhoDeImportacao)


                ' A workbook with no tables processes nothing and ends with Sucesso True.
                If excelDS.Tables.Count > 0 Then
                    For Each dt As DataRow In excelDS.Tables(0).Rows
                        result = New ResultadoExecucao
                        .CodEmpresaLotacao = MetodosGerais.Dbl(dt.Item("CodEmpresaLotacao"))
                        .Matricula = dt.Item("Matricula").ToString.Trim
                        ' A non-date cell becomes Date.MinValue, which ValidaArquivo rejects.
                        .MesFolha = If(IsDate(dt.Item("MesFolha")), dt.Item("MesFolha"), Date.MinValue)
                        .CodEmpresaAlocacao = MetodosGerais.Dbl(dt.Item("CodEmpresaAlocacao"))
                        .CodObraAlocacao = dt.Item("CodObraAlocacao").ToString.Trim
                        .QtdeAlocada = MetodosGerais.Dbl(dt.Item("QtdeAlocada"))

                        result = ValidaArquivo(item)

                        If Not result.Sucesso Then
                            ' The flag and the header text are passed only while res has no
                            ' messages, so the header should appear once, above the first rejected
                            ' record.
                            res.AddTexto(gerCapRhAlocacao.MontaMensagemResultadoImportacao(.CodEmpresaLotacao, .Matricula, "Cód.mat", True, result,
                                                                                           res.QuantidadeMensagens = 0, If(res.QuantidadeMensagens = 0, "*** Dados não importados para os registros abaixo ***" & vbNewLine, "")))
                        Else
                            'preenche info ajuste
                            infoAlocacao = gerCapRhAlocacao.PreencheInfoAlocacao(.NumCapRH,
                                                                                .MesFolha,
                                                                                .CodEmpresaAlocacao,
                                                                                .CodObraAlocacao,
                                                                                .QtdeAlocada,
                                                                                .Usuario,
                                                                                0)
                            ' Saving happens only for rows that passed validation; a failed save
                            ' is reported in the same format as a validation failure.
                            result = gerCapRhAlocacao.GravarDadosCapRHAlocacao(infoAlocacao)
                            If Not result.Sucesso Then
                                res.AddTexto(gerCapRhAlocacao.MontaMensagemResultadoImportacao(.CodEmpresaLotacao, .Matricula, "Cód.mat", True, result,
                                                                                       res.QuantidadeMensagens = 0, If(res.QuantidadeMensagens = 0, "*** Dados não importados para os registros abaixo ***" & vbNewLine, "")))
                            End If
                        End If
                    Next
                End If
            End With

            ' The overall result fails if any row added a message.
            res.Sucesso = res.QuantidadeMensagens = 0
            Return res

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Handles one item. A validation failure returns the validation result unchanged. Otherwise
    ''' the save result is returned, with Sucesso recomputed so that any message from the save marks
    ''' failure. Unlike ImportaExcel, this path disposes GerCapRhAlocacao through Using.
    ''' </summary>
    Private Function ImportaAPI(item As DTOImportaAlocacao) As ResultadoExecucao
        Dim result As ResultadoExecucao
        Dim infoAlocacao As New Repositorio.CapRhAlocacaoInfo
        Dim itemAlocacao As DTOImportaAlocacao

        Try

            result = ValidaArquivo(item)
            If Not result.Sucesso Then
                Return result
            End If

            Using gerCapRhAlocacao = New GerCapRhAlocacao
                With item
                    itemAlocacao = item

                    infoAlocacao = gerCapRhAlocacao.PreencheInfoAlocacao(itemAlocacao.NumCapRH,
                                                                         itemAlocacao.MesFolha,
                                                                         itemAlocacao.CodEmpresaAlocacao,
                                                                         itemAlocacao.CodObraAlocacao,
                                                                         itemAlocacao.QtdeAlocada,
                                                                         itemAlocacao.Usuario,
                                                                         0)

                    result = gerCapRhAlocacao.GravarDadosCapRHAlocacao(infoAlocacao)
                End With
            End Using

            ' Overrides whatever Sucesso GravarDadosCapRHAlocacao set, basing it only on whether
            ' messages were returned.
            result.Sucesso = (result.QuantidadeMensagens = 0)

            Return result
        Catch ex As Exception
            Throw
        End Try


    End Function

End Class
