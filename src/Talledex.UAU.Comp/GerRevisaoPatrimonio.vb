' Manages asset revisions and their item lists: it queries revisions together with their general
' revision, asset and input data, validates and saves revisions, and guards their deletion.
' GravarRevisaoPatrimonio checks three required fields and then inserts or alters.
' ExcluirRevisaoPatrimonio runs ValidarExclusaoRevisaoPatrimonio first, and only on success
' removes the attachments and then the record. Items are replaced as a whole by
' GravarItensRevisaoPatrimonio, which deletes the existing items and inserts the new list inside
' one transaction. Every method rethrows exceptions unchanged.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerRevisaoPatrimonio

    Public Enum ConsultarPor
        CodigoRevisao            'Operando 1 String
        NumeroPatrimonio         'Operando 1 String
        NumeroPatrimonioEDescricaoRevisao   'Operando 1 String    Operando 2 String
        NumPatrimonioECodRevisaoPat         'Operando 1 String     'Operando 2 String
        ''' <summary>
        ''' Uses both operands: the asset number, and a revision code whose rows are left out.
        ''' </summary>
        NumPatrimonioEDiferenteDeCodRevPat
        ''' <summary>
        ''' No Case handles this value, so the query loads with no filter at all.
        ''' </summary>
        Todos
    End Enum

    ''' <summary>
    ''' Both options filter on revision code and asset number; CodigoItemEcodigoRevisao also filters
    ''' on the item code.
    ''' </summary>
    Public Enum ConsultarItensRevisaoPor
        CodigoRevisaoEnumeroPatrimonio
        CodigoItemEcodigoRevisao
    End Enum

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first missing field, so the result carries
    ''' only one message. In VB, comparing with Nothing tests for the type's default value, so a
    ''' zero number or a default date also counts as not informed.
    ''' </summary>
    Private Function DadosObrigatoriosInformados(ByVal DadosRevisaoPatrimonio As RevisaoPatrimonioInfo) As ResultadoExecucao

        Dim oResultadoExecucao As New ResultadoExecucao


        Try
            ' Set to False first so that each early return reports failure; it becomes True only
            ' after all three checks pass.
            oResultadoExecucao.Sucesso = False

            With DadosRevisaoPatrimonio

                If .FreqUtilizacao_RevPat = Nothing Then
                    oResultadoExecucao.AddMensagem("O campo 'Frequência por utilização' da revisão deve ser informado. Verifique!")
                    Return oResultadoExecucao
                End If

                If .AntUtilizacao_RevPat = Nothing Then
                    oResultadoExecucao.AddMensagem("O campo 'Antecipação por utilização' da revisão deve ser informado. Verifique!")
                    Return oResultadoExecucao
                End If

                If .DataInicial_RevPat = Nothing Then
                    oResultadoExecucao.AddMensagem("O campo 'Data inicial' da revisão deve ser informado. Verifique!")
                    Return oResultadoExecucao
                End If

            End With


            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Inner joins drop any revision that lacks a matching general revision, asset or input. The
    ''' operands arrive as text and are read with Int32.Parse, so an empty or non-numeric operand
    ''' throws for every filter that parses it.
    ''' </summary>
    Public Function ConsultarDadosRevisaoPatrimonio(ByVal ConsultarPor As ConsultarPor, Optional ByVal ValorParam1 As String = "", Optional ByRef ValorParam2 As String = "") As RevisaoPatrimonio

        Dim oRevisoes As New RevisaoPatrimonio
        Dim wParam As WhereParameter

        Try

            With oRevisoes
                .Joins.Add("RevisaoGeral", JoinParameter.enumJoinType.Inner)
                .Joins("RevisaoGeral").CodRevGer_RevPat.JoinColumn = "Codigo_RevGer"

                .Joins.Add("Patrimonio", JoinParameter.enumJoinType.Inner)
                .Joins("Patrimonio").NumPat_RevPat.JoinColumn = "Num_Pat"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.Inner)

                ' The input is reached through the asset's input code, so Descr_ins describes the
                ' asset's input rather than a column of the revision itself.
                .Joins("InsumosGeral").AddJoinCondition(.Joins("Patrimonio"), Patrimonio.Parameters.CodIns_Pat, WhereParameter.Operand.EQUAL).JoinColumn = "Cod_ins"

                ' Returns every revision column plus the joined descriptions and asset fields, so
                ' callers can show them without a second query.
                .Query.AddResultExpression("RevisaoPatrimonio.*")
                .Query.AddResultColumn("Descricao_RevGer")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Num_Pat")
                .Query.AddResultColumn("CodPat_Pat")

                Select Case ConsultarPor

                    Case GerRevisaoPatrimonio.ConsultarPor.NumeroPatrimonio

                        .Where.NumPat_RevPat.Operator = WhereParameter.Operand.EQUAL
                        .Where.NumPat_RevPat.Value = Int32.Parse(ValorParam1)

                    Case GerRevisaoPatrimonio.ConsultarPor.CodigoRevisao

                        .Where.CodRevGer_RevPat.Operator = WhereParameter.Operand.EQUAL
                        .Where.CodRevGer_RevPat.Value = Int32.Parse(ValorParam1)

                    Case GerRevisaoPatrimonio.ConsultarPor.NumeroPatrimonioEDescricaoRevisao

                        .Where.NumPat_RevPat.Operator = WhereParameter.Operand.EQUAL
                        .Where.NumPat_RevPat.Value = Int32.Parse(ValorParam1)

                        ' The text goes to LIKE unchanged, so partial matching depends on any
                        ' wildcards the caller includes in ValorParam2.
                        wParam = New WhereParameter("Descricao_RevGer", RevisaoGeral.Parameters.Descricao_RevGer, WhereParameter.Operand.Like)
                        wParam.Value = ValorParam2
                        .Query.AddWhereParemeter(wParam)


                    Case GerRevisaoPatrimonio.ConsultarPor.NumPatrimonioECodRevisaoPat
                        .Where.NumPat_RevPat.Operator = WhereParameter.Operand.EQUAL
                        .Where.NumPat_RevPat.Value = Int32.Parse(ValorParam1)

                        .Where.CodRevGer_RevPat.Operator = WhereParameter.Operand.EQUAL
                        .Where.CodRevGer_RevPat.Value = Int32.Parse(ValorParam2)

                    ' Lists the asset's other revisions, for example asset 10 with every revision
                    ' except code 3.
                    Case GerRevisaoPatrimonio.ConsultarPor.NumPatrimonioEDiferenteDeCodRevPat
                        .Where.NumPat_RevPat.Operator = WhereParameter.Operand.EQUAL
                        .Where.NumPat_RevPat.Value = Int32.Parse(ValorParam1)

                        .Where.CodRevGer_RevPat.Operator = WhereParameter.Operand.NOT_Equal
                        .Where.CodRevGer_RevPat.Value = ValorParam2

                End Select

                .Query.Load()

            End With


            Return oRevisoes

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    Public Function PossuiVinculoComRevisaoPatrimonio(ByVal NumeroPatrimonio As Integer) As Boolean
        Dim oRevisoesPatrimonio As RevisaoPatrimonio
        Try
            ' The integer asset number is passed as text to the String parameter, and the query
            ' parses it back into an integer.
            oRevisoesPatrimonio = ConsultarDadosRevisaoPatrimonio(ConsultarPor.NumeroPatrimonio, NumeroPatrimonio)

            ' True as soon as the asset has at least one revision row left after the inner joins.
            Return (oRevisoesPatrimonio.DefaultView.RecordCount > 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Item rows are checked before the link to programmed revisions, so only the first failing
    ''' rule's message is returned.
    ''' </summary>
    Public Function ValidarExclusaoRevisaoPatrimonio(ByVal NumeroPatrimonio As Integer, ByVal CodigoRevisao As Integer) As ResultadoExecucao

        Dim oResultadoExecucao As New ResultadoExecucao

        Try

            Dim oRevisaoProgramada As New GerRevisaoProgramada

            If ConsultarItensRevisaoPatrimonio(ConsultarItensRevisaoPor.CodigoRevisaoEnumeroPatrimonio, NumeroPatrimonio, CodigoRevisao).RowCount > 0 Then
                oResultadoExecucao.Sucesso = False
                oResultadoExecucao.AddMensagem("Não será possível excluir a revisão, pois a mesma possui itens cadastrados. Verifique!")
                Return oResultadoExecucao
            End If

            If oRevisaoProgramada.ExisteVinculoEntreRevisaoProgERevisaoPat(NumeroPatrimonio, CodigoRevisao) = True Then
                oResultadoExecucao.Sucesso = False
                oResultadoExecucao.AddMensagem("Não será possível excluir a revisão, pois a mesma possui vinculo com alguma revisão programada. Verifique!")
                Return oResultadoExecucao
            End If


            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub InserirRevisaoPatrimonio(ByVal DadosRevisaoPatrimonio As RevisaoPatrimonioInfo)

        Try

            Using oRevisoes As New RevisaoPatrimonio()
                oRevisoes.Insert(DadosRevisaoPatrimonio)
            End Using

        Catch ex As Exception
            Throw
        End Try


    End Sub

    Private Sub AlterarRevisaoPatrimonio(ByVal DadosRevisaoPatrimonio As RevisaoPatrimonioInfo)

        Try

            Using oRevisoes As New RevisaoPatrimonio()
                oRevisoes.Alter(DadosRevisaoPatrimonio)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletion happens only when validation succeeds. Either way, the validation result is
    ''' returned so the caller can show its message.
    ''' </summary>
    Public Function ExcluirRevisaoPatrimonio(ByVal NumeroPatrimonio As Integer, ByVal CodigoRevisao As Integer) As ResultadoExecucao

        Try

            Dim oResultadoExecucao As ResultadoExecucao = ValidarExclusaoRevisaoPatrimonio(NumeroPatrimonio, CodigoRevisao)


            If oResultadoExecucao.Sucesso Then

                Using oGerAnexo As New GerAnexo

                    ' Attachments are keyed by a composed text; for example, asset 15 with
                    ' revision 2 gives "RevisaoPatrimonio 15 2".
                    oGerAnexo.ExcluirAnexos(String.Format("RevisaoPatrimonio {0} {1}", NumeroPatrimonio.ToString, CodigoRevisao.ToString))

                End Using

                Using oRevisoes As New RevisaoPatrimonio

                    ' Delete takes the revision code first and the asset number second, the
                    ' reverse of this method's parameters.
                    oRevisoes.Delete(CodigoRevisao, NumeroPatrimonio)

                End Using

            End If

            Return oResultadoExecucao
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Any operation other than Inclusao is treated as an alteration. The input's asset number is
    ''' returned even when validation fails, so callers must read mensagem to know whether anything
    ''' was saved.
    ''' </summary>
    Public Function GravarRevisaoPatrimonio(ByVal TipoOperacao As EnumPermissaoUAU, ByVal DadosRevisaoPatrimonio As RevisaoPatrimonioInfo, ByRef mensagem As String) As Integer
        Dim oResultado As New ResultadoExecucao
        oResultado.Sucesso = False

        Try

            oResultado = DadosObrigatoriosInformados(DadosRevisaoPatrimonio)

            If oResultado.Sucesso Then
                If TipoOperacao = EnumPermissaoUAU.Inclusao Then
                    InserirRevisaoPatrimonio(DadosRevisaoPatrimonio)
                Else
                    AlterarRevisaoPatrimonio(DadosRevisaoPatrimonio)
                End If
            End If

            ' Holds the validation message; a failed check leaves the record untouched.
            mensagem = oResultado.Mensagem

            Return DadosRevisaoPatrimonio.NumPat_RevPat

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' The parameter order here is asset number, then revision code. CodigoItem is used only for
    ''' CodigoItemEcodigoRevisao, so its default of 0 is ignored for the other option.
    ''' </summary>
    Public Function ConsultarItensRevisaoPatrimonio(ByVal TipoConsulta As ConsultarItensRevisaoPor, ByVal NumeroPatrimonio As Integer, ByVal CodigoRevisao As Integer, Optional ByVal CodigoItem As Integer = 0) As ItensRevisaoPatrimonio

        Dim oItensRevisao As New ItensRevisaoPatrimonio

        Try

            With oItensRevisao

                ' Inner joins to input, subgroup and unit drop any item that lacks one of these
                ' references.
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.Inner)
                .Joins("InsumosGeral").CodIns_ItensRevPat.JoinColumn = "Cod_ins"

                .Joins.Add("SubGrupoPatrimonio", JoinParameter.enumJoinType.Inner)
                .Joins("SubGrupoPatrimonio").CodSubGrPat_ItensRevPat.JoinColumn = "Codigo_SubGrPat"

                .Joins.Add("Unidade", JoinParameter.enumJoinType.Inner)
                .Joins("Unidade").CodUn_ItensRevPat.JoinColumn = "Cod_Un"

                .Query.AddResultExpression("ItensRevisaoPatrimonio.*")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Descricao_SubGrPat")
                .Query.AddResultColumn("Descricao_Un")

                .Where.CodRevGer_ItensRevPat.Operator = WhereParameter.Operand.EQUAL
                .Where.CodRevGer_ItensRevPat.Value = CodigoRevisao

                .Where.NumPat_ItensRevPat.Operator = WhereParameter.Operand.EQUAL
                .Where.NumPat_ItensRevPat.Value = NumeroPatrimonio

                If TipoConsulta = ConsultarItensRevisaoPor.CodigoItemEcodigoRevisao Then
                    .Where.CodIns_ItensRevPat.Operator = WhereParameter.Operand.EQUAL
                    .Where.CodIns_ItensRevPat.Value = CodigoItem
                End If
                .Query.Load()

            End With



            Return oItensRevisao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each call creates and disposes its own repository object to insert the single item.
    ''' </summary>
    Public Sub InserirItemRevisaoPatrimonio(ByVal ItemRevisao As ItensRevisaoPatrimonioInfo)

        Try

            Using oItensRevisao As New ItensRevisaoPatrimonio()

                oItensRevisao.Insert(ItemRevisao)

            End Using


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' An empty list does nothing, while a list of Nothing throws when Count is read. Items are
    ''' inserted one at a time, in list order.
    ''' </summary>
    Public Sub InserirItensRevisaoPatrimonio(ByVal ItensRevisao As List(Of ItensRevisaoPatrimonioInfo))

        Try
            If ItensRevisao.Count > 0 Then

                For Each ItemRevisao As ItensRevisaoPatrimonioInfo In ItensRevisao
                    InserirItemRevisaoPatrimonio(ItemRevisao)
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the revision's items and deletes them one by one. The loop ends only once each Delete
    ''' drops the current row from the loaded set.
    ''' </summary>
    Public Sub ExcluirItensRevisaoPatrimonio(ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer)
        Dim oItensRevisao As New ItensRevisaoPatrimonio
        Try
            ' The parameters are passed in reversed order because the query takes the asset number
            ' before the revision code.
            oItensRevisao = ConsultarItensRevisaoPatrimonio(ConsultarItensRevisaoPor.CodigoRevisaoEnumeroPatrimonio, NumeroPatrimonio, CodigoRevisao)

            Do While oItensRevisao.RowCount > 0
                oItensRevisao.Delete(oItensRevisao.GetInfoData)
            Loop


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the whole item set for the revision and asset: old items are deleted first, then
    ''' the list is inserted, so an empty list clears every item. Any failure rolls back both steps
    ''' and rethrows.
    ''' </summary>
    Public Sub GravarItensRevisaoPatrimonio(ByVal ItensRevisao As List(Of ItensRevisaoPatrimonioInfo), ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer)
        Dim oTransacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            ' The transaction opens before the delete so that the delete and the inserts commit or
            ' roll back together.
            oTransacao.BeginTransaction()

            ExcluirItensRevisaoPatrimonio(CodigoRevisao, NumeroPatrimonio)

            InserirItensRevisaoPatrimonio(ItensRevisao)

            oTransacao.CommitTransaction()

        Catch ex As Exception
            oTransacao.RollbackTransaction()
            Throw

        End Try
    End Sub

End Class
