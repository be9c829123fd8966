' Reads the TabIRRFDesconto data in force on a reference date, either as a whole row or as a
' single column value. Every query keys on the greatest DataInicioVig_IRDesc not after the date
' formatted by FormatarDataBD. The scalar methods return 0 when no row has started by then, and
' the class keeps no state between calls.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerTabIRRFDesconto
    Implements IDisposable

#Region " Métodos Públicos "
    Public Function ConsultarTabIrrfDescontoPorVigencia(dataReferencia As Date) As TabIRRFDesconto
        Dim retSelecao As New TabIRRFDesconto
        Dim sSql As New Text.StringBuilder

        Try

            ' TOP 1 with a descending start date returns one row, the latest start not after the
            ' date. If several rows share that start, the query does not fix which one comes back.
            sSql.AppendLine(String.Format("   SELECT TOP 1 * FROM TabIRRFDesconto
                                 WHERE DataInicioVig_IRDesc <= {0}
                              ORDER BY DataInicioVig_IRDesc DESC", FormatarDataBD(dataReferencia, False)))

            retSelecao.loadDefaultView(sSql.ToString)

            Return retSelecao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function ConsultarPercentualDescontoSimplificadoPorVigencia(DataInicioVigencia As Date) As Double
        Dim retBusca As New TabIRRFDesconto
        Dim sSql As New Text.StringBuilder

        Try

            sSql.AppendLine(String.Format("   SELECT PercDescSimplificado_IRDesc FROM TabIRRFDesconto
                                  INNER JOIN(
                                       SELECT MAX(DataInicioVig_IRDesc) AS DataVigencia FROM TabIRRFDesconto WHERE DataInicioVig_IRDesc <= {0}
                                   ) AS TAB
                                   ON TAB.DataVigencia = TabIRRFDesconto.DataInicioVig_IRDesc", FormatarDataBD(DataInicioVigencia, False)))

            retBusca.loadDefaultView(sSql.ToString)

            ' An empty result, when no table starts on or before the date, yields 0 instead of an
            ' error; the join can return more than one row when a start date repeats.
            If retBusca.RowCount > 0 Then
                ' The value from GetColumn is converted implicitly to Double on return.
                Return retBusca.GetColumn("PercDescSimplificado_IRDesc")
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function ConsultarValorDescontoDependentePorVigencia(DataInicioVigencia As Date) As Double
        Dim retBusca As New TabIRRFDesconto
        Dim sSql As New Text.StringBuilder

        Try

            sSql.AppendLine(String.Format("   SELECT ValorDedDependente_IRDesc FROM TabIRRFDesconto
                                  INNER JOIN(
                                       SELECT MAX(DataInicioVig_IRDesc) AS DataVigencia FROM TabIRRFDesconto WHERE DataInicioVig_IRDesc <= {0}
                                   ) AS TAB
                                   ON TAB.DataVigencia = TabIRRFDesconto.DataInicioVig_IRDesc", FormatarDataBD(DataInicioVigencia, False)))

            retBusca.loadDefaultView(sSql.ToString)

            ' Same fallback as the simplified percentage: 0 when no TabIRRFDesconto row has
            ' started by the date.
            If retBusca.RowCount > 0 Then
                Return retBusca.GetColumn("ValorDedDependente_IRDesc")
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function
#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' No fields to release; this only suppresses finalization for the instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
