' Maps the TipoTreinamento table onto a SqlClientEntity. Typed and string-form properties read and
' write the five columns of the current row, and the insert, update and delete commands are built
' here as ADO text commands whose parameters bind by position. Queries are built through three
' helpers, Where, Aggregate and Joins, each created on first read. Each one registers a condition
' on the base Query when a column property is first read, and caches it so later reads reuse it.
' The Info-based methods at the end validate a TipoTreinamentoInfo, pass it to the base Insert,
' Alter or Delete, and keep the loaded rows in step. AddNew overwrites a loaded row with the same
' key instead of adding a duplicate, and Delete removes the matching loaded row after the database
' delete.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

''' <summary>
''' All table-specific SQL in this class takes its table name from QuerySource, which is set once in
''' the constructor.
''' </summary>
Public MustInherit Class _TipoTreinamento
	Inherits SqlClientEntity

		Public Sub New() 
			' Every SELECT, INSERT and DELETE built below reads this value, so changing it
			' retargets all of them together.
			Me.QuerySource = "TipoTreinamento"
		End Sub

	
		Public Overrides Sub AddNew()
			MyBase.AddNew()
			
		End Sub
		
		Public Function LoadAll() As Boolean
		
			Dim parameters As ListDictionary = Nothing
		
			
		    ' Passes Nothing for the parameters because this query has no placeholders.
		    Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters)
		End Function	
		
		Public Overridable Function LoadByPrimaryKey(ByVal Num_TipTre As Integer) As Boolean

			' The key value is the only parameter, and its declaration text from
			' CriaDeclaracaoParametros goes ahead of the SELECT.
			Dim parameters As ListDictionary = New ListDictionary()
			Dim wherePrimaryKey As String = ""
				parameters.Add(_TipoTreinamento.Parameters.Num_TipTre, Num_TipTre)
			Dim cmdParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			cmdParams = (cmdParams & ("SELECT * FROM [" _
						& (MyClass.QuerySource & ("] WHERE " & wherePrimaryKey))))

        		' The SELECT text above was built while this variable was still empty, so it ends
        		' in "WHERE ". The key condition enters the command only through the concatenation
        		' on the return line.
        		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		
			Return MyBase.LoadFromSql((cmdParams + wherePrimaryKey), parameters)
		End Function
	
		Partial public Class TipoTreinamentoColumnNames

		End Class
		' ColumnNamesCOM
		Public Function ColumnNamesCOM() As TipoTreinamentoColumnNames
			' The column-name object is created on the first call, and that same instance is
			' returned on every later call.
			If aSz is nothing Then
				aSz = New _TipoTreinamento.TipoTreinamentoColumnNames
			End If
			Return(aSz)
		End Function
		Private aSz as TipoTreinamentoColumnNames

		''' <summary>
		''' Holds one Field slot per column. Every typed accessor passes its slot to GetField
		''' together with the column name.
		''' </summary>
		Private fields As MyFields = new MyFields() 
		''' <summary>
		''' Where and Aggregate create these on first read. They are kept for the life of the
		''' entity, so conditions build up on one object.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		Private _aggregateClause As AggregateClause = Nothing
		
		
		''' <summary>
		''' Typed accessors act on the current row. Each resolves its column through GetField and
		''' converts it with the matching base Get or Set method. Anexos_Tiptre uses Byte and
		''' TipoTreinaESocial_TipTre uses Short, matching the TinyInt and SmallInt parameters below.
		''' </summary>
		Public Overridable Property Num_TipTre As Integer
			Get 
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_TipTre, "Num_TipTre"))
			End Get
			Set 
				MyBase.SetInteger(MyBase.GetField(fields.Num_TipTre, "Num_TipTre"), value)			
			End Set	
		End Property
		
		Public Overridable Property Descri_TipTre As String
			Get 
				Return MyBase.GetString(MyBase.GetField(fields.Descri_TipTre, "Descri_TipTre"))
			End Get
			Set 
				MyBase.SetString(MyBase.GetField(fields.Descri_TipTre, "Descri_TipTre"), value)			
			End Set	
		End Property
		
		Public Overridable Property Anexos_Tiptre As Byte
			Get 
				Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Tiptre, "Anexos_Tiptre"))
			End Get
			Set 
				MyBase.SetByte(MyBase.GetField(fields.Anexos_Tiptre, "Anexos_Tiptre"), value)			
			End Set	
		End Property
		
		Public Overridable Property CodTreinaESocial_TipTre As String
			Get 
				Return MyBase.GetString(MyBase.GetField(fields.CodTreinaESocial_TipTre, "CodTreinaESocial_TipTre"))
			End Get
			Set 
				MyBase.SetString(MyBase.GetField(fields.CodTreinaESocial_TipTre, "CodTreinaESocial_TipTre"), value)			
			End Set	
		End Property
		
		Public Overridable Property TipoTreinaESocial_TipTre As Short
			Get 
				Return MyBase.GetShort(MyBase.GetField(fields.TipoTreinaESocial_TipTre, "TipoTreinaESocial_TipTre"))
			End Get
			Set 
				MyBase.SetShort(MyBase.GetField(fields.TipoTreinaESocial_TipTre, "TipoTreinaESocial_TipTre"), value)			
			End Set	
		End Property
		
			''' <summary>
			''' String-form accessors map database null to the empty string and back. Reading a null
			''' Num_TipTre gives "", and assigning "" sets the column null instead of converting the
			''' text. Any other text goes through SetIntegerAsString and then through the typed
			''' property.
			''' </summary>
			Public Overridable Property [s_Num_TipTre] As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_TipTre) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_TipTre, "Num_TipTre"))
				End If
			End Get 
			Set(ByVal Value As String)
				If (String.Empty = value) Then
					MyBase.SetColumnNull(ColumnNames.Num_TipTre)
				Else
					Num_TipTre = MyBase.SetIntegerAsString(value)
				End If
			End Set	
		End Property	
		''' <summary>
		''' Same null mapping as s_Num_TipTre. Because "" always means null here, an empty
		''' description can only be stored through Descri_TipTre, not through this property.
		''' </summary>
		Public Overridable Property [s_Descri_TipTre] As String
			Get
				If Me.IsColumnNull(ColumnNames.Descri_TipTre) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Descri_TipTre, "Descri_TipTre"))
				End If
			End Get 
			Set(ByVal Value As String)
				If (String.Empty = value) Then
					MyBase.SetColumnNull(ColumnNames.Descri_TipTre)
				Else
					Descri_TipTre = MyBase.SetStringAsString(value)
				End If
			End Set	
		End Property	
		''' <summary>
		''' Same pattern, converting through the Byte helpers.
		''' </summary>
		Public Overridable Property [s_Anexos_Tiptre] As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_Tiptre) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Tiptre, "Anexos_Tiptre"))
				End If
			End Get 
			Set(ByVal Value As String)
				If (String.Empty = value) Then
					MyBase.SetColumnNull(ColumnNames.Anexos_Tiptre)
				Else
					Anexos_Tiptre = MyBase.SetByteAsString(value)
				End If
			End Set	
		End Property	
		Public Overridable Property [s_CodTreinaESocial_TipTre] As String
			Get
				If Me.IsColumnNull(ColumnNames.CodTreinaESocial_TipTre) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTreinaESocial_TipTre, "CodTreinaESocial_TipTre"))
				End If
			End Get 
			Set(ByVal Value As String)
				If (String.Empty = value) Then
					MyBase.SetColumnNull(ColumnNames.CodTreinaESocial_TipTre)
				Else
					CodTreinaESocial_TipTre = MyBase.SetStringAsString(value)
				End If
			End Set	
		End Property	
		''' <summary>
		''' Same pattern, converting through the Short helpers.
		''' </summary>
		Public Overridable Property [s_TipoTreinaESocial_TipTre] As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoTreinaESocial_TipTre) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoTreinaESocial_TipTre, "TipoTreinaESocial_TipTre"))
				End If
			End Get 
			Set(ByVal Value As String)
				If (String.Empty = value) Then
					MyBase.SetColumnNull(ColumnNames.TipoTreinaESocial_TipTre)
				Else
					TipoTreinaESocial_TipTre = MyBase.SetShortAsString(value)
				End If
			End Set	
		End Property	
		
		
		''' <summary>
		''' The clause is created with this entity on first read. The same WhereClause, with its
		''' cached parameters, is returned on every later read.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
	
				Return _whereClause
			End Get
			
		End Property
	
		Public ReadOnly Property Aggregate As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property
				
		''' <summary>
		''' Builds an INSERT of the four non-key columns, followed by a SELECT that writes
		''' SCOPE_IDENTITY() into the Num_TipTre output parameter.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim col As StringBuilder = New StringBuilder()
			Dim val As StringBuilder = New StringBuilder()
			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			' Skips the key so the identity column is not inserted. The result is
			' "[Descri_TipTre],[Anexos_Tiptre],[CodTreinaESocial_TipTre],[TipoTreinaESocial_TipTre],"
			' together with four "?," marks.
			For Each p As Parameter In cmd.Parameters
				If p.Name <> _TipoTreinamento.Parameters.Num_TipTre.Name then
					col.Append("[")
     				' Parameter names carry a leading @, which is removed here to give the
     				' bracketed column name.
     				col.Append(p.Name.Replace("@", ""))
     				col.Append("],")
     				val.Append("?,")
     			End If
			Next  
			
			Dim ParameterIdentity as Parameter = new ParameterClass()
     		' Set as an output parameter so the value selected by the trailing statement comes
     		' back through it.
     		cmd.Parameters(_TipoTreinamento.Parameters.Num_TipTre.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
			' The ? marks bind by position: the four value marks take the first four parameters,
			' and the final ? takes Num_TipTre. This depends on CreateParameters appending
			' Num_TipTre last. ToString(0, Length - 1) drops the trailing comma from each list.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
				      New Object() {Me.QuerySource, _
				      col.ToString(0, col.Length - 1), _
				      val.ToString(0, val.Length - 1), _
      				"?"})


			Return cmd

		End Function		
		
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
      
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			' Uses all five parameters, the key included, and leaves the SQL text to GetSQLUpdate.
			CreateParameters(cmd)						
			
            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			
			Return cmd
			
		End Function	
		
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
			Dim col As StringBuilder = new StringBuilder()
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			' A delete needs only the key. The text is that parameter's declaration followed by a
			' DELETE whose WHERE comes from GetWherePrimaryKey.
			cmd.Parameters.Append(_TipoTreinamento.Parameters.Num_TipTre)
			
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			
			cmd.CommandText = (cmd.CommandText & "DELETE FROM [" _
			& (MyClass.QuerySource & ("] WHERE " & MyBase.GetWherePrimaryKey())))
		
			Return cmd

		End Function	
		
		''' <summary>
		''' Order matters: the four data columns come first and Num_TipTre last, because the insert
		''' command's positional ? marks rely on it. Each line reads a shared Parameters property,
		''' which builds a new parameter on every read.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
	
			cmd.Parameters.Append(_TipoTreinamento.Parameters.Descri_TipTre)
			cmd.Parameters.Append(_TipoTreinamento.Parameters.Anexos_Tiptre)
			cmd.Parameters.Append(_TipoTreinamento.Parameters.CodTreinaESocial_TipTre)
			cmd.Parameters.Append(_TipoTreinamento.Parameters.TipoTreinaESocial_TipTre)
			cmd.Parameters.Append(_TipoTreinamento.Parameters.Num_TipTre)
			
		End Sub
		
		Protected Overrides Function GetPrimaryKeyFields() As String()
		
			' Num_TipTre is both the key and the identity column. That is why the insert leaves it
			' out of its column list and reads it back afterwards.
			Return New String() {"Num_TipTre"}
				
		End Function	
		
		Protected Overrides Function GetIdentityField() As String
	
			Return "Num_TipTre"
	
		End Function
		
		''' <summary>
		''' Positions the cursor by rewinding and stepping forward Index times. For example, Index 3
		''' makes three MoveNext calls and lands on the fourth row. Index 0 or below stays on the
		''' first row. Index at or beyond RowCount steps RowCount - 1 times, to the last row.
		''' </summary>
		Public Sub Item(Index As Integer)
			
			If (Index >= Me.RowCount) Then
				Dim Count As Integer
				MyBase.Rewind()
				' With RowCount 0, every Index of 0 or more lands in this branch, and the loop 0
				' To -2 runs no times, so only the Rewind happens.
				For Count= 0 To Me.RowCount - 2
					MyBase.MoveNext()
				Next
			Else
				If (Index <= 0) Then
					MyBase.Rewind()
				Else
					Dim lc As Integer
					MyBase.Rewind()
					For lc = 0 To Index -1
						MyBase.MoveNext()
					Next
				End If
			End If
			
		End Sub

		
		<ComVisibleAttribute(false)>
	    Partial Class JoinClause
	    End Class
	    <ComVisibleAttribute(false)>
		Partial Public Class JoinsProxy
            Inherits ListJoinsParameter

			''' <summary>
			''' Wraps the stored JoinParameter in a new JoinClause on every read, so that clause's
			''' cached properties do not carry over between reads. An alias that is not present
			''' gives Nothing rather than an error.
			''' </summary>
			Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _TipoTreinamento.JoinClause
				Get
					
					If MyBase.Contains(JoinedAlias) Then
						Return (New _TipoTreinamento.JoinClause(MyBase.Item(JoinedAlias)))
					Else
						Return Nothing
					End If
					
				End Get
			End Property
		End Class
		Public ReadOnly Property Joins() As JoinsProxy
				Get
					' The proxy is created and handed to Query.SetJoins only on the first read.
					' Every later read works on the list the query already holds.
					If _joins is Nothing Then
					   _joins = new JoinsProxy()
					   MyBase.Query.SetJoins(_joins)
					End If				   
					Return _joins
				End Get
		End Property
		Private _joins as JoinsProxy = Nothing
		
		''' <summary>
		''' Compile-time names for .NET callers. The attribute hides this class from COM, while
		''' TipoTreinamentoColumnNames carries the same names for COM through ColumnNamesCOM.
		''' </summary>
		<ComVisibleAttribute(false)>
		Public Class ColumnNames
			Public Const Num_TipTre As String = "Num_TipTre"
			Public Const Descri_TipTre As String = "Descri_TipTre"
			Public Const Anexos_Tiptre As String = "Anexos_Tiptre"
			Public Const CodTreinaESocial_TipTre As String = "CodTreinaESocial_TipTre"
			Public Const TipoTreinaESocial_TipTre As String = "TipoTreinaESocial_TipTre"
		End Class	
		
		<ComVisibleAttribute(false)>
		Partial Public Class Parameters
		
			''' <summary>
			''' Each read calls CriaADODBAParameter again instead of caching a Parameter here. The
			''' VarChar columns pass their lengths, 255 and 20, and the fixed-size types pass 0.
			''' </summary>
			Public Shared ReadOnly Property Num_TipTre As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Num_TipTre", SqlDbType.Int, 0)
				End Get
			End Property
			Public Shared ReadOnly Property Descri_TipTre As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Descri_TipTre", SqlDbType.VarChar, 255)
				End Get
			End Property
			Public Shared ReadOnly Property Anexos_Tiptre As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Tiptre", SqlDbType.TinyInt, 0)
				End Get
			End Property
			Public Shared ReadOnly Property CodTreinaESocial_TipTre As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodTreinaESocial_TipTre", SqlDbType.VarChar, 20)
				End Get
			End Property
			Public Shared ReadOnly Property TipoTreinaESocial_TipTre As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoTreinaESocial_TipTre", SqlDbType.SmallInt, 0)
				End Get
			End Property
	
		End Class
		<ComClass()>
		Partial Public Class TipoTreinamentoColumnNames

			Public ReadOnly Property Num_TipTre() As String
				Get
					Return "Num_TipTre"
				End Get
			End Property					
			Public ReadOnly Property Descri_TipTre() As String
				Get
					Return "Descri_TipTre"
				End Get
			End Property					
			Public ReadOnly Property Anexos_Tiptre() As String
				Get
					Return "Anexos_Tiptre"
				End Get
			End Property					
			Public ReadOnly Property CodTreinaESocial_TipTre() As String
				Get
					Return "CodTreinaESocial_TipTre"
				End Get
			End Property					
			Public ReadOnly Property TipoTreinaESocial_TipTre() As String
				Get
					Return "TipoTreinaESocial_TipTre"
				End Get
			End Property					

		End Class

		Private Class MyFields
			Public Property Num_TipTre As Field
			Public Property Descri_TipTre As Field
			Public Property Anexos_Tiptre As Field
			Public Property CodTreinaESocial_TipTre As Field
			Public Property TipoTreinaESocial_TipTre As Field
		End Class

		''' <summary>
		''' Builds equality conditions on the owning entity's Query. Each TearOff property registers
		''' a new WhereParameter every time it is read, while the same-named WhereClause properties
		''' cache the first one. Reading Where.Num_TipTre twice therefore adds one condition, but
		''' reading TearOff.Num_TipTre twice adds two.
		''' </summary>
		<ComVisibleAttribute(false)>
		Public Class WhereClause
		
			Public Sub New(ByVal entity As BusinessEntity)
				_entity = entity
			End Sub
	
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
	
					Return _tearOff
				End Get
			End Property
			
			<ComVisibleAttribute(false)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property Num_TipTre() As WhereParameter
					Get
						' Every condition starts with the Equal operand. It is registered under
						' QuerySource, which ties it to this entity's table.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_TipTre, Parameters.Num_TipTre, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Descri_TipTre() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Descri_TipTre, Parameters.Descri_TipTre, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_Tiptre() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Tiptre, Parameters.Anexos_Tiptre, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodTreinaESocial_TipTre() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTreinaESocial_TipTre, Parameters.CodTreinaESocial_TipTre, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoTreinaESocial_TipTre() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTreinaESocial_TipTre, Parameters.TipoTreinaESocial_TipTre, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				

				Private _clause as WhereClause
			End Class
			
			Public ReadOnly Property Num_TipTre() As WhereParameter 
				Get
					If _Num_TipTre_W Is Nothing Then
						_Num_TipTre_W = TearOff.Num_TipTre
					End If
					Return _Num_TipTre_W
				End Get
			End Property

			Public ReadOnly Property Descri_TipTre() As WhereParameter 
				Get
					If _Descri_TipTre_W Is Nothing Then
						_Descri_TipTre_W = TearOff.Descri_TipTre
					End If
					Return _Descri_TipTre_W
				End Get
			End Property

			Public ReadOnly Property Anexos_Tiptre() As WhereParameter 
				Get
					If _Anexos_Tiptre_W Is Nothing Then
						_Anexos_Tiptre_W = TearOff.Anexos_Tiptre
					End If
					Return _Anexos_Tiptre_W
				End Get
			End Property

			Public ReadOnly Property CodTreinaESocial_TipTre() As WhereParameter 
				Get
					If _CodTreinaESocial_TipTre_W Is Nothing Then
						_CodTreinaESocial_TipTre_W = TearOff.CodTreinaESocial_TipTre
					End If
					Return _CodTreinaESocial_TipTre_W
				End Get
			End Property

			Public ReadOnly Property TipoTreinaESocial_TipTre() As WhereParameter 
				Get
					If _TipoTreinaESocial_TipTre_W Is Nothing Then
						_TipoTreinaESocial_TipTre_W = TearOff.TipoTreinaESocial_TipTre
					End If
					Return _TipoTreinaESocial_TipTre_W
				End Get
			End Property

			Private _Num_TipTre_W As WhereParameter = Nothing
			Private _Descri_TipTre_W As WhereParameter = Nothing
			Private _Anexos_Tiptre_W As WhereParameter = Nothing
			Private _CodTreinaESocial_TipTre_W As WhereParameter = Nothing
			Private _TipoTreinaESocial_TipTre_W As WhereParameter = Nothing

			''' <summary>
			''' Both steps are needed. Clearing the caches alone would leave the old conditions in
			''' the query, and flushing alone would leave the cached properties returning parameters
			''' that are no longer registered.
			''' </summary>
			Public Sub WhereClauseReset()

			_Num_TipTre_W = Nothing
			_Descri_TipTre_W = Nothing
			_Anexos_Tiptre_W = Nothing
			_CodTreinaESocial_TipTre_W = Nothing
			_TipoTreinaESocial_TipTre_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class

		''' <summary>
		''' Mirrors WhereClause for aggregate parameters. A TearOff read adds a new
		''' AggregateParameter to the Query on every read, while the cached properties add one per
		''' column until AggregateClauseReset clears them and flushes the query's aggregate list.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class AggregateClause
		
			Public Sub New(ByVal entity As BusinessEntity)
				_entity = entity
			End Sub
	
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			<ComVisibleAttribute(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
			
				Public ReadOnly Property Num_TipTre() As AggregateParameter
					Get
						' Unlike the where conditions, aggregates are added without the table
						' name.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_TipTre, Parameters.Num_TipTre)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Descri_TipTre() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descri_TipTre, Parameters.Descri_TipTre)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_Tiptre() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Tiptre, Parameters.Anexos_Tiptre)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodTreinaESocial_TipTre() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTreinaESocial_TipTre, Parameters.CodTreinaESocial_TipTre)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoTreinaESocial_TipTre() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoTreinaESocial_TipTre, Parameters.TipoTreinaESocial_TipTre)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

								
				Private _clause as AggregateClause
			End Class
			
			Public ReadOnly Property Num_TipTre() As AggregateParameter 
				Get
					If _Num_TipTre_W Is Nothing Then
						_Num_TipTre_W = TearOff.Num_TipTre
					End If
					Return _Num_TipTre_W
				End Get
			End Property

			Public ReadOnly Property Descri_TipTre() As AggregateParameter 
				Get
					If _Descri_TipTre_W Is Nothing Then
						_Descri_TipTre_W = TearOff.Descri_TipTre
					End If
					Return _Descri_TipTre_W
				End Get
			End Property

			Public ReadOnly Property Anexos_Tiptre() As AggregateParameter 
				Get
					If _Anexos_Tiptre_W Is Nothing Then
						_Anexos_Tiptre_W = TearOff.Anexos_Tiptre
					End If
					Return _Anexos_Tiptre_W
				End Get
			End Property

			Public ReadOnly Property CodTreinaESocial_TipTre() As AggregateParameter 
				Get
					If _CodTreinaESocial_TipTre_W Is Nothing Then
						_CodTreinaESocial_TipTre_W = TearOff.CodTreinaESocial_TipTre
					End If
					Return _CodTreinaESocial_TipTre_W
				End Get
			End Property

			Public ReadOnly Property TipoTreinaESocial_TipTre() As AggregateParameter 
				Get
					If _TipoTreinaESocial_TipTre_W Is Nothing Then
						_TipoTreinaESocial_TipTre_W = TearOff.TipoTreinaESocial_TipTre
					End If
					Return _TipoTreinaESocial_TipTre_W
				End Get
			End Property

			
			Private _Num_TipTre_W As AggregateParameter = Nothing
			Private _Descri_TipTre_W As AggregateParameter = Nothing
			Private _Anexos_Tiptre_W As AggregateParameter = Nothing
			Private _CodTreinaESocial_TipTre_W As AggregateParameter = Nothing
			Private _TipoTreinaESocial_TipTre_W As AggregateParameter = Nothing

	
			Public Sub AggregateClauseReset()

			_Num_TipTre_W = Nothing
			_Descri_TipTre_W = Nothing
			_Anexos_Tiptre_W = Nothing
			_CodTreinaESocial_TipTre_W = Nothing
			_TipoTreinaESocial_TipTre_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class
		
		Partial Public Class JoinClause
			

		    ''' <summary>
		    ''' Every operation of this clause acts on the JoinParameter given here, which
		    ''' JoinsProxy.Item takes from the joins list.
		    ''' </summary>
		    Public Sub New(ByVal JParameter As JoinParameter)
		    	Me._joinparameter = JParameter
		    End Sub
		    
		    Public Sub AddResultColumn(ByVal ColumnName As String)
		        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		    End Sub
		    
		    Public Sub ClearResultColumn()
		        Me._joinparameter.ClearResultColumnFromJoinedTable()
		    End Sub		

		    ''' <summary>
		    ''' Clears the stored conditions and sets the cached properties of this clause back
		    ''' to Nothing, so they register new conditions on their next read.
		    ''' </summary>
		    Protected Sub ClearJoinConditions()
		        Me._joinparameter.JoinConditions.Clear()
		        Me._Num_TipTre_J = Nothing
		        Me._Descri_TipTre_J = Nothing
		        Me._Anexos_Tiptre_J = Nothing
		        Me._CodTreinaESocial_TipTre_J = Nothing
		        Me._TipoTreinaESocial_TipTre_J = Nothing
		    End Sub
		    
		    
		    
		    ''' <summary>
		    ''' The left-hand text is the bare column name when FromJoinClause is Nothing, otherwise
		    ''' "[alias].[column]". With alias T2 and Parameters.Num_TipTre it becomes
		    ''' "[T2].[Num_TipTre]". If a condition is already stored under that text, it is
		    ''' returned unchanged and the Operand argument is ignored.
		    ''' </summary>
		    Public Function AddJoinCondition(ByVal FromJoinClause As _TipoTreinamento.JoinClause, _
		    						  ByVal ColumnParameter As UAUADODB.Parameter, _
		    						  Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		    	Dim ColumnName as String
		    	Dim FromTableAndColumnName as String

		        If FromJoinClause Is Nothing Then
		        	ColumnName = ColumnParameter.Name.Replace("@","")
		        	FromTableAndColumnName = ColumnName
		        Else
		        	ColumnName = ColumnParameter.Name.Replace("@","")
		        	FromTableAndColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnName & "]"		        		
		        End If
		        
		        ' The bare-name case looks up the same text the TearOff properties use, such as
		        ' "Num_TipTre". It can therefore return a condition one of those properties
		        ' created, and the reverse also holds.
		        If Me._joinparameter.JoinConditions.ContainsKey(FromTableAndColumnName) Then
		        	return Me._joinparameter.JoinConditions(FromTableAndColumnName)
		        Else
		        	' Unlike the TearOff conditions, this one passes Nothing as the last argument
		        	' instead of the "TipoTreinamento" table name.
		        	Dim newJoinCondition as New JoinCondition(FromTableAndColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
		   			Me._joinparameter.AddJoinCondition(newJoinCondition)
		   			return newJoinCondition	        	
		        End If	
		    End Function
		    
		 		    
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					' Created once per JoinClause, over the same JoinParameter.
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property
				
			<ComVisibleAttribute(False)>
			Public Class TearOffJoinParameter
	
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property Num_TipTre() As JoinCondition
				Get
						' Looks up the bare column name first, so repeated reads return one
						' condition instead of adding duplicates. This holds even through
						' different JoinClause wrappers of the same join.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_TipTre) Then
							Return Me._clause.JoinConditions(ColumnNames.Num_TipTre)
						Else
							Dim JCondt as New JoinCondition(ColumnNames.Num_TipTre, Parameters.Num_TipTre, "", WhereParameter.Operand.Equal, False, Nothing, "TipoTreinamento")
							Me._clause.AddJoinCondition(JCondt)
		
							Return JCondt
						End If
					End Get
				End Property				
				Public ReadOnly Property Descri_TipTre() As JoinCondition
				Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descri_TipTre) Then
							Return Me._clause.JoinConditions(ColumnNames.Descri_TipTre)
						Else
							Dim JCondt as New JoinCondition(ColumnNames.Descri_TipTre, Parameters.Descri_TipTre, "", WhereParameter.Operand.Equal, False, Nothing, "TipoTreinamento")
							Me._clause.AddJoinCondition(JCondt)
		
							Return JCondt
						End If
					End Get
				End Property				
				Public ReadOnly Property Anexos_Tiptre() As JoinCondition
				Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Tiptre) Then
							Return Me._clause.JoinConditions(ColumnNames.Anexos_Tiptre)
						Else
							Dim JCondt as New JoinCondition(ColumnNames.Anexos_Tiptre, Parameters.Anexos_Tiptre, "", WhereParameter.Operand.Equal, False, Nothing, "TipoTreinamento")
							Me._clause.AddJoinCondition(JCondt)
		
							Return JCondt
						End If
					End Get
				End Property				
				Public ReadOnly Property CodTreinaESocial_TipTre() As JoinCondition
				Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTreinaESocial_TipTre) Then
							Return Me._clause.JoinConditions(ColumnNames.CodTreinaESocial_TipTre)
						Else
							Dim JCondt as New JoinCondition(ColumnNames.CodTreinaESocial_TipTre, Parameters.CodTreinaESocial_TipTre, "", WhereParameter.Operand.Equal, False, Nothing, "TipoTreinamento")
							Me._clause.AddJoinCondition(JCondt)
		
							Return JCondt
						End If
					End Get
				End Property				
				Public ReadOnly Property TipoTreinaESocial_TipTre() As JoinCondition
				Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoTreinaESocial_TipTre) Then
							Return Me._clause.JoinConditions(ColumnNames.TipoTreinaESocial_TipTre)
						Else
							Dim JCondt as New JoinCondition(ColumnNames.TipoTreinaESocial_TipTre, Parameters.TipoTreinaESocial_TipTre, "", WhereParameter.Operand.Equal, False, Nothing, "TipoTreinamento")
							Me._clause.AddJoinCondition(JCondt)
		
							Return JCondt
						End If
					End Get
				End Property				
				Private _clause as JoinParameter
			End Class
			
			
			Public ReadOnly Property [Num_TipTre]() As JoinCondition
				Get
					' Caches on top of the lookup. ClearJoinConditions sets these fields back to
					' Nothing along with the stored conditions.
					If _Num_TipTre_J Is Nothing Then
						_Num_TipTre_J = TearOff.Num_TipTre
					End If
					Return _Num_TipTre_J
				End Get
			End Property
			Public ReadOnly Property [Descri_TipTre]() As JoinCondition
				Get
					If _Descri_TipTre_J Is Nothing Then
						_Descri_TipTre_J = TearOff.Descri_TipTre
					End If
					Return _Descri_TipTre_J
				End Get
			End Property
			Public ReadOnly Property [Anexos_Tiptre]() As JoinCondition
				Get
					If _Anexos_Tiptre_J Is Nothing Then
						_Anexos_Tiptre_J = TearOff.Anexos_Tiptre
					End If
					Return _Anexos_Tiptre_J
				End Get
			End Property
			Public ReadOnly Property [CodTreinaESocial_TipTre]() As JoinCondition
				Get
					If _CodTreinaESocial_TipTre_J Is Nothing Then
						_CodTreinaESocial_TipTre_J = TearOff.CodTreinaESocial_TipTre
					End If
					Return _CodTreinaESocial_TipTre_J
				End Get
			End Property
			Public ReadOnly Property [TipoTreinaESocial_TipTre]() As JoinCondition
				Get
					If _TipoTreinaESocial_TipTre_J Is Nothing Then
						_TipoTreinaESocial_TipTre_J = TearOff.TipoTreinaESocial_TipTre
					End If
					Return _TipoTreinaESocial_TipTre_J
				End Get
			End Property
			
			Private _Num_TipTre_J As JoinCondition = Nothing
			Private _Descri_TipTre_J As JoinCondition = Nothing
			Private _Anexos_Tiptre_J As JoinCondition = Nothing
			Private _CodTreinaESocial_TipTre_J As JoinCondition = Nothing
			Private _TipoTreinaESocial_TipTre_J As JoinCondition = Nothing
			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter
		End Class

	
''' <summary>
''' Runs before AddNew, Insert and Alter. Throw without an argument rethrows the exception with its
''' original stack trace.
''' </summary>
Private Sub ValidaDados(objTipoTreinamentoInfo As TipoTreinamentoInfo)
   Try
      Call ValidaDadosNotNull(objTipoTreinamentoInfo)

   Catch e As Exception

   Throw

   End Try
End Sub
''' <summary>
''' Called by both Delete overloads before anything is removed.
''' </summary>
Private Sub ValidaDELETE(Num_TipTre As Integer)
End Sub
Private Sub ValidaDadosNotNull(objTipoTreinamentoInfo As TipoTreinamentoInfo)
' Would collect messages for required columns that are null. All four data columns are nullable
' and the key is the identity, so no column is checked. An ExceptionValoresInvalidos with the
' collected text is raised only when strErrosNotNull holds text.
Dim strErrosNotNull as String = ""
try
'Descri_TipTre Nullable property, don't need validation.
'Anexos_Tiptre Nullable property, don't need validation.
'CodTreinaESocial_TipTre Nullable property, don't need validation.
'TipoTreinaESocial_TipTre Nullable property, don't need validation.
   If Not (strErrosNotNull = "") Then
      Throw New ExceptionValoresInvalidos("", strErrosNotNull)
   End If
