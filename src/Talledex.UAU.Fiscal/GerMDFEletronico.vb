' Receives a manifest transfer object from the callers and turns it into a business manifest with
' numbered child records (loading and unloading municipalities, linked documents, route, drivers,
' toll vouchers, CIOT codes, contracting parties and the predominant product), validates it and
' saves it. The other public members are thin pass-throughs to the MDFe business classes for
' per-operation validation, lookups, deletion and numbering. Other members rewrite single columns
' of a stored manifest or lot after sending or receiving, always by loading the row first and
' writing it back. ObterDadosDAMDFe reads several recordsets and flattens them into the text
' fields of a DAMDFe object, with PreencherObsDAMDFe building its observation text.
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.MDFe
Imports Talledex.UAU.Repositorio
Imports System.ComponentModel
Imports UAUADODB
Imports Talledex.UAU.Injector.Interfaces.Infra
Imports Talledex.UAU.Interfaces.Infra

''' <summary>
''' ComClass exposes the public members to COM clients, which is why the class must keep a public
''' parameterless constructor such as the empty Sub New below.
''' </summary>
<ComClass()>
Public Class GerMDFEletronico
    Implements IDisposable

    ''' <summary>
    ''' Backing field for the last result produced by the validation and deletion pass-throughs; it
    ''' is instance state, so on a reused instance it keeps the previous call's result until another
    ''' of those methods overwrites it.
    ''' </summary>
    Private _resultado As Comp.ResultadoExecucao
    Private Property resultado As Comp.ResultadoExecucao
        Get
            Return _resultado
        End Get
        Set(value As Comp.ResultadoExecucao)
            _resultado = value
        End Set
    End Property

    ''' <summary>
    ''' Must stay public and parameterless: COM clients create the class through it, and every
    ''' method builds its own business or data objects, so there is nothing to initialise here.
    ''' </summary>
    Sub New()

    End Sub
#Region "Enumerações"
    ''' <summary>
    ''' Load types for the predominant product; values are fixed from 1 to 11 so the integers stored
    ''' in TpCarga_mepp keep their meaning, and 0 is not a member. The Description attributes hold
    ''' the display text, and RetornarNomeEnumColuna maps that column to this enum's name.
    ''' </summary>
    Public Enum ETipoCarga
        <System.ComponentModel.Description("Granel Sólido")>
        GranelSolido = 1

        <System.ComponentModel.Description("Granel Líquido")>
        GranelLiquido = 2

        <System.ComponentModel.Description("Frigorificada")>
        Frigorificada = 3

        <System.ComponentModel.Description("Conteinerizada")>
        Conteinerizada = 4

        <System.ComponentModel.Description("Carga Geral")>
        CargaGeral = 5

        <System.ComponentModel.Description("Neogranel")>
        Neogranel = 6

        <System.ComponentModel.Description("Perigosa (granel sólido)")>
        PerigosaGranelSolido = 7

        <System.ComponentModel.Description("Perigosa (granel líquido)")>
        PerigosaGranelLiquido = 8

        <System.ComponentModel.Description("Perigosa (carga frigorificada)")>
        PerigosaCargaFrigorificada = 9

        <System.ComponentModel.Description("Perigosa (conteinerizada)")>
        PerigosaConteinerizada = 10

        <System.ComponentModel.Description("Perigosa (carga geral)")>
        PerigosaCargaGeral = 11
    End Enum
