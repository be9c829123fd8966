' Part of GerNotaFiscal, it holds electronic-invoice data helpers. They append observation text to
' stored e-invoice notes, keep correction letters by company and invoice number, and record
' city-hall return messages for RPS batches. It can also find service invoices by RPS number. Each
' method builds a fresh repository object, either loads through its query API or runs
' parameterized SQL, and rethrows any error unchanged. Only the first
' GravarMensagemRetornoPrefeitura overload uses the thread's transaction manager; the other
' methods run their statements directly.
Option Explicit On

Imports Microsoft.VisualBasic

Imports System
Imports Talledex.UAU.DAL
Imports System.Data
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Repositorio
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.ModeloNotaFiscal
Imports UAUADODB

Partial Public Class GerNotaFiscal

#Region "Métodos"

#Region "Nfe Elet"

    ''' <summary>
    ''' Sobrecarga, recebe par tipo important adicionar o texto a Obs Nfe já existente, 
    ''' pois existem casos que tanto prefeitura mais secretaria de fazenda estão utilizando 
    ''' o mesmo campo, para informar algum motivo de rejeição.
    ''' </summary>
    Public Sub AtualizarObservacaoServicoNfe(ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal Observacao As String, ByVal TipoNF As TipoNotaFiscais)
        ' Objetos das notas 
        Dim objNotaFiscalElet As New Repositorio.NotaFiscalElet
        ' Used only by the branch for inbound notes, when TipoNF is not Saida.
        Dim objNotaFiscalEntElet As New Repositorio.NotaFiscalEntElet
        Dim oListParam As New ListDictionary
        Dim sParte As New StringBuilder
        Dim ObsNFe As String = ""

        Try
            ' Buscando observações nfe já existente
            If TipoNF = TipoNotaFiscais.Saida Then

                With objNotaFiscalElet
                    ' Consultando
                    .Query.AddResultColumn(NotaFiscalElet.ColumnNames.ObsNFe_nfe)
                    .Where.Empresa_nfe.Value = Empresa
                    .Where.NumNf_nfe.Value = NumNf

                    .Query.Load()

                    ' With no matching row, ObsNFe stays empty and the update writes Observacao
                    ' alone; otherwise a blank line separates the old text from the new. Example:
                    ' stored "A" plus Observacao "B" becomes "A", a blank line, then "B".
                    If Not .DefaultView.EOF Then
                        ObsNFe = NFUtilitarios.ParaString(.DefaultView.Fields(NotaFiscalElet.ColumnNames.ObsNFe_nfe).Value) & vbNewLine & vbNewLine
                    End If
                End With

                ' A new instance runs the update, apart from the object that still holds the
                ' loaded query.
                objNotaFiscalElet = New Repositorio.NotaFiscalElet

                ' Atualizando
                sParte.Append("UPDATE NotaFiscalElet " & _
                         "SET ObsNFe_nfe = @P1 ")
                ' Holds the full merged text, so the old observation is kept rather than
                ' overwritten.
                oListParam.Add(NotaFiscalElet.Parameters.ObsNFe_nfe, ObsNFe & Observacao)
                sParte.Append(" WHERE " & _
                        "Empresa_nfe = @Empresa_nfe " & _
                        "AND NumNf_nfe = @NumNf_nfe")
                oListParam.Add(NotaFiscalElet.Parameters.Empresa_nfe, Empresa)
                oListParam.Add(NotaFiscalElet.Parameters.NumNf_nfe, NumNf)
                ' If no row has this company and number, the UPDATE changes nothing and no row is
                ' inserted.
                objNotaFiscalElet.ExecuteSql(sParte.ToString, oListParam, CommandTypeEnum.adCmdText)

            Else

                With objNotaFiscalEntElet
                    ' Consultando
                    .Query.AddResultColumn(NotaFiscalEntElet.ColumnNames.ObsNFe_nfee)
                    .Where.Empresa_nfee.Value = Empresa
                    .Where.NumNfe_nfee.Value = NumNf

                    .Query.Load()

                    If Not .DefaultView.EOF Then
                        ObsNFe = NFUtilitarios.ParaString(.DefaultView.Fields(NotaFiscalEntElet.ColumnNames.ObsNFe_nfee).Value) & vbNewLine & vbNewLine
                    End If
                End With

                objNotaFiscalEntElet = New Repositorio.NotaFiscalEntElet

                ' Atualizando
                sParte.Append("UPDATE NotaFiscalEntElet " & _
                         "SET ObsNFe_nfee = @P1 ")

                ' Same merge rule as the outbound branch: existing inbound text, a blank line,
                ' then the new observation.
                oListParam.Add(NotaFiscalEntElet.Parameters.ObsNFe_nfee, ObsNFe & Observacao)

                sParte.Append(" WHERE " & _
                        "Empresa_nfee = @Empresa_nfee " & _
                        "AND NumNfe_nfee = @NumNfe_nfee")

                oListParam.Add(NotaFiscalEntElet.Parameters.Empresa_nfee, Empresa)
                oListParam.Add(NotaFiscalEntElet.Parameters.NumNfe_nfee, NumNf)

                objNotaFiscalElet.ExecuteSql(sParte.ToString, oListParam, CommandTypeEnum.adCmdText)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Carta de Correção Elétronica"

    ''' <summary>
    ''' Insertion is left entirely to the repository; the info object passes through unchanged.
    ''' </summary>
    Public Sub InserirCartaCorrecaoElet(ByVal oInfo As CartaCorrecaoEletInfo)
        Dim oCartaCorrecaoElet As Repositorio.CartaCorrecaoElet
        Try
            oCartaCorrecaoElet = New Repositorio.CartaCorrecaoElet
            oCartaCorrecaoElet.Insert(oInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirCartaCorrecaoElet(ByVal Empresa As Integer, ByVal NumNf As Integer)
        Dim oCartaCorrecaoElet As Repositorio.CartaCorrecaoElet
        Try
            oCartaCorrecaoElet = New Repositorio.CartaCorrecaoElet
            ' CShort raises an overflow error when Empresa is outside the Int16 range (above 32767
            ' or below -32768), before any delete runs.
            oCartaCorrecaoElet.Delete(CShort(Empresa), NumNf)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarCartaCorrecaoElet(ByVal Empresa As Integer, ByVal NumNf As Integer) As CartaCorrecaoEletInfo
        Dim oCartaCorrecaoElet As Repositorio.CartaCorrecaoElet
        Try
            oCartaCorrecaoElet = New Repositorio.CartaCorrecaoElet
            ' Callers receive Nothing when no letter exists for the key, so they must check before
            ' using the result.
            If oCartaCorrecaoElet.LoadByPrimaryKey(CShort(Empresa), NumNf) Then
                Return oCartaCorrecaoElet.GetInfoData()
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Prefeitura"
    Public Function ExisteLoteRps(ByVal Num_nflt As Integer) As Boolean
        Try
            Dim objNotaFiscalLoteRPSNfse As New Repositorio.NotaFiscalLoteRPSNfse
            objNotaFiscalLoteRPSNfse.LoadByPrimaryKey(Num_nflt)
            ' A row is loaded by key, and existence is judged by whether the view has any row.
            Return Not objNotaFiscalLoteRPSNfse.DefaultView.EOF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates a new RPS batch row holding the message and links the invoice to it. Both writes
    ''' share the thread transaction, so if either fails, both are rolled back.
    ''' </summary>
    Public Sub GravarMensagemRetornoPrefeitura(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal ObsRetorno_nflt As String, ByVal UsrCad_nflt As String)
        Dim objNotaFiscalLoteRPSNfse As New Repositorio.NotaFiscalLoteRPSNfse

        Dim objTransactionCtrl As TransactionMgr = Nothing

        Try

            objTransactionCtrl = TransactionMgr.ThreadTransactionMgr

            ' Inicia uma transação
            objTransactionCtrl.BeginTransaction()
            ' Stamped with the current time and the fixed value 1; the returned batch number is
            ' what links the invoice on the next line.
            Dim num_nflt As Integer = InserirNotaFiscalLoteRPSNfse(Date.Now, 1, UsrCad_nflt, ObsRetorno_nflt)
            InserirNotaFiscalEnvio(Empresa_nf, Num_nf, num_nflt)

            ' Encerra a transação.
            objTransactionCtrl.CommitTransaction()
        Catch ex As Exception
            ' Em caso de erro. Efetua um rollback.
            objTransactionCtrl.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends text to the message of an existing batch and can also reset its registration date.
    ''' </summary>
    Public Sub GravarMensagemRetornoPrefeitura(ByVal Num_nflt As Integer, ByVal ObsRetorno_nflt As String, ByVal DataCad_nflt As Date)
        Dim objNotaFiscalLoteRPSNfse As New Repositorio.NotaFiscalLoteRPSNfse
        Dim objParam As UAUADODB.Parameter = Nothing
        Dim oListParam As New ListDictionary
        Dim Msg As String = ""
        Dim sParte As New StringBuilder
        Try

            ' Empty text leaves the batch untouched; VB string comparison also treats Nothing as
            ' equal to "".
            If ObsRetorno_nflt = "" Then Exit Sub

            objNotaFiscalLoteRPSNfse.LoadByPrimaryKey(Num_nflt)
            sParte.Append("UPDATE NotaFiscalLoteRPSNfse SET ObsRetorno_nflt = @P1")

            If Not objNotaFiscalLoteRPSNfse.DefaultView.EOF Then
                ' Appending "" turns a null or DBNull field into a string, so Msg can be tested
                ' against "" below.
                Msg = objNotaFiscalLoteRPSNfse.DefaultView.Fields("ObsRetorno_nflt").Value & ""
            End If

            objParam = UAUADODBUtil.CriaADODBAParameter("@ObsRetorno_nflt", SqlDbType.NText, 1073741823)
            ' Unlike AtualizarObservacaoServicoNfe, the separator is added only when old text
            ' exists. Example: old "X" plus new "Y" gives "X", a blank line, "Y"; with no old
            ' text, just "Y".
            oListParam.Add(objParam, IIf(Msg <> "", Msg & vbNewLine & vbNewLine, "") & ObsRetorno_nflt)
            objParam = Nothing

            ' #1/1/0001# is Date's default value; passing it keeps the stored date and leaves the
            ' column out of the SET clause.
            If DataCad_nflt <> #1/1/0001# Then
                sParte.Append(", DataCad_nflt = @DataCad_nflt")
                objParam = UAUADODBUtil.CriaADODBAParameter("@DataCad_nflt", SqlDbType.DateTime, 0)
                oListParam.Add(objParam, DataCad_nflt)
            End If

            sParte.Append(" WHERE Num_nflt = @Num_nflt")

            objParam = UAUADODBUtil.CriaADODBAParameter("@Num_nflt", SqlDbType.Int, 0)
            oListParam.Add(objParam, Num_nflt)

            ' A Num_nflt with no row makes the UPDATE a no-op, with no error.
            objNotaFiscalLoteRPSNfse.ExecuteSql(sParte.ToString, oListParam, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Buscar nota fiscal pelo número de RPS
    ''' </summary>
    ''' <param name="EmpresaEscr"></param>
    ''' <param name="NumRPS"></param>
    Public Function ConsultarNotaFiscalPorNumeroRps(ByVal EmpresaEscr As Integer, ByVal NumRPS As Integer, ByVal AmbienteEmissao As Byte) As Recordset
        ' Returns the loaded view of matching invoices, which may be empty; AmbienteEmissao
        ' selects the emission environment recorded on the service e-invoice.
        Dim objNotasFiscais As New Repositorio.NotasFiscais
        Try
            With objNotasFiscais
                'campos a serem buscados
                .Query.AddResultColumn("Num_nf")
                .Query.AddResultColumn("Empresa_nf")
                .Query.AddResultColumn("Serie_nf")
                .Query.AddResultColumn("EmpresaEscr_nf")
                .Query.AddResultColumn("Especie_nf")
                .Query.AddResultColumn("NfEletronica_nf")
                .Query.AddResultColumn("NumRPS_nf")
                .Query.AddResultColumn("Tipo_nf")
                .Query.AddResultColumn("Obs_nf")
                .Query.AddResultColumn("EmpresaNfSub_nfse")
                .Query.AddResultColumn("NumNfSub_nfse")
                .Query.AddResultColumn("AmbienteEmissao_nfse")

                ' The inner join drops invoices that have no NotaFiscalServElet row, so only
                ' service e-invoices can match.
                .Joins.Add("NotaFiscalServElet", JoinParameter.enumJoinType.InnerJoin)
                .Joins("NotaFiscalServElet").Empresa_nf.JoinColumn = "Empresa_nfse"
                .Joins("NotaFiscalServElet").Num_nf.JoinColumn = "NumNf_nfse"

                ' The environment, RPS number and issuing company filters are combined with AND.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND, "NotaFiscalServElet.AmbienteEmissao_nfse", SqlDbType.TinyInt, WhereParameter.Operand.Equal, AmbienteEmissao)
                .Where.NumRPS_nf.Value = NumRPS
                .Where.EmpresaEscr_nf.Value = EmpresaEscr
                .Query.Load()
            End With

        Catch ex As Exception
            Throw
        End Try
        ' Reached only after a successful load, because any exception is rethrown first.
        Return objNotasFiscais.DefaultView
    End Function
#End Region

#End Region

End Class
