' Loads ItensCotPrecoMeta rows for a comma-separated list of PrecoMeta numbers through one
' hand-built SQL query, in a class exposed to COM via AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensCotPrecoMeta
    Inherits _ItensCotPrecoMeta

    Public Sub CarregarCotacoesPorNumeroPrecoMeta(ByVal listaPrecosMeta As String)
        Try
            Dim sql As String
            ' Quotes are doubled so the list stays inside the '{0}' literal, and Nothing becomes
            ' an empty list; for "12,15" the joins keep rows whose PrecoMeta number equals a value
            ' dbo.fnSplit returns for that text and the ',' separator.
            sql = String.Format("SELECT icpm.* 
                    FROM ItensCotPrecoMeta AS icpm
                    INNER JOIN PrecoMeta AS pm ON pm.Num_PrecoMeta = icpm.NumPrecoMeta_ItCotMeta
                    INNER JOIN dbo.fnSplit('{0}',',', NULL,0) AS fs
                    ON fs.[value] = pm.Num_PrecoMeta", If(listaPrecosMeta, "").Replace("'", "''"))

            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
