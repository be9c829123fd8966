' Reads, appends to, prunes and searches XML log files of scheduled runs, using file helpers and
' path state from ArquivoLogInfoUAU. Each read or write follows the same sequence under one shared
' lock: abreOuCriaArquivo, then buscarDadosLog or gravarDadosLog, then Close. A file that fails to
' load is moved to a corrupted-XML folder, reopened at the same path and read again. Searching
' lists the log files whose names have the expected underscore parts and keeps the entries that
' pass filters on date range, code or description, status and action type.
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization

Public Class RepositorioInfoUAULog
    Inherits ArquivoLogInfoUAU

    ''' <summary>
    ''' Shared, so the lock covers every instance; the open file field and current file name it
    ''' guards are reached as class-level state.
    ''' </summary>
    Private Shared ReadOnly bloqueioLog As New Object

#Region "Métodos Log"

    Public Function consultarLogs(
                    Optional arquivo As String = Nothing,
                    Optional arquivoComCaminhoCompleto As String = Nothing
                    ) As List(Of AgendamentoInfoUAULog)

        Try

            Dim retorno As List(Of AgendamentoInfoUAULog)
            ' SyncLock takes the shared lock object, so every caller of this class is serialized
            ' on the shared path and open file, from choosing the path to closing the file.
            SyncLock bloqueioLog
                ' A bare file name is joined to the log directory, a full path is used as given,
                ' and with neither argument the previously set file name is reused.
                If Not arquivo Is Nothing Then
                    arquivoInfoUAU_XML_Log = caminhoDiretorioArquivoInfoUAU_XML_Log & arquivo

                ElseIf Not arquivoComCaminhoCompleto Is Nothing Then
                    arquivoInfoUAU_XML_Log = arquivoComCaminhoCompleto
                End If

                ' The parameter named arquivo hides the inherited field, so the field is reached
                ' through the class name here.
                ArquivoLogInfoUAU.arquivo = abreOuCriaArquivo(caminhoDiretorioArquivoInfoUAU_XML_Log, arquivoInfoUAU_XML_Log, False)
                Try
                    retorno = buscarDadosLog().logs

                Catch ex As Exception
                    ' The handle must be closed before the file can be moved away; a new file is
                    ' then opened at the same path and read in its place.
                    ArquivoLogInfoUAU.arquivo.Close()
                    moverArquivoParaPastaXmlCorrompido(caminhoDiretorioArquivoInfoUAU_XML_Log, arquivoInfoUAU_XML_Log)
                    ArquivoLogInfoUAU.arquivo = abreOuCriaArquivo(caminhoDiretorioArquivoInfoUAU_XML_Log, arquivoInfoUAU_XML_Log, True)

                    retorno = buscarDadosLog().logs
                End Try
                ArquivoLogInfoUAU.arquivo.Close()
            End SyncLock

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Read-modify-write of the whole file under the lock: load all entries, close, append one,
    ''' reopen with True and write the full node back. It writes to the current shared file name,
    ''' which consultarLogs may have repointed.
    ''' </summary>
    Public Sub inserirLog(ByVal log As AgendamentoInfoUAULog)
        Dim node As New NodeXmlInfoUauLog
        Try
            SyncLock bloqueioLog
                arquivo = abreOuCriaArquivo(caminhoDiretorioArquivoInfoUAU_XML_Log, arquivoInfoUAU_XML_Log, False)

                Try
                    node = buscarDadosLog()

                Catch ex As Exception
                    arquivo.Close()
                    moverArquivoParaPastaXmlCorrompido(caminhoDiretorioArquivoInfoUAU_XML_Log, arquivoInfoUAU_XML_Log)
                    arquivo = abreOuCriaArquivo(caminhoDiretorioArquivoInfoUAU_XML_Log, arquivoInfoUAU_XML_Log, True)

                    node = buscarDadosLog()
                End Try
                arquivo.Close()

                node.logs.Add(log)

                arquivo = abreOuCriaArquivo(caminhoDiretorioArquivoInfoUAU_XML_Log, arquivoInfoUAU_XML_Log, True)

                gravarDadosLog(node)

                arquivo.Close()
            End SyncLock
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The target folder is built under the given directory, and the target file takes the last
    ''' path segment of the shared current file name, not of arquivoXmlComErro; if that name already
    ''' exists in the folder, the source is deleted instead of moved.
    ''' </summary>
    Public Shared Sub moverArquivoParaPastaXmlCorrompido(caminho As String, arquivoXmlComErro As String)

        caminho = caminho & "\Log InfoUAU\XML Corrompido\"
        Try
            If Not Directory.Exists(caminho) Then Directory.CreateDirectory(caminho)

            caminho &= arquivoInfoUAU_XML_Log.Split("\"c).LastOrDefault

            If Not File.Exists(caminho) Then
                File.Move(arquivoXmlComErro, caminho)
            Else
                File.Delete(arquivoXmlComErro)
            End If

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each log file whose month and year, read from the second and third underscore parts
    ''' of its name, fall before the first day of mes/ano, and returns how many were deleted; both
    ''' dates are built as day/month/year text and parsed with CDate under the current culture.
    ''' </summary>
    Public Function removerLogAnterioresADataReferencia(mes As Integer, ano As Integer) As Integer
        Dim i As Integer = 0
        Try
            Dim todosArquivosLog = BuscaTodosArquivosInfoUAULog()

            For Each arq In todosArquivosLog
                ' Cutting at the Log InfoUAU folder keeps underscores in the base directory out of
                ' the split below.
                Dim arquivoSalva = arq.Substring(arq.IndexOf("Log InfoUAU"))
                Dim dataRef = CDate("01/" & mes & "/" & ano)
                Dim dataArquivoLog = CDate("01/" & Split(arquivoSalva, "_")(1) & "/" & Split(Split(arquivoSalva, "_")(2), ".")(0))

                If dataArquivoLog < dataRef Then
                    File.Delete(arq)
                    i += 1
                End If
            Next

            Return i

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function BuscaTodosArquivosInfoUAULog() As String()

        Try

            Dim listaArq As New List(Of String)
            ' A path split on '_' gives 3 parts plus one per underscore in the base directory, so
            ' only file names with exactly two underscores pass: with one underscore in the
            ' directory, 4 parts are required.
            Dim quantidadeBarrasInversas As Integer = 3

            If caminhoDiretorioArquivoInfoUAU_XML_Log.ToString.Contains("_") Then
                quantidadeBarrasInversas +=
                        caminhoDiretorioArquivoInfoUAU_XML_Log.ToString.Count(Function(c As Char) c = "_")
            End If

            For Each arq In Directory.GetFiles(
                                caminhoDiretorioArquivoInfoUAU_XML_Log & "\Log InfoUAU\")

                If Split(arq, "_").Count = quantidadeBarrasInversas Then listaArq.Add(arq)
            Next

            Dim i = 0
            ' Upper bound Count - 1, so an empty list yields an empty array, not Nothing.
            Dim retorno(listaArq.Count - 1) As String
            For Each val As String In listaArq
                retorno(i) = val
                i +=
                    1
            Next

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads every log file through consultarLogs with its full path, which also repoints the
    ''' shared current file name. And does not short-circuit, so all four filters run for every
    ''' entry.
    ''' </summary>
    Function PesquisarLogs(filtros As FiltroPesquisaLog) As List(Of AgendamentoInfoUAULog)

        Dim listaRetorno As New List(Of AgendamentoInfoUAULog)
        Try

            Dim repositorio As New RepositorioInfoUAULog
            Dim todosArquivos = repositorio.BuscaTodosArquivosInfoUAULog()

            For Each arq In todosArquivos

                For Each a In repositorio.consultarLogs(Nothing, arq)

                    If ComparaFiltrosIntervaloData(a, filtros.buscaPorIntervaloDatas) And
                            ComparaFiltrosFiltroVariados(a, filtros.buscaPorFiltroVariado) And
                            ComparaFiltrosStatus(a, filtros.buscaPorStatus) And
                            ComparaFiltrosTipo(a, filtros.buscaPorTipo) Then

                        listaRetorno.Add(a)
                    End If
                Next
            Next

        Catch ex As Exception
            Throw ex
        End Try
        Return listaRetorno

    End Function

    Private Function ComparaFiltrosIntervaloData(agen As AgendamentoInfoUAULog, filtro As FiltroPesquisaLog.PorIntervaloDatas) As Boolean
        Try
            ' Compares dates only: the start day must be on or after dataInicial and the end day
            ' on or before dataFinal, so the whole run must lie inside the range.
            If CDate(agen.dataHoraInicio.ToShortDateString) >=
                        filtro.dataInicial And
                        CDate(agen.dataHoraFim.ToShortDateString) <=
                        filtro.dataFinal Then Return True

            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ComparaFiltrosFiltroVariados(agen As AgendamentoInfoUAULog, filtro As FiltroPesquisaLog.PorFiltroVariado) As Boolean
        Try
            ' A blank value turns this filter off; Codigo needs an integer value or CInt throws,
            ' Descricao is a case-sensitive substring test, and any other filter name rejects
            ' every entry.
            If Trim(filtro.valor.ToString).Equals("") Then Return True

            If filtro.nome.Equals("Codigo") Then
                If agen.numeroAgendamento =
                            CInt(filtro.valor.ToString) Then Return True
                Return False

            ElseIf filtro.nome.Equals("Descricao") Then
                If agen.nomeAgendamento.Contains(filtro.valor) Then Return True

                Return False

            Else
                Return False

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ComparaFiltrosStatus(agen As AgendamentoInfoUAULog, filtro As FiltroPesquisaLog.PorStatus) As Boolean
        Try
            ' An empty status list accepts everything; otherwise one event with any listed status
            ' is enough, and an entry with no events is rejected.
            If filtro.status.Count = 0 Then Return True

            For Each evento In agen.eventos
                For Each s In filtro.status
                    If evento.status = s Then
                        Return True

                    End If
                Next
            Next

            Return False

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Same rule as the status filter, applied to each event's action type.
    ''' </summary>
    Private Function ComparaFiltrosTipo(agen As AgendamentoInfoUAULog, filtro As FiltroPesquisaLog.PorTipo) As Boolean
        Try
            If filtro.tipo.Count = 0 Then Return True

            For Each evento In agen.eventos
                If filtro.tipo.Count = 0 Then Return True

                For Each conte In filtro.tipo

                    If evento.tipoAcao = conte Then Return True
                Next
            Next

            Return False

        Catch ex As Exception
            Throw ex

        End Try
    End Function

#End Region

End Class
