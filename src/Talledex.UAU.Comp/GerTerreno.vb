' Business layer for land plots (Terreno). It reads and writes plots, their purchase offers
' (OfertaTerreno), their stages (EstagioTerreno), linked files and workflow links through the
' repository entities. Each save validates the info object, which also normalizes it in place,
' then looks the record up by key to choose insert or update. It then checks the matching
' VBTERRENO permission, stamps audit fields and calls a small Using-wrapped Insert/Alter helper.
' Plots can be split, with each child pointing at its parent through CodOrigem_Terr, and several
' checks compare summed child areas with the parent's area or balance, converting units through
' GerConversaoUnid. Saving a plot or an approved offer may create an automatic stage, a plot's
' category drives its workflow link, and results travel in ResultadoExecucao objects whose Sucesso
' flag and messages callers inspect.
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
<ComClass()> Public Class GerTerreno
    Implements IDisposable


    ''' <summary>
    ''' Linked files are found only by the text "TERRENO " followed by the plot code.
    ''' VincularArquivosAoTerrenoUAUWeb, GravarFotoDoTerrenoDeOrigem and the workflow link build the
    ''' same identifier, so every place must build it the same way.
    ''' </summary>
    Public Function ConsultarArquivosVinculadosAoTerrenoPorCodigoTerr(ByVal CodigoTerreno As String) As ArquivoVinculado
        Dim arquivoVinculado As New ArquivoVinculado()
        Try
            With arquivoVinculado
                .Where.Identificador_arq.Value = "TERRENO " & CodigoTerreno
                ' Ordering by Caminho_arq ascending gives callers the files in path order.
                .Query.AddOrderBy("Caminho_arq", WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return arquivoVinculado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every plot, with the address and broker columns added by MontarConsultaDoTerreno,
    ''' ordered by code. There is no filter, so the result holds the whole table.
    ''' </summary>
    Public Function ConsultarTodosTerreno() As Terreno
        Dim repTerreno As New Terreno

        Try
            ' The joins must be configured before Load. MontarConsultaDoTerreno only adds LEFT
            ' joins and result columns, so plots without address rows are still returned.
            Me.MontarConsultaDoTerreno(repTerreno)
            With repTerreno

                .Query.AddOrderBy(Terreno.ColumnNames.Codigo_Terr, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return repTerreno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the plots split off from the given one, that is, rows whose CodOrigem_Terr equals
    ''' the parent code. Both split validations and CalcularTotalDesmembramento read it, and in
    ''' ValidarExclusaoDoTerreno any row blocks deleting the parent.
    ''' </summary>
    Public Function ConsultarTerrenoDesmembrado(ByVal codigoTerrenoDeOrigem As String) As Terreno
        Dim repTerreno As Terreno

        Try
            repTerreno = New Terreno()
            Me.MontarConsultaDoTerreno(repTerreno)

            With repTerreno
                .Where.CodOrigem_Terr.Value = codigoTerrenoDeOrigem
                .Query.AddOrderBy(Terreno.ColumnNames.Codigo_Terr, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return repTerreno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds the plots referenced by an empreendimento. Unlike ConsultarTerrenoPorChave, no address
    ''' or broker joins are added here, so only plot columns come back.
    ''' </summary>
    Public Function ConsultarTerrenoDoEmpreendimento(ByVal numeroDoEmpreendimento As String) As Terreno
        Dim repTerreno As Terreno
        Dim repEmpreendimento As CadastroEmpreendimento

        Try
            repTerreno = New Terreno()
            repEmpreendimento = New CadastroEmpreendimento()
            ' The inner join requires Terreno.Codigo_Terr to equal
            ' CadastroEmpreendimento.CodTerr_Empree, so plots no empreendimento points at are
            ' excluded.
            repTerreno.Joins.Add("CadastroEmpreendimento", JoinParameter.enumJoinType.Inner)
            repTerreno.Joins.Item("CadastroEmpreendimento").Codigo_Terr.JoinColumn = "CodTerr_Empree"
            repEmpreendimento.Where.Num_Empree.Value = numeroDoEmpreendimento
            With repTerreno
                ' The filter value belongs to the CadastroEmpreendimento entity, because the plot
                ' entity's Where only has plot columns. So it is built there and handed to the
                ' plot query with AddWhereParemeter.
                .Query.AddWhereParemeter(repEmpreendimento.Where.Num_Empree)
                .Query.AddOrderBy(Terreno.ColumnNames.Codigo_Terr, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return repTerreno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Single-plot lookup. GravarTerreno uses it to choose insert or update, GerarCodigoTerreno to
    ''' test a candidate code for collisions, and the split checks to load the parent. A RowCount of
    ''' 0 means no plot has that code.
    ''' </summary>
    Public Function ConsultarTerrenoPorChave(ByVal codigoTerreno As String) As Terreno
        Dim repTerreno As New Terreno

        Try
            Me.MontarConsultaDoTerreno(repTerreno)
            With repTerreno
                .Where.Codigo_Terr.Value = codigoTerreno
                .Query.AddOrderBy(Terreno.ColumnNames.Codigo_Terr, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return repTerreno
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Loads a plot's offers together with the offerer name and the plot description. The inner
    ''' joins drop offers whose plot or person row is missing. ValidarExclusaoDoTerreno only reads
    ''' the row count of the result.
    ''' </summary>
    Public Function ConsultarPropostaDoTerreno(ByVal codigoTerreno As String) As OfertaTerreno
        Dim repOfertaTerreno As OfertaTerreno

        Try
            repOfertaTerreno = New OfertaTerreno()
            With repOfertaTerreno
                ' Name and description are extra result columns next to every offer column
                ' (QuerySource.*), so each row carries more than the OfertaTerreno columns.
                .Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Terreno.ColumnNames.Descricao_Terr)
                .Query.AddResultExpression(.QuerySource + ".*")
                .Joins.Add(repOfertaTerreno.Terreno, JoinParameter.enumJoinType.Inner)
                .Joins.Item(.Terreno).CodTerr_Of.JoinColumn = Terreno.ColumnNames.Codigo_Terr
                .Joins.Add(repOfertaTerreno.Pessoas, JoinParameter.enumJoinType.Inner)
                .Joins.Item(.Pessoas).CodOfertante_Of.JoinColumn = Pessoas.ColumnNames.Cod_pes
                .Where.CodTerr_Of.Value = codigoTerreno
                .Query.AddOrderBy(OfertaTerreno.ColumnNames.Num_Of, WhereParameter.Dir.ASC)
                .Query.Load()
            End With

            ' The filter is assigned again and Load runs a second time on the same entity. Callers
            ' receive the entity as it stands after this second Load.
            With repOfertaTerreno
                .Where.CodTerr_Of.Value = codigoTerreno

                .Query.Load()
            End With
            Return repOfertaTerreno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same joins and columns as ConsultarPropostaDoTerreno, narrowed to one offer number.
    ''' GravarPropostaDoTerreno treats a RowCount of 0 as a new offer.
    ''' </summary>
    Public Function ConsultarPropostaPorChave(ByVal codigoTerreno As String, ByVal codigoProposta As Integer) As OfertaTerreno
        Dim repOfertaTerreno As OfertaTerreno

        Try
            repOfertaTerreno = New OfertaTerreno()
            With repOfertaTerreno
                .Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Terreno.ColumnNames.Descricao_Terr)
                .Query.AddResultExpression(.QuerySource + ".*")
                .Joins.Add(repOfertaTerreno.Terreno, JoinParameter.enumJoinType.Inner)
                .Joins.Item(.Terreno).CodTerr_Of.JoinColumn = Terreno.ColumnNames.Codigo_Terr
                .Joins.Add(repOfertaTerreno.Pessoas, JoinParameter.enumJoinType.Inner)
                .Joins.Item(.Pessoas).CodOfertante_Of.JoinColumn = Pessoas.ColumnNames.Cod_pes
                .Where.CodTerr_Of.Value = codigoTerreno
                .Where.Num_Of.Operator = WhereParameter.Operand.Equal
                .Where.Num_Of.Value = codigoProposta
                .Query.AddOrderBy(OfertaTerreno.ColumnNames.Num_Of, WhereParameter.Dir.ASC)
                .Query.Load()
            End With

            Return repOfertaTerreno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Resolves the offerer by the offer's CodOfertante_Op... CodOfertante_Of through
    ''' GerPessoas.ConsultarPessoasPorChave. It returns the info object of the person entity it got
    ''' back.
    ''' </summary>
    Public Function ConsultarEnderecoDoOfertante(ByVal propostaInfo As OfertaTerrenoInfo) As PessoasInfo
        Dim gerPessoas As GerPessoas
        Dim repOfertante As Pessoas

        Try
            gerPessoas = New GerPessoas()
            repOfertante = gerPessoas.ConsultarPessoasPorChave(propostaInfo.CodOfertante_Of)
            With repOfertante
                Return .GetInfoData()
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Goes from an empreendimento number to its plot in two queries. First it loads the
    ''' empreendimento rows that have a plot code. Then it loads the full plot through
    ''' ConsultarTerrenoPorChave, using the code from the loaded empreendimento's info.
    ''' </summary>
    Public Function ConsultarTerrenoDoCenario(ByVal numeroDoEmpreendimento As String) As TerrenoInfo
        Dim repEmpreendimento As CadastroEmpreendimento
        Dim repTerreno As Terreno

        Try
            repEmpreendimento = New CadastroEmpreendimento()

            With repEmpreendimento
                .Where.Num_Empree.Value = numeroDoEmpreendimento
                ' The IsNotNull operator makes an empreendimento without a plot return no rows.
                ' That raises ExceptionValidacaoUAU, which the Catch passes on to the caller
                ' unchanged.
                .Where.CodTerr_Empree.Operator = WhereParameter.Operand.IsNotNull
                .Query.Load()
                If .RowCount = 0 Then
                    Throw New ExceptionValidacaoUAU("Não existe terreno vinculado à este empreendimento!")
                End If
                repTerreno = Me.ConsultarTerrenoPorChave(.GetInfoData().CodTerr_Empree)
            End With
            Return repTerreno.GetInfoData
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists a plot's stages, inner-joined with their general stage definition to add its
    ''' description, user, date and attachment columns, ordered by stage number. Stages whose
    ''' definition row is missing are not returned.
    ''' </summary>
    Public Function ConsultarEstagioDoTerreno(ByVal codigoTerreno As String) As EstagioTerreno
        Dim repEstagioTerreno As EstagioTerreno

        Try
            repEstagioTerreno = New EstagioTerreno()
            With repEstagioTerreno
                .Query.AddResultExpression(.QuerySource + ".*")
                .Query.AddResultColumn(EstagioGeralTerreno.ColumnNames.Descricao_EstGTerr)
                .Query.AddResultColumn(EstagioGeralTerreno.ColumnNames.UsrCad_EstGTerr)
                .Query.AddResultColumn(EstagioGeralTerreno.ColumnNames.DataCad_EstGTerr)
                .Query.AddResultColumn(EstagioGeralTerreno.ColumnNames.Anexos_EstGTerr)
                .Joins.Add(.EstagioGeralTerreno, JoinParameter.enumJoinType.Inner)
                .Joins.Item(.EstagioGeralTerreno).CodEstagio_EstTerr.JoinColumn = EstagioGeralTerreno.ColumnNames.Codigo_EstGTerr

                .Where.CodTerr_EstTerr.Value = codigoTerreno
                .Query.AddOrderBy(EstagioTerreno.ColumnNames.Num_EstTerr, WhereParameter.Dir.ASC)
                .Query.Load()
            End With

            Return repEstagioTerreno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Key lookup for GravarEstagioDoTerreno, where plot code, stage code and stage number must all
    ''' match. A RowCount of 0 sends the save down the insert branch, where a new number is
    ''' generated.
    ''' </summary>
    Public Function ConsultarEstagioDoTerrenoPorChave(ByVal codigoTerreno As String, ByVal codigoEstagio As String, ByVal numeroEstagio As Integer) As EstagioTerreno
        Dim repEstagioTerreno As EstagioTerreno
        Try
            repEstagioTerreno = New EstagioTerreno()
            With repEstagioTerreno
                .Query.AddResultExpression(.QuerySource + ".*")
                .Query.AddResultColumn(EstagioGeralTerreno.ColumnNames.Descricao_EstGTerr)
                .Query.AddResultColumn(EstagioGeralTerreno.ColumnNames.UsrCad_EstGTerr)
                .Query.AddResultColumn(EstagioGeralTerreno.ColumnNames.DataCad_EstGTerr)
                .Query.AddResultColumn(EstagioGeralTerreno.ColumnNames.Anexos_EstGTerr)
                .Joins.Add(.EstagioGeralTerreno, JoinParameter.enumJoinType.Inner)
                .Joins.Item(.EstagioGeralTerreno).CodEstagio_EstTerr.JoinColumn = EstagioGeralTerreno.ColumnNames.Codigo_EstGTerr

                .Where.CodTerr_EstTerr.Value = codigoTerreno
                .Where.CodEstagio_EstTerr.Operator = WhereParameter.Operand.Equal
                .Where.CodEstagio_EstTerr.Value = codigoEstagio
                .Where.Num_EstTerr.Operator = WhereParameter.Operand.Equal
                .Where.Num_EstTerr.Value = numeroEstagio
                .Query.AddOrderBy(EstagioTerreno.ColumnNames.Num_EstTerr, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return repEstagioTerreno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the general stage definitions of a given type that have AtInat_EstGTerr = 0.
    ''' GravarEstagioAutomatico copies the loaded definition's code and type into the stage it
    ''' creates.
    ''' </summary>
    Public Function ConsultarEstagioAutomatico(ByVal CodigoTipoEstagio As Integer) As EstagioGeralTerreno
        Dim repEstagioGeralTerreno As EstagioGeralTerreno


        Try
            repEstagioGeralTerreno = New EstagioGeralTerreno
            With repEstagioGeralTerreno
                .Where.Tipo_EstGTerr.Value = CodigoTipoEstagio
                .Where.AtInat_EstGTerr.Value = 0
                .Query.Load()
            End With
            Return repEstagioGeralTerreno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds a plot's stages of one type by filtering EstagioTerreno on Tipo_EstTerr.
    ''' GravarEstagioAutomatico uses it to avoid creating a second automatic stage, and
    ''' GravarPropostaDoTerreno uses it to find the stage to remove.
    ''' </summary>
    Private Function RetornaEstagioAutomaticoDoTerreno(ByVal tipoEstagio As Integer, ByVal codigoTerreno As String) As EstagioTerreno
        Dim repEstagioGeralTerreno As EstagioTerreno


        Try
            repEstagioGeralTerreno = New EstagioTerreno
            With repEstagioGeralTerreno
                .Where.CodTerr_EstTerr.Value = codigoTerreno
                .Where.Tipo_EstTerr.Value = tipoEstagio
                .Query.Load()
            End With
            Return repEstagioGeralTerreno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same "TERRENO " plus code identifier as
    ''' ConsultarArquivosVinculadosAoTerrenoPorCodigoTerr, built with String.Format, but the result
    ''' is unordered.
    ''' </summary>
    Public Function ConsultarFotoDoTerreno(ByVal codigoDoTerreno As String) As ArquivoVinculado
        Dim repArquivoVinculado As ArquivoVinculado

        Try
            repArquivoVinculado = New ArquivoVinculado()
            With repArquivoVinculado

                .Where.Identificador_arq.Value = String.Format("{0} {1}", "TERRENO", codigoDoTerreno)
                .Query.Load()
            End With
            Return repArquivoVinculado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters only by the Identificador_arq of the given info. Every file linked under that
    ''' identifier is returned, not only the one the info object describes.
    ''' </summary>
    Public Function ConsultarFotoDoTerrenoPorChave(ByVal arquivoVinculadoInfo As ArquivoVinculadoInfo) As ArquivoVinculado
        Dim repArquivoVinculado As ArquivoVinculado

        Try
            repArquivoVinculado = New ArquivoVinculado()
            With repArquivoVinculado
                .Where.Identificador_arq.Value = arquivoVinculadoInfo.Identificador_arq
                .Query.Load()
            End With
            Return repArquivoVinculado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the balances (AreaSaldo_Terr) of the plots split from CodigoTerrenoOrigem, expressed in
    ''' UnidadeOrigem. The child whose code is CodigoTerreno can be left out. Returns 0 when the
    ''' parent has no children.
    ''' </summary>
    Public Function CalcularTotalDesmembramento(ByVal CodigoTerrenoOrigem As String, ByVal UnidadeOrigem As String, Optional ByVal CodigoTerreno As String = "") As Double
        Dim repTerreno As Terreno
        Dim dsTerrenos As DataSet
        Dim dtTerrenos As DataTable
        Dim infoTerreno As TerrenoInfo
        Dim infoLegislacao As LegislacaoTerreno
        Dim gerConversaoUnid As GerConversaoUnid
        Dim codigoTerenoRepetido As Boolean
        Dim lstTerreno As List(Of TerrenoInfo)
        Dim saldoArea As Double
        Dim totalDemombramento As Double
        Dim areaConvertida As Decimal
        Try
            repTerreno = New Terreno
            dsTerrenos = New DataSet
            ' The entity's DefaultView is copied into a DataSet table named "Terreno", so rows can
            ' be read by column name below.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dsTerrenos, Me.ConsultarTerrenoDesmembrado(CodigoTerrenoOrigem).DefaultView, "Terreno")
            dtTerrenos = dsTerrenos.Tables(0)
            If dtTerrenos.Rows.Count > 0 Then
                infoTerreno = New TerrenoInfo
                lstTerreno = New List(Of TerrenoInfo)
                saldoArea = 0
                totalDemombramento = 0
                areaConvertida = 0
                gerConversaoUnid = New GerConversaoUnid
                codigoTerenoRepetido = False
                For Each row As DataRow In dtTerrenos.Rows
                    ' True means the row is included. It becomes False only when the row has a
                    ' code equal to CodigoTerreno. With the default "", no non-empty code matches,
                    ' so every child is included.
                    codigoTerenoRepetido = True
                    If Not String.IsNullOrEmpty(row("Codigo_Terr")) Then
                        codigoTerenoRepetido = (Not (row("Codigo_Terr") = CodigoTerreno))
                    End If
                    If codigoTerenoRepetido Then
                        infoTerreno = New TerrenoInfo
                        infoTerreno.Codigo_Terr = row("Codigo_Terr")
                        infoTerreno.UnidArea_Terr = row("UnidArea_Terr")
                        infoTerreno.Area_Terr = row("Area_Terr")
                        infoTerreno.AreaSaldo_Terr = row("AreaSaldo_Terr")
                        lstTerreno.Add(infoTerreno)
                    End If
                Next
                ' A balance is added as is when its unit equals UnidadeOrigem, and converted when
                ' both units are filled and differ. Example with target unit U: child P (unit U,
                ' balance 100) adds 100. Child Q (unit V, balance 2) adds what Converter leaves in
                ' areaConvertida. Child R (empty unit) adds nothing, because its unit fails both
                ' tests. When both units are empty, the equality branch adds the balance
                ' unconverted.
                For Each item As TerrenoInfo In lstTerreno
                    If Not String.IsNullOrEmpty(UnidadeOrigem) AndAlso _
                       Not String.IsNullOrEmpty(item.UnidArea_Terr) AndAlso _
                       Not UnidadeOrigem = item.UnidArea_Terr Then
                        gerConversaoUnid.Converter(0, item.AreaSaldo_Terr, areaConvertida, item.UnidArea_Terr, UnidadeOrigem, 0, False, False, "")
                        totalDemombramento = totalDemombramento + areaConvertida
                    ElseIf UnidadeOrigem = item.UnidArea_Terr Then
                        totalDemombramento = totalDemombramento + item.AreaSaldo_Terr
                    End If
                Next
                Return totalDemombramento
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sums Area_Terr (total area, not balance) over all children of the given plot, with a SUM
    ''' aggregate aliased AreaTotal. Example: children with areas 300 and 200 give 500.
    ''' </summary>
    Public Function RetornaTotalDesemembramento(ByVal codigoTerrenoDeOrigem As String) As Double
        Dim repTerreno As Terreno
        Dim totalDesmembramento As Double

        Try
            repTerreno = New Terreno()

            totalDesmembramento = 0

            ' A blank or whitespace-only code skips the query and returns 0. SUM over no rows
            ' comes back as DBNull, which also leaves 0.
            If Not String.IsNullOrEmpty(Trim(codigoTerrenoDeOrigem)) Then
                With repTerreno
                    .Aggregate.Area_Terr.Function = AggregateParameter.Func.Sum
                    .Aggregate.Area_Terr.Alias = "AreaTotal"
                    .Where.CodOrigem_Terr.Value = codigoTerrenoDeOrigem
                    .Query.Load()

                    totalDesmembramento = 0
                    If Not .GetColumn("AreaTotal") Is DBNull.Value Then
                        ' The aggregate is parsed through its string form by Double.Parse, which
                        ' follows the current culture's number format.
                        totalDesmembramento = Double.Parse(CStr(.GetColumn("AreaTotal")))
                    End If
                End With
            End If
            Return totalDesmembramento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a plot's legislation links with all columns ("*"). The LEFT join keeps links whose
    ''' Legislacao row is missing, and any row blocks deleting the plot.
    ''' </summary>
    Public Function ConsultarLegislacaoDoTerreno(ByVal codigoTerreno As String) As LegislacaoTerreno
        Dim repLegislacaoTerreno As LegislacaoTerreno

        Try
            repLegislacaoTerreno = New LegislacaoTerreno()
            With repLegislacaoTerreno
                .Query.AddResultExpression("*")
                .Joins.Add(.Legislacao, JoinParameter.enumJoinType.LeftOuter)
                .Joins(.Legislacao).CodLeg_LegTerr.JoinColumn = Legislacao.ColumnNames.Codigo_Leg
                .Where.CodTerr_LegTerr.Value = codigoTerreno
                .Query.Load()
            End With
            Return repLegislacaoTerreno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the empreendimentos whose CodTerr_Empree points at this plot.
    ''' </summary>
    Public Function ConsultarEmpreendimentoDoTerreno(ByVal codigoTerreno As String) As CadastroEmpreendimento
        Dim repCadastroEmpreendimento As CadastroEmpreendimento

        Try
            repCadastroEmpreendimento = New CadastroEmpreendimento()
            With repCadastroEmpreendimento
                .Where.CodTerr_Empree.Value = codigoTerreno
                .Query.Load()
            End With
            Return repCadastroEmpreendimento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters on CodPesCorretor_Terr, the same column MontarConsultaDoTerreno uses to join
    ''' Pessoas, so each row also carries the broker's person columns.
    ''' </summary>
    Public Function ConsultarTerrenoPorCodigoAgenciador(codigoAgenciadorTerreno As Integer) As Terreno
        Dim repTerreno As Terreno

        Try
            repTerreno = New Terreno()
            Me.MontarConsultaDoTerreno(repTerreno)

            With repTerreno

                .Where.CodPesCorretor_Terr.Value = codigoAgenciadorTerreno

                .Query.AddOrderBy(Terreno.ColumnNames.Codigo_Terr, WhereParameter.Dir.ASC)
                .Query.Load()


            End With
            Return repTerreno
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Métodos Privados"

    ''' <summary>
    ''' Adds the address and broker joins and columns to a plot query. Callers invoke it on a fresh
    ''' entity before setting Where and calling Load. Every join is LEFT OUTER, so a plot without
    ''' street, district or broker still appears, with nulls there. Each AddJoinCondition refers to
    ''' a join that was already added, so the Add calls must keep this order.
    ''' </summary>
    Private Sub MontarConsultaDoTerreno(ByVal repTerreno As Terreno)
        Try
            With repTerreno
                .Query.AddResultExpression("Logradouro.*,Bairro.*,Cidades.*,Nacao.*,CadastroUF.*,Pessoas.*")
                .Joins.Add(.Logradouro, JoinParameter.enumJoinType.LeftOuter)
                .Joins.Item(.Logradouro).NumLogr_Terr.JoinColumn = Logradouro.ColumnNames.Num_logr
                .Joins.Add(.Bairro, JoinParameter.enumJoinType.LeftOuter)
                .Joins.Item(.Bairro).NumBrr_Terr.JoinColumn = Bairro.ColumnNames.Num_brr
                .Joins.Add(.Cidades, JoinParameter.enumJoinType.LeftOuter)
                ' Cidades is not keyed from Terreno but from the Bairro join: Bairro.NumCid_brr
                ' must equal Cidades.Num_cid.
                .Joins.Item(.Cidades).AddJoinCondition(.Joins.Item(.Bairro), Bairro.Parameters.NumCid_brr, WhereParameter.Operand.Equal).JoinColumn = Cidades.ColumnNames.Num_cid
                .Joins.Add(.Nacao, JoinParameter.enumJoinType.LeftOuter)
                .Joins.Item(.Nacao).AddJoinCondition(.Joins.Item(.Cidades), Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = Nacao.ColumnNames.Codigo_Nacao

                .Joins.Add(.CadastroUF, JoinParameter.enumJoinType.LeftOuter)

                ' CadastroUF gets three conditions: its nation equals the joined Nacao, its nation
                ' equals the city's nation, and Desc_uf equals the city's DescUF_cid. A state row
                ' therefore matches only when both nation and description agree with the city.
                .Joins.Item(.CadastroUF).AddJoinCondition(.Joins.Item(.Nacao), Nacao.Parameters.Codigo_Nacao, WhereParameter.Operand.Equal).JoinColumn = CadastroUF.ColumnNames.CodNacao_uf
                .Joins.Item(.CadastroUF).AddJoinCondition(.Joins.Item(.Cidades), Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = CadastroUF.ColumnNames.CodNacao_uf
                .Joins.Item(.CadastroUF).AddJoinCondition(.Joins.Item(.Cidades), Cidades.Parameters.DescUF_cid, WhereParameter.Operand.Equal).JoinColumn = CadastroUF.ColumnNames.Desc_uf
                .Joins.Add(.Pessoas, JoinParameter.enumJoinType.LeftOuter)
                .Joins.Item(.Pessoas).CodPesCorretor_Terr.JoinColumn = Pessoas.ColumnNames.Cod_pes
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Next offer number for a plot is MAX(Num_Of) + 1 over that plot's offers, or 1 when it has
    ''' none and MAX returns DBNull. Example: offers 1, 2 and 7 give 8, and gaps are not reused.
    ''' GravarPropostaDoTerreno calls it on insert and overwrites any number the caller set.
    ''' </summary>
    Public Function GerarProximoNumeroProposta(ByVal codigoDoTerreno As String) As Integer
        Dim repOfertaTerreno As OfertaTerreno

        Dim retornoProximoNumero As Integer

        Try
            repOfertaTerreno = New OfertaTerreno()
            retornoProximoNumero = 0
            With repOfertaTerreno
                .Aggregate.Num_Of.Function = AggregateParameter.Func.Max
                .Aggregate.Num_Of.Alias = "UltimoNumero"
                .Where.CodTerr_Of.Value = codigoDoTerreno
                .Query.Load()
                retornoProximoNumero = 1
                If Not .GetColumn("UltimoNumero") Is DBNull.Value Then
                    retornoProximoNumero = Integer.Parse(CStr(.GetColumn("UltimoNumero"))) + 1
                End If
            End With
            Return retornoProximoNumero
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same MAX + 1 rule to Num_EstTerr of the plot's stages. Numbering is per plot, so
    ''' every plot's first stage gets 1.
    ''' </summary>
    Public Function GerarProximoNumeroEstagioTerreno(ByVal codigoDoTerreno As String) As Integer
        Dim repEstagio As EstagioTerreno

        Dim retornoProximoNumero As Integer

        Try
            repEstagio = New EstagioTerreno()
            retornoProximoNumero = 0
            With repEstagio
                .Aggregate.Num_EstTerr.Function = AggregateParameter.Func.Max
                .Aggregate.Num_EstTerr.Alias = "UltimoNumero"
                .Where.CodTerr_EstTerr.Value = codigoDoTerreno
                .Query.Load()
                retornoProximoNumero = 1
                If Not .GetColumn("UltimoNumero") Is DBNull.Value Then
                    retornoProximoNumero = Integer.Parse(CStr(.GetColumn("UltimoNumero"))) + 1
                End If
            End With
            Return retornoProximoNumero
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps the plot's workflow link (Numvtwf_Terr) consistent with its category (CodCateg_Terr).
    ''' It edits terrenoInfo in place, so it must run before the Insert or Alter that writes the
    ''' row, as in GravarTerreno. A category with a workflow gets a new link whose number is stored.
    ''' A category without one, or no category at all, leaves Numvtwf_Terr null.
    ''' </summary>
    Private Sub GravarWorkFlowVinculadoTerreno(ByVal terrenoInfo As TerrenoInfo, ByVal usuarioLogado As String, ByVal acaoReg As Enumeradores.AcaoRegistro)
        Dim gerWorkFlow As GerWorkFlow
        Dim gerCategorias As GerCategorias
        Dim wFlowVinculado As GerWorkFlow.WorkFlowVinculado
        Try
            gerWorkFlow = New GerWorkFlow
            gerCategorias = New GerCategorias
            wFlowVinculado = New GerWorkFlow.WorkFlowVinculado

            ' Only updates remove the old link's pending items here. On insert the stored row does
            ' not exist yet.
            If acaoReg = Enumeradores.AcaoRegistro.Alterar AndAlso Not terrenoInfo.IsColumnNull(Terreno.ColumnNames.Numvtwf_Terr) Then
                Me.ExcluirPendenciaDoWFVinculadoAoTerreno(terrenoInfo)
            End If

            If Not String.IsNullOrEmpty(terrenoInfo.CodCateg_Terr) Then
                ' A result of 0 skips the workflow lookup, so the freshly constructed
                ' WorkFlowVinculado is the object tested below.
                Dim NumCategoria As Integer = gerCategorias.ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, terrenoInfo.CodCateg_Terr)

                If NumCategoria <> 0 Then
                    wFlowVinculado = gerWorkFlow.ObterNumWorkFlowVinculado(NumCategoria, False)
                End If

                If wFlowVinculado.NumWorkFlowVinculado <> 0 Then
                    ' The link is registered under "TERRENO " plus the plot code, the same text
                    ' used for the plot's files. Its number becomes Numvtwf_Terr of the row about
                    ' to be saved.
                    terrenoInfo.Numvtwf_Terr = gerWorkFlow.GravarVinculoTabelaWorkFlow(NumCategoria, wFlowVinculado.NumWorkFlowVinculado, _
                                                                                       GerWorkFlow.TipoOrigemVinculo.Atendimento, _
                                                                                       "TERRENO " & terrenoInfo.Codigo_Terr, 0, usuarioLogado, terrenoInfo.CodCateg_Terr)

                Else
                    terrenoInfo.SetColumnNull(Terreno.ColumnNames.Numvtwf_Terr)
                End If
            Else
                ' Removing the category also removes any existing link's pending items and nulls
                ' both columns, so the saved plot carries neither.
                If Not terrenoInfo.IsColumnNull(Terreno.ColumnNames.Numvtwf_Terr) Then
                    Me.ExcluirPendenciaDoWFVinculadoAoTerreno(terrenoInfo)
                End If
                terrenoInfo.SetColumnNull(Terreno.ColumnNames.Numvtwf_Terr)
                terrenoInfo.SetColumnNull(Terreno.ColumnNames.CodCateg_Terr)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes everything tied to the plot's workflow link number. Pending items go first through
    ''' GerPendencia. Then four SQL statements run one by one: clear the plot's reference, then
    ''' delete sequence pendencies, step pendencies and finally the VinculoTabelaWorkFlow row. Any
    ''' exception is caught and discarded, so callers such as ExcluirTerreno go on regardless.
    ''' </summary>
    Private Sub ExcluirPendenciaDoWFVinculadoAoTerreno(ByVal terrenoInfo As TerrenoInfo)
        Dim gerPend As GerPendencia
        Dim sqlEntity As SqlClientEntity
        Dim lstStringSql As List(Of String)

        Try
            gerPend = New GerPendencia()
            sqlEntity = New SqlClientEntity()
            lstStringSql = New List(Of String)

            gerPend.ExcluirPendenciaDoVinculo(terrenoInfo.Numvtwf_Terr)

            ' The plot code is text, so single quotes are doubled before it is embedded.
            ' Numvtwf_Terr is numeric and is formatted straight into the other statements.
            lstStringSql.Add(String.Format("UPDATE Terreno SET Numvtwf_Terr = NULL WHERE Codigo_Terr = '{0}'", Replace(terrenoInfo.Codigo_Terr, "'", "''")))
            lstStringSql.Add(String.Format("DELETE FROM PassoWorkFlowSeqPend WHERE NumVtwf_pwsp = {0}", terrenoInfo.Numvtwf_Terr))
            lstStringSql.Add(String.Format("DELETE FROM PassoWorkFlowPend WHERE NumVtwf_pwfp = {0}", terrenoInfo.Numvtwf_Terr))
            lstStringSql.Add(String.Format("DELETE FROM VinculoTabelaWorkFlow Where Num_vtwf = {0}", terrenoInfo.Numvtwf_Terr))

            For Each tmpStr In lstStringSql
                sqlEntity.ExecuteSql(tmpStr)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reports whether a workflow link has step pendencies whose Pendencia row has Status_pen = 1,
    ''' joining on the three QuemR, QdoL and Num columns. Sucesso is False with a message when any
    ''' such row exists, and True otherwise.
    ''' </summary>
    Public Function ExistePendenciaResolvida(ByVal numeroVinculoTabWorFlow As Integer) As ResultadoExecucao
        Dim resultadoExec As ResultadoExecucao
        Dim repPendencia As Pendencia
        Dim repPassoWFPend As PassoWorkflowPend
        Try
            resultadoExec = New ResultadoExecucao

            repPassoWFPend = New PassoWorkflowPend
            With repPassoWFPend
                .Joins.Add(.Pendencia, JoinParameter.enumJoinType.Inner)
                .Joins.Item(.Pendencia).QuemRPen_pwfp.JoinColumn = "QuemR_Pen"
                .Joins.Item(.Pendencia).QdoLPen_pwfp.JoinColumn = "QdoL_pen"
                .Joins.Item(.Pendencia).NumPen_pwfp.JoinColumn = "Num_pen"
                .Where.NumVtwf_pwfp.Value = numeroVinculoTabWorFlow

                repPendencia = New Pendencia
                With repPendencia
                    .Where.Status_pen.Value = 1
                End With
                ' The status filter belongs to the Pendencia entity, so it is built there and
                ' passed to the step query with AddWhereParemeter.
                .Query.AddWhereParemeter(repPendencia.Where.Status_pen)


                .Query.Load()
                resultadoExec.Sucesso = True
                If Not .RowCount = 0 Then
                    resultadoExec.Sucesso = False
                    resultadoExec.AddMensagem("Não será possível alterar o workflow, pois a pendências resolvidas!")
                    Return resultadoExec

                End If
            End With
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Stores an uploaded file for a plot and records the link. The folder comes from the
    ''' wcaminhofoto setting, and GravarArquivos receives the bytes and that folder. The path it
    ''' returns is stored with every occurrence of the folder text removed. Example: folder
    ''' C:\fotos\ and returned path C:\fotos\t\a.jpg are stored as t\a.jpg. Returns the id string
    ''' from GravarCaminhoArqVinculado.
    ''' </summary>
    Public Function VincularArquivosAoTerrenoUAUWeb(ByVal arquivo As Byte(), ByVal nomeArquivo As String, ByVal CodigoTerreno As String, ByVal usuario As String) As String
        Dim Caminho, ArqCaminho, Identificador, idArquivo As String
        Dim gerConfiguracoesUAU As GerConfiguracoesUAU
        Dim gerAnexo As GerAnexo
        Try
            gerConfiguracoesUAU = New GerConfiguracoesUAU
            gerAnexo = New GerAnexo
            ' The identifier is the same "TERRENO " plus code text that the file queries in this
            ' class search on.
            Identificador = "TERRENO " & CodigoTerreno
            ArqCaminho = gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")

            Caminho = gerAnexo.GravarArquivos(arquivo, nomeArquivo, ArqCaminho)
            'Retira o caminho físico
            Caminho = Replace(Caminho, ArqCaminho, String.Empty)

            idArquivo = gerAnexo.GravarCaminhoArqVinculado(Identificador, Caminho, usuario, 0)

            Return idArquivo
        Catch ex As Exception
            Throw ex
        Finally
            gerConfiguracoesUAU = Nothing
            gerAnexo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saves a plot, inserting or updating depending on whether its code already exists. On the web
    ''' path a blank code is filled before validation. ValidarDadosDoTerreno then normalizes the
    ''' info and runs the split checks, and the mandatory-field check follows. Only after both pass
    ''' is the row looked up and the permission checked, and coordinates are saved last, only after
    ''' success.
    ''' </summary>
    Public Function GravarTerreno(ByVal terrenoInfo As TerrenoInfo, ByVal usuarioLogado As String, Optional ByRef Coordenadas As CoordTerreno = Nothing, Optional ByVal ViaWeb As Boolean = False) As ResultadoExecucao
        Dim repTerreno As Terreno
        Dim resultado As ResultadoExecucao
        Dim gerPermissoes As GerPermissoes
        Dim gerCoordTerreno As GerCoordTerreno
        Dim validadePermissao As Seguranca.ValidadePermissao

        Try
            repTerreno = New Terreno()

            gerPermissoes = New GerPermissoes()
            gerCoordTerreno = New GerCoordTerreno

            validadePermissao = New Seguranca.ValidadePermissao()

            ' Only the web path generates codes. Other callers with a blank code fail in
            ' ValidarDadosDoTerreno, either in ValidarCodigo or in the blank-code check.
            If ViaWeb And String.IsNullOrEmpty(terrenoInfo.Codigo_Terr) Then
                terrenoInfo.Codigo_Terr = GerarCodigoTerreno()
            End If

            resultado = ValidarDadosDoTerreno(terrenoInfo, ViaWeb)
            If resultado.Sucesso Then
                'Gerenciar campos obrigatórios   
                resultado = Me.GerenciarValidacaoCamposObrigatorios(terrenoInfo)

                If resultado.Sucesso Then
                    repTerreno = ConsultarTerrenoPorChave(terrenoInfo.Codigo_Terr)
                    'Insert e update comuns na tabela de terreno
                    If repTerreno.RowCount = 0 Then
                        ' A new plot needs the Inclusao permission and an existing one needs
                        ' Alteracao, both on key VBTERRENO. A refusal adds the permission message
                        ' and skips the write.
                        validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Inclusao)
                        If validadePermissao.TemPermissao Then
                            terrenoInfo.UsrCad_Terr = usuarioLogado
                            terrenoInfo.DataCad_Terr = DateTime.Now
                            ' Balance and VGV are recomputed on every save from the caller's
                            ' values. Example: Area_Terr 1000 and AreaAPP_Terr 150 give
                            ' AreaSaldo_Terr 850. ValorLote_Terr 50000 with QtdeLote_Terr 10 gives
                            ' ValorVGV_Terr 500000. The split checks ran earlier and saw the
                            ' AreaSaldo_Terr the caller supplied.
                            terrenoInfo.AreaSaldo_Terr = terrenoInfo.Area_Terr - terrenoInfo.AreaAPP_Terr
                            terrenoInfo.ValorVGV_Terr = terrenoInfo.ValorLote_Terr * terrenoInfo.QtdeLote_Terr
                            ' The workflow link is set on terrenoInfo before InserirTerreno, so
                            ' the new row is written with it. The automatic stage is created after
                            ' the insert.
                            Me.GravarWorkFlowVinculadoTerreno(terrenoInfo, usuarioLogado, Enumeradores.AcaoRegistro.Inserir)
                            Me.InserirTerreno(terrenoInfo)
                            Me.GravarEstagioAutomatico(Enumeradores.TipoCategoria.CategoriasDeEstagio, terrenoInfo.Codigo_Terr, usuarioLogado)
                        Else
                            resultado.AddMensagem(validadePermissao.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    Else
                        validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Alteracao)
                        If validadePermissao.TemPermissao Then
                            ' Creation user and date come from the stored row, so an update keeps
                            ' the original creator.
                            terrenoInfo.UsrCad_Terr = repTerreno.GetInfoData.UsrCad_Terr
                            terrenoInfo.DataCad_Terr = repTerreno.GetInfoData.DataCad_Terr
                            terrenoInfo.UsrAlt_Terr = usuarioLogado
                            terrenoInfo.DataAlt_Terr = DateTime.Now
                            terrenoInfo.AreaSaldo_Terr = terrenoInfo.Area_Terr - terrenoInfo.AreaAPP_Terr
                            terrenoInfo.ValorVGV_Terr = terrenoInfo.ValorLote_Terr * terrenoInfo.QtdeLote_Terr
                            ' The stored link number replaces whatever the caller sent, so only
                            ' GravarWorkFlowVinculadoTerreno below can change it.
                            If Not repTerreno.IsColumnNull(Terreno.ColumnNames.Numvtwf_Terr) Then
                                terrenoInfo.Numvtwf_Terr = repTerreno.GetInfoData.Numvtwf_Terr
                            Else
                                terrenoInfo.SetColumnNull(Terreno.ColumnNames.Numvtwf_Terr)
                            End If
                            ' The workflow is reworked only when the category differs from the
                            ' stored one. GravarWorkFlowVinculadoTerreno then removes any old
                            ' link's pending items before linking again.
                            If terrenoInfo.CodCateg_Terr <> repTerreno.GetInfoData.CodCateg_Terr Then
                                Me.GravarWorkFlowVinculadoTerreno(terrenoInfo, usuarioLogado, Enumeradores.AcaoRegistro.Alterar)
                            End If
                            Me.AlterarTerreno(terrenoInfo)

                        Else
                            resultado.AddMensagem(validadePermissao.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    End If

                    If resultado.Sucesso AndAlso Coordenadas IsNot Nothing Then
                        ' The coordinate result replaces resultado, so a failure here makes the
                        ' whole save report Sucesso False even though the plot row is already
                        ' written.
                        resultado = gerCoordTerreno.GravarCoordenadas( _
                                                        Coordenadas.ListaCoordenadas, terrenoInfo.Codigo_Terr)
                        If Not resultado.Sucesso Then
                            resultado.AddMensagem("Houve erro ao tantar gravar as coordenadas do terreno")
                        End If
                    End If

                End If

            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds an unused plot code from an optional configured prefix and a numeric counter, looping
    ''' until ConsultarTerrenoPorChave finds no plot with that code. The counter key is "TERRENOWEB"
    ''' followed by the prefix, so each prefix has its own sequence. Example: prefix ABC and counter
    ''' 12 give code ABC12 under key TERRENOWEBABC. With no prefix the code is just 12, under key
    ''' TERRENOWEB.
    ''' </summary>
    Public Function GerarCodigoTerreno() As String
        Dim gerConfigUAU As GerConfiguracoesUAU
        Dim numControl As GerNumControl
        Dim codigoPersonalizado As String
        Dim gerctrlGerCodigo As Boolean
        Dim prefixo As String
        Dim contadorCod As Integer
        Dim camposObrigatoriosCC As String()

        Try
            gerConfigUAU = New GerConfiguracoesUAU
            numControl = New GerNumControl()
            'Nominações do código do terreno
            '-------------------------------------------------------------------------------------------------
            codigoPersonalizado = ""
            gerctrlGerCodigo = True

            While gerctrlGerCodigo
                ' The setting is reread on every pass. "-1", which is also passed as the third
                ' argument, is treated as no prefix.
                prefixo = gerConfigUAU.ConsultarConfigGerais("ConfGeral", "WTxtPrefixoGerCodigoTerrenoWeb", "-1")
                If prefixo = "-1" Then
                    codigoPersonalizado = ""
                    prefixo = "TERRENOWEB"
                Else
                    codigoPersonalizado = prefixo
                    prefixo = "TERRENOWEB" & prefixo
                End If

                contadorCod = numControl.GeraNumControl(prefixo, 0)

                ' codigoPersonalizado is reset from the prefix on each pass, so a retry does not
                ' append to the previous candidate.
                codigoPersonalizado = codigoPersonalizado & contadorCod

                gerctrlGerCodigo = (Me.ConsultarTerrenoPorChave(codigoPersonalizado).RowCount <> 0)
            End While
            Return codigoPersonalizado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Saves an offer: validation first, then insert or update chosen by ConsultarPropostaPorChave.
    ''' On success the offer number is added to the messages as text, which reports the number
    ''' assigned to a new offer. Afterwards the approval flag drives the automatic stages: 0 removes
    ''' an existing stage of type 5, 1 creates the automatic offer stage, and other values change
    ''' nothing.
    ''' </summary>
    Public Function GravarPropostaDoTerreno(ByVal propostaInfo As OfertaTerrenoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim repOfertaTerreno As OfertaTerreno
        Dim resultado As ResultadoExecucao
        Dim gerPermissoes As GerPermissoes
        Dim validadePermissao As Seguranca.ValidadePermissao
        Dim repEstagioTerreno As EstagioTerreno
        Try
            repOfertaTerreno = New OfertaTerreno()
            gerPermissoes = New GerPermissoes()

            validadePermissao = New Seguranca.ValidadePermissao()
            resultado = Me.ValidarDadosDaProposta(propostaInfo)

            If resultado.Sucesso Then
                repOfertaTerreno = Me.ConsultarPropostaPorChave(propostaInfo.CodTerr_Of, propostaInfo.Num_Of)
                ' The lookup uses the caller's Num_Of. A number that matches no offer of this plot
                ' is treated as a new offer and renumbered as MAX + 1.
                If repOfertaTerreno.RowCount = 0 Then
                    validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Inclusao)
                    If validadePermissao.TemPermissao Then
                        propostaInfo.Num_Of = Me.GerarProximoNumeroProposta(propostaInfo.CodTerr_Of)
                        propostaInfo.UsrCad_Of = usuarioLogado
                        propostaInfo.DataCad_Of = DateTime.Now
                        Me.InserirProposta(propostaInfo)
                        resultado.AddMensagem(CStr(propostaInfo.Num_Of))
                    Else
                        resultado.AddMensagem(validadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                Else
                    validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Alteracao)
                    If validadePermissao.TemPermissao Then
                        propostaInfo.UsrCad_Of = repOfertaTerreno.GetInfoData.UsrCad_Of
                        propostaInfo.DataCad_Of = repOfertaTerreno.GetInfoData.DataCad_Of
                        propostaInfo.UsrAlt_Of = usuarioLogado
                        propostaInfo.DataAlt_Of = DateTime.Now
                        Me.AlterarProposta(propostaInfo)
                        resultado.AddMensagem(CStr(propostaInfo.Num_Of))
                    Else
                        resultado.AddMensagem(validadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If

                If resultado.Sucesso Then
                    'Verificar se a proposta foi aprovada ou não
                    If propostaInfo.Aprovado_Of = 0 Then
                        'Não foi aprovada
                        'Excluir estágio automático
                        repEstagioTerreno = New EstagioTerreno
                        ' The stage of type 5 is removed through ExcluirEstagioDoTerreno, which
                        ' checks the Exclusao permission. Its result is not inspected.
                        repEstagioTerreno = RetornaEstagioAutomaticoDoTerreno(5, propostaInfo.CodTerr_Of)
                        If repEstagioTerreno.RowCount > 0 Then
                            Me.ExcluirEstagioDoTerreno(repEstagioTerreno.GetInfoData, usuarioLogado)
                        End If
                    ElseIf propostaInfo.Aprovado_Of = 1 Then
                        'Foi aprovada
                        'Gravar estágio automático
                        Me.GravarEstagioAutomatico(Enumeradores.TipoCategoria.CategoriasDePropostaDeTerreno, propostaInfo.CodTerr_Of, usuarioLogado)
                    End If

                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Records a file link only when no ArquivoVinculado row already has the same
    ''' Identificador_arq. Origem_arq is overwritten with the origem argument (default 1) before
    ''' validation. Only the Inclusao permission is checked and there is no update branch, so a
    ''' repeated identifier comes back as a message.
    ''' </summary>
    Public Function GravarCaminhoDoArquivoVinculado(ByVal arquivoVinculadoInfo As ArquivoVinculadoInfo, ByVal usuarioLogado As String, Optional ByVal origem As Integer = 1) As ResultadoExecucao
        Dim repArquivoVinculado As ArquivoVinculado
        Dim resultadoExec As ResultadoExecucao
        Dim gerPermissoes As GerPermissoes
        Dim validadePermissao As Seguranca.ValidadePermissao
        Try
            repArquivoVinculado = New ArquivoVinculado()
            gerPermissoes = New GerPermissoes()
            validadePermissao = New Seguranca.ValidadePermissao()
            arquivoVinculadoInfo.Origem_arq = origem
            resultadoExec = Me.ValidarArquivoVinculado(arquivoVinculadoInfo)
            If resultadoExec.Sucesso Then
                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Inclusao)
                If validadePermissao.TemPermissao Then
                    Me.InserirArquivoVinculadoNoTerreno(arquivoVinculadoInfo)
                Else
                    resultadoExec.AddMensagem(validadePermissao.MensValidacao)
                    resultadoExec.Sucesso = False
                End If
            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Estágios"

    ''' <summary>
    ''' Saves a plot stage, inserting or updating depending on the (plot, stage code, number) key.
    ''' On insert a new per-plot number replaces Num_EstTerr. On update the stored creation data is
    ''' kept, and a positive stored Tipo_EstTerr replaces the caller's, so an automatic stage keeps
    ''' its type when edited.
    ''' </summary>
    Public Function GravarEstagioDoTerreno(ByVal estagioTerrenoInfo As EstagioTerrenoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim repEstagioTerreno As EstagioTerreno
        Dim resultadoExec As ResultadoExecucao
        Dim gerPermissoes As GerPermissoes
        Dim validadePermissao As Seguranca.ValidadePermissao
        Try
            repEstagioTerreno = New EstagioTerreno()
            resultadoExec = New ResultadoExecucao()
            gerPermissoes = New GerPermissoes()
            validadePermissao = New Seguranca.ValidadePermissao()
            resultadoExec.Sucesso = False
            resultadoExec = Me.ValidarDadosDoEstagioDoTerrno(estagioTerrenoInfo)
            If resultadoExec.Sucesso Then
                repEstagioTerreno = Me.ConsultarEstagioDoTerrenoPorChave(estagioTerrenoInfo.CodTerr_EstTerr, estagioTerrenoInfo.CodEstagio_EstTerr, estagioTerrenoInfo.Num_EstTerr)
                ' No match on all three key fields means a new stage, whatever Num_EstTerr the
                ' caller sent.
                If repEstagioTerreno.RowCount = 0 Then
                    validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Inclusao)
                    If validadePermissao.TemPermissao Then
                        estagioTerrenoInfo.Num_EstTerr = Me.GerarProximoNumeroEstagioTerreno(estagioTerrenoInfo.CodTerr_EstTerr)
                        estagioTerrenoInfo.DataCad_EstTerr = DateTime.Now
                        estagioTerrenoInfo.UsrCad_EstTerr = usuarioLogado
                        Me.InserirEstagioTerreno(estagioTerrenoInfo)
                    Else
                        resultadoExec.AddMensagem(validadePermissao.MensValidacao)
                        resultadoExec.Sucesso = False
                    End If

                Else
                    validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Alteracao)
                    If validadePermissao.TemPermissao Then
                        'Gravando o Tipo de estagio (Estagio Manuais são contemplado nessa condição)
                        If Not repEstagioTerreno.GetInfoData.IsColumnNull(EstagioTerreno.ColumnNames.Tipo_EstTerr) AndAlso repEstagioTerreno.GetInfoData.Tipo_EstTerr > 0 Then
                            estagioTerrenoInfo.Tipo_EstTerr = repEstagioTerreno.GetInfoData.Tipo_EstTerr
                        End If
                        'Gravando o Data e usuário de cadastro   
                        estagioTerrenoInfo.DataCad_EstTerr = repEstagioTerreno.GetInfoData.DataCad_EstTerr
                        estagioTerrenoInfo.UsrCad_EstTerr = repEstagioTerreno.GetInfoData.UsrCad_EstTerr
                        Me.AlteraEstagioTerreno(estagioTerrenoInfo)
                    Else
                        resultadoExec.AddMensagem(validadePermissao.MensValidacao)
                        resultadoExec.Sucesso = False
                    End If
                End If
            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each Insert or Alter helper creates a short-lived repository entity inside Using, so it is
    ''' disposed after the single write. Their callers perform the validation and permission checks
    ''' before calling them.
    ''' </summary>
    Private Sub InserirEstagioTerreno(ByVal estagioTerreno As EstagioTerrenoInfo)
        Try
            Using repEstagioTerreno As EstagioTerreno = New EstagioTerreno()
                repEstagioTerreno.Insert(estagioTerreno)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlteraEstagioTerreno(ByVal estagioTerreno As EstagioTerrenoInfo)
        Try
            Using repEstagioTerreno As EstagioTerreno = New EstagioTerreno()
                repEstagioTerreno.Alter(estagioTerreno)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Terreno"
    ''' <summary>
    ''' Called by GravarTerreno after validation, the permission check and the workflow link are
    ''' done.
    ''' </summary>
    Private Sub InserirTerreno(ByVal terrenoInfo As TerrenoInfo)
        Try
            Using repTerreno As New Terreno()
                repTerreno.Insert(terrenoInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole info object, including the creation fields GravarTerreno copied from the
    ''' stored row.
    ''' </summary>
    Private Sub AlterarTerreno(ByVal terrenoInfo As TerrenoInfo)

        Try
            Using repTerreno As New Terreno()
                repTerreno.Alter(terrenoInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Proposta"
    ''' <summary>
    ''' Called only for new offers, after Num_Of was regenerated.
    ''' </summary>
    Private Sub InserirProposta(ByVal propostaInfo As OfertaTerrenoInfo)
        Try
            Using repOfertaTerreno As OfertaTerreno = New OfertaTerreno()
                repOfertaTerreno.Insert(propostaInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub AlterarProposta(ByVal propostaInfo As OfertaTerrenoInfo)
        Try
            Using repOfertaTerreno As OfertaTerreno = New OfertaTerreno()
                repOfertaTerreno.Alter(propostaInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Arquivo"
    ''' <summary>
    ''' Called only after ValidarArquivoVinculado found no row with the same identifier and the
    ''' Inclusao permission was granted.
    ''' </summary>
    Private Sub InserirArquivoVinculadoNoTerreno(ByVal arquivoVinculadoInfo As ArquivoVinculadoInfo)
        Try
            Using repArquivoVinculado As ArquivoVinculado = New ArquivoVinculado()
                repArquivoVinculado.Insert(arquivoVinculadoInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the origin plot's file links to the destination plot in one INSERT ... SELECT. Each
    ''' copy keeps the path, company, origin and compression flag, and gets "TERRENO " plus the
    ''' destination code, the given user and the server's GETDATE(). Paths the destination already
    ''' has are skipped by the NOT IN subquery, so a second run adds no duplicates. All three values
    ''' are embedded as text with single quotes doubled.
    ''' </summary>
    Public Sub GravarFotoDoTerrenoDeOrigem(ByVal codigoDeOrigem As String, ByVal codigoDeDestino As String, usuarioLogado As String)
        Dim sqlEntity As SqlClientEntity
        Dim sqlText As String
        Try
            sqlEntity = New SqlClientEntity

            sqlText = String.Empty
            sqlText &= String.Format(" INSERT INTO ArquivoVinculado (Identificador_arq, Empresa_arq, Caminho_arq, UsrCad_arq, DataCad_arq, Origem_arq, Compactado_arq)")
            sqlText &= String.Format(" SELECT 'TERRENO {0}', Empresa_arq, Caminho_arq, '{1}', GETDATE(), Origem_arq, Compactado_arq ", Replace(codigoDeDestino, "'", "''"), Replace(usuarioLogado, "'", "''"))
            sqlText &= String.Format(" FROM   ArquivoVinculado ")
            sqlText &= String.Format(" WHERE  Identificador_arq = 'TERRENO {0}' ", Replace(codigoDeOrigem, "'", "''"))
            sqlText &= String.Format(" AND Caminho_arq NOT IN (SELECT Caminho_arq FROM ArquivoVinculado WHERE Identificador_arq = 'TERRENO {0}')", Replace(codigoDeDestino, "'", "''"))

            sqlEntity.ExecuteSql(sqlText)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Creates a plot's automatic stage of a given type at most once. It returns early when the
    ''' plot already has a stage of that type, and does nothing when no definition of that type has
    ''' AtInat_EstGTerr = 0. Otherwise the definition's code and type go into a new stage saved
    ''' through GravarEstagioDoTerreno, so its validation, permission and numbering apply, and its
    ''' result is ignored.
    ''' </summary>
    Private Sub GravarEstagioAutomatico(ByVal tipoEstagio As Integer, ByVal codigoTerreno As String, ByVal usuarioLogado As String)
        Dim repEstagioTerreno As EstagioTerreno
        Dim repEstagioGeralTerreno As EstagioGeralTerreno
        Dim infoEstagioTerreno As EstagioTerrenoInfo
        Try
            repEstagioTerreno = New EstagioTerreno
            repEstagioGeralTerreno = New EstagioGeralTerreno
            infoEstagioTerreno = New EstagioTerrenoInfo

            repEstagioTerreno = RetornaEstagioAutomaticoDoTerreno(tipoEstagio, codigoTerreno)

            If repEstagioTerreno.RowCount > 0 Then
                Exit Sub
            End If
            repEstagioGeralTerreno = Me.ConsultarEstagioAutomatico(tipoEstagio)

            If repEstagioGeralTerreno.RowCount > 0 Then
                infoEstagioTerreno.CodTerr_EstTerr = codigoTerreno
                infoEstagioTerreno.CodEstagio_EstTerr = repEstagioGeralTerreno.GetInfoData.Codigo_EstGTerr
                infoEstagioTerreno.Tipo_EstTerr = repEstagioGeralTerreno.GetInfoData.Tipo_EstGTerr
                Me.GravarEstagioDoTerreno(infoEstagioTerreno, usuarioLogado)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Exclusões"
    ''' <summary>
    ''' Deletes a plot. The Exclusao permission is checked first, then ValidarExclusaoDoTerreno must
    ''' find no dependent rows. Workflow pendencies are removed before the row is deleted; that
    ''' helper discards its own errors, so the delete runs even when that cleanup failed.
    ''' </summary>
    Public Function ExcluirTerreno(ByVal terrenoInfo As TerrenoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultadoExec As ResultadoExecucao
        Dim gerAnexo As GerAnexo
        Dim gerPermissoes As GerPermissoes
        Dim validadePermissao As Seguranca.ValidadePermissao

        Try
            resultadoExec = New ResultadoExecucao
            gerAnexo = New GerAnexo()
            gerPermissoes = New GerPermissoes()
            validadePermissao = New Seguranca.ValidadePermissao()

            resultadoExec.Sucesso = True

            validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Exclusao)
            If validadePermissao.TemPermissao Then
                resultadoExec = Me.ValidarExclusaoDoTerreno(terrenoInfo)
                If resultadoExec.Sucesso Then

                    Using repTerreno As New Terreno()
                        'Gerar exclusão em cascata das entidades
                        Me.ExcluirPendenciaDoWFVinculadoAoTerreno(terrenoInfo)
                        With repTerreno
                            ' ValidarExclusaoDoTerreno has already ruled out dependent rows, so
                            ' only the plot row is deleted, by its code.
                            .Delete(terrenoInfo.Codigo_Terr)
                        End With
                    End Using

                End If
            Else
                resultadoExec.AddMensagem(validadePermissao.MensValidacao)
                resultadoExec.Sucesso = False

            End If
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes one stage after checking only the Exclusao permission, with no dependency check. The
    ''' automatic stage removal in GravarPropostaDoTerreno also goes through here.
    ''' </summary>
    Public Function ExcluirEstagioDoTerreno(ByVal estagioTerrenoInfo As EstagioTerrenoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultadoExec As ResultadoExecucao
        Dim gerPermissoes As GerPermissoes
        Dim validadePermissao As Seguranca.ValidadePermissao

        Try
            resultadoExec = New ResultadoExecucao
            gerPermissoes = New GerPermissoes()
            validadePermissao = New Seguranca.ValidadePermissao()
            resultadoExec.Sucesso = True

            Using repEstagioTerreno As EstagioTerreno = New EstagioTerreno
                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Exclusao)
                If validadePermissao.TemPermissao Then
                    With repEstagioTerreno
                        .Delete(estagioTerrenoInfo)
                    End With
                Else
                    resultadoExec.AddMensagem(validadePermissao.MensValidacao)
                    resultadoExec.Sucesso = False
                End If
            End Using
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes one file link record after checking only the Exclusao permission.
    ''' </summary>
    Public Function ExcluirArquivoVinculadoDoTerreno(ByVal arquivoVinculadoInfo As ArquivoVinculadoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultadoExec As ResultadoExecucao
        Dim gerPermissoes As GerPermissoes
        Dim validadePermissao As Seguranca.ValidadePermissao
        Try
            resultadoExec = New ResultadoExecucao
            gerPermissoes = New GerPermissoes()
            validadePermissao = New Seguranca.ValidadePermissao()
            resultadoExec.Sucesso = True
            Using repArquivoVinculado As ArquivoVinculado = New ArquivoVinculado
                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Exclusao)
                If validadePermissao.TemPermissao Then
                    With repArquivoVinculado
                        .Delete(arquivoVinculadoInfo)
                    End With
                Else
                    resultadoExec.AddMensagem(validadePermissao.MensValidacao)
                    resultadoExec.Sucesso = False

                End If
            End Using
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes an offer. ValidarExclusaoDaProposta runs before the permission check, so a blocked
    ''' offer returns the validation message without any permission check.
    ''' </summary>
    Public Function ExcluirPropostaDoTerreno(ByVal propostaDoTerrenoInfo As OfertaTerrenoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultadoExec As ResultadoExecucao
        Dim gerPermissoes As GerPermissoes
        Dim validadePermissao As Seguranca.ValidadePermissao
        Try
            resultadoExec = New ResultadoExecucao
            gerPermissoes = New GerPermissoes()
            validadePermissao = New Seguranca.ValidadePermissao()
            resultadoExec.Sucesso = True
            Using repOfertaTerreno As OfertaTerreno = New OfertaTerreno
                resultadoExec = Me.ValidarExclusaoDaProposta(propostaDoTerrenoInfo)
                If resultadoExec.Sucesso Then
                    validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBTERRENO", EnumPermissaoUAU.Exclusao)
                    If validadePermissao.TemPermissao Then
                        With repOfertaTerreno
                            .Delete(propostaDoTerrenoInfo)
                        End With
                    Else
                        resultadoExec.AddMensagem(validadePermissao.MensValidacao)
                        resultadoExec.Sucesso = False
                    End If
                End If

            End Using
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "Validações"

    ''' <summary>
    ''' Runs the configurable mandatory-field rules for plots and writes into the resultado passed
    ''' in. Sucesso is set True up front. The custom rules run only when a configuration exists for
    ''' entity "Terreno" with 3; without one the plot passes.
    ''' </summary>
    Public Sub ValidarCamposObrigatorioTerreno(ByVal infoTerreno As TerrenoInfo, ByVal codigoProcesso As Short, ByVal resultado As ResultadoExecucao)
        Dim validaTerrenoBase As ValidarEstruturaDados(Of TerrenoInfo, TerrenoValidacao)

        Try
            validaTerrenoBase = New ValidarEstruturaDados(Of TerrenoInfo, TerrenoValidacao)()
            resultado.Sucesso = True

            'Pode ser passado duas validações personalizada junto
            If validaTerrenoBase.VerificarExistenciaCamposObrigatoriosValidacaoCustomizada("Terreno", 3) Then
                validaTerrenoBase.ValidarDadosCustomizadoDaEntidade(infoTerreno, New TerrenoValidacao, codigoProcesso, resultado)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps ValidarCamposObrigatorioTerreno with process code 3 and a fresh result. A Nothing info
    ''' fails without any message.
    ''' </summary>
    Private Function GerenciarValidacaoCamposObrigatorios(ByVal infoTerreno As TerrenoInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao
        resultado = New ResultadoExecucao
        resultado.Sucesso = True
        Try
            If infoTerreno IsNot Nothing Then
                Me.ValidarCamposObrigatorioTerreno(infoTerreno, 3, resultado)
            Else
                resultado.Sucesso = False
            End If
        Catch ex As Exception

            Throw
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Checks and normalizes a stage before it is saved. A missing stage code and a missing plot
    ''' code each add a message, so both can be reported together. Observacao_EstTerr becomes null
    ''' when empty and otherwise has its special characters replaced. A Tipo_EstTerr of 0 or less
    ''' becomes null, which GravarEstagioDoTerreno relies on when keeping a stored type.
    ''' </summary>
    Private Function ValidarDadosDoEstagioDoTerrno(ByVal estagioTerrenoInfo As EstagioTerrenoInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        Try
            resultado = New ResultadoExecucao

            resultado.Sucesso = True
            If String.IsNullOrEmpty(estagioTerrenoInfo.CodEstagio_EstTerr) Then
                resultado.AddMensagem("O código do estágio do terreno não pode ficar em branco!")
                resultado.Sucesso = False
            End If
            If String.IsNullOrEmpty(estagioTerrenoInfo.CodTerr_EstTerr) Then
                resultado.AddMensagem("O código do terreno não pode ser vázio!")
                resultado.Sucesso = False
            End If
            If String.IsNullOrEmpty(estagioTerrenoInfo.Observacao_EstTerr) Then
                estagioTerrenoInfo.SetColumnNull(EstagioTerreno.ColumnNames.Observacao_EstTerr)
            End If
            If Not String.IsNullOrEmpty(estagioTerrenoInfo.Observacao_EstTerr) Then
                estagioTerrenoInfo.Observacao_EstTerr = MetodosGerais.TrocarCaracteresEspeciais(estagioTerrenoInfo.Observacao_EstTerr)
            End If
            If Not estagioTerrenoInfo.IsColumnNull(EstagioTerreno.ColumnNames.Tipo_EstTerr) AndAlso estagioTerrenoInfo.Tipo_EstTerr <= 0 Then
                estagioTerrenoInfo.SetColumnNull(EstagioTerreno.ColumnNames.Tipo_EstTerr)
            End If

            If estagioTerrenoInfo.IsColumnNull(EstagioTerreno.ColumnNames.Tipo_EstTerr) Then
                estagioTerrenoInfo.SetColumnNull(EstagioTerreno.ColumnNames.Tipo_EstTerr)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' TipoProposta_Of: 0 - Financeiro (valor total), 1 - Permuta (percentual).
    ''' </summary>
    Public Enum enumTipoProposta As Byte
        Financeiro = 0
        Permuta = 1
    End Enum

    ''' <summary>
    ''' Normalizes and checks an offer. Field errors accumulate, so every problem is reported at
    ''' once. Only when all of them pass is the result replaced by ValidarPropostaAprovada, which is
    ''' called whatever this offer's own Aprovado_Of is.
    ''' </summary>
    Private Function ValidarDadosDaProposta(ByVal propostaInfo As OfertaTerrenoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True

            propostaInfo.Proposta_Of = MetodosGerais.TrocarCaracteresEspeciais(propostaInfo.Proposta_Of)
            propostaInfo.Observacao_Of = MetodosGerais.TrocarCaracteresEspeciais(propostaInfo.Observacao_Of)

            If String.IsNullOrEmpty(propostaInfo.CodTerr_Of) Then
                resultado.AddMensagem("O código do terreno na proposta não pode ficar em branco!")
                resultado.Sucesso = False
            End If

            If String.IsNullOrEmpty(CStr(propostaInfo.Num_Of)) Then
                resultado.AddMensagem("O número da proposta não pode ser vazio!")
                resultado.Sucesso = False
            End If

            If propostaInfo.IsColumnNull(OfertaTerreno.ColumnNames.CodOfertante_Of) Then
                resultado.AddMensagem("O código do ofertante deve ser informado.")
                resultado.Sucesso = False
            End If

            If String.IsNullOrEmpty(propostaInfo.Proposta_Of) Then
                resultado.AddMensagem("A descrição da proposta não pode ficar em branco!")
                resultado.Sucesso = False
            End If

            If propostaInfo.IsColumnNull(OfertaTerreno.ColumnNames.TipoProposta_Of) Then
                resultado.AddMensagem("O tipo da propsta não pode ficar em branco.")
                resultado.Sucesso = False
            End If

            If propostaInfo.ValorMetro_Of <= 0 Then
                resultado.AddMensagem("Informe o valor do metro quadrado maior que zero.")
                resultado.Sucesso = False
            End If

            ' The message depends on the offer type: total value for Financeiro, percentage for
            ' Permuta. Any other type adds no message but still fails.
            If propostaInfo.ValorProposta_Of <= 0 Then
                If propostaInfo.TipoProposta_Of = enumTipoProposta.Financeiro Then
                    resultado.AddMensagem("O valor total da proposta deve ser maior que zero.")
                ElseIf propostaInfo.TipoProposta_Of = enumTipoProposta.Permuta Then
                    resultado.AddMensagem("O valor em percentual da proposta deve ser maior que zero.")
                End If
                resultado.Sucesso = False
            End If

            If resultado.Sucesso Then
                ' All earlier checks passed, so the result being replaced holds no messages.
                resultado = ValidarPropostaAprovada(propostaInfo.CodTerr_Of, propostaInfo.Num_Of)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when the plot has another offer whose Aprovado_Of equals enumSimNao.Sim. An Integer is
    ''' never Nothing, so the Num_Of &lt;&gt; numeroDaProposta condition is always added; with the
    ''' default 0 it excludes only an offer numbered 0. Example: with offer 3 approved, checking
    ''' offer 3 passes and checking offer 4 fails.
    ''' </summary>
    Public Function ValidarPropostaAprovada(ByVal codigoDoTerreno As String, Optional ByVal numeroDaProposta As Integer = 0) As ResultadoExecucao
        Dim resultado As ResultadoExecucao
        Dim repOfertaTerreno As OfertaTerreno
        Try
            repOfertaTerreno = New OfertaTerreno
            resultado = New ResultadoExecucao()

            resultado.Sucesso = True
            With repOfertaTerreno
                .Where.CodTerr_Of.Value = codigoDoTerreno
                .Where.Aprovado_Of.Operator = WhereParameter.Operand.Equal
                .Where.Aprovado_Of.Value = CInt(enumSimNao.Sim)

                If Not IsNothing(numeroDaProposta) Then
                    With .Where.TearOff.Num_Of
                        .Conjuction = WhereParameter.Conj.And
                        .Operator = WhereParameter.Operand.Diferent
                        .Value = numeroDaProposta
                    End With
                End If

                .Query.Load()
                If .RowCount > 0 Then
                    resultado.AddMensagem("A proposta não pode ser gravada como aprovada, porque o terreno já possui proposta aprovada")
                    resultado.Sucesso = False
                End If
            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the lots fit in the usable area, and a message otherwise.
    ''' Usable area is Area_Terr minus AreaAPP_Terr, and lot area is AreaLote_Terr times
    ''' QtdeLote_Terr. The case depends on how many of the two units are filled.
    ''' </summary>
    Public Function ValidarSaldoDoTerreno(ByVal terrenoInfo As TerrenoInfo, Optional ByVal ViaWeb As Boolean = False) As String
        Dim gerConversaoUnid As GerConversaoUnid
        Dim areaDisposicao As Double
        Dim areaLote As Double
        Dim resultado As Integer
        Dim mensagem As String
        Dim varAreaTerr, varAreaLote As Integer

        Try
            varAreaTerr = 1
            varAreaLote = 1
            mensagem = String.Empty
            areaDisposicao = terrenoInfo.Area_Terr - terrenoInfo.AreaAPP_Terr
            areaLote = terrenoInfo.AreaLote_Terr * terrenoInfo.QtdeLote_Terr

            If String.IsNullOrEmpty(terrenoInfo.UnidArea_Terr) Then
                varAreaTerr = 0
            End If

            If String.IsNullOrEmpty(terrenoInfo.UnidLote_Terr) Then
                varAreaLote = 0
            End If

            ' With 0 or 2 units filled the areas are compared; with exactly 1 the missing unit is
            ' requested. Example: Area_Terr 1000, AreaAPP_Terr 200, AreaLote_Terr 50 and
            ' QtdeLote_Terr 20 with equal units give usable area 800 against lots of 1000, so the
            ' exceed message is returned.
            resultado = varAreaTerr + varAreaLote

            Select Case resultado
                Case 0, 2
                    If resultado = 2 Then
                        If Not terrenoInfo.UnidArea_Terr.Trim = terrenoInfo.UnidLote_Terr.Trim Then
                            gerConversaoUnid = New GerConversaoUnid
                            Dim areaConvertida As Decimal = 0
                            ' When the trimmed units differ, the lot area is converted into the
                            ' plot's unit. If Converter reports failure, mensagem as it stands
                            ' after the call is returned and no comparison is made.
                            If Not gerConversaoUnid.Converter(0, CDec(areaLote), areaConvertida, terrenoInfo.UnidLote_Terr, terrenoInfo.UnidArea_Terr, 0, False, False, mensagem) Then
                                ValidarSaldoDoTerreno = mensagem
                                Exit Function
                            Else
                                areaLote = areaConvertida
                            End If
                        End If
                    End If

                    ' Both areas are compared as Decimal after any conversion. Equal values pass.
                    If CDec(areaLote) > CDec(areaDisposicao) Then
                        mensagem = "O 'tamanho total de lotes" & _
                                    IIf(String.IsNullOrEmpty(terrenoInfo.UnidLote_Terr), "", "(UN:" + terrenoInfo.UnidLote_Terr + ")") & _
                                    "' não pode exceder o 'saldo" & _
                                    IIf(String.IsNullOrEmpty(terrenoInfo.UnidArea_Terr), "", "(UN:" + terrenoInfo.UnidArea_Terr + ")") & _
                                    "' do terreno!" & vbNewLine & _
                                    "DICA: Verfique se as unidades de medida da 'Área total' e do 'Tamanho mínimo de lotes' " & _
                                    "do terreno são diferentes e, caso sejam, avalie o valor equivalente cadastrado para cada " & _
                                    "uma dessas unidades escolhidas."

                    End If

                Case 1
                    ' On the web path a plot with AreaLote_Terr 0 may lack one unit. Otherwise the
                    ' message names the plot unit when that is the empty one, and the lot unit
                    ' when it is not.
                    If Not (ViaWeb And (terrenoInfo.AreaLote_Terr = 0)) Then
                        mensagem = "A unidade de medida do tamanho mínimo de lotes do terreno deve ser informada.Verifique!"
                        If String.IsNullOrEmpty(terrenoInfo.UnidArea_Terr) Then
                            mensagem = "A unidade de medida da área total do terreno deve ser informada.Verifique!"
                        End If

                    End If

            End Select

            Return mensagem


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Normalizes and validates a plot before GravarTerreno writes it. Free-text fields have
    ''' special characters replaced in place. Then the split check, the code checks and the field
    ''' checks run in that order, and the split check and each code check return at once on failure.
    ''' Field errors accumulate under a heading message that is cleared when everything passes.
    ''' </summary>
    Private Function ValidarDadosDoTerreno(ByVal terrenoInfo As TerrenoInfo, Optional ByVal ViaWeb As Boolean = False) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim resultadoSaldo As String

        Try
            resultado.Sucesso = True

            terrenoInfo.Codigo_Terr = MetodosGerais.TrocarCaracteresEspeciais(terrenoInfo.Codigo_Terr)
            terrenoInfo.CodOrigem_Terr = MetodosGerais.TrocarCaracteresEspeciais(terrenoInfo.CodOrigem_Terr)
            terrenoInfo.Descricao_Terr = MetodosGerais.TrocarCaracteresEspeciais(terrenoInfo.Descricao_Terr)
            terrenoInfo.InfraEstrutura_Terr = MetodosGerais.TrocarCaracteresEspeciais(terrenoInfo.InfraEstrutura_Terr)
            terrenoInfo.Observacao_Terr = MetodosGerais.TrocarCaracteresEspeciais(terrenoInfo.Observacao_Terr)
            terrenoInfo.Zona_Terr = MetodosGerais.TrocarCaracteresEspeciais(terrenoInfo.Zona_Terr)
            terrenoInfo.ReferEnd_Terr = MetodosGerais.TrocarCaracteresEspeciais(terrenoInfo.ReferEnd_Terr)

            ' The split check runs only when a code is present, because it looks up the children
            ' and the parent by that code.
            If Not String.IsNullOrEmpty(Trim(terrenoInfo.Codigo_Terr)) Then 'Validação para caso seja um desmembramento
                resultado = ValidarDesmembramentoDoTerrenoPorUnidadeMedida(terrenoInfo)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            resultado = MetodosGerais.ValidarCodigo(terrenoInfo.Codigo_Terr)
            If Not resultado.Sucesso Then
                resultado.AddMensagem(String.Format(" - Verifique o código do terreno '{0}':", terrenoInfo.Codigo_Terr))
                Return resultado
            Else
                ' ValidarCodigo's messages are cleared on success so they do not mix with the
                ' field messages added next.
                resultado.LimparMensagem()
            End If

            resultado = MetodosGerais.ValidarCodigo(terrenoInfo.CodOrigem_Terr)
            If Not resultado.Sucesso Then
                resultado.AddMensagem(String.Format(" - Verifique o código de origem do terreno '{0}':", terrenoInfo.CodOrigem_Terr))
                Return resultado
            Else
                resultado.LimparMensagem()
            End If

            resultado.AddMensagem("Por favor verificar o preenchimento do(s) seguinte(s) campo(s):")

            If String.IsNullOrEmpty(Trim(terrenoInfo.Codigo_Terr)) Then
                resultado.AddMensagem(" - O código do terreno não pode ficar em branco!")
                resultado.Sucesso = False
            End If

            If String.IsNullOrEmpty(terrenoInfo.Descricao_Terr) Then
                resultado.AddMensagem(" - A descrição do terreno não pode ficar em branco!")
                resultado.Sucesso = False
            End If

            ' When a coefficient is set, CoefZona_Terr times Area_Terr must not exceed
            ' 999999999999. Example: coefficient 2 and area 600000000000 give 1200000000000, which
            ' fails.
            If Not terrenoInfo.IsColumnNull(Terreno.ColumnNames.CoefZona_Terr) AndAlso terrenoInfo.CoefZona_Terr * terrenoInfo.Area_Terr > 999999999999 Then
                resultado.AddMensagem(String.Format(" - Valor inválido, Pois o resultado encontrado para área privativa está fora do intervalo aceito {0} até {1}", 0, 999999999999.0))
                resultado.Sucesso = False
            End If

            If terrenoInfo.Area_Terr <= 0 Then
                resultado.AddMensagem(String.Format(" - Área deve ser maior que zero. Verifique!"))
                resultado.Sucesso = False
            End If

            If terrenoInfo.AreaAPP_Terr > terrenoInfo.Area_Terr Then
                resultado.AddMensagem(String.Format(" - Área de APP '{0:n} ' não pode ser maior que a área total do terreno '{1:n}'", terrenoInfo.AreaAPP_Terr, terrenoInfo.Area_Terr))
                resultado.Sucesso = False
            End If


            ' The web path requires the detailed description (Observacao_Terr). It skips the area,
            ' lot quantity, lot area and lot value checks that the other path applies.
            If ViaWeb Then
                If terrenoInfo.IsColumnNull(Terreno.ColumnNames.Observacao_Terr) Or String.IsNullOrEmpty(terrenoInfo.Observacao_Terr) Then
                    resultado.AddMensagem(" - O campo descrição detalhada do terreno não pode ficar em branco")
                    resultado.Sucesso = False

                End If
            Else
                If terrenoInfo.IsColumnNull(Terreno.ColumnNames.Area_Terr) Then
                    resultado.AddMensagem(" - O campo referente a área do terreno não pode ficar em branco. Verifique!")
                    resultado.Sucesso = False
                End If

                If terrenoInfo.QtdeLote_Terr <= 0 Then
                    resultado.AddMensagem(String.Format(" - Quantidade de lote(s) deve ser maior que zero. Verifique!"))
                    resultado.Sucesso = False
                End If

                If terrenoInfo.AreaLote_Terr <= 0 Then
                    resultado.AddMensagem(String.Format(" - Área do lote deve ser maior que zero. Verifique!"))
                    resultado.Sucesso = False
                End If


                If terrenoInfo.ValorLote_Terr <= 0 Then
                    resultado.AddMensagem(String.Format(" - O valor médio do lote deve ser maior que zero. Verifque!"))
                    resultado.Sucesso = False
                End If
            End If

            ' ValidarSaldoDoTerreno returns a message or an empty string, and any non-empty
            ' message fails the save.
            resultadoSaldo = ValidarSaldoDoTerreno(terrenoInfo, ViaWeb)

            If Not String.IsNullOrEmpty(resultadoSaldo) Then
                resultado.AddMensagem(resultadoSaldo)
                resultado.Sucesso = False
            End If

            If terrenoInfo.IsColumnNull(Terreno.ColumnNames.CodPesCorretor_Terr) Then
                terrenoInfo.SetColumnNull(Terreno.ColumnNames.CodPesCorretor_Terr)
            End If
            If terrenoInfo.IsColumnNull(Terreno.ColumnNames.Numvtwf_Terr) Then
                terrenoInfo.SetColumnNull(Terreno.ColumnNames.Numvtwf_Terr)
            End If

            ' Empty unit, origin and category strings are set to null so they are stored as null
            ' rather than as empty text.
            If String.IsNullOrEmpty(terrenoInfo.UnidArea_Terr) Then
                terrenoInfo.SetColumnNull(Terreno.ColumnNames.UnidArea_Terr)
            End If

            If String.IsNullOrEmpty(terrenoInfo.UnidLote_Terr) Then
                terrenoInfo.SetColumnNull(Terreno.ColumnNames.UnidLote_Terr)
            End If

            If String.IsNullOrEmpty(terrenoInfo.CodOrigem_Terr) Then
                terrenoInfo.SetColumnNull(Terreno.ColumnNames.CodOrigem_Terr)
            End If

            If String.IsNullOrEmpty(terrenoInfo.CodCateg_Terr) Then
                terrenoInfo.SetColumnNull(Terreno.ColumnNames.CodCateg_Terr)
            End If


            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects the link when any ArquivoVinculado row already has this Identificador_arq, whatever
    ''' its path.
    ''' </summary>
    Private Function ValidarArquivoVinculado(ByVal arquivoVinculadoInfo As ArquivoVinculadoInfo) As ResultadoExecucao
        Dim resultadoExecucao As ResultadoExecucao
        Try
            resultadoExecucao = New ResultadoExecucao
            resultadoExecucao.Sucesso = True
            Using repArquivo As ArquivoVinculado = New ArquivoVinculado

                With repArquivo
                    .Where.Identificador_arq.Value = arquivoVinculadoInfo.Identificador_arq
                    .Query.Load()
                    If .RowCount > 0 Then
                        resultadoExecucao.AddMensagem("Esse arquivo já esta vinculado para esse registro!")
                        resultadoExecucao.Sucesso = False
                    End If

                End With

            End Using

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks split areas by balance, with unit conversion. Every existing child of this plot must
    ''' have an area unit. If the plot is itself a split, its balance in the parent's unit plus its
    ''' siblings' balances must fit in the parent's balance. A parent missing a unit falls back to
    ''' ValidarDesmembramentoDoTerreno, and last, this plot's own children must fit in its balance.
    ''' </summary>
    Private Function ValidarDesmembramentoDoTerrenoPorUnidadeMedida(ByVal terrenoInfo As TerrenoInfo) As ResultadoExecucao
        Dim repTerreno As Terreno
        Dim dsTerrenos As DataSet
        Dim dtTerrenos As DataTable
        Dim resultadoExec As ResultadoExecucao
        Dim infoTerreno As TerrenoInfo
        Dim infoLegislacao As LegislacaoTerreno
        Dim gerConversaoUnid As GerConversaoUnid
        Dim convertAreaUnid As Decimal
        Dim resultadoConv As Boolean
        Dim codigoTerenoRepetido As Boolean
        Dim lstTerreno As List(Of TerrenoInfo)
        Dim totalDemombramento As Double

        Try
            repTerreno = New Terreno
            dsTerrenos = New DataSet
            resultadoExec = New ResultadoExecucao
            resultadoExec.Sucesso = True
            convertAreaUnid = 0
            gerConversaoUnid = New GerConversaoUnid


            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dsTerrenos, Me.ConsultarTerrenoDesmembrado(terrenoInfo.Codigo_Terr).DefaultView, "Terreno")
            dtTerrenos = dsTerrenos.Tables(0)
            If dtTerrenos.Rows.Count > 0 Then
                For Each row As DataRow In dtTerrenos.Rows
                    ' A single child without an area unit ends the check here, with that child's
                    ' code in the message.
                    If IsDBNull(row("UnidArea_Terr")) Then
                        resultadoExec.AddMensagem("Foi identificado que o desmembramento '" & row("Codigo_Terr") & "' não possui unidade na área total. Verifique!")
                        resultadoExec.Sucesso = False
                        Return resultadoExec
                    End If
                Next
            End If

            If Not String.IsNullOrEmpty(Trim(terrenoInfo.CodOrigem_Terr)) Then
                If String.IsNullOrEmpty(terrenoInfo.UnidArea_Terr) Then
                    resultadoExec.AddMensagem("O campo 'unidade' da 'área total' do desmembramento deve ser informado. Verifique!")
                    resultadoExec.Sucesso = False
                    Return resultadoExec
                End If

                If String.IsNullOrEmpty(terrenoInfo.UnidLote_Terr) Then
                    resultadoExec.AddMensagem("O campo 'unidade' do 'Tam. mínimo de lote' do desmembramento deve ser informado. Verifique!")
                    resultadoExec.Sucesso = False
                    Return resultadoExec
                End If

                infoTerreno = ConsultarTerrenoPorChave(terrenoInfo.CodOrigem_Terr).GetInfoData
                If String.IsNullOrEmpty(infoTerreno.UnidArea_Terr) Or _
                   String.IsNullOrEmpty(infoTerreno.UnidLote_Terr) Then
                    resultadoExec = ValidarDesmembramentoDoTerreno(terrenoInfo)
                    Return resultadoExec
                End If


                ' Only siblings are summed: the third argument leaves this plot out, and its new
                ' balance is added below. Example: parent balance 1000, siblings 600 and this plot
                ' 500 in the same unit give 1100, which exceeds 1000, so the split is refused.
                totalDemombramento = CalcularTotalDesmembramento(infoTerreno.Codigo_Terr, infoTerreno.UnidArea_Terr, terrenoInfo.Codigo_Terr)

                If Not String.IsNullOrEmpty(terrenoInfo.UnidArea_Terr) And _
                   Not String.IsNullOrEmpty(infoTerreno.UnidArea_Terr) AndAlso _
                   Not terrenoInfo.UnidArea_Terr = infoTerreno.UnidArea_Terr Then
                    ' When the units differ, the plot's balance is converted into the parent's
                    ' unit; equal units use it as is. Both units are known to be filled at this
                    ' point.
                    gerConversaoUnid.Converter(0, CDec(terrenoInfo.AreaSaldo_Terr), convertAreaUnid, terrenoInfo.UnidArea_Terr, infoTerreno.UnidArea_Terr)
                ElseIf terrenoInfo.UnidArea_Terr = infoTerreno.UnidArea_Terr Then
                    convertAreaUnid = terrenoInfo.AreaSaldo_Terr
                End If
                If (totalDemombramento + convertAreaUnid) > infoTerreno.AreaSaldo_Terr Then
                    resultadoExec.AddMensagem("Não existe saldo de área suficiente, para realizar o desmembramento. Verifique!")
                    resultadoExec.Sucesso = False
                End If
            End If

            ' This check does not return early, so its message can be added to the parent check's
            ' message. It uses the plot's own unit and the AreaSaldo_Terr the caller supplied.
            If CalcularTotalDesmembramento(terrenoInfo.Codigo_Terr, terrenoInfo.UnidArea_Terr) > terrenoInfo.AreaSaldo_Terr Then
                resultadoExec.AddMensagem("O Saldo de área deste terreno é menor do que a soma de seus demembramentos. Verifique!")
                resultadoExec.Sucesso = False
            End If
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fallback split check on total areas, without units. The SUM of Area_Terr over siblings (same
    ''' CodOrigem_Terr, different code) plus this plot's Area_Terr must not exceed the parent's
    ''' Area_Terr. Example: parent 1000, siblings 700 and this plot 400 give 1100, which fails.
    ''' </summary>
    Private Function ValidarDesmembramentoDoTerreno(ByVal terrenoInfo As TerrenoInfo) As ResultadoExecucao
        Dim repTerreno As Terreno
        Dim totalDesmembramento As Double
        Dim resultadoExec As ResultadoExecucao
        Dim infoTerreno As TerrenoInfo
        Dim infoLegislacao As LegislacaoTerreno

        Try
            repTerreno = New Terreno
            resultadoExec = New ResultadoExecucao
            totalDesmembramento = 0

            resultadoExec.Sucesso = True

            If Not String.IsNullOrEmpty(Trim(terrenoInfo.CodOrigem_Terr)) Then
                infoTerreno = ConsultarTerrenoPorChave(terrenoInfo.CodOrigem_Terr).GetInfoData
                With repTerreno
                    .Aggregate.Area_Terr.Function = AggregateParameter.Func.Sum
                    .Aggregate.Area_Terr.Alias = "AreaTotal"
                    .Where.CodOrigem_Terr.Value = terrenoInfo.CodOrigem_Terr
                    .Where.Codigo_Terr.Operator = WhereParameter.Operand.Diferent
                    .Where.Codigo_Terr.Value = terrenoInfo.Codigo_Terr
                    .Query.Load()

                    totalDesmembramento = 0
                    If Not .GetColumn("AreaTotal") Is DBNull.Value Then
                        totalDesmembramento = Double.Parse(CStr(.GetColumn("AreaTotal")))
                    End If
                End With
                totalDesmembramento = totalDesmembramento + terrenoInfo.Area_Terr
                If (totalDesmembramento) > infoTerreno.Area_Terr Then
                    resultadoExec.AddMensagem("Não existe saldo de área suficiente, para realizar o desmembramento. Verifique!")
                    resultadoExec.Sucesso = False
                End If

            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects every reason that blocks deleting a plot: linked empreendimentos, offers, stages,
    ''' split children and legislation links. Each dependency found adds a line under the heading.
    ''' When none is found the heading is cleared and Sucesso stays True.
    ''' </summary>
    Private Function ValidarExclusaoDoTerreno(ByVal terrenoInfo As TerrenoInfo) As ResultadoExecucao
        Dim repEmpreendimento As CadastroEmpreendimento
        Dim repOfertaTerreno As OfertaTerreno
        Dim repTerreno As Terreno
        Dim repLegislacaoTerreno As LegislacaoTerreno
        Dim resultadoExec As ResultadoExecucao
        Try

            repOfertaTerreno = New OfertaTerreno
            repTerreno = New Terreno
            repLegislacaoTerreno = New LegislacaoTerreno
            resultadoExec = New ResultadoExecucao
            resultadoExec.Sucesso = True
            resultadoExec.AddMensagem("Não foi possível realizar a exclusão do terreno pelo(s) seguinte(s) motivo(s):")

            Using repCadastroEmpreendimento As New CadastroEmpreendimento
                With repCadastroEmpreendimento
                    .Where.CodTerr_Empree.Value = terrenoInfo.Codigo_Terr
                    .Query.Load()
                    If .RowCount > 0 Then
                        resultadoExec.AddMensagem(String.Format(" - O terreno '{0}', está vinculado à empreendimento(s)!", terrenoInfo.Codigo_Terr))
                        resultadoExec.Sucesso = False
                    End If
                End With
            End Using

            ' ConsultarPropostaDoTerreno inner-joins plot and person, so only offers that have
            ' both rows are counted.
            If Me.ConsultarPropostaDoTerreno(terrenoInfo.Codigo_Terr).RowCount > 0 Then
                resultadoExec.AddMensagem(String.Format(" - O terreno '{0}', possui proposta(s) vinculada(s)!", terrenoInfo.Codigo_Terr))
                resultadoExec.Sucesso = False
            End If

            If Me.ConsultarEstagioDoTerreno(terrenoInfo.Codigo_Terr).RowCount > 0 Then
                resultadoExec.AddMensagem(String.Format(" - O terreno '{0}', possui estágio(s) vinculado(s)!", terrenoInfo.Codigo_Terr))
                resultadoExec.Sucesso = False
            End If

            If Me.ConsultarTerrenoDesmembrado(terrenoInfo.Codigo_Terr).RowCount > 0 Then
                resultadoExec.AddMensagem(String.Format(" - O terreno '{0}', possui terreno(s) desmembrado(s)!", terrenoInfo.Codigo_Terr))
                resultadoExec.Sucesso = False
            End If

            If Me.ConsultarLegislacaoDoTerreno(terrenoInfo.Codigo_Terr).RowCount > 0 Then
                resultadoExec.AddMensagem(String.Format(" - O terreno '{0}', possui legislação(ões) vinculada(s)", terrenoInfo.Codigo_Terr))
                resultadoExec.Sucesso = False
            End If

            If resultadoExec.Sucesso Then
                resultadoExec.LimparMensagem()
            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Blocks deleting any offer of a plot that has an approved offer, the approved one included,
    ''' because the query does not filter by Num_Of.
    ''' </summary>
    Private Function ValidarExclusaoDaProposta(ByVal propostaInfo As OfertaTerrenoInfo) As ResultadoExecucao
        Dim resultadoExec As ResultadoExecucao
        Try
            resultadoExec = New ResultadoExecucao
            resultadoExec.Sucesso = True
            Using repOfertaTerreno As New OfertaTerreno
                With repOfertaTerreno
                    .Where.CodTerr_Of.Value = propostaInfo.CodTerr_Of
                    .Where.Aprovado_Of.Operator = WhereParameter.Operand.Equal
                    .Where.Aprovado_Of.Value = Integer.Parse(CStr(enumSimNao.Sim))
                    .Query.AddOrderBy(OfertaTerreno.ColumnNames.Num_Of, WhereParameter.Dir.ASC)
                    .Query.Load()
                    If .RowCount > 0 Then
                        resultadoExec.AddMensagem(String.Format("A proposta {0} não pode ser excluída, pois o terreno já possui aprovação.", propostaInfo.Num_Of))
                        resultadoExec.Sucesso = False
                    End If
                End With
            End Using

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "IDisposable Support"

    ''' <summary>
    ''' Only suppresses finalization; nothing is released here.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