Catch e As Exception

Throw

End Try
End Sub
 ''' <summary>
 ''' Works as an in-memory upsert. When rows are loaded and one has the same key, the cursor stays
 ''' on that row and its columns are overwritten; otherwise a new row is added. For example, with
 ''' key 7 loaded, AddNew of an info with Num_TipTre 7 changes that row instead of adding a second
 ''' one.
 ''' </summary>
 Public Overloads Sub AddNew(objTipoTreinamentoInfo As TipoTreinamentoInfo)

 Try
Call ValidaDados(objTipoTreinamentoInfo)
 ' FindByPrimaryKey is tried only when rows are loaded. An empty set always gets a new row.
 If Me.RowCount <> 0 Then 
  
   Me.FindByPrimaryKey(objTipoTreinamentoInfo)

   If Me.DefaultView.EOF Then
      MyBase.AddNew()
   End If
Else
   MyBase.AddNew()
End If
      ' Nulls are carried over as nulls rather than as default values. Num_TipTre is never copied,
      ' so a newly added row's key is not set by this method.
      If objTipoTreinamentoInfo.IsColumnNull(objTipoTreinamentoInfo.ColumnNames.Descri_TipTre) Then
         Me.SetColumnNull(objTipoTreinamentoInfo.ColumnNames.Descri_TipTre)
      else
      Me.Descri_TipTre = objTipoTreinamentoInfo.Descri_TipTre
