' Holds one manifest (MDFe) in memory and saves, deletes, validates and queries it through the
' Repositorio classes. Its data is a header record plus lists of loading cities, unloading cities
' with their linked documents, drivers, route entries, toll vouchers, CIOT entries, contracting
' parties and one predominant product. Salvar writes the header first and then every list; on an
' update it first clears all dependent rows with ExcluirTabelasDependentes, so the lists replace
' them. Unloading cities are saved one at a time because the Num_memd each receives keys its
' documents. Salvar never calls the validation methods, so validating is a separate step. The
' ValidarX methods read the stored situation through ObterSituacaoMDFe and ask ValidacoesManifesto
' whether an action is allowed.
Imports Talledex.UAU.Fiscal.Validacoes
Imports System.Reflection
Imports System.Text

Namespace ClassesDeNegocio.MDFe
Public Class MDFEletronico

    Public Property MDFEletronicoCarregamento As MDFEletronicoCarregamento
    Public Property MDFEletronicoMunicipDescarregamento As MDFEletronicoMunicipDescarregamento

    ''' <summary>
    ''' Header record of the manifest. Salvar inserts or alters it and Validar reads its fields.
    ''' MDFEletronicoPreenchido tests its Empresa_me, and Excluir overwrites its Empresa_me and
    ''' Num_me with the keys being deleted.
    ''' </summary>
    Public Property xu As New Repositorio.ManifestoEletronicoInfo

    ''' <summary>
    ''' Child collections stay in memory until Salvar; nothing is written on Add. Each RetornarLista
    ''' method hands out this same List instance, so changes made through it are what Salvar later
    ''' saves.
    ''' </summary>
    Private ListaCarregamento As New List(Of MDFEletronicoCarregamento)
    Private ListaDescarregamento As New List(Of MDFEletronicoMunicipDescarregamento)
    Private ListaCondutores As New List(Of MDFEletronicoCondutores)
    Private ListaPercurso As New List(Of MDFEletronicoPercurso)
    Private ListaValePedagio As New List(Of MDFEletronicoValePedagio)
    Private ListaCIOT As New List(Of MDFEletronicoCIOT)
    Private ListaContratantes As New List(Of MDFEletronicoContratantes)
    ''' <summary>
    ''' Starts as a fresh instance rather than Nothing, so Salvar can read NumItem_mepp even when no
    ''' product was ever set. The product is written only when that value is above zero.
    ''' </summary>
    Private ProdutoPredominante As New MDFEletronicoProdPred

    Public Property NaoRealizouApuracaoICMS As Boolean

    Public Property UsuarioTemPermissaoEConfirmouAlteracao As Boolean

    Public Property ObraRelAdm_nfeAnt As String

    Public Property NumRelAdm_nfeAnt As String

#Region " Descarregamento "

    ''' <summary>
    ''' Unloading cities are saved in the order they are added here, and AddDocVinculado can only
    ''' attach a document to a city already in this list.
    ''' </summary>
    Public Sub AddDescarregamento(Descarregamento As MDFEletronicoMunicipDescarregamento)
        ListaDescarregamento.Add(Descarregamento)
    End Sub

    Public Function TotalDescarregamento() As Integer
        Return ListaDescarregamento.Count
    End Function

    ''' <summary>
    ''' An index outside 0..Count-1 gives Nothing instead of throwing. With two items, for example,
    ''' index 2 or -1 returns Nothing. The other RetornaX methods follow the same rule.
    ''' </summary>
    Public Function RetornaDescarregamento(index As Integer) As MDFEletronicoMunicipDescarregamento
        If index >= 0 AndAlso index < ListaDescarregamento.Count Then
            Return ListaDescarregamento.Item(index)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the stored list itself, so adding or removing through it changes what Salvar writes
    ''' and what TotalDescarregamento reports.
    ''' </summary>
    Public Function RetornarListaDescarregamento() As List(Of MDFEletronicoMunicipDescarregamento)
        Return Me.ListaDescarregamento
    End Function

    ''' <summary>
    ''' Attaches the document to the first unloading city whose Num_memd equals the document's
    ''' NumNF_medv and stops there. With duplicate cities only the first gets it, and when no city
    ''' matches, the document is not stored anywhere. Salvar later keeps only documents whose
    ''' NumMemd_medv equals the city's NumCid_memd, so that field must also be set on the document.
    ''' </summary>
    Public Sub AddDocVinculado(docVinculado As MDFEletronicoDocVinculados)
        For Each item In ListaDescarregamento
            If item.Num_memd = docVinculado.NumNF_medv Then
                item.Documentos.Add(docVinculado)
                Exit Sub
            End If
        Next
    End Sub

#End Region

