' Gives the _HistFuncionario entity its string-typed column accessors, its ADO insert, update and
' delete commands, a row-positioning helper and the checks on required history values. The string
' setters turn an empty or Nothing value into a column null. Any other value is converted through
' SetStringAsString or SetDateTimeAsString and assigned to the typed property. Insert and update
' both take their parameters from CreateParameters, so the order in that routine fixes the column
' order of both statements. The Where, Aggregate and Joins helpers are built on first access and
' reused afterwards. Validation gathers the names of every missing required value and raises a
' single exception that lists them.
Imports System.Text

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Fields
Imports Talledex.UAU.DAL.Enums
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _HistFuncionario
    Inherits SqlClientEntity
    
#Region "Where Clause"
    
    ''' <summary>
    ''' Built on first access and kept in _whereClause, so every later call returns the same clause
    ''' object bound to this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
    End Property		
#End Region	

#Region "Aggregate Clause"
      
    ''' <summary>
    ''' Same lazy pattern as Where: one AggregateClause per entity instance, created the first time
    ''' it is read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region	

#Region "String Property Wrappers"

    Public Overridable Property s_CidadeEnd_HistFunc As System.String
        Get
            ' IIf is an ordinary function, so both branches are evaluated. GetStringAsString runs
            ' even when the column is null, and the Object result is converted back to String.
            Return IIf(Me.IsColumnNull(ColumnNames.CidadeEnd_HistFunc), _
                       String.Empty, _
                       Me.GetStringAsString(Me.fields.CidadeEnd_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either ""
            ' or Nothing stores a null. This matches the getter, which reports a null column as
            ' "".
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CidadeEnd_HistFunc)
			Else
				Me.CidadeEnd_HistFunc = Me.SetStringAsString(Value)
			End If
        End Set
    End Property
    
    Public Overridable Property s_NacaoEnd_HistFunc As System.String
        Get
            Return IIf(Me.IsColumnNull(ColumnNames.NacaoEnd_HistFunc), _
                       String.Empty, _
                       Me.GetStringAsString(Me.fields.NacaoEnd_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NacaoEnd_HistFunc)
			Else
				Me.NacaoEnd_HistFunc = Me.SetStringAsString(Value)
			End If
        End Set
    End Property
    
    Public Overridable Property s_UFEnd_HistFunc As System.String
        Get
            Return IIf(Me.IsColumnNull(ColumnNames.UFEnd_HistFunc), _
                       String.Empty, _
                       Me.GetStringAsString(Me.fields.UFEnd_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UFEnd_HistFunc)
			Else
				Me.UFEnd_HistFunc = Me.SetStringAsString(Value)
			End If
        End Set
    End Property
    
    Public Overridable Property s_CepEnd_HistFunc As System.String
        Get
            Return IIf(Me.IsColumnNull(ColumnNames.CepEnd_HistFunc), _
                       String.Empty, _
                       Me.GetStringAsString(Me.fields.CepEnd_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CepEnd_HistFunc)
			Else
				Me.CepEnd_HistFunc = Me.SetStringAsString(Value)
			End If
        End Set
    End Property
    
    Public Overridable Property s_FoneResidencial_HistFunc As System.String
        Get
            Return IIf(Me.IsColumnNull(ColumnNames.FoneResidencial_HistFunc), _
                       String.Empty, _
                       Me.GetStringAsString(Me.fields.FoneResidencial_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.FoneResidencial_HistFunc)
			Else
				Me.FoneResidencial_HistFunc = Me.SetStringAsString(Value)
			End If
        End Set
    End Property
    
    Public Overridable Property s_FoneCelular_HistFunc As System.String
        Get
            Return IIf(Me.IsColumnNull(ColumnNames.FoneCelular_HistFunc), _
                       String.Empty, _
                       Me.GetStringAsString(Me.fields.FoneCelular_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.FoneCelular_HistFunc)
			Else
				Me.FoneCelular_HistFunc = Me.SetStringAsString(Value)
			End If
        End Set
    End Property
    
    Public Overridable Property s_EstadoCivil_HistFunc As System.String
        Get
            Return IIf(Me.IsColumnNull(ColumnNames.EstadoCivil_HistFunc), _
                       String.Empty, _
                       Me.GetStringAsString(Me.fields.EstadoCivil_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EstadoCivil_HistFunc)
			Else
				Me.EstadoCivil_HistFunc = Me.SetStringAsString(Value)
			End If
        End Set
    End Property
    
    ''' <summary>
    ''' Unlike the other wrappers, this one goes through the DateTime conversions. The column is
    ''' read as a formatted date string, and a non-empty value must be parseable by
    ''' SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataAlt_HistFunc As System.String
        Get
            Return IIf(Me.IsColumnNull(ColumnNames.DataAlt_HistFunc), _
                       String.Empty, _
                       Me.GetDateTimeAsString(Me.fields.DataAlt_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAlt_HistFunc)
			Else
				Me.DataAlt_HistFunc = Me.SetDateTimeAsString(Value)
			End If
        End Set
    End Property
    
    Public Overridable Property s_UsrAlt_HistFunc As System.String
        Get
            Return IIf(Me.IsColumnNull(ColumnNames.UsrAlt_HistFunc), _
                       String.Empty, _
                       Me.GetStringAsString(Me.fields.UsrAlt_HistFunc))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_HistFunc)
			Else
				Me.UsrAlt_HistFunc = Me.SetStringAsString(Value)
			End If
        End Set
    End Property
    
#End Region  

#Region "Insert Method"
	
	''' <summary>
	''' Creates the command that inserts a record.
	''' </summary>
	''' <returns>The INSERT command with its parameters.</returns>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim fields As StringBuilder = New StringBuilder()
        Dim parameterMarks As StringBuilder = New StringBuilder()
    
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText    
    
        ' CreateParameters always appends the same 47 parameters, so the loop below always has at
        ' least one entry to build from.
        CreateParameters(cmd)
    
        Dim param As UAUADODB.Parameter
    
        For Each param In cmd.Parameters
            fields.Append("[")
            ' The column name comes from the parameter name with any "@" removed, so a parameter
            ' named "@Nome_HistFunc" yields "[Nome_HistFunc],".
            fields.Append(param.Name.Replace("@", ""))
            fields.Append("],")
            ' Placeholders are positional "?" marks, one per parameter in the same loop. The i-th
            ' column therefore binds to the i-th appended parameter.
            parameterMarks.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. For example, "[A],[B]," becomes
        ' "[A],[B]" and "?,?," becomes "?,?". This relies on at least one parameter having been
        ' appended.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), parameterMarks.ToString(0, parameterMarks.Length - 1))

        Return cmd
    End Function
	
#End Region	
	
#Region "Update Method"
	
	''' <summary>
	''' Creates the command that updates a record.
	''' </summary>
	''' <returns>The UPDATE command with its parameters.</returns>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The UPDATE text is produced from the same parameter collection. Its column order
        ' therefore follows CreateParameters, as the INSERT does.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
	
#End Region	
	
#Region "Delete Method"
	
	''' <summary>
	''' Creates the command that deletes a record by its primary key.
	''' </summary>
	''' <returns>The DELETE command with its parameters.</returns>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereSql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' A delete binds only the two key columns, not the full column set that CreateParameters
        ' supplies.
        cmd.Parameters.Append(_HistFuncionario.Parameters.Num_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.NumCapRH_HistFunc)

        ' The parameter declarations are generated from whatever is in cmd.Parameters at this
        ' moment. Both key parameters must therefore be appended before this call, and the DELETE
        ' text is concatenated after the declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()				        

        Return cmd
    End Function

#End Region	
    
    ''' <summary>
    ''' This order is the single source of column order for both INSERT and UPDATE. A new column
    ''' needs one Append here to be written by both statements.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
                
        cmd.Parameters.Append(_HistFuncionario.Parameters.NumCapRH_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Num_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Data_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Empresa_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Obra_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DataAdmissao_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DataDemissao_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.PisPasep_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.CPF_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Nome_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Matricula_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Cargo_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DataCargo_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Funcao_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DataNascimento_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Situacao_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DataSituacao_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Departamento_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.MotivoDemissao_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.TipoVinculo_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Salario_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DataSalario_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Sexo_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.NomeMae_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.RegistroDoc_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.OrgaoEmissorDoc_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.NacaoDoc_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.UFDoc_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DataDoc_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Email_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.NumBanco_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Agencia_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Conta_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DigitoConta_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.Endereco_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.NumEnd_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.ComplementoEnd_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.SetorEnd_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.CidadeEnd_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.NacaoEnd_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.UFEnd_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.CepEnd_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.FoneResidencial_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.FoneCelular_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.EstadoCivil_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.DataAlt_HistFunc)
        cmd.Parameters.Append(_HistFuncionario.Parameters.UsrAlt_HistFunc)
    End Sub

#Region "Primary Key"
    ''' <summary>
    ''' arrPK(1) declares a two-element array (indices 0 and 1) in VB, one slot per key column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim arrPK(1) As String

        arrPK(0) = "NumCapRH_HistFunc"
        arrPK(1) = "Num_HistFunc"

        Return arrPK
    End Function
#End Region	

#Region "Item"

    ''' <summary>
    ''' Positions the cursor by rewinding and then calling MoveNext, so the cost grows with Index.
    ''' For example, with RowCount 5 and Index 9, it makes 4 moves and lands on the last row. With
    ''' RowCount 0, any non-negative Index only rewinds.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An Index at or past the end steps RowCount - 1 times from the start, which leaves the
        ' cursor on the last row.
        If (Index >= Me.RowCount) Then

            Dim I As Integer

            Me.Rewind()

            For I = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Exit Sub

        End If

        ' Zero and negative indexes both leave the cursor on the first row.
        If (Index <= 0) Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()

        Dim i1 As Integer

        ' Index - 1 is the last loop value, so Index moves are made. For example, Index 3 steps
        ' three times and ends on zero-based row 3.
        For i1 = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

#End Region

#Region "Joins"

    ''' <summary>
    ''' Joins
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and registered with the base query only once. Later reads
            ' return the same instance, so joins added through it stay attached to that query.
            If (Me._joins Is Nothing) Then
                Me._joins = New _HistFuncionario.JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#End Region

#Region "Fill and Save Methods"

    ''' <summary>
    ''' Only the not-null check runs here. The bare Throw rethrows the original exception with its
    ''' stack trace unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistFuncionarioInfo As HistFuncionarioInfo)
        Try

            ValidaDadosNotNull(objHistFuncionarioInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumCapRH_HistFunc As Integer, ByVal Num_HistFunc As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objHistFuncionarioInfo As HistFuncionarioInfo)

        Dim strCampos As String = ""


        Try

            ' A DataAlt_HistFunc that equals the string "#12:00:00 AM#" is treated as not
            ' supplied.
            If objHistFuncionarioInfo.DataAlt_HistFunc = "#12:00:00 AM#" Then
                strCampos = strCampos + "DataAlt_HistFunc,"
            End If

            ' Only Nothing counts as missing here; an empty UsrAlt_HistFunc passes this check.
            If (objHistFuncionarioInfo.UsrAlt_HistFunc Is Nothing) Then
                strCampos = strCampos + "UsrAlt_HistFunc,"
            End If


            ' The names accumulate with a trailing comma. If both are missing, the exception
            ' receives "DataAlt_HistFunc,UsrAlt_HistFunc,", so one throw reports every missing
            ' field at once.
            If strCampos <> "" Then

                Throw New ExceptionValoresInvalidos("", strCampos)

            End If

        Catch ex As Exception

            ' The ExceptionValoresInvalidos raised above is also caught here and rethrown
            ' unchanged to the caller.
            Throw

        End Try

    End Sub

#End Region	

End Class
