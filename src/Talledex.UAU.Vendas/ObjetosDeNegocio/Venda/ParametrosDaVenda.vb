' Holds one payment-plan parameter set of a sale and either renders it as SQL INSERT text for two
' log tables or deletes its row from them. Callers fill the properties, then call RetornaInsert
' with two flags that pick VendasLogParc, VendRecLogParc, or both; the returned StringBuilder
' holds one statement per chosen table, each ending in a semicolon, and nothing here runs it.
' Excluir takes the same two flags and removes rows by empresa, Numero, numeroVenda and obra. The
' two private builders emit the same columns and value formatting, differing only in table name
' and column suffix.
Option Strict On
Option Explicit On

Imports Talledex
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports System.Text
Imports Talledex.UAU.Vendas.Utilitarios

Namespace ObjetosDeNegocio.Venda

  ''' <summary>
  ''' The class holds no unmanaged resources; Dispose only records that it ran.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class ParametrosDaVenda
    Implements IDisposable

#Region " Component Designer generated code "

    ''' <summary>
    ''' No other member reads this flag, so every method keeps working after Dispose.
    ''' </summary>
    Private disposed As Boolean = False

    Public Sub Dispose() _
     Implements IDisposable.Dispose
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The flag is set only when disposing is True; a call with False leaves it unset.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposed Then
        If disposing Then
          disposed = True
        End If
      End If
    End Sub
#End Region

    ''' <summary>
    ''' Numero is part of the delete key and goes through CShort there, so a value outside the Int16
    ''' range throws OverflowException in Excluir.
    ''' </summary>
    Public Property Numero As Int32
    Public Property [Tipo] As String
    Public Property QuantidadeDeParcelas As Int32
    Public Property Valor As Double
    Public Property TaxaPrimeiroJuros As Double
    Public Property Frequencia As String
    Public Property Reajuste As String
    Public Property Amortizacao As TipoDeAmortizacao
    Public Property ReferenciaAmortizacao As ReferenciaDeAmortizacao
    ''' <summary>
    ''' DataPrimeiraParcela, DataPrimeiroJuros and DataDeReajuste must be set before RetornaInsert
    ''' is called with either flag, because the builders read .Value and an empty Nullable throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Property DataPrimeiraParcela As DateTime?
    Public Property DataPrimeiroJuros As DateTime?
    Public Property DataDeReajuste As DateTime?
    Public Property CobrarJurosPrimeiroPeriodo As SimNao
    ''' <summary>
    ''' A value of exactly 0 is written as SQL NULL instead of a number.
    ''' </summary>
    Public Property PercentualSegundoJuros As Double
    ''' <summary>
    ''' May stay empty; an empty value becomes NULL in the insert.
    ''' </summary>
    Public Property DataSegundoJuros As DateTime?
    Public Property DiasDeCarenciaJurosPorAtraso As Int16
    Public Property DiasDeCarenciaCorrecaoPorAtraso As String
    Public Property CobrarJurosProRata As Boolean
    Public Property CobrarJurosProRataNoPrimeiroMes As Boolean

    ''' <summary>
    ''' Every value is inlined as a literal, with text fields quoted and their single quotes
    ''' doubled, so the VALUES list must stay in the same order as the column list above it.
    ''' </summary>
    Private Function RetornaInsertAReceber(ByVal empresa As Int16, ByVal obra As String, ByVal numeroVenda As Int32) As StringBuilder
      Dim textoInsert As New StringBuilder

      Try

        With textoInsert

          .AppendLine("INSERT INTO VendasLogParc ")
          .AppendLine(" ( ")
          .AppendLine("   Empresa_vlp ")
          .AppendLine(" , NumVen_Vlp ")
          .AppendLine(" , Obra_Vlp ")
          .AppendLine(" , NumParam_Vlp ")
          .AppendLine(" , Tipo_Vlp ")
          .AppendLine(" , NumParc_Vlp ")
          .AppendLine(" , Valor_Vlp ")
          .AppendLine(" , Juros_Vlp ")
          .AppendLine(" , Como_Vlp ")
          .AppendLine(" , IdxReaj_Vlp ")
          .AppendLine(" , Amort_Vlp ")
          .AppendLine(" , BeginEnd_Vlp ")
          .AppendLine(" , DtParc_Vlp ")
          .AppendLine(" , DtJuros_Vlp ")
          .AppendLine(" , DtReaj_Vlp ")
          .AppendLine(" , DtJurosComJuros_vlp ")
          .AppendLine(" , DataSegJuros_vlp ")
          .AppendLine(" , PorcSegJuros_vlp ")
          .AppendLine(" , CarenciaAtraso_vlp ")
          .AppendLine(" , CarenciaAtrasoCorrecao_vlp ")
          .AppendLine(" , CobrarJurosProRata_vlp ")
          .AppendLine(" , CobrarJurosProRataPrimeiroMes_Vlp")
          .AppendLine(" ) ")

          .AppendLine("VALUES ")
          .AppendLine(" ( ")
          .AppendFormat("    {0} ", empresa)
          .AppendFormat(" ,  {0} ", numeroVenda)
          ' Doubling quotes keeps text inside its literal; for example an obra of A'B becomes
          ' 'A''B'.
          .AppendFormat(" , '{0}'", Replace(obra, "'", "''"))
          .AppendFormat(" ,  {0} ", Me.Numero)
          .AppendFormat(" , '{0}'", Replace(Me.Tipo, "'", "''"))
          .AppendFormat(" ,  {0} ", Me.QuantidadeDeParcelas)
          ' Double.ToString follows the current culture, so a comma decimal separator is swapped
          ' for a dot; for example 1500,75 becomes 1500.75.
          .AppendFormat(" ,  {0} ", Me.Valor.ToString.Replace(",", "."))
          ' The rate goes to Decimal first, and the result of Funcoes.Converter100PercentualPara1
          ' gets the same comma-to-dot swap.
          .AppendFormat(" ,  {0} ", Funcoes.Converter100PercentualPara1(CDec(Me.TaxaPrimeiroJuros)).ToString.Replace(",", "."))
          .AppendFormat(" , '{0}'", Replace(Me.Frequencia, "'", "''"))
          .AppendFormat(" , '{0}'", Replace(Me.Reajuste, "'", "''"))
          ' CStr on an enum yields its underlying number, so these columns receive unquoted
          ' numeric codes.
          .AppendFormat(" ,  {0} ", CStr(Me.Amortizacao) & "")
          .AppendFormat(" ,  {0} ", CStr(Me.ReferenciaAmortizacao) & "")
          ' Dates are written month first; 5 March 2024 becomes '03/05/2024'.
          .AppendFormat(" , '{0}'", Me.DataPrimeiraParcela.Value.ToString("MM/dd/yyyy"))
          .AppendFormat(" , '{0}'", Me.DataPrimeiroJuros.Value.ToString("MM/dd/yyyy"))
          .AppendFormat(" , '{0}'", Me.DataDeReajuste.Value.ToString("MM/dd/yyyy"))
          .AppendFormat(" ,  {0} ", CStr(Me.CobrarJurosPrimeiroPeriodo) & "")

          ' An empty second-interest date becomes NULL; the line break from AppendLine does not
          ' affect the SQL.
          If Not Me.DataSegundoJuros.HasValue Then
            .AppendLine(" , NULL ")
          Else
            .AppendFormat(" , '{0}'", Me.DataSegundoJuros.Value.ToString("MM/dd/yyyy"))
          End If

          ' Equals(0) resolves to the Double overload, so 0.0 matches and the column gets NULL.
          If Me.PercentualSegundoJuros.Equals(0) Then
            .AppendLine(" , NULL ")
          Else
            .AppendFormat(" ,  {0} ", Funcoes.Converter100PercentualPara1(CDec(Me.PercentualSegundoJuros)).ToString.Replace(",", "."))
          End If

          ' The interest grace days go in as an unquoted number, while the correction grace days
          ' are a String and go in quoted.
          .AppendFormat(" ,  {0} ", Me.DiasDeCarenciaJurosPorAtraso)
          .AppendFormat(" , '{0}'", Replace(Me.DiasDeCarenciaCorrecaoPorAtraso, "'", "''"))
          ' IIf returns a boxed 1 or 0 for the flag.
          .AppendFormat(" ,  {0} ", IIf(Me.CobrarJurosProRata, 1, 0))
          ' CDec(True) is -1 in Visual Basic, so Math.Abs turns it into 1; False stays 0.
          .AppendFormat(" ,  {0} ", Math.Abs(CDec(Me.CobrarJurosProRataNoPrimeiroMes)))
          .AppendLine(" ); ")
        End With

        ' The Catch only rethrows, so any exception, such as from an empty date, reaches the
        ' caller unchanged.
        Return textoInsert

      Catch ex As Exception
        Throw
      End Try

    End Function

    ''' <summary>
    ''' Mirrors RetornaInsertAReceber for VendRecLogParc with _vrl columns; a column or format
    ''' change in one builder has to be copied to the other to keep both tables aligned.
    ''' </summary>
    Private Function RetornaInsertRecebido(ByVal empresa As Int16, ByVal obra As String, ByVal numeroVenda As Int32) As StringBuilder
      Dim textoInsert As New StringBuilder

      Try

        With textoInsert

          .AppendLine("INSERT INTO VendRecLogParc ")
          .AppendLine(" ( ")
          .AppendLine("   Empresa_vrl ")
          .AppendLine(" , NumVen_vrl ")
          .AppendLine(" , Obra_vrl ")
          .AppendLine(" , NumParam_vrl ")
          .AppendLine(" , Tipo_vrl ")
          .AppendLine(" , NumParc_vrl ")
          .AppendLine(" , Valor_vrl ")
          .AppendLine(" , Juros_vrl ")
          .AppendLine(" , Como_vrl ")
          .AppendLine(" , IdxReaj_vrl ")
          .AppendLine(" , Amort_vrl ")
          .AppendLine(" , BeginEnd_vrl ")
          .AppendLine(" , DtParc_vrl ")
          .AppendLine(" , DtJuros_vrl ")
          .AppendLine(" , DtReaj_vrl ")
          .AppendLine(" , DtJurosComJuros_vrl ")
          .AppendLine(" , DataSegJuros_vrl ")
          .AppendLine(" , PorcSegJuros_vrl ")
          .AppendLine(" , CarenciaAtraso_vrl ")
          .AppendLine(" , CarenciaAtrasoCorrecao_vrl ")
          .AppendLine(" , CobrarJurosProRata_vrl ")
          .AppendLine(" , CobrarJurosProRataPrimeiroMes_vrl")
          .AppendLine(" ) ")

          .AppendLine("VALUES ")
          .AppendLine(" ( ")
          .AppendFormat("    {0} ", empresa)
          .AppendFormat(" ,  {0} ", numeroVenda)
          .AppendFormat(" , '{0}'", Replace(obra, "'", "''"))
          .AppendFormat(" ,  {0} ", Me.Numero)
          .AppendFormat(" , '{0}'", Replace(Me.Tipo, "'", "''"))
          .AppendFormat(" ,  {0} ", Me.QuantidadeDeParcelas)
          .AppendFormat(" ,  {0} ", Me.Valor.ToString.Replace(",", "."))
          .AppendFormat(" ,  {0} ", Funcoes.Converter100PercentualPara1(CDec(Me.TaxaPrimeiroJuros)).ToString.Replace(",", "."))
          .AppendFormat(" , '{0}'", Replace(Me.Frequencia, "'", "''"))
          .AppendFormat(" , '{0}'", Replace(Me.Reajuste, "'", "''"))
          .AppendFormat(" ,  {0} ", CStr(Me.Amortizacao) & "")
          .AppendFormat(" ,  {0} ", CStr(Me.ReferenciaAmortizacao) & "")
          .AppendFormat(" , '{0}'", Me.DataPrimeiraParcela.Value.ToString("MM/dd/yyyy"))
          .AppendFormat(" , '{0}'", Me.DataPrimeiroJuros.Value.ToString("MM/dd/yyyy"))
          .AppendFormat(" , '{0}'", Me.DataDeReajuste.Value.ToString("MM/dd/yyyy"))
          .AppendFormat(" ,  {0} ", CStr(Me.CobrarJurosPrimeiroPeriodo) & "")

          If Not Me.DataSegundoJuros.HasValue Then
            .AppendLine(" , NULL ")
          Else
            .AppendFormat(" , '{0}'", Me.DataSegundoJuros.Value.ToString("MM/dd/yyyy"))
          End If

          If Me.PercentualSegundoJuros.Equals(0) Then
            .AppendLine(" , NULL ")
          Else
            .AppendFormat(" ,  {0} ", Funcoes.Converter100PercentualPara1(CDec(Me.PercentualSegundoJuros)).ToString.Replace(",", "."))
          End If

          .AppendFormat(" ,  {0} ", Me.DiasDeCarenciaJurosPorAtraso)
          .AppendFormat(" , '{0}'", Replace(Me.DiasDeCarenciaCorrecaoPorAtraso, "'", "''"))
          .AppendFormat(" ,  {0} ", IIf(Me.CobrarJurosProRata, 1, 0))
          .AppendFormat(" ,  {0} ", Math.Abs(CDec(Me.CobrarJurosProRataNoPrimeiroMes)))
          .AppendLine(" ); ")
        End With

        Return textoInsert

      Catch ex As Exception
        Throw
      End Try

    End Function

    ''' <summary>
    ''' Joins the chosen statements, receivable table first, then received table; with both flags
    ''' False the builder comes back empty, and with both True it holds two statements.
    ''' </summary>
    Public Function RetornaInsert(ByVal empresa As Int16, ByVal obra As String, ByVal numeroVenda As Int32, ByVal gravarEmParametrosReceber As Boolean, ByVal gravarEmParametrosRecebidos As Boolean) As StringBuilder
      Dim textoInsert As New StringBuilder

      Try

        If gravarEmParametrosReceber Then
          textoInsert.Append(Me.RetornaInsertAReceber(empresa, obra, numeroVenda))
        End If

        If gravarEmParametrosRecebidos Then
          textoInsert.Append(Me.RetornaInsertRecebido(empresa, obra, numeroVenda))
        End If

        Return textoInsert

      Catch ex As Exception
        Throw
      End Try

    End Function

    ''' <summary>
    ''' Loads by empresa, Numero, numeroVenda and obra (in that argument order) and deletes only
    ''' when a row is found, so a missing row is skipped without error.
    ''' </summary>
    Private Sub ExcluirParametroReceber(ByVal empresa As Int16, ByVal obra As String, ByVal numeroVenda As Int32)
      Dim parametroReceberDAL As New VendasLogParc
      Dim parametroReceberINFO As New VendasLogParcInfo

      If parametroReceberDAL.LoadByPrimaryKey(empresa, CShort(Me.Numero), numeroVenda, obra) Then
        parametroReceberINFO = parametroReceberDAL.GetInfoData
        parametroReceberDAL.Delete(parametroReceberINFO)
      End If

    End Sub

    ''' <summary>
    ''' Same load-then-delete pattern as ExcluirParametroReceber, against VendRecLogParc.
    ''' </summary>
    Private Sub ExcluirParametrosRecebido(ByVal empresa As Int16, ByVal obra As String, ByVal numeroVenda As Int32)
      Dim parametrosRecebidoDAL As New VendRecLogParc
      Dim parametroRecebidoINFO As New VendRecLogParcInfo

      If parametrosRecebidoDAL.LoadByPrimaryKey(empresa, CShort(Me.Numero), numeroVenda, obra) Then
        parametroRecebidoINFO = parametrosRecebidoDAL.GetInfoData
        parametrosRecebidoDAL.Delete(parametroRecebidoINFO)
      End If

    End Sub

    ''' <summary>
    ''' The two flags are independent; the receivable row is removed first, and if that step throws,
    ''' the received row is not attempted.
    ''' </summary>
    Public Sub Excluir(ByVal empresa As Int16, ByVal obra As String, ByVal numeroVenda As Int32, ByVal excluiDeParametrosReceber As Boolean, ByVal excluiDeParametrosRecebidos As Boolean)
      Try

        If excluiDeParametrosReceber Then
          Me.ExcluirParametroReceber(empresa, obra, numeroVenda)
        End If

        If excluiDeParametrosRecebidos Then
          Me.ExcluirParametrosRecebido(empresa, obra, numeroVenda)
        End If

      Catch ex As Exception
        Throw
      End Try

    End Sub

  End Class

End Namespace
