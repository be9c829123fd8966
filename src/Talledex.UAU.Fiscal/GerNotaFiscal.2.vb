' Numbers RPS documents per company and series, and keeps those numbers and the related batch
' records in step. InserirNotaFiscalNumRpsMunicipio hands out the next number.
' AlteraNumRpsMunicipioNotas clears the numbers of a batch's notes through AlterarNotasFiscais and
' then closes the gap with AtualizaNumRpsNotasMaiores. ServicoNFSeAtualizaStatusLote marks a batch
' as situation 4 through AlterarNotaFiscalLoteRPSRet once every listed note has an auxiliary
' number. That same method first reports each company's note totals to
' AtualizaNotasFiscaisAprovadas. Each method builds its own repository objects, so the methods
' share no state.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL


Partial Public Class GerNotaFiscal


    ''' <summary>
    ''' Works in two steps: a query for the next free number, then an UPDATE that writes it to the
    ''' note whose NumRPS_nf and company match. The same EmpresaEscr value filters EmpresaEscr_nf in
    ''' the query and Empresa_nf in the UPDATE.
    ''' </summary>
    Public Function InserirNotaFiscalNumRpsMunicipio(EmpresaEscr As Integer, NumRps_nf As String, Serie_nf As String) As Integer

        Dim ObjNotaFiscal As Repositorio.NotasFiscais = New Repositorio.NotasFiscais
        Dim ObjNotaFiscalLoteNFeInfo As New NotaFiscalLoteNFeInfo
        Dim ObjGerNumControl As New GerNumControl
        Dim NumControl As Integer = 0
        Dim SQL As New System.Text.StringBuilder
        Dim Parameter As New System.Collections.Specialized.ListDictionary

        Try

            ' COALESCE makes a series with no numbered notes start at 1; if the highest existing
            ' number is 41, the value read back is 42.
            ObjNotaFiscal.Query.AddResultColumn("COALESCE(MAX(NumRPSPrefeitura_nf), 0) + 1", "NumRPSPrefeitura_nf")
            ObjNotaFiscal.Where.EmpresaEscr_nf.Value = EmpresaEscr
            ObjNotaFiscal.Where.Serie_nf.Value = Serie_nf

            ObjNotaFiscal.Query.Load()

            ' The aggregate query returns a single row, so the first row of DefaultView holds the
            ' computed number.
            Dim NumRPSPrefeitura_nf As String = CStr(ObjNotaFiscal.DefaultView.Fields("NumRPSPrefeitura_nf").Value)

            SQL.Append("UPDATE NotasFiscais SET ")
            SQL.AppendFormat("NumRPSPrefeitura_nf = @NumRPSPrefeitura_nf")
            Parameter.Add(Repositorio.NotasFiscais.Parameters.NumRPSPrefeitura_nf, NumRPSPrefeitura_nf)
            SQL.Append(" WHERE NumRPS_nf = @NumRPS_nf AND Empresa_nf = @Empresa_nf")
            Parameter.Add(Repositorio.NotasFiscais.Parameters.NumRPS_nf, NumRps_nf)
            Parameter.Add(Repositorio.NotasFiscais.Parameters.Empresa_nf, EmpresaEscr)
            ObjNotaFiscal.ExecuteSql(SQL.ToString(), Parameter, 1)

        Catch ex As Exception
            Throw

        End Try

        Return NumControl

    End Function

    ''' <summary>
    ''' Returns the smallest batch number among this company's sends whose return record has no
    ''' receipt protocol. If no row is found, the given NumLote_nflr comes back unchanged.
    ''' </summary>
    Public Function VerificaMenorLote(EmpresaEscr_nf As Integer, NumLote_nflr As Integer) As Integer
        Dim ObjNotaFiscalEnvio As NotaFiscalEnvio = New NotaFiscalEnvio
        Dim ObjNotaFiscalLoteNFeInfo As New NotaFiscalLoteNFeInfo
        Dim ObjGerNumControl As New GerNumControl
        Dim SQL As New System.Text.StringBuilder
        Try
            ObjNotaFiscalEnvio.Query.AddResultExpression("MIN(NumLote_nflr)", "NumMenorLote")
            ObjNotaFiscalEnvio.Query.AddResultColumn("EmpresaEscr_nf")

            ObjNotaFiscalEnvio.Joins.Add("NotasFiscais")
            ObjNotaFiscalEnvio.Joins("NotasFiscais").Empresa_nfev.JoinColumn = "Empresa_nf"
            ObjNotaFiscalEnvio.Joins("NotasFiscais").NumNf_nfev.JoinColumn = "Num_nf"

            ObjNotaFiscalEnvio.Joins.Add("NotaFiscalLoteRPSRet")
            ObjNotaFiscalEnvio.Joins("NotaFiscalLoteRPSRet").NumNflt_nfev.JoinColumn = "NumNflt_nflr"

            ' The protocol test sits in parentheses so its OR applies only to the two protocol
            ' checks and not to the company filter.
            ObjNotaFiscalEnvio.Query.AddWhereParemeter(WhereParameter.Conj.And_, "NotasFiscais.EmpresaEscr_nf", System.Data.SqlDbType.Int, WhereParameter.Operand.Equal, EmpresaEscr_nf)
            ObjNotaFiscalEnvio.Query.AddConjunction(WhereParameter.Conj.And_)
            ObjNotaFiscalEnvio.Query.OpenParenthesis()
            ' IsNull and equal to empty string together treat both a missing and a blank protocol
            ' as not yet received.
            ObjNotaFiscalEnvio.Query.AddWhereParemeter(WhereParameter.Conj.And_, "NotaFiscalLoteRPSRet.NumProtocoloRec_nflr", System.Data.SqlDbType.VarChar, WhereParameter.Operand.IsNull, "")
            ObjNotaFiscalEnvio.Query.AddWhereParemeter(WhereParameter.Conj.Or_, "NotaFiscalLoteRPSRet.NumProtocoloRec_nflr", System.Data.SqlDbType.VarChar, WhereParameter.Operand.Equal, "")
            ObjNotaFiscalEnvio.Query.CloseParenthesis()

            ' The company filter and the grouping on the same column give at most one row, so
            ' RecordCount > 0 means a minimum was found.
            ObjNotaFiscalEnvio.Query.AddGroupBy("EmpresaEscr_nf")
            ObjNotaFiscalEnvio.Query.Load()

            If ObjNotaFiscalEnvio.DefaultView.RecordCount > 0 Then
                Return CInt(ObjNotaFiscalEnvio.DefaultView.Fields("NumMenorLote").Value)
            End If

            Return NumLote_nflr
        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Clears the municipal RPS number of every note sent in batch Num_nflt, then moves later
    ''' numbers of the same company and series down to fill the gap.
    ''' </summary>
    Public Sub AlteraNumRpsMunicipioNotas(Num_nflt As String)

        Dim ObjNotaFiscalEnvio As NotaFiscalEnvio = New NotaFiscalEnvio
        Dim ObjNotaFiscalLoteNFeInfo As New NotaFiscalLoteNFeInfo
        Dim ObjGerNumControl As New GerNumControl

        Try

            ObjNotaFiscalEnvio.Query.AddResultColumn("Empresa_nfev")
            ObjNotaFiscalEnvio.Query.AddResultColumn("NumNf_nfev")
            ObjNotaFiscalEnvio.Query.AddResultColumn("Num_nf")
            ObjNotaFiscalEnvio.Query.AddResultColumn("Serie_nf")
            ObjNotaFiscalEnvio.Query.AddResultColumn("Empresa_nf")
            ObjNotaFiscalEnvio.Query.AddResultColumn("NumRPSPrefeitura_nf")

            ObjNotaFiscalEnvio.Joins.Add("NotaFiscalLoteRPSNfse", JoinParameter.enumJoinType.Inner)
            ObjNotaFiscalEnvio.Joins("NotaFiscalLoteRPSNfse").NumNflt_nfev.JoinColumn = "Num_nflt"

            ObjNotaFiscalEnvio.Joins.Add("NotasFiscais", JoinParameter.enumJoinType.Inner)
            ObjNotaFiscalEnvio.Joins("NotasFiscais").Empresa_nfev.JoinColumn = "Empresa_nf"
            ObjNotaFiscalEnvio.Joins("NotasFiscais").NumNf_nfev.JoinColumn = "Num_nf"


            ObjNotaFiscalEnvio.Where.NumNflt_nfev.Value = Num_nflt

            ObjNotaFiscalEnvio.Query.Load()


            ' Returning on an empty result keeps MovePrevious and the field reads below from
            ' running without a current row.
            If ObjNotaFiscalEnvio.DefaultView.EOF Then
                Return
            End If

            While Not ObjNotaFiscalEnvio.DefaultView.EOF

                ' With the optional arguments at their defaults and NumRPSPrefeitura_nf set to "",
                ' AlterarNotasFiscais writes only that column, and it writes NULL.
                AlterarNotasFiscais(CInt(ObjNotaFiscalEnvio.DefaultView.Fields("Empresa_nf").Value), CInt(ObjNotaFiscalEnvio.DefaultView.Fields("Num_nf").Value), "", -1, "", "")
                ObjNotaFiscalEnvio.DefaultView.MoveNext()

            End While
            ' After the loop the cursor is past the end, so stepping back lands on the last row
            ' loaded. Its fields still hold the values read before the UPDATEs.
            ObjNotaFiscalEnvio.DefaultView.MovePrevious()

            ' Uses the last row's number as the threshold and the row count as the shift. For
            ' example, with 3 rows and a last number of 12, a note numbered 15 becomes 12.
            AtualizaNumRpsNotasMaiores(CInt(ObjNotaFiscalEnvio.DefaultView.Fields("Empresa_nf").Value), CStr(ObjNotaFiscalEnvio.DefaultView.Fields("Serie_nf").Value), CInt(ObjNotaFiscalEnvio.RowCount), CStr(ObjNotaFiscalEnvio.DefaultView.Fields("NumRPSPrefeitura_nf").Value))

        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Subtracts QuantidadeRPS from NumRPSPrefeitura_nf for every note of the company and series
    ''' whose number is above NumUltimaRps. Notes at or below that number are left alone.
    ''' </summary>
    Public Sub AtualizaNumRpsNotasMaiores(EmpresaEscr_nf As Integer, Serie_nf As String, QuantidadeRPS As Integer, NumUltimaRps As String)

        Dim SQL As New System.Text.StringBuilder
        Dim Parameter As New System.Collections.Specialized.ListDictionary
        Dim ObjNotaFiscalEnvio As New NotaFiscalEnvio

        Try

            SQL.Append("UPDATE NotasFiscais SET ")
            SQL.AppendFormat("NumRPSPrefeitura_nf = (NumRPSPrefeitura_nf - @QuantidadeLinhas)")
            ' The shift amount needs its own Int parameter because NotasFiscais defines no
            ' parameter for it.
            Parameter.Add(UAUADODBUtil.CriaADODBAParameter("@QuantidadeLinhas", System.Data.SqlDbType.Int, 0), QuantidadeRPS)
            SQL.Append(" WHERE Empresa_nf = @Empresa_nf AND NumRPSPrefeitura_nf > @NumRPSPrefeitura_nf AND Serie_nf = @Serie_nf")
            Parameter.Add(Repositorio.NotasFiscais.Parameters.Empresa_nf, EmpresaEscr_nf)
            Parameter.Add(Repositorio.NotasFiscais.Parameters.NumRPSPrefeitura_nf, NumUltimaRps)
            Parameter.Add(Repositorio.NotasFiscais.Parameters.Serie_nf, Serie_nf)
            ObjNotaFiscalEnvio.ExecuteSql(SQL.ToString(), Parameter, 1)


        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Looks up the RPS number of the note that carries the given municipal number in that company
    ''' and series, reading the first row returned.
    ''' </summary>
    Public Function BuscaNotaFiscalNumRpsMunicipio(EmpresaEscr As Integer, NumRPSPrefeitura_nf As String, Serie_nf As String) As String

        Dim ObjNotasFiscais As New Repositorio.NotasFiscais
        Dim ObjNotaFiscalLoteNFeInfo As New NotaFiscalLoteNFeInfo
        Dim ObjGerNumControl As New GerNumControl

        Try

            ObjNotasFiscais.Query.AddResultColumn("NumRPS_nf", "NumRPS_nf")
            ObjNotasFiscais.Where.EmpresaEscr_nf.Value = EmpresaEscr
            ObjNotasFiscais.Where.NumRPSPrefeitura_nf.Value = NumRPSPrefeitura_nf
            ObjNotasFiscais.Where.Serie_nf.Value = Serie_nf

            ObjNotasFiscais.Query.Load()

            Return CStr(ObjNotasFiscais.DefaultView.Fields("NumRPS_nf").Value)

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Per batch not yet in situation 4, counts the listed notes that still lack an auxiliary
    ''' number, and moves the batch to situation 4 when that count is zero.
    ''' </summary>
    Public Sub ServicoNFSeAtualizaStatusLote(NumerosRPSWhereIn As String)

        Dim ObjNotaFiscalEnvio As NotaFiscalEnvio = New NotaFiscalEnvio
        Dim SQL As New System.Text.StringBuilder

        Try

            ObjNotaFiscalEnvio.Query.AddResultColumn("NumNflt_nflr")
            ' COALESCE counts a NULL NumNfAux_nf as 0, so each note with a missing, zero or
            ' negative value adds 1. Auxiliary values 5, 7 and 0 give 1, and the batch is not
            ' updated.
            ObjNotaFiscalEnvio.Query.AddResultExpression("SUM(CASE WHEN COALESCE(NumNfAux_nf,0) > 0 THEN 0 ELSE 1 END)", "Quantidade")
            ObjNotaFiscalEnvio.Joins.Add("NotasFiscais", JoinParameter.enumJoinType.Inner)
            ObjNotaFiscalEnvio.Joins("NotasFiscais").Empresa_nfev.JoinColumn = "Empresa_nf"
            ObjNotaFiscalEnvio.Joins("NotasFiscais").NumNf_nfev.JoinColumn = "Num_nf"

            ObjNotaFiscalEnvio.Joins.Add("NotaFiscalLoteRPSRet", JoinParameter.enumJoinType.Inner)
            ObjNotaFiscalEnvio.Joins("NotaFiscalLoteRPSRet").NumNflt_nfev.JoinColumn = "NumNflt_nflr"

            ObjNotaFiscalEnvio.Query.AddWhereParemeter(WhereParameter.Conj.And_, "SituacaoLote_nflr", SqlDbType.Int, WhereParameter.Operand.NotEqual, 4)
            ' Only notes whose NumRPS_nf is in the given list are counted, so notes of the batch
            ' outside the list do not hold it back.
            ObjNotaFiscalEnvio.Query.AddWhereParemeter(WhereParameter.Conj.And_, "NumRPS_nf", SqlDbType.VarChar, WhereParameter.Operand.In, NumerosRPSWhereIn)

            ObjNotaFiscalEnvio.Query.AddGroupBy("NumNflt_nflr")

            ObjNotaFiscalEnvio.Query.Load()

            While Not ObjNotaFiscalEnvio.DefaultView.EOF
                If ObjNotaFiscalEnvio.DefaultView.Fields("Quantidade").Value = 0 Then
                    AlterarNotaFiscalLoteRPSRet(CInt(ObjNotaFiscalEnvio.DefaultView.Fields("NumNflt_nflr").Value), 4)
                End If
                ObjNotaFiscalEnvio.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Updates one batch return record. Zero or an empty string in an optional argument means leave
    ''' that column unchanged, so none of them can be set to 0 or empty here.
    ''' </summary>
    Public Sub AlterarNotaFiscalLoteRPSRet(NumNflt_nflr As Integer, Optional SituacaoLote_nflr As Integer = 0, Optional NumProtocoloRec_nflr As String = "", Optional NumLote_nflr As Integer = 0)

        Dim ObjNotaFiscalLoteRPSRet As New NotaFiscalLoteRPSRet
        Dim SQL As New System.Text.StringBuilder
        Dim Separador As String = ""

        Try

            ' Moving to situation 4 first reports, for each company and batch number in this
            ' batch, how many notes were sent. Largest totals go first, using the current time.
            If SituacaoLote_nflr = 4 Then
                Dim SQLLotes As New System.Text.StringBuilder
                SQLLotes.Append("SELECT nfev.Empresa_nfev AS Empresa, NumLote_nflr, COUNT(nfev.NumNf_nfev) AS TotalNotas ")
                SQLLotes.Append("FROM dbo.NotaFiscalEnvio AS nfev ")
                SQLLotes.Append("INNER JOIN dbo.NotaFiscalLoteRPSNfse AS nflt ON nflt.Num_nflt = nfev.NumNflt_nfev ")
                SQLLotes.Append("INNER JOIN dbo.NotaFiscalLoteRPSRet AS nflr ON nflr.NumNflt_nflr = nflt.Num_nflt ")
                ' The batch number is an Integer, so formatting it straight into the SQL yields
                ' only digits.
                SQLLotes.AppendFormat("WHERE nflr.NumNflt_nflr = {0} ", NumNflt_nflr)
                SQLLotes.Append("GROUP BY NumLote_nflr, nfev.Empresa_nfev ")
                SQLLotes.Append("ORDER BY TotalNotas DESC")

                Dim RsLotes As UAUADODB.Recordset = ObjNotaFiscalLoteRPSRet.ExecuteSql(SQLLotes.ToString(), Nothing, 1)

                SyncLock RsLotes
                    While Not RsLotes.EOF
                        Dim Empresa As Short = CShort(RsLotes.Fields("Empresa").Value)
                        Dim TotalNotas As Integer = CInt(RsLotes.Fields("TotalNotas").Value)
                        AtualizaNotasFiscaisAprovadas(Empresa, DateTime.Now, TotalNotas)
                        RsLotes.MoveNext()
                    End While
                End SyncLock
            End If

            ' With nothing to change, the method returns before building an UPDATE that would have
            ' no SET clause.
            If NumLote_nflr = 0 AndAlso NumProtocoloRec_nflr = "" And SituacaoLote_nflr = 0 Then
                Return
            End If

            SQL.Append("UPDATE NotaFiscalLoteRPSRet SET ")
            ' Separador stays empty until the first column is written, so the comma goes only
            ' between assignments. Situation 4 with protocol ABC gives "SituacaoLote_nflr = 4 ,
            ' NumProtocoloRec_nflr = 'ABC'".
            If SituacaoLote_nflr <> 0 Then
                SQL.AppendFormat("SituacaoLote_nflr = {0} ", SituacaoLote_nflr)
                Separador = ", "
            End If
            If NumLote_nflr <> 0 Then
                SQL.AppendFormat("{1}NumLote_nflr = {0} ", NumLote_nflr, Separador)
                Separador = ", "
            End If
            If NumProtocoloRec_nflr <> "" Then
                ' Doubling single quotes keeps the protocol text inside its SQL string literal.
                SQL.AppendFormat("{1}NumProtocoloRec_nflr = '{0}' ", Replace(NumProtocoloRec_nflr, "'", "''"), Separador)
            End If
            SQL.AppendFormat("WHERE NumNflt_nflr = {0} ", NumNflt_nflr)

            ObjNotaFiscalLoteRPSRet.ExecuteSql(SQL.ToString(), Nothing, 1)

        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Sets only the columns whose argument differs from its default, using parameters, on the note
    ''' identified by Num_nf and company.
    ''' </summary>
    Public Sub AlterarNotasFiscais(Empresa_nf As Integer, Num_nf As Integer, Optional NumNfAux_nf As String = "", Optional Status_nf As Integer = -1, Optional Obs_nf As String = "", Optional NumRPSPrefeitura_nf As String = "-1")

        Dim ObjNotaFiscal As New Repositorio.NotasFiscais
        Dim Parameter As New System.Collections.Specialized.ListDictionary
        Dim SQL As New System.Text.StringBuilder
        Dim Separador As String = ""

        Try

            SQL.Append("UPDATE NotasFiscais SET ")
            If Status_nf <> -1 Then
                ' Only 0 and 1 are written. Any other status apart from -1 is silently skipped, as
                ' -1 is.
                If Status_nf = 0 OrElse Status_nf = 1 Then
                    SQL.AppendFormat("{0} Status_nf = @Status_nf", Separador)
                    Parameter.Add(Repositorio.NotasFiscais.Parameters.Status_nf, Status_nf)
                    Separador = ","
                End If
            End If
            If Not String.IsNullOrEmpty(NumNfAux_nf) Then
                SQL.AppendFormat("{0} NumNfAux_nf = @NumNfAux_nf", Separador)
                Parameter.Add(Repositorio.NotasFiscais.Parameters.NumNfAux_nf, NumNfAux_nf)
                Separador = ","
            End If
            If Not String.IsNullOrEmpty(Obs_nf) Then
                SQL.AppendFormat("{0} Obs_nf = @Obs_nf", Separador)
                Parameter.Add(Repositorio.NotasFiscais.Parameters.Obs_nf, Obs_nf)
                Separador = ","
            End If
            If NumRPSPrefeitura_nf <> "-1" Then
                SQL.AppendFormat("{0} NumRPSPrefeitura_nf = @NumRPSPrefeitura_nf", Separador)
                ' An empty string stores NULL, which is how AlteraNumRpsMunicipioNotas clears a
                ' note's municipal number. The default "-1" leaves the column untouched.
                If NumRPSPrefeitura_nf = "" Then
                    Parameter.Add(Repositorio.NotasFiscais.Parameters.NumRPSPrefeitura_nf, DBNull.Value)
                Else
                    Parameter.Add(Repositorio.NotasFiscais.Parameters.NumRPSPrefeitura_nf, NumRPSPrefeitura_nf)
                End If
                Separador = ","
            End If
            SQL.Append(" WHERE Num_nf = @Num_nf AND Empresa_nf = @Empresa_nf")
            Parameter.Add(Repositorio.NotasFiscais.Parameters.Num_nf, Num_nf)
            Parameter.Add(Repositorio.NotasFiscais.Parameters.Empresa_nf, Empresa_nf)
            ObjNotaFiscal.ExecuteSql(SQL.ToString(), Parameter, 1)

        Catch ex As Exception
            Throw

        End Try

    End Sub

End Class
