' Declares the codes for surcharge versus discount, early processing, process operation type and
' surcharge origin. It also looks up audit fee settings and construction-interest financial
' control rows. The lookup and check routines take a list the caller fills once through the
' loading routines, so repeated lookups reuse the loaded rows instead of querying the DAO again.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerFinanceiro

    Public Enum EnumTipoAcresDesc
        acrescimo = 0
        desconto = 1
    End Enum

    Public Enum ProcAntecipado
        Nao = 0
        Sim = 1
    End Enum

    ''' <summary>
    ''' Numbered from 0 in the order not provisioned, provisioned, advance.
    ''' </summary>
    Public Enum TipoOperacaoProcesso
        NaoProvisionado = 0
        Provisionado = 1
        Adiantamento = 2
    End Enum

    ''' <summary>
    ''' Origin of a surcharge or discount row (ModoOrigem_Acd): 0 the instalment, 2 the process
    ''' (the process discounts are read with origin 0 or 2).
    ''' </summary>
    Public Enum OrigemAcrescimo As Byte
        Parcela = 0
    End Enum

#If False Then
    Private Sub CarregarListaTarifaAuditoria(lista As DTOTarifaAuditoriaCategoriaCapInfo)
        Dim vetTarifaAuditoria = DaoFacadeFactory.GetInstance().CriarTarifaAuditoriaCategoriaCapDAO().BuscarTodos()
        lista.AddRange(vetTarifaAuditoria)
    End Sub

    Public Sub CarregarListaDTOTarifaAuditoriaCategoriaCapInfo(lista As DTOTarifaAuditoriaCategoriaCapInfo)
        Call CarregarListaTarifaAuditoria(lista)
    End Sub

    ''' <summary>
    ''' Returns the first row found by three Find passes in list order, or Nothing. When lista is
    ''' Nothing it loads every row into a local list for this call only, so callers doing many
    ''' lookups should pass a loaded list.
    ''' </summary>
    Public Function BuscarConfigTarifaAuditoria(cod As String, banco As Short, desc As String, lista As DTOTarifaAuditoriaCategoriaCapInfo) As TarifaAuditoriaCategoriaCapInfo
        Dim tarifaAudit As TarifaAuditoriaCategoriaCapInfo = Nothing
        If lista Is Nothing Then
            lista = New DTOTarifaAuditoriaCategoriaCapInfo()
            Call CarregarListaTarifaAuditoria(lista)
        End If
        If lista IsNot Nothing Then
            ' The first pass accepts only a row for this bank; the later passes accept only rows
            ' whose Banco_tac is null, and a null category column never matches.
            tarifaAudit = lista.Find(Function(x) Not x.IsColumnNull("NumCatLancExt_tac") AndAlso x.NumCatLancExt_tac = cod AndAlso
                                                 Not x.IsColumnNull("HistlancExtrato_tac") AndAlso x.HistlancExtrato_tac = desc AndAlso
                                                 Not x.IsColumnNull("Banco_tac") AndAlso x.Banco_tac = banco)
            If tarifaAudit Is Nothing Then
                tarifaAudit = lista.Find(Function(x) Not x.IsColumnNull("NumCatLancExt_tac") AndAlso x.NumCatLancExt_tac = cod AndAlso
                                                     Not x.IsColumnNull("HistlancExtrato_tac") AndAlso x.HistlancExtrato_tac = desc AndAlso
                                                     x.IsColumnNull("Banco_tac"))
                'tageta-issue: 315090 ICMS can't be confirmed if manually changing transaction's historic
                If tarifaAudit Is Nothing Then
                    ' Third pass: a row with null bank and ConsideraParteDescricao_tac set matches
                    ' when desc starts with its history, ignoring case. For example, desc "Tarifa
                    ' DOC 123" matches a row history "tarifa doc". This pass calls ToLower on
                    ' desc, so desc must not be Nothing when it is reached.
                    tarifaAudit = lista.Find(Function(x) Not x.IsColumnNull("NumCatLancExt_tac") AndAlso x.NumCatLancExt_tac = cod AndAlso
                                                     Not x.IsColumnNull("HistlancExtrato_tac") AndAlso desc.ToLower.StartsWith(x.HistlancExtrato_tac.ToLower) AndAlso
                                                     Not x.IsColumnNull("ConsideraParteDescricao_tac") AndAlso x.ConsideraParteDescricao_tac AndAlso
                                                     x.IsColumnNull("Banco_tac"))
                End If
            End If
        End If
        Return tarifaAudit
    End Function

    ''' <summary>
    ''' Fetches the entry/exit rows for the company, bank, account and date in one DAO call, shared
    ''' by the two routines below.
    ''' </summary>
    Private Function ObterControleFinanceiroJuroDeObras(empresa As Integer, banco As Integer, conta As String, data As Date) As DTOEntSaiEmpAplicInfo
        Return DaoFacadeFactory.GetInstance().CriarEntSaiEmpAplicDAO().ObterControleFinanceiroJuroDeObras(empresa, banco, conta, data)
    End Function

    ''' <summary>
    ''' Picks the first fetched row whose EntSai_es is 2. When there is none, dadosEntSaiEmpAplic is
    ''' never assigned before it is returned.
    ''' </summary>
    Public Function ConsultarControleFinancJuroDeObra(empresa As Integer, banco As Integer, conta As String, data As Date) As EntSaiEmpAplic

        Dim dtoJurosDeObras = ObterControleFinanceiroJuroDeObras(empresa, banco, conta, data)
        Dim dadosEntSaiEmpAplic As EntSaiEmpAplic

        If (dtoJurosDeObras.Any(Function(x) x.EntSai_es = 2)) Then
            dadosEntSaiEmpAplic = dtoJurosDeObras.Where(Function(x) x.EntSai_es = 2).First()
        End If

        Return dadosEntSaiEmpAplic
    End Function

    ''' <summary>
    ''' Appends to the caller's list rather than replacing it, so calling twice with the same list
    ''' duplicates rows.
    ''' </summary>
    Public Sub CarregarListaJuroDeObrasDTOEntSaiEmpAplicInfo(listaJurosDeObra As DTOEntSaiEmpAplicInfo, empresa As Integer, banco As Integer, conta As String, data As Date)
        Dim dtoJurosDeObras = ObterControleFinanceiroJuroDeObras(empresa, banco, conta, data)
        listaJurosDeObra.AddRange(dtoJurosDeObras)
    End Sub

    ''' <summary>
    ''' Compares Valor_es to valor with exact Double equality. With valor 150.0 and tipoOperacao 2,
    ''' the result is True only if some row holds exactly 150.0 with EntSai_es 2. Where never yields
    ''' Nothing, so Any decides the result.
    ''' </summary>
    Public Function ExisteControleFinanceiroJuroDeObraNaLista(valor As Double, tipoOperacao As Byte, listaJurosDeObra As DTOEntSaiEmpAplicInfo) As Boolean

        Dim entSaiEmpAplicInfo = listaJurosDeObra.Where(Function(x) x.Valor_es = valor AndAlso x.EntSai_es = tipoOperacao)
        Return entSaiEmpAplicInfo IsNot Nothing AndAlso entSaiEmpAplicInfo.Any()

    End Function
#End If

End Class
