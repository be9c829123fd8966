' Keeps rows of one table, keyed by the identity column Num_aic, in step between an in-memory
' recordset and ApuracaoIRPJCSLLInfo objects. The insert, update and delete commands all take
' their parameters from CreateParameters, whose fixed order becomes the positional ? order in the
' SQL text, with Num_aic appended last. AddNew, Insert and Alter run ValidaDados first, so an info
' object missing UsrCad_aic or DataCad_aic throws before any row changes. AddNew and GetInfoData
' copy field values in opposite directions, and both treat the same ten columns as nullable,
' nulling or skipping them instead of copying. Delete removes the row in the table and then the
' matching row in the loaded recordset.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _ApuracaoIRPJCSLL
    Inherits SqlClientEntity

#Region " Metodos Generator "		

#Region "GetInsertCommand"
    ''' <summary>
    ''' Builds an INSERT whose column list and ? placeholders come from the same parameter loop, so
    ''' they line up by position. Num_aic is left out of the columns and bound instead to the
    ''' trailing SELECT ? = SCOPE_IDENTITY(), which is why it must stay the last parameter appended.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim objCommand As Command = New Command
        Dim QColumnsName As New StringBuilder
        Dim QParamaterName As New StringBuilder

        objCommand.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(objCommand)

        ' Example with the parameters @Empresa_aic, @Ano_aic and @Num_aic: the columns become
        ' "[Empresa_aic],[Ano_aic]," and the placeholders "?,?,". Each ends with a trailing comma
        ' that is trimmed further down.
        For Each param As Parameter In objCommand.Parameters
            If param.Name <> Parameters.Num_aic.Name Then
                QColumnsName.Append("[")
                ' Parameter names carry a leading @. Stripping it gives the bracketed column name,
                ' so each parameter name must equal its column name with @ in front.
                QColumnsName.Append(param.Name.Replace("@", ""))
                QColumnsName.Append("],")
                QParamaterName.Append("?,")
            End If
        Next
        Dim objParam As New Parameter

        ' Marked as output so the value selected from SCOPE_IDENTITY() can flow back through this
        ' parameter after the insert runs.
        objCommand.Parameters(Parameters.Num_aic.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' The final text reads INSERT INTO [table] (cols) VALUES (?,...) SELECT ? =
        ' SCOPE_IDENTITY(). ToString(0, Length - 1) drops the last comma and needs at least one
        ' non-key parameter; with none, the length passed would be -1 and the call would throw.
        objCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
         " SELECT {3} = SCOPE_IDENTITY()  ", QuerySource, _
         QColumnsName.ToString(0, QColumnsName.Length - 1), _
         QParamaterName.ToString(0, QParamaterName.Length - 1), _
         "?")

        Return objCommand
    End Function
#End Region

#Region "GetUpdateCommand"
    ''' <summary>
    ''' Passes the full parameter set, with Num_aic included and last, and leaves the SQL text to
    ''' GetSQLUpdate. Any change to the order in CreateParameters therefore reaches the update as
    ''' well.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim objCommand As Command = New Command
        objCommand.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(objCommand)

        objCommand.CommandText = GetSQLUpdate(objCommand.Parameters)

        Return objCommand
    End Function
#End Region

