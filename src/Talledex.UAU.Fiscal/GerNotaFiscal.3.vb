' Writes changes to electronic invoice data: service e-invoice rows, e-invoice rows for output and
' input notes, e-invoice batches and each note's link to its batch. Most methods build a
' parameterized UPDATE in a StringBuilder and collect its values in a ListDictionary. They then
' hand both to a repository entity's ExecuteSql. Optional arguments use sentinel defaults (-1,
' empty string, the default Date), and a SET assignment is added only for a value that differs
' from its sentinel, so callers change just the columns they pass. Moving a note out of a batch
' can delete that batch once no note refers to it, and batch return observations are read and then
' rewritten with the new text appended.
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerNotaFiscal
    ''' <summary>
    ''' Partial update of one NotaFiscalServElet row, found by company and note number. Each
    ''' optional argument left at its default leaves its column untouched, so an empty string or -1
    ''' can never be written through this method.
    ''' </summary>
    Public Sub AlterarNotaFiscalServElet(ByVal Empresa_nfse As Integer, ByVal NumNf_nfse As Integer, Optional ByVal OptanteSimplesNacional_nfse As Integer = -1, Optional ByVal IncetivadorCultural_nfse As Integer = -1, Optional ByVal CodVerificacao_nfse As String = "", Optional ByVal NaturezaOperacao_nfse As String = "", Optional ByVal CodTributacaoMunicipio_nfse As String = "", Optional ByVal RegimeEspecialTributacao_nfse As String = "", Optional ByVal NumGuia_nfse As String = "", Optional ByVal DataQuitacaoGuia_nfse As Date = #12:00:00 AM#, Optional ByVal EmpresaNfSub_nfse As Integer = -1, Optional ByVal NumNfSub_nfse As Integer = -1, Optional ByVal ChaveNFSe_nfse As String = "", Optional ByVal ArquivoXML_nfse As String = "")
        Dim objNotaFiscalServElet As New NotaFiscalServElet()
        Dim objParam As New System.Collections.Specialized.ListDictionary
        Dim sql As New System.Text.StringBuilder
        ' Holds the separator before each assignment. It is empty for the first one and a comma
        ' after that. For example, passing only OptanteSimplesNacional_nfse = 1 and NumGuia_nfse =
        ' "7" gives "SET  OptanteSimplesNacional_nfse = @OptanteSimplesNacional_nfse, NumGuia_nfse
        ' = @NumGuia_nfse".
        Dim sepVirg As String = ""

        Try

            sql.Append("UPDATE NotaFiscalServElet " &
                        "SET ")
            If OptanteSimplesNacional_nfse <> -1 Then
                ' Only 0 and 1 are accepted as flag values. Any other value, such as 2, is dropped
                ' without error and the column keeps its stored value.
                If OptanteSimplesNacional_nfse = 0 OrElse OptanteSimplesNacional_nfse = 1 Then
                    sql.AppendFormat("{0} OptanteSimplesNacional_nfse = @OptanteSimplesNacional_nfse", sepVirg)
                    objParam.Add(_NotaFiscalServElet.Parameters.OptanteSimplesNacional_nfse, OptanteSimplesNacional_nfse)
                    sepVirg = ","
                End If
            End If

            If IncetivadorCultural_nfse <> -1 Then
                If IncetivadorCultural_nfse = 0 OrElse IncetivadorCultural_nfse = 1 Then
                    sql.AppendFormat("{0} IncetivadorCultural_nfse = @IncetivadorCultural_nfse", sepVirg)
                    objParam.Add(_NotaFiscalServElet.Parameters.IncetivadorCultural_nfse, IncetivadorCultural_nfse)
                    sepVirg = ","
                End If
            End If

            If Not String.IsNullOrEmpty(CodVerificacao_nfse) Then
                sql.AppendFormat("{0} CodVerificacao_nfse = @CodVerificacao_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.CodVerificacao_nfse, CodVerificacao_nfse)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(NaturezaOperacao_nfse) Then
                sql.AppendFormat("{0} NaturezaOperacao_nfse = @NaturezaOperacao_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.NaturezaOperacao_nfse, NaturezaOperacao_nfse)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(CodTributacaoMunicipio_nfse) Then
                sql.AppendFormat("{0} CodTributacaoMunicipio_nfse = @CodTributacaoMunicipio_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.CodTributacaoMunicipio_nfse, CodTributacaoMunicipio_nfse)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(RegimeEspecialTributacao_nfse) Then
                sql.AppendFormat("{0} RegimeEspecialTributacao_nfse = @RegimeEspecialTributacao_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.RegimeEspecialTributacao_nfse, RegimeEspecialTributacao_nfse)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(NumGuia_nfse) Then
                sql.AppendFormat("{0} NumGuia_nfse = @NumGuia_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.NumGuia_nfse, NumGuia_nfse)
                sepVirg = ","
            End If

            ' The default #12:00:00 AM# is the minimum Date value. A date equal to it is treated
            ' as not supplied and is never written.
            If DataQuitacaoGuia_nfse <> #12:00:00 AM# Then
                sql.AppendFormat("{0} DataQuitacaoGuia_nfse = @DataQuitacaoGuia_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.DataQuitacaoGuia_nfse, DataQuitacaoGuia_nfse)
                sepVirg = ","
            End If

            If EmpresaNfSub_nfse <> -1 Then
                sql.AppendFormat("{0} EmpresaNfSub_nfse = @EmpresaNfSub_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.EmpresaNfSub_nfse, EmpresaNfSub_nfse)
                sepVirg = ","
            End If

            If NumNfSub_nfse <> -1 Then
                sql.AppendFormat("{0} NumNfSub_nfse = @NumNfSub_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.NumNfSub_nfse, NumNfSub_nfse)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(ChaveNFSe_nfse) Then
                sql.AppendFormat("{0} ChaveNFSe_nfse = @ChaveNFSe_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.ChaveNFSe_nfse, ChaveNFSe_nfse)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(ArquivoXML_nfse) Then
                sql.AppendFormat("{0} ArquivoXML_nfse = @ArquivoXML_nfse", sepVirg)
                objParam.Add(_NotaFiscalServElet.Parameters.ArquivoXML_nfse, ArquivoXML_nfse)
                sepVirg = ","
            End If

            ' The key parameters are added after every SET parameter, so they are always the last
            ' entries in the dictionary.
            sql.Append(" WHERE Empresa_nfse = @Empresa_nfse AND NumNf_nfse = @NumNf_nfse")

            objParam.Add(_NotaFiscalServElet.Parameters.Empresa_nfse, Empresa_nfse)
            objParam.Add(_NotaFiscalServElet.Parameters.NumNf_nfse, NumNf_nfse)

            objNotaFiscalServElet.ExecuteSql(sql.ToString, objParam)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Moves a note into batch NumNfle, or out of its batch when NumNfle is 0 or -1. It can then
    ''' delete the old batch if that batch is left with no notes.
    ''' </summary>
    Public Sub AdicionarExcluirNotaFicalNoLoteDeNFe(ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal NumNfle As Integer, ByVal TipoNF As TipoNotaFiscais, Optional ByVal ExcluirLoteSeVazio As Boolean = True)
        Dim oListDictionary As New System.Collections.Specialized.ListDictionary
        Dim oBusinessEntity As New Repositorio.NotasFiscais()
        Dim sSql As New System.Text.StringBuilder
        Dim nfLote As UAUADODB.Recordset
        Dim antigoNumNfle As Integer

        Try

            ' The note's current batch number is read first. It decides whether any update is
            ' needed and which batch may need deleting afterwards.
            nfLote = ConsultarNotaFiscalDadosNFe(Empresa, NumNf, TipoNF)

            If Not nfLote.EOF Then
                antigoNumNfle = Utilitarios.NFUtilitarios.ParaInteiro(nfLote.Fields("Num_nfle").Value)
            End If

            ' Nothing is done when the note is not found or already belongs to the requested
            ' batch. In those cases neither the UPDATE nor the deletion check runs.
            If nfLote.EOF OrElse antigoNumNfle = NumNfle Then
                Exit Sub
            End If

            ' Output notes live in NotasFiscais and input notes in NotasFiscaisEnt. Both
            ' statements use the same placeholder names, so one set of _NotasFiscais parameters
            ' serves either table.
            If TipoNF = TipoNotaFiscais.Saida Then

                sSql.Append("UPDATE NotasFiscais SET NumNfle_nf = @NumNfle_nf ")
                sSql.Append("WHERE Empresa_nf = @Empresa_nf and Num_nf = @Num_nf ")

            Else

                sSql.Append("UPDATE NotasFiscaisEnt SET NumNfle_nfe = @NumNfle_nf ")
                sSql.Append("WHERE Empresa_nfe = @Empresa_nf and Num_nfe = @Num_nf ")

            End If

            ' Both 0 and -1 mean "no batch", and the column is set to NULL rather than to a
            ' number.
            If NumNfle = -1 OrElse NumNfle = 0 Then
                oListDictionary.Add(_NotasFiscais.Parameters.NumNfle_nf, DBNull.Value)
            Else
                oListDictionary.Add(_NotasFiscais.Parameters.NumNfle_nf, NumNfle)
            End If

            oListDictionary.Add(_NotasFiscais.Parameters.Empresa_nf, Empresa)
            oListDictionary.Add(_NotasFiscais.Parameters.Num_nf, NumNf)

            oBusinessEntity.ExecuteSql(sSql.ToString, oListDictionary)

            ' The deletion check runs only when a note leaves a real batch (old number > 0) for no
            ' batch (new < 1). For example, moving from batch 12 to 0 sets the column to NULL and
            ' then counts the notes still in batch 12. Moving from 12 to 15 never deletes batch
            ' 12.
            If ExcluirLoteSeVazio AndAlso (antigoNumNfle > 0) AndAlso (NumNfle < 1) Then

                'Verifica se esta vazio para excluir!

                oBusinessEntity = New Repositorio.NotasFiscais
                ' COUNT(NumNfle_nf) is read back under the alias Quantidade. The count runs
                ' against NotasFiscais, filtered by the old batch number.
                oBusinessEntity.Query.AddResultColumn("COUNT(NumNfle_nf)", "Quantidade")

                ' The cast to _NotasFiscais exposes the typed Where filter for the batch column.
                DirectCast(oBusinessEntity, _NotasFiscais).Where.NumNfle_nf.Value = antigoNumNfle

                oBusinessEntity.Query.Load("AND")

                ' The batch is deleted when the count query returns no row or a count of 0. With
                ' one note left, Quantidade is 1 and the batch is kept.
                If oBusinessEntity.DefaultView.EOF OrElse oBusinessEntity.DefaultView.Fields("Quantidade").Value = 0 Then
                    ExcluirLoteNFe(antigoNumNfle)
                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Stores or clears the authorized XML of one e-invoice. The table is chosen by TipoNF:
    ''' NotaFiscalElet for output notes and NotaFiscalEntElet otherwise.
    ''' </summary>
    Public Sub AlterarArquivoXmlNFe(ByVal Empresa_nfe As Integer, ByVal NumNf_nfe As Integer, ByVal ArquivoXML_nfe As String, ByVal TipoNF As TipoNotaFiscais)
        Dim objNotaFiscalElet As New NotaFiscalElet
        Dim objNotaFiscalEntElet As New NotaFiscalEntElet
        Dim ArquivoXmlNFe_nfe As Object
        Dim sql As New Text.StringBuilder
        Dim listParam As New Specialized.ListDictionary

        Try

            ' A null or empty XML becomes DBNull, so calling with an empty string clears the
            ' column rather than leaving it unchanged.
            If String.IsNullOrEmpty(ArquivoXML_nfe) Then
                ArquivoXmlNFe_nfe = DBNull.Value
            Else
                ArquivoXmlNFe_nfe = ArquivoXML_nfe
            End If

            If TipoNF = TipoNotaFiscais.Saida Then

                ' The table name comes from the entity's QuerySource and the column names from the
                ' ColumnNames constants, not from literal text.
                sql.AppendFormat("UPDATE {0} " & _
                                     "SET {1} = @P1 ",
                                     objNotaFiscalElet.QuerySource,
                                     _NotaFiscalElet.ColumnNames.ArquivoXML_nfe)
                listParam.Add(_NotaFiscalElet.Parameters.ArquivoXML_nfe, ArquivoXmlNFe_nfe)

                ' Each WHERE placeholder is the column name with an @ prefix. For example, this
                ' gives "Empresa_nfe = @Empresa_nfe AND NumNf_nfe = @NumNf_nfe".
                sql.AppendFormat(" WHERE {0} = @{0} AND {1} = @{1}",
                                     _NotaFiscalElet.ColumnNames.Empresa_nfe,
                                     _NotaFiscalElet.ColumnNames.NumNf_nfe)
                listParam.Add(_NotaFiscalElet.Parameters.Empresa_nfe, Empresa_nfe)
                listParam.Add(_NotaFiscalElet.Parameters.NumNf_nfe, NumNf_nfe)

            Else

                sql.AppendFormat("UPDATE {0} " & _
                                                "SET {1} = @P1 ",
                                                objNotaFiscalEntElet.QuerySource,
                                                _NotaFiscalEntElet.ColumnNames.ArquivoXML_nfee)
                listParam.Add(_NotaFiscalEntElet.Parameters.ArquivoXML_nfee, ArquivoXmlNFe_nfe)

                sql.AppendFormat(" WHERE {0} = @{0} AND {1} = @{1}",
                                     _NotaFiscalEntElet.ColumnNames.Empresa_nfee,
                                     _NotaFiscalEntElet.ColumnNames.NumNfe_nfee)
                listParam.Add(_NotaFiscalEntElet.Parameters.Empresa_nfee, Empresa_nfe)
                listParam.Add(_NotaFiscalEntElet.Parameters.NumNfe_nfee, NumNf_nfe)

            End If


            ' The statement is run through the NotaFiscalElet instance for both branches. The
            ' target table is taken only from the SQL text built above.
            objNotaFiscalElet.ExecuteSql(sql.ToString, listParam)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Stores or clears the cancellation XML of one e-invoice. It follows the same pattern as
    ''' AlterarArquivoXmlNFe, but targets the cancellation column of the chosen table.
    ''' </summary>
    Public Sub AlterarArquivoXmlCancelamentoNFe(ByVal Empresa_nfe As Integer, ByVal NumNf_nfe As Integer, ByVal ArquivoXMLCancelado_nfe As String, ByVal TipoNF As TipoNotaFiscais)
        Dim objNotaFiscalElet As New NotaFiscalElet
        Dim objNotaFiscalEntElet As New NotaFiscalEntElet
        Dim ArquivoXMLCancelado_nfeObj As Object
        Dim sql As New Text.StringBuilder
        Dim listParam As New Specialized.ListDictionary

        Try

            ' Null or empty input is written as DBNull, which clears the stored cancellation XML.
            If String.IsNullOrEmpty(ArquivoXMLCancelado_nfe) Then
                ArquivoXMLCancelado_nfeObj = DBNull.Value
            Else
                ArquivoXMLCancelado_nfeObj = ArquivoXMLCancelado_nfe
            End If

            If TipoNF = TipoNotaFiscais.Saida Then

                sql.AppendFormat("UPDATE {0} " &
                                     "SET {1} = @P1 ",
                                     objNotaFiscalElet.QuerySource,
                                     _NotaFiscalElet.ColumnNames.ArquivoCanceladoXML_nfe)
                listParam.Add(_NotaFiscalElet.Parameters.ArquivoCanceladoXML_nfe, ArquivoXMLCancelado_nfeObj)

                sql.AppendFormat(" WHERE {0} = @{0} AND {1} = @{1}",
                                     _NotaFiscalElet.ColumnNames.Empresa_nfe,
                                     _NotaFiscalElet.ColumnNames.NumNf_nfe)
                listParam.Add(_NotaFiscalElet.Parameters.Empresa_nfe, Empresa_nfe)
                listParam.Add(_NotaFiscalElet.Parameters.NumNf_nfe, NumNf_nfe)

            Else

                sql.AppendFormat("UPDATE {0} " & _
                                                "SET {1} = @P1 ",
                                                objNotaFiscalEntElet.QuerySource,
                                                _NotaFiscalEntElet.ColumnNames.ArquivoCanceladoXML_nfee)
                listParam.Add(_NotaFiscalEntElet.Parameters.ArquivoCanceladoXML_nfee, ArquivoXMLCancelado_nfeObj)

                sql.AppendFormat(" WHERE {0} = @{0} AND {1} = @{1}",
                                     _NotaFiscalEntElet.ColumnNames.Empresa_nfee,
                                     _NotaFiscalEntElet.ColumnNames.NumNfe_nfee)
                listParam.Add(_NotaFiscalEntElet.Parameters.Empresa_nfee, Empresa_nfe)
                listParam.Add(_NotaFiscalEntElet.Parameters.NumNfe_nfee, NumNf_nfe)

            End If

            objNotaFiscalElet.ExecuteSql(sql.ToString, listParam)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Partial update of one NotaFiscalElet row by company and note number. It uses the same
    ''' sentinel rules as the service e-invoice update, with two special cases: the access key and
    ''' the cancellation sequence.
    ''' </summary>
    Public Sub AlterarNotaFiscalElet(ByVal Empresa_nfe As Integer, ByVal NumNf_nfe As Integer, Optional ByVal ChaveNFe_nfe As String = "", Optional ByVal ObsCancelamentoNFe_nfe As String = "", Optional ByVal NaturezaOperacaoNFe_nfe As String = "", Optional ByVal Situacao_nfe As Integer = -1, Optional ByVal Protocolo_nfe As String = "", Optional ByVal ProtocoloCancelamento_nfe As String = "", Optional ByVal NumSeqCancelamento_nfe As Integer = -1, Optional ByVal somaNSeq As Boolean = True)
        Dim objNotaFiscalElet As New NotaFiscalElet()
        Dim objParam As New System.Collections.Specialized.ListDictionary
        Dim sql As New System.Text.StringBuilder
        Dim sepVirg As String = ""

        Try

            sql.Append("UPDATE NotaFiscalElet " &
                        "SET ")
            ' The key is written only when NFUtilitarios.SomenteNumeros returns a non-empty string
            ' for it. The value stored is the original argument, not that returned string.
            If Not String.IsNullOrEmpty(Utilitarios.NFUtilitarios.SomenteNumeros(ChaveNFe_nfe)) Then
                sql.AppendFormat("{0} ChaveNFe_nfe = @ChaveNFe_nfe", sepVirg)
                objParam.Add(_NotaFiscalElet.Parameters.ChaveNFe_nfe, ChaveNFe_nfe)
                sepVirg = ","
            ElseIf ChaveNFe_nfe IsNot Nothing AndAlso ChaveNFe_nfe.ToLower = "null" Then
                sql.AppendFormat("{0} ChaveNFe_nfe = @ChaveNFe_nfe", sepVirg)
                objParam.Add(_NotaFiscalElet.Parameters.ChaveNFe_nfe, "")
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(ObsCancelamentoNFe_nfe) Then
                sql.AppendFormat("{0} ObsCancelamentoNFe_nfe = @ObsCancelamentoNFe_nfe", sepVirg)
                objParam.Add(_NotaFiscalElet.Parameters.ObsCancelamentoNFe_nfe, ObsCancelamentoNFe_nfe)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(NaturezaOperacaoNFe_nfe) Then
                sql.AppendFormat("{0} NaturezaOperacaoNFe_nfe = @NaturezaOperacaoNFe_nfe", sepVirg)
                objParam.Add(_NotaFiscalElet.Parameters.NaturezaOperacaoNFe_nfe, NaturezaOperacaoNFe_nfe)
                sepVirg = ","
            End If

            ' Situacao_nfe uses -1 as "not supplied", so 0 and any other value are written.
            If Situacao_nfe <> -1 Then
                sql.AppendFormat("{0} Situacao_nfe = @Situacao_nfe", sepVirg)
                objParam.Add(_NotaFiscalElet.Parameters.Situacao_nfe, Situacao_nfe)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(Protocolo_nfe) Then
                sql.AppendFormat("{0} Protocolo_nfe = @Protocolo_nfe", sepVirg)
                objParam.Add(_NotaFiscalElet.Parameters.Protocolo_nfe, Protocolo_nfe)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(ProtocoloCancelamento_nfe) Then
                sql.AppendFormat("{0} ProtocoloCancelamento_nfe = @ProtocoloCancelamento_nfe", sepVirg)
                objParam.Add(_NotaFiscalElet.Parameters.ProtocoloCancelamento_nfe, ProtocoloCancelamento_nfe)
                sepVirg = ","
            End If

            If (NumSeqCancelamento_nfe <> -1) Then
                sql.AppendFormat("{0} NumSeqCancelamentoNFe_nfe = @NumSeqCancelamentoNFe_nfe", sepVirg)
                ' With somaNSeq True, the stored sequence is the passed value plus one; for
                ' example, 2 is stored as 3. With somaNSeq False, 1 is stored whatever number was
                ' passed, as long as it is not -1.
                objParam.Add(_NotaFiscalElet.Parameters.NumSeqCancelamentoNFe_nfe, IIf(somaNSeq, NumSeqCancelamento_nfe + 1, 1))
                sepVirg = ","
            End If

            sql.Append(" WHERE Empresa_nfe = @Empresa_nfe AND NumNf_nfe = @NumNf_nfe")

            objParam.Add(_NotaFiscalElet.Parameters.Empresa_nfe, Empresa_nfe)
            objParam.Add(_NotaFiscalElet.Parameters.NumNf_nfe, NumNf_nfe)

            objNotaFiscalElet.ExecuteSql(sql.ToString, objParam)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Partial update of one batch row, found by Num_nfle alone. The send date, receipt number and
    ''' user are each written only when supplied.
    ''' </summary>
    Public Sub AlterarNotaFiscalLoteNFe(ByVal Num_nfle As Integer, Optional ByVal DataEnvio_nfle As Date = #12:00:00 AM#, Optional ByVal NumRecibo_nfle As String = "", Optional ByVal Usrcad_nfle As String = "")
        Dim objNotaFiscalLoteNFe As New NotaFiscalLoteNFe()
        Dim objParam As New System.Collections.Specialized.ListDictionary
        Dim sql As New System.Text.StringBuilder
        Dim sepVirg As String = ""

        Try

            sql.Append("UPDATE NotaFiscalLoteNFe " &
                        "SET ")
            ' A send date equal to the default Date value is treated as absent and is never
            ' written.
            If DataEnvio_nfle <> #12:00:00 AM# Then
                sql.AppendFormat("{0} DataEnvio_nfle = @DataEnvio_nfle", sepVirg)
                objParam.Add(_NotaFiscalLoteNFe.Parameters.DataEnvio_nfle, DataEnvio_nfle)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(NumRecibo_nfle) Then
                sql.AppendFormat("{0} NumRecibo_nfle = @NumRecibo_nfle", sepVirg)
                objParam.Add(_NotaFiscalLoteNFe.Parameters.NumRecibo_nfle, NumRecibo_nfle)
                sepVirg = ","
            End If

            If Not String.IsNullOrEmpty(Usrcad_nfle) Then
                sql.AppendFormat("{0} Usrcad_nfle = @Usrcad_nfle", sepVirg)
                objParam.Add(_NotaFiscalLoteNFe.Parameters.Usrcad_nfle, Usrcad_nfle)
                sepVirg = ","
            End If

            sql.Append(" WHERE Num_nfle = @Num_nfle")

            objParam.Add(_NotaFiscalLoteNFe.Parameters.Num_nfle, Num_nfle)

            objNotaFiscalLoteNFe.ExecuteSql(sql.ToString, objParam)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends text to a batch's return observation instead of replacing it.
    ''' </summary>
    Public Sub AtualizarObservacaoServicoLoteNfe(ByVal NumNfle As Integer, ByVal Observacao As String)
        Dim oBusinessEntity As New NotaFiscalLoteNFe()
        Dim oListDictionary As New ListDictionary
        Dim sSql As New StringBuilder
        Dim observacaoAtual As String = ""

        Try

            ' The current ObsRetorno_nfle is read first so the new text can be added after it.
            oBusinessEntity.Query.AddResultColumn("ObsRetorno_nfle")
            DirectCast(oBusinessEntity, _NotaFiscalLoteNFe).Where.Num_nfle.Value = NumNfle
            oBusinessEntity.Query.Load("AND")

            If Not oBusinessEntity.DefaultView.EOF Then
                ' Two line breaks separate the old text from the new one. For example, stored "A"
                ' plus Observacao "B" becomes "A", a blank line, then "B". When no batch row is
                ' found, observacaoAtual stays empty and only Observacao is passed.
                observacaoAtual = Utilitarios.NFUtilitarios.ParaString(oBusinessEntity.DefaultView.Fields("ObsRetorno_nfle").Value) & vbNewLine & vbNewLine
            End If

            ' A new entity is used for the UPDATE so the loaded query state of the read is not
            ' reused.
            oBusinessEntity = New NotaFiscalLoteNFe()
            sSql.Append("UPDATE NotaFiscalLoteNFe SET ObsRetorno_nfle = @P1")
            ' The whole combined text is written back in a single assignment. Any change made to
            ' the column between the read and this write is replaced by it.
            oListDictionary.Add(_NotaFiscalLoteNFe.Parameters.ObsRetorno_nfle, observacaoAtual & Observacao)

            sSql.Append(" WHERE Num_nfle = @Num_nfle")
            oListDictionary.Add(_NotaFiscalLoteNFe.Parameters.Num_nfle, NumNfle)

            oBusinessEntity.ExecuteSql(sSql.ToString, oListDictionary)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
