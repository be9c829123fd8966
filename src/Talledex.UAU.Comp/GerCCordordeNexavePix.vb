' Reads and maintains Pix key records in the CCordordeNexavePix table, each tied to a company,
' bank and account, and checks related CCorrente, bancos, Empresas and PixParametroCob data. Each
' method builds its SQL with String.Format or a StringBuilder, doubling apostrophes in string
' arguments, and runs it on a newly created data object through LoadSqlRecordset,
' LoadFromSqlRepository, Query.Load or ExecuteSql. No state is carried between calls. Removing a
' key runs the DELETE first and then writes an event log entry, so a failed DELETE leaves no log.
' Every Catch only rethrows, so errors reach the caller unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text

''' <summary>
''' ComClass exposes the public methods of this class to COM callers as well as .NET ones.
''' </summary>
<ComClass()>
Public Class GerCCordordeNexavePix


    Private Class CampoChavePix
        Public NomeBanco As String
        Public NomeExibicao As String
        Public Comentario As String
    End Class

    Private _camposChavePix As List(Of CampoChavePix) = New List(Of CampoChavePix)


    ''' <summary>
    ''' Returns True when CCorrente has at least one row for the bank number, account and company;
    ''' the two numbers go into the SQL unquoted and the account goes into a quoted literal.
    ''' </summary>
    Public Function ValidaCadastroEmpresaBancoConta(conta_banco As String, empresa_banco As Integer, numero_banco As Integer) As Boolean

        Try
            Dim Info As CCorrente = New CCorrente
            Dim rs As Recordset

            ' For numero_banco 341, conta_banco "12'3" and empresa_banco 1 the filter becomes
            ' Numero_banco = 341 AND Conta_banco = '12''3' AND Empresa_banco = 1.
            Dim sql As String = String.Format("SELECT * FROM CCorrente
                  WHERE Numero_banco = {0}
                  AND Conta_banco = '{1}'
                  AND Empresa_banco = {2}", numero_banco, Replace(conta_banco, "'", "''"), empresa_banco)


            rs = Info.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
            ' EOF right after loading means no row matched.
            If rs.EOF Then
                ValidaCadastroEmpresaBancoConta = False
            Else
                ValidaCadastroEmpresaBancoConta = True
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters on Chave_cpix alone; the "AND" argument joins whatever Where conditions are set,
    ''' here only one, and the loaded object is handed back for the caller to read.
    ''' </summary>
    Public Function ConsultaChavePix(chavePix As String) As CCordordeNexavePix


        Try

            Dim info As CCordordeNexavePix = New CCordordeNexavePix

            info.Where.Chave_cpix.Value = chavePix


            info.Query.Load("AND")
            Return info

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True is the only value returned: any failure in Insert surfaces as an exception, never as
    ''' False.
    ''' </summary>
    Public Function InserirChavePix(Info As CCordordeNexavePixInfo) As Boolean
        Try

            Dim ChavePix As CCordordeNexavePix = New CCordordeNexavePix
            ChavePix.Insert(Info)
            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only builds the text and runs nothing. Banco is quoted here as a string, while the other
    ''' methods pass the bank as an unquoted integer. The leading vbCrLf starts the statement on its
    ''' own line.
    ''' </summary>
    Public Function MontaConsultaChavesPixBancoCCorrente(Empresa As Integer, Banco As String, Conta As String) As String
        Try

            Dim Sql As String
            Sql = String.Format(vbCrLf &
                                "SELECT * " & vbCrLf &
                                "FROM  CCordordeNexavePix " & vbCrLf &
                                "WHERE  Empresa_cpix = {0} " & vbCrLf &
                                "   AND Banco_cpix   = '{1}' " & vbCrLf &
                                "   AND Conta_cpix   ='{2}' ", Empresa, Replace(Banco, "'", "''"), Replace(Conta, "'", "''"))

            Return Sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Has no Try block, so errors from LoadFromSqlRepository reach the caller directly.
    ''' </summary>
    Public Function CarregarRegistroPix(empresa As Integer, banco As Integer, conta As String) As CCordordeNexavePix
        Dim obj As New CCordordeNexavePix
        Dim select_ As New StringBuilder

        select_.AppendFormat("SELECT * FROM CCordordeNexavePix")
        select_.AppendFormat(" WHERE Empresa_cpix = {0}", empresa)
        select_.AppendFormat(" AND Banco_cpix = {0}", banco)
        select_.AppendFormat(" AND Conta_cpix = '{0}'", Replace(conta, "'", "''"))

        obj.LoadFromSqlRepository(select_.ToString, Nothing)

        Return obj
    End Function

    ''' <summary>
    ''' The result is inverted relative to a lookup: True when no row has the key, so it can be
    ''' registered, and False when the key already exists.
    ''' </summary>
    Public Function VerificarRegistroPix(chave As String) As Boolean
        Try
            Dim Info As CCordordeNexavePix = New CCordordeNexavePix
            Dim rs As Recordset = New Recordset
            Dim sql = String.Format("SELECT * FROM CCordordeNexavePix 
                  WHERE Chave_cpix = '{0}'", Replace(chave, "'", "''"))


            rs = Info.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
            If rs.EOF Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stamps the row with the user from UAUInfra.ContextoSeguranca.UsuarioUAU and today's date.
    ''' .Date drops the time and the Format call writes it month first.
    ''' </summary>
    Public Sub InserirRegistroPIX(empresa As Integer, banco As Integer, conta As String, chave As String, tipoChave As Integer)
        Try
            Dim Info As CCordordeNexavePix = New CCordordeNexavePix
            Dim dataAgora = Date.Now

            Dim sql = String.Format("INSERT INTO CCordordeNexavePix (Empresa_cpix, Banco_cpix, Conta_cpix, Chave_cpix, TipoChave_cpix, UsrCad_cpix, DataCad_cpix)
                  VALUES ({0}, {1}, '{2}', '{3}', {4}, '{5}', '{6}')", empresa, banco, Replace(conta, "'", "''"), Replace(chave, "'", "''"), tipoChave, UAUInfra.ContextoSeguranca.UsuarioUAU, Format(dataAgora.Date(), "MM/dd/yyyy"))

            Info.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Counts PixParametroCob rows whose Chave_Ppc equals the key. The LEFT JOIN keeps those rows
    ''' even with no matching CCordordeNexavePix entry, so the count is never below the number of
    ''' PixParametroCob rows for that key.
    ''' </summary>
    Public Function VerificarPixCobranca(chave As String) As Boolean
        Try
            Dim Info As CCordordeNexavePix = New CCordordeNexavePix
            Dim rs As Recordset = New Recordset
            Dim sql = String.Format("SELECT COUNT(*) [TOTAL] FROM PixParametroCob 
                     LEFT JOIN CCordordeNexavePix ON  PixParametroCob.Chave_Ppc = CCordordeNexavePix.Chave_cpix 
                     AND PixParametroCob.Conta_Ppc = CCordordeNexavePix.Conta_cpix 
                     AND PixParametroCob.Banco_Ppc = CCordordeNexavePix.Banco_cpix 
                     AND PixParametroCob.Empresa_Ppc = CCordordeNexavePix.Empresa_cpix 
                     WHERE PixParametroCob.Chave_Ppc = '{0}'", Replace(chave, "'", "''"))


            rs = Info.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
            ' COUNT(*) always yields exactly one row, so TOTAL is read without an EOF check. A
            ' non-zero total returns False.
            If rs.Fields("TOTAL").Value > 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' tipoChave is not part of the WHERE clause; it is only passed on to the log call. The log
    ''' entry is written even when the DELETE matched no rows.
    ''' </summary>
    Public Sub RemoverRegistroPix(empresa As Integer, banco As Integer, conta As String, chave As String, tipoChave As Integer)
        Try
            Dim Info As CCordordeNexavePix = New CCordordeNexavePix
            Dim sql = String.Format("DELETE FROM CCordordeNexavePix 
                    WHERE Empresa_cpix = {0}
                    AND Banco_cpix = {1}
                    AND Conta_cpix = '{2}'
                    AND Chave_cpix = '{3}'", empresa, banco, Replace(conta, "'", "''"), Replace(chave, "'", "''"))

            Info.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

            GravarLogExclusaoPix(empresa, banco, conta, chave, tipoChave)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Records the deletion through GerEventos.InserirEventos with: a company/bank/account
    ''' description, "Chave Pix", today's date, the current time, "Exclusão", the current user,
    ''' "Manutenção Chave Pix" and the deleted key.
    ''' </summary>
    Private Sub GravarLogExclusaoPix(empresa As Integer, banco As Integer, conta As String, chave As String, tipoChave As Integer)
        Dim eventosComp As Comp.GerEventos = New Comp.GerEventos()

        Dim acao = $"Chave PIX: {chave} Empresa: {empresa} Banco: {banco} Conta: {conta}"

        Try

            eventosComp.InserirEventos(New EventosInfo("Empresa: " & empresa & ",  Banco: " & banco & ",  Conta: " & conta, "Chave Pix", Date.Today(), Now(), "Exclusão", UAUInfra.ContextoSeguranca.UsuarioUAU, "Manutenção Chave Pix", "Chave excluída: " & chave))

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Both joins are INNER, so an account whose bank number or company is missing from bancos or
    ''' Empresas yields no row.
    ''' </summary>
    Public Function ConsultarDadosEmpresa(empresa As Integer, banco As Integer, conta As String) As Bancos
        Dim obj As New Bancos
        Dim select_ As New StringBuilder

        select_.AppendFormat("SELECT Desc_emp, Nome_banco, Empresa_banco, CCORRENTE.Numero_banco, Conta_banco FROM   CCORRENTE")
        select_.AppendFormat(" INNER JOIN bancos")
        select_.AppendFormat(" ON  bancos.Numero_banco = CCORRENTE.Numero_banco")
        select_.AppendFormat(" INNER JOIN Empresas")
        select_.AppendFormat(" ON  Empresas.Codigo_emp = CCORRENTE.Empresa_banco")
        select_.AppendFormat(" WHERE  CCORRENTE.numero_banco = {0}", banco)
        select_.AppendFormat(" AND Empresa_banco = {0}", empresa)
        select_.AppendFormat(" AND CCORRENTE.Conta_banco = '{0}'", Replace(conta, "'", "''"))

        obj.LoadFromSqlRepository(select_.ToString, Nothing)

        Return obj
    End Function

    ''' <summary>
    ''' Has no WHERE clause, so every CCORRENTE row is loaded. The LEFT JOIN on company, bank number
    ''' and account keeps accounts without a CCorrenteDeposito row, with ContaDep_ccd null for them.
    ''' </summary>
    Public Function CarregarCadastroChavePix() As CCordordeNexavePix
        Dim obj As New CCordordeNexavePix
        Dim select_ As New StringBuilder


        select_.AppendLine("SELECT Numero_banco, Conta_banco, Empresa_banco, Descri_banco ")
        select_.AppendLine(" ,Agencia_banco, Tipo_banco, ConciliaAut_banco, AtInat_banco, Anexos_banco ")
        select_.AppendLine(" ,razaoccorrente_banco, DiasExpiracaoBoleto_banco ")
        select_.AppendLine(" ,CASE ")
        ' A null DDA_banco comes back as 0.
        select_.AppendLine("    WHEN DDA_banco IS NULL THEN 0")
        select_.AppendLine("    ELSE DDA_banco")
        select_.AppendLine("  END AS DDA_banco")
        select_.AppendLine(" ,CASE ")
        ' A null value falls back to the company setting, 0 means never expire, and any other
        ' value such as 5 becomes 'Boleto expira em 5 dia(s)'.
        select_.AppendLine("    WHEN DiasExpiracaoBoleto_banco IS NULL THEN 'E - Definida pela configuração da empresa' ")
        select_.AppendLine("    WHEN DiasExpiracaoBoleto_banco = 0 THEN 'N - Nunca expirar boletos para essa conta' ")
        select_.AppendLine("    ELSE 'Boleto expira em ' + CAST(DiasExpiracaoBoleto_banco AS VARCHAR(3)) + ' dia(s)' ")
        select_.AppendLine(" END AS DescExpiracaoBoletos, CCorrenteDeposito.ContaDep_ccd, UtilizaRiscoSacado_banco, DiasAntecedenciaRiscoSacado_banco, ")
        select_.AppendLine(" UsrCad_banco,DataCad_banco,DataAbertura_banco,DataFechamento_banco,Obs_banco ")
        select_.AppendLine(" FROM CCORRENTE ")
        select_.AppendLine("LEFT JOIN CCorrenteDeposito ")
        select_.AppendLine("   ON CCORRENTE.Empresa_banco = CCorrenteDeposito.Empresa_ccd")
        select_.AppendLine("   AND CCORRENTE.Numero_banco = CCorrenteDeposito.NumeroBanco_ccd")
        select_.AppendLine("   AND CCORRENTE.Conta_banco = CCorrenteDeposito.Conta_ccd ")

        obj.LoadFromSqlRepository(select_.ToString, Nothing)

        Return obj
    End Function

End Class
