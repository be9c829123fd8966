' Maps rows of the ConfigSeguroAutoEscritura table, keyed by the pair CodigoEscritura_csae and
' NumCsa_csae, onto a loaded recordset whose current row backs the typed and string properties.
' Loads go through LoadFromSql, while insert, update and delete commands are built from the shared
' Parameters factory and handed to the base class. The info-based AddNew, Insert and Alter run
' ValidaDados first, and the delete path also removes the matching row from the local recordset.
' Where, Aggregate and Joins each create one helper object per entity on first use and register
' what they build with the base Query.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB


Public MustInherit Class _ConfigSeguroAutoEscritura
	Inherits SqlClientEntity

		Public Sub New() 
			' Every statement built in this class, and each where parameter, takes its table name
			' from QuerySource. The join tear-off conditions repeat the table name as a separate
			' literal, so changing it here does not change them.
			Me.QuerySource = "ConfigSeguroAutoEscritura"
		End Sub

		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		Public Function LoadAll() As Boolean

			Dim sqlParameters As ListDictionary = Nothing

    		' No parameters are passed, so the whole table is read. Unlike the other statements,
    		' the table name is not wrapped in brackets here.
    		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, sqlParameters, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Positions the recordset on at most one row by composite key. The result comes straight
		''' from LoadFromSql.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(  CodigoEscritura_csae As Int32,  NumCsa_csae As Int32) As Boolean

			Dim sqlParameters As ListDictionary = New ListDictionary()
			Dim sql As String = ""

			' The parameters are added NumCsa first, while GetPrimaryKeyFields lists
			' CodigoEscritura first. Keep both orders in mind when changing either one.
			sqlParameters.Add(_ConfigSeguroAutoEscritura.Parameters.NumCsa_csae, NumCsa_csae)
			sqlParameters.Add(_ConfigSeguroAutoEscritura.Parameters.CodigoEscritura_csae, CodigoEscritura_csae)

			' The text generated from the parameter list comes before the SELECT, and
			' GetWherePrimaryKey then adds the key condition after WHERE.
			sql += UAUADODBUtil.CriaDeclaracaoParametros(sqlParameters)		
			sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " 

			sql += Me.GetWherePrimaryKey()
			
    		Return MyBase.LoadFromSql(sql, sqlParameters, CommandTypeEnum.adCmdText)

		End Function


		''' <summary>
		''' Created on first call to ColumnNamesCOM and reused afterwards, so every COM caller of
		''' this entity shares one instance.
		''' </summary>
		Private kw As ConfigSeguroAutoEscrituraColumnNames
		Public Function ColumnNamesCOM() As ConfigSeguroAutoEscrituraColumnNames
			If kw Is Nothing Then
				kw = New ConfigSeguroAutoEscrituraColumnNames
			End If
			return kw
		End Function


		''' <summary>
		''' Typed accessors read and write the current row. GetField receives both the cached Field
		''' from MyFields and the column name.
		''' </summary>
		Public Overridable Property NumCsa_csae As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCsa_csae, "NumCsa_csae"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumCsa_csae, "NumCsa_csae"), Value)
			End Set
		End Property

		Public Overridable Property CodigoEscritura_csae As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodigoEscritura_csae, "CodigoEscritura_csae"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.CodigoEscritura_csae, "CodigoEscritura_csae"), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_csae As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_csae, "UsrCad_csae"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_csae, "UsrCad_csae"), Value)
			End Set
		End Property

		Public Overridable Property DataCad_csae As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_csae, "DataCad_csae"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_csae, "DataCad_csae"), Value)
			End Set
		End Property

		''' <summary>
		''' The s_ properties map a database null to an empty string in both directions. Reading a
		''' null column returns an empty string, and assigning an empty string sets the column to
		''' null. Any other text is converted by SetIntegerAsString and then stored through the
		''' typed property, so s_NumCsa_csae = "" nulls the column, while s_NumCsa_csae = "42"
		''' stores the converted value.
		''' </summary>
		Public Overridable Property s_NumCsa_csae As String
			Get
				If Me.IsColumnNull("NumCsa_csae") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCsa_csae, "NumCsa_csae"))
				End If
			End Get
			Set(ByVal Value As String)
            	If String.Empty = Value Then
					Me.SetColumnNull("NumCsa_csae")
				Else
					NumCsa_csae = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodigoEscritura_csae As String
			Get
				If Me.IsColumnNull("CodigoEscritura_csae") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodigoEscritura_csae, "CodigoEscritura_csae"))
				End If
			End Get
			Set(ByVal Value As String)
            	If String.Empty = Value Then
					Me.SetColumnNull("CodigoEscritura_csae")
				Else
					CodigoEscritura_csae = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_csae As String
			Get
				If Me.IsColumnNull("UsrCad_csae") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_csae, "UsrCad_csae"))
				End If
			End Get
			Set(ByVal Value As String)
            	If String.Empty = Value Then
					Me.SetColumnNull("UsrCad_csae")
				Else
					UsrCad_csae = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Date text is parsed by SetDateTimeAsString. An empty string nulls the column rather than
		''' storing a default date.
		''' </summary>
		Public Overridable Property s_DataCad_csae As String
			Get
				If Me.IsColumnNull("DataCad_csae") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_csae, "DataCad_csae"))
				End If
			End Get
			Set(ByVal Value As String)
            	If String.Empty = Value Then
					Me.SetColumnNull("DataCad_csae")
				Else
					DataCad_csae = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property


		''' <summary>
		''' The WhereClause is built once per entity. It keeps its own cached parameters, so later
		''' reads of Where see the same filters.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		Public ReadOnly Property Where() As WhereClause
		Get
			if _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If	
			Return _whereClause
		End Get
		End Property


		''' <summary>
		''' Aggregate works like Where: one AggregateClause per entity, kept for the entity's
		''' lifetime.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If	
			Return _aggregateClause
		End Get
		End Property


   		''' <summary>
   		''' The column list and the placeholders come from the same parameter loop, so they always
   		''' match in count and order. With the four parameters from CreateParameters, the text
   		''' becomes INSERT INTO [ConfigSeguroAutoEscritura]
   		''' ([NumCsa_csae],[CodigoEscritura_csae],[UsrCad_csae],[DataCad_csae]) VALUES (?,?,?,?).
   		''' </summary>
   		Protected Overrides Function GetInsertCommand() As Command
   			
			Dim cmd As Command = New Command()
			Dim sql As New StringBuilder()
			Dim param As New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			
			Dim prm As Parameter
			For Each prm In cmd.Parameters
				sql.Append("[")					
				sql.Append(prm.Name.Replace("@", ""))	
				sql.Append("],")
				param.Append("?,")		
			Next
			
			
			' ToString(0, Length - 1) drops the trailing comma from each builder. This relies on
			' CreateParameters appending at least one parameter.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), param.ToString(0, param.Length - 1))
			
			Return cmd
			
		End Function


		''' <summary>
		''' All four columns, keys included, go to GetSQLUpdate as parameters. The base class builds
		''' the SET and WHERE text from them.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
		
			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			Return cmd
			
		End Function

	
		''' <summary>
		''' Only the two key parameters are appended, so the delete can match on the composite key
		''' alone. The command text starts with the text generated from those parameters, followed
		''' by the DELETE and the key condition.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command
		
			Dim whereParameters As StringBuilder = New StringBuilder()
			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append( _ConfigSeguroAutoEscritura.Parameters.NumCsa_csae )	
			cmd.Parameters.Append( _ConfigSeguroAutoEscritura.Parameters.CodigoEscritura_csae )	
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			
			cmd.CommandText += "DELETE FROM [" & Me.QuerySource + "] WHERE " 

			cmd.CommandText += Me.GetWherePrimaryKey()

			Return cmd
			
		End Function


		''' <summary>
		''' The append order here fixes the column order of the INSERT and the parameter list given
		''' to GetSQLUpdate. Reordering it changes both statements together.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)

			cmd.Parameters.Append( _ConfigSeguroAutoEscritura.Parameters.NumCsa_csae )	
			cmd.Parameters.Append( _ConfigSeguroAutoEscritura.Parameters.CodigoEscritura_csae )	
			cmd.Parameters.Append( _ConfigSeguroAutoEscritura.Parameters.UsrCad_csae )	
			cmd.Parameters.Append( _ConfigSeguroAutoEscritura.Parameters.DataCad_csae )	
		End Sub

		''' <summary>
		''' The key order is CodigoEscritura_csae, then NumCsa_csae. The array has two slots because
		''' VB array bounds are inclusive.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() as String()
			Dim PrimaryKeyFields( 1 ) as String
			PrimaryKeyFields(0) = "CodigoEscritura_csae"
			PrimaryKeyFields(1) = "NumCsa_csae"
			return PrimaryKeyFields
		End Function

		''' <summary>
		''' Moves the cursor to the zero-based row Index, clamping out-of-range values. Negative or
		''' zero goes to the first row, and anything at or past RowCount goes to the last row.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			If (Index >= MyBase.RowCount) Then
				Me.Rewind()
				
				Dim rew As Integer = 0
				' Index at or past RowCount makes RowCount - 1 moves, leaving the cursor on the
				' last row. With no rows the loop does not run.
				For rew = 0 To MyBase.RowCount - 2 Step 1
					MyBase.MoveNext()
				Next				
				
			ElseIf (Index <= 0) Then 
	
				MyBase.Rewind()

			Else

				' The loop makes Index moves from the first row, so with RowCount 5 and Index 2,
				' two MoveNext calls leave the cursor on the third row.
				MyBase.Rewind() 
				Dim rew As Integer = 0
				For rew = 0 To (Index - 1) Step 1
					MyBase.MoveNext()
				Next
			
			End If 
		End Sub 

		''' <summary>
		''' On first access the proxy is created and passed to Query.SetJoins once. Later accesses
		''' return the same registered list.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If
				
				Return _joins
			End Get
		End Property

		Private fields As MyFields = New MyFields()
		''' <summary>
		''' Holds one Field per column for the typed accessors. Each is passed to GetField together
		''' with the column name.
		''' </summary>
		Private Class MyFields
					
			Public Property NumCsa_csae As Field
				Get
					Return _NumCsa_csae
				End Get
				Set
					_NumCsa_csae = Value
				End Set
			End Property
			Private _NumCsa_csae as Field
		
			Public Property CodigoEscritura_csae As Field
				Get
					Return _CodigoEscritura_csae
				End Get
				Set
					_CodigoEscritura_csae = Value
				End Set
			End Property
			Private _CodigoEscritura_csae as Field
		
			Public Property UsrCad_csae As Field
				Get
					Return _UsrCad_csae
				End Get
				Set
					_UsrCad_csae = Value
				End Set
			End Property
			Private _UsrCad_csae as Field
		
			Public Property DataCad_csae As Field
				Get
					Return _DataCad_csae
				End Get
				Set
					_DataCad_csae = Value
				End Set
			End Property
			Private _DataCad_csae as Field
		
		End class


   		''' <summary>
   		''' Each exception is rethrown with a bare Throw, which keeps the original stack trace for
   		''' callers of Insert, Alter and AddNew.
   		''' </summary>
   		Private Sub ValidaDados(ByVal objConfigSeguroAutoEscrituraInfo As ConfigSeguroAutoEscrituraInfo)

			Try

				Me.ValidaDadosNotNull(objConfigSeguroAutoEscrituraInfo)

			Catch exp As Exception
				Throw
			End Try

		End Sub


		Private Sub ValidaDELETE(CodigoEscritura_csae As Int32, NumCsa_csae As Int32)

		End Sub


   		''' <summary>
   		''' Missing columns are collected before throwing, so a single exception names every
   		''' failure. If both are missing, the second argument is "UsrCad_csae,DataCad_csae," with a
   		''' trailing comma.
   		''' </summary>
   		Private Sub ValidaDadosNotNull(ByVal objConfigSeguroAutoEscrituraInfo As ConfigSeguroAutoEscrituraInfo)
   
   			Dim ErrColumnNames As String = ""
   		
   			Try

				' Only Nothing is flagged; an empty UsrCad_csae string passes this check.
				If objConfigSeguroAutoEscrituraInfo.UsrCad_csae Is Nothing Then
					ErrColumnNames = ErrColumnNames & "UsrCad_csae,"
				End If

				' The date counts as missing when it equals the value CDate returns for the
				' midnight literal. Any other date passes.
				If objConfigSeguroAutoEscrituraInfo.DataCad_csae = CDate("#12:00:00 AM#") Then
					ErrColumnNames = ErrColumnNames & "DataCad_csae,"
				End If

				If (ErrColumnNames <> "") Then
					Throw New ExceptionValoresInvalidos("", ErrColumnNames)
				End If
   			Catch exp As Exception
   				Throw
   			End Try
  
  		End Sub


		''' <summary>
		''' Acts as an upsert on the loaded recordset. If the key is already present, the current
		''' row is overwritten in place, and a new row is added only when the search ends at EOF.
		''' Validation runs first, so an invalid info leaves the recordset unchanged.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objConfigSeguroAutoEscrituraInfo as ConfigSeguroAutoEscrituraInfo)

			Try
				ValidaDados(objConfigSeguroAutoEscrituraInfo)

				' With no rows loaded, FindByPrimaryKey is not called and a new row is always
				' added.
				If Me.RowCount <> 0 Then 

					Me.FindByPrimaryKey(objConfigSeguroAutoEscrituraInfo)
	
					If DefaultView.EOF() Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If 	
					
				' These assignments target whatever row is current: either the row
				' FindByPrimaryKey found or the one just added.
				NumCsa_csae = objConfigSeguroAutoEscrituraInfo.NumCsa_csae
				CodigoEscritura_csae = objConfigSeguroAutoEscrituraInfo.CodigoEscritura_csae
				UsrCad_csae = objConfigSeguroAutoEscrituraInfo.UsrCad_csae
				DataCad_csae = objConfigSeguroAutoEscrituraInfo.DataCad_csae

			Catch exp As Exception
				Throw
			End Try
		End Sub


		''' <summary>
		''' Validation happens before MyBase.Insert, so an info missing UsrCad_csae or DataCad_csae
		''' raises ExceptionValoresInvalidos and nothing is inserted.
		''' </summary>
		Public Sub Insert(ByVal objConfigSeguroAutoEscrituraInfo as ConfigSeguroAutoEscrituraInfo)
			Try
				Me.ValidaDados(objConfigSeguroAutoEscrituraInfo)

				MyBase.Insert(objConfigSeguroAutoEscrituraInfo)
			Catch exp As Exception
				Throw
			End Try
		End Sub


		''' <summary>
		''' Alter uses the same validation as Insert before delegating to the base class.
		''' </summary>
		Public Sub Alter(ByVal objConfigSeguroAutoEscrituraInfo As ConfigSeguroAutoEscrituraInfo)
			Try
				Me.ValidaDados(objConfigSeguroAutoEscrituraInfo)
		
				MyBase.Alter( objConfigSeguroAutoEscrituraInfo )
			Catch exp As Exception
				Throw
			End Try
		End Sub


		''' <summary>
		''' Wraps the two keys in a fresh info object, with the other fields left at their defaults,
		''' and calls the info overload. Only the keys matter for deletion.
		''' </summary>
		Public Sub Delete(CodigoEscritura_csae As Int32, NumCsa_csae As Int32)
			Try
				Me.ValidaDELETE(CodigoEscritura_csae, NumCsa_csae)
				Dim _objConfigSeguroAutoEscritura As New ConfigSeguroAutoEscrituraInfo

 				_objConfigSeguroAutoEscritura.NumCsa_csae = NumCsa_csae
				_objConfigSeguroAutoEscritura.CodigoEscritura_csae = CodigoEscritura_csae
				
				Me.Delete(_objConfigSeguroAutoEscritura)
			Catch exp As Exception
				Throw
			End Try
		End Sub


		''' <summary>
		''' After the base class deletes the record, the same key is looked up in the loaded
		''' recordset and removed there too, so the local rows match the table. Position and filter
		''' are saved and restored around that search.
		''' </summary>
		Public Sub Delete(ByVal objConfigSeguroAutoEscrituraInfo As ConfigSeguroAutoEscrituraInfo)
   			
			Dim objConfigSeguroAutoEscritura As New ConfigSeguroAutoEscritura

			Try
		
				Me.ValidaDELETE(objConfigSeguroAutoEscrituraInfo.CodigoEscritura_csae, objConfigSeguroAutoEscrituraInfo.NumCsa_csae)

				MyBase.Delete( objConfigSeguroAutoEscrituraInfo )

				' An empty recordset has nothing local to remove, so the method returns before
				' saving and restoring position.
				If Me.RowCount = 0 Then
					Exit Sub
				End If
					
				Me.ArmazenarPosicaoEFiltro

				' Only the key values are copied into the search object, because FindByPrimaryKey
				' needs nothing else.
				Dim objConfigSeguroAutoEscritura2 as New ConfigSeguroAutoEscrituraInfo

				objConfigSeguroAutoEscritura2.NumCsa_csae = objConfigSeguroAutoEscrituraInfo.NumCsa_csae
				objConfigSeguroAutoEscritura2.CodigoEscritura_csae = objConfigSeguroAutoEscrituraInfo.CodigoEscritura_csae

				Me.FindByPrimaryKey(objConfigSeguroAutoEscritura2)

   				' A key not present locally reaches EOF and is skipped. A found row is deleted
   				' from the view and accepted right away, so no pending change is left for a later
   				' save.
   				If Not DefaultView.EOF() Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				Me.RestaurarPosicaoFiltro

			Catch exp As Exception
				Throw
			End Try

   		End Sub

		''' <summary>
		''' Copies the current row into a new, detached info object. Changing that object does not
		''' touch the recordset.
		''' </summary>
		Public Function GetInfoData() As ConfigSeguroAutoEscrituraInfo
			Dim _objConfigSeguroAutoEscrituraInfo As New ConfigSeguroAutoEscrituraInfo

			' Values are copied unless the view is at BOF or EOF, which in ADO means no current row.
			' In that case the result keeps default values: zero keys, Nothing and the minimum date.
			If Not DefaultView.EOF() AndAlso Not DefaultView.BOF() Then
				_objConfigSeguroAutoEscrituraInfo.NumCsa_csae = NumCsa_csae
				_objConfigSeguroAutoEscrituraInfo.CodigoEscritura_csae = CodigoEscritura_csae
				_objConfigSeguroAutoEscrituraInfo.UsrCad_csae = UsrCad_csae
				_objConfigSeguroAutoEscrituraInfo.DataCad_csae = DataCad_csae
			End If

			Return _objConfigSeguroAutoEscrituraInfo
		End Function

		''' <summary>
		''' Each property calls CriaADODBAParameter again instead of caching a value. The name keeps
		''' the @ prefix that the insert and join code strip off to get the column name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class Parameters 	
		
		
				Public Shared ReadOnly Property NumCsa_csae As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@NumCsa_csae", SqlDbType.Int, 0)
					End Get
				End Property
			
				Public Shared ReadOnly Property CodigoEscritura_csae As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@CodigoEscritura_csae", SqlDbType.Int, 0)
					End Get
				End Property
			
				Public Shared ReadOnly Property UsrCad_csae As Parameter
					Get
						' UsrCad_csae is the only parameter with a non-zero size, VarChar 8. The
						' others pass zero.
						Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_csae", SqlDbType.VarChar, 8)
					End Get
				End Property
			
				Public Shared ReadOnly Property DataCad_csae As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@DataCad_csae", SqlDbType.DateTime, 0)
					End Get
				End Property
			
		End Class

    ''' <summary>
    ''' Exposes the same column-name strings as ColumnNames, but as instance properties on a COM
    ''' class, reachable through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> Public Class ConfigSeguroAutoEscrituraColumnNames
        
			Public ReadOnly Property NumCsa_csae As String 
				Get
					Return "NumCsa_csae"
				End Get
			End Property

			Public ReadOnly Property CodigoEscritura_csae As String 
				Get
					Return "CodigoEscritura_csae"
				End Get
			End Property

			Public ReadOnly Property UsrCad_csae As String 
				Get
					Return "UsrCad_csae"
				End Get
			End Property

			Public ReadOnly Property DataCad_csae As String 
				Get
					Return "DataCad_csae"
				End Get
			End Property

