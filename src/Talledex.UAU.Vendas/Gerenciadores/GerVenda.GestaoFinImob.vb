Namespace Gerenciadores

    Partial Public Class GerVenda

        ''' <summary>
        ''' The received instalments (Recebidas) of the sale whose type is one of tiposParcelas and whose
        ''' receipt date (Data_Rec) falls in the month of mes.
        ''' </summary>
        Public Function ConsultarParcelasCreditoCorrVendaPorTipoMes(empresa As Integer, obra As String, venda As Integer, tiposParcelas As String, mes As Date) As Talledex.UAU.Repositorio.Recebidas
            Dim recebidas As New Talledex.UAU.Repositorio.Recebidas
            Dim parametros As System.Collections.Specialized.ListDictionary = ParametrosDaVendaRecebidas(empresa, obra, venda)
            Dim inicio As New Date(mes.Year, mes.Month, 1)

            parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Inicio", SqlDbType.DateTime), inicio)
            parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fim", SqlDbType.DateTime), inicio.AddMonths(1))

            recebidas.LoadFromSql("SELECT * FROM Recebidas WHERE Empresa_rec = @Empresa_rec AND Obra_Rec = @Obra_Rec AND NumVend_Rec = @NumVend_Rec" &
                                  " AND Tipo_Rec IN (" & ParametrosDosTipos(tiposParcelas, parametros) & ") AND Data_Rec >= @Inicio AND Data_Rec < @Fim", parametros)
            Return recebidas
        End Function

        ''' <summary>
        ''' The principal (Valor_Prc / Valor_Rec) of the sale's open and received instalments whose type
        ''' is one of tiposParcelas, summed; 0 when there is none.
        ''' </summary>
        Public Function SomarParcelasReceberRecebidaVendaPorTipo(empresa As Integer, obra As String, venda As Integer, tiposParcelas As String) As Double
            Dim recebidas As New Talledex.UAU.Repositorio.Recebidas
            Dim parametros As System.Collections.Specialized.ListDictionary = ParametrosDaVendaRecebidas(empresa, obra, venda)
            Dim tipos As String = ParametrosDosTipos(tiposParcelas, parametros)
            Dim sql As New System.Text.StringBuilder

            sql.AppendLine("SELECT ISNULL(SUM(Valor), 0) AS Valor FROM (")
            sql.AppendLine("  SELECT Valor_Prc AS Valor FROM ContasReceber")
            sql.AppendLine("  WHERE Empresa_prc = @Empresa_rec AND Obra_Prc = @Obra_Rec AND NumVend_prc = @NumVend_Rec AND Tipo_Prc IN (" & tipos & ")")
            sql.AppendLine("  UNION ALL")
            sql.AppendLine("  SELECT Valor_Rec FROM Recebidas")
            sql.AppendLine("  WHERE Empresa_rec = @Empresa_rec AND Obra_Rec = @Obra_Rec AND NumVend_Rec = @NumVend_Rec AND Tipo_Rec IN (" & tipos & ")")
            sql.AppendLine(") AS Parcelas")

            Dim rs As UAUADODB.Recordset = recebidas.ExecuteSql(sql.ToString, parametros)
            If rs.EOF OrElse IsDBNull(rs.Fields("Valor").Value) Then Return 0
            Return CDbl(rs.Fields("Valor").Value)
        End Function

        Private Function ParametrosDaVendaRecebidas(empresa As Integer, obra As String, venda As Integer) As System.Collections.Specialized.ListDictionary
            Dim parametros As New System.Collections.Specialized.ListDictionary
            parametros.Add(Talledex.UAU.Repositorio._Recebidas.Parameters.Empresa_rec, empresa)
            parametros.Add(Talledex.UAU.Repositorio._Recebidas.Parameters.Obra_Rec, obra)
            parametros.Add(Talledex.UAU.Repositorio._Recebidas.Parameters.NumVend_Rec, venda)
            Return parametros
        End Function

        ''' <summary>
        ''' The types of tiposParcelas, a list of quoted types as GerGestaoFinImob builds it ('A','B'), each
        ''' added to parametros as @Tipo0, @Tipo1…; returns the parameters' names for an IN list.
        ''' </summary>
        Private Function ParametrosDosTipos(tiposParcelas As String, parametros As System.Collections.Specialized.ListDictionary) As String
            Dim nomes As New List(Of String)
            For Each tipo As String In tiposParcelas.Split(","c)
                Dim nome As String = "@Tipo" & nomes.Count
                parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter(nome, SqlDbType.VarChar, 3), tipo.Trim().Trim("'"c).Replace("''", "'"))
                nomes.Add(nome)
            Next
            Return String.Join(", ", nomes)
        End Function

    End Class

End Namespace
