' Supports changing the SeuNum of boletos and computing the fine and interest for moving a due
' date. AlterarSeuNumeroDeVariosBoletos parses an '@' and '-' delimited request and validates each
' entry against the Boleto table through ExisteBoletoAtivoComSeuNumero. With two foreign keys
' unchecked, it then reads each slip's collection data with BuscaDadosDoBoleto and passes that
' data to AlterarSeuNumeroBoleto. The foreign-key helper functions only build ALTER TABLE text and
' execute nothing themselves. The grace-date, fine and interest functions are pure date
' arithmetic: CalcularDataDeCarencia yields the cutoff that the other two compare the new due date
' against.
Imports System.Data.SqlClient
Imports UAU.Comp.Boletos.UAU.Comp.Boletos
Imports UAU.Interfaces.Comp
Imports UAU.Interfaces.Infra
Imports Talledex.UAU.DAL
Imports UAU.Dal.Contracts
Imports Talledex.UAU.Repositorio.RepositorioModelos
Imports UAUADODB
Imports UAU.Interfaces.Comp.Cobranca

Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports System.Linq
Imports System.Transactions
Imports UAU.Comp.Banco
Imports System.Net.Mail

Imports UAUADODB._Recordset
Imports UAU.Interfaces.DTO
Imports UAU.Interfaces.DTO.Infra
Imports UAU.Interfaces.DTO.Cobranca
Imports UAU.Helpers
Imports UAU.Interfaces.DTO.ContasReceber
Imports System.Collections.Generic
Imports System.Data
Imports UAU.Infra.WcfHelpers

Imports UAU.Dal.Interfaces


