' Looks up and maintains address reference data (streets, street/neighbourhood links,
' neighbourhoods, cities, federative units and nations) and supports a file import of that data.
' Most queries build a fresh Repositorio entity, set Where filters, joins and result columns, call
' Query.Load and return the loaded entity. Insert and Alter methods pass an Info object to a new
' entity. RetornarUFNacaoPorEmpresa and RetornarUFNacaoPorObra chain other lookups here to resolve
' a UF and a nation. The import side runs ValidaNomeDiretorio before PeriodoImportacao, picks
' present files with ArquivosNomes, and batches INSERTs through AdicionarComando and
' ExecutarComandos.
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.Comp.Integracao

''' <summary>
''' ComClass makes Visual Basic generate a COM class interface from the public members, so changing
''' a public signature here also changes what COM clients bind to.
''' </summary>
<ComClass()>
Public Class GerLocalidade

    Protected _NomesArquivosSelecionados As List(Of String) = New List(Of String)
    Protected _CaminhosArquivosSelecionados As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Holds the last folder name that passed ValidaNomeDiretorio and stays empty until then;
    ''' PeriodoImportacao reads it, so on a given instance that call must come after a successful
    ''' validation.
    ''' </summary>
    Protected _NomeDiretorio As String = String.Empty

#Region "Logradouro"

    ''' <summary>
    ''' Each filter is set only for a non-empty argument and uses exact equality, so two empty
    ''' strings load every Logradouro row, and a CEP alone returns all streets under that CEP
    ''' whatever their description.
    ''' </summary>
    Public Function ConsultaLogradouroPorDNEDescricao(ByVal DescricaoLogradouro As String, ByVal CEPLogradouro As String) As Repositorio.Logradouro

        Try

            'Instância da Classe de Negócio de Logradouros
            Dim objLogradouro As New Repositorio.Logradouro

            '------------------------------------------------------------------------------------------
            ' Filtro da Consulta
            '------------------------------------------------------------------------------------------

            'Descrição do Logradouro
            If DescricaoLogradouro <> "" Then
                objLogradouro.Where.Desc_Logr.Value = DescricaoLogradouro.ToString
                objLogradouro.Where.Desc_Logr.Operator = WhereParameter.Operand.Equal
            End If

            'Código do CEP do Logradouro
            If CEPLogradouro <> "" Then
                objLogradouro.Where.CEP_Logr.Value = CEPLogradouro.ToString
                objLogradouro.Where.CEP_Logr.Operator = WhereParameter.Operand.Equal
            End If

            '------------------------------------------------------------------------------------------

            objLogradouro.Query.Load()

            ' The entity created above is returned even when the load found nothing, so an empty
            ' result is a zero-row entity, never Nothing, and callers test its row count.
            Return objLogradouro

        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace,
            ' so database errors reach the caller unchanged; the many methods below that use the
            ' same pattern behave the same way.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads from the LogBairro link table rather than from Logradouro. A zero DNE code or zero
    ''' neighbourhood number drops that filter, so 0 and 0 return every link row that still has a
    ''' street. AtInat_logr comes from the joined Logradouro, so callers can see whether the street
    ''' is active.
    ''' </summary>
    Public Function ConsultaLogradouroPorDNECodigo(ByVal CodigoDNELogradouro As Integer, ByVal CodigoBairro As Integer) As Repositorio.LogBairro

        Try

            'Instância da Classe de Negócio de Logradouros
            Dim objLogBairro As New Repositorio.LogBairro

            '------------------------------------------------------------------------------------------
            ' Filtro da Consulta
            '------------------------------------------------------------------------------------------

            'Código do DNE do Logradouro
            If CodigoDNELogradouro <> 0 Then
                objLogBairro.Where.CodigoDNE_logBrr.Value = CodigoDNELogradouro
                objLogBairro.Where.CodigoDNE_logBrr.Operator = WhereParameter.Operand.Equal
            End If

            'Número do Bairro
            If CodigoBairro <> 0 Then
                objLogBairro.Where.NumBrr_logBrr.Value = CodigoBairro
                objLogBairro.Where.NumBrr_logBrr.Operator = WhereParameter.Operand.Equal
            End If

            '------------------------------------------------------------------------------------------

            objLogBairro.Query.AddResultColumn(LogradouroMetadata.ColumnNames.AtInat_logr)

            'Relacionamento de LogBairro com Bairro
            objLogBairro.Joins.Add("Bairro", DAL.JoinParameter.enumJoinType.OuterJoin)
            ' The outer join to Bairro on NumBrr_logBrr = Num_brr keeps link rows whose
            ' neighbourhood row is missing. The inner join to Logradouro below drops any link
            ' whose street row does not exist.
            objLogBairro.Joins("Bairro").AddJoinCondition(objLogBairro.Joins("LogBairro"), _LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal).JoinColumn = BairroMetadata.ColumnNames.Num_brr

            'Relacionamento de LogBairro com Logradouro
            objLogBairro.Joins.Add("Logradouro", DAL.JoinParameter.enumJoinType.InnerJoin)
            objLogBairro.Joins("Logradouro").AddJoinCondition(objLogBairro.Joins("LogBairro"), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = LogradouroMetadata.ColumnNames.Num_logr

            objLogBairro.Query.Load()

            Return objLogBairro

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks a street up by Num_logr. A code of 0 sets no filter, so the whole Logradouro table is
    ''' loaded; callers wanting one street must pass a non-zero code.
    ''' </summary>
    Public Function ConsultaLogradouroPorCodUAU(ByVal CodUauLogradouro As Integer) As Repositorio.Logradouro

        Try

            'Instância da Classe de Negócio de Logradouros
            Dim objLogradouro As New Repositorio.Logradouro

            '------------------------------------------------------------------------------------------
            ' Filtro da Consulta
            '------------------------------------------------------------------------------------------

            'Código no UAU do Logradouro
            If CodUauLogradouro <> 0 Then
                objLogradouro.Where.Num_logr.Value = CodUauLogradouro
                objLogradouro.Where.Num_logr.Operator = WhereParameter.Operand.Equal
            End If

            '------------------------------------------------------------------------------------------

            objLogradouro.Query.Load()

            Return objLogradouro

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each Insert and Alter wrapper in this class builds a throwaway entity and hands it the Info
    ''' object. The entity's own Insert or Alter produces the SQL, and nothing is kept between
    ''' calls.
    ''' </summary>
    Public Sub InserirLogradouro(ByVal infoLogradouro As LogradouroInfo)

        Try

            'Instância da Classe de Negócio de Logradouros
            Dim objLogradouro As New Repositorio.Logradouro

            objLogradouro.Insert(infoLogradouro)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarLogradouro(ByVal infoLogradouro As LogradouroInfo)

        Try

            'Instância da Classe de Negócio de Logradouros
            Dim objLogradouro As New Repositorio.Logradouro

            objLogradouro.Alter(infoLogradouro)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Relacionamento Logradouro/Bairro"

    ''' <summary>
    ''' Adds one neighbourhood/street pair to LogBairro. ExisteLogBairro or
    ''' ConsultarSeLogBairroExiste can check the pair first.
    ''' </summary>
    Public Sub InserirLogBairro(ByVal infoLogBairro As LogBairroInfo)

        Try

            'Instância da Classe de Negócio de LogBairro
            Dim objLogBairro As New Repositorio.LogBairro

            objLogBairro.Insert(infoLogBairro)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarLogBairro(ByVal infoLogBairro As LogBairroInfo)

        Try

            'Instância da Classe de Negócio de LogBairro
            Dim objLogBairro As New Repositorio.LogBairro

            objLogBairro.Alter(infoLogBairro)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "LogBairro"

    ''' <summary>
    ''' Here the guards are &gt; 0 rather than &lt;&gt; 0, so zero or negative numbers both drop
    ''' their filter. With both dropped, the whole link table is loaded, and a row-count test would
    ''' then see rows belonging to other pairs.
    ''' </summary>
    Public Function ConsultarSeLogBairroExiste(ByVal CodigoBairro As Integer, ByVal CodigoLogradouro As Integer) As Repositorio.LogBairro

        Try

            Dim objLogBairro As New Repositorio.LogBairro

            If CodigoBairro > 0 Then
                objLogBairro.Where.NumBrr_logBrr.Value = CodigoBairro
                objLogBairro.Where.NumBrr_logBrr.Operator = WhereParameter.Operand.Equal
            End If

            If CodigoLogradouro > 0 Then
                objLogBairro.Where.NumLogr_logBrr.Value = CodigoLogradouro
                objLogBairro.Where.NumLogr_logBrr.Operator = WhereParameter.Operand.Equal
            End If

            objLogBairro.Query.Load()

            Return objLogBairro

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Logradouro"


    ''' <summary>
    ''' Finds a company's street and, through inner joins, its LogBairro link, neighbourhood and
    ''' city, returning every Logradouro column plus the columns listed. Because every join is
    ''' inner, a company whose street lacks a link, neighbourhood or city row yields no rows. A
    ''' street linked to several neighbourhoods yields one row per link.
    ''' </summary>
    Public Function ConsultarLogradouroPorEmpresa(codEmpresa As Integer) As Repositorio.Logradouro
        Dim cLogradouro As New Repositorio.Logradouro
        Dim cEmpresas As New Repositorio.Empresas

        Try
            With cLogradouro
                ' Logradouro.* is added as a raw result expression so that all street columns come
                ' back alongside the explicitly named columns of the joined tables.
                .Query.AddResultExpression($"{LogradouroMetadata.TableName }.*")
                .Query.AddResultColumn(EmpresasMetadata.ColumnNames.Codigo_emp)
                .Query.AddResultColumn(LogBairroMetadata.ColumnNames.NumBrr_logBrr)
                .Query.AddResultColumn(LogBairroMetadata.ColumnNames.NumLogr_logBrr)
                .Query.AddResultColumn(BairroMetadata.ColumnNames.Num_brr)
                .Query.AddResultColumn(BairroMetadata.ColumnNames.NumCid_brr)
                .Query.AddResultColumn(BairroMetadata.ColumnNames.Desc_brr)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.Num_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.Desc_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.DescUF_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.CodNacao_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.CodMunicipio_cid)

                .Joins.Add(EmpresasMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                ' Empresas is joined on Num_logr = NumLogr_emp, the company row that points at
                ' this street. LogBairro is then joined on the same street number.
                .Joins(EmpresasMetadata.TableName).Num_logr.JoinColumn = EmpresasMetadata.ColumnNames.NumLogr_emp

                .Joins.Add(LogBairroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(LogBairroMetadata.TableName).Num_logr.JoinColumn = LogBairroMetadata.ColumnNames.NumLogr_logBrr

                .Joins.Add(BairroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                ' Bairro is joined through LogBairro (NumBrr_logBrr = Num_brr), and Cidades
                ' through Bairro (NumCid_brr = Num_cid). Each AddJoinCondition refers to a join
                ' already added, so these Joins.Add calls must keep this order.
                .Joins(BairroMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal).JoinColumn = BairroMetadata.ColumnNames.Num_brr

                .Joins.Add(CidadesMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(CidadesMetadata.TableName).AddJoinCondition(.Joins(BairroMetadata.TableName), _Bairro.Parameters.NumCid_brr, WhereParameter.Operand.Equal).JoinColumn = CidadesMetadata.ColumnNames.Num_cid

                ' Codigo_emp is a column of the joined Empresas table, so its parameter is taken
                ' from a separate Empresas entity and added to this query. UseParameter is set so
                ' the company code is sent as a parameter rather than as text.
                Dim whereParam = cEmpresas.Where.TearOff.Codigo_emp
                whereParam.UseParameter = True
                whereParam.Operator = WhereParameter.Operand.Equal
                whereParam.Value = codEmpresa
                .Query.AddWhereParemeter(whereParam)
                .Query.Load()
            End With
            Return cLogradouro

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Cidades"
    ''' <summary>
    ''' DescUF_cid is set unconditionally, while the description and nation filters are set only for
    ''' non-empty text. Both of those use Like with the text exactly as passed, and no wildcards are
    ''' added here, so a caller wanting partial matches must include them.
    ''' </summary>
    Public Function ConsultarCidades(ByVal DescUF_cid As String, Optional ByVal Desc_cid As String = "", Optional ByVal Nacao_cid As String = "") As Repositorio.Cidades

        Try

            'Instância da Classe de Negócio de Cidades
            Dim objCidade As New Repositorio.Cidades

            '------------------------------------------------------------------------------------------
            ' Filtro da Consulta
            '------------------------------------------------------------------------------------------

            'Unidade Federativa da Cidade
            objCidade.Where.DescUF_cid.Value = DescUF_cid

            'Descrição da Cidade
            If Desc_cid <> "" Then
                objCidade.Where.Desc_cid.Value = Desc_cid
                objCidade.Where.Desc_cid.Operator = WhereParameter.Operand.Like
            End If

            'Código da Nação que a Cidade pertence
            If Nacao_cid <> "" Then
                objCidade.Where.CodNacao_cid.Value = Nacao_cid
                objCidade.Where.CodNacao_cid.Operator = WhereParameter.Operand.Like
            End If

            '------------------------------------------------------------------------------------------

            objCidade.Query.Load()

            Return objCidade

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Both the UF and the city number are always set, so a row must match the pair; neither
    ''' argument can be left out to widen the search.
    ''' </summary>
    Public Function ConsultarCidadesPorChaveUF(ByVal codigoCidade As Integer, codigoUF As String) As Repositorio.Cidades

        Try

            Dim objCidades As New Repositorio.Cidades

            objCidades.Where.DescUF_cid.Value = codigoUF
            objCidades.Where.Num_cid.Value = codigoCidade
            objCidades.Query.Load()

            Return objCidades
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' All three filters are set unconditionally, so a city is returned only when its description,
    ''' UF and AtInat_cid status all match the arguments.
    ''' </summary>
    Public Function ConsultarCidadesPorDescUfStatus(ByVal descricao As String, ByVal codigoUF As String, ByVal status As Byte) As Repositorio.Cidades

        Try

            Dim objCidades As New Repositorio.Cidades

            objCidades.Where.Desc_cid.Value = descricao
            objCidades.Where.DescUF_cid.Value = codigoUF
            objCidades.Where.AtInat_cid.Value = status

            objCidades.Query.Load()

            Return objCidades

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Enum EnumAtInatCidade
        Ativo = 0
        Inativo = 1
        Todos = 2
    End Enum

    Public Function ConsultarCidades(ByVal enumAtInat As EnumAtInatCidade) As Repositorio.Cidades

        '---------------------------------------
        'Verifica o Status das Cidades
        '---------------------------------------

        Using objCidade As New Repositorio.Cidades

            Select Case enumAtInat

                Case EnumAtInatCidade.Ativo
                    objCidade.Where.AtInat_cid.Value = 0

                Case EnumAtInatCidade.Inativo
                    objCidade.Where.AtInat_cid.Value = 1

                Case EnumAtInatCidade.Todos

            End Select

            objCidade.Query.Load()

            Return objCidade

        End Using

    End Function

    ''' <summary>
    ''' Loads one city by primary key. RetornarUFNacaoPorObra calls this and checks RowCount to tell
    ''' a missing city from a found one.
    ''' </summary>
    Public Function ConsultarCidadeChave(ByVal Num_cid As Integer) As Repositorio.Cidades

        Dim objCidade As New Repositorio.Cidades

        Try
            objCidade.LoadByPrimaryKey(Num_cid)

            Return objCidade

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Tries the DNE code first and falls back to an exact description search only when that
    ''' returns no rows. Trace: code 0 sets no filter, so every city is loaded and the fallback
    ''' never runs. Code 1234 with no match reloads by description, and an empty description then
    ''' loads every city.
    ''' </summary>
    Public Function ConsultaCidadePorDNE(ByVal DescricaoCid As String, ByVal CodDNECidade As Integer) As Repositorio.Cidades
        Try

            'Instância da Classe de Negócio de Cidades
            Dim objCidades As New Repositorio.Cidades

            '------------------------------------------------------------------------------------------
            ' Filtro da Consulta
            '------------------------------------------------------------------------------------------

            'Código do DNE da Cidade
            If CodDNECidade <> 0 Then
                objCidades.Where.CodigoDNE_cid.Value = CodDNECidade
                objCidades.Where.CodigoDNE_cid.Operator = WhereParameter.Operand.Equal
            End If
            '------------------------------------------------------------------------------------------

            objCidades.Query.Load()


            ' The fallback replaces objCidades with a new entity, so the DNE filter does not carry
            ' over and the description becomes the only condition.
            If objCidades.DefaultView.RecordCount = 0 Then

                'Instância da Classe de Negócio de Cidades
                objCidades = New Repositorio.Cidades

                'Descrição da Cidade
                If DescricaoCid <> "" Then
                    objCidades.Where.Desc_cid.Value = DescricaoCid.ToString
                    objCidades.Where.Desc_cid.Operator = WhereParameter.Operand.Equal
                End If
                objCidades.Query.Load()

                Return objCidades

            End If

            Return objCidades

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirCidades(ByVal infoCidades As CidadesInfo)

        Dim objCidades As New Repositorio.Cidades

        Try

            objCidades.Insert(infoCidades)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarCidades(ByVal infoCidades As CidadesInfo)

        Dim objCidades As New Repositorio.Cidades

        Try

            objCidades.Alter(infoCidades)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Lists the distinct cities of one UF that have property units, walking Cidades → Bairro →
    ''' LogBairro → Logradouro → UnidadeDetalhe → UnidadePer → Obras. Only number, name and UF are
    ''' selected with Distinct, so a city with many matching units appears once.
    ''' </summary>
    Public Function ConsultarCidadesUFImovel(ByVal uf As String, ByVal TipoImovel As Integer) As Repositorio.Cidades

        Dim objCidades As New Repositorio.Cidades

        Try

            With objCidades
                .Query.Distinct = True
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.Num_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.Desc_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.DescUF_cid)

                'Relacionamento de Cidade com Bairro
                .Joins.Add(BairroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(BairroMetadata.TableName).Num_cid.JoinColumn = BairroMetadata.ColumnNames.NumCid_brr

                'Relacionamento de Bairro com LogBairro
                .Joins.Add(LogBairroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(LogBairroMetadata.TableName).AddJoinCondition(.Joins(BairroMetadata.TableName), _Bairro.Parameters.Num_brr, WhereParameter.Operand.Equal).JoinColumn = LogBairroMetadata.ColumnNames.NumBrr_logBrr

                'Relacionamento LogBairro com Logradouro
                .Joins.Add(LogradouroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(LogradouroMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = LogradouroMetadata.ColumnNames.Num_logr

                'Relacionamento de LogBairro com UnidadeDetalhe
                .Joins.Add(UnidadeDetalheMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                ' UnidadeDetalhe is matched on both parts of the LogBairro key, neighbourhood and
                ' street, so each unit belongs to one exact street-in-neighbourhood pair.
                .Joins(UnidadeDetalheMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheMetadata.ColumnNames.NumBrrLogBrr_udt
                .Joins(UnidadeDetalheMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheMetadata.ColumnNames.NumLogrLogBrr_udt

                'Relacionamento de UnidadeDetalhe com UnidadePer
                .Joins.Add(UnidadePerMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                ' UnidadePer is joined on three conditions together (company, product and NumPer),
                ' so a detail row matches only the unit with all three values.
                .Joins(UnidadePerMetadata.TableName).AddJoinCondition(.Joins(UnidadeDetalheMetadata.TableName), _UnidadeDetalhe.Parameters.Empresa_udt, WhereParameter.Operand.Equal).JoinColumn = UnidadePerMetadata.ColumnNames.Empresa_unid
                .Joins(UnidadePerMetadata.TableName).AddJoinCondition(.Joins(UnidadeDetalheMetadata.TableName), _UnidadeDetalhe.Parameters.Prod_udt, WhereParameter.Operand.Equal).JoinColumn = UnidadePerMetadata.ColumnNames.Prod_unid
                .Joins(UnidadePerMetadata.TableName).AddJoinCondition(.Joins(UnidadeDetalheMetadata.TableName), _UnidadeDetalhe.Parameters.NumPer_udt, WhereParameter.Operand.Equal).JoinColumn = UnidadePerMetadata.ColumnNames.NumPer_unid

                'Relacionamento Obras com UnidadePer
                .Joins.Add(ObrasMetadata.TableName, JoinParameter.enumJoinType.OuterJoin)
                ' Obras is joined on obra code and company together, taken from the UnidadePer
                ' row.
                .Joins(ObrasMetadata.TableName).AddJoinCondition(.Joins(UnidadePerMetadata.TableName), _UnidadePer.Parameters.Obra_unid, WhereParameter.Operand.Equal).JoinColumn = ObrasMetadata.ColumnNames.Cod_obr
                .Joins(ObrasMetadata.TableName).AddJoinCondition(.Joins(UnidadePerMetadata.TableName), _UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Equal).JoinColumn = ObrasMetadata.ColumnNames.Empresa_obr

                'Unidade Federativa da Cidade
                .Where.DescUF_cid.Value = uf

                'Apenas obras em pre lançamento ou lançadas
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                ' The AND conjunction added just before joins this group to the UF filter. Inside
                ' it, both Status_obr tests use OR, giving UF AND (Status_obr < 1 OR Status_obr =
                ' 3).
                .Query.OpenParenthesis()
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, ObrasMetadata.ColumnNames.Status_obr, SqlDbType.VarChar, WhereParameter.Operand.LessThan, 1)
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, ObrasMetadata.ColumnNames.Status_obr, SqlDbType.VarChar, WhereParameter.Operand.Equal, 3)
                .Query.CloseParenthesis()

                'Apenas Alugados ou Empreendimentos
                Dim pWherePer As New Repositorio.UnidadePer
                ' Vendido_unid belongs to UnidadePer, so its filter is built on a separate
                ' UnidadePer entity and then added to this query; In_ receives the list "0,2" as a
                ' single string.
                pWherePer.Query.OpenParenthesis()
                pWherePer.Where.Vendido_unid.Operator = WhereParameter.Operand.In_
                pWherePer.Where.Vendido_unid.Value = "0,2"
                pWherePer.Query.CloseParenthesis()

                .Query.AddWhereParemeter(pWherePer.Where.Vendido_unid)

                'Tipo de Imóvel
                If TipoImovel >= 0 Then
                    ' TipoImovel selects a TipoContrato_udt list. 0 gives IN (0), 1 gives IN
                    ' (1,2), and any other non-negative value, such as 3 or 7, gives IN (4). A
                    ' negative value such as -1 skips this block and adds no contract filter.
                    Dim pWhereUD As New Repositorio.UnidadeDetalhe

                    If TipoImovel = 0 Then
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "0"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    ElseIf TipoImovel = 1 Then
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "1,2"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    Else
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "4"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    End If
                End If

                ' Sorted by city name, then by number, so same-named cities within the UF come out
                ' in a fixed order.
                .Query.AddOrderBy(CidadesMetadata.ColumnNames.Desc_cid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(CidadesMetadata.ColumnNames.Num_cid, WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return objCidades

        Catch ex As Exception
            Throw ex
        Finally
            objCidades.Dispose()
            objCidades = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Fills CodIBGE_cid for the cities of one UF from the list returned by
    ''' Integracao.Localidades.ConsultarCep.BuscaMunicipios, which also receives strErro. It returns
    ''' False without running any SQL when that list is Nothing or empty. It returns True after both
    ''' update batches have run.
    ''' </summary>
    Public Function AtulizaCodIbgeCidades1(uf As String, ByRef strErro As String) As Boolean
        Dim locais As New Integracao.Localidades.ConsultarCep
        Dim listaMunicipios As List(Of Integracao.Localidades.ConsultarCep.Municipio) = locais.BuscaMunicipios(uf, strErro)
        Dim objCidades As New Repositorio.Cidades
        Dim objMetodosGerais As New MetodosGerais

        If IsNothing(listaMunicipios) = False Then
            If listaMunicipios.Count > 0 Then

                Dim strUpdate1 As New StringBuilder
                Dim strUpdate2 As New StringBuilder
                ' Two UPDATEs are written per municipality. The first matches Desc_cid against the
                ' name as received, the second against it after MetodosGerais.AbreviarEnderecos,
                ' and both pass through TrocarCaracteresEspeciais. A city stored in either form
                ' therefore gets the code, and each UPDATE also requires DescUF_cid to equal the
                ' UF.
                For Each municipio In listaMunicipios
                    strUpdate1.AppendLine("UPDATE cidades SET CodIBGE_cid = '" & TextoSql(municipio.id) & "' where Desc_cid = '" & MetodosGerais.TrocarCaracteresEspeciais(municipio.nome) & "' and DescUF_cid = '" & TextoSql(uf) & "';")
                    strUpdate2.AppendLine("UPDATE cidades SET CodIBGE_cid = '" & TextoSql(municipio.id) & "' where Desc_cid = '" & MetodosGerais.TrocarCaracteresEspeciais(MetodosGerais.AbreviarEnderecos(municipio.nome)) & "' and DescUF_cid = '" & TextoSql(uf) & "';")
                Next

                ' All plain-name updates run as one batch, then all abbreviated-name updates. A
                ' city matching both forms is simply set twice to the same code. If the second
                ' batch throws, the first has already been applied.
                objCidades.ExecuteSql(strUpdate1.ToString)
                objCidades.ExecuteSql(strUpdate2.ToString)

                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns AmbienteEmissaoNFSe_cid for one city, or 0 when no row matches. The value is held as
    ''' Integer and converted with CByte, which throws OverflowException for anything outside 0 to
    ''' 255.
    ''' </summary>
    Public Function ConsultarAmbienteEmissaoNFSeCidade(ByVal numCid As Integer) As Byte
        Try
            Dim cCidades As New Repositorio.Cidades
            Dim valor As Integer
            With cCidades
                .Where.Num_cid.Value = numCid
                .Where.Num_cid.Operator = WhereParameter.Operand.Equal
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.AmbienteEmissaoNFSe_cid)

                .Query.Load()

                ' EOF right after Load is the empty-result test here, giving the 0 default.
                If .DefaultView.EOF Then
                    valor = 0
                Else
                    valor = .AmbienteEmissaoNFSe_cid
                End If
            End With

            Return CByte(valor)

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "UnidadeFederativa"

    Public Sub InserirCadastroUF(ByVal infoCadastroUF As CadastroUFInfo)

        Try

            'Instância da Classe de Negócio de Cadastro de UF
            Dim objCadastroUF As New Repositorio.CadastroUF

            objCadastroUF.Insert(infoCadastroUF)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarCadastroUF(ByVal infoCadastroUF As CadastroUFInfo)

        Try

            'Instância da Classe de Negócio de Cadastro de UF
            Dim objCadastroUF As New Repositorio.CadastroUF

            objCadastroUF.Alter(infoCadastroUF)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The default CodAtInat of 0 means a call with no argument gets only rows with AtInat_uf = 0.
    ''' The filter is always applied, so this method never lists every UF. Nation columns come
    ''' through an inner join, so a UF whose nation row is missing is left out.
    ''' </summary>
    Public Function ConsultarCadastroUFCodAtInat(Optional ByVal CodAtInat As Short = 0) As Repositorio.CadastroUF

        Try

            'Instância da Classe de Negócio de Cadastro de UF
            Dim objCadastroUF As New Repositorio.CadastroUF

            '------------------------------------------------------------------------------------------
            ' Colunas da Consulta
            '------------------------------------------------------------------------------------------

            objCadastroUF.Query.AddResultColumn(CadastroUFMetadata.ColumnNames.Codigo_Nacao)
            objCadastroUF.Query.AddResultColumn(CadastroUFMetadata.ColumnNames.Descr_Nacao)
            objCadastroUF.Query.AddResultColumn(CadastroUFMetadata.ColumnNames.Desc_uf)
            objCadastroUF.Query.AddResultColumn(CadastroUFMetadata.ColumnNames.Nome_uf)

            'Relacionamento com Nacao
            objCadastroUF.Joins.Add(NacaoMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
            objCadastroUF.Joins(NacaoMetadata.TableName).CodNacao_uf.JoinColumn = NacaoMetadata.ColumnNames.Codigo_Nacao

            '------------------------------------------------------------------------------------------

            objCadastroUF.Where.AtInat_uf.Value = CodAtInat

            objCadastroUF.Query.Load()

            Return objCadastroUF

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns UF rows with their nation and a computed Codigo column. An empty argument loads
    ''' every UF; otherwise Desc_uf is matched with Like using the text as given.
    ''' RetornarUFNacaoPorEmpresa and RetornarUFNacaoPorObra use this to confirm a UF by requiring
    ''' exactly one row.
    ''' </summary>
    Public Function ConsultarCadastroUF(Optional ByVal unidadeFederativa As String = "") As Repositorio.CadastroUF

        Try
            Dim objCadastroUF As New Repositorio.CadastroUF

            With objCadastroUF
                .Query.AddResultColumn(CadastroUFMetadata.ColumnNames.Codigo_Nacao)
                .Query.AddResultColumn(CadastroUFMetadata.ColumnNames.Descr_Nacao)
                .Query.AddResultColumn(CadastroUFMetadata.ColumnNames.Desc_uf)
                .Query.AddResultColumn(CadastroUFMetadata.ColumnNames.Nome_uf)
                ' Codigo glues the nation code, cast to VARCHAR, directly onto Desc_uf with no
                ' separator. The cast makes + act as string concatenation in SQL.
                .Query.AddResultColumn($"CAST({CadastroUFMetadata.ColumnNames.Codigo_Nacao} AS VARCHAR) + {CadastroUFMetadata.ColumnNames.Desc_uf}", "Codigo")

                'Relacionamento com Nacao
                .Joins.Add(NacaoMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(NacaoMetadata.TableName).CodNacao_uf.JoinColumn = NacaoMetadata.ColumnNames.Codigo_Nacao

                ' unidadeFederativa must not be Nothing, because Equals is called on it; only an
                ' empty string skips the filter.
                If Not unidadeFederativa.Equals("") Then
                    .Where.Desc_uf.Value = unidadeFederativa
                    .Where.Desc_uf.Operator = WhereParameter.Operand.Like
                End If

                .Query.Load()
            End With

            Return objCadastroUF

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the IN list as text. Each UF passes through TextoSql so quotes are doubled, and the
    ''' values are joined with "', '". Trace: {"SP", "RJ"} becomes IN ('SP', 'RJ'). An empty list
    ''' becomes IN (''), matching only rows with an empty Desc_uf. A Nothing list throws before any
    ''' SQL runs.
    ''' </summary>
    Public Function ConsultarUFPorDescUFs(UFs As List(Of String)) As Repositorio.CadastroUF
        Dim cCadastroUf As New Repositorio.CadastroUF
        Try
            cCadastroUf.LoadDefaultView($"SELECT * FROM {CadastroUFMetadata.TableName} WHERE {CadastroUFMetadata.ColumnNames.Desc_uf} IN ('{String.Join("', '", UFs.Select(Function(descUf) TextoSql(descUf)).ToArray())}')")

            Return cCadastroUf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the Descricao text of the first active UF row that matches, or an empty string when
    ''' none does. bytTpBusca 0 treats strCodBusca as a UF code. 1 joins Cidades on UF and nation
    ''' and treats it as a city number. Any other value adds no filter besides AtInat_uf = 0.
    ''' </summary>
    Public Function ConsultarNacao(bytTpBusca As Byte, strCodBusca As String) As String
        Try
            Dim _objCadastroUF As New Repositorio.CadastroUF
            Dim strExpressao As String = ""
            strExpressao = "(Nacao.Codigo_Nacao + '  ' + Nacao.Descr_Nacao)"
            ' Descricao is Codigo_Nacao, two spaces, then Descr_Nacao, built in SQL and read back
            ' by alias at the end of the method.
            _objCadastroUF.Query.AddResultColumn(strExpressao, "Descricao")

            'Relacionamento com Nacao
            _objCadastroUF.Joins.Add(NacaoMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
            _objCadastroUF.Joins(NacaoMetadata.TableName).CodNacao_uf.JoinColumn = NacaoMetadata.ColumnNames.Codigo_Nacao
            Select Case bytTpBusca

                Case 0
                    _objCadastroUF.Where.Desc_uf.Value = strCodBusca

                Case 1
                    Dim _objCid As New Repositorio.Cidades

                    'Relacionamento com Cidades
                    _objCadastroUF.Joins.Add(CidadesMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                    _objCadastroUF.Joins(CidadesMetadata.TableName).Desc_uf.JoinColumn = CidadesMetadata.ColumnNames.DescUF_cid
                    _objCadastroUF.Joins(CidadesMetadata.TableName).CodNacao_uf.JoinColumn = CidadesMetadata.ColumnNames.CodNacao_cid

                    Dim intCodCid As Integer
                    ' For type 1, text that is not an integer, or is 0 or negative, adds no city
                    ' filter. The join to Cidades still runs, so any active UF that has a city can
                    ' supply the result.
                    If Integer.TryParse(strCodBusca, intCodCid) Then
                        If intCodCid > 0 Then
                            _objCid.Where.Num_cid.Value = intCodCid
                            _objCadastroUF.Query.AddWhereParemeter(_objCid.Where.Num_cid)
                        End If
                    End If

            End Select

            ' AtInat_uf = 0 is applied after the Select for every search type, so inactive UFs
            ' never supply the answer.
            _objCadastroUF.Where.AtInat_uf.Value = 0
            _objCadastroUF.Query.Load()

            ' Only the first loaded row is read, and the query has no ORDER BY, so with several
            ' matches the database's row order decides the result.
            If _objCadastroUF.RowCount > 0 Then
                Return CType(_objCadastroUF.DefaultView.Fields("Descricao").Value, String)
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The key is passed as nation code first, then UF description.
    ''' </summary>
    Public Function ConsultarCadastroUFPorChave(ByVal CodNacao As String, ByVal Descricao As String) As Repositorio.CadastroUF
        Try
            Dim cUf As New Repositorio.CadastroUF

            cUf.LoadByPrimaryKey(CodNacao, Descricao)

            Return cUf

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Bairro"

    ''' <summary>
    ''' Searches addresses starting from Bairro, inner-joined to Cidades, LogBairro and Logradouro,
    ''' so only neighbourhoods with a linked street and an existing city appear. A non-empty CEP is
    ''' the only search filter, and the street, neighbourhood, city and UF arguments are then
    ''' ignored. strCEP must not be Nothing, since its Length is read.
    ''' </summary>
    Public Function ConsultarCEP(ByVal strCEP As String, Optional strLogr As String = "", Optional strBairro As String = "", Optional strCid As String = "", Optional strUF As String = "", Optional ByVal somenteAtivos As Boolean = False) As Repositorio.Bairro
        Try

            Dim cBairro As New Repositorio.Bairro
            With cBairro
                .Query.AddResultColumn(LogradouroMetadata.ColumnNames.CEP_Logr)
                .Query.AddResultColumn(LogradouroMetadata.ColumnNames.Num_logr)
                .Query.AddResultColumn(LogradouroMetadata.ColumnNames.Desc_Logr)
                .Query.AddResultColumn(BairroMetadata.ColumnNames.Desc_brr)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.Desc_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.DescUF_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.Num_cid)
                .Query.AddResultColumn(LogBairroMetadata.ColumnNames.NumBrr_logBrr)
                .Query.AddResultColumn(LogBairroMetadata.ColumnNames.NumLogr_logBrr)

                ' cCidade and cLogradouro are never loaded. They only supply Where parameters for
                ' columns of joined tables, which AddWhereParemeter then places in the Bairro
                ' query.
                Dim cCidade As New Repositorio.Cidades
                .Joins.Add(CidadesMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(CidadesMetadata.TableName).NumCid_brr.JoinColumn = CidadesMetadata.ColumnNames.Num_cid

                Dim cLogBairro As New Repositorio.LogBairro
                .Joins.Add(LogBairroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(LogBairroMetadata.TableName).Num_brr.JoinColumn = LogBairroMetadata.ColumnNames.NumBrr_logBrr

                Dim cLogradouro As New Repositorio.Logradouro
                .Joins.Add(LogradouroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(LogradouroMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = LogradouroMetadata.ColumnNames.Num_logr

                If strCEP.Length > 0 Then
                    cLogradouro.Where.CEP_Logr.Value = strCEP
                    .Query.AddWhereParemeter(cLogradouro.Where.CEP_Logr)
                Else
                    If strLogr.Length > 0 Then
                        cLogradouro.Where.Desc_Logr.Operator = WhereParameter.Operand.Like
                        cLogradouro.Where.Desc_Logr.Value = strLogr
                        .Query.AddWhereParemeter(cLogradouro.Where.Desc_Logr)
                    End If
                    If strBairro.Length > 0 Then
                        .Where.Desc_brr.Operator = WhereParameter.Operand.Like
                        .Where.Desc_brr.Value = strBairro
                    End If
                    'Unidade Federativa da Cidade
                    If strUF.Length > 0 Then
                        cCidade.Where.DescUF_cid.Value = strUF
                        .Query.AddWhereParemeter(cCidade.Where.DescUF_cid)
                    End If
                    If strCid.Length > 0 Then
                        ' strCid is classified by its first character. '1234' starts with a digit,
                        ' so it is compared on Num_cid. 'Campinas' is matched on Desc_cid with
                        ' Like and the text as given.
                        If Char.IsNumber(CChar(strCid)) Then
                            cCidade.Where.Num_cid.Value = strCid
                            .Query.AddWhereParemeter(cCidade.Where.Num_cid)
                        Else
                            cCidade.Where.Desc_cid.Operator = WhereParameter.Operand.Like
                            cCidade.Where.Desc_cid.Value = strCid
                            .Query.AddWhereParemeter(cCidade.Where.Desc_cid)
                        End If

                    End If
                End If

                ' The active-only filter is added in both branches, so even a CEP search with
                ' somenteAtivos True returns only streets whose AtInat_logr is 0.
                If somenteAtivos Then
                    cLogradouro.Where.AtInat_logr.Operator = WhereParameter.Operand.Equal
                    cLogradouro.Where.AtInat_logr.Value = 0
                    .Query.AddWhereParemeter(cLogradouro.Where.AtInat_logr)
                End If

                .Query.Load()
            End With
            Return cBairro

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "UnidadeFederativa"

    ''' <summary>
    ''' An empty code loads every UF; otherwise Desc_uf must equal it exactly, whereas
    ''' ConsultarCadastroUF uses Like.
    ''' </summary>
    Public Function ConsultaCadastroUFPorCodigo(ByVal CodigoUF As String) As Repositorio.CadastroUF

        Try

            'Instância da Classe de Negócio de Cadastro de UF
            Dim objBairro As New Repositorio.CadastroUF

            '------------------------------------------------------------------------------------------
            ' Filtro da Consulta
            '------------------------------------------------------------------------------------------

            'Código da UF
            If CodigoUF <> "" Then
                objBairro.Where.Desc_uf.Value = CodigoUF.ToString
                objBairro.Where.Desc_uf.Operator = WhereParameter.Operand.Equal
            End If

            '------------------------------------------------------------------------------------------

            objBairro.Query.Load()

            Return objBairro

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns distinct nation/UF pairs from Cidades for units that pass the same obra status,
    ''' Vendido_unid and contract-type rules as ConsultarCidadesUFImovel, with no UF filter, sorted
    ''' by UF.
    ''' </summary>
    Public Function ConsultarCadastroUFImovel(ByVal TipoImovel As Integer) As Repositorio.Cidades

        Dim objCadastroUF As New Repositorio.Cidades

        Try

            With objCadastroUF
                .Query.Distinct = True
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.CodNacao_cid)
                .Query.AddResultColumn(CidadesMetadata.ColumnNames.DescUF_cid)

                'Relacionamento de Cidade com Bairro
                .Joins.Add(BairroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(BairroMetadata.TableName).Num_cid.JoinColumn = BairroMetadata.ColumnNames.NumCid_brr

                'Relacionamento de Bairro com LogBairro
                .Joins.Add(LogBairroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(LogBairroMetadata.TableName).AddJoinCondition(.Joins(BairroMetadata.TableName), _Bairro.Parameters.Num_brr, WhereParameter.Operand.Equal).JoinColumn = LogBairroMetadata.ColumnNames.NumBrr_logBrr

                'Relacionamento LogBairro com Logradouro
                .Joins.Add(LogradouroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(LogradouroMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = LogradouroMetadata.ColumnNames.Num_logr

                'Relacionamento de LogBairro com UnidadeDetalhe
                .Joins.Add(UnidadeDetalheMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(UnidadeDetalheMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheMetadata.ColumnNames.NumBrrLogBrr_udt
                .Joins(UnidadeDetalheMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheMetadata.ColumnNames.NumLogrLogBrr_udt

                'Relacionamento de UnidadeDetalhe com UnidadePer
                .Joins.Add(UnidadePerMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(UnidadePerMetadata.TableName).AddJoinCondition(.Joins(UnidadeDetalheMetadata.TableName), _UnidadeDetalhe.Parameters.Empresa_udt, WhereParameter.Operand.Equal).JoinColumn = UnidadePerMetadata.ColumnNames.Empresa_unid
                .Joins(UnidadePerMetadata.TableName).AddJoinCondition(.Joins(UnidadeDetalheMetadata.TableName), _UnidadeDetalhe.Parameters.Prod_udt, WhereParameter.Operand.Equal).JoinColumn = UnidadePerMetadata.ColumnNames.Prod_unid
                .Joins(UnidadePerMetadata.TableName).AddJoinCondition(.Joins(UnidadeDetalheMetadata.TableName), _UnidadeDetalhe.Parameters.NumPer_udt, WhereParameter.Operand.Equal).JoinColumn = UnidadePerMetadata.ColumnNames.NumPer_unid

                'Relacionamento Obras com UnidadePer
                .Joins.Add(ObrasMetadata.TableName, JoinParameter.enumJoinType.OuterJoin)
                .Joins(ObrasMetadata.TableName).AddJoinCondition(.Joins(UnidadePerMetadata.TableName), _UnidadePer.Parameters.Obra_unid, WhereParameter.Operand.Equal).JoinColumn = ObrasMetadata.ColumnNames.Cod_obr
                .Joins(ObrasMetadata.TableName).AddJoinCondition(.Joins(UnidadePerMetadata.TableName), _UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Equal).JoinColumn = ObrasMetadata.ColumnNames.Empresa_obr

                'Apenas obras em pre lançamento ou lançadas
                .Query.OpenParenthesis()
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, ObrasMetadata.ColumnNames.Status_obr, SqlDbType.VarChar, WhereParameter.Operand.LessThan, 1)
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, ObrasMetadata.ColumnNames.Status_obr, SqlDbType.VarChar, WhereParameter.Operand.Equal, 3)
                .Query.CloseParenthesis()

                'Apenas Alugados ou Empreendimentos
                Dim pWherePer As New Repositorio.UnidadePer
                pWherePer.Query.OpenParenthesis()
                pWherePer.Where.Vendido_unid.Operator = WhereParameter.Operand.In_
                pWherePer.Where.Vendido_unid.Value = "0,2"
                pWherePer.Query.CloseParenthesis()

                .Query.AddWhereParemeter(pWherePer.Where.Vendido_unid)

                'Tipo de Imóvel
                If TipoImovel >= 0 Then
                    ' Same TipoImovel mapping as the city listing: 0, 1, other non-negative
                    ' values, and negative values skipping the filter entirely.
                    Dim pWhereUD As New Repositorio.UnidadeDetalhe

                    If TipoImovel = 0 Then
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "0"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    ElseIf TipoImovel = 1 Then
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "1,2"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    Else
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "4"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    End If
                End If

                .Query.AddOrderBy(CidadesMetadata.ColumnNames.DescUF_cid, WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return objCadastroUF

        Catch ex As Exception
            Throw ex
        Finally
            objCadastroUF.Dispose()
            objCadastroUF = Nothing
        End Try
    End Function
#End Region

#Region "Localidades"

    ''' <summary>
    ''' Resolves a UF and nation for a company into a new CadastroUFInfo whose fields stay empty
    ''' strings when nothing is found. Trace: UF_emp 'SP' with exactly one UF row gives 'SP' and
    ''' that row's nation. An empty UF_emp and a street in a city of UF 'RJ' gives 'RJ' and the
    ''' city's CodNacao_cid.
    ''' </summary>
    Public Function RetornarUFNacaoPorEmpresa(empresa As Integer) As Repositorio.CadastroUFInfo
        '---------------------------------------------------------------------------------
        'Localiza a UF e Codigo Nacao para a empresa que esta encerrando o contrato
        '---------------------------------------------------------------------------------
        Dim strUf As String = ""
        Dim strNacao As String = ""
        Dim ufMgr As New Repositorio.CadastroUF
        Dim objLogr As New Repositorio.Logradouro
        Dim objGerEmpr As New GerEmpresas
        Dim cUF As New CadastroUFInfo
        ' empresa is narrowed with CShort for ConsultarEmpresaChave, so a value above 32767 throws
        ' OverflowException before any lookup.
        Try
            'Localiza na Empresa do Contrato se o campo UF está preenchido
            strUf = objGerEmpr.ConsultarEmpresaChave(CShort(empresa)).UF_emp

            If strUf <> "" Then

                'Verifica se a UF da Empresa é Valida
                ufMgr = ConsultarCadastroUF(strUf)
                ' The UF lookup uses Like, so zero or several matching rows discard the company UF
                ' in favour of the street's city.
                If ufMgr.RowCount <> 1 Then
                    strUf = ""
                Else
                    ' The nation is taken from the same single UF row that confirmed the UF, so
                    ' the two values belong together.
                    strNacao = CStr(ufMgr.GetColumn(CadastroUFMetadata.ColumnNames.Codigo_Nacao))
                End If

            End If

            'Se a UF estiver em branco, irá obtê-la o estado na Cidade do Logradouro da Empresa 
            If strUf = "" Then

                'Verifica o Logradouro da Empresa, pegando a Cidade e UF
                objLogr = ConsultarLogradouroPorEmpresa(empresa)

                ' When several rows come back, GetColumn reads the first one, so that row's city
                ' decides both UF and nation.
                If objLogr.RowCount > 0 Then
                    strUf = CStr(objLogr.GetColumn(CidadesMetadata.ColumnNames.DescUF_cid))
                    strNacao = CStr(objLogr.GetColumn(CidadesMetadata.ColumnNames.CodNacao_cid))
                End If

            End If

            cUF.Desc_uf = strUf
            cUF.CodNacao_uf = strNacao

            Return cUF

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Resolves UF and nation for an obra; if ConsultarObraChave finds no obra, both stay empty.
    ''' Uf_obr is kept only when ConsultarCadastroUF finds exactly one matching UF. Otherwise the
    ''' obra's city, read through ConsultarCidadeChave, supplies both values.
    ''' </summary>
    Public Function RetornarUFNacaoPorObra(empresa As Short, obra As String) As Repositorio.CadastroUFInfo
        '---------------------------------------------------------------------------------
        'Localiza a UF e Codigo Nacao para a empresa que esta encerrando o contrato
        '---------------------------------------------------------------------------------
        Dim strUf As String = ""
        Dim strNacao As String = ""
        Dim objObras As Repositorio.Obras
        Dim objCidade As Repositorio.Cidades
        Dim ufMgr As Repositorio.CadastroUF
        Dim gerObras As New GerObras
        Dim cUF As New CadastroUFInfo
        Try
            ' localiza a obra no contrato na tabela obras e verifica se possui o campo Estado preenchido
            objObras = gerObras.ConsultarObraChave(empresa, obra)

            If objObras.RowCount > 0 Then
                strUf = objObras.Uf_obr

                If Not String.IsNullOrEmpty(strUf) Then
                    'Verifica se a UF da obra é Valida
                    ufMgr = ConsultarCadastroUF(strUf)
                    If ufMgr.RowCount = 1 Then
                        strNacao = CStr(ufMgr.GetColumn(CadastroUFMetadata.ColumnNames.Codigo_Nacao))
                    Else
                        strUf = ""
                    End If
                End If

                'Se a UF da obra estiver em branco, irá obtê-la o estado na Cidade da Obra
                If strUf = "" Then
                    ' A city number of 0 or below counts as unset, so UF and nation remain empty.
                    If objObras.NumCid_obr > 0 Then
                        objCidade = ConsultarCidadeChave(objObras.NumCid_obr)

                        If objCidade.RowCount > 0 Then
                            strUf = objCidade.DescUF_cid
                            strNacao = objCidade.CodNacao_cid
                        End If
                    End If
                End If

            End If

            cUF.Desc_uf = strUf
            cUF.CodNacao_uf = strNacao

            Return cUF

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Each argument filters only when it is neither Nothing nor empty. Both empty loads every UF,
    ''' and descUf alone can return one row per nation that uses that code.
    ''' </summary>
    Public Function ConsultarUFPorNacao(descUf As String, codNacao As String) As Repositorio.CadastroUF
        Try
            Dim cUf As New Repositorio.CadastroUF

            If Not String.IsNullOrEmpty(descUf) Then
                cUf.Where.Desc_uf.Value = descUf
            End If

            If Not String.IsNullOrEmpty(codNacao) Then
                cUf.Where.CodNacao_uf.Value = codNacao
            End If

            cUf.Query.Load()

            Return cUf
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Bairro"

    ''' <summary>
    ''' Zero means no filter for either argument, so the defaults load the whole Bairro table.
    ''' </summary>
    Public Function ConsultarBairroPorCidade(Optional NumCidade As Integer = 0, Optional NumBairro As Integer = 0) As Repositorio.Bairro

        Try

            Dim cBairro As New Repositorio.Bairro

            If NumCidade <> 0 Then
                cBairro.Where.NumCid_brr.Value = NumCidade
            End If

            If NumBairro <> 0 Then
                cBairro.Where.Num_brr.Value = NumBairro
            End If

            cBairro.Query.Load()

            Return cBairro

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' City number and description are always filtered, so an empty DesBairro still takes part in
    ''' the match. AtInat_brr is filtered only when status is True; False leaves it out rather than
    ''' asking for inactive rows.
    ''' </summary>
    Public Function ConsultarBairroPorCidadeBairro(NumCidade As Integer, DesBairro As String, Optional status As Boolean = False) As Repositorio.Bairro

        Try

            Dim cBairro As New Repositorio.Bairro
            cBairro.Where.NumCid_brr.Value = NumCidade
            cBairro.Where.Desc_brr.Value = DesBairro

            If status Then
                cBairro.Where.AtInat_brr.Value = True
            End If

            cBairro.Query.Load()

            Return cBairro

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Searches by DNE code plus city first, then, if no rows come back, by exact description plus
    ''' city. Zero drops a numeric filter, so DNE 0 and city 0 load every neighbourhood and the
    ''' fallback runs only on an empty table. The city filter is kept in the fallback, so a
    ''' same-named neighbourhood in another city is not returned.
    ''' </summary>
    Public Function ConsultaBairroPorDNE(ByVal DescricaoBairro As String, ByVal CodDNEBairro As Integer, ByVal NumeroCid As Integer) As Repositorio.Bairro
        Try

            'Instância da Classe de Negócio de Bairros
            Dim objBairro As New Repositorio.Bairro

            '------------------------------------------------------------------------------------------
            ' Filtro da Consulta
            '------------------------------------------------------------------------------------------

            'Código do DNE do Bairro
            If CodDNEBairro <> 0 Then
                objBairro.Where.CodigoDNE_brr.Value = CodDNEBairro
                objBairro.Where.CodigoDNE_brr.Operator = WhereParameter.Operand.Equal
            End If

            'Número do Cidade
            If NumeroCid <> 0 Then
                objBairro.Where.NumCid_brr.Value = NumeroCid
                objBairro.Where.NumCid_brr.Operator = WhereParameter.Operand.Equal
            End If
            '------------------------------------------------------------------------------------------

            objBairro.Query.Load()

            If objBairro.DefaultView.RecordCount = 0 Then

                'Instância da Classe de Negócio de Bairros
                objBairro = New Repositorio.Bairro

                'Descrição do Bairro
                If DescricaoBairro <> "" Then
                    objBairro.Where.Desc_brr.Value = DescricaoBairro.ToString
                    objBairro.Where.Desc_brr.Operator = WhereParameter.Operand.Equal
                End If

                'Número do Cidade
                If NumeroCid <> 0 Then
                    objBairro.Where.NumCid_brr.Value = NumeroCid
                    objBairro.Where.NumCid_brr.Operator = WhereParameter.Operand.Equal
                End If

                objBairro.Query.Load()
            End If

            Return objBairro

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirBairro(ByVal infoBairro As BairroInfo)

        Try

            'Instância da Classe de Negócio de Bairro
            Dim objBairro As New Repositorio.Bairro

            objBairro.Insert(infoBairro)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarBairro(ByVal infoBairro As BairroInfo)

        Try

            'Instância da Classe de Negócio de Bairro
            Dim objBairro As New Repositorio.Bairro

            objBairro.Alter(infoBairro)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Lists the distinct neighbourhoods of one city that have a UnidadeDetalhe on one of their
    ''' LogBairro links, limited by the TipoImovel contract mapping and sorted by name, then number.
    ''' No obra-status or Vendido_unid filter applies here.
    ''' </summary>
    Public Function ConsultarBairroUFImovel(ByVal CodigoCidade As Integer, ByVal TipoImovel As Integer) As Repositorio.Bairro

        Dim objCadastroUF As New Repositorio.Bairro

        Try

            With objCadastroUF
                .Query.Distinct = True
                .Query.AddResultColumn(BairroMetadata.ColumnNames.Num_brr)
                .Query.AddResultColumn(BairroMetadata.ColumnNames.Desc_brr)

                'Relacionamento de Bairro com LogBairro
                .Joins.Add(LogBairroMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(LogBairroMetadata.TableName).Num_brr.JoinColumn = LogBairroMetadata.ColumnNames.NumBrr_logBrr

                'Relacionamento de Bairro com Cidade
                .Joins.Add(CidadesMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(CidadesMetadata.TableName).NumCid_brr.JoinColumn = CidadesMetadata.ColumnNames.Num_cid

                'Relacionamento de LogBairro com UnidadeDetalhe
                .Joins.Add(UnidadeDetalheMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(UnidadeDetalheMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheMetadata.ColumnNames.NumBrrLogBrr_udt
                .Joins(UnidadeDetalheMetadata.TableName).AddJoinCondition(.Joins(LogBairroMetadata.TableName), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheMetadata.ColumnNames.NumLogrLogBrr_udt

                'Cidade da Obra
                .Where.NumCid_brr.Value = CodigoCidade

                'Tipo de Imóvel
                If Trim(TipoImovel) >= 0 Then
                    Dim pWhereUD As New Repositorio.UnidadeDetalhe

                    ' Contract lists match the other listings: 0 gives IN (0), 1 gives IN (1,2),
                    ' and any other value reaching this branch gives IN (4).
                    If TipoImovel = 0 Then
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "0"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    ElseIf TipoImovel = 1 Then
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "1,2"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    Else
                        pWhereUD.Query.OpenParenthesis()
                        pWhereUD.Where.TipoContrato_udt.Operator = WhereParameter.Operand.In_
                        pWhereUD.Where.TipoContrato_udt.Value = "4"
                        pWhereUD.Query.CloseParenthesis()

                        .Query.AddWhereParemeter(pWhereUD.Where.TipoContrato_udt)
                    End If
                End If

                .Query.AddOrderBy(BairroMetadata.ColumnNames.Desc_brr, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(BairroMetadata.ColumnNames.Num_brr, WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return objCadastroUF

        Catch ex As Exception
            Throw ex
        Finally
            objCadastroUF.Dispose()
            objCadastroUF = Nothing
        End Try
    End Function
#End Region

#Region "LogBairro"

    ''' <summary>
    ''' Returns True when the neighbourhood/street pair exists as a LogBairro key, passing the
    ''' neighbourhood number first. Unlike ConsultarSeLogBairroExiste, both parts of the key are
    ''' always used.
    ''' </summary>
    Public Function ExisteLogBairro(ByVal CodigoBairro As Integer, ByVal CodigoLogradouro As Integer) As Boolean
        Try

            Using objLogBairro As New Repositorio.LogBairro

                objLogBairro.LoadByPrimaryKey(CodigoBairro, CodigoLogradouro)

                If objLogBairro.RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Nacao"

    ''' <summary>
    ''' An empty code loads every nation; otherwise Codigo_Nacao must match exactly.
    ''' </summary>
    Public Function ConsultarNacaoPorCodigo(ByVal CodigoNacao As String) As Repositorio.Nacao
        Try

            'Instância da Classe de Negócio de Nação
            Dim objNacao As New Repositorio.Nacao

            '------------------------------------------------------------------------------------------
            ' Filtro da Consulta
            '------------------------------------------------------------------------------------------

            'Código da Nação
            If CodigoNacao <> "" Then
                objNacao.Where.Codigo_Nacao.Value = CodigoNacao.ToString
                objNacao.Where.Codigo_Nacao.Operator = WhereParameter.Operand.Equal
            End If

            '------------------------------------------------------------------------------------------

            objNacao.Query.Load()

            Return objNacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirNacao(ByVal infoNacao As NacaoInfo)
        Try

            'Instância da Classe de Negócio de Nação
            Dim objNacao As New Repositorio.Nacao

            objNacao.Insert(infoNacao)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AlterarNacao(ByVal infoNacao As NacaoInfo)
        Try

            'Instância da Classe de Negócio de Nação
            Dim objNacao As New Repositorio.Nacao

            objNacao.Alter(infoNacao)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists nations that have a RAIS code. The NotEqual test against an empty string also excludes
    ''' rows where CodNacaoRAIS_Nacao is NULL, because a comparison with NULL is never true in SQL.
    ''' </summary>
    Public Function ConsultarNacionalidades() As Repositorio.Nacao
        Using objNacao As New Repositorio.Nacao
            With objNacao
                .Query.AddResultColumn(NacaoMetadata.ColumnNames.CodNacaoRAIS_Nacao)
                .Query.AddResultColumn(NacaoMetadata.ColumnNames.Nacionalidade_Nacao)
                .Query.AddResultColumn(NacaoMetadata.ColumnNames.Codigo_Nacao)
                .Where.CodNacaoRAIS_Nacao.Value = String.Empty
                .Where.CodNacaoRAIS_Nacao.Operator = WhereParameter.Operand.NotEqual
                .Query.Load()
            End With
            Return objNacao
        End Using
    End Function

    ''' <summary>
    ''' Checks where an eSocial country code is used with a UNION ALL of "SELECT 1" rows: one per
    ''' Nacao row with that ESocial_Nacao, and one per CAT row with that CodPais_Cat whose
    ''' TipoTabPais_cat equals the Nacao code from EnumTabelaReferencia. The row count is the total
    ''' number of hits, and zero means the code appears nowhere.
    ''' </summary>
    Public Function ConsultarNacaoPorCodESocial(ByVal CodESocial As Integer) As Repositorio.Nacao
        Dim str As New StringBuilder
        Dim enumerador As New EnumTabelaReferencia

        Try

            With str
                .AppendLine($"SELECT 1 FROM {NacaoMetadata.TableName}")
                .AppendLine($"       WHERE {NacaoMetadata.TableName}.{NacaoMetadata.ColumnNames.ESocial_Nacao} = {CodESocial}")
                .AppendLine("UNION ALL")
                .AppendLine($"SELECT 1 FROM {CATMetadata.TableName}")
                .AppendLine($"       WHERE {CATMetadata.TableName}.{CATMetadata.ColumnNames.CodPais_Cat} = {CodESocial}")
                .AppendLine($"         AND {CATMetadata.TableName}.{CATMetadata.ColumnNames.TipoTabPais_cat} = {enumerador.Nacao.Codigo}")
            End With

            Using repNacao As New Repositorio.Nacao
                repNacao.LoadFromSqlRepository(str.ToString)

                Return repNacao
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a nation by its primary-key value; a missing code gives a zero-row entity.
    ''' </summary>
    Public Function ConsultarNacaoPorChave(Codigo As String) As Repositorio.Nacao

        Try
            Dim Nacao As New Repositorio.Nacao

            Nacao.LoadByPrimaryKey(Codigo)

            Return Nacao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Tabela Temporária"

    ''' <summary>
    ''' Turns each DataTable row into an INSERT into #TabLocalidade, with columns chosen by Origem.
    ''' Logradouro carries street, neighbourhood, city and UF data; Bairro drops the street; Cidade
    ''' keeps city data; Uf keeps code and description. Any other value, Nacao included, writes
    ''' Sigla_nac and Descricao_nac. The DataTable must have the columns named for that Origem, or
    ''' the row lookup throws.
    ''' </summary>
    Public Sub InserirRegistroNaTemporaria(Origem As TipoLocalidade, TabRegistro As DataTable)
        '--------------------------------------------------------------------------
        'Insere Registro Atualizado na Tabela Temporária para o tipo de localidade
        '--------------------------------------------------------------------------
        Try
            Dim linhaRegistro As DataRow
            Dim objLog As New Repositorio.Logradouro
            Dim objLogBairro As New Repositorio.LogBairro
            Dim tabCidade As New UAUADODB.RecordsetClass
            Dim campos, valores, strComando As String
            Dim listaComando As New List(Of String)

            ' Statements are only collected in this loop and sent afterwards. A bad value in any
            ' row, such as a non-numeric CodigoDNE_brr, therefore throws before anything from this
            ' call is executed.
            For Each linhaRegistro In TabRegistro.Rows

                'verifica o tipo de informação
                Select Case Origem

                    Case TipoLocalidade.Logradouro

                        campos = "Descricao_log,CEP_log,CodigoDNE_logb,Descricao_brr,CodigoDNE_brr,Descricao_cid,UF_cid, CodigoIBGE_cid,SiglaNacao_cid,CodigoDNE_cid,Codigo_uf,Descricao_uf,Atualizar_loc"
                        ' Descriptions go through CType to String and then
                        ' MetodosGerais.TrocarCaracteresEspeciais. Codes and UFs go through
                        ' TextoSql inside quotes. Numeric fields go through NumeroSql without
                        ' quotes, so DBNull becomes SQL NULL. A DBNull description makes the CType
                        ' to String throw.
                        valores = "'" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_log"), String)) & "','" & TextoSql(linhaRegistro("CEP_log")) & "'," & NumeroSql(linhaRegistro("CodigoDNE_logb")) & ",'" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_brr"), String)) & "'," & NumeroSql(linhaRegistro("CodigoDNE_brr")) & ",'" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_cid"), String)) & "','" & TextoSql(linhaRegistro("UF_cid")) & "','" & TextoSql(linhaRegistro("CodigoIBGE_cid")) & "','" & TextoSql(linhaRegistro("SiglaNacao_cid")) & "'," & NumeroSql(linhaRegistro("CodigoDNE_cid")) & ",'" & TextoSql(linhaRegistro("Codigo_uf")) & "','" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_uf"), String)) & "'," & NumeroSql(linhaRegistro("Atualizar_loc"))

                    Case TipoLocalidade.Bairro

                        campos = "Descricao_brr,CodigoDNE_brr,Descricao_cid,UF_cid,CodigoIBGE_cid,SiglaNacao_cid,CodigoDNE_cid,Codigo_uf,Descricao_uf,Atualizar_loc"
                        valores = "'" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_brr"), String)) & "'," & NumeroSql(linhaRegistro("CodigoDNE_brr")) & ",'" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_cid"), String)) & "','" & TextoSql(linhaRegistro("UF_cid")) & "','" & TextoSql(linhaRegistro("CodigoIBGE_cid")) & "','" & TextoSql(linhaRegistro("SiglaNacao_cid")) & "'," & NumeroSql(linhaRegistro("CodigoDNE_cid")) & ",'" & TextoSql(linhaRegistro("Codigo_uf")) & "','" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_uf"), String)) & "'," & NumeroSql(linhaRegistro("Atualizar_loc"))

                    Case TipoLocalidade.Cidade

                        campos = "Descricao_cid,UF_cid,CodigoIBGE_cid,SiglaNacao_cid,CodigoDNE_cid,Atualizar_loc"
                        valores = "'" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_cid"), String)) & "','" & TextoSql(linhaRegistro("UF_cid")) & "','" & TextoSql(linhaRegistro("CodigoIBGE_cid")) & "','" & TextoSql(linhaRegistro("SiglaNacao_cid")) & "'," & NumeroSql(linhaRegistro("CodigoDNE_cid")) & "," & NumeroSql(linhaRegistro("Atualizar_loc"))

                    Case TipoLocalidade.Uf

                        campos = "Codigo_uf,Descricao_uf"
                        valores = "'" & TextoSql(linhaRegistro("Codigo_uf")) & "','" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_uf"), String)) & "'"

                    Case Else

                        'Nação
                        campos = "Sigla_nac,Descricao_nac"
                        valores = "'" & TextoSql(linhaRegistro("Sigla_nac")) & "','" & MetodosGerais.TrocarCaracteresEspeciais(CType(linhaRegistro("Descricao_nac"), String)) & "'"

                End Select

                'cria o insert do Item 
                strComando = "INSERT INTO #TabLocalidade (" & campos & ") VALUES (" & valores & ")"

                ' The '#' prefix makes #TabLocalidade a SQL Server local temporary table, visible
                ' only in the session that created it. These INSERTs succeed only when
                ' ExecutarComandos runs in a session where that table was created beforehand.
                AdicionarComando(listaComando, strComando)
            Next

            ExecutarComandos(listaComando)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Null or DBNull becomes an empty string, which the caller still wraps in quotes, so the
    ''' column receives '' and not NULL. Otherwise single quotes are doubled, turning D'Ajuda into
    ''' D''Ajuda.
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then
            Return ""
        End If
        Return CStr(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Null or DBNull becomes the bare word NULL. Other values are parsed with the current culture
    ''' and written with the invariant culture, so SQL always sees a dot as the decimal separator;
    ''' under a comma culture, '12,5' becomes 12.5. Text that does not parse throws FormatException,
    ''' stopping InserirRegistroNaTemporaria before any command is sent.
    ''' </summary>
    Private Shared Function NumeroSql(valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then
            Return "NULL"
        End If
        Dim numero As Decimal
        If Not Decimal.TryParse(CStr(valor), Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, numero) Then
            Throw New FormatException($"Valor numérico inválido: {CStr(valor)}")
        End If
        Return numero.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Packs statements into batches: each gets a trailing ';' and is appended to the last batch
    ''' until that batch reaches 20000 characters, after which a new batch starts. The size is
    ''' checked before appending, so a batch can pass the limit by one statement. Trace: at 19990
    ''' characters, a 300-character statement makes 20291, and the next statement opens a new entry.
    ''' </summary>
    Private Sub AdicionarComando(ByRef _listaComando As List(Of String), comandoSQL As String)
        Try
            If _listaComando.Count = 0 Then
                _listaComando.Add(comandoSQL & ";")
            Else
                Dim comandoAtual As String = _listaComando(_listaComando.Count - 1)
                If comandoAtual.Length >= 20000 Then
                    _listaComando.Add(comandoSQL & ";")
                Else
                    _listaComando(_listaComando.Count - 1) = _
                    comandoAtual & comandoSQL & ";"
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends each batch in list order through a new DAL.SqlClientEntity and clears the list only
    ''' after every batch has run, then reports Sucesso = True. If a batch throws, the exception
    ''' reaches the caller, the earlier batches have already been executed, and the list keeps all
    ''' its entries.
    ''' </summary>
    Private Function ExecutarComandos(_listaComando As List(Of String)) As ResultadoExecucao
        Try
            Dim comandoUtil As New DAL.SqlClientEntity
            Dim objResultado As New ResultadoExecucao
            Dim linha As Integer = 1

            For Each comando In _listaComando
                comandoUtil.ExecuteSql(comando)
                linha += 1
            Next
            _listaComando.Clear()
            objResultado.Sucesso = True

            Return objResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Selects the column layout that InserirRegistroNaTemporaria writes; Nacao has no Case of its
    ''' own and is handled by the Case Else branch.
    ''' </summary>
    Public Enum TipoLocalidade
        Logradouro
        Bairro
        Cidade
        Uf
        Nacao
    End Enum

    ''' <summary>
    ''' Returns the catalog files that exist in diretorio, sorted by Ordem, checking each at
    ''' diretorio + "\" + NomeArquivo. Trace: a folder holding only LOG_BAIRRO.TXT and
    ''' DELTA_LOG_BAIRRO.TXT returns those two entries, with Ordem 1 and 31.
    ''' </summary>
    Public Function ArquivosNomes(caminhos As Object, diretorio As String) As OrdenamentoArquivosEndereco()
        'O Parametro caminhos é do tipo Object para aceitar mais de um caminho
        Try
            Dim _arquivos As List(Of OrdenamentoArquivosEndereco) = OrdenamentoArquivosEndereco.ListaArquuivosEndereco()

            ' Removing from _arquivos inside this loop does not disturb the enumeration, because
            ' Order By buffers the whole source list when enumeration starts, so the loop walks
            ' that buffered copy.
            For Each arquivo As OrdenamentoArquivosEndereco In (From x As OrdenamentoArquivosEndereco In _arquivos Order By x.Ordem Select x)
                If Not IO.File.Exists($"{diretorio }\{arquivo.NomeArquivo}") Then
                    _arquivos.Remove(arquivo)
                End If
            Next

            Return (From x In _arquivos Order By x.Ordem Select x).ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Success is signalled only by the literal text "OK"; any other return value is a message
    ''' naming the missing path.
    ''' </summary>
    Public Function ValidaDiretorio(caminhoDiretorio As String) As String

        Dim diretorio As New IO.DirectoryInfo(caminhoDiretorio)
        If Not diretorio.Exists Then
            Return $"O diretório {caminhoDiretorio} não existe."
        End If

        Return "OK"
    End Function

    ''' <summary>
    ''' Accepts only a four-character numeric folder name read as MMYY, with the first two digits
    ''' between 01 and 12. Trace: '0320' passes and is stored for PeriodoImportacao; '1320' fails on
    ''' the month; 'mar20' fails on length. Any failure returns the message and leaves
    ''' _NomeDiretorio as it was.
    ''' </summary>
    Public Function ValidaNomeDiretorio(caminho As String) As String
        'Este procedimento - ValidaNomeDiretorio - é diferente da function - ValidaDiretorio, pois armazena o nome do diretorio
        Dim diretorio As New IO.DirectoryInfo(caminho)
        ' Only the last path segment is checked, so a path ending in \0320 is validated by '0320'
        ' alone.
        Dim nomeDiretorio As String = diretorio.Name

        If nomeDiretorio.Length = 4 Then
            If Not IsNumeric(nomeDiretorio) Then
                Return $"O nome do diretório está fora do padrão necessário para importação, deve ser mês e ano. Exemplo: 0120"
            End If

            If CInt(nomeDiretorio.Substring(0, 2)) > 12 Or CInt(nomeDiretorio.Substring(0, 2)) < 1 Or CInt(nomeDiretorio.Substring(2, 2)) > 100 Then
                Return $"O nome do diretório está fora do padrão necessário para importação, deve ser mês e ano. Exemplo: 0120"
            End If
        Else
            Return $"O nome do diretório está fora do padrão necessário para importação, deve ser mês e ano. Exemplo: 0120"
        End If

        _NomeDiretorio = nomeDiretorio

        Return "OK"
    End Function

    ''' <summary>
    ''' Turns the stored MMYY name into MM/20YY, so '0320' gives '03/2020'. Until
    ''' ValidaNomeDiretorio succeeds, _NomeDiretorio is empty and Substring throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Function PeriodoImportacao() As String
        Return _NomeDiretorio.Substring(0, 2) & "/" & "20" & _NomeDiretorio.Substring(2)
    End Function

    ''' <summary>
    ''' Returns a two-item array: the last 8 characters of the latest 'Localidades' event's
    ''' description, then its time as dd/mm/yyyy hh:mi:ss (CONVERT styles 103 and 8). With no such
    ''' event the array is empty, so callers must check its length. The description is first cut to
    ''' 100 characters, so for a longer text the 8 characters come from the end of that cut.
    ''' </summary>
    Public Function PreencherControles() As String()
        Dim objEventos As New Repositorio.Eventos
        Dim strValorControle As New List(Of String)
        Dim strSQL As String

        strSQL = "SELECT CONVERT(VARCHAR(10), Hora_ev, 103) + ' ' + CONVERT(VARCHAR(8), Hora_ev, 8) AS data_ev,
                        RIGHT(CAST(Descricao_ev AS VARCHAR(100)), 8) AS Descricao_ev
                FROM   Eventos
                WHERE  Hora_ev = (
                            SELECT MAX(Hora_ev)
                            FROM   Eventos AS e
                            WHERE  Origem_ev = 'Localidades'
                        )"

        objEventos.loadDefaultView(strSQL)

        ' GetColumn reads the first loaded row, so when several events share that MAX(Hora_ev) the
        ' row order picks which one is reported.
        If objEventos.RowCount > 0 Then
            strValorControle.Add(CStr(objEventos.GetColumn(EventosMetadata.ColumnNames.Descricao_ev)))
            strValorControle.Add(CStr(objEventos.GetColumn("data_ev")))
        End If

        Return strValorControle.ToArray
    End Function

    ''' <summary>
    ''' AutoDual gives COM clients a dual class interface for this type, so its public members can
    ''' be reached both by name and through the interface's vtable.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class OrdenamentoArquivosEndereco
        ''' <summary>
        ''' Builds a new list on every call, so ArquivosNomes can remove entries without affecting
        ''' later calls. Ordem 0 to 29 are 'Inicialização' files: cities, neighbourhoods, one street
        ''' file per state and the large-user file. Ordem 30 to 33 are 'Atualização' delta files in
        ''' the same order. Every entry has Importar = 1.
        ''' </summary>
        Public Shared Function ListaArquuivosEndereco() As List(Of OrdenamentoArquivosEndereco)
            Dim lista As New List(Of OrdenamentoArquivosEndereco)

            Dim arquivos As OrdenamentoArquivosEndereco = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Cidades", .Localidade = "Cidades", .NomeArquivo = "LOG_LOCALIDADE.TXT", .Ordem = 0, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Bairros", .Localidade = "Bairros", .NomeArquivo = "LOG_BAIRRO.TXT", .Ordem = 1, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Acre", .NomeArquivo = "LOG_LOGRADOURO_AC.TXT", .Ordem = 2, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Alagoas", .NomeArquivo = "LOG_LOGRADOURO_AL.TXT", .Ordem = 3, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Amazonas", .NomeArquivo = "LOG_LOGRADOURO_AM.TXT", .Ordem = 4, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Amapá", .NomeArquivo = "LOG_LOGRADOURO_AP.TXT", .Ordem = 5, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Bahia", .NomeArquivo = "LOG_LOGRADOURO_BA.TXT", .Ordem = 6, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Ceará", .NomeArquivo = "LOG_LOGRADOURO_CE.TXT", .Ordem = 7, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Distrito Federal", .NomeArquivo = "LOG_LOGRADOURO_DF.TXT", .Ordem = 8, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Espírito Santo", .NomeArquivo = "LOG_LOGRADOURO_ES.TXT", .Ordem = 9, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Goiás", .NomeArquivo = "LOG_LOGRADOURO_GO.TXT", .Ordem = 10, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Maranhão", .NomeArquivo = "LOG_LOGRADOURO_MA.TXT", .Ordem = 11, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Minas Gerais", .NomeArquivo = "LOG_LOGRADOURO_MG.TXT", .Ordem = 12, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Mato Grosso do Sul", .NomeArquivo = "LOG_LOGRADOURO_MS.TXT", .Ordem = 13, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Mato Grosso", .NomeArquivo = "LOG_LOGRADOURO_MT.TXT", .Ordem = 14, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Pará", .NomeArquivo = "LOG_LOGRADOURO_PA.TXT", .Ordem = 15, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Paraíba", .NomeArquivo = "LOG_LOGRADOURO_PB.TXT", .Ordem = 16, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Pernambuco", .NomeArquivo = "LOG_LOGRADOURO_PE.TXT", .Ordem = 17, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Piauí", .NomeArquivo = "LOG_LOGRADOURO_PI.TXT", .Ordem = 18, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Paraná", .NomeArquivo = "LOG_LOGRADOURO_PR.TXT", .Ordem = 19, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Rio de Janeiro", .NomeArquivo = "LOG_LOGRADOURO_RJ.TXT", .Ordem = 20, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Rio Grande do Norte", .NomeArquivo = "LOG_LOGRADOURO_RN.TXT", .Ordem = 21, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Rondônia", .NomeArquivo = "LOG_LOGRADOURO_RO.TXT", .Ordem = 22, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Roraima", .NomeArquivo = "LOG_LOGRADOURO_RR.TXT", .Ordem = 23, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Rio Grande do Sul", .NomeArquivo = "LOG_LOGRADOURO_RS.TXT", .Ordem = 24, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Santa Catarina", .NomeArquivo = "LOG_LOGRADOURO_SC.TXT", .Ordem = 25, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Sergipe", .NomeArquivo = "LOG_LOGRADOURO_SE.TXT", .Ordem = 26, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "São Paulo", .NomeArquivo = "LOG_LOGRADOURO_SP.TXT", .Ordem = 27, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Tocantins", .NomeArquivo = "LOG_LOGRADOURO_TO.TXT", .Ordem = 28, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Inicialização", .Descricao = "Logradouros", .Localidade = "Grandes usuários", .NomeArquivo = "LOG_GRANDE_USUARIO.TXT", .Ordem = 29, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Atualização", .Descricao = "Cidades", .Localidade = "Cidades", .NomeArquivo = "DELTA_LOG_LOCALIDADE.TXT", .Ordem = 30, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Atualização", .Descricao = "Bairros", .Localidade = "Bairros", .NomeArquivo = "DELTA_LOG_BAIRRO.TXT", .Ordem = 31, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Atualização", .Descricao = "Logradouros", .Localidade = "Logradouros", .NomeArquivo = "DELTA_LOG_LOGRADOURO.TXT", .Ordem = 32, .Importar = 1}
            lista.Add(arquivos)
            arquivos = New OrdenamentoArquivosEndereco With {.TipoArquivo = "Atualização", .Descricao = "Logradouros", .Localidade = "Grandes usuários", .NomeArquivo = "DELTA_LOG_GRANDE_USUARIO.TXT", .Ordem = 33, .Importar = 1}
            lista.Add(arquivos)

            Return lista
        End Function
        Public Property TipoArquivo As String
        Public Property Descricao As String
        Public Property Localidade As String
        Public Property NomeArquivo As String
        ''' <summary>
        ''' Ordem is the sort key ArquivosNomes uses, and each catalog entry has its own value from
        ''' 0 to 33.
        ''' </summary>
        Public Property Ordem As Integer
        Public Property Importar As Byte
        ''' <summary>
        ''' The private constructor means instances are created only inside this class, through
        ''' ListaArquuivosEndereco, where object initialisers set every property.
        ''' </summary>
        Private Sub New()
        End Sub
    End Class
End Class
