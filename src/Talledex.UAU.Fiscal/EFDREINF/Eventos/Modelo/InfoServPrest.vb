' Builds the R-2020 service-provider event of EFD-Reinf by describing its XML tree to a tag
' dictionary and naming, for each tag, the method whose recordset fills it.
' RetornarEventoPreenchido picks the event record first. PreencherDicionarioTags then walks the
' tree top-down: Evento, infoServPrest, ideEstabPrest and ideTomador, then nfs, infoTpServ and the
' two process groups. Last, the dictionary loads the result into evtServPrest. Child tags are tied
' to a parent row by a column the parent's query returns, either nrInscTomador or the composite
' CHAVE. The queries read the notes table named in DadosEvento, filtered by establishment, and
' ConsultarIdeTomadorNfs also collects every note it reads into ListaNotasFiscais.
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.PrestadorServicos
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Eventos.Modelo
Partial Public Class InfoServPrest
    Inherits EventoEFDReinf


    ''' <summary>
    ''' Event record whose fields feed the tags; RetornarEventoPreenchido replaces it before any tag
    ''' is registered, so PreencherDicionarioTags and every Tag method read the record chosen there.
    ''' </summary>
    Private RegistroEvento As New EventoREINFInfo

    ''' <summary>
    ''' Dictionary obtained from GetInstance that holds tag definitions and query methods; the
    ''' TagConcluida checks below keep column definitions from being added to it more than once.
    ''' </summary>
    Private Dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance()

    ''' <summary>
    ''' Query object handed to the dictionary for the infoServPrest tag in TagInfoServPrest.
    ''' </summary>
    Private gerConsulta As GerConsultasEventos

    ''' <summary>
    ''' Starts with an empty note list, which ConsultarIdeTomadorNfs appends to while the event is
    ''' being filled.
    ''' </summary>
    Public Sub New()

        ListaNotasFiscais = New List(Of NotasFiscaisReinf)

    End Sub


    ''' <summary>
    ''' Returns the event namespace first and the XML digital signature namespace second, matching
    ''' by position the schema texts returned by SchemaEvento.
    ''' </summary>
    Public Overrides ReadOnly Property NameSpaceEvento As String()
        Get
            Return New String() {
            "http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v2_01_02",
            "http://www.w3.org/2000/09/xmldsig#"
            }
        End Get
    End Property

    ''' <summary>
    ''' Schema texts for the event and for XML signatures, in the same order as NameSpaceEvento so
    ''' each schema pairs with its namespace.
    ''' </summary>
    Public Overrides ReadOnly Property SchemaEvento As String()
        Get
            Return New String() {
            ArquivosSchema_2_1_2.R_2020_evtPrestadorServicos_v2_01_02_B,
            ArquivosSchema_2_1_2.xmldsig_core_schema
            }
        End Get
    End Property


    ''' <summary>
    ''' Returns a new ResultadoExecucao without looking at acao or at the event data; the Try block
    ''' only rethrows.
    ''' </summary>
    Public Overrides Function ValidarEvento(ByVal acao As EnAcaoEvento) As ResultadoExecucao

        Try

            Return New ResultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds an error header made of a blank line, then "Evento   : " followed by the description
    ''' of this event's code from TipoEvento, then another blank line.
    ''' </summary>
    Public Overrides Function RetornaCabecalhoMsgErro() As String

        Try
            Dim retorno As String = ""

            retorno &= ControlChars.NewLine
            retorno &= "Evento   : " & ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento) & ControlChars.NewLine
            retorno &= ControlChars.NewLine


            Return retorno


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Always False for this event type; together with Grupo returning Periodicos it classifies the
    ''' event for the base class.
    ''' </summary>
    Public Overrides Function EventoUnico() As Boolean
        Return False

    End Function

    Public Overrides ReadOnly Property Grupo As EnGrupoEvento
        Get
            Return EnGrupoEvento.Periodicos
        End Get
    End Property

    ''' <summary>
    ''' Inverse of RetornaChaveRegistro: the key is the company code as text, so "12" gives
    ''' CodigoEmpresa 12, while a non-numeric key makes CInt throw.
    ''' </summary>
    Public Overrides Function RetornaDadosDaChaveRegistro(ByVal chaveRegistro As String) As DadosBaseEvento

        Dim retorno As New DadosBaseEvento
        retorno.CodigoEmpresa = CInt(chaveRegistro)
        Return retorno

    End Function

    ''' <summary>
    ''' Identifies this class as event R2020; RetornaCabecalhoMsgErro reads its code to look up the
    ''' description.
    ''' </summary>
    Public Overrides ReadOnly Property TipoEvento As InfoEventoReinf
        Get
            Return ReinfUtil.Eventos.R2020
        End Get
    End Property

    ''' <summary>
    ''' The registry key is only the company code, converted implicitly from Integer to String, so
    ''' 12 becomes "12".
    ''' </summary>
    Public Overrides Function RetornaChaveRegistro(ByVal dados As DadosBaseEvento) As String
        Return dados.CodigoEmpresa

    End Function

    ''' <summary>
    ''' Every send is reported as Original, whatever the data passed in.
    ''' </summary>
    Public Overrides Function RetornaTipoEnvio(dados As DadosBaseEvento) As EnTipoEnvio

        Return EnTipoEnvio.Original

    End Function

    ''' <summary>
    ''' Produces the filled Reinf object: evtServPrestSpecified is set so the event element is
    ''' serialized, the record is chosen, the tags are registered, and the dictionary then loads
    ''' evtServPrest.
    ''' </summary>
    Public Overrides Function RetornarEventoPreenchido(ByVal evento As EventoREINFInfo) As Object


        Try
            Dim dest As New Classes.PrestadorServicos.Reinf

            dest.evtServPrestSpecified = True


            ' With a stored event number the record is reloaded from the repository and the
            ' incoming IdRegistro_evtr is copied onto the loaded data; with zero or less the
            ' incoming record is used as it is.
            If evento.NumEvento_evtr > 0 Then

                Dim eventoRepositorio As New EventoREINF
                eventoRepositorio.LoadByPrimaryKey(evento.NumEvento_evtr)

                RegistroEvento = eventoRepositorio.GetInfoData
                RegistroEvento.IdRegistro_evtr = evento.IdRegistro_evtr

            Else
                RegistroEvento = evento

            End If

            ' Registration must come before CarregarDadosEvento, which reads the definitions and
            ' query methods set up here, starting at the Evento tag and descending into its
            ' children.
            PreencherDicionarioTags()

            Dicionario.CarregarDadosEvento("Evento", dest.evtServPrest)


            Return dest

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Registers the root Evento tag with its three complex children and the id text column, hands
    ''' ideEvento and ideContri to TiposUtil, and then descends into infoServPrest.
    ''' </summary>
    Public Overrides Sub PreencherDicionarioTags()


        Try


            Dim tagName As String = ""
            Dim structName As String = ""

            ' Query object given to the dictionary for the root tag; its PreencherTagContribuinte
            ' is named by string and called with the record's IdRegistro_evtr.
            Dim util As New GerConsultasEventos

            Dim chave(0) As String
            chave(0) = DadosEvento.CodigoEmpresa

            '-----------------------------------------------------------------------------------------------------------------
            '                                               EVENTO      
            '-----------------------------------------------------------------------------------------------------------------        
            ' Atualiza dicionario de variaves
            tagName = "Evento"
            structName = "ReinfEvtServPrest"
            ' Columns are added only while the tag is unfinished; marking it complete afterwards
            ' keeps repeated calls from adding the same columns twice.
            If Dicionario.TagConcluida(tagName) = False Then
                ' Complex members carry no source column; their contents come from the tags
                ' registered for them further down.
                Dicionario.AdicionaDicionario(tagName, structName, "ideEvento", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "ideContri", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "infoServPrest", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "id", "id", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.TagConcluida(tagName) = True

            End If


            '-----------------------------------------------------------------------------------------------------------------------
            '                                           ideEvento
            '-----------------------------------------------------------------------------------------------------------------------
            Dicionario.DefineMetodoConsulta(tagName, structName, util, "PreencherTagContribuinte", New Object() {RegistroEvento.IdRegistro_evtr})

            ' Preenchimento Tipo Evento
            TiposUtil.PreencheTagTIdeEventoRecibo(RegistroEvento, Dicionario)
            ' Contributor identification is filled from the record's EmpresaEscr_evtr rather than
            ' from DadosEvento.
            TiposUtil.PreencheTagTContribuinte(RegistroEvento.EmpresaEscr_evtr, Dicionario)

            ' Descent continues here; each Tag method registers its own tag and then calls the
            ' methods of its children, so the call order follows the XML nesting.
            TagInfoServPrest()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' infoServPrest holds only the complex ideEstabPrest; its rows come from gerConsulta's
    ''' ConsultarInformacoesCadastroContribuinte, called with the record's Empresa_evtr.
    ''' </summary>
    Private Sub TagInfoServPrest()

        Try
            Dim tagName As String = ""
            Dim structName As String = ""

            '-----------------------------------------------------------------------------------------------------------------
            '                                           INFOSERVPREST
            '-----------------------------------------------------------------------------------------------------------------        
            ' Atualiza dicionario de variaves
            tagName = "infoServPrest"
            structName = "ReinfEvtServPrestInfoServPrest"
            If Dicionario.TagConcluida(tagName, structName) = False Then
                Dicionario.AdicionaDicionario(tagName, structName, "ideEstabPrest", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                Dicionario.TagConcluida(tagName) = True

            End If

            Dicionario.DefineMetodoConsulta(tagName, structName, gerConsulta, "ConsultarInformacoesCadastroContribuinte", New Object() {RegistroEvento.Empresa_evtr})

            TagInfoServPrestIdeEstabPrest()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Registers ideEstabPrest with its ideTomador child and the establishment's inscription type
    ''' (Byte) and number (text), and binds the tag to ConsultarIdeEstabPrest.
    ''' </summary>
    Private Sub TagInfoServPrestIdeEstabPrest()

        Try
            Dim tagName As String = ""
            Dim structName As String = ""

            Dim util As New GerConsultasEventos

            '-----------------------------------------------------------------------------------------------------------------
            '                                           IDEESTABPREST
            '-----------------------------------------------------------------------------------------------------------------        
            ' Atualiza dicionario de variaves
            Dim d As DicionarioEFDReinf = Dicionario
            tagName = "ideEstabPrest"
            structName = "ReinfEvtServPrestInfoServPrestIdeEstabPrest"
            If Dicionario.TagConcluida(tagName, structName) = False Then
                Dicionario.AdicionaDicionario(tagName, structName, "ideTomador", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "tpInscEstabPrest", "tpInscEstabPrest", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "nrInscEstabPrest", "nrInscEstabPrest", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)

                ' The establishment number passes through ReinfUtil's FormatarCNPJPadraoREINF
                ' before it is written.
                d.AdicionaFormatoItemTag(tagName, structName, "nrInscEstabPrest", Nothing, GetType(ReinfUtil), "FormatarCNPJPadraoREINF", Nothing, 0)


                Dicionario.TagConcluida(tagName) = True

            End If


            ' The query is named by a string on Me, so renaming ConsultarIdeEstabPrest requires
            ' changing this literal too; it takes no arguments and filters through DadosEvento.
            d.DefineMetodoConsulta(tagName, structName, Me, "ConsultarIdeEstabPrest", Nothing)

            '-----------------------------------------------------------------------------------------------------------------
            '                                       ideEstabPrest 
            '-----------------------------------------------------------------------------------------------------------------

            TagIdeEstabPrestIdeTomador()

            d = Nothing
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Registers ideTomador: inscription type and number, the work indicator, six totals and three
    ''' list children, with all plain columns fed by ConsultarIdeEstabPrestIdeTomador.
    ''' </summary>
    Private Sub TagIdeEstabPrestIdeTomador()

            Try
                Dim tagName As String = ""
                Dim structName As String = ""

                Dim util As New GerConsultasEventos

                '-----------------------------------------------------------------------------------------------------------------
                '                                           ideTomador
                '-----------------------------------------------------------------------------------------------------------------        
                ' Atualiza dicionario de variaves
                Dim d As DicionarioEFDReinf = Dicionario
                tagName = "ideTomador"
                structName = "ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador"
                If Dicionario.TagConcluida(tagName, structName) = False Then
                    Dicionario.AdicionaDicionario(tagName, structName, "tpInscTomador", "tpInscTomador", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.UInt32, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "nrInscTomador", "nrInscTomador", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "indObra", "indObra", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.UInt32, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "vlrTotalBruto", "vlrTotalBruto", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "vlrTotalBaseRet", "vlrTotalBaseRet", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "vlrTotalRetPrinc", "vlrTotalRetPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "vlrTotalRetAdic", "vlrTotalRetAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "vlrTotalNRetPrinc", "vlrTotalNRetPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "vlrTotalNRetAdic", "vlrTotalNRetAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                    ' nfs, infoProcRetPr and infoProcRetAd are lists, so each may receive several
                    ' rows from its own query.
                    Dicionario.AdicionaDicionario(tagName, structName, "nfs", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "infoProcRetPr", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista, False, Nothing, "", 0)
                    Dicionario.AdicionaDicionario(tagName, structName, "infoProcRetAd", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista, False, Nothing, "", 0)


                    ' The tomador number is formatted as a CNPJ, and only the first three totals
                    ' get the value format here.
                    d.AdicionaFormatoItemTag(tagName, structName, "nrInscTomador", Nothing, GetType(ReinfUtil), "FormatarCNPJPadraoREINF", Nothing, 0)

                    Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrTotalBruto", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)
                    Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrTotalBaseRet", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)
                    Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrTotalRetPrinc", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)


                    Dicionario.TagConcluida(tagName) = True

                End If


                ' Parameterless query: the tomador comes from DadosEvento.CnpjPrestadorTomador,
                ' not from a parent row.
                d.DefineMetodoConsulta(tagName, structName, Me, "ConsultarIdeEstabPrestIdeTomador", Nothing)

                '-----------------------------------------------------------------------------------------------------------------
                '                                       ideEstabPrestIdeTomadorNfs e infoProcRetPr e infoProcRetAd
                '-----------------------------------------------------------------------------------------------------------------


                TagIdeEstabPrestIdeTomadorNfs()
                ' Both process groups are registered after nfs, and both are bound to the same
                ' ConsultarinfoProcesso query.
                TagIdeEstabPrestIdeTomadorInfoProcRetPr()
                TagIdeEstabPrestIdeTomadorInfoProcRetAd()

                d = Nothing
            Catch ex As Exception
                Throw
            End Try

    End Sub

    ''' <summary>
    ''' Registers the notes of a tomador and links them to the parent ideTomador row through its
    ''' nrInscTomador column.
    ''' </summary>
    Private Sub TagIdeEstabPrestIdeTomadorNfs()

        Try
            Dim tagName As String = ""
            Dim structName As String = ""


            '-----------------------------------------------------------------------------------------------------------------
            '                                           ideEstabPrestIdeTomador
            '-----------------------------------------------------------------------------------------------------------------        
            ' Atualiza dicionario de variaves
            tagName = "nfs"
            structName = "ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs"
            If Dicionario.TagConcluida(tagName, structName) = False Then
                Dicionario.AdicionaDicionario(tagName, structName, "serie", "serie", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "numDocto", "numDocto", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "dtEmissaoNF", "dtEmissaoNF", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Data, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrBruto", "vlrBruto", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "obs", "obs", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "infoTpServ", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista, False, Nothing, "", 0)

                Dicionario.TagConcluida(tagName) = True
            End If

            ' These format registrations sit outside the TagConcluida guard, so they run on every
            ' call: vlrBruto gets the value format and obs has its line breaks removed.
            Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrBruto", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)
            Dicionario.AdicionaFormatoItemTag(tagName, structName, "obs", Nothing, GetType(ReinfUtil), "FormatarRemovendoCRLFREINF", Nothing, 0)

            ' The extra arguments name the parent tag, its struct and its nrInscTomador column,
            ' which matches the single cnpj parameter of ConsultarIdeTomadorNfs.
            Dicionario.DefineMetodoConsulta(tagName, structName, Me, "ConsultarIdeTomadorNfs", "ideTomador", "ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador", "nrInscTomador", 0, Nothing)

            ' infoTpServ is registered after nfs because its rows are keyed on nfs rows.
            TagIdeEstabPrestIdeTomadorNfsInfoTpServ()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Registers the service-type rows under each note: ten text columns, six of which get the
    ''' value format below.
    ''' </summary>
    Private Sub TagIdeEstabPrestIdeTomadorNfsInfoTpServ()

        Try
            Dim tagName As String = ""
            Dim structName As String = ""

            '-----------------------------------------------------------------------------------------------------------------
            '                                           ideEstabPrestIdeTomadorNfs
            '-----------------------------------------------------------------------------------------------------------------        
            ' Atualiza dicionario de variaves
            Dim d As DicionarioEFDReinf = Dicionario
            tagName = "infoTpServ"
            structName = "ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ"
            If Dicionario.TagConcluida(tagName, structName) = False Then
                Dicionario.AdicionaDicionario(tagName, structName, "tpServico", "tpServico", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrBaseRet", "vlrBaseRet", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrRetencao", "vlrRetencao", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrRetSub", "vlrRetSub", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrNRetPrinc", "vlrNRetPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrServicos15", "vlrServicos15", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrServicos20", "vlrServicos20", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrServicos25", "vlrServicos25", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrAdicional", "vlrAdicional", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "vlrNRetAdic", "vlrNRetAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)

                Dicionario.TagConcluida(tagName) = True
            End If

            ' As in nfs, these formats are added on every call, outside the guard.
            Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrBaseRet", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)
            Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrRetencao", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)
            Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrServicos15", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)
            Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrServicos20", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)
            Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrServicos25", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)
            Dicionario.AdicionaFormatoItemTag(tagName, structName, "vlrAdicional", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF", Nothing, 0)

            ' Each infoTpServ set is tied to an nfs row through its CHAVE column, which
            ' ConsultarIdeTomadorNfs builds as Empresa_nf|Num_nf and
            ' ConsultarIdeTomadorNfsInfoTpServ splits again.
            d.DefineMetodoConsulta(tagName, structName, Me, "ConsultarIdeTomadorNfsInfoTpServ", "nfs", "ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs", "CHAVE", 0, Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Registers infoProcRetPr with the process type, number, suspension code and value;
    ''' codSuspPrinc is held as ULong.
    ''' </summary>
    Private Sub TagIdeEstabPrestIdeTomadorInfoProcRetPr()

        Try
            Dim tagName As String = ""
            Dim structName As String = ""


            '-----------------------------------------------------------------------------------------------------------------
            '                                           ideEstabPrestIdeTomador
            '-----------------------------------------------------------------------------------------------------------------        
            ' Atualiza dicionario de variaves
            Dim d As DicionarioEFDReinf = Dicionario
            tagName = "infoProcRetPr"
            structName = "ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr"
            If Dicionario.TagConcluida(tagName, structName) = False Then
                Dicionario.AdicionaDicionario(tagName, structName, "tpProcRetPrinc", "tpProcRetPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.UInt32, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "nrProcRetPrinc", "nrProcRetPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "codSuspPrinc", "codSuspPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.ULong, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "valorPrinc", "valorPrinc", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.TagConcluida(tagName) = True
            End If

            ' Shares ConsultarinfoProcesso with infoProcRetAd; that one query carries the columns
            ' of both groups.
            d.DefineMetodoConsulta(tagName, structName, Me, "ConsultarinfoProcesso", Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Mirror of TagIdeEstabPrestIdeTomadorInfoProcRetPr for the additional-retention process
    ''' columns, bound to the same query.
    ''' </summary>
    Private Sub TagIdeEstabPrestIdeTomadorInfoProcRetAd()

        Try
            Dim tagName As String = ""
            Dim structName As String = ""


            '-----------------------------------------------------------------------------------------------------------------
            '                                           ideEstabPrestIdeTomador
            '-----------------------------------------------------------------------------------------------------------------        
            ' Atualiza dicionario de variaves
            Dim d As DicionarioEFDReinf = Dicionario
            tagName = "infoProcRetAd"
            structName = "ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd"
            If Dicionario.TagConcluida(tagName, structName) = False Then
                Dicionario.AdicionaDicionario(tagName, structName, "tpProcRetAdic", "tpProcRetAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.UInt32, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "nrProcRetAdic", "nrProcRetAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "codSuspAdic", "codSuspAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.ULong, False, Nothing, "", 0)
                Dicionario.AdicionaDicionario(tagName, structName, "valorAdic", "valorAdic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                Dicionario.TagConcluida(tagName) = True


            End If

            d.DefineMetodoConsulta(tagName, structName, Me, "ConsultarinfoProcesso", Nothing)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Returns a one-row recordset, loaded through EventoREINF, in which every process column of
    ''' both groups is NULL.
    ''' </summary>
    Public Function ConsultarinfoProcesso() As UAUADODB.Recordset

        Try
            Dim destID As New EventoREINF()
            Dim strID As New System.Text.StringBuilder

            strID.AppendLine("SELECT  NULL AS tpProcRetPrinc, NULL AS nrProcRetPrinc, ")
            strID.AppendLine("        NULL AS codSuspPrinc, NULL AS valorPrinc, ")
            strID.AppendLine("        NULL AS tpProcRetAdic, NULL AS nrProcRetAdic, ")
            strID.AppendLine("        NULL AS codSuspAdic, NULL AS valorAdic ")

            Return destID.LoadSqlRecordset(strID.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the notes of one tomador at this establishment and appends each note to
    ''' ListaNotasFiscais before returning the recordset.
    ''' </summary>
    Public Function ConsultarIdeTomadorNfs(cnpj As String) As UAUADODB.Recordset

        Try
            Dim destID As New EventoREINF()
            Dim strID As New System.Text.StringBuilder
            Dim util As New GerNotaFiscal


            strID.AppendLine("SELECT" & vbTab & "serie, ")
            strID.AppendLine(vbTab & vbTab & "numDocto, ")
            strID.AppendLine(vbTab & vbTab & "dtEmissaoNF, ")
            strID.AppendLine(vbTab & vbTab & "vlrBruto, ")
            strID.AppendLine(vbTab & vbTab & "obs, ")
            strID.AppendLine(vbTab & vbTab & "Num_nf, ")
            strID.AppendLine(vbTab & vbTab & "Empresa_nf, ")
            ' CHAVE joins company and note number with a pipe, e.g. Empresa_nf 3 and Num_nf 1520
            ' give "3|1520"; ConsultarIdeTomadorNfsInfoTpServ splits this value again.
            strID.AppendLine(vbTab & vbTab & "(CAST(Empresa_nf AS VARCHAR) + '|' + CAST(Num_nf AS VARCHAR)) AS CHAVE ,")
            ' The totals are renamed so the loop below reads them as ValorTotal, ValorBaseINSS and
            ' ValorINSS.
            strID.AppendLine(vbTab & vbTab & "vlrTotalBruto AS ValorTotal , vlrTotalBaseRet AS ValorBaseINSS, vlrTotalRetPrinc AS ValorINSS")

            strID.AppendLine($"FROM {DadosEvento.tabelaNotasFiscais} ")
            ' Single quotes are doubled to keep the value inside the SQL string literal, e.g. O'B
            ' becomes O''B; the establishment filter below does the same.
            strID.AppendLine($"WHERE nrInscTomador =  '{Replace(cnpj, "'", "''")}' ")
            strID.AppendLine($"AND   nrInscEstabPrest =  '{Replace(DadosEvento.nInscEstabelecimento, "'", "''")}' ")

            Dim t = destID.LoadSqlRecordset(strID.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            ' Every row becomes a NotasFiscaisReinf. A company code above 32767 overflows CShort,
            ' and a NULL in any of the five fields makes its conversion throw.
            If Not t.EOF Then

                While t.EOF = False

                    ' The list is not cleared here, so it gathers the notes of every tomador
                    ' queried during the fill.
                    ListaNotasFiscais.Add(New NotasFiscaisReinf(CShort(t.Fields("Empresa_nf").Value),
                                                                CInt(t.Fields("Num_nf").Value),
                                                                CDbl(t.Fields("ValorTotal").Value),
                                                                CDbl(t.Fields("ValorBaseINSS").Value),
                                                                CDbl(t.Fields("ValorINSS").Value)))

                    t.MoveNext()
                End While
                ' The cursor is rewound after the loop so the dictionary reads the recordset from
                ' its first row; with no rows both steps are skipped and the empty recordset is
                ' returned.
                t.MoveFirst()
            End If
            Return t

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Totals one tomador's notes at this establishment, taking both inscription numbers from
    ''' DadosEvento.
    ''' </summary>
    Public Function ConsultarIdeEstabPrestIdeTomador() As UAUADODB.Recordset

        Try
            Dim destID As New EventoREINF()
            Dim strID As New System.Text.StringBuilder
            Dim util As New GerNotaFiscal


            strID.AppendLine("SELECT  tpInscTomador, ")
            strID.AppendLine(vbTab & "    nrInscTomador, ")
            ' For example, notes with vlrTotalBruto 100.00 and 250.50 give 350.50, and indObra
            ' values 0 and 1 give 1.
            strID.AppendLine(vbTab & "    SUM(vlrTotalBruto) AS vlrTotalBruto, ")
            strID.AppendLine(vbTab & "    SUM(vlrTotalBaseRet) AS vlrTotalBaseRet, ")
            strID.AppendLine(vbTab & "    SUM(vlrTotalRetPrinc) AS vlrTotalRetPrinc, ")
            strID.AppendLine(vbTab & "    SUM(vlrTotalRetAdic) AS vlrTotalRetAdic, ")
            strID.AppendLine(vbTab & "    SUM(vlrTotalNRetPrinc) AS vlrTotalNRetPrinc, ")
            strID.AppendLine(vbTab & "    SUM(vlrTotalNRetAdic) AS vlrTotalNRetAdic, ")
            strID.AppendLine(vbTab & "    MAX(indObra) AS indObra ")
            strID.AppendLine($"FROM {DadosEvento.tabelaNotasFiscais} ")
            strID.AppendLine($"WHERE nrInscEstabPrest = '{Replace(DadosEvento.nInscEstabelecimento, "'", "''")}' ")
            strID.AppendLine($"   AND nrInscTomador = '{Replace(DadosEvento.CnpjPrestadorTomador, "'", "''")}' ")
            ' All six values above are summed and indObra takes its highest value, so each
            ' tomador gives a single ideTomador row.
            strID.AppendLine("GROUP BY tpInscTomador, nrInscTomador")

            Return destID.LoadSqlRecordset(strID.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the service-type rows of one note, identified by the CHAVE value of its nfs row.
    ''' </summary>
    Public Function ConsultarIdeTomadorNfsInfoTpServ(chave As String) As UAUADODB.Recordset

        Try

            Dim destID As New EventoREINF()
            Dim strID As New System.Text.StringBuilder

            strID.AppendLine("SELECT  tpServico, ")
            strID.AppendLine(vbTab & vbTab & "vlrBaseRet, ")
            strID.AppendLine(vbTab & vbTab & "vlrRetencao, ")
            strID.AppendLine(vbTab & vbTab & "vlrRetSub, ")
            strID.AppendLine(vbTab & vbTab & "vlrNRetPrinc, ")
            strID.AppendLine(vbTab & vbTab & "vlrServicos15, ")
            strID.AppendLine(vbTab & vbTab & "vlrServicos20, ")
            strID.AppendLine(vbTab & vbTab & "vlrServicos25, ")
            strID.AppendLine(vbTab & vbTab & "vlrAdicional, ")
            strID.AppendLine(vbTab & vbTab & "vlrNRetAdic ")
            strID.AppendLine($"FROM {DadosEvento.tabelaNotasFiscais} ")
            ' The key is split on the pipe, so "3|1520" gives Num_nf 1520 and Empresa_nf 3; a key
            ' without a pipe throws IndexOutOfRangeException, and a non-numeric part makes CLng
            ' throw.
            strID.AppendLine($"WHERE Num_nf =  {CLng(chave.Split("|"c)(1))} ")
            strID.AppendLine($"AND Empresa_nf =  {CLng(chave.Split("|"c)(0))} ")
            ' The establishment filter keeps rows of another establishment with the same company
            ' and note number out of the result.
            strID.AppendLine($"AND nrInscEstabPrest =  '{Replace(DadosEvento.nInscEstabelecimento, "'", "''")}' ")

            Return destID.LoadSqlRecordset(strID.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists each distinct inscription type and number among this establishment's notes, so many
    ''' notes collapse into one row per type; the recordset is loaded through Empresas rather than
    ''' EventoREINF.
    ''' </summary>
    Public Function ConsultarIdeEstabPrest() As UAUADODB.Recordset

        Try
            Dim destID As New Empresas
            Dim strID As New System.Text.StringBuilder


            strID.AppendLine("SELECT DISTINCT tpInscEstabPrest, ")
            strID.AppendLine("        nrInscEstabPrest ")
            strID.AppendLine($"FROM {DadosEvento.tabelaNotasFiscais} ")
            strID.AppendLine($"WHERE nrInscEstabPrest = '{Replace(DadosEvento.nInscEstabelecimento, "'", "''")}' ")

            Return destID.LoadSqlRecordset(strID.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
End Namespace
