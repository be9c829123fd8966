' Reads and updates the electronic invoice records that sit beside the NotasFiscais (outgoing) and
' NotasFiscaisEnt (incoming) tables. It can fetch the stored cancellation XML, find a note by its
' access key across both directions in one UNION ALL query, and load, insert or delete incoming
' electronic rows. It also builds UPDATE statements that touch only the fields a caller passes,
' works out a note's model type from its address, and reads the software house contact. Each
' method creates its own data-access objects, so no state is shared between calls. Every exception
' is rethrown unchanged.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Fiscal.Impostos.Constantes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.Constantes
Imports Talledex.UAU.Bll.Infrastructure
Imports System.Text
Imports UAU.Interfaces.Fiscal.Enums
Imports UAU.Interfaces.Fiscal
Imports Talledex.UAU.Dal.Interfaces
Imports UAU.Fiscal.Impostos
Imports Talledex.UAU.Helpers.Extensions

Partial Public Class GerNotaFiscal

    ''' <summary>
    ''' Only TipoNotaFiscais.Saida reads the outgoing table; every other value reads the incoming
    ''' table with its _nfee columns. Returns "" when no row matches; otherwise the column is
    ''' converted with NFUtilitarios.ParaString.
    ''' </summary>
    Public Function BuscarXMLCanceladoNFe(Empresa As Integer, NumNf As Integer, TipoNF As TipoNotaFiscais) As String
        Dim retorno As String
        Try
            Dim xmlNotFisEnt As NotaFiscalEntElet
            Dim xmlNotFis As NotaFiscalElet

            If TipoNF = TipoNotaFiscais.Saida Then
                xmlNotFis = New NotaFiscalElet
                xmlNotFis.Query.AddResultColumn("ArquivoCanceladoXML_nfe")

                xmlNotFis.Where.Empresa_nfe.Value = Empresa
                xmlNotFis.Where.NumNf_nfe.Value = NumNf
                ' Load("AND") joins the company and number conditions, so both must match.
                xmlNotFis.Query.Load("AND")

                ' EOF right after the load means no row matched, so the caller gets an empty
                ' string rather than an error.
                If xmlNotFis.DefaultView.EOF Then
                    Return ""
                Else
                    retorno = NFUtilitarios.ParaString(xmlNotFis.DefaultView.Fields("ArquivoCanceladoXML_nfe").Value)
                End If
            Else
                xmlNotFisEnt = New NotaFiscalEntElet
                xmlNotFisEnt.Query.AddResultColumn("ArquivoCanceladoXML_nfee")

                xmlNotFisEnt.Where.Empresa_nfee.Value = Empresa
                xmlNotFisEnt.Where.NumNfe_nfee.Value = NumNf
                xmlNotFisEnt.Query.Load("AND")

                If xmlNotFisEnt.DefaultView.EOF Then
                    Return ""
                Else
                    retorno = NFUtilitarios.ParaString(xmlNotFisEnt.DefaultView.Fields("ArquivoCanceladoXML_nfee").Value)
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Builds one SELECT per direction with the same column names and order, joins them with UNION
    ''' ALL, and wraps the result as a derived table aliased with the outgoing object's QuerySource.
    ''' The EntradaSaida column tells the rows apart: 1 for outgoing, 0 for incoming. Both parts
    ''' filter on the access key and on EmpresaEscr.
    ''' </summary>
    Public Function ConsultarNotaFiscalPorChaveNFe(EmpresaEscr_nf As Integer, ChaveNFe As String) As UAUADODB.Recordset
        Dim retorno As UAUADODB.Recordset

        Try
            Dim notaFiscalSaida = New NotaFiscalElet()
            Dim notasFiscaisSaida = New Repositorio.NotasFiscais()

            notaFiscalSaida.Query.AddResultColumn("Empresa_nfe")
            notaFiscalSaida.Query.AddResultColumn("NumNf_nfe")
            notaFiscalSaida.Query.AddResultColumn("Situacao_nfe")
            notaFiscalSaida.Query.AddResultColumn("NumSeqCancelamentoNFe_nfe")
            notaFiscalSaida.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumNfAux_nf)
            notaFiscalSaida.Query.AddResultColumn(_NotasFiscais.ColumnNames.Status_nf)
            ' Constant column marking outgoing rows; the incoming SELECT emits 0 in the same
            ' position.
            notaFiscalSaida.Query.AddResultExpression("1", "EntradaSaida")

            notaFiscalSaida.Joins.Add("NotasFiscais", JoinParameter.enumJoinType.Inner)
            notaFiscalSaida.Joins("NotasFiscais").Empresa_nfe.JoinColumn = _NotasFiscais.ColumnNames.Empresa_nf
            notaFiscalSaida.Joins("NotasFiscais").NumNf_nfe.JoinColumn = _NotasFiscais.ColumnNames.Num_nf

            ' With UseParameter off, the value is written into the SQL text. Single quotes are
            ' doubled and the key is wrapped in quotes, so abc'd becomes 'abc''d'.
            notaFiscalSaida.Where.ChaveNFe_nfe.UseParameter = False
            notaFiscalSaida.Where.ChaveNFe_nfe.Value = String.Format("'{0}'", Replace(ChaveNFe, "'", "''"))

            ' EmpresaEscr_nf belongs to the joined NotasFiscais table, so its condition is built
            ' by hand and added to the electronic-note query. notasFiscaisSaida only supplies the
            ' parameter descriptor.
            Dim WherEmpresaEscr_nf As New WhereParameter(_NotasFiscais.ColumnNames.EmpresaEscr_nf, notasFiscaisSaida.Where.EmpresaEscr_nf.Param, WhereParameter.Operand.Equal)
            WherEmpresaEscr_nf.UseParameter = False
            WherEmpresaEscr_nf.Value = EmpresaEscr_nf
            notaFiscalSaida.Query.AddWhereParemeter(WherEmpresaEscr_nf)

            Dim notaFiscalEntrada = New NotaFiscalEntElet()
            Dim notasFiscaisEntrada = New NotasFiscaisEnt()

            ' The second argument aliases each incoming column to the outgoing column name. UNION
            ' ALL matches by position, so count, order and types must match the outgoing list
            ' above.
            notaFiscalEntrada.Query.AddResultColumn("Empresa_nfee", "Empresa_nfe")
            notaFiscalEntrada.Query.AddResultColumn("NumNfe_nfee", "NumNf_nfe")
            notaFiscalEntrada.Query.AddResultColumn("Situacao_nfee", "Situacao_nfe")
            notaFiscalEntrada.Query.AddResultColumn("NumSeqCancelamentoNFe_nfee", "NumSeqCancelamentoNFe_nfe")
            notaFiscalEntrada.Query.AddResultColumn(_NotasFiscaisEnt.ColumnNames.NumNfAux_nfe, _NotasFiscais.ColumnNames.NumNfAux_nf)
            notaFiscalEntrada.Query.AddResultColumn("Status_nfe", _NotasFiscais.ColumnNames.Status_nf)
            notaFiscalEntrada.Query.AddResultExpression("0", "EntradaSaida")

            notaFiscalEntrada.Joins.Add("NotasFiscaisEnt", JoinParameter.enumJoinType.Inner)
            notaFiscalEntrada.Joins("NotasFiscaisEnt").Empresa_nfee.JoinColumn = _NotasFiscaisEnt.ColumnNames.Empresa_nfe
            notaFiscalEntrada.Joins("NotasFiscaisEnt").NumNfe_nfee.JoinColumn = _NotasFiscaisEnt.ColumnNames.Num_nfe

            ' The incoming key filter is built by hand with the same quote doubling as the
            ' outgoing one.
            Dim WhereChaveNFe_nfe As New WhereParameter(_NotasFiscaisEnt.ColumnNames.ChaveNFe_nfe, notasFiscaisEntrada.Where.ChaveNFe_nfe.Param, WhereParameter.Operand.Equal)
            WhereChaveNFe_nfe.UseParameter = False
            WhereChaveNFe_nfe.Value = String.Format("'{0}'", Replace(ChaveNFe, "'", "''"))
            notaFiscalEntrada.Query.AddWhereParemeter(WhereChaveNFe_nfe)

            Dim WherEmpresaEscr_nfe As New WhereParameter(_NotasFiscaisEnt.ColumnNames.EmpresaEscr_nfe, notasFiscaisEntrada.Where.EmpresaEscr_nfe.Param, WhereParameter.Operand.Equal)
            WherEmpresaEscr_nfe.UseParameter = False
            WherEmpresaEscr_nfe.Value = EmpresaEscr_nf
            notaFiscalEntrada.Query.AddWhereParemeter(WherEmpresaEscr_nfe)


            ' Resulting shape: SELECT * FROM (outgoing SELECT UNION ALL incoming SELECT) AS
            ' <QuerySource>.
            Dim strSql As New StringBuilder()
            strSql.Append("SELECT * FROM (")
            strSql.Append(notaFiscalSaida.Query.GenerateSQL("AND"))
            strSql.Append(" UNION ALL ")
            strSql.Append(notaFiscalEntrada.Query.GenerateSQL("AND"))
            strSql.AppendFormat(") AS {0} ", notaFiscalSaida.QuerySource)

            ' The composed text runs through the outgoing object's loader, and the recordset it
            ' returns goes back to the caller.
            retorno = notaFiscalSaida.LoadSqlRecordset(strSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

        Return retorno

    End Function

    ''' <summary>
    ''' Loads the incoming electronic row by its key (company, note number) into a fresh object and
    ''' returns that object.
    ''' </summary>
    Public Function BuscarNotaFiscalEntElet(Empresa As Integer, NumNf As Integer) As NotaFiscalEntElet
        Dim retorno As NotaFiscalEntElet

        Try
            retorno = New NotaFiscalEntElet()

            retorno.LoadByPrimaryKey(Empresa, NumNf)

        Catch ex As Exception
            Throw
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Hands the info object to the data-access Insert of a new NotaFiscalEntElet instance.
    ''' </summary>
    Public Sub IncluirNotaFiscalEntElet(oInfo As NotaFiscalEntEletInfo)
        Try
            Dim notaFiscalEntrada As New NotaFiscalEntElet

            notaFiscalEntrada.Insert(oInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the incoming electronic row identified by company and note number.
    ''' </summary>
    Public Sub ExcluirNotaFiscalEntElet(Empresa As Integer, NumNf As Integer)
        Try
            Dim notaFiscalEntrada As New NotaFiscalEntElet

            notaFiscalEntrada.Delete(Empresa, NumNf)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AlterarNotasFiscaisEnt(Empresa_nfe As Integer, Num_nfe As Integer, Optional ChaveNFe_nfe As String = Nothing, Optional NumNfle_nfe As Integer? = Nothing, Optional Obs_nfe As String = Nothing, Optional Status_nfe As Integer? = Nothing)
        Dim oDataAccess As New NotasFiscaisEnt
        Dim parms As New Specialized.ListDictionary
        Dim strSql As New System.Text.StringBuilder
        ' vir is the separator for the next SET item: empty before the first item, then ",". It
        ' also records whether any column was added.
        Dim vir As String = ""

        Try
            strSql.Append("UPDATE NotasFiscaisEnt SET ")

            If Not ChaveNFe_nfe Is Nothing Then
                strSql.AppendFormat("{0} ChaveNFe_nfe = @ChaveNFe_nfe", vir)

                ' Reached only for a non-Nothing string, so an empty key is the caller's way of
                ' clearing the column to NULL.
                If ChaveNFe_nfe = String.Empty Then
                    parms.Add(NotasFiscaisEnt.Parameters.ChaveNFe_nfe, DBNull.Value)
                Else
                    parms.Add(NotasFiscaisEnt.Parameters.ChaveNFe_nfe, ChaveNFe_nfe)
                End If

                vir = ","
            End If

            If NumNfle_nfe.HasValue Then
                strSql.AppendFormat("{0} NumNfle_nfe = @NumNfle_nfe", vir)

                ' A negative value such as -1 clears NumNfle_nfe to NULL; zero and positive values
                ' are stored.
                If NumNfle_nfe < 0 Then
                    parms.Add(NotasFiscaisEnt.Parameters.NumNfle_nfe, DBNull.Value)
                Else
                    parms.Add(NotasFiscaisEnt.Parameters.NumNfle_nfe, NumNfle_nfe)
                End If

                vir = ","
            End If

            If Not Obs_nfe Is Nothing Then
                strSql.AppendFormat("{0} Obs_nfe = @Obs_nfe", vir)

                If String.IsNullOrEmpty(Obs_nfe) Then
                    parms.Add(NotasFiscaisEnt.Parameters.Obs_nfe, DBNull.Value)
                Else
                    parms.Add(NotasFiscaisEnt.Parameters.Obs_nfe, Obs_nfe)
                End If

                vir = ","
            End If

            If Status_nfe.HasValue Then
                strSql.AppendFormat("{0} Status_nfe = @Status_nfe", vir)

                If Status_nfe < 0 Then
                    parms.Add(NotasFiscaisEnt.Parameters.Status_nfe, DBNull.Value)
                Else
                    parms.Add(NotasFiscaisEnt.Parameters.Status_nfe, Status_nfe)
                End If

                vir = ","
            End If

            ' No column was requested. Leaving here avoids running the invalid text "UPDATE
            ' NotasFiscaisEnt SET  WHERE ..." and touches no row.
            If vir = "" Then
                Exit Sub
            End If

            strSql.Append(" WHERE Empresa_nfe = @Empresa_nfe AND Num_nfe = @Num_nfe")
            parms.Add(NotasFiscaisEnt.Parameters.Empresa_nfe, Empresa_nfe)
            parms.Add(NotasFiscaisEnt.Parameters.Num_nfe, Num_nfe)

            oDataAccess.ExecuteSql(strSql.ToString(), parms, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same partial-UPDATE pattern for NotaFiscalEntElet, but the integer arguments use -1 as "not
    ''' passed". Because -1 is skipped, only other negatives (for example -2) reach the branch that
    ''' writes NULL. String arguments follow the same rule as before: Nothing is skipped and ""
    ''' writes NULL.
    ''' </summary>
    Public Sub AlterarNotaFiscalEntElet(Empresa_nfee As Integer, NumNfe_nfee As Integer, Optional CRT_nfee As Integer = -1, Optional NaturezaOperacaoNFe_nfee As String = Nothing, Optional ObsCancelamentoNFe_nfee As String = Nothing, Optional Protocolo_nfee As String = Nothing, Optional ProtocoloCancelamento_nfee As String = Nothing, Optional Situacao_nfee As Integer = -1, Optional NumSeqCancelamento_nfee As Integer = -1, Optional somaNSeq As Boolean = True)
        Dim oDataAccess As New NotaFiscalEntElet
        Dim parms As New Specialized.ListDictionary
        Dim strSql As New StringBuilder
        Dim vir As String = ""

        Try
            strSql.Append("UPDATE NotaFiscalEntElet SET ")

            If CRT_nfee <> -1 Then
                strSql.AppendFormat("{0} CRT_nfee = @CRT_nfee", vir)

                If CRT_nfee < 0 Then
                    parms.Add(NotaFiscalEntElet.Parameters.CRT_nfee, DBNull.Value)
                Else
                    parms.Add(NotaFiscalEntElet.Parameters.CRT_nfee, CRT_nfee)
                End If

                vir = ","
            End If

            If NaturezaOperacaoNFe_nfee IsNot Nothing Then
                strSql.AppendFormat("{0} NaturezaOperacaoNFe_nfee = @NaturezaOperacaoNFe_nfee", vir)

                If NaturezaOperacaoNFe_nfee = String.Empty Then
                    parms.Add(NotaFiscalEntElet.Parameters.NaturezaOperacaoNFe_nfee, DBNull.Value)
                Else
                    parms.Add(NotaFiscalEntElet.Parameters.NaturezaOperacaoNFe_nfee, NaturezaOperacaoNFe_nfee)
                End If

                vir = ","
            End If

            If ObsCancelamentoNFe_nfee IsNot Nothing Then
                strSql.AppendFormat("{0} ObsCancelamentoNFe_nfee = @ObsCancelamentoNFe_nfee", vir)

                If ObsCancelamentoNFe_nfee = String.Empty Then
                    parms.Add(NotaFiscalEntElet.Parameters.ObsCancelamentoNFe_nfee, DBNull.Value)
                Else
                    parms.Add(NotaFiscalEntElet.Parameters.ObsCancelamentoNFe_nfee, ObsCancelamentoNFe_nfee)
                End If

                vir = ","
            End If

            If Protocolo_nfee IsNot Nothing Then
                strSql.AppendFormat("{0} Protocolo_nfee = @Protocolo_nfee", vir)

                If Protocolo_nfee = String.Empty Then
                    parms.Add(NotaFiscalEntElet.Parameters.Protocolo_nfee, DBNull.Value)
                Else
                    parms.Add(NotaFiscalEntElet.Parameters.Protocolo_nfee, Protocolo_nfee)
                End If

                vir = ","
            End If

            If ProtocoloCancelamento_nfee IsNot Nothing Then
                strSql.AppendFormat("{0} ProtocoloCancelamento_nfee = @ProtocoloCancelamento_nfee", vir)

                If ProtocoloCancelamento_nfee = String.Empty Then
                    parms.Add(NotaFiscalEntElet.Parameters.ProtocoloCancelamento_nfee, DBNull.Value)
                Else
                    parms.Add(NotaFiscalEntElet.Parameters.ProtocoloCancelamento_nfee, ProtocoloCancelamento_nfee)
                End If

                vir = ","
            End If

            If Situacao_nfee <> -1 Then
                strSql.AppendFormat("{0} Situacao_nfee = @Situacao_nfee", vir)

                If Situacao_nfee < 0 Then
                    parms.Add(NotaFiscalEntElet.Parameters.Situacao_nfee, DBNull.Value)
                Else
                    parms.Add(NotaFiscalEntElet.Parameters.Situacao_nfee, Situacao_nfee)
                End If

                vir = ","
            End If

            If NumSeqCancelamento_nfee <> -1 Then
                strSql.AppendFormat("{0} NumSeqCancelamentoNFe_nfee = @NumSeqCancelamentoNFe_nfee", vir)

                ' With somaNSeq True the passed counter is stored plus one (3 becomes 4). With
                ' False the column is set to 1 whatever was passed, as long as the argument is not
                ' -1.
                parms.Add(NotaFiscalEntElet.Parameters.NumSeqCancelamentoNFe_nfee, IIf(somaNSeq, NumSeqCancelamento_nfee + 1, 1))

                vir = ","
            End If

            ' Nothing to set, so the method returns before building the WHERE clause or reaching
            ' the database.
            If vir = "" Then
                Exit Sub
            End If

            strSql.Append(" WHERE Empresa_nfee = @Empresa_nfee AND NumNfe_nfee = @NumNfe_nfee")
            parms.Add(NotaFiscalEntElet.Parameters.Empresa_nfee, Empresa_nfee)
            parms.Add(NotaFiscalEntElet.Parameters.NumNfe_nfee, NumNfe_nfee)

            oDataAccess.ExecuteSql(strSql.ToString(), parms, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Joins the note to an address subquery built by MontaEnderecoNFSaida for this company and
    ''' number. The NotasFiscais query itself adds no filter, so the inner join decides which rows
    ''' come back.
    ''' </summary>
    Public Function BuscaTipoNotaFiscalSaidaExistente(Empresa_nf As Integer, Num_nf As Integer) As TiposModelosNotasFiscais
        Dim selectNF = New Repositorio.NotasFiscais()

        Try
            selectNF.Query.AddResultColumn(_NotasFiscais.ColumnNames.Tipo_nf)
            selectNF.Query.AddResultExpression("Endereco.CodIBGE", "CodIBGE_nf")

            Dim qry As String = MontaEnderecoNFSaida(GerNotaFiscal.TipoEnderecoSaida.EmpresaEscrituracao, Empresa_nf, -1, Num_nf, -1)
            selectNF.Joins.Add(qry, "Endereco", JoinParameter.enumJoinType.Inner, True)
            selectNF.Joins("Endereco").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            selectNF.Joins("Endereco").Num_nf.JoinColumn = "NumNf_NfEnd"

            selectNF.Query.Load("AND")


            ' Zero rows (for example, no address row for the inner join to match) or more than one
            ' row both fall back to Estadual.
            If selectNF.RowCount <> 1 Then
                Return TiposModelosNotasFiscais.Estadual
            End If

            ' Both branches return the note's Tipo_nf. With a NULL or missing CodIBGE it is read
            ' straight from the field and converted; otherwise it comes through the entity's typed
            ' property.
            If selectNF.DefaultView.Fields("CodIBGE_nf").Value Is Nothing OrElse IsDBNull(selectNF.DefaultView.Fields("CodIBGE_nf").Value) Then
                Return CType(CInt(selectNF.DefaultView.Fields(_NotasFiscais.ColumnNames.Tipo_nf).Value), TiposModelosNotasFiscais)
            Else
                Return selectNF.Tipo_nf
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the software house linked to the company's EmpresaESocial row: its document as
    ''' cnpjSoftHouse, name, legal-person contact, email and one phone.
    ''' </summary>
    Public Function ConsultarResponsavelTecnico(Empresa_nf As Integer) As UAUADODB.Recordset
        Dim retorno As UAUADODB.Recordset
        Dim selectTab = New Repositorio.NotasFiscais()

        Try
            Dim sql = New StringBuilder()
            ' TOP 1 with ORDER BY tipo_tel picks the phone with the lowest tipo_tel among the
            ' non-zero ones.
            sql.AppendLine("SELECT TOP 1 cpf_pes AS cnpjSoftHouse, nome_pes AS nmRazao, contato_pj AS nmCont, telefone, Email_pes AS email, tipo_tel ")
            sql.AppendLine("FROM EmpresaESocial ")
            sql.AppendLine(vbTab & "INNER JOIN Pessoas ")
            sql.AppendLine(vbTab & vbTab & "ON EmpresaESocial.CodSoftwareHouse_empes = cod_pes ")
            sql.AppendLine(vbTab & "INNER JOIN PesJur ")
            sql.AppendLine(vbTab & vbTab & "ON cod_pj = cod_pes ")
            ' The join is INNER, so a software house with no phone of non-zero type produces an
            ' empty recordset.
            sql.AppendLine(vbTab & "INNER JOIN  ")
            sql.AppendLine(vbTab & "    (" & vbTab & "SELECT pes_tel, tipo_tel, ddd_tel + fone_tel AS telefone ")
            sql.AppendLine(vbTab & " " & vbTab & "    FROM PesTel ")
            sql.AppendLine(vbTab & " " & vbTab & "    WHERE tipo_tel <> 0 ")
            sql.AppendLine(vbTab & "    ) AS telPes ")
            sql.AppendLine(vbTab & vbTab & "ON telPes.pes_tel = cod_pes ")
            ' Empresa_nf is an Integer, so formatting it into the SQL text inserts only its
            ' digits.
            sql.AppendLine(String.Format("WHERE Empresa_empes = {0} ", Empresa_nf))
            sql.AppendLine("ORDER BY tipo_tel ")

            retorno = selectTab.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

        Return retorno
    End Function

End Class
