' Reads and writes one table's rows of invoice totals and tax values, such as ICMS, IPI, PIS,
' COFINS, CBS and IBS amounts, keyed by company and note number. Callers pass info objects to
' AddNew, Insert, Alter or Delete: each validates first, then either copies the values into the
' current row of the in-memory view or hands the object to the base entity. GetInfoData copies the
' current row back out into a new info object. The insert, update and delete commands are built
' from the shared Parameters factories, and CreateParameters fixes one order that both the column
' list and the placeholders follow.
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Runtime.InteropServices


Partial Public MustInherit Class _NotaFiscalEntTotalProduto

    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Campos"

    ''' <summary>
    ''' Builds a positional INSERT whose column list and value placeholders both come from one pass
    ''' over the parameters that CreateParameters appended. The base entity binds values by
    ''' position, so the Nth column always lines up with the Nth question mark.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim Campos As New System.Text.StringBuilder
        Dim ParValores As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Cria os parametros e insere na string de campos tambem, para evitar fazer um
        'for para se ter o nome dos campos 
        CreateParameters(cmd)
        Dim par As UAUADODB.Parameter
        ' Each parameter adds one bracketed column name and one placeholder, each with a trailing
        ' comma. ToString(0, Length - 1) drops only that last comma. With @Empresa_nfetp and
        ' @NumNfe_nfetp the text becomes "[Empresa_nfetp],[NumNfe_nfetp]" and "?,?".
        ' CreateParameters always appends 38 parameters, so the trim never runs on an empty
        ' builder, where a length of -1 would throw.
        For Each par In cmd.Parameters
            ' The column name is the parameter name with every "@" removed, so a parameter name
            ' must equal its column name plus the leading "@", or the INSERT names a column that
            ' does not exist.
            Campos.Append("[" & par.Name.Replace("@", "") & "],")
            ParValores.Append("?,")
        Next
        'Acerta o comando com as tags necessárias para se realizar a operaçao
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, Campos.ToString(0, Campos.Length - 1), ParValores.ToString(0, ParValores.Length - 1))

        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same full parameter list as the insert, so the UPDATE text that GetSQLUpdate
    ''' derives covers every column, key columns included. A column added to CreateParameters
    ''' therefore reaches both statements at once.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        'Cria os parametros da query
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Needs only the two key values. Unlike insert and update, the text starts with the
    ''' declaration block that CriaDeclaracaoParametros produces from the command's parameters, and
    ''' the DELETE is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim Campos As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Company is appended before note number, the same order GetPrimaryKeyFields uses, so the
        ' declared parameters and the key condition from GetWherePrimaryKey list the same columns
        ' in the same order.
        cmd.Parameters.Append(Parameters.Empresa_nfetp)
        cmd.Parameters.Append(Parameters.NumNfe_nfetp)
        ' CommandText is assigned here and extended with &= on the next step. Swapping these two
        ' steps would overwrite the DELETE with the bare declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Defines the one ordered column set shared by insert and update. Positional binding makes
    ''' this order significant: moving, adding or removing a line changes both the generated column
    ''' list and the value each placeholder receives. The six CBS/IBS number and code parameters
    ''' come last, matching the six nullable columns handled apart from the others in AddNew and
    ''' GetInfoData.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_nfetp)
        cmd.Parameters.Append(Parameters.NumNfe_nfetp)
        cmd.Parameters.Append(Parameters.ValTotProd_nfetp)
        cmd.Parameters.Append(Parameters.ValBaseIcms_nfetp)
        cmd.Parameters.Append(Parameters.ValIcms_nfetp)
        cmd.Parameters.Append(Parameters.ValBaseIcmsSub_nfetp)
        cmd.Parameters.Append(Parameters.ValIcmsSub_nfetp)
        cmd.Parameters.Append(Parameters.ValFrete_nfetp)
        cmd.Parameters.Append(Parameters.ValSeguro_nfetp)
        cmd.Parameters.Append(Parameters.ValIpi_nfetp)
        cmd.Parameters.Append(Parameters.SomaTotNFIcmsSub_nfetp)
        cmd.Parameters.Append(Parameters.IncideIcmsFrete_nfetp)
        cmd.Parameters.Append(Parameters.SomaTotNfFrete_nfetp)
        cmd.Parameters.Append(Parameters.IncideIcmsSeguro_nfetp)
        cmd.Parameters.Append(Parameters.SomaTotNfSeguro_nfetp)
        cmd.Parameters.Append(Parameters.IncideIcmsDespAcess_nfetp)
        cmd.Parameters.Append(Parameters.SomaTotNfDespAcess_nfetp)
        cmd.Parameters.Append(Parameters.ValDesconto_nfetp)
        cmd.Parameters.Append(Parameters.ValDespAcess_nfetp)
        cmd.Parameters.Append(Parameters.ValBaseIPI_nfetp)
        cmd.Parameters.Append(Parameters.ValBasePisCredito_nfetp)
        cmd.Parameters.Append(Parameters.ValPisCredito_nfetp)
        cmd.Parameters.Append(Parameters.ValBaseCofinsCredito_nfetp)
        cmd.Parameters.Append(Parameters.ValCofinsCredito_nfetp)
        cmd.Parameters.Append(Parameters.IncideIPIFrete_nfetp)
        cmd.Parameters.Append(Parameters.IncideIPISeguro_nfetp)
        cmd.Parameters.Append(Parameters.IncideIPIDespAcess_nfetp)
        cmd.Parameters.Append(Parameters.IncideIPIDesconto_nfetp)
        cmd.Parameters.Append(Parameters.ValBaseCBSIBS_nfetp)
        cmd.Parameters.Append(Parameters.ValCBS_nfetp)
        cmd.Parameters.Append(Parameters.ValIBSUF_nfetp)
        cmd.Parameters.Append(Parameters.ValIBSMunicipio_nfetp)
        cmd.Parameters.Append(Parameters.NumCimpCBS_nfetp)
        cmd.Parameters.Append(Parameters.NumCimpIBSUF_nfetp)
        cmd.Parameters.Append(Parameters.NumCimpIBSMun_nfetp)
        cmd.Parameters.Append(Parameters.CodImpostoCBS_nfetp)
        cmd.Parameters.Append(Parameters.CodImpostoIBSUF_nfetp)
        cmd.Parameters.Append(Parameters.CodImpostoIBSMun_nfetp)

    End Sub