Namespace Boletos

    Partial Public Class GerBoleto

        ''' <summary>
        ''' Adds the grace days to the current due date and moves a weekend result to the following
        ''' Monday. Weekday counts Sunday as day 1, which matches FirstDayOfWeek.Sunday = 1 and
        ''' FirstDayOfWeek.Saturday = 7. Example: a Thursday due date with 2 grace days lands on
        ''' Saturday, and adding 2 gives Monday. With 3 grace days it lands on Sunday, and adding 1
        ''' gives Monday. Holidays are not considered.
        ''' </summary>
        Private Function CalcularDataDeCarencia(dataVencimentoAtual As DateTime, diasDeCarencia As Short) As DateTime
            Try
                Dim dataDeCarencia = DateAdd(DateInterval.DayOfYear, diasDeCarencia, dataVencimentoAtual)
                Select Case Weekday(dataDeCarencia)

                    Case FirstDayOfWeek.Sunday
                        dataDeCarencia = DateAdd(DateInterval.DayOfYear, 1, dataDeCarencia)
                    Case FirstDayOfWeek.Saturday
                        dataDeCarencia = DateAdd(DateInterval.DayOfYear, 2, dataDeCarencia)
                End Select

                Return dataDeCarencia

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the whole fine or nothing, with no proration. The fine applies only when the new
        ''' due date is strictly after the grace date, so a new date equal to the grace date is
        ''' still free. Example: with grace Jan 12, a new due date of Jan 12 gives 0 and Jan 13
        ''' gives valorMultaAtraso.
        ''' </summary>
        Private Function CalcularMultaParaNovaDataVencimento(dataCalculo As DateTime, dataVencimentoAtual As DateTime,
            dataVencimentoNovo As DateTime, dataDeCarencia As DateTime, valorMultaAtraso As Double) As Double


            Try
                ' dataCalculo is used only here: a zero fine on a slip already past its due date
                ' returns 0 before the grace comparison.
                If ((valorMultaAtraso = 0) AndAlso (dataCalculo > dataVencimentoAtual)) Then
                    Return 0
                End If

                If (dataVencimentoNovo > dataDeCarencia) Then
                    Return valorMultaAtraso
                Else
                    Return 0
                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Charges a per-day rate for each day between a start date and the new due date, and
        ''' charges nothing unless the new due date is strictly after the grace date. A rate of zero
        ''' or below always yields 0.
        ''' </summary>
        Private Function CalcularJurosAtrasoParaNovaDataVencimento(dataCalculo As DateTime, dataVencimentoAtual As DateTime,
            dataVencimentoNovo As DateTime, dataDeCarencia As DateTime, valorJurosAtrasoPorDia As Double) As Double


            Try
                If (valorJurosAtrasoPorDia <= 0) Then
                    Return 0
                End If

                Dim dataInicialDoCalculo As DateTime

                ' Interest starts at whichever date is later, the calculation date or the current
                ' due date, so days before the due date are never charged.
                If (dataCalculo > dataVencimentoAtual) Then
                    dataInicialDoCalculo = dataCalculo
                Else
                    dataInicialDoCalculo = dataVencimentoAtual
                End If

                If (dataVencimentoNovo > dataDeCarencia) Then

                    ' Days are counted from the start date, not from the grace date, so once the
                    ' grace date is passed the grace days are charged too. Example: with rate 0.5,
                    ' due Jan 10, calculation Jan 5, grace Jan 12 and new due Jan 20, the start is
                    ' Jan 10, giving 10 days and a result of 5.0.
                    Dim diasDeAtraso = DateDiff(DateInterval.DayOfYear, dataInicialDoCalculo, dataVencimentoNovo)

                    Return (valorJurosAtrasoPorDia * diasDeAtraso)
                Else
                    Return 0
                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' True when a Boleto row for this bank and SeuNum has a non-empty NossoNum_bol. seuNumero
        ''' goes through Long.Parse before it is placed in the SQL text, so a non-numeric value
        ''' throws FormatException and leading zeros are dropped.
        ''' </summary>
        Public Function BoletoTemNossoNumeroGerado(banco As Short, seuNumero As String) As Boolean

            Dim bo As New Talledex.UAU.Repositorio.Boleto
            Dim rs As New UAUADODB.RecordsetClass

            Try
                Dim sQuery As String

                sQuery = "" &
                " SELECT NossoNum_bol " &
                " FROM Boleto " &
                " WHERE Banco_bol = " & banco & "  " &
                " AND SeuNum_bol = " & Long.Parse(seuNumero) & "  " &
                " AND NossoNum_bol <> '' AND NossoNum_bol IS NOT NULL"

                rs = bo.LoadSqlRecordset(sQuery)

                ' Only EOF is read, so any matching row means True.
                Dim temNossoNumero As Boolean = Not rs.EOF
                rs.Close()
                Return temNossoNumero

            Catch ex As Exception
                Throw

            End Try


        End Function

        ''' <summary>
        ''' The query tests only SeuNum_Bol and Banco_Bol, so any Boleto row with that pair returns
        ''' True. AlterarSeuNumeroDeVariosBoletos uses it both to reject a new number that is taken
        ''' and to require that the current number exists. seuNumero must parse as Long.
        ''' </summary>
        Public Function ExisteBoletoAtivoComSeuNumero(banco As Short, seuNumero As String) As Boolean
            Dim bo As New Talledex.UAU.Repositorio.Boleto
            Dim sQuery As String
            Dim rs As UAUADODB.Recordset

            Try

                sQuery = String.Format(" SELECT SeuNum_Bol FROM Boleto WHERE SeuNum_Bol = {0} AND Banco_Bol = {1}", Long.Parse(seuNumero), banco)
                rs = bo.ExecuteSql(sQuery)
                Dim existe As Boolean = Not rs.EOF
                rs.Close()
                Return existe

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>Bank numbers tested here.</summary>
        Public Enum TipoBanco
            BANCO_SANTANDER = 33
        End Enum

        ''' <summary>
        ''' Reads the collection data of one slip by joining Boleto to its ParametroCobranca row on
        ''' company and parameter number, and returns that data through the ByRef arguments. Only
        ''' the first row is read. When nothing matches, the ByRef arguments keep the values the
        ''' caller passed in.
        ''' </summary>
        Private Sub BuscaDadosDoBoleto(banco As Short, seuNumero As String, ByRef tipoDeCobranca As Byte, ByRef carteira As String,
                                       ByRef agencia As String, ByRef conta As String, ByRef dataVencimento As DateTime,
                                       ByRef valor As Double,
                                       ByRef convenio As String,
                                       ByRef tipoModalidade As Integer)


            Dim bo As New Talledex.UAU.Repositorio.Boleto
            Dim sQuery As String
            Dim rs As UAUADODB.Recordset

            Try
                sQuery = " SELECT SeuNum_Bol, TipoCobranca_bol, CarteiraCbc_pcb, Agencia_bol, ContaBanco_pcb, DataVenc_bol, ValDoc_Bol, Config01_pcb, Config03_pcb  " &
                     " FROM Boleto  " &
                     " INNER Join ParametroCobranca " &
                     "     On ParametroCobranca.Empresa_pcb = Boleto.EmpresaPcb_bol  " &
                     "     AND ParametroCobranca.Num_pcb = Boleto.NumPcb_bol " &
                     " " &
                     String.Format(" WHERE SeuNum_Bol = {0}  ", Long.Parse(seuNumero)) &
                     String.Format(" AND Banco_Bol = {0} ", banco)

                rs = bo.ExecuteSql(sQuery)
                If Not rs.EOF Then
                    tipoDeCobranca = rs.Fields("TipoCobranca_bol").Value
                    carteira = rs.Fields("CarteiraCbc_pcb").Value
                    agencia = rs.Fields("Agencia_bol").Value
                    conta = rs.Fields("ContaBanco_pcb").Value
                    dataVencimento = rs.Fields("DataVenc_bol").Value
                    valor = rs.Fields("ValDoc_Bol").Value
                    ' The covenant and modality come from Config01_pcb and Config03_pcb only for
                    ' bank 33. Every other bank gets an empty string and 0.
                    If banco = TipoBanco.BANCO_SANTANDER Then
                        convenio = rs.Fields("Config01_pcb").Value
                        tipoModalidade = rs.Fields("Config03_pcb").Value
                    Else
                        convenio = ""
                        tipoModalidade = 0
                    End If
                End If
                rs.Close()
            Catch ex As Exception
                Throw
            End Try


        End Sub

        ''' <summary>
        ''' These helpers return T-SQL text for the caller to run through ExecuteSql. NOCHECK stops
        ''' SQL Server from enforcing the named foreign key until a matching CHECK statement runs.
        ''' </summary>
        Private Function DesabilitarFKRecebAuto() As String
            Return "ALTER TABLE RecebAuto NOCHECK CONSTRAINT FK_RecebAuto_Boleto "
        End Function

        ''' <summary>
        ''' CHECK makes SQL Server enforce the key again for new changes. Without WITH CHECK, it
        ''' does not revalidate rows written while the key was off.
        ''' </summary>
        Private Function HabilitarFKRecebAuto() As String
            Return "ALTER TABLE RecebAuto CHECK CONSTRAINT FK_RecebAuto_Boleto"
        End Function

        Private Function DesabilitarFKBoletoMensagemDetalhe() As String
            Return "ALTER TABLE BoletoMensagemDetalhe NOCHECK CONSTRAINT FK_BoletoMensagemDetalhe_Boleto "
        End Function

        Private Function HabilitarFKBoletoMensagemDetalhe() As String
            Return "ALTER TABLE BoletoMensagemDetalhe CHECK CONSTRAINT FK_BoletoMensagemDetalhe_Boleto"
        End Function

        ''' <summary>
        ''' Same pattern for the keys from RecebAutoConfirmado and BoletoConfirmadoHistOcorr to
        ''' BoletoConfirmado.
        ''' </summary>
        Private Function DesabilitarFKRecebAutoConfirmado() As String
            Return "ALTER TABLE RecebAutoConfirmado NOCHECK CONSTRAINT FK_RecebAutoConfirmado_BoletoConfirmado "
        End Function

        Private Function HabilitarFKRecebAutoConfirmado() As String
            Return "ALTER TABLE RecebAutoConfirmado CHECK CONSTRAINT FK_RecebAutoConfirmado_BoletoConfirmado"
        End Function

        Private Function DesabilitarFKBoletoConfirmadoHistOcorr() As String
            Return "ALTER TABLE BoletoConfirmadoHistOcorr NOCHECK CONSTRAINT FK_BoletoConfirmadoHistOcorr_BoletoConfirmado"
        End Function

        Private Function HabilitarFKBoletoConfirmadoHistOcorr() As String
            Return "ALTER TABLE BoletoConfirmadoHistOcorr CHECK CONSTRAINT FK_BoletoConfirmadoHistOcorr_BoletoConfirmado"
        End Function


        ''' <summary>Position of each field in an entry of AlterarSeuNumeroDeVariosBoletos.</summary>
        Private Enum coluna
            banco = 0
            seuNumeroAtual = 1
            seuNumeroNovo = 2
            linhaDigitavelNova = 3
            nossoNumeroNovo = 4
        End Enum

        ''' <summary>
        ''' The input is a list of entries separated by '@', each with five '-' separated fields in
        ''' the order of coluna. For example, '33-100-200-L-N' moves SeuNum 100 of bank 33 to 200.
        ''' Each handled entry gets a message beginning with 'OK:' or 'ERRO:'. Sucesso becomes True
        ''' once any entry is changed.
        ''' </summary>
        Public Function AlterarSeuNumeroDeVariosBoletos(bancoSeusNumerosConcatenados As String, usuarioAlterou As String) As ResultadoExecucao

            Dim resultado As ResultadoExecucao = New ResultadoExecucao

            Dim tipoDeCobranca As Byte
            Dim agencia As String = String.Empty
            Dim numeroConta As String = String.Empty
            Dim carteira As String = String.Empty
            Dim convenio As String = String.Empty

            Dim dataVencimento As Date = Nothing
            Dim valor As Double = 0
            Dim modalidade As Integer = 0

            Try
                resultado.Continua = True
                resultado.Sucesso = False


                ' Both inputs are checked before returning, so a call missing both gets two
                ' messages.
                If String.IsNullOrEmpty(bancoSeusNumerosConcatenados) Then
                    resultado.Continua = False
                    resultado.AddMensagem("Não foram identificados os números para alteração.")
                End If

                If String.IsNullOrEmpty(usuarioAlterou) Then
                    resultado.Continua = False
                    resultado.AddMensagem("O usuário de alteração não foi informado.")
                End If

                If Not resultado.Continua Then

                    Return resultado
                End If

                Dim boletos As List(Of String)

                boletos = bancoSeusNumerosConcatenados.Split("@").ToList()

                ' Distinct removes only textually identical entries. Two spellings of the same
                ' numbers, such as '100' and '0100', both reach the checks below.
                boletos = boletos.Distinct().ToList()

                Dim listaDeBoletosAlterar As List(Of Array) = New List(Of Array)

                For Each boleto As String In boletos

                    Dim param As Array = boleto.Split("-").ToArray()

                    ' An entry without exactly five fields is skipped with no message. A '-'
                    ' inside any field raises the field count, so that entry is skipped too.
                    If (param.GetUpperBound(0) = 4) Then

                        ' The checks run in order, and the first failure decides the message. Both
                        ' database checks see Boleto as it was before this call, because updates
                        ' start only after this loop.
                        If (ExisteBoletoAtivoComSeuNumero(param(coluna.banco), param(coluna.seuNumeroNovo))) Then

                            resultado.AddMensagem(String.Format("ERRO:Nosso nº. banco: {0}/{1} não foi alterado para {2}, novo número já está sendo utilizado por outro boleto ativo.",
                                                            param(coluna.banco),
                                                            param(coluna.seuNumeroAtual),
                                                            param(coluna.seuNumeroNovo)))

                        ElseIf (Not ExisteBoletoAtivoComSeuNumero(param(coluna.banco), param(coluna.seuNumeroAtual))) Then

                            resultado.AddMensagem(String.Format("ERRO:Nosso nº. banco: {0}/{1} não foi alterado para {2}, pois não existe boleto ativo com o número original.",
                                                          param(coluna.banco),
                                                          param(coluna.seuNumeroAtual),
                                                          param(coluna.seuNumeroNovo)))

                        ElseIf (listaDeBoletosAlterar.Any(Function(p As Array) CStr(p(coluna.banco)) = CStr(param(coluna.banco)) AndAlso Long.Parse(p(coluna.seuNumeroNovo)) = Long.Parse(param(coluna.seuNumeroNovo)) AndAlso Long.Parse(p(coluna.seuNumeroAtual)) <> Long.Parse(param(coluna.seuNumeroAtual)))) Then

                            ' Reached when an earlier queued entry of the same bank, compared as
                            ' text, already targets the same new number, compared as Long, from a
                            ' different current number.
                            resultado.AddMensagem(String.Format("ERRO:Nosso nº. banco: {0}/{1} não foi alterado para {2}, novo número já informado para outro boleto da lista.",
                                                            param(coluna.banco),
                                                            param(coluna.seuNumeroAtual),
                                                            param(coluna.seuNumeroNovo)))

                        ElseIf (Not ExisteNumeroBoletoOriginalNaLista(param(coluna.banco), param(coluna.seuNumeroAtual), listaDeBoletosAlterar)) Then

                            ' An entry is queued only when ExisteNumeroBoletoOriginalNaLista
                            ' returns False for its current number. Otherwise it is dropped with
                            ' no message.
                            listaDeBoletosAlterar.Add(param)

                        End If


                    End If

                Next

                ' With nothing queued, no SQL runs and Sucesso stays False.
                If (listaDeBoletosAlterar.Count > 0) Then

                    Dim bo As New Talledex.UAU.Repositorio.Boleto

                    ' Checking of RecebAuto and BoletoMensagemDetalhe against Boleto is turned off
                    ' for the whole loop. It is turned back on after the loop, also when a slip
                    ' fails.
                    Try
                    bo.ExecuteSql(Me.DesabilitarFKRecebAuto())
                    bo.ExecuteSql(Me.DesabilitarFKBoletoMensagemDetalhe())

                    For Each param As Array In listaDeBoletosAlterar

                        ' Runs with the new number before the slip's data is read and its number
                        ' changed.
                        AtualizarNumControlSeuNumeroBoleto(param(coluna.banco), param(coluna.seuNumeroNovo))

                        ' The lookup uses the current number because the row still carries that
                        ' number at this point. The variables declared at the top are overwritten
                        ' for each entry that BuscaDadosDoBoleto finds.
                        BuscaDadosDoBoleto(param(coluna.banco),
                                              param(coluna.seuNumeroAtual),
                                              tipoDeCobranca,
                                              carteira,
                                              agencia,
                                              numeroConta,
                                              dataVencimento,
                                              valor,
                                              convenio,
                                              modalidade)

                        If (AlterarSeuNumeroBoleto(param(coluna.banco),
                                                   param(coluna.seuNumeroAtual),
                                                   param(coluna.seuNumeroNovo),
                                                   tipoDeCobranca,
                                                   param(coluna.linhaDigitavelNova),
                                                   carteira,
                                                   agencia,
                                                   numeroConta,
                                                   dataVencimento,
                                                   valor,
                                                   param(coluna.nossoNumeroNovo),
                                                   usuarioAlterou,
                                                   convenio,
                                                   modalidade
                                                   )) Then

                            ' One success is enough for Sucesso. Failures of other entries show up
                            ' only as ERRO messages.
                            resultado.Sucesso = True
                            resultado.AddMensagem(String.Format("OK:Nosso nº. banco: {0} de {1} para {2}", param(coluna.banco), param(coluna.seuNumeroAtual), param(coluna.seuNumeroNovo)))
                        Else
                            resultado.AddMensagem(String.Format("ERRO:Nosso nº. banco: {0}/{1} não foi alterado para{2}{3}{4}, ocorreu problemas na consulta.",
                                                                param(coluna.banco),
                                                                param(coluna.seuNumeroAtual), vbTab,
                                                                param(coluna.seuNumeroNovo),
                                                                vbTab))
                        End If

                    Next

                    Finally
                    ' If an exception ends the loop, these statements run first, and the exception
                    ' then reaches the outer Catch and is rethrown. The messages gathered so far
                    ' are not returned in that case.
                    bo.ExecuteSql(Me.HabilitarFKRecebAuto())
                    bo.ExecuteSql(Me.HabilitarFKBoletoMensagemDetalhe())
                    End Try
                End If

                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function


    End Class

End Namespace
