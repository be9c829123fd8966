' Maps the ConversaoUnidEspecifica table onto an SqlClientEntity, with a key of CodIns_cue,
' UnidOrigem_cue and UnidConvertida_cue. Rows can be loaded, read and written through typed
' properties, then saved through generated INSERT, UPDATE and DELETE commands. LoadByPrimaryKey
' and those three commands take their parameters from the nested Parameters class and their column
' names from the parameter names. For that reason Parameters, ColumnNames, CreateParameters and
' GetPrimaryKeyFields must stay in step. The Where, Aggregate and Joins builders register
' conditions on the entity's shared Query object, and their Reset or Clear members undo that.
' AddNew, Insert and Alter check the key fields of a ConversaoUnidEspecificaInfo for Nothing
' before touching data, and Delete also removes the matching row from the locally loaded rows.
Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL


''' <summary>
''' Property reads and writes act on the row the base cursor is on, and Item, FindByPrimaryKey and
''' AddNew move that cursor, so call order decides which row is changed.
''' </summary>
Public MustInherit Class _ConversaoUnidEspecifica
	Inherits SqlClientEntity

		Public Sub New() 
			' QuerySource names the table for every statement this class builds and for each
			' condition registered on the query, so it must be set before any load or builder use.
			Me.QuerySource = "ConversaoUnidEspecifica"
		End Sub

        ''' <summary>
        ''' Only forwards to the base; the overload that takes a ConversaoUnidEspecificaInfo is the
        ''' one that validates and copies values into the row.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

		Public Function LoadAll() As Boolean

			Dim parameters As ListDictionary = Nothing
		
			' No parameters are needed, so Nothing is passed and the whole table is selected.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

		End Function

		
		''' <summary>
		''' Arguments come in the order CodIns_cue, UnidConvertida_cue, UnidOrigem_cue, matching
		''' GetPrimaryKeyFields, while the parameters below are added as CodIns_cue, UnidOrigem_cue,
		''' UnidConvertida_cue; callers must pass values in this signature's order.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal CodIns_cue As String, ByVal UnidConvertida_cue As String, ByVal UnidOrigem_cue As String) As Boolean

			Dim parameters As ListDictionary = New ListDictionary()
			parameters.Add(_ConversaoUnidEspecifica.Parameters.CodIns_cue, CodIns_cue)
			parameters.Add(_ConversaoUnidEspecifica.Parameters.UnidOrigem_cue, UnidOrigem_cue)
			parameters.Add(_ConversaoUnidEspecifica.Parameters.UnidConvertida_cue, UnidConvertida_cue)

			Dim sqlAux As String = ""
            ' The statement starts with whatever parameter declaration text
            ' CriaDeclaracaoParametros builds from the three key parameters, ahead of the SELECT.
            Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			' sqlAux is still empty when concatenated here, so the text ends in "WHERE " until the
			' base key condition is fetched and appended by the next two lines.
			strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlAux
			sqlAux = MyBase.GetWherePrimaryKey
			strSql = strSql & sqlAux

			Return MyBase.LoadFromSql(strSql, parameters)

		End Function

		'Função que retorna um objeto que implementa a interface de nomes de colunas para uso via COM.
		Public Function ColumnNamesCOM() As _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames
			' Created on the first call and reused afterwards, so COM clients get the same
			' column-names object every time.
			If mv Is Nothing Then
				mv = New _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames
			End If
			Return mv
		End Function
		
		Dim mv As _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames

		''' <summary>
		''' Holds one UAUADODB.Field slot per column, which every property below passes to GetField
		''' together with the column name.
		''' </summary>
		Private fields As MyFields = New MyFields()

		#Region "Propriedades COM Amigáveis"

		''' <summary>
		''' The typed properties read and write the current row through the base Get/Set helpers for
		''' String and Double; the s_ versions further down wrap them with text conversion and null
		''' handling.
		''' </summary>
		Public Overridable Property CodIns_cue() As String			

            Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CodIns_cue, ColumnNames.CodIns_cue))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.CodIns_cue, ColumnNames.CodIns_cue), value)
			End Set
		End Property

		Public Overridable Property UnidOrigem_cue() As String			

            Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UnidOrigem_cue, ColumnNames.UnidOrigem_cue))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UnidOrigem_cue, ColumnNames.UnidOrigem_cue), value)
			End Set
		End Property

		Public Overridable Property UnidConvertida_cue() As String			

            Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UnidConvertida_cue, ColumnNames.UnidConvertida_cue))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UnidConvertida_cue, ColumnNames.UnidConvertida_cue), value)
			End Set
		End Property

		Public Overridable Property Fator_cue() As Double			

            Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Fator_cue, ColumnNames.Fator_cue))
			End Get
			Set
				MyBase.SetDouble(MyBase.GetField(Me.fields.Fator_cue, ColumnNames.Fator_cue), value)
			End Set
		End Property

		Public Overridable Property QuemCad_cue() As String			

            Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.QuemCad_cue, ColumnNames.QuemCad_cue))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.QuemCad_cue, ColumnNames.QuemCad_cue), value)
			End Set
		End Property


			''' <summary>
			''' Returns the column value formated as a String.
			''' </summary>
			''' <remarks>
			''' If value is null it returns String.Empty.
			''' </remarks>
			Public Overridable Property s_CodIns_cue() As String
				Get
					If Me.IsColumnNull(ColumnNames.CodIns_cue) Then
						s_CodIns_cue = String.Empty
					Else
						s_CodIns_cue = MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIns_cue, ColumnNames.CodIns_cue))
					End If
				End Get
				Set
					' In VB, comparing Nothing with String.Empty by = gives True, so both Nothing
					' and an empty string store a database null here instead of an empty string.
					If (value = String.Empty) Then
						Me.SetColumnNull(ColumnNames.CodIns_cue)
					Else
						Me.CodIns_cue = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' Returns the column value formated as a String.
			''' </summary>
			''' <remarks>
			''' If value is null it returns String.Empty.
			''' </remarks>
			Public Overridable Property s_UnidOrigem_cue() As String
				Get
					If Me.IsColumnNull(ColumnNames.UnidOrigem_cue) Then
						s_UnidOrigem_cue = String.Empty
					Else
						s_UnidOrigem_cue = MyBase.GetStringAsString(MyBase.GetField(Me.fields.UnidOrigem_cue, ColumnNames.UnidOrigem_cue))
					End If
				End Get
				Set
					' As in s_CodIns_cue, both Nothing and an empty string clear the column to
					' null; other text goes through SetStringAsString into UnidOrigem_cue.
					If (value = String.Empty) Then
						Me.SetColumnNull(ColumnNames.UnidOrigem_cue)
					Else
						Me.UnidOrigem_cue = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' Returns the column value formated as a String.
			''' </summary>
			''' <remarks>
			''' If value is null it returns String.Empty.
			''' </remarks>
			Public Overridable Property s_UnidConvertida_cue() As String
				Get
					If Me.IsColumnNull(ColumnNames.UnidConvertida_cue) Then
						s_UnidConvertida_cue = String.Empty
					Else
						s_UnidConvertida_cue = MyBase.GetStringAsString(MyBase.GetField(Me.fields.UnidConvertida_cue, ColumnNames.UnidConvertida_cue))
					End If
				End Get
				Set
					' Both Nothing and an empty string clear the column to null; any other text is
					' passed through SetStringAsString and stored by UnidConvertida_cue.
					If (value = String.Empty) Then
						Me.SetColumnNull(ColumnNames.UnidConvertida_cue)
					Else
						Me.UnidConvertida_cue = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' Returns the column value formated as a String.
			''' </summary>
			''' <remarks>
			''' If value is null it returns String.Empty.
			''' </remarks>
			Public Overridable Property s_Fator_cue() As String
				Get
					If Me.IsColumnNull(ColumnNames.Fator_cue) Then
						s_Fator_cue = String.Empty
					Else
						s_Fator_cue = MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Fator_cue, ColumnNames.Fator_cue))
					End If
				End Get
				Set
					' An empty string or Nothing clears Fator_cue to null; any other text is
					' converted by SetDoubleAsString and stored through the Double property.
					If (value = String.Empty) Then
						Me.SetColumnNull(ColumnNames.Fator_cue)
					Else
						Me.Fator_cue = MyBase.SetDoubleAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' Returns the column value formated as a String.
			''' </summary>
			''' <remarks>
			''' If value is null it returns String.Empty.
			''' </remarks>
			Public Overridable Property s_QuemCad_cue() As String
				Get
					If Me.IsColumnNull(ColumnNames.QuemCad_cue) Then
						s_QuemCad_cue = String.Empty
					Else
						s_QuemCad_cue = MyBase.GetStringAsString(MyBase.GetField(Me.fields.QuemCad_cue, ColumnNames.QuemCad_cue))
					End If
				End Get
				Set
					' Both Nothing and an empty string make QuemCad_cue null; other text is stored
					' through the String property.
					If (value = String.Empty) Then
						Me.SetColumnNull(ColumnNames.QuemCad_cue)
					Else
						Me.QuemCad_cue = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property


		#End Region

		#Region "Classe Where para construcao de sql parametrizado"

		''' <summary>
		''' Created once per entity, and its cached per-column parameters stay registered on Query
		''' until WhereClauseReset is called.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
	
				Return _whereClause
			End Get
		End Property

        Private _whereClause As WhereClause = Nothing

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class WhereClause

			''' <summary>
			''' entity is the object whose Query receives every condition this clause creates.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
	
			''' <summary>
			''' The TearOff getters add a fresh WhereParameter to the query on every access, which
			''' allows two conditions on the same column. The cached properties of WhereClause go
			''' through it only once per column.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
	
					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffWhereParameter

			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property CodIns_cue() As WhereParameter
					Get
						' Each access builds a new equality parameter and registers it on the
						' entity's Query under QuerySource, with nothing cached, so reading
						' TearOff.CodIns_cue twice registers two conditions.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_cue, Parameters.CodIns_cue, WhereParameter.Operand.Igual)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidOrigem_cue() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidOrigem_cue, Parameters.UnidOrigem_cue, WhereParameter.Operand.Igual)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidConvertida_cue() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidConvertida_cue, Parameters.UnidConvertida_cue, WhereParameter.Operand.Igual)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Fator_cue() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Fator_cue, Parameters.Fator_cue, WhereParameter.Operand.Igual)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property QuemCad_cue() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.QuemCad_cue, Parameters.QuemCad_cue, WhereParameter.Operand.Igual)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class

			''' <summary>
			''' The first access registers the condition through TearOff; later accesses return the
			''' same object, so repeated reads give one registered condition, not several.
			''' </summary>
			Public ReadOnly Property CodIns_cue() As WhereParameter 
				Get
					If _CodIns_cue_W Is Nothing Then
						_CodIns_cue_W = TearOff.CodIns_cue
					End If
					Return _CodIns_cue_W
				End Get
			End Property

			Public ReadOnly Property UnidOrigem_cue() As WhereParameter 
				Get
					If _UnidOrigem_cue_W Is Nothing Then
						_UnidOrigem_cue_W = TearOff.UnidOrigem_cue
					End If
					Return _UnidOrigem_cue_W
				End Get
			End Property

			Public ReadOnly Property UnidConvertida_cue() As WhereParameter 
				Get
					If _UnidConvertida_cue_W Is Nothing Then
						_UnidConvertida_cue_W = TearOff.UnidConvertida_cue
					End If
					Return _UnidConvertida_cue_W
				End Get
			End Property

			Public ReadOnly Property Fator_cue() As WhereParameter 
				Get
					If _Fator_cue_W Is Nothing Then
						_Fator_cue_W = TearOff.Fator_cue
					End If
					Return _Fator_cue_W
				End Get
			End Property

			Public ReadOnly Property QuemCad_cue() As WhereParameter 
				Get
					If _QuemCad_cue_W Is Nothing Then
						_QuemCad_cue_W = TearOff.QuemCad_cue
					End If
					Return _QuemCad_cue_W
				End Get
			End Property

			Private _CodIns_cue_W As WhereParameter = Nothing
			Private _UnidOrigem_cue_W As WhereParameter = Nothing
			Private _UnidConvertida_cue_W As WhereParameter = Nothing
			Private _Fator_cue_W As WhereParameter = Nothing
			Private _QuemCad_cue_W As WhereParameter = Nothing

			''' <summary>
			''' Both steps are needed. Clearing the caches alone would leave the old conditions on
			''' Query, and flushing alone would leave cached objects that later accesses return
			''' without registering them again.
			''' </summary>
			Public Sub WhereClauseReset()

				_CodIns_cue_W = Nothing
				_UnidOrigem_cue_W = Nothing
				_UnidConvertida_cue_W = Nothing
				_Fator_cue_W = Nothing
				_QuemCad_cue_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
	
			Private _entity As BusinessEntity
		End Class	

		#End Region	

		#Region "Classe Aggregate para construcao de sql parametrizado"

		''' <summary>
		''' Same lazy pattern as Where, but the parameters go to the query's aggregate list.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
	
				Return _aggregateClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = Nothing

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class AggregateClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
	
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If
	
					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffAggregateParameter

			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property CodIns_cue() As AggregateParameter
					Get
						' Unlike the where variant, no operand or QuerySource is passed; each
						' access appends another AggregateParameter to Query.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_cue, Parameters.CodIns_cue)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidOrigem_cue() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidOrigem_cue, Parameters.UnidOrigem_cue)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidConvertida_cue() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidConvertida_cue, Parameters.UnidConvertida_cue)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Fator_cue() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fator_cue, Parameters.Fator_cue)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property QuemCad_cue() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuemCad_cue, Parameters.QuemCad_cue)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				Private _clause as AggregateClause
			End Class

			''' <summary>
			''' Cached after the first access, so the aggregate for a column is added to Query only
			''' once until AggregateClauseReset runs.
			''' </summary>
			Public ReadOnly Property CodIns_cue() As AggregateParameter 
				Get
					If _CodIns_cue_W Is Nothing Then
						_CodIns_cue_W = TearOff.CodIns_cue
					End If
					Return _CodIns_cue_W
				End Get
			End Property

			Public ReadOnly Property UnidOrigem_cue() As AggregateParameter 
				Get
					If _UnidOrigem_cue_W Is Nothing Then
						_UnidOrigem_cue_W = TearOff.UnidOrigem_cue
					End If
					Return _UnidOrigem_cue_W
				End Get
			End Property

			Public ReadOnly Property UnidConvertida_cue() As AggregateParameter 
				Get
					If _UnidConvertida_cue_W Is Nothing Then
						_UnidConvertida_cue_W = TearOff.UnidConvertida_cue
					End If
					Return _UnidConvertida_cue_W
				End Get
			End Property

			Public ReadOnly Property Fator_cue() As AggregateParameter 
				Get
					If _Fator_cue_W Is Nothing Then
						_Fator_cue_W = TearOff.Fator_cue
					End If
					Return _Fator_cue_W
				End Get
			End Property

			Public ReadOnly Property QuemCad_cue() As AggregateParameter 
				Get
					If _QuemCad_cue_W Is Nothing Then
						_QuemCad_cue_W = TearOff.QuemCad_cue
					End If
					Return _QuemCad_cue_W
				End Get
			End Property

			Private _CodIns_cue_W As AggregateParameter = Nothing
			Private _UnidOrigem_cue_W As AggregateParameter = Nothing
			Private _UnidConvertida_cue_W As AggregateParameter = Nothing
			Private _Fator_cue_W As AggregateParameter = Nothing
			Private _QuemCad_cue_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears the cached aggregate parameters and flushes them from Query, for the same
			''' reason as WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

			_CodIns_cue_W = Nothing
			_UnidOrigem_cue_W = Nothing
			_UnidConvertida_cue_W = Nothing
			_Fator_cue_W = Nothing
			_QuemCad_cue_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub

			Private _entity As BusinessEntity
		End Class	

		#End Region	

		''' <summary>
		''' Builds an INSERT over all five columns in the order CreateParameters appends them, with
		''' one positional ? placeholder per parameter, so values bind by position.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            Dim SQLcomando1 As New Text.StringBuilder
            Dim SQLcomando2 As New Text.StringBuilder
            
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            CreateParameters(cmd)
            For Each Parametro As UAUADODB.Parameter In cmd.Parameters
                ' Column names are the parameter names with the @ removed, bracketed and followed
                ' by a comma; @CodIns_cue gives [CodIns_cue],.
                SQLcomando1.Append("[").Append(Parametro.Name.Replace("@", "")).Append("],")
                SQLcomando2.Append("?,")
            Next
            ' ToString(0, Length - 1) drops the trailing comma, giving INSERT INTO
            ' [ConversaoUnidEspecifica]
            ' ([CodIns_cue],[UnidOrigem_cue],[UnidConvertida_cue],[Fator_cue],[QuemCad_cue])
            ' VALUES (?,?,?,?,?). The trim needs at least one parameter, which CreateParameters
            ' supplies.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                    Me.QuerySource, SQLcomando1.ToString(0, SQLcomando1.Length - 1), SQLcomando2.ToString(0, SQLcomando2.Length - 1))
             
            Return cmd
        
    End Function

	''' <summary>
	''' Uses the same five parameters as the insert, and the statement text comes from the base
	''' GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
       
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            CreateParameters(cmd)
			cmd.CommandText = Me.GetSQLUpdate(CType(cmd.Parameters, UAUADODB.Parameters))
            Return cmd
       
	End Function
	
	''' <summary>
	''' Only the three key parameters are appended, as CodIns_cue, UnidOrigem_cue,
	''' UnidConvertida_cue. The declaration text from CriaDeclaracaoParametros is then placed ahead
	''' of the DELETE with the base key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        
        Dim SQLcomando1 As New Text.StringBuilder
        
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
       
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            cmd.Parameters.Append(_ConversaoUnidEspecifica.Parameters.CodIns_cue)
            cmd.Parameters.Append(_ConversaoUnidEspecifica.Parameters.UnidOrigem_cue)
            cmd.Parameters.Append(_ConversaoUnidEspecifica.Parameters.UnidConvertida_cue)
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
            Return cmd
        
    End Function

	''' <summary>
	''' Fixes the parameter order shared by insert and update, and the INSERT column list and
	''' placeholders are derived from it. Adding a column means adding it here and in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ConversaoUnidEspecifica.Parameters.CodIns_cue)
		cmd.Parameters.Append(_ConversaoUnidEspecifica.Parameters.UnidOrigem_cue)
		cmd.Parameters.Append(_ConversaoUnidEspecifica.Parameters.UnidConvertida_cue)
		cmd.Parameters.Append(_ConversaoUnidEspecifica.Parameters.Fator_cue)
		cmd.Parameters.Append(_ConversaoUnidEspecifica.Parameters.QuemCad_cue)
	
	End Sub

	''' <summary>
	''' Names the three key columns; Fator_cue and QuemCad_cue are not part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"CodIns_cue", "UnidConvertida_cue", "UnidOrigem_cue"}
	End Function

		Public Sub Item(ByVal Index As Integer)
			' An index at or beyond RowCount moves RowCount - 1 times from the start, leaving
			' the cursor on the last row. An index of zero or below stays on the first row.
			If Index >= MyBase.RowCount Then
			MyBase.Rewind()
				For i As Integer = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
			Else
				If Index <= 0 Then
				MyBase.Rewind()
			Else
			' Otherwise rewinds and moves Index times; for Index 2 the cursor passes rows 0 and 1
			' and stops on the third row.
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If

		End If
	End Sub

	''' <summary>
	''' The proxy is created on first access and handed to Query.SetJoins once, so later calls
	''' return the same list that the query already holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				Me.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' Runs the not-null checks, and the catch only rethrows, so the exception reaches the
		''' caller with its original stack.
		''' </summary>
		Private Sub ValidaDados(ByVal objConversaoUnidEspecificaInfo As ConversaoUnidEspecificaInfo)
		Try

		'validações padrões e de pk
			ValidaDadosNotNull(objConversaoUnidEspecificaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

		Private Sub ValidaDELETE(ByVal CodIns_cue As String, ByVal UnidConvertida_cue As String, ByVal UnidOrigem_cue As String)
		Try

		'validações 
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Collects every missing key field before failing, so one exception reports all of them. With
	''' CodIns_cue and UnidConvertida_cue both Nothing, the message argument is
	''' "CodIns_cue,UnidConvertida_cue,". Only Nothing is caught here, so an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConversaoUnidEspecificaInfo As ConversaoUnidEspecificaInfo)
		Dim mensagem As String = ""
		Try
			If (objConversaoUnidEspecificaInfo.CodIns_cue Is Nothing) Then
				mensagem = mensagem & "CodIns_cue,"
			End If
			If (objConversaoUnidEspecificaInfo.UnidOrigem_cue Is Nothing) Then
				mensagem = mensagem & "UnidOrigem_cue,"
			End If
			If (objConversaoUnidEspecificaInfo.UnidConvertida_cue Is Nothing) Then
				mensagem = mensagem & "UnidConvertida_cue,"
			End If

			If mensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", mensagem)
			End If
		Catch ex As System.Exception
			Throw
		End Try

	End Sub

		''' <summary>
		''' When rows are loaded, FindByPrimaryKey looks for a row with the same key, and the values
		''' below overwrite that row instead of adding a duplicate. A new row is added only when no
		''' match is found (EOF) or nothing is loaded.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objConversaoUnidEspecificaInfo As ConversaoUnidEspecificaInfo)

		'Verifica valores que são obrigatórios ou são chave estrangeira
		Try
				ValidaDados(objConversaoUnidEspecificaInfo)

				If MyBase.RowCount <> 0 Then
					MyBase.FindByPrimaryKey(objConversaoUnidEspecificaInfo)
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
			' Key columns are always copied. Fator_cue and QuemCad_cue become null when the info
			' object marks them null, so on a reused row a null there replaces the earlier value.
			Me.CodIns_cue = objConversaoUnidEspecificaInfo.CodIns_cue
			Me.UnidOrigem_cue = objConversaoUnidEspecificaInfo.UnidOrigem_cue
			Me.UnidConvertida_cue = objConversaoUnidEspecificaInfo.UnidConvertida_cue
			If objConversaoUnidEspecificaInfo.IsColumnNull(objConversaoUnidEspecificaInfo.ColumnNames.Fator_cue) Then
				MyBase.SetColumnNull(objConversaoUnidEspecificaInfo.ColumnNames.Fator_cue)
			Else
				Me.Fator_cue = objConversaoUnidEspecificaInfo.Fator_cue
			End If
			If objConversaoUnidEspecificaInfo.IsColumnNull(objConversaoUnidEspecificaInfo.ColumnNames.QuemCad_cue) Then
				MyBase.SetColumnNull(objConversaoUnidEspecificaInfo.ColumnNames.QuemCad_cue)
			Else
				Me.QuemCad_cue = objConversaoUnidEspecificaInfo.QuemCad_cue
			End If

		Catch ex As System.Exception
			Throw
		End Try

		End Sub

		''' <summary>
		''' Validates the key fields, then leaves the write to the base Insert, which receives the
		''' info object itself.
		''' </summary>
		Public Sub Insert(ByVal objConversaoUnidEspecificaInfo As ConversaoUnidEspecificaInfo)

		'Verifica valores que são obrigatórios ou são chave estrangeira
		Try
			ValidaDados(objConversaoUnidEspecificaInfo)
				MyBase.Insert(objConversaoUnidEspecificaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

		''' <summary>
		''' Same pattern as Insert: key fields are checked for Nothing before the base Alter
		''' receives the info object.
		''' </summary>
		Public Sub Alter(ByVal objConversaoUnidEspecificaInfo As ConversaoUnidEspecificaInfo)

		'Verifica valores que são obrigatórios ou são chave estrangeira
		Try
			ValidaDados(objConversaoUnidEspecificaInfo)
				MyBase.Alter(objConversaoUnidEspecificaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub


		''' <summary>
		''' Wraps the three key values in a new info object, leaving Fator_cue and QuemCad_cue
		''' unset, and deletes through the info overload. Arguments come in the order CodIns_cue,
		''' UnidConvertida_cue, UnidOrigem_cue.
		''' </summary>
		Public Sub Delete(ByVal CodIns_cue As String, ByVal UnidConvertida_cue As String, ByVal UnidOrigem_cue As String)

		'validações
		Try
		ValidaDELETE(CodIns_cue, UnidConvertida_cue, UnidOrigem_cue)
			' QUANDO NÃO TEM AUTO INCREMENTO USA A STRING PARAMETER
			Dim objConversaoUnidEspecificaInfo As ConversaoUnidEspecificaInfo = New ConversaoUnidEspecificaInfo()
				objConversaoUnidEspecificaInfo.CodIns_cue = CodIns_cue
				objConversaoUnidEspecificaInfo.UnidOrigem_cue = UnidOrigem_cue
				objConversaoUnidEspecificaInfo.UnidConvertida_cue = UnidConvertida_cue

			Delete(objConversaoUnidEspecificaInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

		Public Sub Delete(ByVal objConversaoUnidEspecificaInfo As ConversaoUnidEspecificaInfo)
		Dim pConversaoUnidEspecifica As New ConversaoUnidEspecifica()

		'validações
		Try
		ValidaDELETE(objConversaoUnidEspecificaInfo.CodIns_cue, objConversaoUnidEspecificaInfo.UnidConvertida_cue, objConversaoUnidEspecificaInfo.UnidOrigem_cue)

			' The base Delete runs first, and the steps below only keep the locally loaded rows in
			' step with it.
			MyBase.Delete(objConversaoUnidEspecificaInfo)

			' With rows loaded, the position and filter are saved and the deleted key is looked up
			' in the local view. That row is removed and its change accepted, then the position
			' and filter are restored so the cursor does not stay where the lookup left it.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objtemp As ConversaoUnidEspecificaInfo = New ConversaoUnidEspecificaInfo()

				objtemp.CodIns_cue = objConversaoUnidEspecificaInfo.CodIns_cue
				objtemp.UnidOrigem_cue = objConversaoUnidEspecificaInfo.UnidOrigem_cue
				objtemp.UnidConvertida_cue = objConversaoUnidEspecificaInfo.UnidConvertida_cue
				MyBase.FindByPrimaryKey(objtemp)

				If Me.DefaultView.EOF = False Then
					' Delete and AcceptChanges both act only on the current row found by the
					' lookup, and when the key is not among the loaded rows (EOF) nothing local
					' changes.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub


	Public Function GetInfoData() as ConversaoUnidEspecificaInfo
 		Dim objConversaoUnidEspecificaInfo As New ConversaoUnidEspecificaInfo
		' This condition is false when BOF or EOF is true, which is the state with no current
		' row. In that case an info object with no values set is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			
			objConversaoUnidEspecificaInfo.CodIns_cue = Me.CodIns_cue
			objConversaoUnidEspecificaInfo.UnidOrigem_cue = Me.UnidOrigem_cue
			objConversaoUnidEspecificaInfo.UnidConvertida_cue = Me.UnidConvertida_cue

			' Fator_cue and QuemCad_cue are set on the result only when not null, so a null column
			' leaves the info property unset rather than holding a default.
			If Not Me.IsColumnNull(ColumnNames.Fator_cue) Then
				objConversaoUnidEspecificaInfo.Fator_cue = Me.Fator_cue
			End If
			If Not Me.IsColumnNull(ColumnNames.QuemCad_cue) Then
				objConversaoUnidEspecificaInfo.QuemCad_cue = Me.QuemCad_cue
			End If

		End If
		Return objConversaoUnidEspecificaInfo
	End Function

		''' <summary>
		''' Each getter calls CriaADODBAParameter again, so every use gets a new parameter object.
		''' Names carry the @ that GetInsertCommand and AddJoinCondition strip to get column names,
		''' and string sizes are 10 for CodIns_cue, 5 for each unit column and 8 for QuemCad_cue.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class Parameters 
		
			Public Shared ReadOnly Property CodIns_cue As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodIns_cue", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property UnidOrigem_cue As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UnidOrigem_cue", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property UnidConvertida_cue As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UnidConvertida_cue", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property Fator_cue As UAUADODB.Parameter
				Get
					' Unlike the others, this one is typed with the ADODB adDouble enum rather
					' than SqlDbType, and the two extra numeric arguments are passed as given.
					Return UAUADODBUtil.CriaADODBAParameter("@Fator_cue", UAUADODB.DataTypeEnum.adDouble, 30, 23)
				End Get
			End Property

			Public Shared ReadOnly Property QuemCad_cue As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@QuemCad_cue", SqlDbType.VarChar, 8)
				End Get
			End Property

		End Class

		''' <summary>
		''' ClassInterfaceType.None exposes only the implemented interface to COM, so COM callers
		''' reach these members through _ConversaoUnidEspecificaColumnNames.
		''' </summary>
		<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
			Public Class ConversaoUnidEspecificaColumnNames 
				Implements _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames._ConversaoUnidEspecificaColumnNames 
		
		
				Public ReadOnly Property CodIns_cue() As String Implements _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames._ConversaoUnidEspecificaColumnNames.CodIns_cue 
					Get
						Return "CodIns_cue"
					End Get
				End Property
		
				Public ReadOnly Property UnidOrigem_cue() As String Implements _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames._ConversaoUnidEspecificaColumnNames.UnidOrigem_cue 
					Get
						Return "UnidOrigem_cue"
					End Get
				End Property
		
				Public ReadOnly Property UnidConvertida_cue() As String Implements _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames._ConversaoUnidEspecificaColumnNames.UnidConvertida_cue 
					Get
						Return "UnidConvertida_cue"
					End Get
				End Property
		
				Public ReadOnly Property Fator_cue() As String Implements _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames._ConversaoUnidEspecificaColumnNames.Fator_cue 
					Get
						Return "Fator_cue"
					End Get
				End Property
		
				Public ReadOnly Property QuemCad_cue() As String Implements _ConversaoUnidEspecifica.ConversaoUnidEspecificaColumnNames._ConversaoUnidEspecificaColumnNames.QuemCad_cue 
					Get
						Return "QuemCad_cue"
					End Get
				End Property

				<System.Runtime.InteropServices.ComVisible(True)> _
				Public Interface _ConversaoUnidEspecificaColumnNames 
					''' <summary>
					''' The DispId values fix the dispatch identifiers used by COM late binding, so
					''' renumbering them changes which property an existing client reaches.
					''' </summary>
					<System.Runtime.InteropServices.DispId(1)> _
					ReadOnly Property CodIns_cue() As String
					<System.Runtime.InteropServices.DispId(2)> _
					ReadOnly Property UnidOrigem_cue() As String
					<System.Runtime.InteropServices.DispId(3)> _
					ReadOnly Property UnidConvertida_cue() As String
					<System.Runtime.InteropServices.DispId(4)> _
					ReadOnly Property Fator_cue() As String
					<System.Runtime.InteropServices.DispId(5)> _
					ReadOnly Property QuemCad_cue() As String
						End Interface
						End Class
						''' <summary>
						''' Constants for .NET callers, which must match the names returned by
						''' ConversaoUnidEspecificaColumnNames and the parameter names without @.
						''' </summary>
						<System.Runtime.InteropServices.ComVisible(False)> _
						Public Class ColumnNames		
								Public Const CodIns_cue As String = "CodIns_cue"
								Public Const UnidOrigem_cue As String = "UnidOrigem_cue"
								Public Const UnidConvertida_cue As String = "UnidConvertida_cue"
								Public Const Fator_cue As String = "Fator_cue"
								Public Const QuemCad_cue As String = "QuemCad_cue"
								End Class	

		#Region "Fields Struct"

		''' <summary>
		''' Only a container of Field slots, and the properties pass each slot to GetField.
		''' </summary>
		Private Class MyFields

			Public Property CodIns_cue As UAUADODB.Field 
			Public Property UnidOrigem_cue As UAUADODB.Field 
			Public Property UnidConvertida_cue As UAUADODB.Field 
			Public Property Fator_cue As UAUADODB.Field 
			Public Property QuemCad_cue As UAUADODB.Field 
		End Class

		#End Region	

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the query's join list, and its conditions live in that
	''' JoinParameter's JoinConditions dictionary, keyed by column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

            ''' <summary>
            ''' The TearOff returns any condition already present for a column and creates and adds
            ''' one only when it is missing, so repeated access never duplicates a join condition.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    If _tearOff Is Nothing Then
                        _tearOff = new TearOffJoinParameter(Me._joinparameter)
                    End If

                    Return _tearOff
                End Get
            End Property

            Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)>
            Public Class TearOffJoinParameter
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property CodIns_cue() As JoinCondition
					Get
						Dim where As JoinCondition
						' An existing entry under the bare column name is returned. Otherwise a
						' new equality condition against ConversaoUnidEspecifica is built and
						' added to the join.
						If _clause.JoinConditions.ContainsKey("CodIns_cue") Then
							where = _clause.JoinConditions("CodIns_cue")
						Else
							where = New JoinCondition("CodIns_cue", Parameters.CodIns_cue, "", WhereParameter.Operand.Igual, False,Nothing, "ConversaoUnidEspecifica")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidOrigem_cue() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("UnidOrigem_cue") Then
							where = _clause.JoinConditions("UnidOrigem_cue")
						Else
							where = New JoinCondition("UnidOrigem_cue", Parameters.UnidOrigem_cue, "", WhereParameter.Operand.Igual, False,Nothing, "ConversaoUnidEspecifica")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidConvertida_cue() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("UnidConvertida_cue") Then
							where = _clause.JoinConditions("UnidConvertida_cue")
						Else
							where = New JoinCondition("UnidConvertida_cue", Parameters.UnidConvertida_cue, "", WhereParameter.Operand.Igual, False,Nothing, "ConversaoUnidEspecifica")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Fator_cue() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("Fator_cue") Then
							where = _clause.JoinConditions("Fator_cue")
						Else
							where = New JoinCondition("Fator_cue", Parameters.Fator_cue, "", WhereParameter.Operand.Igual, False,Nothing, "ConversaoUnidEspecifica")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property QuemCad_cue() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("QuemCad_cue") Then
							where = _clause.JoinConditions("QuemCad_cue")
						Else
							where = New JoinCondition("QuemCad_cue", Parameters.QuemCad_cue, "", WhereParameter.Operand.Igual, False,Nothing, "ConversaoUnidEspecifica")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Result columns from the joined table are tracked by the JoinParameter, not by this
		''' wrapper, so they outlive the wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Clears the dictionary and the cached condition fields together, because clearing only
		''' the dictionary would leave cached properties returning conditions that are no longer in
		''' the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()       
			Me._CodIns_cue_J = Nothing
			Me._UnidOrigem_cue_J = Nothing
			Me._UnidConvertida_cue_J = Nothing
			Me._Fator_cue_J = Nothing
			Me._QuemCad_cue_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause as JoinClause,ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
			Dim where As JoinCondition
			Dim columnName As String
			If (FromJoinClause is Nothing) Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				where = Me._joinparameter.JoinConditions(columnName)
			Else
				where = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function

		Private _joinparameter as JoinParameter

		''' <summary>
		''' The cache belongs to one wrapper, and JoinsProxy creates a new JoinClause on each
		''' lookup. A fresh wrapper starts empty and finds the condition again through the
		''' dictionary, via TearOff.
		''' </summary>
		Public ReadOnly Property CodIns_cue() As JoinCondition 
			Get
				If _CodIns_cue_J Is Nothing Then
					_CodIns_cue_J = TearOff.CodIns_cue
				End If
				Return _CodIns_cue_J
			End Get
		End Property

		Public ReadOnly Property UnidOrigem_cue() As JoinCondition 
			Get
				If _UnidOrigem_cue_J Is Nothing Then
					_UnidOrigem_cue_J = TearOff.UnidOrigem_cue
				End If
				Return _UnidOrigem_cue_J
			End Get
		End Property

		Public ReadOnly Property UnidConvertida_cue() As JoinCondition 
			Get
				If _UnidConvertida_cue_J Is Nothing Then
					_UnidConvertida_cue_J = TearOff.UnidConvertida_cue
				End If
				Return _UnidConvertida_cue_J
			End Get
		End Property

		Public ReadOnly Property Fator_cue() As JoinCondition 
			Get
				If _Fator_cue_J Is Nothing Then
					_Fator_cue_J = TearOff.Fator_cue
				End If
				Return _Fator_cue_J
			End Get
		End Property

		Public ReadOnly Property QuemCad_cue() As JoinCondition 
			Get
				If _QuemCad_cue_J Is Nothing Then
					_QuemCad_cue_J = TearOff.QuemCad_cue
				End If
				Return _QuemCad_cue_J
			End Get
		End Property

		Private _CodIns_cue_J As JoinCondition = Nothing
		Private _UnidOrigem_cue_J As JoinCondition = Nothing
		Private _UnidConvertida_cue_J As JoinCondition = Nothing
		Private _Fator_cue_J As JoinCondition = Nothing
		Private _QuemCad_cue_J As JoinCondition = Nothing
	End Class
		''' <summary>
		''' Adds indexing by joined alias to the base join list that Query holds.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinsProxy
			Inherits UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Each call wraps the stored JoinParameter in a new JoinClause, so wrappers are not
		''' shared. An unknown alias returns Nothing, and using a member on that result raises a
		''' NullReferenceException.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region	

End Class
