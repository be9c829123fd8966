' Maps rows of the DadosBancarioParcProc table, keyed by the identity column Id_dbp, onto a
' SqlClientEntity. Loaded rows are read and written through typed properties and through s_ string
' properties that turn empty text into NULL. Where, Aggregate and Joins are built lazily and add
' their parameters to the shared Query object. The base class calls GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand to build ADO text commands, and all three rely on the
' parameter order set by CreateParameters. The Info-based AddNew, Insert, Alter and Delete first
' run ValidaDados, which rejects an info whose Obra_dbp is Nothing.
Option Strict Off
Option Explicit On
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Must be inherited. Every SQL statement built here, and every where parameter it registers, names
''' its table through QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _DadosBancarioParcProc
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource is set before anything else runs, because LoadAll, LoadByPrimaryKey, the
		''' command builders and the where registration all read it to name the table.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "DadosBancarioParcProc"
		End Sub

		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Passes no parameters (Nothing) and reads every row of QuerySource as plain text SQL. The
		''' return value is whatever LoadFromSql reports.
		''' </summary>
		Public Function LoadAll() As Boolean

			Dim parameters As ListDictionary = Nothing
			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

			''' <summary>
			''' Builds a parameter declaration block followed by a SELECT filtered on the primary
			''' key, then loads it through LoadFromSql with the Id_dbp value bound.
			''' </summary>
			Public Overridable Function LoadByPrimaryKey(ByVal Id_dbp As Int64) As Boolean

				Dim parameters As ListDictionary = New ListDictionary()
				Dim wherePrimaryKey As String = ""


				parameters.Add(_DadosBancarioParcProc.Parameters.Id_dbp, Id_dbp)



		' CriaDeclaracaoParametros turns the dictionary into a declaration prefix, so the SELECT
		' is appended after the declarations rather than before them. At this point
		' wherePrimaryKey is still empty, so the text ends in "WHERE ".
		Dim strParametres as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		strParametres &= "SELECT * FROM [" & Me.QuerySource &"] WHERE "& wherePrimaryKey

		' The key condition comes from the base class, which builds it from GetPrimaryKeyFields,
		' so here it covers Id_dbp only.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		' The key condition is appended here, after the "WHERE " that the earlier line ends with.
		' The SQL therefore reads declarations, then SELECT * FROM [DadosBancarioParcProc] WHERE,
		' then the Id_dbp condition.
		Return MyBase.LoadFromSql(strParametres & wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

		''' <summary>
		''' Compile-time column-name constants for .NET callers. Hidden from COM, which uses
		''' DadosBancarioParcProcColumnNames instead.
		''' </summary>
		<ComVisible(False)> _
		Public Class ColumnNames
			
			Public Const Id_dbp As String = "Id_dbp"
			Public Const Empresa_dbp As String = "Empresa_dbp"
			Public Const Obra_dbp As String = "Obra_dbp"
			Public Const NumProc_dbp As String = "NumProc_dbp"
			Public Const NumParcProc_dbp As String = "NumParcProc_dbp"
			Public Const CodPessoa_dbp As String = "CodPessoa_dbp"
			Public Const Banco_dbp As String = "Banco_dbp"
			Public Const Agencia_dbp As String = "Agencia_dbp"
			Public Const Conta_dbp As String = "Conta_dbp"

End Class

	''' <summary>
	''' COM-exposed mirror of ColumnNames: each read-only property returns the same literal as the
	''' matching constant, so the two lists must be kept in step when a column changes.
	''' </summary>
	<ComClass()> Public Class DadosBancarioParcProcColumnNames
		
				Public ReadOnly Property Id_dbp() As string
					Get
						Return "Id_dbp"
					End Get
				End Property
				Public ReadOnly Property Empresa_dbp() As string
					Get
						Return "Empresa_dbp"
					End Get
				End Property
				Public ReadOnly Property Obra_dbp() As string
					Get
						Return "Obra_dbp"
					End Get
				End Property
				Public ReadOnly Property NumProc_dbp() As string
					Get
						Return "NumProc_dbp"
					End Get
				End Property
				Public ReadOnly Property NumParcProc_dbp() As string
					Get
						Return "NumParcProc_dbp"
					End Get
				End Property
				Public ReadOnly Property CodPessoa_dbp() As string
					Get
						Return "CodPessoa_dbp"
					End Get
				End Property
				Public ReadOnly Property Banco_dbp() As string
					Get
						Return "Banco_dbp"
					End Get
				End Property
				Public ReadOnly Property Agencia_dbp() As string
					Get
						Return "Agencia_dbp"
					End Get
				End Property
				Public ReadOnly Property Conta_dbp() As string
					Get
						Return "Conta_dbp"
					End Get
				End Property

	End Class	

	''' <summary>
	''' Hands COM callers one DadosBancarioParcProcColumnNames object per entity. It is created on
	''' the first call and reused after that.
	''' </summary>
	Public Function ColumnNamesCOM() As DadosBancarioParcProcColumnNames
		' A Static local in an instance method keeps its value per instance, so each entity gets
		' its own cached object, created the first time the method runs.
		Static m_columnNamesCOM As DadosBancarioParcProcColumnNames
		If(m_columnNamesCOM Is Nothing) Then
			 m_columnNamesCOM = new DadosBancarioParcProcColumnNames
		End If
		Return m_columnNamesCOM
	End Function

		''' <summary>
		''' Factories for the ADO parameters of the nine columns. Each property read calls
		''' CriaADODBAParameter again rather than returning a stored object, so every command and
		''' where clause works with the result of a fresh call.
		''' </summary>
		<ComVisible(False)> _
		Public Class Parameters
			
		''' <summary>
		''' The SqlDbType of each parameter matches the .NET type of its typed property below:
		''' BigInt to Int64, SmallInt to Int16, Int to Int32, VarChar to String. Keep the two in
		''' line when a column type changes.
		''' </summary>
		Public Shared ReadOnly Property Id_dbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Id_dbp", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_dbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Empresa_dbp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_dbp As Parameter
			Get
				' VarChar parameters carry a size: 5 here, 10 for Agencia_dbp and 20 for
				' Conta_dbp. Fixed-width numeric types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter( "@Obra_dbp", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_dbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@NumProc_dbp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcProc_dbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@NumParcProc_dbp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPessoa_dbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@CodPessoa_dbp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_dbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Banco_dbp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Agencia_dbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Agencia_dbp", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_dbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Conta_dbp", SqlDbType.VarChar, 20)
			End Get
		End Property


	End Class

		''' <summary>
		''' One Field slot per column. Each typed property passes its slot, together with the column
		''' name, to GetField before reading or writing the current row.
		''' </summary>
		Private fields As MyFields = New MyFields()
	Private Class MyFields
			Public Property Id_dbp As Field
			Public Property Empresa_dbp As Field
			Public Property Obra_dbp As Field
			Public Property NumProc_dbp As Field
			Public Property NumParcProc_dbp As Field
			Public Property CodPessoa_dbp As Field
			Public Property Banco_dbp As Field
			Public Property Agencia_dbp As Field
			Public Property Conta_dbp As Field

	End Class

		''' <summary>
		''' Typed accessors for the current row. Each pairs a Get/Set helper of the base class with
		''' the column's .NET type, for example GetLong/SetLong for the Int64 key. They act on
		''' whichever row the cursor is on.
		''' </summary>
		Public Overridable Property Id_dbp As Int64
			Get 
				Return MyBase.GetLong(MyBase.GetField(Me.fields.Id_dbp, "Id_dbp"))
			End Get
			Set
				MyBase.SetLong(MyBase.GetField(Me.fields.Id_dbp, "Id_dbp"), value)
			End Set
		End Property

		Public Overridable Property Empresa_dbp As Int16
			Get 
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_dbp, "Empresa_dbp"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_dbp, "Empresa_dbp"), value)
			End Set
		End Property

		Public Overridable Property Obra_dbp As String
			Get 
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_dbp, "Obra_dbp"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Obra_dbp, "Obra_dbp"), value)
			End Set
		End Property

		Public Overridable Property NumProc_dbp As Int32
			Get 
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_dbp, "NumProc_dbp"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_dbp, "NumProc_dbp"), value)
			End Set
		End Property

		Public Overridable Property NumParcProc_dbp As Int16
			Get 
				Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParcProc_dbp, "NumParcProc_dbp"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.NumParcProc_dbp, "NumParcProc_dbp"), value)
			End Set
		End Property

		Public Overridable Property CodPessoa_dbp As Int32
			Get 
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPessoa_dbp, "CodPessoa_dbp"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(Me.fields.CodPessoa_dbp, "CodPessoa_dbp"), value)
			End Set
		End Property

		Public Overridable Property Banco_dbp As Int16
			Get 
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_dbp, "Banco_dbp"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.Banco_dbp, "Banco_dbp"), value)
			End Set
		End Property

		Public Overridable Property Agencia_dbp As String
			Get 
				Return MyBase.GetString(MyBase.GetField(Me.fields.Agencia_dbp, "Agencia_dbp"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Agencia_dbp, "Agencia_dbp"), value)
			End Set
		End Property

		Public Overridable Property Conta_dbp As String
			Get 
				Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_dbp, "Conta_dbp"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Conta_dbp, "Conta_dbp"), value)
			End Set
		End Property


		''' <summary>
		''' String view of Id_dbp. Reading a NULL column gives String.Empty; otherwise the value is
		''' converted by GetLongAsString.
		''' </summary>
		Public Overridable Property s_Id_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.Id_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetLongAsString( _
					MyBase.GetField(Me.fields.Id_dbp, "Id_dbp"))
				End If
			End Get
			Set		
				' Writing String.Empty stores NULL instead of a value. For example, s_Id_dbp = ""
				' marks the column null, while s_Id_dbp = "42" goes through SetLongAsString and
				' then the typed Id_dbp setter.
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.Id_dbp)			
				Else
			   		Me.Id_dbp = MyBase.SetLongAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Empresa_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.Empresa_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetShortAsString( _
					MyBase.GetField(Me.fields.Empresa_dbp, "Empresa_dbp"))
				End If
			End Get
			Set		
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.Empresa_dbp)			
				Else
			   		Me.Empresa_dbp = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' For string columns the same rule applies: an empty string can never be stored as such
		''' through this property, because it becomes NULL.
		''' </summary>
		Public Overridable Property s_Obra_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.Obra_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetStringAsString( _
					MyBase.GetField(Me.fields.Obra_dbp, "Obra_dbp"))
				End If
			End Get
			Set		
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.Obra_dbp)			
				Else
			   		Me.Obra_dbp = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumProc_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.NumProc_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetIntegerAsString( _
					MyBase.GetField(Me.fields.NumProc_dbp, "NumProc_dbp"))
				End If
			End Get
			Set		
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.NumProc_dbp)			
				Else
			   		Me.NumProc_dbp = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumParcProc_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.NumParcProc_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetShortAsString( _
					MyBase.GetField(Me.fields.NumParcProc_dbp, "NumParcProc_dbp"))
				End If
			End Get
			Set		
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.NumParcProc_dbp)			
				Else
			   		Me.NumParcProc_dbp = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodPessoa_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.CodPessoa_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetIntegerAsString( _
					MyBase.GetField(Me.fields.CodPessoa_dbp, "CodPessoa_dbp"))
				End If
			End Get
			Set		
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.CodPessoa_dbp)			
				Else
			   		Me.CodPessoa_dbp = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Banco_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.Banco_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetShortAsString( _
					MyBase.GetField(Me.fields.Banco_dbp, "Banco_dbp"))
				End If
			End Get
			Set		
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.Banco_dbp)			
				Else
			   		Me.Banco_dbp = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Agencia_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.Agencia_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetStringAsString( _
					MyBase.GetField(Me.fields.Agencia_dbp, "Agencia_dbp"))
				End If
			End Get
			Set		
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.Agencia_dbp)			
				Else
			   		Me.Agencia_dbp = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Conta_dbp() As String
			Get
				If MyBase.IsColumnNull(_DadosBancarioParcProc.ColumnNames.Conta_dbp) Then
					Return String.Empty
				Else 
					Return MyBase.GetStringAsString( _
					MyBase.GetField(Me.fields.Conta_dbp, "Conta_dbp"))
				End If
			End Get
			Set		
				If	value = String.Empty Then
					MyBase.SetColumnNull( _DadosBancarioParcProc.ColumnNames.Conta_dbp)			
				Else
			   		Me.Conta_dbp = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

#Region "WhereClause"

	''' <summary>
	''' Builds equality filters for the entity's Query, one per column. Values and operands are set
	''' on the returned WhereParameter objects.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Creates the tear-off once per WhereClause. The tear-off itself does no caching.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

				''' <summary>
				''' Each read creates a new equality WhereParameter and registers it with the Query
				''' under QuerySource. Reading a tear-off property twice therefore adds two
				''' conditions.
				''' </summary>
				Public ReadOnly Property Id_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("Id_dbp", _DadosBancarioParcProc.Parameters.Id_dbp, WhereParameter.Operand.Equal)
						' Registration happens on read, before the caller sets a value, so the
						' condition is already part of the query once the property has been
						' touched.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("Empresa_dbp", _DadosBancarioParcProc.Parameters.Empresa_dbp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("Obra_dbp", _DadosBancarioParcProc.Parameters.Obra_dbp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProc_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("NumProc_dbp", _DadosBancarioParcProc.Parameters.NumProc_dbp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcProc_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("NumParcProc_dbp", _DadosBancarioParcProc.Parameters.NumParcProc_dbp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPessoa_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("CodPessoa_dbp", _DadosBancarioParcProc.Parameters.CodPessoa_dbp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Banco_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("Banco_dbp", _DadosBancarioParcProc.Parameters.Banco_dbp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Agencia_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("Agencia_dbp", _DadosBancarioParcProc.Parameters.Agencia_dbp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Conta_dbp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("Conta_dbp", _DadosBancarioParcProc.Parameters.Conta_dbp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

			Private _clause As WhereClause
		End Class

				''' <summary>
				''' Cached front for the tear-off. The first read registers one condition and later
				''' reads return that same object, so repeated Where.Id_dbp access adds only one
				''' condition until WhereClauseReset.
				''' </summary>
				Public ReadOnly Property Id_dbp() As WhereParameter
					Get
						If _Id_dbp_W Is Nothing Then
							_Id_dbp_W = TearOff.Id_dbp
						End If
						Return _Id_dbp_W
					End Get
				End Property

				Public ReadOnly Property Empresa_dbp() As WhereParameter
					Get
						If _Empresa_dbp_W Is Nothing Then
							_Empresa_dbp_W = TearOff.Empresa_dbp
						End If
						Return _Empresa_dbp_W
					End Get
				End Property

				Public ReadOnly Property Obra_dbp() As WhereParameter
					Get
						If _Obra_dbp_W Is Nothing Then
							_Obra_dbp_W = TearOff.Obra_dbp
						End If
						Return _Obra_dbp_W
					End Get
				End Property

				Public ReadOnly Property NumProc_dbp() As WhereParameter
					Get
						If _NumProc_dbp_W Is Nothing Then
							_NumProc_dbp_W = TearOff.NumProc_dbp
						End If
						Return _NumProc_dbp_W
					End Get
				End Property

				Public ReadOnly Property NumParcProc_dbp() As WhereParameter
					Get
						If _NumParcProc_dbp_W Is Nothing Then
							_NumParcProc_dbp_W = TearOff.NumParcProc_dbp
						End If
						Return _NumParcProc_dbp_W
					End Get
				End Property

				Public ReadOnly Property CodPessoa_dbp() As WhereParameter
					Get
						If _CodPessoa_dbp_W Is Nothing Then
							_CodPessoa_dbp_W = TearOff.CodPessoa_dbp
						End If
						Return _CodPessoa_dbp_W
					End Get
				End Property

				Public ReadOnly Property Banco_dbp() As WhereParameter
					Get
						If _Banco_dbp_W Is Nothing Then
							_Banco_dbp_W = TearOff.Banco_dbp
						End If
						Return _Banco_dbp_W
					End Get
				End Property

				Public ReadOnly Property Agencia_dbp() As WhereParameter
					Get
						If _Agencia_dbp_W Is Nothing Then
							_Agencia_dbp_W = TearOff.Agencia_dbp
						End If
						Return _Agencia_dbp_W
					End Get
				End Property

				Public ReadOnly Property Conta_dbp() As WhereParameter
					Get
						If _Conta_dbp_W Is Nothing Then
							_Conta_dbp_W = TearOff.Conta_dbp
						End If
						Return _Conta_dbp_W
					End Get
				End Property

			Private _Id_dbp_W As WhereParameter = Nothing
			Private _Empresa_dbp_W As WhereParameter = Nothing
			Private _Obra_dbp_W As WhereParameter = Nothing
			Private _NumProc_dbp_W As WhereParameter = Nothing
			Private _NumParcProc_dbp_W As WhereParameter = Nothing
			Private _CodPessoa_dbp_W As WhereParameter = Nothing
			Private _Banco_dbp_W As WhereParameter = Nothing
			Private _Agencia_dbp_W As WhereParameter = Nothing
			Private _Conta_dbp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached where parameter and flushes the Query's where list. The next read of
		''' a property then registers a fresh condition instead of returning a flushed one.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_dbp_W = Nothing
			_Empresa_dbp_W = Nothing
			_Obra_dbp_W = Nothing
			_NumProc_dbp_W = Nothing
			_NumParcProc_dbp_W = Nothing
			_CodPessoa_dbp_W = Nothing
			_Banco_dbp_W = Nothing
			_Agencia_dbp_W = Nothing
			_Conta_dbp_W = Nothing
			' Clearing only the caches would leave the old conditions in the Query, and clearing
			' only the Query would leave properties returning parameters that are no longer
			' registered. So both are cleared.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

#End Region

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Creates the WhereClause once per entity, so its cached parameters persist across calls until
	''' reset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
		End If
		Return _whereClause
		End Get
	End Property

#Region "AggregateClause"

	''' <summary>
	''' Same pattern as WhereClause, but for aggregate parameters. These are added to the Query
	''' without a table name and without an operand.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

				''' <summary>
				''' Each read creates and registers a new AggregateParameter. The local is named
				''' "where", but it holds an aggregate.
				''' </summary>
				Public ReadOnly Property Id_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Id_dbp", _DadosBancarioParcProc.Parameters.Id_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Empresa_dbp", _DadosBancarioParcProc.Parameters.Empresa_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Obra_dbp", _DadosBancarioParcProc.Parameters.Obra_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProc_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumProc_dbp", _DadosBancarioParcProc.Parameters.NumProc_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcProc_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumParcProc_dbp", _DadosBancarioParcProc.Parameters.NumParcProc_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPessoa_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodPessoa_dbp", _DadosBancarioParcProc.Parameters.CodPessoa_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Banco_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Banco_dbp", _DadosBancarioParcProc.Parameters.Banco_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Agencia_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Agencia_dbp", _DadosBancarioParcProc.Parameters.Agencia_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Conta_dbp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Conta_dbp", _DadosBancarioParcProc.Parameters.Conta_dbp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

			Private _clause As AggregateClause
		End Class

				''' <summary>
				''' Cached front: the first read registers one aggregate per column, and later reads
				''' reuse it until AggregateClauseReset.
				''' </summary>
				Public ReadOnly Property Id_dbp() As AggregateParameter
					Get
						If _Id_dbp_W Is Nothing Then
							_Id_dbp_W = TearOff.Id_dbp
						End If
						Return _Id_dbp_W
					End Get
				End Property

				Public ReadOnly Property Empresa_dbp() As AggregateParameter
					Get
						If _Empresa_dbp_W Is Nothing Then
							_Empresa_dbp_W = TearOff.Empresa_dbp
						End If
						Return _Empresa_dbp_W
					End Get
				End Property

				Public ReadOnly Property Obra_dbp() As AggregateParameter
					Get
						If _Obra_dbp_W Is Nothing Then
							_Obra_dbp_W = TearOff.Obra_dbp
						End If
						Return _Obra_dbp_W
					End Get
				End Property

				Public ReadOnly Property NumProc_dbp() As AggregateParameter
					Get
						If _NumProc_dbp_W Is Nothing Then
							_NumProc_dbp_W = TearOff.NumProc_dbp
						End If
						Return _NumProc_dbp_W
					End Get
				End Property

				Public ReadOnly Property NumParcProc_dbp() As AggregateParameter
					Get
						If _NumParcProc_dbp_W Is Nothing Then
							_NumParcProc_dbp_W = TearOff.NumParcProc_dbp
						End If
						Return _NumParcProc_dbp_W
					End Get
				End Property

				Public ReadOnly Property CodPessoa_dbp() As AggregateParameter
					Get
						If _CodPessoa_dbp_W Is Nothing Then
							_CodPessoa_dbp_W = TearOff.CodPessoa_dbp
						End If
						Return _CodPessoa_dbp_W
					End Get
				End Property

				Public ReadOnly Property Banco_dbp() As AggregateParameter
					Get
						If _Banco_dbp_W Is Nothing Then
							_Banco_dbp_W = TearOff.Banco_dbp
						End If
						Return _Banco_dbp_W
					End Get
				End Property

				Public ReadOnly Property Agencia_dbp() As AggregateParameter
					Get
						If _Agencia_dbp_W Is Nothing Then
							_Agencia_dbp_W = TearOff.Agencia_dbp
						End If
						Return _Agencia_dbp_W
					End Get
				End Property

				Public ReadOnly Property Conta_dbp() As AggregateParameter
					Get
						If _Conta_dbp_W Is Nothing Then
							_Conta_dbp_W = TearOff.Conta_dbp
						End If
						Return _Conta_dbp_W
					End Get
				End Property

			Private _Id_dbp_W As AggregateParameter = Nothing
			Private _Empresa_dbp_W As AggregateParameter = Nothing
			Private _Obra_dbp_W As AggregateParameter = Nothing
			Private _NumProc_dbp_W As AggregateParameter = Nothing
			Private _NumParcProc_dbp_W As AggregateParameter = Nothing
			Private _CodPessoa_dbp_W As AggregateParameter = Nothing
			Private _Banco_dbp_W As AggregateParameter = Nothing
			Private _Agencia_dbp_W As AggregateParameter = Nothing
			Private _Conta_dbp_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregates and flushes them from the Query, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_dbp_W = Nothing
			_Empresa_dbp_W = Nothing
			_Obra_dbp_W = Nothing
			_NumProc_dbp_W = Nothing
			_NumParcProc_dbp_W = Nothing
			_CodPessoa_dbp_W = Nothing
			_Banco_dbp_W = Nothing
			_Agencia_dbp_W = Nothing
			_Conta_dbp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created once per entity, so cached aggregate parameters live as long as the entity unless
	''' reset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
		End If
		Return _aggregateClause
		End Get
	End Property

    ''' <summary>
    ''' Builds INSERT INTO [table] (columns) VALUES (?, ...) for every parameter except Id_dbp,
    ''' followed by SELECT ? = SCOPE_IDENTITY() so the new identity comes back through the output
    ''' Id_dbp parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command

        Dim strFields As New Text.StringBuilder
        Dim strValues As New Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim param As Parameter

        ' Walks the parameters in the order CreateParameters appended them. Each non-key parameter
        ' adds "[name]," to the field list and "?," to the value list.
        For Each param In cmd.Parameters
            ' Id_dbp is skipped because it is the identity column. Its value comes from
            ' SCOPE_IDENTITY, not from the caller.
            If Not param.Name = _DadosBancarioParcProc.Parameters.Id_dbp.Name Then
                strFields.Append("[")
                strFields.Append(param.Name.Replace("@", ""))
                strFields.Append("],")
                strValues.Append("?,")
            End If
        Next

        Dim paramScopeIdentity As New ParameterClass
		' Marking Id_dbp as output lets the final "?" receive the identity the server generated.
		cmd.Parameters.Item(_DadosBancarioParcProc.Parameters.Id_dbp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) trims the trailing comma. With the eight non-key columns this
        ' yields "[Empresa_dbp],...,[Conta_dbp]" and eight "?" markers, and the last "?" of the
        ' SELECT is the ninth, which binds to Id_dbp.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " _
        + " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
        strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")

        Return cmd

    End Function

	''' <summary>
	''' Appends every column parameter in CreateParameters order, then lets GetSQLUpdate build the
	''' UPDATE text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)	
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)			

		Return cmd
	
	End Function
	
	''' <summary>
	''' The delete command binds only Id_dbp. Its text is the parameter declaration block followed
	''' by DELETE FROM [table] WHERE and the primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strParams as New Text.StringBuilder
		Dim cmd As Command = New Command

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is appended, so the WHERE clause from GetWherePrimaryKey must
		' refer to Id_dbp alone, which GetPrimaryKeyFields guarantees.
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.Id_dbp)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) 
		
		' The declarations must come first, which is why the DELETE is appended with &= after
		' CriaDeclaracaoParametros has filled CommandText.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

			Return cmd
		
	End Function

	''' <summary>
	''' Fixes the parameter order for insert and update: the eight data columns, then Id_dbp last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.Empresa_dbp)
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.Obra_dbp)
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.NumProc_dbp)
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.NumParcProc_dbp)
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.CodPessoa_dbp)
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.Banco_dbp)
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.Agencia_dbp)
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.Conta_dbp)
		' Id_dbp has to stay last. The positional "?" markers in GetInsertCommand bind in append
		' order, and the final marker, the SCOPE_IDENTITY target, must match this output
		' parameter.
		cmd.Parameters.Append(_DadosBancarioParcProc.Parameters.Id_dbp)
	End Sub


	''' <summary>
	''' The key is the single column Id_dbp. The base class builds every WHERE-by-key from this
	''' array, as used in LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		 Return New String() {_DadosBancarioParcProc.ColumnNames.Id_dbp}

    End Function

	''' <summary>
	''' Names the identity column the server fills on insert; it is the same column as the primary
	''' key.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String 
			Return _DadosBancarioParcProc.ColumnNames.Id_dbp
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward Index times, so the cost grows with
	''' Index. An Index of 0 or less lands on the first row. An Index of RowCount or more steps
	''' RowCount - 1 times and ends on the last row. Example: with 3 rows, Item(2) moves twice to
	''' the third row, and Item(5) moves twice.
	''' </summary>
	Public Sub Item( ByVal Index As Integer)

		' Any Index at or beyond the row count is sent to the last row rather than raising an
		' error. With RowCount 0 the loop below runs from 0 to -2, so no steps are taken and only
		' the rewind happens.
		If Index >= MyBase.RowCount Then
			
			MyBase.Rewind()
			' Running from 0 to RowCount - 2 makes RowCount - 1 MoveNext calls. With 4 rows that
			' is 3 moves, from the first row to the fourth.
			For i As Integer = 0 To 	RowCount - 2
				MyBase.MoveNext()
			Next
	
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Index moves from the first row. Item(1) runs the loop once, 0 to 0, and lands on the
			' second row.
			For i As Integer = 0 To 	Index - 1
				MyBase.MoveNext()
			Next
		End If
			


	End Sub

