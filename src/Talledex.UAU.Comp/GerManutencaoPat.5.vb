' Turns the confirmed items of a quotation simulation into per-maintenance discount or surcharge
' records and checks the results. GravarDescProporcManutencao takes the proportional values from
' CalcularDescProporcManutencao, optionally clears the simulation's earlier records through
' ExcluirDescAcrescVinculadosSimulacao, and writes each one.
' VerificarManutencaoVincSimulacaoConfComSaldoNegativo rebuilds each linked maintenance's item
' total, applies its stored discounts through RetornarResultadoAplicacaoDescAcrescManutencao, and
' reports any total left below zero. The two private converters copy ADO recordset rows into info
' lists by first filling a DataSet, and both return Nothing rather than an empty list when there
' are no rows.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Data.OleDb

Partial Public Class GerManutencaoPat

#Region " Funções Privadas "

    ''' <summary>
    ''' Maps each item row to a DescAcrManutencaoInfo keyed by maintenance and patrimony number.
    ''' Company, supplier, quotation, simulation and condition come from the Simc columns, and the
    ''' row's SubTotal becomes the value. A DBNull column leaves that property at its default
    ''' instead of failing the cast.
    ''' </summary>
    Private Function ConverterRepItensManutEmDescAcrManutencaoInfo(ByVal RepItensManut As Repositorio.ItensManut) As List(Of Repositorio.DescAcrManutencaoInfo)


        Dim ds As New DataSet

        Dim registro As DataRow

        Dim Infos As New List(Of DescAcrManutencaoInfo)

        Dim info As DescAcrManutencaoInfo

        Try

            ' An empty or missing repository yields Nothing, not an empty list, so callers must
            ' test for Nothing before using the result.
            If RepItensManut Is Nothing OrElse RepItensManut.DefaultView.RecordCount = 0 Then Return Nothing

            ' The DataSet is filled from a clone of the view rather than from the view itself,
            ' which leaves the repository's recordset free for the caller's own reads.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, RepItensManut.DefaultView.Clone(LockTypeEnum.adLockUnspecified), "ItensManut")

            For Each registro In ds.Tables(0).Rows

                info = New DescAcrManutencaoInfo

                ' The maintenance and patrimony keys are read without a DBNull check, so a null in
                ' either one raises a cast error instead of being skipped.
                info.NumMnt_DescAcrMnt = registro("NumMnt_ItensMnt")

                info.NumPatMnt_DescAcrMnt = registro("NumPat_ItensMnt")

                If Not IsDBNull(registro("Empresa_Simc")) Then

                    info.EmpDescCot_DescAcrMnt = registro("Empresa_Simc")

                End If

                If Not IsDBNull(registro("CodForn_Simc")) Then

                    info.CodFornDescCot_DescAcrMnt = registro("CodForn_Simc")

                End If

                If Not IsDBNull(registro("Cotacao_simc")) Then

                    info.NumCotDescCot_DescAcrMnt = registro("Cotacao_simc")

                End If

                If Not IsDBNull(registro("NumSimu_Simc")) Then

                    info.NumSimDescCot_DescAcrMnt = registro("NumSimu_Simc")

                End If

                If Not IsDBNull(registro("Condicao_Simc")) Then

                    info.CondicaoDescCot_DescAcrMnt = registro("Condicao_Simc")

                End If

                If Not IsDBNull(registro("SubTotal")) Then

                    info.Valor_DescAcrMnt = registro("SubTotal")

                End If

                Infos.Add(info)

            Next

            Return Infos

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Maps every column of each ItensManut row to an ItensManutInfo. The three key columns and
    ''' Cotar_ItensMnt are read directly, and all the others are read only when they are not DBNull.
    ''' </summary>
    Private Function ConverterRepItensManutEmListaInfo(ByVal RepItensManut As Repositorio.ItensManut) As List(Of Repositorio.ItensManutInfo)


        Dim ds As New DataSet

        Dim registro As DataRow

        Dim Infos As New List(Of ItensManutInfo)

        Dim info As ItensManutInfo

        Try

            ' Returns Nothing, not an empty list, when there are no rows.
            If RepItensManut Is Nothing OrElse RepItensManut.DefaultView.RecordCount = 0 Then Return Nothing

            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, RepItensManut.DefaultView.Clone(LockTypeEnum.adLockUnspecified), "ItensManut")

            For Each registro In ds.Tables(0).Rows

                info = New Repositorio.ItensManutInfo
                info.Num_ItensMnt = registro("Num_ItensMnt")
                info.NumMnt_ItensMnt = registro("NumMnt_ItensMnt")
                info.NumPat_ItensMnt = registro("NumPat_ItensMnt")
                If Not IsDBNull(registro("CodIns_ItensMnt")) Then
                    info.CodIns_ItensMnt = registro("CodIns_ItensMnt")
                End If
                If Not IsDBNull(registro("Qtde_ItensMnt")) Then
                    info.Qtde_ItensMnt = registro("Qtde_ItensMnt")
                End If
                If Not IsDBNull(registro("PrecoUnit_ItensMnt")) Then
                    info.PrecoUnit_ItensMnt = registro("PrecoUnit_ItensMnt")
                End If
                If Not IsDBNull(registro("UsrAlt_ItensMnt")) Then
                    info.UsrAlt_ItensMnt = registro("UsrAlt_ItensMnt")
                End If
                If Not IsDBNull(registro("DataAlt_ItensMnt")) Then
                    info.DataAlt_ItensMnt = registro("DataAlt_ItensMnt")
                End If
                If Not IsDBNull(registro("Tipo_ItensMnt")) Then
                    info.Tipo_ItensMnt = registro("Tipo_ItensMnt")
                End If
                If Not IsDBNull(registro("Obs_ItensMnt")) Then
                    info.Obs_ItensMnt = registro("Obs_ItensMnt")
                End If
                If Not IsDBNull(registro("Anexos_ItensMnt")) Then
                    info.Anexos_ItensMnt = registro("Anexos_ItensMnt")
                End If
                If Not IsDBNull(registro("PorcServ_ItensMnt")) Then
                    info.PorcServ_ItensMnt = registro("PorcServ_ItensMnt")
                End If
                If Not IsDBNull(registro("NumProcPag_ItensMnt")) Then
                    info.NumProcPag_ItensMnt = registro("NumProcPag_ItensMnt")
                End If
                If Not IsDBNull(registro("Empresa_ItensMnt")) Then
                    info.Empresa_ItensMnt = registro("Empresa_ItensMnt")
                End If
                If Not IsDBNull(registro("Obra_ItensMnt")) Then
                    info.Obra_ItensMnt = registro("Obra_ItensMnt")
                End If
                If Not IsDBNull(registro("Insumo_ItensMnt")) Then
                    info.Insumo_ItensMnt = registro("Insumo_ItensMnt")
                End If
                If Not IsDBNull(registro("ItemPed_ItensMnt")) Then
                    info.ItemPed_ItensMnt = registro("ItemPed_ItensMnt")
                End If
                If Not IsDBNull(registro("NumPedido_ItensMnt")) Then
                    info.NumPedido_ItensMnt = registro("NumPedido_ItensMnt")
                End If
                info.Cotar_ItensMnt = registro("Cotar_ItensMnt")
                Infos.Add(info)

            Next

            Return Infos

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region " Sub/Functions "

    ''' <summary>
    ''' Writes the proportional discounts of one simulation and returns a result whose Sucesso is
    ''' true only when no write reported a failure. Each failure adds a message naming the company,
    ''' quotation and simulation. CodigoFornecedor is passed unchanged to both the calculation and
    ''' the deletion.
    ''' </summary>
    Public Function GravarDescProporcManutencao(ByVal CodigoEmpresa As Integer,
                                                ByVal NumeroCotacao As Integer,
                                                ByVal NumeroSimulacao As Integer, ByVal Alterar As Boolean,
                                                Optional ByVal CodigoFornecedor As Integer = -1) As ResultadoExecucao
        ' resultado carries the outcome of each single write and is reused across the loop. Only
        ' resultadoConsistencia is returned.
        Dim resultado As New ResultadoExecucao
        Dim resultadoConsistencia As New ResultadoExecucao

        Try
            ' The values are computed before any deletion takes place, with Valor_DescAcrMnt
            ' already set for each maintenance and patrimony.
            Dim Infos As List(Of DescAcrManutencaoInfo) = CalcularDescProporcManutencao(CodigoEmpresa, NumeroCotacao, NumeroSimulacao, CodigoFornecedor)


            resultado.Sucesso = True
            ' When Alterar is set, the simulation's old discounts are deleted before anything
            ' is written, so a recalculation that totals zero also removes them.
            If Alterar Then
                ExcluirDescAcrescVinculadosSimulacao(CodigoEmpresa, NumeroCotacao, NumeroSimulacao, CodigoFornecedor)
            End If
            ' A calculation that yields no rows, or rows whose values add up to zero (for example
            ' 15 and -15), writes nothing.
            If Infos Is Nothing OrElse Infos.Sum(Function(desc) desc.Valor_DescAcrMnt) = 0 Then
                Return resultadoConsistencia
            End If
            If Infos IsNot Nothing AndAlso Infos.Count > 0 Then
                For Each Info As DescAcrManutencaoInfo In Infos
                    ' The simulation's old discounts were already deleted before the loop, so
                    ' nothing here can wipe rows this loop has just written. The sequence is
                    ' set to 0, so every discount is recorded as a new entry.
                    Info.NumSeq_DescAcrMnt = 0
                    GravarDescAcrescManut(Info, resultado)

                    If Not resultado.Sucesso Then

                        resultadoConsistencia.AddMensagem(String.Format("[Empresa: {0}, Cotação: {1} , Simulação: {2} - {3}",
                                                                        Info.EmpDescCot_DescAcrMnt,
                                                                        Info.NumCotDescCot_DescAcrMnt,
                                                                        Info.NumSimDescCot_DescAcrMnt, resultado.Mensagem))
                    End If
                Next
                ' Sucesso is true only if no message was added, so one failed write among many
                ' marks the whole call as failed.
                resultadoConsistencia.Sucesso = resultadoConsistencia.Mensagem.ToString = String.Empty
            End If

            Return resultadoConsistencia
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes every stored discount of the simulation for each supplier that appears among its
    ''' confirmed items, looking them up one supplier at a time.
    ''' </summary>
    Public Sub ExcluirDescAcrescVinculadosSimulacao(ByVal CodigoEmpresa As Integer,
                                                   ByVal NumeroCotacao As Integer,
                                                   ByVal NumeroSimulacao As Integer,
                                                   Optional ByVal CodigoFornecedor As Integer = -1)

        Dim repManutencao As ItensManut
        Dim Repositorio As DescAcrManutencao
        Dim Info As DescAcrManutencaoInfo
        Dim associarDescAcrManutSimulacao As New List(Of String)
        Dim resultadoDescAcrManutConsultaInfos As New List(Of DescAcrManutencaoInfo)
        Dim fornecedor As Integer = 0

        Try
            ' The confirmed items supply both the suppliers to search and the simulation fields
            ' used as lookup keys.
            repManutencao = ConsultarSubTotalItensSimuladosConfirmados(CodigoEmpresa, NumeroCotacao, NumeroSimulacao, CodigoFornecedor)


            If repManutencao IsNot Nothing AndAlso repManutencao.DefaultView.RecordCount > 0 Then
                resultadoDescAcrManutConsultaInfos = ConverterRepItensManutEmDescAcrManutencaoInfo(repManutencao)
                ' Collects the distinct supplier codes as strings. Suppliers 5, 7, 5 give the list
                ' "5", "7", so each supplier's discounts are looked up only once.
                For Each Info In resultadoDescAcrManutConsultaInfos
                    fornecedor = Info.CodFornDescCot_DescAcrMnt
                    If associarDescAcrManutSimulacao.Where(Function(cod) cod = fornecedor.ToString).ToList.Count = 0 Then
                        associarDescAcrManutSimulacao.Add(fornecedor.ToString)
                    End If
                Next
                For Each DescAcrmnt As String In associarDescAcrManutSimulacao
                    ' Only the supplier changes between iterations. Company, quotation, simulation
                    ' and condition are read from the current record of repManutencao, and the
                    ' leading -1 and zeros are passed as fixed values.
                    Info = PreencherInfoDescAcrescManut(-1, 0, 0, 0, 0, repManutencao.GetColumn("Empresa_Simc"), DescAcrmnt,
                                                        repManutencao.GetColumn("Cotacao_simc"), repManutencao.GetColumn("NumSimu_Simc"), repManutencao.GetColumn("Condicao_Simc"))

                    Repositorio = ConsultarDescAcrescManut(Info, False, True)

                    If Repositorio IsNot Nothing AndAlso Repositorio.DefaultView.RecordCount > 0 Then
                        ' Each returned record is deleted by its sequence, maintenance and
                        ' patrimony numbers, moving forward until EOF.
                        Do While Not Repositorio.DefaultView.EOF
                            ExcluirDescAcrescManut(Repositorio.GetColumn("NumSeq_DescAcrMnt"),
                                                   Repositorio.GetColumn("NumMnt_DescAcrMnt"),
                                                   Repositorio.GetColumn("NumPatMnt_DescAcrMnt"))


                            Repositorio.DefaultView.MoveNext()
                        Loop
                    End If
                Next

            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adds the stored discounts and surcharges of one maintenance and patrimony to SubTotal and
    ''' returns the sum. If either number is not positive, or nothing is stored, SubTotal comes back
    ''' unchanged.
    ''' </summary>
    Public Function RetornarResultadoAplicacaoDescAcrescManutencao(ByVal NumeroManutencao As Integer, ByVal CodigoPatrimonio As Integer, ByVal SubTotal As Double) As Double
        Try
            Dim descAcresc As Double
            If NumeroManutencao > 0 AndAlso CodigoPatrimonio > 0 Then

                Dim Info As New Repositorio.DescAcrManutencaoInfo
                Dim DescAcrManuten As Repositorio.DescAcrManutencao
                Dim ds As New DataSet

                Info.NumMnt_DescAcrMnt = NumeroManutencao
                Info.NumPatMnt_DescAcrMnt = CodigoPatrimonio

                DescAcrManuten = ConsultarDescAcrescManut(Info, False, False)

                If DescAcrManuten IsNot Nothing AndAlso DescAcrManuten.DefaultView.RecordCount > 0 Then


                    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, DescAcrManuten.DefaultView, "DescAcrManutencao")

                    Dim Registro As DataRow

                    For Each Registro In ds.Tables("DescAcrManutencao").Rows
                        Info.Valor_DescAcrMnt = CDbl(Registro("Valor_DescAcrMnt"))
                        Info.Tipo_DescAcrMnt = CBool(Registro("Tipo_DescAcrMnt"))
                        ' CBool(...) = 0 holds when the type is False, so False subtracts and True
                        ' adds. For example, SubTotal 100 with rows (False, 10) and (True, 3)
                        ' gives 100 - 10 + 3 = 93.
                        descAcresc = IIf(CBool(Info.Tipo_DescAcrMnt) = 0, descAcresc - Info.Valor_DescAcrMnt, descAcresc + Info.Valor_DescAcrMnt)
                    Next

                End If
                ' descAcresc starts at zero, so a lookup that finds no rows adds nothing.
                SubTotal = SubTotal + descAcresc
            End If

            Return SubTotal
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Reports every maintenance linked to the simulation's confirmed items whose item total, after
    ''' its discounts, is negative. Sucesso stays true when there are none.
    ''' </summary>
    Public Function VerificarManutencaoVincSimulacaoConfComSaldoNegativo(ByVal CodigoEmpresa As Integer,
                                                     ByVal NumeroCotacao As Integer,
                                                     ByVal NumeroSimulacao As Integer, Optional ByVal CodigoFornecedor As Integer = -1) As ResultadoExecucao
        Dim RepItensManut As New Repositorio.ItensManut
        Dim ds As New DataSet
        Dim registro As DataRow
        Dim numeroManutencao As Long
        Dim numeroPatrimonio As Long
        Dim vlSubtotal As Double = 0
        Dim codPat As String

        Dim resultadoDigitacaoRateio As ResultadoExecucao
        Dim resultadoConsistencia As New ResultadoExecucao
        Try
            RepItensManut = ConsultarSubTotalItensSimuladosConfirmados(CodigoEmpresa, NumeroCotacao, NumeroSimulacao, CodigoFornecedor)
            resultadoConsistencia.Sucesso = True
            ' With no linked items there is nothing to check, so success is returned at once.
            If RepItensManut Is Nothing OrElse RepItensManut.DefaultView.RecordCount = 0 Then Return resultadoConsistencia

            ' The loop walks this DataSet copy, so reassigning RepItensManut inside the loop does
            ' not disturb the rows being walked.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, RepItensManut.DefaultView.Clone(LockTypeEnum.adLockUnspecified), "ItensManut")

            For Each registro In ds.Tables("ItensManut").Rows

                numeroManutencao = registro("NumMnt_ItensMnt")
                numeroPatrimonio = registro("NumPat_ItensMnt")
                ' Concatenating with an empty string turns a DBNull code into text for the
                ' message.
                codPat = registro("CodPat_Pat") & ""

                RepItensManut = ConsultarItensManutencao(numeroManutencao, numeroPatrimonio, False, 2)

                ' The total is rebuilt from the maintenance's own items as quantity times unit
                ' price, for example 2 x 30 + 1 x 20 = 80. With a stored discount of 100 it
                ' becomes -20 and is reported.
                vlSubtotal = ConverterRepItensManutEmListaInfo(RepItensManut).Sum(Function(reg) reg.Qtde_ItensMnt * reg.PrecoUnit_ItensMnt)
                vlSubtotal = RetornarResultadoAplicacaoDescAcrescManutencao(numeroManutencao, numeroPatrimonio, vlSubtotal)

                If vlSubtotal < 0 Then
                    resultadoDigitacaoRateio = New ResultadoExecucao
                    resultadoDigitacaoRateio.Sucesso = False
                    resultadoDigitacaoRateio.AddMensagem(String.Format("Nº Manutenção: {0} , patrimônio: '{1}' e nº patrimônio : {2}, Total c/ desconto: {3}" & vbCrLf, numeroManutencao, codPat, numeroPatrimonio, vlSubtotal.ToString))

                    ' The heading is added only before the first negative maintenance, so it
                    ' appears once above the list.
                    If resultadoConsistencia.Mensagem = String.Empty Then
                        resultadoConsistencia.Sucesso = False
                        resultadoConsistencia.AddMensagem("Não foi possível ratear o desconto para a(s) seguinte(s) manutenção(ões) : " & vbCrLf)
                    End If
                    resultadoConsistencia.AddMensagem(resultadoDigitacaoRateio.Mensagem)
                End If
            Next
            Return resultadoConsistencia

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region
End Class
