' Maintains the links between contract models and works (a company plus a work code), and the
' person and product message texts attached to each link. Each operation fills the Where fields of
' a repository object and then runs them as one AND-combined load or delete. Creating a link first
' checks both message tables for the same company, work and model, and it writes only when neither
' has rows. Removing a link deletes its person and product messages before the link row. Message
' links are replaced rather than edited: each create deletes the rows with the same key and then
' inserts. The query methods return joined result sets for listing links, messages and message
' configuration.
Imports Talledex.UAU.Repositorio

Partial Public Class GerAssistenteDocumentos

    ''' <summary>
    ''' Deletes the link between model idModelo and one work of one company. The person and product
    ''' message rows for the same company, work and model are deleted first, so no message is left
    ''' referring to a link that no longer exists.
    ''' </summary>
    Public Sub ExcluirVinculosModeloContrato(idModelo As Integer, empresa As Short, obra As String)
        Dim binObraModeloContrato As New ObraModeloContratoWeb()
        Try
            ExcluirVinculosMensagemPessoaModeloContratoObra(empresa, obra, idModelo)
            ExcluirVinculosMensagemProdutoModeloContratoObra(empresa, obra, idModelo)
            binObraModeloContrato.Where.NumMcw_omcw.Value = idModelo
            binObraModeloContrato.Where.Empresa_omcw.Value = empresa
            binObraModeloContrato.Where.Obra_omcw.Value = obra
            ' The three Where values are combined with AND, so only rows matching the company, the
            ' work and the model together are removed.
            binObraModeloContrato.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        Finally
            binObraModeloContrato.Dispose()
            binObraModeloContrato = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads the person-message rows for a company, work and model number.
    ''' CriarVinculoModeloContratoObra checks DefaultView.EOF on the result to learn whether any
    ''' such row exists.
    ''' </summary>
    Private Function BuscaDadosMensagemWebPes(empresa As Short, obra As String, numContrato As Integer) As ObraModContratoWebMensPes
        Dim ogModeloContratoMensPes As New ObraModContratoWebMensPes()
        Try
            ogModeloContratoMensPes.Where.Empresa_ocmp.Value = empresa
            ogModeloContratoMensPes.Where.Obra_ocmp.Value = obra
            ogModeloContratoMensPes.Where.NumMcw_ocmp.Value = numContrato
            ogModeloContratoMensPes.Query.Load("AND")
            Return ogModeloContratoMensPes
        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensPes.Dispose()
            ogModeloContratoMensPes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same lookup, narrowed by an extra AND condition on client type.
    ''' </summary>
    Private Function BuscaDadosMensagemWebPes(empresa As Short, obra As String, numContrato As Integer, tipoCli As Integer) As ObraModContratoWebMensPes
        Dim ogModeloContratoMensPes As New ObraModContratoWebMensPes()
        Try
            ogModeloContratoMensPes.Where.Empresa_ocmp.Value = empresa
            ogModeloContratoMensPes.Where.Obra_ocmp.Value = obra
            ogModeloContratoMensPes.Where.NumMcw_ocmp.Value = numContrato
            ogModeloContratoMensPes.Where.TipoCli_ocmp.Value = tipoCli
            ogModeloContratoMensPes.Query.Load("AND")
            Return ogModeloContratoMensPes
        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensPes.Dispose()
            ogModeloContratoMensPes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Product-message counterpart of BuscaDadosMensagemWebPes. The order of the Where assignments
    ''' does not change the result, because all of them are joined with AND.
    ''' </summary>
    Private Function BuscaDadosMensagemWebProd(empresa As Short, obra As String, numContrato As Integer) As ObraModContratoWebMensProd
        Dim ogModeloContratoMensProd As New ObraModContratoWebMensProd()
        Try
            ogModeloContratoMensProd.Where.Obra_ocmp.Value = obra
            ogModeloContratoMensProd.Where.NumMcw_ocmp.Value = numContrato
            ogModeloContratoMensProd.Where.Empresa_ocmp.Value = empresa

            ogModeloContratoMensProd.Query.Load("AND")
            Return ogModeloContratoMensProd
        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensProd.Dispose()
            ogModeloContratoMensProd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same lookup, narrowed to a single product number.
    ''' </summary>
    Private Function BuscaDadosMensagemWebProd(empresa As Short, obra As String, numContrato As Integer, produto As Integer) As ObraModContratoWebMensProd
        Dim ogModeloContratoMensProd As New ObraModContratoWebMensProd()
        Try
            ogModeloContratoMensProd.Where.Obra_ocmp.Value = obra
            ogModeloContratoMensProd.Where.NumMcw_ocmp.Value = numContrato
            ogModeloContratoMensProd.Where.Empresa_ocmp.Value = empresa
            ogModeloContratoMensProd.Where.NumProd_ocmp.Value = produto
            ogModeloContratoMensProd.Query.Load("AND")
            Return ogModeloContratoMensProd
        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensProd.Dispose()
            ogModeloContratoMensProd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates the link described by info only when no person message and no product message exist
    ''' for its company, work and model. If either lookup returns a row, the method returns without
    ''' writing anything. When both are empty, any link row with that key is deleted before the
    ''' insert, so a repeated call for the same key leaves one row rather than adding a second.
    ''' </summary>
    Public Sub CriarVinculoModeloContratoObra(info As ObraModeloContratoWebInfo)

        Dim binObraModeloContrato As New ObraModeloContratoWeb
        ' These two instances are replaced by the objects the lookups return on the next lines.
        Dim ogModeloContratoMensPes As New ObraModContratoWebMensPes
        Dim ogModeloContratoMensProd As New ObraModContratoWebMensProd

        Try
            ogModeloContratoMensPes = BuscaDadosMensagemWebPes(info.Empresa_omcw, info.Obra_omcw, info.NumMcw_omcw)
            ogModeloContratoMensProd = BuscaDadosMensagemWebProd(info.Empresa_omcw, info.Obra_omcw, info.NumMcw_omcw)

            ' And (not AndAlso) evaluates both sides, and both result sets must be at EOF for the
            ' insert to run. Example: zero person rows and one product row give True And False, so
            ' nothing is deleted or inserted.
            If ogModeloContratoMensPes.DefaultView.EOF And ogModeloContratoMensProd.DefaultView.EOF Then
                ExcluirVinculosModeloContrato(info.NumMcw_omcw, info.Empresa_omcw, info.Obra_omcw)
                binObraModeloContrato.Insert(info)
            End If

        Catch ex As Exception
            Throw ex
        Finally
            binObraModeloContrato.Dispose()
            binObraModeloContrato = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites the existing link row with the values in info through the repository's Alter. No
    ''' message rows are touched.
    ''' </summary>
    Public Sub AtualizarVinculoModeloContratoObra(info As ObraModeloContratoWebInfo)
        Dim binObraModeloContrato As New ObraModeloContratoWeb()
        Try
            binObraModeloContrato.Alter(info)

        Catch ex As Exception
            Throw
        Finally
            binObraModeloContrato.Dispose()
            binObraModeloContrato = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Lists the works that have a contract model linked, with the company description, model
    ''' number, registering user and date, and the model's document name. The inner joins to
    ''' ObraModeloContratoWeb and ModeloContratoWeb drop works that have no link. The company join
    ''' is Left, so a work whose company row is missing still appears. Rows are restricted by an
    ''' explicit company-work list, or by the logged user's works when that list is null or empty.
    ''' </summary>
    Public Function ConsultarModelosContratoVinculados(empresaObra As String, usuarioLogado As String) As Obras
        Dim query As New Obras()
        Try
            'Campos a serem selecionados
            query.Query.AddResultColumn("Cod_obr")
            query.Query.AddResultColumn("Descr_obr")
            query.Query.AddResultColumn("Empresa_obr")
            query.Query.AddResultColumn("Desc_emp")
            query.Query.AddResultColumn("NumMcw_omcw")
            query.Query.AddResultColumn("UsrCad_omcw")
            query.Query.AddResultColumn("DataCad_omcw")
            query.Query.AddResultColumn("NomeDoc_mcw")


            'Joins
            query.Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.Left)
            query.Joins("Empresas").Empresa_obr.JoinColumn = "Codigo_emp"
            query.Joins.Add("ObraModeloContratoWeb", DAL.JoinParameter.enumJoinType.Inner)
            query.Joins("ObraModeloContratoWeb").Empresa_obr.JoinColumn = "Empresa_omcw"
            query.Joins("ObraModeloContratoWeb").Cod_obr.JoinColumn = "Obra_omcw"
            query.Joins.Add("ModeloContratoWeb", DAL.JoinParameter.enumJoinType.Inner)
            ' ModeloContratoWeb is joined to the link table through AddJoinCondition (NumMcw_omcw
            ' = Num_mcw) rather than to the Obras base table, because the model number exists only
            ' in the link table.
            query.Joins("ModeloContratoWeb").AddJoinCondition(query.Joins("ObraModeloContratoWeb"), ObraModeloContratoWeb.Parameters.NumMcw_omcw, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_mcw"
            If Not String.IsNullOrEmpty(empresaObra) Then
                'filtra pelas empresa obra como em orcamentos
                query.Joins.Add("SELECT * FROM fn_ListEmpObr('" & empresaObra.Replace("'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.Left, True)
                query.Joins("EmpObras").Empresa_obr.JoinColumn = "Empresa"
                query.Joins("EmpObras").Cod_obr.JoinColumn = "Obra"
            Else
                'filtra pelas obras associadas ao usuario no menu parametros (Segurança, Parâmetros Usuário, Obras que pode acessar)
                query.Joins.Add("ObrUsr", DAL.JoinParameter.enumJoinType.Left)
                query.Joins("ObrUsr").Empresa_obr.JoinColumn = "Emp_uo"
                query.Joins("ObrUsr").Cod_obr.JoinColumn = "Obr_uo"
                ' The ObrUsr instance only builds the Usr_uo = usuarioLogado where parameter. That
                ' parameter is added to the query before the Using block disposes the instance,
                ' and it takes effect in the Load call below.
                Using ogUsuarioObra As New ObrUsr
                    ogUsuarioObra.Where.Usr_uo.Value = usuarioLogado
                    query.Query.AddWhereParemeter(ogUsuarioObra.Where.Usr_uo)
                End Using
            End If

            query.Query.Load("AND")

            Return query
        Catch ex As Exception
            Throw
        Finally
            query.Dispose()
            query = Nothing
        End Try
    End Function


    ''' <summary>
    ''' For one model number, lists every company and work it is linked to, with the registering
    ''' user and date and the work and company descriptions. Both joins are Left, so a link whose
    ''' work or company row is missing is still returned, with empty descriptions.
    ''' </summary>
    Public Function ConsultarModelosCotratoObras(codigo As Integer) As Object
        Dim query As New ObraModeloContratoWeb()
        Try
            'Campos a serem selecionados
            query.Query.AddResultColumn("Empresa_omcw")
            query.Query.AddResultColumn("Obra_omcw")
            query.Query.AddResultColumn("UsrCad_omcw")
            query.Query.AddResultColumn("DataCad_omcw")
            query.Query.AddResultColumn("NumMcw_omcw")
            query.Query.AddResultColumn("Descr_obr")
            query.Query.AddResultColumn("Desc_emp")


            'Joins
            query.Joins.Add("obras", DAL.JoinParameter.enumJoinType.Left)
            query.Joins("obras").Empresa_omcw.JoinColumn = "Empresa_obr"
            query.Joins("obras").Obra_omcw.JoinColumn = "Cod_obr"
            query.Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.Left)
            ' Empresas is chained from the obras join's Empresa_obr through AddJoinCondition, not
            ' from the link table's company column.
            query.Joins("Empresas").AddJoinCondition(query.Joins("obras"), Obras.Parameters.Empresa_obr, DAL.WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"
            query.Where.NumMcw_omcw.Value = codigo


            query.Query.Load("AND")
            Return query
        Catch ex As Exception
            Throw
        Finally
            query.Dispose()
            query = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the person messages of one company, work and model with their client type and text
    ''' number. A Left join on client type plus text number adds FisJur_cmp and the text content
    ''' from ConfigMensPes when a matching configuration exists.
    ''' </summary>
    Public Function ConsultarMensagemPessoaObra(empresa As Short, obra As String, contrato As Integer) As Object
        Dim query As New ObraModContratoWebMensPes()
        Try

            'Campos a serem selecionados
            query.Query.AddResultColumn("Empresa_ocmp")
            query.Query.AddResultColumn("Obra_ocmp")
            query.Query.AddResultColumn("NumMcw_ocmp")
            query.Query.AddResultColumn("TipoCli_ocmp")
            query.Query.AddResultColumn("NumTexto_ocmp")
            query.Query.AddResultColumn("FisJur_cmp")
            query.Query.AddResultColumn("TextoCont_cmp")


            'Joins
            query.Joins.Add("ConfigMensPes", DAL.JoinParameter.enumJoinType.Left)
            query.Joins("ConfigMensPes").TipoCli_ocmp.JoinColumn = "TipoCli_cmp"
            query.Joins("ConfigMensPes").NumTexto_ocmp.JoinColumn = "NumTexto_cmp"

            query.Where.Empresa_ocmp.Value = empresa
            query.Where.Obra_ocmp.Value = obra
            query.Where.NumMcw_ocmp.Value = contrato

            query.Query.Load("AND")

            Return query

        Catch ex As Exception
            Throw
        Finally
            query.Dispose()
            query = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the product messages of one company, work and model. ConfigMensProd is matched on
    ''' product, document type, text number and company, so a configuration from another company
    ''' with the same product and text number is not picked up. The PrdSrv join adds the product
    ''' description.
    ''' </summary>
    Public Function ConsultarMensagemProdutoObra(empresa As Short, obra As String, contrato As Integer) As Object
        Dim query As New ObraModContratoWebMensProd()
        Try

            'Campos a serem selecionados
            query.Query.AddResultColumn("Empresa_ocmp")
            query.Query.AddResultColumn("Obra_ocmp")
            query.Query.AddResultColumn("NumMcw_ocmp")
            query.Query.AddResultColumn("NumProd_ocmp")
            query.Query.AddResultColumn("TipoDoc_ocmp")
            query.Query.AddResultColumn("NumTexto_ocmp")
            query.Query.AddResultColumn("TextoCont_cmp")
            query.Query.AddResultColumn("Descricao_psc")

            'Joins
            query.Joins.Add("ConfigMensProd", DAL.JoinParameter.enumJoinType.Left)
            query.Joins("ConfigMensProd").NumProd_ocmp.JoinColumn = "NumProd_cmp"
            query.Joins("ConfigMensProd").TipoDoc_ocmp.JoinColumn = "TipoDoc_cmp"
            query.Joins("ConfigMensProd").NumTexto_ocmp.JoinColumn = "NumTexto_cmp"
            query.Joins("ConfigMensProd").Empresa_ocmp.JoinColumn = "Empresa_cmp"
            query.Joins.Add("PrdSrv", DAL.JoinParameter.enumJoinType.Left)
            query.Joins("PrdSrv").NumProd_ocmp.JoinColumn = "NumProd_psc"

            query.Where.Empresa_ocmp.Value = empresa
            query.Where.Obra_ocmp.Value = obra
            query.Where.NumMcw_ocmp.Value = contrato

            query.Query.Load("AND")

            Return query
        Catch ex As Exception
            Throw
        Finally
            query.Dispose()
            query = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Loads every ConfigMensPes row with all columns and no filter.
    ''' </summary>
    Public Function BuscarMensagemPes() As Object
        Dim mensagem As New ConfigMensPes()
        Try
            mensagem.Query.Load("AND")
            Return mensagem

        Catch ex As Exception
            Throw
        Finally
            mensagem.Dispose()
            mensagem = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns one company's product message configurations, with the product description taken
    ''' from PrdSrv through a Left join.
    ''' </summary>
    Public Function BuscarMensagemProd(empresa As Short) As Object
        Dim mensagem As New ConfigMensProd()
        Try
            'Campos a serem selecionados
            mensagem.Query.AddResultColumn("Empresa_cmp")
            mensagem.Query.AddResultColumn("NumProd_cmp")
            mensagem.Query.AddResultColumn("NumTexto_cmp")
            mensagem.Query.AddResultColumn("Personal_cmp")
            mensagem.Query.AddResultColumn("TextoCont_cmp")
            mensagem.Query.AddResultColumn("TipoDoc_cmp")
            mensagem.Query.AddResultColumn("Descricao_psc")

            'Joins

            mensagem.Joins.Add("PrdSrv", DAL.JoinParameter.enumJoinType.Left)
            mensagem.Joins("PrdSrv").NumProd_cmp.JoinColumn = "NumProd_psc"

            mensagem.Where.Empresa_cmp.Value = empresa

            ' Only rows with TipoDoc_cmp 0 and Personal_cmp 1 are kept, ANDed with the company
            ' filter above.
            mensagem.Where.TipoDoc_cmp.Value = 0
            mensagem.Where.Personal_cmp.Value = 1

            mensagem.Query.Load("AND")

            Return mensagem

        Catch ex As Exception
            Throw
        Finally
            mensagem.Dispose()
            mensagem = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces the person message of a link for one client type. It deletes the rows with the same
    ''' company, work, model and client type, then inserts info. After each call, that key holds
    ''' only the row just inserted.
    ''' </summary>
    Public Sub CriarVinculoMensagemPessoaModeloContratoObra(info As ObraModContratoWebMensPesInfo)
        Dim ogModeloContratoMensPes As New ObraModContratoWebMensPes
        Try

            ExcluirVinculosMensagemPessoaModeloContratoObra(info.Empresa_ocmp, info.Obra_ocmp, info.NumMcw_ocmp, info.TipoCli_ocmp)
            ogModeloContratoMensPes.Insert(info)

        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensPes.Dispose()
            ogModeloContratoMensPes = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the product message of a link for one product. It deletes the rows with the same
    ''' company, work, model and product number before inserting info.
    ''' </summary>
    Public Sub CriarVinculoMensagemProdutoModeloContratoObra(info As ObraModContratoWebMensProdInfo)
        Dim ogModeloContratoMensProd As New ObraModContratoWebMensProd
        Try

            ExcluirVinculosMensagemProdutoModeloContratoObra(info.Empresa_ocmp, info.Obra_ocmp, info.NumMcw_ocmp, info.NumProd_ocmp)
            ogModeloContratoMensProd.Insert(info)
        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensProd.Dispose()
            ogModeloContratoMensProd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only the rows that match all five keys, which is one message text for one client
    ''' type of one link.
    ''' </summary>
    Public Sub ExcluirVinculosMensagemPessoaModeloContratoObra(empresa As Short, obra As String, contrato As Integer, tipocli As Byte, mensagem As Short)
        Dim ogModeloContratoMensPes As New ObraModContratoWebMensPes
        Try

            ogModeloContratoMensPes.Where.Empresa_ocmp.Value = empresa
            ogModeloContratoMensPes.Where.Obra_ocmp.Value = obra
            ogModeloContratoMensPes.Where.NumMcw_ocmp.Value = contrato
            ogModeloContratoMensPes.Where.TipoCli_ocmp.Value = tipocli
            ogModeloContratoMensPes.Where.NumTexto_ocmp.Value = mensagem

            ogModeloContratoMensPes.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensPes.Dispose()
            ogModeloContratoMensPes = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every person message of the link, whatever the client type.
    ''' ExcluirVinculosModeloContrato calls it before removing the link row itself.
    ''' </summary>
    Public Sub ExcluirVinculosMensagemPessoaModeloContratoObra(empresa As Short, obra As String, contrato As Integer)
        Dim ogModeloContratoMensPes As New ObraModContratoWebMensPes
        Try
            ogModeloContratoMensPes.Where.Empresa_ocmp.Value = empresa
            ogModeloContratoMensPes.Where.Obra_ocmp.Value = obra
            ogModeloContratoMensPes.Where.NumMcw_ocmp.Value = contrato
            ogModeloContratoMensPes.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensPes.Dispose()
            ogModeloContratoMensPes = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every message text of one client type within the link.
    ''' CriarVinculoMensagemPessoaModeloContratoObra calls it before its insert, so the new row
    ''' replaces the earlier ones.
    ''' </summary>
    Public Sub ExcluirVinculosMensagemPessoaModeloContratoObra(empresa As Short, obra As String, contrato As Integer, tipoCli As Byte)
        Dim ogModeloContratoMensPes As New ObraModContratoWebMensPes
        Try
            ogModeloContratoMensPes.Where.Empresa_ocmp.Value = empresa
            ogModeloContratoMensPes.Where.Obra_ocmp.Value = obra
            ogModeloContratoMensPes.Where.NumMcw_ocmp.Value = contrato
            ogModeloContratoMensPes.Where.TipoCli_ocmp.Value = tipoCli
            ogModeloContratoMensPes.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        Finally
            ogModeloContratoMensPes.Dispose()
            ogModeloContratoMensPes = Nothing
        End Try
    End Sub
End Class