End If
If objTipoTreinamentoInfo.IsColumnNull(objTipoTreinamentoInfo.ColumnNames.Anexos_Tiptre) Then
         Me.SetColumnNull(objTipoTreinamentoInfo.ColumnNames.Anexos_Tiptre)
      else
      Me.Anexos_Tiptre = objTipoTreinamentoInfo.Anexos_Tiptre
End If
If objTipoTreinamentoInfo.IsColumnNull(objTipoTreinamentoInfo.ColumnNames.CodTreinaESocial_TipTre) Then
         Me.SetColumnNull(objTipoTreinamentoInfo.ColumnNames.CodTreinaESocial_TipTre)
      else
      Me.CodTreinaESocial_TipTre = objTipoTreinamentoInfo.CodTreinaESocial_TipTre
End If
If objTipoTreinamentoInfo.IsColumnNull(objTipoTreinamentoInfo.ColumnNames.TipoTreinaESocial_TipTre) Then
         Me.SetColumnNull(objTipoTreinamentoInfo.ColumnNames.TipoTreinaESocial_TipTre)
      else
      Me.TipoTreinaESocial_TipTre = objTipoTreinamentoInfo.TipoTreinaESocial_TipTre
End If
 Catch e As Exception

 Throw

 End Try
 End Sub	

 ''' <summary>
 ''' Returns Num_TipTre as read from the info object after MyBase.Insert, so the caller gets
 ''' whatever key that call leaves there.
 ''' </summary>
 Public Function Insert(objTipoTreinamentoInfo As TipoTreinamentoInfo) As Integer

 Try
