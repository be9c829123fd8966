' Works out the next output invoice number, and reads the stored XML of electronic invoices and
' correction letters. The numbering method uses the repository query builders to build two or
' three SELECTs. It joins them with UNION ALL inside an outer MAX + 1 query and runs the combined
' text in one round trip. Each XML reader loads one column for a company and invoice number, and
' returns an empty string when no row exists. Every method rethrows any exception unchanged.
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.WUI.Core

Imports Talledex.UAU.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NotasFiscais
Imports Talledex.UAU.Fiscal.Enumeradores
Imports Talledex.UAU.Fiscal.ContratoSocial.Servicos.SpedFiscal.Dtos
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Fiscal.Utilitarios

Partial Public Class GerNotaFiscal
    ''' <summary>
    ''' Returns, as text, the highest purely numeric NumNfAux_nf across the matching sources plus
    ''' one, or 1 when there is no usable number. For example, if the matching rows hold '120',
    ''' '121' and '12-A', the last one is filtered out and the result is 122.
    ''' </summary>
    Public Function GerarNovoNumeroNotaFiscalSaida(ByVal EmpresaEscr As Integer, ByVal SerieNf As String, ByVal TipoNf As TiposModelosNotasFiscais, ByVal NfEletronica As Boolean) As String
        Try
            Dim objNotas As Repositorio.NotasFiscais = New Repositorio.NotasFiscais
            Dim objNotasEnt As NotasFiscaisEnt = New NotasFiscaisEnt
            Dim sql As StringBuilder = New StringBuilder

            ' Brasília municipal notes share the Municipal sequence, so the type filter of the
            ' first and third SELECTs uses Municipal for both.
            If TipoNf = TiposModelosNotasFiscais.MunicipalBrasilia Then
                TipoNf = TiposModelosNotasFiscais.Municipal
            End If

            ' Opens a derived table. Each branch below contributes one column aliased NumNfAux_nf,
            ' and the closing parenthesis and alias are appended after the last branch.
            sql.AppendFormat("Select MAX({0}) + 1 As {0} FROM (", Repositorio.NotasFiscais.ColumnNames.NumNfAux_nf)

            'Montando Query para Saída
            objNotas.Query.AddResultColumn("COALESCE(CAST(NumNfAux_nf As NUMERIC(20)), 0)", Repositorio.NotasFiscais.ColumnNames.NumNfAux_nf)

            ' With UseParameter off, each value is written into the SQL text as a literal instead
            ' of being bound, because the generated fragment is concatenated into a larger string.
            ' That is why the text values below carry their own quotes.
            objNotas.Where.EmpresaEscr_nf.UseParameter = False
            objNotas.Where.EmpresaEscr_nf.Value = EmpresaEscr

            objNotas.Where.Serie_nf.UseParameter = False
            ' The series is wrapped in single quotes with any embedded quote doubled, so a series
            ' X'1 becomes 'X''1'.
            objNotas.Where.Serie_nf.Value = "'" & Replace(SerieNf, "'", "''") & "'"

            objNotas.Where.Tipo_nf.UseParameter = False
            objNotas.Where.Tipo_nf.Value = CType(TipoNf, Integer)

            objNotas.Where.NfEletronica_nf.UseParameter = False
            ' IIf turns the Boolean into 1 or 0 to compare with the flag column.
            objNotas.Where.NfEletronica_nf.Value = IIf(NfEletronica, 1, 0)

            ' ISNUMERIC alone accepts strings such as '1.5', '-3', '$10' or '1E5', which the CAST
            ' to NUMERIC(20) cannot convert cleanly. The NOT LIKE filters that follow drop signs,
            ' separators, the currency sign and the letters A to F, so only plain digit strings
            ' reach the MAX.
            Dim wp As WhereParameter = New WhereParameter("ISNUMERIC(NumNfAux_nf)", objNotas.Where.NumNfAux_nf.Param, WhereParameter.Operand.IsTrue)
            wp.UseParameter = False
            wp.Value = 1
            objNotas.Query.AddWhereParemeter(wp)

            ' TearOff hands out a fresh parameter for the same column each time, so every pattern
            ' is added as its own AND condition instead of replacing the previous one.
            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%-%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%+%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%.%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%,%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%$%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%A%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%B%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%C%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%D%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%E%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%F%'"
            objNotas.Query.AddWhereParemeter(wp)

            ' Generates the first SELECT: rows of the requested type, series, company and
            ' electronic flag, with all conditions joined by AND.
            sql.Append(objNotas.Query.GenerateSQL("AND"))

            ' A fresh repository object keeps the first branch's conditions out of the second
            ' branch.
            objNotas = New Repositorio.NotasFiscais

            objNotas.Query.AddResultColumn("COALESCE(CAST(NumNfAux_nf AS NUMERIC(20)), 0)", Repositorio.NotasFiscais.ColumnNames.NumNfAux_nf)

            ' Left-joins the address built by MontaEnderecoNFSaida for EmpresaEscrituracao under
            ' the alias Endereco, matched on company and invoice number, so its CEP can be tested
            ' further down.
            objNotas.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, -1, -1, -1, -1), "Endereco", JoinParameter.enumJoinType.LeftJoin, True)

            objNotas.Joins("Endereco").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            objNotas.Joins("Endereco").Num_nf.JoinColumn = "NumNf_NfEnd"

            objNotas.Where.EmpresaEscr_nf.UseParameter = False
            objNotas.Where.EmpresaEscr_nf.Value = EmpresaEscr

            objNotas.Where.Serie_nf.UseParameter = False
            objNotas.Where.Serie_nf.Value = "'" & Replace(SerieNf, "'", "''") & "'"

            ' This branch fixes the type at 1 instead of using TipoNf. It restricts rows by
            ' Brasília's CEP ranges instead, so those notes also feed the same sequence.
            objNotas.Where.Tipo_nf.UseParameter = False
            objNotas.Where.Tipo_nf.Value = 1

            objNotas.Where.NfEletronica_nf.UseParameter = False
            objNotas.Where.NfEletronica_nf.Value = IIf(NfEletronica, 1, 0)

            ' Same numeric-only filtering as the first branch, repeated because this is a separate
            ' SELECT with its own WHERE clause.
            wp = New WhereParameter("ISNUMERIC(NumNfAux_nf)", objNotas.Where.NumNfAux_nf.Param, WhereParameter.Operand.IsTrue)
            wp.UseParameter = False
            wp.Value = 1
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%-%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%+%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%.%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%,%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%$%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%A%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%B%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%C%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%D%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%E%'"
            objNotas.Query.AddWhereParemeter(wp)

            wp = objNotas.Where.TearOff.NumNfAux_nf
            wp.UseParameter = False
            wp.Operator = WhereParameter.Operand.NotLike
            wp.Value = "'%F%'"
            objNotas.Query.AddWhereParemeter(wp)

            ' Brasília's service object supplies the CEP ranges as two parallel arrays, where
            ' entry i of the start array pairs with entry i of the end array.
            Dim objBrasil As New Municipios.Brasilia(False)

            Dim cepsInicial As String() = CType(objBrasil, NFSe.Interfaces.IServicoNFSe).FaixaCepInicialMunicipio()
            Dim cepsFinal As String() = CType(objBrasil, NFSe.Interfaces.IServicoNFSe).FaixaCepFinalMunicipio()

            ' objEmpresas is used only to borrow the CEP parameter descriptor for the address
            ' conditions.
            Dim objEmpresas As New Empresas

            ' Produces AND ((CEP >= start0 AND CEP <= end0) OR (CEP >= start1 AND CEP <= end1)
            ' ...). The outer parentheses keep the ORs from loosening the other AND conditions of
            ' this branch.
            objNotas.Query.AddConjunction(WhereParameter.Conj.AND_)
            objNotas.Query.OpenParenthesis()

            For i As Integer = 0 To cepsInicial.Count - 1

                ' OR goes before every range except the first, so two ranges yield exactly one OR.
                If i <> 0 Then
                    objNotas.Query.AddConjunction(WhereParameter.Conj.OR_)
                End If

                objNotas.Query.OpenParenthesis()

                wp = New WhereParameter("Endereco.CEP", objEmpresas.Where.CEP_emp.Param, WhereParameter.Operand.Bigger_Equal)
                wp.UseParameter = False
                wp.Value = cepsInicial(i)
                objNotas.Query.AddWhereParemeter(wp)

                wp = New WhereParameter("Endereco.CEP", objEmpresas.Where.CEP_emp.Param, WhereParameter.Operand.Smaller_Equal)
                wp.UseParameter = False
                wp.Value = cepsFinal(i)
                objNotas.Query.AddWhereParemeter(wp)

                objNotas.Query.CloseParenthesis()

            Next

            objNotas.Query.CloseParenthesis()

            ' UNION ALL keeps duplicate numbers from different branches, which does not change the
            ' result because only the MAX is used.
            sql.Append(" UNION ALL ")
            sql.Append(objNotas.Query.GenerateSQL("AND"))

            ' Electronic numbering also considers entry-side notes flagged NFePropria_nfe = 1,
            ' with the same type, series and numeric filters applied to NumNfAux_nfe. Their column
            ' is aliased NumNfAux_nf so the union columns line up.
            If NfEletronica Then
                'Completando Query para Nota Fiscal Eletrônica
                objNotasEnt.Query.AddResultColumn("COALESCE(CAST(NumNfAux_nfe AS NUMERIC(20)), 0)", Repositorio.NotasFiscais.ColumnNames.NumNfAux_nf)

                objNotasEnt.Where.EmpresaEscr_nfe.UseParameter = False
                objNotasEnt.Where.EmpresaEscr_nfe.Value = EmpresaEscr

                objNotasEnt.Where.Serie_nfe.UseParameter = False
                objNotasEnt.Where.Serie_nfe.Value = "'" & Replace(SerieNf, "'", "''") & "'"

                objNotasEnt.Where.Tipo_nfe.UseParameter = False
                objNotasEnt.Where.Tipo_nfe.Value = CType(TipoNf, Integer)

                objNotasEnt.Where.NFePropria_nfe.UseParameter = False
                objNotasEnt.Where.NFePropria_nfe.Value = 1

                wp = New WhereParameter("ISNUMERIC(NumNfAux_nfe)", objNotasEnt.Where.NumNfAux_nfe.Param, WhereParameter.Operand.IsTrue)
                wp.UseParameter = False
                wp.Value = 1
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%-%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%+%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%.%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%,%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%$%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%A%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%B%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%C%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%D%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%E%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                wp = objNotasEnt.Where.TearOff.NumNfAux_nfe
                wp.UseParameter = False
                wp.Operator = WhereParameter.Operand.NotLike
                wp.Value = "'%F%'"
                objNotasEnt.Query.AddWhereParemeter(wp)

                ' The third branch is appended only here, so non-electronic numbering ignores the
                ' entry table entirely.
                sql.Append(" UNION ALL ")
                sql.Append(objNotasEnt.Query.GenerateSQL("AND"))
            End If

            ' Closes the derived table, using the second repository object's QuerySource as the
            ' alias that SQL Server requires for a subquery in FROM.
            sql.AppendFormat(") AS {0}", objNotas.QuerySource)

            ' The whole statement runs as one command with no parameter list, which matches every
            ' value having been inlined as a literal.
            Dim dt As UAUrecordset = objNotas.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' MAX over no rows still returns one row holding NULL, so the null check handles the
            ' case where nothing matches. The RecordCount test covers an empty recordset.
            If dt.RecordCount = 0 OrElse IsDBNull(dt.Fields(Repositorio.NotasFiscais.ColumnNames.NumNfAux_nf).Value) Then
                'O Primeiro número Seqüencial é o 1.
                Return 1
            Else
                ' CStr converts the numeric MAX + 1 to text; for example 121 stored gives "122".
                Return CStr(dt.Fields(Repositorio.NotasFiscais.ColumnNames.NumNfAux_nf).Value)
            End If


        Catch ex As Exception

            ' Rethrows without wrapping, so the caller sees the original exception and stack
            ' trace.
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Reads the stored correction-letter XML for a company and invoice number. It returns "" when
    ''' no row matches; otherwise it returns ArquivoXML_cce from the first row, converted by
    ''' NFUtilitarios.ParaString.
    ''' </summary>
    Public Function BuscarXMLCCe(ByVal Empresa As Integer, ByVal NumNf As Integer) As String

        Try
            Dim objCCe As New Repositorio.CartaCorrecaoElet
            objCCe.Query.AddResultColumn(CartaCorrecaoElet.ColumnNames.ArquivoXML_cce)
            ' These filters keep the default parameter handling, unlike the numbering query, and
            ' Load joins them with AND.
            objCCe.Where.Empresa_cce.Value = Empresa
            objCCe.Where.NumNf_cce.Value = NumNf
            objCCe.Query.Load("AND")

            ' EOF right after loading means no row matched the company and invoice number.
            If objCCe.DefaultView.EOF Then
                Return ""
            Else
                Return NFUtilitarios.ParaString(objCCe.DefaultView.Fields(CartaCorrecaoElet.ColumnNames.ArquivoXML_cce).Value)
            End If
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Carrega o conteúdo do XML da NF-e.
    ''' </summary>
    ''' <param name="Empresa">Empresa a qual o XML pertence.</param>
    ''' <param name="NumNf">Id da NF a ser buscado.</param>
    Public Function BuscarXMLNFe(ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal TipoNF As TipoNotaFiscais) As String

        Try

            ' Saida reads the output table NotaFiscalElet. Any other TipoNotaFiscais value reads
            ' the entry table NotaFiscalEntElet, whose invoice key column is NumNfe_nfee.
            If TipoNF = TipoNotaFiscais.Saida Then
                Dim objNFe As New NotaFiscalElet
                objNFe.Query.AddResultColumn(NotaFiscalElet.ColumnNames.ArquivoXML_nfe)
                objNFe.Where.Empresa_nfe.Value = Empresa
                objNFe.Where.NumNf_nfe.Value = NumNf

                objNFe.Query.Load("AND")

                If objNFe.DefaultView.EOF Then
                    Return ""
                Else
                    Return NFUtilitarios.ParaString(objNFe.DefaultView.Fields(NotaFiscalElet.ColumnNames.ArquivoXML_nfe).Value)
                End If
            Else
                ' The entry branch mirrors the output branch using the _nfee columns, including
                ' the "" result when no row is found.
                Dim objNFeEnt As New NotaFiscalEntElet
                objNFeEnt.Query.AddResultColumn(NotaFiscalEntElet.ColumnNames.ArquivoXML_nfee)
                objNFeEnt.Where.Empresa_nfee.Value = Empresa
                objNFeEnt.Where.NumNfe_nfee.Value = NumNf

                objNFeEnt.Query.Load("AND")

                If objNFeEnt.DefaultView.EOF Then
                    Return ""
                Else
                    Return NFUtilitarios.ParaString(objNFeEnt.DefaultView.Fields(NotaFiscalEntElet.ColumnNames.ArquivoXML_nfee).Value)
                End If

            End If

        Catch ex As Exception
            Throw
        End Try


    End Function

End Class
