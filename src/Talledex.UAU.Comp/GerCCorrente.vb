' Queries the bank accounts in CCorrente that a user may see, by combining the companies linked to
' the user in ObrUsr with the exclusion rows in BancoContaUsuarios. It also reads and updates
' client bank accounts in PesBanco that have automatic debit. Some methods build their queries
' through the Repositorio entity objects by adding result columns, joins and where parameters and
' then calling Load. Others assemble raw SQL text and either load it directly or return it for
' callers to embed. Several SQL builders return a derived table aliased CCorrente, so outer
' queries can filter on CCorrente columns. Automatic-debit accounts also travel as a packed string
' "banco|agência|conta|tipo" joined by commas; one method produces it and two others parse it.
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Globalization
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members to COM callers, except members marked ComVisible(False).
''' </summary>
<ComClass()>
Public Class GerCCorrente

    ''' <summary>
    ''' Returns the user's accounts with bank name, type label and status label. Rows are limited to
    ''' companies linked to the user in ObrUsr, to the GerPermissoes condition and to the Empresas
    ''' list. The Bancos and TiposConta lists and the enumAtivo status narrow the rows further when
    ''' given, and Load combines every filter with AND.
    ''' </summary>
    Public Function ConsultarCCorrente(ByVal Usuario As String, ByVal Empresas As String, Bancos As String, TiposConta As String, enumAtivo As EnumStatusAtivoInativoFiltro) As Repositorio.CCorrente

        Dim objCCorrente As New Repositorio.CCorrente

        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Empresa_banco)
        ' Numero_banco is qualified with the CCorrente table name because the Bancos join below
        ' brings in a column of the same name.
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Numero_banco, Nothing, CCorrenteMetadata.Meta.Name)
        objCCorrente.Query.AddResultColumn(BancosMetadata.ColumnNames.Nome_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Conta_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Descri_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Tipo_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Agencia_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.AtInat_banco)
        ' Labels are computed from the codes. For example, Tipo_banco 2 yields '2 - Conta
        ' aplicação', and any code outside 1 to 3 falls into '4 - Conta controle'. AtInat_banco 0
        ' is shown as active and any other value as inactive.
        objCCorrente.Query.AddResultExpression("CASE Tipo_banco WHEN 1 THEN '1 - Conta corrente' WHEN 2 THEN '2 - Conta aplicação' WHEN 3 THEN '3 - Conta empréstimo' ELSE '4 - Conta controle' END", "Tipo")
        objCCorrente.Query.AddResultExpression("CASE AtInat_banco WHEN 0 THEN '0 - Ativo' ELSE '1 - Inativo' END", "Status_banco")

        ' Single quotes in the user name are doubled so the name stays inside the SQL literal; for
        ' example, O'Neil becomes O''Neil.
        Dim Join As String = " SELECT DISTINCT Emp_uo " & _
                        "       FROM ObrUsr " & _
                        "        WHERE ObrUsr.Usr_uo = '" & Replace(Usuario, "'", "''") & "'"

        ' The subquery is joined under the alias ObrUsr and matched on Empresa_banco = Emp_uo, so
        ' only accounts of companies linked to the user remain. DISTINCT stops a company that is
        ' linked several times from multiplying the rows.
        objCCorrente.Joins.Add(Join, "ObrUsr", JoinParameter.enumJoinType.Inner, True)
        objCCorrente.Joins("ObrUsr").Empresa_banco.JoinColumn = "Emp_uo"

        ' The inner join to Bancos by Numero_banco supplies Nome_banco, and any account whose bank
        ' number has no Bancos row is dropped.
        objCCorrente.Joins.Add(BancosMetadata.Meta.Name, JoinParameter.enumJoinType.Inner)
        objCCorrente.Joins(BancosMetadata.Meta.Name).Numero_banco.JoinColumn = BancosMetadata.ColumnNames.Numero_banco

        Dim filtroCCorrente As String

        Using objPermissoes As New GerPermissoes
            ' GerPermissoes returns an SQL condition over the CCorrente key columns for this user.
            ' The Using block disposes of the object once the text is obtained.
            filtroCCorrente = objPermissoes.PermissaoBancoContaUsuario(Usuario, CCorrenteMetadata.Meta.Name, "Empresa_banco", "Numero_banco", "Conta_banco", False, True)

        End Using

        ' The condition text is left ending in the qualified Empresa_banco column. The IN operand
        ' and the Empresas list added next then complete it as "... AND <table>.Empresa_banco IN
        ' (Empresas)".
        filtroCCorrente = filtroCCorrente & " AND " & CCorrenteMetadata.Meta.Name & "." & "Empresa_banco "

        objCCorrente.Query.AddWhereParemeter(WhereParameter.Conj.AND_, filtroCCorrente, System.Data.SqlDbType.Int, WhereParameter.Operand.In, Empresas)

        ' An empty Bancos string adds no bank filter; otherwise the list is applied with IN.
        ' TiposConta below follows the same rule.
        If Bancos <> "" Then
            objCCorrente.Where.Numero_banco.Operator = WhereParameter.Operand.In
            objCCorrente.Where.Numero_banco.Value = Bancos
        End If

        If TiposConta <> "" Then
            objCCorrente.Where.Tipo_banco.Operator = WhereParameter.Operand.In
            objCCorrente.Where.Tipo_banco.Value = TiposConta
        End If

        ' Ativo and Inativo set the AtInat_banco filter to the enum value itself. Any other value
        ' leaves status unfiltered, so active and inactive rows both come back.
        Select Case enumAtivo

            Case EnumStatusAtivoInativoFiltro.Ativo
                objCCorrente.Where.AtInat_banco.Value = EnumStatusAtivoInativoFiltro.Ativo

            Case EnumStatusAtivoInativoFiltro.Inativo
                objCCorrente.Where.AtInat_banco.Value = EnumStatusAtivoInativoFiltro.Inativo

        End Select

        objCCorrente.Query.Load("AND")
        Return objCCorrente

    End Function

    ''' <summary>
    ''' Retorna um RecordSet com os dados de banco e conta bancário permitidos ao usuário
    ''' </summary>
    ''' <param name="usuario">Nome do usuário logado</param>
    ''' <returns>Recordset [Empresa_banco, Numero_banco, Conta_banco, Descri_banco, Agencia_banco]</returns>
    Public Function ConsultarBancoContaBancoPorUsuario(ByVal usuario As String) As Recordset
        ' The query text comes from ConsultarBancoContaBancoPorUsuarioSQL, so the same user-name
        ' checks and exclusions apply here.
        Dim consulta As New Text.StringBuilder
        Dim resultado As Recordset

        Try
            consulta.Append(String.Format("{0}", ConsultarBancoContaBancoPorUsuarioSQL(usuario)))

            ' That builder returns an empty string for a rejected user name, so ORDER BY is
            ' appended only when there is SQL to order.
            If consulta.Length > 0 Then
                consulta.Append(" ORDER BY Numero_banco ASC ")
            End If

            Dim objCCorrente As New Repositorio.CCorrente
            resultado = objCCorrente.LoadSqlRecordset(consulta.ToString)

        Catch ex As Exception
            ' Throw on its own rethrows the caught exception with its original stack trace; the
            ' other Catch blocks that rethrow work the same way.
            Throw

        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Appends a company filter to the derived table built by
    ''' ConsultarBancoContaBancoPorUsuarioSQL, which works because that query ends in the alias
    ''' CCorrente. For example, empresa 5 adds "WHERE CCorrente.Empresa_banco = 5". Any exception
    ''' while formatting yields an empty string instead of being raised.
    ''' </summary>
    Public Function ConsultarBancoContaBancoPorUsuarioEmpresaSQL(empresa As Integer, usuario As String) As String

        Try
            Return String.Format("{0} " & vbCrLf &
                                 "WHERE CCorrente.Empresa_banco = {1}",
                                 ConsultarBancoContaBancoPorUsuarioSQL(usuario), empresa)
        Catch ex As Exception
            Return String.Empty
        End Try


    End Function

    ''' <summary>
    ''' Builds the SQL for the user's visible accounts. These are the accounts of companies linked
    ''' to the user in ObrUsr that have no BancoContaUsuarios row for the same user, company, bank
    ''' and account. The result is wrapped as a derived table aliased CCorrente, so callers can
    ''' append WHERE or ORDER BY on its five columns.
    ''' </summary>
    Public Function ConsultarBancoContaBancoPorUsuarioSQL(ByVal usuario As String) As String

        Try
            ' The name is uppercased and trimmed before the checks and before it is placed in the
            ' SQL, so "  abc " becomes "ABC".
            usuario = usuario.ToUpper.Trim()

            ' Empty names and names longer than 8 characters return an empty string instead of
            ' SQL. A Nothing name fails at ToUpper and reaches the Catch, which also returns an
            ' empty string.
            If usuario.Length = 0 OrElse usuario.Length > 8 Then
                Return String.Empty
            End If

            ' Both placeholders receive the same escaped name: {0} selects the linked companies
            ' and {1} matches the exclusion rows.
            Return String.Format("
    SELECT *
    FROM   (SELECT CCorrente.Empresa_banco
                 , CCorrente.Numero_banco
                 , CCorrente.Conta_banco
                 , CCorrente.Descri_banco
                 , CCorrente.Agencia_banco
            FROM   CCorrente
            INNER JOIN (SELECT DISTINCT ObrUsr.Emp_uo
                        FROM   ObrUsr
                        WHERE  ObrUsr.Usr_uo = '{0}'
                       ) AS EmpObr
               ON  CCorrente.Empresa_banco = EmpObr.Emp_uo
            WHERE  (NOT EXISTS (SELECT BancoContaUsuarios.Banco_BcoCont
                                FROM   BancoContaUsuarios
                                WHERE  BancoContaUsuarios.Usuario_BcoCont = '{1}'
                                   AND CCorrente.Empresa_banco = BancoContaUsuarios.Empresa_BcoCont
                                   AND CCorrente.Numero_banco  = BancoContaUsuarios.Banco_BcoCont
                                   AND CCorrente.Conta_banco   = BancoContaUsuarios.Conta_BcoCont
                              )
                   )
           ) AS CCorrente
    ", Replace(usuario, "'", "''"), Replace(usuario, "'", "''"))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Returns the active accounts (AtInat_banco 0) of companies linked to the user as the entity's
    ''' DefaultView recordset. The GerPermissoes condition and the company list are added only when
    ''' empresas is not empty. An empty string therefore skips both and returns every active account
    ''' of the linked companies.
    ''' </summary>
    Function ConsultaCCorrentePorUsuario(ByVal usuario As String, ByVal empresas As String) As Recordset

        Dim objCCorrente As New Repositorio.CCorrente

        ' Uses the same columns and labels as ConsultarCCorrente but without the Bancos join, so
        ' Numero_banco needs no table prefix and no bank name is returned.
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Empresa_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Numero_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Conta_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Descri_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Tipo_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Agencia_banco)
        objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.AtInat_banco)
        objCCorrente.Query.AddResultExpression("CASE Tipo_banco WHEN 1 THEN '1 - Conta corrente' WHEN 2 THEN '2 - Conta aplicação' WHEN 3 THEN '3 - Conta empréstimo' ELSE '4 - Conta controle' END", "Tipo")
        objCCorrente.Query.AddResultExpression("CASE AtInat_banco WHEN 0 THEN '0 - Ativo' ELSE '1 - Inativo' END", "Status_banco")

        Dim Join As String = " SELECT DISTINCT Emp_uo " & _
                        "       FROM ObrUsr " & _
                        "        WHERE ObrUsr.Usr_uo = '" & Replace(usuario, "'", "''") & "'"

        objCCorrente.Joins.Add(Join, "ObrUsr", JoinParameter.enumJoinType.Inner, True)
        objCCorrente.Joins("ObrUsr").Empresa_banco.JoinColumn = "Emp_uo"

        If Not empresas.Equals("") Then

            Dim filtroCCorrente As String
            Using objPermissoes As New GerPermissoes
                filtroCCorrente = objPermissoes.PermissaoBancoContaUsuario(usuario, CCorrenteMetadata.Meta.Name, "Empresa_banco", "Numero_banco", "Conta_banco", False, True)
            End Using

            ' As in ConsultarCCorrente, the condition ends in the qualified company column and is
            ' completed by the IN list of companies.
            filtroCCorrente = filtroCCorrente & " AND " & CCorrenteMetadata.Meta.Name & "." & "Empresa_banco "
            objCCorrente.Query.AddWhereParemeter(WhereParameter.Conj.AND_, filtroCCorrente, System.Data.SqlDbType.Int, WhereParameter.Operand.In, empresas)

        End If

        objCCorrente.Where.AtInat_banco.Value = 0

        objCCorrente.Query.Load("AND")
        Return objCCorrente.DefaultView

    End Function

    ''' <summary>
    ''' Returns the Bancos rows for each bank number that has at least one qualifying account. The
    ''' account must belong to a company linked to the user and have no matching BancoContaUsuarios
    ''' row for that user. An empresa above 0 restricts the search to that company, while 0 or a
    ''' negative value searches all linked companies. GROUP BY inside the IN list reduces the
    ''' accounts to distinct bank numbers.
    ''' </summary>
    Public Function ConsultarBancoNumero(ByVal usuario As String, ByVal empresa As Integer) As Recordset

        Try

            Dim strBuilder As New StringBuilder
            Dim objCCorrente As New Repositorio.CCorrente

            With strBuilder
                .Append("SELECT * FROM Bancos b WHERE Numero_banco IN( ")
                .Append("SELECT CCorrente.Numero_banco ")
                .Append("FROM CCorrente ")
                .Append("INNER JOIN Bancos ON  CCorrente.Numero_banco = Bancos.Numero_banco ")
                .Append("INNER JOIN (Select Emp_uo FROM ObrUsr WHERE  ObrUsr.Usr_uo = '" + Replace(usuario, "'", "''") + "' GROUP BY ObrUsr.Emp_uo) AS EmpObr ")
                .Append("ON CCorrente.Empresa_banco = EmpObr.Emp_uo ")
                ' The NOT IN subquery returns the account's own bank number whenever a matching
                ' BancoContaUsuarios row exists. That excludes only this account; other accounts
                ' of the same bank can still qualify.
                .Append("WHERE CCorrente.Numero_banco NOT IN (SELECT CCorrente.Numero_banco ")
                .Append("FROM BancoContaUsuarios ")
                .Append("WHERE Usuario_BcoCont = '" + Replace(usuario, "'", "''") + "' ")
                .Append("AND CCorrente.Empresa_banco = BancoContaUsuarios.Empresa_BcoCont ")
                .Append("AND CCorrente.Numero_banco = BancoContaUsuarios.Banco_BcoCont ")
                .Append("AND CCorrente.Conta_banco = BancoContaUsuarios.Conta_BcoCont) ")
                If (empresa > 0) Then
                    .Append("AND CCorrente.Empresa_banco = " & empresa & " ")
                End If
                .Append("GROUP BY CCorrente.Numero_banco) ")
                .Append("ORDER BY Numero_banco ")
            End With

            Return objCCorrente.LoadSqlRecordset(strBuilder.ToString)

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Turns off automatic debit on the client's account at the given bank.
    ''' BuscaContaDoClienteComDebitoAutomatico finds the account, which is then reloaded by primary
    ''' key so the full row is present before GetInfoData copies it.
    ''' </summary>
    Sub AlterarStatusDebitoAutomaticoDaContaDoClienteAnterior(ByVal CodigoDoCliente As Integer, ByVal Banco As Integer)

        Dim objBanco As New Repositorio.PesBanco()
        Dim objInfo As New Repositorio.PesBancoInfo()
        Dim consulta As New StringBuilder()

        Try

            objBanco = BuscaContaDoClienteComDebitoAutomatico(CodigoDoCliente, Banco)

            ' The key arguments are read from the search result before LoadByPrimaryKey replaces
            ' its contents. If no row matches, or the reload returns False, nothing is changed.
            If objBanco.RowCount > 0 AndAlso objBanco.LoadByPrimaryKey(objBanco.Agencia_pcb, objBanco.Banco_pcb, objBanco.Conta_pcb, objBanco.Pes_pcb) Then

                objInfo = objBanco.GetInfoData
                ' The key fields are copied explicitly so Alter targets the same row, with only
                ' DebitoAutomatico_pcb changed to False.
                objInfo.Pes_pcb = objBanco.Pes_pcb
                objInfo.Banco_pcb = objBanco.Banco_pcb
                objInfo.Agencia_pcb = objBanco.Agencia_pcb
                objInfo.Conta_pcb = objBanco.Conta_pcb
                objInfo.DebitoAutomatico_pcb = False

                objBanco.Alter(objInfo)

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Loads the PesBanco rows of one client at one bank that have DebitoAutomatico_pcb = 1,
    ''' returning only the key columns and TipoConta_pcb.
    ''' AlterarStatusDebitoAutomaticoDaContaDoClienteAnterior tests RowCount on the result to see
    ''' whether one was found.
    ''' </summary>
    Function BuscaContaDoClienteComDebitoAutomatico(ByVal CodigoDoCliente As Integer, ByVal Banco As Integer) As Repositorio.PesBanco

        Dim objBanco As New Repositorio.PesBanco()
        objBanco.Query.AddResultColumn(PesBancoMetadata.ColumnNames.Pes_pcb)
        objBanco.Query.AddResultColumn(PesBancoMetadata.ColumnNames.Banco_pcb)
        objBanco.Query.AddResultColumn(PesBancoMetadata.ColumnNames.Agencia_pcb)
        objBanco.Query.AddResultColumn(PesBancoMetadata.ColumnNames.Conta_pcb)
        objBanco.Query.AddResultColumn(PesBancoMetadata.ColumnNames.TipoConta_pcb)

        objBanco.Where.Pes_pcb.Operator = WhereParameter.Operand.Equals
        objBanco.Where.Pes_pcb.Value = CodigoDoCliente

        objBanco.Where.Banco_pcb.Operator = WhereParameter.Operand.Equals
        objBanco.Where.Banco_pcb.Value = Banco

        objBanco.Where.DebitoAutomatico_pcb.Operator = WhereParameter.Operand.Equals
        objBanco.Where.DebitoAutomatico_pcb.Value = 1

        objBanco.Query.Load()

        Return objBanco

    End Function

    ''' <summary>
    ''' Raw SQL version that covers all banks of the client. The code is an Integer, so it is
    ''' concatenated without quotes. The recordset feeds RetornaContasDoClienteComDebitoAutomatico.
    ''' </summary>
    Function BuscaContasDoClienteComDebitoAutomatico(ByVal CodigoDoCliente As Integer) As Recordset

        Dim consulta As String
        Dim objBanco As New Repositorio.PesBanco()

        Try

            consulta = "SELECT Pes_pcb, Banco_pcb, Agencia_pcb, Conta_pcb, Padrao_pcb, NomeAg_pcb, TipoConta_pcb, DebitoAutomatico_pcb FROM PesBanco WHERE " &
                       "Pes_pcb=" & CodigoDoCliente & " AND " &
                       "DebitoAutomatico_pcb = 1"

            Return objBanco.LoadSqlRecordset(consulta)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Packs each automatic-debit account as banco|agência|conta|tipo and joins the accounts with
    ''' commas. For accounts (1, 0001, 123, 1) and (33, 0002, 45, 2) the result is
    ''' "1|0001|123|1,33|0002|45|2". A client without such accounts gets an empty string.
    ''' </summary>
    Public Function RetornaContasDoClienteComDebitoAutomatico(ByVal CodigoDoCliente As Integer) As String

        Dim Contas As String = ""
        Dim Dados As Recordset

        Dados = BuscaContasDoClienteComDebitoAutomatico(CodigoDoCliente)

        Do While Not Dados.EOF

            Contas &= Dados.Fields("Banco_pcb").Value & "|"
            Contas &= Dados.Fields("Agencia_pcb").Value & "|"
            Contas &= Dados.Fields("Conta_pcb").Value & "|"
            Contas &= Dados.Fields("TipoConta_pcb").Value & ","

            Dados.MoveNext()

        Loop

        ' Removes the trailing comma left by the last account; this is skipped when nothing was
        ' appended.
        If Contas.Length > 0 Then Contas = Contas.Remove(Contas.Length - 1)

        Return Contas

    End Function

    ''' <summary>
    ''' Reports whether any packed account in Contas has Banco as its first field. With
    ''' "1|0001|123|1,33|0002|45|2" and Banco 33, the second item matches and the loop stops. The
    ''' comparison is textual, so a field "033" would not match 33. An empty Contas splits into one
    ''' empty item and gives False.
    ''' </summary>
    Public Function ExisteContaDoClienteComDebitoAutomatico(ByVal Contas As String, ByVal Banco As Integer) As Boolean

        Dim Conta() As String = Split(Contas, ",")
        Dim Retorno As Boolean = False

        For Each Item As String In Conta

            If Split(Item, "|")(0).ToString() = Banco.ToString() Then
                Retorno = True
                Exit For
            Else
                Retorno = False
            End If

        Next

        Return Retorno

    End Function

    ''' <summary>
    ''' Returns the packed account whose bank equals Banco as a PesBancoInfo. When none matches, the
    ''' info has bank 0, empty agency and account, and type 0.
    ''' </summary>
    Public Function RetornarContaDoClienteComDebitoAutomatico(ByVal Contas As String, ByVal Banco As Integer) As PesBancoInfo

        Dim Conta() As String
        Dim Conta_pcb As String()
        Dim objInfo As New PesBancoInfo()

        If ExisteContaDoClienteComDebitoAutomatico(Contas, Banco) = False Then

            objInfo.Banco_pcb = 0
            objInfo.Agencia_pcb = ""
            objInfo.Conta_pcb = ""
            objInfo.TipoConta_pcb = 0

        Else

            Conta = Split(Contas, ",")

            ' Each item overwrites objInfo until its bank equals Banco, so the fields of the first
            ' matching item are what remain. Convert.ToInt16 and Convert.ToByte raise an exception
            ' if an item's bank or type field is not numeric.
            For Each Item As String In Conta

                Conta_pcb = Split(Item, "|")
                objInfo.Banco_pcb = Convert.ToInt16(Conta_pcb(0))
                objInfo.Agencia_pcb = Conta_pcb(1).ToString()
                objInfo.Conta_pcb = Conta_pcb(2).ToString()
                objInfo.TipoConta_pcb = Convert.ToByte(Conta_pcb(3))

                If objInfo.Banco_pcb = Banco Then Exit For

            Next

        End If

        Return objInfo

    End Function

    ''' <summary>
    ''' Loads the active accounts (AtInat_banco 0) of one company with their bank names, excluding
    ''' bank number -1. Unlike the user-based queries, no ObrUsr or permission filter applies.
    ''' </summary>
    Public Function ConsultarBancoContaPorEmpresa(codigoEmpresa As Integer) As Repositorio.CCorrente

        Try

            Dim objCCorrente As New Repositorio.CCorrente
            ' Numero_banco is qualified by table because Bancos is joined on a column with the
            ' same name.
            objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Numero_banco, Nothing, CCorrenteMetadata.Meta.Name)
            objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Conta_banco)
            objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Descri_banco)
            objCCorrente.Query.AddResultColumn(CCorrenteMetadata.ColumnNames.Agencia_banco)
            objCCorrente.Query.AddResultColumn(BancosMetadata.ColumnNames.Nome_banco)

            objCCorrente.Joins.Add(BancosMetadata.Meta.Name, JoinParameter.enumJoinType.Inner)
            objCCorrente.Joins(BancosMetadata.Meta.Name).Numero_banco.JoinColumn = BancosMetadata.ColumnNames.Numero_banco
            objCCorrente.Where.Numero_banco.Value = -1
            objCCorrente.Where.Numero_banco.Operator = WhereParameter.Operand.Different
            objCCorrente.Where.Numero_banco.UseParameter = False

            objCCorrente.Where.Empresa_banco.Value = codigoEmpresa
            objCCorrente.Where.Empresa_banco.UseParameter = False

            objCCorrente.Where.AtInat_banco.Value = 0
            objCCorrente.Where.AtInat_banco.UseParameter = False
            objCCorrente.Query.Load()

            Return objCCorrente

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads one account by its key, given in the order conta, empresa, número.
    ''' </summary>
    Public Function ConsultarCCorrentePorChave(conta_banco As String, empresa_banco As Integer, numero_banco As Integer) As Repositorio.CCorrente

        Try

            Dim objCCorrente As New Repositorio.CCorrente
            objCCorrente.LoadByPrimaryKey(conta_banco, empresa_banco, numero_banco)
            Return objCCorrente

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same key as ConsultarCCorrentePorChave plus AtInat_banco = 0, so an inactive
    ''' account yields an empty result rather than the row.
    ''' </summary>
    Public Function ConsultarCCorrenteAtivaPorChave(conta_banco As String, empresa_banco As Integer, numero_banco As Integer) As Repositorio.CCorrente

        Try

            Dim objCCorrente As New Repositorio.CCorrente
            objCCorrente.Where.Conta_banco.Value = conta_banco
            objCCorrente.Where.Empresa_banco.Value = empresa_banco
            objCCorrente.Where.Numero_banco.Value = numero_banco

            objCCorrente.Where.AtInat_banco.Value = 0

            objCCorrente.Query.Load()
            Return objCCorrente

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the CCorrenteValidacao rules for the given process code over the account info. Findings
    ''' are written into resultado rather than returned.
    ''' </summary>
    Public Sub ValidarCamposObrigatorioCCorrente(infoCCorrente As Repositorio.CCorrenteInfo, codigoProcesso As Short, resultado As ResultadoExecucao)

        Try

            Dim validacao As New ValidarEstruturaDados(Of Repositorio.CCorrenteInfo, CCorrenteValidacao)()
            Dim validacaobase As New CCorrenteValidacao()
            validacao.ValidarDadosCustomizadoDaEntidade(infoCCorrente, validacaobase, codigoProcesso, resultado)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the BancoContaUsuarios rows that match user, company, bank and account together. These
    ''' are the rows the account queries above use to hide an account from that user.
    ''' </summary>
    Public Function PermissaoBancoContaUsuario(usuario As String, Empresa As String, Banco As String, Conta As String) As Repositorio.BancoContaUsuarios

        Try

            Dim objBancoContaUsuarios As New Repositorio.BancoContaUsuarios
            objBancoContaUsuarios.Where.Usuario_BcoCont.Value = usuario
            objBancoContaUsuarios.Where.Empresa_BcoCont.Value = Empresa
            objBancoContaUsuarios.Where.Banco_BcoCont.Value = Banco
            objBancoContaUsuarios.Where.Conta_BcoCont.Value = Conta
            objBancoContaUsuarios.Query.Load()

            Return objBancoContaUsuarios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the SQL from MontaConsultaCCorrenteUsuario, wrapped once more as a derived table
    ''' aliased CCorrente.
    ''' </summary>
    <ComVisible(False)>
    Public Function ConsultaCCorrenteUsuario(empresas As String, usuario As String, Optional banco As String = "", Optional tipoConta As String = "", Optional somenteAtivo As Boolean = False, Optional tipo As Integer = -1) As Recordset

        Dim objCCorrente As New Repositorio.CCorrente
        Dim sql As String = "SELECT * FROM (" & MontaConsultaCCorrenteUsuario(empresas, usuario, banco, tipoConta, somenteAtivo, tipo) & ") AS CCorrente"

        Return objCCorrente.LoadSqlRecordset(sql)

    End Function

    ''' <summary>
    ''' Builds the SQL text for the user's accounts with plain type and status labels, limited to
    ''' companies linked in ObrUsr and to the GerPermissoes condition. Optional filters cover
    ''' company, bank and type lists and active-only rows. When tipo is 0 or more, accounts already
    ''' bound to a file location of that type are also excluded. The text is a derived table aliased
    ''' CCorrente so it can be embedded, as ConsultaConvenioProcesso does.
    ''' </summary>
    Public Function MontaConsultaCCorrenteUsuario(empresas As String, usuario As String, Optional banco As String = "", Optional tipoConta As String = "", Optional somenteAtivo As Boolean = False, Optional tipo As Integer = -1) As String
        Try
            Dim builder As New Text.StringBuilder
            Dim geral As New GerPermissoes

            ' Lists are normalised by ListaDeCodigos before they are placed in IN clauses, so
            ' non-numeric entries raise ArgumentException instead of reaching the SQL.
            If Not String.IsNullOrEmpty(empresas) Then empresas = ListaDeCodigos(empresas)
            If Not String.IsNullOrEmpty(banco) Then banco = ListaDeCodigos(banco)
            If Not String.IsNullOrEmpty(tipoConta) Then tipoConta = ListaDeCodigos(tipoConta)

            With builder
                .AppendLine("SELECT * FROM ( ")
                .AppendLine("SELECT Empresa_banco, Numero_banco, Conta_banco, Descri_banco, ")
                .AppendLine("        Tipo_banco, Agencia_banco, AtInat_Banco, ")
                .AppendLine("        CASE Tipo_banco ")
                .AppendLine("            WHEN 1 THEN 'Conta Corrente' ")
                .AppendLine("            WHEN 2 THEN 'Conta Aplicação' ")
                .AppendLine("            WHEN 3 THEN 'Conta Empréstimo' ")
                .AppendLine("            ELSE 'Conta Controle' ")
                .AppendLine("        END AS TIPO, ")
                .AppendLine("        CASE AtInat_Banco ")
                .AppendLine("            WHEN 0 THEN 'Ativo' ")
                .AppendLine("            ELSE 'Inativo' ")
                .AppendLine("        END AS Status_banco ")
                ' WITH(NOLOCK) reads without taking shared locks, so rows from uncommitted
                ' transactions may appear in the result.
                .AppendLine("FROM CCorrente WITH(NOLOCK) ")
                .AppendLine("INNER JOIN ( ")
                .AppendLine("        SELECT DISTINCT Emp_uo ")
                .AppendLine("        FROM ObrUsr WITH(NOLOCK)  ")
                .Append("            WHERE ObrUsr.Usr_uo = '").Append(Replace(usuario, "'", "''")).AppendLine("' ")
                .AppendLine(") AS EmpObr ")
                .AppendLine("    ON CCorrente.Empresa_banco = EmpObr.Emp_uo ")
                .AppendLine("WHERE ")
                ' The permission condition opens the WHERE clause, which is why every optional
                ' filter below begins with AND.
                .AppendLine(geral.PermissaoBancoContaUsuario(usuario, "CCorrente", "Empresa_banco", "Numero_banco", "Conta_banco", False, True))

                If Not String.IsNullOrEmpty(empresas) Then .Append("AND Empresa_banco IN(").Append(empresas).AppendLine(") ")
                If Not String.IsNullOrEmpty(banco) Then .Append("AND Numero_banco in (").Append(banco).AppendLine(") ")
                If somenteAtivo Then .AppendLine("AND AtInat_banco = 0 ")
                If Not String.IsNullOrEmpty(tipoConta) Then .Append("AND Tipo_banco IN(").Append(tipoConta).AppendLine(") ")
                ' The subquery excludes an account number when, in the same company,
                ' CCorrenteLocalArquivo links it to a LocalArquivoBancario of file type tipo. A
                ' tipo of -1 turns this filter off.
                If tipo > -1 Then

                    .AppendLine(" AND CCorrente.Conta_banco NOT IN (SELECT Conta_cla  ")
                    .AppendLine(" FROM   CCorrenteLocalArquivo ")
                    .AppendLine(" INNER JOIN LocalArquivoBancario ")
                    .AppendLine("   ON LocalArquivoBancario.NumLocArqBancario_clab = CCorrenteLocalArquivo.NumLocArqBancario_cla ")
                    .AppendLine(" WHERE  CCorrenteLocalArquivo.Empresa_cla = CCorrente.Empresa_banco ")
                    .Append(" AND LocalArquivoBancario.TipoArq_clab = ").Append(tipo).AppendLine(") ")

                End If

                .AppendLine(") AS CCorrente")

            End With

            Return builder.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Parses each comma-separated item as a Long and rebuilds the list in invariant form. For
    ''' example, " 10, 20" becomes "10,20", because NumberStyles.Integer accepts surrounding spaces
    ''' and a sign. An empty item, as in "1,,2", or any non-integer raises ArgumentException.
    ''' </summary>
    Private Shared Function ListaDeCodigos(valores As String) As String
        Dim lista As New Text.StringBuilder
        For Each item As String In valores.Split(","c)
            Dim numero As Long
            If Not Long.TryParse(item, NumberStyles.Integer, CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de códigos inválida.")
            End If
            If lista.Length > 0 Then lista.Append(",")
            lista.Append(numero.ToString(CultureInfo.InvariantCulture))
        Next
        Return lista.ToString
    End Function

    ''' <summary>
    ''' Returns SQL that lists the user's active accounts in one company with the bank name and the
    ''' active 'P' convenio of each account. An account without one gets an empty Convenio_cnv. The
    ''' convenio and colConvenio filters take effect only when conta is given.
    ''' </summary>
    Public Function ConsultaConvenioProcesso(empresa As Integer, usuario As String, Optional banco As String = "", Optional conta As String = "", Optional convenio As String = "", Optional colConvenio As Boolean = False) As String
        Try

            Dim builder As New Text.StringBuilder

            With builder
                .AppendLine(" SELECT *  ")
                .AppendLine(" FROM ( ")
                .AppendLine("   SELECT CCorrente.Numero_banco , CCorrente.Conta_banco, CCorrente.Descri_banco, ")
                .AppendLine("       CCorrente.Agencia_banco , Bancos.Nome_banco, COALESCE(Convenio.Convenio_cnv, '') AS Convenio_cnv, ")
                .AppendLine("       CCorrente.Empresa_banco, CCorrente.TIPO, CCorrente.Status_banco, CCorrente.Tipo_banco, CCorrente.AtInat_Banco ")
                .AppendLine("   FROM  Bancos ")
                ' empresa is passed where a string list is expected, so it is converted to its
                ' digits and then checked by ListaDeCodigos. Passing somenteAtivo as True keeps
                ' only active accounts.
                .Append("       INNER JOIN ( ").Append(MontaConsultaCCorrenteUsuario(empresa, usuario, banco, "", True)).AppendLine(") AS CCorrente ")
                .AppendLine("       ON  Bancos.Numero_banco = CCorrente.Numero_banco ")
                ' The LEFT JOIN keeps accounts without a convenio; their Convenio_cnv is NULL
                ' until COALESCE turns it into an empty string.
                .AppendLine("   LEFT JOIN Convenio ")
                .AppendLine("       ON  CCorrente.Empresa_banco = Convenio.Empresa_cnv ")
                .AppendLine("       AND CCorrente.Numero_banco  = Convenio.Banco_cnv ")
                .AppendLine("       AND CCorrente.Conta_banco   = Convenio.Conta_cnv ")
                .AppendLine("       AND Convenio.Tipo_cnv       = 'P' ")
                .AppendLine("       AND Convenio.AtivoInat_cnv  = 0 ")
                .Append("    WHERE  CCorrente.Empresa_banco = ").AppendLine(empresa)
                .AppendLine("       AND CCorrente.Numero_banco <> -1 ")

                If Not String.IsNullOrEmpty(conta) Then
                    .Append(" AND CCorrente.Conta_banco = '").Append(Replace(conta, "'", "''")).AppendLine("' ")

                    If Not String.IsNullOrEmpty(convenio) Then .Append(" AND Convenio.Convenio_cnv = '").Append(Replace(convenio, "'", "''")).AppendLine("' ")
                    ' Requiring the joined Convenio_cnv to be non-NULL keeps only accounts for
                    ' which the LEFT JOIN found a convenio.
                    If colConvenio = True Then .AppendLine(" AND Convenio.Convenio_cnv IS NOT NULL ")

                End If

                .AppendLine(" ) AS CCorrente ")

            End With
            Return builder.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the convenios of one account of the given convenio type. Ambos leaves status
    ''' unfiltered; any other value compares AtivoInat_cnv with the enum's integer value.
    ''' </summary>
    Public Function RetornarConvenioContaCorrente(empresa As Short, banco As Short, conta As String, tipo As String, status As EnumStatusAtivoInativoFiltro) As Recordset

        Dim sql As New StringBuilder
        Dim cCorrente As New Repositorio.CCorrente

        Try
            With sql

                .AppendLine("SELECT * FROM Convenio ")
                .AppendLine(String.Format("WHERE Empresa_cnv = {0}", empresa))
                .AppendLine(String.Format("AND Banco_cnv = {0}", banco))
                .AppendLine(String.Format("AND Conta_cnv = '{0}'", Replace(conta, "'", "''")))
                .AppendLine(String.Format("AND Tipo_cnv = '{0}'", Replace(tipo, "'", "''")))
                If status <> EnumStatusAtivoInativoFiltro.Ambos Then .AppendLine(String.Format("AND AtivoInat_cnv = {0}", CInt(status)))

            End With
            Return cCorrente.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the numbering range of an account for the given charge type and range code into the
    ''' ByRef outputs. The outputs are reset to 0 first, so they stay 0 when no row is found. The
    ''' function returns True only when the range start it read is above 0.
    ''' </summary>
    Public Function BuscarFaixaCCorrente(empresa As Integer, banco As String, cCorrente As String, tipoCobranca As Byte, codFaixaPadrao As Integer, ByRef faixaInicio As Double, ByRef faixaFim As Double, ByRef faixaAviso As Double) As Boolean

        Try
            Dim banco_ccorrente As New Repositorio.CCorrente

            faixaInicio = 0
            faixaFim = 0
            faixaAviso = 0

            ' Only the current row of the loaded result is read into the outputs.
            banco_ccorrente.LoadFromSqlRepository(ConsultarCCorrenteFaixaNum(empresa, banco, cCorrente, tipoCobranca, codFaixaPadrao))
            If Not banco_ccorrente.DefaultView.EOF Then
                faixaInicio = Dbl(banco_ccorrente.GetColumn("FaixaInicial_cfn"))
                faixaFim = Dbl(banco_ccorrente.GetColumn("FaixaFinal_cfn"))
                faixaAviso = Dbl(banco_ccorrente.GetColumn("NumAviso_cfn"))
            End If

            Return faixaInicio > 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds a Num_cfn filter with codFaixaPadrao to the query from
    ''' ConsultarCCorrenteFaixaNumPorCCorrente, picking one range among those of the account.
    ''' </summary>
    Private Function ConsultarCCorrenteFaixaNum(empresa As Integer, banco As String, cCorrente As String, tipoCobranca As Byte, codFaixaPadrao As Integer) As String

        Try

            Return String.Format("{0}" & vbCrLf &
                                 "   AND CCorrenteFaixaNum.Num_cfn        = {1}",
                                 ConsultarCCorrenteFaixaNumPorCCorrente(empresa, banco, cCorrente, tipoCobranca), codFaixaPadrao)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the CCorrenteFaixaNum query for one company, bank and account. The bank text goes
    ''' through Dbl before formatting, the account is quote-escaped, and {3} takes the charge-type
    ''' condition chosen by IIf. Any failure returns an empty string.
    ''' </summary>
    Public Function ConsultarCCorrenteFaixaNumPorCCorrente(empresa As Integer, banco As String, cCorrente As String, tipoCobranca As Byte) As String
        Try
            Return String.Format(" " & vbCrLf &
                                "SELECT CCorrenteFaixaNum.Num_cfn,  CCorrenteFaixaNum.FaixaInicial_cfn, CCorrenteFaixaNum.FaixaFinal_cfn, CCorrenteFaixaNum.NumAviso_cfn" & vbCrLf &
                                "FROM  CCorrenteFaixaNum" & vbCrLf &
                                "WHERE CCorrenteFaixaNum.Empresa_cfn     = {0}" & vbCrLf &
                                "   AND CCorrenteFaixaNum.Banco_cfn      = {1}" & vbCrLf &
                                "   AND CCorrenteFaixaNum.ContaBanco_cfn ='{2}'" & vbCrLf &
                                "   {3}",
                                 empresa, Dbl(banco), Replace(cCorrente, "'", "''"),
                                 IIf(tipoCobranca = -1, String.Empty, String.Format("AND CCorrenteFaixaNum.TipoCobrancaCbp_cfn = {0}", tipoCobranca)))

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Loads every account of one bank and account type across all companies, with no user filter,
    ''' paired with its current ContaVinculo. Rows without a link fall back to their own account
    ''' number in NovaConta_cv and to the current date in DataCad_banco.
    ''' </summary>
    Public Function ConsultasCCorrenteSemUsuarioContaVinculo(banco As Short, tipoConta As Short, enumAtivo As EnumStatusAtivoInativoFiltro) As Repositorio.CCorrente

        Try

            Dim cCorrente As New Repositorio.CCorrente
            ' banco and tipoConta are numeric, so they are formatted straight into the DECLARE
            ' statements that the WHERE clause then reads.
            Dim sql As String = String.Format(vbCrLf &
                                              "DECLARE @Banco     AS SMALLINT ; SET @Banco     = {0}   ;" & vbCrLf &
                                              "DECLARE @Tipo      AS TINYINT  ; SET @Tipo      = {1};" & vbCrLf & vbCrLf &
                                              "SELECT CCorrente.Empresa_banco, CCorrente.Numero_banco, CCorrente.Conta_banco" & vbCrLf &
                                              "   , ISNULL(ContaVinculo.NovaConta_cv, CCorrente.Conta_banco) AS NovaConta_cv" & vbCrLf &
                                              "   , ISNULL(CCorrente.DataCad_banco, GETDATE()) as DataCad_banco" & vbCrLf &
                                              "FROM CCorrente" & vbCrLf &
                                              "LEFT JOIN ContaVinculo" & vbCrLf &
                                              "   ON  ContaVinculo.Empresa_cv = CCorrente.Empresa_banco" & vbCrLf &
                                              "   AND ContaVinculo.Banco_cv   = CCorrente.Numero_banco" & vbCrLf &
                                              "   AND ContaVinculo.Conta_cv   = CCorrente.Conta_banco" & vbCrLf &
                                              "   AND ContaVinculo.DataExc_cv IS NULL" & vbCrLf &
                                              "WHERE  Numero_banco  = @Banco" & vbCrLf &
                                              "   AND Tipo_banco    = @Tipo" & vbCrLf, banco, tipoConta)

            ' Ativo adds AtInat_banco = 0, Inativo adds 1, and any other value keeps both
            ' statuses.
            Select Case enumAtivo
                Case EnumStatusAtivoInativoFiltro.Ativo
                    sql &= " AND AtInat_banco  = 0"
                Case EnumStatusAtivoInativoFiltro.Inativo
                    sql &= " AND AtInat_banco  = 1"
            End Select

            cCorrente.CarregarConsulta(sql)

            Return cCorrente

        Catch ex As Exception
            ' Any failure is passed on to the caller.
            Throw
        End Try

    End Function

End Class