#End Region

    ''' <summary>
    ''' The key is composite: company plus note number. FindByPrimaryKey, GetWherePrimaryKey and
    ''' both Delete overloads rely on exactly these two columns identifying one row.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Empresa_nfetp, ColumnNames.NumNfe_nfetp}
    End Function

#Region "Método Item"

    ''' <summary>
    ''' This positions the cursor by walking from the first row, so the cost grows with Index. With
    ''' RowCount = 3: Index 2 makes two MoveNext calls and lands on the third row. Index 5 makes
    ''' two calls and ends on the last row. Index 0 or below stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' When RowCount is 0, any Index of 0 or more takes this branch. The loop then runs 0 To
        ' -2, so no MoveNext happens and only Rewind runs.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next i
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next i
        End If

    End Sub

#End Region

#Region "Method Joins"
    ''' <summary>
    ''' Returns Joins to another tables
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Created lazily on first access, and Query.SetJoins runs only then. Later reads
            ' return the same proxy, so joins added through it stay registered with the query
            ' without being registered again.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

#Region "Validações"

    ''' <summary>
    ''' Single validation entry used by AddNew, Insert and Alter before any data is copied or
    ''' written. The catch rethrows with Throw, not Throw ex, so the caller sees the original
    ''' exception and stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotaFiscalEntTotalProdutoInfo As NotaFiscalEntTotalProdutoInfo)
        Try
            'Validações lógicas
            ValidaDadosNotNull(objNotaFiscalEntTotalProdutoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the key values before anything is removed. An exception
    ''' raised here stops the delete before the base entity or the in-memory view is touched.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_nfetp As Short, ByVal NumNfe_nfetp As Integer)
        Try

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Messages are gathered in msgErro, and ExceptionValoresInvalidos is raised only when that
    ''' text ends up non-empty, carrying it as the second constructor argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotaFiscalEntTotalProdutoInfo As NotaFiscalEntTotalProdutoInfo)

        Dim msgErro As String = ""

        Try

            If Not msgErro = "" Then
                Throw (New ExceptionValoresInvalidos("", msgErro))
            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Métodos da versão 1 de entidade rápida!"

    ''' <summary>
    ''' Reuses an existing row when one with the same key is already loaded, and adds a new row only
    ''' otherwise. Either way the info object's values are then written into whichever row is
    ''' current. Nothing is saved to the database here; the values stay in the entity's current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotaFiscalEntTotalProdutoInfo As NotaFiscalEntTotalProdutoInfo)
        Try

            ' Validações temporarias até o velho converter tudo
            ValidaDados(objNotaFiscalEntTotalProdutoInfo)

            ' With no rows loaded, the key lookup is skipped and a row is always added. With rows,
            ' FindByPrimaryKey positions the view. EOF after it means no match, so a new row is
            ' added. Otherwise the matched row is overwritten in place, which keeps the key unique
            ' within the view.
            If (RowCount <> 0) Then
                FindByPrimaryKey(objNotaFiscalEntTotalProdutoInfo)

                If DefaultView.EOF() Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If

            ' Key fields are assigned first, followed by all value and flag columns. These 32
            ' columns are copied unconditionally, so whatever the info object holds, defaults
            ' included, replaces the row's contents.
            Empresa_nfetp = objNotaFiscalEntTotalProdutoInfo.Empresa_nfetp
            NumNfe_nfetp = objNotaFiscalEntTotalProdutoInfo.NumNfe_nfetp
            ValTotProd_nfetp = objNotaFiscalEntTotalProdutoInfo.ValTotProd_nfetp
            ValBaseIcms_nfetp = objNotaFiscalEntTotalProdutoInfo.ValBaseIcms_nfetp
            ValIcms_nfetp = objNotaFiscalEntTotalProdutoInfo.ValIcms_nfetp
            ValBaseIcmsSub_nfetp = objNotaFiscalEntTotalProdutoInfo.ValBaseIcmsSub_nfetp
            ValIcmsSub_nfetp = objNotaFiscalEntTotalProdutoInfo.ValIcmsSub_nfetp
            ValFrete_nfetp = objNotaFiscalEntTotalProdutoInfo.ValFrete_nfetp
            ValSeguro_nfetp = objNotaFiscalEntTotalProdutoInfo.ValSeguro_nfetp
            ValIpi_nfetp = objNotaFiscalEntTotalProdutoInfo.ValIpi_nfetp
            SomaTotNFIcmsSub_nfetp = objNotaFiscalEntTotalProdutoInfo.SomaTotNFIcmsSub_nfetp
            IncideIcmsFrete_nfetp = objNotaFiscalEntTotalProdutoInfo.IncideIcmsFrete_nfetp
            SomaTotNfFrete_nfetp = objNotaFiscalEntTotalProdutoInfo.SomaTotNfFrete_nfetp
            IncideIcmsSeguro_nfetp = objNotaFiscalEntTotalProdutoInfo.IncideIcmsSeguro_nfetp
            SomaTotNfSeguro_nfetp = objNotaFiscalEntTotalProdutoInfo.SomaTotNfSeguro_nfetp
            IncideIcmsDespAcess_nfetp = objNotaFiscalEntTotalProdutoInfo.IncideIcmsDespAcess_nfetp
            SomaTotNfDespAcess_nfetp = objNotaFiscalEntTotalProdutoInfo.SomaTotNfDespAcess_nfetp
            ValDesconto_nfetp = objNotaFiscalEntTotalProdutoInfo.ValDesconto_nfetp
            ValDespAcess_nfetp = objNotaFiscalEntTotalProdutoInfo.ValDespAcess_nfetp
            ValBaseIPI_nfetp = objNotaFiscalEntTotalProdutoInfo.ValBaseIPI_nfetp
            ValBasePisCredito_nfetp = objNotaFiscalEntTotalProdutoInfo.ValBasePisCredito_nfetp
            ValPisCredito_nfetp = objNotaFiscalEntTotalProdutoInfo.ValPisCredito_nfetp
            ValBaseCofinsCredito_nfetp = objNotaFiscalEntTotalProdutoInfo.ValBaseCofinsCredito_nfetp
            ValCofinsCredito_nfetp = objNotaFiscalEntTotalProdutoInfo.ValCofinsCredito_nfetp
            IncideIPIFrete_nfetp = objNotaFiscalEntTotalProdutoInfo.IncideIPIFrete_nfetp
            IncideIPISeguro_nfetp = objNotaFiscalEntTotalProdutoInfo.IncideIPISeguro_nfetp
            IncideIPIDespAcess_nfetp = objNotaFiscalEntTotalProdutoInfo.IncideIPIDespAcess_nfetp
            IncideIPIDesconto_nfetp = objNotaFiscalEntTotalProdutoInfo.IncideIPIDesconto_nfetp
            ValBaseCBSIBS_nfetp = objNotaFiscalEntTotalProdutoInfo.ValBaseCBSIBS_nfetp
            ValCBS_nfetp = objNotaFiscalEntTotalProdutoInfo.ValCBS_nfetp
            ValIBSUF_nfetp = objNotaFiscalEntTotalProdutoInfo.ValIBSUF_nfetp
            ValIBSMunicipio_nfetp = objNotaFiscalEntTotalProdutoInfo.ValIBSMunicipio_nfetp
            ' The last six columns can be null. Checking IsColumnNull on the info object and
            ' calling SetColumnNull keeps a database null as null, instead of copying the info
            ' object's default value into the row. GetInfoData mirrors this when reading back.
            If objNotaFiscalEntTotalProdutoInfo.IsColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpCBS_nfetp) Then
                SetColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpCBS_nfetp)
            Else
                NumCimpCBS_nfetp = objNotaFiscalEntTotalProdutoInfo.NumCimpCBS_nfetp
            End If
            If objNotaFiscalEntTotalProdutoInfo.IsColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpIBSUF_nfetp) Then
                SetColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpIBSUF_nfetp)
            Else
                NumCimpIBSUF_nfetp = objNotaFiscalEntTotalProdutoInfo.NumCimpIBSUF_nfetp
            End If
            If objNotaFiscalEntTotalProdutoInfo.IsColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpIBSMun_nfetp) Then
                SetColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpIBSMun_nfetp)
            Else
                NumCimpIBSMun_nfetp = objNotaFiscalEntTotalProdutoInfo.NumCimpIBSMun_nfetp
            End If
            If objNotaFiscalEntTotalProdutoInfo.IsColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoCBS_nfetp) Then
                SetColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoCBS_nfetp)
            Else
                CodImpostoCBS_nfetp = objNotaFiscalEntTotalProdutoInfo.CodImpostoCBS_nfetp
            End If
            If objNotaFiscalEntTotalProdutoInfo.IsColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoIBSUF_nfetp) Then
                SetColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoIBSUF_nfetp)
            Else
                CodImpostoIBSUF_nfetp = objNotaFiscalEntTotalProdutoInfo.CodImpostoIBSUF_nfetp
            End If
            If objNotaFiscalEntTotalProdutoInfo.IsColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoIBSMun_nfetp) Then
                SetColumnNull(objNotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoIBSMun_nfetp)
            Else
                CodImpostoIBSMun_nfetp = objNotaFiscalEntTotalProdutoInfo.CodImpostoIBSMun_nfetp
            End If


        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the whole info object to the base entity's Insert. Unlike AddNew, it
    ''' does not look up or modify the in-memory view here.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objNotaFiscalEntTotalProdutoInfo As NotaFiscalEntTotalProdutoInfo)
        Try
            ValidaDados(objNotaFiscalEntTotalProdutoInfo)
            MyBase.Insert(objNotaFiscalEntTotalProdutoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Insert, but the base entity's Alter receives the object. The row to change is
    ''' identified by the two key fields carried inside it.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objNotaFiscalEntTotalProdutoInfo As NotaFiscalEntTotalProdutoInfo)
        Try
            ValidaDados(objNotaFiscalEntTotalProdutoInfo)
            MyBase.Alter(objNotaFiscalEntTotalProdutoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload for callers that hold only the key. It builds an info object carrying
    ''' just company and note number and forwards it. The key check therefore runs twice: once here,
    ''' and again in the overload it calls.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_nfetp As Short, ByVal NumNfe_nfetp As Integer)
        Try

            ValidaDELETE(Empresa_nfetp, NumNfe_nfetp)
            Dim objInfo As New NotaFiscalEntTotalProdutoInfo
            objInfo.Empresa_nfetp = Empresa_nfetp
            objInfo.NumNfe_nfetp = NumNfe_nfetp
            Delete(objInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row through the base entity, then also drops the matching row from the in-memory
    ''' view, so later reads of this entity do not still show the deleted record.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNotaFiscalEntTotalProdutoInfo As NotaFiscalEntTotalProdutoInfo)
        Dim objTemp As New NotaFiscalEntTotalProduto

        Try
            ValidaDELETE(objNotaFiscalEntTotalProdutoInfo.Empresa_nfetp, objNotaFiscalEntTotalProdutoInfo.NumNfe_nfetp)

            'Não foi chamada a validação da entidade, porque será chamado o Delete do
            'SQLCLientEntity, que não existe a estrutura de validação, esta sendo recodificado nas intancias
            'de entidades. Quando estiver com a recodificação de todas as ciencia e intrinsic basta mudar
            'esta chamada para o delete que valida
            MyBase.Delete(objNotaFiscalEntTotalProdutoInfo)
            'Se por acaso deletou todos os registros do DefaultView
            If RowCount <> 0 Then

                ' FindByPrimaryKey below moves the cursor and may change the view's filter. The
                ' caller's position and filter are saved first and restored after the local
                ' removal, so the caller continues where it was.
                ArmazenarPosicaoEFiltro()
                'E está em um registro válido, recupera os seus dados na tabela
                Dim objKey As New NotaFiscalEntTotalProdutoInfo

                objKey.Empresa_nfetp = objNotaFiscalEntTotalProdutoInfo.Empresa_nfetp
                objKey.NumNfe_nfetp = objNotaFiscalEntTotalProdutoInfo.NumNfe_nfetp

                FindByPrimaryKey(objKey)

                If Not DefaultView.EOF() Then
                    ' Removes only the current, matched row, and AcceptChanges commits just that
                    ' removal in the view, so the row is not treated as a pending change to send
                    ' to the database again. The delete was already done by MyBase.Delete.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a match was found, so the saved position and filter are
                ' always restored once they were stored.
                RestaurarPosicaoFiltro()

            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the view's current row into a fresh info object, the reverse of what AddNew does.
    ''' Callers should position the view first, for example with Item or FindByPrimaryKey.
    ''' </summary>
    Public Function GetInfoData() As NotaFiscalEntTotalProdutoInfo
        Dim objNotaFiscalEntTotalProdutoInfo As New NotaFiscalEntTotalProdutoInfo

        ' BOF or EOF is true when there is no current row. In that case nothing is copied, and the
        ' caller gets a new info object that holds only its defaults.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
            objNotaFiscalEntTotalProdutoInfo.Empresa_nfetp = Empresa_nfetp
            objNotaFiscalEntTotalProdutoInfo.NumNfe_nfetp = NumNfe_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValTotProd_nfetp = ValTotProd_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValBaseIcms_nfetp = ValBaseIcms_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValIcms_nfetp = ValIcms_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValBaseIcmsSub_nfetp = ValBaseIcmsSub_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValIcmsSub_nfetp = ValIcmsSub_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValFrete_nfetp = ValFrete_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValSeguro_nfetp = ValSeguro_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValIpi_nfetp = ValIpi_nfetp
            objNotaFiscalEntTotalProdutoInfo.SomaTotNFIcmsSub_nfetp = SomaTotNFIcmsSub_nfetp
            objNotaFiscalEntTotalProdutoInfo.IncideIcmsFrete_nfetp = IncideIcmsFrete_nfetp
            objNotaFiscalEntTotalProdutoInfo.SomaTotNfFrete_nfetp = SomaTotNfFrete_nfetp
            objNotaFiscalEntTotalProdutoInfo.IncideIcmsSeguro_nfetp = IncideIcmsSeguro_nfetp
            objNotaFiscalEntTotalProdutoInfo.SomaTotNfSeguro_nfetp = SomaTotNfSeguro_nfetp
            objNotaFiscalEntTotalProdutoInfo.IncideIcmsDespAcess_nfetp = IncideIcmsDespAcess_nfetp
            objNotaFiscalEntTotalProdutoInfo.SomaTotNfDespAcess_nfetp = SomaTotNfDespAcess_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValDesconto_nfetp = ValDesconto_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValDespAcess_nfetp = ValDespAcess_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValBaseIPI_nfetp = ValBaseIPI_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValBasePisCredito_nfetp = ValBasePisCredito_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValPisCredito_nfetp = ValPisCredito_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValBaseCofinsCredito_nfetp = ValBaseCofinsCredito_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValCofinsCredito_nfetp = ValCofinsCredito_nfetp
            objNotaFiscalEntTotalProdutoInfo.IncideIPIFrete_nfetp = IncideIPIFrete_nfetp
            objNotaFiscalEntTotalProdutoInfo.IncideIPISeguro_nfetp = IncideIPISeguro_nfetp
            objNotaFiscalEntTotalProdutoInfo.IncideIPIDespAcess_nfetp = IncideIPIDespAcess_nfetp
            objNotaFiscalEntTotalProdutoInfo.IncideIPIDesconto_nfetp = IncideIPIDesconto_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValBaseCBSIBS_nfetp = ValBaseCBSIBS_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValCBS_nfetp = ValCBS_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValIBSUF_nfetp = ValIBSUF_nfetp
            objNotaFiscalEntTotalProdutoInfo.ValIBSMunicipio_nfetp = ValIBSMunicipio_nfetp
            ' Each nullable column is copied only when it holds a value. For a null column the
            ' info object keeps its own default, and AddNew turns that back into a null only
            ' through the info object's IsColumnNull check.
            If Not IsColumnNull(ColumnNames.NumCimpCBS_nfetp) Then
                objNotaFiscalEntTotalProdutoInfo.NumCimpCBS_nfetp = NumCimpCBS_nfetp
            End If
            If Not IsColumnNull(ColumnNames.NumCimpIBSUF_nfetp) Then
                objNotaFiscalEntTotalProdutoInfo.NumCimpIBSUF_nfetp = NumCimpIBSUF_nfetp
            End If
            If Not IsColumnNull(ColumnNames.NumCimpIBSMun_nfetp) Then
                objNotaFiscalEntTotalProdutoInfo.NumCimpIBSMun_nfetp = NumCimpIBSMun_nfetp
            End If
            If Not IsColumnNull(ColumnNames.CodImpostoCBS_nfetp) Then
                objNotaFiscalEntTotalProdutoInfo.CodImpostoCBS_nfetp = CodImpostoCBS_nfetp
            End If
            If Not IsColumnNull(ColumnNames.CodImpostoIBSUF_nfetp) Then
                objNotaFiscalEntTotalProdutoInfo.CodImpostoIBSUF_nfetp = CodImpostoIBSUF_nfetp
            End If
            If Not IsColumnNull(ColumnNames.CodImpostoIBSMun_nfetp) Then
                objNotaFiscalEntTotalProdutoInfo.CodImpostoIBSMun_nfetp = CodImpostoIBSMun_nfetp
            End If

        End If

        Return objNotaFiscalEntTotalProdutoInfo

    End Function