#Region "GetDeleteCommand"

    ''' <summary>
    ''' Binds only Num_aic, which matches the single field returned by GetPrimaryKeyFields, so a
    ''' delete needs nothing but the key value.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As New StringBuilder
        Dim objCommand As Command = New Command
        objCommand.CommandType = CommandTypeEnum.adCmdText

        objCommand.Parameters.Append(Parameters.Num_aic)

        ' The command text starts with whatever the helper derives from the command's parameters.
        ' The DELETE statement is appended after that text rather than replacing it.
        objCommand.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(objCommand)

        objCommand.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return objCommand
    End Function
#End Region

#Region " CreateParameters "
    ''' <summary>
    ''' The append order is the positional order of the ? markers in the insert text, so a new
    ''' column added here must sit at the matching place. Num_aic must stay last because the
    ''' insert's final ? is the identity output.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_aic)
        cmd.Parameters.Append(Parameters.Ano_aic)
        cmd.Parameters.Append(Parameters.Periodo_aic)
        cmd.Parameters.Append(Parameters.ValTotRecOperacional_aic)
        cmd.Parameters.Append(Parameters.ValTotRecFinanceira_aic)
        cmd.Parameters.Append(Parameters.ValTotOutrasReceitas_aic)
        cmd.Parameters.Append(Parameters.ValTotBaseIRPJ_aic)
        cmd.Parameters.Append(Parameters.PorcAliqIRPJ_aic)
        cmd.Parameters.Append(Parameters.ValIRPJ_aic)
        cmd.Parameters.Append(Parameters.PorcAliqAdicIRPJ_aic)
        cmd.Parameters.Append(Parameters.ValLimiteAdicIRPJ_aic)
        cmd.Parameters.Append(Parameters.ValAdicIRPJ_aic)
        cmd.Parameters.Append(Parameters.ValTotIRPJ_aic)
        cmd.Parameters.Append(Parameters.ValIRRFretido_aic)
        cmd.Parameters.Append(Parameters.ValIRPJpagar_aic)
        cmd.Parameters.Append(Parameters.ValTotBaseCSLL_aic)
        cmd.Parameters.Append(Parameters.PorcAliqCSLL_aic)
        cmd.Parameters.Append(Parameters.ValCSLL_aic)
        cmd.Parameters.Append(Parameters.ValCSLLretida_aic)
        cmd.Parameters.Append(Parameters.ValCSLLpagar_aic)
        ' UsrCad_aic and DataCad_aic are the two fields that ValidaDadosNotNull requires before
        ' any write.
        cmd.Parameters.Append(Parameters.UsrCad_aic)
        cmd.Parameters.Append(Parameters.DataCad_aic)
        cmd.Parameters.Append(Parameters.NumCimpIRPJ_aic)
        cmd.Parameters.Append(Parameters.NumCimpCSLL_aic)
        cmd.Parameters.Append(Parameters.ValTotExclusao_aic)
        cmd.Parameters.Append(Parameters.ValTotCreditoIRPJ_aic)
        cmd.Parameters.Append(Parameters.ValTotCreditoCSLL_aic)
        cmd.Parameters.Append(Parameters.ValAcumuladoCreditoIRPJ_aic)
        cmd.Parameters.Append(Parameters.ValAcumuladoCreditoCSLL_aic)
        cmd.Parameters.Append(Parameters.ValCreditoPeriodoIRPJ_aic)
        cmd.Parameters.Append(Parameters.ValCreditoPeriodoCSLL_aic)
        cmd.Parameters.Append(Parameters.CapIRRFRetido_aic)
        cmd.Parameters.Append(Parameters.CapIRPJTotal_aic)
        cmd.Parameters.Append(Parameters.CapIRPJCredito_aic)
        cmd.Parameters.Append(Parameters.CapCSLLRetida_aic)
        cmd.Parameters.Append(Parameters.CapCSLLTotal_aic)
        cmd.Parameters.Append(Parameters.CapCSLLCredito_aic)

        cmd.Parameters.Append(Parameters.Num_aic)
    End Sub

#End Region

#Region " GetPrimaryKeyFields "		
    ''' <summary>
    ''' Num_aic alone forms the primary key, and GetIdentityField below names the same column, so
    ''' the key value comes from the database rather than from callers.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_aic"}
    End Function
#End Region

#Region "GetIdentityField"
    Protected Overrides Function GetIdentityField() As String
        Return "Num_aic"
    End Function
#End Region