End Class 

    ''' <summary>
    ''' Compile-time constants for .NET callers. This class is hidden from COM by ComVisible(False).
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const NumCsa_csae As String = "NumCsa_csae"
        Public Const CodigoEscritura_csae As String = "CodigoEscritura_csae"
        Public Const UsrCad_csae As String = "UsrCad_csae"
        Public Const DataCad_csae As String = "DataCad_csae"
    End Class

          
		''' <summary>
		''' Each column property returns a cached equality WhereParameter. Only the first read goes
		''' through TearOff, so only that read adds the parameter to the entity's query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class WhereClause


			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
						
			''' <summary>
			''' The tear-off is created once. Unlike the cached column properties, each read of its
			''' column properties builds a new parameter and adds it to the query.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
			
					''' <summary>
					''' Calling this twice adds two separate equality filters on NumCsa_csae to the
					''' query, because no lookup is made first.
					''' </summary>
					Public ReadOnly Property NumCsa_csae() As WhereParameter
						Get
							Dim param As WhereParameter = New WhereParameter(ColumnNames.NumCsa_csae, Parameters.NumCsa_csae, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
							Return param
						End Get
					End Property

					Public ReadOnly Property CodigoEscritura_csae() As WhereParameter
						Get
							Dim param As WhereParameter = New WhereParameter(ColumnNames.CodigoEscritura_csae, Parameters.CodigoEscritura_csae, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
							Return param
						End Get
					End Property

					Public ReadOnly Property UsrCad_csae() As WhereParameter
						Get
							Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_csae, Parameters.UsrCad_csae, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
							Return param
						End Get
					End Property

					Public ReadOnly Property DataCad_csae() As WhereParameter
						Get
							Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_csae, Parameters.DataCad_csae, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
							Return param
						End Get
					End Property


				Private _clause as WhereClause
			End Class

			''' <summary>
			''' Repeated reads return the same object, so setting its value again replaces the
			''' earlier filter instead of adding another.
			''' </summary>
			Public ReadOnly Property NumCsa_csae() As WhereParameter 
				Get
					If _NumCsa_csae_W Is Nothing Then
						_NumCsa_csae_W = TearOff.NumCsa_csae 
					End If
					Return _NumCsa_csae_W
				End Get
			End Property

			Public ReadOnly Property CodigoEscritura_csae() As WhereParameter 
				Get
					If _CodigoEscritura_csae_W Is Nothing Then
						_CodigoEscritura_csae_W = TearOff.CodigoEscritura_csae 
					End If
					Return _CodigoEscritura_csae_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_csae() As WhereParameter 
				Get
					If _UsrCad_csae_W Is Nothing Then
						_UsrCad_csae_W = TearOff.UsrCad_csae 
					End If
					Return _UsrCad_csae_W
				End Get
			End Property

			Public ReadOnly Property DataCad_csae() As WhereParameter 
				Get
					If _DataCad_csae_W Is Nothing Then
						_DataCad_csae_W = TearOff.DataCad_csae 
					End If
					Return _DataCad_csae_W
				End Get
			End Property

			Private _NumCsa_csae_W As WhereParameter = Nothing
			Private _CodigoEscritura_csae_W As WhereParameter = Nothing
			Private _UsrCad_csae_W As WhereParameter = Nothing
			Private _DataCad_csae_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the cached parameters and flushes the query's where parameters together.
			''' Clearing only one side would let later reads return parameters the query no longer
			''' has, or skip re-adding them.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumCsa_csae_W = Nothing
			_CodigoEscritura_csae_W = Nothing
			_UsrCad_csae_W = Nothing
			_DataCad_csae_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class


		''' <summary>
		''' Same lazy-cache pattern as WhereClause, but registered through AddAggregateParameter and
		''' with no operand.
		''' </summary>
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

			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub

		        	
					''' <summary>
					''' Each read creates a new aggregate parameter and adds it to the query, so
					''' repeated reads through TearOff add duplicates.
					''' </summary>
					Public ReadOnly Property NumCsa_csae() As AggregateParameter
						Get
							Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumCsa_csae, Parameters.NumCsa_csae)	
							Me._clause._entity.Query.AddAggregateParameter(param)
							Return param
						End Get
					End Property

					Public ReadOnly Property CodigoEscritura_csae() As AggregateParameter
						Get
							Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodigoEscritura_csae, Parameters.CodigoEscritura_csae)	
							Me._clause._entity.Query.AddAggregateParameter(param)
							Return param
						End Get
					End Property

					Public ReadOnly Property UsrCad_csae() As AggregateParameter
						Get
							Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_csae, Parameters.UsrCad_csae)	
							Me._clause._entity.Query.AddAggregateParameter(param)
							Return param
						End Get
					End Property

					Public ReadOnly Property DataCad_csae() As AggregateParameter
						Get
							Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_csae, Parameters.DataCad_csae)	
							Me._clause._entity.Query.AddAggregateParameter(param)
							Return param
						End Get
					End Property


				Private _clause as AggregateClause
			End Class

			''' <summary>
			''' The cached property adds the aggregate once per reset cycle, on its first read.
			''' </summary>
			Public ReadOnly Property NumCsa_csae() As AggregateParameter 
				Get
					If _NumCsa_csae_W Is Nothing Then
						_NumCsa_csae_W = TearOff.NumCsa_csae 
					End If
					Return _NumCsa_csae_W
				End Get
			End Property

			Public ReadOnly Property CodigoEscritura_csae() As AggregateParameter 
				Get
					If _CodigoEscritura_csae_W Is Nothing Then
						_CodigoEscritura_csae_W = TearOff.CodigoEscritura_csae 
					End If
					Return _CodigoEscritura_csae_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_csae() As AggregateParameter 
				Get
					If _UsrCad_csae_W Is Nothing Then
						_UsrCad_csae_W = TearOff.UsrCad_csae 
					End If
					Return _UsrCad_csae_W
				End Get
			End Property

			Public ReadOnly Property DataCad_csae() As AggregateParameter 
				Get
					If _DataCad_csae_W Is Nothing Then
						_DataCad_csae_W = TearOff.DataCad_csae 
					End If
					Return _DataCad_csae_W
				End Get
			End Property

			Private _NumCsa_csae_W As AggregateParameter = Nothing
			Private _CodigoEscritura_csae_W As AggregateParameter = Nothing
			Private _UsrCad_csae_W As AggregateParameter = Nothing
			Private _DataCad_csae_W As AggregateParameter = Nothing

			''' <summary>
			''' Resets the cached aggregate parameters and flushes them from the query, so the next
			''' read adds them again.
			''' </summary>
			Public Sub AggregateClauseReset()

			_NumCsa_csae_W = Nothing
			_CodigoEscritura_csae_W = Nothing
			_UsrCad_csae_W = Nothing
			_DataCad_csae_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class


		''' <summary>
		''' Wraps one JoinParameter from the query's join list. Join conditions live in that
		''' parameter's dictionary, keyed by condition text.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinClause


			Public Sub New ( ByVal JParameter as JoinParameter )
				Me._joinparameter = JParameter
			End Sub
					
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			Public Sub AddResultColumn( ByVal ColumnName as String )
				_joinparameter.AddResultColumnFromJoinedTable( ColumnName)
			End Sub
			
			Public Sub ClearResultColumn( )
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			
			''' <summary>
			''' Clears the shared dictionary and the four cached conditions together. Otherwise a
			''' cached property would keep returning a condition that is no longer in the join.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()		
				_NumCsa_csae_J = Nothing
				_CodigoEscritura_csae_J = Nothing
				_UsrCad_csae_J = Nothing
				_DataCad_csae_J = Nothing
			End Sub

			Public Function AddJoinCondition (ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim condition As JoinCondition
				Dim WhereConditionClause As String

				If FromJoinClause Is Nothing Then
					' With no source clause the key is the bare column name, which is the same key
					' the tear-off properties use. Both routes therefore share one condition per
					' column.
					WhereConditionClause = ColumnParameter.Name.Replace("@","")
				Else
					WhereConditionClause = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
				End If

				If _joinparameter.JoinConditions.ContainsKey( WhereConditionClause ) Then
					condition = _joinparameter.JoinConditions( WhereConditionClause )
				Else
					condition = New JoinCondition( WhereConditionClause, ColumnParameter, "", Operand, False, Nothing, Nothing )
					_joinparameter.AddJoinCondition(condition)
				End If

				Return condition
			End Function

		    	
				''' <summary>
				''' Cached per JoinClause instance. A new wrapper returned by JoinsProxy starts with
				''' empty caches but finds the stored condition in the shared dictionary.
				''' </summary>
				Public ReadOnly Property NumCsa_csae() As JoinCondition
					Get
						If _NumCsa_csae_J Is Nothing Then
							_NumCsa_csae_J = TearOff.NumCsa_csae
						End If
						Return _NumCsa_csae_J
					End Get
				End Property

				Public ReadOnly Property CodigoEscritura_csae() As JoinCondition
					Get
						If _CodigoEscritura_csae_J Is Nothing Then
							_CodigoEscritura_csae_J = TearOff.CodigoEscritura_csae
						End If
						Return _CodigoEscritura_csae_J
					End Get
				End Property

				Public ReadOnly Property UsrCad_csae() As JoinCondition
					Get
						If _UsrCad_csae_J Is Nothing Then
							_UsrCad_csae_J = TearOff.UsrCad_csae
						End If
						Return _UsrCad_csae_J
					End Get
				End Property

				Public ReadOnly Property DataCad_csae() As JoinCondition
					Get
						If _DataCad_csae_J Is Nothing Then
							_DataCad_csae_J = TearOff.DataCad_csae
						End If
						Return _DataCad_csae_J
					End Get
				End Property

			Private _NumCsa_csae_J As JoinCondition = Nothing
			Private _CodigoEscritura_csae_J As JoinCondition = Nothing
			Private _UsrCad_csae_J As JoinCondition = Nothing
			Private _DataCad_csae_J As JoinCondition = Nothing

			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter

			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffJoinParameter

				Public Sub New( ByVal clause as JoinParameter )
					Me._clause = clause
				End Sub
		        	
					''' <summary>
					''' Looks the condition up by column name before creating one, so reads from
					''' different wrappers of the same join return the same condition. New
					''' conditions use equality and name the table literally.
					''' </summary>
					Public ReadOnly Property NumCsa_csae() As JoinCondition
						Get
							Dim condition As JoinCondition
							If _clause.JoinConditions.ContainsKey( ColumnNames.NumCsa_csae ) Then
								condition = _clause.JoinConditions(ColumnNames.NumCsa_csae )
							Else
								condition = New JoinCondition( ColumnNames.NumCsa_csae, Parameters.NumCsa_csae, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAutoEscritura" )
								_clause.AddJoinCondition(condition)
							End If

							Return condition
						End Get
					End Property

					Public ReadOnly Property CodigoEscritura_csae() As JoinCondition
						Get
							Dim condition As JoinCondition
							If _clause.JoinConditions.ContainsKey( ColumnNames.CodigoEscritura_csae ) Then
								condition = _clause.JoinConditions(ColumnNames.CodigoEscritura_csae )
							Else
								condition = New JoinCondition( ColumnNames.CodigoEscritura_csae, Parameters.CodigoEscritura_csae, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAutoEscritura" )
								_clause.AddJoinCondition(condition)
							End If

							Return condition
						End Get
					End Property

					Public ReadOnly Property UsrCad_csae() As JoinCondition
						Get
							Dim condition As JoinCondition
							If _clause.JoinConditions.ContainsKey( ColumnNames.UsrCad_csae ) Then
								condition = _clause.JoinConditions(ColumnNames.UsrCad_csae )
							Else
								condition = New JoinCondition( ColumnNames.UsrCad_csae, Parameters.UsrCad_csae, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAutoEscritura" )
								_clause.AddJoinCondition(condition)
							End If

							Return condition
						End Get
					End Property

					Public ReadOnly Property DataCad_csae() As JoinCondition
						Get
							Dim condition As JoinCondition
							If _clause.JoinConditions.ContainsKey( ColumnNames.DataCad_csae ) Then
								condition = _clause.JoinConditions(ColumnNames.DataCad_csae )
							Else
								condition = New JoinCondition( ColumnNames.DataCad_csae, Parameters.DataCad_csae, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAutoEscritura" )
								_clause.AddJoinCondition(condition)
							End If

							Return condition
						End Get
					End Property


				Private _clause as JoinParameter
			End Class	
		End Class

			
		''' <summary>
		''' The indexer returns Nothing when the alias is absent. Otherwise it builds a new
		''' JoinClause around the stored JoinParameter on every access.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinsProxy
			Inherits DynamicQuery.ListJoinsParameter

			Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
			End Property
		End Class
	
End Class
