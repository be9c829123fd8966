' Gives the program shared SOAP client proxies for the support site's web services and turns
' automatic-update queries into DataTables. Each shared accessor creates its proxy on first use
' and keeps it in a shared field. On every call it passes the proxy through ConfiguraWebService,
' which points it at the configured root URL and sets its timeout. The instance query methods call
' the update proxy: three named keys return plain text, wrapped in a one-column "dados" table, and
' any other key returns a data set whose first table is kept. The buffer variant receives a
' compressed payload and decompresses it with Compactador before it builds the table.
Imports Talledex.UAU.Comp.SuporteNetSITE_AtuAutomatica

Namespace AtualizacaoAutomatica

    Public Class SuporteNetSite
        ''' <summary>
        ''' The AppSettings entry "UrlWebServicesSite" is used when present, because If falls back
        ''' only when the entry is Nothing. The root must end with "/", since ConfiguraWebService
        ''' appends the service file name directly to it.
        ''' </summary>
        Shared ReadOnly UrlWebServiceSite As String = If(System.Configuration.ConfigurationManager.AppSettings("UrlWebServicesSite"), "http://updates.example/WebServices/")

        Public Const UrlWebSite As String = "http://updates.example"

        Public Const ControleAtualizacao As Integer = 4

        ''' <summary>
        ''' Each proxy is created once per process and then reused by every caller, so a setting
        ''' changed on it is seen by all later callers.
        ''' </summary>
        Private Shared AtuAutomatica_Ws As wsAtualizadorDadosUauLink
        Private Shared Empresa_Ws As SuporteNetSITE_Empresa.Empresa
        Private Shared Localidade_Ws As SuporteNetSITE_Localidade.WsLocalidadeUau
        Private Shared Notificacao_Ws As wsNotification.wsNotification
        Private Shared _registroUau_Ws As SuporteNetSITE_ChaveRegistro.wsRegistroUau
        Private Shared Usuario_Ws As SuporteNetSITE_Usuario.wsUsuarioLink
        Private Shared _Novidade_Ws As SuporteNetSITE_NovidadeVersao.wsNovidade
        Private Shared _Indices_Ws As WsIndices.wsIndices

        ''' <summary>
        ''' timeOut is in milliseconds, and zero or a negative value selects the 160000 ms default.
        ''' The shared proxy is reconfigured on every call, so the latest call's timeout replaces
        ''' any earlier one.
        ''' </summary>
        Public Shared Function AtuAutomatica(Optional ByVal timeOut As Integer = 0) As wsAtualizadorDadosUauLink
            If AtuAutomatica_Ws Is Nothing Then
                AtuAutomatica_Ws = New wsAtualizadorDadosUauLink()
            End If

            ConfiguraWebService(AtuAutomatica_Ws, timeOut)
            Return AtuAutomatica_Ws
        End Function

        Public Shared Function Empresa(Optional ByVal timeOut As Integer = 0) As SuporteNetSITE_Empresa.Empresa
            If Empresa_Ws Is Nothing Then
                Empresa_Ws = New SuporteNetSITE_Empresa.Empresa()
            End If

            ConfiguraWebService(Empresa_Ws, timeOut)
            Return Empresa_Ws
        End Function

        Public Shared Function Localidade(Optional ByVal timeOut As Integer = 0) As SuporteNetSITE_Localidade.WsLocalidadeUau
            If Localidade_Ws Is Nothing Then
                Localidade_Ws = New SuporteNetSITE_Localidade.WsLocalidadeUau()
            End If

            ConfiguraWebService(Localidade_Ws, timeOut)
            Return Localidade_Ws
        End Function

        ''' <summary>
        ''' Takes no timeout, so each call resets the shared proxy to the 160000 ms default.
        ''' </summary>
        Public Shared Function Notificacao() As wsNotification.wsNotification

            If Notificacao_Ws Is Nothing Then

                Notificacao_Ws = New wsNotification.wsNotification()

            End If
            ConfiguraWebService(Notificacao_Ws)
            Return Notificacao_Ws

        End Function

        Public Shared Function RegistroUau() As SuporteNetSITE_ChaveRegistro.wsRegistroUau

            If _registroUau_Ws Is Nothing Then

                _registroUau_Ws = New SuporteNetSITE_ChaveRegistro.wsRegistroUau

            End If
            ConfiguraWebService(_registroUau_Ws)
            Return _registroUau_Ws

        End Function

        Public Shared Function Usuario() As SuporteNetSITE_Usuario.wsUsuarioLink

            If Usuario_Ws Is Nothing Then

                Usuario_Ws = New SuporteNetSITE_Usuario.wsUsuarioLink

            End If
            ConfiguraWebService(Usuario_Ws)
            Return Usuario_Ws

        End Function

        Public Shared Function Novidade() As SuporteNetSITE_NovidadeVersao.wsNovidade

            If _Novidade_Ws Is Nothing Then

                _Novidade_Ws = New SuporteNetSITE_NovidadeVersao.wsNovidade

            End If
            ConfiguraWebService(_Novidade_Ws)
            Return _Novidade_Ws

        End Function

        Public Shared Function Indices() As WsIndices.wsIndices

            If _Indices_Ws Is Nothing Then

                _Indices_Ws = New WsIndices.wsIndices

            End If
            ConfiguraWebService(_Indices_Ws)
            Return _Indices_Ws

        End Function

        Private Shared Sub ConfiguraWebService(ByRef WsSolicitado As Web.Services.Protocols.SoapHttpClientProtocol, Optional ByVal timeOut As Integer = 0)
            Try
                If WsSolicitado IsNot Nothing Then
                    ' Example: a proxy URL ending in "/ws/Empresa.asmx" has "Empresa.asmx" as its
                    ' last element, and the new URL becomes the root followed by "Empresa.asmx".
                    ' Because only the last segment is kept, repeated calls produce the same URL.
                    Dim EnderecoArr() As String = WsSolicitado.Url.Split("/"c)
                    WsSolicitado.Url = UrlWebServiceSite & EnderecoArr.GetValue(EnderecoArr.GetUpperBound(0))

                    If timeOut > 0 Then
                        WsSolicitado.Timeout = timeOut
                    Else
                        WsSolicitado.Timeout = 160000
                    End If

                    ' ServicePointManager is process-wide, so requests on service points created
                    ' afterwards send their body without first waiting for a 100-Continue reply.
                    System.Net.ServicePointManager.Expect100Continue = False
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Both branches call the same service methods with the same arguments. The else branch is
        ''' reached when either date is missing, and the only difference is that it fills a missing
        ''' final date with today at midnight. A missing initial date stays Date.MinValue, which is
        ''' what Nothing means for a Date.
        ''' </summary>
        Public Function ConsultaDadosSuporteNet(ByVal chaveAtualizacao As String, ByVal versaoModuloEmUso As String, ByVal versaoNova As Boolean, Optional ByVal dataReferenciaInicial As Date = Nothing, Optional ByVal dataReferenciaFinal As Date = Nothing) As DataTable
            Dim dtRetorno As New DataTable

            'Verifica se as datas foram informadas
            If dataReferenciaFinal <> Nothing And dataReferenciaInicial <> Nothing Then
                If chaveAtualizacao.Equals("ControleCobrancaBancaria") Or chaveAtualizacao.Equals("FormularioEstrutCons_Delete") Or chaveAtualizacao.Equals("FormularioEstrutCons_Insert") Then
                    dtRetorno = CriarDataSetAPartirString(AtuAutomatica.ConsultarAtualizacoesDadosUauIntervaloDatas(chaveAtualizacao, dataReferenciaInicial.Date, dataReferenciaFinal, versaoModuloEmUso, versaoNova, ControleAtualizacao))
                Else
                    ' Only the first table of the returned DataSet is kept, and any further tables
                    ' are dropped.
                    dtRetorno = AtuAutomatica.ConsultarAtualizacoesDadosUauIntervaloDatasDataSet(chaveAtualizacao, dataReferenciaInicial.Date, dataReferenciaFinal, versaoModuloEmUso, versaoNova, ControleAtualizacao).Tables(0)
                End If

            Else
                If dataReferenciaFinal = Nothing Then dataReferenciaFinal = New Date(Now.Year, Now.Month, Now.Day)


                If chaveAtualizacao.Equals("ControleCobrancaBancaria") Or chaveAtualizacao.Equals("FormularioEstrutCons_Delete") Or chaveAtualizacao.Equals("FormularioEstrutCons_Insert") Then
                    ' Retorno o conteúdo de um único campo: DADOS
                    dtRetorno = CriarDataSetAPartirString(AtuAutomatica.ConsultarAtualizacoesDadosUauIntervaloDatas(chaveAtualizacao, dataReferenciaInicial.Date, dataReferenciaFinal, versaoModuloEmUso, versaoNova, ControleAtualizacao))
                Else
                    ' Retorno todas as colunas da respectiva tabela
                    dtRetorno = AtuAutomatica.ConsultarAtualizacoesDadosUauIntervaloDatasDataSet(chaveAtualizacao, dataReferenciaInicial.Date, dataReferenciaFinal, versaoModuloEmUso, versaoNova, ControleAtualizacao).Tables(0)
                End If

            End If

            Return dtRetorno

        End Function

        ''' <summary>
        ''' Unlike ConsultaDadosSuporteNet, this method fills in no date, so omitted dates reach the
        ''' service as Date.MinValue. The reply is a compressed buffer that Compactador turns back
        ''' into text before parsing.
        ''' </summary>
        Public Function ConsultaDadosSuporteNetBuffer(ByVal chaveAtualizacao As String, ByVal versaoModuloEmUso As String, ByVal versaoNova As Boolean, Optional ByVal dataReferenciaInicial As Date = Nothing, Optional ByVal dataReferenciaFinal As Date = Nothing) As DataTable
            Dim dtRetorno As New DataTable
            Dim conteudoXML As String

            If chaveAtualizacao.Equals("ControleCobrancaBancaria") Or chaveAtualizacao.Equals("FormularioEstrutCons_Delete") Or chaveAtualizacao.Equals("FormularioEstrutCons_Insert") Then
                Using objCompactador As New Compactador
                    conteudoXML = objCompactador.DescompactarConteudoString(AtuAutomatica.ConsultarAtualizacoesDadosUauIntervaloDatasBuffer(chaveAtualizacao, dataReferenciaInicial.Date, dataReferenciaFinal, versaoModuloEmUso, versaoNova, ControleAtualizacao))
                End Using

                ' For the three text keys, the decompressed text itself becomes the single "dados"
                ' value and is not parsed as XML.
                dtRetorno = CriarDataSetAPartirString(conteudoXML)
            Else
                Using objCompactador As New Compactador
                    conteudoXML = objCompactador.DescompactarConteudoString(AtuAutomatica.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBuffer(chaveAtualizacao, dataReferenciaInicial.Date, dataReferenciaFinal, versaoModuloEmUso, versaoNova, ControleAtualizacao))
                End Using

                Dim reader = New System.IO.StringReader(conteudoXML)
                Dim ds As New DataSet
                ' ReadXml infers the tables from the decompressed XML. When it yields no table,
                ' the empty, column-less DataTable created above is returned.
                ds.ReadXml(reader)

                If ds.Tables.Count > 0 Then dtRetorno = ds.Tables(0)
            End If

            Return dtRetorno

        End Function

        ''' <summary>
        ''' The table always has the "dados" column, typed String by default, even when no row is
        ''' added.
        ''' </summary>
        Private Function CriarDataSetAPartirString(ByVal dadosAtualizacao As String) As DataTable
            Dim dtRetorno As New DataTable

            dtRetorno.Columns.Add(New DataColumn("dados"))

            ' An empty reply gives a table with zero rows rather than one row holding an empty
            ' string.
            If Not dadosAtualizacao.Equals("") Then
                Dim linha As DataRow = dtRetorno.NewRow
                linha.Item("dados") = dadosAtualizacao
                dtRetorno.Rows.Add(linha)
            End If

            Return dtRetorno
        End Function

        Public Function ConsultaLicencaEmUsoSuporteNet(ByVal numEmp As Integer, ByVal numLicenca As String) As String
            Try
                Return AtuAutomatica.ConsultaLicencaEmUsoSuporteNet(numEmp, numLicenca)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the service root, not the full URL of any proxy.
        ''' </summary>
        Public Function RetornaUrl() As String
            Return UrlWebServiceSite
        End Function


    End Class

End Namespace
