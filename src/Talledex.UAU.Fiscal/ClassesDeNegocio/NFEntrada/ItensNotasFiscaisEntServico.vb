' Works with the service items of one incoming invoice, on top of the repository's item info type
' it inherits from. It reads an invoice's item rows joined with PIS/COFINS status descriptions and
' application data, copies its own field values into a new info object, deletes one item or all
' items of an invoice, and checks an item's fields. A string field that is Nothing or empty, or a
' numeric field whose backing field is unset, becomes a column null in the copy. That numeric test
' reads the base type's private backing field by reflection. Validar runs every rule and gathers
' each failure as a message in one result.
Namespace ClassesDeNegocio.NFEntrada
Public Class ItensNotasFiscaisEntServico
    Inherits UAU.Repositorio.ItensNotaFiscalEntInfo

#Region "Consultas"

    ''' <summary>
    ''' Loads every item of one invoice for one company, ordered by Item_Infe ascending, and returns
    ''' the repository's default view. The joins are left joins, so an item with no PIS status,
    ''' COFINS status or application number is still returned, with the joined columns empty.
    ''' </summary>
    Public Function BuscarItensNotaFiscalEntServico(CodigoEmpresa As Integer, NumeroNF As Integer) As UAUADODB.Recordset

        Dim negocio As New UAU.Repositorio.ItensNotaFiscalEnt
        Try

            ' Both descriptions come from the same column of one table joined twice, so the
            ' aliases keep the two Descricao_st values apart in the result.
            negocio.Query.AddResultExpression("SituacaoTributariaPis.Descricao_st", "DescricaoPis_st")
            negocio.Query.AddResultExpression("SituacaoTributariaCofins.Descricao_st", "DescricaoCofins_st")
            negocio.Query.AddResultExpression("Num_api")
            negocio.Query.AddResultExpression("Descr_api")

            ' SituacaoTributaria is joined under two aliases, once on NumSTPis_infe and once on
            ' NumSTCofins_infe, each matched to Num_st.
            negocio.Joins.Add("SituacaoTributaria", "SituacaoTributariaPis", DAL.JoinParameter.enumJoinType.LeftJoin, False)
            negocio.Joins("SituacaoTributariaPis").NumSTPis_infe.JoinColumn = "Num_st"

            negocio.Joins.Add("SituacaoTributaria", "SituacaoTributariaCofins", DAL.JoinParameter.enumJoinType.LeftJoin, False)
            negocio.Joins("SituacaoTributariaCofins").NumSTCofins_infe.JoinColumn = "Num_st"

            negocio.Joins.Add("AplicacaoProdInsumo", DAL.JoinParameter.enumJoinType.LeftJoin)
            negocio.Joins("AplicacaoProdInsumo").NumApi_infe.JoinColumn = "Num_api"

            negocio.Where.EmpresaNfe_infe.Value = CodigoEmpresa
            negocio.Where.Num_infe.Value = NumeroNF
            negocio.Query.AddOrderBy("Item_Infe", DAL.WhereParameter.Dir.ASC)
            ' "AND" combines the two Where values, so only rows matching both the company and the
            ' invoice number are loaded.
            negocio.Query.Load("AND")

            Return negocio.DefaultView

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds a new info object from this item's values rather than returning itself. Key fields,
    ''' quantities and amounts are copied as they are, while optional fields are written as column
    ''' nulls when they are unset, so an empty CFOP string, for instance, ends up null in the copy.
    ''' </summary>
    Public Function PreencherInfo() As UAU.Repositorio.ItensNotaFiscalEntInfo

        Dim dados As New UAU.Repositorio.ItensNotaFiscalEntInfo

        Try

            dados.EmpresaNfe_infe = Me.EmpresaNfe_infe
            dados.Item_Infe = Me.Item_Infe
            dados.Valor_Infe = Me.Valor_Infe
            dados.Num_infe = Me.Num_infe

            If String.IsNullOrEmpty(Me.NumServ_infe) Then
                dados.SetColumnNull(dados.ColumnNames.NumServ_infe)
            Else
                dados.NumServ_infe = Me.NumServ_infe
            End If

            If String.IsNullOrEmpty(Me.DescrServ_infe) Then
                dados.SetColumnNull(dados.ColumnNames.DescrServ_infe)
            Else
                dados.DescrServ_infe = Me.DescrServ_infe
            End If

            If String.IsNullOrEmpty(Me.Unid_infe) Then
                dados.SetColumnNull(dados.ColumnNames.Unid_infe)
            Else
                dados.Unid_infe = Me.Unid_infe
            End If

            dados.Qtde_infe = Me.Qtde_infe
            dados.ValUnit_infe = Me.ValUnit_infe
            dados.CalcImposto_infe = Me.CalcImposto_infe

            If String.IsNullOrEmpty(Me.CFOP_infe) Then
                dados.SetColumnNull(dados.ColumnNames.CFOP_infe)
            Else
                dados.CFOP_infe = Me.CFOP_infe
            End If

            dados.Tipo_infe = Me.Tipo_infe

            ' Numeric columns are tested through IsColumnNullBase, which reads the base type's
            ' private backing field instead of the public property, and only a field holding
            ' Nothing counts as null.
            If IsColumnNullBase(MyBase.ColumnNames.NumSTPis_infe) Then
                dados.SetColumnNull(dados.ColumnNames.NumSTPis_infe)
            Else
                dados.NumSTPis_infe = Me.NumSTPis_infe
            End If

            If IsColumnNullBase(MyBase.ColumnNames.NumSTCofins_infe) Then
                dados.SetColumnNull(dados.ColumnNames.NumSTCofins_infe)
            Else
                dados.NumSTCofins_infe = Me.NumSTCofins_infe
            End If

            dados.ValBasePisCredito_infe = Me.ValBasePisCredito_infe
            dados.PorcPisCredito_infe = Me.PorcPisCredito_infe
            dados.ValPisCredito_infe = Me.ValPisCredito_infe
            dados.ValBaseCofinsCredito_infe = Me.ValBaseCofinsCredito_infe
            dados.PorcCofinsCredito_infe = Me.PorcCofinsCredito_infe
            dados.ValCofinsCredito_infe = Me.ValCofinsCredito_infe

            If String.IsNullOrEmpty(Me.NaturezaCredito_infe) Then
                dados.SetColumnNull(dados.ColumnNames.NaturezaCredito_infe)
            Else
                dados.NaturezaCredito_infe = Me.NaturezaCredito_infe
            End If

            If String.IsNullOrEmpty(Me.STPis_infe) Then
                dados.SetColumnNull(dados.ColumnNames.STPis_infe)
            Else
                dados.STPis_infe = Me.STPis_infe
            End If

            If String.IsNullOrEmpty(Me.STCofins_infe) Then
                dados.SetColumnNull(dados.ColumnNames.STCofins_infe)
            Else
                dados.STCofins_infe = Me.STCofins_infe
            End If

            ' The application number and the three plan fields follow the same rule as the status
            ' numbers above.
            If IsColumnNullBase(MyBase.ColumnNames.NumApi_infe) Then
                dados.SetColumnNull(dados.ColumnNames.NumApi_infe)
            Else
                dados.NumApi_infe = Me.NumApi_infe
            End If

            If IsColumnNullBase(MyBase.ColumnNames.NumMscPlc_infe) Then
                dados.SetColumnNull(dados.ColumnNames.NumMscPlc_infe)
            Else
                dados.NumMscPlc_infe = Me.NumMscPlc_infe
            End If

            If IsColumnNullBase(MyBase.ColumnNames.AnoPlc_infe) Then
                dados.SetColumnNull(dados.ColumnNames.AnoPlc_infe)
            Else
                dados.AnoPlc_infe = Me.AnoPlc_infe
            End If

            If IsColumnNullBase(MyBase.ColumnNames.ContaPlc_infe) Then
                dados.SetColumnNull(dados.ColumnNames.ContaPlc_infe)
            Else
                dados.ContaPlc_infe = Me.ContaPlc_infe
            End If

            Return dados

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Excluir"

    ''' <summary>
    ''' Loads the stored row by company, item and invoice number and deletes that row through the
    ''' repository; when no row has the key, nothing is deleted and no error is raised.
    ''' </summary>
    Public Sub Excluir()

        Dim negocio As New UAU.Repositorio.ItensNotaFiscalEnt

        Dim itensNotasFiscaisEnt As New UAU.Repositorio.ItensNotaFiscalEntInfo
        Try

            If negocio.LoadByPrimaryKey(Me.EmpresaNfe_infe, Me.Item_Infe, Me.Num_infe) Then

                itensNotasFiscaisEnt = negocio.GetInfoData
                negocio.Delete(itensNotasFiscaisEnt)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes all items of the invoice identified by this object's company and invoice number in
    ''' one statement, whatever Item_Infe holds; the two numbers are concatenated into the SQL text.
    ''' </summary>
    Public Sub ExcluirPorChaveDaNota()

        Dim negocio As New UAU.Repositorio.ItensNotaFiscalEnt
        Dim sql As New Text.StringBuilder
        Try

            sql.AppendLine("DELETE FROM ItensNotaFiscalEnt")
            sql.AppendLine(" WHERE EmpresaNfe_infe = " & Me.EmpresaNfe_infe)
            sql.AppendLine(" AND Num_infe = " & Me.Num_infe)

            negocio.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same deletion, but for the company and invoice passed in; AppendFormat adds no line break,
    ''' so for company 1 and invoice 250 the second line reads " WHERE EmpresaNfe_infe = 1 AND
    ''' Num_infe = 250".
    ''' </summary>
    Public Sub ExcluirPorChaveDaNota(CodigoEmpresa As Integer, NumeroNota As Integer)

        Dim negocio As New UAU.Repositorio.ItensNotaFiscalEnt
        Dim sql As New Text.StringBuilder
        Try

            sql.AppendLine("DELETE FROM ItensNotaFiscalEnt")
            sql.AppendFormat(" WHERE EmpresaNfe_infe = {0}", CodigoEmpresa)
            sql.AppendFormat(" AND Num_infe = {0}", NumeroNota)

            negocio.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Finds the private field named "_" plus columnName on the base type of the object's runtime
    ''' type and writes into it directly. If no such field exists, GetField returns Nothing and the
    ''' next line throws a NullReferenceException.
    ''' </summary>
    Public Sub SetColumnNullBase(ByVal columnName As String)
        'não é possivel chamar o setcolumnnull da mybase para forçar o enter a proxima coluna
        Dim _Columns As System.Reflection.FieldInfo

        _Columns = MyBase.GetType().BaseType().GetField("_" & columnName, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)

        If _Columns.FieldType.Name = ("Int64") Then
            ' A Long cannot hold Nothing; CLng(Nothing) yields 0, so an Int64 field is set to 0
            ' instead.
            _Columns.SetValue(Me, CLng(Nothing))
        Else
            _Columns.SetValue(Me, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the base type's private field "_" plus columnName holds Nothing. A
    ''' plain value-type field is boxed when read and is never Nothing, so for such a field the
    ''' result is always False.
    ''' </summary>
    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean

        Dim valor As Object
        valor = MyBase.GetType().BaseType().GetField("_" & columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Me)

        If IsNothing(valor) = True Then
            Return True
        Else
            Return False
        End If

    End Function

#Region "Validações"

    ''' <summary>
    ''' Starts with Sucesso True; each failed check adds a message and sets Sucesso to False, and no
    ''' check stops the others, so the returned result can carry several messages at once. especieNF
    ''' decides whether status codes are required, and the two UF values are passed only to the CFOP
    ''' check.
    ''' </summary>
    Public Function Validar(especieNF As String, UFLancamento As String, UFFornecedor As String) As UAU.Comp.ResultadoExecucao

        Dim result As New UAU.Comp.ResultadoExecucao
        Dim valid As New UAU.Fiscal.Validacoes.ValidacoesNotaFiscal
        Dim cfop As New GerCFOP

        Try

            result.Sucesso = True

            Dim valorMaxNumerico As Double = "999999999999,99"

            'Código do serviço
            If Not valid.FoiInformadoItemDaNota(Me.NumServ_infe) Then
                result.AddMensagem("Informe o código do serviço.")
                result.Sucesso = False
            Else

                ' Replaces the whole result with the one ValidarCodigo returns, so the code check
                ' decides Sucesso here; on failure a message naming the rejected code is added.
                result = UAU.Comp.MetodosGerais.ValidarCodigo(Me.NumServ_infe, False, "", False)

                If Not result.Sucesso Then
                    result.AddMensagem("O código do serviço [" & Me.NumServ_infe & "] informado é inválido.")
                End If

            End If

            'Quantidade
            If Not valid.QuantidadeMenorOuIgualZero(Me.Qtde_infe) Then
                result.AddMensagem("A quantidade deve ser informada para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            'Valor Unitario
            If Not valid.ValorUnitarioMenorOuIgualZero(Me.ValUnit_infe) Then
                result.AddMensagem("O valor unitário deve ser informado para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            'Valor Total
            If Not valid.ValorTotalMenorOuIgualZero(Me.Valor_Infe) Then
                result.AddMensagem("O valor total deve ser informado para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            'Imposto deverá ser calculado
            If String.IsNullOrEmpty(Me.CalcImposto_infe) Then
                result.AddMensagem("Informe o valor do item deverá ser calculado para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            'CFOP
            If valid.FoiInformadoCFOP(Me.CFOP_infe) Then
                ' A CFOP is checked only when one was informed, so a blank CFOP adds no message;
                ' the CFOP result is merged into this one through AddResultado.
                result.AddResultado(cfop.ValidarCFOPNotaFiscal(GerCFOP.EnumTipoCFOP.Entrada, Me.CFOP_infe, UFLancamento, UFFornecedor), True)
            End If

            'ST Pis e ST Cofins devem ser iformados para certos tipos de NF
            Select Case especieNF

                ' Only species NF, CT and CF require the PIS and COFINS status codes; any other
                ' species, an empty one included, skips both checks.
                Case "NF", "CT", "CF"
                    If Not valid.FoiInformadoSituacaoTributaria(Me.STPis_infe) Then
                        result.AddMensagem("O código da situação tributária PIS deve ser informado para o serviço [" & Me.NumServ_infe & "]")
                        result.Sucesso = False
                    End If

                    If Not valid.FoiInformadoSituacaoTributaria(Me.STCofins_infe) Then
                        result.AddMensagem("O código da situação tributária COFINS deve ser informado para o serviço [" & Me.NumServ_infe & "]")
                        result.Sucesso = False
                    End If

            End Select

            'Tipo de item
            If Not valid.FoiInformadoTipoItem(Me.Tipo_infe) Then
                result.AddMensagem("O tipo de item deve ser informado para o serviço [" & Me.NumServ_infe & "]")
                ' The second message tells the user where the item type is taken from, so both
                ' lines appear together when the type is missing.
                result.AddMensagem("[Verificar o campo tipo item no cadastro de aplicação fiscal do insumo/composição do processo]")
                result.Sucesso = False
            End If

            'BC PIS referente ao crédito
            If Not valid.FoiInformadoValorOuPercentualBase(Me.ValBasePisCredito_infe) Then
                result.AddMensagem("O valor da base de cálculo do PIS referente ao crédito do imposto deve ser informado para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            ' Compares the PIS credit base with the item's total value; the COFINS credit base is
            ' compared in the same way further down, and each can fail on its own.
            If valid.ValorBaseMaiorQueValorTotal(ValBasePisCredito_infe, Valor_Infe) Then
                result.AddMensagem("O valor base de cálculo do PIS referente ao crédito não pode ser maior que o valor total para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            'PIS referente ao crédito
            If Not valid.FoiInformadoValorOuPercentualBase(Me.PorcPisCredito_infe) Then
                result.AddMensagem("Informe a % do PIS referente ao crédito do imposto para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            ' The PIS rate and the PIS amount are checked separately, so a missing rate and a
            ' missing amount produce two distinct messages.
            If Not valid.FoiInformadoValorOuPercentualBase(Me.ValPisCredito_infe) Then
                result.AddMensagem("Informe o valor do campo PIS referente ao crédito do imposto para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            'BC COFINS referente ao crédito
            If Not valid.FoiInformadoValorOuPercentualBase(Me.ValBaseCofinsCredito_infe) Then
                result.AddMensagem("O valor da base de cálculo do COFINS referente ao crédito do imposto deve ser informado para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            If valid.ValorBaseMaiorQueValorTotal(ValBaseCofinsCredito_infe, Valor_Infe) Then
                result.AddMensagem("O valor base de cálculo do COFINS referente ao crédito não pode ser maior que o valor total para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            'COFINS referente ao crédito
            If Not valid.FoiInformadoValorOuPercentualBase(Me.PorcCofinsCredito_infe) Then
                result.AddMensagem("Informe a % do COFINS referente ao crédito do imposto para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            ' The COFINS rate and amount follow the same pattern as PIS, and all messages gathered
            ' above are returned together in the one result.
            If Not valid.FoiInformadoValorOuPercentualBase(Me.ValCofinsCredito_infe) Then
                result.AddMensagem("Informe o valor do campo COFINS referente ao crédito do imposto para o serviço [" & Me.NumServ_infe & "]")
                result.Sucesso = False
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
End Namespace
