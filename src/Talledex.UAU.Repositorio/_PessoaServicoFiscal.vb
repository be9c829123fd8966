''' <summary>
''' Maps the PessoaServicoFiscal table, keyed by the two integer columns CodPes_psf and NumCsf_psf,
''' onto a recordset inherited from SqlClientEntity. Loads go through LoadFromSql with a
''' parameter-declaration prefix, and the Get*Command overrides build the insert, update and delete
''' commands from the same two Parameters objects. Info objects carry values in and out: AddNew,
''' Insert and Alter run validation before calling the base, and Delete calls ValidaDELETE first and
''' afterwards also removes the matching row from the loaded recordset. The nested Where, Aggregate
''' and Joins builders are created lazily, once per entity, and register their parameters on the
''' base Query object.
''' </summary>
Public MustInherit Class _PessoaServicoFiscal
	Inherits UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; each typed property hands its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' Table name reused by every SQL string and by the where, aggregate and join helpers
		' below; LoadAll uses it unbracketed, while the other statements wrap it in square
		' brackets.
		Me.QuerySource = "PessoaServicoFiscal"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim objParametros As System.Collections.Specialized.ListDictionary = Nothing
		' Passes no parameter dictionary, so the statement carries no declaration prefix, unlike
		' LoadByPrimaryKey.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, objParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal CodPes_psf As Integer, ByVal NumCsf_psf As Integer) As Boolean
		Dim objParametros As New System.Collections.Specialized.ListDictionary
		Dim strWhere As String = ""
		' Both values go into the dictionary NumCsf_psf first, although the method takes
		' CodPes_psf first; CriaDeclaracaoParametros builds its declaration prefix from this
		' dictionary.
		objParametros.Add(Parameters.NumCsf_psf, NumCsf_psf)
		objParametros.Add(Parameters.CodPes_psf, CodPes_psf)
		Dim strSql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(objParametros)
		' At this point the text ends in "WHERE " followed by an empty string; the key condition
		' from GetWherePrimaryKey is appended only in the LoadFromSql call below.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSql & strWhere, objParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "Control Fields Property"

   Public Overridable Property NumCsf_psf() As Integer
      Get
         ' Reads the column through its Field slot; the s_NumCsf_psf property below is the one
         ' that maps a null column to an empty string.
         Return MyBase.GetInteger(MyBase.GetField(fields.NumCsf_psf, ColumnNames.NumCsf_psf))
      End Get
      Set(ByVal Value As Integer)
         MyBase.SetInteger(MyBase.GetField(fields.NumCsf_psf, ColumnNames.NumCsf_psf), Value)
      End Set
   End Property

	Public Overridable Property CodPes_psf() As Integer
      Get
         Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_psf, ColumnNames.CodPes_psf))
      End Get
      Set(ByVal Value As Integer)
         MyBase.SetInteger(MyBase.GetField(fields.CodPes_psf, ColumnNames.CodPes_psf), Value)
      End Set
   End Property

#End Region

#Region "String Property"

   Public Overridable Property s_NumCsf_psf() As String
      Get
         ' Null is checked first, so a missing value reads as an empty string instead of going
         ' through the integer-to-text conversion.
         If Me.IsColumnNull(ColumnNames.NumCsf_psf) Then
            Return String.Empty
         Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCsf_psf, ColumnNames.NumCsf_psf))
         End If
      End Get
      Set(ByVal Value As String)
         ' An empty string stores a database null; any other text is converted by
         ' SetIntegerAsString and written through the typed setter, so "" and NULL correspond
         ' through this pair.
         If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.NumCsf_psf)
         Else
            Me.NumCsf_psf = MyBase.SetIntegerAsString(Value)
         End If
      End Set
   End Property

	Public Overridable Property s_CodPes_psf() As String
      Get
         If Me.IsColumnNull(ColumnNames.CodPes_psf) Then
            Return String.Empty
         Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_psf, ColumnNames.CodPes_psf))
         End If
      End Get
      Set(ByVal Value As String)
         ' Same mapping as s_NumCsf_psf: "" writes a null, and other text is converted and
         ' assigned via CodPes_psf.
         If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.CodPes_psf)
         Else
            Me.CodPes_psf = MyBase.SetIntegerAsString(Value)
         End If
      End Set
   End Property

#End Region

#Region "Where Clause"
   Private _whereClause As WhereClause = Nothing
   Public ReadOnly Property Where() As WhereClause
      Get
         ' Created on first use and then reused, so every caller shares one WhereClause, and its
         ' cached conditions, for this entity.
         If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
         End If
         Return _whereClause
      End Get
   End Property
