Partial Public Class GerCalculoFolha
    Implements IDisposable

#Region " Métodos Auxiliares "

    ''' <summary>
    ''' Counts the twelfths of thirteenth-month salary earned between two dates. Every calendar
    ''' month touched counts as one. A month is then dropped if fewer than 15 days were worked in
    ''' it. Example: 20 Mar to 10 Jun gives 4 months. March has 31-20+1 = 12 days, so it drops to 3.
    ''' Day 10 is under 15, so it drops to 2.
    ''' </summary>
    Private Function EncontraQtdeAvos13(DataInicio As DateTime, DataFinal As DateTime) As Double
        Try

            ' Both dates are moved to the first of their month before DateDiff, so only the month
            ' difference counts, not the day. The +1 makes the count include both ends: the same
            ' month gives 1 and consecutive months give 2. Nothing here limits the result to 12,
            ' so a span longer than a year gives more than twelve twelfths.
            Dim AvosAcumulados As Double = DateDiff(DateInterval.Month, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataInicio),
                                                    MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataFinal)) + 1

            'Considerando no ínicio e final do periodo a  data de admissão e data de rescisão que está sendo tratada
            If MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataFinal) = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataInicio) Then 'admissao e rescisao no mesmo mês
                ' In the same month, the days from start to end both count. Example: 5 Mar to 12
                ' Mar is 12-5+1 = 8 days, which is below 15, so the single month drops to 0. A
                ' span of exactly 15 days keeps the month.
                If (DateAndTime.Day(DataFinal) - DateAndTime.Day(DataInicio) + 1) < 15 Then
                    AvosAcumulados -= 1
                End If
            Else
                'checar a quantidade de dias trabalhados se for na admissao
                If (DateAndTime.Day(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataInicio)) - DateAndTime.Day(DataInicio) + 1) < 15 Then
                    AvosAcumulados -= 1
                End If

                'verifico quantidade de dias na rescisao
                If DateAndTime.Day(DataFinal) < 15 Then
                    AvosAcumulados -= 1
                End If
            End If

            ' A DataFinal in an earlier month than DataInicio makes DateDiff negative. The
            ' same-month and partial-month subtractions can also go below zero. Any negative
            ' result is returned as 0.
            If AvosAcumulados < 0 Then
                AvosAcumulados = 0
            End If

            Return AvosAcumulados

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the employee has a thirteenth-month row in the same calendar year as
    ''' DataFolha. Its event code must be one of the fixed events from GetEventosFixos. The month of
    ''' DataFolha is ignored.
    ''' </summary>
    Public Function VerificaSeExisteDecimoTerceiro(NumCap As Integer, DataFolha As Date) As Boolean
        Dim sql As New System.Text.StringBuilder()

        ' Only the number of rows is used, so the query selects a constant instead of columns.
        sql.AppendLine("SELECT 1")
        sql.AppendLine("	   FROM DecimoTerceiro")
        sql.AppendLine("INNER JOIN ProvDescDTer")
        sql.AppendLine("	     ON ProvDescDTer.NumCapRH_PDDTer  = DecimoTerceiro.NumCapRH_DTer")
        sql.AppendLine("	    AND ProvDescDTer.DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer")
        sql.AppendLine(String.Format("    WHERE NumCapRH_DTer        = {0}", NumCap))
        sql.AppendLine(String.Format("      AND YEAR(DataFolha_DTer) = {0}", DataFolha.Year))
        ' The IN list is the comma-joined list of fixed event codes returned by GetEventosFixos.
        ' Changing that separator argument would break the SQL.
        sql.AppendLine(String.Format("      AND CodProvDesc_PDDTer   IN({0})", New GerProventoDesconto().GetEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.DecTerc, False, ",")))

        Using oDecTer As New Repositorio.DecimoTerceiro()
            oDecTer.LoadFromSqlRepository(sql.ToString)
            Return oDecTer.RowCount > 0
        End Using
    End Function

    ''' <summary>
    ''' Same query as VerificaSeExisteDecimoTerceiro, except that it matches only the single code
    ''' DecTercSalario.Codigo instead of the fixed-event list.
    ''' </summary>
    Public Function VerificaSeExisteSegundaParcelaDecimoTerceiro(numCap As Integer, dataFolha As Date) As Boolean
        Dim sql As New System.Text.StringBuilder()

        sql.AppendLine("SELECT 1")
        sql.AppendLine("	   FROM DecimoTerceiro")
        sql.AppendLine("INNER JOIN ProvDescDTer")
        sql.AppendLine("	     ON ProvDescDTer.NumCapRH_PDDTer  = DecimoTerceiro.NumCapRH_DTer")
        sql.AppendLine("	    AND ProvDescDTer.DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer")
        sql.AppendLine(String.Format("    WHERE NumCapRH_DTer        = {0}", numCap))
        sql.AppendLine(String.Format("      AND YEAR(DataFolha_DTer) = {0}", dataFolha.Year))
        sql.AppendLine(String.Format("      AND CodProvDesc_PDDTer = {0}", New EnProventoDesconto().DecTercSalario.Codigo))

        Using oDecTer As New Repositorio.DecimoTerceiro()
            oDecTer.LoadFromSqlRepository(sql.ToString)
            Return oDecTer.RowCount > 0
        End Using
    End Function

    ''' <summary>
    ''' Builds one text from the validation parts. Each non-empty part appears in the fixed order
    ''' below, not in parameter order. mensFuncSemAvos is written before mensFuncCalculados, so the
    ''' success line is always last. If every part is empty, an empty string is returned.
    ''' </summary>
    Public Function MontarMensagemValidacaoDecimoTerceiro(mensAdiantamento As String, mens13Existe As String, mensNaoCalculou13Res As String, mensTerminoContratoTrab As String, mensGeralPers As String, mensDuplicidade As String,
                                                          mensEnc As String, mensArq As String, mensProcGerado As String, mensValorPago As String, mensrubricasEsocialDecTer As String, mensRubricasEsocialRes As String, mensRubricasEsocialGer As String, mensNaoCalculouDif As String,
                                                          mensFuncCalculados As String, mensFuncSemAvos As String) As String


        Dim mensagem As New Text.StringBuilder

        Try
            AdicionarMensagem(mensagem, mensAdiantamento, "Existe adiantamento de 13º salário para o(s) funcionário(s) no cálculo das férias. Para recalcular, exclua as férias na tela Gerenciamento de Férias.")
            AdicionarMensagem(mensagem, mens13Existe, "Existe cálculo de adiantamento ou segunda parcela de 13º salário em outro período.")
            AdicionarMensagem(mensagem, mensNaoCalculou13Res, "O 13º salário não foi calculado porque já existe cálculo na rescisão para:")
            ' An empty prefix writes only the given text. The caller's text has to carry its own
            ' heading.
            AdicionarMensagem(mensagem, mensTerminoContratoTrab, "")
            AdicionarMensagem(mensagem, mensGeralPers, "O 13º salário não foi calculado porque algumas rubricas do cálculo não foram personalizadas:")
            AdicionarMensagem(mensagem, mensDuplicidade, "Foi encontrada movimentação em duplicidade para o(s) funcionário(s) abaixo:")
            AdicionarMensagem(mensagem, mensEnc, "")
            AdicionarMensagem(mensagem, mensArq, "")
            AdicionarMensagem(mensagem, mensProcGerado, "")
            AdicionarMensagem(mensagem, mensValorPago, "")
            AdicionarMensagem(mensagem, mensrubricasEsocialDecTer, "As parametrizações das incidências de FGTS, IRRF e INSS das rubricas do(s) funcionário(s) não estão de acordo com a regra do eSocial: " + vbCrLf + "REGRA_RUBRICA_COMPATIVEL_DECTERCEIRO. " + vbCrLf + "Empresa/Obra - Código - Funcionário - Rubrica(s) inconsistente(s):")
            AdicionarMensagem(mensagem, mensRubricasEsocialRes, "As parametrizações das incidências de FGTS, IRRF e INSS das rubricas do(s) funcionário(s) não estão de acordo com a regra do eSocial: " + vbCrLf + "REGRA_RUBRICA_COMPATIVEL_RESC. " + vbCrLf + "Empresa/Obra - Código - Funcionário - Rubrica(s) inconsistente(s):")
            AdicionarMensagem(mensagem, mensRubricasEsocialGer, "Verifique as parametrizações das incidências de FGTS, IRRF e INSS, bem como a natureza das rubricas do(s) funcionário(s), pois não estão de acordo com a regra do eSocial: " + vbCrLf + "REGRA_RUBRICA_COMPATIVEL_CATEGORIA. " + vbCrLf + "Empresa/Obra - Código - Funcionário - Rubrica(s) inconsistente(s):")
            AdicionarMensagem(mensagem, mensNaoCalculouDif, "Não foi calculada a diferença de 13º salário para:")
            AdicionarMensagem(mensagem, mensFuncSemAvos, "Não possuem avos calculados para o décimo terceiro salário, incluindo aqueles referentes a períodos de licença ou afastamento, quando aplicável, conforme os parâmetros informados:")
            AdicionarMensagem(mensagem, mensFuncCalculados, "Cálculo de 13º salário gerado com sucesso.")

            Return mensagem.ToString
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A null or empty valor adds nothing, not even the prefix. Each part that is written is
    ''' followed by a blank line to separate it from the next.
    ''' </summary>
    Private Sub AdicionarMensagem(mensagem As Text.StringBuilder, valor As String, prefixo As String)
        If Not String.IsNullOrEmpty(valor) Then
            If Not String.IsNullOrEmpty(prefixo) Then
                mensagem.AppendLine(prefixo)
            End If
            mensagem.AppendLine(valor)
            mensagem.AppendLine()
        End If
    End Sub

    ''' <summary>
    ''' Método para efetuar a consulta do valor de adiantamento de 13 no mês e ano da aquisição de férias do cálculo.
    ''' </summary>
    Public Function ConsultarAdiantamentoDecimoTerceiroNasFerias(numCapRh As Integer, dataAnoAq As Date, dataInicioFer As Date) As Repositorio.Ferias
        ' Returns the vacation rows of the employee whose acquisition date matches dataAnoAq
        ' exactly. The vacation must start in the same year as dataInicioFer and carry a
        ' thirteenth-month advance above zero. When nothing matches, the returned object holds no
        ' rows, and callers must check RowCount.
        Try
            Dim oFerias As New Repositorio.Ferias()
            Dim sql As New System.Text.StringBuilder

            sql.AppendLine("SELECT ValAdiantDecTer_Fer, ValDecTercAc_CapRh, DataInicio_Fer")
            sql.AppendLine("FROM Ferias")
            sql.AppendLine("INNER JOIN CapacitacaoRH")
            sql.AppendLine("   ON Num_CapRH     = NumCapRH_Fer")
            sql.AppendLine(String.Format("WHERE NumCapRH_Fer  = {0}", numCapRh))
            ' DataAnoAq_Fer is compared for equality, so dataAnoAq must be the exact stored
            ' acquisition date.
            sql.AppendLine(String.Format("   AND DataAnoAq_Fer = {0}", MetodosGerais.FormatarDataBD(dataAnoAq, False)))
            ' Only the year of dataInicioFer is used, so any vacation starting in that year
            ' matches.
            sql.AppendLine(String.Format("   AND YEAR(DataInicio_Fer) = {0}", dataInicioFer.Year))
            sql.AppendLine("   AND ValAdiantDecTer_Fer > 0")

            oFerias.LoadFromSqlRepository(sql.ToString)

            Return oFerias
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    '''   Método resposável por inserir ProvDescFerias.
    ''' </summary>
    ''' <param name="infoProvDesc">
    '''   Objeto Repositorio.ProvDescFériasInfo.
    ''' </param>
    ''' <remarks></remarks>
    Public Sub InserindoProvDescFerias(infoProvDesc As Repositorio.ProvDescFeriasInfo)

        ' Upsert on the five-part key: code, acquisition date, payroll date, employee and vacation
        ' number. An existing row is altered, and a missing one is inserted.
        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            oProvDescFerias.LoadByPrimaryKey(infoProvDesc.CodProvDesc_PDFer,
                                             infoProvDesc.DataAnoAq_PDFer,
                                             infoProvDesc.DataFolha_PDFer,
                                             infoProvDesc.NumCapRH_PDFer,
                                             infoProvDesc.NumFer_PDFer)
            'Se já existe, altera
            If oProvDescFerias.RowCount > 0 Then
                oProvDescFerias.Alter(infoProvDesc)
            Else
                oProvDescFerias.Insert(infoProvDesc)
            End If

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    '''   Método resposável por inserir ProvDescFerias.
    ''' </summary>
    ''' <param name="infoProvDesc">
    '''   Objeto Repositorio.ProvDescFériasInfo.
    ''' </param>
    ''' <remarks></remarks>
    Public Sub InserirProvDescFerias(infoProvDesc As Repositorio.ProvDescFeriasInfo)

        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            ' Inserts without looking up the key first. InserindoProvDescFerias is the variant
            ' that alters an existing row.
            oProvDescFerias.Insert(infoProvDesc)
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    '''   Método resposável por alterar ProvDescFerias.
    ''' </summary>
    ''' <param name="infoProvDesc">
    '''   Objeto Repositorio.ProvDescFériasInfo.
    ''' </param>
    ''' <remarks></remarks>
    Public Sub AlterarProvDescFerias(infoProvDesc As Repositorio.ProvDescFeriasInfo)

        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            oProvDescFerias.Alter(infoProvDesc)
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    '''   Método resposável por excluir ProvDescFerias.
    ''' </summary>
    ''' <param name="infoProvDesc">
    '''   Objeto Repositorio.ProvDescFériasInfo.
    ''' </param>
    ''' <remarks></remarks>
    Public Sub ExcluirProvDescFerias(infoProvDesc As Repositorio.ProvDescFeriasInfo)

        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            oProvDescFerias.Delete(infoProvDesc)
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    '''   Método resposável por Consultar ProvDescFerias.
    ''' </summary>
    ''' <param name="numCapRH">
    '''   Número da capacitação.
    ''' </param>
    ''' <param name="dataAno">
    '''   Data ano de aquisição do recebimento de férias.
    ''' </param>
    ''' <param name="numFerias">
    '''   Número da programação de ferias.
    ''' </param>
    ''' <param name="codProvDesc">
    '''   Não obrigatório, número do código da provisão/desconto.
    ''' </param>
    ''' <returns>
    '''   Um objeto Repositorio.ProvDescFerias.
    ''' </returns>
    ''' <remarks></remarks>
    Public Function ConsultaProvDescFeriasChave(numCapRH As Integer, dataAno As Date, numFerias As Integer, Optional codProvDesc As Integer = 0) As Repositorio.ProvDescFerias

        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            With oProvDescFerias
                .Where.NumCapRH_PDFer.Value = numCapRH
                .Where.DataAnoAq_PDFer.Value = dataAno
                .Where.NumFer_PDFer.Value = numFerias
                ' A codProvDesc of zero or less leaves the code unfiltered and loads every entry
                ' of that vacation. This method filters on the acquisition date.
                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PDFer.Value = codProvDesc
                End If
            End With
            oProvDescFerias.Query.Load("AND")

            Return oProvDescFerias

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    '''   Método resposável por Consultar ProvDescFerias.
    ''' </summary>
    ''' <param name="numCapRH">
    '''   Número da capacitação.
    ''' </param>
    ''' <param name="dataFolha">
    '''   Data Folha.
    ''' </param>
    ''' <param name="numFerias">
    '''   Número da programação de ferias.
    ''' </param>
    ''' <param name="codProvDesc">
    '''   Não obrigatório, número do código da provisão/desconto.
    ''' </param>
    ''' <returns>
    '''   Um objeto Repositorio.ProvDescFerias.
    ''' </returns>
    ''' <remarks></remarks>
    Public Function ConsultaProvDescFerias(numCapRH As Integer, dataFolha As Date, numFerias As Integer, Optional codProvDesc As Integer = 0) As Repositorio.ProvDescFerias

        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            With oProvDescFerias
                .Where.NumCapRH_PDFer.Value = numCapRH
                ' This overload filters on the payroll date DataFolha_PDFer, not on the
                ' acquisition date that ConsultaProvDescFeriasChave uses.
                .Where.DataFolha_PDFer.Value = dataFolha
                .Where.NumFer_PDFer.Value = numFerias
                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PDFer.Value = codProvDesc
                End If
            End With
            oProvDescFerias.Query.Load("AND")

            Return oProvDescFerias

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    '''   Método resposável por Consultar ProvDescFerias.
    ''' </summary>
    ''' <param name="numCapRH">
    '''   Número da capacitação.
    ''' </param>
    ''' <param name="dataInicial">
    '''   Data inicial para ser considerada no filtro.
    ''' </param>
    ''' <param name="dataFinal">
    '''   Data final para ser considerada no filtro.
    ''' </param>
    ''' <remarks></remarks>
    Public Function ConsultaProvDescFeriasNoPeriodo(numCapRH As Integer, dataInicial As Date, dataFinal As Date) As Repositorio.ProvDescFerias

        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            With oProvDescFerias
                .Where.NumCapRH_PDFer.Value = numCapRH
                ' Both bounds are applied to the payroll date DataFolha_PDFer of the given
                ' employee. The vacation number and code are not filtered.
                .Where.DataFolha_PDFer.BetweenBeginValue = dataInicial
                .Where.DataFolha_PDFer.BetweenEndValue = dataFinal
                .Where.DataFolha_PDFer.Operator = DAL.WhereParameter.Operand.Between
            End With
            oProvDescFerias.Query.Load("AND")

            Return oProvDescFerias

        Catch
            Throw
        End Try


    End Function

    ''' <summary>
    '''   Método resposável por Consultar ProvDescFerias que contenham datas superiores ou iguais a data informada.
    ''' </summary>
    ''' <param name="numCapRH">
    '''   Número da capacitação.
    ''' </param>   
    ''' <param name="dataFinal">
    '''   Data base para ser considerada no filtro.
    ''' </param>    
    ''' <remarks></remarks>
    Public Function ConsultaProvDescFeriasDataSuperior(numCapRH As Integer, dataFinal As Date) As Repositorio.ProvDescFerias

        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            With oProvDescFerias
                .Where.NumCapRH_PDFer.Value = numCapRH
                ' MoreOrEqual includes entries whose payroll date equals dataFinal.
                .Where.DataFolha_PDFer.Operator = DAL.WhereParameter.Operand.MoreOrEqual
                .Where.DataFolha_PDFer.Value = dataFinal
            End With
            oProvDescFerias.Query.Load("AND")

            Return oProvDescFerias

        Catch
            Throw
        End Try


    End Function

    ''' <summary>
    '''   Método resposável por Consultar ProvDescFerias.
    ''' </summary>    
    ''' <param name="codProvDesc">
    '''   Número do código da provisão/desconto. (Optativo)
    ''' </param>
    ''' <returns>
    '''   Um objeto Repositorio.ProvDescFerias.
    ''' </returns>
    ''' <remarks></remarks>
    Public Function ConsultaProvDescFeriasPorCodigo(codProvDesc As Integer) As Repositorio.ProvDescFerias

        Dim oProvDescFerias As New Repositorio.ProvDescFerias

        Try
            With oProvDescFerias
                ' A codProvDesc of zero or less sets no filter on the query.
                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PDFer.Value = codProvDesc
                End If
            End With
            oProvDescFerias.Query.Load("AND")

            Return oProvDescFerias

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método Responsável por retornar período aquisitivo de férias
    ''' </summary>
    ''' <param name="dtmPeriodoAq">
    ''' Data de aquisição -Persistência Nullável
    ''' </param>
    ''' <param name="intNumCapRh">
    ''' Número da capacitação - Persistência Nullável
    ''' </param>    
    ''' <returns>
    ''' Uma coleção de AqFerias
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function RetornaPeriodoAquisitivoFeriasPorChave(dtmPeriodoAq As DateTime, intNumCapRh As Integer) As Repositorio.AqFerias
        Try
            Dim oAqFerias As New Repositorio.AqFerias

            ' The key order is acquisition date, then employee.
            oAqFerias.LoadByPrimaryKey(dtmPeriodoAq, intNumCapRh)


            Return oAqFerias

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    '''   Método responsável por alterar uma informação de aquisição de férias.
    ''' </summary>
    ''' <param name="oAqFerias">
    '''   Objeto Repositorio.AqFeriasInfo.
    ''' </param>
    ''' <remarks></remarks>
    Public Sub AlteraAqFerias(oAqFerias As Repositorio.AqFeriasInfo)
        Try
            Using o As New Repositorio.AqFerias
                o.Alter(oAqFerias)
            End Using
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método responsável por inserir a perda de aquisição de férias
    ''' </summary>
    ''' <param name="oLicFuncPerdaAqFerias">
    ''' Estrutura com os dados a serem inseridos
    ''' </param>
    ''' <remarks></remarks>
    Public Sub InserirPerdaAqFerias(oLicFuncPerdaAqFerias As Repositorio.LicFuncPerdaAqFeriasInfo)
        Try
            Using o As New Repositorio.LicFuncPerdaAqFerias
                ' Despite the name, this is an upsert on the four-part key: acquisition date,
                ' employee, leave number and reason. An existing loss is altered, not duplicated.
                o.LoadByPrimaryKey(oLicFuncPerdaAqFerias.DataAnoAq_LfPAqF,
                                    oLicFuncPerdaAqFerias.NumCapRH_LfPAqF,
                                    oLicFuncPerdaAqFerias.NumLF_LfPAqF,
                                    oLicFuncPerdaAqFerias.NumMot_LfPAqF)
                If o.RowCount = 0 Then
                    o.Insert(oLicFuncPerdaAqFerias)
                Else
                    o.Alter(oLicFuncPerdaAqFerias)
                End If

            End Using
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo responsável por inserir uma aquisição de férias
    ''' </summary>
    ''' <param name="oAqFerias">
    ''' Dados que serão inseridos ou atualizados
    ''' </param>
    ''' <remarks></remarks>
    Public Sub InserirAquisicaoFerias(oAqFerias As Repositorio.AqFeriasInfo)
        Try
            Using o As New Repositorio.AqFerias
                ' Upsert on acquisition date and employee. Calling it again for the same period
                ' alters the existing row.
                o.LoadByPrimaryKey(oAqFerias.DataAnoAq_AqF,
                                   oAqFerias.NumCapRH_AqF)
                If o.RowCount = 0 Then
                    o.Insert(oAqFerias)
                Else
                    o.Alter(oAqFerias)
                End If

            End Using
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método responsável por excluir uma Perda de aquisição de férias
    ''' </summary>
    ''' <param name="oLicFuncPerdaAqFerias">
    ''' Objeto com os dados da Perda de aquisição de férias
    ''' </param>
    ''' <remarks></remarks>
    Public Sub ExcluirLicFuncPerdaAqFerias(oLicFuncPerdaAqFerias As Repositorio.LicFuncPerdaAqFeriasInfo)
        Try
            Using o As New Repositorio.LicFuncPerdaAqFerias
                o.Delete(oLicFuncPerdaAqFerias)

            End Using
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    '''  Método responsável por Montar a Estrutura de Aquisição de Férias
    ''' </summary>
    ''' <param name="intCapRh">
    ''' Capacitação
    ''' </param>
    ''' <param name="AnoAquisicao">
    '''  Ano de Aquisição
    ''' </param>
    ''' <param name="dtInicioAq">
    '''  Data de Início
    ''' </param>
    ''' <param name="dtFimAq">
    '''  Data Fim
    ''' </param>
    ''' <param name="intQtdeDiasPendentes">
    '''  Quantidade de dias pendentes
    ''' </param>
    ''' <param name="blnPagarAbono">
    '''  Pagar Abono
    ''' </param>
    ''' <param name="blnAntecipaDecTer">
    '''  Antecipar 13º Salário
    ''' </param>
    ''' <param name="blnAbonoAntes">
    '''  Tipo do Abono "Antes/Depois"
    ''' </param>
    ''' <param name="blnAbonoIntegral">
    '''   O abono será integral?
    ''' </param>
    ''' <param name="intDiasTotal">
    '''  Quantidade de Dias Tirada
    ''' </param>
    ''' <returns>
    '''  Retorna um Estrutura populada 
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function MontaInfoAquisicaoFerias(intCapRh As Integer, AnoAquisicao As Date, dtInicioAq As DateTime,
                                             dtFimAq As DateTime, intQtdeDiasPendentes As Integer, blnPagarAbono As Boolean,
                                             blnAntecipaDecTer As Boolean, blnAbonoAntes As Boolean,
                                             blnAbonoIntegral As Boolean, intDiasTotal As Integer,
                                             strUsuarioLogado As String) As Repositorio.AqFeriasInfo
        Try
            ' DataAnoAq_AqF receives AnoAquisicao as a full date and is part of the key. It must
            ' match the stored value exactly for later lookups by key.
            Dim oAqFeriasInfo As New Repositorio.AqFeriasInfo() With {.NumCapRH_AqF = intCapRh,
                                                                      .DataAnoAq_AqF = AnoAquisicao,
                                                                      .DataIni_AqF = dtInicioAq,
                                                                      .DataFim_AqF = dtFimAq,
                                                                      .QtdeDiasPend_AqF = intQtdeDiasPendentes,
                                                                      .PagarAbono_AqF = blnPagarAbono,
                                                                      .AntecipaDecTerc_AqF = blnAntecipaDecTer,
                                                                      .AbonoAntesDepois_AqF = blnAbonoAntes,
                                                                      .AbonoIntegral_AqF = blnAbonoIntegral,
                                                                      .QtdeDiasTotal_AqF = intDiasTotal,
                                                                      .UsrCad_AqF = strUsuarioLogado,
                                                                      .DataCad_AqF = Date.Now}

            Return oAqFeriasInfo
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    '''   Método Responsável para Montar a Estrutura da Info de LicFuncPerdaAqFerias.
    ''' </summary>
    ''' <param name="intNumCapRh">
    '''   Número da Capacitação
    ''' </param>
    ''' <param name="dtmDataAqFerias">
    '''   Data de Aquisição de Férias
    ''' </param>
    ''' <param name="intNumLic">
    '''   Número de Licensa
    ''' </param>
    ''' <param name="numMotLic">
    '''  Número de Motivo
    ''' </param>
    ''' <param name="dtmDataBaseAnteior">
    '''  Data Base Anterior
    ''' </param>
    ''' <returns>
    '''   Retorna uma Info com os dados populados
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function MontaInfoLicFuncPerdaAqFerias(intNumCapRh As Integer, dtmDataAqFerias As DateTime,
                                                  intNumLic As Integer, numMotLic As Integer,
                                                  dtmDataBaseAnteior As DateTime,
                                                  strUsuarioLogado As String) As Repositorio.LicFuncPerdaAqFeriasInfo
        Try
            ' DataAnoAq_LfPAqF is part of the four-part key used by InserirPerdaAqFerias and
            ' ExcluirLicFuncPerdaAqFerias.
            Dim oLicFuncPerdaAqFeriasInfo As New Repositorio.LicFuncPerdaAqFeriasInfo() With {.NumCapRH_LfPAqF = intNumCapRh,
                                                                      .DataAnoAq_LfPAqF = dtmDataAqFerias,
                                                                      .NumLF_LfPAqF = intNumLic,
                                                                      .NumMot_LfPAqF = numMotLic,
                                                                      .DtBaseFeriasAnt_LfPAqF = dtmDataBaseAnteior,
                                                                      .UsrCad_LfPAqF = strUsuarioLogado,
                                                                      .DataCad_LfPAqF = Date.Now}

            Return oLicFuncPerdaAqFeriasInfo
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    '''  Método responsável por retornar se existe AqFerias com data de aquisição igual ou posterior ao informado
    ''' </summary>
    ''' <param name="intNumCapRh">
    '''  Número de Capacitação
    ''' </param>
    ''' <param name="dtmDataAqFerias">
    '''   Data de Aquisição de Férias
    ''' </param>
    ''' <returns>
    '''  Coleção de AqFerias
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function RetornarSeExisteAqFeriasPosteriorAPeriodoInformado(intNumCapRh As Integer,
                                                                       dtmDataAqFerias As DateTime) As Repositorio.AqFerias
        Try
            Dim oAqFerias As New Repositorio.AqFerias

            With oAqFerias
                .Where.NumCapRH_AqF.Value = intNumCapRh
                ' MoreOrEqual includes the period that starts on dtmDataAqFerias itself.
                .Where.DataAnoAq_AqF.Operator = DAL.WhereParameter.Operand.MoreOrEqual
                .Where.DataAnoAq_AqF.Value = dtmDataAqFerias

                ' Ascending order puts the earliest matching acquisition period in the first row.
                .Query.AddOrderBy(Repositorio.AqFerias.ColumnNames.DataAnoAq_AqF, DAL.WhereParameter.Dir.ASC)

            End With

            oAqFerias.Query.Load("AND")

            Return oAqFerias
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    '''  Método Responsável por retornar Info de Afastamento do Funcionario, passando e baseando nos campos Chaves
    ''' </summary>
    ''' <param name="infoLicFuncPerda">
    ''' Objeto com os dados 
    ''' </param>
    ''' <returns>
    ''' Coleção de Licença de Funcionário Perda das Férias 
    ''' </returns>
    ''' <remarks>
    ''' Th:038564
    ''' </remarks>
    Public Function RetornarLicFuncPerdaAqFeriasPorAfastamento(infoLicFuncPerda As Repositorio.LicFuncPerdaAqFeriasInfo) As Repositorio.LicFuncPerdaAqFerias
        Try
            Dim oLicFuncPerdaAqFerias As New Repositorio.LicFuncPerdaAqFerias

            With oLicFuncPerdaAqFerias
                ' Only employee, leave number and reason are filtered. DataAnoAq_LfPAqF is not
                ' filtered, so one leave can return rows for several acquisition periods.
                .Where.NumCapRH_LfPAqF.Value = infoLicFuncPerda.NumCapRH_LfPAqF
                .Where.NumLF_LfPAqF.Value = infoLicFuncPerda.NumLF_LfPAqF
                .Where.NumMot_LfPAqF.Value = infoLicFuncPerda.NumMot_LfPAqF

            End With
            oLicFuncPerdaAqFerias.Query.Load("AND")

            Return oLicFuncPerdaAqFerias

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método Responsável por retornar Informação de Afastamento e Férias, baseado em DtBaseAnteior 
    ''' e Agrupamento da DataAnoAq_LfPAqF
    ''' </summary>
    ''' <param name="infoLicFuncPerda">
    ''' Obejto Repositóio.LicFuncPerdaAqFerias
    ''' </param>
    ''' <returns>
    ''' Coleção de LicFuncPerdaAqFerias
    ''' </returns>
    ''' <remarks>
    ''' Th:038564
    ''' </remarks>
    Public Function RetornarLicFuncPerdaAqFeriasPorFuncionarioDtBaseAgrupado(infoLicFuncPerda As Repositorio.LicFuncPerdaAqFeriasInfo) As Repositorio.LicFuncPerdaAqFerias
        Try
            Dim oLicFuncPerdaAqFerias As New Repositorio.LicFuncPerdaAqFerias

            With oLicFuncPerdaAqFerias
                ' Only these three columns are loaded, so other fields of the returned rows are
                ' not populated.
                .Query.AddResultColumn(Repositorio.LicFuncPerdaAqFerias.ColumnNames.DataAnoAq_LfPAqF)
                .Query.AddResultColumn(Repositorio.LicFuncPerdaAqFerias.ColumnNames.DtBaseFeriasAnt_LfPAqF)
                .Query.AddResultColumn(Repositorio.LicFuncPerdaAqFerias.ColumnNames.NumCapRH_LfPAqF)

                .Where.NumCapRH_LfPAqF.Value = infoLicFuncPerda.NumCapRH_LfPAqF
                .Where.DtBaseFeriasAnt_LfPAqF.Value = infoLicFuncPerda.DtBaseFeriasAnt_LfPAqF

                ' Grouping on the three loaded columns yields one row for each distinct
                ' acquisition date.
                .Query.AddGroupBy(Repositorio.LicFuncPerdaAqFerias.ColumnNames.DataAnoAq_LfPAqF)
                .Query.AddGroupBy(Repositorio.LicFuncPerdaAqFerias.ColumnNames.DtBaseFeriasAnt_LfPAqF)
                .Query.AddGroupBy(Repositorio.LicFuncPerdaAqFerias.ColumnNames.NumCapRH_LfPAqF)

                ' Descending order puts the most recent acquisition date in the first row.
                .Query.AddOrderBy(Repositorio.LicFuncPerdaAqFerias.ColumnNames.DataAnoAq_LfPAqF, DAL.WhereParameter.Dir.DESC)
            End With

            oLicFuncPerdaAqFerias.Query.Load("AND")

            Return oLicFuncPerdaAqFerias

        Catch
            Throw
        End Try
    End Function

#End Region

End Class
