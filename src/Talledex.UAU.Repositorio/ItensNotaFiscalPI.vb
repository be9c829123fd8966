' Writes one item row into ItensNotaFiscal from caller-supplied strings, and looks up an external
' code for a fiscal service registration. _Inserir checks each numeric argument with
' _ValorNumerico and splices the values into one INSERT statement. It runs that statement, then
' reads the new identity on the same command before the connection closes. ConsultaPI opens a
' connection chosen by module, joins two service tables and returns the first matching code or an
' empty string. Each method closes its own connection in Finally, whether or not the work
' succeeds.
Imports System
Imports System.Globalization
Imports Talledex.UAU.DAL

Public Class ItensNotaFiscalPI

''' <summary>
''' The literal NULL is accepted in any letter case and with surrounding spaces, and is returned
''' untrimmed so that it reaches the SQL as NULL. Any other value must parse under the invariant
''' culture with NumberStyles.Float: "12.5" and "-3e2" pass, but "12,5" and Nothing throw
''' ArgumentException. The input is returned unchanged, not normalized.
''' </summary>
Private Shared Function _ValorNumerico(valor As String) As String
If valor IsNot Nothing AndAlso String.Equals(valor.Trim(), "NULL", StringComparison.OrdinalIgnoreCase) Then
Return valor
End If
Dim numero As Decimal
If valor Is Nothing OrElse Not Decimal.TryParse(valor, NumberStyles.Float, CultureInfo.InvariantCulture, numero) Then
Throw New ArgumentException("Valor numérico inválido: " & valor)
End If
Return valor
End Function

Public Shared Function _Inserir(m_id As String, m_DB As String, Num_inf As String, Unid_inf As String, Qtde_inf As String, Desc_inf As String, NumNf_inf As String, NumServ_inf As String, DescrServ_inf As String, ValTotServ_inf As String, CalcImposto_inf As String, CFOP_inf As String, ValUnit_inf As String, Tipo_inf As String, NumSTPis_inf As String, NumSTCofins_inf As String, ValBasePisDebito_inf As String, PorcPisDebito_inf As String, ValPisDebito_inf As String, ValBaseCofinsDebito_inf As String, PorcCofinsDebito_inf As String, ValCofinsDebito_inf As String, STPis_inf As String, STCofins_inf As String, ValDesconto_inf As String, ValBaseCalculoISS_inf As String, PorcISS_inf As String, ValISS_inf As String, PorcISSRetido_inf As String, ValISSRetido_inf As String, NumApi_inf As String, NumMscPlc_inf As String, AnoPlc_inf As String, ContaPlc_inf As String) As Integer
Dim da As DAConnection = Nothing
Dim cm As DACommand = Nothing
Dim codigo As Integer
Dim mensagem As String = ""

Try
da = DAConnection.getInstance(m_DB)
cm = da.CreateCommand

