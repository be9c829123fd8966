' Reads and updates bank-slip data through SQL text built with StringBuilder and run by a
' Repositorio.Boleto instance. One query lists hybrid slips that still lack a Pix copy-and-paste
' code, and one update stores that code. Two methods match slips waiting for digital registration
' against the collection service: one handles a single slip and one handles every pending lot of a
' bank. For each slip the service reports as "REG", they write the registration data into Boleto,
' BoletoConfirmado and BoletoDigital. Each string value taken from outside passes through
' EscaparAspasSql before it goes into a quoted literal, and a bank/CNAB compatibility check closes
' the file.
Imports System.Linq.Expressions
Imports System.Reflection
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports UAUADODB
Namespace Gerenciadores
Partial Public Class GerBoleto

#Region "Classes"
    ' FaixaDeBoletosOffLine stands once, with the same three members, in GerBoleto.vb.
#If False Then
    Public Class FaixaDeBoletosOffLine
        Public Property Banco As Short
        Public Property Inicio As Long
        Public Property Fim As Long
    End Class
#End If
#End Region
#Region "Variaveis"

#End Region

    ''' <summary>
    ''' Returns one row per collection parameter number and company, covering hybrid slips whose
    ''' PixCopiaCola_bhc is still NULL under parameters with UsarIntermediarioDigital_pcb = 1.
    ''' dataInicio and dataFim are the earliest and latest due dates in that group. For example,
    ''' three such slips of company 1 under parameter 2, due on the 5th, 10th and 20th, give one row
    ''' from the 5th to the 20th.
    ''' </summary>
    Public Function RetornaBoletosSemQRCode() As Recordset
        Dim Boleto As New Repositorio.Boleto
        Dim Sql As New StringBuilder
        Try
            Sql.AppendLine("	SELECT MIN(Boleto.DataVenc_bol) as dataInicio, MAX(Boleto.DataVenc_bol) as dataFim, ")
            Sql.AppendLine("			ParametroCobranca.Num_pcb as PadraoCobranca, Boleto.Empresa_bol as Empresa 	")
            Sql.AppendLine("	FROM   BoletoHibrido 																")
            Sql.AppendLine("	INNER JOIN   Boleto																	")
            Sql.AppendLine("		ON  Boleto.SeuNum_Bol = BoletoHibrido.SeuNum_bhc								")
            Sql.AppendLine("		AND Boleto.Banco_Bol = BoletoHibrido.Banco_bhc									")
            Sql.AppendLine("	INNER JOIN ParametroCobranca														")
            Sql.AppendLine("		ON  Boleto.Empresa_bol = ParametroCobranca.Empresa_pcb 							")
            Sql.AppendLine("		AND Boleto.NumPcb_bol = ParametroCobranca.Num_pcb								")
            Sql.AppendLine("	WHERE  BoletoHibrido.PixCopiaCola_bhc IS NULL										")
            Sql.AppendLine("		AND ParametroCobranca.UsarIntermediarioDigital_pcb = 1							")
            Sql.AppendLine("	GROUP BY  ParametroCobranca.Num_pcb,Boleto.Empresa_bol								")

            Return Boleto.LoadSqlRecordset(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the given Pix copy-and-paste code into every BoletoHibrido row whose matching Boleto
    ''' carries id_unico as its intermediary id.
    ''' </summary>
    Public Sub AtualizarQRCode(ByVal qrCode As String, empresa As Long, id_unico As String)
        Dim Sql As New StringBuilder
        Dim Boleto As New Repositorio.Boleto
        Try
            Sql.Append(" UPDATE  BoletoHibrido")
            ' The code is escaped because it goes inside a quoted literal, so a value such as a'b
            ' is sent as a''b.
            Sql.Append($" Set PixCopiaCola_bhc = '{EscaparAspasSql(qrCode)}'")
            Sql.Append($" from BoletoHibrido")
            ' The join uses SeuNum, the bank and the Pix issuing company. Every hybrid row
            ' matching the slip with this intermediary id receives the same code.
            Sql.Append($" INNER JOIN   Boleto ON  BoletoHibrido.SeuNum_bhc = Boleto.SeuNum_Bol")
            Sql.Append($" AND Boleto.Banco_Bol = BoletoHibrido.Banco_bhc")
            Sql.Append($" AND Boleto.Empresa_bol = BoletoHibrido.EmpresaPixEmissor_bhc")
            Sql.Append($" WHERE")
            ' If no slip has this intermediary id, the UPDATE matches no rows and leaves
            ' BoletoHibrido unchanged.
            Sql.Append($" Boleto.IdUnicoIntermediario_bol = '{EscaparAspasSql(id_unico)}'")

            Boleto.ExecuteSql(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Settles one slip that is waiting for digital registration. It acts only when statusBanco is
    ''' 9. It reads the slip's BoletoDigital row, queries the service with that row's lot number,
    ''' and reads the result's fields by reflection. Only a "REG" status leads to writes, which run
    ''' as one batch inside a transaction. The final Sucesso value decides between commit and
    ''' rollback.
    ''' </summary>
    Public Function AjustarBoletosTrinusEmProcessamento(seuNum As Integer, codEmpresa As Integer, numBanco As Integer, padraoCobranca As Integer, statusBanco As Integer) As ResultadoExecucao
        Dim Boleto As New Repositorio.Boleto
        Dim Sql As New StringBuilder
        Dim dtBoletoConfirmado As New DataTable
        Dim BoletoCobranca As New Comp.Integracao.Cobrancas.BoletoDigitalCobranca
        Dim Retorno As ResultadoExecucao = New ResultadoExecucao
        Dim NumLote As String
        Dim Mensagem As String = ""

        Try
            ' Any other status value skips all queries. For example, statusBanco = 0 returns
            ' Sucesso False with the "not pending" message and then reaches the rollback branch
            ' below.
            If statusBanco = 9 Then
                Sql.AppendLine($"SELECT * FROM BoletoDigital WHERE SeuNum_BolDig = {seuNum} AND Banco_BolDig = {numBanco}")
                dtBoletoConfirmado = MetodosGerais.RetornaDataTable(DirectCast(Boleto.LoadSqlRecordset(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc), Recordset))
                ' No BoletoDigital row for this slip and bank counts as success, with a "nothing
                ' pending" message.
                If dtBoletoConfirmado.Rows.Count > 0 Then
                    With dtBoletoConfirmado.Rows(0)
                        ' The service is queried only when the lot number is present; a NULL lot
                        ' number ends with Sucesso False.
                        If (Not IsDBNull(.Item("numLote_BolDig"))) Then
                            NumLote = .Item("numLote_BolDig").ToString
                            Dim retornoObjeto = BoletoCobranca.ConsultarCobrancasPendentes(NumLote, seuNum, codEmpresa, numBanco, padraoCobranca, Mensagem)
                            ' A non-empty Mensagem marks failure here, but a later "REG" status
                            ' sets Sucesso back to True while this message stays in Retorno.
                            If Not String.IsNullOrEmpty(Mensagem) Then
                                Retorno.AddMensagem(Mensagem)
                                Retorno.Sucesso = False
                            End If

                            If retornoObjeto IsNot Nothing Then
                                ' Property names come from ResultadoBoletoDigital through NameOf,
                                ' so renaming them there is caught at compile time. GetProperty
                                ' itself runs on the runtime type and returns Nothing for a name
                                ' that type lacks. Only statusProp is tested for Nothing before
                                ' its value is read.
                                Dim type = retornoObjeto.GetType
                                Dim statusProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.status))
                                Dim id_hashProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.id_hash))
                                Dim codigo_de_barrasProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.codigo_de_barras))
                                Dim linhaDigitavelProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.linhaDigitavel))
                                Dim campo_livreProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.campo_livre))
                                Dim numero_da_carteiraProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.numero_da_carteira))
                                Dim agenciaProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.agencia))
                                Dim contaProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.conta))
                                Dim digito_da_contaProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.digito_da_conta))
                                Dim id_unicoProp = type.GetProperty(NameOf(Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital.id_unico))

                                If statusProp IsNot Nothing AndAlso statusProp.GetValue(retornoObjeto).ToString = "REG" Then

                                    ' id_hash from the service becomes both NossoNum_bol and
                                    ' NumDoc_bol in the updates below.
                                    Dim nossonumero = EscaparAspasSql(id_hashProp.GetValue(retornoObjeto).ToString)
                                    Dim codigodebarras = EscaparAspasSql(codigo_de_barrasProp.GetValue(retornoObjeto).ToString)
                                    Dim linhaDigitavel = EscaparAspasSql(linhaDigitavelProp.GetValue(retornoObjeto).ToString)
                                    Dim campolivre = EscaparAspasSql(campo_livreProp.GetValue(retornoObjeto).ToString)
                                    Dim numero_da_carteira = EscaparAspasSql(numero_da_carteiraProp.GetValue(retornoObjeto).ToString)
                                    Dim agencia = EscaparAspasSql(agenciaProp.GetValue(retornoObjeto).ToString)
                                    Dim conta = EscaparAspasSql(contaProp.GetValue(retornoObjeto).ToString)
                                    Dim digito_da_conta = EscaparAspasSql(digito_da_contaProp.GetValue(retornoObjeto).ToString)
                                    Dim id_unico = EscaparAspasSql(id_unicoProp.GetValue(retornoObjeto).ToString)

                                    Sql.Clear()

                                    ' The transaction starts only on this branch, just before the
                                    ' four statements that must succeed or fail together.
                                    AbrirTransacao.BeginTransaction()

                                    ' Setting StatusBanco_Bol to 0 moves the confirmed slip out of
                                    ' status 9, which is the status the batch method filters on.
                                    Sql.AppendLine($"UPDATE BoletoConfirmado SET StatusBanco_Bol = 0 WHERE SeuNum_Bol = {seuNum} AND Banco_Bol = {numBanco};")

                                    Sql.AppendLine($"UPDATE Boleto Set LinhaDigitavel_Bol = '{linhaDigitavel}', NossoNum_bol = '{nossonumero}', NumDoc_bol = '{nossonumero}', CodigoDeBarras_bol = '{codigodebarras}'")
                                    ' AgCodCed_bol joins agency, account and check digit; for
                                    ' example agencia 1234, conta 56789 and digito 0 give
                                    ' 1234/56789-0.
                                    Sql.AppendLine($" , CampoLivre_bol = '{campolivre}', Carteira_bol = '{numero_da_carteira}', AgCodCed_bol = '{agencia}/{conta}-{digito_da_conta}'")
                                    Sql.AppendLine($" WHERE SeuNum_bol = {seuNum} AND Banco_bol = {numBanco};")

                                    Sql.AppendLine($"UPDATE BoletoConfirmado Set LinhaDigitavel_Bol = '{linhaDigitavel}', NossoNum_bol = '{nossonumero}', NumDoc_bol = '{nossonumero}', CodigoDeBarras_bol = '{codigodebarras}'")
                                    Sql.AppendLine($" , CampoLivre_bol = '{campolivre}', Carteira_bol = '{numero_da_carteira}', AgCodCed_bol = '{agencia}/{conta}-{digito_da_conta}'")
                                    Sql.AppendLine($" WHERE SeuNum_bol = {seuNum} AND Banco_bol = {numBanco};")

                                    ' Once ID_Unico is filled, the slip no longer matches the
                                    ' ID_Unico IS NULL filters in
                                    ' AjustarTodosBoletosTrinusEmProcessamento.
                                    Sql.AppendLine($"UPDATE BoletoDigital SET ID_Unico = '{id_unico}'")
                                    Sql.AppendLine($"WHERE SeuNum_BolDig = {seuNum} AND Banco_BolDig = {numBanco}")

                                    ' All four statements travel as a single command text,
                                    ' separated by semicolons and line breaks.
                                    Boleto.ExecuteSql(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                                    Retorno.AddMensagem($"O boleto {seuNum} do banco {numBanco} foi registrado com sucesso.")
                                    Retorno.Sucesso = True
                                Else
                                    Retorno.AddMensagem($"O boleto {seuNum} do banco {numBanco} não pode ser registrado.")
                                    Retorno.Sucesso = False
                                End If
                            End If
                        Else
                            Retorno.AddMensagem($"O boleto {seuNum} do banco {numBanco} não possui número de lote registrado.")
                            Retorno.Sucesso = False
                        End If
                    End With
                Else
                    Retorno.AddMensagem($"Nenhum boleto pendente de processamento foi encontrado.")
                    Retorno.Sucesso = True
                End If
            Else
                Retorno.AddMensagem($"O boleto {seuNum} do banco {numBanco} não está pendente de processamento.")
                Retorno.Sucesso = False
            End If

            ' Sucesso reflects the last branch taken above, so a "REG" write is committed and
            ' every other outcome is rolled back.
            If Retorno.Sucesso = True Then
                AbrirTransacao.CommitTransaction()
            Else
                AbrirTransacao.RollbackTransaction()
            End If
            Return Retorno
        Catch ex As Exception
            ' Because the exception is rethrown, the caller receives the exception rather than
            ' Retorno with this message.
            Retorno.AddMensagem($"Erro ao realizar a consulta do boleto em processamento.")
            Retorno.Sucesso = False
            AbrirTransacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Batch form of the single-slip method for one bank. It finds distinct lot numbers of
    ''' BoletoDigital rows that still have no ID_Unico. For each lot it loads the slips that are
    ''' still at confirmed status 9, asks the service for the whole lot, and applies the same
    ''' four-statement write to each returned slip with status "REG". Each such slip is committed or
    ''' rolled back on its own.
    ''' </summary>
    Public Function AjustarTodosBoletosTrinusEmProcessamento(numBanco As Integer) As ResultadoExecucao
        Dim Boleto As New Repositorio.Boleto
        Dim Sql As New StringBuilder
        Dim dtBoletosDeUmLote As New DataTable
        Dim dtLotesEmProcessamento As New DataTable
        Dim BoletoCobranca As New Comp.Integracao.Cobrancas.BoletoDigitalCobranca
        Dim Retorno As ResultadoExecucao = New ResultadoExecucao
        Dim Mensagem As String = ""
        Dim empresa As String = ""
        Dim padraoCobranca As String = ""

        Try

            ' Lots are processed in ascending lot-number order; DISTINCT yields each lot once,
            ' however many slips it has.
            Sql.AppendLine($"SELECT DISTINCT NumLote_BolDig FROM BoletoDigital
                                    INNER JOIN Boleto ON
                                    Boleto.SeuNum_Bol = BoletoDigital.SeuNum_BolDig AND Boleto.Banco_Bol = BoletoDigital.Banco_BolDig
                                    WHERE BoletoDigital.ID_Unico IS NULL AND BoletoDigital.Banco_BolDig = {numBanco}
                                    ORDER BY NumLote_BolDig")
            dtLotesEmProcessamento = MetodosGerais.RetornaDataTable(DirectCast(Boleto.LoadSqlRecordset(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc), Recordset))

            ' With no pending lots the method returns success at once, without calling the
            ' service.
            If dtLotesEmProcessamento.Rows.Count = 0 Then
                Retorno.Sucesso = True
                Retorno.AddMensagem($"Nenhum boleto pendente de processamento foi encontrado.")
                Return Retorno
            Else

                For Each lote As DataRow In dtLotesEmProcessamento.Rows
                    Sql.Clear()
                    ' This query requires BoletoConfirmado.StatusBanco_Bol = 9, so a lot whose
                    ' slips are all in other statuses yields no rows and is skipped below without
                    ' a message.
                    Sql.AppendLine($"SELECT BoletoDigital.*, boleto.EmpresaPcb_bol, boleto.NumPcb_bol FROM BoletoDigital
                                        INNER JOIN Boleto ON
                                        Boleto.SeuNum_Bol = BoletoDigital.SeuNum_BolDig AND Boleto.Banco_Bol = BoletoDigital.Banco_BolDig
                                        INNER JOIN BoletoConfirmado ON
                                        BoletoConfirmado.SeuNum_Bol = BoletoDigital.SeuNum_BolDig AND BoletoConfirmado.Banco_Bol = BoletoDigital.Banco_BolDig
                                        WHERE Banco_BolDig = {numBanco} AND BoletoDigital.NumLote_BolDig = {lote!NumLote_BolDig} AND BoletoDigital.ID_Unico IS NULL AND BoletoConfirmado.StatusBanco_Bol = 9")
                    dtBoletosDeUmLote = MetodosGerais.RetornaDataTable(DirectCast(Boleto.LoadSqlRecordset(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc), Recordset))

                    If dtBoletosDeUmLote.Rows.Count > 0 Then

                        ' The first row alone supplies the company and collection parameter passed
                        ' to the service for the whole lot.
                        With dtBoletosDeUmLote.Rows(0)
                            empresa = .Item("EmpresaPcb_bol")
                            padraoCobranca = .Item("NumPcb_bol")
                        End With

                        ' lote!NumLote_BolDig is the bang form of lote("NumLote_BolDig").
                        Dim retornoObjeto = BoletoCobranca.ConsultarLotesPendentes(lote!NumLote_BolDig, empresa, numBanco, padraoCobranca, Mensagem)
                        ' When the service returns Nothing, only its message is recorded and the
                        ' loop moves on to the next lot.
                        If retornoObjeto Is Nothing Then
                            Retorno.AddMensagem(Mensagem)
                        Else
                            For Each boletoItem As Talledex.UAU.Cobrancas.Services.Modelos.ResultadoBoletoDigital In retornoObjeto
                                If boletoItem IsNot Nothing Then
                                    Dim statusRetorno As String = boletoItem.status
                                    ' The service's nossonumero field is used as the local SeuNum
                                    ' key to find the slip.
                                    Dim seuNum As String = boletoItem.nossonumero
                                    Dim seuNumSql As String = EscaparAspasSql(seuNum)

                                    Sql.Clear()
                                    ' This check runs again for each returned item. Items with no
                                    ' local slip, or whose slip already has an ID_Unico, are
                                    ' skipped, so a slip registered earlier is not written twice.
                                    Sql.AppendLine($"SELECT * FROM BoletoDigital WHERE SeuNum_BolDig = '{seuNumSql}' AND Banco_BolDig = {numBanco} AND ID_Unico IS NULL")
                                    Dim dtBoleto = New DataTable
                                    dtBoleto = MetodosGerais.RetornaDataTable(DirectCast(Boleto.LoadSqlRecordset(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc), Recordset))

                                    If dtBoleto.Rows.Count = 0 Then
                                        ' Continue For also skips the commit/rollback step at the
                                        ' end of this iteration.
                                        Continue For
                                    End If

                                    If statusRetorno IsNot Nothing AndAlso statusRetorno = "REG" Then
                                        Dim codigodebarras = EscaparAspasSql(boletoItem.codigo_de_barras)
                                        Dim linhaDigitavel = EscaparAspasSql(boletoItem.linhaDigitavel)
                                        Dim campolivre = EscaparAspasSql(boletoItem.campo_livre)
                                        Dim numero_da_carteira = EscaparAspasSql(boletoItem.numero_da_carteira)
                                        Dim agencia = EscaparAspasSql(boletoItem.agencia)
                                        Dim conta = EscaparAspasSql(boletoItem.conta)
                                        Dim digito_da_conta = EscaparAspasSql(boletoItem.digito_da_conta)
                                        ' CStr turns id_unico into a string before it is escaped,
                                        ' because the text is inserted into a quoted literal.
                                        Dim id_unico = EscaparAspasSql(CStr(boletoItem.id_unico))
                                        Dim nossonumero = EscaparAspasSql(boletoItem.id_hash)

                                        Sql.Clear()

                                        ' A separate transaction is opened for each "REG" slip
                                        ' rather than one per lot.
                                        AbrirTransacao.BeginTransaction()

                                        Sql.AppendLine($"UPDATE BoletoConfirmado SET StatusBanco_Bol = 0 WHERE SeuNum_Bol = '{seuNumSql}' AND Banco_Bol = {numBanco};")

                                        Sql.AppendLine($"UPDATE Boleto Set LinhaDigitavel_Bol = '{linhaDigitavel}', NossoNum_bol = '{nossonumero}', NumDoc_bol = '{nossonumero}', CodigoDeBarras_bol = '{codigodebarras}'")
                                        Sql.AppendLine($" , CampoLivre_bol = '{campolivre}', Carteira_bol = '{numero_da_carteira}', AgCodCed_bol = '{agencia}/{conta}-{digito_da_conta}'")
                                        Sql.AppendLine($" WHERE SeuNum_bol = '{seuNumSql}' AND Banco_bol = {numBanco};")

                                        Sql.AppendLine($"UPDATE BoletoConfirmado Set LinhaDigitavel_Bol = '{linhaDigitavel}', NossoNum_bol = '{nossonumero}', NumDoc_bol = '{nossonumero}', CodigoDeBarras_bol = '{codigodebarras}'")
                                        Sql.AppendLine($" , CampoLivre_bol = '{campolivre}', Carteira_bol = '{numero_da_carteira}', AgCodCed_bol = '{agencia}/{conta}-{digito_da_conta}'")
                                        Sql.AppendLine($" WHERE SeuNum_bol = '{seuNumSql}' AND Banco_bol = {numBanco};")

                                        Sql.AppendLine($"UPDATE BoletoDigital SET ID_Unico = '{id_unico}'")
                                        Sql.AppendLine($"WHERE SeuNum_BolDig = '{seuNumSql}' AND Banco_BolDig = {numBanco}")

                                        Boleto.ExecuteSql(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                                        Retorno.AddMensagem($"O boleto {seuNum} do banco {numBanco} foi registrado com sucesso.")
                                        Retorno.Sucesso = True
                                    Else
                                        Retorno.AddMensagem($"O boleto {seuNum} do banco {numBanco} não pode ser registrado.")
                                        Retorno.Sucesso = False
                                    End If
                                End If

                                ' Runs for every item not skipped by Continue For. The decision
                                ' uses the Sucesso just set for this item, so one rejected slip
                                ' does not undo slips already committed.
                                If Retorno.Sucesso = True Then
                                    AbrirTransacao.CommitTransaction()
                                Else
                                    AbrirTransacao.RollbackTransaction()
                                End If

                            Next
                        End If

                    End If
                Next

                ' Retorno.Mensagem stays empty when no item produced a message, for example when
                ' every lot had no status-9 slips or every item was skipped; this case is reported
                ' as success.
                If String.IsNullOrEmpty(Retorno.Mensagem) Then
                    Retorno.Sucesso = True
                    Retorno.AddMensagem($"Nenhum boleto pendente de processamento foi encontrado.")
                End If

                Return Retorno

            End If
        Catch ex As Exception
            ' The rollback here applies to whatever transaction is open when the exception occurs;
            ' earlier per-slip commits remain in place.
            Retorno.AddMensagem($"Erro ao realizar a consulta dos boletos em processamentos.")
            Retorno.Sucesso = False
            AbrirTransacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz a validação do bando do arquivo com o banco do boleto
    ''' </summary>
    ''' <param name="bancoBoleto"></param>
    ''' <param name="bancoArquivo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidarCnabArquivoVerusCnabBoleto(bancoBoleto As Short, tipoCobrancaBoleto As Short,
                                            bancoArquivo As Short, tipoCobrancaArquivo As Short)
        Try

            ' The result starts as True and becomes False only when both banks are the same and
            ' the bank is 604, or the bank is 756 with collection type 5 on either side. For
            ' example, 756/1 against 756/5 gives False, while 756 against 341 gives True whatever
            ' the types.
            Dim validarCnab As Boolean = True

            'Adicionada Verificação de tipo de cobrança Externa
            If bancoArquivo = bancoBoleto Then
                Select Case bancoArquivo
                    Case 604
                        validarCnab = False
                    Case 756
                        If tipoCobrancaArquivo = 5 OrElse tipoCobrancaBoleto = 5 Then
                            validarCnab = False
                        End If
                    Case Else
                        ' Any other bank, even when file and slip match, leaves validarCnab at
                        ' True.
                        Exit Select
                End Select
            End If

            Return validarCnab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal; for example,
    ''' O'Neil becomes O''Neil. A Nothing input is returned as Nothing instead of raising on
    ''' Replace.
    ''' </summary>
    Private Shared Function EscaparAspasSql(valor As String) As String
        If valor Is Nothing Then
            Return Nothing
        End If
        Return valor.Replace("'", "''")
    End Function

End Class

End Namespace
