' Loads, deletes, validates and copies the product or input items of an incoming fiscal note. The
' class inherits the item's column values from ItensNotaFiscalEntProdutoInfo, so every instance
' method reads them through Me. ItensNotaFiscalEntProduto is the data-access entity used for all
' database work: the search builds a joined, filtered query on it, single-item deletion loads a
' row by key and deletes it, and note-level deletion runs raw SQL through it. Validar checks the
' item against the note's species, emission and tax regime and returns every failure message at
' once. PreencherInfo copies the values into a new Info object and turns empty strings and null
' backing fields into null columns, using the reflection helpers to read those fields.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace ClassesDeNegocio.NFEntrada

    ''' <summary>
    ''' The base class supplies both the column properties and the private backing fields that
    ''' SetColumnNullBase and IsColumnNullBase reach by reflection, so those helpers depend on this
    ''' class inheriting the Info type directly.
    ''' </summary>
    Public Class ItensNotasFiscaisEntProduto
        Inherits ItensNotaFiscalEntProdutoInfo

#Region "Buscar dados dos itens da nota fiscal de entrada do tipo Produto/Insumo"

        ''' <summary>
        ''' Returns every item row of one note, identified by company and note number, in
        ''' item-number order, together with descriptive columns taken from the lookup tables joined
        ''' below. The result is the entity's DefaultView, handed back as a Recordset.
        ''' </summary>
        Public Function BuscarItensNotaFiscalEntProduto(ByVal empresa As Integer, ByVal numNF As Integer) As Recordset
            ' A fresh entity is created on each call, and it carries the result expressions, joins
            ' and filters that are added below.
            Dim itensNF As New ItensNotaFiscalEntProduto

            Try
                ' The first argument is a column qualified by a join alias defined further down,
                ' and the second is the name it takes in the result; this is how the three
                ' Descricao_st columns come out separately as DescricaoPis_st, DescricaoCofins_st
                ' and DescricaoIcms_st.
                itensNF.Query.AddResultExpression("SituacaoTributariaPis.Descricao_st", "DescricaoPis_st")
                itensNF.Query.AddResultExpression("SituacaoTributariaCofins.Descricao_st", "DescricaoCofins_st")
                itensNF.Query.AddResultExpression("SituacaoTributariaIcms.Descricao_st", "DescricaoIcms_st")
                ' These unqualified columns come from NaturezaOperacao and AplicacaoProdInsumo,
                ' which are each joined only once and need no alias.
                itensNF.Query.AddResultExpression("Descr_nop")
                itensNF.Query.AddResultExpression("Num_api")
                itensNF.Query.AddResultExpression("Descr_api")
                ' The IPI code contributes three result columns, STIPI, CodSTIPI and Descr_IPI,
                ' all read from the same SituacaoTributariaIPI alias.
                itensNF.Query.AddResultExpression("SituacaoTributariaIPI.Num_st", "STIPI")
                itensNF.Query.AddResultExpression("SituacaoTributariaIPI.Codigo_st", "CodSTIPI")
                itensNF.Query.AddResultExpression("SituacaoTributariaIPI.Descricao_st", "Descr_IPI")
                itensNF.Query.AddResultExpression("SituacaoTributariaSTCSOSN.Descricao_st", "STCSOSNDesc")
                itensNF.Query.AddResultExpression("SituacaoTributariaSTCBS.Descricao_st", "STCBSDesc")
                itensNF.Query.AddResultExpression("ClassifTrib.Descricao_ct", "CTCBSDesc")

                ' SituacaoTributaria is joined six times under distinct aliases, one for each
                ' tax-code column of the item (PIS, COFINS, ICMS, IPI, CSOSN, CBS). Every join is
                ' a left join, so an item whose code is null or has no match is still returned,
                ' and the matching description column comes back empty.
                itensNF.Joins.Add("SituacaoTributaria", "SituacaoTributariaPis", JoinParameter.enumJoinType.LeftJoin, False)
                ' JoinColumn pairs the item's NumSTPis_infep with Num_st of the aliased table;
                ' each join below follows the same pattern with its own item column.
                itensNF.Joins("SituacaoTributariaPis").NumSTPis_infep.JoinColumn = "Num_st"

                itensNF.Joins.Add("SituacaoTributaria", "SituacaoTributariaCofins", JoinParameter.enumJoinType.LeftJoin, False)
                itensNF.Joins("SituacaoTributariaCofins").NumSTCofins_infep.JoinColumn = "Num_st"

                itensNF.Joins.Add("SituacaoTributaria", "SituacaoTributariaIcms", JoinParameter.enumJoinType.LeftJoin, False)
                itensNF.Joins("SituacaoTributariaIcms").NumSTIcms_infep.JoinColumn = "Num_st"

                ' A join added without an alias is indexed in Joins by its table name, which is
                ' why the next line can look it up as "NaturezaOperacao".
                itensNF.Joins.Add("NaturezaOperacao", JoinParameter.enumJoinType.LeftJoin)
                itensNF.Joins("NaturezaOperacao").CodNatOper_infep.JoinColumn = "Codigo_nop"

                itensNF.Joins.Add("AplicacaoProdInsumo", JoinParameter.enumJoinType.LeftJoin)
                itensNF.Joins("AplicacaoProdInsumo").NumApi_infep.JoinColumn = "Num_api"

                itensNF.Joins.Add("SituacaoTributaria", "SituacaoTributariaIPI", JoinParameter.enumJoinType.LeftJoin, False)
                itensNF.Joins("SituacaoTributariaIPI").NumSTIpi_infep.JoinColumn = "Num_st"

                itensNF.Joins.Add("SituacaoTributaria", "SituacaoTributariaSTCSOSN", JoinParameter.enumJoinType.LeftJoin, False)
                itensNF.Joins("SituacaoTributariaSTCSOSN").NumCSOSN_infep.JoinColumn = "Num_st"

                itensNF.Joins.Add("SituacaoTributaria", "SituacaoTributariaSTCBS", JoinParameter.enumJoinType.LeftJoin, False)
                itensNF.Joins("SituacaoTributariaSTCBS").NumSTCBS_infep.JoinColumn = "Num_st"

                ' The classification table is matched on Num_ct through NumCTCBS_infep and
                ' supplies the CTCBSDesc column.
                itensNF.Joins.Add("ClassificacaoTributaria", "ClassifTrib", JoinParameter.enumJoinType.LeftJoin, False)
                itensNF.Joins("ClassifTrib").NumCTCBS_infep.JoinColumn = "Num_ct"

                ' Both parts of the note key are filtered, so items belonging to the same note
                ' number under another company are excluded; Load("AND") below combines these two
                ' conditions.
                itensNF.Where.Empresa_infep.Value = empresa
                itensNF.Where.NumNfe_infep.Value = numNF
                ' Ascending Num_infep returns the items in the order they were numbered on the
                ' note.
                itensNF.Query.AddOrderBy("Num_infep", WhereParameter.Dir.ASC)

                itensNF.Query.Load("AND")

                Return itensNF.DefaultView
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region "Excluir dados dos itens da nota fiscal de entrada do tipo Produto/Insumo"

        ''' <summary>
        ''' Deletes the single item that this instance's Empresa_infep, NumNfe_infep and Num_infep
        ''' identify, so those three properties must be set before the call.
        ''' </summary>
        Public Sub Excluir()
            Dim itensNotaFiscalEntProduto As New ItensNotaFiscalEntProduto
            Dim itensNotaFiscalEntProdutoInfo As New ItensNotaFiscalEntProdutoInfo
            Try
                ' LoadByPrimaryKey returns False when no row matches; the method then ends without
                ' deleting anything and without raising an error.
                If itensNotaFiscalEntProduto.LoadByPrimaryKey(Me.Empresa_infep, Me.NumNfe_infep, Me.Num_infep) Then
                    ' The Info passed to Delete is built from the row just read from the database,
                    ' not from this instance's other property values.
                    itensNotaFiscalEntProdutoInfo = itensNotaFiscalEntProduto.GetInfoData()

                    itensNotaFiscalEntProduto.Delete(itensNotaFiscalEntProdutoInfo)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes every item of the note given by this instance's Empresa_infep and NumNfe_infep;
        ''' Num_infep is ignored. For example, with company 3 and note 1520 the statement is "DELETE
        ''' FROM ItensNotaFiscalEntProduto WHERE Empresa_infep = 3 AND NumNfe_infep = 1520". Nothing
        ''' is loaded beforehand, so a note with no items runs the statement without error.
        ''' </summary>
        Public Sub ExcluirPorChaveDaNota()
            Dim itensNotaFiscalEntProduto As New ItensNotaFiscalEntProduto
            Dim instruction As New StringBuilder
            Try
                instruction.Append("DELETE FROM ItensNotaFiscalEntProduto")
                instruction.AppendFormat(" WHERE Empresa_infep = {0}", Me.Empresa_infep)
                instruction.AppendFormat(" AND NumNfe_infep = {0}", Me.NumNfe_infep)

                ' No parameter collection is passed, and adCmdText tells ADO that the command is
                ' plain SQL text, so the key values travel only inside the statement string built
                ' above.
                itensNotaFiscalEntProduto.ExecuteSql(instruction.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the same note-wide DELETE as the parameterless overload, but takes the company
        ''' and note number from its arguments, so it can be called on an instance whose key
        ''' properties were never filled.
        ''' </summary>
        Public Sub ExcluirPorChaveDaNota(ByVal CodigoEmpresa As Integer, ByVal NumeroNota As Integer)
            Dim itensNotaFiscalEntProduto As New ItensNotaFiscalEntProduto
            Dim instruction As New StringBuilder
            Try
                instruction.Append("DELETE FROM ItensNotaFiscalEntProduto")
                instruction.AppendFormat(" WHERE Empresa_infep = {0}", CodigoEmpresa)
                instruction.AppendFormat(" AND NumNfe_infep = {0}", NumeroNota)

                itensNotaFiscalEntProduto.ExecuteSql(instruction.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region


        ''' <summary>
        ''' Sobrepoe o metodo MyBase.SetColumnNull, permitindo definir o valor de propriedades
        ''' do objeto da classe 'ItensNotaFiscalEntProduto' como nulo, mesmo que a propriedade
        ''' herdada tenha sido sobreposta.
        ''' </summary>
        ''' <param name="columnName">Nome da coluna a ser definida null</param>
        ''' <remarks>Data: 08/09/2014</remarks>
        Public Shadows Sub SetColumnNullBase(ByVal columnName As String)

            ' MyBase.GetType() still returns the runtime type, and BaseType of that type, for an
            ' instance of this class, is ItensNotaFiscalEntProdutoInfo. The private instance field
            ' is looked up as "_" plus the column name, for example NumSTPis_infep becomes
            ' _NumSTPis_infep. If no such field exists, fieldInfo is Nothing and the next line
            ' raises NullReferenceException.
            Dim fieldInfo As System.Reflection.FieldInfo = MyBase.GetType().BaseType().GetField("_" & columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

            ' CLng(Nothing) is 0, so an Int64 backing field is set to 0 rather than to a null
            ' value; fields of any other type receive Nothing.
            If fieldInfo.FieldType.Name = "Int64" Then
                fieldInfo.SetValue(Me, CLng(Nothing))
            Else
                fieldInfo.SetValue(Me, Nothing)
            End If
        End Sub


        ''' <summary>
        ''' Sobrepoe o metodo MyBase.IsColumnNull, permitindo verificar se o valor de propriedades
        ''' do objeto da classe 'ItensNotaFiscalEntProduto' e nulo, mesmo que a propriedade
        ''' herdada tenha sido sobreposta.
        ''' </summary>
        ''' <param name="columnName">Nome da coluna a ser verificada</param>
        ''' <returns>Retorna True se o valor da propriedade for null</returns>
        ''' <remarks>Data: 08/09/2014</remarks>
        Public Shadows Function IsColumnNullBase(ByVal columnName As String) As Boolean
            ' Uses the same reflection lookup as SetColumnNullBase and reads the backing field
            ' itself rather than the property. The result is True only when the stored value is
            ' Nothing. A non-nullable value-type field is boxed into an object and so is never
            ' Nothing, which means it reports False, including an Int64 field zeroed by
            ' SetColumnNullBase. A Nullable field with no value boxes to Nothing and reports True.
            ' A column name without a matching field raises NullReferenceException.
            If IsNothing(MyBase.GetType().BaseType().GetField("_" & columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Checks this item and returns a ResultadoExecucao carrying one message per failed rule.
        ''' The note context arrives as arguments: especieNF, emissaoPropria, regimeTributario and
        ''' optanteSimplesNacional choose which extra fields are required, and the two UF arguments
        ''' are used only in the CFOP validation at the end.
        ''' </summary>
        Public Function Validar(ByVal especieNF As String, ByVal UFLancamento As String, ByVal UFFornecedor As String, ByVal emissaoPropria As Boolean, ByVal optanteSimplesNacional As Boolean, ByVal regimeTributario As Byte) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim validacoesNF As New ValidacoesNotaFiscal
            Dim cfopBs As New GerCFOP
            Dim ncmBs As New GerNCM

            Try
                ' Sucesso starts as True, and every failed check adds a message and sets it to
                ' False. There is no early return, so the caller receives all the problems with
                ' the item together rather than only the first one.
                resultado.Sucesso = True

                If Not validacoesNF.FoiInformadoItemDaNota(Me.NumProd_infep) Then
                    resultado.AddMensagem("O documento fiscal deverá conter pelo menos um item de produto.")
                    resultado.Sucesso = False
                End If

                ' In this check and in each one that follows, the message is added when the helper
                ' returns False; the wording of the message, which quotes NumProd_infep, is what
                ' the user sees for that field.
                If Not validacoesNF.QuantidadeMenorOuIgualZero(Me.Qtde_infep) Then
                    resultado.AddMensagem("O valor do campo Quantidade deverá ser maior que zero para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.ValorUnitarioMenorOuIgualZero(Me.ValUnit_infep) Then
                    resultado.AddMensagem("O valor do campo Valor Unitário deverá ser maior que zero para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                ' FoiInformadoValorOuPercentualBase is reused for many numeric fields across the
                ' discount, IPI, ICMS, substitution and PIS/COFINS credit groups, so changing that
                ' helper affects all of these checks at once.
                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.PorcDescProd_infep) Then
                    resultado.AddMensagem("O valor do campo % de Desconto deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.ValorTotalMenorOuIgualZero(Me.ValTotProd_infep) Then
                    resultado.AddMensagem("O valor do campo Valor Total deverá ser maior que zero para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.PorcReducIPI_infep) Then
                    resultado.AddMensagem("O valor do campo % de Redução da Base de IPI deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValBaseIPI_infep) Then
                    resultado.AddMensagem("O valor do campo % Base do IPI deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.PorcIPI_Infep) Then
                    resultado.AddMensagem("O valor do campo Aliqueo de IPI deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValIpi_infep) Then
                    resultado.AddMensagem("O valor do campo Valor do IPI deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoCreditarIPI(Me.CreditaIPI_infep) Then
                    resultado.AddMensagem("O valor do campo Credita IPI deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.IpiIncideICMS_infep) Then
                    resultado.AddMensagem("O valor do campo Incide ICMS IPI deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.PorcReduc_Infep) Then
                    resultado.AddMensagem("O valor do campo % de Redução da Base de ICMS deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValBaseIcms_Infep) Then
                    resultado.AddMensagem("O valor do campo Valor Base do ICMS deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                ' This check looks at the ICMS base and the ICMS rate together, which is separate
                ' from the individual checks on each of the two fields that surround it.
                If Not validacoesNF.FoiInformadoBaseEAliquota(Me.ValBaseIcms_Infep, Me.PorcICMS_Infep) Then
                    resultado.AddMensagem("Se existir base de ICMS deverá existir alíquota de ICMS para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.PorcICMS_Infep) Then
                    resultado.AddMensagem("O valor do campo % Base do ICMS deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValIcmsProd_infep) Then
                    resultado.AddMensagem("O valor do campo Valor do ICMS deverá ser maior que zero para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                ' The exempt and "other" amounts of ICMS and of IPI go through their own helper,
                ' FoiInformadoValorIsentoOutras, rather than the generic value check.
                If Not validacoesNF.FoiInformadoValorIsentoOutras(Me.ValIsenta_infep) Then
                    resultado.AddMensagem("O valor do campo Valor Isento ICMS deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorIsentoOutras(Me.ValOutras_infep) Then
                    resultado.AddMensagem("O valor do campo Valor Outras ICMS deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorIsentoOutras(Me.ValIsentaIPI_infep) Then
                    resultado.AddMensagem("O valor do campo Valor Isento IPI deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorIsentoOutras(Me.ValOutrasIPI_infep) Then
                    resultado.AddMensagem("O valor do campo Valor Outras IPI deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValBaseICMSSub_infep) Then
                    resultado.AddMensagem("O valor do campo Valor da Base de ICMS - Substituição Tributária deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValICMSSub_infep) Then
                    resultado.AddMensagem("O valor do campo Valor Do ICMS - Substituiçao Tributária deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.PorcICMSSub_infep) Then
                    resultado.AddMensagem("O valor do campo Valor da Alíquota do ICMS - Substituição Tributária deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                ' Tipo_infep has a dedicated helper; the PIS and COFINS credit checks that follow
                ' return to the generic value check.
                If Not validacoesNF.FoiInformadoTipoItem(Me.Tipo_infep) Then
                    resultado.AddMensagem("O valor do campo Tipo do Item deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValBasePisCredito_infep) Then
                    resultado.AddMensagem("O valor do campo Base de Cálculo de PIS Referente ao Crédito do Imposto deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.PorcPisCredito_infep) Then
                    resultado.AddMensagem("O valor do campo Taxa de PIS Referente ao Crédito do Imposto deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValPisCredito_infep) Then
                    resultado.AddMensagem("O valor do campo PIS Referente ao Crédito de Imposto deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValBaseCofinsCredito_infep) Then
                    resultado.AddMensagem("O valor do campo Base de Cálculo de COFINS Referente do Crédito do Imposto deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.PorcCofinsCredito_infep) Then
                    resultado.AddMensagem("O valor do campo Taxa de COFINS Referente ao Crédito do Imposto deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                If Not validacoesNF.FoiInformadoValorOuPercentualBase(Me.ValCofinsCredito_infep) Then
                    resultado.AddMensagem("O valor do campo COFINS Referente do Crédito do Imposto deverá ser informado para o produto [" & Me.NumProd_infep & "]")
                    resultado.Sucesso = False
                End If

                ' Only the species "NF", "CT" and "CF" enter this block. Any other species skips
                ' the CFOP, PIS/COFINS situation, CSOSN, ST and Simples Nacional checks below
                ' entirely.
                Select Case especieNF
                    Case "NF", "CT", "CF"
                        If Not validacoesNF.FoiInformadoCFOP(Me.CFOP_infep) Then
                            resultado.AddMensagem("O valor do campo CFOP deve ser informado para o produto [" & Me.NumProd_infep & "]")
                            resultado.Sucesso = False
                        End If

                        If Not validacoesNF.FoiInformadoSituacaoTributaria(Me.STPis_infep) Then
                            resultado.AddMensagem("O valor do campo CÓDIGO DA ST DO PIS deve ser informado para o produto [" & Me.NumProd_infep & "]")
                            resultado.Sucesso = False
                        End If

                        If Not validacoesNF.FoiInformadoSituacaoTributaria(Me.STCofins_infep) Then
                            resultado.AddMensagem("O valor do campo Código da ST do COFINS deve ser informado para o produto [" & Me.NumProd_infep & "]")
                            resultado.Sucesso = False
                        End If

                        ' Own emission with regimeTributario 1 or 2 requires CSOSN_infep, and own
                        ' emission with any other regime, such as 3, requires neither CSOSN nor
                        ' ST. Third-party emission always requires St_infep, whatever the regime.
                        If emissaoPropria Then
                            If regimeTributario = 1 Or regimeTributario = 2 Then
                                If Not validacoesNF.FoiInformadoCSOSN(Me.CSOSN_infep) Then
                                    resultado.AddMensagem("O valor do campo Código do CSOSN deve ser informado para o produto [" & Me.NumProd_infep & "]")
                                    resultado.Sucesso = False
                                End If
                            End If
                        Else
                            If Not validacoesNF.FoiInformadoSituacaoTributaria(Me.St_infep) Then
                                resultado.AddMensagem("O valor do campo ST deve ser informado para o produto [" & Me.NumProd_infep & "]")
                                resultado.Sucesso = False
                            End If
                        End If

                        ' This check is independent of the emission branch above, so an optant
                        ' item can be required to carry both a CSOSN or ST and the credit
                        ' percentage.
                        If optanteSimplesNacional Then
                            If Not validacoesNF.FoiInformadoPorcentagemCreditoSimplesNacional(Me.PorcCreditoSimplesNacional_infep) Then
                                resultado.AddMensagem("O valor do campo Alíquota aplicável cálculo crédito deve ser informado para o produto [" & Me.NumProd_infep & "]")
                                resultado.Sucesso = False
                            End If
                        End If
                End Select

                ' The NCM is looked up only when one was informed, so a blank NCM produces no
                ' message here. An NCM whose AtInat_ncm equals 1 is reported as inactive; any
                ' other value passes.
                If validacoesNF.FoiInformadoNCM(Me.NCM_infep) Then
                    Dim ncm As TabNCM = ncmBs.ConsultarNCMPorChave(Me.NCM_infep)

                    If ncm.AtInat_ncm = 1 Then
                        resultado.AddMensagem(String.Concat("Não foi possível carregar o NCM para o item da nota fiscal. NCM: [", Me.NCM_infep, "] encontra-se inativo no seu cadastro. Solicite ativação ou escolha outro."))
                        resultado.Sucesso = False
                    End If
                End If

                ' This check sits outside the Select Case, so it runs for every species whenever a
                ' CFOP is present. It asks GerCFOP to validate the code as an entry CFOP against
                ' the two UFs and merges the returned result into resultado instead of adding a
                ' message here. For NF, CT and CF with a blank CFOP, the earlier message is the
                ' only one given.
                If validacoesNF.FoiInformadoCFOP(Me.CFOP_infep) Then
                    resultado.AddResultado(cfopBs.ValidarCFOPNotaFiscal(GerCFOP.EnumTipoCFOP.Entrada, Me.CFOP_infep, UFLancamento, UFFornecedor), True)
                End If

                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

#Region "Métodos para manipulação dos dados da raiz"

        ''' <summary>
        ''' Copies this instance into a new ItensNotaFiscalEntProdutoInfo and leaves this instance
        ''' unchanged. Empty or Nothing strings, and reference or nullable fields whose backing
        ''' field is Nothing, become null columns on the copy, while plain numeric values are copied
        ''' as they are.
        ''' </summary>
        Public Function PreencherInfo() As ItensNotaFiscalEntProdutoInfo

            Dim itensNotaFiscalEntProdutoInfo As New ItensNotaFiscalEntProdutoInfo

            Try

                ' The three key parts are copied without any null test because they identify the
                ' row.
                itensNotaFiscalEntProdutoInfo.Empresa_infep = Me.Empresa_infep
                itensNotaFiscalEntProdutoInfo.NumNfe_infep = Me.NumNfe_infep
                itensNotaFiscalEntProdutoInfo.Num_infep = Me.Num_infep

                ' String.IsNullOrEmpty treats "" the same as Nothing, so a NumProd_infep of "" is
                ' saved as a null column rather than as an empty string; every string field below
                ' follows this rule.
                If String.IsNullOrEmpty(Me.NumProd_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumProd_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumProd_infep = Me.NumProd_infep
                End If

                If String.IsNullOrEmpty(Me.DescrProd_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.DescrProd_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.DescrProd_infep = Me.DescrProd_infep
                End If

                If String.IsNullOrEmpty(Me.Unid_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.Unid_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.Unid_infep = Me.Unid_infep
                End If

                ' The quantity, price, discount and tax values are copied without a null check, so
                ' the copy receives whatever the property getter returns.
                itensNotaFiscalEntProdutoInfo.Qtde_infep = Me.Qtde_infep
                itensNotaFiscalEntProdutoInfo.ValUnit_infep = Me.ValUnit_infep
                itensNotaFiscalEntProdutoInfo.PorcDescProd_infep = Me.PorcDescProd_infep
                itensNotaFiscalEntProdutoInfo.ValTotProd_infep = Me.ValTotProd_infep
                itensNotaFiscalEntProdutoInfo.PorcIPI_Infep = Me.PorcIPI_Infep
                itensNotaFiscalEntProdutoInfo.ValIpi_infep = Me.ValIpi_infep
                itensNotaFiscalEntProdutoInfo.IpiIncideICMS_infep = Me.IpiIncideICMS_infep
                itensNotaFiscalEntProdutoInfo.PorcICMS_Infep = Me.PorcICMS_Infep
                itensNotaFiscalEntProdutoInfo.PorcReduc_Infep = Me.PorcReduc_Infep
                itensNotaFiscalEntProdutoInfo.ValBaseIcms_Infep = Me.ValBaseIcms_Infep
                itensNotaFiscalEntProdutoInfo.ValIcmsProd_infep = Me.ValIcmsProd_infep

                If String.IsNullOrEmpty(Me.St_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.St_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.St_infep = Me.St_infep
                End If

                If String.IsNullOrEmpty(Me.ClassFisc_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.ClassFisc_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.ClassFisc_infep = Me.ClassFisc_infep
                End If

                itensNotaFiscalEntProdutoInfo.ValOutras_infep = Me.ValOutras_infep
                itensNotaFiscalEntProdutoInfo.ValIsenta_infep = Me.ValIsenta_infep

                If String.IsNullOrEmpty(Me.NCM_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NCM_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NCM_infep = Me.NCM_infep
                End If

                If String.IsNullOrEmpty(Me.CFOP_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.CFOP_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.CFOP_infep = Me.CFOP_infep
                End If

                itensNotaFiscalEntProdutoInfo.CreditaIPI_infep = Me.CreditaIPI_infep
                itensNotaFiscalEntProdutoInfo.PorcReducIPI_infep = Me.PorcReducIPI_infep
                itensNotaFiscalEntProdutoInfo.ValBaseIPI_infep = Me.ValBaseIPI_infep
                itensNotaFiscalEntProdutoInfo.ValOutrasIPI_infep = Me.ValOutrasIPI_infep
                itensNotaFiscalEntProdutoInfo.ValIsentaIPI_infep = Me.ValIsentaIPI_infep
                itensNotaFiscalEntProdutoInfo.ValFrete_infep = Me.ValFrete_infep
                itensNotaFiscalEntProdutoInfo.ValSeguro_infep = Me.ValSeguro_infep
                itensNotaFiscalEntProdutoInfo.ValDespAcess_infep = Me.ValDespAcess_infep
                itensNotaFiscalEntProdutoInfo.ValDesconto_infep = Me.ValDesconto_infep
                itensNotaFiscalEntProdutoInfo.ValBaseICMSFrete_infep = Me.ValBaseICMSFrete_infep
                itensNotaFiscalEntProdutoInfo.ValICMSFrete_infep = Me.ValICMSFrete_infep
                itensNotaFiscalEntProdutoInfo.ValOutrasFrete_infep = Me.ValOutrasFrete_infep
                itensNotaFiscalEntProdutoInfo.ValIsentaFrete_infep = Me.ValIsentaFrete_infep
                itensNotaFiscalEntProdutoInfo.ValBaseICMSSeguro_infep = Me.ValBaseICMSSeguro_infep
                itensNotaFiscalEntProdutoInfo.ValICMSSeguro_infep = Me.ValICMSSeguro_infep
                itensNotaFiscalEntProdutoInfo.ValOutrasSeguro_infep = Me.ValOutrasSeguro_infep
                itensNotaFiscalEntProdutoInfo.ValIsentaSeguro_infep = Me.ValIsentaSeguro_infep
                itensNotaFiscalEntProdutoInfo.ValBaseICMSDespAcess_infep = Me.ValBaseICMSDespAcess_infep
                itensNotaFiscalEntProdutoInfo.ValICMSDespAcess_infep = Me.ValICMSDespAcess_infep
                itensNotaFiscalEntProdutoInfo.ValOutrasDespAcess_infep = Me.ValOutrasDespAcess_infep
                itensNotaFiscalEntProdutoInfo.ValIsentaDespAcess_infep = Me.ValIsentaDespAcess_infep
                itensNotaFiscalEntProdutoInfo.ValBaseICMSSub_infep = Me.ValBaseICMSSub_infep
                itensNotaFiscalEntProdutoInfo.ValICMSSub_infep = Me.ValICMSSub_infep
                itensNotaFiscalEntProdutoInfo.PorcICMSSub_infep = Me.PorcICMSSub_infep
                itensNotaFiscalEntProdutoInfo.Tipo_infep = Me.Tipo_infep

                ' Non-string optional columns are tested through IsColumnNullBase on the backing
                ' field instead of the property, so the decision depends only on whether that
                ' field holds Nothing. A field holding a value, even 0, is copied as it is.
                If Me.IsColumnNullBase(MyBase.ColumnNames.NumSTPis_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumSTPis_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumSTPis_infep = Me.NumSTPis_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.NumSTCofins_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumSTCofins_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumSTCofins_infep = Me.NumSTCofins_infep
                End If

                itensNotaFiscalEntProdutoInfo.ValBasePisCredito_infep = Me.ValBasePisCredito_infep
                itensNotaFiscalEntProdutoInfo.PorcPisCredito_infep = Me.PorcPisCredito_infep
                itensNotaFiscalEntProdutoInfo.ValPisCredito_infep = Me.ValPisCredito_infep
                itensNotaFiscalEntProdutoInfo.ValBaseCofinsCredito_infep = Me.ValBaseCofinsCredito_infep
                itensNotaFiscalEntProdutoInfo.PorcCofinsCredito_infep = Me.PorcCofinsCredito_infep
                itensNotaFiscalEntProdutoInfo.ValCofinsCredito_infep = Me.ValCofinsCredito_infep

                If String.IsNullOrEmpty(Me.NaturezaCredito_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NaturezaCredito_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NaturezaCredito_infep = Me.NaturezaCredito_infep
                End If

                If String.IsNullOrEmpty(Me.STPis_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.STPis_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.STPis_infep = Me.STPis_infep
                End If

                If String.IsNullOrEmpty(Me.STCofins_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.STCofins_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.STCofins_infep = Me.STCofins_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.NumSTIcms_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumSTIcms_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumSTIcms_infep = Me.NumSTIcms_infep
                End If

                If String.IsNullOrEmpty(Me.CodigoEAN_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.CodigoEAN_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.CodigoEAN_infep = Me.CodigoEAN_infep
                End If

                ' Both ICMS base modality columns, the ordinary one and the substitution one, take
                ' the null check, while the substitution margin and reduction percentages after
                ' them are copied directly.
                If Me.IsColumnNullBase(MyBase.ColumnNames.ModalidadeBaseICMS_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.ModalidadeBaseICMS_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.ModalidadeBaseICMS_infep = Me.ModalidadeBaseICMS_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.ModalidadeBaseICMSSub_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.ModalidadeBaseICMSSub_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.ModalidadeBaseICMSSub_infep = Me.ModalidadeBaseICMSSub_infep
                End If

                itensNotaFiscalEntProdutoInfo.PorcMargemICMSSub_infep = Me.PorcMargemICMSSub_infep
                itensNotaFiscalEntProdutoInfo.PorcReducICMSSub_infep = Me.PorcReducICMSSub_infep

                If String.IsNullOrEmpty(Me.StIPI_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.StIPI_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.StIPI_infep = Me.StIPI_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.MotivoDesoneracaoICMS_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.MotivoDesoneracaoICMS_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.MotivoDesoneracaoICMS_infep = Me.MotivoDesoneracaoICMS_infep
                End If

                If String.IsNullOrEmpty(Me.CodNatOper_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.CodNatOper_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.CodNatOper_infep = Me.CodNatOper_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.NumSTIpi_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumSTIpi_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumSTIpi_infep = Me.NumSTIpi_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.NumApi_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumApi_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumApi_infep = Me.NumApi_infep
                End If

                If String.IsNullOrEmpty(Me.CEST_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.CEST_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.CEST_infep = Me.CEST_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.OrigemProduto_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.OrigemProduto_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.OrigemProduto_infep = Me.OrigemProduto_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.NumCSOSN_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumCSOSN_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumCSOSN_infep = Me.NumCSOSN_infep
                End If

                ' The CSOSN code string and its numeric key NumCSOSN_infep are checked separately,
                ' so one can be null on the copy while the other carries a value.
                If String.IsNullOrEmpty(Me.CSOSN_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.CSOSN_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.CSOSN_infep = Me.CSOSN_infep
                End If

                itensNotaFiscalEntProdutoInfo.PorcCreditoSimplesNacional_infep = Me.PorcCreditoSimplesNacional_infep
                itensNotaFiscalEntProdutoInfo.ValCreditoSimplesNacional_infep = Me.ValCreditoSimplesNacional_infep

                itensNotaFiscalEntProdutoInfo.ValBaseIPIFrete_infep = Me.ValBaseIPIFrete_infep
                itensNotaFiscalEntProdutoInfo.ValIPIFrete_infep = Me.ValIPIFrete_infep
                itensNotaFiscalEntProdutoInfo.ValOutrasIPIFrete_infep = Me.ValOutrasIPIFrete_infep
                itensNotaFiscalEntProdutoInfo.ValIsentaIPIFrete_infep = Me.ValIsentaIPIFrete_infep

                itensNotaFiscalEntProdutoInfo.ValBaseIPISeguro_infep = Me.ValBaseIPISeguro_infep
                itensNotaFiscalEntProdutoInfo.ValIPISeguro_infep = Me.ValIPISeguro_infep
                itensNotaFiscalEntProdutoInfo.ValOutrasIPISeguro_infep = Me.ValOutrasIPISeguro_infep
                itensNotaFiscalEntProdutoInfo.ValIsentaIPISeguro_infep = Me.ValIsentaIPISeguro_infep

                itensNotaFiscalEntProdutoInfo.ValBaseIPIDespAcess_infep = Me.ValBaseIPIDespAcess_infep
                itensNotaFiscalEntProdutoInfo.ValIPIDespAcess_infep = Me.ValIPIDespAcess_infep
                itensNotaFiscalEntProdutoInfo.ValOutrasIPIDespAcess_infep = Me.ValOutrasIPIDespAcess_infep
                itensNotaFiscalEntProdutoInfo.ValIsentaIPIDespAcess_infep = Me.ValIsentaIPIDespAcess_infep

                ' The three account fields NumMscPlc_infep, ContaPlc_infep and AnoPlc_infep are
                ' each tested on their own, so a partially filled set is copied as partially null.
                If Me.IsColumnNullBase(MyBase.ColumnNames.NumMscPlc_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumMscPlc_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumMscPlc_infep = Me.NumMscPlc_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.ContaPlc_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.ContaPlc_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.ContaPlc_infep = Me.ContaPlc_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.AnoPlc_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.AnoPlc_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.AnoPlc_infep = Me.AnoPlc_infep
                End If

                ' The CBS situation, its numeric key and the tax classification with its key are
                ' copied with the same backing-field null test; these numeric keys are the ones
                ' BuscarItensNotaFiscalEntProduto joins to fill STCBSDesc and CTCBSDesc.
                If Me.IsColumnNullBase(MyBase.ColumnNames.STCBS_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.STCBS_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.STCBS_infep = Me.STCBS_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.NumSTCBS_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumSTCBS_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumSTCBS_infep = Me.NumSTCBS_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.ClassTribCBS_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.ClassTribCBS_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.ClassTribCBS_infep = Me.ClassTribCBS_infep
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.NumCTCBS_infep) Then
                    itensNotaFiscalEntProdutoInfo.SetColumnNull(itensNotaFiscalEntProdutoInfo.ColumnNames.NumCTCBS_infep)
                Else
                    itensNotaFiscalEntProdutoInfo.NumCTCBS_infep = Me.NumCTCBS_infep
                End If

                ' The CBS and IBS rates, the effective rates, the shared base and the amounts are
                ' copied as they are, with no null test.
                itensNotaFiscalEntProdutoInfo.PorcentReducaoCBS_infep = Me.PorcentReducaoCBS_infep
                itensNotaFiscalEntProdutoInfo.PorcentReducaoIBS_infep = Me.PorcentReducaoIBS_infep
                itensNotaFiscalEntProdutoInfo.PorcCBS_infep = Me.PorcCBS_infep
                itensNotaFiscalEntProdutoInfo.PorcCBSEfetiva_infep = Me.PorcCBSEfetiva_infep
                itensNotaFiscalEntProdutoInfo.ValBaseCBSIBS_infep = Me.ValBaseCBSIBS_infep
                itensNotaFiscalEntProdutoInfo.ValCBS_infep = Me.ValCBS_infep
                itensNotaFiscalEntProdutoInfo.PorcIBSUF_infep = Me.PorcIBSUF_infep
                itensNotaFiscalEntProdutoInfo.PorcIBSUFEfetiva_infep = Me.PorcIBSUFEfetiva_infep
                itensNotaFiscalEntProdutoInfo.ValIBSUF_infep = Me.ValIBSUF_infep
                itensNotaFiscalEntProdutoInfo.PorcIBSMunicipio_infep = Me.PorcIBSMunicipio_infep
                itensNotaFiscalEntProdutoInfo.PorcIBSMunicipioEfetiva_infep = Me.PorcIBSMunicipioEfetiva_infep
                itensNotaFiscalEntProdutoInfo.ValIBSMunicipio_infep = Me.ValIBSMunicipio_infep

                ' The returned object is new and detached from this instance, so later changes to
                ' this item's properties do not affect it.
                Return itensNotaFiscalEntProdutoInfo

            Catch ex As Exception
                Throw
            End Try

        End Function
#End Region

    End Class

End Namespace