#End Region

#Region "Stored Procedures Names"

    <ComVisible(False)> Partial Public Class Parameters

        ''' <summary>
        ''' Each property calls the factory on every access and keeps no cached field, so every
        ''' Append in CreateParameters or GetDeleteCommand receives whatever that call returns.
        ''' SmallInt matches the Short company argument of Delete.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfetp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNfe_nfetp() As UAUADODB.Parameter
            Get
                ' Int matches the Integer note-number argument of Delete and GetPrimaryKeyFields'
                ' second key column.
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_nfetp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotProd_nfetp() As UAUADODB.Parameter
            Get
                ' Money and base amounts use adDouble with the extra arguments 18 and 6, passed
                ' the same way for every value column in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotProd_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIcms_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIcms_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIcms_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIcms_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIcmsSub_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIcmsSub_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIcmsSub_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIcmsSub_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValFrete_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValFrete_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValSeguro_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValSeguro_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIpi_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIpi_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property SomaTotNFIcmsSub_nfetp() As UAUADODB.Parameter
            Get
                ' The Soma and Incide flags are passed as SqlDbType.Bit with size 0, in the same
                ' form as the key parameters, unlike the adDouble amounts.
                Return UAUADODBUtil.CriaADODBAParameter("@SomaTotNFIcmsSub_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIcmsFrete_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIcmsFrete_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SomaTotNfFrete_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SomaTotNfFrete_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIcmsSeguro_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIcmsSeguro_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SomaTotNfSeguro_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SomaTotNfSeguro_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIcmsDespAcess_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIcmsDespAcess_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SomaTotNfDespAcess_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SomaTotNfDespAcess_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValDesconto_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValDespAcess_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDespAcess_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIPI_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIPI_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBasePisCredito_nfetp() As UAUADODB.Parameter
            Get
                ' Same adDouble form with 18 and 6 as the other amounts. Its position among the
                ' values is set by CreateParameters, not by the order of properties in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBasePisCredito_nfetp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class

#End Region

End Class