#Region "Indexador"
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps RowCount - 1 times from the first row and ends
        ' on the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The steps start from the first row, not from a position before it. With RowCount 0,
            ' Index 0 still takes this branch, Rewind runs, and the loop from 0 to -2 runs no
            ' times.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and any negative index both land on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index k makes k moves from the first row. For example, Index 2 runs the loop for i =
            ' 0 and 1 and ends on the third row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Class Parameters"
    <ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each read calls the factory again instead of returning a stored field. The integer
        ''' columns pass a SqlDbType with size 0.
        ''' </summary>
        Public Shared ReadOnly Property Num_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aic", Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_aic", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ano_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ano_aic", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Periodo_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Periodo_aic", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecOperacional_aic() As  _
            Parameter
            Get
                ' Money amounts use an ADO double with precision 18 and scale 2.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotRecOperacional_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecFinanceira_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotRecFinanceira_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property ValTotOutrasReceitas_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotOutrasReceitas_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property ValTotBaseIRPJ_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotBaseIRPJ_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqIRPJ_aic() As  _
            Parameter
            Get
                ' Rate fields use scale 15 rather than 2, so small fractional rates keep their
                ' digits when bound.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqIRPJ_aic", DataTypeEnum.adDouble, 18, 15)

            End Get
        End Property

        Public Shared ReadOnly Property ValIRPJ_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIRPJ_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqAdicIRPJ_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqAdicIRPJ_aic", DataTypeEnum.adDouble, 18, 15)

            End Get
        End Property

        Public Shared ReadOnly Property ValLimiteAdicIRPJ_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValLimiteAdicIRPJ_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property ValAdicIRPJ_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAdicIRPJ_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property ValTotIRPJ_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotIRPJ_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property ValIRRFretido_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIRRFretido_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property ValIRPJpagar_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIRPJpagar_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property ValTotBaseCSLL_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotBaseCSLL_aic", DataTypeEnum.adDouble, 18, 2)

            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqCSLL_aic() As  _
            Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqCSLL_aic", DataTypeEnum.adDouble, 18, 15)

            End Get
        End Property

    End Class
#End Region

#End Region

