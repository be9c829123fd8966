' Builds SQL Server queries for EFD-REINF event data and returns the results as ADO recordsets,
' or, for one method, as a loaded EventoREINF entity. Each query method creates a new entity
' object (EventoREINF, Empresas or PesEndereco) only to run the assembled text through its
' LoadSqlRecordset or ExecuteSql. Values are written straight into the SQL text: numbers unquoted,
' and strings quoted with any single quote doubled. Several methods use one shared StringBuilder
' field, clearing it first, so calls on the same instance must not overlap. Every query method
' rethrows any exception unchanged.
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Namespace EFDREINF.Gerenciadoras
<ComClass()> Public Class GerConsultasEventos
    Implements IDisposable
    ''' <summary>
    ''' Shared query buffer; each method that uses it calls Clear before appending. The methods that
    ''' declare a local sql variable shadow this field and leave it untouched.
    ''' </summary>
    Private sql As New StringBuilder
    ''' <summary>
    ''' Filters the entity on Situacao_evtr equal to the given enum value, with UseParameter set to
    ''' False, and loads it through Query.Load. The same entity object is returned, holding whatever
    ''' rows matched.
    ''' </summary>
    Public Function ConsultaEventoPorSituacao(SituacaoEvento As EnSituacaoEvento) As EventoREINF
        Dim eventoReinf As New EventoREINF
        Try
            With eventoReinf
                .Where.Situacao_evtr.UseParameter = False
                .Where.Situacao_evtr.Value = SituacaoEvento
                .Query.Load()
            End With
            Return eventoReinf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o evento da transferência bancária.
    ''' </summary>
    ''' <param name="BcoDeb_tb">Banco do débito na tabela TransfBco</param>
    ''' <param name="ContaDeb_tb">Conta do débito na tabela TransfBco</param>
    ''' <param name="Data_tb">Data na tabela TransfBco</param>
    ''' <param name="Empresa_tb">Empresa na tabela TransfBco</param>
    ''' <param name="NumDoc_tb">Número do documento na tabela TransfBco</param>
    Public Function ConsultarEventoTransferenciaBancaria _
    (BcoDeb_tb As Short, ContaDeb_tb As String, Data_tb As Date, Empresa_tb As Short, NumDoc_tb As String) As UAUADODB.Recordset
        ' The EventoREINF instance is used only to run the text through ExecuteSql; its own fields
        ' are never read.
        Dim _transf As New EventoREINF()
        Try
            sql.Clear()
            sql.AppendLine("SELECT EventoREINF.* FROM EventoREINFTransfBco ")
            sql.AppendLine("INNER JOIN EventoREINF ")
            sql.AppendLine("ON EventoREINFTransfBco.NumEvento_evtrtb = EventoREINF.NumEvento_evtr ")
            sql.AppendLine("WHERE ")
            ' Numeric keys are inserted unquoted. String keys are quoted, with single quotes
            ' doubled, so an input such as 12'3 becomes '12''3'.
            sql.AppendLine(String.Format("EventoREINFTransfBco.EmpresaTb_evtrtb  = {0} ", Empresa_tb))
            sql.AppendLine(String.Format("AND EventoREINFTransfBco.NumDocTb_evtrtb   = '{0}' ", Replace(NumDoc_tb, "'", "''")))
            ' The date is written month first (MM/dd/yyyy) and the time of day is dropped, so only
            ' the calendar day is compared.
            sql.AppendLine(String.Format("AND EventoREINFTransfBco.DataTb_evtrtb = '{0}' ", Data_tb.ToString("MM/dd/yyyy")))
            sql.AppendLine(String.Format("AND EventoREINFTransfBco.BcoDebTb_evtrtb   = {0} ", BcoDeb_tb))
            sql.AppendLine(String.Format("AND EventoREINFTransfBco.ContaDebTb_evtrtb = '{0}' ", Replace(ContaDeb_tb, "'", "''")))
            Return _transf.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarInformacoesCadastroContribuinte(ByVal CodigoEmpresa As Integer) As UAUADODB.Recordset
        Try
            Dim empre As New Empresas

            sql.Clear()
            ' CodigoEmpresa is an Integer, so it is inserted unquoted and cannot break out of the
            ' statement.
            sql.AppendFormat("SELECT CGC_emp, TipoInsc_emp FROM Empresas WHERE Codigo_emp = {0}", CodigoEmpresa)

            Return empre.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PreencherTagContribuinte(ByVal id As String) As UAUADODB.Recordset
        Try
            Dim evento As New EventoREINF()
            sql.Clear()
            ' Runs no table query: the result is a single row with a single column, id, holding
            ' the given string. Doubling the quotes keeps an id that contains an apostrophe a
            ' valid literal.
            sql.AppendFormat("select '{0}' as id", Replace(id, "'", "''"))

            Return evento.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PreencheTagDadosEventos(ByVal tipoAmbiente As Integer, ByVal procEmissao As Integer, ByVal verProcesso As String) As UAUADODB.Recordset
        Try
            Dim _evento As New EventoREINF()
            ' The local sql string shadows the field. For example, 2, 1 and "1.0" produce one row
            ' with tpAmb 2, procEmi 1 and verProc '1.0'. A CAST to VARCHAR without a length keeps
            ' at most 30 characters.
            Dim sql As String = String.Format(" SELECT CAST( {0} AS INT) as tpAmb, CAST( {1} AS INT) as procEmi, CAST( '{2}' AS VARCHAR) as verProc ", tipoAmbiente, procEmissao, Replace(verProcesso, "'", "''"))

            Return _evento.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarEvento(ByVal chaveEvento As String) As UAUADODB.Recordset
        Try
            Dim _evento As New EventoREINF()
            sql.Clear()
            ' Matches on IdRegistro_evtr. An unknown key yields an empty recordset rather than an
            ' error.
            sql.AppendFormat("SELECT * FROM EventoReinf WHERE IdRegistro_evtr = '{0}'", Replace(chaveEvento, "'", "''"))

            Return _evento.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarInfoEventoRecibo(ByVal tipoAmbiente As Integer, ByVal procEmissao As Integer, ByVal verProcesso As String, ByVal perApuracao As Date, ByVal tipoEnvio As Integer, ByVal reciboEntrega As String) As UAUADODB.Recordset
        Try
            Dim _evento As New EventoREINF()
            sql.Clear()
            ' The first three columns are built exactly as in PreencheTagDadosEventos. Format
            ' placeholder {0} on the next statement is the period, {1} is tipoEnvio and {2} is the
            ' receipt expression.
            sql.AppendFormat(" SELECT CAST( {0} AS INT) as tpAmb, CAST( {1} AS INT) as procEmi, CAST( '{2}' AS VARCHAR) as verProc, ", tipoAmbiente, procEmissao, Replace(verProcesso, "'", "''"))
            ' indRetif is tipoEnvio as given. nrRecibo is the quoted receipt only when tipoEnvio
            ' is 2, otherwise SQL NULL. perApur is year and month (yyyy-MM, seven characters), so
            ' it fits in VARCHAR(8).
            sql.AppendFormat(" {1} as indRetif, {2} AS nrRecibo, CONVERT(VARCHAR(8), '{0}', 121) as perApur ", Format(perApuracao, "yyyy-MM"), tipoEnvio, IIf(tipoEnvio = 2, "'" & Replace(reciboEntrega, "'", "''") & "'", "NULL"))

            Return _evento.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the stored identification data of one event by its number and returns it with the tag
    ''' column names (tpAmb, procEmi, perApur, verProc). The raw receipt, registry id and status
    ''' columns are included as well.
    ''' </summary>
    Public Function ConsultarInfoEventoPeriodico(ByVal NumeroEvento As Long) As UAUADODB.Recordset
        Try
            Dim _evento As New EventoREINF()
            sql.Clear()
            sql.AppendLine("SELECT" & vbTab & "TipoAmbiente_evtr AS tpAmb, ")
            sql.AppendLine(" ProcEmissao_evtr AS procEmi, ")
            ' Style 111 renders the start date as yyyy/mm/dd. LEFT(...,7) keeps yyyy/mm, and
            ' REPLACE turns it into yyyy-mm, the same shape ConsultarInfoEventoRecibo builds with
            ' Format.
            sql.AppendLine(" REPLACE(LEFT(CONVERT(CHAR(10),DataInicio_evtr,111),7),'/','-') AS  perApur, ")
            sql.AppendLine(" VerProcEmissao_evtr AS verProc, ")
            sql.AppendLine(" ReciboEntrega_evtr, IdRegistro_evtr, Situacao_evtr,")
            ' nrRecibo carries the receipt only when the status equals Transmitido_Sem_Retorno and
            ' is NULL otherwise. Int turns the enum member into the number compared in SQL.
            sql.AppendLine(String.Format(" CASE WHEN Situacao_evtr = {0} THEN ReciboEntrega_evtr ELSE NULL END AS nrRecibo ", Int(EnSituacaoEvento.Transmitido_Sem_Retorno)))
            sql.AppendFormat("FROM EventoREINF WHERE NumEvento_evtr ={0}", NumeroEvento)

            Return _evento.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarInformacoesUAU(ByVal CodigoEmpresa As Integer) As UAUADODB.Recordset
        Dim empresa As New Empresas

        Try
            sql.Clear()
            sql.AppendLine("SELECT nrInsc as cnpjSoftHouse,")
            sql.AppendLine(" tpInsc, ")
            sql.AppendLine(" nmRazao, ")
            sql.AppendLine(" nmCtt as nmCont, ")
            sql.AppendLine(" foneFixo as telefone,")
            sql.AppendLine(" email ")
            ' The columns come from vwInfoEmpregador under the aliases expected by the caller; a
            ' company with no row in the view yields an empty recordset.
            sql.AppendFormat("FROM vwInfoEmpregador WHERE Codigo_emp ={0}", CodigoEmpresa)

            Return empresa.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 when at least one matching company has payroll relief flagged, otherwise 0. The
    ''' companies checked are the configuration's bookkeeping company (MatrizFilial 0) and its group
    ''' members with Tipo_spcg 0 (MatrizFilial 1).
    ''' </summary>
    Public Function ConsultarDesoneracao(ByVal Configuracao As Integer) As Byte
        Dim empresa As New Empresas
        Try
            sql.Clear()
            sql.AppendLine(" SELECT Empresas.MatrizFilial, Empresas.Empresa, TabDesonera.indDesoneraReinf ")
            sql.AppendLine(" FROM ( ")
            sql.AppendLine(" " & vbTab & "SELECT 0 AS MatrizFilial, ConfigSPEDPisCofins.EmpresaEscr_cspc AS Empresa ")
            sql.AppendLine(" " & vbTab & "FROM ConfigSPEDPisCofins ")
            sql.AppendLine(String.Format(" " & vbTab & "WHERE Num_cspc = {0} ", Configuracao))

            ' UNION also removes duplicates, so a company that appears both as the bookkeeping
            ' company and as a group member is listed once per MatrizFilial value.
            sql.AppendLine(" " & vbTab & "UNION ")

            sql.AppendLine(" " & vbTab & "SELECT 1 AS MatrizFilial, Empresa_spcg AS Empresa ")
            sql.AppendLine(" " & vbTab & "FROM SPEDPisCofinsGrupo ")
            sql.AppendLine(String.Format(" " & vbTab & "WHERE NumCspc_spcg = {0} ", Configuracao))
            sql.AppendLine(" " & vbTab & vbTab & "AND Tipo_spcg = 0 ")
            sql.AppendLine(" ) AS Empresas ")
            sql.AppendLine(" INNER JOIN ( ")
            sql.AppendLine(" " & vbTab & "SELECT Empresa_empes, IndDesFolha_empes AS indDesoneraReinf ")
            sql.AppendLine(" " & vbTab & "FROM EmpresaESocial ")
            sql.AppendLine(" " & vbTab & "UNION ")
            ' In a UNION the column names come from the first SELECT, so Empresa_Orh values are
            ' exposed as Empresa_empes and are matched by the outer ON clause.
            sql.AppendLine(" " & vbTab & "SELECT Empresa_Orh, Desoneracao_Orh AS indDesoneraReinf ")
            sql.AppendLine(" " & vbTab & "FROM Obras ")
            sql.AppendLine(" " & vbTab & "INNER JOIN ObraRH ")
            sql.AppendLine(" " & vbTab & vbTab & "ON Empresa_Orh = Obras.Empresa_obr ")
            sql.AppendLine(" " & vbTab & vbTab & "AND ObraRH.Obra_Orh = Obras.cod_obr ")
            ' Only works with a non-empty CEI contribute their relief flag; ISNULL makes a NULL
            ' CEI count as empty.
            sql.AppendLine(" " & vbTab & "WHERE ISNULL(Obras.CEI_obr, '') <> '' ")
            sql.AppendLine(" ) AS TabDesonera ")
            sql.AppendLine(" " & vbTab & "ON Empresas.Empresa = TabDesonera.Empresa_empes ")
            sql.AppendLine(" WHERE TabDesonera.indDesoneraReinf = 1 ")

            Dim returnValue = empresa.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            ' Only the existence of a row matters; the selected columns are never read.
            If returnValue.EOF = True Then
                Return 0
            Else
                Return 1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only addresses with Tipo_pend 1, one row for each such address. Every row carries
    ''' the constant paisResid '001'.
    ''' </summary>
    Public Function ConsultarEndereco(ByVal CodigoPessoa As Integer) As UAUADODB.Recordset
        Dim _endereco As New PesEndereco()
        Try
            sql.Clear()
            sql.AppendLine("SELECT Endereco_pend, NumLogr_pend, ComplEndereco_pend, Bairro_pend, Cidade_pend, ")
            sql.AppendLine("CEP_pend, '001' AS paisResid ")
            sql.AppendLine("FROM PesEndereco ")
            sql.AppendFormat("WHERE CodPes_pend = {0} AND Tipo_pend = 1", CodigoPessoa)

            Return _endereco.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarTagIdeEventoTotalizador(ByVal periodoApuracao As String) As UAUADODB.Recordset
        ' Builds an in-memory recordset that never touches the database. Fields must be appended
        ' before Open, and the row becomes part of the recordset only after Update.
        Dim rs As UAUADODB.Recordset = New UAUADODB.Recordset
        Try
            rs.Fields.Append("perApur", UAUADODB.DataTypeEnum.adLongVarChar, 0)
            rs.Open()
            rs.AddNew()
            rs.Fields("perApur").Value = periodoApuracao
            rs.Update()

            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the group companies of the given bookkeeping company and configuration, with Tipo_spcg
    ''' 0 or 1. Each row also repeats EmpresaEscr_cspc, and the result is empty when the
    ''' configuration has no other members.
    ''' </summary>
    Public Function ConsultarEmpresaseFiliais(ByVal empresaEscrituracao As Integer, ByVal numeroConfiguracao As Integer) As UAUADODB.Recordset
        Dim listaEmpresas As New List(Of Integer)
        Dim empresa As New Empresas
        Dim sql As New StringBuilder

        Try
            sql.AppendLine("SELECT EmpresaEscr_cspc, Empresa_spcg")
            sql.AppendLine("FROM ConfigSPEDPisCofins")
            sql.AppendLine("INNER JOIN SPEDPisCofinsGrupo")
            sql.AppendLine("    ON NumCspc_spcg = ConfigSPEDPisCofins.Num_cspc")
            sql.AppendLine(String.Format("WHERE EmpresaEscr_cspc = {0} ", empresaEscrituracao))
            sql.AppendLine(String.Format("   AND Num_cspc = {0} ", numeroConfiguracao))
            ' Excludes the bookkeeping company itself, even when it is also registered in its own
            ' group.
            sql.AppendLine(String.Format("   AND Empresa_spcg <> {0} ", empresaEscrituracao))
            sql.AppendLine("    AND Tipo_spcg IN (0,1) ")

            Return empresa.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarInfoContatos(empresa As Short) As UAUADODB.Recordset
        Try
            Dim _contribuinte As New EventoREINF()
            Dim sql As New StringBuilder()

            ' Multiple fixed or mobile phones multiply the joined rows, and TOP 1 without ORDER BY
            ' keeps just one of them; which one is not fixed by the query.
            sql.AppendLine(" SELECT TOP 1 * ")
            sql.AppendLine(" FROM   ( ")
            sql.AppendLine("            SELECT Pessoas.nome_pes    AS nmCtt, ")
            sql.AppendLine("                   Pessoas.cpf_pes     AS cpfCtt, ")
            sql.AppendLine("                   Fixo.foneFixo, ")
            sql.AppendLine("                   Cel.foneCel, ")
            sql.AppendLine("                   Empresas.email_emp  AS email, ")
            sql.AppendLine("                   Empresas.Codigo_emp ")
            sql.AppendLine("            FROM   Empresas ")
            sql.AppendLine("                   INNER JOIN EmpResponsavel ")
            sql.AppendLine("                        ON  Empresa_epr = Empresas.Codigo_emp ")
            sql.AppendLine("                   INNER JOIN Pessoas ")
            ' Only the person flagged RespPrincipal_epr = 1 is taken as the contact.
            sql.AppendLine("                        ON  cod_pes = EmpResponsavel.CodPes_epr AND EmpResponsavel.RespPrincipal_epr = 1 ")
            sql.AppendLine("                   LEFT  JOIN ( ")
            ' Phone types 0 and 1 count as fixed and type 2 as mobile. DDD and number are
            ' concatenated with the spaces removed.
            sql.AppendLine("                            SELECT REPLACE(ddd_tel + fone_tel, ' ', '') AS foneFixo, ")
            sql.AppendLine("                                   pes_tel ")
            sql.AppendLine("                            FROM   PesTel ")
            sql.AppendLine("                            WHERE  tipo_tel IN (0, 1) ")
            sql.AppendLine("                        )              AS Fixo ")
            sql.AppendLine("                        ON  Fixo.pes_tel = CodPes_epr ")
            sql.AppendLine("                   LEFT  JOIN ( ")
            sql.AppendLine("                            SELECT REPLACE(ddd_tel + fone_tel, ' ', '') AS foneCel, ")
            sql.AppendLine("                                   pes_tel ")
            sql.AppendLine("                            FROM   PesTel ")
            sql.AppendLine("                            WHERE  tipo_tel IN (2) ")
            sql.AppendLine("                        )              AS Cel ")
            sql.AppendLine("                        ON  Cel.pes_tel = CodPes_epr ")
            ' This condition belongs to the ON clause of the Cel join, so it does not remove outer
            ' rows. A responsible person without phones still yields a row, with both phone
            ' columns NULL.
            sql.AppendLine("                   AND (foneFixo IS NOT NULL OR foneCel IS NOT NULL) ")
            sql.AppendLine("        ) AS infoContato ")
            ' The company filter is applied outside the derived table, after the joins.
            sql.AppendLine(String.Format(" WHERE  Codigo_emp = {0} ", empresa))

            Return _contribuinte.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' indDesoneracao is not looked up here. It is written as a constant column, so a 0/1 value
    ''' such as ConsultarDesoneracao's result appears unchanged as IndDesoneracaoFolha.
    ''' </summary>
    Public Function ConsultarInfoContribuinte(ByVal CodigoEmpresa As Integer, ByVal indDesoneracao As Short) As UAUADODB.Recordset
        Try
            Dim empregador As New EventoREINF()
            Dim sql As New StringBuilder

            ' A NULL agreement indicator is reported as 0 in indAcordoIsenMultaReinf, while the
            ' original column still comes through in the star.
            sql.AppendLine("SELECT *, ISNULL(indAcordoIsenMulta, 0) AS indAcordoIsenMultaReinf, ")
            ' The two validity columns are cast to VARCHAR without a length, which SQL Server
            ' limits to 30 characters.
            sql.AppendLine("       CAST(iniValidReinf AS VARCHAR) AS iniValidadeREINF, CAST(fimValid AS VARCHAR) AS fimValid,  ")
            sql.AppendLine(String.Format("      {0} AS IndDesoneracaoFolha", indDesoneracao))
            sql.AppendLine("FROM vwInfoEmpregador ")
            sql.AppendLine(String.Format("WHERE Codigo_emp = {0} ", CodigoEmpresa))

            Return empregador.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarSoftwareHouse(ByVal CodigoEmpresa As Integer, ByVal ChaveRegistro As String) As UAUADODB.Recordset
        Try
            Dim empregador As New EventoREINF()
            Dim sql As New StringBuilder
            ' The software house is the person referenced by
            ' EmpresaESocial.CodSoftwareHouse_empes. Its CPF/CNPJ, name, contact and one phone are
            ' returned.
            sql.AppendLine("SELECT TOP 1 cpf_pes AS cnpjSoftHouse, nome_pes AS nmRazao, contato_pj AS nmCont, telefone, Email_pes AS email, tipo_tel ")
            sql.AppendLine("FROM EmpresaESocial ")
            sql.AppendLine(vbTab & "INNER JOIN Pessoas ")
            sql.AppendLine(vbTab & vbTab & "ON EmpresaESocial.CodSoftwareHouse_empes = cod_pes ")
            sql.AppendLine(vbTab & "INNER JOIN PesJur ")
            sql.AppendLine(vbTab & vbTab & "ON cod_pj = cod_pes ")
            ' An INNER JOIN, so a software house without any phone of type other than 0 yields no
            ' row at all. These phones keep any spaces, unlike those in ConsultarInfoContatos.
            sql.AppendLine(vbTab & "INNER JOIN  ")
            sql.AppendLine(vbTab & "    (" & vbTab & "SELECT pes_tel, tipo_tel, ddd_tel + fone_tel AS telefone ")
            sql.AppendLine(vbTab & " " & vbTab & "    FROM PesTel ")
            sql.AppendLine(vbTab & " " & vbTab & "    WHERE tipo_tel <> 0 ")
            sql.AppendLine(vbTab & "    ) AS telPes ")
            sql.AppendLine(vbTab & vbTab & "ON telPes.pes_tel = cod_pes ")
            sql.AppendLine(String.Format("WHERE Empresa_empes = {0} ", CodigoEmpresa))
            ' Combined with TOP 1, this picks a phone with the lowest tipo_tel above 0.
            sql.AppendLine("ORDER BY tipo_tel ")

            Return empregador.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' No resources are released; the method only records that disposal happened, so repeated calls
    ''' have no further effect.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' The public Dispose is the IDisposable entry point and always passes True.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#Region "IDisposable Support"
    ''' <summary>
    ''' Set by Dispose(Boolean) and read only there; no query method checks it.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls
#End Region

End Class
End Namespace