#End Region


#Region "Aggregate Clause"
   Private _aggregateClause As AggregateClause = Nothing
   Public ReadOnly Property Aggregate() As AggregateClause
      Get
         ' Same lazy pattern as Where: one AggregateClause per entity, created on first read.
         If _aggregateClause Is Nothing Then
            _aggregateClause = New AggregateClause(Me)
         End If
         Return _aggregateClause
      End Get
   End Property
#End Region

   Protected Overrides Function GetInsertCommand() As UAUADODB.Command
      Dim cmd As UAUADODB.Command = New UAUADODB.Command()
      Dim strExcludeAuto As New System.Text.StringBuilder
      Dim strCampo As New System.Text.StringBuilder
      cmd.CommandType() = UAUADODB.CommandTypeEnum.adCmdText
      Me.CreateParameters(cmd)
      ' Each parameter contributes a bracketed column name, with the @ stripped, and one
      ' positional placeholder, so the columns and placeholders stay in the same order.
      For Each objParameter As UAUADODB.Parameter In cmd.Parameters
         strExcludeAuto.Append("[")
         strExcludeAuto.Append(objParameter.Name.Replace("@", ""))
         strExcludeAuto.Append("],")
         strCampo.Append("?,")
      Next
      ' Trims the trailing comma from both builders; with the two parameters from CreateParameters
      ' the text is INSERT INTO [PessoaServicoFiscal] ([NumCsf_psf],[CodPes_psf]) VALUES (?,?).
      cmd.CommandText() = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strExcludeAuto.ToString(0, strExcludeAuto.Length - 1), strCampo.ToString(0, strCampo.Length - 1))
      Return cmd
   End Function

   Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
      Dim cmd As UAUADODB.Command = New UAUADODB.Command()
      cmd.CommandType() = UAUADODB.CommandTypeEnum.adCmdText
      Me.CreateParameters(cmd)
      ' Unlike the insert, the statement text comes from GetSQLUpdate, working on the same
      ' parameter collection.
      cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
      Return cmd
   End Function

   Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
      Dim strExcludeAuto As New System.Text.StringBuilder
      Dim cmd As UAUADODB.Command = New UAUADODB.Command()

      cmd.CommandType() = UAUADODB.CommandTypeEnum.adCmdText
      cmd.Parameters.Append(Parameters.NumCsf_psf)
      cmd.Parameters.Append(Parameters.CodPes_psf)
      ' The declaration prefix is generated from the two parameters just appended and must come
      ' before the DELETE text, which takes its key condition from GetWherePrimaryKey.
      cmd.CommandText() = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
      cmd.CommandText() &= "DELETE FROM [" + QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
      Return cmd
   End Function

   ''' <summary>
   ''' Shared by insert and update, so both commands list NumCsf_psf then CodPes_psf; the column
   ''' list in GetInsertCommand follows this order.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
      cmd.Parameters.Append(Parameters.NumCsf_psf)
      cmd.Parameters.Append(Parameters.CodPes_psf)
   End Sub

   Protected Overrides Function GetPrimaryKeyFields() As String()
      ' Key order here is CodPes_psf then NumCsf_psf, the reverse of the parameter order used by
      ' the commands.
      Dim fields(1) As String
      fields(0) = ColumnNames.CodPes_psf
      fields(1) = ColumnNames.NumCsf_psf
      Return fields
   End Function

   Public Overloads Sub Item(ByVal Index As Integer)

      ' An index at or past RowCount leaves the cursor on the last row. With 3 rows, that is
      ' Rewind followed by 2 MoveNext calls. An index of 0 or below goes to the first row.
      If Index >= MyBase.RowCount Then
         'No final
         MyBase.Rewind()
         For i As Integer = 0 To MyBase.RowCount - 2
            MyBase.MoveNext()
         Next
      Else
         If Index <= 0 Then
            MyBase.Rewind()
         Else
            'Qualquer posição
            MyBase.Rewind()
            ' Any other index k walks k rows from the first: Index 2 gives Rewind plus two
            ' MoveNext calls and lands on the third row.
            For i As Integer = 0 To Index - 1
               MyBase.MoveNext()
            Next
         End If
      End If

   End Sub


#Region "Query Table Joins"

   Public ReadOnly Property Joins() As JoinsProxy
      Get
         ' The proxy is handed to Query.SetJoins only when it is first created, so later reads
         ' return the same registered list.
         If _joins Is Nothing Then
            _joins = New JoinsProxy()
            MyBase.Query.SetJoins(_joins)
         End If

         Return _joins
      End Get
   End Property

   Private _joins As JoinsProxy = Nothing

#End Region


   Private Sub ValidaDados(ByVal objPessoaServicoFiscalInfo As Repositorio.PessoaServicoFiscalInfo)
       Try
            ' Catch and Throw rethrow the original exception object, here and in the public
            ' methods below.
            Me.ValidaDadosNotNull(objPessoaServicoFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal CodPes_psf As Integer, ByVal NumCsf_psf As Integer)
    End Sub


    Private Sub ValidaDadosNotNull(ByVal objPessoaServicoFiscalInfo As Repositorio.PessoaServicoFiscalInfo)
        Dim strMsg As String = ""
        Try
            If strMsg <> "" Then
				Throw New ExceptionValoresInvalidos("", strMsg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objPessoaServicoFiscalInfo As PessoaServicoFiscalInfo)
        'Monto um Alter(Insert ou Update)
        Try
            Me.ValidaDados(objPessoaServicoFiscalInfo)
            ' With rows loaded, FindByPrimaryKey looks for the Info's key; EOF means no match, so
            ' a new row is appended, otherwise the found row stays current and is overwritten
            ' below. An empty recordset always gets a new row.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPessoaServicoFiscalInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Both values are written to whichever row is current after the branch above.
            Me.NumCsf_psf = objPessoaServicoFiscalInfo.NumCsf_psf
            Me.CodPes_psf = objPessoaServicoFiscalInfo.CodPes_psf

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub Insert(ByVal objPessoaServicoFiscalInfo As PessoaServicoFiscalInfo)
        'Insert 
        Try
            ' Validation runs before the base call, so a validation exception stops the insert.
            Me.ValidaDados(objPessoaServicoFiscalInfo)
            MyBase.Insert(objPessoaServicoFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objPessoaServicoFiscalInfo As PessoaServicoFiscalInfo)
        'Update 
        Try
            ' Same order as Insert: validate, then the base Alter.
            Me.ValidaDados(objPessoaServicoFiscalInfo)
            MyBase.Alter(objPessoaServicoFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal CodPes_psf As Integer, ByVal NumCsf_psf As Integer)
        Try
            Me.ValidaDELETE(CodPes_psf, NumCsf_psf)
            ' Wraps the two keys in an Info and reuses the Info overload, which also updates the
            ' loaded recordset.
            Dim objInfo As New PessoaServicoFiscalInfo
            objInfo.NumCsf_psf = NumCsf_psf
            objInfo.CodPes_psf = CodPes_psf
            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objPessoaServicoFiscalInfo As PessoaServicoFiscalInfo)
        Dim objPessoaServicoFiscal As New PessoaServicoFiscal
        'Delete 
        Try
            Me.ValidaDELETE(objPessoaServicoFiscalInfo.CodPes_psf, objPessoaServicoFiscalInfo.NumCsf_psf)
            ' The base Delete runs first; the block below only touches the in-memory rows.
            MyBase.Delete(objPessoaServicoFiscalInfo)
            'Acertando o cursor devido a FindByPrimaryKey 
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored after the removal, so the caller's cursor state is put back.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New PessoaServicoFiscalInfo
                objInfo.NumCsf_psf = objPessoaServicoFiscalInfo.NumCsf_psf
                objInfo.CodPes_psf = objPessoaServicoFiscalInfo.CodPes_psf
                MyBase.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' Removes only the found current row from the recordset, then calls
                    ' AcceptChanges for that current row alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As PessoaServicoFiscalInfo
        Dim objInfo As New PessoaServicoFiscalInfo
        'EOF - Nenhum Registro foi encontrado na Consulta (Me.RowCount = 0)
        'BOF - Posição Fixa Inválida (Campo nulo / vazio)
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.NumCsf_psf = Me.NumCsf_psf
            objInfo.CodPes_psf = Me.CodPes_psf
        End If
        Return objInfo
    End Function


	<System.Runtime.InteropServices.ComVisible(False)>   _
   Public class Parameters 

      Public Shared ReadOnly Property NumCsf_psf() As UAUADODB.Parameter
         Get
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCsf_psf", System.Data.SqlDbType.Int, 0)
         End Get
      End Property

      Public Shared ReadOnly Property CodPes_psf() As UAUADODB.Parameter
         Get
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPes_psf", System.Data.SqlDbType.Int, 0)
         End Get
      End Property

	End Class


	<System.Runtime.InteropServices.ComVisible(False)>   _
   Public Class ColumnNames

      ''' <summary>
      ''' Column names used for null checks, Field lookups, key fields and condition columns; they
      ''' equal the parameter names without the @.
      ''' </summary>
      Public Const NumCsf_psf As String = "NumCsf_psf"
      Public Const CodPes_psf As String = "CodPes_psf"

	End Class

	Public Function ColumnNamesCOM() As PessoaServicoFiscalColumnNames
		' One name holder is created on the first call and returned on every later call.
		If ajd Is Nothing Then
			ajd = New PessoaServicoFiscalColumnNames
		End If
		Return ajd
	End Function

	Private ajd As PessoaServicoFiscalColumnNames

	''' <summary>
	''' Exposes the same two column names as instance properties, while ColumnNames holds them as
	''' constants and is marked not COM-visible.
	''' </summary>
	<ComClass()>   _
	Public Class PessoaServicoFiscalColumnNames
        Public ReadOnly Property NumCsf_psf() As String
			Get
				 Return "NumCsf_psf"
			End Get
		End Property

        Public ReadOnly Property CodPes_psf() As String
			Get
				 Return "CodPes_psf"
			End Get
		End Property
	End Class


	Private Class MyFields
		Public Property NumCsf_psf() As UAUADODB.Field

		Public Property CodPes_psf() As UAUADODB.Field

	End Class


#Region "_PessoaServicoFiscalWhereClause"
	<System.Runtime.InteropServices.ComVisible(False)>   _
	Public class WhereClause
		   Sub New(ByVal entity As UAU.DAL.BusinessEntity) 
			  ' Keeps the entity so that conditions can be registered on its Query under its
			  ' QuerySource.
			  _entity = entity
		   End Sub
		
		Private _entity As UAU.DAL.BusinessEntity
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		<System.Runtime.InteropServices.ComVisible(False)>   _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCsf_psf() As UAU.DAL.WhereParameter
				Get
					' Every read builds a new condition and registers it, so reading
					' TearOff.NumCsf_psf twice adds two conditions on the column; the cached
					' property on WhereClause avoids that.
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.NumCsf_psf, Parameters.NumCsf_psf)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_psf() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.CodPes_psf, Parameters.CodPes_psf)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		
		Public ReadOnly Property NumCsf_psf() As UAU.DAL.WhereParameter 
			Get
				' Only the first read goes through TearOff, so repeated uses of Where.NumCsf_psf
				' configure one registered condition.
				If _NumCsf_psf_W Is Nothing Then
					_NumCsf_psf_W = TearOff.NumCsf_psf
				End If
				Return _NumCsf_psf_W
			End Get
		End Property

		Public ReadOnly Property CodPes_psf() As UAU.DAL.WhereParameter 
			Get
				If _CodPes_psf_W Is Nothing Then
					_CodPes_psf_W = TearOff.CodPes_psf
				End If
				Return _CodPes_psf_W
			End Get
		End Property

		Private _NumCsf_psf_W As UAU.DAL.WhereParameter = Nothing
		Private _CodPes_psf_W As UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' Clearing the caches together with FlushWhereParameters keeps them in step: the next read
		''' registers a fresh condition instead of returning one that is no longer in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCsf_psf_W = Nothing
			_CodPes_psf_W = Nothing
				_entity.Query.FlushWhereParameters()

		End Sub
	
	End Class
