' Exposes create, read, update and delete of INSS rate rows to COM callers, keyed by rate and
' validity start date. Each method creates a fresh TabINSS, makes one call on it, and returns
' either that object or True. Errors are rethrown to the caller, and no state is kept between
' calls.
Imports Talledex.UAU.Repositorio
Imports System.Text
<ComClass()>
Public Class GerTabINSS
    Implements IDisposable
    Public Function ConsultarTabelaINSSPorChave(AliquotaINSS As Double, DataInicioVigencia As Date) As TabINSS
        Try
            Dim TabelaAliquotaINSS As New TabINSS
            TabelaAliquotaINSS.LoadByPrimaryKey(AliquotaINSS, DataInicioVigencia)
            Return TabelaAliquotaINSS
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarTabelaINSSPorData(DataInicioVigencia As Date) As TabINSS
        Try
            Dim TabelaAliquotaINSS As New TabINSS
            Dim sql As New StringBuilder
            ' The subquery picks the latest validity start on or before the given date, and the
            ' join returns every row with exactly that start, so a date between two starts yields
            ' all rows of the earlier table.
            sql.AppendLine(String.Format("   SELECT *
                                  FROM Tabinss
                            INNER JOIN(SELECT MAX(DataInicioVig_Inss) AS DataVigencia FROM TabINSS WHERE DataInicioVig_Inss <= {0}) AS TAB
                                    ON TAB.DataVigencia = Tabinss.DataInicioVig_Inss",
            MetodosGerais.FormatarDataBD(DataInicioVigencia, False)))
            TabelaAliquotaINSS.loadDefaultView(sql.ToString)
            Return TabelaAliquotaINSS
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function InserirAliquota(Info As TabINSSInfo) As Boolean
        Try
            Dim TabelaINSS As New TabINSS
            TabelaINSS.Insert(Info)
            ' True is reached only when Insert does not throw, so failures arrive as exceptions,
            ' never as False.
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function AtualizarAliquota(Info As TabINSSInfo) As Boolean
        Try
            Dim TabelaINSS As New TabINSS
            TabelaINSS.Alter(Info)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ExcluirAliquota(AliquotaINSS As Double, DataInicioVigencia As Date) As Boolean
        Try
            Dim TabelaINSS As New TabINSS
            TabelaINSS.Delete(AliquotaINSS, DataInicioVigencia)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' The class holds no resources, so disposal only suppresses finalization.
        GC.SuppressFinalize(Me)
    End Sub
End Class
