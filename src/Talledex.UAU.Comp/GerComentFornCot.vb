' Exposes a COM-visible layer over the ComentFornCot data object, whose rows are keyed by company,
' quotation, CodForn, payment condition and comment type. Writes go through GravarComentForn,
' which looks up the key first and then inserts or updates. Reads either load by primary key, run
' a formatted SELECT through loadDefaultView, or build joins against SimulacoesConf and
' Simulacoes. RetornaDtVencimentoSobreEntrega turns a delivery date plus delivery and installment
' settings into a due date. Every method rethrows any exception unchanged, so callers handle all
' failures.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass generates the COM interfaces from the public members, so changing a signature changes
''' what COM clients see.
''' </summary>
<ComClass()> _
Public Class GerComentFornCot



#Region "Comentariofornfrete"

    ''' <summary>
    ''' Each call builds a fresh ComentFornCot, so no state is kept between calls; Alter works from
    ''' the key carried in Info.
    ''' </summary>
    Sub AlterarComentFornFrete(ByVal Info As ComentFornCotInfo)
        Try

            Dim objComentForn As New ComentFornCot
            objComentForn.Alter(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Sub InserirComentFornFrete(ByVal Info As ComentFornCotInfo)
        Try
            Dim objComentForn As New ComentFornCot
            objComentForn.Insert(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The argument order differs from LoadByPrimaryKey, which takes supplier first and company
    ''' narrowed to Short; callers check RowCount to see whether the key matched.
    ''' </summary>
    Function ConsultarComentarioFornPorChave(ByVal intEmpresa As Integer, ByVal intNumCot As Integer, ByVal intCodForn As Integer, ByVal bytCondPag As Byte, ByVal bytTipoComent As Byte) As ComentFornCot
        Try
            Dim objComentFornComp As New ComentFornCot
            objComentFornComp.LoadByPrimaryKey(intCodForn, CShort(intEmpresa), bytCondPag, intNumCot, bytTipoComent)

            Return objComentFornComp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds the payment condition to use before loading. A supplier with simulated items takes the
    ''' condition from the simulation, and otherwise condition 0 is used.
    ''' </summary>
    Function ConsultarComentarioFornPorChaveComSimulacao(ByVal empresa As Integer, Obra As String, ByVal Cotacao As Integer, ByVal fornecedor As Integer, ByVal TipoComent As Byte, simulacao As Integer) As ComentFornCot
        Dim objGerSimulacao = New GerSimulacao
        Try

            Dim itensSimulados = objGerSimulacao.ConsultarItensSimulacaoPorFornecedor(empresa, Cotacao, simulacao, fornecedor, Obra, "", False)

            ' Not EOF on the default view means at least one simulated item row came back, so
            ' Condicao_SimcServ of the current row supplies the condition.
            If Not itensSimulados.DefaultView.EOF Then ' Se estiver preenchido é porque tem simulacao e a condpag tem que ser buscada na simulacao.
                Return ConsultarComentFornCotComEntrega(empresa, Cotacao, fornecedor, itensSimulados.Condicao_SimcServ, TipoComent)
            Else
                Return ConsultarComentFornCotComEntrega(empresa, Cotacao, fornecedor, 0, TipoComent)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only rows with QtdeEnt_cfc above zero are loaded, so comments without delivery quantities
    ''' come back as an empty result.
    ''' </summary>
    Function ConsultarComentFornCotComEntrega(ByVal empresa As Integer, ByVal cotacao As Integer, ByVal fornecedor As Integer, ByVal condPag As Byte, ByVal tipoComent As Byte) As ComentFornCot
        Dim sql As String
        Dim objComentForn As New ComentFornCot
        Try

            sql = String.Format("SELECT * FROM ComentFornCot
                           WHERE Empresa_cfc = {0}
                              AND NumCot_cfc = {1}
                              AND CodForn_cfc = {2}
                              AND NumCondPgto_cfc = {3}
                              AND TipoComent_cfc = {4} 
                              AND QtdeEnt_cfc > 0", empresa, cotacao, fornecedor, condPag, tipoComent)


            objComentForn.loadDefaultView(sql)
            Return objComentForn

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads comments for the company, quotation and supplier that belong to an approved simulation
    ''' (Aprovada_Smlc = 1) for the given work code.
    ''' </summary>
    Function ConsultarComentFornCotPorSimulacaoConfirmada(ByVal empresa As Integer, obra As String, ByVal cotacao As Integer, ByVal fornecedor As Integer) As ComentFornCot

        Try
            Dim objComentForn As New ComentFornCot
            Dim simulacao_conf_smlc As New SimulacoesConf

            With objComentForn
                ' SimulacoesConf is joined on company and quotation, then Simulacoes is
                ' inner-joined to SimulacoesConf on company, simulation number and quotation.
                .Joins.Add("SimulacoesConf")
                .Joins("SimulacoesConf").Empresa_cfc.JoinColumn = "Empresa_Smlc"
                .Joins("SimulacoesConf").NumCot_cfc.JoinColumn = "Numcot_Smlc"

                .Joins.Add("Simulacoes", JoinParameter.enumJoinType.Inner)
                .Joins("Simulacoes").AddJoinCondition(.Joins("SimulacoesConf"), SimulacoesConf.ColumnNames.Empresa_Smlc).JoinColumn = Simulacoes.ColumnNames.Empresa_sml
                .Joins("Simulacoes").AddJoinCondition(.Joins("SimulacoesConf"), SimulacoesConf.ColumnNames.Numero_Smlc).JoinColumn = Simulacoes.ColumnNames.Numero_Sml
                .Joins("Simulacoes").AddJoinCondition(.Joins("SimulacoesConf"), SimulacoesConf.ColumnNames.Numcot_Smlc).JoinColumn = Simulacoes.ColumnNames.NumCot_sml

                .Where.Empresa_cfc.Value = empresa
                .Where.NumCot_cfc.Value = cotacao
                .Where.CodForn_cfc.Value = fornecedor

                ' The obra and approval filters sit on a separate SimulacoesConf object and are
                ' only added to this query through AddWhereParemeter below.
                With simulacao_conf_smlc
                    .Where.ObraCot_Smlc.Value = obra
                    .Where.Aprovada_Smlc.Value = 1
                End With
                .Query.AddWhereParemeter(simulacao_conf_smlc.Where.ObraCot_Smlc)
                .Query.AddWhereParemeter(simulacao_conf_smlc.Where.Aprovada_Smlc)
                .Query.Load()
            End With

            Return objComentForn

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike the key lookup, this ignores the comment type, so several rows may load and the
    ''' object stays on the first one.
    ''' </summary>
    Public Function ConsultarComentarioFornPorCotacaoEFornecedor(ByVal empresa As Integer, ByVal numCot As Integer, ByVal CodForn As Integer, numCondPag As Byte) As ComentFornCot
        Dim sql As String
        Dim objInfo As New ComentFornCot
        Try
            sql = String.Format("SELECT * FROM ComentFornCot
                           WHERE Empresa_cfc = {0}
                              AND NumCot_cfc = {1}
                              AND CodForn_cfc = {2}
                              AND NumCondPgto_cfc = {3}", empresa, numCot, CodForn, numCondPag)

            objInfo.loadDefaultView(sql)

            Return objInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarQuantidadeTotalParcelasDaCotacao(ByVal empresa As Integer, ByVal cotacao As Integer, ByVal fornecedor As Integer, CondicaoPag As Byte) As Integer
        Dim objComentForn As New ComentFornCot
        Try
            objComentForn = ConsultarComentarioFornPorCotacaoEFornecedor(empresa, cotacao, fornecedor, CondicaoPag)
            If objComentForn.RowCount = 0 Then
                Return 0
            Else
                ' Uses the first loaded row only. For example, 3 deliveries and 4 installments
                ' give 12.
                Return objComentForn.QtdeEnt_cfc * objComentForn.QtdeParc_cfc
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the date as a string in the current culture's short date format. It can be empty of
    ''' parcel logic: with calculaParcelas False only the delivery offset is applied and no
    ''' working-day adjustment happens.
    ''' </summary>
    Function RetornaDtVencimentoSobreEntrega(calculaParcelas As Boolean, obra As String, empresa As Long, ByVal novaDtEntrega As Date, ByVal numeroParcela As Integer, ByVal diaIniVencimento As Integer, Optional intervaloParcelas As Integer = 0, Optional numeroEntregas As Integer = 1, Optional intervaloEntrega As Integer = 0, Optional carenciaAntecipada As Boolean = False) As String
        Try
            Dim dataAdd As String
            dataAdd = novaDtEntrega.ToString("d")

            Dim diasAdd As Integer
            ' Adds the spacing up to the last delivery. With 3 deliveries 15 days apart, the date
            ' moves 30 days from novaDtEntrega.
            If (numeroEntregas > 1) Then
                ' o primeiro intervalo é sempre 0, eu ja paguei com o DateAdd dataEntrega
                diasAdd = (numeroEntregas - 1) * intervaloEntrega
            Else : diasAdd = 0
            End If

            dataAdd = DateAdd("d", diasAdd, dataAdd)

            ' Example, continuing with day D+30: installment 2, diaIniVencimento 10 and interval
            ' 30 give D+40, then D+70. With carenciaAntecipada the 10 days are subtracted instead,
            ' giving D+20, then D+50.
            If (calculaParcelas) Then
                If numeroParcela <= 1 Then
                    diasAdd = diaIniVencimento
                    If (carenciaAntecipada) Then
                        dataAdd = DateAdd("d", -diasAdd, dataAdd)
                    Else
                        dataAdd = DateAdd("d", diasAdd, dataAdd)
                    End If
                Else
                    If (carenciaAntecipada) Then
                        dataAdd = DateAdd("d", -diaIniVencimento, dataAdd)
                    Else
                        dataAdd = DateAdd("d", diaIniVencimento, dataAdd)
                    End If


                    ' pagando intervalo
                    diasAdd = (numeroParcela - 1) * intervaloParcelas
                    dataAdd = DateAdd("d", diasAdd, dataAdd)
                End If

                ' analisando a data útil para vencimento
                Dim objTipoVencimento = New GerTipoVencimento
                ' Moves the computed date to a working day according to the holiday rule
                ' configured for the company and work.
                dataAdd = objTipoVencimento.RetornaDataUtil(CDate(dataAdd), objTipoVencimento.RetornarTipoValidaFeriado(CShort(empresa), obra), empresa, obra, 0)
            End If
            Return dataAdd
        Catch ex As Exception
            Throw
        End Try


    End Function


    ''' <summary>
    ''' Returns True whenever Delete does not throw, so False is never returned. Key arguments
    ''' follow the same supplier-first order as LoadByPrimaryKey.
    ''' </summary>
    Public Function DeletaComentFornFretePorChave(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal bytCondPagto As Byte, ByVal intNumCot As Integer, ByVal intTipoComent As Integer) As Boolean

        Try

            Dim objComentForn As New ComentFornCot
            objComentForn.Delete(intForn, CShort(intEmpresa), CByte(bytCondPagto), CInt(intNumCot), CByte(intTipoComent))

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Function GravarComentForn(infoComentFornCot As ComentFornCotInfo) As ResultadoExecucao
        Dim objGerComentForn As New GerComentFornCot
        Dim resultado As New ResultadoExecucao
        Dim existeComentario As Boolean
        Dim infoComent As New ComentFornCotInfo
        Dim objComentForn = New ComentFornCot

        Try

            ' The flag is True when the key lookup finds no row, and that case leads to an insert
            ' below.
            existeComentario = objGerComentForn.ConsultarComentarioFornPorChave(infoComentFornCot.Empresa_cfc, infoComentFornCot.NumCot_cfc, infoComentFornCot.CodForn_cfc, infoComentFornCot.NumCondPgto_cfc, infoComentFornCot.TipoComent_cfc).RowCount = 0

            infoComent = infoComentFornCot

            ' An unset start due date is stored as null rather than as the minimum or midnight
            ' date value.
            If (infoComent.DtVencIni_cfc = Date.MinValue OrElse infoComent.DtVencIni_cfc = "#12:00:00 AM#") Then
                infoComent.SetColumnNull(infoComent.ColumnNames.DtVencIni_cfc)
            End If
            ' A null start day is defaulted to 0, which RetornaDtVencimentoSobreEntrega treats as
            ' no extra days.
            If (infoComent.IsColumnNull(infoComent.ColumnNames().DiaIniVenc_cfc)) Then
                infoComent.DiaIniVenc_cfc = 0
            End If

            ' True (no existing row) inserts and False updates, so calling this twice with the
            ' same key updates the row created by the first call.
            If (existeComentario) Then
                objGerComentForn.InserirComentFornFrete(infoComent)
            Else
                objGerComentForn.AlterarComentFornFrete(infoComent)
            End If

            ' Success is only set after the write; a failure never returns a result because the
            ' exception is rethrown.
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

End Class
