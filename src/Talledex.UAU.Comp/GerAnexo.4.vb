' Checks and stores attachment data for records. It tests whether active occurrence links on a set
' of document keys carry a given restriction, inserts or updates and removes key-link rows, writes
' uploaded bytes to a folder on disk, records a file path as linked to a record identifier, and
' looks those links up or re-points them. GravarCaminhoArqVinculado runs its steps between one
' begin and commit on the current thread's transaction manager: a duplicate check by company,
' path, identifier and origin, then an insert, an optional rename of the stored path using the new
' row number, and a link refresh through AtualizarVinculos. A company code of 0 consistently means
' "no company" and is mapped to SQL NULL rather than compared as a value.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorios
Imports System.IO
Imports System.Text
Imports Talledex.UAU.Cobranca
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Web
Imports System.Web.UI.WebControls
Imports Talledex.UAU.Infra
Imports UAUADODB

Partial Public Class GerAnexo

#Region "PropriedadesCurTabela"
#End Region

#Region "IdentificaDirs"
#End Region

#Region "Validações"

    ''' <summary>
    ''' Returns True when no active occurrence link on the given documents carries the requested
    ''' restriction, and False otherwise. strChaves is inserted as it is into an IN list, so it must
    ''' already be a comma-separated list of SQL literals, e.g. "10,11". When the result is False,
    ''' strMensagens receives either only the matching document keys (extrairChaves True, one per
    ''' row, so a document with several rows repeats) or a header line plus three descriptive lines
    ''' per row.
    ''' </summary>
    Public Function ValidarRestOcorrenciaVinc(EnumOcoRestricao As EnumOcorrenciaRestricao, strChaves As String, lngEmp As Integer, ByRef strMensagens As List(Of String), extrairChaves As Boolean) As Boolean

        Try
            Dim objOcorrenciaVinculo As New OcorrenciaVinculo
            Dim strSQL As New StringBuilder
            Dim rstDados As New Recordset

            With strSQL
                .AppendLine("SELECT Num_oco, Descr_oco, Num_ocr, Descr_ocr, NumDoc_ocv, Num_ocv, Empresa_ocv")
                .AppendLine("FROM OcorrenciaVinculo")
                .AppendLine("INNER JOIN Ocorrencia")
                .AppendLine("   ON Ocorrencia.Num_oco = OcorrenciaVinculo.NumOco_ocv")
                .AppendLine("INNER JOIN OcorrenciaRestVinc")
                .AppendLine("   ON OcorrenciaRestVinc.NumOco_orv = Ocorrencia.Num_oco")
                .AppendLine("INNER JOIN OcorrenciaRestricao")
                .AppendLine("   ON OcorrenciaRestricao.Num_ocr = OcorrenciaRestVinc.NumOcr_orv")
                .AppendLine(String.Format("WHERE NumDoc_ocv IN ({0})", strChaves))
                ' The enum value is parsed as a Byte, so Num_ocr is compared with the
                ' restriction's numeric value.
                .AppendLine(String.Format("   AND Num_ocr = {0}", Byte.Parse(EnumOcoRestricao)))

                ' Company 0 selects links that have no company, so the filter tests for NULL
                ' instead of equality.
                If lngEmp = 0 Then
                    .AppendLine("   AND Empresa_ocv IS NULL")
                Else
                    .AppendLine(String.Format("   AND Empresa_ocv = {0}", lngEmp))
                End If

                ' Only links whose status is 0 take part in the check.
                .AppendLine("	AND Status_ocv = 0")
            End With

            rstDados = objOcorrenciaVinculo.LoadSqlRecordset(strSQL.ToString(), Nothing)
            strSQL.Clear()

            ' No matching row means no restriction applies, so the validation passes and
            ' strMensagens is left untouched.
            If rstDados.EOF Then
                Return True
            End If

            ' In message mode a single header line comes before the per-row details, whatever the
            ' number of rows.
            If Not extrairChaves Then
                strMensagens.Add("Há restrição no(s) registro(s) pela(s) ocorrência(s) vinculada(s).")
            End If

            While Not rstDados.EOF
                ' In key mode each row contributes only its document key, and the descriptive
                ' lines below are skipped.
                If extrairChaves Then
                    strMensagens.Add(String.Format("{0}", rstDados("NumDoc_ocv").Value))
                    rstDados.MoveNext()
                    Continue While
                End If

                strMensagens.Add(String.Format("Ocorrência: {0} - {1}", rstDados("Num_oco").Value, rstDados("Descr_oco").Value))
                strMensagens.Add(String.Format("Restrição: {0} - {1}", rstDados("Num_ocr").Value, rstDados("Descr_ocr").Value))
                strMensagens.Add(String.Format("Vinculo do registro: {0}", rstDados("NumDoc_ocv").Value))
                rstDados.MoveNext()
            End While

            ' The cursor is rewound so that the first row's company can be read; only that one
            ' company is added, once, and only in message mode.
            rstDados.MoveFirst()

            If Not IsDBNull(rstDados("Empresa_ocv").Value) AndAlso Not extrairChaves Then
                strMensagens.Add(String.Format("Empresa: {0}", rstDados("Empresa_ocv").Value))
            End If

            ' Any matching row makes the validation fail, in both modes.
            Return False

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region "Processamentos"

    ''' <summary>
    ''' Inserts or updates by constant and table: when LoadByPrimaryKey finds the row it is altered
    ''' with oInfo, otherwise oInfo is inserted.
    ''' </summary>
    Public Sub AtualizaAnexoChaveVinculo(oInfo As AnexoChaveVinculoInfo)
        Try
            Dim objTabela As New AnexoChaveVinculo

            If objTabela.LoadByPrimaryKey(oInfo.Constante_acv, oInfo.Tabela_acv) Then
                objTabela.Alter(oInfo)
            Else
                objTabela.Insert(oInfo)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Deletes only when LoadByPrimaryKey finds the row, so a key that does not exist is ignored
    ''' without error.
    ''' </summary>
    Public Sub DeletaAnexoChaveVinculo(strConstante As String, strTabela As String)
        Try
            Dim objTabela As New AnexoChaveVinculo

            If objTabela.LoadByPrimaryKey(strConstante, strTabela) Then
                objTabela.Delete(strConstante, strTabela)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes the byte array to caminhoGravar plus nomeArquivo and replaces any existing file,
    ''' because FileMode.Create truncates. It returns the absolute path reported by the FileStream.
    ''' Every failure, including the folder check, is rethrown as one generic message with the
    ''' original message appended after CR LF.
    ''' </summary>
    Public Function GravarArquivos(File() As Byte, nomeArquivo As String, caminhoGravar As String) As String
        Try
            Dim fileMemoryStream As New MemoryStream(File)

            ' A trailing backslash is added so that folder and name concatenate correctly, e.g.
            ' "C:\Docs" plus "a.pdf" becomes "C:\Docs\a.pdf". An empty or Nothing path skips this
            ' step and then fails the existence check.
            If Not String.IsNullOrEmpty(caminhoGravar) Then
                If Right(caminhoGravar, 1) <> "\" Then
                    caminhoGravar &= "\"
                End If
            End If

            If Not Directory.Exists(caminhoGravar) Then
                Throw New Exception("O diretório informado não existe ou o sistema não tem acesso!")
            End If

            ' The returned ACL is discarded. The call only makes a folder whose security cannot be
            ' read fail here, before any file is created.
            Directory.GetAccessControl(caminhoGravar)

            Dim fileStream As New FileStream(caminhoGravar & nomeArquivo, FileMode.Create)
            ' Name holds the full path of the opened file, and that is the value the caller
            ' receives.
            Dim caminhoCriado = fileStream.Name

            Try
                fileMemoryStream.WriteTo(fileStream)
            Finally
                fileMemoryStream.Close()
                fileStream.Close()
                fileStream.Dispose()
            End Try

            Return caminhoCriado
        Catch ex As Exception
            Throw New Exception("O sistema não conseguiu gravar os arquivos no caminho especificado!" & Chr(13) & Chr(10) & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Grava o caminho onde esta o arquivo de imagem vinculado a um registro
    ''' </summary>
    ''' <param name="chave">chave primária do tipo string do registro</param>
    ''' <param name="caminhoArquivo">caminho onde se encontra o arquivo que será vinculado ao registro</param>
    ''' <param name="usuario">usuário que realizou a inclusão</param>
    ''' <param name="codEmpresa">codigo da empresa referente ao arquivo</param>
    ''' <param name="dataArquivo">Data de cadastro do arquivo</param>
    Public Function GravarCaminhoArqVinculado(chave As String, caminhoArquivo As String, usuario As String, codEmpresa As Integer, Optional dataArquivo As String = "", Optional origem As Byte = 1, Optional renomearArquivo As Boolean = False, Optional NumArc_arq As String = "", Optional Compactado As Boolean = False, Optional ByRef oArqVinculadoInfo As ArquivoVinculadoInfo = Nothing) As String
        Dim objArqVinculado As New Talledex.UAU.Repositorio.ArquivoVinculado
        Dim objGerAnexo As New GerAnexo
        Dim objConfigUau As New GerConfiguracoesUAU

        ' The info object passed by reference is filled in place. After an insert, the caller sees
        ' every stored column, including the new Num_arq.
        If oArqVinculadoInfo Is Nothing Then
            oArqVinculadoInfo = New ArquivoVinculadoInfo
        End If

        Dim retorno As String

        ' The duplicate check, insert, rename and link refresh all happen between this
        ' BeginTransaction and the commit below, and any exception rolls them back.
        Dim tmConexao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        tmConexao.BeginTransaction()
        Try
            'valida se o arquivo já esta vinculado
            If codEmpresa = 0 Then
                objArqVinculado.Where.Empresa_arq.Operator = WhereParameter.Operand.NULL
            Else
                objArqVinculado.Where.Empresa_arq.Operator = WhereParameter.Operand.EQUAL
                objArqVinculado.Where.Empresa_arq.Value = codEmpresa
            End If

            objArqVinculado.Where.Caminho_arq.Operator = WhereParameter.Operand.EQUAL
            objArqVinculado.Where.Caminho_arq.Value = caminhoArquivo

            objArqVinculado.Where.Identificador_arq.Operator = WhereParameter.Operand.EQUAL
            objArqVinculado.Where.Identificador_arq.Value = chave

            ' An origin of 0 is replaced by OrigemArquivo.GerAnexo before it is used in both the
            ' filter and the insert.
            If origem = 0 Then
                origem = OrigemArquivo.GerAnexo
            End If

            objArqVinculado.Where.Origem_arq.Operator = WhereParameter.Operand.EQUAL
            objArqVinculado.Where.Origem_arq.Value = Convert.ToByte(origem)

            ' RowCount 0 after the load means no row with the same company, path, identifier and
            ' origin exists yet.
            objArqVinculado.Query.Load()

            If objArqVinculado.RowCount = 0 Then
                'caso não esteja inseri o caminho do arquivo
                oArqVinculadoInfo.Identificador_arq = chave
                If codEmpresa = 0 Then
                    oArqVinculadoInfo.SetColumnNull(oArqVinculadoInfo.ColumnNames.Empresa_arq)
                Else
                    oArqVinculadoInfo.Empresa_arq = codEmpresa
                End If

                oArqVinculadoInfo.Caminho_arq = caminhoArquivo
                oArqVinculadoInfo.UsrCad_arq = usuario

                ' An empty dataArquivo stores today's date; any other string is assigned and
                ' converted by the property.
                If dataArquivo <> "" Then
                    oArqVinculadoInfo.DataCad_arq = dataArquivo
                Else
                    oArqVinculadoInfo.DataCad_arq = Today.Date
                End If

                ' NumArc_arq is stored only when IsNumeric accepts it, so the default empty string
                ' becomes NULL.
                If IsNumeric(NumArc_arq) Then
                    oArqVinculadoInfo.NumArc_arq = NumArc_arq
                Else
                    oArqVinculadoInfo.SetColumnNull(oArqVinculadoInfo.ColumnNames.NumArc_arq)
                End If

                oArqVinculadoInfo.Compactado_arq = Compactado
                oArqVinculadoInfo.Origem_arq = Convert.ToByte(origem)

                ' A new repository object performs the insert, separate from the one that holds
                ' the duplicate-check filter.
                objArqVinculado = New Talledex.UAU.Repositorio.ArquivoVinculado

                ' Insert returns the new row number, and the rename step below needs it.
                oArqVinculadoInfo.Num_arq = objArqVinculado.Insert(oArqVinculadoInfo)

                Dim strNovoCaminho As String = String.Empty

                'Renomeia o arquivo gravado para evitar sobreposição de arquivos do mesmo registro
                If origem = 2 And renomearArquivo = True Then
                    Dim ultimoFolder As String = oArqVinculadoInfo.Caminho_arq.Split(Path.DirectorySeparatorChar).LastOrDefault()
                    Dim extensao As String = ultimoFolder.Split("."c).LastOrDefault()
                    strNovoCaminho = $"{oArqVinculadoInfo.Num_arq}-{oArqVinculadoInfo.Identificador_arq.Replace(":", "").Replace(" ", "-")}.{extensao}"
                    oArqVinculadoInfo.Caminho_arq = oArqVinculadoInfo.Caminho_arq.Replace(ultimoFolder, strNovoCaminho)
                    objArqVinculado.Alter(oArqVinculadoInfo)
                End If

                ' The company is passed as a string, so a code of 0 reaches AtualizarVinculos as
                ' "0".
                objGerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Arquivos, chave, CStr(codEmpresa), True)

                ' The result is the new file name after a rename, or an empty string when no
                ' rename took place.
                retorno = strNovoCaminho
            Else
                Dim strArquivo As String = String.Empty

                ' For origin 1, the folder from the wcaminhofoto setting is prefixed so that Dir
                ' can find the file; other origins give caminhoArquivo to Dir as it is. Dir yields
                ' only the file name, or an empty string when nothing matches. This message is
                ' returned as the result rather than thrown.
                If origem = 1 Then
                    strArquivo = objConfigUau.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")
                End If
                retorno = "O arquivo " & Dir(Trim(strArquivo) & Trim(caminhoArquivo), FileAttribute.Normal) & " já esta vinculado ao registro!"
            End If
            ' The duplicate branch also commits, even though it wrote nothing.
            tmConexao.CommitTransaction()

            Return retorno
        Catch ex As Exception
            tmConexao.RollbackTransaction()
            ' The method name is appended to the message, and the original exception is kept as
            ' InnerException.
            Throw New Exception(ex.Message & " - GravarCaminhoArqVinculado", ex)
        Finally
            'destruindo objetos da memória
            objArqVinculado = Nothing
            objGerAnexo = Nothing
            objConfigUau = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Funcao responsavel por obter os arquivos vinculados a um determinado registro 
    ''' </summary>
    ''' <param name="identificador">Identificador no qual esta vinculado o arquivo (Exemplo: "Pessoas:10", "Credito:Cre.Num_cre$d=48951")</param>
    Public Function ConsultarArquivoVinculadoPorIdentificadorECaminho(identificador As String, CaminhoArquivo As String, Optional origem As Integer = OrigemArquivo.GerAnexo) As ArquivoVinculado
        Try
            Dim objArquivoVinculado As New Talledex.UAU.Repositorio.ArquivoVinculado

            ' No operator is set for the identifier here, unlike path and origin, which use EQUAL.
            ' The loaded repository is returned even when RowCount is 0, and the caller must check
            ' it.
            objArquivoVinculado.Where.Identificador_arq.Value = identificador
            objArquivoVinculado.Where.Caminho_arq.Operator = WhereParameter.Operand.EQUAL
            objArquivoVinculado.Where.Caminho_arq.Value = CaminhoArquivo
            objArquivoVinculado.Where.Origem_arq.Operator = WhereParameter.Operand.EQUAL
            objArquivoVinculado.Where.Origem_arq.Value = origem

            objArquivoVinculado.Query.Load()

            Return objArquivoVinculado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads linked-file data by the old identifier and company, copies what GetInfoData returns,
    ''' replaces the identifier and saves it with Alter. Sucesso becomes True whenever no exception
    ''' occurs; exceptions propagate to the caller.
    ''' </summary>
    Public Function AtualizarIdentificadorDoArquivoVinculado(strConstChaveNova As String, strConstChaveAntiga As String, strEmpresa As String) As ResultadoExecucao

        Try
            Dim objArquivoVinculado As New Talledex.UAU.Repositorio.ArquivoVinculado
            Dim objArquivoVinculadoInfo As New ArquivoVinculadoInfo
            Dim objGerAnexo As New GerAnexo
            Dim objResultado As New ResultadoExecucao With {.Sucesso = False}


            objArquivoVinculado = objGerAnexo.ConsultarArquivoPorIdentificador(strConstChaveAntiga, strEmpresa)

            objArquivoVinculadoInfo = objArquivoVinculado.GetInfoData()
            objArquivoVinculadoInfo.Identificador_arq = strConstChaveNova
            objArquivoVinculado.Alter(objArquivoVinculadoInfo)
            objResultado.Sucesso = True

            Return objResultado
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "PropriedadesTelaSuporte"
#End Region

#Region "PropriedadesTela"
#End Region

#Region "METODOS PRIVADOS"
#End Region


End Class
