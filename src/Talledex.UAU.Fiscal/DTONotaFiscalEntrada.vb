' Holds one incoming fiscal note as it passes between layers. Its header, electronic-note, status,
' product-total, service-total and transport records are public properties. Product items, service
' items and addresses sit in private lists, and a public list holds fiscal observation entries
' that each own their other-obligation records. Callers fill the lists with the Add methods, read
' them either as a count plus an index accessor or as the live list, and empty them with the
' Deletar methods. The Preenchida functions decide which parts are present from key values: a
' positive company code, positive totals, a non-null freight column, or the note type and
' electronic flags.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Linq
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' AutoDual makes the runtime generate a dual COM interface for the class, so COM clients can call
''' its public members, including the count and index accessors.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DTONotaFiscalEntrada

    Private ListaItensProdutos As New List(Of ItensNotaFiscalEntProdutoInfoExt)
    Private ListaItensServicos As New List(Of ItensNotaFiscalEntInfoExt)
    Private ListaEnderecosNF As New List(Of NotaFiscalEntEnderecoInfoExt)
    ''' <summary>
    ''' Unlike the other lists this one is public, so callers reach it directly as well as through
    ''' AddObsLancFiscal; AddOutraObrigacao fills each entry's OutrasObrigacoes collection.
    ''' </summary>
    Public ListaObsLanc As New List(Of NotaFiscalEntObsLancInfoExt)

    Public Sub New()
        ' Freight starts as NULL so NotaFiscalEntTransportePreenchida reports no transport data
        ' until a caller assigns a freight value.
        infoNotasFiscaisEntTransporte.SetColumnNull(infoNotasFiscaisEntTransporte.ColumnNames().Frete_nfet)
    End Sub

    Public Sub AddItensProduto(infoItensProduto As ItensNotaFiscalEntProdutoInfoExt)
        ListaItensProdutos.Add(infoItensProduto)
    End Sub

    Public Sub AddObsLancFiscal(obsLancFiscal As NotaFiscalEntObsLancInfoExt)
        ListaObsLanc.Add(obsLancFiscal)
    End Sub

    Public Sub DeletarObsLancFiscal()
        ListaObsLanc.Clear()
    End Sub

    ''' <summary>
    ''' Adds the record to the first observation entry whose NumNfe_nfeol equals numNfe and then
    ''' stops; if no entry matches, nothing is added and no error is raised, so the observation must
    ''' be added first with AddObsLancFiscal.
    ''' </summary>
    Public Sub AddOutraObrigacao(empresa As Integer, numNfe As Integer, numNfeol As Integer, num As Integer, codigoTaai As String,
                                     descrCompl As String, porcICMS As Double, valBaseIcms As Double, valIcms As Double, valOutros As Double)
        For i As Integer = 0 To ListaObsLanc.Count - 1
            If ListaObsLanc(i).NumNfe_nfeol = numNfe Then
                ' CShort throws OverflowException when empresa is above 32767 or below -32768.
                ListaObsLanc(i).OutrasObrigacoes.Add(New NotasFiscaisEntOutrasObrigacoesInfo() With {.Empresa_nfeob = CShort(empresa),
                                                                                                     .NumNfe_nfeob = numNfe,
                                                                                                     .NumNfeol_nfeob = numNfeol,
                                                                                                     .Num_nfeob = num,
                                                                                                     .CodigoTaai_nfeob = codigoTaai,
                                                                                                     .DescrCompl_nfeob = descrCompl,
                                                                                                     .PorcICMS_nfeob = porcICMS,
                                                                                                     .ValBaseIcms_nfeob = valBaseIcms,
                                                                                                     .ValIcms_nfeob = valIcms,
                                                                                                     .ValOutros_nfeob = valOutros})
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Empties the other-obligation records of every observation entry but keeps the entries
    ''' themselves; DeletarObsLancFiscal removes the entries.
    ''' </summary>
    Public Sub DeletarOutraObrigacao()
        For i As Integer = 0 To ListaObsLanc.Count - 1
            ListaObsLanc(i).OutrasObrigacoes.Clear()
        Next
    End Sub

    Public Sub DeletarItensProdutos()
        ListaItensProdutos.Clear()
    End Sub

    Public Function TotalItensProduto() As Int32
        Return ListaItensProdutos.Count
    End Function

    ''' <summary>
    ''' An index outside 0 to TotalItensProduto()-1 returns Nothing instead of throwing; with three
    ''' items, index 3 gives Nothing.
    ''' </summary>
    Public Function RetornaItensProduto(ByVal index As Int32) As ItensNotaFiscalEntProdutoInfoExt
        If index >= 0 AndAlso index < ListaItensProdutos.Count Then
            Return ListaItensProdutos(index)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the internal list itself, so items the caller adds or removes also change
    ''' TotalItensProduto and RetornaItensProduto.
    ''' </summary>
    Public Function RetornarListaItensProduto() As List(Of ItensNotaFiscalEntProdutoInfoExt)
        Return ListaItensProdutos
    End Function

    Public Sub AddItensServico(infoItensServico As ItensNotaFiscalEntInfoExt)
        ListaItensServicos.Add(infoItensServico)
    End Sub

    Public Sub DeletarItensServicos()
        ListaItensServicos.Clear()
    End Sub

    Public Function TotalItensServico() As Int32
        Return ListaItensServicos.Count
    End Function

    Public Function RetornaItensServico(ByVal index As Int32) As ItensNotaFiscalEntInfoExt
        If index >= 0 AndAlso index < ListaItensServicos.Count Then
            Return ListaItensServicos(index)
        End If
        Return Nothing
    End Function

    Public Function RetornarListaItensServico() As List(Of ItensNotaFiscalEntInfoExt)
        Return ListaItensServicos
    End Function

    Public Sub AddEnderecosNF(infoEnderecoNF As NotaFiscalEntEnderecoInfoExt)
        ListaEnderecosNF.Add(infoEnderecoNF)
    End Sub

    Public Function TotalEnderecosNF() As Int32
        Return ListaEnderecosNF.Count
    End Function

    Public Sub DeletarEnderecosNF()
        ListaEnderecosNF.Clear()
    End Sub

    Public Function RetornaEnderecosNF(ByVal index As Int32) As NotaFiscalEntEnderecoInfoExt
        If index >= 0 AndAlso index < ListaEnderecosNF.Count Then
            Return ListaEnderecosNF(index)
        End If
        Return Nothing
    End Function

    Public Function RetornarListaEnderecosNF() As List(Of NotaFiscalEntEnderecoInfoExt)
        Return ListaEnderecosNF
    End Function

    Public Function NotaFiscalPreenchida() As Boolean
        Dim retorno As Boolean
        ' Only a positive company code counts as filled: Nothing or 0 takes this branch, and a
        ' negative code such as -1 matches neither branch and leaves the default False.
        If IsNothing(infoNotasFiscaisEnt) OrElse infoNotasFiscaisEnt.Empresa_nfe = 0 Then
            retorno = False
        ElseIf infoNotasFiscaisEnt.Empresa_nfe > 0 Then
            retorno = True
        End If
        Return retorno
    End Function

    Public Function NotaFiscalEntEletPreenchida() As Boolean
        'Nota Fiscal Eletronica de Entrada somente é gerada quando for Normal ou Complementar de compras por isso a verificação nas regras de negócio abaixo
        Dim lTipoNF As Boolean = (infoNotasFiscaisEnt.Tipo_nfe = 0 Or infoNotasFiscaisEnt.Tipo_nfe = 2)
        Return lTipoNF And infoNotasFiscaisEnt.NfEletronica_nfe And infoNotasFiscaisEnt.NFePropria_nfe
    End Function

    Public Function NotaFiscalEntTotalProdutoPreenchida() As Boolean
        ' A total of zero or below counts as no product totals, so a note whose products sum to 0
        ' is reported as having none.
        Return infoNotaFiscalEntTotalProduto.ValTotProd_nfetp > 0
    End Function

    Public Function NotaFiscalEntTotalServicoPreenchida() As Boolean
        Return infoNotaFiscalEntTotalServico.ValTotServ_nfets > 0
    End Function

    Public Function NotaFiscalEntTransportePreenchida() As Boolean
        ' True only once a freight value replaces the NULL set in the constructor.
        Return Not infoNotasFiscaisEntTransporte.IsColumnNull(infoNotasFiscaisEntTransporte.ColumnNames().Frete_nfet)
    End Function

    Public Function IsColumnNullNotaFiscalEntrada(ByVal nomeColuna As String) As Boolean
        ' Checks a header column by name, for callers that must tell an unset column from a stored
        ' value.
        Return infoNotasFiscaisEnt.IsColumnNull(nomeColuna)
    End Function

    Public Property NaoRealizouApuracaoICMS As Boolean

    Public Property UsuarioTemPermissaoEConfirmouAlteracao As Boolean

    Public Property ObraRelAdm_nfeAnt As String

    Public Property NumRelAdm_nfeAnt As String

    ''' <summary>
    ''' Created together with the DTO, so it is Nothing only if a caller assigns Nothing;
    ''' NotaFiscalPreenchida still checks for that case.
    ''' </summary>
    Public Property infoNotasFiscaisEnt As New NotasFiscaisEntInfo

    Public Property infoNotaFiscalEntElet As New NotaFiscalEntEletInfo

    Public Property infoNotasFiscaisEntStatus As New NotasFiscaisEntStatusInfo

    Public Property infoNotaFiscalEntTotalProduto As New NotaFiscalEntTotalProdutoInfo

    Public Property infoNotaFiscalEntTotalServico As New NotaFiscalEntTotalServicoInfo

    Public Property infoNotasFiscaisEntTransporte As New NotasFiscaisEntTransporteInfo

    Public Property NotaFiscalAvulsa As Boolean

    Public Property VincCaixaObra As Boolean

End Class
