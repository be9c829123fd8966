''' <summary>
''' Looks up, validates, builds and maintains CFOP records through the UAU.Repositorio.CFOP
''' repository, and every query method creates its own repository instance, so no query state
''' carries over between calls. The ConsultarCFOP overloads and CfopFoiUtilizado build SQL text in a
''' StringBuilder, doubling single quotes in codes, and pass it to LoadFromSqlRepository. Insert,
''' update and delete hand their work to the repository. ValidarCFOP instead fills the repository's
''' Where parameters and loads with AND. ValidarCFOPNotaFiscal and MontaCFOPNotaFiscal both call it
''' with status 0 to require an active record of the given type.
''' </summary>
<ComClass()>
Public Class GerCFOP : Implements IDisposable
    ''' <summary>
    ''' The values match the Tipo_cfop codes used in the filters below, and SaidaEEntrada (2)
    ''' becomes the filter IN (0,1).
    ''' </summary>
    Public Enum EnumTipoCFOP
        Saida = 0
        Entrada = 1
        SaidaEEntrada = 2
    End Enum

    ''' <summary>
    ''' Only a status of 0 or 1 adds an AtInat_cfop filter, so any other value, such as 2, returns
    ''' both active and inactive rows of type 0 or 1, sorted by code.
    ''' </summary>
    Public Function ConsultarCFOP(ByVal statusCFOP As Integer) As UAU.Repositorio.CFOP

        Dim repCFOP As New UAU.Repositorio.CFOP
        Dim SqlQuery As New Text.StringBuilder : SqlQuery.AppendFormat("SELECT * FROM CFOP ")
        SqlQuery.AppendFormat("WHERE Tipo_cfop IN (0,1) ")
        If statusCFOP = 0 Or statusCFOP = 1 Then SqlQuery.AppendFormat(" AND AtInat_cfop = {0}", statusCFOP)
        SqlQuery.AppendFormat(" ORDER BY CodFiscal_cfop")
        repCFOP.LoadFromSqlRepository(SqlQuery.ToString)
        Return repCFOP
    End Function
    ''' <summary>
    ''' Matches on the exact code. A code such as 5'102 is sent as '5''102', so the quote stays
    ''' inside the literal.
    ''' </summary>
    Public Function ConsultarCFOP(ByVal codigoCFOP As String) As UAU.Repositorio.CFOP

        Dim repCFOP As New UAU.Repositorio.CFOP
        Dim SqlQuery As New Text.StringBuilder : SqlQuery.AppendFormat("SELECT * FROM CFOP ")
        SqlQuery.AppendFormat("WHERE CodFiscal_cfop = '" & Replace(codigoCFOP, "'", "''") & "'")
        repCFOP.LoadFromSqlRepository(SqlQuery.ToString)
        Return repCFOP
    End Function

    ''' <summary>
    ''' Each of the three filters accepts a single code, an "all" value (2 for type and status, 3
    ''' for destination) or any other value, which compares the column with -1. For example, (2, 0,
    ''' 3) gives where Tipo_cfop in (0,1) and AtInat_cfop = 0 and Dest_cfop in (0,1,2).
    ''' </summary>
    Public Function ConsultarCFOP(ByVal intTipoCFOP As Integer, ByVal intAtivoInat As Integer, ByVal destCFOP As Integer, Optional retCFOPConsulta As String = "") As UAU.Repositorio.CFOP
        Dim repCFOP As New UAU.Repositorio.CFOP
        Dim strSqlQuery As New Text.StringBuilder : strSqlQuery.AppendFormat("SELECT * FROM CFOP ")

        Select Case intTipoCFOP
            Case Is = 0, 1
                strSqlQuery.AppendFormat("where Tipo_cfop = {0} ", intTipoCFOP)
            Case Is = 2 '0 E 1              
                strSqlQuery.AppendFormat("where Tipo_cfop in (0,1) ")
            Case Else
                strSqlQuery.AppendFormat("where Tipo_cfop = -1 ")
        End Select

        Select Case intAtivoInat
            Case Is = 0, 1
                strSqlQuery.AppendFormat("and AtInat_cfop = {0} ", intAtivoInat)
            Case Is = 2 '0 E 1              
                strSqlQuery.AppendFormat("and AtInat_cfop in (0,1) ")
            Case Else
                strSqlQuery.AppendFormat("and AtInat_cfop = -1 ")
        End Select
        Select Case destCFOP
            Case Is = 0, 1, 2
                strSqlQuery.AppendFormat("and Dest_cfop = {0} ", destCFOP)
            Case Is = 3 '0 1 E 2
                strSqlQuery.AppendFormat("and Dest_cfop in (0,1,2) ")
            Case Else
                strSqlQuery.AppendFormat("and Dest_cfop = -1 ")
        End Select
        ' A non-empty retCFOPConsulta leaves that one code out of the result. It is inserted as a
        ' single quoted literal.
        If retCFOPConsulta <> "" Then
            strSqlQuery.AppendFormat("and CodFiscal_cfop not in ('{0}') ", Replace(retCFOPConsulta, "'", "''"))
        End If

        repCFOP.LoadFromSqlRepository(strSqlQuery.ToString)
        Return repCFOP
    End Function
    ''' <summary>
    ''' Searches four item tables in this order: ItensNotaFiscalProduto, ItensNotaFiscal,
    ''' ItensNotaFiscalEntProduto, ItensNotaFiscalEnt. It stops and returns True at the first table
    ''' with a row holding the code, and returns False only when all four queries return no rows.
    ''' </summary>
    Public Function CfopFoiUtilizado(ByVal codigoCFOP As String) As Boolean
        Dim repCFOP As New UAU.Repositorio.CFOP
        Dim SqlQuery As New Text.StringBuilder
        Dim repCFOPTemp As New UAU.Repositorio.CFOP
        ' The quotes are doubled once here, and all four queries reuse the result.
        codigoCFOP = Replace(codigoCFOP, "'", "''")
        SqlQuery = New Text.StringBuilder
        SqlQuery.AppendFormat("SELECT CFOP_infp FROM ItensNotaFiscalProduto WHERE CFOP_infp = '{0}'", codigoCFOP)
        repCFOPTemp.LoadFromSqlRepository(SqlQuery.ToString)
        If repCFOPTemp.RowCount > 0 Then
            CfopFoiUtilizado = True
        Else
            Dim repCFOPTemp2 As New UAU.Repositorio.CFOP
            SqlQuery = New Text.StringBuilder
            SqlQuery.AppendFormat("SELECT CFOP_inf FROM ItensNotaFiscal WHERE CFOP_inf = '{0}'", codigoCFOP)
            repCFOPTemp2.LoadFromSqlRepository(SqlQuery.ToString)
            If repCFOPTemp2.RowCount > 0 Then
                CfopFoiUtilizado = True
            Else
                Dim repCFOPTemp3 As New UAU.Repositorio.CFOP
                SqlQuery = New Text.StringBuilder
                SqlQuery.AppendFormat("SELECT CFOP_infep FROM ItensNotaFiscalEntProduto WHERE CFOP_infep = '{0}'", codigoCFOP)
                repCFOPTemp3.LoadFromSqlRepository(SqlQuery.ToString)
                If repCFOPTemp3.RowCount > 0 Then
                    CfopFoiUtilizado = True
                Else
                    Dim repCFOPTemp4 As New UAU.Repositorio.CFOP
                    SqlQuery = New Text.StringBuilder
                    SqlQuery.AppendFormat("SELECT CFOP_infe FROM ItensNotaFiscalEnt WHERE CFOP_infe = '{0}'", codigoCFOP)
                    repCFOPTemp4.LoadFromSqlRepository(SqlQuery.ToString)
                    If repCFOPTemp4.RowCount > 0 Then
                        CfopFoiUtilizado = True
                    Else
                        CfopFoiUtilizado = False
                    End If
                End If
            End If
        End If
    End Function

    Public Sub InserirCFOP(ByVal info As UAU.Repositorio.CFOPInfo)
        Try
            Dim repCFOP As New UAU.Repositorio.CFOP
            repCFOP.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every CFOP row with this code and does not call CfopFoiUtilizado. A caller that must
    ''' keep used codes has to check them first.
    ''' </summary>
    Public Sub ExcluirCFOP(ByVal codigoCFOP As String)
        Try
            Dim repCFOP As New UAU.Repositorio.CFOP
            Dim text As New Text.StringBuilder
            text.AppendFormat("DELETE FROM CFOP WHERE CodFiscal_cfop = '{0}'", Replace(codigoCFOP, "'", "''"))
            ' Runs the text as plain SQL, with no parameter object, through adCmdText.
            repCFOP.ExecuteSql(text.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarCFOP(ByVal info As UAU.Repositorio.CFOPInfo)
        Try
            Dim repCFOP As New UAU.Repositorio.CFOP		
            repCFOP.Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' A status of 0 or 1 is matched exactly and 2 matches both. Each invalid type or status option
    ''' adds its own message, and Sucesso returns False before any query runs.
    ''' </summary>
    Public Function ValidarCFOP(ByVal codigoCFOP As String, ByVal tipoCFOP As EnumTipoCFOP, ByVal statusCFOP As Integer) As UAU.Comp.ResultadoExecucao

        Dim repCFOP As New UAU.Repositorio.CFOP
		Dim resultadoValidacao As New UAU.Comp.ResultadoExecucao
		Try
			resultadoValidacao.Sucesso = True
			repCFOP.Where.CodFiscal_cfop.Value = codigoCFOP
			Select Case tipoCFOP
				Case Is = EnumTipoCFOP.Saida, EnumTipoCFOP.Entrada
					repCFOP.Where.Tipo_cfop.Value = tipoCFOP
				Case Is = EnumTipoCFOP.SaidaEEntrada
					' The IN operator takes its list as the string "0,1", so both Saida and
					' Entrada rows match.
					repCFOP.Where.Tipo_cfop.Operator = DAL.WhereParameter.Operand.IN
					repCFOP.Where.Tipo_cfop.Value = "0,1"
				Case Else
					resultadoValidacao.AddMensagem("Opção de tipo de CFOP inválida!")
					resultadoValidacao.Sucesso = False
			End Select
			Select Case statusCFOP
				Case Is = 0, 1
					repCFOP.Where.AtInat_cfop.Value = statusCFOP
				Case Is = 2 '0 E 1
					repCFOP.Where.AtInat_cfop.Operator = DAL.WhereParameter.Operand.IN
					repCFOP.Where.AtInat_cfop.Value = "0,1"
				Case Else
					resultadoValidacao.AddMensagem("Opção de Ativo/Inativo para CFOP inválida!")
					resultadoValidacao.Sucesso = False
			End Select
			If Not resultadoValidacao.Sucesso Then Return resultadoValidacao
			' With valid options, Sucesso is set again from this lookup alone: True only when a row matches the code,
			' type and status filters.
			repCFOP.Query.Load("AND")
			If Not repCFOP.DefaultView.EOF Then
				resultadoValidacao.Sucesso = True
			Else
				resultadoValidacao.Sucesso = False
			End If
			Return resultadoValidacao
		Catch ex As Exception
			Throw
		End Try

    End Function

    ''' <summary>
    ''' First requires an active CFOP of the given type. If that check fails, a message is added but
    ''' the method carries on, so the destination check can still add a second message to the same
    ''' result.
    ''' </summary>
    Public Function ValidarCFOPNotaFiscal(ByVal tipoCFOP As GerCFOP.EnumTipoCFOP, ByVal codigoCFOP As String, ByVal ufLancamento As String, ByVal ufPessoa As String) As UAU.Comp.ResultadoExecucao
        Dim repCFOP As New UAU.Repositorio.CFOP
		Dim resultadoValidacao As New UAU.Comp.ResultadoExecucao
		Try
			resultadoValidacao.Sucesso = True
			resultadoValidacao = ValidarCFOP(codigoCFOP, tipoCFOP, 0)
			If Not resultadoValidacao.Sucesso Then
				resultadoValidacao.AddMensagem("CFOP [" & codigoCFOP & "] do documento fiscal inválido ou inativo.")
			End If

			' Loads the code again by code alone, without the type or status filters, to read its
			' Dest_cfop.
			repCFOP.Where.CodFiscal_cfop.Operator = DAL.WhereParameter.Operand.IGUAL
			repCFOP.Where.CodFiscal_cfop.Value = codigoCFOP

			repCFOP.Query.Load("AND")
			If Not repCFOP.DefaultView.EOF Then
				' Dest_cfop 0 requires the two UFs to be equal, while 1 and 2 require them to
				' differ. Both sides are trimmed and upper-cased, so " sp" and "SP" count as
				' equal. Any other Dest_cfop value adds no message.
				Select Case repCFOP.DefaultView.Fields("Dest_cfop").Value
					Case 0
						If Trim(UCase(ufLancamento)) <> Trim(UCase(ufPessoa)) Then
							' The message names the cliente for Saida and the fornecedor for any
							' other type.
							resultadoValidacao.addmensagem("CFOP [" & codigoCFOP & "] inválido!" & vbCrLf & "UF do " & IIf(tipoCFOP = EnumTipoCFOP.Saida, "cliente", "fornecedor") & " e lançamento (UF da empresa de escrituração) devem ser iguais.")
							resultadoValidacao.Sucesso = False
						End If
					Case 1, 2
						If Trim(UCase(ufLancamento)) = Trim(UCase(ufPessoa)) Then
							resultadoValidacao.addmensagem("CFOP [" & codigoCFOP & "] inválido!" & vbCrLf & "UF do " & IIf(tipoCFOP = EnumTipoCFOP.Saida, "cliente", "fornecedor") & "  e lançamento (UF da empresa de escrituração) não podem ser iguais.")
							resultadoValidacao.Sucesso = False
						End If
				End Select
			End If
				Return resultadoValidacao
		Catch ex As Exception
			Throw
		End Try

    End Function

    ''' <summary>
    ''' Builds a code by putting a prefix digit before the suffix. A matching UF gives 5 or 1, a
    ''' matching nation (or an empty UF and nation for the supplier) gives 6 or 2, and differing
    ''' nations give 7 or 3. For example, suffix "102", Saida, UFs "SP" and "RJ" and equal nations
    ''' give "6.102".
    ''' </summary>
    Public Function MontaCFOPNotaFiscal(ByVal ufixoCFOP As String, ByVal tipoNotaFiscal As GerCFOP.EnumTipoCFOP, ByVal uFFornecedor As String, ByVal ufEmpEscrituracao As String, ByVal codNacaoFornecedor As String, ByVal codNacaoEmpEscritura As String) As String
        Dim cfopRetorno As String = String.Empty
        Dim tipoCFOP As GerCFOP.EnumTipoCFOP
        Try
            ' An empty suffix returns "" before any lookup.
            If ufixoCFOP = "" Then
                Return ""
            End If
            ' With SaidaEEntrada neither case runs, so cfopRetorno stays empty and the validation
            ' below runs with tipoCFOP at its default, Saida.
            Select Case tipoNotaFiscal
                Case GerCFOP.EnumTipoCFOP.Saida
                    If uFFornecedor = ufEmpEscrituracao Then
                        cfopRetorno = "5." & ufixoCFOP
                    ElseIf codNacaoFornecedor = codNacaoEmpEscritura Or (uFFornecedor = "" And codNacaoFornecedor = "") Then
                        cfopRetorno = "6." & ufixoCFOP
                    ElseIf codNacaoEmpEscritura <> codNacaoFornecedor Then
                        cfopRetorno = "7." & ufixoCFOP
                    End If
                    tipoCFOP = GerCFOP.EnumTipoCFOP.Saida
                Case GerCFOP.EnumTipoCFOP.Entrada
                    If uFFornecedor = ufEmpEscrituracao Then
                        cfopRetorno = "1." & ufixoCFOP
                    ElseIf codNacaoFornecedor = codNacaoEmpEscritura Or (uFFornecedor = "" And codNacaoFornecedor = "") Then
                        cfopRetorno = "2." & ufixoCFOP
                    ElseIf codNacaoEmpEscritura <> codNacaoFornecedor Then
                        cfopRetorno = "3." & ufixoCFOP
                    End If
                    tipoCFOP = GerCFOP.EnumTipoCFOP.Entrada
            End Select
            ' A built code that is not an active CFOP of the chosen type is turned into "", so
            ' callers get either a valid code or an empty string.
            If ValidarCFOP(cfopRetorno, tipoCFOP, 0).Sucesso = False Then cfopRetorno = ""

            Return cfopRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub


    ''' <summary>
    ''' Calls the overload with True, which only sets disposedValue.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub


#End Region

End Class