#Region " Condutores "

    Public Sub AddCondutor(Condutor As MDFEletronicoCondutores)
        ListaCondutores.Add(Condutor)
    End Sub

    Public Function TotalCondutores() As Integer
        Return ListaCondutores.Count
    End Function

    Public Function RetornaCondutor(index As Integer) As MDFEletronicoCondutores
        If index >= 0 AndAlso index < ListaCondutores.Count Then
            Return ListaCondutores.Item(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function RetornarListaCondutor() As List(Of MDFEletronicoCondutores)
        Return Me.ListaCondutores
    End Function

#End Region

#Region " Percursos "

    ''' <summary>
    ''' Route entries keep insertion order, and Salvar adds them to the repository in that same
    ''' order.
    ''' </summary>
    Public Sub AddPercurso(Percurso As MDFEletronicoPercurso)
        ListaPercurso.Add(Percurso)
    End Sub

    Public Function TotalPercursos() As Integer
        Return ListaPercurso.Count
    End Function

    Public Function RetornaPercurso(index As Integer) As MDFEletronicoPercurso
        If index >= 0 AndAlso index < ListaPercurso.Count Then
            Return ListaPercurso.Item(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function RetornarListaPercurso() As List(Of MDFEletronicoPercurso)
        Return Me.ListaPercurso
    End Function

#End Region

#Region " Carregamentos "

    Public Sub AddCarregamento(Carregamento As MDFEletronicoCarregamento)
        ListaCarregamento.Add(Carregamento)
    End Sub

    Public Function TotalCarregamento() As Integer
        Return ListaCarregamento.Count
    End Function

    Public Function RetornaCarregamento(index As Integer) As MDFEletronicoCarregamento
        If index >= 0 AndAlso index < ListaCarregamento.Count Then
            Return ListaCarregamento.Item(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function RetornarListaCarregamento() As List(Of MDFEletronicoCarregamento)
        Return Me.ListaCarregamento
    End Function

#End Region

#Region " Vale Pedágio "

    Public Sub AddValePedagio(ValePedagio As MDFEletronicoValePedagio)
        ListaValePedagio.Add(ValePedagio)
    End Sub

    Public Function TotalValePedagio() As Integer
        Return ListaValePedagio.Count
    End Function

    Public Function RetornaValePedagio(index As Integer) As MDFEletronicoValePedagio
        If index >= 0 AndAlso index < ListaValePedagio.Count Then
            Return ListaValePedagio.Item(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function RetornarListaValePedagio() As List(Of MDFEletronicoValePedagio)
        Return Me.ListaValePedagio
    End Function

#End Region

#Region " CIOT "

    Public Sub AddCIOT(CIOT As MDFEletronicoCIOT)
        ListaCIOT.Add(CIOT)
    End Sub

    Public Function TotalCIOT() As Integer
        Return ListaCIOT.Count
    End Function

    Public Function RetornaCIOT(index As Integer) As MDFEletronicoCIOT
        If index >= 0 AndAlso index < ListaCIOT.Count Then
            Return ListaCIOT.Item(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function RetornarListaCIOT() As List(Of MDFEletronicoCIOT)
        Return Me.ListaCIOT
    End Function

#End Region

#Region " Contratantes "

    Public Sub AddContratantes(Contratantes As MDFEletronicoContratantes)
        ListaContratantes.Add(Contratantes)
    End Sub

    Public Function TotalContratantes() As Integer
        Return ListaContratantes.Count
    End Function

    Public Function RetornaContratantes(index As Integer) As MDFEletronicoContratantes
        If index >= 0 AndAlso index < ListaContratantes.Count Then
            Return ListaContratantes.Item(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function RetornarListaContratantes() As List(Of MDFEletronicoContratantes)
        Return Me.ListaContratantes
    End Function

#End Region

#Region " Produto Predomiante "

    ''' <summary>
    ''' Replaces the single product rather than adding to a list. A Nothing argument makes Salvar
    ''' fail when it reads NumItem_mepp.
    ''' </summary>
    Public Sub AddProdutoPredominante(produtoPredominante As MDFEletronicoProdPred)
        Me.ProdutoPredominante = produtoPredominante
    End Sub

    Public Function RetornarProdutoPredominante() As MDFEletronicoProdPred
        Return Me.ProdutoPredominante
    End Function
#End Region

    ''' <summary>
    ''' Salvar o Manifesto
    ''' </summary>
    ''' <param name="NovoRegistro">Informar se o cadastro é novo ou não.</param>
    Public Sub Salvar(NovoRegistro As Boolean)

        ' A new record is inserted. An existing one is altered and then has every child table
        ' emptied for its Empresa_me/Num_me, so the in-memory lists below fully replace the stored
        ' children. If any step throws, the exception is rethrown and the steps already done are
        ' not undone by this method.
        Dim MDFEletronico As New Repositorio.ManifestoEletronico
        Try

            If NovoRegistro Then
                MDFEletronico.Insert(xu)
            Else
                MDFEletronico.Alter(xu)
                ExcluirTabelasDependentes(xu.Empresa_me, xu.Num_me)
            End If

            ' Each list after the unloading cities is batched. Every item is turned into its Info
            ' through PreencherInfo, added to one repository and written with a single
            ' Save(False). An empty list skips its repository entirely.
            If ListaCarregamento.Count > 0 Then
                Dim CarregamentoRepositorio As New Repositorio.ManifestoEletronicoCarregamento
                Dim CarregamentoInfo As Repositorio.ManifestoEletronicoCarregamentoInfo

                For Each carregamento In ListaCarregamento
                    CarregamentoInfo = carregamento.PreencherInfo
                    CarregamentoRepositorio.AddNew(CarregamentoInfo)
                Next

                CarregamentoRepositorio.Save(False)
            End If

            If ListaDescarregamento.Count > 0 Then
                Dim DescarreagmentoRepositorio As New Repositorio.ManifestoEletronicoMunicipDescarregamento
                Dim DescarreagmentoInfo As Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo
                Dim numMemd As Integer = 0
                Dim numMunicipioDesc As Integer = 0
                Dim DocRepositorio As Repositorio.ManifestoEletronicoDocVinculados
                Dim DocInfo As Repositorio.ManifestoEletronicoDocVinculadosInfo

                ' Each unloading city gets its own repository and a Save(True), after which
                ' Num_memd is read back from that repository. That saved number, not the city
                ' number, becomes the key of the linked rows written next.
                For Each Descarregamento In ListaDescarregamento
                    Dim repositorioDescarregamento As New Repositorio.ManifestoEletronicoMunicipDescarregamento
                    DescarreagmentoInfo = Descarregamento.PreencherInfo
                    ' The city number is kept before saving so the city's documents can be matched
                    ' against the value they were tagged with.
                    numMunicipioDesc = DescarreagmentoInfo.NumCid_memd
                    repositorioDescarregamento.AddNew(DescarreagmentoInfo)
                    repositorioDescarregamento.Save(True)
                    numMemd = repositorioDescarregamento.Num_memd
                    If Descarregamento.Documentos.Count > 0 Then
                        DocRepositorio = New Repositorio.ManifestoEletronicoDocVinculados
                        For Each doc In Descarregamento.Documentos
                            ' Only documents tagged with this city's NumCid_memd are saved, and
                            ' their NumMemd_medv is rewritten to the saved Num_memd. Example: a
                            ' city 3550 saved as row 17 stores every document tagged 3550 with 17,
                            ' while a document tagged 4100 under the same city is skipped.
                            If doc.NumMemd_medv = numMunicipioDesc Then
                                DocInfo = doc.PreencherInfo
                                DocInfo.NumMemd_medv = numMemd
                                DocRepositorio.AddNew(DocInfo)
                            End If
                        Next
                        DocRepositorio.Save(False)
                    End If

                    ' Entry documents in DocumentosEnt follow the same city matching, but they are
                    ' handed to the repository as they are, without a PreencherInfo call.
                    If Descarregamento.DocumentosEnt.Count > 0 Then
                        Dim DocEntInfo As Repositorio.ManifestoEletronicoDocVinculadosEntInfo
                        Dim DocEntRepositorio As New Repositorio.ManifestoEletronicoDocVinculadosEnt
                        Dim DocEntAlterados As New List(Of Repositorio.ManifestoEletronicoDocVinculadosEntInfo)

                        For Each doc In Descarregamento.DocumentosEnt
                            ' Same re-pointing as for the linked documents: NumMemd_medve must
                            ' hold the city number on entry and is replaced by the saved Num_memd
                            ' while saving; the city number is put back afterwards.
                            If doc.NumMemd_medve = numMunicipioDesc Then
                                DocEntInfo = doc
                                DocEntInfo.NumMemd_medve = numMemd
                                DocEntRepositorio.AddNew(DocEntInfo)
                                DocEntAlterados.Add(DocEntInfo)
                            End If
                        Next

                        ' The restore sits in a Finally so the city number is put back even when
                        ' Save throws. The items then still match the city on a later Salvar call.
                        Try
                            DocEntRepositorio.Save(False)
                        Finally
                            For Each docAlterado In DocEntAlterados
                                docAlterado.NumMemd_medve = numMunicipioDesc
                            Next
                        End Try
                    End If
                Next
            End If

            If ListaCondutores.Count > 0 Then
                Dim condutor As Repositorio.ManifestoEletronicoCondutoresInfo
                Dim CondutorRepositorio As New Repositorio.ManifestoEletronicoCondutores

                For Each itemCondutor In ListaCondutores
                    condutor = itemCondutor.PreencherInfo
                    CondutorRepositorio.AddNew(condutor)
                Next

                CondutorRepositorio.Save(False)
            End If

            If ListaPercurso.Count > 0 Then
                Dim PercursoRepositorio As New Repositorio.ManifestoEletronicoPercurso
                Dim PercursoInfo As Repositorio.ManifestoEletronicoPercursoInfo

                For Each percurso In ListaPercurso
                    PercursoInfo = percurso.PreencherInfo
                    PercursoRepositorio.AddNew(PercursoInfo)
                Next

                PercursoRepositorio.Save(False)
            End If

            If ListaValePedagio.Count > 0 Then
                Dim ValePedagioRepositorio As New Repositorio.ManifestoEletronicoValePedagio
                Dim ValePedagioInfo As Repositorio.ManifestoEletronicoValePedagioInfo

                For Each VP In ListaValePedagio
                    ValePedagioInfo = VP.PreencherInfo
                    ValePedagioRepositorio.AddNew(ValePedagioInfo)
                Next

                ValePedagioRepositorio.Save(False)
            End If

            If ListaCIOT.Count > 0 Then
                Dim CIOTRepositorio As New Repositorio.ManifestoEletronicoCIOT
                Dim CIOTInfo As Repositorio.ManifestoEletronicoCIOTInfo

                For Each ciot In ListaCIOT
                    CIOTInfo = ciot.PreencherInfo
                    CIOTRepositorio.AddNew(CIOTInfo)
                Next

                CIOTRepositorio.Save(False)
            End If

            If ListaContratantes.Count > 0 Then
                Dim ContratantesRepositorio As New Repositorio.ManifestoEletronicoContratante
                Dim ContratantesInfo As Repositorio.ManifestoEletronicoContratanteInfo

                For Each contratante In ListaContratantes
                    ContratantesInfo = contratante.PreencherInfo
                    ContratantesRepositorio.AddNew(ContratantesInfo)
                Next

                ContratantesRepositorio.Save(False)
            End If

            'produto predominante
            If ProdutoPredominante.NumItem_mepp > 0 Then
                ' The product object itself is added to its repository and written with
                ' Save(False).
                Dim produtoPredRep As New Repositorio.ManifestoEletronicoProdPredominante
                produtoPredRep.AddNew(ProdutoPredominante)
                produtoPredRep.Save(False)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Excluir o Manifesto
    ''' </summary>
    Public Sub Excluir(CodigoEmpresa As Integer, NumeroMDFe As Integer)

        Dim MDFEletronico As New Repositorio.ManifestoEletronico
        Try

            ' Dependent rows are removed before the header row. xu then takes the deleted keys, so
            ' after this call the in-memory header names a manifest that has just been deleted.
            ExcluirTabelasDependentes(CodigoEmpresa, NumeroMDFe)

            xu.Empresa_me = CodigoEmpresa
            xu.Num_me = NumeroMDFe

            MDFEletronico.Delete(xu.Empresa_me, xu.Num_me)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every child table's rows for one manifest key through throwaway business objects
    ''' that carry only that key. Both kinds of linked documents are removed before the unloading
    ''' cities they are tied to through Num_memd. The first failure stops the sequence and is
    ''' rethrown, leaving the later tables untouched. When called from Salvar, the header has
    ''' already been altered by then.
    ''' </summary>
    Private Sub ExcluirTabelasDependentes(CodigoEmpresa As Integer, NumeroMDFe As Integer)
        Dim carreg As New MDFEletronicoCarregamento
        Dim descargaMun As New MDFEletronicoMunicipDescarregamento
        Dim condutor As New MDFEletronicoCondutores
        Dim percurso As New MDFEletronicoPercurso
        Dim DocVinc As New MDFEletronicoDocVinculados
        Dim ValePedag As New MDFEletronicoValePedagio
        Dim CiotInfo As New MDFEletronicoCIOT
        Dim contratante As New MDFEletronicoContratantes
        Dim produtoPredoiminante As New MDFEletronicoProdPred
        Try

            carreg.EmpresaMe_mec = CodigoEmpresa
            carreg.NumMe_mec = NumeroMDFe
            carreg.ExcluirPorChaveDaManifesto()

            ' These two deletions take the key as arguments instead of through properties set
            ' beforehand.
            DocVinc.ExcluirPorChaveDaManifesto(CodigoEmpresa, NumeroMDFe)
            DocVinc.ExcluirPorChaveDaManifestoEnt(CodigoEmpresa, NumeroMDFe)

            descargaMun.EmpresaMe_memd = CodigoEmpresa
            descargaMun.NumMe_memd = NumeroMDFe
            descargaMun.ExcluirPorChaveDaManifesto()

            condutor.EmpresaMe_mec = CodigoEmpresa
            condutor.NumMe_mec = NumeroMDFe
            condutor.ExcluirPorChaveDaManifesto()

            percurso.EmpresaMe_mep = CodigoEmpresa
            percurso.NumMe_mep = NumeroMDFe
            percurso.ExcluirPorChaveDaManifesto()

            ValePedag.EmpresaMe_mevp = CodigoEmpresa
            ValePedag.NumMe_mevp = NumeroMDFe
            ValePedag.ExcluirPorChaveDaManifesto()

            CiotInfo.EmpresaMe_meciot = CodigoEmpresa
            CiotInfo.NumMe_meciot = NumeroMDFe
            CiotInfo.ExcluirPorChaveDaManifesto()

            contratante.EmpresaMe_mec = CodigoEmpresa
            contratante.NumMe_mec = NumeroMDFe
            contratante.ExcluirPorChaveDaManifesto()

            produtoPredoiminante.EmpresaMe_mepp = CodigoEmpresa
            produtoPredoiminante.NumMe_mepp = NumeroMDFe
            produtoPredoiminante.ExcluirPorChaveDaManifesto()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the header checks of Validar and then each child's own Validar, merging every result
    ''' with AddResultado. Sucesso starts True and is never set False directly here, so any failure
    ''' comes through what AddResultado merges. Unloading cities are checked as one list by
    ''' MDFEletronicoMunicipiosDescarregamento.Validar rather than one by one.
    ''' </summary>
    Public Function EstaValida(UsuarioLogado As String) As Comp.ResultadoExecucao
        Dim resultadoValidacao As New Comp.ResultadoExecucao
        Dim CarregamentoItem As MDFEletronicoCarregamento
        Dim PercursoItem As MDFEletronicoPercurso
        Dim CondutorItem As MDFEletronicoCondutores
        Dim ValePedagioItem As MDFEletronicoValePedagio
        Dim CIOTItem As MDFEletronicoCIOT

        Try

            resultadoValidacao.Sucesso = True

            ' Validar already reports empty loading, driver and unloading lists, so the loops
            ' below only add per-item checks.
            resultadoValidacao.AddResultado(Validar(UsuarioLogado), True)

            If ListaCarregamento.Count > 0 Then
                For Each CarregamentoItem In ListaCarregamento
                    resultadoValidacao.AddResultado(CarregamentoItem.Validar(), True)
                Next
            End If

            If ListaDescarregamento.Count > 0 Then
                resultadoValidacao.AddResultado(MDFEletronicoMunicipiosDescarregamento.Validar(ListaDescarregamento), True)
            End If

            If ListaPercurso.Count > 0 Then
                For Each PercursoItem In ListaPercurso
                    resultadoValidacao.AddResultado(PercursoItem.Validar(), True)
                Next
            End If

            If ListaCondutores.Count > 0 Then
                For Each CondutorItem In ListaCondutores
                    resultadoValidacao.AddResultado(CondutorItem.Validar(), True)
                Next
            End If

            If ListaValePedagio.Count > 0 Then
                For Each ValePedagioItem In ListaValePedagio
                    resultadoValidacao.AddResultado(ValePedagioItem.Validar(), True)
                Next
            End If

            If ListaCIOT.Count > 0 Then
                For Each CIOTItem In ListaCIOT
                    resultadoValidacao.AddResultado(CIOTItem.Validar(), True)
                Next
            End If

            If ListaContratantes.Count > 0 Then
                For Each ContratantesItem In ListaContratantes
                    resultadoValidacao.AddResultado(ContratantesItem.Validar(), True)
                Next
            End If

            Return resultadoValidacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one manifest by company and series plus the user-facing number NumMDFe_me, the
    ''' internal key Num_me, or both. Because of the inner joins with Empresas and ModeloNF, a
    ''' manifest whose company or model row is missing is not returned. Columns such as Desc_emp and
    ''' CodModelo_mnf come along with ManifestoEletronico.*.
    ''' </summary>
    Public Function BuscarDadosGeraisManifesto(codigoEmpresa As Integer, numMDFInformado As String, serieMDF As String, _
                                               Optional numMDF As Integer = 0) As Repositorio.ManifestoEletronico
        Dim manifestoEletronico As New Repositorio.ManifestoEletronico
        Dim sql As New StringBuilder

        Try

            sql.AppendLine(" SELECT ManifestoEletronico.*, ")
            sql.AppendLine(" 	Empresas.Desc_emp, ModeloNF.CodModelo_mnf, ModeloNF.Descr_mnf, ")
            sql.AppendLine(" 	Empresas.email_emp, Empresas.DDDFone_Emp, Empresas.Fone_emp ")
            sql.AppendLine(" FROM ManifestoEletronico ")
            sql.AppendLine(" INNER JOIN Empresas ON Codigo_emp = ManifestoEletronico.Empresa_me ")
            sql.AppendLine(" INNER JOIN ModeloNF ON Num_mnf = ManifestoEletronico.NumMnf_me ")

            sql.AppendLine(String.Format(" WHERE Empresa_me = {0} ", codigoEmpresa))
            ' Single quotes inside text values are doubled before the value goes into the literal.
            ' Numeric values are formatted in directly.
            sql.AppendLine(String.Format("   AND Serie_me = '{0}' ", Replace(serieMDF, "'", "''")))

            If Not numMDFInformado = "" Then
                sql.AppendLine(String.Format("   AND NumMDFe_me = '{0}' ", Replace(numMDFInformado, "'", "''")))
            End If

            If numMDF > 0 Then
                sql.AppendLine(String.Format("   AND Num_me = {0}", numMDF))
            End If

            ' Checked after the SQL is built but before it runs, so no query is issued without a
            ' number. Example: "" with numMDF 0 throws; "15" with 0 filters on NumMDFe_me = '15'
            ' alone; "" with 42 filters on Num_me = 42 alone.
            If numMDFInformado = "" AndAlso numMDF <= 0 Then
                Throw New Exception("Os parâmetros numMDFInformado e/ou numMDF devem ser informados.")
            End If

            manifestoEletronico.LoadByPersonalizado(sql.ToString)

            Return manifestoEletronico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists a company's manifests issued within a range of days, optionally narrowed by situation
    ''' and by comma-separated UF lists for loading, unloading and route. A join is added only when
    ''' its filter is present, because only then does the WHERE clause refer to the Carregamento
    ''' alias or the route table. DISTINCT collapses the repeated rows these joins produce when a
    ''' manifest has several loading cities or route entries.
    ''' </summary>
    Public Function BuscarManifestoPorUFs(codigoEmpresa As Integer, dataInicioEmissao As DateTime, dataFinalEmissao As DateTime, Optional UFCarregamento As String = "", Optional UFDescarregamento As String = "", Optional UFPercurso As String = "", Optional situacao As String = "") As UAUADODB.Recordset
        Dim manifesto As New Repositorio.ManifestoEletronico
        Dim sql As New StringBuilder
        Try
            sql.AppendLine(" SELECT DISTINCT ManifestoEletronico.* ")
            sql.AppendLine(" FROM ManifestoEletronico ")

            If UFCarregamento <> "" Then
                sql.AppendLine(" INNER JOIN ( ")
                sql.AppendLine("       SELECT * ")
                sql.AppendLine("       FROM ManifestoEletronicoCarregamento ")
                sql.AppendLine("       INNER JOIN Cidades ")
                sql.AppendLine("          ON Num_cid = ManifestoEletronicoCarregamento.NumCid_mec ")
                sql.AppendLine("    ) AS Carregamento ")
                sql.AppendLine("    ON Carregamento.EmpresaMe_mec = ManifestoEletronico.Empresa_me ")
                sql.AppendLine("    AND Carregamento.NumMe_mec = ManifestoEletronico.Num_me ")
            End If

            If UFPercurso <> "" Then
                ' Written as a LEFT JOIN, but the UF_mep filter that is always added with this
                ' join drops manifests without a matching route entry.
                sql.AppendLine(" LEFT JOIN ManifestoEletronicoPercurso ")
                sql.AppendLine("    ON ManifestoEletronicoPercurso.NumMe_mep = ManifestoEletronico.Num_me ")
                sql.AppendLine("    AND ManifestoEletronicoPercurso.EmpresaMe_mep = ManifestoEletronico.Empresa_me ")
            End If

            sql.AppendLine(String.Format(" WHERE Empresa_me = {0} ", codigoEmpresa))
            ' Both ends are written as MM/dd/yyyy, with the time fixed to 00:00:00 on the first
            ' day and 23:59:59 on the last. Any time part of the parameters is ignored, and both
            ' end days are included down to the last second.
            sql.AppendLine(String.Format("   AND DataEmis_me BETWEEN '{0} 00:00:00' AND '{1} 23:59:59' ", Format(dataInicioEmissao, "MM/dd/yyyy"), Format(dataFinalEmissao, "MM/dd/yyyy")))

            If Not situacao = "" Then
                ' Integer.Parse throws FormatException for non-numeric text before any query runs.
                sql.AppendLine(String.Format("   AND Situacao_me = {0} ", Integer.Parse(situacao)))
            End If

            If Not UFCarregamento = "" Then
                sql.AppendLine(String.Format("   AND Carregamento.DescUF_cid IN ({0}) ", MontarListaTexto(UFCarregamento)))
            End If

            If Not UFDescarregamento = "" Then
                ' The unloading UF is a column of the header itself, so this filter needs no join.
                sql.AppendLine(String.Format("   AND UFDescarregamento_me IN ({0}) ", MontarListaTexto(UFDescarregamento)))
            End If

            If Not UFPercurso = "" Then
                sql.AppendLine(String.Format("   AND ManifestoEletronicoPercurso.UF_mep IN ({0}) ", MontarListaTexto(UFPercurso)))
            End If

            sql.AppendLine(" ORDER BY DataEmis_me DESC ")

            Return manifesto.LoadSqlRecordset(sql.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns a comma-separated UF list into quoted SQL literals joined by ", ". Each piece is
    ''' trimmed; one already wrapped in single quotes loses that pair and has doubled inner quotes
    ''' collapsed, so pre-quoted and bare input give the same output. Then quotes are doubled and
    ''' the piece is rewrapped. Example: "SP, 'MG' ,RJ" gives 'SP', 'MG', 'RJ'. An empty piece, as
    ''' in "SP,,RJ", becomes '', and a lone quote becomes ''''.
    ''' </summary>
    Private Function MontarListaTexto(lista As String) As String
        Dim itens As New List(Of String)
        For Each item As String In lista.Split(","c)
            Dim valor As String = item.Trim()
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
            End If
            itens.Add("'" & valor.Replace("'", "''") & "'")
        Next
        Return String.Join(", ", itens)
    End Function

    ''' <summary>
    ''' Loads the UF rows whose AtInat_uf is 0. Load("AND") combines the Where conditions set on the
    ''' repository, which here is only that one.
    ''' </summary>
    Public Function BuscarUF() As Repositorio.CadastroUF
        Dim Uf As New Repositorio.CadastroUF
        Uf.Where.AtInat_uf.Value = 0
        Uf.Query.Load("AND")
        Return Uf
    End Function

    ''' <summary>
    ''' True only once xu has an Empresa_me above zero; zero or negative counts as not filled.
    ''' </summary>
    Public Function MDFEletronicoPreenchido() As Boolean
        Return xu.Empresa_me > 0
    End Function

    ''' <summary>
    ''' Valida as informações do Manifesto
    ''' </summary>
    ''' <param name="UsuarioLogado">Informar o RA do usuário logado.</param>
    Public Function Validar(UsuarioLogado As String) As Comp.ResultadoExecucao
        ' Checks the header fields and that at least one loading city, driver and unloading city
        ' exist. All messages are collected instead of stopping at the first, and any failure sets
        ' Sucesso to False. The list checks use the current counts, so the lists must be filled
        ' before this runs.
        Dim Resultado As New Comp.ResultadoExecucao
        Dim validaManifesto As New ValidacoesManifesto
        Dim erro As String = ""

        Try
            Resultado.Sucesso = True

            If Not validaManifesto.FoiInformadoNumeroMDFe(xu.NumMDFe_me) Then
                Resultado.AddMensagem("Informe o número do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoSerieMDFe(xu.Serie_me) Then
                Resultado.AddMensagem("Informe a série do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            ' The duplicate check runs only for a non-zero number. A message is added only when
            ' ExisteMDFeCadastrado returns True and has also filled erro; xu.Num_me is passed
            ' along with the company, series and number.
            If xu.NumMDFe_me <> 0 Then
                If validaManifesto.ExisteMDFeCadastrado(erro, xu.Empresa_me, xu.Serie_me, xu.NumMDFe_me, xu.Num_me) Then
                    If Not String.IsNullOrEmpty(erro) Then
                        Resultado.AddMensagem(erro)
                        Resultado.Sucesso = False
                    End If
                End If
            End If

            If Not validaManifesto.FoiInformadoModelo(xu.NumMnf_me) Then
                Resultado.AddMensagem("Informe o modelo do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoUF(xu.UFEmitente_me) Then
                Resultado.AddMensagem("Informe o UF do emitente do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoNumero(xu.NumEnd_me) Then
                Resultado.AddMensagem("Informe o número do endereço do emitente do manifesto eletrônico")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoTipoEmitente(xu.TipoEmitente_me) Then
                Resultado.AddMensagem("Informe o tipo do emitente do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoData(xu.DataEmis_me) Then
                Resultado.AddMensagem("Informe a data de emissão do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            ' Date and time are both taken from the same DataEmis_me value, through two different
            ' ValidacoesManifesto checks.
            If Not validaManifesto.FoiInformadoHora(xu.DataEmis_me) Then
                Resultado.AddMensagem("Informe a hora de emissão do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoCarregamento(ListaCarregamento.Count) Then
                Resultado.AddMensagem("O manifesto eletrônico deverá conter pelo menos um município de carregamento.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoUF(xu.UFDescarregamento_me) Then
                Resultado.AddMensagem("Informe o UF do descarregamento do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoCNPJ(xu.CNPJ_me) Then
                Resultado.AddMensagem("Informe o CNPJ do emitente do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoInscricaoEstadual(xu.InscrEst_me) Then
                Resultado.AddMensagem("Informe a inscrição estadual do emitente do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            'VALIDAÇÃO DE ENDEREÇO FOI OBTIDO ATRAVÉS DA CONSULTA DO CEP NO WS DOS CORREIOS
            If Not validaManifesto.ExisteEnderecoEmitente(xu.NumBrrLogBrr_me, xu.NumLogrLogBrr_me) Then
                Resultado.AddMensagem("O endereço do emitente foi digitado no cadastro de empresas, para gravar o manifesto deverá selecionar o endereço clicando no botão ''Consultar endereços do CEP'' no folder ''Emitente'' do manifesto, preenchendo os dados do endereço corretamente!" & vbNewLine & vbNewLine & "Observação*: Poderá alterar no cadastro de empresa o endereço do emitente, selecionando o endereço no botão ''Consultar endereços do CEP'' facilitando ao inserir novos manifestos eletrônicos para o mesmo." & vbNewLine & vbNewLine & "Observação**: É necessário também que no cadastro de cidades, exista o código do IBGE para o município do endereço.")
                Resultado.Sucesso = False
            End If

            ' The key check receives the IBGE code of the emitter's UF and the model's code, both
            ' looked up from the database, plus the header's key fields and the stored
            ' ChaveMDFe_me. A lookup that finds nothing passes an empty string. A message is added
            ' only when the check fails and erro is not empty.
            If Not validaManifesto.ValidaChaveMDFe(erro, RetornarIBGEEmitente(xu.CodNacaoEmitente_me, xu.UFEmitente_me), xu.DataEmis_me, xu.CNPJ_me, RetornarCodigoModelo(xu.NumMnf_me), xu.Serie_me, xu.NumMDFe_me, 1, 1, xu.ChaveMDFe_me, False) Then
                If Not String.IsNullOrEmpty(erro) Then
                    Resultado.AddMensagem(erro)
                    Resultado.Sucesso = False
                End If
            End If

            If Not validaManifesto.FoiInformadoPlaca(xu.PlacaVeiculo_me) Then
                Resultado.AddMensagem("Informe a placa do veículo de tração do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoUF(xu.UFVeiculo_me) Then
                Resultado.AddMensagem("Informe a UF do veículo de tração do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoTaraKG(xu.TaraVeiculo_me) Then
                Resultado.AddMensagem("Informe a tara (KG) do veículo de tração do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoTipoCarroceria(xu.TipoCarroceria_me) Then
                Resultado.AddMensagem("Informe o tipo de carroceria do veículo de tração do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoTipoRodado(xu.TipoRodado_me) Then
                Resultado.AddMensagem("Informe o tipo rodado do veículo de tração do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            ' Owner, RNTRC and owner type are required only when ProprietarioNaoEhEmitente_me is
            ' set.
            If xu.ProprietarioNaoEhEmitente_me Then
                If Not validaManifesto.FoiInformadoProprietario(xu.CodPesProprietario_me) Then
                    Resultado.AddMensagem("Informe o proprietário do manifesto eletrônico.")
                    Resultado.Sucesso = False
                End If

                If Not validaManifesto.FoiInformadoRNTRC(xu.RNTRCProprietario_me) Then
                    Resultado.AddMensagem("Informe o RNTRC do proprietário do manifesto eletrônico.")
                    Resultado.Sucesso = False
                End If

                If Not validaManifesto.FoiInformadoTipoProprietario(xu.TipoProprietario_me) Then
                    Resultado.AddMensagem("Informe o tipo do proprietário do manifesto eletrônico.")
                    Resultado.Sucesso = False
                End If
            End If

            If Not validaManifesto.FoiInformadoCondutor(ListaCondutores.Count) Then
                Resultado.AddMensagem("O manifesto eletrônico deverá conter pelo menos um condutor.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoDescarregamento(ListaDescarregamento.Count) Then
                Resultado.AddMensagem("O manifesto eletrônico deverá conter pelo menos um município de descarregamento.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoValorTotalCarga(xu.ValorTotalMDFe_me) Then
                Resultado.AddMensagem("Informe o valor total da carga do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoUnidadeMedida(xu.CodigoUnidadeMedida_me) Then
                Resultado.AddMensagem("Informe a unidade de medida do peso bruto do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            If Not validaManifesto.FoiInformadoPesoBrutoCarga(xu.PesoTotalCarga_me) Then
                Resultado.AddMensagem("Informe o peso bruto total da carga do manifesto eletrônico.")
                Resultado.Sucesso = False
            End If

            ' ValidarTodasUFs receives Resultado itself and may add its own messages. Here only
            ' Sucesso is set, from its return value.
            If Not validaManifesto.ValidarTodasUFs(xu, Resultado) Then
                Resultado.Sucesso = False
            End If

            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validar regras para EXCLUSÃO do MDFE
    ''' </summary>
    Public Function ValidarExclusao(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        ' Reads the stored situation rather than xu, so the answer reflects the database row for
        ' the given key. An unknown key reads as situation "0" through ObterSituacaoMDFe. The
        ' message embeds whatever situation text was read.
        Dim resultado As New Comp.ResultadoExecucao
        Dim validacoesManifesto As New ValidacoesManifesto

        Dim situacao As String = ""

        Try

            resultado.Sucesso = True

            situacao = RetornarSituacaoMDFe(codigoEmpresa, numeroManifesto)

            If Not validacoesManifesto.PodeExcluirMDFe(situacao) Then
                resultado.AddMensagem(String.Format("Não é possível excluir o MDFe na situação {0}.", situacao))
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validar regras para TRANSMISSÃO do MDFE
    ''' </summary>
    Public Function ValidarTransmissao(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim validacoesManifesto As New ValidacoesManifesto

        Dim situacao As String = ""


        Try
            resultado.Sucesso = True

            situacao = RetornarSituacaoMDFe(codigoEmpresa, numeroManifesto)
            ' The message names situations 0 and 2, but which values pass is decided by
            ' PodeTransmitirMDFe alone. The sibling checks below work the same way.
            If Not validacoesManifesto.PodeTransmitirMDFe(situacao) Then
                resultado.AddMensagem("Para transmitir o MDFe, é necessário que a situação esteja como 0 - Não enviado ou 2 - Rejeitado.")
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Valida o MDFe para consulta dos dados sobre o retorno do sefaz.
    ''' </summary>
    Public Function ValidarConsulta(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        ' Unlike the sibling checks it has no Try block; exceptions still reach the caller
        ' unchanged, as the other methods only rethrow.
        Dim resultado As New Comp.ResultadoExecucao
        Dim validacoesManifesto As New ValidacoesManifesto

        Dim situacao As String = ""

        resultado.Sucesso = True

        situacao = RetornarSituacaoMDFe(codigoEmpresa, numeroManifesto)
        If Not validacoesManifesto.PodeConsultarMDFe(situacao) Then
            resultado.AddMensagem("Para consultar o MDFe, é necessário que a situação esteja como 1 - Enviado.")
            resultado.Sucesso = False
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Validar regras para CANCELAMENTO do MDFE
    ''' </summary>
    Public Function ValidarCancelamento(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim validacoesManifesto As New ValidacoesManifesto

        Dim situacao As String = ""

        Try

            resultado.Sucesso = True

            situacao = RetornarSituacaoMDFe(codigoEmpresa, numeroManifesto)

            If Not validacoesManifesto.PodeCancelarMDFe(situacao) Then
                resultado.AddMensagem("Para cancelar o MDFe, é necessário que a situação esteja como 3 - Autorizado.")
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validar regras para Encerramento do MDFE
    ''' </summary>
    Public Function ValidarEncerramento(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim validacoesManifesto As New ValidacoesManifesto

        Dim situacao As String = ""

        Try

            resultado.Sucesso = True

            situacao = RetornarSituacaoMDFe(codigoEmpresa, numeroManifesto)

            If Not validacoesManifesto.PodeEncerrarMDFe(situacao) Then
                resultado.AddMensagem("Para encerrar o MDFe, é necessário que a situação esteja como 3 - Autorizado.")
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validar regras para Impressão do MDFE
    ''' </summary>
    Public Function ValidarImprimir(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim validacoesManifesto As New ValidacoesManifesto

        Dim situacao As String = ""

        Try

            resultado.Sucesso = True

            situacao = RetornarSituacaoMDFe(codigoEmpresa, numeroManifesto)

            If Not validacoesManifesto.PodeImprimirMDFe(situacao) Then
                resultado.AddMensagem("Para imprimir o MDFe, é necessário que a situação esteja como 3 - Autorizado.")
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validar regras para ALTERAÇÃO do MDFE
    ''' </summary>
    Public Function ValidarAlteracao(codigoEmpresa As Integer, numeroManifesto As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim validacoesManifesto As New ValidacoesManifesto

        Dim situacao As String = ""
        ' Declared as Object, so the comparison with "" below is late-bound. An empty string from
        ' MotivoNaoPodeAlterar means alteration is allowed, and any other text becomes the
        ' message.
        Dim motivo As Object = ""

        Try

            resultado.Sucesso = True

            situacao = RetornarSituacaoMDFe(codigoEmpresa, numeroManifesto)

            motivo = validacoesManifesto.MotivoNaoPodeAlterar(situacao)
            If motivo <> "" Then
                resultado.AddMensagem(motivo)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Calls ObterSituacaoMDFe and discards the environment value it returns through tipoAmbiente.
    ''' </summary>
    Public Function RetornarSituacaoMDFe(codigoEmpresa As Integer, numeroManifesto As Integer) As String
        Dim tipoAmbiente As String = ""

        Return ObterSituacaoMDFe(codigoEmpresa, numeroManifesto, tipoAmbiente)
    End Function

    ''' <summary>
    ''' Reads Situacao_me and TipoAmbiente_me by primary key. A missing row gives situation "0",
    ''' since the Integer 0 assigned to the String becomes "0", and an empty tipoAmbiente; a null
    ''' TipoAmbiente_me also gives "". Callers therefore cannot tell a missing manifest from one
    ''' stored in situation 0.
    ''' </summary>
    Public Function ObterSituacaoMDFe(codigoEmpresa As Integer, numeroManifesto As Integer, ByRef tipoAmbiente As String) As String
        Dim manifestoEletronico As New Repositorio.ManifestoEletronico
        Dim situacao As String

        manifestoEletronico.LoadByPrimaryKey(codigoEmpresa, numeroManifesto)
        If Not manifestoEletronico.DefaultView.EOF Then
            situacao = manifestoEletronico.DefaultView.Fields("Situacao_me").Value
            If manifestoEletronico.IsColumnNull("TipoAmbiente_me") Then
                tipoAmbiente = ""
            Else
                tipoAmbiente = manifestoEletronico.DefaultView.Fields("TipoAmbiente_me").Value
            End If
        Else
            situacao = 0
            tipoAmbiente = ""
        End If

        Return situacao
    End Function

    ''' <summary>
    ''' Returns the CodIBGE_uf of the UF row keyed by nation and UF text. It returns "" when the row
    ''' is missing or the column is null.
    ''' </summary>
    Public Function RetornarIBGEEmitente(nacao As String, descUF As String) As String
        Dim ibgeEmpresa As String = ""
        Dim uf As New Repositorio.CadastroUF

        Try
            uf.LoadByPrimaryKey(nacao, descUF)
            If Not uf.DefaultView.EOF Then
                If Not IsDBNull(uf.DefaultView.Fields("CodIBGE_uf").Value) Then
                    ibgeEmpresa = uf.DefaultView.Fields("CodIBGE_uf").Value
                End If
            End If

            Return ibgeEmpresa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns CodModelo_mnf for the given ModeloNF key, or "" when no row is found.
    ''' </summary>
    Public Function RetornarCodigoModelo(modeloMDFe As Integer) As String
        Dim codigoModeloMDFe As String = ""
        Dim Modelos As New Repositorio.ModeloNF

        Try
            Modelos.LoadByPrimaryKey(modeloMDFe)
            If Not Modelos.DefaultView.EOF Then
                codigoModeloMDFe = Modelos.DefaultView.Fields("CodModelo_mnf").Value
            End If

            Return codigoModeloMDFe
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Resets a backing field by reflection. It looks for a non-public instance field named "_"
    ''' plus columnName, so "Num_me" targets "_Num_me". The lookup is on the base type of the
    ''' object's runtime type, so the field must be declared there. An Int64 field gets 0, and any
    ''' other type gets Nothing, which sets a value type to its default. If no such field exists,
    ''' field is Nothing and reading FieldType throws NullReferenceException.
    ''' </summary>
    Public Sub SetColumnNullBase(columnName As String)
        Dim field As FieldInfo = [GetType]().BaseType.GetField("_" + columnName, BindingFlags.Instance Or BindingFlags.NonPublic)
        If field.FieldType.Name = "Int64" Then
            field.SetValue(Me, CLng(Nothing))
        Else
            field.SetValue(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Fetches the full address for one neighbourhood/street pair in LogBairro, joined through city
    ''' and nation. Both arguments must parse as Long, or FormatException is thrown before any
    ''' query. A pair with no LogBairro row yields an empty recordset.
    ''' </summary>
    Public Function BuscarDadosEndereco(bairro As String, logradouro As String) As UAUADODB.Recordset
        Dim manifesto As New Repositorio.ManifestoEletronico
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("SELECT Logradouro.CEP_Logr, Logradouro.Desc_Logr, Bairro.Desc_brr, CodBancoCentral_Nacao,")
            sql.AppendLine("   Cidades.Desc_cid, Cidades.DescUF_cid, Cidades.CodIBGE_cid, Cidades.CodDIMOB_Cid, Descr_Nacao, Cidades.Num_cid ")
            sql.AppendLine("FROM LogBairro")
            sql.AppendLine("INNER JOIN Bairro")
            sql.AppendLine("   ON LogBairro.NumBrr_logBrr = Bairro.Num_brr")
            sql.AppendLine("INNER JOIN Logradouro")
            sql.AppendLine("   ON LogBairro.NumLogr_logBrr = Logradouro.Num_logr")
            sql.AppendLine("INNER JOIN Cidades")
            sql.AppendLine("   ON Bairro.NumCid_brr = Cidades.Num_cid")
            sql.AppendLine("INNER JOIN Nacao")
            sql.AppendLine("   ON Nacao.Codigo_Nacao = Cidades.CodNacao_cid")
            sql.AppendLine(String.Format("WHERE LogBairro.NumBrr_logBrr = {0}", Long.Parse(bairro)))
            sql.AppendLine(String.Format("   AND LogBairro.NumLogr_logBrr = {0}", Long.Parse(logradouro)))

            Return manifesto.LoadSqlRecordset(sql.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Computes the next number for a company and series as the largest NumMDFe_me cast to
    ''' NUMERIC(20), plus one. The cast makes the maximum numeric, so stored "9" and "10" give 11
    ''' rather than the text maximum "9". With no rows, ISNULL gives 0 + 1 = 1. Every NumMDFe_me in
    ''' that company and series must convert to a number, or the query fails.
    ''' </summary>
    Public Function GerarNovoNumeroMDFe(empresa As Integer, serieNf As String) As String
        Dim manifesto As New Repositorio.ManifestoEletronico
        Dim sql As New StringBuilder
        Dim rstGeraNumero As DAL.UAUrecordset

        Try

            ' AppendFormat adds no line break, so the leading space before From keeps the two
            ' clauses apart.
            sql.AppendFormat(" Select ISNULL(MAX(CAST({0} As NUMERIC(20))), 0) + 1 As {0} ", "NumMDFe_me")
            sql.AppendLine(" From ManifestoEletronico ")
            sql.AppendLine(String.Format(" Where Empresa_me = {0} And Serie_me = '{1}' ", empresa, Replace(serieNf, "'", "''")))

            rstGeraNumero = manifesto.LoadSqlRecordset(sql.ToString)

            ' Both the Integer 1 and the field value are converted to the String return type.
            If rstGeraNumero.RecordCount = 0 OrElse IsDBNull(rstGeraNumero.Fields("NumMDFe_me").Value) Then
                Return 1
            Else
                Return rstGeraNumero.Fields("NumMDFe_me").Value
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
