' Wraps calls into the sales workspace held by Ambiente and turns their results into the shapes
' callers use: "!"/"¬" delimited strings become string grids, and returned table names are loaded
' with SELECT * into recordsets or a DataSet. Ambiente is set only by the ByRef constructor and is
' read by every method that reaches the workspace, so it must be set before those are called.
' Failures come back from the workspace either as the string "erro" or through
' Ambiente.ModuloUAU.Erros, and both are raised as exceptions. Option Compare Text makes the = and
' <> string tests below, such as "erro" and "0", case-insensitive.
Option Compare Text

Imports UAU.VendasProxy
Imports UAU.CalculoParcelas.Services
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAUADODB

Namespace Global.UAU.VendasProxy
    Public Class CalculoVendas : Implements IDisposable
        Public Property Ambiente As AmbienteDllVendas
        ''' <summary>
        ''' Keeps the caller's AmbienteDllVendas object itself, and Dispose later disposes that same
        ''' object.
        ''' </summary>
        Public Sub New(ByRef AmbienteDll As AmbienteDllVendas)
            Try
                Ambiente = AmbienteDll
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Leaves Ambiente as Nothing, so only the CSV helpers and CreateRecordsetByTable work. The
        ''' other methods read Ambiente and would throw a NullReferenceException.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Splits a "¬" delimited string into a single-row grid. For example, "a¬b¬c" gives
        ''' (0,0)="a", (0,1)="b" and (0,2)="c". An empty or Nothing string gives one row with no
        ''' columns, because Len returns 0 for both.
        ''' </summary>
        Public Function CSVUnidemensionalToArray(ByVal csv As String) As String(,)
            Dim ArrResultado(,) As String = New String(0, -1) {}
            If Len(csv) = 0 Then
                Return ArrResultado
            End If
            Dim Arr() As String = Split(csv, "¬")
            ReDim ArrResultado(0, UBound(Arr))
            For i As Long = LBound(Arr) To UBound(Arr)
                ArrResultado(0, i) = Arr(i)
            Next
            Return ArrResultado
        End Function

        ''' <summary>
        ''' Builds a grid where "!" separates rows and "¬" separates columns. The column count comes
        ''' from the widest row, and cells of shorter or empty rows stay Nothing. For example,
        ''' "a¬b!c!" gives 3x2 with (0,0)="a", (0,1)="b", (1,0)="c", and row 2 all Nothing, because
        ''' of the trailing "!".
        ''' </summary>
        Public Function CSVTwoDimensionalToArray(ByVal csv As String) As String(,)
            Dim ArrResultado(,) As String = New String(0, -1) {}
            If Len(csv) = 0 Then
                Return New String(0, -1) {}
            End If
            Dim Arr1() As String
            Dim Arr2() As String
            Dim i As Long
            Dim j As Long
            Dim m As Long
            Arr1 = Split(csv, "!")
            'verifica qual é o maior nível.
            m = 0
            ' The first pass only finds the largest column index so that the single ReDim below
            ' can size every row.
            For i = LBound(Arr1) To UBound(Arr1)
                If Len(Arr1(i)) > 0 Then
                    Arr2 = Split(Arr1(i), "¬")
                    If UBound(Arr2) > m Then m = UBound(Arr2)
                Else
                    If 0 > m Then m = 0
                End If
            Next
            ' ReDim takes upper bounds, so the grid holds UBound(Arr1)+1 rows and m+1 columns.
            ReDim ArrResultado(UBound(Arr1), m)
            For i = LBound(Arr1) To UBound(Arr1)
                If Len(Arr1(i)) > 0 Then
                    Arr2 = Split(Arr1(i), "¬")
                    For j = LBound(Arr2) To UBound(Arr2)
                        ArrResultado(i, j) = Arr2(j)
                    Next
                End If
            Next
            Return ArrResultado
        End Function
        ''' <summary>
        ''' The table name is placed into the query text as given. Callers pass the names of tables
        ''' returned by the workspace.
        ''' </summary>
        Public Function CreateRecordsetByTable(tableName As String) As Recordset
            Dim objSql As New Talledex.UAU.DAL.SqlClientEntity
            Dim query As String = String.Format("SELECT * FROM {0} ", tableName)
            Return objSql.LoadSqlRecordset(query)
        End Function


        ''' <summary>
        ''' Reads a company's early-payment discount settings. Missing settings, or a percentage
        ''' that is empty or zero, return the defaults False, 0 and Simples.
        ''' </summary>
        Public Function BuscaConfiguracaoDescontoPorAtencipacao(Empresa As Integer) As ConfigEmpresaDescontoPorAntecipacao
            Dim possuiConfiguracaoDescontoPorAntecipacao As Boolean

            Try
                Dim rsConfig As UAUADODB.Recordset = Nothing
                Dim retorno = New ConfigEmpresaDescontoPorAntecipacao()

                ' Each CASE moves the value of one configuration key into its own column and puts
                ' '' in the others. MAX per company then keeps the non-empty value, because ''
                ' sorts lowest, which turns the three key rows into one row.
                Dim sql = "SELECT Dados.CodEmp_cfg, MAX(Dados.Porc) AS Porc_des, MAX(Dados.Tipo) AS Tipo_des, 
   MAX(Dados.HabiteSe) AS HabiteSe_des 
