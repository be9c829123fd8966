' Builds and runs SQL for commission-control records. It looks up a salesperson's highest
' commission number in a sale, reads the payment processes, advances, sale items and parcels tied
' to a commission, checks whether a parcel is already linked, and reverts commissions paid through
' a payment process. The lookup methods build their query as text in a StringBuilder, quote text
' values with their single quotes doubled, and pass it to a repository or SqlClientEntity that
' returns an ADO Recordset. The key-change method runs nothing itself; it returns an ordered list
' of statements plus a packed comment entry for the caller. The revert method reads the affected
' rows before clearing their process columns, then writes one comment per row through
' GravarComentarioRecalculoComissao.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Interfaces
Imports UAUADODB
Imports Microsoft.VisualBasic.ApplicationServices
Imports Talledex.UAU.DocumentosDigitais

Partial Public Class GerComissao


#Region "Consultas"

    ''' <summary>
    ''' Returns the highest NumComissao_ctrc for one person, company, construction code and sale,
    ''' filtering on all four key columns. For example, if that person has rows numbered 1, 2 and 5
    ''' in sale 12, the result is 5. ISNULL turns the MAX of an empty set into 0, so a person with
    ''' no commission in the sale gets 0 instead of a null field.
    ''' </summary>
    Public Function RetornaMaiorValorControleDeComissaoDoVendedorNaVenda(ByVal CodPes As Integer, ByVal Empresa As Int16, ByVal NumVenda As Integer, ByVal Obra As String) As Integer

        Dim ControleComissao As New Repositorio.ControleComissao
        Dim sql As New StringBuilder 'Para o comando SQL
        Dim rs As New Recordset 'Recordset com o resultado da pesquisa

        Try

            sql.Clear()
            sql.Append("SELECT ISNULL(MAX(NumComissao_ctrc),0) AS UltReg ")
            sql.Append(" FROM ControleComissao ")
            sql.Append(" WHERE CodPes_ctrc = " & CodPes)
            sql.Append(" AND Empresa_ctrc = " & Empresa)
            ' Doubling each single quote keeps a code such as O'B inside the SQL literal instead
            ' of ending it early.
            sql.Append(" AND Obra_ctrc = '" & Replace(Obra, "'", "''") & "'")
            sql.Append(" AND NumVend_ctrc = " & NumVenda)

            rs = ControleComissao.LoadSqlRecordset(sql.ToString)

            ' The query always yields exactly one row because it is an aggregate without GROUP BY,
            ' so reading the field without an EOF check is safe for that shape.
            Return Integer.Parse(rs.Fields("UltReg").Value)


        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds, without executing, the statements that change key columns of one ControleComissao
    ''' row and carry its comments over to the new key. CamposAlteracao and ValorCampoASerAlterado
    ''' are parallel lists matched by position. The returned list holds, in order, the UPDATE of
    ''' ControleComissao, the UPDATE of Comentario, and a "COMENTARIO|origin|text" entry. The
    ''' ControleComiss argument is changed in place to the new key values, so the caller's object
    ''' leaves with the updated key.
    ''' </summary>
    Public Function RetornarSQLAlteracaoChavePrimariaControleComissao(ByVal ControleComiss As ControleComissaoInfo,
                                                                      ByVal CamposAlteracao As List(Of String),
                                                                      ByVal ValorCampoASerAlterado As List(Of String),
                                                                      Optional ByVal ComentarioAdicional As String = "",
                                                                      Optional ByVal GravaComentario As Boolean = False) As List(Of String)

        Dim ListaQuery As New List(Of String)
        Dim sqlControleComiss As New StringBuilder
        Dim Anexo As New GerAnexo

        Dim Comentario As String = ""
        Dim Origem As String
        Dim sqlSET As New StringBuilder
        Dim i As Byte
        Dim ValorAnterior As New List(Of String)
        Dim NomeCampoAlterado As New List(Of String)

        Try

            sqlSET.Clear()
            sqlSET.Append(" SET ")

            ' Positions are found with IndexOf, so each field name is expected once; a repeated
            ' name would resolve to its first position and reuse that value.
            For Each CampoAlterado As String In CamposAlteracao

                sqlSET.Append(CampoAlterado)
                sqlSET.Append(" = ")
                ' Values that IsNumeric accepts go in unquoted, and the rest are quoted. For
                ' example, fields Obra_ctrc and NumVend_ctrc with values A1 and 12 give " SET
                ' Obra_ctrc = 'A1', NumVend_ctrc = 12".
                If Not IsNumeric(ValorCampoASerAlterado.ElementAt(CamposAlteracao.IndexOf(CampoAlterado))) Then
                    sqlSET.Append("'")
                End If
                sqlSET.Append(Replace(ValorCampoASerAlterado.ElementAt(CamposAlteracao.IndexOf(CampoAlterado)), "'", "''"))
                If Not IsNumeric(ValorCampoASerAlterado.ElementAt(CamposAlteracao.IndexOf(CampoAlterado))) Then
                    sqlSET.Append("'")
                End If

                ' A comma is added after every field except the one whose position matches the
                ' last element, so the list ends without a trailing separator.
                If CamposAlteracao.IndexOf(CampoAlterado) < CamposAlteracao.IndexOf(CamposAlteracao.Last) Then
                    sqlSET.Append(", ")
                End If

            Next CampoAlterado

            sqlControleComiss.Clear()
            sqlControleComiss.Append("UPDATE ControleComissao ")
            sqlControleComiss.Append(sqlSET.ToString)

            ' The WHERE clause uses the key still held in ControleComiss, which is the old key,
            ' because the object is only updated further down.
            sqlControleComiss.Append(" WHERE CodPes_ctrc = " & ControleComiss.CodPes_ctrc)
            sqlControleComiss.Append(" AND Empresa_ctrc = " & ControleComiss.Empresa_ctrc)
            sqlControleComiss.Append(" AND Obra_ctrc = '" & Replace(ControleComiss.Obra_ctrc, "'", "''") & "'")
            sqlControleComiss.Append(" AND NumVend_ctrc = " & ControleComiss.NumVend_ctrc)
            sqlControleComiss.Append(" AND NumComissao_ctrc = " & ControleComiss.NumComissao_ctrc)

            ListaQuery.Add(sqlControleComiss.ToString)

            'ATUALIZA O NUMDOC_COM DOS COMENTÁRIOS PARA MANTER OS UNICOS VINCULADOS AO REGISTRO 'L'

            sqlControleComiss.Clear()

            ' Comment rows are tied to the record by a text key of the form "CTRLCOMISSAO
            ' obra-venda-comissao-pessoa". This statement rewrites it from the old key to the new
            ' one so the existing comments follow the record.
            sqlControleComiss.Append("UPDATE Comentario ")
            sqlControleComiss.Append(" SET NumDoc_Com = 'CTRLCOMISSAO ")
            ' Each part of the new key takes the new value when its field is in CamposAlteracao
            ' and otherwise keeps the current one. For example, for obra A1, sale 12, commission 3
            ' and person 45, changing only NumVend_ctrc to 15 turns CTRLCOMISSAO A1-12-3-45 into
            ' CTRLCOMISSAO A1-15-3-45.
            Dim chaveNovaComentario As String = If(CamposAlteracao.Contains("Obra_ctrc"), ValorCampoASerAlterado.ElementAt(CamposAlteracao.IndexOf("Obra_ctrc")), ControleComiss.Obra_ctrc) & "-" &
                                                CStr(If(CamposAlteracao.Contains("NumVend_ctrc"), ValorCampoASerAlterado.ElementAt(CamposAlteracao.IndexOf("NumVend_ctrc")), ControleComiss.NumVend_ctrc)) & "-" &
                                                CStr(If(CamposAlteracao.Contains("NumComissao_ctrc"), ValorCampoASerAlterado.ElementAt(CamposAlteracao.IndexOf("NumComissao_ctrc")), ControleComiss.NumComissao_ctrc)) & "-" &
                                                CStr(If(CamposAlteracao.Contains("CodPes_ctrc"), ValorCampoASerAlterado.ElementAt(CamposAlteracao.IndexOf("CodPes_ctrc")), ControleComiss.CodPes_ctrc))
            sqlControleComiss.Append(Replace(chaveNovaComentario, "'", "''"))

            sqlControleComiss.Append("'")
            ' The old key is built here from ControleComiss before the assignments below overwrite
            ' its fields, so this line must stay ahead of them.
            sqlControleComiss.Append(" WHERE  NumDoc_Com = 'CTRLCOMISSAO " & Replace(ControleComiss.Obra_ctrc, "'", "''") & "-" & ControleComiss.NumVend_ctrc & "-" & ControleComiss.NumComissao_ctrc & "-" & ControleComiss.CodPes_ctrc & "'")

            ListaQuery.Add(sqlControleComiss.ToString)

            'NAO É POSSIVEL ALTERAR A CHAVE PRIMARIA DO CONTROLE DE COMISSÃO
            'DESTA MANEIRA E APENAS UTILIZADO PARA GRAVAR OS COMENTARIOS

            For Each CampoAlterado As String In CamposAlteracao

                ' Captures the previous value and a readable label for each changed field. The
                ' comment loop below indexes these lists by the field's position in
                ' CamposAlteracao, so they stay aligned only when every entry is one of these four
                ' key fields.
                If CampoAlterado = "Obra_ctrc" Then
                    ValorAnterior.Add(ControleComiss.Obra_ctrc)
                    NomeCampoAlterado.Add("Obra")
                ElseIf CampoAlterado = "NumVend_ctrc" Then
                    ValorAnterior.Add(ControleComiss.NumVend_ctrc)
                    NomeCampoAlterado.Add("Número da Venda")
                ElseIf CampoAlterado = "NumComissao_ctrc" Then
                    ValorAnterior.Add(ControleComiss.NumComissao_ctrc)
                    NomeCampoAlterado.Add("Número da Comissão")
                ElseIf CampoAlterado = "CodPes_ctrc" Then
                    ValorAnterior.Add(ControleComiss.CodPes_ctrc)
                    NomeCampoAlterado.Add("Pessoa")
                End If

            Next CampoAlterado

            ' Only now is the caller's object moved to the new key, after both statements and the
            ' previous values have used the old one.
            ControleComiss.Obra_ctrc = If(CamposAlteracao.Contains("Obra_ctrc"), ValorCampoASerAlterado(CamposAlteracao.IndexOf("Obra_ctrc")), ControleComiss.Obra_ctrc)
            ControleComiss.NumVend_ctrc = If(CamposAlteracao.Contains("NumVend_ctrc"), ValorCampoASerAlterado(CamposAlteracao.IndexOf("NumVend_ctrc")), ControleComiss.NumVend_ctrc)
            ControleComiss.NumComissao_ctrc = If(CamposAlteracao.Contains("NumComissao_ctrc"), ValorCampoASerAlterado(CamposAlteracao.IndexOf("NumComissao_ctrc")), ControleComiss.NumComissao_ctrc)
            ControleComiss.CodPes_ctrc = If(CamposAlteracao.Contains("CodPes_ctrc"), ValorCampoASerAlterado(CamposAlteracao.IndexOf("CodPes_ctrc")), ControleComiss.CodPes_ctrc)

            ' Origem is built from the updated object, so the comment is filed under the new key,
            ' matching the NumDoc_Com written by the second statement.
            Origem = "CTRLCOMISSAO " & ControleComiss.Obra_ctrc & "-" & ControleComiss.NumVend_ctrc &
                     "-" & ControleComiss.NumComissao_ctrc & "-" & ControleComiss.CodPes_ctrc

            For Each CampoAlterado As String In CamposAlteracao

                ' i is the position of the field in CamposAlteracao. It selects the matching
                ' label, previous value and new value from the three aligned lists.
                i = CamposAlteracao.IndexOf(CampoAlterado)

                Comentario = Comentario & "Alterado(a) " & NomeCampoAlterado.Item(i) & " do controle de comissão." + vbCrLf
                Comentario = Comentario & "Valor anterior: " + ValorAnterior.Item(i) + vbCrLf
                Comentario = Comentario & "Valor novo: " + ValorCampoASerAlterado.Item(i) + vbCrLf
                Comentario = Comentario & "======================================================" + vbCrLf

            Next CampoAlterado

            ' Extra caller text is added after all the per-field blocks, followed by a blank line.
            If ComentarioAdicional <> "" Then
                Comentario = Comentario + ComentarioAdicional + vbCrLf + vbCrLf
            End If

            ' This entry is not SQL. It packs the origin key and the comment text separated by '|'
            ' and is always the last item of the list.
            ListaQuery.Add("COMENTARIO" & "|" & Origem & "|" & Comentario)

            Return ListaQuery

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the VwProcessos rows for one payment process, with net and gross values, payment
    ''' date and status for each parcel number. CInt converts empresaProc and numProcesso before
    ''' they are concatenated, so text that is not numeric raises a conversion exception before any
    ''' query runs.
    ''' </summary>
    Public Function ConsultarProcessoDePagamento(ByVal empresaProc As String,
                                                 ByVal obraProc As String,
                                                 ByVal numProcesso As String) As Recordset

        Dim rsProc As New Recordset
        Dim sql As New StringBuilder
        Dim ssql As SqlClientEntity
        Dim rs As Recordset

        sql.Append(" SELECT Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, DtPgto_Proc, ")
        sql.Append("       ValorLiquido, ValorBruto, StatusParc_proc FROM VwProcessos")
        sql.Append(" WHERE Empresa_proc = " & CInt(empresaProc))
        sql.Append(" AND Obra_Proc = '" & Replace(obraProc, "'", "''") & "'")
        sql.Append(" AND Num_Proc = " & CInt(numProcesso))

        ssql = New SqlClientEntity
        rs = ssql.LoadSqlRecordset(sql.ToString)

        sql.Clear()
        Return rs

    End Function

    ''' <summary>
    ''' Does the same query as ConsultarProcessoDePagamento, but takes the company as an Integer. It
    ''' sends numProcesso as a quoted string with doubled quotes instead of converting it with CInt,
    ''' so no numeric conversion happens on the VB side.
    ''' </summary>
    Public Function ConsultarProcessoDePagamentoInteiros(ByVal empresaProc As Integer,
                                                 ByVal obraProc As String,
                                                 ByVal numProcesso As String) As Recordset

        Dim rsProc As New Recordset
        Dim sql As New StringBuilder
        Dim ssql As SqlClientEntity
        Dim rs As Recordset

        sql.Append(" SELECT Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, DtPgto_Proc, ")
        sql.Append("       ValorLiquido, ValorBruto, StatusParc_proc FROM VwProcessos")
        sql.Append(String.Format(" WHERE Empresa_proc = {0}", empresaProc))
        sql.Append(String.Format(" AND Obra_Proc = '{0}'", Replace(obraProc, "'", "''")))
        sql.Append(String.Format(" AND Num_Proc = '{0}'", Replace(numProcesso, "'", "''")))

        ssql = New SqlClientEntity
        rs = ssql.LoadSqlRecordset(sql.ToString)

        sql.Clear()
        Return rs

    End Function

    ''' <summary>
    ''' Lists the advances linked to one commission record. The link table is joined to
    ''' ControleComissao on all five commission key columns, and to AdiantamentoComissao on person
    ''' and advance number. Each row pairs the advance's full value with the amount linked to this
    ''' commission, plus who registered each and when.
    ''' </summary>
    Public Function ConsultarAdiantamentoComissao(ByVal empresa As Integer, ByVal codPes As Integer, ByVal obra As String, _
                                                      ByVal numVend As Integer, ByVal numComiss As Integer) As Recordset

        Dim rsAdc As New Recordset
        Dim sql As New StringBuilder
        Dim ssql As SqlClientEntity
        Dim rs As Recordset

        sql.Append("Select VinculoAdiantamentoComissao.NumAdc_vac, AdiantamentoComissao.Valor_adc, VinculoAdiantamentoComissao.ValorVinculado_vac, ")
        sql.Append("                   AdiantamentoComissao.Data_adc AS [Data_Adiantamento],")
        sql.Append("                   AdiantamentoComissao.UsrCad_adc As [Usr_Adiantamento], ")
        sql.Append("                   VinculoAdiantamentoComissao.DataCad_vac,")
        sql.Append("                   VinculoAdiantamentoComissao.UsrCad_vac")
        sql.Append("    From VinculoAdiantamentoComissao")
        sql.Append("        INNER Join ControleComissao ON  VinculoAdiantamentoComissao.EmpresaCrtc_vac = ControleComissao.Empresa_ctrc")
        sql.Append("        And VinculoAdiantamentoComissao.CodPesCrtc_vac = ControleComissao.CodPes_ctrc")
        sql.Append("        And VinculoAdiantamentoComissao.ObraCrtc_vac = ControleComissao.Obra_ctrc")
        sql.Append("        And VinculoAdiantamentoComissao.NumVendCrtc_vac = ControleComissao.NumVend_ctrc")
        sql.Append("        And VinculoAdiantamentoComissao.NumComissaoCtrc_vac = ControleComissao.NumComissao_ctrc")
        sql.Append("        INNER Join AdiantamentoComissao ON VinculoAdiantamentoComissao.CodPesCrtc_vac = AdiantamentoComissao.CodPes_adc")
        sql.Append("        And VinculoAdiantamentoComissao.NumAdc_vac = AdiantamentoComissao.Num_adc    ")
        sql.Append(String.Format("    Where Empresa_ctrc = {0}", empresa))
        sql.Append(String.Format("    And CodPes_ctrc = {0}", codPes))
        sql.Append(String.Format("    And Obra_ctrc = '{0}'", Replace(obra, "'", "''")))
        sql.Append(String.Format("    And NumVend_ctrc = {0}", numVend))
        sql.Append(String.Format("    And NumComissao_ctrc = {0}", numComiss))

        ssql = New SqlClientEntity
        rs = ssql.LoadSqlRecordset(sql.ToString)

        sql.Clear()
        Return rs

    End Function

    ''' <summary>
    ''' Returns the items of one sale with product description, unit, commission percentage,
    ''' delivery dates and client. The UNIONs merge ItensVenda with ItensRecebidas and Vendas with
    ''' VendasRecebidas, so a sale is found in whichever table holds it, and identical rows collapse
    ''' into one. UnidadePer and ObraBlocoEtapa are LEFT joins, so items without a unit still come
    ''' back with nulls in those columns.
    ''' </summary>
    Public Function ConsultarProdutoDaVenda(ByVal empresa As Integer, ByVal obra As String, ByVal numVend As Integer) As Recordset

        Dim rsProduto As New Recordset
        Dim sql As New StringBuilder
        Dim ssql As SqlClientEntity
        Dim rs As Recordset

        sql.Append(" Select ItensVenda.Produto_Itv, PrdSrv.Descricao_psc, ItensVenda.CodPerson_Itv, ")
        sql.Append("UnidadePer.Identificador_unid, PrecoProc_Itv, Qtde_Itv, PorcentComissao_itv,")
        sql.Append("UnidadePer.DataEntregaChaves_unid, ObraBlocoEtapa.DataEntrega_obe,")
        ' The returned ValorTot_Ven is the net sale value, for example 100000 + 2000 acréscimo -
        ' 5000 desconto = 97000, not the stored total column.
        sql.Append("Cliente_Ven, Nome_Pes, (ValorTot_Ven + Acrescimo_Ven - Desconto_Ven) as ValorTot_Ven, Data_Ven, Empresa_itv,")
        sql.Append("Obra_itv, NumVend_itv, Contrato_Itv, UnidadePer.Vendido_unid  ")
        sql.Append("          FROM(")
        sql.Append("            SELECT * FROM ItensVenda ")
        sql.Append("		  UNION")
        sql.Append("    Select * From ItensRecebidas ")
        sql.Append("		  ) AS ItensVenda")
        sql.Append("		  INNER Join PrdSrv ")
        sql.Append("            On ItensVenda.Produto_Itv = PrdSrv.NumProd_psc	")
        sql.Append("			 INNER Join(")
        sql.Append("						SELECT Empresa_ven, Obra_ven, Num_ven, Data_Ven, ValorTot_ven, Acrescimo_Ven, Desconto_Ven, Cliente_ven, TipoVenda_Ven, Status_Ven, DataCancel_Ven")
        sql.Append("                        From Vendas")
        sql.Append("                        UNION")
        sql.Append("        Select Empresa_vrec, Obra_vrec, Num_vrec, Data_vrec, ValorTot_vrec, Acrescimo_Vrec, Desconto_Vrec, Cliente_vrec, TipoVenda_vrec, Status_VRec, DataCancel_Vrec")
        sql.Append("                        From VendasRecebidas")
        sql.Append("						) AS Vendas")
        sql.Append("				On ItensVenda.Empresa_itv = Vendas.Empresa_ven")
        sql.Append("				 And ItensVenda.Obra_Itv = Vendas.Obra_Ven")
        sql.Append("				And ItensVenda.NumVend_Itv = Vendas.Num_Ven  ")
        sql.Append("			 INNER Join Pessoas ")
        sql.Append("                On Vendas.Cliente_Ven = Pessoas.cod_pes	")
        sql.Append("			Left Join UnidadePer ")
        sql.Append("                On  ItensVenda.Empresa_itv = UnidadePer.Empresa_unid ")
        sql.Append("				And ItensVenda.Produto_Itv = UnidadePer.Prod_unid ")
        sql.Append("				And ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid ")
        sql.Append("			Left Join ObraBlocoEtapa ")
        sql.Append("                On  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid")
        sql.Append("				And ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid")
        sql.Append("				And ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid")
        sql.Append(String.Format("			 WHERE ItensVenda.Empresa_itv = {0}", empresa))
        sql.Append(String.Format("			 And ItensVenda.Obra_Itv = '{0}'", Replace(obra, "'", "''")))
        sql.Append(String.Format("			 And ItensVenda.NumVend_Itv = {0}", numVend))

        ssql = New SqlClientEntity
        rs = ssql.LoadSqlRecordset(sql.ToString)

        sql.Clear()
        Return rs

    End Function

    ''' <summary>
    ''' Returns the parcels of a sale that are linked to one commission of one person, with the
    ''' parcel type description from Parcelas. The ParcVinculada derived table merges open parcels
    ''' from ContasReceber (Tipo 0, with null receipt and reconciliation dates) with received ones
    ''' from Recebidas (Tipo 1). It then keeps only the parcels matched by ControleComissao on sale,
    ''' parcel number, general parcel number and type.
    ''' </summary>
    Public Function ConsultarParcelaVinculada(ByVal empresa As Integer, ByVal obra As String, ByVal numVend As Integer, _
                                              ByVal numComissao As Integer, ByVal codPessoa As Integer) As Recordset

        Dim rsProduto As New Recordset
        Dim sql As New StringBuilder
        Dim ssql As SqlClientEntity
        Dim rs As Recordset
        Dim rec As New GerVenda

        sql.Append(" Select Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, NumParcGer_Prc,Tipo_Prc, Valor_Prc , Data_Prc , DataRecebimento, DataConciliacao,  DataConciliacao, Tipo_par + ' - ' + Descricao_par AS TipoDescricao from ")
        sql.Append(" (")
        sql.Append(" Select  Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc ,Data_Prc , Valor_Prc, Null As DataRecebimento, Null As DataConciliacao, 0 As Tipo  from ContasReceber")
        sql.Append(String.Format(" where Empresa_prc = {0} ", empresa))
        sql.Append(String.Format(" And Obra_Prc = '{0}'", Replace(obra, "'", "''")))
        sql.Append(String.Format(" And NumVend_prc = {0}", numVend))
        sql.Append(" union")
        ' The UNION takes its column names from the first SELECT, so DataVenci_Rec fills Data_Prc.
        ' The text from GerVenda.TotalRecebidas sits in the eighth position and fills Valor_Prc.
        sql.Append(String.Format("                 Select  Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec , DataVenci_Rec, {0}, Data_Rec, DataConciliacao_Rpg, 1 As Tipo from Recebidas", rec.TotalRecebidas("Valor_Prc")))
        ' Received parcels are joined through RecebePgtoDiv to RecebePgto to get the receipt date
        ' and reconciliation date of the payment that settled them.
        sql.Append(" inner Join RecebePgtoDiv ")
        sql.Append("               On  Recebidas.Empresa_rec    = RecebePgtoDiv.Empresa_rpd")
        sql.Append("               And Recebidas.NumParc_Rec    = RecebePgtoDiv.NumParc_rpd")
        sql.Append("               And Recebidas.NumVend_Rec    = RecebePgtoDiv.NumVend_rpd")
        sql.Append("               And Recebidas.Obra_Rec       = RecebePgtoDiv.Obra_rpd")
        sql.Append("               And Recebidas.ParcType_Rec   = RecebePgtoDiv.ParcType_rpd")
        sql.Append("               And Recebidas.Tipo_Rec       = RecebePgtoDiv.Tipo_rpd")
        sql.Append("               And Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_rpd  ")
        sql.Append("            INNER Join RecebePgto")
        sql.Append("               On  RecebePgto.Empresa_rpg  = RecebePgtoDiv.Empresa_Rpd ")
        sql.Append("               And RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd ")
        sql.Append("               And RecebePgto.Tipo_Rpg     = RecebePgtoDiv.TipoRpg_Rpd ")
        sql.Append("               And RecebePgto.NumCont_Rpg  = RecebePgtoDiv.NumCont_Rpd ")
        ' The sale filter is repeated inside each UNION branch to narrow both sources before the
        ' outer join to ControleComissao.
        sql.Append(String.Format(" where Empresa_rec = {0}", empresa))
        sql.Append(String.Format(" And Obra_Rec = '{0}'", Replace(obra, "'", "''")))
        sql.Append(String.Format(" And NumVend_Rec = {0}", numVend))
        sql.Append(" ) As ParcVinculada")
        sql.Append(" inner Join ControleComissao")
        sql.Append("              On  ParcVinculada.Empresa_prc    = ControleComissao.Empresa_ctrc")
        sql.Append("               And ParcVinculada.Obra_Prc      = ControleComissao.Obra_ctrc")
        sql.Append("               And ParcVinculada.NumVend_prc   = ControleComissao.NumVend_ctrc  ")
        sql.Append(" 			  And ParcVinculada.NumParc_Prc   = ControleComissao.NumParc_ctrc ")
        sql.Append(" 			  And ParcVinculada.NumParcGer_Prc = ControleComissao.NumParcGer_ctc ")
        sql.Append(" 			  And ParcVinculada.Tipo_Prc   = ControleComissao.TipoPar_ctc ")
        sql.Append(" inner Join Parcelas ")
        sql.Append(" On Tipo_par = ControleComissao.TipoPar_ctc ")
        sql.Append(String.Format(" WHERE Empresa_ctrc = {0}", empresa))
        sql.Append(String.Format(" And Obra_ctrc = '{0}'", Replace(obra, "'", "''")))
        sql.Append(String.Format(" And NumVend_ctrc = {0}", numVend))
        sql.Append(String.Format(" And NumComissao_ctrc = {0}", numComissao))
        sql.Append(String.Format(" And CodPes_ctrc = {0}", codPessoa))

        ssql = New SqlClientEntity
        rs = ssql.LoadSqlRecordset(sql.ToString)

        sql.Clear()
        Return rs

    End Function

    ''' <summary>
    ''' Tells whether any ControleComissao row already references the given parcel, identified by
    ''' company, obra, sale, parcel number, general parcel number and type. It returns True as soon
    ''' as the result has a row, and False when the recordset is at EOF.
    ''' </summary>
    Public Function ConsultaVinculoParcelaComissao(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, _
                                                   ByVal numPar As Integer, ByVal numParGer As Integer, ByVal tipoPar As String) As Boolean

        Dim sql As New StringBuilder
        Dim dao As New Repositorio.ControleComissao
        Dim rs As New Recordset

        Try
            sql.AppendLine("Select Empresa_ctrc, Obra_ctrc, CodPes_ctrc, NumVend_ctrc, NumParc_ctrc, NumParcGer_ctc, TipoPar_ctc")
            sql.AppendLine(" From ControleComissao")
            ' AppendLine ends each piece with a line break, which keeps the clauses separated even
            ' where the "And" text has no leading space.
            sql.AppendLine(String.Format(" Where Empresa_ctrc = {0}", empresa))
            sql.AppendLine(String.Format(" And Obra_ctrc        = '{0}'", Replace(obra, "'", "''")))
            sql.AppendLine(String.Format(" AND NumVend_ctrc     = {0}", numVenda))
            sql.AppendLine(String.Format("And NumParc_ctrc      = {0}", numPar))
            sql.AppendLine(String.Format("And NumParcGer_ctc    = {0}", numParGer))
            sql.AppendLine(String.Format("And TipoPar_ctc       = '{0}'", Replace(tipoPar, "'", "''")))

            rs = dao.ExecuteSql(sql.ToString)

            If Not rs.EOF Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Undoes the payment of every commission paid through one payment process and records a
    ''' comment for each. The affected rows are loaded first because the UPDATE clears the very
    ''' columns used to find them, so loading afterward would match nothing. Each row is then
    ''' returned to Status_ctrc 1, with its payment date, payer and process reference set to NULL.
    ''' </summary>
    Public Sub VoltaComissaoPagaPorProcesso(ByVal empresaProc As String, ByVal obraProc As String, ByVal numProcesso As String, ByVal usuarioLogado As String, ByVal intNumparc As Integer)

        Dim sql As New StringBuilder
        Dim daoComiss As New Repositorio.ControleComissao

        Try
            'verifica as comissões que estão vinculadas a esse processo de pagamento
            daoComiss.Where.EmpresaProc_ctrc.Value = empresaProc
            daoComiss.Where.ObraProc_ctrc.Value = obraProc
            daoComiss.Where.NumProc_ctrc.Value = numProcesso
            daoComiss.Query.Load()

            ' A separate repository runs the UPDATE so that the rows loaded in daoComiss are left
            ' untouched, and the Using block disposes it right after.
            Using dao As New Repositorio.ControleComissao

                With sql
                    .Append("UPDATE ControleComissao SET ")
                    .Append("Status_ctrc = 1, ")
                    .Append("DataPgto_ctrc = NULL, ")
                    .Append("UsrPagou_ctrc = NULL, ")
                    .Append("EmpresaProc_ctrc = NULL, ")
                    .Append("ObraProc_ctrc = NULL, ")
                    .Append("NumProc_ctrc = NULL ")
                    .Append("WHERE ")
                    ' The WHERE matches the same three process columns as the load above, with
                    ' CInt raising a conversion exception on text that is not numeric.
                    .Append("EmpresaProc_ctrc = " & CInt(empresaProc))
                    .Append("   AND ObraProc_ctrc = '" & Replace(obraProc, "'", "''") & "'")
                    .Append("   AND NumProc_ctrc = " & CInt(numProcesso))

                    'atualiza os dados da comissao que foi paga pelo processo
                    dao.ExecuteSql(.ToString)
                End With
            End Using

            ' Walks the rows loaded before the UPDATE, so the comments describe the commissions as
            ' they were while still paid, including their ValComissao_ctrc.
            While Not daoComiss.DefaultView.EOF
                GravarComentarioRecalculoComissao(usuarioLogado, empresaProc, obraProc, _
                                                  daoComiss.NumVend_ctrc, daoComiss.CodPes_ctrc, daoComiss.NumComissao_ctrc, _
                                                  daoComiss.NumComissao_ctrc, numProcesso, daoComiss.ValComissao_ctrc, _
                                                  2, intNumparc, daoComiss.ValComissao_ctrc)

                daoComiss.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception as it is.
            Throw
        End Try

    End Sub

#End Region


End Class
