' Compares, month by month, how much an original process's installments and a new process's
' installments pay out, and exposes the class to COM.
' AgruparParcelasMesesDesembolsoProcessoOriginal asks two private helpers to group
' listProcessoOriginalPreDiv and listNovoProcesso by the year and month of each payment date,
' summing the values. It then joins the two groupings by month. Both arrays must be assigned
' before that call, since ToList on an unset array throws. The groupings are late-bound Object
' sequences, so their members MesDesembolso and Sum are resolved at run time.
Imports System.Runtime.InteropServices

<ComClass>
Public Class ParcelasDeProcessos

    ''' <summary>
    ''' Installments of the original process before division; the only source of the original-side
    ''' month totals.
    ''' </summary>
    Private listProcessoOriginalValue As Repositorio.Parc_ProcInfo()
    ''' <summary>
    ''' Installments of the new process; the only source of the new-side month totals.
    ''' </summary>
    Private listNovoProcessoValue As Repositorio.Parc_ProcInfo()
    Private listProcessoOriginalPreDivValue As Repositorio.Parc_ProcInfo()
    Private listaParcelaMesDesembolsoValue As ValorParcelaProcessoPagamento()

    Public Property listProcessoOriginal() As Repositorio.Parc_ProcInfo()
        Get
            Return listProcessoOriginalValue
        End Get
        Set(ByVal value As Repositorio.Parc_ProcInfo())
            listProcessoOriginalValue = value
        End Set
    End Property

    Public Property listNovoProcesso() As Repositorio.Parc_ProcInfo()
        Get
            Return listNovoProcessoValue
        End Get
        Set(ByVal value As Repositorio.Parc_ProcInfo())
            listNovoProcessoValue = value
        End Set
    End Property

    Public Property listProcessoOriginalPreDiv() As Repositorio.Parc_ProcInfo()
        Get
            Return listProcessoOriginalPreDivValue
        End Get
        Set(ByVal value As Repositorio.Parc_ProcInfo())
            listProcessoOriginalPreDivValue = value
        End Set
    End Property

    Public Property listaParcelaMesDesembolso As ValorParcelaProcessoPagamento()
        Get
            Return listaParcelaMesDesembolsoValue
        End Get
        Set(ByVal value As ValorParcelaProcessoPagamento())
            listaParcelaMesDesembolsoValue = value
        End Set
    End Property

    ''' <summary>
    ''' Returns one entry per month that has original installments, in the order the grouping first
    ''' meets each month; months found only in the new process get no entry. Example: original
    ''' payments of 100 on the 10th and 50 on the 25th of one month, plus a new payment of 120 in
    ''' that month, give one entry dated the 1st with valPagarOriginal 150 and valPagarNovo 120.
    ''' </summary>
    Public Function AgruparParcelasMesesDesembolsoProcessoOriginal() As ValorParcelaProcessoPagamento()
        Dim listaAgrupada As New List(Of ValorParcelaProcessoPagamento)

        Dim listaOriginal = listProcessoOriginalPreDiv.ToList()

        Dim listMesesDesembolsoProcessoOriginal = Me.ObterMesesDesembolsoProcessoOriginal()
        Dim listMesesDesembolsoNovoProcesso = Me.ObterMesesDesembolsoNovoProcesso()
        Dim item As ValorParcelaProcessoPagamento
        Dim lisTemp As IEnumerable(Of Object)
        For Each valor In listMesesDesembolsoProcessoOriginal
            item = New ValorParcelaProcessoPagamento

            ' The day is forced to 1 so each entry stands for its whole month.
            item.mesDesembolso = New Date(valor.MesDesembolso.year, valor.MesDesembolso.month, 1)
            Dim data = New Date(valor.MesDesembolso.year, valor.MesDesembolso.month, 1)
            item.valPagarOriginal = valor.Sum

            ' Picks the new-process group with the same year and month. Keys are unique per month,
            ' so at most one group matches and Last returns it. The query is deferred and reruns
            ' on both Count and Last.
            lisTemp = (From parcela In listMesesDesembolsoNovoProcesso Let year = parcela.MesDesembolso.Year _
                       Select parcela, year, month = parcela.MesDesembolso.Month _
                       Where year = data.Year And month = data.Month)

            ' With no matching month, valPagarNovo keeps whatever value the new object was created
            ' with.
            If lisTemp.Count() > 0 Then
                item.valPagarNovo = lisTemp.Last().parcela.Sum
            End If

            listaAgrupada.Add(item)

        Next

        Return listaAgrupada.ToArray
    End Function


    ''' <summary>
    ''' Copies each original installment's payment date and value into a
    ''' ValorParcelaProcessoPagamento and groups those copies by month. Returns an empty list when
    ''' there are no installments.
    ''' </summary>
    Private Function ObterMesesDesembolsoProcessoOriginal() As IEnumerable(Of Object)
        Dim listaRefaz As New List(Of Object)
        Dim listagrouBy As IEnumerable(Of Object)

        Dim ativaDesdobramento As Boolean = True

        Dim listaParc_ProcOriginal = listProcessoOriginalPreDiv.ToList()

        Dim item As ValorParcelaProcessoPagamento

        'Obtem a lista de meses de desembolso do processo original
        Dim listaParcelaMesDesembolso As New List(Of ValorParcelaProcessoPagamento)
        For Each parcela In listaParc_ProcOriginal
            item = New ValorParcelaProcessoPagamento
            item.mesDesembolso = parcela.DtPagParc_Proc

            item.valPagarOriginal = parcela.ValorParc_Proc


            listaParcelaMesDesembolso.Add(item)
        Next

        If (Not IsNothing(listaParcelaMesDesembolso) AndAlso listaParcelaMesDesembolso.Count() > 0) Then

            'agrupa os subtotais por mes de desembolso
            If ativaDesdobramento Then

                ' The anonymous key with Key year and month makes installments on different days
                ' of the same month share one group, and Sum adds their valPagarOriginal.
                listagrouBy = From parcProc In listaParcelaMesDesembolso _
                Let year = parcProc.mesDesembolso.Year _
                Let month = parcProc.mesDesembolso.Month _
                Group parcProc By MesDesembolso = New With {Key year, Key month} Into g = Group, Sum(parcProc.valPagarOriginal)
            Else

                listagrouBy = From parcProc In listaParcelaMesDesembolso _
                Group parcProc By MesDesembolso = parcProc.mesDesembolso Into g = Group, Sum(parcProc.valPagarOriginal)
            End If


            Dim listaDatas As New List(Of ValorParcelaProcessoPagamento)
            Dim refaz As ValorParcelaProcessoPagamento

            For Each novaparcela In listagrouBy
                refaz = New ValorParcelaProcessoPagamento
                refaz.mesDesembolso = New Date(novaparcela.MesDesembolso.year, novaparcela.MesDesembolso.month, 1)

                refaz.valPagarNovo = novaparcela.Sum
                listaDatas.Add(refaz)
            Next
            ' Returns the grouping query itself, not listaDatas. Each group carries MesDesembolso
            ' (year, month), g and Sum, which the caller reads late-bound.
            Return listagrouBy


        Else
            Return listaRefaz
        End If


    End Function


    ''' <summary>
    ''' Same month grouping as for the original process, but read directly from listNovoProcesso's
    ''' DtPagParc_Proc and ValorParc_Proc, without an intermediate copy.
    ''' </summary>
    Private Function ObterMesesDesembolsoNovoProcesso() As IEnumerable(Of Object)
        Dim listaRefaz As New List(Of Object)
        Dim listagrouBy As IEnumerable(Of Object)
        Dim ativaDesdobramento As Boolean = True
        Dim listaParc_ProcOriginal = listNovoProcesso.ToList()

        'Obtem a lista de meses de desembolso do novo processo
        If (Not IsNothing(listaParc_ProcOriginal) AndAlso listaParc_ProcOriginal.Count() > 0) Then

            'agrupa os subtotais por mes de desembolso
            If ativaDesdobramento Then

                listagrouBy = From parcProc In listaParc_ProcOriginal _
                Let year = parcProc.DtPagParc_Proc.Year _
                Let month = parcProc.DtPagParc_Proc.Month _
                Group parcProc By MesDesembolso = New With {Key year, Key month} Into g = Group, Sum(parcProc.ValorParc_Proc)
            Else

                listagrouBy = From parcProc In listaParc_ProcOriginal _
                Group parcProc By MesDesembolso = parcProc.DtPagParc_Proc Into g = Group, Sum(parcProc.ValorParc_Proc)
            End If


            Dim listaDatas As New List(Of ValorParcelaProcessoPagamento)
            Dim refaz As ValorParcelaProcessoPagamento

            For Each novaparcela In listagrouBy
                refaz = New ValorParcelaProcessoPagamento
                refaz.mesDesembolso = New Date(novaparcela.MesDesembolso.year, novaparcela.MesDesembolso.month, 1)
                refaz.valPagarNovo = novaparcela.Sum
                listaDatas.Add(refaz)
            Next

            Return listagrouBy


        Else
            Return listaRefaz
        End If


    End Function

End Class
