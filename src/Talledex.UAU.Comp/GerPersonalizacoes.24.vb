' Checks values entered for the items of a UnidadePerInfo list field by field: quantity, price
' table code, dates, block/stage, status category, typology, percentages, ideal fraction,
' identifier and custom fields. Some checks are purely textual or numeric, and the rest build SQL
' text and run it through UnidadePer.LoadSqlRecordset, where an empty recordset means the value is
' rejected. Most item-level methods find the target item in the list by matching Empresa_unid,
' Prod_unid and NumPer_unid. Some write the accepted value back into that item. A False result
' means rejection, and only some rejections also append a Portuguese message to msgErro.
Imports System.Collections.Generic
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerPersonalizacoes

    ''' <summary>
    ''' The list must contain an item matching empresa, produto and numPer; otherwise reading a
    ''' member of the FirstOrDefault result throws, and the Catch rethrows it.
    ''' </summary>
    Public Function VerificarQuantidadePersonProd(empresa As String, produto As String, numPer As String, valor As String, ByRef listaPer As List(Of UnidadePerInfo), ByRef msgErro As StringBuilder) As Boolean
        Try
            Dim existeVendidoUnid = listaPer.Where(Function(l) l.Empresa_unid = empresa And l.Prod_unid = produto And l.NumPer_unid = numPer).FirstOrDefault.Vendido_unid
            Dim campoQtdeUnid As String = listaPer.Where(Function(l) l.Empresa_unid = empresa And l.Prod_unid = produto And l.NumPer_unid = numPer).FirstOrDefault.Qtde_unid
            Dim objUnidPer = listaPer.Where(Function(l) l.Empresa_unid = empresa And l.Prod_unid = produto And l.NumPer_unid = numPer).FirstOrDefault


            ' The stored quantity and the trimmed input are compared as strings, so "5" against
            ' "5.0" counts as a change and is refused when Vendido_unid is 1.
            If existeVendidoUnid = 1 And campoQtdeUnid <> Trim(valor) Then
                msgErro.Append(String.Format("- A personalização {0} já foi vendida/alugada, não pode alterar a quantidade ", numPer))
                Return False
            End If

            ' A non-numeric or negative quantity is rejected without a message, while a blank one
            ' is accepted and becomes zero.
            If (Not Trim(valor) = "") Then
                If Not IsNumeric(valor) Then
                    Return False
                Else
                    If ArredN(CDbl(valor), 2) < 0 Then
                        Return False
                    End If
                End If
            Else
                valor = 0
            End If
            ' Writes into the item held by the caller's list, so the new quantity is visible
            ' there; the zero from a blank input is stored as "0".
            objUnidPer.Qtde_unid = valor

            Return True


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the unit's contract type and its Vendido_unid, then requires a non-empty code to exist
    ''' as an active price category for the product and company. The lookup runs before the contract
    ''' checks, so an unknown code returns False with no message even for a restricted contract
    ''' type.
    ''' </summary>
    Public Function VerificarCodigoTabelaDePrecoPersonalizacao(empresa As String, produto As String, numPer As String, valor As String, listaPer As List(Of UnidadePerInfo), ByRef msgErro As StringBuilder) As Boolean

        Dim sql As StringBuilder = New StringBuilder
        Dim RsCategoriaPrecoProd As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim oUnidPer As UnidadePer = New UnidadePer
        Dim tipoContratoUnid As Integer = 0
        Dim objUnidDetalhe As UnidadeDetalhe = New UnidadeDetalhe()
        Dim existeVendidoUnid As Integer

        Try

            valor = Trim(valor)

            ' The key order is company, personalization number, then product.
            objUnidDetalhe.LoadByPrimaryKey(CShort(empresa), CInt(numPer), CInt(produto))

            ' With no detail row, tipoContratoUnid stays 0 and the contract type restriction below
            ' does not apply.
            If objUnidDetalhe.DefaultView.RecordCount > 0 Then
                tipoContratoUnid = objUnidDetalhe.TipoContrato_udt
            End If

            existeVendidoUnid = listaPer.Where(Function(l) l.Empresa_unid = empresa And l.Prod_unid = produto And l.NumPer_unid = numPer).FirstOrDefault.Vendido_unid
            If Not String.IsNullOrEmpty(valor) Then

                With sql
                    .AppendLine("Select CategoriasPrecoProd.NumProd_cpp, Codigo_cpp ")
                    .AppendLine("FROM CategoriasPreco")
                    .AppendLine("INNER JOIN CategoriasPrecoProd")
                    .AppendLine("On CategoriasPreco.Codigo_ctp = CategoriasPrecoProd.Codigo_cpp")
                    .AppendLine(String.Format("WHERE CategoriasPrecoProd.NumProd_cpp = {0}", CInt(produto)))
                    ' Single quotes are doubled so the code stays one SQL string literal.
                    .AppendLine(String.Format("And CategoriasPrecoProd.Codigo_cpp = '{0}'", Replace(valor, "'", "''")))
                    .AppendLine(String.Format("AND CategoriasPrecoProd.Empresa_cpp = {0}", CShort(empresa)))
                    .AppendLine("AND CategoriasPreco.AtInat_ctp = 0")
                End With

                RsCategoriaPrecoProd = oUnidPer.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                If RsCategoriaPrecoProd.EOF Then

                    Return False

                Else

                    ' Contract types 1, 2, 4 and 5 may not have a price table, whatever code was
                    ' found.
                    If tipoContratoUnid = 1 Or tipoContratoUnid = 2 Or tipoContratoUnid = 4 Or tipoContratoUnid = 5 Then
                        msgErro.Append("- Não é permitido inserir tabela de preço em imóveis do tipo Aluguel, Aluguel Garantido, Aluguel Shopping ou Revenda. ")
                        Return False
                    End If

                    If existeVendidoUnid = 10 Then
                        msgErro.Append("- Não é permitido inserir tabela de preço para imóveis com contrato do tipo 0 - Venda e com status 10 - Dação. ")
                        Return False
                    End If

                    valor = RsCategoriaPrecoProd.Fields("Codigo_cpp").Value

                End If

            End If

            Return True

        Catch ex As Exception
            Throw
        Finally
            ' Drops the recordset and data objects on every exit path, including the early
            ' returns.
            RsCategoriaPrecoProd = Nothing
            oUnidPer = Nothing
            objUnidDetalhe = Nothing

        End Try

    End Function

    ''' <summary>
    ''' An empty value is accepted. Otherwise the value must convert with CDate, be exactly 10
    ''' characters after trimming, and fall between 1880 and 2100. For example, "1/1/2020" converts
    ''' but has length 8 and is rejected, while "01/01/2020" passes.
    ''' </summary>
    Public Function VerificarDatasPerson(valor As String) As Boolean
        Try
            If Not String.IsNullOrEmpty(valor) Then
                Dim dataValor As Date

                Try
                    dataValor = CDate(valor).Date
                Catch ex As Exception
                    Return False
                End Try

                If Not Len(Trim(valor)) = 10 Or Not IsDate(valor) Then
                    Return False
                End If

                ' The bounds are parsed from text with the current culture, so "31/12/2100" only
                ' converts under day-first date order.
                If dataValor < CDate("01/01/1880") Or dataValor > CDate("31/12/2100") Then
                    Return False
                End If

                valor = Format(dataValor, "dd/MM/yyyy")

            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A non-empty value must be numeric and must name an existing ObraBlocoEtapa row for the
    ''' company and the work given in obra.
    ''' </summary>
    Public Function VerificarBlocoEtapaPerson(empresa As String, produto As String, obra As String, valor As String) As Boolean

        Dim sql As StringBuilder = New StringBuilder
        Dim Rs As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim oUnidPer As UnidadePer = New UnidadePer

        Try

            valor = Trim(valor)

            If Not String.IsNullOrEmpty(valor) Then
                If Not IsNumeric(valor) Then
                    Return False
                End If
                With sql
                    .AppendLine("SELECT * FROM ObraBlocoEtapa")
                    .AppendLine(String.Format("WHERE Empresa_obe = {0}", CShort(empresa)))
                    .AppendLine(String.Format("AND Obra_obe = '{0}'", Replace(obra, "'", "''")))
                    ' The value goes into the SQL unquoted, so it relies on the IsNumeric check
                    ' above.
                    .AppendLine(String.Format("AND Num_obe = {0}", valor))
                End With

                Rs = oUnidPer.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                If Rs.EOF Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The category must be active and tied to the same Vendido_unid value as the unit. For
    ''' example, a unit with Vendido_unid 1 accepts only categories whose StatusVendidoUnid_csup is
    ''' 1.
    ''' </summary>
    Public Function VerificarCategoriaStatusPerson(empresa As String, produto As String, numPer As String, valor As String, lista As List(Of UnidadePerInfo)) As Boolean
        Dim sql As StringBuilder = New StringBuilder
        Dim Rs As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim oUnidPer As UnidadePer = New UnidadePer

        Try
            ' Read before the empty check, so a matching list item is required even when valor is
            ' blank.
            Dim existeVendidoUnid = lista.Where(Function(l) l.Empresa_unid = empresa And l.Prod_unid = produto And l.NumPer_unid = numPer).FirstOrDefault.Vendido_unid
            valor = Trim(valor)

            If Not String.IsNullOrEmpty(valor) Then
                If IsNumeric(valor) Then

                    With sql
                        .AppendLine("SELECT CategoriaStatusUnidadePer.Num_csup, CategoriaStatusUnidadePer.Desc_csup")
                        .AppendLine("FROM   CategoriaStatusUnidadePer")
                        .AppendLine("WHERE  CategoriaStatusUnidadePer.AtInat_csup = 0")
                        .AppendLine(String.Format("AND CategoriaStatusUnidadePer.StatusVendidoUnid_csup = {0}", existeVendidoUnid))
                        .AppendLine(String.Format("AND CategoriaStatusUnidadePer.Num_csup = '{0}'", valor))
                    End With

                    Rs = oUnidPer.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                    If Rs.EOF Then
                        Return False
                    End If

                Else
                    Return False
                End If


            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A non-empty code must exist as an active TipologiaProducao row, and a blank code is accepted
    ''' without a query.
    ''' </summary>
    Public Function VerificarTipologiaPerson(valor As String) As Boolean
        Dim sql As StringBuilder = New StringBuilder
        Dim Rs As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim oUnidPer As UnidadePer = New UnidadePer

        Try

            valor = Trim(valor)

            If Not String.IsNullOrEmpty(valor) Then
                With sql
                    .AppendLine("SELECT * FROM TipologiaProducao")
                    .AppendLine("WHERE AtInat_tipprod = 0 ")
                    .AppendLine(String.Format("AND Codigo_tipprod = '{0}'", Replace(valor, "'", "''")))
                End With

                Rs = oUnidPer.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                If Rs.EOF Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Only an upper bound applies: "99.99" passes, "100" fails, and a negative number is not
    ''' rejected here.
    ''' </summary>
    Public Function VerificarPercentualComissaoPerson(valor As String) As Boolean
        Try

            valor = Trim(valor)

            If Not String.IsNullOrEmpty(valor) Then
                If Not IsNumeric(valor) OrElse CDbl(valor) >= 100 Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' valor is ByRef and may be replaced with "100". A blank value is left blank unless a price
    ''' table is given.
    ''' </summary>
    Private Function VerificarPercentualCatPerson(empresa As String, produto As String, numPer As String, ByRef valor As String, tabPreco As String) As Boolean
        Try
            'Não obrigar o preenchimento do tipo de percentual 
            Dim TipoContrato_udt As Integer

            valor = Trim(valor)
            'Alimentando TipoContrato_udt 
            TipoContrato_udt = ConsultarTipoContratoUnidade(CShort(empresa), CInt(produto), CInt(numPer))

            If Not String.IsNullOrEmpty(valor) Then
                If Not IsNumeric(valor) Then
                    Return False
                Else
                    ' For other contract types, a value from 1 to 999 needs a price table. For
                    ' example, with tabPreco empty, "50" is rejected, while "0" or "1000" is
                    ' accepted unchanged.
                    If Not (TipoContrato_udt = 1 Or TipoContrato_udt = 2 Or TipoContrato_udt = 4 Or TipoContrato_udt = 5) Then
                        If CDbl(valor) >= 1 AndAlso CDbl(valor) <= 999 AndAlso String.IsNullOrEmpty(tabPreco) Then
                            Return False
                        Else
                            Return True
                        End If
                    Else
                        ' For contract types 1, 2, 4 and 5, any numeric input is forced to "100".
                        valor = "100"
                    End If
                End If
            Else
                If Not String.IsNullOrEmpty(tabPreco) Then
                    valor = "100"
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When no item matches, nothing changes and no error is raised.
    ''' </summary>
    Public Sub AtualizarListaIdentificadorPerson(ByRef listaPer As List(Of UnidadePerInfo), empresa As String, produto As String, numPer As String, valor As String)
        Try
            ' The item is held as Object, so the property assignment below is resolved at run
            ' time.
            Dim objUnidPer As Object = listaPer.FirstOrDefault(Function(l) l.Empresa_unid = empresa And l.Prod_unid = produto And l.NumPer_unid = numPer)
            If (objUnidPer IsNot Nothing) Then objUnidPer.Identificador_unid = valor

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' FracaoIdeal_unid holds a percentage and FracaoIdealDecimal_unid holds the same fraction
    ''' divided by 100. Setting either one recomputes the other, so entering "25" as
    ''' FracaoIdeal_unid stores 25 and 0.25.
    ''' </summary>
    Public Function AtualizarFracaoIdealPerson(ByRef listaPer As List(Of UnidadePerInfo), empresa As String, produto As String, numPer As String, valor As String, tipoCampo As String) As Boolean

        ' The lookup runs outside the Try, and a missing item only fails when a property is
        ' assigned.
        Dim objUnidPer = listaPer.Where(Function(l) l.Empresa_unid = empresa And l.Prod_unid = produto And l.NumPer_unid = numPer).FirstOrDefault

        Try
            If Not (Trim(valor) = "") Then
                If Not (String.IsNullOrEmpty(valor)) And IsNumeric(valor) Then
                    If CDbl(valor) >= 0 Then
                        ' Any other tipoCampo returns True without touching the item.
                        If (tipoCampo.Equals("FracaoIdeal_unid") OrElse tipoCampo.Equals("FracaoIdealDecimal_unid")) Then
                            If (tipoCampo = "FracaoIdeal_unid") Then
                                objUnidPer.FracaoIdeal_unid = Double.Parse(valor)
                                objUnidPer.FracaoIdealDecimal_unid = (Double.Parse(valor)) / 100
                            ElseIf (tipoCampo = "FracaoIdealDecimal_unid") Then
                                objUnidPer.FracaoIdealDecimal_unid = Double.Parse(valor)
                                objUnidPer.FracaoIdeal_unid = (Double.Parse(valor)) * 100
                            End If
                        End If
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            ElseIf Not String.IsNullOrEmpty(valor) Then
                Return False
            Else
                objUnidPer.FracaoIdeal_unid = 0
                objUnidPer.FracaoIdealDecimal_unid = 0
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True or False as Object. An empty valor is accepted without any query.
    ''' </summary>
    Public Function ValidarCamposPersonalizados(empresa As String, produto As String, campo As String, valor As String)
        Dim sql As StringBuilder = New StringBuilder
        Dim Rs As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim oUnidPer As UnidadePer = New UnidadePer

        Try

            If Not String.IsNullOrEmpty(valor) Then
                With sql
                    .AppendLine(" SELECT * FROM CampoPer")
                    .AppendLine(String.Format(" WHERE Empresa_cper = {0}", CShort(empresa)))
                    .AppendLine(String.Format("  AND NumProd_cper = {0}", CInt(produto)))
                    ' campo must equal the field's trimmed description and column name joined by "
                    ' | ". For example, description "Cor" and column "Campo1" are addressed as
                    ' "Cor | Campo1".
                    .AppendLine(String.Format("  AND ISNULL(RTRIM(Desc_cper), '') + ' | ' + ISNULL(RTRIM(Campo_cper), '') = '{0}'", Replace(campo, "'", "''")))
                End With

                Rs = oUnidPer.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                If Rs.EOF Then
                    Return False
                End If

                'Validar tamanho
                If valor.Length > Rs.Fields("Tamanho_cper").Value Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
