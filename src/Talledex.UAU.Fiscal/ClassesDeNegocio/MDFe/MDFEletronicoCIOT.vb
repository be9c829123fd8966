' Business classes for four child tables of an electronic manifest (CIOT codes, predominant
' products, toll vouchers and contracting parties), each inheriting its table's Info row type so
' the object's own properties are the row being edited. Lookups build SQL text filtered by company
' and manifest number and return the recordset from a data-access object of the matching table
' class. Salvar and Excluir act on one row found by its Num_ primary key, so that key must be set
' first. ExcluirPorChaveDaManifesto removes every row of one manifest, so EmpresaMe and NumMe must
' be set before calling it. The predominant-product class has only queries and the bulk delete.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Reflection

Namespace ClassesDeNegocio.MDFe

    ''' <summary>
    ''' Row object for ManifestoEletronicoCIOT: the inherited Info properties hold the values, and
    ''' the methods below read or write them through a ManifestoEletronicoCIOT data-access object.
    ''' </summary>
    Public Class MDFEletronicoCIOT
        Inherits ManifestoEletronicoCIOTInfo

#Region "Fields"
#End Region

#Region "Properties"
#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Returns every CIOT row of manifest NumeroMDF in company CodigoEmpresa, e.g. (1, 30)
        ''' filters EmpresaMe_meciot = 1 AND NumMe_meciot = 30; an empty recordset means the
        ''' manifest has no CIOT.
        ''' </summary>
        Public Function BuscarCIOT(ByVal CodigoEmpresa As Int32, ByVal NumeroMDF As Int32) As Recordset
            Dim Sql As New System.Text.StringBuilder
            Dim mr As New ManifestoEletronicoCIOT

            Try
                Sql.AppendLine(" SELECT Num_meciot, CodigoCIOT_meciot, TipoDocumento_meciot, Documento_meciot ")
                Sql.AppendLine(" FROM ManifestoEletronicoCIOT ")
                ' The integer parameters are formatted straight into the SQL text, so only numeric
                ' values ever reach this WHERE clause.
                Sql.AppendLine(String.Format(" WHERE EmpresaMe_meciot =  {0} ", CodigoEmpresa))
                Sql.AppendLine(String.Format("   AND NumMe_meciot = {0} ", NumeroMDF))

                Return mr.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies the six CIOT columns from this object into a fresh Info instance; Salvar persists
        ''' only what is copied here, so a new column must be added to this list as well.
        ''' </summary>
        Public Function PreencherInfo() As ManifestoEletronicoCIOTInfo
            Dim mrinfo As New ManifestoEletronicoCIOTInfo
            Try
                mrinfo.Num_meciot = Me.Num_meciot
                mrinfo.EmpresaMe_meciot = Me.EmpresaMe_meciot
                mrinfo.NumMe_meciot = Me.NumMe_meciot
                mrinfo.CodigoCIOT_meciot = Me.CodigoCIOT_meciot
                mrinfo.TipoDocumento_meciot = Me.TipoDocumento_meciot
                mrinfo.Documento_meciot = Me.Documento_meciot
                Return mrinfo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Upsert keyed on Num_meciot: when no row with that key exists the copied values are
        ''' inserted, otherwise the existing row is altered with them.
        ''' </summary>
        Public Sub Salvar()
            Dim mr As New ManifestoEletronicoCIOT
            Dim mrinfo As New ManifestoEletronicoCIOTInfo
            Try
                mrinfo = Me.PreencherInfo
                If Not mr.LoadByPrimaryKey(mrinfo.Num_meciot) Then
                    mr.Insert(mrinfo)
                Else
                    mr.Alter(mrinfo)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes the single row whose key equals this object's Num_meciot, read straight from the
        ''' backing field; when no such row exists the call does nothing.
        ''' </summary>
        Public Sub Excluir()
            Dim mr As New ManifestoEletronicoCIOT
            Dim mrinfo As New ManifestoEletronicoCIOTInfo
            Try
                If mr.LoadByPrimaryKey(Me._Num_meciot) Then
                    ' The row is deleted from the Info the DAL just loaded, not from this object's
                    ' values, so only the key needs to be set on Me.
                    mrinfo = mr.GetInfoData
                    mr.Delete(mrinfo)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Removes all CIOT rows of the manifest identified by this object's EmpresaMe_meciot and
        ''' NumMe_meciot in one statement, whatever their Num_meciot.
        ''' </summary>
        Public Sub ExcluirPorChaveDaManifesto()
            Dim mr As New ManifestoEletronicoCIOT
            Dim Sql As New System.Text.StringBuilder
            Try
                Sql.AppendLine("DELETE FROM ManifestoEletronicoCIOT")
                Sql.AppendLine(" WHERE EmpresaMe_meciot = " & Me.EmpresaMe_meciot)
                Sql.AppendLine(" AND NumMe_meciot = " & Me.NumMe_meciot)
                mr.ExecuteSql(Sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' No checks are made: the result always has Sucesso = True.
        ''' </summary>
        Public Function Validar() As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Try
                resultado.Sucesso = True
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Clears a column by reflection on the base Info type's private field named "_" plus
        ''' columnName, e.g. "Num_meciot" sets "_Num_meciot"; a name with no such field leaves fld2
        ''' Nothing, so reading FieldType throws.
        ''' </summary>
        Public Overloads Sub SetColumnNullBase(columnName As String)

            Dim fld2 As FieldInfo = Me.GetType.BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

            ' An Int64 field is set to CType(Nothing, Int64), which is 0; any other field receives
            ' Nothing.
            If fld2.FieldType.Name = "Int64" Then
                fld2.SetValue(Me, CType(Nothing, Int64))
            Else
                fld2.SetValue(Me, Nothing)
            End If

        End Sub

#End Region

#Region "Private Methods"
#End Region

    End Class

    ''' <summary>
    ''' Row object for ManifestoEletronicoProdPredominante, offering product queries joined to the
    ''' invoice items and a bulk delete per manifest.
    ''' </summary>
    Public Class MDFEletronicoProdPred
        Inherits ManifestoEletronicoProdPredominanteInfo

        Public Sub New()

        End Sub

#Region "Public Methods"

        ''' <summary>
        ''' Busca os items de produtos predominante da manifesto eletrônico
        ''' </summary>
        Public Function ConsultaProdutoPredominanteManifestoEletronico(ByVal codigoEmpresa As Int32, ByVal numeroNotaFiscal As Int32, ByVal numeroManifestoEletronico As Int32, ByVal tipoNotaFiscal As Int32, ByVal codigoItemNotaFiscal As Int32) As Recordset
            ' Empty strings for tipo and number filters are not used; each filter below is added
            ' only when its argument is positive, except the company and the type.
            Dim mr As New ManifestoEletronicoProdPredominante
            Dim Sql As New System.Text.StringBuilder

            Try
                ' A type of -1 means "take it from the manifest": the type is read from the
                ' current row of that manifest's predominant-product rows.
                If tipoNotaFiscal = -1 Then
                    Sql.AppendLine(" SELECT TipoNF_mepp ")
                    Sql.AppendLine(" FROM ManifestoEletronicoProdPredominante ")
                    Sql.AppendLine(String.Format(" WHERE EmpresaMe_mepp =  {0} ", codigoEmpresa))
                    Sql.AppendLine(String.Format("   AND NumMe_mepp = {0} ", numeroManifestoEletronico))

                    Dim rsTipo As UAUrecordset = mr.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    ' With no rows the manifest has nothing to list, so that empty recordset
                    ' (holding only the TipoNF_mepp column) is returned as the result.
                    If rsTipo.RecordCount = 0 Then
                        Return rsTipo
                    Else
                        tipoNotaFiscal = CInt(rsTipo.Fields("TipoNF_mepp").Value)
                    End If
                End If

                ' The builder is reused for the main query, so the type lookup text must be
                ' cleared first.
                Sql.Clear()

                Sql.AppendLine(" SELECT ManifestoEletronicoProdPredominante.* ")
                ' Type 0 joins the entry-invoice items and aliases their columns to the _infp
                ' names, so callers read NumProd_infp, DescrProd, CodigoEAN_infp and NCM_infp
                ' whichever item table was used; any other type joins ItensNotaFiscalProduto.
                If tipoNotaFiscal = 0 Then
                    Sql.AppendLine(" , NumProd_infep AS NumProd_infp, DescrProd_infep AS DescrProd, CodigoEAN_infep AS CodigoEAN_infp, NCM_infep AS NCM_infp")
                Else
                    Sql.AppendLine(" , NumProd_infp, DescrProd_infp AS DescrProd, CodigoEAN_infp, NCM_infp")
                End If
                Sql.AppendLine(" FROM ManifestoEletronicoProdPredominante ")
                If tipoNotaFiscal = 0 Then
                    Sql.AppendLine(" INNER JOIN ItensNotaFiscalEntProduto ")
                    Sql.AppendLine("    ON Empresa_infep = EmpresaMe_mepp ")
                    Sql.AppendLine("    AND NumNfe_infep = NumNF_mepp ")
                    Sql.AppendLine("    AND Num_infep = NumItem_mepp ")
                Else
                    Sql.AppendLine(" INNER JOIN ItensNotaFiscalProduto ")
                    Sql.AppendLine("    ON Empresa_infp = EmpresaMe_mepp ")
                    Sql.AppendLine("    AND NumNf_infp = NumNF_mepp ")
                    Sql.AppendLine("    AND Num_infp = NumItem_mepp ")
                End If
                Sql.AppendLine(String.Format(" WHERE EmpresaMe_mepp =  {0} ", codigoEmpresa))
                ' The manifest number wins over the invoice number; with both at 0 or below only
                ' company and type filter the rows. Example: (1, 50, 0, 1, 0) yields
                ' EmpresaMe_mepp = 1 AND NumNF_mepp = 50 AND TipoNF_mepp = 1.
                If numeroManifestoEletronico > 0 Then
                    Sql.AppendLine(String.Format("   AND NumMe_mepp = {0} ", numeroManifestoEletronico))
                ElseIf numeroNotaFiscal > 0 Then
                    Sql.AppendLine(String.Format("   AND NumNF_mepp = {0} ", numeroNotaFiscal))
                End If
                Sql.AppendLine(String.Format("   AND TipoNF_mepp = {0} ", tipoNotaFiscal))
                ' A positive item code narrows the result to that one invoice item.
                If codigoItemNotaFiscal > 0 Then
                    Sql.AppendLine(String.Format("   AND NumItem_mepp = {0} ", codigoItemNotaFiscal))
                End If

                Return mr.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Busca os items de produtos predominante da manifesto eletrônico pelo código do produto da nota fiscal de origem
        ''' </summary>
        Public Function ConsultaProdPredominanteMEPeloCodigoProduto(ByVal codigoEmpresa As Int32, ByVal numeroNotaFiscal As Int32,
                                                         ByVal tipoNotaFiscal As TipoNotaFiscais,
                                                         ByVal codigoProdutoNotaFiscal As String,
                                                         Optional ByVal retornaNrControleManisfesto As Boolean = False) As Recordset
            ' Looks up predominant-product rows of one invoice by the product code on the invoice
            ' item, optionally adding the manifest's NumMDFe_me column.
            Dim mr As New ManifestoEletronicoProdPredominante
            Dim Sql As New System.Text.StringBuilder

            Try
                Sql.AppendLine(" SELECT ManifestoEletronicoProdPredominante.* ")

                ' NumMDFe_me comes from ManifestoEletronico, which is only reachable through the
                ' joins added further down when this flag is set.
                If retornaNrControleManisfesto Then
                    Sql.AppendLine(",  NumMDFe_me")
                End If

                ' Only Entrada and Saida are handled; any other enum value adds no product
                ' columns, no item join and no product filter.
                Select Case tipoNotaFiscal
                    Case TipoNotaFiscais.Entrada
                        Sql.AppendLine(", NumProd_infep AS NumProd_infp, DescrProd_infep AS DescrProd")
                    Case TipoNotaFiscais.Saida
                        Sql.AppendLine(", NumProd_infp, DescrProd_infp AS DescrProd")
                End Select

                Sql.AppendLine(" FROM ManifestoEletronicoProdPredominante ")

                Select Case tipoNotaFiscal
                    Case TipoNotaFiscais.Entrada
                        Sql.AppendLine(" INNER JOIN ItensNotaFiscalEntProduto ")
                        Sql.AppendLine("    ON Empresa_infep = EmpresaMe_mepp ")
                        Sql.AppendLine("    AND NumNfe_infep = NumNF_mepp ")
                        Sql.AppendLine("    AND Num_infep = NumItem_mepp ")
                    Case TipoNotaFiscais.Saida
                        Sql.AppendLine(" INNER JOIN ItensNotaFiscalProduto ")
                        Sql.AppendLine("    ON Empresa_infp = EmpresaMe_mepp ")
                        Sql.AppendLine("    AND NumNf_infp = NumNF_mepp ")
                        Sql.AppendLine("    AND Num_infp = NumItem_mepp ")
                End Select

                ' The path to ManifestoEletronico goes through the unloading-municipality table,
                ' so with inner joins a product row appears once per matching municipality row and
                ' is dropped when the manifest has none.
                If retornaNrControleManisfesto Then
                    Sql.AppendLine(" INNER JOIN ManifestoEletronicoMunicipDescarregamento ")
                    Sql.AppendLine("    ON ManifestoEletronicoProdPredominante.EmpresaMe_mepp = ManifestoEletronicoMunicipDescarregamento.EmpresaMe_memd ")
                    Sql.AppendLine("    AND ManifestoEletronicoProdPredominante.NumMe_mepp = ManifestoEletronicoMunicipDescarregamento.NumMe_memd ")

                    Sql.AppendLine(" INNER JOIN ManifestoEletronico ")
                    Sql.AppendLine("    ON ManifestoEletronico.Empresa_me = ManifestoEletronicoMunicipDescarregamento.EmpresaMe_memd ")
                    Sql.AppendLine("    AND ManifestoEletronico.Num_me = ManifestoEletronicoMunicipDescarregamento.NumMe_memd ")
                End If

                Sql.AppendLine(String.Format(" WHERE EmpresaMe_mepp =  {0} ", codigoEmpresa))
                Sql.AppendLine(String.Format("   AND NumNF_mepp = {0} ", numeroNotaFiscal))
                ' GetHashCode on the enum yields its underlying integer, which is what TipoNF_mepp
                ' stores.
                Sql.AppendLine(String.Format("   AND TipoNF_mepp = {0} ", tipoNotaFiscal.GetHashCode))

                Select Case tipoNotaFiscal
                    Case TipoNotaFiscais.Entrada
                        ' Single quotes in the product code are doubled so it stays inside the
                        ' string literal, e.g. O'X becomes 'O''X'.
                        Sql.AppendLine(String.Format("   AND NumProd_infep = '{0}' ", Replace(codigoProdutoNotaFiscal, "'", "''")))
                    Case TipoNotaFiscais.Saida
                        Sql.AppendLine(String.Format("   AND NumProd_infp = '{0}' ", Replace(codigoProdutoNotaFiscal, "'", "''")))
                End Select

                Return mr.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Removes all predominant-product rows of the manifest given by this object's
        ''' EmpresaMe_mepp and NumMe_mepp in one statement; the DAL object here only serves to run
        ''' the SQL text.
        ''' </summary>
        Public Sub ExcluirPorChaveDaManifesto()
            Dim mr As New ManifestoEletronicoContratante
            Dim Sql As New System.Text.StringBuilder
            Try
                Sql.AppendLine("DELETE FROM ManifestoEletronicoProdPredominante")
                Sql.AppendLine(" WHERE EmpresaMe_mepp = " & Me.EmpresaMe_mepp)
                Sql.AppendLine(" AND NumMe_mepp = " & Me.NumMe_mepp)
                mr.ExecuteSql(Sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Row object for ManifestoEletronicoValePedagio, with the same lookup, upsert, delete and
    ''' clear-column pattern as the CIOT class.
    ''' </summary>
    Public Class MDFEletronicoValePedagio
        Inherits ManifestoEletronicoValePedagioInfo

#Region "Public Methods"


        ''' <summary>
        ''' Returns every toll-voucher row of manifest NumeroMDF in company CodigoEmpresa, with
        ''' supplier, payer document, receipt number, voucher type and value.
        ''' </summary>
        Public Function BuscarValePedagio(ByVal CodigoEmpresa As Int32, ByVal NumeroMDF As Int32) As Recordset
            Dim Sql As New System.Text.StringBuilder
            Dim mr As New ManifestoEletronicoValePedagio

            Try
                Sql.AppendLine(" SELECT Num_mevp, CNPJForn_mevp, TipoDocPagador_mevp, DocumentoPagador_mevp, NumeroComprovante_mevp, TipoValePedagio_mevp,ValorValePedagio_mevp ")
                Sql.AppendLine(" FROM ManifestoEletronicoValePedagio ")
                Sql.AppendLine(String.Format(" WHERE EmpresaMe_mevp =  {0} ", CodigoEmpresa))
                Sql.AppendLine(String.Format("   AND NumMe_mevp = {0} ", NumeroMDF))

                Return mr.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies the nine toll-voucher columns into a fresh Info instance for Salvar; a column
        ''' missing here is never written.
        ''' </summary>
        Public Function PreencherInfo() As ManifestoEletronicoValePedagioInfo
            Dim mrinfo As New ManifestoEletronicoValePedagioInfo
            Try
                mrinfo.Num_mevp = Me.Num_mevp
                mrinfo.EmpresaMe_mevp = Me.EmpresaMe_mevp
                mrinfo.NumMe_mevp = Me.NumMe_mevp
                mrinfo.CNPJForn_mevp = Me.CNPJForn_mevp
                mrinfo.TipoDocPagador_mevp = Me.TipoDocPagador_mevp
                mrinfo.DocumentoPagador_mevp = Me.DocumentoPagador_mevp
                mrinfo.NumeroComprovante_mevp = Me.NumeroComprovante_mevp
                mrinfo.ValorValePedagio_mevp = Me.ValorValePedagio_mevp
                mrinfo.TipoValePedagio_mevp = Me.TipoValePedagio_mevp
                Return mrinfo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' No checks are made: the result always has Sucesso = True.
        ''' </summary>
        Public Function Validar() As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Try
                resultado.Sucesso = True
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Upsert keyed on Num_mevp: insert when LoadByPrimaryKey finds no row, otherwise alter the
        ''' existing row with the copied values.
        ''' </summary>
        Public Sub Salvar()
            Dim mr As New ManifestoEletronicoValePedagio
            Dim mrinfo As New ManifestoEletronicoValePedagioInfo
            Try
                mrinfo = Me.PreencherInfo
                If Not mr.LoadByPrimaryKey(mrinfo.Num_mevp) Then
                    mr.Insert(mrinfo)
                Else
                    mr.Alter(mrinfo)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes the one row whose key is Num_mevp, using the Info loaded by the DAL; an unknown
        ''' key leaves the table unchanged.
        ''' </summary>
        Public Sub Excluir()
            Dim mr As New ManifestoEletronicoValePedagio
            Dim mrinfo As New ManifestoEletronicoValePedagioInfo
            Try
                If mr.LoadByPrimaryKey(Me.Num_mevp) Then
                    mrinfo = mr.GetInfoData
                    mr.Delete(mrinfo)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Removes all toll-voucher rows of the manifest given by EmpresaMe_mevp and NumMe_mevp in
        ''' one statement.
        ''' </summary>
        Public Sub ExcluirPorChaveDaManifesto()
            Dim mr As New ManifestoEletronicoValePedagio
            Dim Sql As New System.Text.StringBuilder
            Try
                Sql.AppendLine("DELETE FROM ManifestoEletronicoValePedagio")
                Sql.AppendLine(" WHERE EmpresaMe_mevp = " & Me.EmpresaMe_mevp)
                Sql.AppendLine(" AND NumMe_mevp = " & Me.NumMe_mevp)
                mr.ExecuteSql(Sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same reflection clear as in the CIOT class: the base type's private field "_" plus
        ''' columnName becomes 0 when Int64 and Nothing otherwise; an unknown name throws when
        ''' FieldType is read.
        ''' </summary>
        Public Overloads Sub SetColumnNullBase(columnName As String)

            Dim fld2 As FieldInfo = Me.GetType.BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

            If fld2.FieldType.Name = "Int64" Then
                fld2.SetValue(Me, CType(Nothing, Int64))
            Else
                fld2.SetValue(Me, Nothing)
            End If

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Row object for ManifestoEletronicoContratante, linking a manifest to the person registered
    ''' as its contracting party.
    ''' </summary>
    Public Class MDFEletronicoContratantes
        Inherits ManifestoEletronicoContratanteInfo

#Region "Public Methods"

        ''' <summary>
        ''' Returns the manifest's contracting parties with name, type and CPF from Pessoas; the
        ''' inner join leaves out any row whose CodPesContratante_mec has no matching cod_pes.
        ''' </summary>
        Public Function BuscarContratantes(ByVal CodigoEmpresa As Int32, ByVal NumeroMDF As Int32) As Recordset
            Dim Sql As New System.Text.StringBuilder
            Dim mr As New ManifestoEletronicoContratante

            Try
                Sql.AppendLine(" SELECT Num_mec, EmpresaMe_mec, NumMe_mec, CodPesContratante_mec, Pessoas.nome_pes, Pessoas.tipo_pes, Pessoas.cpf_pes ")
                Sql.AppendLine(" FROM ManifestoEletronicoContratante ")
                Sql.AppendLine(" INNER JOIN Pessoas ")
                Sql.AppendLine("    ON cod_pes = ManifestoEletronicoContratante.CodPesContratante_mec ")
                Sql.AppendLine(String.Format(" WHERE EmpresaMe_mec =  {0} ", CodigoEmpresa))
                Sql.AppendLine(String.Format("   AND NumMe_mec = {0} ", NumeroMDF))

                Return mr.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Copies the four contracting-party columns into a fresh Info instance; the person data
        ''' shown by BuscarContratantes is not part of this row and is never saved.
        ''' </summary>
        Public Function PreencherInfo() As ManifestoEletronicoContratanteInfo
            Dim mrinfo As New ManifestoEletronicoContratanteInfo
            Try
                mrinfo.Num_mec = Me.Num_mec
                mrinfo.EmpresaMe_mec = Me.EmpresaMe_mec
                mrinfo.NumMe_mec = Me.NumMe_mec
                mrinfo.CodPesContratante_mec = Me.CodPesContratante_mec
                Return mrinfo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Upsert keyed on Num_mec: insert when no row has that key, otherwise alter it.
        ''' </summary>
        Public Sub Salvar()
            Dim mr As New ManifestoEletronicoContratante
            Dim mrinfo As New ManifestoEletronicoContratanteInfo
            Try
                mrinfo = Me.PreencherInfo
                If Not mr.LoadByPrimaryKey(mrinfo.Num_mec) Then
                    mr.Insert(mrinfo)
                Else
                    mr.Alter(mrinfo)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes the one row whose key is Num_mec, using the Info the DAL loaded; an unknown key
        ''' does nothing.
        ''' </summary>
        Public Sub Excluir()
            Dim mr As New ManifestoEletronicoContratante
            Dim mrinfo As New ManifestoEletronicoContratanteInfo
            Try
                If mr.LoadByPrimaryKey(Me.Num_mec) Then
                    mrinfo = mr.GetInfoData
                    mr.Delete(mrinfo)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Removes all contracting-party rows of the manifest given by EmpresaMe_mec and NumMe_mec
        ''' in one statement.
        ''' </summary>
        Public Sub ExcluirPorChaveDaManifesto()
            Dim mr As New ManifestoEletronicoContratante
            Dim Sql As New System.Text.StringBuilder
            Try
                Sql.AppendLine("DELETE FROM ManifestoEletronicoContratante")
                Sql.AppendLine(" WHERE EmpresaMe_mec = " & Me.EmpresaMe_mec)
                Sql.AppendLine(" AND NumMe_mec = " & Me.NumMe_mec)
                mr.ExecuteSql(Sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' No checks are made: the result always has Sucesso = True.
        ''' </summary>
        Public Function Validar() As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Try
                resultado.Sucesso = True
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same reflection clear as the other classes: the base type's private "_" plus columnName
        ''' field becomes 0 when Int64 and Nothing otherwise.
        ''' </summary>
        Public Overloads Sub SetColumnNullBase(columnName As String)

            Dim fld2 As FieldInfo = Me.GetType.BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

            If fld2.FieldType.Name = "Int64" Then
                fld2.SetValue(Me, CType(Nothing, Int64))
            Else
                fld2.SetValue(Me, Nothing)
            End If

        End Sub

#End Region

#Region "Private Methods"
#End Region
    End Class


End Namespace
