' Wraps create, update, delete and query calls on three data objects: contract projection
' parameters (ParametrosProjContrato), PL measurements (MedicaoPL) and measurement payments
' (MedicoesPagamentos). Each method builds a fresh data object, sets Where filters or passes an
' info object, runs the operation and returns either the loaded object or a ResultadoExecucao. The
' PreencheInfo methods build the info objects that the insert, update and comparison methods take.
' AlterouParametrosProjecao compares such an info object against what is stored. Failures are
' never reported through Sucesso; any exception is rethrown to the caller.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports UAUADODB

''' <summary>
''' Cont : 9
''' </summary>
<ComClass()> _
Partial Public Class GerProjecao

#Region "Variables"
    ''' <summary>
    ''' Held per instance and handed out by ListaInsumosMedicao; nothing in these methods fills it.
    ''' </summary>
    Private _listaInsumosMedicao As New List(Of String)
#End Region

    'Definição dos eventos que poderão ser usados para customizações
    'obs.: Inserir novos eventos nesta interface.
    Public _EventosAcoesValue As New ObrasEventos
    ''' <summary>
    ''' These dictionaries are instance fields, so whatever they hold lasts only as long as this
    ''' GerProjecao object and is not shared with other instances.
    ''' </summary>
    Private _cacheMedicoesPagamentos As New Dictionary(Of String, UAUrecordset)
    Private _cacheValorMedicao As New Dictionary(Of String, Double)
    Private _cacheValorTotal As New Dictionary(Of String, Double)
    Private _cacheDescontos As New Dictionary(Of String, Recordset)
    Private _cacheTipoVencimento As New Dictionary(Of String, TipoVencInfo)
    Private _cacheSaldoDesconto As New Dictionary(Of String, Recordset)
    Private _cacheDescontoImposto As New Dictionary(Of String, DescontoImpostoCodigoServicoFiscal())
    '                                  <CidadeFornecedor, Cidade>
    Private cacheCidadeFornecedor As New Dictionary(Of Integer, Integer)
    Private cacheParametrosDescontoImposto As New Dictionary(Of String, Recordset)

    ''' <summary>
    ''' Returns the live list rather than a copy, so items a caller adds or removes change the list
    ''' every other holder of this instance sees.
    ''' </summary>
    Public ReadOnly Property ListaInsumosMedicao As List(Of String)
        Get
            Return _listaInsumosMedicao
        End Get
    End Property

    ''' <summary>
    ''' Setting this replaces the events object; the public field behind it can also be assigned
    ''' directly, bypassing the setter.
    ''' </summary>
    Public Property EventosAcoesValue As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
        Set(value As ObrasEventos)
            _EventosAcoesValue = value
        End Set
    End Property

