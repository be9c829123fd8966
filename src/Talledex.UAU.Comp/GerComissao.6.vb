' Releases commission control rows and moves a sale's commission controls from one seller to
' another. A row is released by an UPDATE that sets Status_ctrc to 1 and stamps the release date
' and user. An internal comment can also be recorded through GerAnexo under a key built from the
' row's fields. Release by sale runs in the thread's transaction and covers three sets. The first
' set is released when its sale percentage is at or below the percentage already received, or
' within a configured margin above it. The other two sets are released without a percentage check.
' To change seller, a private method reads both sellers' rows, gives the moved rows free
' commission numbers and builds persistence instructions. One public caller runs those
' instructions in a transaction, and the other only returns them as text joined by "¶".
Option Strict Off
Imports System.Text
Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public Class GerComissao
    Inherits _GerComissao


#Region "Constructors e finalizers"





#End Region

#Region "Métodos Privados"

#End Region

#Region "Métodos Públicos"
    ''' <summary>
    ''' Releases the single row matched by all five key columns and returns True whenever no
    ''' exception is raised. The number of affected rows is not checked, so a key that matches
    ''' nothing still returns True.
    ''' </summary>
    Public Function LiberarComissaoPelaChave(ByVal empresa As Short, _
                                            ByVal obra As String, _
                                            ByVal numeroVenda As Integer, _
                                            ByVal codigoPessoa As Integer, _
                                            ByVal numeroComissao As Byte, _
                                            ByVal usuarioLiberacao As String, _
                                            ByVal gravarComentario As Boolean, _
                                            ByVal comentarioAdicional As String) As Boolean

        Dim sqlUpdateCtrle As StringBuilder = New StringBuilder()
        Dim strComentario As String = String.Empty
        Dim idpk As String = String.Empty

        Try

            With sqlUpdateCtrle

                .AppendLine(" UPDATE ControleComissao")
                .AppendLine(" SET Status_ctrc = 1")
                ' The release timestamp is taken at call time and its SQL literal comes from
                ' MetodosGerais.FormatarDataBD, so no quotes are added here.
                .AppendFormat(" , DataLiberacao_ctrc =  {0}", MetodosGerais.FormatarDataBD(Date.Now, False))
                ' Single quotes in text values are doubled before they are placed inside the
                ' quoted literal, so an input a'b becomes 'a''b'.
                .AppendFormat(" , UsrLiberacao_ctrc  = '{0}'", Replace(usuarioLiberacao, "'", "''"))
                ' Numeric keys (Short, Integer, Byte) are written unquoted, and obra is the only
                ' quoted key.
                .AppendFormat(" WHERE  Empresa_ctrc     =  {0}", empresa)
                .AppendFormat("    AND Obra_ctrc        = '{0}'", Replace(obra, "'", "''"))
                .AppendFormat("    AND NumVend_ctrc     =  {0}", numeroVenda)
                .AppendFormat("    AND CodPes_ctrc      =  {0}", codigoPessoa)
                .AppendFormat("    AND NumComissao_ctrc =  {0}", numeroComissao)

            End With

            ' Executa instrução de Update
            Using ctrlrepo As New Repositorio.ControleComissao
                ' Runs the statement as plain text. Any exception raised here skips the comment
                ' step and propagates to the caller.
                ctrlrepo.ExecuteSql(sqlUpdateCtrle.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            End Using


            ' The comment is written only after the UPDATE has run without error.
            If gravarComentario Then
                'idPk do controle Comissao para marcação 
                idpk = String.Format("CTRLCOMISSAO {0}-{1}-{2}-{3}", obra, _
                                                                    numeroVenda, _
                                                                    numeroComissao, _
                                                                    codigoPessoa)

                ' Caller text, when present, goes first on its own line, and the standard release
                ' text always follows it.
                If Not String.IsNullOrEmpty(comentarioAdicional) Then
                    strComentario = comentarioAdicional + vbNewLine
                End If
                ' Now and the values are formatted with the current culture's defaults, so the
                ' date text in the comment depends on the machine's settings.
                strComentario += String.Format("Liberação realizada em {0} pelo usuário:  {1}" & vbNewLine _
                                               & "Dados complementares " & vbNewLine _
                                               & "Empresas : {2}" & vbNewLine _
                                               & "Obra     : {3}" & vbNewLine _
                                               & "Venda    : {4}", _
                                        Now, usuarioLiberacao, empresa, _
                                        obra, numeroVenda)
                Using gerAnex As New GerAnexo


                    ' Inserts the comment as internal with group selection, using the release user
                    ' and the current time.
                    gerAnex.InserirComentario(GerAnexo.TipoComentario.Interna, idpk, strComentario, _
                                            Now, usuarioLiberacao, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, _
                                            Nothing)

                    ' Refreshes the comment links for the same idpk and company right after the
                    ' insert, so both calls must use the same key.
                    gerAnex.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, idpk, empresa, True)

                End Using

            End If


            Return True
        Catch ex As Exception
            ' Rethrows without wrapping, so the caller sees the original exception and stack.
            Throw
        Finally
            ' Only drops the local reference to the builder, and no other resource is held here.
            If Not sqlUpdateCtrle Is Nothing Then
                sqlUpdateCtrle = Nothing
            End If
        End Try

    End Function


    ''' <summary>
    ''' Returns one ComissoesLiberadas entry per row that the record overload reported as released.
    ''' Empresa and Obra in each entry come from the parameters, not from the row.
    ''' </summary>
    Public Function LiberarComissaoPorVenda(ByVal empresa As Short, _
                                           ByVal obra As String, _
                                           ByVal numeroVenda As Integer, _
                                           ByVal usuarioLiberacao As String, _
                                           ByVal margemLiberacaoComissao As Double, _
                                           ByVal gravarComentario As Boolean, _
                                           ByVal comentarioAdicional As String) As List(Of ComissoesLiberadas)

        ' These starting instances are replaced by the query results below, and only this first
        ' one is disposed in Finally.
        Dim controleComissao As New Repositorio.ControleComissao
        Dim controleComissaoParcVinc As New Repositorio.ControleComissao
        Dim controleComissaoStatusEscritura As New Repositorio.ControleComissao
        Dim totalDaVenda As Double = 0
        Dim totalRecebido As Double = 0
        Dim porcentualRecebido As Double = 0
        Dim listaComissoesLiberadas As New List(Of ComissoesLiberadas)
        ' The thread's transaction manager wraps every release made in the loops below, so they
        ' commit or roll back together.
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try


            'Carrega para gerar o 'Where' completo
            controleComissao = Me.ConsultarComissoesNaoLiberadaPagtoIndireto(empresa, obra, numeroVenda)

            ' All three sets are loaded before the transaction starts.
            controleComissaoParcVinc = BuscarComissoesParcelaVinc(empresa, obra, numeroVenda)

            controleComissaoStatusEscritura = BuscarComissoesStatusEscritura(empresa, obra, numeroVenda)


            ' The percentage is computed only when the first set has rows. Otherwise
            ' porcentualRecebido stays 0, the first loop does nothing, and the other two sets are
            ' still processed.
            If Not controleComissao.DefaultView.EOF Then

                ' Received and total amounts are looked up with the key fields of the first set's
                ' current row.
                totalRecebido = BuscarValoresRecebidos(controleComissao.Empresa_ctrc, _
                                                       controleComissao.Obra_ctrc, _
                                                       controleComissao.NumVend_ctrc)

                totalDaVenda = BuscarTotalDaVenda(controleComissao.Empresa_ctrc, _
                                                  controleComissao.Obra_ctrc, _
                                                  controleComissao.NumVend_ctrc)


                ' When either amount is zero, the method returns an empty list before any
                ' transaction begins. In that case the parcel-linked and escritura sets are not
                ' released either.
                If totalDaVenda = 0 Or totalRecebido = 0 Then
                    porcentualRecebido = 0
                    Return listaComissoesLiberadas
                Else
                    ' Expressed as a percentage: 25,000 received on a 100,000 sale gives 25.
                    porcentualRecebido = totalRecebido / totalDaVenda * 100
                End If


            End If


            'inicio da terssação
            tm.BeginTransaction()

            'recupera as comissões que atender as margens
            While Not controleComissao.DefaultView.EOF

                ' Both values are turned into text with Format and parsed back with the current
                ' culture, so the comparison uses the round-tripped numbers.
                If Double.Parse(Format(controleComissao.PorcentVenda_ctrc, "")) _
                   <= Double.Parse(Format(porcentualRecebido, "")) Then


                    ' Uses an overload that takes the current record rather than separate key
                    ' values. The caller's flag decides whether a comment is written.
                    If LiberarComissaoPelaChave(controleComissao _
                                                , usuarioLiberacao _
                                                , gravarComentario _
                                                , comentarioAdicional) Then

                        ' The released amount is commission plus increase minus discount: 1,000 +
                        ' 50 − 20 gives 1,030.
                        Dim itemComissao As New ComissoesLiberadas With _
                                            {.Empresa = empresa, _
                                            .Obra = obra, _
                                            .Valor = controleComissao.ValComissao_ctrc + _
                                                    controleComissao.ValAcrescimo_ctrc - _
                                                    controleComissao.ValDesconto_ctrc, .PelaMargem = False}
                        listaComissoesLiberadas.Add(itemComissao)

                    End If


                ElseIf margemLiberacaoComissao > 0 AndAlso Double.Parse(Format(controleComissao.PorcentVenda_ctrc, "")) _
                       <= Double.Parse(Format(porcentualRecebido + margemLiberacaoComissao, "")) Then

                    'Libera pela margem.

                    Dim comentarioMargem As String = vbNewLine & _
                        String.Format("Comissão liberada por conta da configuração de margem de {0}%. A venda, no momento da liberação, possuía {1}% recebido." _
                                      , FormatNumber(margemLiberacaoComissao, 6), FormatNumber(porcentualRecebido, 6))

                    ' Margin branch, reached only when the row's percentage is above the received
                    ' percentage but within received plus margin. For example, with 25% received
                    ' and a 5% margin, a row at 28% is released here and a row at 31% is not. A
                    ' comment is always written, with the margin note appended to the caller's
                    ' text.
                    If LiberarComissaoPelaChave(controleComissao _
                                                , usuarioLiberacao _
                                                , True _
                                                , comentarioAdicional & comentarioMargem) Then

                        ' Marked PelaMargem so callers can tell margin releases apart from normal
                        ' ones.
                        Dim itemComissao As New ComissoesLiberadas With _
                                            {.Empresa = empresa, _
                                            .Obra = obra, _
                                            .Valor = controleComissao.ValComissao_ctrc + _
                                                    controleComissao.ValAcrescimo_ctrc - _
                                                    controleComissao.ValDesconto_ctrc, .PelaMargem = True}

                        listaComissoesLiberadas.Add(itemComissao)

                    End If

                End If

                ' Advances whether or not the row was released, so each row is checked once.
                controleComissao.DefaultView.MoveNext()
            End While


            ' Each row of the parcel-linked set is released with no percentage check and no
            ' comment; the text argument is "False", the result of CStr(False).
            While Not controleComissaoParcVinc.DefaultView.EOF
                If LiberarComissaoPelaChave(controleComissaoParcVinc _
                                            , usuarioLiberacao _
                                             , False _
                                             , CStr(False)) Then

                    ' The amount uses the same commission + increase − discount rule as above.
                    Dim itemComissao As New ComissoesLiberadas With _
                                        {.Empresa = empresa, _
                                        .Obra = obra, _
                                        .Valor = controleComissaoParcVinc.ValComissao_ctrc + _
                                                controleComissaoParcVinc.ValAcrescimo_ctrc - _
                                                controleComissaoParcVinc.ValDesconto_ctrc, .PelaMargem = False}

                    listaComissoesLiberadas.Add(itemComissao)

                End If
                controleComissaoParcVinc.DefaultView.MoveNext()
            End While


            ' Each row of the escritura-status set is released the same way as the parcel-linked
            ' set: no percentage check and no comment.
            While Not controleComissaoStatusEscritura.DefaultView.EOF
                If LiberarComissaoPelaChave(controleComissaoStatusEscritura _
                                            , usuarioLiberacao _
                                             , False _
                                             , CStr(False)) Then

                    Dim itemComissao As New ComissoesLiberadas With _
                                        {.Empresa = empresa, _
                                        .Obra = obra, _
                                        .Valor = controleComissaoStatusEscritura.ValComissao_ctrc + _
                                                controleComissaoStatusEscritura.ValAcrescimo_ctrc - _
                                                controleComissaoStatusEscritura.ValDesconto_ctrc, .PelaMargem = False}

                    listaComissoesLiberadas.Add(itemComissao)

                End If
                controleComissaoStatusEscritura.DefaultView.MoveNext()
            End While


            'Commit da transação .
            tm.CommitTransaction()

            ' Returned only after the commit, so every listed entry belongs to a committed
            ' transaction.
            Return listaComissoesLiberadas


        Catch ex As Exception

            'Rollback da transação .
            tm.RollbackTransaction()
            ' Rethrows after the rollback, so the caller gets the failure and an empty list is
            ' never returned for an error.
            Throw
        Finally
            controleComissao.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Does nothing when the new seller equals the current one. Otherwise it builds the move
    ''' instructions for every commission of the sale (commission number 0) and appends them to
    ''' DadosAltVendedor. Nothing is executed here, so the caller must run the returned text.
    ''' </summary>
    Public Sub AlteraVendedorNoControleComissaoDeUmaVenda(ByVal usrLogin As String _
                                                , ByVal CodPes As Integer _
                                                , ByVal Empresa As Int16 _
                                                , ByVal NumVenda As Integer _
                                                , ByVal Obra As String _
                                                , ByVal CodNovoVendedor As Integer _
                                                , ByRef DadosAltVendedor As String _
                                                , Optional ByRef msgRetorno As String = "" _
                                                , Optional ByVal ComentarioAdicional As String = "")

        Dim gsget As New GerVenda
        Dim numeroVendaOriginal As Integer
        Dim listaDeInstrucoesDePersistencia As New List(Of String)
        Dim instrucaoPersistencia As String
        If Not CodPes = CodNovoVendedor Then

            Try
                'Consulta o número original da venda 
                numeroVendaOriginal = gsget.ConsultaNumeroVendaOriginalPeloHistorico(Empresa, Obra, NumVenda)

                listaDeInstrucoesDePersistencia = Me.PreparaInstrucoesDePersistenciaParaAlteracaoDePessoaDoControlesDeComissao(usrLogin, Empresa, numeroVendaOriginal, Obra, CodPes, _
                                                                       CodNovoVendedor, 0)
                For Each instrucaoPersistencia In listaDeInstrucoesDePersistencia
                    ' Each instruction is followed by "¶": an incoming value "X" with instructions
                    ' A and B becomes "XA¶B¶".
                    DadosAltVendedor = DadosAltVendedor & (instrucaoPersistencia.ToString() & "¶")
                Next
            Catch ex As Exception

                Throw ex
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Loads all rows of one seller on one sale, matching all four conditions (Load("AND")).
    ''' Results are ordered by expected payment date, then by sale percentage, both ascending. The
    ''' caller receives the loaded repository.
    ''' </summary>
    Public Function ConsultarControleComissaoPorVendedorEmpresaObraVenda(ByVal CodPes As Integer _
                                                    , ByVal Empresa As Int16 _
                                                    , ByVal NumVenda As Integer _
                                                    , ByVal Obra As String) As Repositorio.ControleComissao
        Dim ListaReturn As New Repositorio.ControleComissao

        Try
            With ListaReturn
                .Where.CodPes_ctrc.Value = CodPes
                .Where.Empresa_ctrc.Value = Empresa
                .Where.Obra_ctrc.Value = Obra
                .Where.NumVend_ctrc.Value = NumVenda
                .Query.AddOrderBy("DataPrevPgto_ctrc", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("PorcentVenda_ctrc", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With

            Return ListaReturn

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters on all five columns that LoadByPrimaryKey uses as the key, so at most one row can
    ''' load. No ordering is applied.
    ''' </summary>
    Public Function ConsultarControleComissaoPorVendedorEmpresaObraVendaComissao(ByVal codigoPessoa As Integer _
                                                                                 , ByVal codigoEmpresa As Short _
                                                                                 , ByVal numeroVenda As Integer _
                                                                                 , ByVal codigoObra As String _
                                                                                 , ByVal numeroComissao As Integer) As Repositorio.ControleComissao
        Dim listaReturn As New Repositorio.ControleComissao

        Try
            With listaReturn
                .Where.CodPes_ctrc.Value = codigoPessoa
                .Where.Empresa_ctrc.Value = codigoEmpresa
                .Where.Obra_ctrc.Value = codigoObra
                .Where.NumVend_ctrc.Value = numeroVenda
                .Where.NumComissao_ctrc.Value = numeroComissao

                .Query.Load("AND")
            End With

            Return listaReturn

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Builds the instructions that move the original seller's rows to the new seller. It reads the
    ''' numbers the new seller already uses, picks a free number for each moved row, and emits
    ''' instructions from the highest new number down. No instruction is run here.
    ''' </summary>
    Private Function PreparaInstrucoesDePersistenciaParaAlteracaoDePessoaDoControlesDeComissao(ByVal UsrLogin As String _
                                                , ByVal Empresa As Int16 _
                                                , ByVal NumVenda As Integer _
                                                , ByVal Obra As String _
                                                , ByVal CodPesOriginal As Integer _
                                                , ByVal CodPesNova As Integer _
                                                , Optional ByVal NumComiss As Byte = 0) As List(Of String)
        Dim lista As New Repositorio.ControleComissao
        Dim ctrLCompInfo As New Repositorio.ControleComissaoInfo
        Dim ctrlCompBld As New Repositorio.ControleComissao
        Dim sqlConsulta As New StringBuilder
        Dim dtrConsulta As New Recordset
        Dim listaInstrucoesPersistecia As New List(Of String)
        Dim lstOrdenacaoComsCtrcDestino As New List(Of Int32)
        Dim comissoesCtrcOrigemPorNumeroNovo As Object
        Dim comissoesCtrcDestino As New List(Of ControlesComissaoAlteracaoVendedor)
        Dim comissoesCtrcOrigem As New List(Of ControlesComissaoAlteracaoVendedor)
        Dim comissoesCtrcOrigemOrdenada As IEnumerable(Of Byte)
        Dim itmComissaoOrigem As Byte

        Dim itmComissao As ControlesComissaoAlteracaoVendedor

        Dim itemComissao As ControlesComissaoAlteracaoVendedor
        'Representa os status 0,1,4
        Dim statusPermissiveisParaAlteracaoDeVenda() As String = "0,1,4".Split(","c)

        Dim statusParaIncovacaoDeProcessoDeNovaProposta() As String = "2,3".Split(","c)

        Dim alterarCodPessoa As Boolean = False
        Dim alterarNumComissao As Boolean = False

        Dim listaDeComentariosDeAlteracao As New List(Of String)
        Dim listaDeComentariosDeAlteracao2 As New List(Of String)

        Try

            With sqlConsulta
                .Clear()
                .Append("SELECT * FROM ControleComissao ")
                ' First query: the new seller's existing rows on the sale, whose numbers must not
                ' be reused.
                .AppendFormat(" WHERE CodPes_ctrc = {0}", CodPesNova)
                .AppendFormat(" AND Empresa_ctrc = {0}", Empresa)
                .AppendFormat(" AND Obra_ctrc = '{0}'", Replace(Obra, "'", "''"))
                .AppendFormat(" AND NumVend_ctrc = {0}", NumVenda)
                .Append(" ORDER BY " & _
                        " DataPrevPgto_ctrc ASC," & _
                        " PorcentVenda_ctrc ASC ")

                dtrConsulta = ctrlCompBld.LoadSqlRecordset(.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)
            End With

            While Not dtrConsulta.EOF
                ' Builds each destination row from its own fields, with the new seller code as the
                ' target.
                itemComissao = New ControlesComissaoAlteracaoVendedor( _
                                                            CType(dtrConsulta.Fields("Empresa_ctrc").Value, Int16) _
                                                            , CStr(dtrConsulta.Fields("Obra_ctrc").Value) _
                                                            , CType(dtrConsulta.Fields("NumVend_ctrc").Value, Integer) _
                                                            , CType(dtrConsulta.Fields("NumComissao_ctrc").Value, Byte) _
                                                            , CType(dtrConsulta.Fields("CodPes_ctrc").Value, Integer) _
                                                            , CodPesNova _
                                                            , CType(dtrConsulta.Fields("Status_ctrc").Value, Byte) _
                                                            , CType(dtrConsulta.Fields("NumComissao_ctrc").Value, Integer))
                comissoesCtrcDestino.Add(itemComissao)
                ' The list now holds every number the new seller already occupies. Numbers
                ' assigned below are added to it so they are not handed out twice.
                lstOrdenacaoComsCtrcDestino.Add(itemComissao.NumeroOrdenado)
                dtrConsulta.MoveNext()
            End While

            With sqlConsulta

                .Clear()
                .Append("SELECT * FROM ControleComissao ")
                ' Second query: the original seller's rows on the same sale.
                .AppendFormat(" WHERE CodPes_ctrc = {0}", CodPesOriginal)
                .AppendFormat(" AND Empresa_ctrc = {0}", Empresa)
                .AppendFormat(" AND Obra_ctrc = '{0}'", Replace(Obra, "'", "''"))
                .AppendFormat(" AND NumVend_ctrc = {0}", NumVenda)
                ' A value of 0 means no filter, so every commission of the original seller is
                ' considered.
                If Not NumComiss = 0 Then
                    .AppendFormat(" AND NumComissao_ctrc = {0}", NumComiss)
                End If

                dtrConsulta = ctrlCompBld.LoadSqlRecordset(.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)
            End With

            While Not dtrConsulta.EOF
                ' Rows with any other status stay with the original seller and produce no
                ' instruction.
                If statusPermissiveisParaAlteracaoDeVenda.Contains(CStr(dtrConsulta.Fields("Status_ctrc").Value)) Then
                    itemComissao = New ControlesComissaoAlteracaoVendedor( _
                            CType(dtrConsulta.Fields("Empresa_ctrc").Value, Int16) _
                            , CStr(dtrConsulta.Fields("Obra_ctrc").Value) _
                            , CType(dtrConsulta.Fields("NumVend_ctrc").Value, Integer) _
                            , CType(dtrConsulta.Fields("NumComissao_ctrc").Value, Byte) _
                            , CType(dtrConsulta.Fields("CodPes_ctrc").Value, Integer) _
                            , CodPesNova _
                            , CType(dtrConsulta.Fields("Status_ctrc").Value, Byte) _
                            , CType(dtrConsulta.Fields("NumComissao_ctrc").Value, Integer))

                    comissoesCtrcOrigem.Add(itemComissao)

                End If
                dtrConsulta.MoveNext()
            End While

            ' Renumbering example: the new seller holds 1 and 2, and the original seller's rows
            ' carry 1 and 3 as both number and NumeroOrdenado. Row 1 collides, the only origin
            ' number still free is 3, so it takes 3. Row 3 then collides, no origin number is
            ' free, so it takes max + 1 = 4.
            For Each itemComissao In comissoesCtrcOrigem
                If lstOrdenacaoComsCtrcDestino.Contains(itemComissao.NumeroOrdenado) Then

                    ' Candidates are the origin rows' numbers not yet taken. Because Min is
                    ' applied next, the descending order has no effect on the pick.
                    comissoesCtrcOrigemOrdenada = (From tmp In comissoesCtrcOrigem Where Not lstOrdenacaoComsCtrcDestino.Contains(tmp.NumeroOrdenado) Order By tmp.NumComissao Descending Select tmp.NumComissao)

                    If comissoesCtrcOrigemOrdenada.Any Then
                        itmComissaoOrigem = comissoesCtrcOrigemOrdenada.Min
                        lstOrdenacaoComsCtrcDestino.Add(CType(itmComissaoOrigem, Int32))
                        itemComissao.NumComissaoNova = itmComissaoOrigem
                    Else
                        ' Fallback is one above the highest number taken. A result above 255 does
                        ' not fit in Byte and raises an overflow exception.
                        itemComissao.NumComissaoNova = CType(lstOrdenacaoComsCtrcDestino.Max + 1, Byte)
                        lstOrdenacaoComsCtrcDestino.Add(itemComissao.NumComissaoNova)
                    End If
                Else
                    ' No collision, so the row keeps its number and reserves it.
                    itemComissao.NumComissaoNova = CType(itemComissao.NumeroOrdenado, Byte)
                    lstOrdenacaoComsCtrcDestino.Add(itemComissao.NumeroOrdenado)
                End If
            Next


            ' Rows are processed from the highest new number down, so the instructions come out in
            ' that order.
            comissoesCtrcOrigemPorNumeroNovo = (From comtmp In comissoesCtrcOrigem Order By comtmp.NumComissaoNova Descending)
            For Each itmComissao In comissoesCtrcOrigemPorNumeroNovo
                ' Instructions are produced only when the seller code, the number or both change.
                ' A row whose values are unchanged is skipped.
                alterarCodPessoa = Not itmComissao.CodPesOrig = itmComissao.CodPesNova
                alterarNumComissao = Not itmComissao.NumComissao = itmComissao.NumComissaoNova

                If alterarCodPessoa Or alterarNumComissao Then
                    Dim ctrlDsrc As New Repositorio.ControleComissao
                    ' Reloads the full row by its current key (original seller and original
                    ' number) so the builder gets a snapshot of all its fields.
                    ctrlDsrc.LoadByPrimaryKey(itmComissao.CodPesOrig, _
                                             itmComissao.Empresa, _
                                             itmComissao.NumComissao, _
                                             itmComissao.NumVenda, _
                                             itmComissao.Obra)

                    ctrLCompInfo = New Repositorio.ControleComissaoInfo
                    ctrLCompInfo = ctrlDsrc.GetInfoData


                    ' Two index-aligned lists: column names, and the new values as text. For
                    ' example, ["CodPes_ctrc","NumComissao_ctrc"] pairs with ["77","3"].
                    listaDeComentariosDeAlteracao.Clear()
                    listaDeComentariosDeAlteracao2.Clear()
                    If alterarCodPessoa Then
                        'Atribuir a codigo de pessoa novo
                        listaDeComentariosDeAlteracao.Add("CodPes_ctrc")
                        listaDeComentariosDeAlteracao2.Add(CStr(itmComissao.CodPesNova))

                    End If

                    If alterarNumComissao Then
                        listaDeComentariosDeAlteracao.Add("NumComissao_ctrc")
                        listaDeComentariosDeAlteracao2.Add(CStr(itmComissao.NumComissaoNova))

                    End If
                    ' The strings returned for this row are appended in processing order, and that
                    ' order is kept when they are executed.
                    listaInstrucoesPersistecia.AddRange(Me.RetornarSQLAlteracaoChavePrimariaControleComissao( _
                                                                ctrLCompInfo _
                                                                , listaDeComentariosDeAlteracao _
                                                                , listaDeComentariosDeAlteracao2 _
                                                                , "" _
                                                                , False))


                End If
            Next

            Return listaInstrucoesPersistecia

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Moves one commission, or all when NumControleComissao is 0, inside one transaction. When
    ''' CodPes equals the new seller, nothing is done and the default False is returned.
    ''' </summary>
    Public Function AlteraVendedorNoControleComissao(ByVal usrLogin As String _
                                                , ByVal CodPes As Integer _
                                                , ByVal Empresa As Int16 _
                                                , ByVal NumVenda As Integer _
                                                , ByVal Obra As String _
                                                , ByVal NumControleComissao As Integer _
                                                , ByVal CodNovoVendedor As Integer _
                                                 , Optional ByRef msgRetorno As String = "" _
                                                , Optional ByVal ComentarioAdicional As String = "" _
                                                , Optional ByVal ReordenaComissoes As Boolean = True _
                                                , Optional ByRef HouveConflitoChave As Boolean = False) As Boolean

        Dim trans As TransactionMgr
        Dim listaInstrucoesPersistenca As List(Of String)
        Dim instrucaoPersistencia As String
        Dim params() As String
        Dim gano As New GerAnexo


        If Not CodPes = CodNovoVendedor Then

            trans = TransactionMgr.ThreadTransactionMgr()

            Try

                trans.BeginTransaction()


                ' NumControleComissao is converted to Byte, so a value outside 0 to 255 raises an
                ' overflow exception, which the Catch below handles with a rollback.
                listaInstrucoesPersistenca = PreparaInstrucoesDePersistenciaParaAlteracaoDePessoaDoControlesDeComissao(usrLogin _
                                                                       , Empresa _
                                                                       , NumVenda _
                                                                       , Obra _
                                                                       , CodPes _
                                                                       , CodNovoVendedor _
                                                                       , CType(NumControleComissao, Byte))
                For Each instrucaoPersistencia In listaInstrucoesPersistenca

                    'Validar se é uma instrução de persistencia de comentario
                    If Left(instrucaoPersistencia, 10) = "COMENTARIO" Then
                        'executa o comando de inserção segundo a lógica da negocio implementada no componente da controle de comentários e anexos
                        params = instrucaoPersistencia.Split("|"c)
                        ' Inserts the comment and then refreshes its links with the same key,
                        ' matching the order used when a single release writes a comment.
                        gano.InserirComentario(GerAnexo.TipoComentario.Interna, params(1), params(2), DateTime.Now, _
                                                usrLogin, Empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, _
                                                Nothing)

                        gano.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, params(1), Empresa, True)

                    Else
                        'Prepara execução dos comando de update ou insert em relação as atualizações dops controles de comissao
                        UAUADODBUtil.Cnuau.Execute(instrucaoPersistencia.ToString())
                    End If
                Next

                ' Commits only after every instruction has run. Any failure before this point goes
                ' to the rollback below.
                trans.CommitTransaction()

                Return True

            Catch ex As Exception
                trans.RollbackTransaction()
                Throw ex
            End Try
        End If
    End Function

#End Region

End Class