#Region "JoinParameter"

	''' <summary>
	''' Wraps one JoinParameter so its result columns and join conditions can be set by column name.
	''' The properties reuse conditions already keyed in the JoinParameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter	

		Public Sub AddResultColumn(ByVal ColumnName As String )

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub 

	 	''' <summary>
	 	''' Empties the JoinParameter's conditions and nulls the cached properties together. Without
	 	''' the second step, a property would keep returning a condition that is no longer in the
	 	''' dictionary.
	 	''' </summary>
	 	Protected Sub ClearJoinConditions()

			_joinparameter.JoinConditions.Clear()
			_Id_dbp = Nothing
			_Empresa_dbp = Nothing
			_Obra_dbp = Nothing
			_NumProc_dbp = Nothing
			_NumParcProc_dbp = Nothing
			_CodPessoa_dbp = Nothing
			_Banco_dbp = Nothing
			_Agencia_dbp = Nothing
			_Conta_dbp = Nothing
		End Sub	


		''' <summary>
		''' Finds or creates the join condition for a parent column and returns the existing one
		''' when the key is already present. The Operand is used only when a condition is newly
		''' created; an existing one keeps its own operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			
			Dim jc As JoinCondition
			Dim ColumnNameParent As String
			If FromJoinClause Is Nothing Then 
				' Pode ser a tabela pai ou a tabela pai de um join.
				ColumnNameParent = ColumnParameter.Name.Replace("@", "")
			Else
				' Pode ser outro join
				ColumnNameParent = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"				
			End If
			' The dictionary key is the parent column text. Asking twice for the same column, or
			' the same alias plus column, returns one shared JoinCondition instead of adding a
			' duplicate.
			If _joinparameter.JoinConditions.ContainsKey(ColumnNameParent) Then
				jc = _joinparameter.JoinConditions.Item(ColumnNameParent)
			Else
				' The key comes from FromJoinClause. With no FromJoinClause it is the bare name,
				' so @Banco_dbp becomes Banco_dbp. With a FromJoinClause whose alias is B it
				' becomes [B].[Banco_dbp].
				jc = new JoinCondition(ColumnNameParent, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If
			Return jc
	
		End Function

				''' <summary>
				''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on each
				''' lookup, so this cache lasts only as long as the caller keeps that wrapper. Reuse
				''' across lookups comes from the keyed dictionary in the tear-off.
				''' </summary>
				Public ReadOnly Property Id_dbp() As JoinCondition
					Get 
					   If (_Id_dbp Is Nothing) Then
						  _Id_dbp = Me.TearOff.Id_dbp
					   End If
					   Return _Id_dbp
					End Get
				End Property
				Private _Id_dbp As JoinCondition = Nothing
				Public ReadOnly Property Empresa_dbp() As JoinCondition
					Get 
					   If (_Empresa_dbp Is Nothing) Then
						  _Empresa_dbp = Me.TearOff.Empresa_dbp
					   End If
					   Return _Empresa_dbp
					End Get
				End Property
				Private _Empresa_dbp As JoinCondition = Nothing
				Public ReadOnly Property Obra_dbp() As JoinCondition
					Get 
					   If (_Obra_dbp Is Nothing) Then
						  _Obra_dbp = Me.TearOff.Obra_dbp
					   End If
					   Return _Obra_dbp
					End Get
				End Property
				Private _Obra_dbp As JoinCondition = Nothing
				Public ReadOnly Property NumProc_dbp() As JoinCondition
					Get 
					   If (_NumProc_dbp Is Nothing) Then
						  _NumProc_dbp = Me.TearOff.NumProc_dbp
					   End If
					   Return _NumProc_dbp
					End Get
				End Property
				Private _NumProc_dbp As JoinCondition = Nothing
				Public ReadOnly Property NumParcProc_dbp() As JoinCondition
					Get 
					   If (_NumParcProc_dbp Is Nothing) Then
						  _NumParcProc_dbp = Me.TearOff.NumParcProc_dbp
					   End If
					   Return _NumParcProc_dbp
					End Get
				End Property
				Private _NumParcProc_dbp As JoinCondition = Nothing
				Public ReadOnly Property CodPessoa_dbp() As JoinCondition
					Get 
					   If (_CodPessoa_dbp Is Nothing) Then
						  _CodPessoa_dbp = Me.TearOff.CodPessoa_dbp
					   End If
					   Return _CodPessoa_dbp
					End Get
				End Property
				Private _CodPessoa_dbp As JoinCondition = Nothing
				Public ReadOnly Property Banco_dbp() As JoinCondition
					Get 
					   If (_Banco_dbp Is Nothing) Then
						  _Banco_dbp = Me.TearOff.Banco_dbp
					   End If
					   Return _Banco_dbp
					End Get
				End Property
				Private _Banco_dbp As JoinCondition = Nothing
				Public ReadOnly Property Agencia_dbp() As JoinCondition
					Get 
					   If (_Agencia_dbp Is Nothing) Then
						  _Agencia_dbp = Me.TearOff.Agencia_dbp
					   End If
					   Return _Agencia_dbp
					End Get
				End Property
				Private _Agencia_dbp As JoinCondition = Nothing
				Public ReadOnly Property Conta_dbp() As JoinCondition
					Get 
					   If (_Conta_dbp Is Nothing) Then
						  _Conta_dbp = Me.TearOff.Conta_dbp
					   End If
					   Return _Conta_dbp
					End Get
				End Property
				Private _Conta_dbp As JoinCondition = Nothing

             ''' <summary>
             ''' Finds or creates join conditions keyed by the bare column name and tags new ones
             ''' with the table name DadosBancarioParcProc.
             ''' </summary>
             <ComVisible(False)> _
             Public class TearOffJoinParameter

                Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub

                Private _clause As JoinParameter
		
				Public ReadOnly Property Id_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						' The check-then-add on the column name keeps at most one condition per
						' column in the JoinParameter. A second read returns the stored one,
						' whatever the caller has changed on it.
						If (Me._clause.JoinConditions.ContainsKey("Id_dbp")) Then
							 where = _clause.JoinConditions.Item("Id_dbp")
						Else
							where = new JoinCondition("Id_dbp", _DadosBancarioParcProc.Parameters.Id_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey("Empresa_dbp")) Then
							 where = _clause.JoinConditions.Item("Empresa_dbp")
						Else
							where = new JoinCondition("Empresa_dbp", _DadosBancarioParcProc.Parameters.Empresa_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey("Obra_dbp")) Then
							 where = _clause.JoinConditions.Item("Obra_dbp")
						Else
							where = new JoinCondition("Obra_dbp", _DadosBancarioParcProc.Parameters.Obra_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProc_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey("NumProc_dbp")) Then
							 where = _clause.JoinConditions.Item("NumProc_dbp")
						Else
							where = new JoinCondition("NumProc_dbp", _DadosBancarioParcProc.Parameters.NumProc_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcProc_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey("NumParcProc_dbp")) Then
							 where = _clause.JoinConditions.Item("NumParcProc_dbp")
						Else
							where = new JoinCondition("NumParcProc_dbp", _DadosBancarioParcProc.Parameters.NumParcProc_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPessoa_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey("CodPessoa_dbp")) Then
							 where = _clause.JoinConditions.Item("CodPessoa_dbp")
						Else
							where = new JoinCondition("CodPessoa_dbp", _DadosBancarioParcProc.Parameters.CodPessoa_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Banco_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey("Banco_dbp")) Then
							 where = _clause.JoinConditions.Item("Banco_dbp")
						Else
							where = new JoinCondition("Banco_dbp", _DadosBancarioParcProc.Parameters.Banco_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Agencia_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey("Agencia_dbp")) Then
							 where = _clause.JoinConditions.Item("Agencia_dbp")
						Else
							where = new JoinCondition("Agencia_dbp", _DadosBancarioParcProc.Parameters.Agencia_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Conta_dbp() As JoinCondition
					Get
				
						Dim where As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey("Conta_dbp")) Then
							 where = _clause.JoinConditions.Item("Conta_dbp")
						Else
							where = new JoinCondition("Conta_dbp", _DadosBancarioParcProc.Parameters.Conta_dbp, "", UAU.DAL.WhereParameter.Operand.Equal, false, nothing, "DadosBancarioParcProc")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


             End Class

                Private _tearOff As TearOffJoinParameter
             
                ''' <summary>
                ''' The tear-off is bound to the JoinParameter passed to the constructor and is
                ''' created once per JoinClause.
                ''' </summary>
                Public ReadOnly Property TearOff() As TearOffJoinParameter
                Get
                    If _tearOff Is Nothing Then
                        _tearOff = new TearOffJoinParameter(Me._joinparameter)
                    End If

                    Return _tearOff
                End Get
            End Property

		End Class

    ''' <summary>
    ''' Typed view over the Query's join list. Looking up an alias yields a JoinClause wrapper
    ''' instead of a raw JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    ' Each lookup wraps the stored JoinParameter in a new JoinClause, while the
                    ' conditions themselves live in the shared JoinParameter. An unknown alias
                    ' returns Nothing, so callers must check for it before use.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class


#End Region

	Private _joins As JoinsProxy = Nothing
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If ( _joins Is Nothing) Then
					_joins = new JoinsProxy()
					' The proxy is registered with the Query only once, when first created, so
					' joins added later through it reach the query.
					Me.Query.SetJoins(_joins)
				End If

				Return _joins

			End Get
		End Property

	''' <summary>
	''' Entry check used by AddNew, Insert and Alter. At present it consists only of the not-null
	''' check below.
	''' </summary>
	Private Sub ValidaDados(ByVal objDadosBancarioParcProcInfo As DadosBancarioParcProcInfo)

        Try
            ValidaDadosNotNull(objDadosBancarioParcProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Id_dbp As Int64)

    End Sub

    ''' <summary>
    ''' Builds a comma-terminated list of missing required fields and throws
    ''' ExceptionValoresInvalidos when the list is not empty. Obra_dbp is the only field tested.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDadosBancarioParcProcInfo As DadosBancarioParcProcInfo)

        Dim strErro As String = ""

        Try
			If (objDadosBancarioParcProcInfo.Obra_dbp Is Nothing) Then
				' A missing Obra_dbp adds "Obra_dbp," to the list. The trailing comma is kept in
				' the message passed to the exception.
				strErro &= "Obra_dbp,"
			End If

            ' With nothing missing the list stays "", so no exception is thrown and validation
            ' passes.
            If (strErro <> "") Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads an info into the current row, creating a row only when none with the same key is
    ''' loaded. An existing row with that key is overwritten in place; Id_dbp itself is never
    ''' copied.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDadosBancarioParcProcInfo As DadosBancarioParcProcInfo)

        Try
            ValidaDados(objDadosBancarioParcProcInfo)
            ' With no rows loaded there is nothing to search, so a new row is added at once.
            ' Otherwise FindByPrimaryKey positions the cursor on a match if there is one.
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objDadosBancarioParcProcInfo)
                ' EOF after the search means no loaded row has this key, so a new row is added.
                ' Otherwise the cursor sits on the match and the assignments below update it.
                If DefaultView.EOF Then
                   MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These four columns are copied unconditionally, and Obra_dbp has already been checked
            ' not to be Nothing. The four below carry their NULL state over instead of a default
            ' value.
            Me.Empresa_dbp = objDadosBancarioParcProcInfo.Empresa_dbp
            Me.Obra_dbp = objDadosBancarioParcProcInfo.Obra_dbp
            Me.NumProc_dbp = objDadosBancarioParcProcInfo.NumProc_dbp
            Me.NumParcProc_dbp = objDadosBancarioParcProcInfo.NumParcProc_dbp
            ' A null column in the info becomes NULL in the row. Copying the typed property
            ' instead would store the info's default value, such as 0 or Nothing, as if it were
            ' real data.
            If objDadosBancarioParcProcInfo.IsColumnNull(objDadosBancarioParcProcInfo.ColumnNames().CodPessoa_dbp) Then
                MyBase.SetColumnNull(objDadosBancarioParcProcInfo.ColumnNames().CodPessoa_dbp)
            Else
                Me.CodPessoa_dbp = objDadosBancarioParcProcInfo.CodPessoa_dbp
            End If

            If objDadosBancarioParcProcInfo.IsColumnNull(objDadosBancarioParcProcInfo.ColumnNames().Banco_dbp) Then
                MyBase.SetColumnNull(objDadosBancarioParcProcInfo.ColumnNames().Banco_dbp)
            Else
                Me.Banco_dbp = objDadosBancarioParcProcInfo.Banco_dbp
            End If

            If objDadosBancarioParcProcInfo.IsColumnNull(objDadosBancarioParcProcInfo.ColumnNames().Agencia_dbp) Then
                MyBase.SetColumnNull(objDadosBancarioParcProcInfo.ColumnNames().Agencia_dbp)
            Else
                Me.Agencia_dbp = objDadosBancarioParcProcInfo.Agencia_dbp
            End If

            If objDadosBancarioParcProcInfo.IsColumnNull(objDadosBancarioParcProcInfo.ColumnNames().Conta_dbp) Then
                MyBase.SetColumnNull(objDadosBancarioParcProcInfo.ColumnNames().Conta_dbp)
            Else
                Me.Conta_dbp = objDadosBancarioParcProcInfo.Conta_dbp
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Validates, hands the info to the base Insert, then returns the Id_dbp that the info holds
    ''' afterwards.
    ''' </summary>
    Public Function Insert(ByVal objDadosBancarioParcProcInfo As DadosBancarioParcProcInfo) As Integer

        Try
            ValidaDados(objDadosBancarioParcProcInfo)

            MyBase.Insert(objDadosBancarioParcProcInfo)

			' Id_dbp is Int64 but the function returns Integer. Under Option Strict Off the value
			' is narrowed implicitly, and a key outside the Int32 range raises an
			' OverflowException here.
			Return objDadosBancarioParcProcInfo.Id_dbp

        Catch ex As Exception
            Throw
        End Try

    End Function
    Public Sub Alter(ByVal objDadosBancarioParcProcInfo As DadosBancarioParcProcInfo)

        Try
            ValidaDados(objDadosBancarioParcProcInfo)

            MyBase.Alter(objDadosBancarioParcProcInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key and passes it to the info-based overload, so both paths
    ''' delete the same way.
    ''' </summary>
    Public Sub Delete(ByVal Id_dbp As Int64)

        Try

            ValidaDELETE(Id_dbp)
            Dim objDadosBancarioParcProcInfo As DadosBancarioParcProcInfo = New DadosBancarioParcProcInfo
            objDadosBancarioParcProcInfo.Id_dbp = Id_dbp

            Me.Delete(objDadosBancarioParcProcInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the locally loaded set so
    ''' that the set and the database agree.
    ''' </summary>
    Public Sub Delete(ByVal objDadosBancarioParcProcInfo As DadosBancarioParcProcInfo)

        Dim objDadosBancarioParcProc As DadosBancarioParcProc = New DadosBancarioParcProc

        Try

            ValidaDELETE(objDadosBancarioParcProcInfo.Id_dbp)
            MyBase.Delete(objDadosBancarioParcProcInfo)

            ' With no rows loaded there is no local copy to remove. Otherwise the cursor position
            ' and filter are saved first, because FindByPrimaryKey moves the cursor.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objDadosBancarioParcProcInfoTemp As DadosBancarioParcProcInfo = New DadosBancarioParcProcInfo
                objDadosBancarioParcProcInfoTemp.Id_dbp = objDadosBancarioParcProcInfo.Id_dbp

                ' The search uses a fresh info holding only Id_dbp, so it matches on the key
                ' alone.
                MyBase.FindByPrimaryKey(objDadosBancarioParcProcInfoTemp)
                If Not (Me.DefaultView.EOF) Then
                    ' The local delete is accepted right away for the current row only, so the row
                    ' is gone from the view without a later update pass.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter saved before the search, whether or not a row
                ' was removed.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw	
        End Try

    End Sub

    ''' <summary>
    ''' Copies the row under the cursor into a new DadosBancarioParcProcInfo that the rest of the
    ''' program can carry around.
    ''' </summary>
    Public Function GetInfoData() As DadosBancarioParcProcInfo

		Dim objDadosBancarioParcProcInfo As DadosBancarioParcProcInfo = New DadosBancarioParcProcInfo

        ' A position with no current row, at EOF or BOF, returns a blank info. Otherwise the
        ' current row is copied.
        If Not (DefaultView.EOF OrElse DefaultView.BOF) Then

				' Id_dbp and the four required columns are copied without a null check. The four
				' nullable ones are copied only when not NULL, so the info keeps its own default
				' for a null column.
				objDadosBancarioParcProcInfo.Id_dbp = Me.Id_dbp
			objDadosBancarioParcProcInfo.Empresa_dbp = Me.Empresa_dbp
			objDadosBancarioParcProcInfo.Obra_dbp = Me.Obra_dbp
			objDadosBancarioParcProcInfo.NumProc_dbp = Me.NumProc_dbp
			objDadosBancarioParcProcInfo.NumParcProc_dbp = Me.NumParcProc_dbp
			' Checking IsColumnNull first avoids the typed getter on a NULL cell, so NULL stays
			' distinguishable from a stored value in the returned info.
			If Not MyBase.IsColumnNull("CodPessoa_dbp") Then
                objDadosBancarioParcProcInfo.CodPessoa_dbp = Me.CodPessoa_dbp
            End If
			If Not MyBase.IsColumnNull("Banco_dbp") Then
                objDadosBancarioParcProcInfo.Banco_dbp = Me.Banco_dbp
            End If
			If Not MyBase.IsColumnNull("Agencia_dbp") Then
                objDadosBancarioParcProcInfo.Agencia_dbp = Me.Agencia_dbp
            End If
			If Not MyBase.IsColumnNull("Conta_dbp") Then
                objDadosBancarioParcProcInfo.Conta_dbp = Me.Conta_dbp
            End If

		End If
    
		Return objDadosBancarioParcProcInfo

    End Function


End Class
