' Part of GerVenda that reads one sale, keyed by company, obra and sale number, from the sale
' tables and their "Recebidas" counterparts, and changes a few related rows. Most lookups set the
' three key values on an entity's Where fields, load with "AND", and return either the entity or
' its DefaultView recordset. The delete and attachment methods build SQL text with single quotes
' doubled, then either run it or hand it back to the caller, depending on an executar flag.
' ExcluirDescontoCondicionalVinculadoPorChave passes its key list through ValidarListaLiteraisSql
' before splicing it into an IN clause. AtualizarRespContaTributoParcVenda unions the units of
' both item tables and calls AtualizarRespContaTributoParcela once per row.
Imports System.Web
Imports System.Text
Imports System.Security.Cryptography

Imports System.Web.Services
Imports System.ServiceModel.Activation
Imports System.ServiceModel
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Interfaces

Partial Public Class GerVenda

    ''' <summary>
    ''' Deletes a sale's linked conditional-discount rows whose composite key is in chave. Each
    ''' row's key is built as '|' + Tipo_dcv + '|' + NumParc_dcv + '|' + NumParcGer_dcv + '|', so
    ''' chave must be a comma list of quoted strings of that shape, for example '|P|3|0|','|P|4|0|'.
    ''' With executar False (the default) nothing runs and the SQL text is returned; with True the
    ''' statement runs and an empty string is returned.
    ''' </summary>
    Public Function ExcluirDescontoCondicionalVinculadoPorChave(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer, ByVal chave As String, Optional executar As Boolean = False) As String
        Dim strSQL As New StringBuilder
        Dim objDescontoCondicionalVinculado As New DescontoCondicionalVinculado

        Try
            With strSQL
                .Append("DELETE FROM DescontoCondicionalVinculado")
                .Append(" WHERE  Empresa_dcv = " & Empresa)
                ' Obra is written as a literal with embedded quotes doubled; Empresa and numVenda
                ' are numeric types and are concatenated directly.
                .Append("        AND Obra_dcv = '" & Replace(Obra, "'", "''") & "' ")
                .Append("        AND NumVend_dcv = " & numVenda)
                ' ValidarListaLiteraisSql returns chave unchanged or throws ArgumentException, so
                ' a rejected list stops the method before any SQL is returned or executed.
                .Append("        AND '|' + Tipo_dcv + '|' + CAST(NumParc_dcv AS VARCHAR) + '|' + CAST(NumParcGer_dcv AS VARCHAR) + '|'  IN (" & ValidarListaLiteraisSql(chave) & ")")
            End With

            If executar Then
                objDescontoCondicionalVinculado.ExecuteSql(strSQL.ToString())
                Return String.Empty
            End If
            Return strSQL.ToString()
        Catch ex As Exception
            Throw
        Finally
            If Not (strSQL Is Nothing) Then
                strSQL = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Small state machine that accepts a comma-separated list of SQL string literals, each
    ''' optionally prefixed by N or n, with whitespace allowed between tokens. esperaValor is True
    ''' when a literal must come next (at the start and after each comma) and False right after a
    ''' literal, when only whitespace or a comma may follow. On success the input is returned
    ''' untouched. Nothing returns an empty string, and empty or all-whitespace input passes as is.
    ''' </summary>
    Private Shared Function ValidarListaLiteraisSql(ByVal lista As String) As String
        If lista Is Nothing Then Return String.Empty
        Dim i As Integer = 0
        Dim esperaValor As Boolean = True
        Do While i < lista.Length
            Dim c As Char = lista(i)
            ' Whitespace is skipped in either state, so "'a' , 'b'" is accepted.
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = ","c AndAlso Not esperaValor Then
                esperaValor = True
                i += 1
            ElseIf esperaValor AndAlso (c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < lista.Length AndAlso lista(i + 1) = "'"c)) Then
                ' For the N prefix this skips the letter, then the next step skips the opening
                ' quote.
                If c <> "'"c Then i += 1
                i += 1
                Dim fechado As Boolean = False
                Do While i < lista.Length
                    If lista(i) = "'"c Then
                        ' Two quotes in a row inside a literal are an escaped quote, so both are
                        ' consumed and the literal continues; in 'O''B' the scan passes the pair
                        ' and stops at the final quote.
                        If i + 1 < lista.Length AndAlso lista(i + 1) = "'"c Then
                            i += 2
                        Else
                            i += 1
                            fechado = True
                            Exit Do
                        End If
                    Else
                        i += 1
                    End If
                Loop
                ' Input ended before a closing quote, so the last literal is unterminated.
                If Not fechado Then Throw New ArgumentException("Chave inválida.", "chave")
                esperaValor = False
            Else
                ' Any other character outside quotes, such as letters, semicolons or parentheses,
                ' rejects the whole list.
                Throw New ArgumentException("Chave inválida.", "chave")
            End If
        Loop
        Return lista
    End Function

    ''' <summary>
    ''' Returns the DefaultView recordset of Vendas rows matching all three key fields.
    ''' </summary>
    Public Function ConsultarVenda(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As Recordset
        Dim objVendas As New Vendas

        Try
            With objVendas
                .Where.Empresa_ven.Value = Empresa
                .Where.Obra_Ven.Value = Obra
                .Where.Num_Ven.Value = numVenda

                .Query.Load("AND")

            End With

            Return objVendas.DefaultView

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same three-key lookup on VendasFinanciamentoImobiliario, returned as a recordset.
    ''' </summary>
    Public Function ConsultarVendaFinanciamentoImobiliario(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer) As Recordset
        Dim entity As New VendasFinanciamentoImobiliario
        Try
            With entity
                .Where.Empresa_vfi.Value = empresa
                .Where.Obra_vfi.Value = obra
                .Where.NumVen_vfi.Value = venda

                .Query.Load("AND")
            End With

            Return entity.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the loaded entity itself rather than a view, so callers can read RowCount;
    ''' VerificaResumoVendaExiste relies on this.
    ''' </summary>
    Public Function ConsultarVendaPorChave(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As Vendas
        Dim objVendas As New Vendas

        Try
            With objVendas
                .Where.Empresa_ven.Value = Empresa
                .Where.Obra_Ven.Value = Obra
                .Where.Num_Ven.Value = numVenda

                .Query.Load("AND")
            End With

            Return objVendas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when the key is found in Vendas or in VendasRecebidas; both queries run every time. Any
    ''' exception is swallowed and returns False, so a failed query looks the same as a missing
    ''' sale.
    ''' </summary>
    Public Function VerificarSeVendaExiste(ByVal Empresa As String, ByVal Obra As String, ByVal numVenda As String) As Boolean
        Dim resultado As Boolean
        Dim objVendas As New Vendas
        Dim objVendasRecebidas As New VendasRecebidas

        Try
            With objVendas
                .Where.Empresa_ven.Value = Empresa
                .Where.Obra_Ven.Value = Obra
                .Where.Num_Ven.Value = numVenda

                .Query.Load("AND")
            End With

            resultado = objVendas.RowCount > 0

            With objVendasRecebidas
                .Where.Empresa_vrec.Value = Empresa
                .Where.Obra_VRec.Value = Obra
                .Where.Num_VRec.Value = numVenda

                .Query.Load("AND")
            End With

            ' Plain Or is enough here because both recordsets are already loaded.
            resultado = resultado Or objVendasRecebidas.RowCount > 0

            Return resultado

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sucesso stays True unless the sale is missing from both tables, in which case it becomes
    ''' False with a message. Unlike VerificarSeVendaExiste, exceptions propagate. codigoEmpresa is
    ''' narrowed to Short when passed on, so a value outside the Short range raises
    ''' OverflowException.
    ''' </summary>
    Public Function VerificaResumoVendaExiste(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroVenda As Integer) As ResultadoExecucao
        Try
            Dim resultadoExecuacao As New ResultadoExecucao
            Dim consultaVenda As New Vendas
            Dim consultaVendasRecebidas As New RecordsetClass

            resultadoExecuacao.Sucesso = True

            ' AndAlso means VendasRecebidas is queried only when Vendas has no matching row.
            If Me.ConsultarVendaPorChave(codigoEmpresa, codigoObra, numeroVenda).RowCount = 0 AndAlso Me.ConsultarVendasRecebidas(codigoEmpresa, codigoObra, numeroVenda).RecordCount = 0 Then
                resultadoExecuacao.Sucesso = False
                resultadoExecuacao.AddMensagem("A venda selecionada não existe.")
            End If

            Return resultadoExecuacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Delegates to ConsultarVendasRecebidasRep and exposes its DefaultView as a recordset.
    ''' </summary>
    Public Function ConsultarVendasRecebidas(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As Recordset
        Dim objVendasRecebidas As New VendasRecebidas

        Try
            Return ConsultarVendasRecebidasRep(Empresa, Obra, numVenda).DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Entity-returning form of the VendasRecebidas lookup, shared by ConsultarVendasRecebidas.
    ''' </summary>
    Public Function ConsultarVendasRecebidasRep(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As VendasRecebidas
        Dim objVendasRecebidas As New VendasRecebidas

        Try

            With objVendasRecebidas
                .Where.Empresa_vrec.Value = Empresa
                .Where.Obra_VRec.Value = Obra
                .Where.Num_VRec.Value = numVenda

                .Query.Load("AND")
            End With

            Return objVendasRecebidas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Three-key lookup on VendaRecClientes, returned as a recordset.
    ''' </summary>
    Public Function ConsultarVendasRecClientes(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As Recordset
        Dim objVendasRecClientes As New VendaRecClientes

        Try
            With objVendasRecClientes
                .Where.Empresa_vrc.Value = Empresa
                .Where.Obra_Vrc.Value = Obra
                .Where.Num_Vrc.Value = numVenda

                .Query.Load("AND")
            End With

            Return objVendasRecClientes.DefaultView

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Three-key lookup on VendaClientes, returned as the entity.
    ''' </summary>
    Public Function ConsultarVendaClientes(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As VendaClientes
        Dim objVendaClientes As New VendaClientes

        Try
            With objVendaClientes
                .Where.Empresa_cven.Value = Empresa
                .Where.Obra_CVen.Value = Obra
                .Where.Num_CVen.Value = numVenda

                .Query.Load("AND")
            End With

            Return objVendaClientes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Three-key lookup on VendRecLogParc, returned as a recordset.
    ''' </summary>
    Public Function ConsultarVendasRecLogParc(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As Recordset
        Dim objVendasRecLogParc As New VendRecLogParc

        Try
            With objVendasRecLogParc
                .Where.Empresa_vrl.Value = Empresa
                .Where.Obra_Vrl.Value = Obra
                .Where.NumVen_Vrl.Value = numVenda

                .Query.Load("AND")
            End With

            Return objVendasRecLogParc.DefaultView

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Three-key lookup on VendasLogParc; ConsultarVendasLogParcPorVenda runs the same query but
    ''' returns the entity.
    ''' </summary>
    Public Function ConsultarVendasLogParc(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As Recordset
        Dim objVendasLogParc As New VendasLogParc

        Try
            With objVendasLogParc
                .Where.Empresa_vlp.Value = Empresa
                .Where.Obra_Vlp.Value = Obra
                .Where.NumVen_Vlp.Value = numVenda

                .Query.Load("AND")
            End With

            Return objVendasLogParc.DefaultView

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarVendasLogParcPorVenda(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As VendasLogParc
        Dim objVendasLogParc As New VendasLogParc

        Try
            With objVendasLogParc
                .Where.Empresa_vlp.Value = Empresa
                .Where.Obra_Vlp.Value = Obra
                .Where.NumVen_Vlp.Value = numVenda

                .Query.Load("AND")
            End With

            Return objVendasLogParc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ItensRecebidas is keyed by NumVend_Itr, so this matches the sale number against that column.
    ''' </summary>
    Public Function ConsultarItensRecebidas(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As Recordset
        Dim objItensRecebidas As New ItensRecebidas

        Try
            With objItensRecebidas
                .Where.Empresa_itr.Value = Empresa
                .Where.Obra_Itr.Value = Obra
                .Where.NumVend_Itr.Value = numVenda

                .Query.Load("AND")
            End With

            Return objItensRecebidas.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded ItensVenda entity for the sale.
    ''' </summary>
    Public Function ConsultarItensVenda(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As ItensVenda
        Dim objItensVenda As New ItensVenda

        Try
            With objItensVenda
                .Where.Empresa_itv.Value = Empresa
                .Where.Obra_Itv.Value = Obra
                .Where.NumVend_Itv.Value = numVenda

                .Query.Load("AND")
            End With

            Return objItensVenda

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads parcel log rows for the sale from VendasLogParc and VendRecLogParc in a single
    ''' statement. Both queries are generated as text and joined with UNION, which drops duplicate
    ''' rows and requires both SELECTs to have compatible column lists. The combined text goes to
    ''' LoadSqlRecordset with adCmdStoredProc as its command type.
    ''' </summary>
    Public Function MontarComentarioNovaParcela(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer) As Recordset
        Dim objVendasLogParc As New VendasLogParc
        Dim objVendasRecLogParc As New VendRecLogParc
        Dim rec As Recordset = Nothing

        Try
            With objVendasLogParc
                .Where.Empresa_vlp.Value = Empresa
                ' With UseParameter False the value is written into the generated SQL, so each
                ' query's text stands on its own once concatenated.
                .Where.Empresa_vlp.UseParameter = False

                ' Because the value goes into the text as is, the quotes and escaping are added
                ' here; Obra A'B becomes 'A''B'.
                .Where.Obra_Vlp.Value = "'" & Replace(Obra, "'", "''") & "'"
                .Where.Obra_Vlp.UseParameter = False

                .Where.NumVen_Vlp.Value = numVenda
                .Where.NumVen_Vlp.UseParameter = False
            End With

            With objVendasRecLogParc
                .Where.Empresa_vrl.Value = Empresa
                .Where.Empresa_vrl.UseParameter = False

                .Where.Obra_Vrl.Value = "'" & Replace(Obra, "'", "''") & "'"
                .Where.Obra_Vrl.UseParameter = False

                .Where.NumVen_Vrl.Value = numVenda
                .Where.NumVen_Vrl.UseParameter = False
            End With

            Dim sql As New StringBuilder

            sql.Append(objVendasLogParc.Query.GenerateSQL("AND"))
            sql.Append(" UNION ")
            sql.Append(objVendasRecLogParc.Query.GenerateSQL("AND"))

            rec = objVendasLogParc.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

            Return rec

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Sets the lowest bit of the attachment counter on the sale row in Vendas or VendasRecebidas,
    ''' chosen by Tipo. The CASE adds 1 only when the value (NULL counted as 0) is even: 4 becomes
    ''' 5, 5 stays 5, NULL becomes 1. With executar True (the default) the update runs and an empty
    ''' string is returned; otherwise the SQL text is returned.
    ''' </summary>
    Public Function AtualizarAnexosVendas(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer, ByVal Tipo As GerVenda.EnumAtualizarAnexo, Optional ByVal executar As Boolean = True) As String
        Dim objVenda As New Vendas
        Dim strSQL As New StringBuilder

        Try
            Select Case Tipo

                Case EnumAtualizarAnexo.Vendas
                    With strSQL
                        .Append(" UPDATE Vendas ")
                        .Append(" SET    Anexos_ven       = ( ")
                        .Append("            CASE COALESCE(Vendas.Anexos_Ven, 0) % 2 ")
                        .Append("                 WHEN 0 THEN COALESCE(Vendas.Anexos_Ven, 0) + 1 ")
                        .Append("                 ELSE Vendas.Anexos_Ven ")
                        .Append("            END ")
                        .Append("        ) ")
                        .Append(" WHERE  Empresa_ven      = " & Empresa.ToString() & " ")
                        .Append(" AND Obra_Ven     = '" & Replace(Obra, "'", "''") & "' ")
                        .Append(" AND Num_Ven      = " & numVenda.ToString())
                    End With

                Case EnumAtualizarAnexo.VendasRecebidas
                    With strSQL
                        .Append(" UPDATE VendasRecebidas ")
                        .Append(" SET    Anexos_Vrec       = ( ")
                        .Append("            CASE COALESCE(VendasRecebidas.Anexos_Vrec, 0) % 2 ")
                        .Append("                 WHEN 0 THEN COALESCE(VendasRecebidas.Anexos_Vrec, 0) + 1 ")
                        .Append("                 ELSE VendasRecebidas.Anexos_Vrec ")
                        .Append("            END ")
                        .Append("        ) ")
                        .Append(" WHERE  Empresa_vrec      = " & Empresa.ToString() & " ")
                        .Append(" AND Obra_VRec     = '" & Replace(Obra, "'", "''") & "' ")
                        .Append(" AND Num_VRec      = " & numVenda.ToString())
                    End With
            End Select

            ' strSQL is always set at this point, so executar alone decides whether the statement
            ' runs.
            If Not strSQL Is Nothing And executar Then
                objVenda.ExecuteSql(strSQL.ToString())
                Return String.Empty
            End If

            Return strSQL.ToString()

        Catch ex As Exception
            Throw

        Finally
            If Not strSQL Is Nothing Then
                strSQL = Nothing
            End If


            If Not objVenda Is Nothing Then
                objVenda = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Collects the units joined to the sale's items in ItensVenda and ItensRecebidas and calls
    ''' AtualizarRespContaTributoParcela for each row, passing dtDataBase and False as its last
    ''' argument. UNION ALL keeps duplicates, so a unit present in both item tables is processed
    ''' twice. If no rows come back the method returns without doing anything.
    ''' </summary>
    Public Sub AtualizarRespContaTributoParcVenda(ByVal Empresa As Short, ByVal Obra As String, ByVal numVenda As Integer, dtDataBase As Date)
        Dim objItensVenda As ItensVenda
        Dim rec As New RecordsetClass
        Dim consultaItensVenda As String
        Dim objItensRecebidas As New ItensRecebidas
        Dim consultaItensRecebidas As String

        Try
            objItensVenda = New Repositorio.ItensVenda()
            ' Both queries select the same four UnidadePer columns in the same order, which the
            ' UNION ALL below needs.
            objItensVenda.Query.AddResultColumn("Prod_unid")
            objItensVenda.Query.AddResultColumn("NumPer_unid")
            objItensVenda.Query.AddResultColumn("Empresa_unid")
            objItensVenda.Query.AddResultColumn("Vendido_unid")

            ' Inner join on company, obra, product and person code, so only items with a matching
            ' unit are returned.
            objItensVenda.Joins.Add("UnidadePer", JoinParameter.enumJoinType.Inner)
            objItensVenda.Joins("UnidadePer").Empresa_itv.JoinColumn = "Empresa_unid"
            objItensVenda.Joins("UnidadePer").Obra_Itv.JoinColumn = "Obra_unid"
            objItensVenda.Joins("UnidadePer").Produto_Itv.JoinColumn = "Prod_unid"
            objItensVenda.Joins("UnidadePer").CodPerson_Itv.JoinColumn = "NumPer_unid"

            objItensVenda.Where.Empresa_itv.Value = Empresa.ToString
            objItensVenda.Where.Empresa_itv.UseParameter = False

            ' UseParameter is False, so Obra is quoted and its quotes doubled by hand before it
            ' goes into the generated text.
            objItensVenda.Where.Obra_Itv.Value = "'" + Replace(Obra, "'", "''") + "'"
            objItensVenda.Where.Obra_Itv.UseParameter = False

            objItensVenda.Where.NumVend_Itv.Value = numVenda.ToString()
            objItensVenda.Where.NumVend_Itv.UseParameter = False
            consultaItensVenda = objItensVenda.Query.GenerateSQL("AND")

            objItensRecebidas.Query.AddResultColumn("Prod_unid")
            objItensRecebidas.Query.AddResultColumn("NumPer_unid")
            objItensRecebidas.Query.AddResultColumn("Empresa_unid")
            objItensRecebidas.Query.AddResultColumn("Vendido_unid")

            objItensRecebidas.Joins.Add("UnidadePer", JoinParameter.enumJoinType.Inner)
            objItensRecebidas.Joins("UnidadePer").Empresa_itr.JoinColumn = "Empresa_unid"
            objItensRecebidas.Joins("UnidadePer").Obra_Itr.JoinColumn = "Obra_unid"
            objItensRecebidas.Joins("UnidadePer").Produto_Itr.JoinColumn = "Prod_unid"
            objItensRecebidas.Joins("UnidadePer").CodPerson_Itr.JoinColumn = "NumPer_unid"

            objItensRecebidas.Where.Empresa_itr.Value = Empresa.ToString
            objItensRecebidas.Where.Empresa_itr.UseParameter = False

            objItensRecebidas.Where.Obra_Itr.Value = "'" + Replace(Obra, "'", "''") + "'"
            objItensRecebidas.Where.Obra_Itr.UseParameter = False

            objItensRecebidas.Where.NumVend_Itr.Value = numVenda.ToString()
            objItensRecebidas.Where.NumVend_Itr.UseParameter = False

            consultaItensRecebidas = objItensRecebidas.Query.GenerateSQL("AND")

            ' Combines both generated SELECTs into one statement, so the per-unit loop sees every
            ' unit from both item tables.
            Dim consultaArvore As New Text.StringBuilder
            consultaArvore.Append(consultaItensVenda + " UNION ALL " + consultaItensRecebidas)


            rec = objItensVenda.LoadSqlRecordset(consultaArvore.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)
            If rec.EOF = False Then
                While rec.EOF = False
                    ' Each field value is passed as read from the recordset; the loop ends when
                    ' MoveNext reaches EOF.
                    AtualizarRespContaTributoParcela(rec.Fields("Empresa_unid").Value, rec.Fields("Prod_unid").Value, rec.Fields("NumPer_unid").Value, dtDataBase, rec.Fields("Vendido_unid").Value, False)
                    rec.MoveNext()
                End While
            Else
                Return
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
