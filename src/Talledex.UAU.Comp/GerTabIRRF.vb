' Looks up the IRRF tables in force on a reference date by building SQL against TabIRRF and
' TabIRRFReducao and loading the rows into new repository entities. Each query picks the greatest
' start date not after the reference date and returns every row carrying that start date, so a
' whole table of ranges comes back rather than a single row. TabIRRF holds two kinds of table told
' apart by Tipo_IR, whose values come from EnTipoIRRF. The class keeps no state, and each method
' runs on its own.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerTabIRRF
    Implements IDisposable

#Region " Enums "

    ''' <summary>
    ''' Values stored in TabIRRF.Tipo_IR; they reach the SQL through GetHashCode, which for a Byte
    ''' enum gives its numeric value, 1 or 2.
    ''' </summary>
    Public Enum EnTipoIRRF As Byte
        IRRFNormal = 1
        IRRFPLR = 2
    End Enum

#End Region

#Region "Métodos Públicos"

    Public Function ConsultarTabelaIRRFPorVigencia(DataInicioVigencia As Date) As TabIRRF
        Try

            Dim sSql As New Text.StringBuilder
            Dim RetBusca As New TabIRRF

            ' Tipo_IR is filtered twice. The inner filter makes MAX pick the latest start of this
            ' type only; the outer one drops rows of the other type sharing that start. Example:
            ' normal tables starting at A < B and a date between them give A's rows; a date before
            ' A makes MAX NULL and returns nothing.
            sSql.AppendLine(String.Format("   SELECT * FROM TabIRRF
                                  INNER JOIN(
                                       SELECT MAX(DataInicioVig_IR) AS DataVigencia FROM TabIRRF WHERE DataInicioVig_IR <= {0} AND Tipo_IR = {1}
                                   ) AS TAB
                                   ON TAB.DataVigencia = TabIRRF.DataInicioVig_IR
                                 WHERE Tipo_IR = {2}", FormatarDataBD(DataInicioVigencia, False), EnTipoIRRF.IRRFNormal.GetHashCode, EnTipoIRRF.IRRFNormal.GetHashCode))

            RetBusca.loadDefaultView(sSql.ToString)

            Return RetBusca

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function ConsultarTabelaReducaoIRRFPorVigencia(DataInicioVigencia As Date) As TabIRRFReducao
        Try

            Dim sSql As New Text.StringBuilder
            Dim RetBusca As New TabIRRFReducao

            ' TabIRRFReducao has no type filter, so all rows at its latest start not after the
            ' date are returned, or none if no start qualifies.
            sSql.AppendLine(String.Format("   SELECT * FROM TabIRRFReducao
                                  INNER JOIN(
                                       SELECT MAX(DataInicioVig_IRRed) AS DataVigencia FROM TabIRRFReducao WHERE DataInicioVig_IRRed <= {0}
                                   ) AS TAB
                                   ON TAB.DataVigencia = TabIRRFReducao.DataInicioVig_IRRed", FormatarDataBD(DataInicioVigencia, False)))

            RetBusca.loadDefaultView(sSql.ToString)

            Return RetBusca

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function ConsultarTabelaIRRFPLRPorVigencia(DataInicioVigencia As Date) As TabIRRF
        Try

            Dim sSql As New Text.StringBuilder
            Dim retBuscaIRRF As New TabIRRF

            ' Same query as the normal table, with IRRFPLR (2) in both filters so only PLR rows
            ' are considered.
            sSql.AppendLine(String.Format("   SELECT * FROM TabIRRF
                                  INNER JOIN(
                                       SELECT MAX(DataInicioVig_IR) AS DataVigencia FROM TabIRRF WHERE DataInicioVig_IR <= {0} AND Tipo_IR = {1}
                                   ) AS TAB
                                   ON TAB.DataVigencia = TabIRRF.DataInicioVig_IR
                                 WHERE Tipo_IR = {2}", FormatarDataBD(DataInicioVigencia, False), EnTipoIRRF.IRRFPLR.GetHashCode, EnTipoIRRF.IRRFPLR.GetHashCode))

            retBuscaIRRF.loadDefaultView(sSql.ToString)

            Return retBuscaIRRF

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' The class holds no fields, so this only suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
