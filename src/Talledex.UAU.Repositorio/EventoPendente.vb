' Loads, tests and inserts EventoPendente rows. Most lookups funnel through LoadEventoPendente and
' Consultar, which clear the where clause, drop Nothing parameters, add the rest to the query and
' run Query.Load. The loaded rows replace whatever the instance held, and the Existe* methods then
' judge the outcome by RowCount. Insert fills the sequence number from ProximoID and stamps the
' creation time. It then derives a unique access key from the company and that time through
' MontaChaveESocial, MontaSequencial and GetRandom. ConverteParaEventoPendente builds a new
' pending record from a confirmed event by copying its matching columns.
Imports System.Text


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoPendente
    Inherits _EventoPendente
    Implements IListable

#Region "Constructors"

#End Region

#Region "Properties"
    ''' <summary>
    ''' Reports the base RowCount, so it reflects only the rows of the most recent load on this
    ''' instance.
    ''' </summary>
    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, yet it implements IListable.Registros, so the default view is reachable only
    ''' through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros As UAU.DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Lets IListable callers load rows from arbitrary SQL text straight through LoadFromSql,
    ''' outside the where-parameter path used by the other lookups.
    ''' </summary>
    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        MyBase.LoadFromSql(query)
    End Sub

#End Region

#Region "Methods"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The catch only rethrows with a bare Throw, so any LoadFromSql failure reaches the caller
    ''' with its original stack.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Filters by company, event type and IdRegistro; when orderDesc is True the highest
    ''' NumSeq_evtp comes first, because the order-by is added to the query before
    ''' LoadEventoPendente runs it.
    ''' </summary>
    Public Sub CarregarEventosPor_Tipo_IdRegistro_Empresa(empresa As Integer, tipoEvento As String, codigoUAU As String, Optional orderDesc As Boolean = False)
        Me.Where.WhereClauseReset()
        Dim params As Object = ParametrosPadroesEvento(empresa, tipoEvento, codigoUAU)
        If (orderDesc) Then
            Me.Query.AddOrderBy("NumSeq_evtp", DAL.WhereParameter.Dir.DESC)
        End If
        Me.LoadEventoPendente(DirectCast(params, List(Of DAL.WhereParameter)))
    End Sub

    ''' <summary>
    ''' Loads this same instance and returns it, so callers can chain RowCount and GetInfoData on
    ''' the result.
    ''' </summary>
    Private Function ConsultaEventoPendentePor_Tipo_IdRegistro_Empresa(empresa As Integer, tipoEvento As String, codigoUAU As String, Optional orderDesc As Boolean = False) As UAU.Repositorio.EventoPendente
        Try

            Me.CarregarEventosPor_Tipo_IdRegistro_Empresa(empresa, tipoEvento, codigoUAU, orderDesc)
            Return Me
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Filters by company and DtCadastro_evtp on a fresh instance and returns that, so rows already
    ''' loaded on this one stay as they were.
    ''' </summary>
    Public Function ConsultarPorDataCadastro(codigoEmpresa As Integer, dataCadastro As Date) As EventoPendente
        Try
            Dim evento As EventoPendente = New EventoPendente
            evento.Where.CodEmp_evtp.Value = codigoEmpresa
            evento.Where.DtCadastro_evtp.Value = dataCadastro
            evento.LoadEventoPendente(New List(Of DAL.WhereParameter) From {evento.Where.CodEmp_evtp, evento.Where.DtCadastro_evtp})
            Return evento
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Reloads this instance with the rows carrying the given access key; MontaChaveESocial accepts
    ''' a generated key only when RowCount here is 0.
    ''' </summary>
    Public Function ConsultarPorChaveAcesso(chaveAcesso As String) As EventoPendente
        Try
            Me.Where.WhereClauseReset()
            Me.Where.ChaveAcesso_evtp.Value = chaveAcesso
            Me.LoadEventoPendente(New List(Of DAL.WhereParameter) From {Me.Where.ChaveAcesso_evtp})
            Return Me
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Reloads this instance with the rows of one lot number and returns it.
    ''' </summary>
    Public Function ConsultarPorLote(numeroLote As Integer) As EventoPendente
        Try
            Me.Where.WhereClauseReset()
            Me.Where.NumLote_evtp.Value = numeroLote
            Me.LoadEventoPendente(New List(Of DAL.WhereParameter) From {Me.Where.NumLote_evtp})
            Return Me
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Sub CarregarPorTipo(tipoEvento As String)
        Try
            Me.Where.WhereClauseReset()
            ' Like the other filters, the type code here is compared with the Equal
            ' operand.
            Me.Where.CodTipo_evtp.Operator = DAL.WhereParameter.Operand.Equal
            Me.Where.CodTipo_evtp.Value = tipoEvento
            Me.LoadEventoPendente(New List(Of DAL.WhereParameter) From {Me.Where.CodTipo_evtp})
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Shared load path: after the reset, each remaining parameter in the caller's list is added to
    ''' the query and Query.Load replaces the loaded rows.
    ''' </summary>
    Private Sub Consultar(ByVal parametros As List(Of DAL.WhereParameter))
        Try
            Me.Where.WhereClauseReset()
            ' Nothing entries are removed from the caller's own list in place, so
            ' AddWhereParemeter never receives one and the caller sees the shortened list
            ' afterwards.
            parametros.RemoveAll(Function(item) IsNothing(item))
            For Each parametro As DAL.WhereParameter In parametros
                Me.Query.AddWhereParemeter(parametro)
            Next
            Me.Query.Load()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns the three conditions common to most lookups (company, event type, IdRegistro), taken
    ''' from Where.TearOff with their values set; callers append further conditions to this list.
    ''' </summary>
    Public Function ParametrosPadroesEvento(codigoEmpresa As Integer, codTipo As String, idRegistro As String) As List(Of DAL.WhereParameter)
        Try
            Dim empresa As DAL.WhereParameter = Me.Where.TearOff.CodEmp_evtp
            empresa.Value = codigoEmpresa
            Dim codTipoEnvio As DAL.WhereParameter = Me.Where.TearOff.CodTipo_evtp
            codTipoEnvio.Value = codTipo
            Dim codImportacao As DAL.WhereParameter = Me.Where.TearOff.IdRegistro_evtp
            codImportacao.Value = idRegistro
            Return New List(Of DAL.WhereParameter) From {empresa, codTipoEnvio, codImportacao}
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Public entry to Consultar for callers that assemble their own parameter list.
    ''' </summary>
    Public Sub LoadEventoPendente(parametros As List(Of DAL.WhereParameter))

        Me.Consultar(parametros)
    End Sub
    ''' <summary>
    ''' Order matters: the sequence number is filled first, then DtCadastro_evtp gets the current
    ''' time, and only then is the access key built, because the key embeds that timestamp.
    ''' </summary>
    Public Overloads Sub Insert(info As EventoPendenteInfo)
        Try
            ' Zero or any negative value counts as unset and triggers ProximoID for the event's
            ' company.
            If (info.GetValueColumn("NumSeq_evtp") < 1) Then
                info.NumSeq_evtp = Me.ProximoID(info.CodEmp_evtp)
            End If
            info.DtCadastro_evtp = DateTime.Now
            info.ChaveAcesso_evtp = Me.MontaChaveESocial(info.CodEmp_evtp, info.DtCadastro_evtp)
            MyBase.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Each table yields its max + 1 for the company (1 when it has no rows) and the larger wins,
    ''' so the result exceeds every number in either table at query time: maxima 7 and 12 give 8 and
    ''' 13, returning 13.
    ''' </summary>
    Public Function ProximoID(codigoEmpresa As Integer) As Long
        Try
            Dim sql As StringBuilder = New StringBuilder()
            ' A separate instance runs this query, so rows loaded on Me are not replaced.
            Dim objRecordset As EventoPendente = New EventoPendente()

            With sql
                .AppendLine("DECLARE @CodigoEmpresa AS INT")
                .AppendLine($"SET @CodigoEmpresa = {codigoEmpresa}")
                .AppendLine("SELECT TOP 1     ProximoCodigo")
                .AppendLine("FROM   (")
                .AppendLine("           SELECT COALESCE(MAX(NumSeq_evtp), 0) + 1 AS ProximoCodigo")
                .AppendLine("           FROM   EventoPendente")
                .AppendLine("           WHERE  CodEmp_evtp     = @CodigoEmpresa")
                .AppendLine("           UNION ALL")
                .AppendLine("           SELECT COALESCE(MAX(NumSeq_evtc), 0) + 1 AS ProximoCodigo")
                .AppendLine("           FROM   EventoConfirmado")
                .AppendLine("           WHERE  CodEmp_evtC     = @CodigoEmpresa")
                .AppendLine("       )      AS tabela ORDER BY tabela.ProximoCodigo DESC")
            End With


            Return objRecordset.LoadSqlRecordset(sql.ToString).Fields("ProximoCodigo").Value

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads this instance by company, type and IdRegistro; on a match infoEvento is filled from
    ''' GetInfoData and True is returned, otherwise infoEvento is left as passed and the result is
    ''' False.
    ''' </summary>
    Public Function ExisteEventoPendente(codigoEmpresa As Integer, tipoEvento As String, chaveUAU As String, Optional ByRef infoEvento As EventoPendenteInfo = Nothing) As Boolean

        Try
            Dim paramPadroes As Object = ParametrosPadroesEvento(codigoEmpresa, tipoEvento, chaveUAU)

            LoadEventoPendente(paramPadroes)

            If (MyBase.RowCount > 0) Then

                infoEvento = GetInfoData()

                Return True
            End If

            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Adds AcaoEvento_evtp and DataInicio_evtp to the three default conditions; True when at least
    ''' one row matches, and those rows stay loaded on this instance.
    ''' </summary>
    Public Function ExisteEventoPendentePelaAcao(codigoEmpresa As Integer, codTipoEnvio As String, acao As Integer, dataInicio As Date, idRegistro As String) As Boolean
        Try
            With Me.Where
                .WhereClauseReset()

                Dim params As List(Of DAL.WhereParameter) = ParametrosPadroesEvento(codigoEmpresa, codTipoEnvio, idRegistro)
                .AcaoEvento_evtp.Value = acao
                .DataInicio_evtp.Value = dataInicio
                params.Add(.AcaoEvento_evtp)
                params.Add(.DataInicio_evtp)
                LoadEventoPendente(params)
            End With

            Return (RowCount > 0)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same as ExisteEventoPendentePelaAcao without the action condition: company, type, IdRegistro
    ''' and DataInicio_evtp.
    ''' </summary>
    Public Function ExisteEventoPendentePelaChave(codigoEmpresa As Integer, codTipo As String, dataInicio As Date, idRegistro As String) As Boolean
        Dim registroEventoPendente = New EventoPendente()


        Try
            With Me.Where
                .WhereClauseReset()

                Dim params As List(Of DAL.WhereParameter) = ParametrosPadroesEvento(codigoEmpresa, codTipo, idRegistro)

                .DataInicio_evtp.Value = dataInicio
                params.Add(.DataInicio_evtp)
                LoadEventoPendente(params)
            End With

            Return (RowCount > 0)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' True only when a row matches company, type and IdRegistro and the record from GetInfoData
    ''' has a non-null NumLote_evtp; a match without a lot number yields False.
    ''' </summary>
    Public Function ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(codigoEmpresa As Integer, codTipoEnvio As String, idRegistro As String) As Boolean
        Try
            Dim registroEventoPendente = Me.ConsultaEventoPendentePor_Tipo_IdRegistro_Empresa(codigoEmpresa, codTipoEnvio, idRegistro, False)
            If (registroEventoPendente.RowCount <= 0) Then
                Return False
            End If
            Dim info = registroEventoPendente.GetInfoData()
            If (info.IsColumnNull(info.ColumnNames.NumLote_evtp)) Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Copies by reflection: each EventoPendenteInfo property name has _evtp swapped for _evtc and
    ''' that confirmed column is read, e.g. CodEmp_evtp takes CodEmp_evtc. Columns null on the
    ''' confirmed side stay unset, and DtCadastro_evtp and UsrAlt_evtp are then overwritten with the
    ''' current time and the given user.
    ''' </summary>
    Public Function ConverteParaEventoPendente(infoEvento As EventoConfirmadoInfo, dataEncerramento As DateTime, usuario As String) As EventoPendenteInfo
        Dim infoEventoPendente As EventoPendenteInfo
        Try
            infoEventoPendente = New EventoPendenteInfo()
            Dim nomeColunaConfirmado As String = ""
            Dim ignorarCampos As New List(Of String)
            ' Columns listed here are skipped even when the confirmed event has a value, so the
            ' returned record leaves them unset.
            ignorarCampos = New List(Of String) From {"NumSeq_evtp", "NumLote_evtp", "ChaveAcesso_evtp", "Situacao_evtp", "TipoEnvio_evtp", "ReciboEntrega_evtp", "DtEntrega_evtp", "DtRetorno_evtp", "XMLEvento_evtp", "NumSeqEvtcRetif_evtp", "CodEmpEvtcRetif_evtp", "CodResposta_evtp"}
            Dim temporarios() As Reflection.PropertyInfo = infoEventoPendente.GetType.GetProperties()
            For Each propriedade As Reflection.PropertyInfo In temporarios
                Dim ignorar As Boolean = False
                nomeColunaConfirmado = propriedade.Name.Replace("_evtp", "_evtc")
                If (infoEvento.IsColumnNull(nomeColunaConfirmado)) Then
                    Continue For
                End If

                For Each campo As String In ignorarCampos
                    If (propriedade.Name = campo) Then
                        ignorar = True
                        Exit For
                    End If
                Next
                If (ignorar = False) Then
                    propriedade.SetValue(infoEventoPendente, infoEvento.GetValueColumn(nomeColunaConfirmado))
                End If
            Next

            infoEventoPendente.DtCadastro_evtp = Now
            infoEventoPendente.UsrAlt_evtp = usuario

        Catch ex As Exception
            Throw
        End Try
        Return infoEventoPendente
    End Function
    ''' <summary>
    ''' With a CGC_emp of up to 14 characters the key has 36 characters: ID, one digit from
    ''' TipoInsc_emp (0 gives 2, anything else 1), 14 characters from CGC_emp, the creation time as
    ''' yyyyMMddHHmmss and a five-digit random suffix.
    ''' </summary>
    Private Function MontaChaveESocial(codigoEmpresa As Integer, dataCadastro As DateTime) As String
        Dim empresa As New Empresas
        Try

            Dim novaChave As String = "IDTNNNNNNNNNNNNNNAAAAMMDDHHMMSSQQQQQ"
            empresa.LoadByPrimaryKey(codigoEmpresa)

            novaChave = Replace(novaChave, "T", IIf(empresa.TipoInsc_emp = 0, 2, 1))
            Dim cnpj As String = empresa.CGC_emp
            ' A 14-character value keeps its first 8 characters and is padded with zeros back to
            ' 14, so 12345678000190 becomes 12345678000000; shorter values are only zero-padded.
            If (cnpj.Length = 14) Then
                cnpj = cnpj.Substring(0, 8)
            End If
            cnpj = cnpj.PadRight(14, "0"c)
            novaChave = Replace(novaChave, "NNNNNNNNNNNNNN", cnpj)
            novaChave = Replace(novaChave, "AAAAMMDDHHMMSS", Format(dataCadastro, "yyyyMMddHHmmss"))
            Dim chaveGerada As String = String.Empty
            ' On a collision novaChave still holds the QQQQQ placeholder, so the next pass draws a
            ' new suffix; each pass queries through a new instance until a candidate has no
            ' existing row.
            While (novaChave.Equals(chaveGerada) = False)
                chaveGerada = Me.MontaSequencial(novaChave)
                Dim pendente As New EventoPendente()
                If (pendente.ConsultarPorChaveAcesso(chaveGerada).RowCount = 0) Then
                    novaChave = chaveGerada
                End If
            End While
            Return novaChave

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Replaces the QQQQQ placeholder with the random number left-padded to five digits, e.g. 42
    ''' becomes 00042.
    ''' </summary>
    Private Function MontaSequencial(chaveAcesso As String) As String
        Try
            Dim sequencial As String
            sequencial = Me.GetRandom()
            sequencial = sequencial.PadLeft(5, "0"c)
            sequencial = Replace(chaveAcesso, "QQQQQ", sequencial)
            Return sequencial
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The Static local keeps one Random per instance across calls, so repeated draws come from one
    ''' sequence; Next(1, 99999) returns 1 through 99998.
    ''' </summary>
    Private Function GetRandom() As Integer
        Static Generator As System.Random = New System.Random()
        Return Generator.Next(1, 99999)
    End Function
#End Region

End Class