Call ValidaDados(objTipoTreinamentoInfo)
      MyBase.Insert(objTipoTreinamentoInfo)
	Return( objTipoTreinamentoInfo.Num_TipTre)
 Catch e As Exception

 Throw

 End Try
 End Function 	

 Public Sub Alter(objTipoTreinamentoInfo As TipoTreinamentoInfo)

 Try
Call ValidaDados(objTipoTreinamentoInfo)
    MyBase.Alter(objTipoTreinamentoInfo)
 Catch e As Exception

 Throw

 End Try
 End Sub 	

 Public Sub Delete(Num_TipTre As Integer)

 Try
Call ValidaDELETE(Num_TipTre)
	' Wraps the key in an info object with only Num_TipTre set and delegates to the other
	' overload. Both paths therefore run the same check and the same local cleanup.
	Dim objTipoTreinamentoInfo As TipoTreinamentoInfo = New TipoTreinamentoInfo()
	objTipoTreinamentoInfo.Num_TipTre = Num_TipTre

    Call Delete(objTipoTreinamentoInfo)
 Catch e As Exception

 Throw

 End Try
 End Sub 	

Public Sub Delete(objTipoTreinamentoInfo As TipoTreinamentoInfo)
  	Dim Treinamentoentity as New TipoTreinamento
	
 Try