#Region "ParProjContrato"
    Public Function InserirParProjContrato(infoParProjCont As ParametrosProjContratoInfo) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim obrPar As New ParametrosProjContrato
        ' Sucesso starts False but is only returned after Insert succeeds, so a returned result is
        ' always True; failures surface as exceptions instead.
        resExec.Sucesso = False

        Try
            obrPar.Insert(infoParProjCont)
            resExec.Sucesso = True

            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function AlterarParProjContrato(infoParProjCont As ParametrosProjContratoInfo) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim obrPar As New ParametrosProjContrato
        resExec.Sucesso = False

        Try
            obrPar.Alter(infoParProjCont)
            resExec.Sucesso = True

            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ExcluirParProjContrato(empresa_parcont As Short, codCont_parcont As Integer) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim obrPar As New ParametrosProjContrato

        resExec.Sucesso = False

        Try
            ' Delete takes the contract code first and the company second, the reverse of this
            ' method's parameter order.
            obrPar.Delete(codCont_parcont, empresa_parcont)

            resExec.Sucesso = True

            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The caller must set the Where filters on the passed object beforehand; Load joins them with
    ''' AND and the same object comes back holding the matching rows.
    ''' </summary>
    Public Function ConsultarParProjContrato(parProjCont As ParametrosProjContrato) As ParametrosProjContrato
        Try
            parProjCont.Query.Load("AND")

            Return parProjCont

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' LoadByPrimaryKey expects contract before company; this method and
    ''' ConsultarParProjContratoComFiltro do the same load and differ only in parameter names.
    ''' </summary>
    Public Function ConsultarParProjContratoPorChave(empresa As Short, contrato As Integer) As ParametrosProjContrato
        Dim parProjCont As New ParametrosProjContrato
        Try
            parProjCont.LoadByPrimaryKey(contrato, empresa)

            Return parProjCont
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarParProjContratoComFiltro(empresa_parcont As Short, codCont_parcont As Integer) As ParametrosProjContrato
        Dim parProjCont As New ParametrosProjContrato
        Try
            parProjCont.LoadByPrimaryKey(codCont_parcont, empresa_parcont)

            Return parProjCont
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when no stored row matches every field of infoPar, meaning either the
    ''' parameters changed or no record exists yet. Example: stored NumMed_parcont is 6 and infoPar
    ''' has 8, so the query finds nothing and the method returns True.
    ''' </summary>
    Public Function AlterouParametrosProjecao(infoPar As ParametrosProjContratoInfo) As Boolean
        Dim objParProj As New ParametrosProjContrato

        Try
            objParProj.Where.Empresa_parcont.Value = infoPar.Empresa_parcont
            objParProj.Where.CodCont_parcont.Value = infoPar.CodCont_parcont
            objParProj.Where.DataIniMed_parcont.Value = infoPar.DataIniMed_parcont
            objParProj.Where.NumMed_parcont.Value = infoPar.NumMed_parcont
            objParProj.Where.TipoVencMed_parcont.Value = infoPar.TipoVencMed_parcont
            objParProj.Where.NumPgto_parcont.Value = infoPar.NumPgto_parcont
            objParProj.Where.TipoVencPgto_parcont.Value = infoPar.TipoVencPgto_parcont
            ' An empty NumDiasPgto_parcont is matched with IS NULL, in line with
            ' PreencheInfoParametrosProjContrato leaving that property unset for an empty string.
            If Not String.IsNullOrEmpty(infoPar.NumDiasPgto_parcont) Then
                objParProj.Where.NumDiasPgto_parcont.Value = infoPar.NumDiasPgto_parcont
            Else
                objParProj.Where.NumDiasPgto_parcont.Operator = WhereParameter.Operand.IsNull
            End If

            objParProj.Query.Load("AND")

            ' EOF right after Load means the filtered query returned no rows.
            If objParProj.DefaultView.EOF Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds an info object suitable for InserirParProjContrato, AlterarParProjContrato or
    ''' AlterouParametrosProjecao without touching the database.
    ''' </summary>
    Public Function PreencheInfoParametrosProjContrato(empresa As Short, codContrato As Integer, dataInicioMed As String, NumDeMedicao As Integer, tipoVencMed As String, numPgtoMed As Integer, tipoVencPgtoMed As String, numDiasPgtoMed As String) As ParametrosProjContratoInfo
        Dim infoParProjCont As New ParametrosProjContratoInfo

        Try
            With infoParProjCont
                .Empresa_parcont = empresa
                .CodCont_parcont = codContrato
                ' CDate parses the text using the current culture; text it cannot read throws
                ' InvalidCastException, which is rethrown.
                .DataIniMed_parcont = CDate(dataInicioMed)
                .NumMed_parcont = NumDeMedicao
                .TipoVencMed_parcont = tipoVencMed
                .NumPgto_parcont = numPgtoMed
                .TipoVencPgto_parcont = tipoVencPgtoMed
                ' Leaving the property unset for empty input is what lets
                ' AlterouParametrosProjecao compare it as NULL.
                If Not String.IsNullOrEmpty(numDiasPgtoMed) Then .NumDiasPgto_parcont = numDiasPgtoMed
            End With

            Return infoParProjCont
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "MedicaoPL"
    Public Function InserirMedicaoPL(infoMedicaoPl As MedicaoPLInfo) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim objMedicaoPl As New MedicaoPL
        resExec.Sucesso = False
        Try
            objMedicaoPl.Insert(infoMedicaoPl)
            resExec.Sucesso = True
            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function AlterarMedicaoPL(infoMedicaoPL As MedicaoPLInfo) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim objMedicaoPL As New MedicaoPL
        resExec.Sucesso = False
        Try
            objMedicaoPL.Alter(infoMedicaoPL)
            resExec.Sucesso = True
            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes by whatever key values the info object carries.
    ''' </summary>
    Public Function ExcluirMedicaoPL(InfoMedicaoPl As MedicaoPLInfo) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim MedPL As New MedicaoPL
        resExec.Sucesso = False
        Try
            MedPL.Delete(InfoMedicaoPl)
            resExec.Sucesso = True
            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters on eight columns but not on CodCont_medpl or NumMed_medpl, both part of the primary
    ''' key used in ConsultarMedicaoPLPorChave. It therefore removes matching rows across every
    ''' contract and measurement number for that month.
    ''' </summary>
    Public Function ExcluirMedicaoPL(empresa As Integer, obra As String, item As String, produto As Integer, contrato As Integer, servico As String, insumo As String, mes As Date) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim MedPL As New MedicaoPL
        resExec.Sucesso = False
        Try
            MedPL.Where.Empresa_medpl.Value = empresa
            MedPL.Where.Obra_medpl.Value = obra
            MedPL.Where.Item_medpl.Value = item
            MedPL.Where.Produto_medpl.Value = produto
            MedPL.Where.Contrato_medpl.Value = contrato
            MedPL.Where.Serv_medpl.Value = servico
            MedPL.Where.Ins_medpl.Value = insumo
            MedPL.Where.Mes_medpl.Value = mes
            MedPL.Query.DeleteFromQuery("AND")

            resExec.Sucesso = True
            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same delete as the overload above but narrowed to one CodCont_medpl; rows of every
    ''' measurement number for that contract and month are still removed.
    ''' </summary>
    Public Function ExcluirMedicaoPL(empresa As Integer, contratoservico As Integer, obra As String, item As String, produto As Integer, contrato As Integer, servico As String, insumo As String, mes As Date) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim MedPL As New MedicaoPL
        resExec.Sucesso = False
        Try
            MedPL.Where.Empresa_medpl.Value = empresa
            MedPL.Where.Obra_medpl.Value = obra
            MedPL.Where.CodCont_medpl.Value = contratoservico
            MedPL.Where.Item_medpl.Value = item
            MedPL.Where.Produto_medpl.Value = produto
            MedPL.Where.Contrato_medpl.Value = contrato
            MedPL.Where.Serv_medpl.Value = servico
            MedPL.Where.Ins_medpl.Value = insumo
            MedPL.Where.Mes_medpl.Value = mes
            MedPL.Query.DeleteFromQuery("AND")

            resExec.Sucesso = True
            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes every MedicaoPL row of the contract, across all works, items and months.
    ''' </summary>
    Public Function ExcluirMedicaoPLPorContrato(empresa_medpl As Short, codCont_medpl As Integer) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim objMedPl As New MedicaoPL
        Dim strSql As New System.Text.StringBuilder
        resExec.Sucesso = False
        Try
            With strSql
                ' Both values are numeric parameters, so concatenating them places only digits in
                ' the SQL text.
                .AppendLine("DELETE FROM MedicaoPL  ")
                .AppendLine("WHERE Empresa_medpl = " & empresa_medpl & " ")
                .AppendLine("AND   CodCont_medpl = " & codCont_medpl & " ")
            End With

            objMedPl.ExecuteSql(strSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            resExec.Sucesso = True

            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarMedicaoPL(MedPL As MedicaoPL) As MedicaoPL
        Try
            MedPL.Query.Load("AND")

            Return MedPL

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarMedicaoPLPorChave(Empresa_medpl As Short, Obra_medpl As String, CodCont_medpl As Integer, NumMed_medpl As Integer, Ins_medpl As String, Serv_medpl As String, Item_medpl As String, Produto_medpl As Integer, Contrato_medpl As Integer, Mes_medpl As Date) As MedicaoPL
        Dim medPL As New MedicaoPL
        Try
            ' The key arguments follow the column order LoadByPrimaryKey expects, which differs
            ' from this method's parameter order; swapping same-typed values such as the contract
            ' codes would load the wrong row silently.
            medPL.LoadByPrimaryKey(CodCont_medpl, Contrato_medpl, Empresa_medpl, Ins_medpl, Item_medpl, Mes_medpl, NumMed_medpl, Obra_medpl, Produto_medpl, Serv_medpl)

            Return medPL
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums Valor_medpl over every row matching the key for that month, so amounts from different
    ''' CodCont_medpl and NumMed_medpl values are added together. Example: rows of 40 and 60 give
    ''' 100.
    ''' </summary>
    Public Function RetornarValorMedicaoPLPorChavePL(empresa_medpl As Short, obra_medpl As String, ins_medpl As String, serv_medpl As String, item_medpl As String, produto_medpl As Integer, contrato_medpl As Integer, mes_medpl As String) As Double
        Dim objMedPL As New MedicaoPL
        Try
            objMedPL.Where.Empresa_medpl.Value = empresa_medpl
            objMedPL.Where.Obra_medpl.Value = obra_medpl
            objMedPL.Where.Ins_medpl.Value = ins_medpl
            objMedPL.Where.Serv_medpl.Value = serv_medpl
            objMedPL.Where.Item_medpl.Value = item_medpl
            objMedPL.Where.Produto_medpl.Value = produto_medpl
            objMedPL.Where.Contrato_medpl.Value = contrato_medpl
            objMedPL.Where.Mes_medpl.Operator = WhereParameter.Operand.Equal
            ' The month arrives as text and is converted with CDate, so an unparseable value
            ' throws before any query runs.
            objMedPL.Where.Mes_medpl.Value = CDate(mes_medpl)

            objMedPL.Aggregate.Valor_medpl.Function = AggregateParameter.Func.Sum
            ' The alias is the field name read back from DefaultView after Load.
            objMedPL.Aggregate.Valor_medpl.Alias = "TotalContratoMes"

            objMedPL.Query.Load("AND")

            ' When the query returns no row the method returns 0; otherwise the summed field goes
            ' through ValC before being returned.
            If Not objMedPL.DefaultView.EOF Then
                Return ValC(objMedPL.DefaultView.Fields("TotalContratoMes").Value)
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function PreencheInfoMedicaoPL(empresa As Short, obra As String, codContrato As Integer, NumMedicao As Integer, insumoPL As String, servicoPl As String, ItemPL As String, produtoPL As Integer, contratoPL As Integer, mesPL As Date, ValorMed As Double) As MedicaoPLInfo
        Dim InfoMedPl As New MedicaoPLInfo

        Try
            InfoMedPl.Empresa_medpl = empresa
            InfoMedPl.Obra_medpl = obra
            InfoMedPl.CodCont_medpl = codContrato
            InfoMedPl.NumMed_medpl = NumMedicao
            InfoMedPl.Ins_medpl = insumoPL
            InfoMedPl.Serv_medpl = servicoPl
            InfoMedPl.Item_medpl = ItemPL
            InfoMedPl.Produto_medpl = produtoPL
            InfoMedPl.Contrato_medpl = contratoPL
            InfoMedPl.Mes_medpl = mesPL
            InfoMedPl.Valor_medpl = ValorMed

            Return InfoMedPl
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only company and contract columns are selected and grouped, so each distinct contract with
    ''' PL measurements for that work, input and month appears once.
    ''' </summary>
    Public Function ConsultarContratosPorPL(empresa As Short, obra As String, insumo As String, mes As Date) As MedicaoPL
        Try
            Dim objMedPl As New MedicaoPL

            objMedPl.Query.AddResultColumn(objMedPl.ColumnNames.Empresa_medpl)
            objMedPl.Query.AddResultColumn(objMedPl.ColumnNames.CodCont_medpl)

            objMedPl.Where.Empresa_medpl.Value = empresa
            objMedPl.Where.Empresa_medpl.Operator = WhereParameter.Operand.Equal

            objMedPl.Where.Obra_medpl.Value = obra
            objMedPl.Where.Obra_medpl.Operator = WhereParameter.Operand.Equal

            objMedPl.Where.Ins_medpl.Value = insumo
            objMedPl.Where.Ins_medpl.Operator = WhereParameter.Operand.Equal

            objMedPl.Where.Mes_medpl.Value = mes
            objMedPl.Where.Mes_medpl.Operator = WhereParameter.Operand.Equal

            objMedPl.Query.AddGroupBy(objMedPl.ColumnNames.Empresa_medpl)
            objMedPl.Query.AddGroupBy(objMedPl.ColumnNames.CodCont_medpl)

            objMedPl.Query.Load("AND")

            Return objMedPl
        Catch ex As Exception
            ' Rethrows with a bare Throw, unlike the other methods here, which use Throw ex.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the pending value is strictly below the summed measurement from
    ''' RetornarValorMedicaoPLPorChavePL. Example: pending 100 against measured 150 gives True,
    ''' while pending 150 against measured 150 gives False.
    ''' </summary>
    Public Function VerificarSIMenorMedicaoPL(empresa_medpl As Short, obra_medpl As String, ins_medpl As String, serv_medpl As String, item_medpl As String, produto_medpl As Integer, contrato_medpl As Integer, mes_medpl As String, valorSIPend As Double) As Boolean
        Dim bolSioMenorMedicao As Boolean = False

        Try
            'Verifica se medicao maior que Pendencia
            Dim valorMedPL = RetornarValorMedicaoPLPorChavePL(empresa_medpl, obra_medpl, ins_medpl, serv_medpl, item_medpl, produto_medpl, contrato_medpl, mes_medpl)

            If valorSIPend < valorMedPL Then
                bolSioMenorMedicao = True
            End If

            Return bolSioMenorMedicao
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "MedicoesPagamentos"
    Public Function InserirMedicoesPagamentos(infoMedicoesPagamentos As MedicoesPagamentosInfo) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim objmedpag As New MedicoesPagamentos
        resExec.Sucesso = False

        Try
            objmedpag.Insert(infoMedicoesPagamentos)
            resExec.Sucesso = True

            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function AlterarMedicoesPagamentos(infoMedicoesPagamentos As MedicoesPagamentosInfo) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim objmedpag As New MedicoesPagamentos
        resExec.Sucesso = False

        Try
            objmedpag.Alter(infoMedicoesPagamentos)
            resExec.Sucesso = True

            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Zeroes the measured value on every payment row of the contract while keeping the rows
    ''' themselves.
    ''' </summary>
    Public Function AlterarMedicoesPagamentosZerarValorPagamento(empresa As Short, contrato As String) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim objmedpag As New MedicoesPagamentos
        Dim strSql As New System.Text.StringBuilder
        resExec.Sucesso = False

        Try
            With strSql
                .AppendLine("UPDATE MedicoesPagamentos  ")
                .AppendLine("SET ValorMedido_medpag = 0  ")
                .AppendLine("WHERE Empresa_medpag = " & empresa)
                ' CLng converts the contract text before it goes into the SQL, so non-numeric text
                ' throws and a fractional value is rounded to even: "12.5" becomes 12.
                .AppendLine("AND   CodCont_medpag = " & CLng(contrato))
            End With

            ' The statement runs as plain text and is not tied to any loaded object state; any
            ' rows already in objmedpag are unaffected.
            objmedpag.ExecuteSql(strSql.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)

            resExec.Sucesso = True

            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
