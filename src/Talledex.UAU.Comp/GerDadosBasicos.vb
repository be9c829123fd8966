' Returns the active rows of five reference tables, each as a list of DTOs. Every method follows
' the same order: create a new repository object, choose the result columns under alias names, set
' an equality filter on the table's active/inactive column, run the query with Load, then convert
' the loaded rows with ToList. No state is shared: each call creates its own repository and then
' drops its reference to it. Exceptions are rethrown unchanged, so a failure reaches the caller
' instead of producing a result.
Imports Talledex.UAU.Repositorio

Public Class GerDadosBasicos

    Public Function ConsultarIndicesDeReajusteAtivos() As List(Of IndiceDTO)
        Dim repo As Indices = Nothing
        Dim resultado As List(Of IndiceDTO) = Nothing

        Try
            repo = New Indices()

            ' Only the aliased columns are selected. The aliases are the names the loaded rows
            ' carry when ToList builds the DTOs.
            repo.Query.AddResultColumn("Cod_idx", "Codigo")
            repo.Query.AddResultColumn("Descr_idx", "Descricao")
            repo.Query.AddResultColumn("Tipo_idx", "Tipo")

            ' Keeps only rows whose status column equals Ativo.
            repo.Where.AtInat_idx.Value = EnumStatusAtivoInativo.Ativo
            repo.Where.AtInat_idx.Operator = DAL.WhereParameter.Operand.Equal

            ' "AND" joins every Where parameter set above. Load has to come after the columns and
            ' filters are set, because it runs the query built from them.
            repo.Query.Load("AND")

            resultado = repo.ToList(Of IndiceDTO)()
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. After a failure, the Return below is
            ' never reached.
            Throw
        Finally
            ' Runs on both success and failure. It only clears the local reference.
            repo = Nothing
        End Try

        Return resultado
    End Function

    Public Function ConsultarCategoriasDeProdutoAtivos() As List(Of CategoriaDeProdutoDTO)
        Dim repo As CategoriasDeProduto = Nothing
        Dim resultado As List(Of CategoriaDeProdutoDTO) = Nothing

        Try
            repo = New CategoriasDeProduto()

            repo.Query.AddResultColumn("Codigo_cger", "Codigo")
            repo.Query.AddResultColumn("Desc_cger", "Descricao")

            repo.Where.AtInat_cger.Value = EnumStatusAtivoInativo.Ativo
            repo.Where.AtInat_cger.Operator = DAL.WhereParameter.Operand.Equal

            repo.Query.Load("AND")

            resultado = repo.ToList(Of CategoriaDeProdutoDTO)()
        Catch ex As Exception
            Throw
        Finally
            repo = Nothing
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Filters on active status, like the other methods, even though the name omits "Ativos".
    ''' </summary>
    Public Function ConsultarFinalidadesDeCompra() As List(Of FinalidadeDeCompraDTO)
        Dim repo As Finalidade = Nothing
        Dim resultado As List(Of FinalidadeDeCompraDTO) = Nothing

        Try
            repo = New Finalidade()

            repo.Query.AddResultColumn("Num_fin", "Codigo")
            repo.Query.AddResultColumn("Descr_fin", "Descricao")

            repo.Where.AtInat_fin.Value = EnumStatusAtivoInativo.Ativo
            repo.Where.AtInat_fin.Operator = DAL.WhereParameter.Operand.Equal

            repo.Query.Load("AND")

            resultado = repo.ToList(Of FinalidadeDeCompraDTO)()
        Catch ex As Exception
            Throw
        Finally
            repo = Nothing
        End Try

        Return resultado
    End Function

    Public Function ConsultarVeiculosDeDivulgacaoAtivos() As List(Of VeiculoDeDivulgacaoDTO)
        Dim repo As Divulgacao = Nothing
        Dim resultado As List(Of VeiculoDeDivulgacaoDTO) = Nothing

        Try
            repo = New Divulgacao()

            repo.Query.AddResultColumn("Cod_dvg", "Codigo")
            repo.Query.AddResultColumn("Descr_dvg", "Descricao")

            repo.Where.AtInat_dvg.Value = EnumStatusAtivoInativo.Ativo
            repo.Where.AtInat_dvg.Operator = DAL.WhereParameter.Operand.Equal

            repo.Query.Load("AND")

            resultado = repo.ToList(Of VeiculoDeDivulgacaoDTO)()
        Catch ex As Exception
            Throw
        Finally
            repo = Nothing
        End Try

        Return resultado
    End Function

    Public Function ConsultarTiposDeVencimentoAtivos() As List(Of TipoDeVecimentoDTO)
        Dim repo As TipoVenc = Nothing
        Dim resultado As List(Of TipoDeVecimentoDTO) = Nothing

        Try
            repo = New TipoVenc()

            repo.Query.AddResultColumn("Cod_tv", "Codigo")
            repo.Query.AddResultColumn("Descr_tv", "Descricao")

            repo.Where.AtInat_tv.Value = EnumStatusAtivoInativo.Ativo
            repo.Where.AtInat_tv.Operator = DAL.WhereParameter.Operand.Equal

            ' Adds a second condition that excludes rows whose Freq_tv equals 4.
            repo.Where.Freq_tv.Value = 4
            repo.Where.Freq_tv.Operator = DAL.WhereParameter.Operand.NotEqual

            ' With AND, a row is returned only if it is active and its Freq_tv is not 4. For
            ' example, an active row with Freq_tv 2 is kept, and an active row with Freq_tv 4 is
            ' dropped.
            repo.Query.Load("AND")

            resultado = repo.ToList(Of TipoDeVecimentoDTO)()
        Catch ex As Exception
            Throw
        Finally
            repo = Nothing
        End Try

        Return resultado
    End Function

End Class