#End Region
#Region "Manifesto"
    ''' <summary>
    ''' Grava o Manifesto Eletronico
    ''' </summary>
    ''' <param name="DTOManifestoEletronico">Manifesto Eletronico a ser Gravado</param>
    ''' <param name="NovoRegistro">False quando o Manifesto é existente e será alterado</param>
    ''' <param name="UsuarioLogado">Usuario logado no Uau</param>
    ''' <returns>Retorno o resultado da execução</returns>
    ''' <remarks>A referencia desse metodo está no UAU Administrador</remarks>
	Public Function GravarDados(DTOManifestoEletronico As DTOManifestoEletronico,
                                NovoRegistro As Boolean,
                                UsuarioLogado As String) As Comp.ResultadoExecucao
        ' Manifesto is the single business object the whole method fills; every child record is
        ' attached to it and the final validation and save run on it, so all child translators
        ' receive it to read its company and manifest number.
        Dim Manifesto As New MDFEletronico
        Dim ManifestoElet As New ManifestoEletronico
        Dim Carregamento As New MDFEletronicoCarregamento
        Dim Descarregamento As New MDFEletronicoMunicipDescarregamento
        Dim DocVinculado As New MDFEletronicoDocVinculados
        Dim DocVinculadoEnt As New ManifestoEletronicoDocVinculadosEntInfo
        Dim Percurso As New MDFEletronicoPercurso
        Dim Condutor As New MDFEletronicoCondutores
        Dim ValePedagio As New MDFEletronicoValePedagio
        Dim CIOT As New MDFEletronicoCIOT
        Dim Contratantes As New MDFEletronicoContratantes
        Dim ProdPredominante As New MDFEletronicoProdPred
        Dim GerNumControl As New Comp.GerNumControl
        ' Because VB names ignore case, this local hides the class property resultado inside this
        ' method, so saving never changes the stored field.
        Dim Resultado As New Comp.ResultadoExecucao
        Dim ValidacoesManifesto As New Validacoes.ValidacoesManifesto
        Dim mensagem As String = ""
        Try
            With ValidacoesManifesto
                ' The access key is checked first from the emitter's IBGE code, issue date, CNPJ,
                ' model, series and number taken from the transfer object; the method continues
                ' whatever text ends up in mensagem.
                .ValidaChaveMDFe(mensagem,
                                 Manifesto.RetornarIBGEEmitente(DTOManifestoEletronico.infoManifestoEletronico.CodNacaoEmitente_me,
                                                                DTOManifestoEletronico.infoManifestoEletronico.UFEmitente_me),
                                 DTOManifestoEletronico.infoManifestoEletronico.DataEmis_me,
                                 DTOManifestoEletronico.infoManifestoEletronico.CNPJ_me,
                                 Manifesto.RetornarCodigoModelo(DTOManifestoEletronico.infoManifestoEletronico.NumMnf_me),
                                 DTOManifestoEletronico.infoManifestoEletronico.Serie_me,
                                 DTOManifestoEletronico.infoManifestoEletronico.NumMDFe_me,
                                 1,
                                 1,
                                 DTOManifestoEletronico.infoManifestoEletronico.ChaveMDFe_me,
                                 False)
                ' Numbering must happen before TraduzirDTOManifestoEletronico, because that call
                ' copies Num_me into Manifesto.xu and every child translator then reads the number
                ' from there; a new record takes the next control number for its company.
                If NovoRegistro = True Then
                    DTOManifestoEletronico.infoManifestoEletronico.Num_me = GerNumControl.GeraNumControl("NumManifesto", DTOManifestoEletronico.infoManifestoEletronico.Empresa_me)
                Else
                    ' For an edit the stored row is loaded and handed to Manifesto.xu first, so
                    ' columns the translator never writes, such as ProtocoloAutorizacao_me, keep
                    ' their saved values while the rest are overwritten from the transfer object.
                    ManifestoElet.LoadByPrimaryKey(DTOManifestoEletronico.infoManifestoEletronico.Empresa_me, DTOManifestoEletronico.infoManifestoEletronico.Num_me)
                    Manifesto.xu = ManifestoElet.GetInfoData
                End If
                ' Copies the header columns onto Manifesto.xu; the child loops below depend on
                ' Num_me and Empresa_me already being set by this call.
                TraduzirDTOManifestoEletronico(Manifesto, DTOManifestoEletronico)

                ' The Count check guards the loop, but the upper bound comes from
                ' TotalCarregamento, so that total and the list must agree or indexing fails; each
                ' loading row is numbered by position, 1 for the first.
                If DTOManifestoEletronico.RetornarListaCarregamento().Count > 0 Then
                    For i As Integer = 0 To DTOManifestoEletronico.TotalCarregamento - 1
                        Carregamento = TraduzirDTOManifestoEletronicoCarregamento(DTOManifestoEletronico.RetornarListaCarregamento()(i), Manifesto, i + 1)
                        Manifesto.AddCarregamento(Carregamento)
                    Next
                End If
                ' Each unloading municipality is numbered by position like the loadings, and its
                ' linked documents are attached inside the same iteration so they go onto that
                ' specific object before the next one is created.
                If DTOManifestoEletronico.RetornarListaDescarregamento().Count > 0 Then
                    For i As Integer = 0 To DTOManifestoEletronico.TotalDescarregamento - 1
                        Descarregamento = TraduzirDTOManifestoEletronicoMunicipDescarregamento(DTOManifestoEletronico.RetornarListaDescarregamento()(i), Manifesto, i + 1)
                        Manifesto.AddDescarregamento(Descarregamento)

                        'Documentos -------------------------
                        If DTOManifestoEletronico.RetornarListaDocVinculados().Count > 0 Then
                            ' A document goes to every unloading whose NumCid_memd equals the
                            ' document's NumMemd_medv, and its sequence is its index in the full
                            ' list plus one. Example: documents A (city 10), B (city 20), C (city
                            ' 10) give city 10 the numbers 1 and 3 and city 20 the number 2; two
                            ' unloadings in the same city each get a copy.
                            For c As Integer = 0 To DTOManifestoEletronico.TotalDocVinculados - 1
                                If Descarregamento.NumCid_memd = DTOManifestoEletronico.RetornarListaDocVinculados()(c).NumMemd_medv Then
                                    DocVinculado = TraduzirDTOManifestoEletronicoDocVinculado(DTOManifestoEletronico.RetornarListaDocVinculados()(c), Descarregamento.NumCid_memd, c + 1)
                                    Descarregamento.Documentos.Add(DocVinculado)
                                End If
                            Next
                        End If
                        'Documentos Entidades -------------------------
                        If DTOManifestoEletronico.RetornarListaDocVinculadosEnt().Count > 0 Then
                            ' Entity documents follow the same matching and whole-list numbering
                            ' as the documents above, but are stored as info records in
                            ' DocumentosEnt rather than business objects.
                            For u As Integer = 0 To DTOManifestoEletronico.TotalDocVinculadosEnt - 1
                                If Descarregamento.NumCid_memd = DTOManifestoEletronico.RetornarListaDocVinculadosEnt()(u).NumMemd_medve Then
                                    DocVinculadoEnt = TraduzirDTOManifestoEletronicoDocVinculadoEnt(DTOManifestoEletronico.RetornarListaDocVinculadosEnt()(u), Descarregamento.NumCid_memd, u + 1)
                                    Descarregamento.DocumentosEnt.Add(DocVinculadoEnt)
                                End If
                            Next
                        End If
                    Next
                End If

                ' Route, drivers, toll vouchers, CIOT and contracting parties all follow one
                ' pattern: skip when the list is empty, otherwise translate each entry with its
                ' 1-based position as its sequence number and add it to the manifest.
                If DTOManifestoEletronico.RetornarListaPercursos().Count > 0 Then
                    For i As Integer = 0 To DTOManifestoEletronico.TotalPercursos - 1
                        Percurso = TraduzirDTOManifestoEletronicoPercurso(DTOManifestoEletronico.RetornarListaPercursos()(i), Manifesto, i + 1)
                        Manifesto.AddPercurso(Percurso)
                    Next
                End If
                ' Drivers are numbered 1, 2, 3… in list order, the same way as the route entries.
                If DTOManifestoEletronico.RetornarListaCondutores().Count > 0 Then
                    For i As Integer = 0 To DTOManifestoEletronico.TotalCondutores - 1
                        Condutor = TraduzirDTOManifestoEletronicoCondutor(DTOManifestoEletronico.RetornarListaCondutores()(i), Manifesto, i + 1)
                        Manifesto.AddCondutor(Condutor)
                    Next
                End If

                ' Each toll voucher gets its list position as Num_mevp plus the manifest's company
                ' and number.
                If DTOManifestoEletronico.RetornarListaValePedagio().Count > 0 Then
                    For i As Integer = 0 To DTOManifestoEletronico.TotalValePedagio - 1
                        ValePedagio = TraduzirDTOManifestoEletronicoValePedagio(DTOManifestoEletronico.RetornarListaValePedagio()(i), Manifesto, i + 1)
                        Manifesto.AddValePedagio(ValePedagio)
                    Next
                End If

                ' CIOT entries are numbered by list position and keyed to the manifest like the
                ' other children.
                If DTOManifestoEletronico.RetornarListaCIOT().Count > 0 Then
                    For i As Integer = 0 To DTOManifestoEletronico.TotalCIOT - 1
                        CIOT = TraduzirDTOManifestoEletronicoCIOT(DTOManifestoEletronico.RetornarListaCIOT()(i), Manifesto, i + 1)
                        Manifesto.AddCIOT(CIOT)
                    Next
                End If
                ' Contracting parties use the same positional numbering, starting at 1.
                If DTOManifestoEletronico.RetornarListaContratantes().Count > 0 Then
                    For i As Integer = 0 To DTOManifestoEletronico.TotalContratantes - 1
                        Contratantes = TraduzirDTOManifestoEletronicoContratantes(DTOManifestoEletronico.RetornarListaContratantes()(i), Manifesto, i + 1)
                        Manifesto.AddContratantes(Contratantes)
                    Next
                End If

                ' Unlike the lists, the predominant product is always translated and added, even
                ' when NumItem_mepp is zero; only its NF and load-type fields depend on that item
                ' number.
                ProdPredominante = TraduzirDTOManifestoEletronicoProdPredominante(DTOManifestoEletronico.RetornaProdutoPredominante, Manifesto)
                Manifesto.AddProdutoPredominante(ProdPredominante)

                    ' New manifests get only EstaValida; edits must first pass ValidarAlteracao
                    ' for the stored key, and EstaValida runs only if that succeeded, so the
                    ' returned result is the first failure or the final success.
                    If NovoRegistro Then
                        Resultado = Manifesto.EstaValida(UsuarioLogado)
                    Else
                        Resultado = Manifesto.ValidarAlteracao(DTOManifestoEletronico.infoManifestoEletronico.Empresa_me, DTOManifestoEletronico.infoManifestoEletronico.Num_me)
                        If Resultado.Sucesso Then
                            Resultado = Manifesto.EstaValida(UsuarioLogado)
                        End If
                    End If

                ' Nothing is written unless validation succeeded; the same NovoRegistro flag tells
                ' Salvar whether to insert or update.
                If Resultado.Sucesso Then
                    Manifesto.Salvar(NovoRegistro)
                End If
            End With
            Return Resultado
        Catch ex As Exception
            ' The bare Throw rethrows with the original stack trace; the result object only
            ' reports validation outcomes, not exceptions.
            Throw
        End Try
	End Function
