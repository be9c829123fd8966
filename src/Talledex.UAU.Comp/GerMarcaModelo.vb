' Manages brand/model (Marca/Modelo) records: it loads them through repository query objects,
' inserts, alters and deletes them, and checks whether a brand can be deleted.
' ValidarExclusaoMarca runs two checks in order. It first looks for patrimony rows that point to
' the brand, and only if there are none does it look for child codes that begin with the brand
' code and a dot. Each check copies the repository rows into a DataSet and fills a
' ResultadoExecucao: the first row found sets Sucesso to False and adds a header, then each row
' adds one detail line. A separate method collects the distinct company numbers from pendency and
' comment rows tied to a document number.
Imports Talledex.UAU.DAL


''' <summary>
''' ComClass makes Visual Basic generate COM interfaces for the public members, so changing a public
''' signature also changes what COM callers see.
''' </summary>
<ComClass()>
Public Class GerMarcaModelo
    Public Enum ConsultarPor
        Codigo
        Descricao
        Todos
    End Enum

    ''' <summary>
    ''' Verifica se Marca esta vinculada a algum Patrimônio.
    ''' </summary>
    ''' <param name="CodigoMarca">Código de uma Marca.</param>
    ''' <returns>ResultadoExecucao.</returns>
    ''' <remarks>Utilizado no formulário de Patrimônio.</remarks>
    Public Function ExisteVinculoEntreMarcaEPatrimonio(ByVal CodigoMarca As String) As ResultadoExecucao

        Dim sql As String = String.Empty

        Dim rs As New UAUADODB.Recordset
        Dim ds As New DataSet
        Dim dt As DataTable

        Dim repPatrimonio As Repositorio.Patrimonio

        Dim Empresa As Short
        Dim Num_Pat As Integer
        Dim CodPat_Pat As String = String.Empty
        Dim Obra_Pat As String
        Dim CodIns_Pat As String
        Dim resultadoExecucao As New ResultadoExecucao

        Try

            ' Sucesso starts as True, so an empty query means there is no link. The same flag also
            ' tells the loop whether the header message has been added yet.
            resultadoExecucao.Sucesso = True

            ' Returns distinct rows with the five patrimony columns read below, filtered by the
            ' brand code.
            repPatrimonio = Me.ConsultarVinculoEntreMarcaEPatrimonio(CodigoMarca)

            If repPatrimonio.RowCount > 0 Then

                rs = repPatrimonio.DefaultView

                ' ds is a new, empty DataSet here, so the table named "Patrimonio" that this call
                ' fills is the one reached by Tables(0).
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, rs, "Patrimonio")
                dt = ds.Tables(0)

                For Each dr As DataRow In dt.Rows
                    Empresa = CShort(dr.Item("Empresa_Pat"))
                    Obra_Pat = CStr(dr.Item("Obra_Pat"))
                    CodIns_Pat = CStr(dr.Item("CodIns_Pat"))
                    ' Reset on every row so that a code from an earlier row is not reused when the
                    ' current row's CodPat_Pat is DBNull.
                    CodPat_Pat = String.Empty
                    If Not IsDBNull(dr.Item("CodPat_Pat")) Then CodPat_Pat = CStr(dr.Item("CodPat_Pat"))
                    Num_Pat = CInt(dr.Item("Num_Pat"))

                    ' Runs only for the first row. It marks the result as failed and adds the
                    ' header once, and later rows only add their detail line.
                    If resultadoExecucao.Sucesso Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.AddMensagem(String.Format("Não é possível excluir a marca '{0}', pois a mesma possui o(s) seguinte(s) vinculo(s) com o(s) patrimônio(s):" & vbNewLine, CodigoMarca))
                    End If

                    ' When there is no patrimony code, the number is shown with a "nº " prefix.
                    ' For example, company 1, work OB1, input INS1 and number 15 give "Empresa: 1,
                    ' Obra: OB1, Insumo: INS1, nº Patrimônio:15". With code PAT7 the line ends
                    ' "Insumo: INS1, Patrimônio:PAT7".
                    resultadoExecucao.AddMensagem(String.Format("Empresa: {0}, Obra: {1}, Insumo: {2}, {3}Patrimônio:{4}", Empresa, Obra_Pat, CodIns_Pat, IIf(String.IsNullOrEmpty(CodPat_Pat), "nº ", ""), IIf(String.IsNullOrEmpty(CodPat_Pat), Num_Pat.ToString, CodPat_Pat)))
                Next

            End If


            Return resultadoExecucao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Verifica se uma 'Marca/Modelo' possui sub-itens.
    ''' </summary>
    ''' <param name="CodigoMarca">Código da marca.</param>
    ''' <returns>ResultadoExecucao.</returns>
    Public Function MarcaPossuiSubItens(ByVal CodigoMarca As String) As ResultadoExecucao


        Dim resultadoExecucao As New ResultadoExecucao
        Dim dt As DataTable
        Dim ds As New DataSet
        Dim codigo_marc As String
        Dim desc_marc As String
        Dim repMarcaModelo As UAU.Repositorio.MarcaModelo


        Try
            ' Finds rows whose code starts with this brand code followed by a dot (see
            ' ConsultarSubItensMarca). Sucesso is then set to True, so no sub-items means the
            ' check passes.
            repMarcaModelo = Me.ConsultarSubItensMarca(CodigoMarca)
            resultadoExecucao.Sucesso = True
            If repMarcaModelo.RowCount > 0 Then

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, repMarcaModelo.DefaultView, "MarcaModelo")
                dt = ds.Tables(0)

                For Each dr As DataRow In dt.Rows
                    codigo_marc = CStr(dr.Item("Codigo_marc"))
                    desc_marc = CStr(dr.Item("Desc_marc"))

                    ' Same first-row rule as the patrimony check: one header, then one
                    ' "Código/Descrição" line per sub-item.
                    If resultadoExecucao.Sucesso Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.AddMensagem(String.Format("O Item ({0}) da marca/modelo não pode ser excluído em função de existir o(s) seguinte(s) sub-item(ns) vinculado(s) ao mesmo:" & vbNewLine, CodigoMarca))
                    End If

                    resultadoExecucao.AddMensagem(String.Format("Código: {0}, Descrição: {1}", codigo_marc, desc_marc))

                Next

            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se uma Marca/Modelo pode ou não ser excluída.
    ''' </summary>
    ''' <param name="CodigoMarca">Código de marca.</param>
    ''' <returns>ResultadoExecucao.</returns>
    Public Function ValidarExclusaoMarca(ByVal CodigoMarca As String) As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao

            ' The patrimony check runs first. Sub-items are checked only when no patrimony link
            ' exists, so the caller gets the messages of just one failing check, never both.
            resultadoExecucao = ExisteVinculoEntreMarcaEPatrimonio(CodigoMarca)

            If resultadoExecucao.Sucesso Then
                resultadoExecucao = MarcaPossuiSubItens(CodigoMarca)
                Return resultadoExecucao
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Pendencia não pode ser excluída quando não houver Comentario ou Pendencia para cada Obra envolvida
    ''' </summary>
    ''' <param name="numeroDocumento">Recebe o número do documento genérico</param>
    ''' <returns>Lista de Empresas que possui vinculo de pendencia ou comentario com o Número do documento</returns>
    Public Function ObterCodigoEmpresaPossuiVincPendenciaComentario(numeroDocumento As String) As List(Of Integer)

        Dim objGerPendencia As New GerPendencia
        Dim objGerAnexo As New GerAnexo
        Dim repPen As New UAU.Repositorio.Pendencia
        Dim repCom As New UAU.Repositorio.Comentario
        ' A single DataSet receives both the pendency table and the comment table. The pendency
        ' rows, when present, are loaded first and become Tables(0), which is why the comment
        ' table is read by name instead.
        Dim ds As New DataSet
        Dim listEmpresa As New List(Of Integer)

        Dim codEmp As Integer = 0

        Try

            repPen = objGerPendencia.ConsultarPendenciaPorNumeroDocumento(numeroDocumento)
            If repPen.RowCount > 0 Then
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, repPen.DefaultView, "Pendencia")
                ' Filters the loaded rows again, keeping those whose NumDoc_pen equals the
                ' requested document number.
                Dim pendencias = ds.Tables(0).Select(String.Format("NumDoc_pen = '{0}'", numeroDocumento))
                For Each pendencia In pendencias
                    codEmp = pendencia("Empresa_pen")
                    ' Adds a company only if it is not already listed, so the list keeps
                    ' first-seen order, with pendencies before comments. Example: pendencies at
                    ' companies 3, 1, 3 and comments at 1, 5 give [3, 1, 5].
                    If listEmpresa.Where(Function(codEmpresa) codEmpresa = codEmp).Count = 0 Then
                        listEmpresa.Add(codEmp)
                    End If
                Next
            End If

            repCom = objGerAnexo.ConsultarComentarioPorNumeroDocumento(numeroDocumento)
            If repCom.RowCount > 0 Then
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, repCom.DefaultView, "Comentario")
                ' Read by the table name "Comentario". It is Tables(0) when there were no pendency
                ' rows and the second table otherwise.
                Dim Comentarios = ds.Tables("Comentario").Select(String.Format("NumDoc_Com = '{0}'", numeroDocumento))
                For Each Comentario In Comentarios
                    codEmp = Comentario("Empresa_Com")
                    If listEmpresa.Where(Function(codEmpresa) codEmpresa = codEmp).Count = 0 Then
                        listEmpresa.Add(codEmp)
                    End If
                Next
            End If

            Return listEmpresa

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta as marcas/modelos cadastradas.
    ''' </summary>
    ''' <returns>Repositorio de marcas/modelos.</returns>
    Public Function ConsultarMarcas() As UAU.Repositorio.MarcaModelo

        Dim marcaModelo As New UAU.Repositorio.MarcaModelo

        Try
            ' No Where condition is set, so every brand/model row is loaded.
            marcaModelo.Query.Load()
            Return marcaModelo
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta uma marca/modelo em específico, pelo código.
    ''' </summary>
    ''' <param name="CodigoMarca">Código da marca.</param>
    ''' <returns>Repositório de marcas/modelos.</returns>
    Public Function ConsultarMarcaPorCodigo(ByVal CodigoMarca As String) As UAU.Repositorio.MarcaModelo

        Dim marcaModelo As New UAU.Repositorio.MarcaModelo

        Try
            With marcaModelo
                ' Exact match on the brand code, so at most the rows with exactly that code are
                ' returned.
                .Where.Codigo_marc.Operator = WhereParameter.Operand.Igual
                .Where.Codigo_marc.Value = CodigoMarca
                .Query.Load()
            End With
            Return marcaModelo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta uma marca/modelo em específico, pela descrição.
    ''' </summary>
    ''' <param name="DescricaoMarca">Descrição da Marca/Modelo.</param>
    ''' <returns>Repositório de marcas/modelos.</returns>
    Public Function ConsultarMarcaPorDescricao(ByVal DescricaoMarca As String) As UAU.Repositorio.MarcaModelo

        Dim marcaModelo As New UAU.Repositorio.MarcaModelo

        Try
            With marcaModelo
                ' Uses the Like operator with the description exactly as given. No wildcards are
                ' added here, so a partial match depends on the caller including them.
                .Where.Desc_marc.Operator = WhereParameter.Operand.Like
                .Where.Desc_marc.Value = DescricaoMarca
                .Query.Load()
            End With
            Return marcaModelo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta se a marca está vinculada a um patrimônio.
    ''' </summary>
    ''' <param name="CodigoMarca">Código da marca.</param>
    ''' <returns>Repositório de marca/modelo.</returns>
    ''' <remarks>Utilizado no formulário de patrimônio.</remarks>
    Public Function ConsultarVinculoEntreMarcaEPatrimonio(ByVal CodigoMarca As String) As UAU.Repositorio.Patrimonio

        Dim rep As New UAU.Repositorio.Patrimonio

        Try
            With rep
                ' Only these five columns are selected, and Distinct removes repeated
                ' combinations. ExisteVinculoEntreMarcaEPatrimonio reads exactly these column
                ' names.
                .Query.AddResultColumn("Num_Pat")
                .Query.AddResultColumn("CodPat_Pat")
                .Query.AddResultColumn("CodIns_Pat")
                .Query.AddResultColumn("Obra_Pat")
                .Query.AddResultColumn("Empresa_Pat")
                .Query.Distinct = True

                .Where.CodMarca_Pat.Operator = WhereParameter.Operand.Igual
                .Where.CodMarca_Pat.Value = CodigoMarca
                .Query.Load()
            End With


            Return rep

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta um sub item de uma marca/modelo.
    ''' </summary>
    ''' <param name="codigoMarca">Código da marca.</param>
    ''' <returns>Repositório de marcas/modelos.</returns>
    Public Function ConsultarSubItensMarca(ByVal codigoMarca As String) As UAU.Repositorio.MarcaModelo

        Dim marcaModelo As New UAU.Repositorio.MarcaModelo
        Try
            With marcaModelo
                .Where.Codigo_marc.Operator = WhereParameter.Operand.Like
                ' Brand "01" gives the pattern "01.%", which matches "01.01" and "01.02.03" but
                ' not "01" itself or "011".
                .Where.Codigo_marc.Value = String.Format("{0}.%", codigoMarca)
                .Query.Load()
            End With
            Return marcaModelo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insere uma MARCA.
    ''' </summary>
    ''' <param name="DadosMarca">Entidade marca.</param>
    Private Sub InserirMarca(ByVal DadosMarca As Repositorio.MarcaModeloInfo)
        Try
            ' The Using block disposes of the repository right after the insert, even when Insert
            ' throws.
            Using marcaModelo As New Repositorio.MarcaModelo
                marcaModelo.Insert(DadosMarca)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera uma MARCA.
    ''' </summary>
    ''' <param name="DadosMarca">Entidade marca.</param>
    Private Sub AlterarMarca(ByVal DadosMarca As Repositorio.MarcaModeloInfo)
        Try
            Using marcaModelo As New Repositorio.MarcaModelo
                marcaModelo.Alter(DadosMarca)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui uma marca/modelo.
    ''' </summary>
    ''' <param name="CodigoMarca">Código da marca.</param>
    Public Sub ExcluirMarca(ByVal CodigoMarca As String)
        Try
            Using marcaModelo As New Repositorio.MarcaModelo
                ' Deletes by code with no link checks of its own. ValidarExclusaoMarca is the
                ' method that reports patrimony links and sub-items.
                marcaModelo.Delete(CodigoMarca)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava a marca/modelo.
    ''' </summary>
    ''' <param name="DadosMarca">Entidade do marca/modelo.</param>
    ''' <param name="TipoOperacao">Tipo de operação.</param>
    ''' <returns>Mensagem de retorno da operação de gravação.</returns>
    Public Function GravarMarca(ByVal DadosMarca As Repositorio.MarcaModeloInfo, ByVal TipoOperacao As EnumPermissaoUAU) As String

        '#Var: ResultadoExecucao.
        Dim resultadoExecucao As New ResultadoExecucao

        ' The result stays failed until one of the write calls below completes.
        resultadoExecucao.Sucesso = False

        Try

            '#Var: Verifica se os dados foram informados.
            If String.IsNullOrEmpty(DadosMarca.Desc_marc) Then
                ' A null or empty description stops here before any write, and the caller receives
                ' this validation text as the return value.
                resultadoExecucao.AddMensagem("O campo 'Descrição' deve ser informado. Verifique!")
                Return resultadoExecucao.Mensagem
            End If

            ' Only Inclusao inserts. Any other EnumPermissaoUAU value is treated as an alteration
            ' of an existing record.
            If TipoOperacao = EnumPermissaoUAU.Inclusao Then
                Me.InserirMarca(DadosMarca)
            Else
                Me.AlterarMarca(DadosMarca)
            End If

            '#Va: Foram gravados os dados.
            resultadoExecucao.Sucesso = True
            ' On success no message has been added, because the description check is the only
            ' place that adds one.
            Return resultadoExecucao.Mensagem

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
