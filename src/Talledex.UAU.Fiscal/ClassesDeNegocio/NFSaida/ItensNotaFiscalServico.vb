' Manages the service items of an outgoing invoice, working on the item's own fields inherited
' from ItensNotaFiscalInfo. Items are read and deleted in bulk by company and invoice number, or
' deleted singly by the full key. PreencherInfo copies the item into a new info object, turning
' empty strings and unassigned numeric fields into column nulls; it relies on IsColumnNullBase for
' the numeric fields. IsColumnNullBase and SetColumnNullBase reach the base class's private
' backing fields by reflection, using the "_" + column name convention. Validar checks a whole
' list of items and collects every failure into one ResultadoExecucao instead of stopping at the
' first.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Validacoes

Namespace ClassesDeNegocio.NFSaida
    ''' <summary>
    ''' Classe de negócio para manipulação dos itens da nota fiscal de saída
    ''' </summary>
    Public Class ItensNotaFiscalServico
        Inherits ItensNotaFiscalInfo

#Region "Buscar"

        ''' <summary>
        ''' Loads every item of one invoice for one company, ordered by Num_inf so items come back
        ''' in item-number order. The LEFT JOINs keep items that have no PIS/COFINS situation or no
        ''' application; for those items the joined description columns are null.
        ''' </summary>
        Public Function BuscarItensNotaFiscalServico(codigoEmpresa As Integer, numeroNF As Integer) As ItensNotaFiscal
            Dim itensNotaFiscal As ItensNotaFiscal = New ItensNotaFiscal
            Try
                ' SituacaoTributaria is joined twice under two aliases, so the PIS and COFINS
                ' descriptions come from the same table as separate columns, DescricaoPis_st and
                ' DescricaoCofins_st.
                Dim sql As String = String.Format(" SELECT 
                            ItensNotaFiscal.EmpresaNf_inf, ItensNotaFiscal.Num_inf,
                            ItensNotaFiscal.Unid_inf, ItensNotaFiscal.Qtde_inf,
                            ItensNotaFiscal.Desc_inf, ItensNotaFiscal.NumNf_inf,
                            ItensNotaFiscal.NumServ_inf, ItensNotaFiscal.DescrServ_inf,
                            ItensNotaFiscal.ValTotServ_inf, ItensNotaFiscal.CalcImposto_inf,
                            ItensNotaFiscal.CFOP_inf, ItensNotaFiscal.ValUnit_inf,
                            ItensNotaFiscal.Tipo_inf, ItensNotaFiscal.NumSTPis_inf,
                            ItensNotaFiscal.NumSTCofins_inf, ItensNotaFiscal.ValBasePisDebito_inf,
                            ItensNotaFiscal.PorcPisDebito_inf, ItensNotaFiscal.ValPisDebito_inf,
                            ItensNotaFiscal.ValBaseCofinsDebito_inf,
                            ItensNotaFiscal.PorcCofinsDebito_inf, ItensNotaFiscal.ValCofinsDebito_inf,
                            ItensNotaFiscal.STPis_inf, ItensNotaFiscal.STCofins_inf,
                            ItensNotaFiscal.ValDesconto_inf, ItensNotaFiscal.ValBaseCalculoISS_inf,
                            ItensNotaFiscal.PorcISS_inf, ItensNotaFiscal.ValISS_inf,
                            ItensNotaFiscal.PorcISSRetido_inf, ItensNotaFiscal.ValISSRetido_inf,
                            ItensNotaFiscal.NumApi_inf, ItensNotaFiscal.NumMscPlc_inf,
                            ItensNotaFiscal.AnoPlc_inf, ItensNotaFiscal.ContaPlc_inf,
                            SituacaoTributariaPis.Descricao_st AS DescricaoPis_st, 
                            SituacaoTributariaCofins.Descricao_st AS DescricaoCofins_st, 
                            AplicacaoProdInsumo.Num_api,
                            AplicacaoProdInsumo.Descr_api 
                        FROM ItensNotaFiscal 
                        LEFT JOIN SituacaoTributaria AS SituacaoTributariaPis 
                                ON ItensNotaFiscal.NumSTPis_inf = SituacaoTributariaPis.Num_st 
                        LEFT JOIN SituacaoTributaria AS SituacaoTributariaCofins 
                                ON ItensNotaFiscal.NumSTCofins_inf = SituacaoTributariaCofins.Num_st 
                        LEFT JOIN AplicacaoProdInsumo 
                                ON ItensNotaFiscal.NumApi_inf = AplicacaoProdInsumo.Num_api  
                        WHERE EmpresaNf_inf =  {0}
                                AND NumNf_inf =  {1}
                        ORDER BY Num_inf", codigoEmpresa, numeroNF)

                ' loadDefaultView runs the query into the collection itself, and that same object
                ' is what the caller receives.
                itensNotaFiscal.loadDefaultView(sql)

                Return itensNotaFiscal
            Catch ex As Exception
                ' Throw without an argument rethrows with the original stack trace intact, so this
                ' Try adds no handling of its own.
                Throw
            End Try
        End Function

#End Region

#Region "Preencher informacoes"

        ''' <summary>
        ''' Builds a new ItensNotaFiscalInfo from this item. The key fields and most amounts are
        ''' copied as they are. String columns that are Nothing or "" are stored as column nulls,
        ''' and nullable numeric columns are nulled when their private backing field holds Nothing.
        ''' For example, Unid_inf = "" never reaches the info as an empty string; it becomes a null
        ''' Unid_inf column.
        ''' </summary>
        Public Function PreencherInfo() As ItensNotaFiscalInfo
            Dim info As ItensNotaFiscalInfo = New ItensNotaFiscalInfo
            Try

                info.EmpresaNf_inf = Me.EmpresaNf_inf

                info.NumNf_inf = Me.NumNf_inf

                info.Num_inf = Me.Num_inf

                If String.IsNullOrEmpty(Me.Unid_inf) Then
                    info.SetColumnNull(info.ColumnNames.Unid_inf)
                Else
                    info.Unid_inf = Me.Unid_inf
                End If

                ' The quantity is tested on the private backing field through IsColumnNullBase,
                ' not through the property, so a value that was never assigned maps to a null
                ' column.
                If IsColumnNullBase(Me.ColumnNames.Qtde_inf) Then
                    info.SetColumnNull(info.ColumnNames.Qtde_inf)
                Else
                    info.Qtde_inf = Me.Qtde_inf
                End If

                If String.IsNullOrEmpty(Me.Desc_inf) Then
                    info.SetColumnNull(info.ColumnNames.Desc_inf)
                Else
                    info.Desc_inf = Me.Desc_inf
                End If

                If String.IsNullOrEmpty(Me.NumServ_inf) Then
                    info.SetColumnNull(info.ColumnNames.NumServ_inf)
                Else
                    info.NumServ_inf = Me.NumServ_inf
                End If

                If String.IsNullOrEmpty(Me.DescrServ_inf) Then
                    info.SetColumnNull(info.ColumnNames.DescrServ_inf)
                Else
                    info.DescrServ_inf = Me.DescrServ_inf
                End If

                ' Unlike the guarded columns, the total and the tax-calculation flag are assigned
                ' unconditionally, whatever they hold.
                info.ValTotServ_inf = Me.ValTotServ_inf

                info.CalcImposto_inf = Me.CalcImposto_inf

                If String.IsNullOrEmpty(Me.CFOP_inf) Then
                    info.SetColumnNull(info.ColumnNames.CFOP_inf)
                Else
                    info.CFOP_inf = Me.CFOP_inf
                End If

                If IsColumnNullBase(Me.ColumnNames.ValUnit_inf) Then
                    info.SetColumnNull(info.ColumnNames.ValUnit_inf)
                Else
                    info.ValUnit_inf = Me.ValUnit_inf
                End If

                ' Tipo_inf is also copied without a null test; Validar is what requires it to be
                ' informed.
                info.Tipo_inf = Me.Tipo_inf

                If IsColumnNullBase(Me.ColumnNames.NumSTPis_inf) Then
                    info.SetColumnNull(info.ColumnNames.NumSTPis_inf)
                Else
                    info.NumSTPis_inf = Me.NumSTPis_inf
                End If

                If IsColumnNullBase(Me.ColumnNames.NumSTCofins_inf) Then
                    info.SetColumnNull(info.ColumnNames.NumSTCofins_inf)
                Else
                    info.NumSTCofins_inf = Me.NumSTCofins_inf
                End If

                ' The PIS and COFINS base, rate and value are copied as they are; Validar demands
                ' each of them to be informed.
                info.ValBasePisDebito_inf = Me.ValBasePisDebito_inf

                info.PorcPisDebito_inf = Me.PorcPisDebito_inf

                info.ValPisDebito_inf = Me.ValPisDebito_inf

                info.ValBaseCofinsDebito_inf = Me.ValBaseCofinsDebito_inf

                info.PorcCofinsDebito_inf = Me.PorcCofinsDebito_inf

                info.ValCofinsDebito_inf = Me.ValCofinsDebito_inf

                If String.IsNullOrEmpty(Me.STPis_inf) Then
                    info.SetColumnNull(info.ColumnNames.STPis_inf)
                Else
                    info.STPis_inf = Me.STPis_inf
                End If

                If String.IsNullOrEmpty(Me.STCofins_inf) Then
                    info.SetColumnNull(info.ColumnNames.STCofins_inf)
                Else
                    info.STCofins_inf = Me.STCofins_inf
                End If

                ' The discount and the ISS fields, including the withheld ISS, are likewise copied
                ' without null handling.
                info.ValDesconto_inf = Me.ValDesconto_inf

                info.ValBaseCalculoISS_inf = Me.ValBaseCalculoISS_inf

                info.PorcISS_inf = Me.PorcISS_inf

                info.ValISS_inf = Me.ValISS_inf

                info.PorcISSRetido_inf = Me.PorcISSRetido_inf

                info.ValISSRetido_inf = Me.ValISSRetido_inf

                ' The application number and the three fields that follow go through the same
                ' backing-field null test as the quantity.
                If IsColumnNullBase(Me.ColumnNames.NumApi_inf) Then
                    info.SetColumnNull(info.ColumnNames.NumApi_inf)
                Else
                    info.NumApi_inf = Me.NumApi_inf
                End If

                If IsColumnNullBase(Me.ColumnNames.NumMscPlc_inf) Then
                    info.SetColumnNull(info.ColumnNames.NumMscPlc_inf)
                Else
                    info.NumMscPlc_inf = Me.NumMscPlc_inf
                End If

                If IsColumnNullBase(Me.ColumnNames.AnoPlc_inf) Then
                    info.SetColumnNull(info.ColumnNames.AnoPlc_inf)
                Else
                    info.AnoPlc_inf = Me.AnoPlc_inf
                End If

                If String.IsNullOrEmpty(Me.ContaPlc_inf) Then
                    info.SetColumnNull(info.ColumnNames.ContaPlc_inf)
                Else
                    info.ContaPlc_inf = Me.ContaPlc_inf
                End If

                Return info
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region "Excluir"

        ''' <summary>
        ''' Deletes only this single item, identified by company, item number and invoice number. If
        ''' LoadByPrimaryKey finds no row, nothing is deleted and no error is raised. CType to Short
        ''' raises OverflowException when NumNf_inf is outside the Short range.
        ''' </summary>
        Public Sub ExcluirItensNotaFiscalPorChave()
            Dim colItensNotaFiscal As ItensNotaFiscal = New ItensNotaFiscal
            Dim info As ItensNotaFiscalInfo = New ItensNotaFiscalInfo

            Try
                ' The key arguments are in this order: company, item number, invoice number.
                If colItensNotaFiscal.LoadByPrimaryKey(Me.EmpresaNf_inf, CType(Me.Num_inf, Integer), CType(Me.NumNf_inf, Short)) Then
                    colItensNotaFiscal.Delete(info)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Removes all items of the given invoice with a single DELETE. An ItensNotaFiscalProduto
        ''' instance serves only as the executor for the SQL text. When no row matches, the
        ''' statement simply affects nothing.
        ''' </summary>
        Public Sub ExcluirPorChaveDaNota(ByVal CodigoEmpresa As Integer, ByVal NumeroNota As Integer)
            Dim NotaFiscal As New ItensNotaFiscalProduto
            Dim sql As New StringBuilder
            Try

                sql.Append("DELETE FROM ItensNotaFiscal ")
                sql.AppendFormat(" WHERE EmpresaNf_inf = {0}", CodigoEmpresa)
                sql.AppendFormat(" AND NumNf_inf = {0}", NumeroNota)
                NotaFiscal.ExecuteSql(sql.ToString())
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Uses this item's own company and invoice number, so it removes every item of the invoice
        ''' this item belongs to, not just this one.
        ''' </summary>
        Public Sub ExcluirPorChaveDaNota()
            Dim NotaFiscal As New ItensNotaFiscalProduto
            Dim sql As New StringBuilder
            Try


                sql.Append("DELETE FROM ItensNotaFiscal ")
                sql.AppendFormat(" WHERE EmpresaNf_inf = {0}", EmpresaNf_inf)
                sql.AppendFormat(" AND NumNf_inf = {0}", NumNf_inf)
                NotaFiscal.ExecuteSql(sql.ToString())
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Same effect as ExcluirPorChaveDaNota with arguments. The statement is built by string
        ''' interpolation and executed through an ItensNotaFiscal instance.
        ''' </summary>
        Public Sub ExcluirItensNotaFiscalPorEmpresaENumeroNF(codigoEmpresa As Integer, numero As Integer)
            Dim itens As New ItensNotaFiscal
            Dim sql As StringBuilder = New StringBuilder

            Try
                sql.Append($"
                            DELETE FROM ItensNotaFiscal
                            WHERE EmpresaNf_inf = {codigoEmpresa}
                            AND NumNf_inf = {numero}
                          ")

                itens.ExecuteSql(sql.ToString())
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Parameterless variant that takes company and invoice number from this item. It deletes
        ''' all items of that invoice.
        ''' </summary>
        Public Sub ExcluirItensNotaFiscalPorEmpresaENumeroNF()
            Dim itens As New ItensNotaFiscal
            Dim sql As StringBuilder = New StringBuilder

            Try
                sql.Append($"
                            DELETE FROM ItensNotaFiscal
                            WHERE EmpresaNf_inf = {EmpresaNf_inf}
                            AND NumNF_inf = {NumNf_inf}
                          ")

                itens.ExecuteSql(sql.ToString())
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "Campo Nulo"

        ''' <summary>
        ''' Looks up a private instance field named "_" + columnName one level above the runtime
        ''' type; for "Qtde_inf" that is "_Qtde_inf" on ItensNotaFiscalInfo. It returns True when
        ''' that field holds Nothing. If no field has that name, GetField returns Nothing and the
        ''' GetValue call throws NullReferenceException. Because the type comes from Me.GetType(),
        ''' calling this on a subclass looks one level above that subclass instead.
        ''' </summary>
        Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
            Dim reflexapropriedade = Me.GetType().BaseType().GetField("_" + columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Return If(IsNothing(reflexapropriedade.GetValue(Me)) = True, True, False)
        End Function

#End Region

#Region "Validacao"

        ''' <summary>
        ''' Checks every item in nFItens and uses none of this instance's own fields. Sucesso starts
        ''' True and any failed rule sets it False, while the messages pile up across all items, so
        ''' one result lists every problem. An empty list returns success with no messages. A list
        ''' that is Nothing makes the For Each throw NullReferenceException.
        ''' </summary>
        Public Function Validar(nfSaida As NotaFiscalSaida, nFItens As List(Of ItensNotaFiscalServico), UFEmpresaEscrituracao As String, UFDestinatario As String) As ResultadoExecucao
            Dim resultadoValidacao As ResultadoExecucao = New ResultadoExecucao
            Dim _validacoesNotaFiscal As ValidacoesNotaFiscal = New ValidacoesNotaFiscal()
            Dim _cfop As GerCFOP = New GerCFOP

            Try
                resultadoValidacao.Sucesso = True

                For Each itemNF As ItensNotaFiscalServico In nFItens

                    'código do serviço
                    If Not _validacoesNotaFiscal.FoiInformadoItemDaNota(itemNF.NumServ_inf) Then
                        resultadoValidacao.AddMensagem("Informe o código do serviço.")
                        resultadoValidacao.Sucesso = False
                    Else
                        ' When a code is present, its format is checked by
                        ' MetodosGerais.ValidarCodigo. On failure, that result's messages are
                        ' merged in, followed by one message naming the rejected code.
                        Dim resultadoCodigo As ResultadoExecucao = MetodosGerais.ValidarCodigo(itemNF.NumServ_inf, False, "", False)
                        If Not resultadoCodigo.Sucesso Then
                            resultadoValidacao.AddResultado(resultadoCodigo, True)
                            resultadoValidacao.AddMensagem($"O código do serviço {itemNF.NumServ_inf} informado é inválido.")
                            resultadoValidacao.Sucesso = False
                        End If
                    End If

                    'quantidade 
                    If Not _validacoesNotaFiscal.QuantidadeMenorOuIgualZero(itemNF.Qtde_inf) Then
                        ' Every per-item message names the item by NumServ_inf, so an item with no
                        ' service code yields messages with a blank reference.
                        resultadoValidacao.AddMensagem($"A quantidade deve ser informada para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'unitario
                    If Not _validacoesNotaFiscal.ValorUnitarioMenorOuIgualZero(itemNF.ValUnit_inf) Then
                        resultadoValidacao.AddMensagem($"O valor unitário deve ser informado para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'total
                    If Not _validacoesNotaFiscal.ValorTotalMenorOuIgualZero(itemNF.ValTotServ_inf) Then
                        resultadoValidacao.AddMensagem($"O valor total deve ser informado para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'se calcula imposto
                    If String.IsNullOrEmpty(itemNF.CalcImposto_inf) Then
                        resultadoValidacao.AddMensagem($"Informe se o valor do item deverá ser calculado para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'cfop
                    'verifica se foi informado o CFOP
                    If _validacoesNotaFiscal.FoiInformadoCFOP(itemNF.CFOP_inf) Then
                        resultadoValidacao.AddResultado(_cfop.ValidarCFOPNotaFiscal(GerCFOP.EnumTipoCFOP.Saida, itemNF.CFOP_inf, UFEmpresaEscrituracao, UFDestinatario), True)
                    End If

                    ' Valida situações tributárias apenas para modelos que utilizam PIS/COFINS
                    Select Case nfSaida.xw.Especie_nf
                        Case "NF", "CT"
                            'situação tributária PIS
                            If Not _validacoesNotaFiscal.FoiInformadoSituacaoTributaria(itemNF.STPis_inf) Then
                                resultadoValidacao.AddMensagem($"O código da situação tributária PIS deve ser informado para o serviço {itemNF.NumServ_inf} ")
                                resultadoValidacao.Sucesso = False
                            End If

                            'situação tributária COFINS
                            If Not _validacoesNotaFiscal.FoiInformadoSituacaoTributaria(itemNF.STCofins_inf) Then
                                resultadoValidacao.AddMensagem($"O código da situação tributária COFINS deve ser informado para o serviço {itemNF.NumServ_inf} ")
                                resultadoValidacao.Sucesso = False
                            End If
                    End Select

                    ' A missing item type produces two messages, the second pointing to the fiscal
                    ' application record that supplies this field.
                    If Not _validacoesNotaFiscal.FoiInformadoTipoItem(itemNF.Tipo_inf) Then
                        resultadoValidacao.AddMensagem($"O tipo de item deve ser informado para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.AddMensagem($"[Verificar o campo tipo item no cadastro de aplicação fiscal do produto informado no produto da venda]")
                        resultadoValidacao.Sucesso = False
                    End If

#Region "PIS"

                    'valor base pis
                    If Not _validacoesNotaFiscal.FoiInformadoValorOuPercentualBase(itemNF.ValBasePisDebito_inf) Then
                        resultadoValidacao.AddMensagem($"O valor da base de cálculo do PIS referente ao débito do imposto deve ser informado para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'verifica se valor base é maior que valor total
                    If _validacoesNotaFiscal.ValorBaseMaiorQueValorTotal(itemNF.ValBasePisDebito_inf, itemNF.ValTotServ_inf) Then
                        resultadoValidacao.AddMensagem($"O valor base de cálculo do PIS referente ao débito não pode ser maior que o valor total para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'porcentagem pis
                    If Not _validacoesNotaFiscal.FoiInformadoValorOuPercentualBase(itemNF.PorcPisDebito_inf) Then
                        resultadoValidacao.AddMensagem($"Informe a % do PIS referente ao débito do imposto para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'valor pis
                    If Not _validacoesNotaFiscal.FoiInformadoValorOuPercentualBase(itemNF.ValPisDebito_inf) Then
                        resultadoValidacao.AddMensagem($"Informe o valor do campo PIS referente ao débito do imposto para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If
#End Region

#Region "Cofins"

                    'valor base cofins
                    If Not _validacoesNotaFiscal.FoiInformadoValorOuPercentualBase(itemNF.ValBaseCofinsDebito_inf) Then
                        resultadoValidacao.AddMensagem($"O valor da base de cálculo do COFINS referente ao DÉBITO do imposto deve ser informado para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'verifica se valor base é maior que valor total
                    If _validacoesNotaFiscal.ValorBaseMaiorQueValorTotal(itemNF.ValBaseCofinsDebito_inf, itemNF.ValTotServ_inf) Then
                        resultadoValidacao.AddMensagem($"O valor base de cálculo do COFINS referente ao débito não pode ser maior que o valor total para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'porcentagem cofins
                    If Not _validacoesNotaFiscal.FoiInformadoValorOuPercentualBase(itemNF.PorcCofinsDebito_inf) Then
                        resultadoValidacao.AddMensagem($"Informe a % do COFINS referente ao débito do imposto para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If

                    'valor cofins
                    If Not _validacoesNotaFiscal.FoiInformadoValorOuPercentualBase(itemNF.ValCofinsDebito_inf) Then
                        resultadoValidacao.AddMensagem($"Informe o valor do campo COFINS referente ao débito do imposto para o serviço {itemNF.NumServ_inf} ")
                        resultadoValidacao.Sucesso = False
                    End If
#End Region
                Next

                Return resultadoValidacao
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region "Coluna Nula"

        ''' <summary>
        ''' Write counterpart of IsColumnNullBase: it sets the backing field "_" + columnName on the
        ''' type above the runtime type to Nothing. It follows the same field lookup, so an unknown
        ''' column name also ends in NullReferenceException.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim reflexapropriedade = Me.GetType().BaseType().GetField("_" + columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

            reflexapropriedade.SetValue(Me, Nothing)
        End Sub

#End Region

    End Class
End Namespace