#End Region

    ''' <summary>
    ''' Retorna as mensagens de criticas
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa</param>
    ''' <param name="numeroManifesto">Numero do manifesto</param>
    ''' <returns>Retorna o objeto de resultado de execução</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function ValidarTransmitirMDFe(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        ' Each call builds a fresh business object, stores the transmission check result in the
        ' resultado property and returns that same object.
        Dim mdfeBLL As New ClassesDeNegocio.MDFe.MDFEletronico()
        Try
            resultado = mdfeBLL.ValidarTransmissao(codigoEmpresa, numeroManifesto)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna as mensagens de criticas
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa</param>
    ''' <param name="numeroManifesto">Numero do manifesto</param>
    ''' <returns>Retorna o objeto de resultado de execução</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function ValidarConsultarMDFe(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        ' Same shape as the transmission check, for consultation.
        Dim mdfeBLL As New ClassesDeNegocio.MDFe.MDFEletronico()
        Try
            resultado = mdfeBLL.ValidarConsulta(codigoEmpresa, numeroManifesto)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna as mensagens de criticas
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa</param>
    ''' <param name="numeroManifesto">Numero do manifesto</param>
    ''' <returns>Retorna o objeto de resultado de execução</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function ValidarCancelarMDFe(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        ' Same shape, for cancellation.
        Dim mdfeBLL As New ClassesDeNegocio.MDFe.MDFEletronico()
        Try
            resultado = mdfeBLL.ValidarCancelamento(codigoEmpresa, numeroManifesto)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna as mensagens de criticas
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa</param>
    ''' <param name="numeroManifesto">Numero do manifesto</param>
    ''' <returns>Retorna o objeto de resultado de execução</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function ValidarEncerrarMDFe(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        ' Same shape, for closing the manifest.
        Dim mdfeBLL As New ClassesDeNegocio.MDFe.MDFEletronico()
        Try
            resultado = mdfeBLL.ValidarEncerramento(codigoEmpresa, numeroManifesto)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna as mensagens de criticas
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa</param>
    ''' <param name="numeroManifesto">Numero do manifesto</param>
    ''' <returns>Retorna o objeto de resultado de execução</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function ValidarImprimirMDFe(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        ' Same shape, for printing.
        Dim mdfeBLL As New ClassesDeNegocio.MDFe.MDFEletronico()
        Try
            resultado = mdfeBLL.ValidarImprimir(codigoEmpresa, numeroManifesto)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Excluir Manifesto"

    ''' <summary>
    ''' Excluir o Manifesto Eletronico
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo de empresa por onde vai ser Removido o Manifesto Eletronico</param>
    ''' <param name="numeroManifesto">Numero do Manifesto Eletronico</param>
    ''' <returns>Retorno o resultado da execução</returns>
    ''' <remarks>A referencia desse metodo está no UAU Administrador</remarks>
    Public Function ExcluirDados(codigoEmpresa As Int32, numeroManifesto As Int32) As Comp.ResultadoExecucao
        ' Deletion only happens when ValidarExclusao succeeded; the returned object is that
        ' validation result, so a failure inside Excluir surfaces as an exception rather than in
        ' the result.
        Dim mdfeBLL As New ClassesDeNegocio.MDFe.MDFEletronico()

        Try
            resultado = mdfeBLL.ValidarExclusao(codigoEmpresa, numeroManifesto)
            If resultado.Sucesso Then
                mdfeBLL.Excluir(codigoEmpresa, numeroManifesto)
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "DAMDFE"
    ''' <summary>
    ''' Obtem os dados para geração da DAMDFE
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="numMDFe">Número do MDFe</param>
    ''' <param name="serieMDFe">Serie do MDFe</param>
    ''' <returns>Retorna um objeto com os dados da DAMDFE</returns>
    ''' <remarks>A Referência desse método é na WebUI</remarks>
    Public Function ObterDadosDAMDFe(codigoEmpresa As Int32, numMDFe As String, serieMDFe As String) As DAMDFe
        ' Builds the DAMDFe print data from separate lookups: general data, loading UF, drivers,
        ' CIOT codes, toll vouchers and finally the observation text. numMDFe is a string but is
        ' passed to helpers that take Int32, so it must hold a number convertible by VB's implicit
        ' conversion.
        Dim manifestoEletronicoBLL As New ClassesDeNegocio.MDFe.MDFEletronico
        Dim DAMDFP As New DAMDFe
        Dim outrosBLL As New Utilitarios.UAUFiscalUtilitarios

        ' The manifest is looked up by series and MDFe number with an empty informed-number
        ' argument; PreencherObsDAMDFe later relies on this object's Empresa_me and Num_me.
        DAMDFP.Manifesto = manifestoEletronicoBLL.BuscarDadosGeraisManifesto(codigoEmpresa, "", serieMDFe, numMDFe)
        Dim rs As RecordSet
        Dim rsClone As RecordSet

        ' Only the current, that is first, loading row supplies the UF; with no rows the field is
        ' set to an empty string rather than left unset.
        rs = BuscarMunicipiosCarregamento(codigoEmpresa, numMDFe)
        If rs.RecordCount > 0 Then
            DAMDFP.UFCarregamento = rs.Fields("DescUF_cid").Value
        Else
            DAMDFP.UFCarregamento = ""
        End If
        ' CPFs and names are built as two parallel strings, one entry per line with a trailing
        ' CrLf each, so line n of both belongs to the same driver. The fields are cleared first
        ' because &= appends.
        rs = BuscarCondutores(codigoEmpresa, numMDFe)
        DAMDFP.CondutoresCPF = ""
        DAMDFP.CondutoresNomes = ""
        Do While Not rs.EOF
            DAMDFP.CondutoresCPF &= rs.Fields("cpf_pes").Value & vbCrLf
            DAMDFP.CondutoresNomes &= rs.Fields("nome_pes").Value & vbCrLf
            rs.MoveNext()
        Loop

        ' One CIOT code per line, each followed by CrLf; MoveNext is required or the loop never
        ' ends.
        rsClone = BuscarCIOT(codigoEmpresa, numMDFe)
        DAMDFP.CIOT = ""
        Do While Not rsClone.EOF
            DAMDFP.CIOT &= rsClone.Fields("CodigoCIOT_meciot").Value & vbCrLf
            rsClone.MoveNext()
        Loop

        ' Three parallel line-per-voucher strings; the payer document is formatted with its stored
        ' document type.
        rs = BuscarValePedagio(codigoEmpresa, numMDFe)
        DAMDFP.ValePedRespCNPJ = ""
        DAMDFP.ValePedFornCNPJ = ""
        DAMDFP.ValePedComprovante = ""
        Do While Not rs.EOF
            DAMDFP.ValePedRespCNPJ &= outrosBLL.FormatarCpfCnpjCei(rs.Fields("DocumentoPagador_mevp").Value, rs.Fields("TipoDocPagador_mevp").Value) & vbCrLf
            ' The supplier's CNPJ is always formatted with type argument 1, not with a stored
            ' type.
            DAMDFP.ValePedFornCNPJ &= outrosBLL.FormatarCpfCnpjCei(rs.Fields("CNPJForn_mevp").Value, 1) & vbCrLf
            DAMDFP.ValePedComprovante &= rs.Fields("NumeroComprovante_mevp").Value & vbCrLf
            rs.MoveNext()
        Loop

        ' Must run after Manifesto is set, because the observation lookups take their company and
        ' number from it.
        PreencherObsDAMDFe(DAMDFP)

        Return DAMDFP
    End Function

    ''' <summary>
    ''' Writes the whole Observacao text and the CT-e and NF-e counts onto the DAMDFe; it reads
    ''' damdfe.Manifesto, so that must already be loaded.
    ''' </summary>
    Private Sub PreencherObsDAMDFe(damdfe As DAMDFe)
        ' Route UFs are appended as "UF, " and the last two characters are cut afterwards.
        ' Example: rows SP and MG give "Percurso: SP, MG, " then "Percurso: SP, MG"; with no rows
        ' the cut removes ": " and leaves "Percurso".
        Dim observacao As String = "Percurso: "
        'Percurso...
        Dim rs As RecordSet = BuscarPercursos(damdfe.Manifesto.Empresa_me, damdfe.Manifesto.Num_me)
        Do While Not rs.EOF
            observacao &= rs.Fields("UF_mep").Value & ", "
            rs.MoveNext
        Loop
        'retira a última vírgula.
        observacao = observacao.Substring(0, observacao.Length - 2)
        ' Two line breaks separate the route line from the unloading section heading.
        observacao &= vbCrLf & vbCrLf & "Descarregamentos:" & vbCrLf

        'Descarregamentos
        Dim docVinculado As New MDFEletronicoDocVinculados
        ' One docVinculado object is reused to query the documents of every unloading
        ' municipality.
        Dim rsMuiscipioDescarreg As RecordSet = BuscarMunicipiosDescarregamento(damdfe.Manifesto.Empresa_me, damdfe.Manifesto.Num_me)
        Dim qtdCTe = 0
        Dim qtdNFe = 0
        Do While Not rsMuiscipioDescarreg.EOF
            observacao &= "   " & rsMuiscipioDescarreg.Fields("Desc_cid").Value & " / " & rsMuiscipioDescarreg.Fields("DescUF_cid").Value
            Dim xmlInfNFSeMd As String = ""
            ' The documents are fetched by this row's Num_memd, converted with CInt, and with ""
            ' as the species argument, unlike the CTe and NFe wrappers below which pass "CT" and
            ' "NF"; the species is then sorted here per row.
            Dim num_memd As String = rsMuiscipioDescarreg.Fields("Num_memd").Value
            Dim rs_CTe_NFe As RecordSet = docVinculado.BuscarDadosDocVinculados(CInt(num_memd), "")
            Dim tipoDoc As String
            Do While Not rs_CTe_NFe.EOF
                tipoDoc = rs_CTe_NFe.Fields("Especie_nf").Value
                ' Only species "CT" counts as a CT-e; every other species counts as an NF-e. The
                ' line label is built from the species, so "NF" prints "(NF-e)" and "CT" prints
                ' "(CT-e)".
                If tipoDoc = "CT" Then
                    qtdCTe += 1
                Else
                    qtdNFe += 1
                End If
                xmlInfNFSeMd &= "      (" & tipoDoc & "-e) " & rs_CTe_NFe.Fields("ChaveNFe_nfe").Value & vbCrLf
                rs_CTe_NFe.MoveNext()
            Loop

            ' The counters are never reset per municipality, so after the loop both fields hold
            ' totals over all unloadings; with no unloading rows they are never assigned.
            damdfe.QtdCTe = qtdCTe
            damdfe.QtdNFe = qtdNFe
            'Se ha documentos, adiciona a observação.
            If xmlInfNFSeMd <> "" Then
                ' A municipality with documents gets ":" and its indented document lines; one
                ' without gets only a line break, so each municipality still ends its own line.
                observacao &= ":" & vbCrLf & xmlInfNFSeMd
            Else
                observacao &= vbCrLf
            End If
            rsMuiscipioDescarreg.MoveNext
        Loop

        damdfe.Observacao = observacao
    End Sub

#End Region
#Region "Métodos para busca de dados no MDFe"
    ''' <summary>
    ''' Busca os dados de um Manfesto Eletronico
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa do Manifesto que vai ser buscado</param>
    ''' <param name="numMDFeInformado">Número do documento (MDFe) que vai ser buscado</param>
    ''' <param name="serieMDFe">Serie do documento (MDFe) que vai ser buscado</param>
    ''' <param name="numMDFe">Numero do MDFe do Manifesto eletronico que vai ser buscado</param>
    ''' <returns>Retorna um Manifesto Eletronico</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function BuscarDadosGeraisManifesto(codigoEmpresa As Int32, numMDFeInformado As String, serieMDFe As String, Optional numMDFe As Int32 = 0) As ManifestoEletronico
        ' Pass-through; numMDFe defaults to 0 when only the informed number and series are given.
        Dim manifestoEletronicoBLL As New ClassesDeNegocio.MDFe.MDFEletronico()
        Try
            Return manifestoEletronicoBLL.BuscarDadosGeraisManifesto(codigoEmpresa, numMDFeInformado, serieMDFe, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca manifesto eletronico por UF de Carregamento ou Descarregamento
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa que vai ser buscado o Manifesto</param>
    ''' <param name="dataInicioEmissao">Data de inicio da emissão</param>
    ''' <param name="dataFinalEmissao">Data final de emissão</param>
    ''' <param name="UFCarregamento">Unidade federativa do carregamento</param>
    ''' <param name="UFDescarregamento">Unidade federativa do destino</param>
    ''' <param name="UFPercurso">Unidade federativa do percurso</param>
    ''' <param name="situacao">Situação do manifesto</param>
    ''' <returns>Retorna um conjunto de registros</returns>
    ''' <remarks>A referência desse metodo está na WebUI</remarks>
    Public Function BuscarManifestoPorUFs(codigoEmpresa As Int32,
                                          dataInicioEmissao As Date,
                                          dataFinalEmissao As Date,
                                          Optional UFCarregamento As String = "",
                                          Optional UFDescarregamento As String = "",
                                          Optional UFPercurso As String = "",
                                          Optional situacao As String = "") As RecordSet
        ' Pass-through; every UF filter and the situation are optional and default to empty
        ' strings passed as they are.
        Dim manifestoEletronicoBLL As New ClassesDeNegocio.MDFe.MDFEletronico()
        Try
            Return manifestoEletronicoBLL.BuscarManifestoPorUFs(codigoEmpresa, dataInicioEmissao, dataFinalEmissao, UFCarregamento, UFDescarregamento, UFPercurso, situacao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca uma lista de municipios de carregamento
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa que vai ser Buscado o Manifesto</param>
    ''' <param name="numMDFe">Numero do MDFe da nota eletronica</param>
    ''' <returns>Retorna um objeto com a lista</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function BuscarMunicipiosCarregamento(codigoEmpresa As Int32, numMDFe As Int32) As RecordSet
        ' Pass-through returning the loading municipalities of one manifest as a recordset.
        Dim manifestoEletronicaCarregamentoBLL As New ClassesDeNegocio.MDFe.MDFEletronicoCarregamento()
        Try
            Return manifestoEletronicaCarregamentoBLL.BuscarMunicipiosCarregamento(codigoEmpresa, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function
	''' <summary>
	''' Pass-through to the predominant product query keyed by company, invoice, manifest, invoice
	''' type and item.
	''' </summary>
	Public Function ConsultaProdutoPredominanteManifestoEletronico(codigoEmpresa As Integer, numeroNotaFiscal As Integer,
                                                                 numeroManifestoEletronico As Integer, tipoNotaFiscal As Integer,
                                                                 codigoItemNotaFiscal As Integer) As RecordSet
        Dim manifestoEletronicaProdutoPredomimanteBLL As New ClassesDeNegocio.MDFe.MDFEletronicoProdPred()
        Try
            Return manifestoEletronicaProdutoPredomimanteBLL.ConsultaProdutoPredominanteManifestoEletronico(codigoEmpresa, numeroNotaFiscal, numeroManifestoEletronico, tipoNotaFiscal, codigoItemNotaFiscal)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Pass-through looking up the predominant product by product code instead of item number; the
    ''' optional flag is forwarded unchanged.
    ''' </summary>
    Public Function ConsultaProdPredominanteMEPeloCodigoProduto(codigoEmpresa As Int32, numeroNotaFiscal As Int32, tipoNotaFiscal As TipoNotaFiscais, codigoProdutoNotaFiscal As String, Optional retornaNrControleManisfesto As Boolean = False) As RecordSet
        Dim manifestoEletronicaProdutoPredomimanteBLL As New ClassesDeNegocio.MDFe.MDFEletronicoProdPred()
        Try
            Return manifestoEletronicaProdutoPredomimanteBLL.ConsultaProdPredominanteMEPeloCodigoProduto(codigoEmpresa, numeroNotaFiscal, tipoNotaFiscal, codigoProdutoNotaFiscal, retornaNrControleManisfesto)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Busca uma lista de municipios de descarregamento
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa que vai ser Buscado o Manifesto</param>
    ''' <param name="numMDFe">Numero do MDFe do manifesto eletronico</param>
    ''' <returns>Retorna um objeto com a lista</returns>
    ''' <remarks>A referencia desse metodo está no UAU Administrador</remarks>
    Public Function BuscarMunicipiosDescarregamento(codigoEmpresa As Int32, numMDFe As Int32) As RecordSet
        ' Pass-through used both by callers and by PreencherObsDAMDFe to list unloading
        ' municipalities.
        Dim manifestoEletronicaDescarregamentoBLL As New ClassesDeNegocio.MDFe.MDFEletronicoMunicipDescarregamento()
        Try
            Return manifestoEletronicaDescarregamentoBLL.BuscarMunicipiosDescarregamento(codigoEmpresa, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca uma lista de condutores
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa que vai ser Buscado o Manifesto</param>
    ''' <param name="numMDFe">Numero do MDFe da nota eletronica</param>
    ''' <returns>Retorna um objeto com a lista</returns>
    ''' <remarks>A referencia desse metodo está no UAU Administrador</remarks>
    Public Function BuscarCondutores(codigoEmpresa As Int32, numMDFe As Int32) As RecordSet
        ' Pass-through; ObterDadosDAMDFe reads cpf_pes and nome_pes from its rows.
        Dim manifestoEletronicoCondutoresBLL As New ClassesDeNegocio.MDFe.MDFEletronicoCondutores()
        Try
            Return manifestoEletronicoCondutoresBLL.BuscarCondutores(codigoEmpresa, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca uma lista de percursos
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa que vai ser Buscado o Manifesto</param>
    ''' <param name="numMDFe">Numero do MDFe da nota eletronica</param>
    ''' <returns>Retorna um objeto com a lista</returns>
    ''' <remarks>A referencia desse metodo está no UAU Administrador</remarks>
    Public Function BuscarPercursos(codigoEmpresa As Int32, numMDFe As Int32) As RecordSet
        ' Pass-through; PreencherObsDAMDFe reads UF_mep from its rows.
        Dim manifestoEletronicoPercursoBLL As New ClassesDeNegocio.MDFe.MDFEletronicoPercurso()
        Try
            Return manifestoEletronicoPercursoBLL.BuscarPercursos(codigoEmpresa, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca os dados da UF da empresa
    ''' </summary>
    ''' <returns>Retorna um objeto com os dados da UF</returns>
    ''' <remarks>A referencia desse metodo está no UAU Administrador</remarks>
    Public Function BuscarUF() As CadastroUF
        ' Pass-through with no parameters, delegated to the main manifest business class.
        Dim manifestoEletronicoProprietarioBLL As New ClassesDeNegocio.MDFe.MDFEletronico()
        Try
            Return manifestoEletronicoProprietarioBLL.BuscarUF()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca os dados do proprietário
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa que vai ser Buscado o Manifesto</param>
    ''' <param name="numMDFe">Numero do MDFe da nota eletronica</param>
    ''' <returns>Retorna um objeto com a lista</returns>
    ''' <remarks>A referencia desse metodo está no UAU Administrador</remarks>
    Public Function BuscarProprietario(codigoEmpresa As Int32, numMDFe As Int32) As RecordSet
        ' Pass-through returning the vehicle owner data of one manifest.
        Dim manifestoEletronicoProprietarioBLL As New ClassesDeNegocio.MDFe.MDFEletronicoProprietario()
        Try
            Return manifestoEletronicoProprietarioBLL.BuscarProprietario(codigoEmpresa, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca uma lista de Documentos CTe
    ''' </summary>
    ''' <param name="municipioDescarregamento">Número do municipio de descarregamento</param>
    ''' <returns>Retorna um objeto com a lista</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function BuscarDadosDocVinculadosCTe(municipioDescarregamento As Int32) As RecordSet
        ' Fixed species "CT" restricts the result to CT-e documents of that unloading
        ' municipality.
        Dim manifestoDocVinculadoBLL As New ClassesDeNegocio.MDFe.MDFEletronicoDocVinculados()
        Try
            Return manifestoDocVinculadoBLL.BuscarDadosDocVinculados(municipioDescarregamento, "CT")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca uma lista de Documentos NFe
    ''' </summary>
    ''' <param name="municipioDescarregamento">Número do municipio de descarregamento</param>
    ''' <returns>Retorna um objeto com a lista</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function BuscarDadosDocVinculadosNFe(municipioDescarregamento As Int32) As RecordSet
        ' Same query as the CT-e variant with species "NF".
        Dim manifestoDocVinculadoBLL As New ClassesDeNegocio.MDFe.MDFEletronicoDocVinculados()
        Try
            Return manifestoDocVinculadoBLL.BuscarDadosDocVinculados(municipioDescarregamento, "NF")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca uma lista de CIOT do Manifesto
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa que vai ser Buscado o Manifesto</param>
    ''' <param name="numMDFe">Numero da MDFe do manifesto eletronico</param>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function BuscarCIOT(codigoEmpresa As Int32, numMDFe As Int32) As RecordSet
        ' Pass-through; ObterDadosDAMDFe reads CodigoCIOT_meciot from its rows.
        Dim ManifestoCIOTBLL As New ClassesDeNegocio.MDFe.MDFEletronicoCIOT()
        Try
            Return ManifestoCIOTBLL.BuscarCIOT(codigoEmpresa, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca uma lista de vales pedágios do manifesto eletronico
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa do manifesto que vai ser buscado</param>
    ''' <param name="numMDFe">Número do MDFe do manifesto eletronico</param>
    ''' <returns>Retorna um objeto com os vales pedágios</returns>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function BuscarValePedagio(codigoEmpresa As Int32, numMDFe As Int32) As RecordSet
        ' Pass-through; ObterDadosDAMDFe reads the payer, supplier and receipt columns from its
        ' rows.
        Dim ManifestoValePedagioBLL As New ClassesDeNegocio.MDFe.MDFEletronicoValePedagio()
        Try
            Return ManifestoValePedagioBLL.BuscarValePedagio(codigoEmpresa, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca uma lista de Contratantes do Manifesto
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa que vai ser Buscado o Manifesto</param>
    ''' <param name="numMDFe">Numero da MDFe do manifesto eletronico</param>
    ''' <remarks>A referencia desse metodo está no WebUI</remarks>
    Public Function BuscarContratantes(codigoEmpresa As Int32, numMDFe As Int32) As RecordSet
        ' Pass-through returning the contracting parties of one manifest.
        Dim ManifestoContraBLL As New ClassesDeNegocio.MDFe.MDFEletronicoContratantes()
        Try
            Return ManifestoContraBLL.BuscarContratantes(codigoEmpresa, numMDFe)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "Saga"
    ''' <summary>
    ''' Registra as datas de envio e recepção do lote de envio do MDF-e.
    ''' </summary>
    ''' <param name="codigoLote">Código do lote.</param>
    ''' <param name="dataEnvio">Data de envio.</param>
    ''' <param name="dataRecepcao">Data de recepção.</param>
    ''' <remarks>A referência desse metodo está na WebUI </remarks>
    Public Sub RegistrarDatasLote(codigoLote As Int32, dataEnvio As Date?, dataRecepcao As Date?)
        Try
            ' The lot row is loaded, changed in memory and written back with Alter, so only the
            ' dates given here change.
            Dim loteInfo As New LoteManifestoEletronicoInfo
            Using loteDAL As New LoteManifestoEletronico
                loteDAL.LoadByPrimaryKey(codigoLote)
                loteInfo = loteDAL.GetInfoData()
                ' A date without a value leaves the stored one untouched. Example: a call with a
                ' send date and Nothing for reception updates only DataEnvio_loevtr.
                If dataEnvio.HasValue Then
                    loteInfo.DataEnvio_loevtr = dataEnvio.Value
                End If
                If dataRecepcao.HasValue Then
                    loteInfo.DataRecepcao_loevtr = dataRecepcao.Value
                End If
                loteDAL.Alter(loteInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Roteirizador"
    ''' <summary>
    ''' Obtém a situação do MDF-e de acordo com o último evento registrado em sua execução.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="numeroManifesto">Número do manifesto eletronico que vai ser buscado.</param>
    ''' <param name="tipoAmbiente">Variável de retorno do tipo de ambiente.</param>
    ''' <returns>Retorna a situação do manifesto eletronico.</returns>
    ''' <remarks>A referfência desse método de esta no IntegradorApi</remarks>
    Public Function ObterSituacaoMDFe(codigoEmpresa As Integer, numeroManifesto As Integer, ByRef tipoAmbiente As String) As String
        ' tipoAmbiente is ByRef and is filled by the business call, so callers get both the
        ' situation and the environment type from one call.
        Dim ManifestoBLL As New ClassesDeNegocio.MDFe.MDFEletronico
        Return ManifestoBLL.ObterSituacaoMDFe(codigoEmpresa, numeroManifesto, tipoAmbiente)
    End Function
#End Region
#Region "Rotinas para WebUI"
    ''' <summary>
    ''' Delegates to the QR code helper; url is ByRef, so any change the helper makes to it is
    ''' visible to the caller.
    ''' </summary>
    Public Function GerarQRCode(ByRef url As String, width As Int32, height As Int32) As WUI.Captcha.CaptchaImagem
        Dim qrCode As New WUI.QrCodeWI.QRCode()
        Return qrCode.GerarQRCodeCaptchaImage(url, width, height)
    End Function

    ''' <summary>
    ''' Maps a column name to the name of the enum that describes its values; only TpCarga_mepp maps
    ''' to ETipoCarga, any other column gives String.Empty.
    ''' </summary>
    Public Function RetornarNomeEnumColuna(nomeColuna As String) As Object
        Select Case nomeColuna
            Case "TpCarga_mepp"
                Return "ETipoCarga"
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region
#Region "TrasnferirDadosDtoManifestoEletronicoParaObjManifestoEletronicoClass"
    ''' <summary>
    ''' Copies every header column from the transfer object onto ManifestoElet.xu, which GravarDados
    ''' has either left new or filled from the stored row. ByRef is not used to replace the object,
    ''' only to mutate it.
    ''' </summary>
    Public Sub TraduzirDTOManifestoEletronico(ByRef ManifestoElet As MDFEletronico, DtoManifesto As DTOManifestoEletronico)
        Try
            'Campos obrigatórios de preenchimento 
            ManifestoElet.xu.Empresa_me = DtoManifesto.infoManifestoEletronico.Empresa_me
            ManifestoElet.xu.Num_me = DtoManifesto.infoManifestoEletronico.Num_me
            ManifestoElet.xu.NumMDFe_me = DtoManifesto.infoManifestoEletronico.NumMDFe_me
            ManifestoElet.xu.DataEmis_me = DtoManifesto.infoManifestoEletronico.DataEmis_me
            ManifestoElet.xu.UFCarregamento_me = DtoManifesto.infoManifestoEletronico.UFCarregamento_me
            ManifestoElet.xu.CodNacaoCarregamento_me = DtoManifesto.infoManifestoEletronico.CodNacaoCarregamento_me
            ' Non-string optional columns use IsColumnNull on the source and SetColumnNull on the
            ' target, so a null stays null instead of turning into a default value.
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.DataViagem_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.DataViagem_me)
            Else
                ManifestoElet.xu.DataViagem_me = DtoManifesto.infoManifestoEletronico.DataViagem_me
            End If
            ManifestoElet.xu.NumMnf_me = DtoManifesto.infoManifestoEletronico.NumMnf_me
            ManifestoElet.xu.Serie_me = DtoManifesto.infoManifestoEletronico.Serie_me
            ManifestoElet.xu.TipoEmitente_me = DtoManifesto.infoManifestoEletronico.TipoEmitente_me
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.TipoTransportador_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.TipoTransportador_me)
            Else
                ManifestoElet.xu.TipoTransportador_me = DtoManifesto.infoManifestoEletronico.TipoTransportador_me
            End If
            ManifestoElet.xu.UFDescarregamento_me = DtoManifesto.infoManifestoEletronico.UFDescarregamento_me
            ManifestoElet.xu.CodNacaoDescarregamento_me = DtoManifesto.infoManifestoEletronico.CodNacaoDescarregamento_me
            ManifestoElet.xu.UFEmitente_me = DtoManifesto.infoManifestoEletronico.UFEmitente_me
            ManifestoElet.xu.CodNacaoEmitente_me = DtoManifesto.infoManifestoEletronico.CodNacaoEmitente_me
            ManifestoElet.xu.NumBrrLogBrr_me = DtoManifesto.infoManifestoEletronico.NumBrrLogBrr_me
            ManifestoElet.xu.NumLogrLogBrr_me = DtoManifesto.infoManifestoEletronico.NumLogrLogBrr_me
            ' Optional text columns use String.IsNullOrEmpty, so both Nothing and "" are saved as
            ' database null rather than as an empty string.
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.NumEnd_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.NumEnd_me)
            Else
                ManifestoElet.xu.NumEnd_me = DtoManifesto.infoManifestoEletronico.NumEnd_me
            End If
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.Compl_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.Compl_me)
            Else
                ManifestoElet.xu.Compl_me = DtoManifesto.infoManifestoEletronico.Compl_me
            End If
            ' Identity, tax and vehicle columns here are copied unconditionally, whatever the
            ' source holds.
            ManifestoElet.xu.CNPJ_me = DtoManifesto.infoManifestoEletronico.CNPJ_me
            ManifestoElet.xu.TipoPes_me = DtoManifesto.infoManifestoEletronico.TipoPes_me
            ManifestoElet.xu.InscrEst_me = DtoManifesto.infoManifestoEletronico.InscrEst_me
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.RNTRC_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.RNTRC_me)
            Else
                ManifestoElet.xu.RNTRC_me = DtoManifesto.infoManifestoEletronico.RNTRC_me
            End If
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.CodAgendPorto_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CodAgendPorto_me)
            Else
                ManifestoElet.xu.CodAgendPorto_me = DtoManifesto.infoManifestoEletronico.CodAgendPorto_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CodigoInternoVeiculo_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CodigoInternoVeiculo_me)
            Else
                ManifestoElet.xu.CodigoInternoVeiculo_me = DtoManifesto.infoManifestoEletronico.CodigoInternoVeiculo_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CodigoInternoVeiculoReboque_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CodigoInternoVeiculoReboque_me)
            Else
                ManifestoElet.xu.CodigoInternoVeiculoReboque_me = DtoManifesto.infoManifestoEletronico.CodigoInternoVeiculoReboque_me
            End If
            ManifestoElet.xu.PlacaVeiculo_me = DtoManifesto.infoManifestoEletronico.PlacaVeiculo_me
            ManifestoElet.xu.UFVeiculo_me = DtoManifesto.infoManifestoEletronico.UFVeiculo_me
            ManifestoElet.xu.CodNacaoVeiculo_me = DtoManifesto.infoManifestoEletronico.CodNacaoVeiculo_me
            ManifestoElet.xu.PlacaVeiculoReboque_me = DtoManifesto.infoManifestoEletronico.PlacaVeiculoReboque_me
            ManifestoElet.xu.UFVeiculoReboque_me = DtoManifesto.infoManifestoEletronico.UFVeiculoReboque_me
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.RenavanVeiculo_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.RenavanVeiculo_me)
            Else
                ManifestoElet.xu.RenavanVeiculo_me = DtoManifesto.infoManifestoEletronico.RenavanVeiculo_me
            End If
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.RenavanVeiculoReboque_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.RenavanVeiculoReboque_me)
            Else
                ManifestoElet.xu.RenavanVeiculoReboque_me = DtoManifesto.infoManifestoEletronico.RenavanVeiculoReboque_me
            End If
            ManifestoElet.xu.TaraVeiculo_me = DtoManifesto.infoManifestoEletronico.TaraVeiculo_me
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.TaraVeiculoReboque_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.TaraVeiculoReboque_me)
            Else
                ManifestoElet.xu.TaraVeiculoReboque_me = DtoManifesto.infoManifestoEletronico.TaraVeiculoReboque_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CapacidadeKGVeiculo_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CapacidadeKGVeiculo_me)
            Else
                ManifestoElet.xu.CapacidadeKGVeiculo_me = DtoManifesto.infoManifestoEletronico.CapacidadeKGVeiculo_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CapacidadeKGVeiculoReboque_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CapacidadeKGVeiculoReboque_me)
            Else
                ManifestoElet.xu.CapacidadeKGVeiculoReboque_me = DtoManifesto.infoManifestoEletronico.CapacidadeKGVeiculoReboque_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CapacidadeM3Veiculo_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CapacidadeM3Veiculo_me)
            Else
                ManifestoElet.xu.CapacidadeM3Veiculo_me = DtoManifesto.infoManifestoEletronico.CapacidadeM3Veiculo_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CapacidadeM3VeiculoReboque_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CapacidadeM3VeiculoReboque_me)
            Else
                ManifestoElet.xu.CapacidadeM3VeiculoReboque_me = DtoManifesto.infoManifestoEletronico.CapacidadeM3VeiculoReboque_me
            End If
            ManifestoElet.xu.TipoCarroceria_me = DtoManifesto.infoManifestoEletronico.TipoCarroceria_me
            ManifestoElet.xu.TipoCarroceriaReboque_me = DtoManifesto.infoManifestoEletronico.TipoCarroceriaReboque_me
            ManifestoElet.xu.TipoRodado_me = DtoManifesto.infoManifestoEletronico.TipoRodado_me
            ManifestoElet.xu.ProprietarioNaoEhEmitente_me = DtoManifesto.infoManifestoEletronico.ProprietarioNaoEhEmitente_me
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.RNTRCProprietario_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.RNTRCProprietario_me)
            Else
                ManifestoElet.xu.RNTRCProprietario_me = DtoManifesto.infoManifestoEletronico.RNTRCProprietario_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.TipoProprietario_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.TipoProprietario_me)
            Else
                ManifestoElet.xu.TipoProprietario_me = DtoManifesto.infoManifestoEletronico.TipoProprietario_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CodPesProprietario_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CodPesProprietario_me)
            Else
                ManifestoElet.xu.CodPesProprietario_me = DtoManifesto.infoManifestoEletronico.CodPesProprietario_me
            End If
            ' The access key, situation, totals, XML and audit columns are always overwritten from
            ' the transfer object, including on edits.
            ManifestoElet.xu.ChaveMDFe_me = DtoManifesto.infoManifestoEletronico.ChaveMDFe_me
            ManifestoElet.xu.Situacao_me = DtoManifesto.infoManifestoEletronico.Situacao_me
            ManifestoElet.xu.TotalNFe_me = DtoManifesto.infoManifestoEletronico.TotalNFe_me
            ManifestoElet.xu.ValorTotalMDFe_me = DtoManifesto.infoManifestoEletronico.ValorTotalMDFe_me
            ManifestoElet.xu.CodigoUnidadeMedida_me = DtoManifesto.infoManifestoEletronico.CodigoUnidadeMedida_me
            ManifestoElet.xu.PesoTotalCarga_me = DtoManifesto.infoManifestoEletronico.PesoTotalCarga_me
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.InfoAdicionaisFisco_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.InfoAdicionaisFisco_me)
            Else
                ManifestoElet.xu.InfoAdicionaisFisco_me = DtoManifesto.infoManifestoEletronico.InfoAdicionaisFisco_me
            End If
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.InfoAdicionaisContribuinte_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.InfoAdicionaisContribuinte_me)
            Else
                ManifestoElet.xu.InfoAdicionaisContribuinte_me = DtoManifesto.infoManifestoEletronico.InfoAdicionaisContribuinte_me
            End If
            ManifestoElet.xu.XML_me = DtoManifesto.infoManifestoEletronico.XML_me
            ManifestoElet.xu.DataCadastro_me = DtoManifesto.infoManifestoEletronico.DataCadastro_me
            ManifestoElet.xu.UsrCad_me = DtoManifesto.infoManifestoEletronico.UsrCad_me
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.IdRegistro_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.IdRegistro_me)
            Else
                ManifestoElet.xu.IdRegistro_me = DtoManifesto.infoManifestoEletronico.IdRegistro_me
            End If
            ' Send, event and lot columns follow the IsColumnNull pattern, so an edit whose
            ' transfer object leaves them null clears the stored value.
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CodigoOrgaoRecepcao_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CodigoOrgaoRecepcao_me)
            Else
                ManifestoElet.xu.CodigoOrgaoRecepcao_me = DtoManifesto.infoManifestoEletronico.CodigoOrgaoRecepcao_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.TipoAmbiente_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.TipoAmbiente_me)
            Else
                ManifestoElet.xu.TipoAmbiente_me = DtoManifesto.infoManifestoEletronico.TipoAmbiente_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.TipoEvento_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.TipoEvento_me)
            Else
                ManifestoElet.xu.TipoEvento_me = DtoManifesto.infoManifestoEletronico.TipoEvento_me
            End If
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.ReciboEntrega_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.ReciboEntrega_me)
            Else
                ManifestoElet.xu.ReciboEntrega_me = DtoManifesto.infoManifestoEletronico.ReciboEntrega_me
            End If
            If String.IsNullOrEmpty(DtoManifesto.infoManifestoEletronico.ObsMDFe_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.ObsMDFe_me)
            Else
                ManifestoElet.xu.ObsMDFe_me = DtoManifesto.infoManifestoEletronico.ObsMDFe_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.NumLote_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.NumLote_me)
            Else
                ManifestoElet.xu.NumLote_me = DtoManifesto.infoManifestoEletronico.NumLote_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.JustificativaCancelamento_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.JustificativaCancelamento_me)
            Else
                ManifestoElet.xu.JustificativaCancelamento_me = DtoManifesto.infoManifestoEletronico.JustificativaCancelamento_me
            End If
            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.ReciboEntregaEvento_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.ReciboEntregaEvento_me)
            Else
                ManifestoElet.xu.ReciboEntregaEvento_me = DtoManifesto.infoManifestoEletronico.ReciboEntregaEvento_me
            End If

            If DtoManifesto.infoManifestoEletronico.IsColumnNull(DtoManifesto.infoManifestoEletronico.ColumnNames.CategoriaCombVeicular_me) Then
                ManifestoElet.xu.SetColumnNull(ManifestoElet.xu.ColumnNames.CategoriaCombVeicular_me)
            Else
                ManifestoElet.xu.CategoriaCombVeicular_me = DtoManifesto.infoManifestoEletronico.CategoriaCombVeicular_me
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds one loading record keyed by the manifest's number and company, with Numero as its
    ''' sequence and the city from the transfer entry.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoCarregamento(Carregamento As ManifestoEletronicoCarregamentoInfo, ByRef ManifestoElet As MDFEletronico, Numero As Integer) As MDFEletronicoCarregamento
        Dim MECarregamento As MDFEletronicoCarregamento
        Try
            MECarregamento = New MDFEletronicoCarregamento
            MECarregamento.NumMe_mec = ManifestoElet.xu.Num_me
            MECarregamento.EmpresaMe_mec = ManifestoElet.xu.Empresa_me
            MECarregamento.Num_mec = Numero
            MECarregamento.NumCid_mec = Carregamento.NumCid_mec
            Return MECarregamento
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same keying as the loading translator; Num_memd is the sequence the documents are later read
    ''' by in PreencherObsDAMDFe.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoMunicipDescarregamento(Descarregamento As ManifestoEletronicoMunicipDescarregamentoInfo, ByRef ManifestoElet As MDFEletronico, Numero As Integer) As MDFEletronicoMunicipDescarregamento
        Dim MEDescarregamento As MDFEletronicoMunicipDescarregamento
        Try
            MEDescarregamento = New MDFEletronicoMunicipDescarregamento
            MEDescarregamento.NumMe_memd = ManifestoElet.xu.Num_me
            MEDescarregamento.EmpresaMe_memd = ManifestoElet.xu.Empresa_me
            MEDescarregamento.Num_memd = Numero
            MEDescarregamento.NumCid_memd = Descarregamento.NumCid_memd
            Return MEDescarregamento
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Takes the parent key as NumMemdAux, which GravarDados passes as the unloading's NumCid_memd,
    ''' plus the document's company and number and its sequence.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoDocVinculado(DocVinculado As ManifestoEletronicoDocVinculadosInfo, NumMemdAux As Integer, Numero As Integer) As MDFEletronicoDocVinculados
        Dim MEDocVinculados As MDFEletronicoDocVinculados
        Try
            MEDocVinculados = New MDFEletronicoDocVinculados
            MEDocVinculados.NumMemd_medv = NumMemdAux
            MEDocVinculados.EmpresaNF_medv = DocVinculado.EmpresaNF_medv
            MEDocVinculados.NumNF_medv = DocVinculado.NumNF_medv
            MEDocVinculados.Num_medv = Numero
            Return MEDocVinculados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as the document translator but returns an info record rather than a business object,
    ''' matching the DocumentosEnt collection it is added to.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoDocVinculadoEnt(DocVinculadoEnt As ManifestoEletronicoDocVinculadosEntInfo, NumMemdAux As Integer, Numero As Integer) As ManifestoEletronicoDocVinculadosEntInfo
        Dim MEDocVinculadosEnt As ManifestoEletronicoDocVinculadosEntInfo
        Try
            MEDocVinculadosEnt = New ManifestoEletronicoDocVinculadosEntInfo
            MEDocVinculadosEnt.NumMemd_medve = NumMemdAux
            MEDocVinculadosEnt.EmpresaNfe_medve = DocVinculadoEnt.EmpresaNfe_medve
            MEDocVinculadosEnt.NumNfe_medve = DocVinculadoEnt.NumNfe_medve
            MEDocVinculadosEnt.Num_medve = Numero
            Return MEDocVinculadosEnt
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Route entry keyed to the manifest, with its position as Num_mep and the nation code and UF
    ''' taken from the source.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoPercurso(Percurso As ManifestoEletronicoPercursoInfo, ByRef ManifestoElet As MDFEletronico, Numero As Integer) As MDFEletronicoPercurso
        Dim MEPercurso As MDFEletronicoPercurso
        Try
            MEPercurso = New MDFEletronicoPercurso
            MEPercurso.NumMe_mep = ManifestoElet.xu.Num_me
            MEPercurso.EmpresaMe_mep = ManifestoElet.xu.Empresa_me
            MEPercurso.Num_mep = Numero
            MEPercurso.CodNacao_mep = Percurso.CodNacao_mep
            MEPercurso.UF_mep = Percurso.UF_mep
            Return MEPercurso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Driver entry keyed to the manifest; only the person code comes from the source.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoCondutor(Condutor As ManifestoEletronicoCondutoresInfo, ByRef ManifestoElet As MDFEletronico, Numero As Integer) As MDFEletronicoCondutores
        Dim MECondutor As MDFEletronicoCondutores
        Try
            MECondutor = New MDFEletronicoCondutores
            MECondutor.NumMe_mec = ManifestoElet.xu.Num_me
            MECondutor.EmpresaMe_mec = ManifestoElet.xu.Empresa_me
            MECondutor.Num_mec = Numero
            MECondutor.CodPesCondutor_mec = Condutor.CodPesCondutor_mec
            Return MECondutor
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Toll voucher keyed to the manifest; supplier, payer document and type, receipt, voucher type
    ''' and value are copied unchanged.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoValePedagio(ValePedagio As ManifestoEletronicoValePedagioInfo, ByRef ManifestoElet As MDFEletronico, Numero As Integer) As MDFEletronicoValePedagio
        Dim MEValePedagio As MDFEletronicoValePedagio
        Try
            MEValePedagio = New MDFEletronicoValePedagio
            MEValePedagio.Num_mevp = Numero
            MEValePedagio.EmpresaMe_mevp = ManifestoElet.xu.Empresa_me
            MEValePedagio.NumMe_mevp = ManifestoElet.xu.Num_me
            MEValePedagio.CNPJForn_mevp = ValePedagio.CNPJForn_mevp
            MEValePedagio.TipoDocPagador_mevp = ValePedagio.TipoDocPagador_mevp
            MEValePedagio.DocumentoPagador_mevp = ValePedagio.DocumentoPagador_mevp
            MEValePedagio.NumeroComprovante_mevp = ValePedagio.NumeroComprovante_mevp
            MEValePedagio.TipoValePedagio_mevp = ValePedagio.TipoValePedagio_mevp
            MEValePedagio.ValorValePedagio_mevp = ValePedagio.ValorValePedagio_mevp
            Return MEValePedagio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CIOT entry keyed to the manifest; the code and its document with document type are copied
    ''' unchanged.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoCIOT(CIOT As ManifestoEletronicoCIOTInfo, ByRef ManifestoElet As MDFEletronico, Numero As Integer) As MDFEletronicoCIOT
        Dim MECIOT As MDFEletronicoCIOT
        Try
            MECIOT = New MDFEletronicoCIOT
            MECIOT.Num_meciot = Numero
            MECIOT.EmpresaMe_meciot = ManifestoElet.xu.Empresa_me
            MECIOT.NumMe_meciot = ManifestoElet.xu.Num_me
            MECIOT.CodigoCIOT_meciot = CIOT.CodigoCIOT_meciot
            MECIOT.TipoDocumento_meciot = CIOT.TipoDocumento_meciot
            MECIOT.Documento_meciot = CIOT.Documento_meciot
            Return MECIOT
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Contracting party keyed to the manifest; only the person code comes from the source.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoContratantes(Contratantes As ManifestoEletronicoContratanteInfo, ByRef ManifestoElet As MDFEletronico, Numero As Integer) As MDFEletronicoContratantes
        Dim MEContratantes As MDFEletronicoContratantes
        Try
            MEContratantes = New MDFEletronicoContratantes
            MEContratantes.Num_mec = Numero
            MEContratantes.EmpresaMe_mec = ManifestoElet.xu.Empresa_me
            MEContratantes.NumMe_mec = ManifestoElet.xu.Num_me
            MEContratantes.CodPesContratante_mec = Contratantes.CodPesContratante_mec
            Return MEContratantes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Always returns an object keyed to the manifest with the source's item number, even when that
    ''' is zero.
    ''' </summary>
    Public Function TraduzirDTOManifestoEletronicoProdPredominante(ProdPredominante As ManifestoEletronicoProdPredominanteInfo, ByRef ManifestoElet As MDFEletronico) As MDFEletronicoProdPred
        Dim MEProdPredominante As MDFEletronicoProdPred
        Try
            MEProdPredominante = New MDFEletronicoProdPred
            MEProdPredominante.EmpresaMe_mepp = ManifestoElet.xu.Empresa_me
            MEProdPredominante.NumMe_mepp = ManifestoElet.xu.Num_me
            MEProdPredominante.NumItem_mepp = ProdPredominante.NumItem_mepp
            ' The invoice number, invoice type and load type are copied only for a positive item
            ' number; with 0 or less they keep whatever a new object starts with.
            If ProdPredominante.NumItem_mepp > 0 Then
                MEProdPredominante.NumNF_mepp = ProdPredominante.NumNF_mepp
                MEProdPredominante.TipoNF_mepp = ProdPredominante.TipoNF_mepp
                MEProdPredominante.TpCarga_mepp = ProdPredominante.TpCarga_mepp
            End If
            Return MEProdPredominante
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "DadosDoManifesto"

#Region "GravarDadosQuandoEmitirManifesto"
    ''' <summary>
    ''' Records a receipt from the authority on the stored manifest: receipt, observation and
    ''' protocol change only when given, while the situation is always written.
    ''' </summary>
    Public Sub PreencherManifestoRecebimento(manifesto As ManifestoEletronicoInfo,
                                             situacao As Int32,
                                             protocoloAutorizacao As String,
                                             reciboEntrega As String)
        Try
            Dim manifestoDal As New ManifestoEletronico()
            Dim manifestoInfoSalvar As New ManifestoEletronicoInfo()

            ' The row is reloaded from the database so columns not handled here are written back
            ' as stored.
            manifestoDal.LoadByPrimaryKey(manifesto.Empresa_me, manifesto.Num_me)
            manifestoInfoSalvar = manifestoDal.GetInfoData()

            ' In VB a Nothing string compares equal to "", so both leave the stored receipt
            ' unchanged.
            If reciboEntrega <> "" Then
                manifestoInfoSalvar.ReciboEntrega_me = reciboEntrega
            End If

            ' New observation text goes first, indented by FormatarObs, with the older stored text
            ' kept below it.
            If manifesto.ObsMDFe_me <> "" Then
                manifestoInfoSalvar.ObsMDFe_me = FormatarObs(manifesto.ObsMDFe_me, manifestoInfoSalvar.ObsMDFe_me)
            End If

            If protocoloAutorizacao <> "" Then
                manifestoInfoSalvar.ProtocoloAutorizacao_me = protocoloAutorizacao
            End If

            ' Situation is set unconditionally, so every call updates it even when all text
            ' arguments are empty.
            manifestoInfoSalvar.Situacao_me = situacao
            manifestoDal.Alter(manifestoInfoSalvar)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts the new note first and the stored text after it. Example: new "A" and stored "B" give
    ''' "A", CrLf from AppendLine, then CrLf and "B", so a blank line separates them; an empty
    ''' stored value adds nothing.
    ''' </summary>
    Private Function FormatarObs(novaObs As String, obsGravada As String) As String
        Return IndentarLinhas(novaObs) & If(obsGravada = "", "", vbCrLf & obsGravada)
    End Function

    ''' <summary>
    ''' Keeps the first line flush and indents every other line by three spaces; every line, the
    ''' last one too, ends with AppendLine's line break.
    ''' </summary>
    Public Function IndentarLinhas(texto As String) As String

        ' Splitting on CR alone leaves the LF of a CRLF at the start of the next piece; the Trim
        ' below removes it. Example: "a" CrLf "b" becomes "a", line break, "   b", line break.
        Dim linhas() As String = texto.Split(ControlChars.Cr)

        Dim textoCorrigido As New System.Text.StringBuilder()
        ' Split always returns at least one element, so for any non-null text this branch runs; ""
        ' yields just one line break.
        If linhas.Length > 0 Then
            textoCorrigido.AppendLine(linhas(0).Trim()) 'primeira linha sem indentação
            ' Trim also strips spaces the caller put at the start or end of each line before the
            ' three-space indent is added.
            For i As Integer = 1 To linhas.Length - 1 '3 espaços de indentação para as demais.
                textoCorrigido.AppendLine("   " & linhas(i).Trim())
            Next
            Return textoCorrigido.ToString()
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Stores the sending details on the saved manifest: reception body code, XML and environment
    ''' type are copied as they are, null included, and everything else stays as loaded.
    ''' </summary>
    Public Sub GravarManifestoEnvio(manifesto As ManifestoEletronicoInfo)
        Dim ManifestoDal As New ManifestoEletronico
        Dim ManifestoInfoSalvar As New ManifestoEletronicoInfo

        Try
            ManifestoDal.LoadByPrimaryKey(manifesto.Empresa_me, manifesto.Num_me)
            ManifestoInfoSalvar = ManifestoDal.GetInfoData()
            ManifestoInfoSalvar.CodigoOrgaoRecepcao_me = manifesto.CodigoOrgaoRecepcao_me
            ManifestoInfoSalvar.XML_me = manifesto.XML_me
            ManifestoInfoSalvar.TipoAmbiente_me = manifesto.TipoAmbiente_me
            ManifestoDal.Alter(ManifestoInfoSalvar)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Stores event details on the saved manifest: registration id, event type and event receipt
    ''' are always overwritten from the argument.
    ''' </summary>
    Public Sub GravarManifestoEnvioEventos(manifesto As ManifestoEletronicoInfo)
        Dim ManifestoDal As New ManifestoEletronico
        Dim ManifestoInfoSalvar As New ManifestoEletronicoInfo
        Try
            ManifestoDal.LoadByPrimaryKey(manifesto.Empresa_me, manifesto.Num_me)
            ManifestoInfoSalvar = ManifestoDal.GetInfoData()
            ManifestoInfoSalvar.IdRegistro_me = manifesto.IdRegistro_me
            ManifestoInfoSalvar.TipoEvento_me = manifesto.TipoEvento_me
            ManifestoInfoSalvar.ReciboEntregaEvento_me = manifesto.ReciboEntregaEvento_me
            ManifestoDal.Alter(ManifestoInfoSalvar)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Prepends the new observation to the stored one through FormatarObs.
    ''' </summary>
    Public Sub GravarManifestoObservacoes(manifesto As ManifestoEletronicoInfo)
        Dim ManifestoDal As New ManifestoEletronico
        Dim ManifestoInfoSalvar As New ManifestoEletronicoInfo
        Try
            ManifestoDal.LoadByPrimaryKey(manifesto.Empresa_me, manifesto.Num_me)
            ManifestoInfoSalvar = ManifestoDal.GetInfoData()
            ' Unlike PreencherManifestoRecebimento there is no empty check, so an empty new note
            ' still prepends a line break to the stored text.
            ManifestoInfoSalvar.ObsMDFe_me = FormatarObs(manifesto.ObsMDFe_me, ManifestoInfoSalvar.ObsMDFe_me)
            ManifestoDal.Alter(ManifestoInfoSalvar)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Criar Nota de Serviço de Transportes"
    ''' <summary>
    ''' Gerar um novo Número de MDFe.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="serieNf">Série do MDFe.</param>
    ''' <returns>Retorna um novo Número de MDFe.</returns>
    Public Function GerarNovoNumeroMDFe(empresa As Integer, serieNf As String) As String
        ' Pass-through; the new number for the company and series comes from the business class as
        ' a string.
        Dim ManifestoService As New ClassesDeNegocio.MDFe.MDFEletronico

        Try
            Return ManifestoService.GerarNovoNumeroMDFe(empresa, serieNf)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#End Region

    ''' <summary>
    ''' Set after the first Dispose call; Dispose(Boolean) reads it.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Overridable so a subclass can add its own cleanup while still passing through this flag.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    ''' <summary>
    ''' Dispose() calls the overload with True, the usual IDisposable pattern.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

End Class
