' Answers bank and checking-account queries for COM callers through the repository entities. It
' lists the banks a user may see for the requested companies, loads one bank by key, works out a
' clearing date from a bank's clearing days, and reads a checking account's auto-reconciliation
' flag and details. Each method creates its own repository object, so no state carries over
' between calls, and RetornarDataCompensacao takes its day count from
' RetornaDiasDeCompensacaoBanco.
Option Strict Off
Option Explicit On
Imports System

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Web
Imports UAUADODB

<ComClass()>
Partial Public Class GerBanco
   Implements IDisposable

   Private disposedValue As Boolean

   Public Sub New()
      MyBase.New()
   End Sub

   Public Function ConsultarBancos(Usuario As String, Empresas As String) As UAUADODB.Recordset
      Dim oBancos As New Talledex.UAU.Repositorio.Bancos
      oBancos.Query.Distinct = True
      oBancos.Joins.Add("CCorrente", JoinParameter.enumJoinType.Inner)
      oBancos.Joins("CCorrente").Numero_banco.JoinColumn = "Numero_banco"

      Dim sSql As String = "SELECT DISTINCT Bancos.*" & vbCrLf &
                           " FROM Bancos" & vbCrLf &
                           " INNER JOIN CCorrente  " & vbCrLf &
                           "   ON  Bancos.Numero_banco = CCorrente.Numero_banco " & vbCrLf &
                           " WHERE "
      Dim Permissao As String

      ' The permission condition comes straight after the "WHERE " that ends sSql, and the company
      ' filter is then ANDed onto it.
      Using oGerPermissoes As New GerPermissoes
         Permissao = oGerPermissoes.PermissaoBancoContaUsuario(Usuario, "CCorrente", "Empresa_banco", "Numero_banco", "Conta_banco", False, True)
      End Using

      ' Only digits, commas and spaces from Empresas reach the IN list, so "1, 2;x" becomes "1,
      ' 2". Nothing yields an empty list.
      Dim empresasFiltradas As New StringBuilder
      If Empresas IsNot Nothing Then
         For Each caractere As Char In Empresas
            If Char.IsDigit(caractere) OrElse caractere = ","c OrElse caractere = " "c Then
               empresasFiltradas.Append(caractere)
            End If
         Next
      End If

      Permissao += " AND CCorrente.Empresa_banco IN ("
      Permissao += empresasFiltradas.ToString()
      Permissao += ")"

      sSql += Permissao

      Return oBancos.LoadSqlRecordset(sSql)
   End Function

   Public Function ConsultarBancoPorChave(numero_banco As Integer) As Talledex.UAU.Repositorio.Bancos
      Try

         Dim oBanco As New Talledex.UAU.Repositorio.Bancos()
         ' The key is a Short, so a bank number outside -32768 to 32767 raises an
         ' OverflowException here.
         oBanco.LoadByPrimaryKey(CShort(numero_banco))

         Return oBanco
      Catch ex As Exception
         Throw
      End Try
   End Function

   Public Function RetornarDataCompensacao(ByVal NumeroBanco As Integer, ByVal DataDeposito As String, Optional ByRef DiasComp As Integer = 0) As String
      Dim sData = ""
      Dim iDiasComp As Integer = 0

      Try
         ' A DataDeposito that is not a date returns an empty string and leaves DiasComp
         ' unchanged.
         If IsDate(DataDeposito) Then
            ' The Byte is passed through a string and parsed back into an Integer.
            iDiasComp = Integer.Parse(CStr(RetornaDiasDeCompensacaoBanco(NumeroBanco)))
            ' DiasComp is ByRef, so the caller also gets back the number of days used.
            DiasComp = iDiasComp
            ' Two clearing days move the deposit date forward two calendar days. The result is
            ' formatted as a short date in the current culture.
            sData = FormatDateTime(CDate(DateAdd(DateInterval.Day, iDiasComp, DateTime.Parse(DataDeposito)).ToString), DateFormat.ShortDate)
         End If
         Return sData
      Catch ex As Exception
         Throw ex
      End Try
   End Function

   Public Function RetornaDiasDeCompensacaoBanco(ByVal numeroBanco As Integer) As Byte
      Dim oControleBanco As New Talledex.UAU.Repositorio.Bancos()
      Try
         oControleBanco.Where.Numero_banco.Value = numeroBanco
         oControleBanco.Query.Load()

         ' With no matching row or a null clearing term the result is 0, so
         ' RetornarDataCompensacao then returns the deposit date itself.
         If (oControleBanco.RowCount > 0) Then
            If Not IsDBNull(oControleBanco.PrazoCompRec_banco) Then
               Return oControleBanco.PrazoCompRec_banco
            End If
         End If
         Return 0
      Catch ex As Exception
         Throw
      End Try
   End Function

   Public Function BancoContaConciliaAutomaticamente(empresa As Short, banco As Short, conta As String) As Boolean
      Dim oCCorrente As New Talledex.UAU.Repositorio.CCorrente
      Try
         oCCorrente.Where.Empresa_banco.Value = empresa
         oCCorrente.Where.Numero_banco.Value = banco
         oCCorrente.Where.Conta_banco.Value = conta
         oCCorrente.Query.Load()

         ' The account auto-reconciles only when the flag equals 1. A missing account counts as
         ' False.
         If (oCCorrente.RowCount > 0) Then
            Return oCCorrente.ConciliaAut_banco = 1
         End If
         Return False
      Catch ex As Exception
         Throw
      End Try
   End Function

   Public Function ConsultaContaCorrente(ByVal empresa As Short, ByVal banco As Short, ByVal conta As String) As Talledex.UAU.Repositorio.CCorrenteInfo
      Dim oCCorrente As New Talledex.UAU.Repositorio.CCorrente
      Try
         ' The key is passed in the order account, company, bank. When no row is found the result
         ' is Nothing.
         If oCCorrente.LoadByPrimaryKey(conta, empresa, banco) Then
            Return oCCorrente.GetInfoData
         Else
            Return Nothing
         End If

      Catch ex As Exception
         Throw
      End Try
   End Function

End Class
