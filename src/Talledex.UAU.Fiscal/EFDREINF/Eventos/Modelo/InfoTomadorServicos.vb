' Builds the R-2010 EFD-Reinf event (evtServTom) by describing its tag tree in the shared
' DicionarioEFDReinf and binding each tag to a method that returns a recordset.
' RetornarEventoPreenchido is the entry point: it settles which event record to use, calls
' PreencherDicionarioTags, and then hands the Evento tag and reinf.evtServTom to
' CarregarDadosEvento. PreencherDicionarioTags walks the tree from top to bottom through the
' private Tag methods, from Evento down to infoTpServ and the two process tags. Most queries read
' the table named by DadosEvento.tabelaNotasFiscais, and the child queries receive a key taken
' from their parent's row. The invoice query also appends to ListaNotasFiscais as a side effect.
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.TomadorServicos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Interfaces
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base


Namespace EFDREINF.Eventos.Modelo
Public Class InfoTomadorServicos
    Inherits EventoEFDReinf

    ''' <summary>
    ''' Replaced on every RetornarEventoPreenchido call. The tag methods read its IdRegistro_evtr
    ''' and EmpresaEscr_evtr, so it must be set before PreencherDicionarioTags runs.
    ''' </summary>
    Private EventoReinf As New EventoREINFInfo
    ''' <summary>
    ''' Holds the instance returned by GetInstance. Definitions guarded by TagConcluida therefore
    ''' persist across calls and across event objects that share it.
    ''' </summary>
    Private Dicionario As DicionarioEFDReinf
    ''' <summary>
    ''' Query object bound to the infoServTom tag. PreencherDicionarioTags binds the Evento tag to
    ''' its own separate local instance instead.
    ''' </summary>
    Private gerConsulta As New GerConsultasEventos

    ''' <summary>
    ''' ListaNotasFiscais starts empty here. ConsultarNFsPestadorServico appends to it, and nothing
    ''' in this class clears it, so entries accumulate for the lifetime of the instance.
    ''' </summary>
    Sub New()
        Me.Dicionario = DicionarioEFDReinf.GetInstance()
        ListaNotasFiscais = New List(Of NotasFiscaisReinf)
    End Sub

    ''' <summary>
    ''' Returns two namespaces: the event's own namespace and the XML digital signature namespace.
    ''' Their order pairs position by position with SchemaEvento.
    ''' </summary>
    Public Overrides ReadOnly Property NameSpaceEvento() As String()
        Get
            Return New String() {"http://www.reinf.esocial.gov.br/schemas/evtTomadorServicos/v2_01_02", "http://www.w3.org/2000/09/xmldsig#"}
        End Get
    End Property
    ''' <summary>
    ''' Lists the schema resources in the same order as NameSpaceEvento: the event schema first,
    ''' then the xmldsig core schema.
    ''' </summary>
    Public Overrides ReadOnly Property SchemaEvento() As String()
        Get
            Return New String() {ArquivosSchema_2_1_2.R_2010_evtTomadorServicos_v2_01_02_B, ArquivosSchema_2_1_2.xmldsig_core_schema}
        End Get
    End Property

    ''' <summary>
    ''' Returns a new, empty ResultadoExecucao for every action, so this event adds no validation of
    ''' its own at this stage.
    ''' </summary>
    Public Overrides Function ValidarEvento(acao As Enumeradores.EnAcaoEvento) As Comp.ResultadoExecucao
        Try
            Return New ResultadoExecucao()
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the error header as a blank line, then "Evento   : " with the description looked up
    ''' from TipoEvento.CodigoEvento, then another blank line.
    ''' </summary>
    Public Overrides Function RetornaCabecalhoMsgErro() As String
        Dim msg As String = ""
        Try
            msg = msg & vbNewLine
            msg = msg & "Evento   : " & ReinfUtil.Eventos.GetDescricao(Me.TipoEvento.CodigoEvento) & vbNewLine
            msg = msg & vbNewLine

            Return msg
        Catch
            Throw
        End Try
    End Function

    Public Overrides Function EventoUnico() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Places R-2010 in the periodic event group.
    ''' </summary>
    Public Overrides ReadOnly Property Grupo() As Enumeradores.EnGrupoEvento
        Get
            Return Enumeradores.EnGrupoEvento.Periodicos
        End Get
    End Property

    ''' <summary>
    ''' The registry key is just the company code. This is the inverse of RetornaChaveRegistro: key
    ''' "12" gives a DadosBaseEvento with CodigoEmpresa "12", which maps back to "12".
    ''' </summary>
    Public Overrides Function RetornaDadosDaChaveRegistro(ByVal chaveRegistro As String) As Base.DadosBaseEvento
        Return New Base.DadosBaseEvento() With {.CodigoEmpresa = chaveRegistro}

    End Function

    ''' <summary>
    ''' Identifies this event as R2010. RetornaCabecalhoMsgErro uses its CodigoEvento for the
    ''' description.
    ''' </summary>
    Public Overrides ReadOnly Property TipoEvento() As Base.InfoEventoReinf
        Get


            Return ReinfUtil.Eventos.R2010
        End Get
    End Property

    Public Overrides Function RetornaChaveRegistro(ByVal dados As Base.DadosBaseEvento) As String
        Return dados.CodigoEmpresa
    End Function

    ''' <summary>
    ''' Returns Original whatever the contents of dados are.
    ''' </summary>
    Public Overrides Function RetornaTipoEnvio(ByVal dados As Base.DadosBaseEvento) As Enumeradores.EnTipoEnvio
        Return Enumeradores.EnTipoEnvio.Original
    End Function

    ''' <summary>
    ''' Picks the event record, defines and binds all tags, then fills the root element. The
    ''' ordering matters: tags must be defined before CarregarDadosEvento is called.
    ''' </summary>
    Public Overrides Function RetornarEventoPreenchido(ByVal evento As EventoREINFInfo) As Object
        Try
            ' Setting evtServTomSpecified to True follows the XmlSerializer *Specified convention,
            ' so the evtServTom element is emitted.
            Dim reinf As New Classes.TomadorServicos.Reinf() With {.evtServTomSpecified = True}

            Dim oEventoReinf As EventoREINF
            ' A positive NumEvento_evtr reloads the stored record by primary key. A zero or
            ' negative value uses the passed object as it is.
            If evento.NumEvento_evtr > 0 Then
                oEventoReinf = New EventoREINF
                oEventoReinf.LoadByPrimaryKey(evento.NumEvento_evtr)
                Me.EventoReinf = oEventoReinf.GetInfoData

                '----- 26/09/2024 ------- Corrige erro no metodo LoadByPrimaryKey que busca pela ultima versao de EventoReinf de mesmo tipo e periodo -------------------
                'Sem essa correcao o envio do evento entra em loop a cada envio
                'Ver a uso do campo IdRegistro_evtr para buscar sempre o registro que esta sendo enviado
                Me.EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                '--------------------------------------------------------------------------------------------

            Else
                Me.EventoReinf = evento
            End If

            PreencherDicionarioTags()

            ' Starts loading from the Evento tag into the evtServTom object of the reinf instance
            ' that is returned.
            Me.Dicionario.CarregarDadosEvento("Evento", reinf.evtServTom)

            Return reinf
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Defines the root Evento tag, binds it to PreencherTagContribuinte, fills ideEvento and
    ''' ideContri through TiposUtil, and then descends into infoServTom.
    ''' </summary>
    Public Overrides Sub PreencherDicionarioTags()

        Try

            Dim tag As String = ""
            Dim tagChave As String = ""


            ' A fresh query object is created on each call and used only for the Evento binding.
            Dim gerConsultas As New GerConsultasEventos()

            With Me.Dicionario

                tag = "Evento"
                tagChave = "ReinfEvtServTom"
                If Not .TagConcluida(tag, tagChave) Then
                    ' The Objeto entries ideEvento, ideContri and infoServTom use the same names
                    ' as the child tags defined later, which is how the tree is linked.
                    .AdicionaDicionario(tag, tagChave, "ideEvento", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Objeto)
                    .AdicionaDicionario(tag, tagChave, "ideContri", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Objeto)

                    .AdicionaDicionario(tag, tagChave, "infoServTom", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Objeto)

                    ' The only plain column on the root is id.
                    .AdicionaDicionario(tag, tagChave, "id", "id")

                    .TagConcluida(tag, tagChave) = True
                End If

                ' Rebinds the root query on each call with the current record's IdRegistro_evtr.
                ' This is why that field must be set first in RetornarEventoPreenchido.
                .DefineMetodoConsulta(tag, tagChave, gerConsultas, "PreencherTagContribuinte", Me.EventoReinf.IdRegistro_evtr)


            End With

            ' Fills the ideEvento tag from the chosen event record. The next line fills ideContri
            ' from that record's EmpresaEscr_evtr.
            TiposUtil.PreencheTagTIdeEventoRecibo(Me.EventoReinf, Me.Dicionario)
            TiposUtil.PreencheTagTContribuinte(Me.EventoReinf.EmpresaEscr_evtr, Me.Dicionario)


            ' Continues the chain: infoServTom, then ideEstabObra, then idePrestServ with its nfs
            ' and process child lists.
            TagInfoServTom()


        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Declares infoServTom, which holds one Objeto child, ideEstabObra. Its data comes from
    ''' ConsultarInformacoesCadastroContribuinte on the gerConsulta field, keyed by
    ''' DadosEvento.CodigoEmpresa.
    ''' </summary>
    Private Sub TagInfoServTom()
        Try
            Dim tag As String = ""

            tag = "infoServTom"
            Dim tagChave As String = "ReinfEvtServTomInfoServTom"

            With Me.Dicionario
                If Not .TagConcluida(tag, tagChave) Then
                    .AdicionaDicionario(tag, tagChave, "ideEstabObra", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Objeto)

                    .TagConcluida(tag, tagChave) = True
                End If

                ' The query method is named by a string. Renaming the target method breaks this
                ' binding without any compile error.
                .DefineMetodoConsulta(tag, tagChave, gerConsulta, "ConsultarInformacoesCadastroContribuinte", DadosEvento.CodigoEmpresa)
            End With

            TagInfoServTomIdeEstabObra()

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Declares ideEstabObra with tpInscEstab and indObra typed as Texto, nrInscEstab formatted as
    ''' CNPJ, and the idePrestServ child object.
    ''' </summary>
    Private Sub TagInfoServTomIdeEstabObra()
        Try
            Dim tag As String = ""

            tag = "ideEstabObra"
            Dim tagChave As String = "ReinfEvtServTomInfoServTomIdeEstabObra"

            With Me.Dicionario
                If Not .TagConcluida(tag, tagChave) Then
                    .AdicionaDicionario(tag, tagChave, "tpInscEstab", "tpInscEstab", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto)
                    .AdicionaDicionario(tag, tagChave, "nrInscEstab", "nrInscEstab")
                    .AdicionaDicionario(tag, tagChave, "indObra", "indObra", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto)

                    .AdicionaDicionario(tag, tagChave, "idePrestServ", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Objeto)

                    'Adiciona Formato Itens
                    .AdicionaFormatoItemTag(tag, tagChave, "nrInscEstab", Nothing, GetType(ReinfUtil), "FormatarCNPJPadraoREINF")

                    .TagConcluida(tag, tagChave) = True

                End If

                ' Binds to this class's Public ConsultarIdeEstabObra by name with no arguments, so
                ' that query relies only on DadosEvento.
                .DefineMetodoConsulta(tag, tagChave, Me, "ConsultarIdeEstabObra")
            End With

            TagIdeEstabObraIdePrestServ()
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Declares idePrestServ: the provider CNPJ, seven totals, indCPRB as text, and three child
    ''' lists (nfs, infoProcRetPr and infoProcRetAd).
    ''' </summary>
    Private Sub TagIdeEstabObraIdePrestServ()

        Try

            Dim tag As String = ""

            tag = "idePrestServ"
            Dim tagChave As String = "ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ"

            With Me.Dicionario
                If Not .TagConcluida(tag, tagChave) Then
                    .AdicionaDicionario(tag, tagChave, "cnpjPrestador", "cnpjPrestador")
                    .AdicionaDicionario(tag, tagChave, "vlrTotalBruto", "vlrTotalBruto")
                    .AdicionaDicionario(tag, tagChave, "vlrTotalBaseRet", "vlrTotalBaseRet")
                    .AdicionaDicionario(tag, tagChave, "vlrTotalRetPrinc", "vlrTotalRetPrinc")
                    .AdicionaDicionario(tag, tagChave, "vlrTotalRetAdic", "vlrTotalRetAdic")
                    .AdicionaDicionario(tag, tagChave, "vlrTotalNRetPrinc", "vlrTotalNRetPrinc")
                    .AdicionaDicionario(tag, tagChave, "vlrTotalNRetAdic", "vlrTotalNRetAdic")
                    .AdicionaDicionario(tag, tagChave, "indCPRB", "indCPRB", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto)

                    .AdicionaDicionario(tag, tagChave, "nfs", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)

                    .AdicionaDicionario(tag, tagChave, "infoProcRetPr", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)
                    .AdicionaDicionario(tag, tagChave, "infoProcRetAd", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)

                    'Adiciona Formato Itens
                    .AdicionaFormatoItemTag(tag, tagChave, "cnpjPrestador", Nothing, GetType(ReinfUtil), "FormatarCNPJPadraoREINF")

                    ' A value formatter is registered only for the first four totals.
                    ' vlrTotalNRetPrinc and vlrTotalNRetAdic get no formatter here.
                    .AdicionaFormatoItemTag(tag, tagChave, "vlrTotalBruto", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagChave, "vlrTotalBaseRet", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagChave, "vlrTotalRetPrinc", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagChave, "vlrTotalRetAdic", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")


                    .TagConcluida(tag, tagChave) = True
                End If

                ' Binds to ConsultarIdePestadorServico with no parent argument, so the provider
                ' filter comes from DadosEvento.CnpjPrestadorTomador.
                .DefineMetodoConsulta(tag, tagChave, Me, "ConsultarIdePestadorServico")
            End With

            ' Defines the three child lists after the parent, in the same order as their Lista
            ' entries above.
            TagIdeEstabObraIdePrestServNfs()
            TagIdeEstabObraIdePrestServInfoProcRetPr()
            TagIdeEstabObraIdePrestServInfoProcRetAd()

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Declares the nfs list of invoices for each provider, with dtEmissaoNF typed as Data and a
    ''' nested infoTpServ list.
    ''' </summary>
    Private Sub TagIdeEstabObraIdePrestServNfs()

        Try

            Dim tag As String = ""

            tag = "nfs"
            Dim tagChave As String = "ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs"

            With Me.Dicionario
                If Not .TagConcluida(tag, tagChave) Then
                    .AdicionaDicionario(tag, tagChave, "serie", "serie")
                    .AdicionaDicionario(tag, tagChave, "numDocto", "numDocto")
                    .AdicionaDicionario(tag, tagChave, "dtEmissaoNF", "dtEmissaoNF", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Data)

                    .AdicionaDicionario(tag, tagChave, "vlrBruto", "vlrBruto")
                    .AdicionaDicionario(tag, tagChave, "obs", "obs")

                    .AdicionaDicionario(tag, tagChave, "infoTpServ", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)

                    .TagConcluida(tag, tagChave) = True
                End If

                ' These two formatters sit outside the TagConcluida guard, so they are registered
                ' again on every call. In most other tags they run only once.
                .AdicionaFormatoItemTag(tag, tagChave, "vlrBruto", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                .AdicionaFormatoItemTag(tag, tagChave, "obs", Nothing, GetType(ReinfUtil), "FormatarRemovendoCRLFREINF")

                ' The extra arguments name the parent tag, the parent's key and the parent column
                ' cnpjPrestador. This matches the single cnpj parameter of
                ' ConsultarNFsPestadorServico.
                .DefineMetodoConsulta(tag, tagChave, Me, "ConsultarNFsPestadorServico", "idePrestServ", "ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ", "cnpjPrestador")
            End With

            TagIdeEstabObraIdePrestServNfsInfoTpServ()
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Declares the infoTpServ list of service-type values for each invoice. Its parent link is the
    ''' CHAVE column from the nfs rows.
    ''' </summary>
    Private Sub TagIdeEstabObraIdePrestServNfsInfoTpServ()

        Try

            Dim tag As String = ""

            tag = "infoTpServ"
            Dim tagChave As String = "ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ"

            With Me.Dicionario
                If Not .TagConcluida(tag, tagChave) Then
                    .AdicionaDicionario(tag, tagChave, "tpServico", "tpServico")
                    .AdicionaDicionario(tag, tagChave, "vlrBaseRet", "vlrBaseRet")
                    .AdicionaDicionario(tag, tagChave, "vlrRetencao", "vlrRetencao")
                    .AdicionaDicionario(tag, tagChave, "vlrRetSub", "vlrRetSub")
                    .AdicionaDicionario(tag, tagChave, "vlrNRetPrinc", "vlrNRetPrinc")
                    .AdicionaDicionario(tag, tagChave, "vlrServicos15", "vlrServicos15")
                    .AdicionaDicionario(tag, tagChave, "vlrServicos20", "vlrServicos20")
                    .AdicionaDicionario(tag, tagChave, "vlrServicos25", "vlrServicos25")
                    .AdicionaDicionario(tag, tagChave, "vlrAdicional", "vlrAdicional")
                    .AdicionaDicionario(tag, tagChave, "vlrNRetAdic", "vlrNRetAdic")

                    .TagConcluida(tag, tagChave) = True
                End If

                'Adiciona Formato Itens
                .AdicionaFormatoItemTag(tag, tagChave, "vlrBaseRet", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                .AdicionaFormatoItemTag(tag, tagChave, "vlrRetencao", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                .AdicionaFormatoItemTag(tag, tagChave, "vlrServicos15", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                .AdicionaFormatoItemTag(tag, tagChave, "vlrServicos20", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                .AdicionaFormatoItemTag(tag, tagChave, "vlrServicos25", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                .AdicionaFormatoItemTag(tag, tagChave, "vlrAdicional", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")

                ' CHAVE is the composite column built in ConsultarNFsPestadorServico and parsed
                ' back in ConsultarTipoServNFsPestadorServico.
                .DefineMetodoConsulta(tag, tagChave, Me, "ConsultarTipoServNFsPestadorServico", "nfs", "ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs", "CHAVE")
            End With
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Declares the main-retention process list, with codSuspPrinc typed as ULong. It is bound to
    ''' ConsultarInfoProcesso.
    ''' </summary>
    Private Sub TagIdeEstabObraIdePrestServInfoProcRetPr()

        Try
            Dim tag As String = ""

            tag = "infoProcRetPr"
            Dim tagChave As String = "ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr"

            With Me.Dicionario
                If Not .TagConcluida(tag, tagChave) Then

                    .AdicionaDicionario(tag, tagChave, "tpProcRetPrinc", "tpProcRetPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto)
                    .AdicionaDicionario(tag, tagChave, "nrProcRetPrinc", "nrProcRetPrinc")
                    .AdicionaDicionario(tag, tagChave, "codSuspPrinc", "codSuspPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.ULong)
                    .AdicionaDicionario(tag, tagChave, "valorPrinc", "valorPrinc")

                    .TagConcluida(tag, tagChave) = True
                End If
                .DefineMetodoConsulta(tag, tagChave, Me, "ConsultarInfoProcesso")

            End With

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the main-retention process tag for the additional retention, and is bound to the
    ''' same ConsultarInfoProcesso query.
    ''' </summary>
    Private Sub TagIdeEstabObraIdePrestServInfoProcRetAd()

        Try
            Dim tag As String = ""

            tag = "infoProcRetAd"
            Dim tagChave As String = "ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd"

            With Me.Dicionario
                If Not .TagConcluida(tag, tagChave) Then

                    .AdicionaDicionario(tag, tagChave, "tpProcRetAdic", "tpProcRetAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto)
                    .AdicionaDicionario(tag, tagChave, "nrProcRetAdic", "nrProcRetAdic")
                    .AdicionaDicionario(tag, tagChave, "codSuspAdic", "codSuspAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.ULong)
                    .AdicionaDicionario(tag, tagChave, "valorAdic", "valorAdic")


                    .TagConcluida(tag, tagChave) = True
                End If
                .DefineMetodoConsulta(tag, tagChave, Me, "ConsultarInfoProcesso")

            End With

        Catch
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Returns the establishment rows from the invoice table for DadosEvento.nInscEstabelecimento.
    ''' The table name is inserted as it is, and single quotes in the value are doubled.
    ''' </summary>
    Public Function ConsultarIdeEstabObra() As UAUADODB.Recordset
        Try
            Dim empresa As New Empresas()

            Dim strSQL As New Text.StringBuilder()
            strSQL.AppendLine("SELECT" & vbTab & "tpInscEstab, ")
            strSQL.AppendLine("        nrInscEstab, ")
            strSQL.AppendLine("        indObra ")
            strSQL.AppendLine(String.Format("FROM {0} ", DadosEvento.tabelaNotasFiscais))
            strSQL.AppendLine(String.Format("WHERE nrInscEstab = '{0}'", Replace(DadosEvento.nInscEstabelecimento, "'", "''")))
            ' Grouping collapses invoices into one row per distinct combination. For example,
            ' three invoices with the same establishment, tpInscEstab and indObra give one row.
            ' Differing indObra values would give several rows.
            strSQL.AppendLine("GROUP BY tpInscEstab, nrInscEstab, indObra")

            Return empresa.LoadSqlRecordset(strSQL.ToString, Nothing)

        Catch
            Throw
        End Try
    End Function

  
    ''' <summary>
    ''' Has no FROM clause, so it always returns exactly one row with all eight process columns set
    ''' to NULL. Both process tags read from it.
    ''' </summary>
    Public Function ConsultarInfoProcesso() As UAUADODB.Recordset
        Try
            Dim empresa As New Empresas()

            Dim strSQL As New Text.StringBuilder()
            strSQL.AppendLine("SELECT  NULL AS tpProcRetPrinc, NULL AS nrProcRetPrinc, ")
            strSQL.AppendLine("        NULL AS codSuspPrinc, NULL AS valorPrinc, ")
            strSQL.AppendLine("        NULL AS tpProcRetAdic, NULL AS nrProcRetAdic, ")
            strSQL.AppendLine("        NULL AS codSuspAdic, NULL AS valorAdic ")

            Return empresa.LoadSqlRecordset(strSQL.ToString, Nothing)

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums each provider's totals for the current establishment. The provider comes from
    ''' DadosEvento.CnpjPrestadorTomador, not from a parent row.
    ''' </summary>
    Public Function ConsultarIdePestadorServico() As UAUADODB.Recordset
        Try
            Dim empresa As New Empresas()
            Dim strSQL As New Text.StringBuilder()
            Dim nota As New GerNotaFiscal()

            strSQL.AppendLine("SELECT" & vbTab & "cnpjPrestador, ")
            strSQL.AppendLine("" & vbTab & vbTab & "SUM(vlrTotalBruto) AS vlrTotalBruto, ")
            strSQL.AppendLine("" & vbTab & vbTab & "SUM(vlrTotalBaseRet) AS vlrTotalBaseRet, ")
            strSQL.AppendLine("" & vbTab & vbTab & "SUM(vlrTotalRetPrinc) AS vlrTotalRetPrinc, ")
            strSQL.AppendLine("" & vbTab & vbTab & "SUM(vlrTotalRetAdic) AS vlrTotalRetAdic, ")
            strSQL.AppendLine("" & vbTab & vbTab & "SUM(vlrTotalNRetPrinc) AS vlrTotalNRetPrinc, ")
            strSQL.AppendLine("" & vbTab & vbTab & "SUM(vlrTotalNRetAdic) AS vlrTotalNRetAdic, ")
            strSQL.AppendLine("" & vbTab & vbTab & "indCPRB ")
            strSQL.AppendLine(String.Format("FROM {0}", DadosEvento.tabelaNotasFiscais))
            strSQL.AppendLine(String.Format("WHERE nrInscEstab = '{0}' ", Replace(DadosEvento.nInscEstabelecimento, "'", "''")))
            strSQL.AppendLine(String.Format("AND   cnpjPrestador = '{0}' ", Replace(DadosEvento.CnpjPrestadorTomador, "'", "''")))
            ' indCPRB is grouped, not summed. If a provider's rows differ in it, the provider
            ' yields more than one row. For example, two invoices with vlrTotalBruto 1000 and 500
            ' and equal grouped values give one row with 1500.
            strSQL.AppendLine("GROUP BY cnpjPrestador, indCPRB ")

            Return empresa.LoadSqlRecordset(strSQL.ToString, Nothing)

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the invoices of the given provider at the current establishment. As a side effect, it
    ''' records each invoice in ListaNotasFiscais.
    ''' </summary>
    Public Function ConsultarNFsPestadorServico(ByVal cnpj As String) As UAUADODB.Recordset

        Try
            Dim empresa As New Empresas()
            Dim strSQL As New Text.StringBuilder()
            Dim nota As New GerNotaFiscal()

            strSQL.AppendLine("SELECT" & vbTab & "serie, ")
            strSQL.AppendLine("" & vbTab & vbTab & "numDocto, ")
            strSQL.AppendLine("" & vbTab & vbTab & "dtEmissaoNF, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrBruto, ")
            strSQL.AppendLine("" & vbTab & vbTab & "obs, ")
            strSQL.AppendLine("" & vbTab & vbTab & "NumNF,  ")
            strSQL.AppendLine("" & vbTab & vbTab & "Empresa_nfe,")
            ' Builds the child key as company and invoice number joined by "|". For example,
            ' Empresa_nfe 3 and NumNF 150 give "3|150".
            strSQL.AppendLine("" & vbTab & vbTab & "(CAST(Empresa_nfe AS VARCHAR) + '|' + CAST(NumNF AS VARCHAR)) AS CHAVE  ,")
            ' These aliases exist to feed the NotasFiscaisReinf constructor in the loop below.
            ' They are not among the nfs tag's dictionary entries.
            strSQL.AppendLine("" & vbTab & vbTab & "vlrTotalBruto AS ValorTotal , vlrTotalBaseRet AS ValorBaseINSS, vlrTotalRetPrinc AS ValorINSS")
            strSQL.AppendLine(String.Format("FROM {0} ", DadosEvento.tabelaNotasFiscais))
            strSQL.AppendLine(String.Format("WHERE cnpjPrestador =  '{0}' ", Replace(cnpj, "'", "''")))
            strSQL.AppendLine(String.Format("AND nrInscEstab = '{0}'", Replace(DadosEvento.nInscEstabelecimento, "'", "''")))

            Dim rcsDados As UAUADODB.Recordset = empresa.LoadSqlRecordset(strSQL.ToString, Nothing)

            ' When there are no rows, this skips both the loop and the rewind, and returns the
            ' empty recordset.
            If rcsDados.EOF = False Then

                While rcsDados.EOF = False
                    ' Adds one entry per invoice row, built from the company, the invoice number
                    ' and the three aliased totals.
                    ListaNotasFiscais.Add(New NotasFiscaisReinf(rcsDados.Fields.Item("Empresa_nfe").Value, rcsDados.Fields.Item("NumNF").Value, rcsDados.Fields.Item("ValorTotal").Value, rcsDados.Fields.Item("ValorBaseINSS").Value, rcsDados.Fields.Item("ValorINSS").Value))
                    rcsDados.MoveNext()
                End While
                ' Rewinds after the scan. Without it, the recordset would be handed back already
                ' at EOF and the dictionary would read no invoices.
                rcsDados.MoveFirst()

            End If

            Return rcsDados

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Selects the service-type rows of one invoice by splitting CHAVE. For example, "3|150"
    ''' becomes Empresa_nfe = 3 AND NumNF = 150, restricted to the current establishment.
    ''' </summary>
    Public Function ConsultarTipoServNFsPestadorServico(ByVal CHAVE As String) As UAUADODB.Recordset
        Try
            Dim empresa As New Empresas()
            Dim strSQL As New Text.StringBuilder()

            strSQL.AppendLine("SELECT" & vbTab & "tpServico, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrBaseRet, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrRetencao, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrRetSub, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrNRetPrinc, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrServicos15, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrServicos20, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrServicos25, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrAdicional, ")
            strSQL.AppendLine("" & vbTab & vbTab & "vlrNRetAdic ")
            strSQL.AppendLine(String.Format("FROM {0} ", DadosEvento.tabelaNotasFiscais))
            ' CLng rejects a non-numeric part, and a key without "|" fails at index 1. Both parts
            ' are inserted unquoted as numbers.
            strSQL.AppendLine(String.Format("WHERE Empresa_nfe = {0} ", CLng(CHAVE.Split("|")(0))))
            strSQL.AppendLine(String.Format("AND NumNF = {0} ", CLng(CHAVE.Split("|")(1))))
            strSQL.AppendLine(String.Format("AND   nrInscEstab = '{0}' ", Replace(DadosEvento.nInscEstabelecimento, "'", "''")))

            Return empresa.LoadSqlRecordset(strSQL.ToString, Nothing)

        Catch
            Throw
        End Try

    End Function

End Class


End Namespace
