' Business logic for an employee's monthly payroll movements (MovFunc rows keyed by capacitação
' number and movement number), their split by company and work site (MovFuncObra), and the
' movements that afastamentos, maternity leave and férias generate. Manual saves go through
' GravarMovFunc or GravarMovFuncObra. These run a chain of Validar* checks that collect messages
' in a ResultadoExecucao, then insert or alter inside the thread's TransactionMgr. Every obra
' insert, alteration and deletion re-sums its rows back into the parent MovFunc. Afastamento code
' keeps MovFunc, the MovFuncLic link, FichaFunc ocorrências and FichaMovFunc links in step,
' creating, moving or deleting them together. Alterations write a history comment, and deletions
' remove attachments, keyed by a "MOVFUNC cap-num" or "MOVFUNCOBRA emp-obra-cap-num" text.
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema

<ComClass()>
Public Class GerMovFunc
    Implements IDisposable

    ''' <summary>
    ''' Holds the afastamento reason codes. The maternity-leave routines compare MotivoLic numbers
    ''' against its Codigo values to decide which rubricas to generate and how far to advance the
    ''' movement numbers.
    ''' </summary>
    Private EnumMotivoAfastamento As New EnMotivoAfastamento

    ''' <summary>
    ''' Flags that GravaMovimentacaoAfastamento sets by comparing the edited afastamento with its
    ''' stored original. The start flag drives the start-month movement and the end flag drives the
    ''' return-month movement. Inclusao, Alteracao and Exclusao pick insert, rewrite or delete
    ''' inside each. GravarMovFunc uses only Inclusao, to choose between Insert and Alter. A new
    ''' instance has every flag False.
    ''' </summary>
    Private Structure AcaoRealizada
        Public Property AlterouDataInicio As Boolean
        Public Property AlterouDataFim As Boolean
        Public Property Inclusao As Boolean
        Public Property Alteracao As Boolean
        Public Property Exclusao As Boolean
    End Structure

    ''' <summary>
    ''' Selects the cutoff that VerificaNecessidadeExclusaoMovFunc applies. DataInicioAfastamento
    ''' deletes linked movements at or before the new start month; DataRetornoAfastamento deletes
    ''' those at or after the new return month.
    ''' </summary>
    Public Enum TipoAcao
        DataInicioAfastamento = 0
        DataRetornoAfastamento = 1
    End Enum

    ''' <summary>
    ''' Método para inclusão dados em um objeto info na camada de persistência.
    ''' </summary>    
    Public Sub InserirMovFunc(ByVal infoMovFunc As Repositorio.MovFuncInfo)

        Try
            'Chama o método da camada de acesso a dados para incluir
            'os dados no banco.
            Using repMovFunc As New Repositorio.MovFunc
                ' No transaction is begun here. GravarMovFunc opens one on the thread's
                ' TransactionMgr before calling, while the afastamento routines call it directly.
                repMovFunc.Insert(infoMovFunc)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Método para alteração de dados de um objeto info na camada de persistência.
    ''' </summary>        
    Public Sub AlteraMovFunc(ByVal infoMovFunc As Repositorio.MovFuncInfo)

        ' Updates a MovFunc row in three steps. It loads the stored row by its key, copies the
        ' stored attachment column into the incoming info so the update keeps it, then alters the
        ' row. Finally it writes a history comment comparing the old and new values. The incoming
        ' info must carry NumCapRH_MovF and Num_MovF, since only they are used to find the stored
        ' row.
        Dim repMovFunc As New Repositorio.MovFunc
        Dim infoMovFuncAntigo As New Repositorio.MovFuncInfo

        Try

            'Carrega as informações do banco de dados
            With infoMovFunc
                ' This repository instance only reads the stored row; the write goes through
                ' oRepositorio below.
                repMovFunc.LoadByPrimaryKey(.NumCapRH_MovF, .Num_MovF)
            End With

            'Popula o objeto info com as informações atuais do banco
            infoMovFuncAntigo = repMovFunc.GetInfoData

            Using oRepositorio As New Repositorio.MovFunc
                With infoMovFuncAntigo
                    'Chama o método da camada de acesso a dados para incluir
                    'os dados no banco.
                    If (Not .IsColumnNull(.ColumnNames.Anexos_MovF)) Then
                        ' Attachments are carried over only when stored. If the stored column is
                        ' null, whatever the caller set in the info is written.
                        infoMovFunc.Anexos_MovF = .Anexos_MovF
                    End If

                    oRepositorio.Alter(infoMovFunc)
                End With
            End Using

            ' Runs after the write. infoMovFuncAntigo still holds the values read before the
            ' update, which is what lets the comment list old against new.
            GravarComentarioAlteracaoMovFunc(infoMovFuncAntigo, infoMovFunc)

        Catch ex As Exception
            'Chama o método de tratamento de erros da camada de negócio
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método para exclusão dados em um objeto info na camada de persistência.
    ''' </summary>        
    Public Sub ExcluirMovFunc(ByVal infoMovFunc As Repositorio.MovFuncInfo)

        ' Deletes the MovFunc row first, then removes attachments keyed by the same "MOVFUNC
        ' cap-num" text that GravarComentarioAlteracaoMovFunc uses, so comments written on
        ' alteration go with the row. FichaMovFunc and MovFuncLic links are not touched here;
        ' ExcluirMovimentacaoSemOcorrencia and ExcluindoMovimentacaoAfastamento delete those links
        ' before calling this.
        Dim oGerAnexo As New GerAnexo

        Try
            Dim mensagem As String

            'Chama o método da camada de acesso a dados para incluir
            'os dados no banco.
            Using repMovFunc As New Repositorio.MovFunc
                repMovFunc.Delete(infoMovFunc)
            End Using

            With infoMovFunc
                'MOVFUNC 123456-13123
                mensagem = String.Format("MOVFUNC {0}-{1}", .NumCapRH_MovF, .Num_MovF)
            End With

            'exclui anexos
            oGerAnexo.ExcluirAnexos(mensagem)

        Catch ex As Exception
            'Chama o método de tratamento de erros da camada de negócio
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' ExcluirMovfuncZerados
    ''' </summary>
    ''' <param name="numCap"></param>
    ''' <param name="mesMov"></param>
    ''' <param name="numMov"></param>
    Public Sub ExcluirMovfuncZerados(numCap As Integer, mesMov As Date, numMov As String)

        'variáveis auxiliares
        Dim sql As New StringBuilder
        Dim rep As New Repositorio.MovFunc

        Try
            'preenche sql
            With sql
                ' Deletes the employee's type-2 rows for the month whose value and quantity are
                ' both zero, negative or null; any positive value or quantity keeps the row. For
                ' example Valor 0 with Qtde NULL is removed, Valor 0 with Qtde 1 is kept.
                ' FormatarDataBD renders mesMov as a literal, so it must equal the stored month
                ' date.
                .Append(" DELETE FROM Movfunc")
                .Append("  WHERE NumCapRH_MovF = " & numCap)
                .Append("    AND MesMov_MovF   = " & FormatarDataBD(mesMov, False))
                .Append("    AND TipoMov_MovF  = 2")
                .Append("    AND (Valor_MovF   <= 0 OR Valor_MovF IS NULL)")
                .Append("    AND (Qtde_MovF    <= 0 OR Qtde_MovF IS NULL)")
                ' An empty numMov applies the delete to every matching row of the month. Otherwise
                ' only the listed numbers are deleted, e.g. "3, 7" adds "AND Num_MovF IN (3,7)".
                ' numMov must not be Nothing, since its Length is read directly.
                .AppendLine(If(numMov.Length > 0, $" AND Num_MovF IN ({ListarNumerosMovimentacao(numMov)})", ""))
            End With

            'faz delete
            rep.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Normalises a comma-separated list of movement numbers into integer literals for an IN
    ''' clause. Each entry is trimmed, parsed with the invariant culture and written back, so " 3,
    ''' 07 ,12" becomes "3,7,12". An entry that is not an integer, including the empty one from
    ''' "3,,7" or a trailing comma, throws FormatException before the delete runs.
    ''' </summary>
    Private Shared Function ListarNumerosMovimentacao(ByVal numMov As String) As String
        Dim numeros As New List(Of String)

        For Each item As String In numMov.Split(","c)
            Dim numero As Integer = Integer.Parse(item.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture)
            numeros.Add(numero.ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Deletes every row of the given set together with its FichaMovFunc links, advancing the
    ''' caller's cursor with MoveNext. The set must be positioned on its first row on entry, and it
    ''' is left past the end. Links go first; the linked FichaFunc ocorrências themselves are kept.
    ''' Sucesso turns True only after every row is processed, and a failure surfaces as an exception
    ''' rather than a False result.
    ''' </summary>
    Public Function ExcluirMovimentacaoSemOcorrencia(ByVal repMovFunc As Repositorio.MovFunc) As ResultadoExecucao

        Try
            Dim contMovFunc As Integer
            Dim contFichaMovFunc As Integer
            Dim infoFichaMovFunc As New Repositorio.FichaMovFuncInfo
            Dim infoMovFunc As New Repositorio.MovFuncInfo
            Dim resultado As New ResultadoExecucao
            Dim repFichaMovFunc As New Repositorio.FichaMovFunc

            resultado.Sucesso = False

            For contMovFunc = 0 To repMovFunc.RowCount - 1

                'carrega repFichaMovFunc pela primary key if exists
                repFichaMovFunc = ConsultaFichaMovFuncPorFuncEMovimentacao(repMovFunc.NumCapRH_MovF, repMovFunc.Num_MovF)

                'ajuste para excluir todas ocorrências vinculadas
                For contFichaMovFunc = 0 To repFichaMovFunc.RowCount - 1
                    ' infoFichaMovFunc and infoMovFunc are reused across iterations. Every key
                    ' column is overwritten each time, so no value carries over from the previous
                    ' row.
                    infoFichaMovFunc.NumCapRH_FicMov = repFichaMovFunc.NumCapRH_FicMov
                    infoFichaMovFunc.NumFicha_FicMov = repFichaMovFunc.NumFicha_FicMov
                    infoFichaMovFunc.NumMov_FicMov = repFichaMovFunc.NumMov_FicMov
                    infoFichaMovFunc.NumToc_FicMov = repFichaMovFunc.NumToc_FicMov

                    ExcluirFichaMovFunc(infoFichaMovFunc)
                    repFichaMovFunc.MoveNext()
                Next

                'exclui movimento
                infoMovFunc.NumCapRH_MovF = repMovFunc.NumCapRH_MovF
                infoMovFunc.Num_MovF = repMovFunc.Num_MovF
                ExcluirMovFunc(infoMovFunc)

                repMovFunc.MoveNext()

            Next contMovFunc

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Builds the info to insert or alter for movement (numCapRH, numMov). If the row exists, the
    ''' stored row is the base and only quantity, converted quantity, value, month and a positive
    ''' reajuste are replaced, so rubrica, week, type and parâmetro stay as stored. Otherwise every
    ''' column comes from the arguments; nullable columns are first nulled and then set only by
    ''' positive values. Both paths stamp the user and the current time.
    ''' </summary>
    Public Function PreencheInfoMovFunc(ByVal numCapRH As Integer, ByVal numMov As Integer, ByVal numRejuste As Int16, ByVal mesMov As DateTime, ByVal semana As Byte, ByVal tipoLancamento As Byte,
                                        ByVal rubrica As String, ByVal qtde As Double, ByVal qtdeConv As Double, ByVal paramQtde As Byte,
                                        ByVal valor As Double, ByVal usuario As String, Optional ByVal numFer As Int16 = 0, Optional ByVal dataAnoAq As Date = Nothing) As Repositorio.MovFuncInfo

        Dim infoMovFunc As New Repositorio.MovFuncInfo
        Dim repMovFunc As New Repositorio.MovFunc

        Try
            'Consulta os dados do banco para preparar as FK´s
            repMovFunc = ConsultarMovFuncPorChave(numCapRH, numMov)

            If (repMovFunc.RowCount > 0) Then
                'Popula o objeto de origem com os dados da Entidade Transfer Object para a Entidade de Origem
                infoMovFunc = repMovFunc.GetInfoData

                'Realiza a cópia dos dados já carregados nas colunas ao objeto info
                'O método GetInfoData não traz as colunas alteradas posteriormente à consulta
                With infoMovFunc
                    .Qtde_MovF = qtde
                    .QtdeReal_MovF = qtdeConv
                    .Valor_MovF = valor
                    .MesMov_MovF = mesMov
                    ' A reajuste of 0, which is also what a Nothing argument becomes, leaves the
                    ' stored NumReaj_MovF untouched.
                    If numRejuste > 0 Then .NumReaj_MovF = numRejuste
                End With

            Else
                'Realiza a cópia dos dados já carregados nas colunas ao objeto info
                'O método GetInfoData não traz as colunas alteradas posteriormente à consulta
                With infoMovFunc
                    .NumCapRH_MovF = numCapRH
                    .Num_MovF = numMov
                    .SetColumnNull("NumReaj_MovF")
                    If numRejuste > 0 Then .NumReaj_MovF = numRejuste
                    .MesMov_MovF = mesMov
                    .SemanaMov_MovF = semana
                    .TipoMov_MovF = tipoLancamento
                    ' Rubrica arrives as text. An empty string leaves CodProvDesc_MovF unset, and
                    ' non-numeric text throws in the Int16 conversion.
                    If (rubrica.Length > 0) Then .CodProvDesc_MovF = CType(rubrica, Int16)
                    .Qtde_MovF = qtde
                    .QtdeReal_MovF = qtdeConv
                    .Valor_MovF = valor
                    .SetColumnNull("ParametroQtde_MovF")
                    ' The parâmetro column stays null unless the value is positive. GravarMovFunc
                    ' passes 1 or 2. AtualizarMovFuncPorMovFuncObra passes Nothing, i.e. 0, so on
                    ' that path a new row keeps it null.
                    If paramQtde > 0 Then .ParametroQtde_MovF = paramQtde
                    .SetColumnNull("NumFer_MovF")
                    .SetColumnNull("DataAnoAq_MovF")
                    ' Férias number and acquisition date are written as a pair only when numFer is
                    ' positive. With the default 0 both stay null, whatever dataAnoAq holds.
                    If numFer > 0 Then
                        .NumFer_MovF = numFer
                        .DataAnoAq_MovF = dataAnoAq
                    End If

                End With
            End If

            infoMovFunc.UsrAlt_MovF = usuario
            infoMovFunc.DataAlt_MovF = Now()

            Return infoMovFunc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records an internal comment listing which of four tracked columns changed between the stored
    ''' and the new MovFunc, then refreshes the comment links under the "MOVFUNC cap-num" key. The
    ''' dictionary maps property names to the labels printed in the comment. Only those properties
    ''' are compared, so changes to other columns leave no history. When none of them changed, the
    ''' method returns before writing anything.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoMovFunc(ByVal infoAnterior As Repositorio.MovFuncInfo,
                                                 ByVal infoAtual As Repositorio.MovFuncInfo)
        Dim ger As New GerCalculoFolha
        Dim oGerAnexo As New GerAnexo

        Try
            Dim mensagemAnterior As String
            Dim mensagemVinculo As String
            Dim comparaObjeto As Object = New Dictionary(Of String, String)

            With comparaObjeto
                Call .Add("CodProvDesc_MovF", "Rubrica")
                Call .Add("Qtde_MovF", "Quantidade")
                Call .Add("Valor_MovF", "Valor")
                Call .Add("SemanaMov_MovF", "Semana de movimento")
            End With

            Dim historico = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, comparaObjeto)
            If (historico = "") Then Exit Sub

            ' The two-part header and the history are joined with a line break and laid out by
            ' DevolveMensagensEmColunas, with the widths "38;38" and 190 passed as given. ger is
            ' disposed right after this single use.
            mensagemAnterior = ger.DevolveMensagensEmColunas(String.Concat("Parametrizações anteriores:|Parametrizações atuais:", vbCrLf, historico), "38;38", 190)
            ger.Dispose()

            With infoAnterior
                'MOVFUNC 4-8601-1234
                mensagemVinculo = String.Format("MOVFUNC {0}-{1}", .NumCapRH_MovF, .Num_MovF)
            End With

            'Altera o comentário para o objeto associado na chamada da API.
            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, mensagemVinculo, mensagemAnterior, Now, infoAtual.UsrAlt_MovF)
            ' The link key comes from infoAnterior, which was loaded by the same key as infoAtual,
            ' so the comment attaches to the row that was altered.
            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, mensagemVinculo)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' GravarMovFunc
    ''' </summary>
    ''' <param name="numCapRH"></param>
    ''' <param name="numMov"></param>
    ''' <param name="numRejuste"></param>
    ''' <param name="mesMov"></param>
    ''' <param name="rubrica"></param>
    ''' <param name="semana"></param>
    ''' <param name="tipoLancamento"></param>
    ''' <param name="qtde"></param>
    ''' <param name="valor"></param>
    ''' <param name="usuario"></param>
    ''' <param name="numFer"></param>
    ''' <param name="dataAnoAq"></param>
    ''' <param name="importacao"></param>
    ''' <returns></returns>
    Public Function GravarMovFunc(ByVal numCapRH As Integer, ByRef numMov As Short, ByVal numRejuste As Int16, ByVal mesMov As DateTime,
                                  ByVal rubrica As Int16, ByVal semana As Byte, ByVal tipoLancamento As Byte,
                                  ByVal qtde As Double, ByVal valor As Double, ByVal usuario As String, Optional ByVal numFer As Int16 = 0,
                                  Optional ByVal dataAnoAq As Date = Nothing, Optional ByVal importacao As Boolean = False) As ResultadoExecucao

        ' Saves one manual monthly movement. With numMov 0 it first looks for a row with the same
        ' employee, rubrica, month and type: if one exists its number is reused and the save
        ' becomes an alteration; if not, the next number is taken and the row inserted. numMov is
        ' ByRef, so the caller receives the number used. Validation runs before any write and
        ' returns early with its messages. Only the insert or alter runs inside the transaction.
        Dim oGerSin As New GerSindicato
        Dim repMovFunc As New Repositorio.MovFunc
        Dim infoMovFunc As New Repositorio.MovFuncInfo
        Dim resGrava As New ResultadoExecucao
        Dim acao As New AcaoRealizada
        Dim tManager As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            resGrava.Sucesso = True
            ' acao starts as an alteration. A caller that passes a non-zero numMov therefore
            ' always goes down the AlteraMovFunc path.
            acao.Inclusao = False

            'Se não existir MovFunc com a mesma rubrica e mês de movimento, retorna o próximo código
            'Se existir MovFunc com a mesma rubrica e mês de movimento, então não fará inclusão, apenas update
            If numMov = 0 Then
                repMovFunc = ConsultarMovFuncPorProventoEData(numCapRH, rubrica, mesMov, tipoLancamento)

                If repMovFunc.RowCount > 0 Then
                    numMov = repMovFunc.Num_MovF
                Else
                    ' Next number per employee is MAX(Num_MovF)+1, or 1 for an employee without
                    ' movements; e.g. numbers 1, 2 and 5 give 6.
                    numMov = BuscarProximoCodigo("Num_MovF", "NumCapRH_MovF", "MovFunc", numCapRH)
                    acao.Inclusao = True
                End If
            End If

            'Valida os campos de gravação
            resGrava = ValidarGravacaoMovMensal(numCapRH, rubrica, valor, qtde, False, mesMov, semana, Not acao.Inclusao, numMov, importacao)

            ' The validation above received alteracao = Not acao.Inclusao. Every save onto an
            ' existing number therefore also runs the loan, afastamento, falta, tarefa and
            ' apropriação link checks, which refuse movements generated elsewhere.
            If Not resGrava.Sucesso Then
                Return resGrava
            Else

                Dim dblQuantidadeConvertida As Double
                Dim bytParametroQtde As Byte
                ' By default the converted quantity equals the entered one and the parâmetro is 1.
                ' Both change only when the employee's sindicato uses parâmetro 2 and the
                ' conversion actually changes the number.
                dblQuantidadeConvertida = qtde
                bytParametroQtde = 1

                If qtde > 0 Then
                    Using objCapacitacaoRH = New Repositorio.CapacitacaoRH
                        Call objCapacitacaoRH.LoadByPrimaryKey(numCapRH)

                        If objCapacitacaoRH.RowCount > 0 Then
                            'Verificar se possui sindicato com parametro 2- fração de horas.
                            Dim objSindicato As Repositorio.Sindicato = oGerSin.ConsultaSindicatoPeloCodigoPessoa(objCapacitacaoRH.CodPesSind_CapRh)

                            If (objSindicato.ParametroQtde_Sind = 2) Then
                                ' The converted figure is compared with qtde afterwards; only a
                                ' different value marks the movement with parâmetro 2, so an
                                ' unchanged quantity is stored as a plain one.
                                oGerSin.VerificaCalculaFracaoHorasEmMinutos(qtde, dblQuantidadeConvertida, CStr(rubrica), numCapRH, objCapacitacaoRH.Empresa_CapRH)
                                If dblQuantidadeConvertida <> qtde Then
                                    bytParametroQtde = 2
                                End If
                            End If
                        End If
                    End Using
                End If

                infoMovFunc = PreencheInfoMovFunc(numCapRH, numMov, numRejuste, mesMov, semana, tipoLancamento, rubrica, qtde, dblQuantidadeConvertida, bytParametroQtde, valor, usuario, numFer, dataAnoAq)

                ' The transaction covers the write and, on alteration, the history comment. The
                ' lookups and validation above run before it is opened.
                tManager.BeginTransaction()

                If acao.Inclusao = True Then
                    InserirMovFunc(infoMovFunc)
                Else
                    AlteraMovFunc(infoMovFunc)
                End If
                tManager.CommitTransaction()

            End If

            Return resGrava

        Catch ex As Exception
            ' Exceptions from the lookup, validation or write all reach this handler. The result
            ' is marked failed and the exception rethrown, so callers see an exception rather than
            ' a False result.
            tManager.RollbackTransaction()
            resGrava.Sucesso = False
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Método para inclusão dados em um objeto info na camada de persistência.
    ''' </summary>    
    Public Sub InserirMovFuncObra(ByVal info As Repositorio.MovFuncObraInfo)

        Try
            'Chama o método da camada de acesso a dados para incluir
            'os dados no banco.
            Using rep As New Repositorio.MovFuncObra
                rep.Insert(info)
            End Using
            ' After the obra row is stored, the parent MovFunc is recomputed as the sum of all its
            ' obra rows, so MovFunc holds the total of the split. The Int32 movement number is
            ' narrowed to Short for that call.
            Call AtualizarMovFuncPorMovFuncObra(info.NumCapRH_MovFObra, CType(info.NumMovFunc_MovFObra, Short), info.UsrAlt_MovFObra)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills a new MovFuncObra info from the arguments without reading the database.
    ''' GravarMovFuncObra uses the same object for both insert and alter. Attachments are not set
    ''' here; AlteraMovFuncObra restores them from the stored row.
    ''' </summary>
    Public Function PreencheInfoMovFuncObra(ByVal numCapRH As Integer, ByVal numMov As Integer, ByVal empresa As Int16, ByVal obra As String,
                                            ByVal semana As Byte, ByVal tipoLancamento As Byte,
                                            ByVal qtde As Double, ByVal valor As Double, ByVal usuario As String) As Repositorio.MovFuncObraInfo

        Dim infoMovFuncObra As New Repositorio.MovFuncObraInfo

        Try
            With infoMovFuncObra
                .NumCapRH_MovFObra = numCapRH
                .NumMovFunc_MovFObra = numMov
                .Empresa_MovFObra = empresa
                .Obra_MovFObra = obra
                .SemanaMov_MovFObra = semana
                .TipoMov_MovFObra = tipoLancamento
                .Qtde_MovFObra = qtde
                .Valor_MovFObra = valor

                .UsrAlt_MovFObra = usuario
                .DataAlt_MovFObra = Date.Now
            End With

            Return infoMovFuncObra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método para alteração de dados de um objeto info na camada de persistência.
    ''' </summary>        
    Public Sub AlteraMovFuncObra(ByVal info As Repositorio.MovFuncObraInfo)

        ' Same pattern as AlteraMovFunc for a MovFuncObra row. It loads by the four-part key
        ' (empresa, capacitação, movement, obra), keeps the stored attachments, writes, adds a
        ' history comment, then re-sums the parent MovFunc. The re-sum calls AlteraMovFunc or
        ' ExcluirMovFunc, so one obra edit can also add a MovFunc comment or delete the MovFunc.
        Dim rep As New Repositorio.MovFuncObra
        Dim infoAnterior As New Repositorio.MovFuncObraInfo

        Try

            'Carrega as informações do banco de dados
            With info
                rep.LoadByPrimaryKey(.Empresa_MovFObra, .NumCapRH_MovFObra, .NumMovFunc_MovFObra, .Obra_MovFObra)
            End With

            'Popula o objeto info com as informações atuais do banco
            infoAnterior = rep.GetInfoData

            Using oRepositorio As New Repositorio.MovFuncObra
                With infoAnterior
                    'Chama o método da camada de acesso a dados para incluir
                    'os dados no banco.
                    If (Not .IsColumnNull(.ColumnNames.Anexos_MovFObra)) Then
                        info.Anexos_MovFObra = .Anexos_MovFObra
                    End If

                    ' The write goes through rep, the instance already loaded with the stored row.
                    rep.Alter(info)
                End With
            End Using

            GravarComentarioAlteracaoMovFuncObra(infoAnterior, info)

            Call AtualizarMovFuncPorMovFuncObra(info.NumCapRH_MovFObra, CType(info.NumMovFunc_MovFObra, Short), info.UsrAlt_MovFObra)

        Catch ex As Exception
            'Chama o método de tratamento de erros da camada de negócio
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Método para exclusão dados em um objeto info na camada de persistência.
    ''' </summary>        
    Public Sub ExcluirMovFuncObra(ByVal info As Repositorio.MovFuncObraInfo)

        ' Deletes one obra row, removes its attachments under the "MOVFUNCOBRA emp-obra-cap-num"
        ' key scoped by empresa, and re-sums the parent MovFunc. When this was the last obra row,
        ' the LEFT JOIN in the re-sum yields zero totals and the parent MovFunc is deleted too.
        Dim oGerAnexo As New GerAnexo

        Try
            Dim mensagem As String

            'Chama o método da camada de acesso a dados para incluir
            'os dados no banco.
            Using rep As New Repositorio.MovFuncObra
                rep.Delete(info)
            End Using

            With info
                'MOVFUNCOBRA 1-OBRA-31878-1
                mensagem = String.Format("MOVFUNCOBRA {0}-{1}-{2}-{3}", .Empresa_MovFObra, .Obra_MovFObra, .NumCapRH_MovFObra, .NumMovFunc_MovFObra)
            End With

            'exclui anexos
            oGerAnexo.ExcluirAnexos(mensagem, info.Empresa_MovFObra)

            ' The re-sum reads the employee and movement numbers from info, not from the deleted
            ' row, so info must still carry them.
            Call AtualizarMovFuncPorMovFuncObra(info.NumCapRH_MovFObra, CType(info.NumMovFunc_MovFObra, Short), info.UsrAlt_MovFObra)

        Catch ex As Exception
            'Chama o método de tratamento de erros da camada de negócio
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of GravarComentarioAlteracaoMovFunc for obra rows. Three columns are tracked, and the
    ''' comment and its links are stored under the obra key and scoped by the obra's empresa.
    ''' Nothing is written when none of the three changed.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoMovFuncObra(ByVal infoAnterior As Repositorio.MovFuncObraInfo,
                                                 ByVal infoAtual As Repositorio.MovFuncObraInfo)
        Dim ger As New GerCalculoFolha
        Dim oGerAnexo As New GerAnexo

        Try
            Dim mensagemAnterior As String
            Dim mensagemVinculo As String
            Dim comparaObjeto As Object = New Dictionary(Of String, String)

            With comparaObjeto
                Call .Add("Qtde_MovFObra", "Quantidade")
                Call .Add("Valor_MovFObra", "Valor")
                Call .Add("SemanaMov_MovFObra", "Semana de movimento")
            End With

            Dim historico = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, comparaObjeto)
            If (historico = "") Then Exit Sub

            mensagemAnterior = ger.DevolveMensagensEmColunas(String.Concat("Parametrizações anteriores:|Parametrizações atuais:", vbCrLf, historico), "38;38", 190)
            ger.Dispose()

            With infoAnterior
                'Exemplo: MovFuncObra 1-OBRA-31878-1'
                mensagemVinculo = String.Format("MOVFUNCOBRA {0}-{1}-{2}-{3}", .Empresa_MovFObra, .Obra_MovFObra, .NumCapRH_MovFObra, .NumMovFunc_MovFObra)
            End With

            'Altera o comentário para o objeto associado na chamada da API.
            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, mensagemVinculo, mensagemAnterior, Now, infoAtual.UsrAlt_MovFObra, infoAnterior.Empresa_MovFObra)
            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, mensagemVinculo, infoAnterior.Empresa_MovFObra)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes a MovFunc from its obra split. The query groups the MovFunc row with all its
    ''' MovFuncObra rows. It returns the summed quantity and value, the largest obra week (null
    ''' weeks count as 0), and the row's rubrica, month and type. Because of the LEFT JOIN, a
    ''' MovFunc without obra rows still returns one row with sums 0. Example: obra rows with Valor
    ''' 100 and 50 and no quantity give Qtde 0 and Valor 150, and the MovFunc is altered to those
    ''' totals.
    ''' </summary>
    Private Sub AtualizarMovFuncPorMovFuncObra(ByVal numCapRH As Integer, ByVal numMov As Short, ByVal usuario As String)
        Dim repMovFunc As New Repositorio.MovFunc
        Dim infoMovFunc As New Repositorio.MovFuncInfo
        Dim sqlMovFunc As New StringBuilder

        Try
            With sqlMovFunc
                .AppendLine("SELECT Coalesce(SUM(Qtde_MovFObra),0) AS Qtde, Coalesce(SUM(Valor_MovFObra),0) AS Valor, ")
                .AppendLine(" CodProvDesc_MovF, MesMov_MovF, MAX(ISNULL(SemanaMov_MovFObra,0)) AS SemanaMov_MovFObra, TipoMov_MovF")
                .AppendLine(" FROM MovFunc")
                .AppendLine(" LEFT JOIN MovFuncObra ON MovFunc.NumCapRH_MovF = MovFuncObra.NumCapRH_MovFObra AND MovFunc.Num_MovF = MovFuncObra.NumMovFunc_MovFObra")
                .AppendLine($" WHERE NumCapRH_MovF = {numCapRH}")
                .AppendLine($" AND Num_MovF = {numMov}")
                .AppendLine("  GROUP BY CodProvDesc_MovF, MesMov_MovF, TipoMov_MovF")
            End With

            With repMovFunc
                .loadDefaultView(sqlMovFunc.ToString)
                If (.RowCount > 0) Then
                    ' The summed quantity is passed as both quantity and converted quantity, and
                    ' reajuste, parâmetro and férias number as Nothing (0). For an existing row
                    ' PreencheInfoMovFunc therefore replaces only quantity, converted quantity,
                    ' value and month.
                    infoMovFunc = PreencheInfoMovFunc(numCapRH, numMov, Nothing, CDate(.GetColumn("MesMov_MovF")), CByte(.GetColumn("SemanaMov_MovFObra")), CByte(.GetColumn("TipoMov_MovF")), CStr(.GetColumn("CodProvDesc_MovF")), CDbl(.GetColumn("Qtde")), CDbl(.GetColumn("Qtde")), Nothing, CDbl(.GetColumn("Valor")), usuario, Nothing, Nothing)
                    'Qtde e Valor zerados - Vai excluir o registro MovFunc
                    If (.GetColumn("Qtde") + .GetColumn("Valor") = 0) Then
                        ' Zero on both totals means no obra row carries anything, so the parent is
                        ' removed; ExcluirMovFunc also clears its attachments.
                        ExcluirMovFunc(infoMovFunc)
                    Else
                        'Atualiza com  somatório
                        AlteraMovFunc(infoMovFunc)
                    End If
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Saves one obra share of a monthly movement. Four validations run before the transaction, and
    ''' each returns its result at the first failure. They check that no plain monthly movement
    ''' exists for the rubrica, that company and work site are not closed for the month, that the
    ''' fields are valid, and that value and quantity are not both set. Inside the transaction the
    ''' parent MovFunc is found or created. The obra row is then inserted or altered, which re-sums
    ''' the parent.
    ''' </summary>
    Public Function GravarMovFuncObra(ByVal numCapRH As Integer, ByVal mesMov As Date, ByVal rubrica As Int16, ByVal empresa As Int16, ByVal obra As String, ByVal semana As Byte, ByVal tipoLancamento As Byte, ByVal qtde As Double, ByVal valor As Double, ByVal usuario As String, Optional ByVal importacao As Boolean = False) As ResultadoExecucao
        Dim repMovFuncObra As New Repositorio.MovFuncObra
        Dim repMovFunc As New Repositorio.MovFunc
        Dim infoMovFuncObra As New Repositorio.MovFuncObraInfo
        Dim resultado As New ResultadoExecucao
        Dim sql As New StringBuilder
        Dim tManager As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim numMov As Short

        Try

            resultado.Sucesso = True
            ' movFuncObra True makes the check fail only when a MovFunc for this rubrica and month
            ' exists without any obra row. A movement already split by obra is allowed.
            resultado = ValidarMovFuncComMovFuncObra(numCapRH, mesMov, rubrica, True)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ValidarEmpresaObraFechada(empresa, obra, mesMov, rubrica, importacao)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' mesMov is passed as text through CStr. ValidaCamposMovFunc prefixes "01/" and keeps
            ' the last ten characters, which leaves a full dd/MM/yyyy date string unchanged.
            resultado = ValidaCamposMovFunc(rubrica, valor, qtde, False, CStr(mesMov), False, semana, numCapRH, empresa)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ValidarValorQtdeMovFunc(valor, qtde, rubrica)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' From here on, the parent lookup, the parent write and the obra write share one
            ' transaction. The validations above returned before it was opened.
            tManager.BeginTransaction()

            'pesquisa a MovFunc pela chave gerada...
            repMovFunc = ConsultarMovFuncPorProventoEData(numCapRH, rubrica, mesMov, tipoLancamento)

            'se não foi encontrado, grava na MovFunc
            If repMovFunc.RowCount > 0 Then
                ' An existing parent keeps its number. Its totals are brought up to date later,
                ' when the obra insert or alteration re-sums it.
                numMov = repMovFunc.Num_MovF
            Else
                'grava em MovFunc
                resultado = GravarMovFunc(numCapRH, numMov, Nothing, mesMov, rubrica, semana, tipoLancamento, qtde, valor, usuario, Nothing, Nothing, importacao)

                ' numMov is still 0 when GravarMovFunc is called, so it searches again by rubrica
                ' and month, finds nothing, and inserts under the next number. It writes that
                ' number back through its ByRef parameter for the obra row below. A validation
                ' failure there rolls back this transaction and is returned as it is.
                If Not resultado.Sucesso Then
                    tManager.RollbackTransaction()
                    Return resultado
                End If
            End If

            'Grava em MovFuncObra
            infoMovFuncObra = PreencheInfoMovFuncObra(numCapRH, numMov, empresa, obra, semana, tipoLancamento, qtde, valor, usuario)

            'pesquisa a MovFuncObra pela chave gerada...
            repMovFuncObra.LoadByPrimaryKey(empresa, numCapRH, numMov, obra)

            ' The obra row key is (empresa, capacitação, movement, obra), so saving the same obra
            ' twice for one rubrica and month alters the row instead of adding another.
            If (repMovFuncObra.RowCount = 0) Then
                'se não foi encontrado, insere
                InserirMovFuncObra(infoMovFuncObra)
            Else
                'se foi encontrado, altera
                AlteraMovFuncObra(infoMovFuncObra)
            End If
            'commita tabelas alimentas
            tManager.CommitTransaction()

            Return resultado

        Catch ex As Exception
            tManager.RollbackTransaction()
            resultado.Sucesso = False
            Throw ex
        End Try
    End Function

#Region "Validações Gravação"

    ''' <summary>
    ''' Field checks shared by monthly and obra saves. Every check runs and adds its own message, so
    ''' one call can report several problems. Only the week check is skipped once an earlier month
    ''' problem was found. The rubrica lookup is scoped to the employee and company when numCapRH
    ''' and empresa are both positive; otherwise it falls back to a general search.
    ''' </summary>
    Public Function ValidaCamposMovFunc(ByVal rubrica As Int16, ByVal valor As Double, ByVal qtde As Double,
                                        Optional ByVal atestado As Boolean = False, Optional ByVal mesMov As String = "", Optional ByVal horista As Boolean = False,
                                        Optional ByVal semana As Byte = 0, Optional ByVal numCapRH As Integer = 0, Optional ByVal empresa As Integer = 0) As ResultadoExecucao
        Dim oGerPrvDesc As New GerProventoDesconto
        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = True

            If Not atestado Then
                ' The month is tested by prefixing "01/" and keeping the last ten characters.
                ' "03/2024" becomes "01/03/2024", and a full date "15/03/2024" gives
                ' "01/15/03/2024", whose last ten are "15/03/2024" again. An empty month leaves
                ' "01/", which is not a date. Atestado inputs skip this check.
                If Not IsDate(Right("01/" & mesMov, 10)) Then
                    resultado.AddMensagem($"Mês do movimento para a rubrica {rubrica} deve ser informado!")
                    resultado.Sucesso = False
                End If
            End If

            If horista AndAlso resultado.Sucesso Then
                ' Only for horistas, and only when the month was valid, weeks above 5 are
                ' rejected. Week 0 passes here; ValidarSemanaMovimentacao fixes the exact value.
                If (semana < 0) Or (semana > 5) Then
                    resultado.AddMensagem($"Semana de movimentação inválida para a rubrica {rubrica}. Valor esperado 1-5.")
                    resultado.Sucesso = False
                End If
            End If

            If (valor < 0) Then
                resultado.AddMensagem($"Valor da rubrica ({rubrica}) não pode ser negativo.")
                resultado.Sucesso = False
            End If

            If (qtde < 0) Then
                resultado.AddMensagem($"Qtde rubrica ({rubrica}) não pode ser negativo.")
                resultado.Sucesso = False
            End If

            ' Both zero fails. A single positive field passes here, and ValidarValorQtdeMovFunc
            ' separately rejects both being positive.
            If (qtde = 0) And (valor = 0) Then
                resultado.AddMensagem($"Os campos quantidade e valor da rubrica ({rubrica}) não podem ficar sem valor.")
                resultado.Sucesso = False
            End If

            If rubrica <= 0 Then
                resultado.AddMensagem("A rubrica deve ser selecionada!")
                resultado.Sucesso = False
            End If

            If (numCapRH > 0) And (empresa > 0) Then
                ' BOF on the returned recordset means the search returned no row for this rubrica.
                If oGerPrvDesc.CarregaBuscaProvDesc(2, Nothing, CStr(numCapRH), empresa, CStr(rubrica), True, True, True, True).BOF Then
                    resultado.AddMensagem($"Rubrica ({rubrica}) não encontrada. Verifique se o status está ativo e parametrização por empresa/funcionário.")
                    resultado.Sucesso = False
                End If
            Else
                If oGerPrvDesc.CarregaBuscaProvDescGeral(2, Nothing, CStr(0), 0, CStr(rubrica), True, True, True, True).BOF Then
                    resultado.AddMensagem($"Rubrica ({rubrica}) não encontrada!")
                    resultado.Sucesso = False
                End If
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks an atestado period given as text. Each end must parse as a date, and the order is
    ''' compared only when both do, so an invalid text gets its own message instead of a CDate
    ''' exception. Equal start and end dates pass.
    ''' </summary>
    Public Function ValidaCamposAtestado(ByVal iniPeriodo As String, ByVal fimPeriodo As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = True

            If Not IsDate(iniPeriodo) Then
                resultado.AddMensagem("A data inicial do período do movimento deve ser informada!")
                resultado.Sucesso = False
            End If

            If Not IsDate(fimPeriodo) Then
                resultado.AddMensagem("A data final do período do movimento deve ser informada!")
                resultado.Sucesso = False
            End If

            If (resultado.Sucesso AndAlso CDate(iniPeriodo) > CDate(fimPeriodo)) Then
                resultado.AddMensagem("A data final do período de Lançamento é menor que data inicial. Favor verificar!")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps plain monthly movements and obra-split movements of the same rubrica and month apart.
    ''' It loads type-2 MovFunc rows for the employee, month and rubrica with any obra rows LEFT
    ''' JOINed, so a null Empresa_MovFObra marks a plain movement. With movFuncObra True (an obra
    ''' save) a plain movement blocks; with False (a plain save) an obra split blocks. Only the row
    ''' the repository is positioned on after loading is inspected. No matching movement passes.
    ''' </summary>
    Private Function ValidarMovFuncComMovFuncObra(ByVal numCapRH As String, ByVal dataFol As String, ByVal rubrica As Int16, Optional ByVal movFuncObra As Boolean = False) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim rep As New Repositorio.MovFunc
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True

            With sql
                .AppendLine(" SELECT MovFuncObra.Empresa_MovFObra FROM MovFunc")
                .AppendLine(" LEFT JOIN MovFuncObra ON MovFuncObra.NumCapRH_MovFObra = MovFunc.NumCapRH_MovF AND MovFuncObra.NumMovFunc_MovFObra = MovFunc.Num_MovF ")
                ' dataFol arrives as text and goes through CDate, so it must parse as a date in
                ' the current culture.
                .AppendLine($" WHERE MovFunc.MesMov_MovF = {FormatarDataBD(CDate(dataFol), False)}")
                .AppendLine($" AND MovFunc.NumCapRH_MovF = {numCapRH}")
                .AppendLine($" AND MovFunc.CodProvDesc_MovF = {rubrica}")
                .AppendLine(" AND TipoMov_MovF = 2")
            End With

            rep.loadDefaultView(sql.ToString)

            If (rep.RowCount > 0) Then
                'Verifica se existe MovFuncObra associado
                If (movFuncObra = True And rep.IsColumnNull("Empresa_MovFObra")) Then
                    resultado.AddMensagem($"Foi encontrado um registro na [mov. mensal] para a rubrica ({rubrica}).")
                    resultado.Sucesso = False
                    Return resultado
                ElseIf (movFuncObra = False And Not rep.IsColumnNull("Empresa_MovFObra")) Then
                    resultado.AddMensagem($"Foi encontrado um registro na [mov. mensal obra] para a rubrica ({rubrica}).")
                    resultado.Sucesso = False
                End If
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Week rule by salary type: TipoSal 5 must use week 1, and every other type must use week 0.
    ''' An employee that cannot be loaded passes. ValidaCamposMovFunc only bounds the week at 5;
    ''' this check is the one that fixes the exact value.
    ''' </summary>
    Private Function ValidarSemanaMovimentacao(ByVal numCapRH As Integer, ByVal semanaMov As Byte, ByVal rubrica As Int16) As ResultadoExecucao
        Dim repCapacitacao As New Repositorio.CapacitacaoRH
        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = True
            repCapacitacao.LoadByPrimaryKey(numCapRH)

            If repCapacitacao.RowCount > 0 Then

                If (repCapacitacao.TipoSal_CapRh = 5) Then 'Horista
                    If (semanaMov <> 1) Then
                        resultado.AddMensagem($"Para horistas a semana de movimentação para a rubrica {rubrica} deve ser 1.")
                        resultado.Sucesso = False
                    End If
                ElseIf (semanaMov <> 0) Then
                    resultado.AddMensagem($"A semana de movimentação para a rubrica {rubrica} deve ser informada apenas para funcionários horistas.")
                    resultado.Sucesso = False
                End If
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Restricts four rubricas by salary type: 601 and 603 are rejected for TipoSal 5, and 602 and
    ''' 604 for every other type. Any other rubrica returns success without loading the employee,
    ''' and so does an employee that is not found.
    ''' </summary>
    Private Function ValidarRateioMensalistaEHorista(ByVal numCapRH As Integer, ByVal rubrica As String) As ResultadoExecucao
        Dim repCapacitacao As New Repositorio.CapacitacaoRH
        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = True

            Select Case rubrica
                Case "601", "602", "603", "604"
                    repCapacitacao.LoadByPrimaryKey(numCapRH)

                    If repCapacitacao.RowCount > 0 Then
                        If repCapacitacao.TipoSal_CapRh = 5 Then 'Horista
                            Select Case rubrica
                                Case "601", "603"
                                    resultado.AddMensagem($"Rubrica ({rubrica}) inválida para funcionário horista.")
                                    resultado.Sucesso = False
                            End Select
                        Else
                            Select Case rubrica
                                Case "602", "604"
                                    resultado.AddMensagem($"Rubrica ({rubrica}) inválida para funcionário mensalista.")
                                    resultado.Sucesso = False
                            End Select
                        End If
                    End If
            End Select

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A rubrica carries either a value or a quantity. Both positive fails, e.g. valor 100 with
    ''' qtde 2, while 100 with 0 passes. Negative and both-zero cases are left to
    ''' ValidaCamposMovFunc.
    ''' </summary>
    Private Function ValidarValorQtdeMovFunc(ByVal valor As Double, ByVal qtde As Double, ByVal rubrica As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True

            If (valor > 0) And (qtde > 0) Then
                resultado.AddMensagem($"A rubrica ({rubrica}) não deve possuir valor e quantidade simultaneamente.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects the whole range 700 through 799; 699 and 800 pass.
    ''' </summary>
    Private Function ValidarRubricas700(ByVal rubrica As Int16) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True

            If (rubrica >= 700) And (rubrica < 800) Then
                resultado.AddMensagem($"Não é permitido informar rubricas entre 700 e 799. Rubrica informada {rubrica}.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects exactly 967 and 968, which the message reserves for the employment monthly-movement
    ''' screen.
    ''' </summary>
    Private Function ValidarRubricas967_968(ByVal rubrica As Int16) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True

            If (rubrica >= 967) And (rubrica <= 968) Then
                resultado.AddMensagem($"Não é permitido informar a rubrica {rubrica}. Uso exclusivo de mov. mensal empregatício.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gathers every rule for a manual monthly save and reports all failures at once. Each check
    ''' appends a line to msgErro and clears Sucesso, and the text is added as one message at the
    ''' end. valor and qtde arrive as strings converted from the caller's doubles and are converted
    ''' back by the checks. If the employee cannot be loaded, nothing is checked and the result is a
    ''' success.
    ''' </summary>
    Private Function ValidarGravacaoMovMensal(ByVal numCapRH As Integer, ByVal rubrica As Int16, ByVal valor As String, ByVal qtde As String, ByVal atestado As Boolean, ByVal mesMov As String, ByVal semana As Byte, ByVal alteracao As Boolean, ByVal numMov As Int16, Optional ByVal importacao As Boolean = False) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim repCapacitacaoRH As New Repositorio.CapacitacaoRH
        Dim repReintegracao As New GerReintegracao
        Dim sql As New StringBuilder
        Dim msgErro As New StringBuilder
        Dim ger As New GerCapacitacao

        Try

            resultado.Sucesso = True

            'Consulta CapacitacaoRH para preparar as FK´s
            repCapacitacaoRH = ger.ConsultarCapacitacaoRH(numCapRH)

            If repCapacitacaoRH.RowCount > 0 Then

                ' The dismissed, being-dismissed and ending-contract checks each add their own
                ' line, so an employee matching several of them gets several messages.
                If ger.ValidarFuncionarioDemitido(repCapacitacaoRH.Num_CapRH) Then
                    msgErro.AppendLine($"O lançamento da rubrica ({rubrica}) não foi realizado pois o funcionário está demitido.")
                    resultado.Sucesso = False
                End If

                If ger.ValidarFuncionarioEmDemissao(repCapacitacaoRH.Num_CapRH) Then
                    msgErro.AppendLine($"O lançamento da rubrica ({rubrica}) não foi realizado pois o funcionário está em demissão.")
                    resultado.Sucesso = False
                End If

                If ger.ValidarFuncionarioEmTerminoDeVinculo(repCapacitacaoRH.Num_CapRH) Then
                    msgErro.AppendLine($"O lançamento da rubrica ({rubrica}) não foi realizado pois o funcionário está em término de vínculo.")
                    resultado.Sucesso = False
                End If

                'Valida os campos de gravação
                resultadoValidacao = ValidaCamposMovFunc(rubrica, valor, qtde, atestado, mesMov, repCapacitacaoRH.TipoSal_CapRh = 5, semana, numCapRH, repCapacitacaoRH.Empresa_CapRH)

                ' Horista is passed as TipoSal_CapRh = 5, which turns on the week bound inside
                ' ValidaCamposMovFunc. The company from the employee record scopes the rubrica
                ' lookup.
                If Not resultadoValidacao.Sucesso Then
                    msgErro.AppendLine(resultadoValidacao.Mensagem)
                    resultadoValidacao = Nothing
                    resultado.Sucesso = False
                End If

                ' Called with the default movFuncObra False, so a plain save is blocked when the
                ' rubrica and month already have an obra split.
                resultadoValidacao = ValidarMovFuncComMovFuncObra(numCapRH, mesMov, rubrica)

                If Not resultadoValidacao.Sucesso Then
                    msgErro.AppendLine(resultadoValidacao.Mensagem)
                    resultadoValidacao = Nothing
                    resultado.Sucesso = False
                End If

                resultadoValidacao = ValidarSemanaMovimentacao(numCapRH, semana, rubrica)

                If Not resultadoValidacao.Sucesso Then
                    msgErro.AppendLine(resultadoValidacao.Mensagem)
                    resultadoValidacao = Nothing
                    resultado.Sucesso = False
                End If

                resultadoValidacao = ValidarRateioMensalistaEHorista(numCapRH, CStr(rubrica))

                If Not resultadoValidacao.Sucesso Then
                    msgErro.AppendLine(resultadoValidacao.Mensagem)
                    resultadoValidacao = Nothing
                    resultado.Sucesso = False
                End If

                resultadoValidacao = ValidarValorQtdeMovFunc(valor, qtde, rubrica)

                If Not resultadoValidacao.Sucesso Then
                    msgErro.AppendLine(resultadoValidacao.Mensagem)
                    resultadoValidacao = Nothing
                    resultado.Sucesso = False
                End If

                resultadoValidacao = ValidarRubricas700(rubrica)

                If Not resultadoValidacao.Sucesso Then
                    msgErro.AppendLine(resultadoValidacao.Mensagem)
                    resultadoValidacao = Nothing
                    resultado.Sucesso = False
                End If

                resultadoValidacao = ValidarRubricas967_968(rubrica)

                If Not resultadoValidacao.Sucesso Then
                    msgErro.AppendLine(resultadoValidacao.Mensagem)
                    resultadoValidacao = Nothing
                    resultado.Sucesso = False
                End If

                ' ValidarDataMovimentacaoComDataAdmissao returns True for an invalid month, one
                ' before the admission month, so True here adds the message.
                If Me.ValidarDataMovimentacaoComDataAdmissao(numCapRH, CDate(mesMov)) Then
                    msgErro.AppendLine($"O mês de lançamento para a rubrica {rubrica} é menor que o mês de admissão.")
                    resultado.Sucesso = False
                End If

                ' Employees with situation code "7" get the two rescisão rules below and skip the
                ' closed company and work-site check entirely.
                If repCapacitacaoRH.CodSitF_CapRH = CStr(7) Then
                    'Para rescisão, só é possível lançar de movimentações aferente a rescisão.

                    'Valida mês de lançamento, peeneche msg de erro caso seja diferente do mês da rescisão
                    If Not repCapacitacaoRH.IsColumnNull("DtDemissao_CapRH") AndAlso CDate(mesMov) <> RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, repCapacitacaoRH.DtDemissao_CapRH) Then
                        ' The month must equal the first day of the dismissal month. With no
                        ' dismissal date stored, this rule is skipped.
                        msgErro.AppendLine("O mês de lançamento deve ser igual ao da rescisão.")
                        resultado.Sucesso = False
                    End If

                    'Consulta info de movimentação oriundas da rescisão, provenientes de provento
                    Using rep = New Repositorio.Rescisao
                        sql.Clear()
                        sql.AppendLine(" SELECT CodProvDesc_PdRes ")
                        sql.AppendLine(" FROM ProvDescRescisao ")
                        sql.AppendLine(" INNER JOIN Rescisao ON Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes ")
                        sql.AppendLine("    AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes ")
                        ' Rescisões tied to a reintegration are excluded, so a rubrica calculated
                        ' only in such a rescisão does not block.
                        sql.AppendLine($"   WHERE NumCapRH_PdRes = {numCapRH} AND CodProvDesc_PdRes = {rubrica} AND Rescisao.NumReintegracao_Res IS NULL")

                        rep.loadDefaultView(sql.ToString)

                        If rep.RowCount > 0 Then
                            msgErro.AppendLine($"A rubrica {rubrica} não pode ser incluída/alterada, pois já foi calculada na rescisão.")
                            resultado.Sucesso = False
                        End If
                    End Using
                Else
                    'valida obra(e/em) fechada(s)
                    resultadoValidacao = ValidarEmpresaObraFechada(repCapacitacaoRH.Empresa_CapRH, repCapacitacaoRH.Obra_CapRH, mesMov, rubrica, importacao)

                    If Not resultadoValidacao.Sucesso Then

                        ' A closed company or work site is ignored when the reintegration check
                        ' for this employee and month returns True. The closed-period messages are
                        ' reported only when it returns False.
                        If Not repReintegracao.ValidaPeriodoAusenciaReintegracaoPorMes(numCapRH, mesMov, True) Then

                            msgErro.AppendLine(resultadoValidacao.Mensagem)
                            resultado.Sucesso = False

                        End If

                        resultadoValidacao = Nothing

                    End If

                End If

                ' Link checks run only when saving onto an existing number. A movement created by
                ' a loan, an afastamento, a falta or férias ocorrência, a tarefa or an apropriação
                ' may not be edited here. ValidarVinculoFalta gets excluirFalta False, so it only
                ' reports and never deletes.
                If alteracao Then

                    'Verifica movimentação origina de empréstimo
                    resultadoValidacao = ValidarVinculoEmprestimo(numCapRH, numMov, rubrica)
                    If Not resultadoValidacao.Sucesso Then
                        msgErro.AppendLine(resultadoValidacao.Mensagem)
                        resultadoValidacao = Nothing
                        resultado.Sucesso = False
                    End If

                    'Verifica movimentação origina de afastamento
                    resultadoValidacao = ValidarVinculoAfastamento(numCapRH, numMov, 0)
                    If Not resultadoValidacao.Sucesso Then
                        msgErro.AppendLine(resultadoValidacao.Mensagem)
                        resultadoValidacao = Nothing
                        resultado.Sucesso = False
                    End If

                    'Verifica movimentação origina de ocorrência de férias/falta
                    resultadoValidacao = ValidarVinculoFalta(numCapRH, numMov, 0, 0, False)
                    If Not resultadoValidacao.Sucesso Then
                        msgErro.AppendLine(resultadoValidacao.Mensagem)
                        resultadoValidacao = Nothing
                        resultado.Sucesso = False
                    End If

                    'Verifica movimentação origina de folha de tarefas
                    resultadoValidacao = ValidarVinculoTarefa(numCapRH, numMov)
                    If Not resultadoValidacao.Sucesso Then
                        msgErro.AppendLine(resultadoValidacao.Mensagem)
                        resultadoValidacao = Nothing
                        resultado.Sucesso = False
                    End If

                    'Verifica movimentação origina de apropriação folha
                    resultadoValidacao = ValidarVinculoApropriacao(numCapRH, numMov)
                    If Not resultadoValidacao.Sucesso Then
                        msgErro.AppendLine(resultadoValidacao.Mensagem)
                        resultadoValidacao = Nothing
                        resultado.Sucesso = False
                    End If
                End If

                ' All collected lines become one message. On success no message is added.
                If Not resultado.Sucesso Then
                    resultado.AddMensagem(msgErro.ToString)
                End If

            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True means the movement month is before the admission month, compared against the first day
    ''' of that month. Example: admission on 15/06 gives 01/06, so a movement dated 01/05 returns
    ''' True and 01/06 returns False. An unknown employee returns False.
    ''' </summary>
    Public Function ValidarDataMovimentacaoComDataAdmissao(ByVal numCapRH As Integer, ByVal dataMov As Date) As Boolean
        Dim repCapacitacao As New Repositorio.CapacitacaoRH
        Dim retorno As Boolean

        Try
            retorno = False
            repCapacitacao.LoadByPrimaryKey(numCapRH)

            If repCapacitacao.RowCount > 0 Then
                If (dataMov < RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, repCapacitacao.DtAdimissao_CapRH)) Then
                    retorno = True
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Fails when the movement appears in EmprestimoMovFunc for an existing loan of the employee. A
    ''' positive rubrica narrows the match to loans whose main or additional rubrica is that code; 0
    ''' matches any loan linked to the movement.
    ''' </summary>
    Public Function ValidarVinculoEmprestimo(ByVal numCapRH As Integer, ByVal numMov As Short, ByVal rubrica As Int16) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim rep As New Repositorio.MovFunc

        Try
            resultado.Sucesso = True

            'sql
            sql.AppendLine("SELECT EmprestimoFunc.NumCapRH_timo FROM EmprestimoMovFunc ")
            sql.AppendLine("INNER JOIN EmprestimoFunc ON EmprestimoFunc.Num_timo = EmprestimoMovFunc.NumEmprestimo_EmpFunc  ")
            sql.AppendLine("    AND EmprestimoFunc.NumCapRH_timo = EmprestimoMovFunc.NumCapRH_EmpFunc  ")
            sql.AppendLine("    AND EmprestimoFunc.CodProvDesc_timo = EmprestimoMovFunc.CodProvDesc_EmpFunc ")
            sql.AppendLine($"   WHERE  NumCapRH_EmpFunc = {numCapRH}")
            sql.AppendLine($"   AND NumMovF_EmpFunc = {numMov}")
            If (rubrica > 0) Then
                sql.AppendLine($"   AND (EmprestimoFunc.CodProvDesc_timo = {rubrica} OR EmprestimoFunc.CodProvDescAcresc_timo = {rubrica})")
            End If

            rep.loadDefaultView(sql.ToString)

            If rep.RowCount > 0 Then
                resultado.AddMensagem("Movimentação relacionada a um empréstimo, não sendo possível alterar ou excluir.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when MovFuncLic links the movement to any afastamento of the employee. A positive
    ''' numMotLic restricts the match to that reason; ValidarGravacaoMovMensal passes 0.
    ''' </summary>
    Public Function ValidarVinculoAfastamento(ByVal numCapRH As Integer, ByVal numMov As Short, ByVal numMotLic As Short) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim rep As New Repositorio.MovFunc

        Try
            resultado.Sucesso = True

            'sql
            sql.AppendLine("SELECT NumCapRH_Mfl FROM MovFuncLic ")
            sql.AppendLine($"   WHERE  NumCapRH_Mfl = {numCapRH}")
            sql.AppendLine($"   AND NumMovF_Mfl = {numMov}")
            If numMotLic > 0 Then
                sql.AppendLine($"   AND NumMot_Mfl = {numMotLic}")
            End If

            rep.loadDefaultView(sql.ToString)

            If rep.RowCount > 0 Then
                resultado.AddMensagem("Movimentação relacionada a um afastamento, não sendo possível alterar ou excluir.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for FichaMovFunc links from the movement to ocorrências, narrowed by ficha number and
    ''' by ocorrência type whenever each is positive. If any exist and excluirFalta is False, a
    ''' blocking message is reported. If excluirFalta is True, the link loaded by its full key
    ''' (employee, ficha, movement, type) is deleted and success is returned. The FichaFunc
    ''' ocorrência itself is left in place.
    ''' </summary>
    Public Function ValidarVinculoFalta(numCapRH As Integer, numMov As Short, numFicha As Short, numTOcorr As Byte, excluirFalta As Boolean) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim rep As New Repositorio.MovFunc

        Try
            resultado.Sucesso = True

            'sql
            sql.AppendLine("SELECT NumCapRH_FicMov FROM FichaMovFunc ")
            sql.AppendLine($"   WHERE  NumCapRH_FicMov = {numCapRH}")
            sql.AppendLine($"   AND NumMov_FicMov = {numMov}")
            If numFicha > 0 Then
                sql.AppendLine($"   AND NumFicha_FicMov = {numFicha}")
            End If
            If numTOcorr > 0 Then
                sql.AppendLine($"   AND NumToc_FicMov = {numTOcorr}")
            End If

            rep.loadDefaultView(sql.ToString)

            If rep.RowCount > 0 Then

                If excluirFalta Then

                    Using rep2 = New Repositorio.FichaMovFunc
                        ' The delete goes through GetInfoData of the row loaded by its full key,
                        ' so one link is removed even when the query above matched several.
                        Call rep2.LoadByPrimaryKey(numCapRH, numFicha, numMov, numTOcorr)

                        Dim infoFichaMovFunc = rep2.GetInfoData
                        Call rep2.Delete(infoFichaMovFunc)

                    End Using

                Else
                    resultado.AddMensagem("Movimentação relacionada a uma ocorrência de falta ou férias, não sendo possível alterar ou excluir.")
                    resultado.Sucesso = False
                End If

            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fails when TarefaMovFunc references the movement. There is no argument to narrow the match.
    ''' </summary>
    Public Function ValidarVinculoTarefa(ByVal numCapRH As Integer, ByVal numMov As Short) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim rep As New Repositorio.MovFunc

        Try
            resultado.Sucesso = True

            'sql
            sql.AppendLine("SELECT NumCapRH_TarMF FROM TarefaMovFunc ")
            sql.AppendLine($"   WHERE  NumCapRH_TarMF = {numCapRH}")
            sql.AppendLine($"   AND NumMovF_TarMF = {numMov}")

            rep.loadDefaultView(sql.ToString)

            If rep.RowCount > 0 Then
                resultado.AddMensagem("Movimentação relacionada a uma tarefa, não sendo possível alterar ou excluir.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when CapRhPlanServ references the movement through NumMovF_RhServ.
    ''' </summary>
    Public Function ValidarVinculoApropriacao(ByVal numCapRH As Integer, ByVal numMov As Short) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim rep As New Repositorio.MovFunc

        Try
            resultado.Sucesso = True

            'sql
            sql.AppendLine("SELECT NumCapRH_RhServ FROM CapRhPlanServ ")
            sql.AppendLine($"   WHERE  NumCapRH_RhServ = {numCapRH}")
            sql.AppendLine($"   AND NumMovF_RhServ = {numMov}")

            rep.loadDefaultView(sql.ToString)

            If rep.RowCount > 0 Then
                resultado.AddMensagem("Movimentação relacionada a uma apropriação de mão de obra, não sendo possível alterar ou excluir.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when the movement has any obra row. ValidarGravacaoMovMensal does not call it; it is
    ''' public for callers that must refuse plain edits of movements whose totals come from
    ''' AtualizarMovFuncPorMovFuncObra.
    ''' </summary>
    Public Function ValidarVinculoMovFuncObra(ByVal numCapRH As Integer, ByVal numMov As Short) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim rep As New Repositorio.MovFunc

        Try
            resultado.Sucesso = True

            'sql
            sql.AppendLine("SELECT NumCapRH_MovFObra FROM MovFuncObra ")
            sql.AppendLine($"   WHERE  NumCapRH_MovFObra = {numCapRH}")
            sql.AppendLine($"   AND NumMovFunc_MovFObra = {numMov}")

            rep.loadDefaultView(sql.ToString)

            If rep.RowCount > 0 Then
                resultado.AddMensagem("Movimentação relacionada a uma movimentação por Empresa/Obra, exclusão/alteração permitida apenas na visão ""Mov. mensal obra"".")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Company closure and work-site closure are checked independently, and each adds its own
    ''' message. importacao is forwarded only to the company check; the work-site check gets
    ''' empresa, obra and month alone.
    ''' </summary>
    Private Function ValidarEmpresaObraFechada(ByVal empresa As Integer, ByVal obra As String, ByVal mesMov As Date, ByVal rubrica As Int16, ByVal importacao As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True

            Using oEmpresas As New GerEmpresas

                If oEmpresas.VerificaSeEmMesFechado(empresa, mesMov, importacao) Then
                    resultado.AddMensagem($"A empresa encontra-se em período fechado para a rubrica {rubrica}.")
                    resultado.Sucesso = False
                End If

            End Using

            Using oObras As New GerObras

                If oObras.ValidaSeObraEstaNoMesFechado(empresa, obra, mesMov) Then
                    resultado.AddMensagem($"A obra encontra-se em período fechado para a rubrica {rubrica}.")
                    resultado.Sucesso = False
                End If

            End Using

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try
    End Function

#End Region 'Validações Gravação

    ''' <summary>
    ''' True when the rubrica is already in use for the employee: a MovFunc row with a month between
    ''' dataInicio and dataFim (both ends inclusive), or any FixaFunc row for it regardless of date.
    ''' On the non-inclusion path, rows linked to loan numEmprestimo are left out, so editing a loan
    ''' does not collide with its own movements. Rows linked to another loan, or to none, still
    ''' count.
    ''' </summary>
    Public Function ValidaSeExisteProvDescLancadoPeriodo(ByVal inclusao As Boolean, ByVal codCapRh As Integer, ByVal codProvDesc As Integer,
                                                         ByVal dataInicio As Date, ByVal dataFim As Date, ByVal numEmprestimo As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim rep As New Repositorio.MovFunc
        Dim resultado As Boolean

        Try
            Select Case inclusao
                Case True
                    sql.AppendLine("SELECT CodProv FROM (")
                    sql.AppendLine("    SELECT MovFunc.CodProvDesc_MovF AS CodProv")
                    sql.AppendLine("    FROM MovFunc")
                    sql.AppendLine($"    WHERE NumCapRH_MovF = {codCapRh}")
                    sql.AppendLine($"      AND CodProvDesc_MovF = {codProvDesc}")
                    sql.AppendLine($"      AND MesMov_MovF BETWEEN {FormatarDataBD(dataInicio, False)} AND {FormatarDataBD(dataFim, False)}")
                    sql.AppendLine("    UNION ALL")
                    sql.AppendLine("    SELECT FixaFunc.CodProvDesc_FF AS CodProv")
                    sql.AppendLine("    FROM FixaFunc")
                    sql.AppendLine($"    WHERE NumCapRH_FF = {codCapRh}")
                    sql.AppendLine($"      AND CodProvDesc_FF = {codProvDesc}")
                    sql.AppendLine(") AS Proventos")

                Case Else
                    sql.AppendLine("SELECT * FROM (")
                    sql.AppendLine("    SELECT MovFunc.CodProvDesc_MovF AS CodProv, MovFunc.NumCapRH_MovF AS NumCapRH, Num_MovF AS NumMov")
                    sql.AppendLine("    FROM MovFunc")
                    sql.AppendLine($"    WHERE NumCapRH_MovF = {codCapRh}")
                    sql.AppendLine($"      AND CodProvDesc_MovF = {codProvDesc}")
                    sql.AppendLine($"      AND MesMov_MovF BETWEEN {FormatarDataBD(dataInicio, False)} AND {FormatarDataBD(dataFim, False)}")
                    sql.AppendLine("    UNION ALL")
                    ' FixaFunc rows are given NumMov 0 so both halves of the UNION ALL have the
                    ' same three columns for the loan join below.
                    sql.AppendLine("    SELECT FixaFunc.CodProvDesc_FF AS CodProv, FixaFunc.NumCapRH_FF AS NumCapRH, 0 AS NumMov")
                    sql.AppendLine("    FROM FixaFunc")
                    sql.AppendLine($"    WHERE NumCapRH_FF = {codCapRh}")
                    sql.AppendLine($"      AND CodProvDesc_FF = {codProvDesc}")
                    sql.AppendLine(") AS Proventos")
                    sql.AppendLine("LEFT JOIN EmprestimoMovFunc")
                    sql.AppendLine("  ON Proventos.NumCapRH = EmprestimoMovFunc.NumCapRH_EmpFunc")
                    sql.AppendLine("      AND Proventos.NumMov = EmprestimoMovFunc.NumMovF_EmpFunc")
                    sql.AppendLine($"WHERE EmprestimoMovFunc.NumEmprestimo_EmpFunc <> {numEmprestimo}")
                    sql.AppendLine("     OR EmprestimoMovFunc.NumEmprestimo_EmpFunc IS NULL")
            End Select

            rep.loadDefaultView(sql.ToString)

            ' rep is created above with New, so the result depends on RowCount alone.
            resultado = rep IsNot Nothing AndAlso rep.RowCount > 0
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads MovFunc rows matching all four columns, combined with AND. The month is compared for
    ''' equality, so MesReferencia must equal the stored month date exactly, day and time included.
    ''' GravarMovFunc uses the result to turn a save onto an existing rubrica and month into an
    ''' alteration.
    ''' </summary>
    Public Function ConsultarMovFuncPorProventoEData(ByVal NumeroCapRH As Integer, ByVal CodigoProvDesc As Integer, ByVal MesReferencia As DateTime, ByVal TipoMov As Integer) As Repositorio.MovFunc
        Dim rep As Repositorio.MovFunc

        Try
            rep = New Repositorio.MovFunc
            rep.Where.NumCapRH_MovF.Value = NumeroCapRH
            rep.Where.CodProvDesc_MovF.Value = CodigoProvDesc
            rep.Where.MesMov_MovF.Value = MesReferencia
            rep.Where.TipoMov_MovF.Value = TipoMov

            rep.Query.Load("AND")

            Return rep

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Next movement number for the employee: rows are ordered by Num_MovF descending and the first
    ''' row's number plus one is returned. For example, a highest number of 12 gives 13, and an
    ''' employee without movements gives 1. The afastamento code uses this; GravarMovFunc uses
    ''' BuscarProximoCodigo, which gives the same number for the same data.
    ''' </summary>
    Public Function RetornaProximoNumero(ByVal NumeroCapacitacao As Integer) As Integer
        Dim rep As Repositorio.MovFunc

        Try
            rep = New Repositorio.MovFunc
            With rep
                .Where.NumCapRH_MovF.Value = NumeroCapacitacao
                .Query.AddOrderBy(Repositorio.MovFunc.ColumnNames.Num_MovF, WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With

            If rep.RowCount > 0 Then
                Return CInt(rep.Num_MovF + 1)
            Else
                Return 1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarMovFuncPorChave(ByVal NumeroCapacitacao As Integer, ByVal NumeroMovimentacao As Integer) As Repositorio.MovFunc
        Dim rep As Repositorio.MovFunc

        Try
            rep = New Repositorio.MovFunc
            rep.LoadByPrimaryKey(NumeroCapacitacao, NumeroMovimentacao)
            Return rep

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarProximoCodigo(ByVal coluna As String, ByVal colunaCapRH As String, ByVal tabela As String, ByVal numCapRH As Integer, Optional numTOc As String = "", Optional codDep As String = "", Optional campoAno As String = "", Optional ano As String = "") As Integer

        ' Generic next-code query: MAX(coluna)+1 within colunaCapRH = numCapRH, where COALESCE
        ' makes an empty set yield 1. Table and column names are placed into the SQL text as
        ' given. The optional filters use fixed column names (NumToc_FFunc, CodDep_Vac, and year()
        ' of campoAno), so each fits only a table that has that column; empty strings skip them.
        Dim sql As New StringBuilder
        Dim rep As New Repositorio.MovFunc
        Dim proximoCodigo As Integer = 0

        Try

            With sql
                .AppendLine(String.Format("SELECT COALESCE(MAX({0}) + 1, 1) AS ProximoCodigo", coluna))
                .AppendLine(String.Format(" FROM {0}", tabela))
                .AppendLine(String.Format(" WHERE {0} = {1}", colunaCapRH, numCapRH))
                If numTOc <> "" Then .AppendLine(String.Format("   AND NumToc_FFunc = {0}", numTOc))
                If codDep <> "" Then .AppendLine(String.Format("   AND CodDep_Vac = {0}", codDep))
                If ano <> "" Then .AppendLine(String.Format("   AND year({0}) = {1}", campoAno, ano))
            End With

            rep.loadDefaultView(sql.ToString)

            ' An aggregate query without GROUP BY returns one row, so the fallback 0 only remains
            ' if the load returns nothing.
            If rep.RowCount > 0 Then
                proximoCodigo = CInt(Dbl(rep.GetColumn("ProximoCodigo")))
            End If

            Return proximoCodigo

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub GravaFichaMovFunc(ByVal infoFichaMovFunc As Repositorio.FichaMovFuncInfo)

        Try

            ' Inserts one link between a FichaFunc ocorrência and a MovFunc.
            ' InserirOcorrenciaAfastamento inserts the ocorrência before calling this.
            Using rep As New Repositorio.FichaMovFunc

                rep.Insert(infoFichaMovFunc)

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirFichaMovFunc(ByVal infoFichaMovFunc As Repositorio.FichaMovFuncInfo)

        Try

            ' Deletes only the link row. Callers decide separately whether the linked ocorrência
            ' and movement go too.
            Using rep As New Repositorio.FichaMovFunc

                rep.Delete(infoFichaMovFunc)

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub InserirMovFuncLic(ByVal infoMovFuncLic As Repositorio.MovFuncLicInfo)

        Try

            ' Records which afastamento (employee, afastamento number, reason) generated the
            ' movement. ConsultaMovLicFuncPorFuncLicenca later finds all of an afastamento's
            ' movements through these rows.
            Using rep As New Repositorio.MovFuncLic

                rep.Insert(infoMovFuncLic)

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluiMovFuncLic(ByVal infoMovFuncLic As Repositorio.MovFuncLicInfo)

        Try

            ' The empty Catch swallows every exception from the delete, not only a missing row, so
            ' callers always continue to the MovFunc deletion.
            Using rep As New Repositorio.MovFuncLic

                rep.Delete(infoMovFuncLic)

            End Using

        Catch ex As Exception
            'Pode lançar uma exceção caso o objeto já tenha sido excluido
        End Try

    End Sub

    Public Function GravaMovimentacaoAfastamento(ByVal infoLicFunc As Repositorio.LicFuncInfo, ByVal infoLicFuncOriginal As Repositorio.LicFuncInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao

        ' Keeps an afastamento's generated movements in step with an edit. It compares the new
        ' afastamento with the original to set the AcaoRealizada flags, then finds the existing
        ' start and return movements through MovFuncLic. When the start changed, it inserts or
        ' rewrites the start-month movement. When the return changed, it inserts, moves, rewrites
        ' or deletes the return-month movement and its ocorrência. Movements are written with
        ' rubrica 170, and Sucesso is True unless an exception propagates.
        Try
            Dim intMesdeInicio, intFimDeMes As Integer
            Dim repMovFuncLic As Repositorio.MovFuncLic
            Dim infoMovFunc As Repositorio.MovFuncInfo
            Dim repMovFunc As Repositorio.MovFunc
            Dim intNumMovInicioAfastamento, intIncremento, intNumMovNovo As Integer
            Dim intNumMovFimAfastamento As Integer
            Dim infoMovFuncLic As Repositorio.MovFuncLicInfo
            Dim resultado As ResultadoExecucao
            Dim _AcaoRealizada As New AcaoRealizada
            Dim _numMov() As Integer
            Dim RepFichaMovFunc As Repositorio.FichaMovFunc

            'primeira variável da coleção corresponde ao mês de inicio, segunda variável da coleção, 
            resultado = New ResultadoExecucao
            _numMov = New Integer(1) {}
            repMovFuncLic = New Repositorio.MovFuncLic
            repMovFunc = New Repositorio.MovFunc
            RepFichaMovFunc = New Repositorio.FichaMovFunc

            resultado.Sucesso = False

            'preenche variáveis com a quantidade de dias trabalhados
            'necessário já que quando afastamento é no meio do mês é necessário pegar a qtde de dias de afastados no mês exato de inicio e fim do movimento
            _numMov = RetornaQuantidadeMovimentacaoMesInicioEFimAfastamento(infoLicFunc)
            ' Index 0 holds the non-worked days of the start month and index 1 those of the return
            ' month. Index 1 stays 0 when there is no return date or when both dates fall in one
            ' month.
            intMesdeInicio = _numMov(0)
            intFimDeMes = _numMov(1)

            'Grava movimentações de início de afastamento
            If (infoLicFuncOriginal.IsColumnNull("DataIni_LF") = True) Or (infoLicFuncOriginal.DataIni_LF = #12:00:00 AM#) Then
                ' An original without a start date, or with the zero date, is treated as a new
                ' afastamento. Only the start movement is created, since AlterouDataFim stays
                ' False and the return block is skipped.
                _AcaoRealizada.AlterouDataInicio = True
                _AcaoRealizada.Inclusao = True
            Else
                'Caso tenha se alterado a data de início, então apaga os últimos registros relacionados e recria
                If (infoLicFuncOriginal.DataIni_LF <> infoLicFunc.DataIni_LF) Then
                    ' A changed start sets Alteracao, which the start block treats as a rewrite of
                    ' the existing start movement. The return flags are not evaluated in this
                    ' case.
                    _AcaoRealizada.AlterouDataInicio = True
                    _AcaoRealizada.Alteracao = True
                Else
                    'Caso NÃO tenha se alterado a data de inicio, então verifica se vai excluir, incluir ou alterar a data final
                    If Not infoLicFuncOriginal.IsColumnNull(infoLicFuncOriginal.ColumnNames.DataRet_LF) And Not infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.DataRet_LF) Then
                        If infoLicFuncOriginal.DataRet_LF <> infoLicFunc.DataRet_LF Then
                            ' AlterouDataFim is set when both return dates exist and differ, or
                            ' when exactly one of them exists. For example, adding a return date
                            ' where there was none sets it together with Inclusao below.
                            _AcaoRealizada.AlterouDataFim = True
                        End If
                    ElseIf infoLicFuncOriginal.IsColumnNull(infoLicFuncOriginal.ColumnNames.DataRet_LF) And Not infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.DataRet_LF) OrElse Not infoLicFuncOriginal.IsColumnNull(infoLicFuncOriginal.ColumnNames.DataRet_LF) And infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.DataRet_LF) Then
                        _AcaoRealizada.AlterouDataFim = True
                    End If
                    If infoLicFuncOriginal.IsColumnNull("DataRet_LF") And Not infoLicFunc.IsColumnNull("DataRet_LF") Then
                        ' Inclusao means the return date was newly set, Exclusao that it was
                        ' removed, and Alteracao that both are set and differ. Equal dates leave
                        ' all three False.
                        _AcaoRealizada.Inclusao = True
                    ElseIf infoLicFunc.IsColumnNull("DataRet_LF") And Not infoLicFuncOriginal.IsColumnNull("DataRet_LF") Then
                        _AcaoRealizada.Exclusao = True
                    ElseIf Not infoLicFunc.IsColumnNull("DataRet_LF") And Not infoLicFuncOriginal.IsColumnNull("DataRet_LF") Then
                        If infoLicFuncOriginal.DataRet_LF <> infoLicFunc.DataRet_LF Then
                            _AcaoRealizada.Alteracao = True
                        End If
                    End If
                End If
            End If

            ' Rows come ordered by the linked movement month, which the loop below relies on to
            ' treat the first row as the start movement.
            repMovFuncLic = ConsultaMovLicFuncPorFuncLicenca(infoLicFunc.NumCapRH_LF, infoLicFunc.Num_LF, infoLicFunc.NumMot_LF)

            'guardando número de movimentação para alterar os registros dos meses intermediários: somando os dias (caso MesComercial esteja em 30 dias de descanso)
            'com fim ao mês de retorno de empregado.

            If repMovFuncLic.RowCount > 0 Then
                With repMovFuncLic
                    'vai do primeiro movimento ao ultimo, lendo o mov func para saber em qual dos tres campos de acoes realizadas vai entrar
                    For intIncremento = 0 To repMovFuncLic.RowCount - 1
                        ' Row 0 supplies the start movement number when its MovFunc exists. Any
                        ' later row whose movement has a FichaMovFunc link supplies the return
                        ' number, and the last such row wins. Rows without a MovFunc are skipped,
                        ' and either number stays 0 when nothing qualifies.
                        repMovFunc = ConsultarMovFuncPorChave(.NumCapRH_Mfl, .NumMovF_Mfl)
                        If repMovFunc.RowCount > 0 Then
                            If intIncremento = 0 Then
                                intNumMovInicioAfastamento = repMovFunc.Num_MovF
                            ElseIf ConsultaFichaMovFuncPorFuncEMovimentacao(.NumCapRH_Mfl, .NumMovF_Mfl).RowCount > 0 Then
                                intNumMovFimAfastamento = repMovFunc.Num_MovF
                            End If
                        End If
                        .MoveNext()
                    Next
                End With
            End If

            If _AcaoRealizada.AlterouDataInicio Then

                'efetua os ajustes referente a data de inicio de afastamento
                infoMovFunc = New Repositorio.MovFuncInfo
                infoMovFuncLic = New Repositorio.MovFuncLicInfo

                If _AcaoRealizada.Inclusao Then
                    'Pode ser conversão Afastamento - Férias. Favor verificar indicador de reconversão.
                    intNumMovNovo = RetornaProximoNumero(infoLicFunc.NumCapRH_LF)
                    ' New afastamento: the next number gets a start-month movement with the
                    ' start-month day count and its MovFuncLic link. An ocorrência of type
                    ' LicencaMaternidade, carrying the start-of-afastamento text, is then linked
                    ' to that movement.
                    infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovNovo, intMesdeInicio, False, 170)
                    InserirMovFunc(infoMovFunc)
                    infoMovFuncLic = MontaInfoMovFuncLic(infoLicFunc, infoMovFunc)
                    InserirMovFuncLic(infoMovFuncLic)
                    'insere ocorrencia início do afastamento
                    InserirOcorrenciaAfastamento(infoLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.LicencaMaternidade, strUsuarioLogado)
                Else
                    'chama exclusão para remover membros invalidados, caso existam
                    VerificaNecessidadeExclusaoMovFunc(repMovFuncLic, infoLicFunc, TipoAcao.DataInicioAfastamento)

                    'cria objeto info repositório MovFunc com dados de info de afastamento (infoLicFunc) e quantidade de dias não trabalhados para FK
                    infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovInicioAfastamento, intMesdeInicio, False, 170)
                    ' Changed start: linked movements at or before the new start month, apart from
                    ' the first row, are deleted first. Then the existing start movement is
                    ' rewritten with the new month and day count, and its ocorrência text is
                    ' refreshed.
                    AlteraMovFunc(infoMovFunc)
                    'atualiza ocorrência
                    AlteraOcorrenciaAfastamento(infoLicFunc, infoMovFunc.Num_MovF, Enumeradores.TipoOcorrencia.LicencaMaternidade, strUsuarioLogado)
                End If
                RepFichaMovFunc = Nothing
                infoMovFunc = Nothing
                infoMovFuncLic = Nothing
            End If

            'efetua os ajustes referente a data de fim de afastamento
            If _AcaoRealizada.AlterouDataFim Then

                'chama exclusão para remover membros invalidados, caso existam
                'se ação DataFim é exclusão, a exclusão total é executada logo após essa chamada
                If Not _AcaoRealizada.Exclusao Then VerificaNecessidadeExclusaoMovFunc(repMovFuncLic, infoLicFunc, TipoAcao.DataRetornoAfastamento)

                'Grava movimentações de fim de afastamento
                If _AcaoRealizada.Inclusao Then
                    ' Before this block, linked movements at or after the new return month, apart
                    ' from the first row, were deleted unless the return date is being removed. If
                    ' start and return fall in different months, a new movement is inserted with
                    ' the return-month day count, dated to the return month and linked through
                    ' MovFuncLic. In the same month, the start movement is rewritten with the
                    ' single count instead. Either way, a Retorno ocorrência is inserted and
                    ' linked to that movement.
                    infoMovFunc = New Repositorio.MovFuncInfo
                    infoMovFuncLic = New Repositorio.MovFuncLicInfo

                    ' Example: start 20/03 and return 10/05 give 01/03 against 01/05, so a
                    ' separate May movement is created. A return of 25/03 gives 01/03 on both
                    ' sides, so the March movement is rewritten.
                    If MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataIni_LF) <> MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataRet_LF) Then
                        'cria objeto info repositório MovFunc com dados de info de afastamento (infoLicFunc) e quantidade de dias não trabalhados para FK
                        intNumMovNovo = RetornaProximoNumero(infoLicFunc.NumCapRH_LF)
                        infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovNovo, intFimDeMes, False, 170)
                        ' MontaInfoMovFunc dates every non-maternity movement by the start month,
                        ' so the return month is set afterwards.
                        infoMovFunc.MesMov_MovF = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataRet_LF)
                        InserirMovFunc(infoMovFunc)
                        infoMovFuncLic = MontaInfoMovFuncLic(infoLicFunc, infoMovFunc)
                        InserirMovFuncLic(infoMovFuncLic)
                    Else
                        infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovInicioAfastamento, intMesdeInicio, False, 170)
                        AlteraMovFunc(infoMovFunc)
                    End If

                    InserirOcorrenciaAfastamento(infoLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)
                    infoMovFunc = Nothing
                    infoMovFuncLic = Nothing
                End If

                ' A changed return date with an unchanged start. The start month is compared with
                ' the old and new return months. When neither equals it, the return movement is
                ' moved to the new month and rewritten. When one does, start and return shared a
                ' month on one side. A separate return movement must then be created (old return
                ' in the start month) or removed (new return in the start month), and the Retorno
                ' ocorrência is moved to match.
                If _AcaoRealizada.Alteracao Then
                    'pega mes de início do afastamento e verifica se ele está entre as alterações de retorno - ou seja, teve alteração só no mês, mas não no ano
                    Dim dtmMesInicioAfastamento As Date
                    Dim dtmMesRetorno As Date
                    Dim dtmMesOriginalRetorno As Date
                    Dim blnMesInicialIgualAlgumRetorno As Boolean
                    Dim blnExcluirMovFunc, blnInserirMovFunc As Boolean

                    'verifica se o mês de retorno original é o mesmo do retorno novo, alterando ano
                    dtmMesInicioAfastamento = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataIni_LF)
                    dtmMesRetorno = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataRet_LF)
                    dtmMesOriginalRetorno = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFuncOriginal.DataRet_LF)
                    ' Example with start 10/01/2011: old return 20/01/2011 and new return
                    ' 15/03/2011 make this True, and since the old return month is the start
                    ' month, blnExcluirMovFunc is set. The reverse edit sets blnInserirMovFunc
                    ' instead.
                    blnMesInicialIgualAlgumRetorno = dtmMesInicioAfastamento = dtmMesOriginalRetorno Or dtmMesInicioAfastamento = dtmMesRetorno
                    blnExcluirMovFunc = False
                    blnInserirMovFunc = False

                    If blnMesInicialIgualAlgumRetorno Then
                        ' When both return months are equal, e.g. only the day changed inside the
                        ' start month, neither flag is set. Only the start movement and its
                        ' ocorrência text are then rewritten below.
                        If dtmMesOriginalRetorno <> dtmMesRetorno Then
                            'caso tenha ocorrido caso de apenas mudança de ano, caso de verdade de retorno se alternar entre uma alterações, somente
                            'NOVO DIA DE RETORNO
                            '01/01/2011
                            '01/01/2013
                            'REGRESSO AO DIA ANTIGO DE RETORNO
                            '01/01/2013
                            '01/01/2011

                            If dtmMesOriginalRetorno = dtmMesInicioAfastamento Then
                                blnExcluirMovFunc = True
                            Else
                                blnInserirMovFunc = True
                            End If
                        End If

                        If blnExcluirMovFunc Then
                            'exclusão anterior - somente se passar nas duas condições para alteração
                            infoMovFunc = New Repositorio.MovFuncInfo
                            ' The old return was in the start month, so the Retorno ocorrência is
                            ' removed from the start movement. A new return-month movement is then
                            ' created with its MovFuncLic link and a fresh Retorno ocorrência.
                            infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovInicioAfastamento, intMesdeInicio, False, 170)
                            ExcluiOcorrenciaAfastamento(infoLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)
                            infoMovFunc = Nothing

                            'inserção do FIM de afastamento no mês novo
                            infoMovFunc = New Repositorio.MovFuncInfo
                            infoMovFuncLic = New Repositorio.MovFuncLicInfo

                            intNumMovNovo = RetornaProximoNumero(infoLicFunc.NumCapRH_LF)
                            infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovNovo, intFimDeMes, False, 170)
                            infoMovFunc.MesMov_MovF = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataRet_LF)
                            InserirMovFunc(infoMovFunc)
                            infoMovFuncLic = MontaInfoMovFuncLic(infoLicFunc, infoMovFunc)
                            InserirMovFuncLic(infoMovFuncLic)
                            InserirOcorrenciaAfastamento(infoLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)
                            infoMovFunc = Nothing
                            infoMovFuncLic = Nothing

                        End If

                        If blnInserirMovFunc Then
                            infoMovFunc = New Repositorio.MovFuncInfo
                            infoMovFuncLic = New Repositorio.MovFuncLicInfo

                            ' The return now falls in the start month. The old separate return
                            ' movement, dated by the original return month, is deleted with its
                            ' ocorrência and link, and the Retorno ocorrência is recreated on the
                            ' start movement.
                            infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovFimAfastamento, intFimDeMes, False, 170)
                            infoMovFunc.MesMov_MovF = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFuncOriginal.DataRet_LF)

                            infoMovFuncLic = MontaInfoMovFuncLic(infoLicFunc, infoMovFunc)

                            ExcluiOcorrenciaAfastamento(infoLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)
                            ExcluiMovFuncLic(infoMovFuncLic)
                            ExcluirMovFunc(infoMovFunc)

                            infoMovFunc = Nothing
                            infoMovFuncLic = Nothing

                            infoMovFunc = New Repositorio.MovFuncInfo

                            infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovInicioAfastamento, intMesdeInicio, False, 170)
                            InserirOcorrenciaAfastamento(infoLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)

                            infoMovFunc = Nothing
                        End If

                        infoMovFunc = New Repositorio.MovFuncInfo
                        ' In every same-start-month case, the start movement is rewritten
                        ' afterwards so its day count matches the new dates.
                        infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovInicioAfastamento, intMesdeInicio, False, 170)
                        AlteraMovFunc(infoMovFunc)
                        infoMovFunc = Nothing
                    End If

                    'caso data de início não seja a mesma das duas datas de fim
                    If Not blnExcluirMovFunc And Not blnInserirMovFunc Then
                        ' When no ocorrência was moved, the Retorno ocorrência found on the start
                        ' movement has its description refreshed with the new return date.
                        AlteraOcorrenciaAfastamento(infoLicFunc, intNumMovInicioAfastamento, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)
                    End If

                    ' When the start month differs from both return months, the existing return
                    ' movement is re-dated to the new return month with the return-month count,
                    ' and its ocorrência text is refreshed.
                    If dtmMesInicioAfastamento <> dtmMesOriginalRetorno And dtmMesInicioAfastamento <> dtmMesRetorno Then
                        'caso mês de início não seja igual as duas datas, então não realiza a troca de movimentação
                        infoMovFunc = New Repositorio.MovFuncInfo
                        infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovFimAfastamento, intFimDeMes, False, 170)
                        infoMovFunc.MesMov_MovF = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataRet_LF)
                        AlteraMovFunc(infoMovFunc)
                        AlteraOcorrenciaAfastamento(infoLicFunc, infoMovFunc.Num_MovF, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)
                        infoMovFunc = Nothing
                    End If
                End If

                'exclusão do registro de movimentação de fim de afastamento
                If _AcaoRealizada.Exclusao Then
                    ' Removing the return date. If a separate return movement exists, it is
                    ' deleted together with its Retorno ocorrência and MovFuncLic link. If not,
                    ' the return shared the start month, so the start movement is rewritten and
                    ' the Retorno ocorrência removed from it.
                    infoMovFunc = New Repositorio.MovFuncInfo
                    infoMovFuncLic = New Repositorio.MovFuncLicInfo

                    'se possuir movimentação referente ao FIM do afastamento, deleta
                    If intNumMovFimAfastamento > 0 Then
                        'cria objeto info repositório MovFunc com dados de info de afastamento (infoLicFunc) e quantidade de dias não trabalhados para FK
                        infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovFimAfastamento, intFimDeMes, False, 170)
                        ' The info is dated with the original return month so it describes the row
                        ' as stored; the deletes themselves address it by key.
                        infoMovFunc.MesMov_MovF = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFuncOriginal.DataRet_LF)

                        infoMovFuncLic = MontaInfoMovFuncLic(infoLicFunc, infoMovFunc)

                        'excluí ocorrências do dia
                        ExcluiOcorrenciaAfastamento(infoLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)
                        ExcluiMovFuncLic(infoMovFuncLic)
                        ExcluirMovFunc(infoMovFunc)
                    Else
                        infoMovFunc = MontaInfoMovFunc(infoLicFunc, intNumMovInicioAfastamento, intMesdeInicio, False, 170)
                        AlteraMovFunc(infoMovFunc)
                        ExcluiOcorrenciaAfastamento(infoLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.Retorno, strUsuarioLogado)
                    End If

                    infoMovFunc = Nothing
                    infoMovFuncLic = Nothing
                End If
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Deletes afastamento movements that fall outside the new dates. It walks the MovFuncLic rows
    ''' from the second one on, because the first row, the earliest month, is the start movement the
    ''' caller keeps. A row is deleted only if its MovFunc exists and has no FichaMovFunc link, so
    ''' movements carrying an ocorrência survive. With one row or none, nothing happens.
    ''' </summary>
    Private Sub VerificaNecessidadeExclusaoMovFunc(ByVal repMovFuncLic As Repositorio.MovFuncLic, ByVal infoLicFunc As Repositorio.LicFuncInfo, tipoAcao As TipoAcao)
        Dim repMovFunc As Repositorio.MovFunc
        Dim repFichaMovFunc As Repositorio.FichaMovFunc
        Dim infoMovFunc As Repositorio.MovFuncInfo
        Dim infoMovFuncLic As Repositorio.MovFuncLicInfo

        Try

            repMovFunc = New Repositorio.MovFunc
            repFichaMovFunc = New Repositorio.FichaMovFunc
            infoMovFunc = New Repositorio.MovFuncInfo
            infoMovFuncLic = New Repositorio.MovFuncLicInfo

            If repMovFuncLic.RowCount > 1 Then

                ' GravaMovimentacaoAfastamento already walked this same result set, so the cursor
                ' is rewound before the first row is skipped.
                repMovFuncLic.DefaultView.MoveFirst()
                'avança um registro porque o primeiro não é anterior ao que se que excluir
                repMovFuncLic.MoveNext()

                For intIncremento As Integer = 1 To repMovFuncLic.RowCount - 1
                    Dim realizaExclusao As Boolean = False

                    repMovFunc = ConsultarMovFuncPorChave(repMovFuncLic.NumCapRH_Mfl, repMovFuncLic.NumMovF_Mfl)
                    repFichaMovFunc = ConsultaFichaMovFuncPorFuncEMovimentacao(repMovFuncLic.NumCapRH_Mfl, repMovFuncLic.NumMovF_Mfl)

                    'para ser excluido precisa possuir movfunc e não possuir ficha movfunc
                    If repMovFunc.RowCount > 0 And repFichaMovFunc.RowCount = 0 Then
                        Select Case tipoAcao
                            ' Example: a new start of 15/04 gives 01/04, so linked movements dated
                            ' 01/03 or 01/04 are deleted and 01/05 is kept.
                            Case TipoAcao.DataInicioAfastamento
                                'se mes do movimento for menor que mes do inicio do afastamento, significa que nova data começa após movimentação mensal que era para existir,
                                'e assim é necessário excluir-se
                                If repMovFunc.MesMov_MovF <= RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataIni_LF) Then realizaExclusao = True

                            ' Example: a new return of 10/06 gives 01/06, so linked movements
                            ' dated 01/06 or 01/07 are deleted and 01/05 is kept.
                            Case TipoAcao.DataRetornoAfastamento
                                'se mes do movimento for menor que mes do inicio do afastamento, significa que nova data começa após movimentação mensal que era para existir,
                                'e assim é necessário excluir-se
                                If repMovFunc.MesMov_MovF >= RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoLicFunc.DataRet_LF) Then realizaExclusao = True
                        End Select

                        If realizaExclusao Then
                            infoMovFunc = repMovFunc.GetInfoData

                            infoMovFuncLic = MontaInfoMovFuncLic(infoLicFunc, infoMovFunc)

                            ' The link is deleted before the movement, the same order
                            ' ExcluindoMovimentacaoAfastamento uses.
                            ExcluiMovFuncLic(infoMovFuncLic)
                            ExcluirMovFunc(infoMovFunc)
                        End If
                    End If

                    repMovFuncLic.MoveNext()
                Next

            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Entry point for maternity-leave movements. A new record is generated directly. An edited
    ''' record is regenerated only when its start or return date changed. Existing movements, links
    ''' and ocorrências are then deleted first, keeping the afastamento itself, and generation runs
    ''' only if that deletion passed its validations. A blocked deletion is not reported: Sucesso is
    ''' True whenever no exception occurs.
    ''' </summary>
    Public Function GravaMovimentacaoAfastamentoLicMaternidade(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal blnNovoRegistro As Boolean, ByVal olicFuncOriginal As Repositorio.LicFuncInfo, ByVal bytMesComercial As Byte, ByVal bytMesComercialFev As Byte, ByVal strUsuarioLogado As String) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim resultadoExclusao As New ResultadoExecucao

            resultado.Sucesso = False

            If blnNovoRegistro Then
                'Novo registro - Gravar
                GravandoMovimentacaoAfastamentoLicMaternidade(oLicFunc, strUsuarioLogado, bytMesComercial, bytMesComercialFev)
            Else
                'Alteração - Excluir movimentação e gravar de novo
                If oLicFunc.GetValueColumn("DataIni_LF") <> olicFuncOriginal.GetValueColumn("DataIni_LF") Or oLicFunc.GetValueColumn("DataRet_LF") <> olicFuncOriginal.GetValueColumn("DataRet_LF") Then
                    'Alteração - Variável resultado é somente para pegar a msg de erro e não exibir - Se alguma validação de alteração que impeça, irá sair da gravação automática
                    If ExcluindoMovimentacaoAfastamento(oLicFunc, strUsuarioLogado, False).Sucesso Then
                        GravandoMovimentacaoAfastamentoLicMaternidade(oLicFunc, strUsuarioLogado, bytMesComercial, bytMesComercialFev)
                    End If
                End If
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides whether maternity months also get an insalubridade movement, and with what quantity.
    ''' Only employees with a sindicato are considered. The event code is read from the general
    ''' configuration under a key that includes the sindicato code, with "226" as the default the
    ''' call supplies. A FixaFunc entry for that event wins; otherwise a type-2 MovFunc in the
    ''' leave's start month is used. Quantidade receives the stored converted quantity and is left
    ''' untouched when the result is False.
    ''' </summary>
    Private Function VerificaSeGravaInsalubridadeLicencaMaternidade(ByVal NumCapRH As Integer, ByVal DataInicioLicenca As Date, ByRef Quantidade As Double) As Boolean
        Try
            Dim oGerCapacitacao As New GerCapacitacao
            Dim repCapacitacaoRH As New Repositorio.CapacitacaoRH
            Dim ger As New GerConfiguracoesUAU
            Dim NumEvento As String
            Dim infoFixaFunc As New Repositorio.FixaFunc
            Dim ogerFixaFunc As New GerFixaFunc
            Dim ogerMovFunc As GerMovFunc
            Dim repMovFunc As New Repositorio.MovFunc
            Dim lngSucesso As Boolean

            ogerMovFunc = New GerMovFunc
            NumEvento = CType(0, String)
            lngSucesso = False

            'consultar campo Médico Sindicato, se tem marcação, verificar se o evento cadastro no sindicato (nome evento InsalubridadeSindicato) está lançado na mov. mensal ou fixa
            repCapacitacaoRH = oGerCapacitacao.ConsultarCapacitacaoRHPelaChave(NumCapRH)

            If repCapacitacaoRH.RowCount > 0 Then
                If repCapacitacaoRH.CodPesSind_CapRh > 0 Then
                    NumEvento = ger.ConsultarConfigGerais("EventoSindicato", "InsalubridadeSindicato_" & repCapacitacaoRH.CodPesSind_CapRh, "226")
                    infoFixaFunc = ogerFixaFunc.ConsultarFixaFuncPorChave(CInt(NumEvento), NumCapRH)

                    If infoFixaFunc.RowCount > 0 Then
                        lngSucesso = True
                        Quantidade = infoFixaFunc.QtdeReal_FF
                    Else
                        ' The start date is reduced to month-and-year text and parsed back, so the
                        ' lookup uses a month-level date rather than the day the leave began.
                        repMovFunc = ogerMovFunc.ConsultarMovFuncPorProventoEData(NumCapRH, CInt(NumEvento), CDate(Format(DataInicioLicenca, "MM/yyyy")), 2)
                        If repMovFunc.RowCount > 0 Then
                            lngSucesso = True
                            Quantidade = repMovFunc.QtdeReal_MovF
                        End If
                    End If
                End If
            End If

            Return lngSucesso

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same sindicato precondition as VerificaSeGravaInsalubridadeLicencaMaternidade, but the event
    ''' code comes from GetEventosFixos(26). Only the MovFunc of the start month is consulted, never
    ''' FixaFunc, and Quantidade receives its converted quantity when found.
    ''' </summary>
    Public Function VerificaSeCalculaInsalubridadeLicencaMaternidadeRescisaoOu13(ByVal NumCapRH As Integer, ByVal DataInicioLicenca As Date, ByRef Quantidade As Double) As Boolean
        Try
            Dim oGerCapacitacao As New GerCapacitacao
            Dim repCapacitacaoRH As New Repositorio.CapacitacaoRH
            Dim NumEvento As String
            Dim ogerMovFunc As New GerMovFunc
            Dim repMovFunc As New Repositorio.MovFunc
            Dim oGerProventoDesconto As New GerProventoDesconto
            Dim lngSucesso As Boolean

            NumEvento = CType(0, String)
            lngSucesso = False

            'consultar campo Médico Sindicato
            repCapacitacaoRH = oGerCapacitacao.ConsultarCapacitacaoRHPelaChave(NumCapRH)

            If repCapacitacaoRH.RowCount > 0 Then
                If repCapacitacaoRH.CodPesSind_CapRh > 0 Then
                    NumEvento = oGerProventoDesconto.GetEventosFixos(26)
                    repMovFunc = ogerMovFunc.ConsultarMovFuncPorProventoEData(NumCapRH, CInt(NumEvento), CDate(Format(DataInicioLicenca, "MM/yyyy")), 2)
                    If repMovFunc.RowCount > 0 Then
                        lngSucesso = True
                        Quantidade = repMovFunc.QtdeReal_MovF
                    End If
                End If
            End If

            Return lngSucesso
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Generates every month's movements for a maternity leave, starting from the first free
    ''' movement number. The month count is the number of calendar months touched, e.g. 10/03 to
    ''' 20/05 gives 2 + 1 = 3. For each month, PreparaInfoMovAfastamentoLicMatMesAMes returns one to
    ''' three movements, each inserted with its MovFuncLic link. The number advances by exactly that
    ''' count, so numbers stay consecutive. Finally one LicencaMaternidade and one Retorno
    ''' ocorrência are inserted.
    ''' </summary>
    Private Sub GravandoMovimentacaoAfastamentoLicMaternidade(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal UsuarioLogado As String, ByVal MesComercial As Byte, ByVal MesComercialFev As Byte)
        Try
            Dim NumMov As Integer
            Dim QtdeMesesAfas, Contador As Integer
            Dim infoMovFuncLic As New Repositorio.MovFuncLicInfo
            Dim lstMovFunc As New List(Of Repositorio.MovFuncInfo)
            Dim infoMovFunc As New Repositorio.MovFuncInfo
            Dim ger As New GerCapacitacao
            Dim repCapacitacaoRH As New Repositorio.CapacitacaoRH
            Dim ogerConfig As New GerConfiguracoesUAU
            Dim infoFixaFunc As New Repositorio.FixaFunc
            Dim ogerFixaFunc As New GerFixaFunc
            Dim oGerMotivoLic As New GerMotivoLic
            Dim repMotivoLic As New Repositorio.MotivoLic
            Dim GravaProventoInsalubridade As Boolean
            Dim Quantidade As Double

            NumMov = RetornaProximoNumero(oLicFunc.NumCapRH_LF)

            QtdeMesesAfas = DateDiff(DateInterval.Month, oLicFunc.DataIni_LF, oLicFunc.DataRet_LF) + 1

            ' Only the number is set on this info; it is the first generated movement, and both
            ' ocorrências below are linked to it.
            infoMovFunc.Num_MovF = NumMov

            repMotivoLic = oGerMotivoLic.ConsultarMotivoLicPorChave(oLicFunc.NumMot_LF)

            ' The insalubridade check runs only for the two maternity reasons listed. For any
            ' other reason the flag stays False and Quantidade stays 0.
            If repMotivoLic.Num_MotL = EnumMotivoAfastamento.LicencaMaternidadeSEFIP.Codigo OrElse repMotivoLic.Num_MotL = EnumMotivoAfastamento.LicencaMaternidadeProrrogAtencipAtestadoSEFIP.Codigo Then
                'Verificar se tem lançamento de insalubridade Motorista para grava junto
                GravaProventoInsalubridade = VerificaSeGravaInsalubridadeLicencaMaternidade(oLicFunc.NumCapRH_LF, oLicFunc.DataIni_LF, Quantidade)
            End If
            'Usar temporaria para guardar Qtde de dias referentes ao mês
            For Contador = 1 To QtdeMesesAfas
                lstMovFunc = PreparaInfoMovAfastamentoLicMatMesAMes(oLicFunc, QtdeMesesAfas, Contador, MesComercial, MesComercialFev, NumMov, GravaProventoInsalubridade, Quantidade, repMotivoLic)
                'necessário for para inserir tanto parcial (mesInicio e mesFim) como mes entre parcial
                For Each item In lstMovFunc
                    'Passar Qtde de dias referentes ao mês
                    InserirMovFunc(item)
                    infoMovFuncLic = MontaInfoMovFuncLic(oLicFunc, item)
                    InserirMovFuncLic(infoMovFuncLic)
                Next

                ' The advance matches the list size: 1 for the 60-day extension reason, otherwise
                ' 2, or 3 with insalubridade. Example: first number 40 over three months without
                ' insalubridade uses 40 and 41, then 42 and 43, then 44 and 45.
                If repMotivoLic.Num_MotL <> EnumMotivoAfastamento.LicencaMaternidadeProrrogacao60DiasSEFIP.Codigo Then
                    If GravaProventoInsalubridade Then
                        NumMov = NumMov + 3
                    Else
                        NumMov = NumMov + 2
                    End If
                Else
                    NumMov = NumMov + 1
                End If
            Next

            InserirOcorrenciaAfastamento(oLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.LicencaMaternidade, UsuarioLogado)
            InserirOcorrenciaAfastamento(oLicFunc, infoMovFunc, Enumeradores.TipoOcorrencia.Retorno, UsuarioLogado)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function ExcluindoMovimentacaoAfastamento(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal strUsuarioLogado As String, Optional ByVal blnExcluiLicFunc As Boolean = True) As ResultadoExecucao
        ' Removes everything an afastamento generated. Two validations can stop it before any
        ' delete: the afastamento's linked-data check, and, when a vacation-acquisition loss
        ' exists for it, the applied-loss check. Either failure returns its message with Sucesso
        ' False. Otherwise, for each MovFuncLic row, it deletes every FichaMovFunc link and its
        ' FichaFunc ocorrência, then the MovFuncLic link, then the MovFunc. Last, the afastamento
        ' itself is deleted when blnExcluiLicFunc is True, the default.
        Dim ogerlicFunc As New GerLicFunc
        Dim contFichaMovFunc, contMovFunc As Integer
        Dim infoFichaMovFunc As New Repositorio.FichaMovFuncInfo
        Dim infoFichaFunc As New Repositorio.FichaFuncInfo
        Dim infoMovFunc As New Repositorio.MovFuncInfo
        Dim infoMovFuncLic As New Repositorio.MovFuncLicInfo
        Dim resultado As New ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim repMovFuncLic As New Repositorio.MovFuncLic
        Dim repFichaMovFunc As New Repositorio.FichaMovFunc
        Dim repFichaFunc As New Repositorio.FichaFunc
        Dim infoLicFuncPerdaAqFerias As New Repositorio.LicFuncPerdaAqFeriasInfo
        Dim repLicFuncPerdaAqFerias As New Repositorio.LicFuncPerdaAqFerias
        Dim oGerComFolha As New GerCalculoFolha
        Dim objGerCapacitacao As New GerCapacitacao

        Try
            resultado.Sucesso = False

            resultadoValidacao = ogerlicFunc.ValidaDadosAfastamentoVinculado(oLicFunc, True)

            If Not resultadoValidacao.Sucesso Then
                resultado.Sucesso = False
                resultado.Mensagem = resultadoValidacao.Mensagem
                Return resultado
            End If

            'Verificando se tem perda de ferias
            infoLicFuncPerdaAqFerias.NumCapRH_LfPAqF = oLicFunc.NumCapRH_LF
            infoLicFuncPerdaAqFerias.NumLF_LfPAqF = oLicFunc.Num_LF
            infoLicFuncPerdaAqFerias.NumMot_LfPAqF = oLicFunc.NumMot_LF

            If oGerComFolha.RetornarLicFuncPerdaAqFeriasPorAfastamento(infoLicFuncPerdaAqFerias).RowCount > 0 Then
                resultadoValidacao = ogerlicFunc.ValidaPerdaDeFeriasEfetivada(oLicFunc, Nothing, strUsuarioLogado, True)

                If Not resultadoValidacao.Sucesso Then
                    resultado.Sucesso = False
                    resultado.Mensagem = resultadoValidacao.Mensagem
                    Return resultado
                End If
            End If

            repMovFuncLic = ConsultaMovLicFuncPorFuncLicenca(oLicFunc.NumCapRH_LF, oLicFunc.Num_LF, oLicFunc.NumMot_LF)

            For contMovFunc = 0 To repMovFuncLic.RowCount - 1

                'carrega repFichaMovFunc pela primary key
                repFichaMovFunc = ConsultaFichaMovFuncPorFuncEMovimentacao(repMovFuncLic.NumCapRH_Mfl, repMovFuncLic.NumMovF_Mfl)

                'ajuste para excluir todas ocorrências vinculadas
                For contFichaMovFunc = 0 To repFichaMovFunc.RowCount - 1
                    'carrega repFichaFunc pela primary key
                    repFichaFunc = objGerCapacitacao.ConsultaFichaFuncPorChave(repFichaMovFunc.NumCapRH_FicMov, repFichaMovFunc.NumToc_FicMov, repFichaMovFunc.NumFicha_FicMov)

                    'exclui ligação movfunc ficha
                    infoFichaMovFunc.NumCapRH_FicMov = repFichaMovFunc.NumCapRH_FicMov
                    ' Each link is deleted before its ocorrência, and all of them before the
                    ' MovFunc, so children always go before their parents.
                    infoFichaMovFunc.NumFicha_FicMov = repFichaMovFunc.NumFicha_FicMov
                    infoFichaMovFunc.NumMov_FicMov = repFichaMovFunc.NumMov_FicMov
                    infoFichaMovFunc.NumToc_FicMov = repFichaMovFunc.NumToc_FicMov

                    ExcluirFichaMovFunc(infoFichaMovFunc)

                    infoFichaFunc.NumCapRH_FFunc = repFichaFunc.NumCapRH_FFunc
                    infoFichaFunc.NumTOc_FFunc = repFichaFunc.NumTOc_FFunc
                    infoFichaFunc.Num_FFunc = repFichaFunc.Num_FFunc

                    objGerCapacitacao.ExcluiFichaFunc(infoFichaFunc)
                    repFichaMovFunc.MoveNext()
                Next

                'excluí ligação movfunc movfunclic
                infoMovFuncLic.NumCapRH_Mfl = repMovFuncLic.NumCapRH_Mfl
                infoMovFuncLic.NumLF_Mfl = repMovFuncLic.NumLF_Mfl
                infoMovFuncLic.NumMot_Mfl = repMovFuncLic.NumMot_Mfl
                infoMovFuncLic.NumMovF_Mfl = repMovFuncLic.NumMovF_Mfl
                ExcluiMovFuncLic(infoMovFuncLic)

                'exclui movimentação
                infoMovFunc.NumCapRH_MovF = repMovFuncLic.NumCapRH_Mfl
                infoMovFunc.Num_MovF = repMovFuncLic.NumMovF_Mfl
                ExcluirMovFunc(infoMovFunc)

                repMovFuncLic.MoveNext()

            Next contMovFunc

            'excluí registro de afastamento
            If blnExcluiLicFunc Then
                ' GravaMovimentacaoAfastamentoLicMaternidade passes False here, keeping the
                ' afastamento while its movements are regenerated.
                ogerlicFunc.ExcluirAfastamento(oLicFunc)
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Builds the movements of month intContador (1-based) of a maternity leave, each dated by the
    ''' start month shifted by intContador-1. The 60-day extension reason gets one movement with the
    ''' SalarioMaternidadeEmpCidada rubrica. Other reasons get the DiasSalarioMaternidade and
    ''' SalarioMaternidadeINSS rubricas, plus rubrica 133 with the insalubridade quantity when
    ''' requested, numbered intNumMov, +1 and +2. Day counts depend on the month's position and on
    ''' the commercial-month settings.
    ''' </summary>
    Private Function PreparaInfoMovAfastamentoLicMatMesAMes(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal intQtdeMesesAfas As Integer, ByVal intContador As Integer, ByVal bytMesComercial As Byte, ByVal bytMesComerFevereiro As Byte, ByVal intNumMov As Integer, ByVal GravaProventoInsalubridade As Boolean, ByVal Quantidade As Double, ByVal repMotL As Repositorio.MotivoLic) As List(Of Repositorio.MovFuncInfo)
        Try
            Dim infoMovFunc As New Repositorio.MovFuncInfo
            Dim intQuantidadeDiasMes, intQuantidadeMesLancamento As Integer
            Dim lstMovFunc As New List(Of Repositorio.MovFuncInfo)
            Dim oenumProventoDesconto As New EnProventoDesconto


            'PEGAR A CADA MES O CONTEXTO DE GRAVAÇÃO DE DIAS COMERCIAS INCLUSIVE O MES DE FEVEREIRO.

            intQuantidadeDiasMes = QuantosDiasTemOMes(DateAdd(DateInterval.Month, intContador - 1, oLicFunc.DataIni_LF))

            ' Case order matters. A one-month leave has intContador = 1 = intQtdeMesesAfas and is
            ' handled by Case 1, which then counts start to return inclusive; e.g. 05/03 to 20/03
            ' gives 16.
            Select Case intContador
                Case 1
                    If String.Format("{0:MM-yyyy}", oLicFunc.DataIni_LF) = String.Format("{0:MM-yyyy}", oLicFunc.DataRet_LF) Then
                        'Caso inicie e termine no mesmo mês
                        intQuantidadeMesLancamento = DateDiff(DateInterval.Day, oLicFunc.DataIni_LF, oLicFunc.DataRet_LF) + 1
                    ElseIf (Month(oLicFunc.DataIni_LF) = 2 And bytMesComerFevereiro = 1) Or (bytMesComercial = 1 And Not Month(oLicFunc.DataIni_LF) = 2) Then
                        ' First month of a longer leave. With commercial months
                        ' (bytMesComerFevereiro for February, bytMesComercial for other months),
                        ' days run to a notional day 30, so a start on 10/03 gives 30 - 10 + 1 =
                        ' 21. Otherwise they run to the real month end, 31 - 10 + 1 = 22 for
                        ' March. A start on 31/03 under commercial months gives 0.
                        intQuantidadeMesLancamento = 30 - DatePart(DateInterval.Day, oLicFunc.DataIni_LF) + 1
                    Else
                        intQuantidadeMesLancamento = DateDiff(DateInterval.Day, oLicFunc.DataIni_LF, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, oLicFunc.DataIni_LF)) + 1
                    End If

                Case intQtdeMesesAfas
                    ' The last month counts up to the return day itself, e.g. a return on 20/05
                    ' gives 20. A return on day 31 is capped at 30 when bytMesComercial is 1; the
                    ' February setting is not consulted here.
                    intQuantidadeMesLancamento = Day(oLicFunc.DataRet_LF)
                    If intQuantidadeMesLancamento > 30 And bytMesComercial = 1 Then
                        intQuantidadeMesLancamento = 30
                    End If

                Case Else
                    ' Whole months in between take 30 when bytMesComercial is 1, or the real
                    ' length of that calendar month from QuantosDiasTemOMes otherwise.
                    If bytMesComercial = 1 Then
                        intQuantidadeMesLancamento = 30
                    Else
                        intQuantidadeMesLancamento = intQuantidadeDiasMes
                    End If

            End Select

            If repMotL.Num_MotL = EnumMotivoAfastamento.LicencaMaternidadeProrrogacao60DiasSEFIP.Codigo Then
                infoMovFunc = MontaInfoMovFunc(oLicFunc, intNumMov, intQuantidadeMesLancamento, True, oenumProventoDesconto.SalarioMaternidadeEmpCidada.Codigo)

                infoMovFunc.MesMov_MovF = DateAdd(DateInterval.Month, intContador - 1, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oLicFunc.DataIni_LF))

                lstMovFunc.Add(infoMovFunc)
            Else
                infoMovFunc = MontaInfoMovFunc(oLicFunc, intNumMov, intQuantidadeMesLancamento, True, oenumProventoDesconto.DiasSalarioMaternidade.Codigo)

                infoMovFunc.MesMov_MovF = DateAdd(DateInterval.Month, intContador - 1, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oLicFunc.DataIni_LF))

                lstMovFunc.Add(infoMovFunc)

                'INSERIDO SALARIO-MATERNIDADE(INSS)
                infoMovFunc = MontaInfoMovFunc(oLicFunc, intNumMov + 1, intQuantidadeMesLancamento, True, oenumProventoDesconto.SalarioMaternidadeINSS.Codigo)

                infoMovFunc.MesMov_MovF = DateAdd(DateInterval.Month, intContador - 1, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oLicFunc.DataIni_LF))

                'Adicina a Infomovfunc Salario Maternidade com o valor em Qtde.
                lstMovFunc.Add(infoMovFunc)

                'INSERIDO INSALUBRIDADE CASO TEM FUNCIONARIO
                If GravaProventoInsalubridade Then

                    ' The insalubridade quantity comes from
                    ' VerificaSeGravaInsalubridadeLicencaMaternidade and is the same every month,
                    ' not prorated by days.
                    infoMovFunc = MontaInfoMovFunc(oLicFunc, intNumMov + 2, Quantidade, True, 133) '133	INSALUBRIDADE
                    infoMovFunc.MesMov_MovF = DateAdd(DateInterval.Month, intContador - 1, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oLicFunc.DataIni_LF))
                    lstMovFunc.Add(infoMovFunc)

                End If

            End If

            Return lstMovFunc

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Creates a FichaFunc ocorrência for the afastamento and links it to the given movement. The
    ''' reason is loaded for the description, the next ocorrência number is taken per employee and
    ''' type, and the ocorrência is inserted. A FichaMovFunc row then joins it to oMovFunc.Num_MovF,
    ''' the only field of oMovFunc that is used.
    ''' </summary>
    Private Sub InserirOcorrenciaAfastamento(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal oMovFunc As Repositorio.MovFuncInfo, ByVal bytTipoOcorrencia As Byte, ByVal strUsuarioLogado As String)

        Try
            Dim strDescOcorrencia As String
            Dim repMotivoLic As New Repositorio.MotivoLic
            Dim objConfigMotivoLic As New GerMotivoLic
            Dim NumOcorrencia As Integer
            Dim info As New Repositorio.FichaFuncInfo
            Dim infoMovFuncLic As New Repositorio.FichaMovFuncInfo
            Dim oGerCapacitacao As New GerCapacitacao

            repMotivoLic = objConfigMotivoLic.ConsultarMotivoLicPorChave(oLicFunc.NumMot_LF)

            strDescOcorrencia = PreencheDescricaoOcorrencia(bytTipoOcorrencia, oLicFunc, repMotivoLic)

            'OCORRENCIA
            NumOcorrencia = oGerCapacitacao.RetornaProximoNumeroFichaFunc(oLicFunc.NumCapRH_LF, bytTipoOcorrencia)

            info = oGerCapacitacao.MontaInfoFichaFunc(oLicFunc, NumOcorrencia, bytTipoOcorrencia, strUsuarioLogado, strDescOcorrencia)

            oGerCapacitacao.InserirFichaFunc(info)

            'FICHA MOVFUNC
            infoMovFuncLic = MontaInfoFichaMovFunc(info, oMovFunc)

            GravaFichaMovFunc(infoMovFuncLic)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the description of the ocorrência of the given type linked to the movement. The
    ''' ocorrência number is found through FichaMovFunc; when no link exists it is 0, and that
    ''' number is what is passed on to the alteration.
    ''' </summary>
    Private Sub AlteraOcorrenciaAfastamento(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal Num_MovF As Integer, ByVal bytTipoOcorrencia As Byte, ByVal strUsuarioLogado As String)

        Try
            Dim strDescOcorrencia As String
            Dim repMotivoLic As New Repositorio.MotivoLic
            Dim objConfigMotivoLic As New GerMotivoLic
            Dim NumOcorrencia As Integer
            Dim info As New Repositorio.FichaFuncInfo
            Dim oGerCapacitacao As New GerCapacitacao

            repMotivoLic = objConfigMotivoLic.ConsultarMotivoLicPorChave(oLicFunc.NumMot_LF)

            strDescOcorrencia = PreencheDescricaoOcorrencia(bytTipoOcorrencia, oLicFunc, repMotivoLic)

            'OCORRENCIA
            NumOcorrencia = RetornaNumeroFichaMovFuncPorOcorrencia(oLicFunc.NumCapRH_LF, Num_MovF, bytTipoOcorrencia)

            info = oGerCapacitacao.MontaInfoFichaFunc(oLicFunc, NumOcorrencia, bytTipoOcorrencia, strUsuarioLogado, strDescOcorrencia)
            'Alterando as ocorrências.
            oGerCapacitacao.AlteraFichaFunc(info)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes the ocorrência of the given type linked to oMovFunc: first the FichaMovFunc link,
    ''' then the FichaFunc row, both addressed by the number found through the link. The empty
    ''' description and the user only fill the info that serves as the key.
    ''' </summary>
    Private Sub ExcluiOcorrenciaAfastamento(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal oMovFunc As Repositorio.MovFuncInfo, ByVal bytTipoOcorrencia As Byte, ByVal strUsuarioLogado As String)

        Try
            Dim NumOcorrencia As Integer
            Dim info As New Repositorio.FichaFuncInfo
            Dim infoMovFuncLic As New Repositorio.FichaMovFuncInfo
            Dim repMovFunc As New Repositorio.MovFunc
            Dim oGerCapacitacao As New GerCapacitacao

            'OCORRENCIA
            NumOcorrencia = RetornaNumeroFichaMovFuncPorOcorrencia(oLicFunc.NumCapRH_LF, oMovFunc.Num_MovF, bytTipoOcorrencia)

            info = oGerCapacitacao.MontaInfoFichaFunc(oLicFunc, NumOcorrencia, bytTipoOcorrencia, strUsuarioLogado, "")

            'FICHA MOVFUNC
            infoMovFuncLic = MontaInfoFichaMovFunc(info, oMovFunc)

            ExcluirFichaMovFunc(infoMovFuncLic)

            oGerCapacitacao.ExcluiFichaFunc(info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Link key: the afastamento identity (employee, number, reason) plus the movement number. The
    ''' employee comes from the afastamento, not from oMovFunc.
    ''' </summary>
    Private Function MontaInfoMovFuncLic(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal oMovFunc As Repositorio.MovFuncInfo) As Repositorio.MovFuncLicInfo

        Dim infoMovFuncLic As New Repositorio.MovFuncLicInfo
        Try
            With infoMovFuncLic
                .NumCapRH_Mfl = oLicFunc.NumCapRH_LF
                .NumLF_Mfl = oLicFunc.Num_LF
                .NumMot_Mfl = oLicFunc.NumMot_LF
                .NumMovF_Mfl = oMovFunc.Num_MovF
            End With
        Catch ex As Exception
            Throw
        End Try
        Return infoMovFuncLic
    End Function

    ''' <summary>
    ''' Any type other than LicencaMaternidade produces the termination text, dated with the
    ''' return date.
    ''' </summary>
    Private Function PreencheDescricaoOcorrencia(ByVal bytTipoOcorrencia As Byte, ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal repMotivoLic As Repositorio.MotivoLic) As String
        ' FormatDateTime with ShortDate makes the date text follow the current culture, and the
        ' reason's description is appended after the date.
        Dim strDescOcorrencia As String

        Try
            If bytTipoOcorrencia = Enumeradores.TipoOcorrencia.LicencaMaternidade Then
                strDescOcorrencia = String.Format("INICIO DO AFASTAMENTO: {0} - {1}", FormatDateTime(oLicFunc.DataIni_LF, DateFormat.ShortDate), repMotivoLic.Descricao_MotL)
            Else
                bytTipoOcorrencia = Enumeradores.TipoOcorrencia.Retorno
                strDescOcorrencia = String.Format("TERMINO DO AFASTAMENTO: {0} - {1}", FormatDateTime(oLicFunc.DataRet_LF, DateFormat.ShortDate), repMotivoLic.Descricao_MotL)
            End If

        Catch ex As Exception
            Throw
        End Try

        Return strDescOcorrencia

    End Function

    ''' <summary>
    ''' Looks up an existing movement with the same employee, rubrica, month and type as oMovFunc;
    ''' its movement number is not used.
    ''' </summary>
    Private Function VerificaSeExisteAfasLancado(ByVal oMovFunc As Repositorio.MovFuncInfo) As Repositorio.MovFunc

        Try
            Return ConsultarMovFuncPorProventoEData(oMovFunc.NumCapRH_MovF, oMovFunc.CodProvDesc_MovF, oMovFunc.MesMov_MovF, oMovFunc.TipoMov_MovF)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rewrites the start-month movement with the days left after the company-paid days. Days run
    ''' from the start day to the month's end; e.g. a start on 05/04 in a 30-day month gives 26, and
    ''' with 15 company days the movement gets 11. When fewer days remain than company days, e.g. a
    ''' start on 20/04 gives 11 &lt; 15, the quantity is 0. Nothing happens without a matching
    ''' movement, and the matched row's number replaces oMovFunc's.
    ''' </summary>
    Private Sub AlteraMovMesInicioAfastamento(ByVal oMovFunc As Repositorio.MovFuncInfo, ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal intDiasDaEmpresa As Integer)

        Try

            Dim intQuantidade, intDiasDeDiferenca As Integer
            Dim repMovFunc As New Repositorio.MovFunc
            ' CODIGO PARA ALTERAR APENAS MOVFUNC DOS DIAS TRABALHADOS NO MES DE INICIO DO AFASTAMENTO
            repMovFunc = VerificaSeExisteAfasLancado(oMovFunc)

            If repMovFunc.RowCount > 0 Then
                intQuantidade = QuantosDiasTemOMes(oLicFunc.DataIni_LF)
                intQuantidade = intQuantidade - Day(oLicFunc.DataIni_LF) + 1

                intDiasDeDiferenca = 0
                If intQuantidade >= intDiasDaEmpresa Then
                    intDiasDeDiferenca = intQuantidade - intDiasDaEmpresa
                End If
                oMovFunc.Num_MovF = repMovFunc.Num_MovF

                oMovFunc.QtdeReal_MovF = intDiasDeDiferenca
                oMovFunc.Qtde_MovF = intDiasDeDiferenca

                AlteraMovFunc(oMovFunc)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' ConsultaMovLicFuncPorFuncLicenca
    ''' </summary>
    ''' <param name="intNumCapRh"></param>
    ''' <param name="intNumLic"></param>
    ''' <param name="intNumMot"></param>
    ''' <returns>Repositorio.MovFuncLic</returns>
    Public Function ConsultaMovLicFuncPorFuncLicenca(ByVal intNumCapRh As Integer, ByVal intNumLic As Integer, ByVal intNumMot As Integer) As Repositorio.MovFuncLic

        ' Loads all MovFuncLic rows of one afastamento, joined to their MovFunc so they can be
        ' ordered by movement month. Callers rely on the first row being the earliest month, the
        ' start movement.
        Dim repMovFuncLic As Repositorio.MovFuncLic

        Try
            repMovFuncLic = New Repositorio.MovFuncLic
            repMovFuncLic.Where.NumCapRH_Mfl.Value = intNumCapRh
            repMovFuncLic.Where.NumLF_Mfl.Value = intNumLic
            repMovFuncLic.Where.NumMot_Mfl.Value = intNumMot

            repMovFuncLic.Joins.Add("MovFunc")
            repMovFuncLic.Joins("MovFunc").NumCapRH_Mfl.JoinColumn = Repositorio.MovFunc.ColumnNames.NumCapRH_MovF
            repMovFuncLic.Joins("MovFunc").NumMovF_Mfl.JoinColumn = Repositorio.MovFunc.ColumnNames.Num_MovF

            repMovFuncLic.Query.AddOrderBy(Repositorio.MovFunc.ColumnNames.MesMov_MovF)
            repMovFuncLic.Query.Load("AND")

            Return repMovFuncLic
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' RetornaQuantidadeMovimentacaoMesInicioEFimAfastamento
    ''' </summary>
    ''' <param name="oLicFuncInfo"></param>
    ''' <returns>Integer()</returns>
    Private Function RetornaQuantidadeMovimentacaoMesInicioEFimAfastamento(ByVal oLicFuncInfo As Repositorio.LicFuncInfo) As Integer()

        ' Returns the non-worked days of the start and return months, as computed by
        ' RetornarDiasNaoTrabalhadosPorAfastamento_INSS. Without a return date (the zero date),
        ' the start month counts from the start to its month end. With both dates in one month, a
        ' single count covers start to return. Otherwise the start month runs to its end and the
        ' return month from its first day to the return date; e.g. 20/03 to 10/05 counts
        ' 20/03–31/03 and 01/05–10/05, and April is not counted.
        Try
            Dim intQtdeMesInicio, intQtdeMesFim As Integer
            Dim gerLicFunc As New GerLicFunc
            Dim intQuantidade(1) As Integer

            intQtdeMesInicio = 0
            intQtdeMesFim = 0

            If oLicFuncInfo.GetValueColumn("DataRet_LF") = #12:00:00 AM# Then
                'Caso não tenha data de retorno, então usa último dia do mês como parâmetro para cálculo
                intQtdeMesInicio = gerLicFunc.RetornarDiasNaoTrabalhadosPorAfastamento_INSS(oLicFuncInfo.NumCapRH_LF, oLicFuncInfo.DataIni_LF, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, oLicFuncInfo.DataIni_LF), 0, "", False, False)
            Else
                If MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oLicFuncInfo.DataRet_LF) = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oLicFuncInfo.DataIni_LF) Then
                    'ainda que data de retorno iguais, o fato da troca de dia causou uma diferença na quantidade de dias não trabalhados
                    'é necessário gravar corretamente no mesmo mês
                    intQtdeMesInicio = gerLicFunc.RetornarDiasNaoTrabalhadosPorAfastamento_INSS(oLicFuncInfo.NumCapRH_LF, oLicFuncInfo.DataIni_LF, oLicFuncInfo.DataRet_LF, 0, "", False, False)
                Else
                    'caso ainda seja meses diferentes a retirada de dias entre ambas diferenças é calculada separadamente
                    intQtdeMesInicio = gerLicFunc.RetornarDiasNaoTrabalhadosPorAfastamento_INSS(oLicFuncInfo.NumCapRH_LF, oLicFuncInfo.DataIni_LF, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, oLicFuncInfo.DataIni_LF), 0, "", False, False)
                    intQtdeMesFim = gerLicFunc.RetornarDiasNaoTrabalhadosPorAfastamento_INSS(oLicFuncInfo.NumCapRH_LF, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oLicFuncInfo.DataRet_LF), oLicFuncInfo.DataRet_LF, 0, "", False, False)
                End If
            End If
            intQuantidade(0) = intQtdeMesInicio
            intQuantidade(1) = intQtdeMesFim
            Return intQuantidade

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' MontaInfoMovFunc
    ''' </summary>
    ''' <param name="oLicFunc"></param>
    ''' <param name="intNumMov"></param>
    ''' <param name="dblDiasAfastado"></param>
    ''' <returns>Repositorio.MovFuncInfo</returns>
    Private Function MontaInfoMovFunc(ByVal oLicFunc As Repositorio.LicFuncInfo, ByVal intNumMov As Integer, ByVal dblDiasAfastado As Double, blnLicencaMaternidade As Boolean, intCodProvDesc As Integer) As Repositorio.MovFuncInfo

        ' Builds a type-2 afastamento movement with the given number and rubrica, the day count in
        ' both quantity fields, value 0 and week 0. Only non-maternity calls get MesMov set to the
        ' start month; maternity callers set the month themselves, and
        ' GravaMovimentacaoAfastamento overrides it for return-month movements. The user comes
        ' from the security context.
        Try
            Dim infoMovFunc As New Repositorio.MovFuncInfo
            With infoMovFunc
                .NumCapRH_MovF = oLicFunc.NumCapRH_LF
                .Num_MovF = intNumMov
                If blnLicencaMaternidade = False Then
                    .MesMov_MovF = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oLicFunc.DataIni_LF)
                End If
                .CodProvDesc_MovF = intCodProvDesc
                .QtdeReal_MovF = dblDiasAfastado
                .Qtde_MovF = dblDiasAfastado
                .Valor_MovF = 0
                .SemanaMov_MovF = 0
                .TipoMov_MovF = 2
                .UsrAlt_MovF = UAUInfra.ContextoSeguranca.UsuarioUAU
            End With
            Return infoMovFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornaNumeroFichaMovFuncPorOcorrencia(ByVal intNumCapRh As Integer, ByVal NumMov_FicMov As Integer, ByVal bytNumTipoOcorrencia As Byte) As Integer

        ' Finds the ocorrência number linked to a movement for one ocorrência type. The first
        ' matching row wins, and 0 means no link.
        Try
            Dim repFichaMovFunc As New Repositorio.FichaMovFunc
            Dim NumFicha As Integer

            With repFichaMovFunc
                .Where.NumCapRH_FicMov.Value = intNumCapRh
                .Where.NumToc_FicMov.Value = bytNumTipoOcorrencia
                .Where.NumMov_FicMov.Value = NumMov_FicMov
                .Query.Load("AND")
            End With

            NumFicha = 0
            If repFichaMovFunc.RowCount > 0 Then
                NumFicha = repFichaMovFunc.GetColumn(Repositorio.FichaMovFunc.ColumnNames.NumFicha_FicMov)
            End If

            Return NumFicha

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontaInfoFichaMovFunc(ByVal oFichaFunc As Repositorio.FichaFuncInfo, ByVal oMovFunc As Repositorio.MovFuncInfo) As Repositorio.FichaMovFuncInfo

        ' Link key joining an ocorrência (employee, number, type) to a movement number.
        Dim infoFichaMovFunc As New Repositorio.FichaMovFuncInfo
        Try
            With infoFichaMovFunc
                .NumCapRH_FicMov = oFichaFunc.NumCapRH_FFunc
                .NumFicha_FicMov = oFichaFunc.Num_FFunc
                .NumToc_FicMov = oFichaFunc.NumTOc_FFunc
                .NumMov_FicMov = oMovFunc.Num_MovF
            End With
        Catch ex As Exception
            Throw
        End Try
        Return infoFichaMovFunc
    End Function

    Public Function ConsultaFichaMovFuncPorFuncEMovimentacao(ByVal intNumCapRh As Integer, ByVal intNumMov As Integer) As Repositorio.FichaMovFunc

        ' Returns all ocorrência links of one movement, of any type; several deletion loops walk
        ' this set with MoveNext.
        Dim rep As Repositorio.FichaMovFunc

        Try
            rep = New Repositorio.FichaMovFunc
            rep.Where.NumCapRH_FicMov.Value = intNumCapRh
            rep.Where.NumMov_FicMov.Value = intNumMov

            rep.Query.Load("AND")

            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultaFichaMovFuncPorFuncEOcorrencia(ByVal numCapRh As Integer, ByVal NumOcorrencia As Integer, ByVal tipoOcorrencia As Integer) As Repositorio.FichaMovFunc

        ' Returns the links of one specific ocorrência (employee, number, type), i.e. the
        ' movements it points to.
        Dim rep As Repositorio.FichaMovFunc

        Try
            rep = New Repositorio.FichaMovFunc
            rep.Where.NumCapRH_FicMov.Value = numCapRh
            rep.Where.NumFicha_FicMov.Value = NumOcorrencia
            rep.Where.NumToc_FicMov.Value = tipoOcorrencia

            rep.Query.Load("AND")

            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' ConsultaMovFuncDeFerias
    ''' </summary>
    ''' <param name="numCapRh"></param>
    ''' <returns>MovFunc</returns>
    Private Function ConsultaMovFuncDeFerias(ByVal numCapRh As Integer,
                                             ByVal dataAnoAq As Date,
                                             ByVal numFerias As Integer) As Repositorio.MovFunc

        ' Finds the type-1 movements generated by one vacation (employee, acquisition date,
        ' vacation number). ProvDescFerias codes are first mapped to payroll codes by the CASE
        ' from SqlDeparaProvDescFeriasParaFolha. A second UNION branch maps ProvisaoDoeConsignado
        ' rows to DevolucaoProvisaoDoeConsignado so those movements are found too. The vacation
        ' number and acquisition date are returned under MovFunc column names, which
        ' ExcluirMovimentacaoFeriasComOcorrencia reads.
        Try

            Dim sql As New StringBuilder
            Dim rep As New Repositorio.MovFunc
            Dim oger As New GerFerias
            Dim oenumProventoDesconto As New EnProventoDesconto

            With sql
                'info de movimentação oriunda de ferias
                .AppendLine("SELECT NumCapRH_MovF, Num_MovF, NumFer_PDFer AS NumFer_MovF, DataAnoAq_PDFer As DataAnoAq_MovF")
                .AppendLine("      FROM MovFunc")
                ' The CASE text is completed here with an ELSE that keeps unmapped codes
                ' unchanged.
                .AppendLine($"INNER JOIN (SELECT {oger.SqlDeparaProvDescFeriasParaFolha("")} ELSE CodProvDesc_PDFer END AS CodProvDesc_PDFer")
                .AppendLine("                   ,NumCapRH_PDFer, DataAnoAq_PDFer, NumFer_PDFer, DataFolha_PDFer")
                .AppendLine("               FROM ProvDescFerias")
                .AppendLine("               UNION ")
                .AppendLine("               SELECT  CASE CodProvDesc_PDFer")
                .AppendLine($"{vbTab}{vbTab}                   WHEN {oenumProventoDesconto.ProvisaoDoeConsignado.Codigo.GetHashCode} THEN {oenumProventoDesconto.DevolucaoProvisaoDoeConsignado.Codigo.GetHashCode}")
                .AppendLine($"{vbTab}{vbTab}                ELSE CodProvDesc_PDFer END AS CodProvDesc_PDFer")
                .AppendLine($"{vbTab}{vbTab}{vbTab}{vbTab}{vbTab}{vbTab}{vbTab}{vbTab}{vbTab},NumCapRH_PDFer, DataAnoAq_PDFer, NumFer_PDFer, DataFolha_PDFer")
                .AppendLine($"              FROM ProvDescFerias WHERE CodProvDesc_PDFer = {oenumProventoDesconto.ProvisaoDoeConsignado.Codigo.GetHashCode}")
                .AppendLine("            ) AS ProvDescFerias")
                .AppendLine("        ON CodProvDesc_MovF = CodProvDesc_PDFer")
                .AppendLine("       AND NumCapRH_MovF    = NumCapRH_PDFer AND MesMov_MovF = DataFolha_PDFer")
                .AppendLine("       AND DataAnoAq_MovF   = DataAnoAq_PdFer")
                .AppendLine("       AND MesMov_MovF      = DataFolha_PDFer")
                .AppendLine("       AND NumFer_MovF      = NumFer_PDFer")
                .AppendLine("    WHERE TipoMov_MovF     = 1")
                .AppendLine($"      AND NumCapRH_PDFer   = {numCapRh}")
                .AppendLine($"      AND DataAnoAq_PDFer  = {FormatarDataBD(dataAnoAq, False)}")
                .AppendLine($"      AND NumFer_PDFer     = {numFerias}")
            End With

            rep.loadDefaultView(sql.ToString)

            Return rep
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the employee's type-1 movements in one month whose rubrica is in the
    ''' GetEventosFixos(4) list, whatever vacation produced them.
    ''' </summary>
    Public Function ConsultaMovFuncDeDiferencaFeriasPorDataReferencia(ByVal numCapRh As Integer, ByVal dataReferencia As Date) As Repositorio.MovFunc

        Try

            Dim sql As New StringBuilder
            Dim rep As New Repositorio.MovFunc
            Dim oger As New GerProventoDesconto

            With sql
                'Info de movimentação oriunda da apuração de diferença de férias, por tipo de movimentação, numcapRh e mesmov
                .AppendLine("SELECT NumCapRH_MovF, Num_MovF")
                .AppendLine("FROM MovFunc ")
                .AppendLine("WHERE TipoMov_MovF = 1 ")
                .AppendLine($"AND NumCapRH_MovF = {numCapRh}")
                .AppendLine($"AND MesMov_MovF = {FormatarDataBD(dataReferencia, False)}")
                .AppendLine($"AND CodProvDesc_MovF IN ({oger.GetEventosFixos(4)})")

            End With

            rep.loadDefaultView(sql.ToString)

            Return rep
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same query as the by-month variant, narrowed to one vacation by acquisition date and number.
    ''' </summary>
    Public Function ConsultaMovFuncDeDiferencaFeriasPorDataReferenciaeFerias(ByVal numCapRh As Integer, ByVal dataReferencia As Date, ByVal dataAnoAq As Date, ByVal numFerias As Integer) As Repositorio.MovFunc

        Try

            Dim sql As New StringBuilder
            Dim rep As New Repositorio.MovFunc
            Dim oger As New GerProventoDesconto

            With sql
                'Info de movimentação oriunda da apuração de diferença de férias, por tipo de movimentação, numcapRh e mesmov
                .AppendLine("SELECT NumCapRH_MovF, Num_MovF")
                .AppendLine("FROM MovFunc ")
                .AppendLine("WHERE TipoMov_MovF = 1 ")
                .AppendLine($"AND NumCapRH_MovF = {numCapRh}")
                .AppendLine($"AND MesMov_MovF = {FormatarDataBD(dataReferencia, False)}")
                .AppendLine($"AND DataAnoAq_MovF = {FormatarDataBD(dataAnoAq, False)}")
                .AppendLine($"AND NumFer_MovF = {numFerias}")
                .AppendLine($"AND CodProvDesc_MovF IN ({oger.GetEventosFixos(4)})")

            End With

            rep.loadDefaultView(sql.ToString)

            Return rep
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the vacation movements in the set with their ocorrência links, then the vacation
    ''' ocorrências themselves. Employee, acquisition date and vacation number are read from the
    ''' first row before the loop moves the cursor. The set must therefore hold one vacation's
    ''' movements and be positioned on its first row. After the movements, the vacation is loaded
    ''' and every FichaFunc ocorrência of the employee within its start-to-end period is deleted.
    ''' </summary>
    Public Function ExcluirMovimentacaoFeriasComOcorrencia(ByVal repMovFunc As Repositorio.MovFunc) As ResultadoExecucao

        Try
            Dim contMovFunc, contFichaMovFunc As Integer
            Dim infoFichaMovFunc As New Repositorio.FichaMovFuncInfo
            Dim infoMovFunc As New Repositorio.MovFuncInfo
            Dim resultado As New ResultadoExecucao
            'info de PeriodoAquisicoFerias
            Dim repFichaMovFunc As New Repositorio.FichaMovFunc
            Dim repFichaFunc As New Repositorio.FichaFunc
            Dim oGer As New GerCapacitacao
            Dim infoFichaFunc As New Repositorio.FichaFuncInfo
            Dim lngNumCapRH As Integer
            Dim dtmDataAnoAq As Date
            Dim intNumFerias As Integer
            Dim oGerFerias As New GerFerias
            Dim infoFerias As New Repositorio.Ferias

            resultado.Sucesso = False
            'Guardar Variaveis de FK de Ferias
            lngNumCapRH = repMovFunc.NumCapRH_MovF
            dtmDataAnoAq = repMovFunc.DataAnoAq_MovF
            intNumFerias = repMovFunc.NumFer_MovF

            For contMovFunc = 0 To repMovFunc.RowCount - 1

                'carrega repFichaMovFunc pela primary key if exists
                repFichaMovFunc = ConsultaFichaMovFuncPorFuncEMovimentacao(repMovFunc.NumCapRH_MovF, repMovFunc.Num_MovF)

                'ajuste para excluir todas ocorrências vinculadas
                For contFichaMovFunc = 0 To repFichaMovFunc.RowCount - 1
                    infoFichaMovFunc.NumCapRH_FicMov = repFichaMovFunc.NumCapRH_FicMov
                    infoFichaMovFunc.NumFicha_FicMov = repFichaMovFunc.NumFicha_FicMov
                    infoFichaMovFunc.NumMov_FicMov = repFichaMovFunc.NumMov_FicMov
                    infoFichaMovFunc.NumToc_FicMov = repFichaMovFunc.NumToc_FicMov

                    ExcluirFichaMovFunc(infoFichaMovFunc)
                    repFichaMovFunc.MoveNext()
                Next

                infoMovFunc.NumCapRH_MovF = repMovFunc.NumCapRH_MovF
                infoMovFunc.Num_MovF = repMovFunc.Num_MovF
                ExcluirMovFunc(infoMovFunc)

                repMovFunc.MoveNext()
            Next contMovFunc
            ' Exclui ocorrencias de férias na visão período aquisitivo de férias, caso possua
            '   'verificar se tem alguma ocorrência def érias com base na chave de PeriodoAquisicao 
            infoFerias = oGerFerias.ConsultaFeriasPorChave(lngNumCapRH, dtmDataAnoAq, intNumFerias)
            If infoFerias.RowCount > 0 Then
                'consulta tabela
                repFichaFunc = oGer.ConsultaFichaFuncPorTipoEPeriododeFerias(infoFerias.NumCapRH_Fer, infoFerias.DataInicio_Fer, infoFerias.DataFimFerias_Fer)
                'exclusão ocorrencia

                For contFichaMovFunc = 0 To repFichaFunc.RowCount - 1
                    infoFichaFunc.NumCapRH_FFunc = repFichaFunc.NumCapRH_FFunc
                    infoFichaFunc.NumTOc_FFunc = repFichaFunc.NumTOc_FFunc
                    infoFichaFunc.Num_FFunc = repFichaFunc.Num_FFunc
                    oGer.ExcluiFichaFunc(infoFichaFunc)
                    repFichaFunc.MoveNext()
                Next
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw

        End Try


    End Function

    ''' <summary>
    ''' No matching movement counts as success; otherwise the delete's result is returned as it is.
    ''' </summary>
    Public Function ExcluirMovimentacaoDeFerias(ByVal numCapRh As Integer, ByVal dataAnoAq As Date, ByVal numFerias As Integer) As ResultadoExecucao

        Try

            Dim repMovFunc As New Repositorio.MovFunc
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            repMovFunc = ConsultaMovFuncDeFerias(numCapRh, dataAnoAq, numFerias)

            If repMovFunc.RowCount > 0 Then
                resultado = ExcluirMovimentacaoFeriasComOcorrencia(repMovFunc)
                If Not resultado.Sucesso Then Return resultado
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' On failure the message is replaced by a fixed fragment about vacation movements. An empty
    ''' set counts as success.
    ''' </summary>
    Public Function ExcluirMovimentacaoDeDiferencaDeFeriasPorDataReferencia(ByVal numCapRh As Integer, ByVal dataReferencia As Date) As ResultadoExecucao

        Try

            Dim repMovFunc As New Repositorio.MovFunc
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            repMovFunc = ConsultaMovFuncDeDiferencaFeriasPorDataReferencia(numCapRh, dataReferencia)

            If repMovFunc.RowCount > 0 Then
                resultado = ExcluirMovimentacaoSemOcorrencia(repMovFunc)
                If Not resultado.Sucesso Then
                    resultado.Mensagem = "de movimentação de férias na movimentação mensal do funcionário." & vbCrLf
                    Return resultado
                End If
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as the by-month variant but narrowed to one vacation; a failure is returned unchanged.
    ''' </summary>
    Public Function ExcluirMovimentacaoDeDiferencaDeFeriasPorNumFeriasEAnoAquisicao(ByVal numCapRh As Integer, ByVal dataReferencia As Date, ByVal dataAnoAq As Date, ByVal numFerias As Integer) As ResultadoExecucao

        Try

            Dim repMovFunc As New Repositorio.MovFunc
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            repMovFunc = ConsultaMovFuncDeDiferencaFeriasPorDataReferenciaeFerias(numCapRh, dataReferencia, dataAnoAq, numFerias)

            If repMovFunc.RowCount > 0 Then
                resultado = ExcluirMovimentacaoSemOcorrencia(repMovFunc)
                If Not resultado.Sucesso Then Return resultado
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Grava a movimentação mensal por obra
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="resultadoFinal"></param>
    Public Sub GravarMovimentacaoMensalObraImportacao(ByVal item As DTOImportaMovimentacao, ByVal resultadoFinal As ResultadoExecucao, Optional linha As Integer = 0)
        ' Saves one imported row and folds its errors into resultadoFinal, which collects the
        ' whole import. For file imports, each failure is formatted with the employee's data, and
        ' a header is requested while resultadoFinal has no messages yet. For API calls the raw
        ' message is added. resultadoFinal.Sucesso is recomputed after each row from whether its
        ' Mensagem is still empty.
        Dim resultado As ResultadoExecucao = New ResultadoExecucao

        Try
            'grava informação e recupera resultado
            resultado = API_XLS_GravarMovimentacaoMensalObra(item, linha)

            'verifica se resultado não é sucesso e tem quantidade de mensagens maior que zero
            If Not resultado.Sucesso And resultado.QuantidadeMensagens > 0 Then

                If Not item.IsApi Then
                    ' adiciona mensagem de erro para retorno formatado da importação
                    resultadoFinal.AddTexto(
                        MontaMensagemResultadoMovFuncImportacao(
                            CType(item.EmpresaLotacao, Int16),
                            item.MatriculaFuncionario,
                            "Cód.mat",
                            True,
                            resultado,
                            (resultadoFinal.QuantidadeMensagens = 0),
                            If(resultadoFinal.QuantidadeMensagens = 0, "*** Dados não importados para os registros abaixo ***", ""))
                            )
                Else
                    resultadoFinal.AddMensagem(resultado.Mensagem)
                End If

            End If

            'preenche resultado final sucesso
            resultadoFinal.Sucesso = resultadoFinal.Mensagem.Equals("")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Grava movimentação mensal obra direto na tabela MovFuncObra via codigos. Não passa pela MovFunc.
    ''' </summary>
    ''' <param name="item"></param>
    ''' <returns></returns>
    Private Function API_XLS_GravarMovimentacaoMensalObra(ByVal item As DTOImportaMovimentacao, Optional linha As Integer = 0) As ResultadoExecucao
        ' Imports one obra movement row. It checks that the lotação company exists, finds the
        ' employee by company and matrícula, and fills the DTO's employee number, person code,
        ' lotação work site and week (1 for TipoSal 5, else 0). It then runs the import validation
        ' and checks the rubrica. Finally it saves through GravarMovFuncObra with the first day of
        ' the month, type 2 and importacao True. Each failure returns at once with one message;
        ' linha > 0 adds the file line to the first two messages.
        Dim resultado As New ResultadoExecucao
        Dim repProvDesc As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim rep As New Repositorio.CapacitacaoRH
        Dim geral As New GerCapacitacao
        Dim resultadoDados As New ResultadoExecucao
        Dim oGer As New GerEmpresas
        Dim info As New Repositorio.Empresas
        Dim enumProventoDesconto As New EnProventoDesconto

        Try
            With item
                'verifica se empresa e válida
                If oGer.ConsultarEmpresaChave(.EmpresaLotacao).DefaultView.EOF Then
                    If linha > 0 Then
                        resultado.AddMensagem("Empresa de lotação não encontrada. Verifique no arquivo a linha:[" & linha & "]")
                    Else
                        resultado.AddMensagem("Empresa não encontrada")
                    End If
                    Return resultado
                End If

                'verifica se há funcionario
                rep = geral.ConsultarFuncPorEmpresaObraMatricula(.EmpresaLotacao, "", .MatriculaFuncionario)
                If rep.DefaultView.EOF Then
                    If linha > 0 Then
                        resultado.AddMensagem("Funcionário não encontrado para empresa de lotação e matrícula informada. Verifique no arquivo a linha:[" & linha & "]")
                    Else
                        resultado.AddMensagem("Funcionário não encontrado para empresa e matrícula informada")
                    End If
                    Return resultado
                End If

                'proximas informações necessárias na gravação de movimentação mensal
                .NumCapRH = CInt(rep.GetColumn(Repositorio.CapacitacaoRH.ColumnNames.Num_CapRH))
                .CodPessoa = CInt(rep.GetColumn(Repositorio.CapacitacaoRH.ColumnNames.CodPes_CapRH))
                .ObraLotacao = CStr(rep.GetColumn(Repositorio.CapacitacaoRH.ColumnNames.Obra_CapRH))
                .Semana = If(rep.GetColumn(Repositorio.CapacitacaoRH.ColumnNames.TipoSal_CapRh) = CByte(5), 1, 0)

                'valida número matrícula 
                'verifica se existe funcionário válido para a empresa informado
                resultadoDados = Importacao_ValidarMovimentacaoMensalObra(item)
                If Not resultadoDados.Sucesso Then
                    resultado.AddMensagem(resultadoDados.Mensagem)
                    Return resultado
                End If

                'carrega informação de provento
                Using resGer = New GerProventoDesconto
                    ' The rubrica search is scoped to the employee and the lotação company; EOF
                    ' means it returned no row.
                    repProvDesc = resGer.CarregaBuscaProvDesc(2, repProvDesc, CStr(.NumCapRH), .EmpresaLotacao, CStr(.CodigoRubrica), True, True, True, True)

                    'verifica se rubrica é válida
                    If repProvDesc.EOF Then
                        resultado.AddMensagem("Rubrica [" & .CodigoRubrica & "] não encontrada. Verifique se o status está ativo e parametrização por empresa/funcionário.")
                        Return resultado
                    End If

                    'pesquisa se é rubrica de provisão/devolução do eConsignado, controlada internamente
                    If (repProvDesc.Fields(Repositorio.ProvDesc.ColumnNames.CodProvDesc_PD).Value = enumProventoDesconto.ProvisaoDoeConsignado.Codigo) Or (repProvDesc.Fields(Repositorio.ProvDesc.ColumnNames.CodProvDesc_PD).Value = enumProventoDesconto.DevolucaoProvisaoDoeConsignado.Codigo) Or (repProvDesc.Fields(Repositorio.ProvDesc.ColumnNames.CodProvDesc_PD).Value = enumProventoDesconto.ProvisaoDoeConsignadoFolha.Codigo) Then
                        ' The three eConsignado provision and return rubricas are refused for
                        ' import.
                        resultado.AddMensagem("Rubrica [" & .CodigoRubrica & "] não pode ser gravada, pois trata-se de uma rubrica interna para provisão/devolução de valores referentes ao eConsignado.")
                        Return resultado
                    End If

                    'troca valor atribuido como quantidade para valor
                    If repProvDesc.Fields(Repositorio.ProvDesc.ColumnNames.QtdeValor_PD).Value = "V" Then
                        ' For value-type rubricas ("V"), the file's single number is read as a
                        ' value: quantity 250 becomes Valor 250 and Quantidade 0. The DTO itself
                        ' is changed.
                        .Valor = .Quantidade
                        .Quantidade = 0
                    End If
                End Using

                'grava informação na tabela de MovFuncObra
                resultadoDados = GravarMovFuncObra(.NumCapRH,
                                                   RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, .MesMovimento),
                                                   CType(.CodigoRubrica, Int16),
                                                   CType(.EmpresaRateio, Int16),
                                                   .ObraRateio,
                                                   .Semana,
                                                   2,
                                                   .Quantidade,
                                                   .Valor,
                                                   .Usuario,
                                                   True)

                If Not resultadoDados.Sucesso Then
                    resultado.AddMensagem(resultadoDados.Mensagem)
                End If
            End With
            ' Sucesso derives only from the messages, and GravarMovFuncObra failures were copied
            ' in as messages.
            resultado.Sucesso = resultado.Mensagem.Equals("")
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function Importacao_ValidarMovimentacaoMensalObra(ByVal item As DTOImportaMovimentacao) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Dim info As New Repositorio.Empresas
        Dim obraInfo As New Repositorio.Obras
        Dim repObrUsr As New Repositorio.ObrUsr
        Dim geral As New GerObras
        Try
            ' Continua starts True and turns False when the rateio company or rateio work site is
            ' missing. That skips the rateio access check, which would otherwise fail for the same
            ' reason. The lotação access check runs whenever the lotação company exists. Sucesso
            ' is True only if no message was added.
            resultado.Continua = True
            With item
                'verifica se empresa é válida
                Using oGerEmpresas As New GerEmpresas
                    If oGerEmpresas.ConsultarEmpresaChave(.EmpresaLotacao).RowCount = 0 Then
                        resultado.AddMensagem($"Empresa de lotação {.EmpresaLotacao} informada não encontrada.")
                    Else
                        'verifica se o usuário possui acesso a empresa de lotação e obra de lotação
                        If geral.ConsultarUsuarioAcessoNaObraPorChave(.Usuario, .EmpresaLotacao, .ObraLotacao).RowCount = 0 Then
                            resultado.AddMensagem($"O usuário {.Usuario} não tem acesso a empresa {.EmpresaLotacao} e obra {.ObraLotacao}.")
                        End If
                    End If
                End Using

                Using oGerEmpresas As New GerEmpresas
                    'verifica se empresa de rateio é válida
                    If oGerEmpresas.ConsultarEmpresaChave(.EmpresaRateio).RowCount = 0 Then
                        resultado.AddMensagem($"Empresa de rateio {.EmpresaRateio} informada não encontrada.")
                        resultado.Continua = False
                    End If
                End Using

                'verifica se obra de rateio existe
                If geral.ConsultarObraChave(.EmpresaRateio, .ObraRateio).RowCount = 0 Then
                    resultado.AddMensagem($"Obra de rateio informada {.ObraRateio} não encontrada.")
                    resultado.Continua = False
                End If

                If resultado.Continua AndAlso geral.ConsultarUsuarioAcessoNaObraPorChave(.Usuario, .EmpresaRateio, .ObraRateio).RowCount = 0 Then
                    resultado.AddMensagem($"O usuário {.Usuario} não tem acesso a empresa de rateio {.EmpresaRateio} e obra de rateio {.ObraRateio}.")
                End If

            End With

            resultado.Sucesso = resultado.Mensagem.Equals("")

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function MontaMensagemResultadoMovFuncImportacao(ByVal empresa As Short, ByVal matricula As String, ByVal campoChave As String, ByVal adicionaQuebraDeLinha As Boolean, ByVal resultado As ResultadoExecucao, ByVal montarCabecalho As Boolean, Optional ByVal mensagemInicial As String = "") As String
        ' Formats one row's import result with the employee's data, and returns an empty string
        ' for a null result or one without messages. If the employee is not found by company and
        ' matrícula, company and person codes stay 0, and name and work site stay empty. The key
        ' value is the last eight characters of the matrícula, shown only when campoChave is not
        ' empty; e.g. "0000123456789" shows "23456789".
        If resultado Is Nothing Then Return String.Empty
        If resultado.QuantidadeMensagens = 0 Then Return String.Empty
        ' Nothing on these value types means 0.
        Dim codigoEmpresa As Short = Nothing
        Dim codigoFuncionario As Integer = Nothing
        Dim codigoObra As String = ""
        Dim nomeFuncionario As String = ""
        Dim geral As New GerCapacitacao
        Dim rep As Repositorio.CapacitacaoRH
        Dim dadosFormularioMensagem As DTODadosFormularioMensagem
        rep = geral.ConsultarFuncPorEmpresaObraMatricula(empresa, "", matricula)
        If rep.RowCount > 0 Then
            Dim repCapac = geral.ConsultarCapacitacaoRH(CInt(rep.GetColumn(Repositorio.CapacitacaoRH.ColumnNames.Num_CapRH)))
            codigoEmpresa = repCapac.Empresa_CapRH
            codigoFuncionario = repCapac.CodPes_CapRH
            codigoObra = repCapac.Obra_CapRH
            nomeFuncionario = geral.RetornaNomeFuncionario(repCapac.Num_CapRH)
            repCapac = Nothing
        End If
        dadosFormularioMensagem = New DTODadosFormularioMensagem With {
           .CodigoEmpresa = codigoEmpresa,
           .CodigoFuncionario = codigoFuncionario,
           .CodigoObra = codigoObra,
           .DescricaoCampoChave = campoChave,
           .FormatarEmColunas = True,
           .MensgemInicial = mensagemInicial,
           .MontarCabecalho = montarCabecalho,
           .NomeFuncionario = nomeFuncionario,
           .ValorCampoChave = If(campoChave.Length > 0, Right(matricula, 8), ""),
           .PreencheDadosFuncionario = True,
           .AdicionaQuebraDeLinha = adicionaQuebraDeLinha
        }
        ' The last argument tells MensagemUtil whether a key column is shown, following the same
        ' campoChave rule as ValorCampoChave.
        Return (New MensagemUtil).MontaMensagemResultado(dadosFormularioMensagem, resultado, (campoChave.Length > 0))
    End Function

    Public Function MontaMensagemResultadoMovFuncTela(ByVal codigoFuncionario As Integer, ByVal preencheDadosFuncionario As Boolean, ByVal adicionaQuebraDeLinha As Boolean, ByVal resultado As ResultadoExecucao, ByVal montarCabecalho As Boolean, Optional ByVal mensagemInicial As String = "") As String
        ' Screen variant: codigoFuncionario is used as the capacitação key to load the employee
        ' directly, and no key column is shown. A null result or one without messages gives an
        ' empty string.
        If resultado Is Nothing Then Return String.Empty
        If resultado.QuantidadeMensagens = 0 Then Return String.Empty
        Dim ger As New GerCapacitacao
        Dim repCapac = ger.ConsultarCapacitacaoRH(codigoFuncionario)
        Dim dadosFormularioMensagem As New DTODadosFormularioMensagem With {
           .CodigoEmpresa = repCapac.Empresa_CapRH,
           .CodigoFuncionario = repCapac.CodPes_CapRH,
           .CodigoObra = repCapac.Obra_CapRH,
           .DescricaoCampoChave = "",
           .FormatarEmColunas = True,
           .MensgemInicial = mensagemInicial,
           .MontarCabecalho = montarCabecalho,
           .NomeFuncionario = ger.RetornaNomeFuncionario(repCapac.Num_CapRH),
           .ValorCampoChave = "",
           .PreencheDadosFuncionario = preencheDadosFuncionario,
           .AdicionaQuebraDeLinha = adicionaQuebraDeLinha
        }
        Return (New MensagemUtil).MontaMensagemResultado(dadosFormularioMensagem, resultado, False)
    End Function

#Region " Métodos do CodeGen "

#Region "IDisposable Support"

    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' Este código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' No resources are held, so both branches are empty. A second call finds disposedValue
        ' already True and changes nothing.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código.  Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        ' The class declares no finalizer, so this call only completes the standard dispose
        ' pattern.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

#End Region 'Métodos do CodeGen

End Class