#Region " Novos Métodos "
#Region "Joins"
    ''' <summary>
    ''' The proxy is created on the first read and registered with Query through SetJoins. Later
    ''' reads return the same proxy, so joins added through it build up on one query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return (_joins)
        End Get
    End Property

#End Region

#Region "ValidaDados"
    ''' <summary>
    ''' Currently the only check is for required fields. A bare Throw rethrows the same exception
    ''' with its original stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLInfo As ApuracaoIRPJCSLLInfo)
        Try
            'Tratamento para campos Not null
            ValidaDadosNotNull(objApuracaoIRPJCSLLInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ValidaDELETE"
    Private Sub ValidaDELETE(ByVal Num_aic As Int32)
        'trecho não gerado, pois, coluna Num_aic é PK e coluna não aceita valores nulos 
    End Sub
#End Region

#Region "ValidaDadosNotNull"
    'Tratamento para campos Not null()
    Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLInfo As ApuracaoIRPJCSLLInfo)
        ' Names of missing fields collect here, each followed by a comma. For example, when both
        ' are missing the text is "UsrCad_aic,DataCad_aic,", and a single exception reports them
        ' together.
        Dim strErro As String = ""

        Try
            If objApuracaoIRPJCSLLInfo.UsrCad_aic Is Nothing Then
                strErro &= "UsrCad_aic,"
            End If

            ' DataCad_aic counts as missing when it compares equal to this midnight literal. The
            ' comparison is made against a string literal rather than a Date value.
            If objApuracaoIRPJCSLLInfo.DataCad_aic = "#12:00:00 AM#" Then
                strErro &= "DataCad_aic,"
            End If

            ' An empty list means every required field passed, and no exception is raised.
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Validates first, then either reuses a loaded row with the same key or appends a new one, and
    ''' finally copies the info's values into the current row. Num_aic itself is never copied here,
    ''' since it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLInfo As ApuracaoIRPJCSLLInfo)
        Try
            ValidaDados(objApuracaoIRPJCSLLInfo)

            ' RowCount is an integer used as a condition, so any nonzero count is true.
            ' FindByPrimaryKey searches the loaded rows, and EOF after the search means no match;
            ' a matching row is overwritten in place instead of being duplicated.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objApuracaoIRPJCSLLInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' From here on, every assignment writes to whichever row is current: the found row or
            ' the newly added one.
            Me.Empresa_aic = objApuracaoIRPJCSLLInfo.Empresa_aic
            Me.Ano_aic = objApuracaoIRPJCSLLInfo.Ano_aic
            Me.Periodo_aic = objApuracaoIRPJCSLLInfo.Periodo_aic
            Me.ValTotRecOperacional_aic = objApuracaoIRPJCSLLInfo.ValTotRecOperacional_aic
            Me.ValTotRecFinanceira_aic = objApuracaoIRPJCSLLInfo.ValTotRecFinanceira_aic
            Me.ValTotOutrasReceitas_aic = objApuracaoIRPJCSLLInfo.ValTotOutrasReceitas_aic
            Me.ValTotBaseIRPJ_aic = objApuracaoIRPJCSLLInfo.ValTotBaseIRPJ_aic
            Me.PorcAliqIRPJ_aic = objApuracaoIRPJCSLLInfo.PorcAliqIRPJ_aic
            Me.ValIRPJ_aic = objApuracaoIRPJCSLLInfo.ValIRPJ_aic
            Me.PorcAliqAdicIRPJ_aic = objApuracaoIRPJCSLLInfo.PorcAliqAdicIRPJ_aic
            Me.ValLimiteAdicIRPJ_aic = objApuracaoIRPJCSLLInfo.ValLimiteAdicIRPJ_aic
            Me.ValAdicIRPJ_aic = objApuracaoIRPJCSLLInfo.ValAdicIRPJ_aic
            Me.ValTotIRPJ_aic = objApuracaoIRPJCSLLInfo.ValTotIRPJ_aic
            Me.ValIRRFretido_aic = objApuracaoIRPJCSLLInfo.ValIRRFretido_aic
            Me.ValIRPJpagar_aic = objApuracaoIRPJCSLLInfo.ValIRPJpagar_aic
            Me.ValTotBaseCSLL_aic = objApuracaoIRPJCSLLInfo.ValTotBaseCSLL_aic
            Me.PorcAliqCSLL_aic = objApuracaoIRPJCSLLInfo.PorcAliqCSLL_aic
            Me.ValCSLL_aic = objApuracaoIRPJCSLLInfo.ValCSLL_aic
            Me.ValCSLLretida_aic = objApuracaoIRPJCSLLInfo.ValCSLLretida_aic
            Me.ValCSLLpagar_aic = objApuracaoIRPJCSLLInfo.ValCSLLpagar_aic
            Me.UsrCad_aic = objApuracaoIRPJCSLLInfo.UsrCad_aic
            Me.DataCad_aic = objApuracaoIRPJCSLLInfo.DataCad_aic

            'trecho de dados não gerado, pois, coluna NumCimpIRPJ_aic é associada a uma tabela 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.NumCimpIRPJ_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.NumCimpIRPJ_aic)
            Else
                Me.NumCimpIRPJ_aic = objApuracaoIRPJCSLLInfo.NumCimpIRPJ_aic
            End If

            'trecho de dados não gerado, pois, coluna NumCimpCSLL_aic é associada a uma tabela 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.NumCimpCSLL_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.NumCimpCSLL_aic)
            Else
                Me.NumCimpCSLL_aic = objApuracaoIRPJCSLLInfo.NumCimpCSLL_aic
            End If

            Me.ValTotExclusao_aic = objApuracaoIRPJCSLLInfo.ValTotExclusao_aic
            Me.ValTotCreditoIRPJ_aic = objApuracaoIRPJCSLLInfo.ValTotCreditoIRPJ_aic
            Me.ValTotCreditoCSLL_aic = objApuracaoIRPJCSLLInfo.ValTotCreditoCSLL_aic

            'trecho de dados não gerado, pois, coluna ValAcumuladoCreditoIRPJ_aic é Null 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.ValAcumuladoCreditoIRPJ_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.ValAcumuladoCreditoIRPJ_aic)
            Else
                Me.ValAcumuladoCreditoIRPJ_aic = objApuracaoIRPJCSLLInfo.ValAcumuladoCreditoIRPJ_aic
            End If

            'trecho de dados não gerado, pois, coluna ValAcumuladoCreditoCSLL_aic é Null 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.ValAcumuladoCreditoCSLL_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.ValAcumuladoCreditoCSLL_aic)
            Else
                Me.ValAcumuladoCreditoCSLL_aic = objApuracaoIRPJCSLLInfo.ValAcumuladoCreditoCSLL_aic
            End If

            Me.ValCreditoPeriodoIRPJ_aic = objApuracaoIRPJCSLLInfo.ValCreditoPeriodoIRPJ_aic
            Me.ValCreditoPeriodoCSLL_aic = objApuracaoIRPJCSLLInfo.ValCreditoPeriodoCSLL_aic

            'trecho de dados não gerado, pois, coluna CapIRRFRetido_aic é associada a uma tabela 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapIRRFRetido_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapIRRFRetido_aic)
            Else
                Me.CapIRRFRetido_aic = objApuracaoIRPJCSLLInfo.CapIRRFRetido_aic
            End If

            'trecho de dados não gerado, pois, coluna CapIRPJTotal_aic é associada a uma tabela 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapIRPJTotal_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapIRPJTotal_aic)
            Else
                Me.CapIRPJTotal_aic = objApuracaoIRPJCSLLInfo.CapIRPJTotal_aic
            End If

            'trecho de dados não gerado, pois, coluna CapIRPJCredito_aic é associada a uma tabela 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapIRPJCredito_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapIRPJCredito_aic)
            Else
                Me.CapIRPJCredito_aic = objApuracaoIRPJCSLLInfo.CapIRPJCredito_aic
            End If

            'trecho de dados não gerado, pois, coluna CapCSLLRetida_aic é associada a uma tabela 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapCSLLRetida_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapCSLLRetida_aic)
            Else
                Me.CapCSLLRetida_aic = objApuracaoIRPJCSLLInfo.CapCSLLRetida_aic
            End If

            'trecho de dados não gerado, pois, coluna CapCSLLTotal_aic é associada a uma tabela 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapCSLLTotal_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapCSLLTotal_aic)
            Else
                Me.CapCSLLTotal_aic = objApuracaoIRPJCSLLInfo.CapCSLLTotal_aic
            End If

            'trecho de dados não gerado, pois, coluna CapCSLLCredito_aic é associada a uma tabela 
            If objApuracaoIRPJCSLLInfo.IsColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapCSLLCredito_aic) Then
                Me.SetColumnNull(objApuracaoIRPJCSLLInfo.ColumnNames.CapCSLLCredito_aic)
            Else
                Me.CapCSLLCredito_aic = objApuracaoIRPJCSLLInfo.CapCSLLCredito_aic
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Returns the Num_aic that the info holds once MyBase.Insert finishes. The insert command
    ''' built above selects SCOPE_IDENTITY() into the Num_aic output parameter.
    ''' </summary>
    Public Function Insert(ByVal objApuracaoIRPJCSLLInfo As ApuracaoIRPJCSLLInfo) As Integer
        Try
            ValidaDados(objApuracaoIRPJCSLLInfo)

            MyBase.Insert(objApuracaoIRPJCSLLInfo)

            Return objApuracaoIRPJCSLLInfo.Num_aic

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Alter"
    ''' <summary>
    ''' Runs the same required-field check as inserts before handing the info to the base update.
    ''' </summary>
    Public Sub Alter(ByVal objApuracaoIRPJCSLLInfo As ApuracaoIRPJCSLLInfo)
        Try
            'trecho não gerado, pois uma  PK é especificada como NOT NULL
            ValidaDados(objApuracaoIRPJCSLLInfo)

            MyBase.Alter(objApuracaoIRPJCSLLInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    Public Sub Delete(ByVal Num_aic As Int32)
        Try
            ValidaDELETE(Num_aic)

            ' Only the key is filled in, which is all the other overload needs to find and delete
            ' the row.
            Dim objApuracaoIRPJCSLLInfo As New ApuracaoIRPJCSLLInfo
            objApuracaoIRPJCSLLInfo.Num_aic = Num_aic

            ' Delegates to the overload below, which runs ValidaDELETE on the same key.
            Me.Delete(objApuracaoIRPJCSLLInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then, when rows are loaded, removes the matching row
    ''' from the recordset as well. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the
    ''' search so the caller's position and filter come back afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objApuracaoIRPJCSLLInfo As ApuracaoIRPJCSLLInfo)
        Dim Neg As ApuracaoIRPJCSLL
        Neg = New ApuracaoIRPJCSLL
        Try

            ValidaDELETE(objApuracaoIRPJCSLLInfo.Num_aic)

            MyBase.Delete(objApuracaoIRPJCSLLInfo)


            If Me.RowCount Then
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info with only Num_aic set is used for the lookup, so the other fields
                ' of the caller's object play no part in finding the row.
                Dim objApuracaoIRPJCSLL As New ApuracaoIRPJCSLLInfo
                objApuracaoIRPJCSLL.Num_aic = objApuracaoIRPJCSLLInfo.Num_aic
                Me.FindByPrimaryKey(objApuracaoIRPJCSLL)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting the change on the current row keeps the removed row from being
                    ' left as a pending change in the recordset.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#End Region

#Region " GetInfoData "
    ''' <summary>
    ''' Copies the current row's values into a new info object, the reverse of AddNew, and unlike
    ''' AddNew it also copies Num_aic.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoIRPJCSLLInfo
        Dim objApuracaoIRPJCSLLInfo As New ApuracaoIRPJCSLLInfo

        ' BOF or EOF is true when there is no current row. In that case the method
        ' returns a new, empty info object.
        If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) = False Then

            objApuracaoIRPJCSLLInfo.Num_aic = Me.Num_aic

            objApuracaoIRPJCSLLInfo.Empresa_aic = Me.Empresa_aic

            objApuracaoIRPJCSLLInfo.Ano_aic = Me.Ano_aic

            objApuracaoIRPJCSLLInfo.Periodo_aic = Me.Periodo_aic

            objApuracaoIRPJCSLLInfo.ValTotRecOperacional_aic = Me.ValTotRecOperacional_aic

            objApuracaoIRPJCSLLInfo.ValTotRecFinanceira_aic = Me.ValTotRecFinanceira_aic

            objApuracaoIRPJCSLLInfo.ValTotOutrasReceitas_aic = Me.ValTotOutrasReceitas_aic

            objApuracaoIRPJCSLLInfo.ValTotBaseIRPJ_aic = Me.ValTotBaseIRPJ_aic

            objApuracaoIRPJCSLLInfo.PorcAliqIRPJ_aic = Me.PorcAliqIRPJ_aic

            objApuracaoIRPJCSLLInfo.ValIRPJ_aic = Me.ValIRPJ_aic

            objApuracaoIRPJCSLLInfo.PorcAliqAdicIRPJ_aic = Me.PorcAliqAdicIRPJ_aic

            objApuracaoIRPJCSLLInfo.ValLimiteAdicIRPJ_aic = Me.ValLimiteAdicIRPJ_aic

            objApuracaoIRPJCSLLInfo.ValAdicIRPJ_aic = Me.ValAdicIRPJ_aic

            objApuracaoIRPJCSLLInfo.ValTotIRPJ_aic = Me.ValTotIRPJ_aic

            objApuracaoIRPJCSLLInfo.ValIRRFretido_aic = Me.ValIRRFretido_aic

            objApuracaoIRPJCSLLInfo.ValIRPJpagar_aic = Me.ValIRPJpagar_aic

            objApuracaoIRPJCSLLInfo.ValTotBaseCSLL_aic = Me.ValTotBaseCSLL_aic

            objApuracaoIRPJCSLLInfo.PorcAliqCSLL_aic = Me.PorcAliqCSLL_aic

            objApuracaoIRPJCSLLInfo.ValCSLL_aic = Me.ValCSLL_aic

            objApuracaoIRPJCSLLInfo.ValCSLLretida_aic = Me.ValCSLLretida_aic

            objApuracaoIRPJCSLLInfo.ValCSLLpagar_aic = Me.ValCSLLpagar_aic

            objApuracaoIRPJCSLLInfo.UsrCad_aic = Me.UsrCad_aic

            ' UsrCad_aic and DataCad_aic are copied without a null test, matching the not-null
            ' check on the write side.
            objApuracaoIRPJCSLLInfo.DataCad_aic = Me.DataCad_aic

            'trecho de dados não gerado, pois, coluna NumCimpIRPJ_aic é associada a uma tabela 
            If Not Me.IsColumnNull("NumCimpIRPJ_aic") Then
                objApuracaoIRPJCSLLInfo.NumCimpIRPJ_aic = Me.NumCimpIRPJ_aic
            End If

            'trecho de dados não gerado, pois, coluna NumCimpCSLL_aic é associada a uma tabela 
            If Not Me.IsColumnNull("NumCimpCSLL_aic") Then
                objApuracaoIRPJCSLLInfo.NumCimpCSLL_aic = Me.NumCimpCSLL_aic
            End If

            objApuracaoIRPJCSLLInfo.ValTotExclusao_aic = Me.ValTotExclusao_aic

            objApuracaoIRPJCSLLInfo.ValTotCreditoIRPJ_aic = Me.ValTotCreditoIRPJ_aic

            objApuracaoIRPJCSLLInfo.ValTotCreditoCSLL_aic = Me.ValTotCreditoCSLL_aic

            ' trecho de dados não gerado , pois, a coluna ValAcumuladoCreditoIRPJ_aic é Null 
            If Not Me.IsColumnNull("ValAcumuladoCreditoIRPJ_aic") Then
                objApuracaoIRPJCSLLInfo.ValAcumuladoCreditoIRPJ_aic = Me.ValAcumuladoCreditoIRPJ_aic
            End If

            ' trecho de dados não gerado , pois, a coluna ValAcumuladoCreditoCSLL_aic é Null 
            If Not Me.IsColumnNull("ValAcumuladoCreditoCSLL_aic") Then
                objApuracaoIRPJCSLLInfo.ValAcumuladoCreditoCSLL_aic = Me.ValAcumuladoCreditoCSLL_aic
            End If

            objApuracaoIRPJCSLLInfo.ValCreditoPeriodoIRPJ_aic = Me.ValCreditoPeriodoIRPJ_aic

            objApuracaoIRPJCSLLInfo.ValCreditoPeriodoCSLL_aic = Me.ValCreditoPeriodoCSLL_aic

            'trecho de dados não gerado, pois, coluna CapIRRFRetido_aic é associada a uma tabela 
            If Not Me.IsColumnNull("CapIRRFRetido_aic") Then
                objApuracaoIRPJCSLLInfo.CapIRRFRetido_aic = Me.CapIRRFRetido_aic
            End If

            'trecho de dados não gerado, pois, coluna CapIRPJTotal_aic é associada a uma tabela 
            If Not Me.IsColumnNull("CapIRPJTotal_aic") Then
                objApuracaoIRPJCSLLInfo.CapIRPJTotal_aic = Me.CapIRPJTotal_aic
            End If

            'trecho de dados não gerado, pois, coluna CapIRPJCredito_aic é associada a uma tabela 
            If Not Me.IsColumnNull("CapIRPJCredito_aic") Then
                objApuracaoIRPJCSLLInfo.CapIRPJCredito_aic = Me.CapIRPJCredito_aic
            End If

            'trecho de dados não gerado, pois, coluna CapCSLLRetida_aic é associada a uma tabela 
            If Not Me.IsColumnNull("CapCSLLRetida_aic") Then
                objApuracaoIRPJCSLLInfo.CapCSLLRetida_aic = Me.CapCSLLRetida_aic
            End If

            'trecho de dados não gerado, pois, coluna CapCSLLTotal_aic é associada a uma tabela 
            If Not Me.IsColumnNull("CapCSLLTotal_aic") Then
                objApuracaoIRPJCSLLInfo.CapCSLLTotal_aic = Me.CapCSLLTotal_aic
            End If

            'trecho de dados não gerado, pois, coluna CapCSLLCredito_aic é associada a uma tabela 
            If Not Me.IsColumnNull("CapCSLLCredito_aic") Then
                objApuracaoIRPJCSLLInfo.CapCSLLCredito_aic = Me.CapCSLLCredito_aic
            End If

        End If

        Return objApuracaoIRPJCSLLInfo
    End Function
#End Region

End Class
