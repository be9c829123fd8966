' Builds the text of a SQL query and checks code strings against character rules. The query finds
' rows from Dados_Proc and ContasPagas that have a quotation and whose quotation items carry a
' service contract number, but that have no matching AdiantamentoContrato row. The query function
' only returns the text; the caller runs it, and its optional arguments add filters to the inner
' queries. CodigoValido stops at the first rejected character, returns False and shows a message
' box unless blnMostraMsgBox is False.
Partial Public Class GerPlanejamentoObra

#Region "ERAM NÃO HAVIA ADIANTAMENTO AO INVES DO CORRETO ADIANTAMENTO DE CONTRATO"
    Public Function RetornaSQLProcsAdiantNaoVinc(Optional ByVal lngEmpresa As Integer = 0, Optional ByVal strObra As String = "", Optional ByVal lngProcesso As Integer = 0, Optional ByVal blnOrderBy As Boolean = True, Optional ByVal blnFechaCompra As Boolean = False) As String

        Dim strSql As String

        ' The outer SELECT reads from two derived tables: Emp, Obra, Processo and Cotacao come
        ' from TabelaProcs, and NumContServico_temp comes from TabelaCot.
        strSql = " SELECT Emp," & vbNewLine
        strSql = strSql & "        Obra," & vbNewLine
        strSql = strSql & "        NumContServico_temp AS ContratoServico," & vbNewLine
        strSql = strSql & "        Processo," & vbNewLine
        strSql = strSql & "        Cotacao" & vbNewLine
        strSql = strSql & " FROM   (" & vbNewLine
        strSql = strSql & "            /*Busco os processos que tem cotação. Tanto em contas a pagar, quanto em contas pagas*/" & vbNewLine
        strSql = strSql & "            SELECT Empresa_proc AS Emp," & vbNewLine
        strSql = strSql & "                   Obra_Proc AS Obra," & vbNewLine
        strSql = strSql & "                   Num_Proc AS Processo," & vbNewLine
        strSql = strSql & "                   NumCot_Proc AS Cotacao," & vbNewLine
        strSql = strSql & "                   Contrato_Proc AS ContServico" & vbNewLine
        strSql = strSql & "            FROM   Dados_Proc" & vbNewLine
        strSql = strSql & "            WHERE  NumCot_Proc > 0" & vbNewLine
        ' A zero company or process and a blank obra mean no filter. Quotes in the obra are
        ' doubled so the value stays inside its literal, e.g. O'X becomes 'O''X'.
        If Not lngEmpresa = 0 Then
            strSql = strSql & "               AND Empresa_proc = " & CStr(lngEmpresa) & vbNewLine
        End If
        If Trim$(strObra) <> "" Then
            strSql = strSql & "               AND Obra_proc = '" & Replace(strObra, "'", "''") & "'" & vbNewLine
        End If
        ' The process filter is applied only to the two process sources. The items query is linked
        ' to it only through the join on quotation.
        If lngProcesso <> 0 Then
            strSql = strSql & "               AND Num_proc = " & CStr(lngProcesso) & vbNewLine
        End If
        strSql = strSql & "            GROUP BY" & vbNewLine
        strSql = strSql & "                   Empresa_proc," & vbNewLine
        strSql = strSql & "                   Obra_Proc," & vbNewLine
        strSql = strSql & "                   Num_Proc," & vbNewLine
        strSql = strSql & "                   NumCot_Proc," & vbNewLine
        strSql = strSql & "                   Contrato_Proc " & vbNewLine
        ' UNION drops duplicates, so a process found with the same five values in both Dados_Proc
        ' and ContasPagas appears once.
        strSql = strSql & "            UNION    " & vbNewLine
        strSql = strSql & "            SELECT Empresa_pag AS Emp," & vbNewLine
        strSql = strSql & "                   ObraProc_Pag AS Obra," & vbNewLine
        strSql = strSql & "                   NumProc_Pag AS Processo," & vbNewLine
        strSql = strSql & "                   NumCot_Pag AS Cotacao," & vbNewLine
        strSql = strSql & "                   Contrato_Pag AS ContServico" & vbNewLine
        strSql = strSql & "            FROM   ContasPagas" & vbNewLine
        strSql = strSql & "            WHERE  NumCot_Pag > 0" & vbNewLine
        ' The same filters are repeated here because this branch uses the ContasPagas column
        ' names.
        If Not lngEmpresa = 0 Then
            strSql = strSql & "               AND Empresa_pag = " & CStr(lngEmpresa) & vbNewLine
        End If
        If Trim$(strObra) <> "" Then
            strSql = strSql & "               AND ObraProc_pag = '" & Replace(strObra, "'", "''") & "'" & vbNewLine
        End If
        If lngProcesso <> 0 Then
            strSql = strSql & "               AND NumProc_pag = " & CStr(lngProcesso) & vbNewLine
        End If
        strSql = strSql & "            GROUP BY" & vbNewLine
        strSql = strSql & "                   Empresa_pag," & vbNewLine
        strSql = strSql & "                   ObraProc_Pag," & vbNewLine
        strSql = strSql & "                   NumProc_Pag," & vbNewLine
        strSql = strSql & "                   NumCot_Pag," & vbNewLine
        strSql = strSql & "                   Contrato_Pag" & vbNewLine
        strSql = strSql & "        ) TabelaProcs" & vbNewLine
        strSql = strSql & "        /*Faço junção destes processos com Itens de Cotacao que são Adiantamentos de Contrato e que estejam com as compras já fechadas */" & vbNewLine
        strSql = strSql & "        INNER JOIN (" & vbNewLine
        strSql = strSql & "                 SELECT Empresa_temp," & vbNewLine
        strSql = strSql & "                        Obra_temp," & vbNewLine
        strSql = strSql & "                        Cotacao_temp," & vbNewLine
        strSql = strSql & "                        NumContServico_temp," & vbNewLine
        strSql = strSql & "                        Estagio_temp" & vbNewLine
        strSql = strSql & "                 FROM   ItensCot_temp" & vbNewLine
        strSql = strSql & "                        INNER JOIN Cotacao" & vbNewLine
        strSql = strSql & "                             ON  Empresa_cot = Empresa_temp" & vbNewLine
        strSql = strSql & "                             AND Num_cot = Cotacao_temp" & vbNewLine
        strSql = strSql & "                 WHERE  NumContServico_temp > 0" & vbNewLine
        strSql = strSql & "                        AND Cotacao_temp > 0" & vbNewLine
        ' With blnFechaCompra False (the default) only items with Estagio_temp = 5 qualify. With
        ' True the stage condition is left out and items at any stage match.
        If Not blnFechaCompra Then strSql = strSql & "                        AND Estagio_temp = 5" & vbNewLine
        If Not lngEmpresa = 0 Then
            strSql = strSql & "                           AND Empresa_temp = " & CStr(lngEmpresa) & vbNewLine
        End If
        If Trim$(strObra) <> "" Then
            strSql = strSql & "                           AND Obra_temp = '" & Replace(strObra, "'", "''") & "'" & vbNewLine
        End If
        strSql = strSql & "                 GROUP BY" & vbNewLine
        strSql = strSql & "                        Empresa_temp," & vbNewLine
        strSql = strSql & "                        Obra_temp," & vbNewLine
        strSql = strSql & "                        Cotacao_temp," & vbNewLine
        strSql = strSql & "                        NumContServico_temp," & vbNewLine
        strSql = strSql & "                        Estagio_temp" & vbNewLine
        strSql = strSql & "             ) TabelaCot" & vbNewLine
        ' The join uses company, obra and quotation only, and the contract comes from the item
        ' side. A process whose quotation has items under two contract numbers therefore yields
        ' two rows.
        strSql = strSql & "             ON  TabelaProcs.Emp = Empresa_temp" & vbNewLine
        strSql = strSql & "             AND TabelaProcs.Obra = Obra_temp" & vbNewLine
        strSql = strSql & "             AND TabelaProcs.Cotacao = Cotacao_temp" & vbNewLine
        strSql = strSql & "                 /*Retorno os itens de pedido que não estão em contrato de serviços e materias como Adiantamento*/" & vbNewLine
        ' A row is dropped when any AdiantamentoContrato row matches all five keys. The GROUP BY
        ' inside does not change whether a row exists.
        strSql = strSql & " WHERE  NOT EXISTS (" & vbNewLine
        strSql = strSql & "            SELECT Empresa_AdCont," & vbNewLine
        strSql = strSql & "                   Contrato_AdCont," & vbNewLine
        strSql = strSql & "                   Obra_AdCont," & vbNewLine
        strSql = strSql & "                   NumProc_AdCont," & vbNewLine
        strSql = strSql & "                   NumCot_AdCont" & vbNewLine
        strSql = strSql & "            FROM   AdiantamentoContrato" & vbNewLine
        strSql = strSql & "            WHERE  Empresa_AdCont = Empresa_temp" & vbNewLine
        strSql = strSql & "                   AND Obra_AdCont = Obra_temp" & vbNewLine
        strSql = strSql & "                   AND Contrato_AdCont = NumContServico_temp" & vbNewLine
        strSql = strSql & "                   AND NumProc_AdCont = Processo" & vbNewLine
        strSql = strSql & "                   AND NumCot_AdCont = Cotacao" & vbNewLine
        strSql = strSql & "            GROUP BY" & vbNewLine
        strSql = strSql & "                   Empresa_AdCont," & vbNewLine
        strSql = strSql & "                   Contrato_AdCont," & vbNewLine
        strSql = strSql & "                   Obra_AdCont," & vbNewLine
        strSql = strSql & "                   NumProc_AdCont," & vbNewLine
        strSql = strSql & "                   NumCot_AdCont" & vbNewLine
        strSql = strSql & "        )" & vbNewLine
        ' With blnOrderBy False the text ends after NOT EXISTS and row order is left to the
        ' database.
        If blnOrderBy Then
            strSql = strSql & " ORDER BY" & vbNewLine
            strSql = strSql & "        Emp," & vbNewLine
            strSql = strSql & "        Obra," & vbNewLine
            strSql = strSql & "        NumContServico_temp," & vbNewLine
            strSql = strSql & "        Processo," & vbNewLine
            strSql = strSql & "        Cotacao         " & vbNewLine
        End If

        RetornaSQLProcsAdiantNaoVinc = strSql

    End Function
