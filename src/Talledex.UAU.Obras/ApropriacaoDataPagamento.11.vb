' Holds the data shapes and the cached lookups this partial class uses when splitting process
' payments by payment date. MontarCacheApropriacaoCusto loads, for a set of processes, the
' per-process flag dictionary, the parent-process dictionary, the additions/discounts list and the
' ItemProcSI repository in one pass. VerificarApropDataPagto, ConsultarDescontosAprop and
' ConsultarItemProcSiPorProcesso then answer from that shared state instead of querying on each
' call, so the cache must be built before any of them runs. InicializarListas resets the working
' lists separately. MigraDiferencaEntreMesPLvsDtPgto folds per-month differences into the totals
' of linked items.
Option Strict Off
Option Explicit On
Imports System.Linq
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Partial Public Class ApropriacaoDataPagamento
    Implements System.IDisposable

#Region "Classes utilizadas nos métodos"
    ''' <summary>
    ''' Value type, so an element read from a List of it is a copy; changing its values means
    ''' writing the element back into the list, as with the
    ''' _valoresDescontoNasSIsSemRegistroDescontoPorMes list created in InicializarListas.
    ''' </summary>
    Private Structure ValorDescontoEAcrescimoDasSIsPorMes
        Public Property mes As Date
        Public Property valorDesconto As Double
        Public Property valorAcrescimo As Double
    End Structure

    Public Class ParcelaOrigem
        Private _mes As String
        Private _valor As Double
        Private _valorBruto As Double

        Property mes() As String
            Set(ByVal Value As String)
                _mes = Value
            End Set
            Get
                Return _mes
            End Get
        End Property
        Property valor() As Double
            Set(ByVal Value As Double)
                _valor = Value
            End Set
            Get
                Return _valor
            End Get
        End Property
        Property valorBruto() As Double
            Set(ByVal Value As Double)
                _valorBruto = Value
            End Set
            Get
                Return _valorBruto
            End Get
        End Property
    End Class

    Partial Public Class ParcelaDestino
        Private Property _mes As String
        Private Property _valor As Double
    End Class


    ''' <summary>
    ''' Month-keyed amount with a separate desconto; both _parcelasOrigem and _parcelasDestino are
    ''' lists of this type. mesIgual compares the month text exactly, so months written in different
    ''' formats do not match.
    ''' </summary>
    Public Class parcela
        Private _mes As String
        Private _valor As Double
        Private _desconto As Double

        Property mes() As String
            Set(ByVal Value As String)
                _mes = Value
            End Set
            Get
                Return _mes
            End Get
        End Property
        Property valor() As Double
            Set(ByVal Value As Double)
                _valor = Value
            End Set
            Get
                Return _valor
            End Get
        End Property
        Property desconto() As Double
            Set(ByVal Value As Double)
                _desconto = Value
            End Set
            Get
                Return _desconto
            End Get
        End Property
        ' Predicate for FindIndex: the parcela of the same month.
        Public Function mesIgual(outra As parcela) As Boolean
            Return outra.mes = _mes
        End Function
    End Class

    ''' <summary>
    ''' Discount record whose due and extension dates are kept as text; ListDescProc holds these.
    ''' </summary>
    Public Class DescontoProc
        Private DescDesconto As String
        Private Dtvenci As String
        Private Valor As Double
        Private DtProrrog As String

        Property DescricaoDesc() As String
            Set(ByVal Value As String)
                DescDesconto = Value
            End Set
            Get
                Return DescDesconto
            End Get
        End Property
        Property DataVencimento() As String
            Set(ByVal Value As String)
                Dtvenci = Value
            End Set
            Get
                Return Dtvenci
            End Get
        End Property
        Property ValorDesc() As Double
            Set(ByVal Value As Double)
                Valor = Value
            End Set
            Get
                Return Valor
            End Get
        End Property
        Property DataProrrogacao() As String
            Set(ByVal Value As String)
                DtProrrog = Value
            End Set
            Get
                Return DtProrrog
            End Get
        End Property

    End Class

    ''' <summary>
    ''' gin is the only accessor for the Valor field.
    ''' </summary>
    Public Class ValorDesconto
        Private Valor As Double
        Private Vencimento As String
        Property gin() As Double
            Set(ByVal Value As Double)
                Valor = Value
            End Set
            Get
                Return Valor
            End Get
        End Property
        Property DataVencimento() As String
            Set(ByVal Value As String)
                Vencimento = Value
            End Set
            Get
                Return Vencimento
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One per-month difference. MigraDiferencaEntreMesPLvsDtPgto reads MesDiff through CDate, so
    ''' it must hold text that parses as a date, and that method zeroes ValorDiff once the amount
    ''' has been moved.
    ''' </summary>
    Public Class DiferencasSi
        Private Mes As String
        Private Valor As Double

        Property MesDiff() As String
            Set(ByVal Value As String)
                Mes = Value
            End Set
            Get
                Return Mes
            End Get
        End Property
        Property ValorDiff() As Double
            Set(ByVal Value As Double)
                Valor = Value
            End Set
            Get
                Return Valor
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Payment grouping for one Empresa and Obra, with its total and the selected items it covers.
    ''' </summary>
    Public Class DadosPagamento
        Private List As List(Of ItensSelecionados)
        Private Emp As Integer
        Private Obr As String
        Private Valor As Double

        Property ListaItensSel() As List(Of ItensSelecionados)
            Set(ByVal Value As List(Of ItensSelecionados))
                List = Value
            End Set
            Get
                Return List
            End Get
        End Property
        Property Empresa() As Integer
            Set(ByVal Value As Integer)
                Emp = Value
            End Set
            Get
                Return Emp
            End Get
        End Property
        Property Obra() As String
            Set(ByVal Value As String)
                Obr = Value
            End Set
            Get
                Return Obr
            End Get
        End Property
        Property ValorTotal() As Double
            Set(ByVal Value As Double)
                Valor = Value
            End Set
            Get
                Return Valor
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A selected item together with the linked ItensVinculadosPl entries it splits into;
    ''' MigraDiferencaEntreMesPLvsDtPgto works only on the first element of a list of these.
    ''' </summary>
    Public Class ItensSelecionados
        Private List As List(Of ItensVinculadosPl)
        Private Insumo As String
        Private DescInsumo As String
        Private Unid As String
        Private Qtde As Double
        Private Preco As Double
        Private Total As Double
        Private CAP As String

        Property listaItensVincPl() As List(Of ItensVinculadosPl)
            Set(ByVal Value As List(Of ItensVinculadosPl))
                List = Value
            End Set
            Get
                Return List
            End Get
        End Property
        Property CodigoInsumo() As String
            Set(ByVal Value As String)
                Insumo = Value
            End Set
            Get
                Return Insumo
            End Get
        End Property
        Property DescricaoInsumo() As String
            Set(ByVal Value As String)
                DescInsumo = Value
            End Set
            Get
                Return DescInsumo
            End Get
        End Property
        Property Unidade() As String
            Set(ByVal Value As String)
                Unid = Value
            End Set
            Get
                Return Unid
            End Get
        End Property
        Property Quantidade() As Double
            Set(ByVal Value As Double)
                Qtde = Value
            End Set
            Get
                Return Qtde
            End Get
        End Property
        Property PrecoIns() As Double
            Set(ByVal Value As Double)
                Preco = Value
            End Set
            Get
                Return Preco
            End Get
        End Property
        Property TotalIns() As Double
            Set(ByVal Value As Double)
                Total = Value
            End Set
            Get
                Return Total
            End Get
        End Property
        Property CodCAP() As String
            Set(ByVal Value As String)
                CAP = Value
            End Set
            Get
                Return CAP
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Linked item whose MesPlanej and TotalIns are what MigraDiferencaEntreMesPLvsDtPgto matches
    ''' and increments.
    ''' </summary>
    Public Class ItensVinculadosPl
        Private Insumo As String
        Private DescInsumo As String
        Private Unid As String
        Private Qtde As Double
        Private ItemPl As String
        Private ProdPl As Integer
        Private ContPl As Integer
        Private ServPl As String
        Private MesPl As String
        Private Preco As Double
        Private Total As Double
        Private InsumoProc As String
        Private Chave As String

        Property CodigoInsumo() As String
            Set(ByVal Value As String)
                Insumo = Value
            End Set
            Get
                Return Insumo
            End Get
        End Property
        Property DescricaoInsumo() As String
            Set(ByVal Value As String)
                DescInsumo = Value
            End Set
            Get
                Return DescInsumo
            End Get
        End Property
        Property Unidade() As String
            Set(ByVal Value As String)
                Unid = Value
            End Set
            Get
                Return Unid
            End Get
        End Property
        Property Quantidade() As Double
            Set(ByVal Value As Double)
                Qtde = Value
            End Set
            Get
                Return Qtde
            End Get
        End Property
        Property ItemPlanej() As String
            Set(ByVal Value As String)
                ItemPl = Value
            End Set
            Get
                Return ItemPl
            End Get
        End Property
        Property ProdutoPl() As Integer
            Set(ByVal Value As Integer)
                ProdPl = Value
            End Set
            Get
                Return ProdPl
            End Get
        End Property
        Property ContratoPl() As Integer
            Set(ByVal Value As Integer)
                ContPl = Value
            End Set
            Get
                Return ContPl
            End Get
        End Property
        Property ServicoPl() As String
            Set(ByVal Value As String)
                ServPl = Value
            End Set
            Get
                Return ServPl
            End Get
        End Property
        ''' <summary>
        ''' Parsed with CDate when differences are matched, so a value that is not a valid date
        ''' makes the migration throw.
        ''' </summary>
        Property MesPlanej() As String
            Set(ByVal Value As String)
                MesPl = Value
            End Set
            Get
                Return MesPl
            End Get
        End Property
        Property PrecoIns() As Double
            Set(ByVal Value As Double)
                Preco = Value
            End Set
            Get
                Return Preco
            End Get
        End Property
        Property TotalIns() As Double
            Set(ByVal Value As Double)
                Total = Value
            End Set
            Get
                Return Total
            End Get
        End Property
        Property CodigoInsumoProc() As String
            Set(ByVal Value As String)
                InsumoProc = Value
            End Set
            Get
                Return InsumoProc
            End Get
        End Property
        Property ChavePL() As String
            Set(ByVal Value As String)
                Chave = Value
            End Set
            Get
                Return Chave
            End Get
        End Property

    End Class
