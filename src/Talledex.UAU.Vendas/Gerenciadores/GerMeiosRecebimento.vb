' Builds and runs queries about receipt methods, the default methods tied to installment types for
' a company and project, and the preferred method stored on a receivable installment. Two methods
' only return SQL text. The Retornar methods pass the installment-type query text to a repository
' and shape the result. Text arguments go through EscaparTexto before being placed in quoted SQL
' literals. Most methods rethrow failures, but the ContasReceber read and update turn exceptions
' into an empty list or False.
Imports System.Text
Imports Talledex.UAU.Repositorio
Namespace Gerenciadores
<ComClass()>
Public Class GerMeiosRecebimento

    ''' <summary>
    ''' Returns query text, not data, and the caller runs it. AtInat_Mdr = 0 selects the active
    ''' methods, ordered by number.
    ''' </summary>
    Public Function ConsultarMeiosRecebimentosAtivos() As String
        Dim comando As New StringBuilder

        Try
            comando.AppendLine("SELECT Num_Mdr, Descricao_Mdr FROM MeiosDeRecebimento")
            comando.AppendLine(" WHERE AtInat_Mdr = 0")
            comando.AppendLine(" ORDER BY Num_Mdr")

            Return comando.ToString()
        Catch
            Throw
        End Try
    End Function

    Public Function ConsultarMeiosRecebimentosTipoParcela(ByVal empresa As Short, ByVal obra As String, ByVal tipoParcela As String) As String
        Dim comando As New StringBuilder

        Try

            comando.AppendLine("SELECT ParcelasMeioRecebimento.Num_Pmr,  ParcelasMeioRecebimento.NumMdr_Pmr, ParcelasMeioRecebimento.TipoPar_Pmr,  ParcelasMeioRecebimento.Empresa_Pmr, ")
            comando.AppendLine("    ParcelasMeioRecebimento.Obra_Pmr, ParcelasMeioRecebimento.UsrCad_Pmr, ParcelasMeioRecebimento.DataCad_Pmr,  MeiosDeRecebimento.Num_Mdr, ")
            comando.AppendLine("    MeiosDeRecebimento.Descricao_Mdr, MeiosDeRecebimento.AtInat_Mdr ")
            comando.AppendLine("FROM ParcelasMeioRecebimento ")
            comando.AppendLine("INNER JOIN MeiosDeRecebimento ")
            comando.AppendLine("    ON  MeiosDeRecebimento.Num_Mdr = ParcelasMeioRecebimento.NumMdr_Pmr ")
            ' empresa is a Short and is formatted as a bare number. obra and tipoParcela go inside
            ' quotes only after EscaparTexto has doubled their quotes.
            comando.AppendLine(String.Format("WHERE Empresa_Pmr = {0} ", empresa))
            comando.AppendLine(String.Format("   And Obra_Pmr =  '{0}'", EscaparTexto(obra)))

            ' A null or empty tipoParcela drops the installment-type filter, so every type
            ' configured for the company and project is returned.
            If (Not String.IsNullOrEmpty(tipoParcela)) Then
                comando.AppendLine(String.Format("   And TipoPar_Pmr = '{0}'", EscaparTexto(tipoParcela)))
            End If

            Return comando.ToString()
        Catch
            Throw
        End Try
    End Function

    Public Function RetornarListaMeioDeRecebimentoPadraoDaParcela(ByVal empresa As Short, ByVal obra As String) As List(Of ParcelasMeioRecebimentoInfo)
        Dim parcelaMeioRecebimento As New ParcelasMeioRecebimento

        Try

            ' Passing String.Empty omits the type filter, which yields the rows of all installment
            ' types of the project. ToString on the returned String gives the same text.
            parcelaMeioRecebimento.LoadFromSqlRepository(Me.ConsultarMeiosRecebimentosTipoParcela(empresa, obra, String.Empty).ToString())

            If (Not parcelaMeioRecebimento.DefaultView.EOF) Then

                ' Distinct relies on the equality defined by ParcelasMeioRecebimentoInfo. When
                ' there are no rows, the method returns Nothing rather than an empty list, so
                ' callers must check for it.
                Return parcelaMeioRecebimento.GetToList(Of ParcelasMeioRecebimentoInfo)().Distinct().ToList()
            Else
                Return Nothing
            End If
        Catch
            Throw
        End Try
    End Function

    Public Function RetornarMeioDeRecebimentoPadraoDaParcela(ByVal empresa As Short, ByVal obra As String, ByVal tipoParcela As String) As Integer
        Dim rs As New UAUADODB.Recordset
        Dim meiosRecebimento As New MeiosDeRecebimento

        Try

            ' The query has no ORDER BY. With several matching rows, the value comes from
            ' whichever row the database returns first.
            rs = meiosRecebimento.LoadSqlRecordset(Me.ConsultarMeiosRecebimentosTipoParcela(empresa, obra, tipoParcela).ToString())

            If (Not rs.EOF) Then
                Return rs.Fields("Num_Mdr").Value
            Else
                ' When no method is configured for the installment type, 1 is returned as the
                ' method number.
                Return 1
            End If
        Catch
            Throw
        End Try
    End Function

    Public Function RetornarInformacoesMeioRecebimento(ByVal codigoMeioRec As Integer) As MeiosDeRecebimento
        Dim meiosRecebimento As New MeiosDeRecebimento

        Try
            ' The Boolean result of the key lookup is not used. The repository is returned whether
            ' or not a row was found, so callers need to check it themselves.
            meiosRecebimento.LoadByPrimaryKey(codigoMeioRec)

            Return meiosRecebimento
        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Method to consult the payment types
    ''' </summary>

    Public Function ConsultaMeiosRecebimentoLista() As List(Of MeiosDeRecebimentoInfo)

        Try
            ' The Using block disposes the repository once the list is built. An empty table gives
            ' an empty list, never Nothing.
            Using meiosRecebimento As New MeiosDeRecebimento()

                meiosRecebimento.LoadAll()

                If meiosRecebimento.RowCount = 0 Then

                    Return New List(Of MeiosDeRecebimentoInfo)

                End If

                Return meiosRecebimento.GetToList(Of MeiosDeRecebimentoInfo)()

            End Using
        Catch
            Throw
        End Try
    End Function

    Public Function ConsultaParcelaContasReceberResponse(ByVal Empresa As Integer,
                                                         ByVal Obra As String,
                                                         ByVal Venda As Integer,
                                                         ByVal NumeroParcela As Integer,
                                                         ByVal TipoParcela As String,
                                                         ByVal NumeroParcelaGeral As Integer) As List(Of ContasReceberInfo)
        Try

            ' Matches on company, project, sale, installment number, type and general installment
            ' number. The two text keys are escaped.
            Dim sql As String = String.Format("SELECT Empresa_prc, Obra_prc, NumParc_prc, Tipo_prc, NumParcGer_prc, NumVend_prc, NumMdrPreferencial_prc 
	                    FROM ContasReceber 
		                    WHERE Empresa_prc = {0}
			                    AND Obra_Prc = '{1}'
			                    AND NumVend_prc = {2}
			                    AND NumParc_Prc = {3}
			                    AND Tipo_Prc = '{4}'
			                    AND NumParcGer_Prc = {5}", Empresa, EscaparTexto(Obra), Venda, NumeroParcela, EscaparTexto(TipoParcela), NumeroParcelaGeral)

            Using repositorioContas As New ContasReceber

                repositorioContas.LoadFromSqlRepository(sql)

                If repositorioContas.DefaultView.EOF Then
                    Return New List(Of ContasReceberInfo)
                Else
                    Return repositorioContas.GetToList(Of ContasReceberInfo)()
                End If

            End Using
        Catch ex As Exception
            ' Any exception, including one raised by the query, returns an empty list. This is the
            ' same result as no match, so callers cannot tell the two cases apart.
            Return New List(Of ContasReceberInfo)
        End Try
    End Function

    Public Function AtualizarMeioPreferencialRecebimento(ByVal MeioPreferencialRecebimento As Integer,
                                                         ByVal Empresa As Integer,
                                                         ByVal Obra As String,
                                                         ByVal Venda As Integer,
                                                         ByVal NumeroParcela As Integer,
                                                         ByVal TipoParcela As String,
                                                         ByVal NumeroParcelaGeral As Integer) As Boolean

        Try

            ' Uses the same six-column filter as ConsultaParcelaContasReceberResponse and sets
            ' NumMdrPreferencial_prc on every matched row.
            Dim sql As String = String.Format("UPDATE ContasReceber 
                        SET NumMdrPreferencial_prc = {0}
                            WHERE Empresa_prc = {1}
                                And Obra_Prc = '{2}'
                                And NumVend_prc = {3}
                                And NumParc_Prc = {4}
                                And Tipo_Prc = '{5}'
                                And NumParcGer_Prc = {6}", MeioPreferencialRecebimento, Empresa, EscaparTexto(Obra),
                                                                 Venda, NumeroParcela, EscaparTexto(TipoParcela), NumeroParcelaGeral)

            Using repositorioContas As New ContasReceber


                repositorioContas.ExecuteSql(sql)
            End Using
            ' True only means the statement ran without an exception, so zero matched rows still
            ' gives True. Any exception gives False.
            Return True
        Catch

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal; for example, a'b
    ''' becomes a''b. Nothing becomes an empty string, so a null project is compared against ''.
    ''' </summary>
    Private Shared Function EscaparTexto(ByVal valor As String) As String
        If valor Is Nothing Then
            Return String.Empty
        End If

        Return valor.Replace("'", "''")
    End Function

End Class
End Namespace