Call ValidaDELETE(objTipoTreinamentoInfo.Num_TipTre)
       ' The database delete runs first. If it throws, the loaded rows are left as they were.
       MyBase.Delete(objTipoTreinamentoInfo)
	' When rows are loaded, the matching row is also removed from the local set. The position and
	' filter are saved, the row is found by key, deleted and accepted for the current row only,
	' and then the position and filter are restored. A key not among the loaded rows leaves the
	' set unchanged.
	If Me.RowCount <> 0 Then 
		MyBase.ArmazenarPosicaoEFiltro()
		Dim TipoTreinamentoInfo As New TipoTreinamentoInfo()		
		TipoTreinamentoInfo.Num_TipTre = objTipoTreinamentoInfo.Num_TipTre
		MyBase.FindByPrimaryKey(TipoTreinamentoInfo)

		If Not Me.DefaultView.EOF Then
		        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
			Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
        	End If
		MyBase.RestaurarPosicaoFiltro()
	End If
 Catch e As Exception
 Throw
 End Try
 End Sub
 
 ''' <summary>
 ''' With no current row (EOF or BOF), a blank object is returned. A null column leaves the
 ''' matching field of the result unset instead of copying a value.
 ''' </summary>
 Public Function GetInfoData() As TipoTreinamentoInfo
	Dim objResultInfo as New TipoTreinamentoInfo()
	If MyClass.DefaultView.EOF OrElse MyClass.DefaultView.BOF Then
		Return objResultInfo
	End If

	' The key is copied without a null check, unlike the four columns below.
	objResultInfo.Num_TipTre = Me.Num_TipTre
    If Not MyClass.IsColumnNull("Descri_TipTre") Then
    	objResultInfo.Descri_TipTre = Me.Descri_TipTre
End If 
    If Not MyClass.IsColumnNull("Anexos_Tiptre") Then
    	objResultInfo.Anexos_Tiptre = Me.Anexos_Tiptre
End If 
    If Not MyClass.IsColumnNull("CodTreinaESocial_TipTre") Then
    	objResultInfo.CodTreinaESocial_TipTre = Me.CodTreinaESocial_TipTre
End If 
    If Not MyClass.IsColumnNull("TipoTreinaESocial_TipTre") Then
    	objResultInfo.TipoTreinaESocial_TipTre = Me.TipoTreinaESocial_TipTre
End If 
	Return objResultInfo	
 End Function
End Class
