' Converts quantities or prices between units of measure by building SQL scalar subqueries against
' the ConversaoUnid table and, for a given insumo, the ConversaoUnidEspecifica table; it also
' maintains that insumo-specific table. Converter is the entry point: identical units pass the
' value through, an insumo-specific conversion is tried first, and the generic table is the
' fallback. Each path asks the database for the converted value and for a conversion back, and
' rejects the result when the value that comes back differs from the original at the requested
' decimal places. The maintenance methods write each unit pair in both directions with reciprocal
' factors, inside the thread's TransactionMgr transaction. ConverterUnidade wraps Converter for
' ConversaoUnidade structures, singly or in a list.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
''' <summary>
''' ComClass exposes the public members to COM clients, which create the object through the
''' parameterless constructor below.
''' </summary>
<ComClass()>
Public Class GerConversaoUnid

    ''' <summary>
    ''' COM creation needs a public constructor with no parameters, so this one must stay.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region "Conversao de unidade"

    ''' <summary>
    ''' Returns True when decValorConv holds a usable value and False with a reason in strMsgRet.
    ''' bytTipo 0 multiplies by the stored factor and 1 divides by it. Example: decValor 10, tipo 0,
    ''' factor 2.5 gives 25. If the reverse row holds 0.4, the value going back is 25 * 0.4 = 10,
    ''' which matches the original and is accepted. Exceptions are rethrown to the caller.
    ''' </summary>
    Public Function Converter(ByVal bytTipo As Byte, ByVal decValor As Object, ByRef decValorConv As Object, ByVal strUnidade As String, ByVal strUnidConv As String, Optional ByVal intQtdeFormat As Integer = 0, Optional ByVal blnValidacao As Boolean = False, Optional ByVal blnValidarVolta As Boolean = True, Optional ByRef strMsgRet As String = "", Optional ByVal insumo As String = "") As Boolean

        Dim retorno As Boolean = False

        Try
            ' Normalises the incoming Object to a Double once, so the later CDec and FormatNumber
            ' calls all see the same numeric value.
            decValor = MetodosGerais.Dbl(decValor)

            ' The comparison ignores case and surrounding spaces, so "kg " and "KG" count as the
            ' same unit and the value is returned unchanged without a database call.
            If strUnidade.Trim.ToUpper() = strUnidConv.Trim.ToUpper() Then
                decValorConv = MetodosGerais.Dbl(decValor)
                Return True
            End If

            ' Loads Unidade rows whose Cod_Un equals both the origin code and the destination
            ' code. The TearOff adds a second condition on the same column, joined with AND. Any
            ' row found is treated as equivalent units, and the value passes through unchanged.
            Dim _objUni = New UAU.Repositorio.Unidade
            _objUni.Where.Cod_Un.Value = strUnidade.Trim.ToUpper
            With _objUni.Where.TearOff.Cod_Un
                .Conjuction = WhereParameter.Conj.AND_
                .[Operator] = WhereParameter.Operand.Equal
                .Value = strUnidConv.Trim.ToUpper
            End With
            _objUni.Query.Load("AND")
            If _objUni.RowCount > 0 Then
                decValorConv = MetodosGerais.Dbl(decValor)
                Return True
            End If

            ' The insumo-specific table is consulted only when an insumo is given. A failure there
            ' leaves its message in strMsgRet, and the generic lookup below replaces that message
            ' only if it also fails.
            If insumo <> "" Then
                retorno = ConverterUnidadeInsumoEspecifico(bytTipo, decValor, decValorConv, strUnidade, strUnidConv, insumo, intQtdeFormat, blnValidacao, blnValidarVolta, strMsgRet).Sucesso
            End If


            If retorno = False Then
                Dim objCnvUnid As New UAU.Repositorio.ConversaoUnid


                Dim strSQLConvert As String = ""
                Dim strSQLConvertVolta As String = ""

                ' The outer query filters on the exact, untrimmed unit pair. The converted values
                ' themselves come from the subqueries added as result columns.
                objCnvUnid.Where.UnidPL_cu.Value = strUnidade
                objCnvUnid.Where.UnidConvertida_cu.Value = strUnidConv

                ' Fills both SQL fragments through ByRef: one converts the value and the other
                ' converts it back.
                RetornaStringSQLQtdePrecoConversao(bytTipo, CDec(decValor), strSQLConvert, strSQLConvertVolta, strUnidade, strUnidConv, intQtdeFormat)

                objCnvUnid.Query.AddResultColumn(strSQLConvert, "QtdePrecoConv")
                objCnvUnid.Query.AddResultColumn(strSQLConvertVolta, "QtdePrecoVolta")
                objCnvUnid.Query.Load("AND")

                If objCnvUnid.RowCount > 0 Then

                    ' The round-trip check compares the original, rounded to intQtdeFormat places,
                    ' with the value sent back, which SQL has already cast to the same scale. A
                    ' factor with too many decimals can make these differ, for example 1/3 stored
                    ' as 0.333.
                    If blnValidarVolta AndAlso MetodosGerais.Dbl(FormatNumber(MetodosGerais.Dbl(decValor), intQtdeFormat)) <> MetodosGerais.Dbl(objCnvUnid.DefaultView.Fields("QtdePrecoVolta").Value) Then
                        strMsgRet = "Não foi possivel realizar a conversão de unidade do item. " & vbCrLf & "A volta da conversão resultou em uma quantidade diferente da quantidade original. Diminua as casas decimais do fator de conversão." & vbCrLf & "Unidade de origem : " & strUnidade & vbCrLf & "Unidade de destino : " & strUnidConv & vbCrLf
                        strMsgRet = strMsgRet & "Qtde. a ser convertida : " & decValor & vbCrLf
                        strMsgRet = strMsgRet & "Volta da conversão da unidade : " & objCnvUnid.DefaultView.Fields("QtdePrecoVolta").Value & vbCrLf
                        Return False
                    End If

                    ' A zero result, for example from a zero factor, is not used as the converted
                    ' value. blnValidacao chooses between reporting 0 and keeping the original
                    ' value.
                    If MetodosGerais.Dbl(objCnvUnid.DefaultView.Fields("QtdePrecoConv").Value) <> 0 Then
                        decValorConv = MetodosGerais.Dbl(objCnvUnid.DefaultView.Fields("QtdePrecoConv").Value)
                    Else
                        If blnValidacao Then
                            decValorConv = 0
                        Else
                            decValorConv = MetodosGerais.Dbl(decValor)
                        End If

                    End If

                    Return True
                Else
                    strMsgRet = "Não existe conversão da unidade de origem [" & strUnidade & "] para a unidade de destino [" & strUnidConv & "]."
                    Return False
                End If
            Else
                Return retorno
            End If

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds two SQL scalar subqueries as strings and returns them through the ByRef parameters.
    ''' These are the converted value and the value converted back through the reverse row
    ''' (destination to origin), using the same operator. Only tipo 0 and 1 select an operator; any
    ''' other value leaves the operator text empty.
    ''' </summary>
    Private Sub RetornaStringSQLQtdePrecoConversao(ByVal bytTipoConv As Byte,
                                                   ByVal decQtdePreco As Decimal,
                                                   ByRef strSQLQtdePrecConv As String,
                                                   ByRef strSQLVoltaQtdePrecoConv As String,
                                                   ByVal strUnidPlCu As String,
                                                   ByVal stUnidConvertidaCu As String,
                                                   ByVal intQtdeFormat As Integer)

        Dim strTipoCalculo As String = ""

        Try
            Select Case bytTipoConv
                Case 0 ' MULTIPLICACAO
                    strTipoCalculo = " * "
                Case 1 ' DIVIDOR
                    strTipoCalculo = " / "
            End Select

            ' Doubling single quotes keeps a unit code containing an apostrophe inside its SQL
            ' string literal.
            strUnidPlCu = Replace(strUnidPlCu, "'", "''")
            stUnidConvertidaCu = Replace(stUnidConvertidaCu, "'", "''")

            ' Str$ writes the Decimal with a period as decimal separator whatever the current
            ' culture, which the SQL literal needs. COALESCE falls back to the original value when
            ' Fator_cu is NULL, because a product or quotient with NULL is NULL.
            strSQLQtdePrecConv = " ( /* Convertendo*/ " &
                         "         SELECT DISTINCT " &
                         "               COALESCE(CASE" &
                         "                    WHEN [UnidPL_cu]='" & strUnidPlCu & "'" &
                         "                  THEN (" & Str$(decQtdePreco) & strTipoCalculo & " ([Fator_cu]))" &
                         "               END," & Str$(decQtdePreco) & ")" &
                         "           FROM ConversaoUnid" &
                         "          WHERE (((ConversaoUnid.UnidPL_cu)='" & strUnidPlCu & "')" &
                         "             AND ((ConversaoUnid.UnidConvertida_cu)= '" & stUnidConvertidaCu & "')))"


            ' The forward subquery is embedded and cast to NUMERIC(27, 13) before the reverse
            ' factor is applied. The final cast to NUMERIC(30, intQtdeFormat) rounds the result to
            ' the same number of places the caller uses when formatting the original. Example: 10
            ' * 2.5 = 25, then 25 * 0.4 = 10.
            strSQLVoltaQtdePrecoConv = "       CAST((/* Voltando a conversão */" &
                        "         SELECT DISTINCT " &
                        "               COALESCE(CASE" &
                        "                    WHEN [UnidPL_cu]='" & stUnidConvertidaCu & "'" &
                        "                  THEN CAST(" & strSQLQtdePrecConv & " AS NUMERIC(27, 13)) " & strTipoCalculo & " ([Fator_cu])" &
                        "               END, " & Str$(decQtdePreco) & ")" &
                        "           FROM ConversaoUnid" &
                        "          WHERE (((ConversaoUnid.UnidPL_cu)='" & stUnidConvertidaCu & "')" &
                        "             AND ((ConversaoUnid.UnidConvertida_cu)= '" & strUnidPlCu & "'))) AS NUMERIC(30, " & intQtdeFormat & "))"

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Responsável por converter a quantidade de acordo com a unidade inserida pelo usuário.
    ''' </summary>
    Public Function ConverterUnidadeInsumoEspecifico(ByVal tipo As Byte,
                                                     ByVal decValor As Object,
                                                     ByRef decValorConv As Object,
                                                     ByVal codUnidade As String,
                                                     ByVal codUnidConv As String,
                                                     ByVal insumo As String,
                                                     Optional ByVal intQtdeFormat As Integer = 0,
                                                     Optional ByVal blnValidacao As Boolean = False,
                                                     Optional ByVal blnValidarVolta As Boolean = True,
                                                     Optional ByRef strMsgRet As String = "") As ResultadoExecucao

        ' Same flow as the generic path in Converter, but against ConversaoUnidEspecifica, with
        ' Decimal conversions instead of Double. Success and failure travel in
        ' ResultadoExecucao.Sucesso, with details in strMsgRet.
        Dim objCnvUnid As New UAU.Repositorio.ConversaoUnidEspecifica
        Dim strSQLConvert As String = ""
        Dim strSQLConvertVolta As String = ""
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True
            With objCnvUnid
                ' The outer filter holds only the unit pair and not the insumo, so a row here
                ' shows only that some insumo has this pair. The insumo restriction is applied
                ' inside the two subqueries.
                .Where.UnidOrigem_cue.Value = codUnidade
                .Where.UnidConvertida_cue.Value = codUnidConv

                ' The reverse SQL is built from the raw unit and insumo values. It performs its
                ' own quote escaping and calls RetornarSqlValorConv internally.
                strSQLConvertVolta = RetornarVoltaSqlValorConvertido(tipo, CDec(decValor), codUnidade, codUnidConv, insumo, intQtdeFormat)
                strSQLConvert = RetornarSqlValorConv(tipo, CDec(decValor), codUnidade, codUnidConv, insumo)
                .Query.AddResultColumn(strSQLConvert, "QtdePrecoConv")
                .Query.AddResultColumn(strSQLConvertVolta, "QtdePrecoVolta")
                .Query.Load("AND")

                If objCnvUnid.RowCount > 0 Then

                    ' The value sent back is rounded in SQL to intQtdeFormat places. It is
                    ' compared with the original formatted to the same places, and a mismatch
                    ' stops the conversion, asking the user to reduce the factor's decimals.
                    If blnValidarVolta AndAlso (MetodosGerais.Dec(FormatNumber(MetodosGerais.Dec(decValor), intQtdeFormat)) <> MetodosGerais.Dec(objCnvUnid.DefaultView.Fields("QtdePrecoVolta").Value)) Then
                        strMsgRet = "Não foi possivel realizar a conversão de unidade do item. " & vbCrLf & "A volta da conversão resultou em uma quantidade diferente da quantidade original. Diminua as casas decimais do fator de conversão do insumo específico." & vbCrLf & "Insumo : " & insumo & vbCrLf & "Unidade de origem : " & codUnidade & vbCrLf & "Unidade de destino : " & codUnidConv & vbCrLf
                        strMsgRet = strMsgRet & "Qtde. a ser convertida : " & decValor & vbCrLf
                        strMsgRet = strMsgRet & "Volta da conversão da unidade : " & objCnvUnid.DefaultView.Fields("QtdePrecoVolta").Value & vbCrLf
                        resultado.Sucesso = False
                        Return resultado
                    End If

                    ' A zero converted value is replaced by 0 or by the original value, depending
                    ' on blnValidacao, as in Converter.
                    If MetodosGerais.Dec(objCnvUnid.DefaultView.Fields("QtdePrecoConv").Value) <> 0 Then
                        decValorConv = MetodosGerais.Dec(objCnvUnid.DefaultView.Fields("QtdePrecoConv").Value)
                    Else
                        If blnValidacao Then
                            decValorConv = 0
                        Else
                            decValorConv = MetodosGerais.Dec(decValor)
                        End If
                    End If
                Else
                    strMsgRet = "No cadastro de conversão de unidade específica não existe conversão da unidade de origem [" & codUnidade & "] para a unidade de destino [" & codUnidConv & "]."

                    resultado.Sucesso = False
                    Return resultado
                End If
            End With
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the forward subquery for the specific table. Argument {1} is the value already
    ''' joined with its operator, so the THEN branch reads, for example, "10 * ([Fator_cue])". A
    ''' NULL factor falls back to the original value through COALESCE.
    ''' </summary>
    Private Function RetornarSqlValorConv(
        ByVal bytTipoConversao As Byte,
        ByVal decQtdePreco As Decimal,
        ByVal unidPl_Cue As String,
        ByVal unidConvertida_Cue As String,
        ByVal insumo As String) As String
        Dim strSql As New StringBuilder
        Dim strTipoCalculo As String = ""

        Try
            Select Case bytTipoConversao
                Case 0 ' MULTIPLICACAO
                    strTipoCalculo = " * "
                Case 1 ' DIVIDOR
                    strTipoCalculo = " / "
            End Select

            ' Escapes quotes locally. Callers must therefore pass unescaped values, or the quotes
            ' would be doubled twice.
            unidPl_Cue = Replace(unidPl_Cue, "'", "''")
            unidConvertida_Cue = Replace(unidConvertida_Cue, "'", "''")
            insumo = Replace(insumo, "'", "''")

            strSql.AppendFormat(String.Format(" ( /* Convertendo*/
                                 Select DISTINCT
                                       COALESCE(CASE 
                                          WHEN [UnidOrigem_cue]='{0}'
                                            THEN ({1} ([Fator_cue])) 
                                       END, {2})
                                 From ConversaoUnidEspecifica 
                                 Where (((ConversaoUnidEspecifica.UnidOrigem_cue) ='{3}')
                                 AND ((ConversaoUnidEspecifica.UnidConvertida_cue) = '{4}')
                                 AND ((ConversaoUnidEspecifica.CodIns_cue) = '{5}')))", unidPl_Cue, Str$(decQtdePreco) & strTipoCalculo, Str$(decQtdePreco), unidPl_Cue, unidConvertida_Cue, insumo))

            Return strSql.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Wraps the forward subquery in a reverse lookup (destination to origin, same insumo), casts
    ''' the forward value to NUMERIC(30, 18), applies the same operator with the reverse factor, and
    ''' rounds the result to intQtdeFormat places. Example: 10 / 4 = 2.5, then 2.5 / 0.25 = 10.
    ''' </summary>
    Private Function RetornarVoltaSqlValorConvertido(
        ByVal bytTipoConversao As Byte,
        ByVal decQtdePreco As Decimal,
        ByVal unidPl_Cue As String,
        ByVal unidConvertida_Cue As String,
        ByVal insumo As String,
        ByVal intQtdeFormat As Integer) As String
        Dim strSql As New StringBuilder
        Dim strTipoCalculo As String = ""

        Try
            Select Case bytTipoConversao
                Case 0 ' MULTIPLICACAO
                    strTipoCalculo = " * "
                Case 1 ' DIVIDOR
                    strTipoCalculo = " / "
            End Select

            ' The units and insumo are escaped inline instead of being reassigned. The raw values
            ' also go to RetornarSqlValorConv, which escapes them itself, and reassigning would
            ' double the quotes.
            strSql.AppendFormat(String.Format("CAST((/* Voltando a conversão */
                                Select DISTINCT
                                    COALESCE(Case 
                                        When [UnidOrigem_cue]='{0}'
                                        THEN CAST({1} AS NUMERIC(30, 18)){2} ([Fator_cue])
                                    END, {3})
                                From ConversaoUnidEspecifica 
                                Where (((ConversaoUnidEspecifica.UnidOrigem_cue) ='{4}')
                                AND ((ConversaoUnidEspecifica.UnidConvertida_cue) = '{5}')
                                AND ((ConversaoUnidEspecifica.CodIns_cue) = '{6}'))) AS NUMERIC(30, {7}))", Replace(unidConvertida_Cue, "'", "''"), RetornarSqlValorConv(bytTipoConversao, decQtdePreco, unidPl_Cue, unidConvertida_Cue, insumo),
                                         strTipoCalculo, Str$(decQtdePreco), Replace(unidConvertida_Cue, "'", "''"), Replace(unidPl_Cue, "'", "''"), Replace(insumo, "'", "''"), intQtdeFormat))

            Return strSql.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks one unit entry before it is registered for an insumo. The origin unit must not
    ''' already exist for that insumo. When the insumo has no rows yet, at least two units must be
    ''' selected, because the first row always needs a partner unit. Sucesso is set True only after
    ''' both checks pass; otherwise the message explains the failure.
    ''' </summary>
    Private Function ValidarCadastroConversaoUnidadeEspecifica(ByVal insumo As String, ByVal unidadeOrigem As String, ByVal qtdeUnidadeSelParaCadastro As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim conversaoUnid As New UAU.Repositorio.ConversaoUnidEspecifica

        Try
            conversaoUnid = ConsultarConvUnidEspecificaPorUnidOrigem(insumo, unidadeOrigem)
            If conversaoUnid.RowCount > 0 Then
                resultado.Mensagem = "A unidade [" & unidadeOrigem & "] já foi inserida."
                Return resultado
            End If

            ' qtdeUnidadeSelParaCadastro is the size of the whole batch passed to
            ' InserirCadastroConversaoUnidadeEspecifica, counting entries for every insumo.
            If ConsultarUnidadeOrigConvUnidEspecificaInsumo(insumo).RowCount = 0 And qtdeUnidadeSelParaCadastro < 2 Then
                resultado.Mensagem = "A tabela de conversão ainda não possui registros. Para iniciar a tabela são necessários pelo menos duas unidades." & vbNewLine & "Por favor, selecione As duas unidades desejadas."
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Registers new units for insumos from a late-bound array of entries exposing CodIns_cue,
    ''' UnidOrigem_cue and QuemCad_cue. Each new unit is written paired with every unit the insumo
    ''' already has, in both directions, and no factor is set here. Example: an insumo with KG and
    ''' G, plus a new CX, gets CX→KG, KG→CX, CX→G and G→CX. Entries that fail validation add to the
    ''' returned message but do not stop the batch, and Sucesso is True at the end.
    ''' </summary>
    Public Function InserirCadastroConversaoUnidadeEspecifica(ByVal infoConvUnidEsp) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim conversaoUnidEspecifica As New ConversaoUnidEspecifica
        Dim unidInfo As ConversaoUnidEspecificaInfo
        Dim i As Integer = 0
        Dim unidadeOrigemInserida As String
        Dim mensagemAlerta As String = String.Empty

        Dim TranMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            If Not IsNothing(infoConvUnidEsp) Then
                ' GetUpperBound(0) is the last index, so the loop runs while i is at most that
                ' value, and the batch size is that value plus one.
                Dim tamanho As Integer = CInt(infoConvUnidEsp.GetUpperBound(0))
                Do While i <= tamanho
                    resultado = ValidarCadastroConversaoUnidadeEspecifica(infoConvUnidEsp(i).CodIns_cue, infoConvUnidEsp(i).UnidOrigem_cue, infoConvUnidEsp.GetUpperBound(0) + 1)
                    If resultado.Sucesso Then
                        ' Each entry that passes validation gets its own transaction, committed
                        ' before the next entry. An exception rolls back only the transaction that
                        ' is open.
                        TranMgr.BeginTransaction()
                        ' Returns each existing origin unit of the insumo once, because that query
                        ' groups by UnidOrigem_cue. These are the units the new one must be paired
                        ' with.
                        conversaoUnidEspecifica = ConsultarUnidadeOrigConvUnidEspecificaInsumo(CStr(infoConvUnidEsp(i).CodIns_cue))
                        If conversaoUnidEspecifica.RowCount > 0 Then
                            Do While Not conversaoUnidEspecifica.DefaultView.EOF
                                unidInfo = New ConversaoUnidEspecificaInfo
                                unidInfo.UnidOrigem_cue = infoConvUnidEsp(i).UnidOrigem_cue
                                unidInfo.UnidConvertida_cue = conversaoUnidEspecifica.UnidOrigem_cue
                                unidInfo.CodIns_cue = infoConvUnidEsp(i).CodIns_cue
                                unidInfo.QuemCad_cue = infoConvUnidEsp(i).QuemCad_cue
                                GravarConversaoUnidEspecifica(unidInfo)

                                unidInfo = New ConversaoUnidEspecificaInfo
                                unidInfo.UnidOrigem_cue = conversaoUnidEspecifica.UnidOrigem_cue
                                unidInfo.UnidConvertida_cue = infoConvUnidEsp(i).UnidOrigem_cue
                                unidInfo.CodIns_cue = infoConvUnidEsp(i).CodIns_cue
                                unidInfo.QuemCad_cue = infoConvUnidEsp(i).QuemCad_cue
                                GravarConversaoUnidEspecifica(unidInfo)
                                conversaoUnidEspecifica.MoveNext()
                            Loop
                        Else
                            ' An insumo with no rows can only be started by a pair. The next entry
                            ' is used as partner only if it belongs to the same insumo, so entries
                            ' for one insumo must be adjacent in the array. Example: [KG, G] for
                            ' an empty insumo writes KG→G and G→KG.
                            If i < tamanho AndAlso CStr(infoConvUnidEsp(i + 1).CodIns_cue) = CStr(infoConvUnidEsp(i).CodIns_cue) Then
                            unidadeOrigemInserida = infoConvUnidEsp(i).UnidOrigem_cue
                            ' Advancing i here consumes the partner entry, so it is not validated
                            ' or processed again. The i += 1 at the end of the loop then moves
                            ' past it.
                            i += 1

                            unidInfo = New ConversaoUnidEspecificaInfo
                            unidInfo.UnidOrigem_cue = unidadeOrigemInserida
                            unidInfo.UnidConvertida_cue = infoConvUnidEsp(i).UnidOrigem_cue
                            unidInfo.CodIns_cue = infoConvUnidEsp(i).CodIns_cue
                            unidInfo.QuemCad_cue = infoConvUnidEsp(i).QuemCad_cue
                            GravarConversaoUnidEspecifica(unidInfo)

                            unidInfo = New ConversaoUnidEspecificaInfo
                            unidInfo.UnidOrigem_cue = infoConvUnidEsp(i).UnidOrigem_cue
                            unidInfo.UnidConvertida_cue = unidadeOrigemInserida
                            unidInfo.CodIns_cue = infoConvUnidEsp(i).CodIns_cue
                            unidInfo.QuemCad_cue = infoConvUnidEsp(i).QuemCad_cue
                            GravarConversaoUnidEspecifica(unidInfo)
                            Else
                                mensagemAlerta &= "A tabela de conversão ainda não possui registros. Para iniciar a tabela são necessários pelo menos duas unidades." & vbNewLine & "Por favor, selecione As duas unidades desejadas." & vbNewLine & vbNewLine
                            End If
                        End If

                        TranMgr.CommitTransaction()
                    Else
                        mensagemAlerta &= resultado.Mensagem & vbNewLine & vbNewLine
                    End If
                    i += 1
                Loop
            End If

            ' Per-entry validation messages are cleared from the last result. Only the accumulated
            ' alerts are returned, as one trimmed message.
            resultado.LimparMensagem()

            If mensagemAlerta.Trim <> "" Then
                resultado.Mensagem = mensagemAlerta.Trim
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            TranMgr.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets the factor for origin→destination and stores the reciprocal on the reverse row, keeping
    ''' the table symmetric. Example: KG→G with 1000 stores 0.001 for G→KG. A factor of 0 clears
    ''' both to NULL, which also avoids dividing by zero. If the forward row does not exist, nothing
    ''' is written and Sucesso is still True.
    ''' </summary>
    Public Function AtualizarConversaoUnidadeEspecifica(ByVal insumo As String, ByVal unidadeOrigem As String, ByVal unidadeConv As String, ByVal fatorConv As Double) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim conversaoUnidEspecifica As New ConversaoUnidEspecifica
        Dim uniEspInfo As New ConversaoUnidEspecificaInfo
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            conversaoUnidEspecifica = ConsultarConversaoUnidEspecificaPorChave(insumo, unidadeOrigem, unidadeConv)
            If conversaoUnidEspecifica.RowCount > 0 Then
                trans.BeginTransaction()
                uniEspInfo = conversaoUnidEspecifica.GetInfoData
                If fatorConv = 0 Then
                    uniEspInfo.SetColumnNull(ConversaoUnidEspecificaMetadata.ColumnNames.Fator_cue)
                Else
                    uniEspInfo.Fator_cue = fatorConv
                End If
                GravarConversaoUnidEspecifica(uniEspInfo)

                ' The reverse row is updated only if it exists. Both writes happen in the same
                ' transaction, so a failure in either rolls back both.
                conversaoUnidEspecifica = ConsultarConversaoUnidEspecificaPorChave(insumo, unidadeConv, unidadeOrigem)
                If conversaoUnidEspecifica.RowCount > 0 Then
                    uniEspInfo = conversaoUnidEspecifica.GetInfoData
                    If fatorConv = 0 Then
                        uniEspInfo.SetColumnNull(ConversaoUnidEspecificaMetadata.ColumnNames.Fator_cue)
                    Else
                        uniEspInfo.Fator_cue = 1 / fatorConv
                    End If
                    GravarConversaoUnidEspecifica(uniEspInfo)
                End If
                trans.CommitTransaction()
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes a unit from an insumo's table by deleting every row where it appears as origin or as
    ''' destination. This removes both directions of each pair.
    ''' </summary>
    Public Function ExcluirConversaoUnidadeEspecifica(ByVal insumo As String, ByVal unidadeOrigem As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim conversaoUnidEspecifica As New ConversaoUnidEspecifica

        Try
            With conversaoUnidEspecifica
                .Where.CodIns_cue.Value = insumo
                ' The opening parenthesis sits inside the column text and CloseParenthesis ends
                ' the group. The filter is therefore CodIns_cue = insumo AND (origin = unit OR
                ' destination = unit). Without the grouping, the OR would match the unit in other
                ' insumos.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(UnidOrigem_cue ", System.Data.SqlDbType.VarChar, WhereParameter.Operand.Equal, unidadeOrigem)
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "UnidConvertida_cue ", System.Data.SqlDbType.VarChar, WhereParameter.Operand.Equal, unidadeOrigem)
                .Query.CloseParenthesis()
                .Query.DeleteFromQuery("AND")
            End With

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upserts one row by its key (insumo, origin, destination): it alters the row when the lookup
    ''' finds it and inserts it otherwise. Callers use this to write both directions of a pair.
    ''' </summary>
    Public Function GravarConversaoUnidEspecifica(ByVal Info As UAU.Repositorio.ConversaoUnidEspecificaInfo) As ResultadoExecucao
        Dim lista As New ListaPrecoReferencia
        Dim resultado As New ResultadoExecucao
        Dim uniEspecifica As New ConversaoUnidEspecifica
        Try
            resultado.Sucesso = False
            uniEspecifica = ConsultarConversaoUnidEspecificaPorChave(Info.CodIns_cue, Info.UnidOrigem_cue, Info.UnidConvertida_cue)
            If uniEspecifica.RowCount > 0 Then
                uniEspecifica.Alter(Info)
            Else
                uniEspecifica.Insert(Info)
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Loads only the UnidOrigem_cue column for the insumo, grouped so each unit appears once.
    ''' </summary>
    Public Function ConsultarUnidadeOrigConvUnidEspecificaInsumo(ByVal insumo As String) As UAU.Repositorio.ConversaoUnidEspecifica
        Dim conversaoUnidEspe As New ConversaoUnidEspecifica
        Try
            With conversaoUnidEspe
                .Query.AddResultColumn(ConversaoUnidEspecificaMetadata.ColumnNames.UnidOrigem_cue)
                .Where.CodIns_cue.Value = insumo
                .Query.AddGroupBy(ConversaoUnidEspecificaMetadata.ColumnNames.UnidOrigem_cue)
                .Query.Load("AND")
            End With

            Return conversaoUnidEspe

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarConvUnidEspecificaPorUnidOrigem(ByVal insumo As String, ByVal unidadeOrigem As String) As ConversaoUnidEspecifica
        Dim conversaoUnidEspe As New ConversaoUnidEspecifica

        Try
            With conversaoUnidEspe
                .Where.CodIns_cue.Value = insumo
                .Where.UnidOrigem_cue.Value = unidadeOrigem
                .Query.Load("AND")
            End With

            Return conversaoUnidEspe

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a pivot of the insumo's factors with one row per origin unit. For each unit of that
    ''' insumo, a column sums Fator_cue where that unit is the destination, or 0 otherwise, so a
    ''' missing pair shows as 0. When the insumo has no units, the empty object is returned and no
    ''' pivot query runs.
    ''' </summary>
    Public Function ConsultaUnidadeorigEFatoresConversaoInsumo(ByVal insumo As String) As UAU.Repositorio.ConversaoUnidEspecifica
        Dim unidades As UAU.Repositorio.ConversaoUnidEspecifica = New ConversaoUnidEspecifica
        Dim strSQL = New StringBuilder

        Try
            unidades = ConsultarUnidadeOrigConvUnidEspecificaInsumo(insumo)
            If unidades.RowCount > 0 Then
                ' Sorting by origin unit keeps the generated columns in the same order as the
                ' rows, which are also ordered by UnidOrigem_cue.
                unidades.Sort = ConversaoUnidEspecificaMetadata.ColumnNames.UnidOrigem_cue

                strSQL.Append("Select UnidOrigem_cue, ")
                Do While Not unidades.DefaultView.EOF
                    strSQL.Append(" SUM(CASE UnidConvertida_cue WHEN '" & Replace(unidades.UnidOrigem_cue, "'", "''") & "' THEN Fator_cue ELSE 0 END) AS nome ")

                    ' The comma is skipped when the view's Bookmark equals RowCount, so no
                    ' separator follows the last column before FROM.
                    If unidades.DefaultView.Bookmark <> unidades.RowCount Then
                        strSQL.Append(", ")
                    End If
                    unidades.MoveNext()
                Loop
                strSQL.Append(" FROM ConversaoUnidEspecifica ")
                strSQL.Append(String.Format(" WHERE CodIns_cue = '{0}' ", Replace(insumo, "'", "''")))
                strSQL.Append("GROUP BY UnidOrigem_cue ORDER BY UnidOrigem_cue ")

                unidades.loadDefaultView(strSQL.ToString)
            End If
            Return unidades

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a single row through the primary key. The arguments go in the order insumo,
    ''' destination unit, origin unit.
    ''' </summary>
    Public Function ConsultarConversaoUnidEspecificaPorChave(ByVal insumo As String, ByVal unidadeOrigem As String, ByVal unidadeConvertiva As String) As UAU.Repositorio.ConversaoUnidEspecifica
        Dim conversaoUniEspe As New ConversaoUnidEspecifica

        Try
            conversaoUniEspe.LoadByPrimaryKey(insumo, unidadeConvertiva, unidadeOrigem)

            Return conversaoUniEspe

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes comma-separated lists of origin and destination codes, splits each with
    ''' dbo.Fn_SplitForTable, and joins them to ConversaoUnid. It returns every generic conversion
    ''' between the two sets that has a non-NULL factor.
    ''' </summary>
    Public Function ConsultarConversaoUnidadesPorListaDeOrigemEDestino(ByVal codigosOrigem As String, ByVal codigosDestino As String) As UAU.Repositorio.ConversaoUnid
        Dim objConvUnid As New ConversaoUnid

        Try
            codigosOrigem = Replace(codigosOrigem, "'", "''")
            codigosDestino = Replace(codigosDestino, "'", "''")
            Dim query As String = $"SELECT DISTINCT * 
                    FROM ConversaoUnid AS cu
                    INNER JOIN dbo.Fn_SplitForTable('{codigosOrigem}', ',') AS fsft ON fsft.item = cu.UnidPL_cu
                    INNER JOIN dbo.Fn_SplitForTable('{codigosDestino}', ',') AS fsft2 ON fsft2.item = cu.UnidConvertida_cu
                    WHERE Fator_cu IS NOT NULL"
            objConvUnid.loadDefaultView(query)

            Return objConvUnid

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converts one structure by multiplication (tipo 0), with blnValidacao and the round-trip
    ''' check both off. The insumo-specific table is not consulted because no insumo is passed.
    ''' Success is decided by whether Converter left a message, not by its return value. The
    ''' structure is passed ByRef because it is a value type: the converted quantity and result are
    ''' written back into the caller's variable.
    ''' </summary>
    Public Function ConverterUnidade(ByRef ConverteUnidadeInsumo As ConversaoUnidade) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim classeConversao As GerConversaoUnid
        Dim qtdeConvertida As Decimal
        Dim strMsgRet As String = ""

        Try
            classeConversao = New GerConversaoUnid

            ' A Nothing structure is rare for a value type. The check still gives the caller a
            ' failure message instead of a conversion.
            If Not IsNothing(ConverteUnidadeInsumo) Then
                ' Converter unidade
                classeConversao.Converter(0, ConverteUnidadeInsumo.QtdeOrigem, qtdeConvertida, ConverteUnidadeInsumo.UnidadeOrigem, ConverteUnidadeInsumo.UnidadeConversao, Convert.ToInt32(ConverteUnidadeInsumo.QtdeFormat), False, False, strMsgRet)

                If Trim(strMsgRet) <> "" Then
                    resultado.Mensagem = strMsgRet

                    ConverteUnidadeInsumo.ResultadoExecucao = resultado
                    ConverteUnidadeInsumo.ResultadoExecucao.Mensagem = strMsgRet
                    ConverteUnidadeInsumo.QtdeConvertida = qtdeConvertida
                    Return resultado
                End If
                resultado.Sucesso = True
                ConverteUnidadeInsumo.QtdeConvertida = qtdeConvertida
                ConverteUnidadeInsumo.ResultadoExecucao = resultado
            Else
                resultado.Sucesso = False
                ConverteUnidadeInsumo.ResultadoExecucao = resultado
                ConverteUnidadeInsumo.ResultadoExecucao.Mensagem = "Não existe nenhum dado para ser convertido."
            End If

            Return resultado
        Catch ex As Exception
            Throw ex
        Finally
            classeConversao = Nothing
            ' Clearing resultado here does not change what the caller receives, because the return
            ' value was captured before Finally runs.
            resultado = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each element is a structure, so the loop variable is a copy. The conversion fills that copy,
    ''' and the copy is added to a new list. Results must be read from the returned list, because
    ''' the elements of the input list keep their earlier values.
    ''' </summary>
    Public Function ConverterUnidade(ByRef ListaConverteUnidadeInsumo As List(Of ConversaoUnidade)) As List(Of ConversaoUnidade)
        Dim listaConversaoUnidade As List(Of ConversaoUnidade)

        Try
            listaConversaoUnidade = New List(Of ConversaoUnidade)

            If Not IsNothing(ListaConverteUnidadeInsumo) AndAlso ListaConverteUnidadeInsumo.Count > 0 Then
                For Each itemConversao As ConversaoUnidade In ListaConverteUnidadeInsumo
                    ' Converter unidade
                    ConverterUnidade(itemConversao)
                    listaConversaoUnidade.Add(itemConversao)
                Next
            End If

            Return listaConversaoUnidade
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Carries one conversion request and its answer. UnidadeOrigem, UnidadeConversao, QtdeOrigem
    ''' and QtdeFormat are read, and QtdeConvertida and ResultadoExecucao are written by
    ''' ConverterUnidade. QtdeFormat is converted to Int32 and used as the number of decimal places.
    ''' </summary>
    Public Structure ConversaoUnidade
        Public Property ChaveItemPedido As GerPedidos.ChaveItemPedido
        Public Property UnidadeOrigem As String
        Public Property UnidadeConversao As String
        Public Property QtdeOrigem As Decimal
        Public Property PrecoOrigem As Decimal
        Public Property PrecoConvertido As Decimal
        Public Property QtdeConvertida As Decimal
        Public Property QtdeFormat As Decimal
        Public Property EmpresaObra As String
        Public Property Insumo As String
        Public Property ResultadoExecucao As ResultadoExecucao
    End Structure
End Class