#End Region

#Region "Métodos (Funções/Sub-rotinas/Propriedades)"

    'Início - OM-15091
    Public Property DicEmpObrFechamentoAuto() As Dictionary(Of String, Boolean)
        Get
            Return _DicEmpObrFechamentoAuto
        End Get
        Set(ByVal Value As Dictionary(Of String, Boolean))
            _DicEmpObrFechamentoAuto = Value
        End Set
    End Property
    ''' <summary>
    ''' Cache of the per-process boolean keyed "empresa|obra|processo". VerificarApropDataPagto
    ''' reads it and adds to it, so it must be non-Nothing before that call.
    ''' </summary>
    Public Property DicApropDataPgProcesso() As Dictionary(Of String, Boolean)
        Get
            Return _DicApropDataPgProcesso
        End Get
        Set(ByVal Value As Dictionary(Of String, Boolean))
            _DicApropDataPgProcesso = Value
        End Set
    End Property
    Public Property DescontoAprop() As Dictionary(Of String, Double)
        Get
            Return _DescontoAprop
        End Get
        Set(ByVal Value As Dictionary(Of String, Double))
            _DescontoAprop = Value
        End Set
    End Property
    Public Property DicProcPai() As Dictionary(Of String, Integer)
        Get
            Return _DicProcPai
        End Get
        Set(ByVal Value As Dictionary(Of String, Integer))
            _DicProcPai = Value
        End Set
    End Property
    Public Property DicItemProcSI() As Dictionary(Of String, ItemProcSI)
        Get
            Return _DicItemProcSI
        End Get
        Set(ByVal Value As Dictionary(Of String, ItemProcSI))
            _DicItemProcSI = Value
        End Set
    End Property
    ''' <summary>
    ''' Shared repository whose Filter ConsultarItemProcSiPorProcesso rewrites; anything holding
    ''' this object sees the last filter applied.
    ''' </summary>
    Public Property RepItemProcSi As ItemProcSI
        Get
            Return _repItemProcSi
        End Get
        Set(ByVal Value As ItemProcSI)
            _repItemProcSi = Value
        End Set
    End Property
    ''' <summary>
    ''' Source list for ConsultarDescontosAprop; it must be set, for example by
    ''' MontarCacheApropriacaoCusto, before that call.
    ''' </summary>
    Public Property ListaAcrescDesc As List(Of AcrescDesc_ProcInfo)
        Get
            Return _ListaAcrescDesc
        End Get
        Set(ByVal Value As List(Of AcrescDesc_ProcInfo))
            _ListaAcrescDesc = Value
        End Set
    End Property

    ''' <summary>
    ''' Adds each per-month difference to the TotalIns of the matching linked item of the first
    ''' selected item, then zeroes that difference so it is applied only once. listaItensProc must
    ''' have at least one element with a non-Nothing listaItensVincPl, otherwise the access throws
    ''' and the exception is rethrown. Differences whose month matches no linked item are left as
    ''' they are. The objects are changed in place, so the caller sees the updated totals and the
    ''' zeroed differences.
    ''' </summary>
    Private Sub MigraDiferencaEntreMesPLvsDtPgto(ByRef listaItensProc As List(Of ItensSelecionados), ByRef listaDiferenca As List(Of DiferencasSi))
        Try
            Dim i As Integer = 0
            Dim j As Integer = 0
            listaItensProc(0).listaItensVincPl.OrderBy(Function(o) o.MesPlanej)
            listaDiferenca.OrderBy(Function(o) o.MesDiff)
            ' With a single difference nothing is moved, and with none the loops do not run, so at
            ' least two differences are needed for any change.
            If listaDiferenca.Count = 1 Then
                Exit Sub
            End If

            For j = 0 To listaDiferenca.Count - 1
                For i = 0 To listaItensProc(0).listaItensVincPl.Count - 1
                    ' A zero difference stops the scan for that difference, including one just
                    ' applied earlier in this inner loop. This is what makes a difference go only
                    ' to the first linked item of its month.
                    If listaDiferenca(j).ValorDiff = 0 Then
                        Exit For
                    End If

                    ' Compares month and year only, so a difference on any day of a month matches
                    ' items on any day of the same month. Example: a difference of 50 for a month
                    ' whose linked items sit at positions 1 and 3 raises position 1's TotalIns
                    ' from 100 to 150 and is zeroed. The check above then ends the scan before
                    ' position 3 is reached.
                    If Format(CDate(listaDiferenca.Item(j).MesDiff), "MM/yyyy") = Format(CDate(listaItensProc(0).listaItensVincPl.Item(i).MesPlanej), "MM/yyyy") Then
                        listaItensProc.Item(0).listaItensVincPl.Item(i).TotalIns += listaDiferenca(j).ValorDiff
                        listaDiferenca(j).ValorDiff = 0
                    End If
                Next i
            Next j
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Auxiliares - medotos dos novos parâmetros"
    ''' <summary>
    ''' Returns the cached flag for the process. GerProcessoPagamento is queried only on the first
    ''' request for a given key, and its answer is remembered, so repeated calls for the same
    ''' process cost one lookup.
    ''' </summary>
    Private Function VerificarApropDataPagto(ByVal codEmpresa As Short, ByVal codObra As String, ByVal numProcesso As Integer) As Boolean
        Try
            Dim valorAprop As Boolean
            Dim keyProc As String

            ' The key must match the format of the entries MontarCacheApropriacaoCusto loads,
            ' otherwise those preloaded entries are never hit and every call falls through to the
            ' query.
            keyProc = $"{codEmpresa}|{codObra}|{numProcesso}"

            ' Because ContainsKey is checked before Add, the same key is never added twice and Add
            ' cannot fail on a duplicate here.
            If _DicApropDataPgProcesso.ContainsKey(keyProc) Then
                valorAprop = _DicApropDataPgProcesso(keyProc)
            Else
                Dim processo As New Talledex.UAU.Comp.GerProcessoPagamento
                valorAprop = processo.VerificarApropDataPagto(codEmpresa, codObra, numProcesso)
                _DicApropDataPgProcesso.Add(keyProc, valorAprop)
            End If

            Return valorAprop
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Valor_acd over the cached entries that match company, obra, process, mode and
    ''' installment and have Tipo_acd = 1. No match gives 0, since Sum over an empty list is 0. It
    ''' reads only memory, so the list must have been loaded first.
    ''' </summary>
    Private Function ConsultarDescontosAprop(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal processo As Integer, ByVal Modo As Integer, ByVal parcela As Integer) As Double
        Try
            Dim list = _ListaAcrescDesc.Where(Function(x) x.Empresa_acd = codEmpresa AndAlso x.Obra_acd = codObra AndAlso x.NumProc_acd = processo AndAlso x.Modo_acd = Modo AndAlso x.NumParc_acd = parcela AndAlso x.Tipo_acd = 1).ToList
            Return list.Sum(Function(x) x.Valor_acd)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The parameters are untyped, so they are Object under Option Strict Off. They are inserted as
    ''' text into the filter, with obra and mesorig quoted and empresa and processo unquoted, so the
    ''' latter two must be numeric.
    ''' </summary>
    Private Function ConsultarItemProcSiPorProcesso(empresa, obra, processo, mesorig) As ItemProcSI
        Try
            ' When the repository is empty, no filter is set and it is returned unchanged.
            If _repItemProcSi.RowCount <> 0 Then
                _repItemProcSi.Filter = ""
                ' The filter is cleared and the cursor moved to the first record before the new
                ' filter is set, so a filter left by an earlier call does not narrow this one.
                CType(_repItemProcSi.DefaultView, UAUADODB.RecordsetClass).MoveFirst()

                _repItemProcSi.Filter = String.Format("Empresa_itsi = {0} AND Obra_itsi = '{1}' AND NumProc_itsi = {2} AND PLMes_itsi = '{3}'", {empresa, obra, processo, mesorig})

            End If
            ' Returns the shared repository itself, now filtered; the filter stays in place until
            ' the next call changes it.
            Return _repItemProcSi
        Catch
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Fills all the lookup caches for the processes in chaveProcessos through one GerSiAprov,
    ''' replacing any earlier caches. Call it before VerificarApropDataPagto,
    ''' ConsultarDescontosAprop and ConsultarItemProcSiPorProcesso, which rely on these members
    ''' being set.
    ''' </summary>
    Public Sub MontarCacheApropriacaoCusto(chaveProcessos As String)
        Dim gerSiAprop As New GerSiAprov
        Try
            gerSiAprop.PreencherDicApropDataPgProcessoPorChave(chaveProcessos)
            ' Read only after PreencherDicApropDataPgProcessoPorChave above, which fills the
            ' dictionary held on gerSiAprop; the other three calls return their results directly.
            DicApropDataPgProcesso = gerSiAprop.DicApropDataPgProcesso
            DicProcPai = gerSiAprop.PreencherDicProcPaiPorChave(chaveProcessos)
            ListaAcrescDesc = gerSiAprop.PreencherListaDescontoPorChave(chaveProcessos)
            RepItemProcSi = gerSiAprop.ConsultarItemProcSiPorProcessos(chaveProcessos)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each list it assigns with a new empty one, dropping the results of an earlier run;
    ''' the caches set by MontarCacheApropriacaoCusto are left untouched.
    ''' </summary>
    Public Sub InicializarListas()
        Dim listas As New GerSiAprov
        Try
            _mesesValidacao = New List(Of MesValidacao)
            _valoresMesOrigem = New List(Of ValorMesOrigem)
            _parcelasOrigem = New List(Of parcela)
            _parcelasDestino = New List(Of parcela)
            _valoresDescontoNasSIsSemRegistroDescontoPorMes = New List(Of ValorDescontoEAcrescimoDasSIsPorMes)
            ListDadosPgto = New List(Of DadosPagamento)
            ListItensSel = New List(Of ItensSelecionados)
            ListItensVinc = New List(Of ItensVinculadosPl)
            ListDescProc = New List(Of DescontoProc)
            _listaOrigem = New List(Of ItemProcSIInfo)
            _listaDestino = New List(Of ItemProcSIInfo)
        Catch
            Throw
        End Try
    End Sub
#End Region


#Region "IDisposable Support"

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only marks the instance as disposed and releases nothing; repeat calls do nothing.
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
