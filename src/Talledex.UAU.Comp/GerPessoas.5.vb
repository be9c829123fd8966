' Queries people and their related records through the repository query builder. Each method
' creates a new Repositorio.Pessoas, sets filters, joins and result columns on it, then either
' calls Query.Load or runs generated SQL. It returns the loaded object, a DataSet or a recordset.
' Address types are joined as filtered subqueries built by PesEndereco.Query.GenerateSQL and
' chained by alias, so a join must be added before a later join names it. The CPF/CNPJ checks
' share MontaPessoaComCpfCnpjDiferenteDaAtual as their base filter, and a GerConfiguracoesUAU
' setting can override the requested status; none of these methods reads or writes class fields.
Partial Public Class GerPessoas
    Implements IDisposable

    ''' <summary>
    ''' Loads one person by code together with the address whose Tipo_pend is 0, that address's city
    ''' and the city's nation. All three are left joins, so a person without an address still yields
    ''' a row whose address, city and nation columns are NULL.
    ''' </summary>
    Public Function ConsultarPessoasComEnderecoPorChave(ByVal Cod_Pes As Integer) As Repositorio.Pessoas
        Try
            Dim objPessoas As New Repositorio.Pessoas

            objPessoas.Query.AddResultColumn("Nome_pes")
            objPessoas.Query.AddResultColumn("Tipo_pes", "TipoPes")
            objPessoas.Query.AddResultColumn("Cpf_pes", "CNPJ")
            objPessoas.Query.AddResultColumn("Inscrest_pes", "InscEstadual")
            objPessoas.Query.AddResultColumn("InscrMunic_pes", "InscMunicipal")
            objPessoas.Query.AddResultColumn("NumEnd_pend", "NumEndereco")
            objPessoas.Query.AddResultColumn("ComplEndereco_pend", "Complemento")
            objPessoas.Query.AddResultColumn("Endereco_pend", "Endereco")
            objPessoas.Query.AddResultColumn("CEP_pend", "CEP")
            objPessoas.Query.AddResultColumn("Bairro_pend", "Bairro")
            objPessoas.Query.AddResultColumn("Cidade_pend", "Cidade")
            objPessoas.Query.AddResultColumn("UF_pend", "UF")
            objPessoas.Query.AddResultColumn("NumBrr_pend", "NumBairro")
            objPessoas.Query.AddResultColumn("NumLogr_pend", "NumLogradouro")
            objPessoas.Query.AddResultColumn("CodIBGE_cid", "CodIBGE")
            ' ISNULL returns an empty string rather than NULL when there is no nation, whether the
            ' address, the city or the Nacao row is missing.
            objPessoas.Query.AddResultExpression("ISNULL(Codigo_Nacao, '')", "CodNacao")

            objPessoas.Where.Cod_pes.Value = Cod_Pes

            Dim objPesEndereco As New Repositorio.PesEndereco
            ' With the parameter off, the 0 is written into the SQL text that GenerateSQL returns;
            ' that text becomes the joined subquery, so the filter travels inside it.
            objPesEndereco.Where.Tipo_pend.UseParameter = False
            objPesEndereco.Where.Tipo_pend.Value = 0
            objPessoas.Joins.Add(objPesEndereco.Query.GenerateSQL("AND"), "PesEndereco", DAL.JoinParameter.enumJoinType.Left, True)
            ' Joins the subquery on Pessoas.Cod_pes = CodPes_pend, the person key in the address
            ' rows.
            objPessoas.Joins("PesEndereco").AddJoinCondition(objPessoas.Joins("Pessoas"), Repositorio._Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"
            ' Cidades hangs off the address join, so a person with no type 0 address also gets no
            ' city. The "PesEndereco" alias must already exist when this condition names it.
            objPessoas.Joins.Add("Cidades", DAL.JoinParameter.enumJoinType.Left)
            objPessoas.Joins("Cidades").AddJoinCondition(objPessoas.Joins("PesEndereco"), Repositorio._PesEndereco.Parameters.NumCid_pend, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_cid"
            objPessoas.Query.AddResultColumn("Num_cid", "CodigoCidade")

            ' Added after Cidades because its condition references the "Cidades" join, matching
            ' CodNacao_cid to Codigo_Nacao.
            objPessoas.Joins.Add("Nacao", DAL.JoinParameter.enumJoinType.Left)
            objPessoas.Joins("Nacao").AddJoinCondition(objPessoas.Joins("Cidades"), Repositorio._Cidades.Parameters.CodNacao_cid, DAL.WhereParameter.Operand.Equal).JoinColumn = "Codigo_Nacao"

            objPessoas.Query.Load()

            ConsultarPessoasComEnderecoPorChave = objPessoas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Applies the Any_LIKE operand to the whole codigosPessoas string against Cod_pes and returns
    ''' all columns of each matching person.
    ''' </summary>
    Public Function ConsultarPessoasPorVariasChaves(ByVal codigosPessoas As String) As Repositorio.Pessoas
        Dim objPessoas As New Repositorio.Pessoas

        Try
            objPessoas.Where.Cod_pes.Operator = DAL.WhereParameter.Operand.Any_LIKE
            objPessoas.Where.Cod_pes.Value = codigosPessoas

            objPessoas.Query.Load()

            Return objPessoas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataSet with two tables. "Pessoas" has one row per person matched by
    ''' CodigosPessoas, with main, billing and commercial address groups, PesFis/PesJur data and
    ''' PesVenda flags side by side. "PesTel" holds those people's phones from a second query.
    ''' </summary>
    Public Function ConsultarDadosCompletosPessoas(ByVal CodigosPessoas As String) As DataSet

        Dim dtsRetorno As New DataSet
        Dim dtsTemporario As New DataSet

        Dim objPessoas As New Repositorio.Pessoas
        Dim objPesTel As New Repositorio.PesTel

        Try

            With objPessoas
                .Where.Cod_pes.Operator = DAL.WhereParameter.Operand.Any_LIKE
                .Where.Cod_pes.Value = CodigosPessoas

                Dim objPesEndereco As New Repositorio.PesEndereco
                objPesEndereco.Where.Tipo_pend.UseParameter = False
                objPesEndereco.Where.Tipo_pend.Value = 0
                ' Each address type is its own left-joined subquery under a distinct alias, so the
                ' three types appear as separate column groups in one row; a missing type leaves
                ' its group NULL.
                .Joins.Add(objPesEndereco.Query.GenerateSQL("AND"), "PesEnderecoPrincipal", DAL.JoinParameter.enumJoinType.Left, True)
                .Joins("PesEnderecoPrincipal").AddJoinCondition(.Joins("Pessoas"), Repositorio._Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

                ' The dotted aliases keep same-named columns from the three address joins apart,
                ' e.g. Principal.Endereco_pend versus Cobranca.Endereco_pend.
                .Query.AddResultExpression("PesEnderecoPrincipal.Endereco_pend", "Principal.Endereco_pend")
                .Query.AddResultExpression("PesEnderecoPrincipal.Bairro_pend", "Principal.Bairro_pend")
                .Query.AddResultExpression("PesEnderecoPrincipal.Cidade_pend", "Principal.Cidade_pend")
                .Query.AddResultExpression("PesEnderecoPrincipal.UF_pend", "Principal.UF_pend")
                .Query.AddResultExpression("PesEnderecoPrincipal.CEP_pend", "Principal.CEP_pend")
                .Query.AddResultExpression("PesEnderecoPrincipal.NumEnd_pend", "Principal.NumEnd_pend")
                .Query.AddResultExpression("PesEnderecoPrincipal.ComplEndereco_pend", "Principal.ComplEndereco_pend")
                .Query.AddResultExpression("PesEnderecoPrincipal.ReferEnd_pend", "Principal.ReferEnd_pend")


                'Endereço de Cobrança
                Dim objPesEnderecoCobranca As New Repositorio.PesEndereco
                objPesEnderecoCobranca.Where.Tipo_pend.UseParameter = False
                objPesEnderecoCobranca.Where.Tipo_pend.Value = 1
                .Joins.Add(objPesEnderecoCobranca.Query.GenerateSQL("AND"), "PesEnderecoCobranca", DAL.JoinParameter.enumJoinType.Left, True)
                .Joins("PesEnderecoCobranca").AddJoinCondition(.Joins("Pessoas"), Repositorio._Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

                .Query.AddResultExpression("PesEnderecoCobranca.Tipo_pend", "Cobranca.Tipo_pend")
                .Query.AddResultExpression("PesEnderecoCobranca.Endereco_pend", "Cobranca.Endereco_pend")
                .Query.AddResultExpression("PesEnderecoCobranca.Bairro_pend", "Cobranca.Bairro_pend")
                .Query.AddResultExpression("PesEnderecoCobranca.Cidade_pend", "Cobranca.Cidade_pend")
                .Query.AddResultExpression("PesEnderecoCobranca.UF_pend", "Cobranca.UF_pend")
                .Query.AddResultExpression("PesEnderecoCobranca.CEP_pend", "Cobranca.CEP_pend")
                .Query.AddResultExpression("PesEnderecoCobranca.NumEnd_pend", "Cobranca.NumEnd_pend")
                .Query.AddResultExpression("PesEnderecoCobranca.ComplEndereco_pend", "Cobranca.ComplEndereco_pend")
                .Query.AddResultExpression("PesEnderecoCobranca.ReferEnd_pend", "Cobranca.ReferEnd_pend")

                'Endereço de Empresa
                Dim objPesEnderecoComercial As New Repositorio.PesEndereco
                objPesEnderecoComercial.Where.Tipo_pend.UseParameter = False
                objPesEnderecoComercial.Where.Tipo_pend.Value = 2
                .Joins.Add(objPesEnderecoComercial.Query.GenerateSQL("AND"), "PesEnderecoComercial", DAL.JoinParameter.enumJoinType.Left, True)
                .Joins("PesEnderecoComercial").AddJoinCondition(.Joins("Pessoas"), Repositorio._Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

                .Query.AddResultExpression("PesEnderecoComercial.CodEmp_pend", "Comercial.CodEmp_pend")
                .Query.AddResultExpression("PesEnderecoComercial.NomeEmp_pend", "Comercial.NomeEmp_pend")


                ' PesFis and PesJur are both joined on the person key. A person without a row in
                ' one of them gets NULLs for that table's columns selected by PesFis.*,PesJur.*.
                .Joins.Add("PesFis", DAL.JoinParameter.enumJoinType.Left)
                .Joins("PesFis").Cod_pes.JoinColumn = "Cod_pf"

                .Joins.Add("PesJur", DAL.JoinParameter.enumJoinType.Left)
                .Joins("PesJur").Cod_pes.JoinColumn = "Cod_pj"

                ' These two columns come from PesVenda, which is left joined below on CodPes_pven,
                ' so people without a PesVenda row get NULL here.
                .Query.AddResultExpression("RecebeBoletoCorreio_pven")
                .Query.AddResultExpression("RecebeBoletoEmail_pven")

                .Joins.Add("PesVenda", DAL.JoinParameter.enumJoinType.Left)
                .Joins("PesVenda").Cod_pes.JoinColumn = "CodPes_pven"

                .Query.AddResultExpression("PesFis.*,PesJur.*")

                .Query.Load()

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dtsTemporario, .DefaultView, "Pessoas")
            End With

            ' Copy is needed because a DataTable can belong to only one DataSet, and the filled
            ' table stays owned by dtsTemporario.
            dtsRetorno.Tables.Add(dtsTemporario.Tables("Pessoas").Copy)

            ' Carrega os dados dos telefones
            With objPesTel
                ' Phones are fetched in a separate query using the same code string against
                ' Pes_tel, so a person with several phones does not multiply the person rows.
                .Where.Pes_tel.Operator = DAL.WhereParameter.Operand.Any_LIKE
                .Where.Pes_tel.Value = CodigosPessoas

                .Query.Load()

                ' A new DataSet gives the PesTel fill an empty set, apart from the Pessoas table
                ' already copied.
                dtsTemporario = New DataSet
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dtsTemporario, .DefaultView, "PesTel")
            End With

            ' Devolve os dados dos telefones
            dtsRetorno.Tables.Add(dtsTemporario.Tables("PesTel").Copy)

        Catch ex As Exception
            Throw
        End Try

        Return dtsRetorno
    End Function

    ''' <summary>
    ''' Finds people by area code and phone number and returns distinct Cod_pes, Nome_pes and
    ''' Cpf_pes ordered by code.
    ''' </summary>
    Public Function ConsultarPessoasPorTelefone(strTelefone As String, strDDD As String, Optional blnValidaPesPros As Boolean = False) As Repositorio.Pessoas
        Dim objPessoas As New Repositorio.Pessoas

        Try

            ' Normalises both inputs to zero-padded digits, e.g. DDD "11" becomes "0011" and phone
            ' "987654321" becomes "00987654321". Leading zeros typed by the user drop out in the
            ' parse and come back in the padding. Text such as "(11)" or an empty string makes
            ' Long.Parse throw.
            strDDD = Long.Parse(strDDD).ToString("0000")
            strTelefone = Long.Parse(strTelefone).ToString("00000000000")

            objPessoas.Query.AddResultColumn("Cod_pes")
            objPessoas.Query.AddResultColumn("Nome_pes")
            objPessoas.Query.AddResultColumn("Cpf_pes")
            ' Distinct collapses repeats caused by a person having several matching phone or
            ' prospect rows.
            objPessoas.Query.Distinct = True

            objPessoas.Joins.Add("PesTel", DAL.JoinParameter.enumJoinType.Inner)
            objPessoas.Joins("PesTel").Cod_pes.JoinColumn = "Pes_tel"

            ' By default the inner join keeps only people who have a Prospect row. With
            ' blnValidaPesPros True, the left join keeps everyone with a matching phone.
            If Not blnValidaPesPros Then
                objPessoas.Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.Inner)
            Else
                objPessoas.Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.Left)
            End If
            objPessoas.Joins("Prospect").Cod_pes.JoinColumn = "CodPes_ppt"

            objPessoas.Query.OpenParenthesis()
            ' Pads the stored Ddd_tel and Fone_tel to the same widths inside SQL, so a stored "11"
            ' or "0011" both match the normalised "0011".
            objPessoas.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "REPLICATE ( '0', 4 - LEN(Ddd_tel)) + Ddd_tel", SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, strDDD)
            objPessoas.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "REPLICATE ( '0', 11 - LEN(Fone_tel)) + Fone_tel", SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, strTelefone)
            objPessoas.Query.CloseParenthesis()
            objPessoas.Query.AddOrderBy("Cod_pes", DAL.WhereParameter.Dir.ASC)
            objPessoas.Query.Load()

            Return objPessoas

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Searches people by type plus either a name pattern or prospect state, returning distinct
    ''' code, name and CPF ordered by code.
    ''' </summary>
    Public Function ConsultarPessoasPorProspect(Nome_pes As String, Tipo_pes As Short, Num_ppt As Integer) As Repositorio.Pessoas
        Dim objPessoas As New Repositorio.Pessoas

        Try
            objPessoas.Query.AddResultColumn("Cod_pes")
            objPessoas.Query.AddResultColumn("Nome_pes")
            objPessoas.Query.AddResultColumn("Cpf_pes")
            objPessoas.Query.Distinct = True

            Dim objProspect As New Repositorio.Prospect

            ' A left join leaves the Prospect columns NULL for people with no prospect, which the
            ' IsNull test in the nameless branch depends on.
            objPessoas.Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.Left)
            objPessoas.Joins("Prospect").Cod_pes.JoinColumn = "CodPes_ppt"

            ' With a name, the query matches name LIKE, type, and people who are prospects.
            ' Without a name, it matches type AND (no prospect holds the person OR Num_ppt
            ' equals the given number).
            If Nome_pes <> "" Then
                ' The name goes to LIKE as given, so any wildcards must come from the caller.
                objPessoas.Where.Nome_pes.Value = Nome_pes
                objPessoas.Where.Nome_pes.Operator = DAL.WhereParameter.Operand.Like
                objPessoas.Where.Tipo_pes.Value = Tipo_pes

                objProspect.Where.CodPes_ppt.Operator = DAL.WhereParameter.Operand.IsNot_NULL
                objProspect.Where.CodPes_ppt.Value = DAL.WhereParameter.Operand.IsNot_NULL
                ' Adding the condition under the "Prospect" alias makes it test the joined
                ' prospect's CodPes_ppt, not a Pessoas column.
                objPessoas.Query.AddWhereParemeter("Prospect", objProspect.Where.CodPes_ppt)
            Else
                objPessoas.Where.Tipo_pes.Value = Tipo_pes
                objPessoas.Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
                objPessoas.Query.OpenParenthesis()
                objProspect.Where.CodPes_ppt.Operator = DAL.WhereParameter.Operand.IsNull
                objProspect.Where.CodPes_ppt.Value = DAL.WhereParameter.Operand.IsNull
                objPessoas.Query.AddWhereParemeter("Prospect", objProspect.Where.CodPes_ppt)

                ' TearOff yields a separate Num_ppt parameter, which carries its own OR
                ' conjunction so it is combined with the IsNull test inside the parentheses.
                Dim objWhereNum_ppt As DAL.WhereParameter = objProspect.Where.TearOff.Num_ppt
                objWhereNum_ppt.Conjuction = DAL.WhereParameter.Conj.OR_
                objWhereNum_ppt.Value = Num_ppt
                objPessoas.Query.AddWhereParemeter("Prospect", objWhereNum_ppt)
                objPessoas.Query.CloseParenthesis()
            End If

            objPessoas.Query.AddOrderBy("Cod_pes", DAL.WhereParameter.Dir.ASC)
            objPessoas.Query.Load()

            Return objPessoas

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Prepares, without loading, a Pessoas filter for other people (Cod_pes &lt;&gt; codigo)
    ''' holding the same CPF/CNPJ; callers add the status filter and call Load. With codigo 0, only
    ''' a person coded 0 is excluded.
    ''' </summary>
    Private Function MontaPessoaComCpfCnpjDiferenteDaAtual(ByVal codigo As Integer, ByVal cpfCnpj As String) As Repositorio.Pessoas
        Dim objPessoa As New Repositorio.Pessoas

        Try
            Dim objPessoaRet As Repositorio.Pessoas = Nothing

            objPessoa.Where.Cod_pes.Operator = DAL.WhereParameter.Operand.Not_Equal
            objPessoa.Where.Cod_pes.Value = codigo
            objPessoa.Where.Cpf_pes.Value = cpfCnpj

            objPessoaRet = objPessoa
            Return objPessoaRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when any person other than codigo has cpfCnpj. Only active people count unless
    ''' the configuration asks to validate inactive ones too.
    ''' </summary>
    Public Function ExisteCPF_CNPJPessoa(ByVal codigo As Integer, ByVal cpfCnpj As String) As Boolean
        Dim objConfiguracoes As New GerConfiguracoesUAU
        Dim objPessoa As New Repositorio.Pessoas
        Dim status As [EnumStatus] = EnumStatus.Ativos

        Try
            ExisteCPF_CNPJPessoa = False

            ' The Pessoas object created above is replaced by the prepared filter object.
            objPessoa = MontaPessoaComCpfCnpjDiferenteDaAtual(codigo, cpfCnpj)

            If objConfiguracoes.ConfigValidarCpfCnpjPesInativa() = True Then
                status = EnumStatus.Ambos
            End If

            ' Ambos means no AtInat_pes filter at all, so active and inactive people both count.
            If status <> EnumStatus.Ambos Then
                objPessoa.Where.AtInat_pes.Value = status
            End If

            objPessoa.Query.Load()

            If objPessoa.RowCount > 0 Then
                ExisteCPF_CNPJPessoa = True
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same check with a caller-chosen status, which the configuration can still override to Ambos.
    ''' </summary>
    Public Function ExisteCPF_CNPJPessoa(ByVal codigo As Integer, ByVal cpfCnpj As String, ByVal status As [EnumStatus]) As Boolean
        Dim objPessoa As New Repositorio.Pessoas
        Dim objConfiguracoes As New GerConfiguracoesUAU

        Try
            ExisteCPF_CNPJPessoa = False

            objPessoa = MontaPessoaComCpfCnpjDiferenteDaAtual(codigo, cpfCnpj)

            If objConfiguracoes.ConfigValidarCpfCnpjPesInativa() = True Then
                status = EnumStatus.Ambos
            End If

            If status <> EnumStatus.Ambos Then
                objPessoa.Where.AtInat_pes.Value = status
            End If

            objPessoa.Query.Load()

            ' With codigo 0, one match is tolerated and only a second reports a duplicate. For
            ' example, two stored people sharing the number give True and one gives False; for any
            ' other code a single match is enough.
            If codigo = 0 Then
                If objPessoa.RowCount > 1 Then
                    ExisteCPF_CNPJPessoa = True
                End If
            Else
                If objPessoa.RowCount > 0 Then
                    ExisteCPF_CNPJPessoa = True
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns each number from the comma-separated cpfCnpj list that is held by more than one
    ''' person, with its count in Qtde, optionally limited by status.
    ''' </summary>
    Public Function ConsultarCpfCnpjRepetidos(ByVal cpfCnpj As String, ByVal status As [EnumStatus]) As DAL.UAUrecordset
        Dim objPessoa As New Repositorio.Pessoas
        Dim listaCpfCnpjOriginal As String = String.Empty
        Dim param As New Collections.Specialized.ListDictionary

        Try
            objPessoa.Aggregate.Cpf_pes.Function = DAL.AggregateParameter.Func.Count
            objPessoa.Aggregate.Cpf_pes.Alias = "Qtde"

            objPessoa.Query.AddResultColumn("Cpf_pes")

            ' fn_SplitForTable splits the list on commas into rows with an Item column. Doubling
            ' single quotes keeps the input inside the SQL string literal.
            listaCpfCnpjOriginal = "SELECT * FROM fn_SplitForTable('" & cpfCnpj.Trim.Replace("'", "''") & "',',')"

            ' The inner join limits the grouping to people whose Cpf_pes appears among the split
            ' items.
            objPessoa.Joins.Add(listaCpfCnpjOriginal, "Cpf", DAL.JoinParameter.enumJoinType.Inner, True)
            objPessoa.Joins("Cpf").Cpf_pes.JoinColumn = "Item"

            Dim query As New Text.StringBuilder

            ' The rest of the statement is appended as text after the generated SELECT, in the
            ' order SQL requires: WHERE, then GROUP BY, then HAVING.
            query.Append(objPessoa.Query.GenerateSQL("AND"))
            query.Append(" ")

            Dim objConfiguracoes As New GerConfiguracoesUAU

            If objConfiguracoes.ConfigValidarCpfCnpjPesInativa() = True Then
                status = EnumStatus.Ambos
            End If

            If status <> EnumStatus.Ambos Then
                query.Append("WHERE ")
                ' The status goes in as a named parameter rather than literal text; param maps the
                ' AtInat_pes parameter to the status value.
                query.Append("AtInat_pes = " & Repositorio._Pessoas.Parameters.AtInat_pes.Name & " ")
                param.Add(objPessoa.Where.AtInat_pes.Param, status)
            End If

            query.Append("GROUP BY Cpf_pes")

            ' Keeps only repeated numbers. For example, with "111,222" where 111 is on two people
            ' and 222 on one, the result is a single row: 111 with Qtde 2.
            query.Append(" " & "HAVING COUNT(" & "Cpf_pes" & ") > 1")

            Return objPessoa.LoadSqlRecordset(query.ToString(), param, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