#End Region	

#Region "AggregateParameter"
	<System.Runtime.InteropServices.ComVisible(False)>   _
	Public class AggregateClause
		   Sub New(ByVal entity As UAU.DAL.BusinessEntity) 
			  _entity = entity
		   End Sub
		
		Private _entity As UAU.DAL.BusinessEntity
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
		<System.Runtime.InteropServices.ComVisible(False)>   _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumCsf_psf() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.NumCsf_psf, Parameters.NumCsf_psf)
				' Registered without the QuerySource argument that where conditions pass; as with
				' the where tear-off, each read adds another aggregate.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_psf() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.CodPes_psf, Parameters.CodPes_psf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property NumCsf_psf() As UAU.DAL.AggregateParameter 
			Get
				' Cached after the first read, so Aggregate.NumCsf_psf registers one aggregate,
				' not one per access.
				If _NumCsf_psf_W Is Nothing Then
					_NumCsf_psf_W = TearOff.NumCsf_psf
				End If
				Return _NumCsf_psf_W
			End Get
		End Property

		Public ReadOnly Property CodPes_psf() As UAU.DAL.AggregateParameter 
			Get
				If _CodPes_psf_W Is Nothing Then
					_CodPes_psf_W = TearOff.CodPes_psf
				End If
				Return _CodPes_psf_W
			End Get
		End Property

		Private _NumCsf_psf_W As UAU.DAL.AggregateParameter = Nothing
		Private _CodPes_psf_W As UAU.DAL.AggregateParameter = Nothing
		''' <summary>
		''' Nulls the cached aggregates and flushes them from the query, so the next read registers
		''' a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCsf_psf_W = Nothing
		_CodPes_psf_W = Nothing
			_entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
#End Region	

#Region "SQLParameter"
	<System.Runtime.InteropServices.ComVisible(False)>   _
	Public class JoinClause
	Private _joinparameter As UAU.DAL.JoinParameter

		Public Sub New(ByVal JParameter As UAU.DAL.JoinParameter) 
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off is bound to the wrapped JoinParameter, not to this JoinClause.
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If
			return _tearOff
		End Get
		End Property

	<System.Runtime.InteropServices.ComVisible(False)>   _
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As UAU.DAL.JoinParameter)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property NumCsf_psf() As UAU.DAL.JoinCondition
			Get
            Dim where As UAU.DAL.JoinCondition
				' Conditions are keyed by bare column name, and an existing one is returned, so
				' repeated reads do not add a duplicate, even across separate JoinClause wrappers.
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumCsf_psf) Then
					where = _clause.JoinConditions(ColumnNames.NumCsf_psf)
				Else
					' The new condition names the table PessoaServicoFiscal explicitly.
					where = New UAU.DAL.JoinCondition(ColumnNames.NumCsf_psf, Parameters.NumCsf_psf, tableName:= "PessoaServicoFiscal")
					_clause.AddJoinCondition(where)
				End If
            Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_psf() As UAU.DAL.JoinCondition
			Get
            Dim where As UAU.DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_psf) Then
					where = _clause.JoinConditions(ColumnNames.CodPes_psf)
				Else
					where = New UAU.DAL.JoinCondition(ColumnNames.CodPes_psf, Parameters.CodPes_psf, tableName:= "PessoaServicoFiscal")
					_clause.AddJoinCondition(where)
				End If
            Return where
			End Get
		End Property


			Private _clause as UAU.DAL.JoinParameter
		End Class
		''' <summary>
		''' Delegates to the wrapped parameter, which adds a column from the joined table to the
		''' result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and both cached properties together, so the next read of
		''' NumCsf_psf or CodPes_psf rebuilds and re-adds its condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCsf_psf_J = Nothing
			Me._CodPes_psf_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As UAU.DAL.WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As UAU.DAL.JoinCondition
			' Without a source clause the key is the bare column name; with one it is qualified by
			' that clause's alias, so alias p and parameter @CodPes_psf give [p].[CodPes_psf].
			Dim columnName As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@",""), "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]")
			Dim clause As UAU.DAL.JoinCondition 

			' When the key already exists, the stored condition is returned and the Operand
			' argument is not applied to it.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				clause = Me._joinparameter.JoinConditions(columnName)
			Else
				clause = New UAU.DAL.JoinCondition(columnName, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(clause)
			End If
			return clause
		End Function
	
		Private _NumCsf_psf_J As UAU.DAL.JoinCondition = Nothing
		Private _CodPes_psf_J As UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property NumCsf_psf() As UAU.DAL.JoinCondition
			Get
				' Resolved through TearOff only once per JoinClause instance.
				If _NumCsf_psf_J Is Nothing Then
					_NumCsf_psf_J = TearOff.NumCsf_psf
				End If
				Return _NumCsf_psf_J
			End Get
		End Property

		Public ReadOnly Property CodPes_psf() As UAU.DAL.JoinCondition
			Get
				If _CodPes_psf_J Is Nothing Then
					_CodPes_psf_J = TearOff.CodPes_psf
				End If
				Return _CodPes_psf_J
			End Get
		End Property

	End Class
<System.Runtime.InteropServices.ComVisible(False)>   _
	Public Class JoinsProxy : Inherits UAU.DAL.DynamicQuery.ListJoinsParameter
	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
	Get
		' Each lookup wraps the stored JoinParameter in a new JoinClause, so cached properties on
		' one wrapper are not shared with the next; an unknown alias returns Nothing instead of
		' calling the base indexer.
		If Me.Contains(JoinedAlias) Then
			return New JoinClause(MyBase.Item(JoinedAlias))
		Else
			return Nothing
		End If
	End Get
	End Property
	End Class

#End Region	


End Class
