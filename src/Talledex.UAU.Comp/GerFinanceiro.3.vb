' Looks up the emission type of one payment-process installment in both open installments and paid
' accounts, returning the first value found or "".
Imports UAUADODB

Partial Public Class GerFinanceiro
    Implements IDisposable

    Public Function RetornaTipoEmissaoProcPagto(lngEmpresa As Long, strObra As String, lngNumProc As Long, lngNumParc As Long) As String
        Dim rsProc As Recordset
        Dim strTipoEmissaoProc As String
        Dim sSql As String

        Dim cls As New Talledex.UAU.DAL.SqlClientEntity

        Try
            strTipoEmissaoProc = ""
            ' UNION names the result column after the first SELECT, so ContasPagas rows are also
            ' read as TipoChq_Proc; doubling quotes keeps strObra inside its literal.
            sSql = String.Format("SELECT TipoChq_Proc FROM Parc_Proc
                      WHERE Empresa_Proc = {0}
                        AND Obra_Proc = '{1}'
                        AND Num_Proc = {2}
                        AND NumParc_Proc = {3}
                      UNION
                      SELECT TipoChq_Pag FROM ContasPagas
                      WHERE Empresa_Pag = {0}
                        AND ObraProc_Pag = '{1}'
                        AND NumProc_Pag = {2}
                        AND NumParc_Pag = {3}", lngEmpresa, Replace(strObra, "'", "''"), lngNumProc, lngNumParc)
            rsProc = cls.LoadSqlRecordset(sSql)
            ' With no ORDER BY, which row comes first is not fixed; appending "" turns a Null
            ' field into "".
            If Not rsProc.EOF Then strTipoEmissaoProc = rsProc.Fields("TipoChq_Proc").Value & ""

            Return strTipoEmissaoProc

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
