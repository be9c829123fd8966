' Holds one outgoing fiscal note in memory and persists, deletes, validates and queries it. The
' header (xw) and single-row parts such as transport, electronic data and totals sit in
' properties. Product items, service items, addresses, referenced notes, other info and XML
' authorisations are gathered in lists through the Add methods. Salvar writes the header, and on
' update first clears every dependent table by the note's company and number before rewriting from
' the lists; single-row parts are saved only when their Preenchida check passes. EstaValida
' combines Validar's header rules with the part validators, choosing item checks by note type, and
' the Buscar functions build SQL text and return recordsets or loaded repository objects.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.ClassesDeNegocio
Imports UAUADODB
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.Helpers
Imports UAU.Api.Client.Core
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida

Namespace ClassesDeNegocio.NFSaida
''' <summary>
''' Holds one outgoing note as a header plus its dependent records. A caller fills one instance,
''' checks it with EstaValida and writes it with Salvar. Excluir and the Buscar methods take their
''' keys from parameters, so they can also run on an empty instance.
''' </summary>
Public Class NotaFiscalSaida
    ''' <summary>
    ''' Backing field of xw, the note header; its Empresa_nf and Num_nf are the key Salvar uses for
    ''' every dependent delete.
    ''' </summary>
    Private _NotaFiscalSaida As NotasFiscaisInfo
    Private _NotaFiscalTransporte As NotaFiscalTransporte
    Private _NotaFiscalEletr As NotaFiscalEletr
    ''' <summary>
    ''' Salvar never writes the NotaFiscalEnd instance here or the two item instances below; it
    ''' saves the list entries instead. EstaValida only calls Validar on these instances and hands
    ''' each one the whole matching list.
    ''' </summary>
    Private _NotaFiscalEnd As NotaFiscalEnd
    Private _ItensNotasFiscaisProduto As ItensNotasFiscaisProduto
    Private _ItensNotaFiscalServico As ItensNotaFiscalServico
    ''' <summary>
    ''' Salvar writes the totals records only when their total value is above zero; see
    ''' NotaFiscalTotalProdutoPreenchida and NotaFiscalTotalServicoPreenchida.
    ''' </summary>
    Private _NotaFiscalTotalProdutos As NotaFiscalTotalProdutos
    Private _NotaFiscalTotalServicos As NotaFiscalTotalServicos
    Private _NotaFiscalServEletr As NotaFiscalServEletr
    ''' <summary>
    ''' The Add methods fill these lists. For an existing note, Salvar first deletes the stored rows
    ''' by note key and then writes every entry, so each list must hold the complete set and not
    ''' just the changes.
    ''' </summary>
    Private ListaItensProdutos As List(Of ItensNotasFiscaisProduto)
    Private ListaItensServicos As List(Of ItensNotaFiscalServico)
    Private ListaEnderecosNF As List(Of NotaFiscalEnd)
    Private ListaNotaFiscalReferenciadaSaida As List(Of NotaFiscalReferenciadaSaida)
    Private ListaNotasFiscaisOutrasInfo As List(Of NotasFiscaisOutrasInfo)
    Private ListaAutorizacaoXMLSaida As List(Of NotaFiscalAutorizacaoXMLSaida)
    Private UsuarioTemPermissaoEConfirmouAlteracaoValue As Boolean

    ''' <summary>
    ''' Creates every part and list up front, so the Add methods and the Preenchida checks never
    ''' meet Nothing. Freight is set to null last, which makes NotaFiscalTransportePreenchida False
    ''' for a fresh note; no transport row is saved until a caller assigns Frete_nft.
    ''' </summary>
    Public Sub New()
        Me.xw = New NotasFiscaisInfo
        Me.NotaFiscalTransporte = New NotaFiscalTransporte
        Me.NotaFiscalEletr = New NotaFiscalEletr
        Me.NotaFiscalEnd = New NotaFiscalEnd

        Me.ItensNotasFiscaisProduto = New ItensNotasFiscaisProduto
        Me.ItensNotaFiscalServico = New ItensNotaFiscalServico
        Me.NotaFiscalTotalProdutos = New NotaFiscalTotalProdutos
        Me.NotaFiscalTotalServicos = New NotaFiscalTotalServicos

        ListaItensProdutos = New List(Of ItensNotasFiscaisProduto)
        ListaItensServicos = New List(Of ItensNotaFiscalServico)

        Me.NotaFiscalServEletr = New NotaFiscalServEletr

        ListaNotaFiscalReferenciadaSaida = New List(Of NotaFiscalReferenciadaSaida)

        ListaNotasFiscaisOutrasInfo = New List(Of NotasFiscaisOutrasInfo)
        ListaAutorizacaoXMLSaida = New List(Of NotaFiscalAutorizacaoXMLSaida)

        ListaEnderecosNF = New List(Of NotaFiscalEnd)

        Me.NotaFiscalTransporte.SetColumnNullBase(Me.NotaFiscalTransporte.ColumnNames.Frete_nft)
    End Sub

    ''' <summary>
    ''' Exposes the header record. Callers fill its columns directly, and Salvar, EstaValida and
    ''' Validar all read it from here.
    ''' </summary>
    Public Property xw() As NotasFiscaisInfo
        Get
            Return _NotaFiscalSaida
        End Get
        Set(ByVal value As NotasFiscaisInfo)
            _NotaFiscalSaida = value
        End Set
    End Property

    Public Property NotaFiscalTransporte() As NotaFiscalTransporte
        Get
            Return _NotaFiscalTransporte
        End Get
        Set(ByVal value As NotaFiscalTransporte)
            _NotaFiscalTransporte = value
        End Set
    End Property

    Public Property NotaFiscalEletr() As NotaFiscalEletr
        Get
            Return _NotaFiscalEletr
        End Get
        Set(ByVal value As NotaFiscalEletr)
            _NotaFiscalEletr = value
        End Set
    End Property

    Public Property NotaFiscalEnd() As NotaFiscalEnd
        Get
            Return _NotaFiscalEnd
        End Get
        Set(ByVal value As NotaFiscalEnd)
            _NotaFiscalEnd = value
        End Set
    End Property

    Public Property ItensNotasFiscaisProduto() As ItensNotasFiscaisProduto
        Get
            Return _ItensNotasFiscaisProduto
        End Get
        Set(ByVal value As ItensNotasFiscaisProduto)
            _ItensNotasFiscaisProduto = value
        End Set
    End Property

    Public Property ItensNotaFiscalServico() As ItensNotaFiscalServico
        Get
            Return _ItensNotaFiscalServico
        End Get
        Set(ByVal value As ItensNotaFiscalServico)
            _ItensNotaFiscalServico = value
        End Set
    End Property

    Public Property NotaFiscalTotalProdutos() As NotaFiscalTotalProdutos
        Get
            Return _NotaFiscalTotalProdutos
        End Get
        Set(ByVal value As NotaFiscalTotalProdutos)
            _NotaFiscalTotalProdutos = value
        End Set
    End Property

    Public Property NotaFiscalTotalServicos() As NotaFiscalTotalServicos
        Get
            Return _NotaFiscalTotalServicos
        End Get
        Set(ByVal value As NotaFiscalTotalServicos)
            _NotaFiscalTotalServicos = value
        End Set
    End Property

    Public Property NotaFiscalServEletr() As NotaFiscalServEletr
        Get
            Return _NotaFiscalServEletr
        End Get
        Set(ByVal value As NotaFiscalServEletr)
            _NotaFiscalServEletr = value
        End Set
    End Property

    Public Property UsuarioTemPermissaoEConfirmouAlteracao() As Boolean
        Get
            Return UsuarioTemPermissaoEConfirmouAlteracaoValue
        End Get
        Set(value As Boolean)
            UsuarioTemPermissaoEConfirmouAlteracaoValue = value
        End Set
    End Property

    ''' <summary>
    ''' Appends with no duplicate or key check, so an item added twice is inserted twice by Salvar.
    ''' </summary>
    Public Sub AddItensProduto(ByVal ItensProduto As ItensNotasFiscaisProduto)
        ListaItensProdutos.Add(ItensProduto)
    End Sub

    Public Function TotalItensProduto() As Integer
        Return ListaItensProdutos.Count
    End Function

    ''' <summary>
    ''' An index out of range returns Nothing instead of throwing. With two items, index 2 or -1
    ''' gives Nothing, so callers must test the result.
    ''' </summary>
    Public Function RetornaItensProduto(ByVal index As Integer) As ItensNotasFiscaisProduto
        If index >= 0 AndAlso index < ListaItensProdutos.Count Then
            Return ListaItensProdutos(index)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the list itself, not a copy, so changes made through it are exactly what Salvar and
    ''' EstaValida see.
    ''' </summary>
    Public Function RetornarListaItensProduto() As List(Of ItensNotasFiscaisProduto)
        Return Me.ListaItensProdutos
    End Function

    Public Sub AddItensServico(ByVal ItensServico As ItensNotaFiscalServico)
        ListaItensServicos.Add(ItensServico)
    End Sub

    ''' <summary>
    ''' Other-info, referenced-note and XML-authorisation entries can only be added; nothing here
    ''' counts or reads them back. Salvar saves each one in list order.
    ''' </summary>
    Public Sub AddItensOutrasInfo(ByVal Itens As NotasFiscaisOutrasInfo)
        ListaNotasFiscaisOutrasInfo.Add(Itens)
    End Sub

    Public Sub AddItensNFReferenciada(ByVal Itens As NotaFiscalReferenciadaSaida)
        ListaNotaFiscalReferenciadaSaida.Add(Itens)
    End Sub

    Public Sub AddItensAutorizacaoXML(ByVal Itens As NotaFiscalAutorizacaoXMLSaida)
        ListaAutorizacaoXMLSaida.Add(Itens)
    End Sub

    Public Function TotalItensServico() As Integer
        Return ListaItensServicos.Count
    End Function

    ''' <summary>
    ''' Same bounds rule as RetornaItensProduto: any index outside 0 to Count-1 yields Nothing.
    ''' </summary>
    Public Function RetornaItensServico(ByVal index As Integer) As ItensNotaFiscalServico
        If index >= 0 AndAlso index < ListaItensServicos.Count Then
            Return ListaItensServicos(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function RetornarListaItensServico() As List(Of ItensNotaFiscalServico)
        Return Me.ListaItensServicos
    End Function

    ''' <summary>
    ''' The address list also feeds the UF lookups. EstaValida needs an entry with Tipo_NfEnd = 1
    ''' and one with Tipo_NfEnd = 2, otherwise its UF queries throw.
    ''' </summary>
    Public Sub AddEnderecosNF(ByVal EnderecoNF As NotaFiscalEnd)
        ListaEnderecosNF.Add(EnderecoNF)
    End Sub

    Public Function TotalEnderecosNF() As Integer
        Return ListaEnderecosNF.Count
    End Function

    Public Function RetornaEnderecosNF(ByVal index As Integer) As NotaFiscalEnd
        If index >= 0 AndAlso index < ListaEnderecosNF.Count Then
            Return ListaEnderecosNF(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function RetornarListaEnderecosNF() As List(Of NotaFiscalEnd)
        Return Me.ListaEnderecosNF
    End Function

    ''' <summary>
    ''' A Visual Basic function that reaches End Function without a Return yields the Boolean
    ''' default False. So this is True only when the header company is above zero, and the checks
    ''' below follow the same pattern.
    ''' </summary>
    Public Function NotaFiscalPreenchida() As Boolean
        If Me.xw.Empresa_nf > 0 Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' True only when the product total is above zero. On update, a zero or negative total makes
    ''' Salvar skip this record after it has already deleted the stored one.
    ''' </summary>
    Public Function NotaFiscalTotalProdutoPreenchida() As Boolean
        If Me.NotaFiscalTotalProdutos.ValTotProd_nftp > 0 Then
            Return True
        End If
    End Function

    Public Function NotaFiscalTotalServicoPreenchida() As Boolean
        If Me.NotaFiscalTotalServicos.ValTotServ_nfts > 0 Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Tests only whether freight is non-null. The constructor nulls it, so a transport row is kept
    ''' only after a caller assigns Frete_nft, and any non-null value counts.
    ''' </summary>
    Public Function NotaFiscalTransportePreenchida() As Boolean
        If Me.NotaFiscalTransporte.IsColumnNullBase(Me.NotaFiscalTransporte.ColumnNames.Frete_nft) = False Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Uses the cultural-incentive column as the marker that NFS-e data was filled. Other NFS-e
    ''' fields set without it are neither saved by Salvar nor validated in EstaValida's municipal
    ''' branch.
    ''' </summary>
    Public Function NotaFiscalServEletPreenchida() As Boolean
        If Me.NotaFiscalServEletr.IsColumnNull("IncetivadorCultural_nfse") = False Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Uses the operation-nature column as the marker for electronic data. Salvar skips the record
    ''' while this column is null, yet EstaValida validates the part for every non-municipal
    ''' TipoNota.
    ''' </summary>
    Public Function NotaFiscalEletPreenchida() As Boolean
        If Me.NotaFiscalEletr.IsColumnNull("NaturezaOperacaoNFe_nfe") = False Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' A new note has its header inserted first. For an existing note, every dependent table is
    ''' cleared by company and note number and the header is altered. In both cases all parts are
    ''' then rewritten from memory, and exceptions propagate unchanged through the bare Throw.
    ''' </summary>
    Public Sub Salvar(ByVal NovoRegistro As Boolean)
        Dim objNotasFiscais As New Repositorio.NotasFiscais
        Dim objItensNFS As New ItensNotaFiscalServico
        Dim objItensNF As New ItensNotasFiscaisProduto
        Dim objNotasFiscaisOutrasInfo As New NotasFiscaisOutrasInfo
        Dim objNotaFiscalReferenciadaSaida As New NotaFiscalReferenciadaSaida
        Try
            ' Converts MunicipalBrasilia to Municipal in the header itself, so the stored type
            ' never holds the Brasília value and later reads of xw.Tipo_nf on this instance see
            ' the converted one.
            xw.Tipo_nf = TipoNotaFiscalGravar(xw.Tipo_nf)

            If NovoRegistro Then
                objNotasFiscais.Insert(xw)
            Else
                ' The deletes run before Alter so the insert loops below start from an empty set
                ' for this note key. Each delete uses the header key, not the key values held
                ' inside the in-memory parts.
                objItensNF.ExcluirPorChaveDaNota(xw.Empresa_nf, xw.Num_nf)
                objItensNFS.ExcluirPorChaveDaNota(xw.Empresa_nf, xw.Num_nf)
                Me.NotaFiscalTotalProdutos.Excluir(xw.Empresa_nf, xw.Num_nf)
                Me.NotaFiscalTotalServicos.Excluir(xw.Empresa_nf, xw.Num_nf)
                Me.NotaFiscalTransporte.Excluir(xw.Empresa_nf, xw.Num_nf)
                If ListaEnderecosNF.Count > 0 Then
                    ' Only the first address object performs this delete, using its own key state.
                    ' With an empty list, no stored address is removed at this step.
                    ListaEnderecosNF(0).Excluir()
                End If
                objNotasFiscaisOutrasInfo.ExcluirTodos(xw.Empresa_nf, xw.Num_nf)
                objNotaFiscalReferenciadaSaida.ExcluirTodos(xw.Empresa_nf, xw.Num_nf)
                Dim objNotaFiscalAutorizacaoXMLSaida As New NotaFiscalAutorizacaoXMLSaida
                objNotaFiscalAutorizacaoXMLSaida.ExcluirTodos(xw.Empresa_nf, xw.Num_nf)
                ' Also removes the sale and parcel links and clears apportionment references to
                ' this note. Nothing later in Salvar restores them.
                ExcluirItensNotaFiscalPorEmpresaENumeroNF(xw.Empresa_nf, xw.Num_nf)
                Me.NotaFiscalServEletr.ExcluirTodos(xw.Empresa_nf, xw.Num_nf)
                Me.NotaFiscalEletr.Excluir(xw.Empresa_nf, xw.Num_nf)
                objNotasFiscaisOutrasInfo.ExcluirTodos(xw.Empresa_nf, xw.Num_nf)

                objNotasFiscais.Alter(xw)
            End If

            ' Each product item is converted to an info row through PreencherInfo and batched into
            ' one ItensNotaFiscalProduto repository, so a single Save call writes all of them.
            If ListaItensProdutos.Count > 0 Then
                Dim objItensNotasFiscaisProdutos As New ItensNotaFiscalProduto
                For Each ger As ItensNotasFiscaisProduto In ListaItensProdutos
                    Dim NovoItem As ItensNotaFiscalProdutoInfo

                    NovoItem = ger.PreencherInfo()
                    objItensNotasFiscaisProdutos.AddNew(NovoItem)
                Next
                objItensNotasFiscaisProdutos.Save(False)
            End If

            ' Service items follow the same pattern: PreencherInfo builds each row, the rows
            ' collect in one ItensNotaFiscal repository, and a single Save writes them.
            If ListaItensServicos.Count > 0 Then
                Dim objItensNotasFiscais As New ItensNotaFiscal
                For Each ger As ItensNotaFiscalServico In ListaItensServicos
                    Dim NovoItem As ItensNotaFiscalInfo

                    NovoItem = ger.PreencherInfo()
                    objItensNotasFiscais.AddNew(NovoItem)
                Next
                objItensNotasFiscais.Save(False)
            End If

            ' Each single-row part is saved only when its Preenchida check passes. On update these
            ' rows were deleted above, so a part that no longer passes its check disappears from
            ' the database.
            If NotaFiscalTotalProdutoPreenchida() Then
                Me.NotaFiscalTotalProdutos.Salvar()
            End If

            If NotaFiscalTotalServicoPreenchida() Then
                Me.NotaFiscalTotalServicos.Salvar()
            End If

            If NotaFiscalTransportePreenchida() Then
                Me.NotaFiscalTransporte.Salvar()
            End If

            ' Every address entry saves itself, while the delete step above acts only through the
            ' first entry.
            If ListaEnderecosNF.Count > 0 Then
                For Each item As NotaFiscalEnd In ListaEnderecosNF
                    item.Salvar()
                Next
            End If

            If ListaNotasFiscaisOutrasInfo.Count > 0 Then
                For Each item As NotasFiscaisOutrasInfo In ListaNotasFiscaisOutrasInfo
                    item.Salvar()
                Next
            End If

            If ListaNotaFiscalReferenciadaSaida.Count > 0 Then
                For Each item As NotaFiscalReferenciadaSaida In ListaNotaFiscalReferenciadaSaida
                    item.Salvar()
                Next
            End If

            If ListaAutorizacaoXMLSaida.Count > 0 Then
                For Each item As NotaFiscalAutorizacaoXMLSaida In ListaAutorizacaoXMLSaida
                    item.Salvar()
                Next
            End If

            If NotaFiscalServEletPreenchida() Then
                Me.NotaFiscalServEletr.Salvar()
            End If

            If NotaFiscalEletPreenchida() Then
                Me.NotaFiscalEletr.Salvar()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes a note's links to sales and to sale parcels through GerNotaFiscal. It then detaches
    ''' any cost apportionments that point at the note by nulling their note columns rather than
    ''' deleting the rows.
    ''' </summary>
    Public Sub ExcluirItensNotaFiscalPorEmpresaENumeroNF(CodigoEmpresa As Integer, NumeroNota As Integer)
        Dim objNotas As New Repositorio.NotasFiscais
        Dim objStr As New Text.StringBuilder
        Dim objGerNotaFiscal As New GerNotaFiscal

        Try

            objGerNotaFiscal.ExcluirVinculoNotaVenda(CodigoEmpresa, NumeroNota)
            objGerNotaFiscal.ExcluirVinculoNotaVendaParcela(CodigoEmpresa, NumeroNota)

            Dim notas As New Repositorio.NotasFiscais

            objStr = New Text.StringBuilder

            ' The integer keys are formatted straight into the text. For company 4 and note 120,
            ' EmpresaNf_cpda and NumNf_cpda are nulled on rows where Empresa_cpda = 4 and
            ' NumNf_cpda = 120.
            objStr.Append($"
                            UPDATE CustasProprietarioDivisaoApuracao SET EmpresaNf_cpda = NULL, NumNf_cpda = NULL 
                            WHERE Empresa_cpda = {CodigoEmpresa}
                            AND NumNf_cpda = {NumeroNota}
                          ")

            Dim strSql As String = objStr.ToString

            notas.ExecuteSql(strSql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a stored note by key without loading it. The company and number are copied into the
    ''' header and into each part, the key-based deletes run, and the header goes last; this
    ''' instance keeps holding the given key afterwards.
    ''' </summary>
    Public Sub Excluir(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer)
        Dim objNotasFiscais As New Repositorio.NotasFiscais
        Dim objItensNFS As New ItensNotaFiscalServico
        Dim objItensNF As New ItensNotasFiscaisProduto
        Dim objNotaFiscalEnd As New NotaFiscalEnd
        Dim objNotasFiscaisOutrasInfo As New NotasFiscaisOutrasInfo
        Dim objNotaFiscalReferenciadaSaida As New NotaFiscalReferenciadaSaida
        Dim objNotaFiscal As New NotasFiscaisInfo
        Try
            ' The parameterless Excluir calls below depend on these assignments, because each part
            ' deletes by its own key columns. Leaving one out would delete using whatever key that
            ' part already held.
            xw.Empresa_nf = CodigoEmpresa
            xw.Num_nf = NumeroNF
            Me.NotaFiscalTotalProdutos.Empresa_nftp = CodigoEmpresa
            Me.NotaFiscalTotalProdutos.NumNf_nftp = NumeroNF
            Me.NotaFiscalTotalServicos.Empresa_nfts = CodigoEmpresa
            Me.NotaFiscalTotalServicos.NumNf_nfts = NumeroNF
            Me.NotaFiscalServEletr.Empresa_nfse = CodigoEmpresa
            Me.NotaFiscalServEletr.NumNf_nfse = NumeroNF
            Me.NotaFiscalEletr.Empresa_nfe = CodigoEmpresa
            Me.NotaFiscalEletr.NumNf_nfe = NumeroNF
            Me.NotaFiscalTransporte.EmpresaNf_nft = CodigoEmpresa
            Me.NotaFiscalTransporte.NumNf_nft = NumeroNF
            objItensNFS.EmpresaNf_inf = CodigoEmpresa
            objItensNFS.NumNf_inf = NumeroNF
            objItensNF.Empresa_infp = CodigoEmpresa
            objItensNF.NumNf_infp = NumeroNF
            objNotaFiscalEnd.Empresa_NfEnd = CodigoEmpresa
            objNotaFiscalEnd.NumNf_NfEnd = NumeroNF

            Me.NotaFiscalTotalProdutos.Excluir()
            Me.NotaFiscalTotalServicos.Excluir()
            Me.NotaFiscalServEletr.Excluir()

            Me.NotaFiscalEletr.Excluir()
            Me.NotaFiscalTransporte.Excluir()
            objItensNFS.ExcluirPorChaveDaNota()
            objItensNF.ExcluirPorChaveDaNota()
            objNotaFiscalEnd.Excluir()
            objNotasFiscaisOutrasInfo.ExcluirTodos(CodigoEmpresa, NumeroNF)
            objNotaFiscalReferenciadaSaida.ExcluirTodos(CodigoEmpresa, NumeroNF)
            Dim objNotaFiscalAutorizacaoXMLSaida As New NotaFiscalAutorizacaoXMLSaida
            objNotaFiscalAutorizacaoXMLSaida.ExcluirTodos(CodigoEmpresa, NumeroNF)

            ' The header delete runs after all dependent deletes, so every dependent table is
            ' emptied for this key before the NotasFiscais row is removed.
            objNotasFiscais.Delete(xw.Empresa_nf, xw.Num_nf)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects every message instead of stopping at the first failure: header rules from Validar,
    ''' then the electronic, address, item, totals and transport checks, all merged into one
    ''' ResultadoExecucao. The part validators inspect the NotaFiscalSaida argument while the lists
    ''' come from this instance, so callers normally pass the same object.
    ''' </summary>
    Public Function EstaValida(ByVal UsuarioLogado As String, NotaFiscalSaida As NotaFiscalSaida, TipoNota As TiposModelosNotasFiscais) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        ' These lookups run before the Try and index the first matching address. A note without a
        ' Tipo_NfEnd 1 or Tipo_NfEnd 2 address throws ArgumentOutOfRangeException before any
        ' message is built.
        Dim ufDestinatario As Object = RetornarUFDestinatario()
        Dim ufEmpresaEscrituracao As Object = RetornarUFEmpresaEscrituracao()
        Try
            objResultado.Sucesso = True
            objResultado.AddResultado(Validar(UsuarioLogado), True)

            ' The electronic-part check follows the TipoNota argument, while the item checks below
            ' follow the stored xw.Tipo_nf. For a municipal TipoNota, the NFS-e part is validated
            ' only when its marker column is set.
            If TipoNota = TiposModelosNotasFiscais.Municipal Then
                If NotaFiscalSaida.NotaFiscalServEletPreenchida Then
                    objResultado.AddResultado(Me.NotaFiscalServEletr.Validar(NotaFiscalSaida), True)
                End If
            Else
                objResultado.AddResultado(Me.NotaFiscalEletr.Validar(NotaFiscalSaida), True)
            End If

            If ListaEnderecosNF.Count > 0 Then
                objResultado.AddResultado(Me.NotaFiscalEnd.Validar(ListaEnderecosNF, NotaFiscalSaida), True)
            End If

            ' Product notes need at least one product item, service notes need at least one
            ' service item, and mixed notes need both; each empty list adds its own message. A
            ' type value outside these three cases skips the item and totals checks entirely.
            Select Case xw.Tipo_nf
                Case TiposModelosNotasFiscais.Estadual
                    If ListaItensProdutos.Count > 0 Then
                        objResultado.AddResultado(Me.ItensNotasFiscaisProduto.Validar(NotaFiscalSaida, ListaItensProdutos, ufEmpresaEscrituracao, ufDestinatario, NotaFiscalSaida.NotaFiscalEletr.CRT_nfe), True)
                        objResultado.AddResultado(Me.NotaFiscalTotalProdutos.Validar(NotaFiscalSaida), True)
                    Else
                        objResultado.AddMensagem("O documento fiscal deverá conter pelo menos um item de produto.")
                        objResultado.Sucesso = False
                    End If
                Case TiposModelosNotasFiscais.Municipal
                    If ListaItensServicos.Count > 0 Then
                        objResultado.AddResultado(Me.ItensNotaFiscalServico.Validar(NotaFiscalSaida, ListaItensServicos, ufEmpresaEscrituracao, ufDestinatario), True)
                        objResultado.AddResultado(Me.NotaFiscalTotalServicos.Validar(NotaFiscalSaida), True)
                    Else
                        objResultado.AddMensagem("O documento fiscal deverá conter pelo menos um item de serviço.")
                        objResultado.Sucesso = False
                    End If
                Case TiposModelosNotasFiscais.Mista
                    If ListaItensProdutos.Count > 0 Then
                        objResultado.AddResultado(Me.ItensNotasFiscaisProduto.Validar(NotaFiscalSaida, ListaItensProdutos, ufEmpresaEscrituracao, ufDestinatario, NotaFiscalSaida.NotaFiscalEletr.CRT_nfe), True)
                        objResultado.AddResultado(Me.NotaFiscalTotalProdutos.Validar(NotaFiscalSaida), True)
                    Else
                        objResultado.AddMensagem("O documento fiscal deverá conter pelo menos um item de produto.")
                        objResultado.Sucesso = False
                    End If
                    If ListaItensServicos.Count > 0 Then
                        objResultado.AddResultado(Me.ItensNotaFiscalServico.Validar(NotaFiscalSaida, ListaItensServicos, ufEmpresaEscrituracao, ufDestinatario), True)
                        objResultado.AddResultado(Me.NotaFiscalTotalServicos.Validar(NotaFiscalSaida), True)
                    Else
                        objResultado.AddMensagem("O documento fiscal deverá conter pelo menos um item de serviço.")
                        objResultado.Sucesso = False
                    End If
            End Select

            ' Transport is validated only when freight is set, the same condition under which
            ' Salvar writes it.
            If NotaFiscalTransportePreenchida() Then
                objResultado.AddResultado(Me.NotaFiscalTransporte.Validar(NotaFiscalSaida), True)
            End If

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes UFFornecedor from the first address whose Tipo_NfEnd is 2. Indexing an empty result
    ''' throws, so a note without such an address fails here.
    ''' </summary>
    Private Function RetornarUFFornecedor() As String
        Dim strUF As String
        Try
            strUF = (From C As NotaFiscalEnd In ListaEnderecosNF
                     Where C.Tipo_NfEnd = 2
                     Select C.UFFornecedor).ToList()(0)

            Return strUF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same filter and column as RetornarUFFornecedor, so both return the same UF.
    ''' EstaValida passes this value to the item validators as the bookkeeping company's UF.
    ''' </summary>
    Private Function RetornarUFEmpresaEscrituracao() As String
        Dim strUF As String
        Try
            strUF = (From C As NotaFiscalEnd In ListaEnderecosNF
                     Where C.Tipo_NfEnd = 2
                     Select C.UFFornecedor).ToList()(0)


            Return strUF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads UFFornecedor from the first address with Tipo_NfEnd 1, which EstaValida passes on as
    ''' the recipient UF. It throws when no such address exists.
    ''' </summary>
    Private Function RetornarUFDestinatario() As String
        Dim strUF As String
        Try
            strUF = (From C As NotaFiscalEnd In ListaEnderecosNF
                     Where C.Tipo_NfEnd = 1
                     Select C.UFFornecedor).ToList()(0)


            Return strUF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the sales linked to a note, with the note's number, series, type and species joined in
    ''' from NotasFiscais. The inner join drops links whose note row no longer exists.
    ''' </summary>
    Public Function BuscarVinculoVendaNotasFiscais(ByVal codEmpresa As Integer, ByVal numNf As Integer) As Recordset
        Dim objNotas As New Repositorio.NotasFiscais
        Dim strSql As String
        Try

            strSql = String.Format("SELECT 
                        VinculoNotaVenda.EmpresaNf_Vnv, VinculoNotaVenda.ObraVen_Vnv,
                        VinculoNotaVenda.NumVen_Vnv, VinculoNotaVenda.User_Vnv,
                        VinculoNotaVenda.Data_Vnv, NotasFiscais.Num_nf,
                        NotasFiscais.NumNfAux_nf, NotasFiscais.Serie_nf,
                        NotasFiscais.Tipo_nf,NotasFiscais.Especie_nf
                    FROM VinculoNotaVenda
                    INNER JOIN NotasFiscais
                        ON  VinculoNotaVenda.EmpresaNf_Vnv = NotasFiscais.Empresa_nf
                        AND VinculoNotaVenda.NumNf_Vnv = NotasFiscais.Num_nf
                    WHERE VinculoNotaVenda.EmpresaNf_Vnv = {0} 
                        AND VinculoNotaVenda.NumNf_Vnv = {1} ", codEmpresa, numNf)

            Return objNotas.LoadSqlRecordset(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads series entries where AtInat_sv = 0 and UsoPara_sv is 1 or 2, each with its model,
    ''' ordered by series. The left join keeps series that have no model, with the model columns
    ''' null.
    ''' </summary>
    Public Function BuscarSeriesValidasModeloNF() As SeriesValidasNF
        Dim objSeries As New SeriesValidasNF
        Dim strSql As String
        Try
            strSql = "SELECT 
                        SeriesValidasNF.Serie_sv, SeriesValidasNF.Icms_sv, SeriesValidasNF.AtInat_sv, SeriesValidasNF.NumMnf_sv,
                        SeriesValidasNF.SubSerie_sv, SeriesValidasNF.DataCad_sv, SeriesValidasNF.UsrCad_sv, SeriesValidasNF.Cfop_sv,
                        SeriesValidasNF.Empresa_sv, SeriesValidasNF.CfopEnt_sv, SeriesValidasNF.UsoPara_sv, 
                        ModeloNF.Num_mnf, ModeloNF.Descr_mnf, ModeloNF.CodModelo_mnf, ModeloNF.UsrCad_mnf, ModeloNF.DataCad_mnf,
                        ModeloNF.AtInat_mnf, ModeloNF.UsrAlt_mnf, ModeloNF.DataAlt_mnf
                    FROM SeriesValidasNF 
                    LEFT JOIN ModeloNf 
                        ON NumMnf_sv = Num_mnf 
                    WHERE AtInat_sv = 0 
                        AND UsoPara_sv IN (1,2) 
                    ORDER BY Serie_sv "

            objSeries.loadDefaultView(strSql)

            Return objSeries
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' strChaveObrVenda is spliced into both IN lists. It must already be a comma-separated list of
    ''' quoted obra-number keys: 'A01-5','A01-9' excludes sales 5 and 9 of obra A01. An empty string
    ''' yields IN (), which SQL Server rejects.
    ''' </summary>
    Public Function BuscarListaVendas(ByVal codEmpresa As Integer, ByVal strChaveObrVenda As String) As Recordset
        'Traz as vendas que não estão vinculadas a uma Nota Fiscal
        Dim objVenda As New Repositorio.Vendas
        Try
            Dim strSql As String
            ' Open and received sales are unioned under one key format, and UNION also drops rows
            ' that are identical across both tables.
            strSql = String.Format("SELECT Chave, Empresa_ven, Obra_ven, Num_ven, Cliente_ven, Nome_pes
                      FROM(
                        SELECT Obra_Ven + '-' + CAST(Num_Ven AS VARCHAR) AS Chave, Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven
                        FROM Vendas
                        WHERE Empresa_ven = {0}
                            AND NOT Obra_Ven + '-' + CAST(Num_Ven AS VARCHAR) IN ({1})
                        UNION
                        SELECT Obra_VRec + '-' + CAST(Num_VRec AS VARCHAR) AS Chave,
                            Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec
                        FROM VendasRecebidas
                        WHERE Empresa_vrec = {2}
                            AND NOT Obra_VRec + '-' + CAST(Num_VRec AS VARCHAR) IN ({3})
                       ) AS Vendas
                       INNER JOIN Pessoas
                            ON Vendas.Cliente_Ven = Pessoas.cod_pes ",
                        codEmpresa,
                        strChaveObrVenda,
                        codEmpresa,
                        strChaveObrVenda)

            ' Wrapping the union as a derived table lets the ORDER BY on customer name and key
            ' apply to the combined result.
            strSql = String.Format("SELECT
                            Chave, Empresa_ven, Obra_ven, Num_ven, Cliente_ven, Nome_pes
                        FROM ({0}) AS VendasVinculadas
                        ORDER BY Nome_pes, Chave ",
                        strSql)

            Return objVenda.ExecuteSql(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists open or received sale parcels that are linked to no note and are not in the caller's
    ''' exclusion list. The key extends the sale key with parcel, general parcel and type: obra A01,
    ''' sale 5, parcel 3, general parcel 0, type 1 gives A01-5-3-0-1, and strChaveObrVenda must hold
    ''' quoted keys in that format.
    ''' </summary>
    Public Function BuscarListaParcelasPorEmpresa(ByVal codEmpresa As Integer, ByVal strChaveObrVenda As String) As Recordset
        Dim objVenda As New Repositorio.Vendas
        Try
            Dim strSql As String
            ' The left join to VinculoNotaVendaParcela exposes Num_vnvp, so the outer query can
            ' keep only the parcels that have no link row.
            strSql = String.Format("SELECT Obra_Ven + '-' + CAST(Num_Ven AS VARCHAR) +'-'+ CAST(NumParc_Prc AS VARCHAR) +'-'+ CAST(NumParcGer_Prc AS VARCHAR) +'-'+ CAST(Tipo_Prc AS VARCHAR) AS Chave, Empresa_ven, Obra_ven, Num_ven, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, Cliente_ven, Nome_pes, Num_vnvp
                      FROM(
                        SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven
                        FROM Vendas
                        WHERE Empresa_ven = {0}
                        UNION
                        SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec
                        FROM VendasRecebidas
                        WHERE Empresa_vrec = {1}                            
                       ) AS Vendas
                       INNER JOIN (
                           SELECT NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc  FROM ContasReceber
                           UNION
                           SELECT NumParc_Rec, Tipo_Rec, NumParcGer_Rec, Empresa_rec, Obra_Rec, NumVend_Rec  FROM Recebidas
                       ) AS Parcelas
                            ON Parcelas.Empresa_prc = Vendas.Empresa_ven
                            AND Parcelas.Obra_Prc = Vendas.Obra_Ven
                            AND Parcelas.NumVend_prc = Vendas.Num_Ven
                       	LEFT JOIN VinculoNotaVendaParcela 
		                     ON Parcelas.Empresa_prc = VinculoNotaVendaParcela.Empresa_vnvp
		                     AND Parcelas.Obra_Prc = VinculoNotaVendaParcela.ObraVend_vnvp
		                     AND Parcelas.NumVend_prc = VinculoNotaVendaParcela.NumVend_vnvp
		                     AND Parcelas.NumParc_Prc = VinculoNotaVendaParcela.NumParc_vnvp
		                     AND Parcelas.NumParcGer_Prc = VinculoNotaVendaParcela.NumParcGer_vnvp
		                     AND Parcelas.Tipo_Prc = VinculoNotaVendaParcela.TipoParc_vnvp	
                       INNER JOIN Pessoas
                            ON Vendas.Cliente_Ven = Pessoas.cod_pes ",
                                    codEmpresa,
                                    codEmpresa)

            ' Filtering happens in the outer query, where the key is rebuilt from the derived
            ' columns. Num_vnvp IS NULL drops every parcel already linked to any note, including
            ' the one being edited.
            strSql = String.Format("SELECT
                            Chave, Empresa_ven, Obra_ven, Num_ven, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, Cliente_ven, Nome_pes
                        FROM ({0}) AS VendasVinculadas
                        WHERE NOT Obra_Ven + '-' + CAST(Num_Ven AS VARCHAR) +'-'+ CAST(NumParc_Prc AS VARCHAR) +'-'+ CAST(NumParcGer_Prc AS VARCHAR) +'-'+ CAST(Tipo_Prc AS VARCHAR) IN ({1})
                           AND VendasVinculadas.Num_vnvp IS NULL
                        ORDER BY Nome_pes, Empresa_ven, Obra_ven, Num_ven, NumParc_Prc, NumParcGer_Prc, Tipo_Prc ",
                        strSql, strChaveObrVenda)

            Return objVenda.ExecuteSql(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Delegates to GerInsumosGeral with the product type unchanged.
    ''' </summary>
    Public Function ListarInsumos(ByVal tipoProduto As Byte) As Recordset
        Dim objInsumos As New GerInsumosGeral
        Dim sql As New Text.StringBuilder
        Try
            Return objInsumos.ListarInsumos(tipoProduto)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one product with description, unit, NCM, CEST and tax application data, from a
    ''' source chosen by tipoConsulta. Value 0 reads PrdSrv by numeric code, 1 reads InsumosGeral
    ''' with its default unit, and 2 reads Composicoes. All branches alias their columns the same
    ''' way so callers read one shape; any other tipoConsulta leaves the SQL text empty.
    ''' </summary>
    Public Function BuscarDadosInsumoGeralNF(codProduto As String, tipoConsulta As Integer) As Recordset
        Dim objNotasFiscaisEnt As New NotasFiscaisEnt
        Dim strSql As New Text.StringBuilder

        Try
            Select Case tipoConsulta
                Case 0
                    strSql.AppendLine("SELECT NumProd_psc As CodProd, Descricao_psc As DescrProd, Unidade_psc As UnidProd, NCM_psc AS NCMProd, ")
                    strSql.AppendLine("  Num_api, CEST_psc AS CESTProd, NumSTCBSIBS_api AS NumSTCBSIBS_api, NumClassTrib_api AS NumClassTrib_api,")
                    strSql.AppendLine("  PorcentReducaoCBS_api AS PorcentReducaoCBS_api, PorcentReducaoIBS_api AS PorcentReducaoIBS_api, Descricao_ct AS Descricao_ct, Descricao_st AS Descricao_st, Codigo_ct AS Codigo_ct, Codigo_st AS Codigo_st")
                    strSql.AppendLine("FROM PrdSrv  ")
                    strSql.AppendLine("LEFT JOIN AplicacaoProdInsumo ")
                    ' Tax application data joins only when AtInat_api = 0 and UsoPara_api is 1 or
                    ' 2. Otherwise the product is still returned, with those columns null.
                    strSql.AppendLine("   ON AplicacaoProdInsumo.Num_api = PrdSrv.NumApi_psc AND AtInat_api = 0 AND UsoPara_api IN (1, 2) ")
                    strSql.AppendLine("LEFT JOIN SituacaoTributaria ")
                    strSql.AppendLine("   ON Num_st = AplicacaoProdInsumo.NumSTCBSIBS_api ")
                    strSql.AppendLine("LEFT JOIN ClassificacaoTributaria ")
                    strSql.AppendLine("   ON Num_ct = AplicacaoProdInsumo.NumClassTrib_api ")
                    ' PrdSrv is matched on a numeric column, so the code goes through
                    ' NFUtilitarios.SomenteNumeros and MetodosGerais.Dbl. The text codes in the
                    ' other two branches have their single quotes doubled instead.
                    strSql.AppendLine($"WHERE NumProd_psc = {MetodosGerais.Dbl(Utilitarios.NFUtilitarios.SomenteNumeros(codProduto))}")
                Case 1
                    strSql.AppendLine("SELECT InsumosGeral.Cod_ins AS CodProd, InsumosGeral.Descr_ins AS DescrProd, ")
                    strSql.AppendLine("   UnidInsumoGeral.CodUn_UnIns AS UnidProd, InsumosGeral.ncm_ins AS NCMProd, ")
                    strSql.AppendLine("   AplicacaoProdInsumo.Num_api, InsumosGeral.cest_ins AS CESTProd, ")
                    strSql.AppendLine("   NumSTCBSIBS_api AS NumSTCBSIBS_api, NumClassTrib_api AS NumClassTrib_api, ")
                    strSql.AppendLine("   PorcentReducaoCBS_api AS PorcentReducaoCBS_api, PorcentReducaoIBS_api AS PorcentReducaoIBS_api, Descricao_ct AS Descricao_ct, Descricao_st AS Descricao_st, Codigo_ct AS Codigo_ct, Codigo_st AS Codigo_st ")
                    strSql.AppendLine("FROM InsumosGeral ")
                    strSql.AppendLine("LEFT JOIN UnidInsumoGeral ")
                    strSql.AppendLine("   ON UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins ")
                    ' Limits the unit join to rows flagged Padrao_UnIns = 1, so only flagged units
                    ' contribute UnidProd.
                    strSql.AppendLine("   AND UnidInsumoGeral.Padrao_UnIns = 1 ")
                    strSql.AppendLine("LEFT JOIN AplicacaoProdInsumo ")
                    strSql.AppendLine("   ON AplicacaoProdInsumo.Num_api = InsumosGeral.NumApi_ins AND AtInat_api = 0 AND UsoPara_api IN (1, 2) ")
                    strSql.AppendLine("LEFT JOIN SituacaoTributaria ")
                    strSql.AppendLine("   ON Num_st = AplicacaoProdInsumo.NumSTCBSIBS_api ")
                    strSql.AppendLine("LEFT JOIN ClassificacaoTributaria ")
                    strSql.AppendLine("   ON Num_ct = AplicacaoProdInsumo.NumClassTrib_api ")
                    strSql.AppendLine($"WHERE InsumosGeral.Cod_ins = '{Replace(codProduto, "'", "''")}'")
                Case 2
                    strSql.AppendLine("SELECT Cod_comp AS CodProd, Descr_comp AS DescrProd, ")
                    strSql.AppendLine("   Unid_comp AS UnidProd, ncm_comp AS NCMProd, ")
                    strSql.AppendLine("   AplicacaoProdInsumo.Num_api, cest_comp AS CESTProd, ")
                    strSql.AppendLine("   NumSTCBSIBS_api AS NumSTCBSIBS_api, NumClassTrib_api AS NumClassTrib_api, ")
                    strSql.AppendLine("   PorcentReducaoCBS_api AS PorcentReducaoCBS_api, PorcentReducaoIBS_api AS PorcentReducaoIBS_api, Descricao_ct AS Descricao_ct, Descricao_st AS Descricao_st, Codigo_ct AS Codigo_ct, Codigo_st AS Codigo_st ")
                    strSql.AppendLine("FROM Composicoes ")
                    strSql.AppendLine("LEFT JOIN AplicacaoProdInsumo ")
                    strSql.AppendLine("   ON AplicacaoProdInsumo.Num_api = Composicoes.NumApi_comp AND AtInat_api = 0 AND UsoPara_api IN (1, 2) ")
                    strSql.AppendLine("LEFT JOIN SituacaoTributaria ")
                    strSql.AppendLine("   ON Num_st = AplicacaoProdInsumo.NumSTCBSIBS_api ")
                    strSql.AppendLine("LEFT JOIN ClassificacaoTributaria ")
                    strSql.AppendLine("   ON Num_ct = AplicacaoProdInsumo.NumClassTrib_api ")
                    strSql.AppendLine($"WHERE Cod_comp = '{Replace(codProduto, "'", "''")}'")
            End Select

            Return objNotasFiscaisEnt.LoadSqlRecordset(strSql.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Validar reads the CEP field of this recordset to decide whether substitution checks apply.
    ''' </summary>
    Public Function BuscarEmpresaNotaFiscal(ByVal codEmpresa As Integer) As Recordset
        Dim objEmpresa As New GerEmpresas
        Try
            Return objEmpresa.ConsultarEmpresaNotaFiscal(codEmpresa)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters NotaFiscalLoteRPSNfse on Num_nflt equal to the numNf argument and returns only
    ''' ObsRetorno_nflt.
    ''' </summary>
    Public Function BuscarNFSeObservacao(ByVal numNf As Integer) As NotaFiscalLoteRPSNfse
        Dim objNotaFiscalLoteRPSNfse As New NotaFiscalLoteRPSNfse
        Dim strSql As String
        Try
            strSql = String.Format("SELECT 
                        ObsRetorno_nflt 
                      FROM NotaFiscalLoteRPSNfse 
                      WHERE Num_nflt = {0} ",
                    numNf)

            objNotaFiscalLoteRPSNfse.loadDefaultView(strSql)

            Return objNotaFiscalLoteRPSNfse
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The inner join to the returned-lot table follows the left join to NotaFiscalEnvio, and the
    ''' WHERE tests NotaFiscalEnvio columns. Together these mean only notes with a send record tied
    ''' to a returned lot produce rows.
    ''' </summary>
    Public Function BuscarInformacoesLoteNfse(ByVal codEmpresa As Integer, ByVal numNf As Integer) As Repositorio.NotasFiscais
        Dim objNotaFiscais As New Repositorio.NotasFiscais
        Dim strSql As String
        Try
            strSql = String.Format("SELECT 
                        NumNflt_nflr, NumProtocoloRec_nflr, SituacaoLote_nflr, NumLote_nflr, NfEletronica_nf
                    FROM NotasFiscais
                    LEFT JOIN NotaFiscalEnvio
                       ON NotaFiscalEnvio.Empresa_nfev = NotasFiscais.Empresa_nf
                       And NotaFiscalEnvio.NumNf_nfev = NotasFiscais.Num_nf
                    INNER JOIN NotaFiscalLoteRPSRet
                       ON NotaFiscalEnvio.NumNflt_nfev = NotaFiscalLoteRPSRet.NumNflt_nflr
                    WHERE NotaFiscalEnvio.Empresa_nfev = {0}
                       AND NotaFiscalEnvio.NumNf_nfev = {1} ",
                        codEmpresa, numNf)

            objNotaFiscais.loadDefaultView(strSql)

            Return objNotaFiscais
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the models with AtInat_mnf = 0, loaded into a ModeloNF object's default view.
    ''' </summary>
    Public Function BuscarListaModeloNF() As ModeloNF
        Dim objModeloNF As New ModeloNF
        Dim strSql As String
        Try
            strSql = "SELECT 
                        Num_mnf, Descr_mnf, CodModelo_mnf, UsrCad_mnf, DataCad_mnf, AtInat_mnf, UsrAlt_mnf, DataAlt_mnf 
                    FROM ModeloNf
                    WHERE AtInat_mnf = 0 "

            objModeloNF.loadDefaultView(strSql)

            Return objModeloNF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the RPS lots through which this note was sent, newest DataCad_nflt first.
    ''' </summary>
    Public Function BuscarNFSEServicos(ByVal codEmpresa As Integer, ByVal numNf As Integer) As Repositorio.NotaFiscalLoteRPSNfse
        Dim objNotaFiscalLote As New Repositorio.NotaFiscalLoteRPSNfse
        Dim strSql As String
        Try
            strSql = String.Format("SELECT
                        Num_nflt, DataCad_nflt, TipoEnvio_nflt, UsrCad_nflt
                    FROM NotaFiscalLoteRPSNfse
                    INNER JOIN NotaFiscalEnvio
                        ON NotaFiscalEnvio.NumNflt_nfev = NotaFiscalLoteRPSNfse.Num_nflt
                    WHERE NotaFiscalEnvio.Empresa_nfev = {0}
                        AND NotaFiscalEnvio.NumNf_nfev = {1}
                    ORDER BY DataCad_nflt DESC ",
                    codEmpresa, numNf)

            objNotaFiscalLote.loadDefaultView(strSql)

            Return objNotaFiscalLote
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the cost apportionments of the company's sales that have no note number or are
    ''' already linked to this note, so an edit screen shows current links beside available ones.
    ''' The brackets make the company and number tests apply together against the IS NULL branch.
    ''' </summary>
    Public Function BuscarListaApuracoes(ByVal codEmpresa As Integer, ByVal numNf As Integer) As Recordset
        Dim objApuracao As New Repositorio.Vendas
        Try
            Dim strSql As String
            strSql = String.Format("SELECT
                        Num_cpda, Empresa_ven, Obra_ven, Num_ven, Cliente_ven, Nome_pes, DataRecebimento_cpda
                    FROM (
                       SELECT
                            Empresa_Ven, Obra_Ven, Num_Ven, Cliente_Ven
                       FROM Vendas
                       WHERE Empresa_Ven = {0}
                       UNION
                       SELECT 
                            Empresa_VRec, Obra_VRec, Num_VRec, Cliente_VRec
                       FROM VendasRecebidas
                       WHERE Empresa_VRec = {1}
                    ) AS Vendas
                    INNER JOIN Pessoas
                       ON Vendas.Cliente_Ven = Pessoas.cod_pes
                    INNER JOIN CustasProprietarioDivisaoApuracao
                       ON Vendas.Empresa_Ven = CustasProprietarioDivisaoApuracao.Empresa_cpda
                       AND Vendas.Obra_Ven = CustasProprietarioDivisaoApuracao.Obra_cpda
                       AND Vendas.Num_Ven = CustasProprietarioDivisaoApuracao.NumVenda_cpda
                    WHERE NumNf_cpda IS NULL
                    OR (EmpresaNf_cpda = {2}
                    AND NumNf_cpda = {3}) ",
                    codEmpresa, codEmpresa, codEmpresa, numNf)

            ' The outer select only orders the derived result, by customer name and then receipt
            ' date.
            strSql = String.Format("SELECT 
                            Num_cpda, Empresa_ven, Obra_ven, Num_ven, Cliente_ven, Nome_pes, DataRecebimento_cpda
                        FROM ({0}) AS ApuracoesVinculadas
                        ORDER BY Nome_pes, DataRecebimento_cpda ",
                        strSql)

            Return objApuracao.ExecuteSql(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarPessoas(ByVal codPes As Integer) As Recordset
        Dim objPessoas As New GerPessoas
        Try
            Return objPessoas.ConsultarPessoasComEnderecoPorChave(codPes)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the apportionments linked to the note in the same shape as the sale-link result. The
    ''' link user and link date columns are fixed literals in the SELECT, not stored values.
    ''' </summary>
    Public Function BuscarVinculoApuracao(ByVal codEmpresa As Integer, ByVal numNf As Integer) As Recordset
        Dim objApuracao As New Repositorio.CustasProprietarioDivisaoApuracao
        Try
            Dim strSql As String
            strSql = String.Format("SELECT 
	                    CustasProprietarioDivisaoApuracao.Empresa_cpda, CustasProprietarioDivisaoApuracao.Obra_cpda,
	                    CustasProprietarioDivisaoApuracao.NumVenda_cpda, 'ROOT' AS UserVinculoNota_cpda,
	                    '01/01/2019' AS DataVinculoNota_cpda, NotasFiscais.Num_nf,
	                    NotasFiscais.NumNfAux_nf, NotasFiscais.Serie_nf,
	                    NotasFiscais.Tipo_nf,NotasFiscais.Especie_nf,CustasProprietarioDivisaoApuracao.Num_cpda
                    FROM CustasProprietarioDivisaoApuracao
                    INNER JOIN NotasFiscais
	                    ON  CustasProprietarioDivisaoApuracao.Empresa_cpda =  NotasFiscais.Empresa_nf
	                    AND CustasProprietarioDivisaoApuracao.NumNf_cpda =  NotasFiscais.Num_nf
                    WHERE CustasProprietarioDivisaoApuracao.Empresa_cpda = {0} 
	                    AND CustasProprietarioDivisaoApuracao.NumNf_cpda = {1} ",
                    codEmpresa, numNf)

            Return objApuracao.ExecuteSql(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads a note's NFS-e fields with descriptions for two situation and classification pairs,
    ''' the plain ones and the Reg-suffixed ones, each joined under its own alias. Every join is a
    ''' left join, so the header row returns even when no NFS-e record exists.
    ''' </summary>
    Public Function BuscarNFSEAdicionais(ByVal codEmpresa As Integer, ByVal numNf As Integer) As Repositorio.NotasFiscais
        Dim objNotaFiscais As New Repositorio.NotasFiscais
        Dim strSql As String
        Try
            strSql = String.Format("SELECT NotasFiscais.NumRPS_nf,NotasFiscais.NumRPSPrefeitura_nf,  NotaFiscalServElet.CodVerificacao_nfse,
                        NotaFiscalServElet.CodTributacaoMunicipio_nfse, NotaFiscalServElet.NaturezaOperacao_nfse, NotaFiscalServElet.NumGuia_nfse,
                        NotaFiscalServElet.RegimeEspecialTributacao_nfse, NotaFiscalServElet.IncetivadorCultural_nfse, NotaFiscalServElet.OptanteSimplesNacional_nfse,
                        NotaFiscalServElet.DataQuitacaoGuia_nfse, NotaFiscalServElet.CEIObra_nfse, NotaFiscalServElet.MatriculaObraPrefeitura_nfse, NotaFiscalServElet.CodigoART_nfse,
                        NotaFiscalServElet.EmpresaNfSub_nfse, NotaFiscalServElet.NumNfSub_nfse, NotaFiscalServElet.AmbienteEmissao_nfse, NotaFiscalServElet.ChaveNFSe_nfse, 
                        NotaFiscalServElet.ArquivoXML_nfse, STCBS_nfse, NumSTCBS_nfse, ClassTribCBS_nfse, NumCTCBS_nfse, STCBSReg_nfse, NumSTCBSReg_nfse, ClassTribCBSReg_nfse,
                        NumCTCBSReg_nfse, CodigoTiop_nfse, TipoOperacao_nfse, ClassTrib.Descricao_ct AS DescrClassTrib, SituacaoTrib.Descricao_st AS DescrSituacaoTrib,
                        ClassTribReg.Descricao_ct AS DescrClassTribReg, SituacaoTribReg.Descricao_st AS DescrSituacaoTribReg, TabIndicadorOperacao.Descr_tiop AS DescrTiop
                    FROM NotasFiscais 
                    LEFT JOIN NotaFiscalServElet
                       ON NotasFiscais.Empresa_nf = NotaFiscalServElet.Empresa_nfse 
                       AND NotasFiscais.Num_nf = NotaFiscalServElet.NumNf_nfse
                    LEFT JOIN ClassificacaoTributaria AS ClassTrib
                        ON ClassTrib.Num_ct = NotaFiscalServElet.NumCTCBS_nfse
                    LEFT JOIN SituacaoTributaria AS SituacaoTrib
                        ON SituacaoTrib.Num_st = NotaFiscalServElet.NumSTCBS_nfse
                    LEFT JOIN ClassificacaoTributaria AS ClassTribReg
                        ON ClassTribReg.Num_ct = NotaFiscalServElet.NumCTCBSReg_nfse
                    LEFT JOIN SituacaoTributaria AS SituacaoTribReg
                        ON SituacaoTribReg.Num_st = NotaFiscalServElet.NumSTCBSReg_nfse
                    LEFT JOIN TabIndicadorOperacao
                        ON TabIndicadorOperacao.Codigo_tiop = NotaFiscalServElet.CodigoTiop_nfse                    
                    WHERE NotasFiscais.Empresa_nf = {0} 
                       AND NotasFiscais.Num_nf = {1}", codEmpresa, numNf)


            objNotaFiscais.loadDefaultView(strSql)

            Return objNotaFiscais
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists notes a new NFS-e may substitute: status 0, number other than '0', RPS set,
    ''' electronic, species NF and the given bookkeeping company, with the type returned as a text
    ''' label. A candidate named as substituted in any NotaFiscalServElet row is dropped unless that
    ''' key text equals codEmpresa-numNf. For codEmpresa 1 and numNf 40, a row naming 1-40 does not
    ''' exclude note 1/40.
    ''' </summary>
    Public Function BuscarDadosNfseSubstituta(ByVal codEmpresa As Integer, ByVal codEmpresaEscrituracao As Integer, ByVal numNf As Integer) As Repositorio.NotasFiscais
        Dim objNotas As New Repositorio.NotasFiscais
        Dim strSql As String
        Try
            strSql = String.Format("SELECT EmpresaEscr_nf, NumNfAux_nf, NumRPS_nf, Serie_nf, Especie_nf,
                       CASE Tipo_nf
                          WHEN 0 THEN '0 - Estadual'
                          WHEN 1 THEN '1 - Municipal'
                          WHEN 2 THEN '2 - Mista'
                       END AS Tipo_nf,
                       CodPes_nf, nome_pes, cpf_pes, DataEmis_nf, Empresa_nf, Num_nf
                    FROM NotasFiscais
                    INNER JOIN Pessoas
                       ON Pessoas.cod_pes = NotasFiscais.CodPes_nf
                    WHERE Status_nf = 0 
                       AND NumNfAux_nf <> '0' 
                       AND NOT NumRPS_nf IS NULL 
                       AND NfEletronica_nf = 1 
                       AND Especie_nf = 'NF' 
                       AND EmpresaEscr_nf = {0}
                       AND NOT EXISTS ( 
                                   SELECT EmpresaNfSub_nfse, NumNfSub_nfse 
                                   FROM NotaFiscalServElet 
                                   WHERE EmpresaNfSub_nfse IS NOT NULL 
                                      AND NumNfSub_nfse IS NOT NULL 
                                      AND CAST(EmpresaNfSub_nfse AS VARCHAR) + '-' + CAST(NumNfSub_nfse AS VARCHAR) <> '{1}-{2}' 
                                      AND EmpresaNfSub_nfse = NotasFiscais.Empresa_nf 
                                      AND NumNfSub_nfse = NotasFiscais.Num_nf) 
                    ORDER BY DataEmis_nf DESC, NumNfAux_nf ", codEmpresaEscrituracao, codEmpresa, numNf)

            objNotas.loadDefaultView(strSql)

            Return objNotas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds other notes whose NFS-e names codEmpresa and numNf as the substituted note, excluding
    ''' the note with that same key. Validar calls it with the current header key, so any row means
    ''' another note already substitutes this one.
    ''' </summary>
    Public Function BuscarDadosNfseSubstituta(ByVal codEmpresa As Integer, ByVal numNf As Integer) As Repositorio.NotasFiscais
        Dim objNotas As New Repositorio.NotasFiscais
        Dim strSql As String
        Try
            strSql = String.Format("SELECT EmpresaEscr_nf,
                            Empresa_nf, 
                            Num_nf, 
                            NumNfAux_nf,
                            Tipo_nf,
                            Especie_nf,
                            Serie_nf,
                            CodPes_nf,
                            Nome_pes,
                            NfEletronica_nf 
                    FROM NotasFiscais
                    INNER JOIN NotaFiscalServElet
                            ON NotasFiscais.Empresa_nf = NotaFiscalServElet.Empresa_nfse 
                            AND NotasFiscais.Num_nf = NotaFiscalServElet.NumNf_nfse 
                     INNER JOIN Pessoas 
                        ON NotasFiscais.CodPes_nf = Pessoas.Cod_pes 

                    WHERE EmpresaNfSub_nfse = {0}
                        AND NumNfSub_nfse  = {1}
                        AND CAST(Empresa_nfse AS VARCHAR) + '-' + CAST(NumNf_nfse AS VARCHAR) <> '{2}-{3}'",
                            codEmpresa, numNf, codEmpresa, numNf)

            objNotas.loadDefaultView(strSql)

            Return objNotas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a note by its business identity rather than its internal number: company, auxiliary
    ''' number, type, series, electronic flag and NFS-e environment. The type goes through
    ''' TipoNotaFiscalGravar so a Brasília type matches the stored Municipal value, and string
    ''' arguments have single quotes doubled.
    ''' </summary>
    Public Function BuscarDadosGeraisNF(ByVal codEmpresa As Integer, ByVal strSerie As String, ByVal numNfAux As String, ByVal bytTipoNF As TiposModelosNotasFiscais, ByVal bytNFEletronica As Byte, ByVal NumNf As Integer, bytAmbienteEmissaoNFSe As Byte) As Repositorio.NotasFiscais
        Dim objNotas As New Repositorio.NotasFiscais
        Dim strSql As New Text.StringBuilder

        Try
            strSql.AppendLine("SELECT NotasFiscais.*,CodigoServicoFiscal.Descr_csf,CodigoServicoFiscal.CodigoCsrf_csf,Empresas.Desc_emp, Pessoas.Nome_pes, ")
            strSql.AppendLine("   CodModelo_mnf + '  ' + Descr_mnf AS CodDescrModeloNF,")
            strSql.AppendLine("   AtividadeEconomica.Descricao_aec, NumBrr_emp, NumLogr_emp,")
            strSql.AppendLine("   NumCid_emp, RegTributario_efisc, Descr_ttsr, TabNBS.Descr_nbs,")
            strSql.AppendLine("   TabCodigoTributacaoNacional.Descr_tctn,")
            ' ISNULL maps a missing NFS-e row to environment 0, so notes without NFS-e data match
            ' when bytAmbienteEmissaoNFSe is 0.
            strSql.AppendLine("   ISNULL(NotaFiscalServElet.AmbienteEmissao_nfse, 0) As AmbienteEmissao_nfse")
            strSql.AppendLine("FROM NotasFiscais")
            strSql.AppendLine("INNER JOIN Empresas")
            strSql.AppendLine("   ON NotasFiscais.EmpresaEscr_nf = Empresas.Codigo_emp")
            strSql.AppendLine("LEFT JOIN EmpFiscal  ")
            strSql.AppendLine("   ON EmpFiscal.Empresa_efisc = Empresas.Codigo_emp")
            strSql.AppendLine("LEFT JOIN CodigoServicoFiscal ")
            strSql.AppendLine("   ON NotasFiscais.NumCsf_nf = CodigoServicoFiscal.Num_csf")
            strSql.AppendLine("Left JOIN ModeloNF")
            strSql.AppendLine("   ON NotasFiscais.NumMnf_nf = ModeloNF.Num_mnf")
            strSql.AppendLine("Left JOIN AtividadeEconomica")
            strSql.AppendLine("   ON NotasFiscais.CNAE_nf = AtividadeEconomica.Codigo_aec")
            strSql.AppendLine("INNER JOIN Pessoas")
            strSql.AppendLine("   ON NotasFiscais.CodPes_nf = Pessoas.cod_pes")
            strSql.AppendLine("LEFT JOIN TabTipoServicoReinf")
            strSql.AppendLine("   ON NotasFiscais.CodigoTtsr_nf = Codigo_ttsr")
            strSql.AppendLine("LEFT JOIN TabNBS")
            strSql.AppendLine("   ON TabNBS.Codigo_nbs = NotasFiscais.CodigoNbs_nf")
            strSql.AppendLine("LEFT JOIN TabCodigoTributacaoNacional")
            strSql.AppendLine("   ON TabCodigoTributacaoNacional.Codigo_tctn = NotasFiscais.CodigoTctn_nf")
            strSql.AppendLine("LEFT JOIN NotaFiscalServElet")
            strSql.AppendLine("   ON NotasFiscais.Empresa_nf = NotaFiscalServElet.Empresa_nfse")
            strSql.AppendLine("   And NotasFiscais.Num_nf = NotaFiscalServElet.NumNf_nfse")

            strSql.AppendLine($"WHERE Empresa_nf = {codEmpresa}")
            strSql.AppendLine($"   And NumNfAux_nf = '{Replace(numNfAux, "'", "''")}'")
            strSql.AppendLine($"   AND Tipo_nf =  {TipoNotaFiscalGravar(bytTipoNF)}")
            strSql.AppendLine($"   AND Serie_nf = '{Replace(strSerie, "'", "''")}'")
            strSql.AppendLine($"   AND NfEletronica_nf = {bytNFEletronica}")

            ' A Num_nf of zero or less adds no filter, so every note matching the other fields is
            ' returned; a positive number narrows the result to that row.
            If NumNf > 0 Then
                strSql.AppendLine($"   AND Num_nf = {NumNf}")
            End If

            strSql.AppendLine($"   AND ISNULL(NotaFiscalServElet.AmbienteEmissao_nfse, 0) = {bytAmbienteEmissaoNFSe}")

            objNotas.loadDefaultView(strSql.ToString())

            Return objNotas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the type enum to the stored byte. Every value passes through unchanged except
    ''' MunicipalBrasilia, which becomes Municipal, and because Salvar and BuscarDadosGeraisNF both
    ''' use this mapping, stored and searched types agree.
    ''' </summary>
    Public Function TipoNotaFiscalGravar(ByVal enuTipoNF As TiposModelosNotasFiscais) As Byte
        Try
            Dim bytTipoNF As Byte = CInt(enuTipoNF)
            'AS NF de Brasília são gravadas como do tipo municipal
            If enuTipoNF = TiposModelosNotasFiscais.MunicipalBrasilia Then
                bytTipoNF = TiposModelosNotasFiscais.Municipal
            End If

            Return bytTipoNF
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the note's sale-parcel links with the note's number, series, type and species. The
    ''' inner join drops links whose note row is missing.
    ''' </summary>
    Public Function BuscarVinculoVendaParcelasNotasFiscais(ByVal codEmpresa As Integer, ByVal numNf As Integer) As Recordset
        Dim objNotas As New Repositorio.NotasFiscais
        Dim strSql As String
        Try

            strSql = String.Format("SELECT 
                         Empresa_vnvp, NumNF_vnvp,
                         ObraVend_vnvp, NumVend_vnvp,
                         NumParc_vnvp, NumParcGer_vnvp, TipoParc_vnvp, 
                         UsrCad_vnvp, DataCad_vnvp,
	                     NotasFiscais.Num_nf,
                         NotasFiscais.NumNfAux_nf, NotasFiscais.Serie_nf,
                         NotasFiscais.Tipo_nf,NotasFiscais.Especie_nf
                     FROM VinculoNotaVendaParcela
                     INNER JOIN NotasFiscais
                         ON  Empresa_vnvp = Empresa_nf
                         AND NumNF_vnvp = Num_nf
                    WHERE Empresa_vnvp = {0} 
                        AND NumNF_vnvp = {1} ", codEmpresa, numNf)

            Return objNotas.LoadSqlRecordset(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks header rules only and returns every failing message at once, setting Sucesso to False
    ''' for each. It reads the NFS-e part for the municipal rules and the electronic part for ISS
    ''' exigibility, and it queries the database for the bookkeeping company and substitution data.
    ''' As a side effect, it clears CodServAux_nf in the header when no DES service code is
    ''' accepted.
    ''' </summary>
    Public Function Validar(ByVal UsuarioLogado As String) As ResultadoExecucao
        Dim resultadoFinal As New ResultadoExecucao
        Dim resultadoCFOP As New ResultadoExecucao
        Dim objValidacao As New ValidacoesNotaFiscal
        Dim objCFOP As New GerCFOP
        Dim objConfig As New GerConfiguracoesUAU
        Dim strMensagemIcmsStSubst As New Text.StringBuilder
        Dim TipoTermo As String = ""
        Dim strNFExistente As String = ""
        Try
            ' The string is converted to Double under the current culture. With a comma decimal
            ' separator it reads as 999999999999.99, the ceiling used in the total check below.
            Dim TotalPermitidoNota As Double = "999999999999,99"
            resultadoFinal.Sucesso = True

            If Me.xw.Empresa_nf <= 0 Then
                resultadoFinal.AddMensagem("A Empresa da nota fiscal não foi informada.")
                resultadoFinal.Sucesso = False
            End If

            If Me.xw.Num_nf <= 0 Then
                resultadoFinal.AddMensagem("O número do contrato não foi validado.")
                resultadoFinal.Sucesso = False
            End If

            If objValidacao.FoiInformadoNumeroNota(Me.xw.NumNfAux_nf) = False Then
                resultadoFinal.AddMensagem("Informe o número do documento fiscal.")
                resultadoFinal.Sucesso = False
            End If

            If objValidacao.FoiInformadoEspecie(Me.xw.Especie_nf) = False Then
                resultadoFinal.AddMensagem("Selecione a espécie do documento fiscal.")
                resultadoFinal.Sucesso = False
            End If

            ' SeNFEstaValida returns an empty string when the number is acceptable; otherwise its
            ' text is embedded in the message in brackets.
            strNFExistente = objValidacao.SeNFEstaValida(Me.xw.NumNfAux_nf)
            If strNFExistente <> "" Then
                resultadoFinal.AddMensagem($"O campo 'Nº da nota' deve ser preenchido com valores válidos:[{strNFExistente}]")
                resultadoFinal.Sucesso = False
            End If

            If objValidacao.FoiInformadoSerieNota(Me.xw.Serie_nf) = False Then
                resultadoFinal.AddMensagem("Selecione a série do documento fiscal.")
                resultadoFinal.Sucesso = False
            End If

            ' OrElse stops at the null test, so the recipient validator only receives a stored
            ' code. A null code and a rejected code produce the same message.
            If Me.xw.IsColumnNull(Me.xw.ColumnNames.CodPes_nf) OrElse objValidacao.FoiInformadoDestinatario(Me.xw.CodPes_nf) = False Then
                resultadoFinal.AddMensagem("Selecione o destinatário do documento fiscal.")
                resultadoFinal.Sucesso = False
            End If
            If Me.xw.IsColumnNull(Me.xw.ColumnNames.Estrangeiro_nf) Then
                resultadoFinal.AddMensagem("Informe se o destinatário é estrangeiro ou não.")
                resultadoFinal.Sucesso = False
            End If

            ' The two-character UF limit applies only to recipients that SeEstrangeiro does not
            ' mark as foreign.
            If (Not objValidacao.SeEstrangeiro(Me.xw.Estrangeiro_nf)) AndAlso objValidacao.UFMaiorQueDoisCaracteres(Me.xw.UfPgto_nf) Then
                resultadoFinal.AddMensagem("A UF de pagamento não poderá possuir mais de 2 caracteres.")
                resultadoFinal.Sucesso = False
            End If

            ' For species NF or CT, only type 3 has rules here: electronic notes need a service
            ' code, and non-foreign recipients need a place of service. Types 0 and 2 reach the
            ' Select but match nothing inside it, and And evaluates both helpers in each test.
            If xw.Especie_nf = "NF" OrElse xw.Especie_nf = "CT" Then
                Select Case xw.Tipo_nf
                    Case 0, 2, 3
                        If xw.Tipo_nf = 3 Then
                            If objValidacao.FoiInformadoCodigoServico(Me.xw.NumCsf_nf) = False And objValidacao.SeNotaFiscalEletronica(Me.xw.NfEletronica_nf) Then
                                resultadoFinal.AddMensagem("Selecione o código do serviço.")
                                resultadoFinal.Sucesso = False
                            End If

                            If objValidacao.FoiInformadoPracaPagamentoDestinatario(Me.xw.PracaPgto_nf) = False And objValidacao.SeEstrangeiro(xw.Estrangeiro_nf) = False Then
                                resultadoFinal.AddMensagem("Selecione o local onde o serviço foi prestado.")
                                resultadoFinal.Sucesso = False
                            End If
                        End If
                End Select
            End If


            ' The model comes from the series setup, which is why the message points to the series
            ' registry. A null column fails without the value being read.
            If Me.xw.IsColumnNull(Me.xw.ColumnNames.NumMnf_nf) OrElse objValidacao.FoiInformadoModelo(Me.xw.NumMnf_nf) = False Then
                resultadoFinal.AddMensagem("É necessário o preenchimento do modelo da nota fiscal no cadastro de séries.")
                resultadoFinal.Sucesso = False
            End If

            If objValidacao.FoiInformadoMeioPagamento(Me.xw.MeioPagamento_nf) = False Then
                resultadoFinal.AddMensagem("Selecione o meio de pagamento do documento fiscal.")
                resultadoFinal.Sucesso = False
            Else
                ' The description is optional, but once FoiInformadoDescricaoMeioPagamento accepts
                ' it, it must be 2 to 60 characters long, so a one-character description fails.
                If objValidacao.FoiInformadoDescricaoMeioPagamento(Me.xw.DescrMeioPagamento_nf) AndAlso Not objValidacao.ValidarTamanhoMaxEMin(Me.xw.DescrMeioPagamento_nf, 60, 2) Then
                    resultadoFinal.AddMensagem("Informe a descrição do meio de pagamento do documento fiscal entre 2(dois) a 60(sessenta) caracteres.")
                    resultadoFinal.Sucesso = False
                End If
            End If

            If objValidacao.FoiInformadoData(Me.xw.DataEmis_nf) = False Then
                resultadoFinal.AddMensagem("A data de emissão/saída do documento fiscal deve ser informada.")
                resultadoFinal.Sucesso = False
            End If

            ' The comparison of exit date with emission date sits inside the branch where
            ' FoiInformadoData returns False for a non-null exit date. Both dates are formatted as
            ' dd/MM/yyyy and converted back before comparing.
            If Me.xw.IsColumnNull(Me.xw.ColumnNames.DataSaiEnt_nf) = False Then
                If objValidacao.FoiInformadoData(Me.xw.DataSaiEnt_nf) = False Then
                    If Not objValidacao.ValidarDataMenor(CDate(DateTime.Parse(xw.DataSaiEnt_nf).ToString("dd/MM/yyyy")), CDate(DateTime.Parse(xw.DataEmis_nf).ToString("dd/MM/yyyy"))) Then
                        resultadoFinal.AddMensagem("A data de saída/vencimento não pode ser menor que a data de emissão do documento fiscal.")
                        resultadoFinal.Sucesso = False
                    End If
                End If
            End If

            Select Case xw.Tipo_nf
                Case 1 'Para o tipo 'Municipal' não é obrigatório Data de Saída.
                    ' Municipal rules apply only to electronic notes of species NF. Non-electronic
                    ' municipal notes skip all of them, including the substitution checks.
                    If objValidacao.SeNotaFiscalEletronica(xw.NfEletronica_nf) And xw.Especie_nf = "NF" Then
                        If objValidacao.FoiInformadoCodigoServico(Me.xw.NumCsf_nf) = False Then
                            resultadoFinal.AddMensagem("Selecione o código do serviço.")
                            resultadoFinal.Sucesso = False
                        End If
                        ' When the NFS-e part's AmbienteEmissao_nfse is 1, the national taxation
                        ' code is also required, tested with the same helper as the service code.
                        If (Me.NotaFiscalServEletr.AmbienteEmissao_nfse = 1 AndAlso Not objValidacao.FoiInformadoCodigoServico(Me.xw.CodigoTctn_nf)) Then
                            resultadoFinal.AddMensagem($"É obrigatório o preenchimento do Código de Tributação Nacional.")
                            resultadoFinal.Sucesso = False
                        End If
                        If objValidacao.FoiInformadoPracaPagamentoDestinatario(Me.xw.PracaPgto_nf) = False And objValidacao.SeEstrangeiro(xw.Estrangeiro_nf) = False Then
                            resultadoFinal.AddMensagem("Selecione o local onde o serviço foi prestado.")
                            resultadoFinal.Sucesso = False
                        End If
                        ' In Visual Basic, And binds tighter than OrElse. This fires when the city
                        ' column is null, or when the city is not informed and the recipient is
                        ' not foreign, so a null city fails even for a foreign recipient.
                        If Me.xw.IsColumnNull(Me.xw.ColumnNames.NumCid_nf) OrElse objValidacao.FoiInformadoPracaPagamentoDestinatario(Me.xw.NumCid_nf) = False And objValidacao.SeEstrangeiro(Me.xw.Estrangeiro_nf) = False Then
                            ' The builder is not cleared after this message. If the substitution
                            ' message below is also added, its text comes after this one in the
                            ' same output.
                            strMensagemIcmsStSubst.AppendLine("Selecione o local onde o serviço foi prestado.")
                            strMensagemIcmsStSubst.AppendLine("A cidade do destinatário (cliente) foi digitado no cadastro de pessoas,")
                            strMensagemIcmsStSubst.AppendLine(" por este motivo o local de prestação de serviço não foi preenchido corretamente.")
                            strMensagemIcmsStSubst.AppendLine("Selecione a cidade do cliente no cadastro de pessoas,")
                            strMensagemIcmsStSubst.AppendLine("facilitando ao inserir novas notas fiscais para o mesmo.")
                            resultadoFinal.AddMensagem(strMensagemIcmsStSubst.ToString())
                            resultadoFinal.Sucesso = False
                        End If
                        Dim objNotasFiscais As New GerNotaFiscal
                        Dim objNF As New Repositorio.NotasFiscais
                        Dim rstNfee As New Recordset
                        ' BuscarEmpresaNotaFiscal supplies the bookkeeping company's CEP. When no
                        ' company row comes back, the whole substitution block is skipped.
                        rstNfee = BuscarEmpresaNotaFiscal(xw.EmpresaEscr_nf)
                        If rstNfee.RecordCount > 0 Then
                            'VALIDAÇÃO DA IDENTIFICAÇÃO DO LOCAL DA PRESTAÇÃO DE SERVIÇO.
                            'SE FOR UMA EMISSÃO DE UMA NF DE SUBSTITUIÇÃO, VERIFICAREMOS APENAS SE A NF A SER SUBSTITUIDA FOI EXCLUIDA.
                            If (objValidacao.SeNotaFiscalEletronica(xw.NfEletronica_nf) And objValidacao.SeSubstitutaValidarCep(rstNfee.Fields("CEP").Value) AndAlso Me.NotaFiscalServEletr.IsColumnNull(Me.NotaFiscalServEletr.ColumnNames.NumNfSub_nfse) = False) Then
                                ' This runs only for an electronic note whose CEP passes
                                ' SeSubstitutaValidarCep and whose NFS-e part has NumNfSub_nfse
                                ' set. The substituted note is reloaded to confirm it still
                                ' exists, is electronic, has a number and is municipal.
                                objNF = objNotasFiscais.ConsultarNotaFiscalSaida(Me.NotaFiscalServEletr.EmpresaNfSub_nfse, Me.NotaFiscalServEletr.NumNfSub_nfse)
                                If objNF.RowCount <= 0 Then
                                    resultadoFinal.AddMensagem($"A NFS-e selecionada para ser substituída foi excluída ou alterada.")
                                    resultadoFinal.Sucesso = False
                                Else
                                    If objValidacao.SeNotaFiscalEletronica(objNF.NfEletronica_nf) = False Then
                                        resultadoFinal.AddMensagem($"A nota fiscal selecionada para ser substituída foi alterada e não é uma NFS-e.")
                                        resultadoFinal.Sucesso = False
                                    End If

                                    ' When FoiInformadoValorZero returns False for the auxiliary
                                    ' number, the note counts as having no number.
                                    If objValidacao.FoiInformadoValorZero(objNF.NumNfAux_nf) = False Then
                                        resultadoFinal.AddMensagem($"A nota fiscal selecionada para ser substituída foi alterada e não possui número.")
                                        resultadoFinal.Sucesso = False
                                    End If

                                    If objValidacao.NotaFiscalMunicipal(objNF.Tipo_nf) = False Then
                                        resultadoFinal.AddMensagem($"A nota fiscal selecionada para ser substituída foi alterada e não é do tipo 1 - Municipal.")
                                        resultadoFinal.Sucesso = False
                                    End If

                                End If
                                'VALIDAÇÃO PARA VERIFICAR SE A NFSE ORIGINAL JÁ TEM UMA SUBSTITUTA.
                                objNF = BuscarDadosNfseSubstituta(xw.Empresa_nf, xw.Num_nf)
                                ' The reload above used the current header key, so it finds other
                                ' notes that already name this note as substituted. Any row
                                ' produces a detailed message built from the first record.
                                If objNF.RowCount > 0 Then
                                    ' Labels cover the four enum values; any other type leaves
                                    ' TipoTermo empty in the message.
                                    Select Case objNF.Tipo_nf
                                        Case TiposModelosNotasFiscais.Estadual
                                            TipoTermo = "Estadual"
                                        Case TiposModelosNotasFiscais.Municipal
                                            TipoTermo = "Municipal"
                                        Case TiposModelosNotasFiscais.Mista
                                            TipoTermo = "Mista"
                                        Case TiposModelosNotasFiscais.MunicipalBrasilia
                                            TipoTermo = "Municipal de Brasília"
                                    End Select

                                    strMensagemIcmsStSubst.AppendLine($"A nota fiscal selecionada para ser substituída já esta sendo utilizada.")
                                    strMensagemIcmsStSubst.AppendLine($" Empresa escrituração: {CType(objNF.DefaultView, Recordset).Fields("EmpresaEscr_nf").Value} ")
                                    strMensagemIcmsStSubst.AppendLine($" Nº da nota: {CType(objNF.DefaultView, Recordset).Fields("NumNfAux_nf").Value} ")
                                    strMensagemIcmsStSubst.AppendLine($" Espécie: {CType(objNF.DefaultView, Recordset).Fields("Especie_nf").Value} ")
                                    strMensagemIcmsStSubst.AppendLine($" Série: {CType(objNF.DefaultView, Recordset).Fields("Serie_nf").Value} ")
                                    strMensagemIcmsStSubst.AppendLine($" Tipo: {TipoTermo} ")
                                    strMensagemIcmsStSubst.AppendLine($" Cliente: {CType(objNF.DefaultView, Recordset).Fields("CodPes_nf").Value} - {CType(objNF.DefaultView, Recordset).Fields("Nome_pes").Value} ")
                                    ' A stored False prints '0 - Não'; any other value prints '1 -
                                    ' Sim'.
                                    strMensagemIcmsStSubst.AppendLine($" NF. Eletrônica: {IIf(CType(objNF.DefaultView, Recordset).Fields("NfEletronica_nf").Value = False, "0 - Não", "1 - Sim")} ")
                                    strMensagemIcmsStSubst.AppendLine($" Empresa: {CType(objNF.DefaultView, Recordset).Fields("Empresa_nf").Value} ")
                                    strMensagemIcmsStSubst.AppendLine($" Contr. de NF: {CType(objNF.DefaultView, Recordset).Fields("Num_nf").Value} ")
                                    resultadoFinal.AddMensagem(strMensagemIcmsStSubst.ToString())
                                    resultadoFinal.Sucesso = False
                                End If
                            End If
                        End If

                        ' The 12-character limit on the works registration is enforced only inside
                        ' this electronic municipal branch.
                        If Not objValidacao.ValidarTamanhoMax(Me.NotaFiscalServEletr.MatriculaObraPrefeitura_nfse, 12) Then
                            resultadoFinal.AddMensagem("O campo matrícula da obra na prefeitura deve conter até 12 caracteres!")
                            resultadoFinal.Sucesso = False
                        End If

                    End If
                ' For types 0, 2 and 3, a non-null exit date must pass FoiInformadoData, while a
                ' null one is allowed.
                Case 0, 2, 3
                    If Me.xw.IsColumnNull(Me.xw.ColumnNames.DataSaiEnt_nf) = False Then
                        If objValidacao.FoiInformadoData(Me.xw.DataSaiEnt_nf) = False Then
                            resultadoFinal.AddMensagem("Informe a data de saída/vencimento do documento fiscal.")
                            resultadoFinal.Sucesso = False
                        End If
                    End If
            End Select

            ' Emission date and today are compared at day precision, so a note emitted later on
            ' the same day passes and a date set to tomorrow fails.
            If objValidacao.ValidarDataMaior(CDate(DateTime.Parse(xw.DataEmis_nf).ToString("dd/MM/yyyy")), CDate(DateTime.Parse(Date.Now()).ToString("dd/MM/yyyy"))) = False Then
                resultadoFinal.AddMensagem("A data de emissão não pode ser superior à data de hoje.")
                resultadoFinal.Sucesso = False
            End If

            ' CNAE is optional, but once FoiInformadoCNAE accepts it, ValidarTamanhoMin must
            ' confirm at least 7 characters.
            If objValidacao.FoiInformadoCNAE(xw.CNAE_nf) Then
                If Not objValidacao.ValidarTamanhoMin(xw.CNAE_nf, 7) Then
                    resultadoFinal.AddMensagem("O CNAE informado possui menos de 7 dígitos, informe um CNAE correto.")
                    resultadoFinal.Sucesso = False
                End If
            End If

            ' Or evaluates both helpers. The message is added when ValorTotalMenorOuIgualZero
            ' returns False or when the total exceeds TotalPermitidoNota.
            If (Not objValidacao.ValorTotalMenorOuIgualZero(Me.xw.ValorTotNota_nf)) Or (objValidacao.ValorBaseMaiorQueValorTotal(Me.xw.ValorTotNota_nf, TotalPermitidoNota)) Then
                resultadoFinal.AddMensagem("O valor total do documento fiscal esta negativo/zerado ou maior que o valor máximo permitido pela base de dados.")
                resultadoFinal.Sucesso = False
            End If

            ' Validation changes the header here: a code not accepted as a DES service is nulled,
            ' so a Salvar after Validar stores null instead of the rejected text.
            If (objValidacao.FoiInformadoServicoDES(Me.xw.CodServAux_nf) = False) Then
                Me.xw.SetColumnNull(xw.ColumnNames.CodServAux_nf)
            End If

            If xw.Tipo_nf = 3 Then
                Dim ExigibilidadeISS As String
                ' A null exigibility column is passed as an empty string, so the typed getter is
                ' never read on a null value.
                ExigibilidadeISS = If(Me.NotaFiscalEletr.IsColumnNull(Me.NotaFiscalEletr.ColumnNames.ExigibilidadeISS_nfe), String.Empty, Me.NotaFiscalEletr.ExigibilidadeISS_nfe)

                If objValidacao.ValidarIndicadorDaExigibilidadeISS(ExigibilidadeISS, Me.xw.NfEletronica_nf, xw.Tipo_nf) = False Then
                    resultadoFinal.AddMensagem("É obrigatório o preenchimento do Indicador da exigibilidade do ISS")
                    resultadoFinal.Sucesso = False
                End If
            End If

            ' The tax incidence check applies to every note type.
            If objValidacao.FoiInformadoIncidenciaTributaria(Me.xw.IncidenciaTributaria_nf) = False Then
                resultadoFinal.AddMensagem("Informe a incidência de tributação da empresa.")
                resultadoFinal.Sucesso = False
            End If

            ' Sucesso starts True and is only ever set to False, so the result succeeds only when
            ' no rule above added a message.
            Return resultadoFinal

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class

End Namespace