FROM ( 
   SELECT ConfigEmpresas.CodEmp_cfg, ConfigEmpresas.Valor_cfg, 
      CASE WHEN Configuracao_cfg = 'WPorcDescAntecipacao' 
      THEN Valor_cfg 
      ELSE '' 
   END AS Porc, 
   CASE WHEN Configuracao_cfg = 'WTipoDescAntecipacao' 
      THEN Valor_cfg 
      ELSE '' 
   END AS Tipo, 
   CASE WHEN Configuracao_cfg = 'WHabiteSeDescAntecipacao' 
      THEN Valor_cfg 
      ELSE '' 
   END AS HabiteSe 
   FROM ConfigEmpresas 
   WHERE CodEmp_cfg = " & Empresa & "
) AS Dados 
GROUP BY Dados.CodEmp_cfg"

                Dim objSql As New Talledex.UAU.DAL.SqlClientEntity()
                Dim sql1 As String = String.Format("{0} ", sql)
                rsConfig = objSql.LoadSqlRecordset(sql1)

                ' With no rows, EOF is true and the flag keeps its default False, which leads to
                ' the default result.
                If (Not rsConfig.EOF) Then
                    ' AndAlso stops before CDbl when the percentage is "", so an empty value never
                    ' reaches the conversion.
                    possuiConfiguracaoDescontoPorAntecipacao = (rsConfig.Fields("Porc_des").Value <> "" AndAlso CDbl(rsConfig.Fields("Porc_des").Value) <> 0)
                End If

                If (Not possuiConfiguracaoDescontoPorAntecipacao) Then
                    retorno.HabiteSe_des = False
                    retorno.Porc_des = 0
                    retorno.Tipo_des = TipoDescontoParcela.Simples

                    Return retorno
                End If

                ' The workspace error is checked only on this path. The default path above returns
                ' before reaching it.
                If Ambiente.ModuloUAU.Erros IsNot Nothing Then
                    Throw Ambiente.ModuloUAU.Erros
                End If

                ' Only the exact text "0" gives False. An empty or null value, made "" by & "",
                ' gives True.
                retorno.HabiteSe_des = IIf(rsConfig.Fields("HabiteSe_des").Value & "" = "0", False, True)
                ' Val reads the leading number using "." as the decimal separator. "2.5" gives
                ' 2.5, "2,5" gives 2, and "" gives 0.
                retorno.Porc_des = Val(rsConfig.Fields("Porc_des").Value & "")
                retorno.Tipo_des = Val(rsConfig.Fields("Tipo_des").Value & "")

                Return retorno

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The workspace takes DataCalculo, DataVencimento and DataInicioJuros in that order, which
        ''' differs from this method's parameter order.
        ''' </summary>
        Public Function CalcularValorDoDescontoGeral(Valor As Double, DataInicioJuros As Date, DataVencimento As Date, DataCalculo As Date, Tipo_des As TipoDescontoParcela, Porc_des As Double, HabiteSe_des As Boolean, Obra As String, Empresa As Integer) As Double
            Try
                Return Ambiente.VendasWorkspace.CalculoVendas.InserirDescontoParcelaAntecipacao(Valor, DataCalculo, DataVencimento, DataInicioJuros, Tipo_des, Porc_des, HabiteSe_des, Obra, Empresa)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Resolves and checks the remittance folder, proves it is writable, has the workspace
        ''' generate the remittance there, and then turns the workspace reply into an exception, a
        ''' shown event, or a grid.
        ''' </summary>
        Public Function GravaBoletoBancario(ChavesDasParcelas As String(), DataCalculo As Date, Antecipado As Boolean, ComReajuste As Boolean, ExcluirBoletoExpirado As Boolean, FormaCobranca As TipoCobrancaBancaria, BoletoSacadoDetalhado As Boolean, CarneEmTresVias As Boolean, NaoValidarDados As Boolean, AcrescentarResiduo As Boolean, UsarPadraoCobrancaBolAvulso As Boolean, AgruparParcelas As Boolean, AgruparPorVenda As Boolean, VendaProposta As Byte, valorParcial As Double, PadraoCobranca As Integer, ExcluirBoletosExistentes As Boolean, ReaproveitarBoleto As Boolean, ValorTaxaBoletoReaproveitado As Double) As String(,)
            Try
                Dim GerConfiguracoesUAU As New Talledex.UAU.Comp.GerConfiguracoesUAU
                Dim CaminhoArquivo As String = ""
                ' The avulso boleto setting and the general remittance setting each name their own
                ' folder.
                If UsarPadraoCobrancaBolAvulso = True Then
                    CaminhoArquivo = GerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WCaminhoBoletoAvulso", "-1")
                Else
                    CaminhoArquivo = GerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WCaminhoArqRemCobranca", "-1")
                End If

                If String.IsNullOrEmpty(CaminhoArquivo) Then
                    Throw New Exception("O local para gravar o arquivo de remessa não está configurado na configuração do sistema.")
                End If
                If Not System.IO.Directory.Exists(CaminhoArquivo) Then
                    Throw New Exception("O caminho informado para gravar os arquivos da remessa não existe. verifique na configuração do sistema.")
                End If
                ' File names are appended straight onto the path, so a trailing backslash is
                ' added. The empty case was already rejected above, so Substring has at least one
                ' character.
                If CaminhoArquivo.Substring(CaminhoArquivo.Length - 1, 1) <> "\" Then
                    CaminhoArquivo = CaminhoArquivo & "\"
                End If

                ' The timestamp in the probe file name keeps it distinct from earlier probes
                ' written to the same folder.
                Dim arquivoteste As String = "RemessaCob" & DateTime.Now.ToString("ddMMyyyyhhmmss")
                Dim writer As System.IO.StreamWriter = Nothing
                ' Any failure while creating or writing the probe file is reported as a missing
                ' write permission on the folder.
                Try
                    writer = New System.IO.StreamWriter(CaminhoArquivo & arquivoteste)
                    writer.Write("teste de permissão para gravar na pasta")
                    writer.Close()
                Catch ex As Exception
                    Throw New Exception("O usuário site ou o usuário de configuração do IIS não possuí permissão para gravar na pasta '" & CaminhoArquivo & "'. Essa permissão é necessária para gravar os arquivos de remessa.")
                Finally
                    If Not writer Is Nothing Then
                        writer.Dispose()
                    End If
                    writer = Nothing
                    If System.IO.File.Exists(CaminhoArquivo & arquivoteste) Then
                        System.IO.File.Delete(CaminhoArquivo & arquivoteste)
                    End If
                End Try

                Dim sRet = Ambiente.VendasWorkspace.CobrancaBancaria.GerarRemessaCobrancaWebServer(ChavesDasParcelas, DataCalculo, Antecipado, ComReajuste, ExcluirBoletoExpirado, FormaCobranca, BoletoSacadoDetalhado, CarneEmTresVias, NaoValidarDados, AcrescentarResiduo, UsarPadraoCobrancaBolAvulso, AgruparParcelas, AgruparPorVenda, CaminhoArquivo, VendaProposta, valorParcial, PadraoCobranca, ExcluirBoletosExistentes, ReaproveitarBoleto, ValorTaxaBoletoReaproveitado)
                ' The reply has three outcomes: "erro" raises an exception, a reply containing
                ' "evento:" is shown as an event and the method returns Nothing, and anything else
                ' is parsed as a grid. Callers must therefore allow for Nothing.
                If sRet.ToString = "erro" Then
                    Throw New Exception("Erro interno ao consultar as parcelas do titular para incluir no SPC.")
                ElseIf sRet.ToString.Contains("evento:") Then
                    ' Replace removes every "evento:" in the reply, not only a leading one.
                    Dim retorno = sRet.ToString.Replace("evento:", "")
                    Ambiente.BoletoUAU.MostraFormEvento(retorno, "GravaBoletoBancario", True)
                    Return Nothing
                Else
                    Return CSVTwoDimensionalToArray(sRet)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The workspace returns the name of a table holding the results, and its rows are loaded
        ''' here as a recordset. Unlike the other methods, this call is not inside a Try block.
        ''' </summary>
        Public Function ConsultarParcelasTitularIncluirSPC(AtrasoNouMaisDias As Short, AtrasoNaNDiasInicio As Short, AtrasoNaNDiasFim As Short, MaiorAtrasoNDias As Short, qtdeParcelasAtrasadas As Short, filtrarPorTitularPrincipal As Boolean, listaTitular As String, listaEmpObr As String, naoBuscarCustas As Boolean) As Recordset
            Dim sRet
            sRet = Ambiente.VendasWorkspace.CalculoVendas.ConsultarParcelasTitularIncluirSPC(AtrasoNouMaisDias, AtrasoNaNDiasInicio, AtrasoNaNDiasFim, MaiorAtrasoNDias, qtdeParcelasAtrasadas, filtrarPorTitularPrincipal, listaTitular, listaEmpObr, naoBuscarCustas)
            If sRet.ToString = "erro" Then
                Throw New Exception("Erro interno ao consultar as parcelas do titular para incluir no SPC.")
            Else
                Dim objSql As New Talledex.UAU.DAL.SqlClientEntity()
                Dim sql As String = String.Format("SELECT * FROM {0} ", sRet)
                Dim retrs = objSql.LoadSqlRecordset(sql)
                Return retrs
            End If
        End Function

        Public Function ConsultarParcelasRelDemonstrativo(empresa As Integer, obra As String, numVenda As Integer, tiposParc As String, MostrarAPagar As Boolean, princJuros As Boolean, descontoPorAdiantamento As Boolean, valorAntecipado As Boolean, ocultaPrefCustas As Boolean, dataCalculo As String, exibirDataDeposito As Boolean, ocultarPago As Boolean, Optional desconsiderarParcelasVendaCarteira As Boolean = False) As String(,)
            Dim sRet
            ' This reply is not checked for "erro". Whatever text comes back is parsed as a grid.
            sRet = Ambiente.VendasWorkspace.RelDemonstrativo.ConsultarParcelasRelDemonstrativo(empresa, obra, numVenda, tiposParc, MostrarAPagar, princJuros, descontoPorAdiantamento, valorAntecipado, ocultaPrefCustas, dataCalculo, exibirDataDeposito, ocultarPago, desconsiderarParcelasVendaCarteira)
            Return CSVTwoDimensionalToArray(sRet)
        End Function

        Public Function ConsultarCabecalhoRelDemonstrativo(empresa As Integer, obra As String, numVenda As Integer, Optional nomefantasia As Boolean = False) As String(,)
            Dim sRet
            ' The header comes back as one "¬" delimited row, which is why the single-row parser
            ' is used.
            sRet = Ambiente.VendasWorkspace.RelDemonstrativo.PreencheVetRelCabecalho(empresa, obra, numVenda, nomefantasia)
            If sRet.ToString = "erro" Then
                Throw New Exception("Erro interno ao consultar as parcelas do titular para incluir no SPC.")
            Else
                Return CSVUnidemensionalToArray(sRet)
            End If
        End Function

        ''' <summary>
        ''' Returns a DataSet with two tables. "Parcelas" (index 0) holds paid values up to
        ''' DataVisao, and "parcelasrecebidas" (index 1) holds received instalments for the year of
        ''' DataVisao.
        ''' </summary>
        Public Function ConsultarValoresPagosIRPF(VendasObrasEmpresas As List(Of Object), DataVisao As Date, Optional TiposParcelas As String = "") As DataSet
            Dim ret As DataSet
            Dim vendasStr As String
            Dim retDb As DataTable
            Dim sRet, rs, rs1
            Try
                ret = New DataSet
                vendasStr = String.Empty

                ' Each item is read by index as item(2)-item(1)/item(0) followed by a comma. For
                ' example, {1, "OB1", 10} gives "10-OB1/1,".
                For Each itemCollection In VendasObrasEmpresas
                    vendasStr &= itemCollection(2) & "-" & itemCollection(1) & "/" & itemCollection(0) & ","
                Next
                ' Drops the final comma. An empty list leaves "" and passes it to the workspace
                ' unchanged.
                If Not String.IsNullOrEmpty(vendasStr) Then vendasStr = vendasStr.Substring(0, vendasStr.Length - 1)

                retDb = New DataTable
                sRet = Ambiente.VendasWorkspace.RelDemonstrativoIRPF.ConsultarValoresPagosIRPF(vendasStr, DataVisao, TiposParcelas)
                If sRet.ToString = "erro" Then
                    Throw New Exception("Erro interno em ConsultarValoresPagosIRPF.")
                Else
                    rs = CreateRecordsetByTable(sRet)
                    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(retDb, rs)
                    ' The table is copied so the DataSet does not keep the DataTable that is
                    ' filled.
                    ret.Tables.Add(retDb.Copy)
                    ret.Tables(0).TableName = "Parcelas"
                End If

                ' Only the year of DataVisao is passed here, while the first query received the
                ' full date.
                sRet = Ambiente.VendasWorkspace.RelDemonstrativoIRPF.MontaDadosParcelaRecebida(vendasStr, Year(DataVisao), TiposParcelas)
                If sRet.ToString = "erro" Then
                    Throw New Exception("Erro interno em MontaDadosParcelaRecebida.")
                Else
                    rs1 = CreateRecordsetByTable(sRet)
                    ' A fresh table is used, so the second fill does not add rows or columns to
                    ' the first result.
                    retDb = New DataTable
                    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(retDb, rs1)
                    ret.Tables.Add(retDb.Copy)
                    ret.Tables(1).TableName = "parcelasrecebidas"
                End If
                Return ret
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Passes the instalment keys held in parcela (company, project, sale, number, general
        ''' number, type) to the workspace discount calculation, together with the given values and
        ''' dates.
        ''' </summary>
        Public Function CalcularDescontoAntecipacaoVenda(parcela As ParcelasBoleto, datacalculo As Date, valorPrc As Double, dataVencimento As Date, dataProrrogacao As Date, TotalParcelasSelecionadas As Integer, blnAntecipado As Boolean, TotalParaQuitacao As Integer) As Double

            Try
                Dim desconto As Double
                desconto = Ambiente.VendasWorkspace.CalculoVendas.CalcularDescontoAntecipacaoParcela(valorPrc, blnAntecipado, datacalculo, parcela.Empresa_reaj, parcela.Obra_reaj, parcela.NumVenda_reaj, parcela.NumParc_reaj, parcela.NumParcGer_reaj, parcela.Tipo_reaj, dataVencimento, dataProrrogacao, TotalParaQuitacao, TotalParcelasSelecionadas)
                ' The workspace reports failures through Ambiente.ModuloUAU.Erros instead of
                ' throwing, so this check must follow the call.
                If Ambiente.ModuloUAU.Erros IsNot Nothing Then
                    Throw Ambiente.ModuloUAU.Erros
                End If
                Return desconto
            Catch ex As Exception
                Throw
            End Try
        End Function


#Region "IDisposable Support"
        Private disposedValue As Boolean

        ''' <summary>
        ''' Only sets the flag, because the object holds nothing of its own to release.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            If Ambiente IsNot Nothing Then Ambiente.Dispose()
            ' Ambiente, when set, is disposed above on every call, so an instance passed to the constructor
            ' must not be used after this object is disposed.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Holds the result of BuscaConfiguracaoDescontoPorAtencipacao. The defaults False, 0 and
    ''' Simples mean the company has no configured discount.
    ''' </summary>
    Public Class ConfigEmpresaDescontoPorAntecipacao
        Public Property Porc_des As Double
        Public Property Tipo_des As TipoDescontoParcela
        Public Property HabiteSe_des As Boolean
    End Class
End Namespace
