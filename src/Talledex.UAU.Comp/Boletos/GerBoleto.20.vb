' Reverses grouped automatic receipts for boletos. For each boleto row in rs (keyed by SeuNumero
' and Banco), it loads the matching grouped receipt parcels, logs an "Exclusão" event for each,
' deletes that grouped row and then updates the parcel's receipt history. tipoBoleto chooses
' between sale tables and proposal tables, each with its own query function below. For every
' parcel the order is event, delete, date lookup, history update, and one wsql string is rebuilt
' before each of the two calls that use it.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Talledex.UAU.Infra.Modelos
Imports Talledex.UAU.Infra.WcfHelpers

Namespace Boletos
Partial Public Class GerBoleto


    ''' <summary>
    ''' Walks every row of rs and, for each one, processes all grouped receipt parcels found for
    ''' that boleto's SeuNumero and Banco.
    ''' </summary>
    Private Sub ExcluirParcelasRecebidasBoletosAgrupados(ByVal tipoBoleto As Byte, ByVal rs As UAUADODB.Recordset, usuarioLogado As String,
                                        origem As String)

        ' These helpers are created once and reused for every boleto and parcel in both loops.
        Dim genVenda As New GerVenda
        Dim genPropostaVenda As New GerPropostaVenda
        Dim genEventos As New GerEventos
        Dim descOperancao As String
        Dim wsql As String = String.Empty
        Try

            ' The cursor is rewound so that every boleto row is visited even if the caller already
            ' moved it.
            rs.MoveFirst()
            While Not rs.EOF

            ' 0 selects the sale path; any other value, such as 1 or 5, selects the proposal path.
            If tipoBoleto = 0 Then

                Dim recentos2 = New Repositorio.RecebAuto
                    ' The field names read below are the aliases set in
                    ' ConsultarParcelasRecebidasBoletosAgrupados, so renaming an alias there
                    ' breaks these lookups.
                    Dim recentos As DAL.UAUrecordset = ConsultarParcelasRecebidasBoletosAgrupados(rs.Fields("SeuNumero").Value, rs.Fields("Banco").Value).DefaultView
                While Not recentos.EOF
                        ' Key fields are joined with hyphens and two zeros formatted as "Standard"
                        ' are appended, e.g. "Nosso nº:123-1-5-OB01-10-P-3-3-0.00-0.00", where the
                        ' decimal separator depends on the current culture.
                        descOperancao = "Nosso nº:" & recentos.Fields("SeuNumero").Value & "-" & recentos.Fields("Banco").Value & "-" & recentos.Fields("Empresa").Value & "-" & recentos.Fields("Obra").Value & "-" & recentos.Fields("NumeroPropostaOuVenda").Value & "-" & recentos.Fields("TipoParcela").Value & "-" & recentos.Fields("NumeroParcela").Value & "-" & recentos.Fields("NumeroParcelaGeral").Value & "-" & Format(0, "Standard") & "-" & Format(0, "Standard")
                        'registrando para o usuário que estorno foi feito
                        genEventos.InserirEventos(New Repositorio.EventosInfo(descOperancao, "Boleto", Now.ToString("yyyy-MM-dd"), Now.ToString("HH:mm:ss"), "Exclusão", usuarioLogado, origem, ""))

                        'excluindo discretizado para cada registro encontrado
                        wsql = " WHERE (Status_Rea = 2) And (Agrupado_Rea = 1) " +
                               "  And (SeuNum_Rea=" & recentos.Fields("SeuNumero").Value & ") " +
                               "   And (Banco_Rea=" & recentos.Fields("Banco").Value & ") " +
                               "   And (NumVendPrc_Rea=" & recentos.Fields("NumeroPropostaOuVenda").Value & ") " +
                               "   And (NumParcPrc_Rea=" & recentos.Fields("NumeroParcela").Value & ") " +
                               "   And (ObraPrc_Rea='" & Replace(recentos.Fields("Obra").Value & "", "'", "''") & "') " +
                               "   AND (Empresa_Rea=" & recentos.Fields("Empresa").Value & ") " +
                               "   AND (TipoPrc_Rea='" & Replace(recentos.Fields("TipoParcela").Value & "", "'", "''") & "') " +
                               "   AND (NumParcGerPrc_Rea=" & recentos.Fields("NumeroParcelaGeral").Value & ")"

                        ' The filter repeats Status_Rea = 2 and Agrupado_Rea = 1 and adds the full
                        ' parcel key, so it targets the same rows the query returned for this
                        ' parcel. Text values have single quotes doubled; numeric values are
                        ' concatenated directly.
                        genVenda.ExcluiRegRecebAuto(wsql)


                        ' The receipt date is read with the parcel key after the delete and before
                        ' the history update, which receives it as an argument.
                        Dim dataRecebimento As Date = DataRecebimentoParcela(recentos.Fields("Empresa").Value, recentos.Fields("Obra").Value, recentos.Fields("NumeroPropostaOuVenda").Value, recentos.Fields("NumeroParcela").Value, recentos.Fields("NumeroParcelaGeral").Value, recentos.Fields("TipoParcela").Value)
                        ' wsql is rebuilt without the Status_Rea and Agrupado_Rea conditions, so
                        ' the history update matches this parcel's rows for the boleto whatever
                        ' their status.
                        wsql = " WHERE (SeuNum_Rea=" & recentos.Fields("SeuNumero").Value & ") " +
                               "   And (Banco_Rea=" & recentos.Fields("Banco").Value & ") " +
                               "   And (NumVendPrc_Rea=" & recentos.Fields("NumeroPropostaOuVenda").Value & ") " +
                               "   And (NumParcPrc_Rea=" & recentos.Fields("NumeroParcela").Value & ") " +
                               "   And (ObraPrc_Rea='" & Replace(recentos.Fields("Obra").Value & "", "'", "''") & "') " +
                               "   AND (Empresa_Rea=" & recentos.Fields("Empresa").Value & ") " +
                               "   AND (TipoPrc_Rea='" & Replace(recentos.Fields("TipoParcela").Value & "", "'", "''") & "') " +
                               "   AND (NumParcGerPrc_Rea=" & recentos.Fields("NumeroParcelaGeral").Value & ")"

                        ' This call relies on wsql having just been reassigned; moving it above
                        ' the rebuild would pass it the delete filter instead.
                        genVenda.AtualizaHistoricoRecebAutoConfirmado(2, dataRecebimento, wsql, usuarioLogado, True, 1)

                        ' Without this advance, the inner loop would repeat the same parcel
                        ' forever.
                        recentos.MoveNext()
                    End While
                    ' The inner recordset is dropped before the outer cursor moves to the next
                    ' boleto.
                    recentos = Nothing
                Else

                    Dim recentos2 = New Repositorio.PropostaRecebAuto
                    ' In this query, Empresa and Obra come from the PropostaVenda join, not from
                    ' the receipt table.
                    Dim recentos As DAL.UAUrecordset = ConsultarParcelasRecebidasBoletosPropostaAgrupados(rs.Fields("SeuNumero").Value, rs.Fields("Banco").Value).DefaultView
                    While Not recentos.EOF
                        ' The description uses the same format as the sale path, so events from
                        ' both paths read alike.
                        descOperancao = "Nosso nº:" & recentos.Fields("SeuNumero").Value & "-" & recentos.Fields("Banco").Value & "-" & recentos.Fields("Empresa").Value & "-" & recentos.Fields("Obra").Value & "-" & recentos.Fields("NumeroPropostaOuVenda").Value & "-" & recentos.Fields("TipoParcela").Value & "-" & recentos.Fields("NumeroParcela").Value & "-" & recentos.Fields("NumeroParcelaGeral").Value & "-" & Format(0, "Standard") & "-" & Format(0, "Standard")
                        'registrando para o usuário que estorno foi feito
                        genEventos.InserirEventos(New Repositorio.EventosInfo(descOperancao, "Boleto", Now.ToString("yyyy-MM-dd"), Now.ToString("HH:mm:ss"), "Exclusão", usuarioLogado, origem, ""))

                        'excluindo discretizado para cada registro encontrado
                        wsql = " WHERE (Status_Rea = 2) AND (Agrupado_Rea = 1) " +
                               "  AND (SeuNum_Rea=" & recentos.Fields("SeuNumero").Value & ") " +
                               "   AND (Banco_Rea=" & recentos.Fields("Banco").Value & ") " +
                               "   AND (NumProp_rea=" & recentos.Fields("NumeroPropostaOuVenda").Value & ") " +
                               "   AND (NumParcPpar_rea=" & recentos.Fields("NumeroParcela").Value & ") " +
                               "   AND (TipoPpar_rea='" & Replace(recentos.Fields("TipoParcela").Value & "", "'", "''") & "') " +
                               "   AND (NumParcGerPpar_rea=" & recentos.Fields("NumeroParcelaGeral").Value & ")"

                        ' The proposal filter has no Empresa or Obra condition. The parcel is
                        ' identified only by proposal number, parcel number, type and general
                        ' parcel number.
                        genPropostaVenda.ExcluiRegPropostaRecebAuto(wsql)
                        ' The proposal date lookup takes only the proposal key, without company or
                        ' project.
                        Dim dataRecebimento As Date = DataRecebimentoParcelaProposta(recentos.Fields("NumeroPropostaOuVenda").Value, recentos.Fields("NumeroParcela").Value, recentos.Fields("NumeroParcelaGeral").Value, recentos.Fields("TipoParcela").Value)
                        wsql = " WHERE (SeuNum_Rea=" & recentos.Fields("SeuNumero").Value & ") " +
                               "   AND (Banco_Rea=" & recentos.Fields("Banco").Value & ") " +
                               "   AND (NumProp_rea=" & recentos.Fields("NumeroPropostaOuVenda").Value & ") " +
                               "   AND (NumParcPpar_rea=" & recentos.Fields("NumeroParcela").Value & ") " +
                               "   AND (TipoPpar_rea='" & Replace(recentos.Fields("TipoParcela").Value & "", "'", "''") & "') " +
                               "   AND (NumParcGerPpar_rea=" & recentos.Fields("NumeroParcelaGeral").Value & ")"

                        ' The proposal history update is called on genVenda, not on
                        ' genPropostaVenda.
                        genVenda.AtualizaHistoricoPropostaRecebAutoConfirmado(2, dataRecebimento, wsql, usuarioLogado, True, 1)

                        recentos.MoveNext()
                    End While
                    recentos = Nothing
                End If


                rs.MoveNext()
            End While
        Catch ex As Exception
            ' Any failure, including one from a helper, is passed on to the caller.
            Throw ex
        End Try
    End Sub

    'UTILIZADO
    Private Function ConsultarParcelasRecebidasBoletosAgrupados(ByVal seuNumero As String, ByVal banco As String) As Repositorio.RecebAuto

        ' Builds and runs a select on the sale receipt repository and returns it loaded, for the
        ' caller to read through DefaultView.
        Dim parametros As New Repositorio.RecebAuto()
        Try
            ' These aliases are the same as the ones in the proposal query, so both result sets
            ' can be read with identical field names.
            parametros.Query.AddResultColumn("Empresa_rea", "Empresa")
            parametros.Query.AddResultColumn("ObraPrc_Rea", "Obra")
            parametros.Query.AddResultColumn("NumVendPrc_Rea", "NumeroPropostaOuVenda")
            parametros.Query.AddResultColumn("NumParcPrc_Rea", "NumeroParcela")
            parametros.Query.AddResultColumn("TipoPrc_Rea", "TipoParcela")
            parametros.Query.AddResultColumn("NumParcGerPrc_Rea", "NumeroParcelaGeral")
            parametros.Query.AddResultColumn("SeuNum_Rea", "SeuNumero")
            parametros.Query.AddResultColumn("Banco_Rea", "Banco")
            ' Each condition is given a value and then registered. These four registrations are
            ' the entire filter.
            parametros.Where.Status_Rea.Value = 2
            parametros.Query.AddWhereParemeter(parametros.Where.Status_Rea)
            parametros.Where.Agrupado_Rea.Value = 1
            parametros.Query.AddWhereParemeter(parametros.Where.Agrupado_Rea)
            parametros.Where.SeuNum_Rea.Value = seuNumero
            parametros.Query.AddWhereParemeter(parametros.Where.SeuNum_Rea)
            parametros.Where.Banco_Rea.Value = banco
            parametros.Query.AddWhereParemeter(parametros.Where.Banco_Rea)
            ' The registered conditions are combined with "AND", so a row must match all four: the
            ' status, the grouped flag, SeuNumero and Banco.
            parametros.Query.Load("AND")

            Return parametros

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    'UTILIZADO
    Private Function ConsultarParcelasRecebidasBoletosPropostaAgrupados(ByVal seuNumero As String, ByVal banco As String) As Repositorio.PropostaRecebAuto

        ' Proposal version of the query. Parcel data comes through joins, and the filters and
        ' aliases match the sale version.
        Dim parametros As New Repositorio.PropostaRecebAuto()
        Try
            parametros.Query.AddResultColumn("Empresa_pven", "Empresa")
            parametros.Query.AddResultColumn("Obra_pven", "Obra")
            parametros.Query.AddResultColumn("NumProp_rea", "NumeroPropostaOuVenda")
            parametros.Query.AddResultColumn("NumParcPpar_rea", "NumeroParcela")
            parametros.Query.AddResultColumn("TipoPpar_rea", "TipoParcela")
            parametros.Query.AddResultColumn("NumParcGerPpar_rea", "NumeroParcelaGeral")
            parametros.Query.AddResultColumn("SeuNum_rea", "SeuNumero")
            parametros.Query.AddResultColumn("Banco_rea", "Banco")
            'inserção dos joins
            parametros.Joins.Add("PropostaParcela", DAL.JoinParameter.enumJoinType.Inner)
            ' The receipt's proposal parcel columns are matched to PropostaParcela's number, type,
            ' parcel and general parcel columns.
            parametros.Joins("PropostaParcela").NumProp_rea.JoinColumn = "NumProp_ppar"
            parametros.Joins("PropostaParcela").TipoPpar_rea.JoinColumn = "Tipo_pPar"
            parametros.Joins("PropostaParcela").NumParcPpar_rea.JoinColumn = "NumParc_ppar"
            parametros.Joins("PropostaParcela").NumParcGerPpar_rea.JoinColumn = "NumParcGer_ppar"

            ' PropostaVenda is joined on the proposal number from PropostaParcela, and it supplies
            ' the Empresa_pven and Obra_pven columns selected above.
            parametros.Joins.Add("PropostaVenda", DAL.JoinParameter.enumJoinType.Inner)

            'inserindo condição de join com a outra tabela
            Dim cond = parametros.Joins("PropostaVenda").AddJoinCondition(parametros.Joins("PropostaParcela"), Repositorio._PropostaParcela.Parameters.NumProp_ppar, DAL.WhereParameter.Operand.Equal)
            'inserindo dados da clausula JOIN
            cond.JoinColumn = "NumProp_pven"


            ' These are the same four filters as the sale query, written with this repository's
            ' lower-case property names.
            parametros.Where.Status_rea.Value = 2
            parametros.Query.AddWhereParemeter(parametros.Where.Status_rea)
            parametros.Where.Agrupado_rea.Value = 1
            parametros.Query.AddWhereParemeter(parametros.Where.Agrupado_rea)
            parametros.Where.SeuNum_rea.Value = seuNumero
            parametros.Query.AddWhereParemeter(parametros.Where.SeuNum_rea)
            parametros.Where.Banco_rea.Value = banco
            parametros.Query.AddWhereParemeter(parametros.Where.Banco_rea)
            ' The repository is loaded with the joins and conditions combined with "AND". An empty
            ' result simply lets the caller's loop end at once.
            parametros.Query.Load("AND")

            Return parametros

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
End Namespace
