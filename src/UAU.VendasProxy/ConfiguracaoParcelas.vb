' Option Compare Text makes = and Like string comparisons in this file case-insensitive. The class
' below is an abstract base for parcel-calculation configurations, exposed through
' IConfiguracaoParcelas. It holds the caller's filter and date options. It names a work table,
' "fn_ReceberRecebidaGeral" plus a GUID suffix fixed at construction, and a return table whose
' name a derived class supplies. Derived classes build and fill those tables and supply the
' executor. The base checks, counts and drops the tables through the Ambiente environment, so
' SetAmbienteCalculo or GerenciadoraCalculoParcelas must run before helpers that use Ambiente
' directly. The result bag, error count, log text and in-memory flag are Shared, so every instance
' reads and writes the same values.
Option Compare Text

Imports Talledex.UAU
Imports Talledex.UAU.Dal.CalculoParcelas

Public MustInherit Class ConfiguracaoParcelas : Implements IConfiguracaoParcelas
    ''' <summary>
    ''' The event is Private, so callers can reach it only through the
    ''' IConfiguracaoParcelas.ExecutarAcao interface member.
    ''' </summary>
    Private Event FeedBack As IConfiguracaoParcelas.ExecutarAcaoEventHandler Implements IConfiguracaoParcelas.ExecutarAcao
    ''' <summary>
    ''' Nothing in this class assigns this field, so NomeTabelaDestino is Nothing until a derived
    ''' class sets it, and ExcluirTabelaRetorno needs a non-Nothing name before it calls IndexOf.
    ''' </summary>
    Protected nomeTabelaRetorno As String
    Private nomeTabelaOrigem As String
    Private oSistema As New Comp.SystemInformation
    ''' <summary>
    ''' Set once in the constructor and never changed, so NomeTabelaCriada returns the same name for
    ''' the life of the instance.
    ''' </summary>
    Private codigoGuid As String

    ''' <summary>
    ''' These three Shared fields back both the instance and the Shared properties below, so a write
    ''' through any instance is visible to all instances, and no lock guards them.
    ''' </summary>
    Private Shared _logValorParcela As String
    Private Shared _quantidadeParcelasErro As Integer
    Private Shared _preencherListaComParcelasEmMemoria As Boolean

    Public Sub New()
        ' Hyphens are stripped from the value oSistema.GetGuid returns; for example "ab-12-cd"
        ' becomes "ab12cd", and the work table becomes "fn_ReceberRecebidaGeralab12cd".
        codigoGuid = Replace(oSistema.GetGuid(), "-", "")
        nomeTabelaOrigem = "fn_ReceberRecebidaGeral"
    End Sub
    ''' <summary>
    ''' Left as Nothing until SetAmbienteCalculo runs or GerenciadoraCalculoParcelas creates a
    ''' default one; most SQL helpers below dereference it directly.
    ''' </summary>
    Protected Friend Property Ambiente As CalculoParcela.AmbienteCalculoParcelas

    ''' <summary>
    ''' Despite ByRef, only the reference is stored and the parameter is never reassigned, so the
    ''' caller's variable is left unchanged.
    ''' </summary>
    Public Overridable Sub SetAmbienteCalculo(ByRef oAmbiente As CalculoParcela.AmbienteCalculoParcelas)
        Ambiente = oAmbiente
    End Sub

    Function GetGlobaisParcelas() As Talledex.UAU.CalculoParcelas.clsGlobaisParcelas
        ' Reads Ambiente directly rather than through GerenciadoraCalculoParcelas, so an
        ' environment must already be set.
        Return Ambiente.GetGlobaisParcelas()
    End Function

    Private TipoExecutarCalculoValue As TipoCalculo
    Public Property TipoExecutarCalculo As TipoCalculo Implements IConfiguracaoParcelas.TipoExecutarCalculo
        Get
            Return TipoExecutarCalculoValue
        End Get
        Set(value As TipoCalculo)
            TipoExecutarCalculoValue = value
        End Set
    End Property
    Public Property EmpresaObra As String Implements IConfiguracaoParcelas.EmpresaObra
    Public Property DataVisao As Date Implements IConfiguracaoParcelas.DataVisao
    Public Property DataCalculo As Date Implements IConfiguracaoParcelas.DataCalculo
    Public Property ValorPresente As Boolean Implements IConfiguracaoParcelas.ValorPresente
    Public Property StatusDtConcil As Boolean Implements IConfiguracaoParcelas.StatusDtConcil
    Public Property CalculaPorDataCancel As Boolean Implements IConfiguracaoParcelas.CalculaPorDataCancel
    Public Property ValorDeposito As Boolean Implements IConfiguracaoParcelas.ValorDeposito
    Public Property ProcessandoMapaLucroImob As Boolean Implements IConfiguracaoParcelas.ProcessandoMapaLucroImob
    Public Property FiltroComplementar As String Implements IConfiguracaoParcelas.FiltroComplementar
    Public Property UsarDataVencimento As Boolean Implements IConfiguracaoParcelas.UsarDataVencimento
    Public Property UsarDataProrrogacao As Boolean Implements IConfiguracaoParcelas.UsarDataProrrogacao
    Public Property DataReajuste As Date Implements IConfiguracaoParcelas.DataReajuste
    Public Property BuscaParcelasExcluidas As Boolean Implements IConfiguracaoParcelas.BuscaParcelasExcluidas
    Public Property NomeBancoDeDados As String = "" Implements IConfiguracaoParcelas.NomeBancoDeDados
    Public Property DiasDeAtraso As Integer Implements IConfiguracaoParcelas.DiasDeAtraso
    Public Property VisualizarParcela As Boolean Implements IConfiguracaoParcelas.VisualizarParcela
    Public Property UsuarioLogado As String Implements IConfiguracaoParcelas.UsuarioLogado
    Public Property NumMapaProjetos As String Implements IConfiguracaoParcelas.NumMapaProjetos
    Public Property DesconsiderarParcVendaCarteira As Boolean Implements IConfiguracaoParcelas.DesconsiderarParcVendaCarteira

    ''' <summary>
    ''' Plain holder read and written only through GetVetorEmpresa and SetVetorEmpresa; nothing here
    ''' links it to the vetorEmpresaObra string array.
    ''' </summary>
    Private VetorEmpresas As XArrayObject.XArray

    Public Property vetorEmpresaObra As String() Implements IConfiguracaoParcelas.vetorEmpresaObra

    Public Overridable Function GetVetorEmpresa() As XArrayObject.XArray Implements IConfiguracaoParcelas.GetVetorEmpresa
        Return VetorEmpresas
    End Function

    Public Overridable Sub SetVetorEmpresa(value As XArrayObject.XArray) Implements IConfiguracaoParcelas.SetVetorEmpresa
        VetorEmpresas = value
    End Sub

    ''' <summary>
    ''' Default of 500, kept unless a caller or an overriding class changes it; this class itself
    ''' never reads it.
    ''' </summary>
    Protected QuantidadeParcelasGravarValue As Integer = 500
    Public Overridable Property QuantidadeParcelasGravar As Integer Implements IConfiguracaoParcelas.QuantidadeParcelasGravar
        Get
            Return QuantidadeParcelasGravarValue
        End Get
        Set(value As Integer)
            QuantidadeParcelasGravarValue = value
        End Set
    End Property

    ''' <summary>
    ''' Default of 2000; like the value above, it is only stored and returned here.
    ''' </summary>
    Protected QuantidadeParcelasBuscarValue As Integer = 2000
    Public Overridable Property QuantidadeParcelasBuscar As Integer Implements IConfiguracaoParcelas.QuantidadeParcelasBuscar
        Get
            Return QuantidadeParcelasBuscarValue
        End Get
        Set(value As Integer)
            QuantidadeParcelasBuscarValue = value
        End Set
    End Property

    Public Shared Property PreencherListaComParcelasEmMemoriaShared As Boolean
        Get
            Return _preencherListaComParcelasEmMemoria
        End Get
        Set(value As Boolean)
            _preencherListaComParcelasEmMemoria = value
        End Set
    End Property
    ''' <summary>
    ''' Pass-through to the Shared property, so setting it on one configuration changes it for every
    ''' configuration in the process.
    ''' </summary>
    Public Property PreencherListaComParcelasEmMemoria As Boolean Implements IConfiguracaoParcelas.PreencherListaComParcelasEmMemoria
        Get
            Return PreencherListaComParcelasEmMemoriaShared
        End Get
        Set(value As Boolean)
            PreencherListaComParcelasEmMemoriaShared = value
        End Set
    End Property
    ''' <summary>
    ''' Created once when the type initializes; ConcurrentBag allows Add from several threads, and
    ''' every instance returns this same bag, so results accumulate until someone assigns a new one.
    ''' </summary>
    Private Shared _listaParcelasCalculadas As Concurrent.ConcurrentBag(Of Talledex.UAU.Dal.Interfaces.Dto.IParcelaCalculada) = New Concurrent.ConcurrentBag(Of Talledex.UAU.Dal.Interfaces.Dto.IParcelaCalculada)
    Public Shared Property ListaParcelasCalculadasShared As Concurrent.ConcurrentBag(Of Talledex.UAU.Dal.Interfaces.Dto.IParcelaCalculada)
        Get
            Return _listaParcelasCalculadas
        End Get
        Set(value As Concurrent.ConcurrentBag(Of Talledex.UAU.Dal.Interfaces.Dto.IParcelaCalculada))
            _listaParcelasCalculadas = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the Shared bag, so assigning through one instance replaces the list that
    ''' all instances see.
    ''' </summary>
    Public Property ListaParcelasCalculadas As Concurrent.ConcurrentBag(Of Talledex.UAU.Dal.Interfaces.Dto.IParcelaCalculada) Implements IConfiguracaoParcelas.ListaParcelasCalculadas
        Get
            Return ListaParcelasCalculadasShared
        End Get
        Set(value As Concurrent.ConcurrentBag(Of Talledex.UAU.Dal.Interfaces.Dto.IParcelaCalculada))
            ListaParcelasCalculadasShared = value
        End Set
    End Property

    ''' <summary>
    ''' Concatenates the fixed prefix with the instance GUID; for example, prefix
    ''' "fn_ReceberRecebidaGeral" and GUID "ab12cd" give "fn_ReceberRecebidaGeralab12cd". The name
    ''' has no "#", so the table lookups below query the current database rather than tempdb.
    ''' </summary>
    Public Overridable ReadOnly Property NomeTabelaCriada As String Implements IConfiguracaoParcelas.NomeTabelaCriada
        Get
            Return nomeTabelaOrigem + codigoGuid
        End Get
    End Property

    Public Overridable ReadOnly Property NomeTabelaDestino As String Implements IConfiguracaoParcelas.NomeTabelaDestino
        Get
            Return nomeTabelaRetorno
        End Get
    End Property

    'Métodos que devem obrigatoriamente ser implementados
    Public MustOverride Function TipoCalculoReceberRecebida() As String Implements IConfiguracaoParcelas.TipoCalculoReceberRecebida
    Public MustOverride Sub PreencheQuantidadeTotalParcelasCalculadas(quantidadeParcelasNaoCalculadas As Integer) Implements IConfiguracaoParcelas.PreencheQuantidadeTotalParcelasCalculadas
    Public MustOverride Function QuantidadeParcelasNaoCalculadas() As Integer Implements IConfiguracaoParcelas.QuantidadeParcelasNaoCalculadas
    Public MustOverride Sub MontaTabelaTemporaria() Implements IConfiguracaoParcelas.MontaTabelaTemporaria
    Public MustOverride Sub MontaTabelaRetorno() Implements IConfiguracaoParcelas.MontaTabelaRetorno
    Public MustOverride Sub CarregaTabelaTemporaria() Implements IConfiguracaoParcelas.CarregaTabelaTemporaria
    Public MustOverride Function BuscarParcelasDaVenda() As String Implements IConfiguracaoParcelas.BuscarParcelasDaVenda
    Public MustOverride Function BuscarDataSetParcelasDaVenda() As DataTable Implements IConfiguracaoParcelas.BuscarDataSetParcelasDaVenda
    Public MustOverride Sub ExcluirParcelasTemporariasJaCalculadas() Implements IConfiguracaoParcelas.ExcluirParcelasTemporariasJaCalculadas
    Public MustOverride Function GetExecutorCalculo(_ControladorThreads As CalculoParcela.CalculadorParcela, DtParcelasCalculadas As DataTable) As IExecutorCalculoParcela Implements IConfiguracaoParcelas.GetExecutorCalculo

    'Provisória até refatorar todoas as classes derivadas de cofigurações de parcelas
    Private GerenciadoraCalculoParcelasValue As CalculoParcela.AmbienteCalculoParcelas
    ''' <summary>
    ''' Unlike the other helpers, this getter creates a default AmbienteCalculoParcelas when none is
    ''' set, and stores it in Ambiente so later direct uses see the same object.
    ''' </summary>
    Public ReadOnly Property GerenciadoraCalculoParcelas As CalculoParcela.AmbienteCalculoParcelas Implements IConfiguracaoParcelas.GerenciadoraCalculoParcelas
        Get
            If Ambiente Is Nothing Then
                Ambiente = New CalculoParcela.AmbienteCalculoParcelas()
            End If
            Return Ambiente
        End Get
    End Property
    ''' <summary>
    ''' Base defaults report loading as finished and request no background thread; a derived class
    ''' that fills the work table on a thread would override both properties.
    ''' </summary>
    Public Overridable ReadOnly Property TerminouDeCarregarParcelasNaTabelaTemporaria As Boolean Implements IConfiguracaoParcelas.TerminouDeCarregarParcelasNaTabelaTemporaria

        Get
            Return True
        End Get
    End Property
    Public Overridable ReadOnly Property UsarThreadParaCarregarParcelasNaTabelaTemporaria As Boolean Implements IConfiguracaoParcelas.UsarThreadParaCarregarParcelasNaTabelaTemporaria
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Shares _logValorParcela with LogValorParcelaShared, so the instance and Shared forms always
    ''' return the same text.
    ''' </summary>
    Public Property LogValorParcela As String Implements IConfiguracaoParcelas.LogValorParcela
        Get
            Return _logValorParcela
        End Get
        Set(value As String)
            _logValorParcela = value
        End Set
    End Property
    Public Shared Property LogValorParcelaShared As String
        Get
            Return _logValorParcela
        End Get
        Set(value As String)
            _logValorParcela = value
        End Set
    End Property

    ''' <summary>
    ''' Shares _quantidadeParcelasErro with QuantidadeParcelasErroShared, so all instances see one
    ''' counter.
    ''' </summary>
    Public Property QuantidadeParcelasErro As Integer Implements IConfiguracaoParcelas.QuantidadeParcelasErro
        Get
            Return _quantidadeParcelasErro
        End Get
        Set(value As Integer)
            _quantidadeParcelasErro = value
        End Set
    End Property
    Public Shared Property QuantidadeParcelasErroShared As Integer
        Get
            Return _quantidadeParcelasErro
        End Get
        Set(value As Integer)
            _quantidadeParcelasErro = value
        End Set
    End Property
    Protected getIdentificadorValue As String = String.Empty
    Protected Overridable Function getIdentificador() As String

        If (Ambiente IsNot Nothing AndAlso String.IsNullOrEmpty(getIdentificadorValue)) Then

            ' The query uses a 120 timeout, while the other queries in this class pass 0.
            Dim rsConversao As UAUADODB.Recordset = Ambiente.LoadSQL("SELECT @@SPID AS ID", 120, True, Nothing)

            ' Once cached, the id is reused on later calls even if the environment's connection
            ' changes.
            getIdentificadorValue = rsConversao.Fields("ID").Value.ToString
        End If

        Return getIdentificadorValue

    End Function

    ''' <summary>
    ''' No-op by default; derived classes override it to mark sales as calculated.
    ''' </summary>
    Public Overridable Sub AtualizarFlagVendaCalculada() Implements IConfiguracaoParcelas.AtualizarFlagVendaCalculada

    End Sub

    Public Overridable Sub ExcluirTabelaTemporaria() Implements IConfiguracaoParcelas.ExcluirTabelaTemporaria
        Try
            Dim sOwner As String = ""
            ' Table names containing "#" are SQL Server temporary tables, which live in tempdb, so
            ' INFORMATION_SCHEMA must be read there.
            If NomeTabelaCriada.IndexOf("#") > -1 Then sOwner = "tempdb."

            Dim sSQL As New Text.StringBuilder()
            sSQL.AppendFormat(
                    "SELECT * FROM {1}INFORMATION_SCHEMA.TABLES WITH(NOLOCK) WHERE TABLE_NAME = '{0}' ",
                    NomeTabelaCriada, sOwner)

            ' EOF means no matching row, so DROP runs only when the table exists; dropping a
            ' missing table would make SQL Server raise an error.
            If Not (Ambiente.LoadSQL(sSQL.ToString, 0, True, Nothing).EOF) Then
                sSQL = New Text.StringBuilder()
                sSQL.AppendFormat("DROP TABLE {0} ", NomeTabelaCriada)
                Ambiente.ExecuteSQL(sSQL.ToString, 0, 0, False, Nothing)
            End If
        Catch ex As Exception
            ' Bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Sub

    Public Overridable Sub ExcluirTabelaRetorno() Implements IConfiguracaoParcelas.ExcluirTabelaRetorno
        Try
            Dim sOwner As String = ""
            ' Same tempdb rule as for the work table, applied to the return table name.
            If NomeTabelaDestino.IndexOf("#") > -1 Then sOwner = "tempdb."

            Dim sSQL As New Text.StringBuilder()
            sSQL.AppendFormat(
                    "SELECT * FROM {1}INFORMATION_SCHEMA.TABLES WITH(NOLOCK) WHERE TABLE_NAME = '{0}' ",
                    NomeTabelaDestino, sOwner)

            ' Drops only when the lookup returns a row, matching the existence check in
            ' ExcluirTabelaTemporaria.
            If Not (Ambiente.LoadSQL(sSQL.ToString, 0, True, Nothing).EOF) Then
                sSQL = New Text.StringBuilder()
                sSQL.AppendFormat("DROP TABLE {0} ", NomeTabelaDestino)
                Ambiente.ExecuteSQL(sSQL.ToString, 0, 0, False, Nothing)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overridable Function QuantidadeTotalParcelasConsultadas() As Integer Implements IConfiguracaoParcelas.QuantidadeTotalParcelasConsultadas
        Dim sSql As New Text.StringBuilder
        ' NOLOCK lets the count read uncommitted rows, so it can differ from the committed total
        ' while another process is writing.
        sSql.AppendFormat("SELECT COUNT(*) AS Total FROM {0} WITH(NOLOCK) ", NomeTabelaCriada)
        Dim rs As UAUADODB.Recordset = Ambiente.LoadSQL(sSql.ToString, 0, True, Nothing)
        ' COUNT(*) always yields a row, but the EOF guard still falls back to 0.
        If Not rs.EOF Then

            ' The value goes through Dbl and then CInt; for example, a count of 1500 becomes
            ' 1500.0 and then 1500.
            Return CInt(Talledex.UAU.Comp.MetodosGerais.Dbl(rs.Fields("Total").Value))
        End If
        Return 0
    End Function

    Public Overridable Function QuantidadeTotalParcelasCalculadas() As Integer Implements IConfiguracaoParcelas.QuantidadeTotalParcelasCalculadas
        Dim sSql As New Text.StringBuilder
        sSql.AppendFormat("SELECT COUNT(*) AS Total FROM {0} WITH(NOLOCK) ", NomeTabelaDestino)
        ' Goes through GerenciadoraCalculoParcelas, so this count works even when no environment
        ' was set, unlike QuantidadeTotalParcelasConsultadas.
        Dim rs As UAUADODB.Recordset = GerenciadoraCalculoParcelas.LoadSQL(sSql.ToString, 0, True, Nothing)
        If Not rs.EOF Then
            Return CInt(Talledex.UAU.Comp.MetodosGerais.Dbl(rs.Fields("Total").Value))
        End If
        Return 0
    End Function

    Public Overridable Function ExisteTabelaCalculo() As Boolean Implements IConfiguracaoParcelas.ExisteTabelaCalculo
        Dim rs As New UAUADODB.Recordset

        Try
            Dim sSql As New Text.StringBuilder

            Dim sOwner As String = ""
            ' Uses the same tempdb prefix rule as ExcluirTabelaTemporaria.
            If NomeTabelaCriada.IndexOf("#") > -1 Then sOwner = "tempdb."

            sSql.AppendFormat("SELECT * FROM {1}INFORMATION_SCHEMA.TABLES WITH(NOLOCK) WHERE TABLE_NAME = '{0}' ", NomeTabelaCriada, sOwner)
            rs = Ambiente.LoadSQL(sSql.ToString, 0, True, Nothing)

            ' True when INFORMATION_SCHEMA has at least one row for the work table name.
            Return Not rs.EOF
        Catch ex As Exception
            Throw
        End Try
    End Function

    Protected Sub OnFeedBack(Mensagem As String)
    End Sub
End Class
