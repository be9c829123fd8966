' Supports boleto generation with several helpers: picking one of several amounts by a placeholder
' token, remapping some bank codes to another bank's code, digit, logo key and cedente text,
' counting the distinct holders of a receivable, filling e-mail templates, and updating boleto
' rows through SQL text. AtualizarBoletoComNumeroDoBanco calls GerarBoletoCorrespondente to
' rewrite the bank identity before it builds the barcode and linha digitável. It then writes the
' same values to Boleto and BoletoConfirmado in one batch. Both due-date methods run the same
' lookup of the earliest confirmed boleto's due date, falling back to the current due date, before
' the grace-window check. Every method rethrows any exception to its caller.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Linq
Imports UAUADODB
Imports System.Security.Cryptography
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Cobranca.Interfaces

Namespace Boletos
Partial Public Class GerBoleto


#Region "Declarations"

#End Region

#Region "Metodos Paliativos"

    ''' <summary>
    ''' Picks one of the passed amounts by token and returns it converted implicitly to text, so
    ''' decimal formatting follows the current culture. For example, "[Taxa de Boleto]" returns
    ''' valorTaxaBoleto. An unknown token returns an empty string rather than failing.
    ''' </summary>
    Private Function ObterValorMensSacado(ByVal campoValor As String, ByVal valorParcela As Double, ByVal valorParcelaSemTaxa As Double,
    ByVal valorTaxaBoleto As Double, ByVal valorMulta As Double, ByVal valorJuros As Double, ByVal valorResiduo As Double, ByVal valorDescontos As Double, ByVal valorParcelaSemDesconto As Double) As String

        Dim strValor As String

        Try
            ' LCase makes the match ignore the case of the incoming token. The case labels must
            ' therefore stay all lowercase, or they can never match.
            Select Case LCase(campoValor)

                Case "[vlr da parcela]"
                    strValor = valorParcela

                Case "[vlr da parcela sem taxa]"
                    strValor = valorParcelaSemTaxa

                Case "[taxa de boleto]"
                    strValor = valorTaxaBoleto

                Case "[vlr multa atraso]"
                    strValor = valorMulta

                Case "[vlr juros atraso]"
                    strValor = valorJuros

                Case "[resíduo]"
                    strValor = valorResiduo

                Case "[valor dos descontos]"
                    ' Discounts come back negated, so a discount of 15.5 is returned as -15.5.
                    strValor = valorDescontos * -1

                Case "[valor parcela sem descontos]"
                    strValor = valorParcelaSemDesconto

                Case Else
                    strValor = ""

            End Select
        Catch ex As Exception
            Throw ex
        End Try

        Return strValor
    End Function

    ''' <summary>
    ''' The first four parameters are ByRef and act as input and output. identBanco selects the case
    ''' and is overwritten with the code used to build the barcode, together with the digit, logo
    ''' key and cedente text. A code that is not listed, or a listed code whose campoLivre check
    ''' fails, leaves all four values as they came in.
    ''' </summary>
    Public Sub GerarBoletoCorrespondente(ByRef identBanco As String, ByRef digBanco As String, ByRef logoBanco As String, ByRef cedenteBanco As String, ByVal campoLivre As String, Optional carteira As String = "0")
        Try
            'Usada pelo banco Maxima
            Select Case identBanco

                Case "044"
                    cedenteBanco = "BANCO BVA S.A   cnpj: 32.254.138/0001-03"
                    identBanco = "237"
                    digBanco = "2"
                    logoBanco = "B044"

                Case "107"
                    cedenteBanco = "BANCO BBM S.A   cnpj: 15.114.366/0001-69"
                    identBanco = "237"
                    digBanco = "2"
                    logoBanco = "B237"

                Case "243"

                    cedenteBanco = "BANCO MAXIMA S.A   cnpj: 33.923.798/0001-00"
                    identBanco = "237"
                    digBanco = "2"
                    logoBanco = "B237"

                Case "320"
                    ' Exit Select leaves the caller's values untouched, so the boleto keeps its
                    ' own bank code unless campo livre ends in "0".
                    If String.IsNullOrEmpty(campoLivre) OrElse Not campoLivre.EndsWith("0") Then Exit Select

                    cedenteBanco = "BCO INDL E COML S/A - ( BICBANCO )   cnpj: 07.450.604/0001-89"
                    identBanco = "237"
                    digBanco = "2"
                    logoBanco = "B237"

                Case "422"
                    If String.IsNullOrEmpty(campoLivre) OrElse Not campoLivre.EndsWith("0") Then Exit Select

                    cedenteBanco = "BANCO SAFRA S/A"
                    identBanco = "237"
                    digBanco = "2"
                    logoBanco = "B237"

                Case "604"
                    ' All three conditions must hold: campo livre ends in "0", contains "19"
                    ' anywhere, and carteira is not "6". For example, a campo livre ending in
                    ' "190" remaps with the default carteira "0", but not with carteira "6".
                    If String.IsNullOrEmpty(campoLivre) OrElse Not (campoLivre.EndsWith("0") And campoLivre.Contains("19") And
                        (carteira <> "6")) Then Exit Select

                    cedenteBanco = "BANCO INDUSTRIAL"
                    identBanco = "237"
                    digBanco = "2"
                    logoBanco = "B237"

                Case "612"
                    ' This is the only case that keeps a cedente text already supplied by the
                    ' caller. It fills in its own text only when the caller's text is empty.
                    If String.IsNullOrEmpty(cedenteBanco) Then cedenteBanco = "BANCO SANTANDER S.A"
                    identBanco = "033"
                    digBanco = "7"
                    logoBanco = "B008"

                Case "643"
                    cedenteBanco = "BANCO PINE S.A   CNPJ: 62.144.175/0001-20" & vbCrLf &
                                   "Av. das Nações Unidas, 8501 - 30º andar | São Paulo - Brasil - 05425-070  "
                    identBanco = "237"
                    digBanco = "2"
                    logoBanco = "B237"

                Case "707"

                    ' Only a campo livre starting with "109" triggers this remap.
                    If String.IsNullOrEmpty(campoLivre) OrElse Not campoLivre.StartsWith("109") Then Exit Select

                    cedenteBanco = "BANCO DAYCOVAL S.A   cnpj: 62.232.889/0001-90"
                    identBanco = "341"
                    digBanco = "7"
                    logoBanco = "B341"

                Case "756"
                    ' Campo livre must both start with "00000" and end with "17". Either condition
                    ' alone is not enough.
                    If String.IsNullOrEmpty(campoLivre) OrElse Not (campoLivre.StartsWith("00000") And campoLivre.EndsWith("17")) Then Exit Select

                    cedenteBanco = "VIDE CAMPO SACADOR / AVALISTA ABAIXO"
                    identBanco = "001"
                    digBanco = "9"
                    logoBanco = "B001"

                Case "444"
                    If String.IsNullOrEmpty(campoLivre) Then Exit Select

                    cedenteBanco = "BANCO TRINUS   cnpj: 40.654.622/0001-58"
                    identBanco = "341"
                    digBanco = "7"
                    logoBanco = "B341"

                Case "208"

                    ' Unlike the other cases, the code stays "208". Only the digit, logo key and
                    ' cedente text are filled in, and only when campo livre is not empty.
                    If Not String.IsNullOrEmpty(campoLivre) Then

                        cedenteBanco = "BANCO BTG Pactual   cnpj: 30.306.294/0001-45"
                        identBanco = "208"
                        digBanco = "9"
                        logoBanco = "B208"

                    End If

            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads RecebAuto rows for the bank and seu número, inner-joined to VendaClientes on company,
    ''' obra and sale number and filtered on Tipo_Cven = 0. It groups by bank, seu número and
    ''' client, so rowCount is the number of distinct clients. For example, three parcels shared by
    ''' two clients give 2.
    ''' </summary>
    Public Function ConsultaQtdTitular(ByVal banco As String, ByVal seuNumero As String) As Integer
        Dim Rp As New RecebAuto
        Dim qtd As Integer

        Try

            Rp.Query.AddResultColumn("Banco_Rea")
            Rp.Query.AddResultColumn("SeuNum_Rea")
            Rp.Query.AddResultColumn("Cliente_CVen")

            Rp.Joins.Add("VendaClientes", 2) '2 = INNER JOIN
            Rp.Joins("VendaClientes").Empresa_rea.JoinColumn = "Empresa_cven"
            Rp.Joins("VendaClientes").ObraPrc_Rea.JoinColumn = "Obra_CVen"
            Rp.Joins("VendaClientes").NumVendPrc_Rea.JoinColumn = "Num_CVen"

            Rp.Where.Banco_Rea.Value = banco
            Rp.Where.SeuNum_Rea.Value = seuNumero
            Dim VenCli As New VendaClientes
            ' This filter belongs to the joined table, so it is added through AddWhereParemeter
            ' instead of RecebAuto's own Where. Load("AND") then joins all filters with AND.
            VenCli.Where.Tipo_Cven.Value = 0
            Rp.Query.AddWhereParemeter(VenCli.Where.Tipo_Cven)

            Rp.Query.AddGroupBy("Banco_Rea")
            Rp.Query.AddGroupBy("SeuNum_Rea")
            Rp.Query.AddGroupBy("Cliente_CVen")
            Rp.Query.Load("AND")


            qtd = Rp.rowCount
        Catch ex As Exception
            Throw ex
        End Try
        Return qtd
    End Function

    ''' <summary>
    ''' Appends " E Outro(s) ", including its trailing space, only when there is more than one
    ''' holder and the general setting reads exactly "Sim". Any other setting value, or a count of 0
    ''' or 1, returns the name unchanged.
    ''' </summary>
    Public Function NomeSacadoEoutros(ByVal nomeSacado As String, ByVal qtdDeTitular As Integer) As String
        Dim cfg As New GerConfiguracoesUAU
        Dim sc As String
        Dim novoNomeSacado As String

        Try

            sc = cfg.ConsultarConfigGerais(ITEMCFG_BOLETOSENHA, "wboletonomesacadoeoutros", "-1")

            If qtdDeTitular > 1 And (sc = "Sim") Then

                novoNomeSacado = nomeSacado & " E Outro(s) "

            Else

                novoNomeSacado = nomeSacado

            End If

            Return novoNomeSacado

        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' VB Replace compares case-sensitively here, so each placeholder must appear in the template
    ''' with exactly this casing. venda and valor are converted to text implicitly, which follows
    ''' the current culture. The due date always uses dd/MM/yyyy, so day 5 of month 3 appears as
    ''' "05/03" followed by the year.
    ''' </summary>
    Public Function RetornarMensagemEnvioEmail(ByVal mensagem As String,
                                              ByVal nomeCliente As String, ByVal descEmpresa As String, ByVal obra As String,
                                              ByVal venda As Integer, ByVal valor As Double, ByVal dataVencimento As Date) As String

        Dim msgEmail As String

        msgEmail = mensagem

        Try

            msgEmail = Replace(msgEmail, "[nome_pes]", nomeCliente)
            msgEmail = Replace(msgEmail, "[Desc_emp]", descEmpresa)
            msgEmail = Replace(msgEmail, "[ObraPrc_Rea]", obra)
            msgEmail = Replace(msgEmail, "[NumVendPrc_Rea]", venda)
            msgEmail = Replace(msgEmail, "[ValDoc_Bol]", valor)
            msgEmail = Replace(msgEmail, "[DataVenc_bol]", dataVencimento.ToString("dd/MM/yyyy"))

            Return msgEmail


        Catch ex As Exception

            Throw ex

        End Try
    End Function

    'Atualiza Data de envio do boleto - Empresas que usam envio a partir da emissão
    Public Sub AtualizarDataEnvioBoleto(ByVal NumBoleto As Long, ByVal Banco As Int16)
        ' The first send fills DataEnvioPorEmail_bol, and any later send fills
        ' DataReenvioPorEmail_bol instead. This keeps the first-send timestamp from being
        ' overwritten. Both timestamps are written as MM/dd/yyyy HH:mm:ss text.
        Dim rp As New Boleto

        Try

            rp.LoadByPrimaryKey(Banco, NumBoleto)
            If String.IsNullOrEmpty(rp.DefaultView.Fields("DataEnvioPorEmail_bol").Value.ToString) Then

                rp.ExecuteSql("Update Boleto Set DataEnvioPorEmail_bol ='" & Format(Date.Now, "MM/dd/yyyy HH:mm:ss") + "'
		                       WHERE SeuNum_Bol = " & NumBoleto & "
					              AND Banco_Bol = " & Banco)

            Else

                rp.ExecuteSql("Update Boleto Set DataReenvioPorEmail_bol ='" & Format(Date.Now, "MM/dd/yyyy HH:mm:ss") + "'
		                       WHERE SeuNum_Bol = " & NumBoleto & "
					              AND Banco_Bol = " & Banco)

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizarBoletoComNumeroDoBanco(ByVal banco As Short, ByVal seuNumero As String, ByVal nossoNumero As String, ByVal campoLivre As String, ByVal vencimento As Date, ByVal valor As Double, ByVal agenciaCodigoCedente As String, Optional ByVal carteira As String = "0")
        Dim identBanco As String
        Dim identDvBanco As String = String.Empty
        Dim cedenteBanco As String = String.Empty
        Dim logoBanco As String = String.Empty
        Dim linhaDigitavel As String

        Try


            ' A non-numeric campo livre ends the method without touching the database.
            If IsNumeric(campoLivre) = False Then Exit Sub

            ' Pads the bank code to three digits, so 33 becomes "033", which is the form the case
            ' labels in GerarBoletoCorrespondente expect.
            identBanco = banco.ToString.PadLeft(3, "0")

            Call GerarBoletoCorrespondente(identBanco, identDvBanco, logoBanco, cedenteBanco, campoLivre, carteira)

            ' identBanco may have been rewritten by GerarBoletoCorrespondente, so the barcode
            ' carries the remapped code. The WHERE clauses below still use the original banco
            ' parameter.
            linhaDigitavel = MontarLinhaDigitavel(MontarCodigoDeBarras(identBanco, 9, vencimento, valor, campoLivre))

            ' Turns the parameter into an optional SET fragment that starts with a comma. When the
            ' parameter is empty, {3} adds nothing and AgCodCed_bol keeps its stored value.
            If Not String.IsNullOrEmpty(agenciaCodigoCedente) Then
                agenciaCodigoCedente = ", AgCodCed_bol       =  '" & Replace(agenciaCodigoCedente, "'", "''") & "'"
            End If

            ' Single quotes are doubled so the values can sit inside SQL string literals.
            ' campoLivre is inserted as it is, after passing the IsNumeric check above.
            Dim nossoNumeroSql As String = Replace(nossoNumero, "'", "''")
            Dim seuNumeroSql As String = "'" & Replace(seuNumero, "'", "''") & "'"

            Dim sqlBol As String = String.Format(" UPDATE Boleto SET       NossoNum_Bol       = '{0}'    , CampoLivre_bol     = '{1}'    , LinhaDigitavel_Bol = '{2}'    {3} WHERE  Banco_Bol  =  {4}    AND SeuNum_Bol =  {5};", nossoNumeroSql, campoLivre, linhaDigitavel, agenciaCodigoCedente, banco, seuNumeroSql)

            ' Only confirmed rows that link through RecebAutoConfirmado to a matching RecebAuto
            ' row get the new values. Other BoletoConfirmado rows for the same bank and seu número
            ' keep their old values.
            Dim sqlBolConf As String = String.Format(" UPDATE BoletoConfirmado SET       NossoNum_Bol       = '{0}'    , CampoLivre_bol     = '{1}'    , LinhaDigitavel_Bol = '{2}'    {3}  FROM BoletoConfirmado  INNER JOIN RecebAutoConfirmado        ON RecebAutoConfirmado.SeuNum_Rea  = BoletoConfirmado.SeuNum_Bol        AND RecebAutoConfirmado.Banco_Rea  = BoletoConfirmado.Banco_Bol        AND RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol  INNER JOIN RecebAuto        ON  RecebAuto.SeuNum_Rea        = RecebAutoConfirmado.SeuNum_Rea        AND RecebAuto.Banco_Rea         = RecebAutoConfirmado.Banco_Rea        AND RecebAuto.Empresa_rea       = RecebAutoConfirmado.Empresa_Rea        AND RecebAuto.ObraPrc_Rea       = RecebAutoConfirmado.ObraPrc_Rea        AND RecebAuto.NumVendPrc_Rea    = RecebAutoConfirmado.NumVendPrc_Rea        AND RecebAuto.NumParcPrc_Rea    = RecebAutoConfirmado.NumParcPrc_Rea        AND RecebAuto.NumParcGerPrc_Rea = RecebAutoConfirmado.NumParcGerPrc_Rea        AND RecebAuto.TipoPrc_Rea       = RecebAutoConfirmado.TipoPrc_Rea  WHERE  Banco_Bol  =  {4}    AND SeuNum_Bol =  {5};", nossoNumeroSql, campoLivre, linhaDigitavel, agenciaCodigoCedente, banco, seuNumeroSql)

            Dim sql As New StringBuilder
            sql.Append(sqlBol)

            sql.Append(sqlBolConf)

            ' Both UPDATE statements go out in a single ExecuteSql call, separated by semicolons.
            Using rp As New Boleto
                rp.ExecuteSql(sql.ToString)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub GravarLinhaDigitavelEmBoletosIncompletos()
        Try

            ' Selects boletos that have a due date, a positive value, a nosso número and a numeric
            ' campo livre, but no linha digitável yet.
            Dim query As String = " SELECT Banco_Bol        , SeuNum_Bol   FROM   Boleto   WHERE  DataVenc_bol IS NOT NULL      AND ValDoc_Bol > 0      AND (LinhaDigitavel_Bol = '' OR LinhaDigitavel_Bol IS NULL)      AND NOT (NossoNum_Bol   = '' OR NossoNum_Bol       IS NULL)      AND (ISNUMERIC(CampoLivre_Bol) = 1)"

            Using rp As New Boleto
                Dim rs As New UAURecordset
                rs = rp.LoadSqlRecordset(query, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                Do While rs.EOF = False
                    ' Calls GravaLinhaDigitavel once per row, converting the bank column to Int16
                    ' to match its parameter.
                    GravaLinhaDigitavel(rs.Fields("SeuNum_Bol").Value.ToString, CType(rs.Fields("Banco_Bol").Value, Int16))
                    rs.MoveNext()
                Loop

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Método fica encapsulado aqui para não prejudicar possíveis clientes que estão nessas condições, ainda que não dê desconto o processo contempla todas as validações
    Public Function PodeAlterarDataDeVencimentoDepoisDaCarenciaDoBoleto(dataVencimentoAtual As Date, dataVencimentoNovo As DateTime, empresa As Short, banco As Short, seuNum As String) As Boolean
        Try

            ' When the company does not grant the discount, the method returns True without
            ' querying anything.
            Dim concederDesconto As Boolean = ConcederDescontoMultaJurosAoAlterarVencimentoBoleto(empresa)
            Dim possuiCarenciaDoBoleto As Boolean = True

            If concederDesconto Then
                Using rp As New Boleto()
                Dim dataVencimentoBoleto As Date
                Dim seuNumSql As String = Replace(seuNum, "'", "''")

                Dim sqlVencimento As New StringBuilder
                ' Takes the confirmed copy with the lowest Num_Bol. The join to Boleto also
                ' requires the same nosso número and client, so confirmations made under another
                ' nosso número are ignored.
                sqlVencimento.AppendLine("SELECT TOP 1 BoletoConfirmado.DataVenc_bol")
                sqlVencimento.AppendLine("FROM BoletoConfirmado")
                sqlVencimento.AppendLine("INNER JOIN Boleto")
                sqlVencimento.AppendLine("	ON Boleto.Banco_Bol = BoletoConfirmado.Banco_Bol")
                sqlVencimento.AppendLine("	AND Boleto.SeuNum_Bol = BoletoConfirmado.SeuNum_Bol")
                sqlVencimento.AppendLine("	AND Boleto.NossoNum_Bol = BoletoConfirmado.NossoNum_Bol")
                sqlVencimento.AppendLine("	AND Boleto.ClienteVen_Bol = BoletoConfirmado.ClienteVen_Bol")
                sqlVencimento.AppendLine($"WHERE BoletoConfirmado.SeuNum_Bol = '{seuNumSql}' And BoletoConfirmado.Banco_Bol = {banco}")
                sqlVencimento.AppendLine("ORDER BY BoletoConfirmado.Num_Bol")
                Dim rs As Recordset = rp.ExecuteSql(sqlVencimento.ToString)
                ' With no matching confirmed copy, the current due date is used as the reference
                ' for the grace-window check.
                If rs.EOF Then
                    dataVencimentoBoleto = dataVencimentoAtual
                Else
                    dataVencimentoBoleto = CDate(rs.Fields("DataVenc_bol").Value)
                End If

                possuiCarenciaDoBoleto = NovaDataVencimentoBoletoDentroCarenciaDesconto(empresa, dataVencimentoBoleto, dataVencimentoNovo)
                rs.Close()
                End Using
            End If

            Return possuiCarenciaDoBoleto
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CalcularNovoValorBoletoParaNovaDataDeVencimento(dataVencimentoAtual As Date, dataVencimentoNovo As DateTime, dataCalculo As Date, valorBoletoAtual As Double, valorJurosAtrasoPorDia As Double, valorMultaAtraso As Double, diasDeCarencia As Int16, ByRef cobrouMulta As Boolean, empresa As Short, ByRef valorDescontoMultaJurosCalc As Double, banco As Short, seuNum As String) As Double
        Try

            ' When both juros and multa are below one cent, the value is returned unchanged. In
            ' that case the ByRef cobrouMulta and valorDescontoMultaJurosCalc keep whatever the
            ' caller passed.
            If valorJurosAtrasoPorDia < 0.01 And valorMultaAtraso < 0.01 Then
                Return valorBoletoAtual
            End If

            ' concederDesconto starts False. It becomes True only when the company grants the
            ' discount and the new date falls inside the window, using the same lookup as
            ' PodeAlterarDataDeVencimentoDepoisDaCarenciaDoBoleto.
            Dim concederDesconto As Boolean
            If ConcederDescontoMultaJurosAoAlterarVencimentoBoleto(empresa) Then
                Using rp As New Boleto()
                Dim dataVencimentoBoleto As Date
                Dim seuNumSql As String = Replace(seuNum, "'", "''")

                Dim sqlVencimento As New StringBuilder
                sqlVencimento.AppendLine("SELECT TOP 1 BoletoConfirmado.DataVenc_bol")
                sqlVencimento.AppendLine("FROM BoletoConfirmado")
                sqlVencimento.AppendLine("INNER JOIN Boleto")
                sqlVencimento.AppendLine("	ON Boleto.Banco_Bol = BoletoConfirmado.Banco_Bol")
                sqlVencimento.AppendLine("	AND Boleto.SeuNum_Bol = BoletoConfirmado.SeuNum_Bol")
                sqlVencimento.AppendLine("	AND Boleto.NossoNum_Bol = BoletoConfirmado.NossoNum_Bol")
                sqlVencimento.AppendLine("	AND Boleto.ClienteVen_Bol = BoletoConfirmado.ClienteVen_Bol")
                sqlVencimento.AppendLine($"WHERE BoletoConfirmado.SeuNum_Bol = '{seuNumSql}' And BoletoConfirmado.Banco_Bol = {banco}")
                sqlVencimento.AppendLine("ORDER BY BoletoConfirmado.Num_Bol")
                Dim rs As Recordset = rp.ExecuteSql(sqlVencimento.ToString)
                If rs.EOF Then
                    dataVencimentoBoleto = dataVencimentoAtual
                Else
                    dataVencimentoBoleto = CDate(rs.Fields("DataVenc_bol").Value)
                End If

                concederDesconto = NovaDataVencimentoBoletoDentroCarenciaDesconto(empresa, dataVencimentoBoleto, dataVencimentoNovo)
                rs.Close()
                End Using
            End If

            ' The grace date is derived from the current due date, not from the confirmed one.
            ' Juros and multa are then reajusted from that date.
            Dim dataCarencia As Date = CalcularDataDeCarencia(dataVencimentoAtual, diasDeCarencia)
            Dim valorJurosReajuste As Double = CalcularJurosAtrasoParaNovaDataVencimento(dataCalculo, dataVencimentoAtual, dataVencimentoNovo, dataCarencia, valorJurosAtrasoPorDia)
            Dim valorMultaReajuste As Double = CalcularMultaParaNovaDataVencimento(dataCalculo, dataVencimentoAtual, dataVencimentoNovo, dataCarencia, valorMultaAtraso)

            ' cobrouMulta is True when some multa was charged or when no multa is configured at
            ' all. For example, a multa of 0 gives True, while a multa of 10 with a reajuste of 0
            ' gives False.
            If valorMultaReajuste >= 0.01 Or valorMultaAtraso < 0.01 Then
                cobrouMulta = True
            Else
                cobrouMulta = False
            End If

            If concederDesconto Then
                Dim porcMultaDesc As Double = PorcentagemDescMultaAlterarVencBoleto(empresa)
                Dim porcJurosDesc As Double = PorcentagemDescJurosAtrasoAlterarVencBoleto(empresa)

                ' Each discount is rounded to cents and subtracted from its own component. For
                ' example, juros of 10.00 at 30% gives a discount of 3.00 and leaves 7.00, and a
                ' multa of 20.00 at 15% gives 3.00 and leaves 17.00.
                Dim descJurosReajuste = Math.Round(valorJurosReajuste * porcJurosDesc / 100, 2)
                ' The discount is added onto the value the caller passed rather than replacing it,
                ' so the caller must start it at its running total, such as 0. In the example
                ' above, 1.00 passed in becomes 7.00.
                valorDescontoMultaJurosCalc = Math.Round(valorDescontoMultaJurosCalc + descJurosReajuste, 2)
                valorJurosReajuste = Math.Round(valorJurosReajuste - descJurosReajuste, 2)

                Dim descMultaReajuste = Math.Round(valorMultaReajuste * porcMultaDesc / 100, 2)
                valorDescontoMultaJurosCalc = Math.Round(valorDescontoMultaJurosCalc + descMultaReajuste, 2)
                valorMultaReajuste = Math.Round(valorMultaReajuste - descMultaReajuste, 2)
            End If

            ' The result is the current value plus the adjusted juros and multa, rounded to two
            ' places by ArredN. Continuing the example, 100 + 7 + 17 gives 124.
            Return MetodosGerais.ArredN(valorBoletoAtual + valorJurosReajuste + valorMultaReajuste, 2)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
