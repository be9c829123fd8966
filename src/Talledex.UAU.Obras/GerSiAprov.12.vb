' Holds private and public data types for SI approval and two lookups keyed by a process string.
' One walks a ProcVinc recordset into a dictionary keyed by company, work and linked process
' number. The other asks GerProcessoPagamento for discount and addition records and returns them
' as a list.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL


Partial Public Class GerSiAprov

    Private Class AjusteSI
        Public Property Item As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property Servico As String
        Public Property Insumo As String
        Public Property Mes As Date
        Public Property Valor As Double

    End Class

    Private Structure ParcelaExcluidaPorDataPagamento
        Public Property DataPagamento As Date
        Public Property ValorParcelaExcluida As Double
    End Structure

    ''' <summary>
    ''' Adds SI totals, discount, addition and linked-process fields to the ItemProcSIInfo data.
    ''' </summary>
    Public Class VinculoSIProcesso
        Inherits ItemProcSIInfo
        Public Property TotalSiAp As Double
        Public Property TotalSiApDoProcesso As Double
        Public Property TotalPorItem As Double
        Public Property ValorDesconto As Double
        Public Property ValorAcrescimo As Double
        Public Property ApropDataPgto_procpar As Byte
        Public Property ProcessosVinculados As String
        Public Property Status_vo As Byte
    End Class

    ''' <summary>
    ''' Builds the dictionary by walking every row until EOF, so each distinct linked key maps to
    ''' one process number.
    ''' </summary>
    Public Function PreencherDicProcPaiPorChave(ByVal strchaveProcesso As String) As Dictionary(Of String, Integer)
        Dim dic As New Dictionary(Of String, Integer)
        Dim processosFilhos As ProcVinc
        Dim chaveProcessoPai As String
        Try

            processosFilhos = BuscarProcessoPaiProcessos(strchaveProcesso)
            While processosFilhos.DefaultView.EOF = False

                ' Example: company 1, work "OB1" and linked process 10 give the key "1|OB1|10".
                chaveProcessoPai = $"{processosFilhos.Empresa_PrVinc}|{processosFilhos.Obra_PrVinc}|{processosFilhos.NumProcVinc_PrVinc}"
                ' When a key repeats, the first row's NumProc_PrVinc is kept and later rows are
                ' ignored.
                If Not dic.ContainsKey(chaveProcessoPai) Then
                    dic.Add(chaveProcessoPai, processosFilhos.NumProc_PrVinc)
                End If
                ' Advancing is required, or the EOF test never changes and the loop does not end.
                processosFilhos.MoveNext()
            End While

            Return dic
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace intact.
            Throw
        End Try
    End Function

    Public Class InfoProcessoPaiEFilhos
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property NumProcesso As Integer
        Public Property NumProcessos As String
        Public Property TotalAcrescimo As Double
        Public Property TotalDesconto As Double
    End Class

    ''' <summary>
    ''' Passes the same key string through and converts the returned recordset rows into
    ''' AcrescDesc_ProcInfo objects.
    ''' </summary>
    Public Function PreencherListaDescontoPorChave(ByVal strchaveProcesso As String) As List(Of AcrescDesc_ProcInfo)
        Dim listaDesconto As New GerProcessoPagamento
        Dim itensDesconto As AcrescDesc_Proc

        Try
            itensDesconto = listaDesconto.ConsultarDescontoPorProcessos(strchaveProcesso)
            Return itensDesconto.GetToList(Of AcrescDesc_ProcInfo)()
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