#End Region

    Public Function CodigoValido(ByVal strCod As String, Optional ByVal blnSoNumero As Boolean = False, Optional ByVal strCaracterInvalido As String = "", Optional ByVal blnCaracteresValidos As Boolean = False, Optional ByVal blnMostraMsgBox As Boolean = True) As Boolean
        'strCaracterInvalido é para colocar um caracter inválido a mais, sem ter q alterar o sistema
        'blnCaracteresValidos é para indicar que só pode aceitar letras A-Z e números
        Dim i As Integer
        ' In the default branch this string holds the rejected characters. In the
        ' blnCaracteresValidos branch it is overwritten with the only accepted ones.
        Dim strCaracteresValidos As String

        'Trim no caracter inválido para não aceitar espaço tb
        strCaracteresValidos = "*%'""|?!;,´`^~<> ªº°:+&/\(){}[]=_¹²³£¢¬¨§#@" & Trim(strCaracterInvalido)

        ' The result starts as False so that every Exit Function below returns False.
        CodigoValido = False

        ' This branch takes precedence, so blnSoNumero and strCaracterInvalido have no effect when
        ' it is chosen.
        If blnCaracteresValidos = True Then
            'caracteres válidos
            strCaracteresValidos = "ABCDEFGHIJKLMNOPQRSTWUVXYZÇ0123456789"

            For i = 1 To Len(strCod)
                ' Each character is uppercased before the lookup, so lowercase letters pass.
                ' Accented letters other than Ç fail, e.g. "obra1" passes and "obrá" fails at á.
                If InStr(strCaracteresValidos, Mid(UCase(strCod), i, 1)) = 0 Then
                    If blnMostraMsgBox Then
                        MsgBox("Os códigos só devem conter caracteres de A-Z (Sem acentuação) e número de 0-9.", vbInformation, "Validação de cadastro")
                    End If
                    Exit Function
                End If
            Next
        Else
            'Tratamento de espaço e caracteres especiais
            If blnSoNumero = False Then
                ' A code is rejected only if one of its characters appears in the list. Any other
                ' character passes, including hyphen and period, so "AB-1" passes and "AB 1" fails
                ' at the space.
                For i = 1 To Len(strCod)
                    If InStr(strCaracteresValidos, Mid(strCod, i, 1)) > 0 Then
                        If blnMostraMsgBox Then
                            MsgBox("Os códigos não devem conter espaços e/ou caracteres especiais (*, %, ', ª)", vbInformation, "Validação de cadastro")
                        End If
                        Exit Function
                    End If
                Next
            Else
                ' Each character is tested alone with IsNumeric, so "12A" fails at A.
                For i = 1 To Len(strCod)
                    If Not IsNumeric(Mid(strCod, i, 1)) Then
                        If blnMostraMsgBox Then
                            MsgBox("O valor do código deve ser um número inteiro!", vbInformation, "Validação de cadastro")
                        End If
                        Exit Function
                    End If
                Next
            End If

        End If

        ' Reached only when every character passed. An empty strCod skips every loop and returns
        ' True.
        CodigoValido = True

    End Function

End Class