' The column list and the VALUES list are positional, so each value must sit at the same index as
' its column, and adding or removing a field means editing both lists together. Validation runs
' while this string is built, so one bad number throws before anything executes and no row is
' written.
Dim sql As String = "INSERT INTO ItensNotaFiscal (" _
					& "Num_inf," _
					& "Unid_inf," _
					& "Qtde_inf," _
					& "Desc_inf," _
					& "NumNf_inf," _
					& "NumServ_inf," _
					& "DescrServ_inf," _
					& "ValTotServ_inf," _
					& "CalcImposto_inf," _
					& "CFOP_inf," _
					& "ValUnit_inf," _
					& "Tipo_inf," _
					& "NumSTPis_inf," _
					& "NumSTCofins_inf," _
					& "ValBasePisDebito_inf," _
					& "PorcPisDebito_inf," _
					& "ValPisDebito_inf," _
					& "ValBaseCofinsDebito_inf," _
					& "PorcCofinsDebito_inf," _
					& "ValCofinsDebito_inf," _
					& "STPis_inf," _
					& "STCofins_inf," _
					& "ValDesconto_inf," _
					& "ValBaseCalculoISS_inf," _
					& "PorcISS_inf," _
					& "ValISS_inf," _
					& "PorcISSRetido_inf," _
					& "ValISSRetido_inf," _
					& "NumApi_inf," _
					& "NumMscPlc_inf," _
					& "AnoPlc_inf," _
					& "ContaPlc_inf) " _
					& "VALUES (" _
					& _ValorNumerico(Num_inf) & "," _
					& Utils._Texto(Unid_inf) & "," _
					& Utils._Numero(Qtde_inf) & "," _
					& Utils._Texto(Desc_inf) & "," _
					& _ValorNumerico(NumNf_inf) & "," _
					& Utils._Texto(NumServ_inf) & "," _
					& Utils._Texto(DescrServ_inf) & "," _
					& _ValorNumerico(ValTotServ_inf) & "," _
					& _ValorNumerico(CalcImposto_inf) & "," _
					& Utils._Texto(CFOP_inf) & "," _
					& Utils._Numero(ValUnit_inf) & "," _
					& Utils._Texto(Tipo_inf) & "," _
					& _ValorNumerico(NumSTPis_inf) & "," _
					& _ValorNumerico(NumSTCofins_inf) & "," _
					& _ValorNumerico(ValBasePisDebito_inf) & "," _
					& _ValorNumerico(PorcPisDebito_inf) & "," _
					& _ValorNumerico(ValPisDebito_inf) & "," _
					& _ValorNumerico(ValBaseCofinsDebito_inf) & "," _
					& _ValorNumerico(PorcCofinsDebito_inf) & "," _
					& _ValorNumerico(ValCofinsDebito_inf) & "," _
					& Utils._Texto(STPis_inf) & "," _
					& Utils._Texto(STCofins_inf) & "," _
					& _ValorNumerico(ValDesconto_inf) & "," _
					& _ValorNumerico(ValBaseCalculoISS_inf) & "," _
					& _ValorNumerico(PorcISS_inf) & "," _
					& _ValorNumerico(ValISS_inf) & "," _
					& _ValorNumerico(PorcISSRetido_inf) & "," _
					& _ValorNumerico(ValISSRetido_inf) & "," _
					& _ValorNumerico(NumApi_inf) & "," _
					& _ValorNumerico(NumMscPlc_inf) & "," _
					& _ValorNumerico(AnoPlc_inf) & "," _
					& Utils._Texto(ContaPlc_inf) _
					& ")"

cm.CommandText = sql

cm.Execute()

' This runs on the same command and connection right after the INSERT, so it reads the last
' identity value generated in that session, which the method returns. It must run before Finally
' closes the connection.
cm.CommandText = "SELECT @@IDENTITY AS IdentityCol"
codigo = CType(cm.ExecuteScalar(), Int32)

Catch ex As Exception
' Every failure, including the ArgumentException from _ValorNumerico, leaves as a plain Exception
' that carries only the original message.
mensagem = ex.Message
            Throw New System.Exception(mensagem)
Finally
If da IsNot Nothing Then
	da.Close()
End If
End Try
Return codigo
End Function

    Public Shared Function ConsultaPI(modulo As String, Nota As String) As String
        Dim DA As DAConnection = Nothing
        Dim CM As DACommand
        Dim _Rs As ADODB.Recordset
        Dim _Referencia = ""

        Try
            DA = DAConnection.getInstance(DBSC_MODULOS, modulo)
            CM = DA.CreateCommand

            Dim Comando As String

            Comando = " SELECT "
            Comando = Comando & " SERVSERVICOFISCAIS.CODIGOEXTERNO" 'CodigoPIS
            Comando = Comando & " FROM "
            Comando = Comando & " SERVICOFISCAIS,"
            Comando = Comando & " SERVSERVICOFISCAIS"
            Comando = Comando & " WHERE "
            ' Nota is compared as a quoted literal with each single quote doubled, so O'1 becomes
            ' 'O''1'.
            Comando = Comando & " SERVSERVICOFISCAIS.NUMREGISTRO = '" & Replace(Nota, "'", "''") & "'"
            Comando = Comando & " AND SERVSERVICOFISCAIS.IDSERVICOFISCAL = SERVICOFISCAIS.IDENTIFICADOR"

            CM.CommandText = Comando

            _Rs = CM.Execute()

            ' Only the first row is read. No rows, or a DBNull CODIGOEXTERNO, both leave the
            ' initial empty string.
            If _Rs.EOF Then
                _Referencia = ""
            Else
                If Not IsDBNull(_Rs.Fields("CODIGOEXTERNO").Value) Then
                    _Referencia = _Rs.Fields("CODIGOEXTERNO").Value
                End If
            End If


        Finally
            ' There is no Catch here, so query errors reach the caller, but the connection is
            ' still closed.
            If DA IsNot Nothing Then DA.Close()
        End Try

        ConsultaPI = _Referencia

    End Function

End Class
