' Maps the BancoContaUsuarios table to an entity whose current recordset row is read and written
' through typed properties and string-typed s_ counterparts. Loading goes through LoadAll or
' LoadByPrimaryKey, which build SQL text against QuerySource and pass it to the base LoadFromSql.
' Query building is split into nested Where, Aggregate and Join helpers that register parameters
' on the shared MyBase.Query. The Get*Command overrides produce the INSERT, UPDATE and DELETE
' commands. The public AddNew, Insert, Alter and Delete overloads validate a
' BancoContaUsuariosInfo first, then delegate to the base class and keep the in-memory recordset
' in step.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

Imports UAUADODB

''' <summary>
''' Must be inherited; it adds the table-specific columns, parameters and commands on top of
''' SqlClientEntity, whose loading, field access and persistence members it calls throughout.
''' </summary>
Public MustInherit Class _BancoContaUsuarios
	Inherits SqlClientEntity

		''' <summary>
		''' Every SQL text built below, and each Where parameter registration, reads QuerySource, so
		''' the table name has to be set here before any of them run.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "BancoContaUsuarios"
		End Sub

        ''' <summary>
        ''' Adds a blank row through the base class; the AddNew overload further down reuses an
        ''' already loaded row when the key matches instead of always calling this.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

		''' <summary>
		''' Loads the whole table; the parameter list is Nothing because the statement has no
		''' placeholders to bind.
		''' </summary>
		Public Function LoadAll() As Boolean
            Dim listaParametros As ListDictionary = Nothing
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
        End Function		

		''' <summary>
		''' Builds one statement from three pieces: parameter declarations produced from the four
		''' key values, then SELECT * FROM [BancoContaUsuarios] WHERE, then the key predicate from
		''' GetWherePrimaryKey. sqlDeclaracao is still empty when it is concatenated into sqlQuery,
		''' so the predicate enters the text only through the final concatenation inside the
		''' LoadFromSql call.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Banco_BcoCont As Int16, ByVal Conta_BcoCont As String, ByVal Empresa_BcoCont As Int16, ByVal Usuario_BcoCont As String) As Boolean

			Dim listaParametros As ListDictionary = New ListDictionary()
			Dim sqlDeclaracao As String = ""

			' Each value is stored against the Parameter object built for its column, so the list
			' carries the name, SqlDbType and size together with the value.
			listaParametros.Add(_BancoContaUsuarios.Parameters.Empresa_BcoCont, Empresa_BcoCont)
			listaParametros.Add(_BancoContaUsuarios.Parameters.Conta_BcoCont, Conta_BcoCont)
			listaParametros.Add(_BancoContaUsuarios.Parameters.Banco_BcoCont, Banco_BcoCont)
			listaParametros.Add(_BancoContaUsuarios.Parameters.Usuario_BcoCont, Usuario_BcoCont)
			Dim sqlQuery As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
			sqlQuery &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlDeclaracao
			
			sqlDeclaracao = MyBase.GetWherePrimaryKey()			
			
			Return MyBase.LoadFromSql(sqlQuery & sqlDeclaracao, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Caches one column-name object in a Static local; in an instance method VB keeps a
		''' separate Static per entity instance, so each entity creates it on its first call and
		''' returns the same object afterwards.
		''' </summary>
		Public Function ColumnNamesCOM() As BancoContaUsuariosColumnNames
			Static objColumnNames As BancoContaUsuariosColumnNames
			If objColumnNames Is Nothing Then
				objColumnNames = New BancoContaUsuariosColumnNames()
			End If
			Return objColumnNames
		End Function

		''' <summary>
		''' Typed properties work on the current recordset row: GetField receives both the MyFields
		''' slot and the column name, and the base Get/Set helpers convert to and from the column
		''' type.
		''' </summary>
		Public Overridable Property Empresa_BcoCont() As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_BcoCont, ColumnNames.Empresa_BcoCont))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_BcoCont, ColumnNames.Empresa_BcoCont), value)
			End Set
		End Property

		Public Overridable Property Conta_BcoCont() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_BcoCont, ColumnNames.Conta_BcoCont))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Conta_BcoCont, ColumnNames.Conta_BcoCont), value)
			End Set
		End Property

		Public Overridable Property Banco_BcoCont() As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_BcoCont, ColumnNames.Banco_BcoCont))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.Banco_BcoCont, ColumnNames.Banco_BcoCont), value)
			End Set
		End Property

		Public Overridable Property Usuario_BcoCont() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Usuario_BcoCont, ColumnNames.Usuario_BcoCont))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Usuario_BcoCont, ColumnNames.Usuario_BcoCont), value)
			End Set
		End Property

		Public Overridable Property UsrCAd_BcoCont() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCAd_BcoCont, ColumnNames.UsrCAd_BcoCont))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCAd_BcoCont, ColumnNames.UsrCAd_BcoCont), value)
			End Set
		End Property

		Public Overridable Property DataCad_BcoCont() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_BcoCont, ColumnNames.DataCad_BcoCont))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_BcoCont, ColumnNames.DataCad_BcoCont), value)
			End Set
		End Property


		''' <summary>
		''' String view of the column: a NULL column reads as String.Empty, and assigning
		''' String.Empty stores NULL instead of parsing. Any other text is converted by the base
		''' SetXAsString helper and written through the typed property, so NULL round-trips as empty
		''' text and back to NULL.
		''' </summary>
		Public Overridable Property s_Empresa_BcoCont() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Empresa_BcoCont) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_BcoCont, ColumnNames.Empresa_BcoCont))
			End Get
			Set

				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Empresa_BcoCont)
				Else
					Me.Empresa_BcoCont = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Conta_BcoCont() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Conta_BcoCont) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_BcoCont, ColumnNames.Conta_BcoCont))
			End Get
			Set

				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Conta_BcoCont)
				Else
					Me.Conta_BcoCont = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Banco_BcoCont() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Banco_BcoCont) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_BcoCont, ColumnNames.Banco_BcoCont))
			End Get
			Set

				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Banco_BcoCont)
				Else
					Me.Banco_BcoCont = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Usuario_BcoCont() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Usuario_BcoCont) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usuario_BcoCont, ColumnNames.Usuario_BcoCont))
			End Get
			Set

				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Usuario_BcoCont)
				Else
					Me.Usuario_BcoCont = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCAd_BcoCont() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCAd_BcoCont) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCAd_BcoCont, ColumnNames.UsrCAd_BcoCont))
			End Get
			Set

				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrCAd_BcoCont)
				Else
					Me.UsrCAd_BcoCont = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' For the date column the empty-string rule means String.Empty sets DataCad_BcoCont to
		''' NULL rather than being passed to SetDateTimeAsString.
		''' </summary>
		Public Overridable Property s_DataCad_BcoCont() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_BcoCont) Then
					Return String.Empty
				End If
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_BcoCont, ColumnNames.DataCad_BcoCont))
			End Get
			Set

				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_BcoCont)
				Else
					Me.DataCad_BcoCont = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property


		''' <summary>
		''' Per-column Field slots, passed to GetField together with the column name on every typed
		''' property access.
		''' </summary>
		Private fields As New MyFields()
		
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Created on first access and then reused, so conditions picked through Where accumulate
		''' on this entity's Query until WhereClauseReset is called.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If Me._whereClause Is Nothing Then
					Me._whereClause = New WhereClause(Me)
				End If

				Return Me._whereClause
			End Get
		End Property
		
		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' Same lazy pattern as Where: one AggregateClause per entity, bound to it so its
		''' parameters land on this entity's Query.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If Me._aggregateClause Is Nothing Then
					Me._aggregateClause = New AggregateClause(Me)
				End If

				Return Me._aggregateClause
			End Get
		End Property

		''' <summary>
		''' Each property read calls CriaADODBAParameter again rather than returning a cached
		''' instance. Sizes follow the column types: 20 for Conta_BcoCont, 8 for the two user
		''' columns, and 0 for the SmallInt and DateTime columns.
		''' </summary>
		<ComVisible(False)> 
	Public class Parameters 
		Public Shared ReadOnly Property Empresa_BcoCont() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_BcoCont", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Conta_BcoCont() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_BcoCont", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property Banco_BcoCont() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_BcoCont", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Usuario_BcoCont() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_BcoCont", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCAd_BcoCont() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCAd_BcoCont", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_BcoCont() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_BcoCont", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-visible counterpart of ColumnNames, returned by ColumnNamesCOM; it exposes the same six
	''' names as instance properties because ColumnNames is marked ComVisible(False).
	''' </summary>
	<ComClass()> _
	Public Class BancoContaUsuariosColumnNames
		Public ReadOnly Property Empresa_BcoCont() As String
			Get
				Return "Empresa_BcoCont"
			End Get
		End Property
		Public ReadOnly Property Conta_BcoCont() As String
			Get
				Return "Conta_BcoCont"
			End Get
		End Property
		Public ReadOnly Property Banco_BcoCont() As String
			Get
				Return "Banco_BcoCont"
			End Get
		End Property
		Public ReadOnly Property Usuario_BcoCont() As String
			Get
				Return "Usuario_BcoCont"
			End Get
		End Property
		Public ReadOnly Property UsrCAd_BcoCont() As String
			Get
				Return "UsrCAd_BcoCont"
			End Get
		End Property
		Public ReadOnly Property DataCad_BcoCont() As String
			Get
				Return "DataCad_BcoCont"
			End Get
		End Property

	End Class

		''' <summary>
		''' Column names used by the typed properties, the IsColumnNull checks and the Where,
		''' Aggregate and Join builders; each value has to match the table column exactly.
		''' </summary>
		<ComVisible(False)> 
	Public class ColumnNames 
		 Public Const Empresa_BcoCont As String = "Empresa_BcoCont"
		 Public Const Conta_BcoCont As String = "Conta_BcoCont"
		 Public Const Banco_BcoCont As String = "Banco_BcoCont"
		 Public Const Usuario_BcoCont As String = "Usuario_BcoCont"
		 Public Const UsrCAd_BcoCont As String = "UsrCAd_BcoCont"
		 Public Const DataCad_BcoCont As String = "DataCad_BcoCont"

	End Class

		Private Class MyFields
			Public Property Empresa_BcoCont As UAUADODB.Field
			Public Property Conta_BcoCont As UAUADODB.Field
			Public Property Banco_BcoCont As UAUADODB.Field
			Public Property Usuario_BcoCont As UAUADODB.Field
			Public Property UsrCAd_BcoCont As UAUADODB.Field
			Public Property DataCad_BcoCont As UAUADODB.Field
		End Class
#Region "WhereClause"
    ''' <summary>
    ''' Per-column access to WHERE conditions on the owning entity. Each column property caches the
    ''' WhereParameter it got from TearOff, so repeated reads of Where.Conta_BcoCont keep one
    ''' condition, while each read of TearOff.Conta_BcoCont registers another one, which is the way
    ''' to put two conditions on the same column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter = Nothing
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		Private _Empresa_BcoCont_W As WhereParameter = Nothing
        Public ReadOnly Property Empresa_BcoCont() As WhereParameter 
            Get               
				If _Empresa_BcoCont_W Is Nothing Then
					_Empresa_BcoCont_W = TearOff.Empresa_BcoCont
				End If
				Return _Empresa_BcoCont_W
			End Get
		End Property

		Private _Conta_BcoCont_W As WhereParameter = Nothing
        Public ReadOnly Property Conta_BcoCont() As WhereParameter 
            Get               
				If _Conta_BcoCont_W Is Nothing Then
					_Conta_BcoCont_W = TearOff.Conta_BcoCont
				End If
				Return _Conta_BcoCont_W
			End Get
		End Property

		Private _Banco_BcoCont_W As WhereParameter = Nothing
        Public ReadOnly Property Banco_BcoCont() As WhereParameter 
            Get               
				If _Banco_BcoCont_W Is Nothing Then
					_Banco_BcoCont_W = TearOff.Banco_BcoCont
				End If
				Return _Banco_BcoCont_W
			End Get
		End Property

		Private _Usuario_BcoCont_W As WhereParameter = Nothing
        Public ReadOnly Property Usuario_BcoCont() As WhereParameter 
            Get               
				If _Usuario_BcoCont_W Is Nothing Then
					_Usuario_BcoCont_W = TearOff.Usuario_BcoCont
				End If
				Return _Usuario_BcoCont_W
			End Get
		End Property

		Private _UsrCAd_BcoCont_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCAd_BcoCont() As WhereParameter 
            Get               
				If _UsrCAd_BcoCont_W Is Nothing Then
					_UsrCAd_BcoCont_W = TearOff.UsrCAd_BcoCont
				End If
				Return _UsrCAd_BcoCont_W
			End Get
		End Property

		Private _DataCad_BcoCont_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_BcoCont() As WhereParameter 
            Get               
				If _DataCad_BcoCont_W Is Nothing Then
					_DataCad_BcoCont_W = TearOff.DataCad_BcoCont
				End If
				Return _DataCad_BcoCont_W
			End Get
		End Property

      ''' <summary>
      ''' Clears both the six cached parameters and the where list on the entity Query; the next
      ''' column access then registers a fresh condition instead of returning one that was flushed.
      ''' </summary>
      Public Sub WhereClauseReset()

			_Empresa_BcoCont_W = Nothing
			_Conta_BcoCont_W = Nothing
			_Banco_BcoCont_W = Nothing
			_Usuario_BcoCont_W = Nothing
			_UsrCAd_BcoCont_W = Nothing
			_DataCad_BcoCont_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
		Private _entity As BusinessEntity
	
	''' <summary>
	''' Nested inside WhereClause so it can reach the private _entity of its clause. Every property
	''' read builds a new equality WhereParameter for one column, registers it on the entity Query,
	''' and returns it for the caller to fill in.
	''' </summary>
	<ComVisible(False)>
    Public Class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
	
        Public ReadOnly Property Empresa_BcoCont() As WhereParameter
            Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_BcoCont, _BancoContaUsuarios.Parameters.Empresa_BcoCont, WhereParameter.Operand.Equal)
                ' The parameter is registered under QuerySource, which ties the condition to the
                ' table name set in the constructor.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property Conta_BcoCont() As WhereParameter
            Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Conta_BcoCont, _BancoContaUsuarios.Parameters.Conta_BcoCont, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property Banco_BcoCont() As WhereParameter
            Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Banco_BcoCont, _BancoContaUsuarios.Parameters.Banco_BcoCont, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property Usuario_BcoCont() As WhereParameter
            Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Usuario_BcoCont, _BancoContaUsuarios.Parameters.Usuario_BcoCont, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property UsrCAd_BcoCont() As WhereParameter
            Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCAd_BcoCont, _BancoContaUsuarios.Parameters.UsrCAd_BcoCont, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property DataCad_BcoCont() As WhereParameter
            Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_BcoCont, _BancoContaUsuarios.Parameters.DataCad_BcoCont, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property


		Private _clause as WhereClause
    End Class
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns: the column properties cache the parameter
    ''' obtained from TearOff, and AggregateClauseReset clears those caches and flushes the
    ''' aggregate list on the entity Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		Private _Empresa_BcoCont_W As AggregateParameter = Nothing
        Public ReadOnly Property Empresa_BcoCont() As AggregateParameter 
            Get
                If _Empresa_BcoCont_W Is Nothing Then
                    _Empresa_BcoCont_W = TearOff.Empresa_BcoCont
                End If
                Return _Empresa_BcoCont_W
            End Get
		End Property

		Private _Conta_BcoCont_W As AggregateParameter = Nothing
        Public ReadOnly Property Conta_BcoCont() As AggregateParameter 
            Get
                If _Conta_BcoCont_W Is Nothing Then
                    _Conta_BcoCont_W = TearOff.Conta_BcoCont
                End If
                Return _Conta_BcoCont_W
            End Get
		End Property

		Private _Banco_BcoCont_W As AggregateParameter = Nothing
        Public ReadOnly Property Banco_BcoCont() As AggregateParameter 
            Get
                If _Banco_BcoCont_W Is Nothing Then
                    _Banco_BcoCont_W = TearOff.Banco_BcoCont
                End If
                Return _Banco_BcoCont_W
            End Get
		End Property

		Private _Usuario_BcoCont_W As AggregateParameter = Nothing
        Public ReadOnly Property Usuario_BcoCont() As AggregateParameter 
            Get
                If _Usuario_BcoCont_W Is Nothing Then
                    _Usuario_BcoCont_W = TearOff.Usuario_BcoCont
                End If
                Return _Usuario_BcoCont_W
            End Get
		End Property

		Private _UsrCAd_BcoCont_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCAd_BcoCont() As AggregateParameter 
            Get
                If _UsrCAd_BcoCont_W Is Nothing Then
                    _UsrCAd_BcoCont_W = TearOff.UsrCAd_BcoCont
                End If
                Return _UsrCAd_BcoCont_W
            End Get
		End Property

		Private _DataCad_BcoCont_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_BcoCont() As AggregateParameter 
            Get
                If _DataCad_BcoCont_W Is Nothing Then
                    _DataCad_BcoCont_W = TearOff.DataCad_BcoCont
                End If
                Return _DataCad_BcoCont_W
            End Get
		End Property

	    Public Sub AggregateClauseReset()

		_Empresa_BcoCont_W = Nothing
		_Conta_BcoCont_W = Nothing
		_Banco_BcoCont_W = Nothing
		_Usuario_BcoCont_W = Nothing
		_UsrCAd_BcoCont_W = Nothing
		_DataCad_BcoCont_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
		Private _entity As BusinessEntity

    ''' <summary>
    ''' Each property read creates a new AggregateParameter for one column and adds it to the entity
    ''' Query; unlike the where builder, AddAggregateParameter is not given QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
		Public ReadOnly Property Empresa_BcoCont() As AggregateParameter
            Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_BcoCont, _BancoContaUsuarios.Parameters.Empresa_BcoCont)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
		End Property

		Public ReadOnly Property Conta_BcoCont() As AggregateParameter
            Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Conta_BcoCont, _BancoContaUsuarios.Parameters.Conta_BcoCont)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
		End Property

		Public ReadOnly Property Banco_BcoCont() As AggregateParameter
            Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Banco_BcoCont, _BancoContaUsuarios.Parameters.Banco_BcoCont)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
		End Property

		Public ReadOnly Property Usuario_BcoCont() As AggregateParameter
            Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_BcoCont, _BancoContaUsuarios.Parameters.Usuario_BcoCont)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
		End Property

		Public ReadOnly Property UsrCAd_BcoCont() As AggregateParameter
            Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCAd_BcoCont, _BancoContaUsuarios.Parameters.UsrCAd_BcoCont)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
		End Property

		Public ReadOnly Property DataCad_BcoCont() As AggregateParameter
            Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_BcoCont, _BancoContaUsuarios.Parameters.DataCad_BcoCont)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
		End Property


		Private _clause as AggregateClause
    End Class
    End Class
#End Region	

	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list by alias. Conditions live in that
	''' JoinParameter's JoinConditions dictionary keyed by column text, so asking for a column that
	''' already has an entry returns the existing JoinCondition instead of adding another.
	''' </summary>
	<ComVisible(False)>		
	Public class JoinClause
	
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			Private _tearOff As TearOffJoinParameter = Nothing
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property
			
			''' <summary>
			''' Result columns go straight to the wrapped JoinParameter; this wrapper keeps no copy,
			''' so a later JoinClause over the same JoinParameter sees them too.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As string)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
	
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
	
			''' <summary>
			''' Clears the dictionary and the six cached conditions together; cached fields left set
			''' would keep handing back conditions no longer in JoinConditions.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._Empresa_BcoCont_J = Nothing
				Me._Conta_BcoCont_J = Nothing
				Me._Banco_BcoCont_J = Nothing
				Me._Usuario_BcoCont_J = Nothing
				Me._UsrCAd_BcoCont_J = Nothing
				Me._DataCad_BcoCont_J = Nothing
			End Sub
	
			Public Function AddJoinCondition(ByVal FromJoinClause As _BancoContaUsuarios.JoinClause ,ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	
			Dim keyColumn As String
			If FromJoinClause Is Nothing Then
				keyColumn = ColumnParameter.Name.Replace("@", "")
			Else
				keyColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
	
			Dim result As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(keyColumn) Then
				result = Me._joinparameter.JoinConditions(keyColumn)
			Else
				' New conditions here pass Nothing as the last constructor argument, where the
				' TearOff properties pass BancoContaUsuarios.
				result = New JoinCondition(keyColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(result)
			End If
	
			Return result
	
		End Function

		''' <summary>
		''' Looks each column up by its bare name in JoinConditions and creates the equality
		''' condition only when it is missing, so, unlike the where and aggregate tear-offs,
		''' repeated reads return the same condition.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		Public ReadOnly Property Empresa_BcoCont() As JoinCondition
			Get
				Dim condicao As JoinCondition

				' The bare name is the same key AddJoinCondition builds when FromJoinClause is
				' Nothing, so both routes share one entry for a given column.
				If _clause.JoinConditions.ContainsKey("Empresa_BcoCont") Then
					condicao = _clause.JoinConditions("Empresa_BcoCont")
				Else
					condicao = New JoinCondition("Empresa_BcoCont", _BancoContaUsuarios.Parameters.Empresa_BcoCont, "", WhereParameter.Operand.Equal, False, Nothing, "BancoContaUsuarios")
					_clause.AddJoinCondition(condicao)
				End If

				Return condicao
			End Get
		End Property

		Public ReadOnly Property Conta_BcoCont() As JoinCondition
			Get
				Dim condicao As JoinCondition

				If _clause.JoinConditions.ContainsKey("Conta_BcoCont") Then
					condicao = _clause.JoinConditions("Conta_BcoCont")
				Else
					condicao = New JoinCondition("Conta_BcoCont", _BancoContaUsuarios.Parameters.Conta_BcoCont, "", WhereParameter.Operand.Equal, False, Nothing, "BancoContaUsuarios")
					_clause.AddJoinCondition(condicao)
				End If

				Return condicao
			End Get
		End Property

		Public ReadOnly Property Banco_BcoCont() As JoinCondition
			Get
				Dim condicao As JoinCondition

				If _clause.JoinConditions.ContainsKey("Banco_BcoCont") Then
					condicao = _clause.JoinConditions("Banco_BcoCont")
				Else
					condicao = New JoinCondition("Banco_BcoCont", _BancoContaUsuarios.Parameters.Banco_BcoCont, "", WhereParameter.Operand.Equal, False, Nothing, "BancoContaUsuarios")
					_clause.AddJoinCondition(condicao)
				End If

				Return condicao
			End Get
		End Property

		Public ReadOnly Property Usuario_BcoCont() As JoinCondition
			Get
				Dim condicao As JoinCondition

				If _clause.JoinConditions.ContainsKey("Usuario_BcoCont") Then
					condicao = _clause.JoinConditions("Usuario_BcoCont")
				Else
					condicao = New JoinCondition("Usuario_BcoCont", _BancoContaUsuarios.Parameters.Usuario_BcoCont, "", WhereParameter.Operand.Equal, False, Nothing, "BancoContaUsuarios")
					_clause.AddJoinCondition(condicao)
				End If

				Return condicao
			End Get
		End Property

		Public ReadOnly Property UsrCAd_BcoCont() As JoinCondition
			Get
				Dim condicao As JoinCondition

				If _clause.JoinConditions.ContainsKey("UsrCAd_BcoCont") Then
					condicao = _clause.JoinConditions("UsrCAd_BcoCont")
				Else
					condicao = New JoinCondition("UsrCAd_BcoCont", _BancoContaUsuarios.Parameters.UsrCAd_BcoCont, "", WhereParameter.Operand.Equal, False, Nothing, "BancoContaUsuarios")
					_clause.AddJoinCondition(condicao)
				End If

				Return condicao
			End Get
		End Property

		Public ReadOnly Property DataCad_BcoCont() As JoinCondition
			Get
				Dim condicao As JoinCondition

				If _clause.JoinConditions.ContainsKey("DataCad_BcoCont") Then
					condicao = _clause.JoinConditions("DataCad_BcoCont")
				Else
					condicao = New JoinCondition("DataCad_BcoCont", _BancoContaUsuarios.Parameters.DataCad_BcoCont, "", WhereParameter.Operand.Equal, False, Nothing, "BancoContaUsuarios")
					_clause.AddJoinCondition(condicao)
				End If

				Return condicao
			End Get
		End Property


			Private _clause as JoinParameter
		End Class

			''' <summary>
			''' These cached fields belong to one wrapper, but JoinsProxy builds a new JoinClause on
			''' every lookup, so reuse across lookups comes from the JoinConditions dictionary
			''' rather than from these fields.
			''' </summary>
			Private _Empresa_BcoCont_J As JoinCondition = Nothing
			Public ReadOnly Property Empresa_BcoCont() As JoinCondition
				Get 
					If _Empresa_BcoCont_J Is Nothing Then
						_Empresa_BcoCont_J = TearOff.Empresa_BcoCont
					End If
					Return _Empresa_BcoCont_J
				End Get	
			End Property
		
			Private _Conta_BcoCont_J As JoinCondition = Nothing
			Public ReadOnly Property Conta_BcoCont() As JoinCondition
				Get 
					If _Conta_BcoCont_J Is Nothing Then
						_Conta_BcoCont_J = TearOff.Conta_BcoCont
					End If
					Return _Conta_BcoCont_J
				End Get	
			End Property
		
			Private _Banco_BcoCont_J As JoinCondition = Nothing
			Public ReadOnly Property Banco_BcoCont() As JoinCondition
				Get 
					If _Banco_BcoCont_J Is Nothing Then
						_Banco_BcoCont_J = TearOff.Banco_BcoCont
					End If
					Return _Banco_BcoCont_J
				End Get	
			End Property
		
			Private _Usuario_BcoCont_J As JoinCondition = Nothing
			Public ReadOnly Property Usuario_BcoCont() As JoinCondition
				Get 
					If _Usuario_BcoCont_J Is Nothing Then
						_Usuario_BcoCont_J = TearOff.Usuario_BcoCont
					End If
					Return _Usuario_BcoCont_J
				End Get	
			End Property
		
			Private _UsrCAd_BcoCont_J As JoinCondition = Nothing
			Public ReadOnly Property UsrCAd_BcoCont() As JoinCondition
				Get 
					If _UsrCAd_BcoCont_J Is Nothing Then
						_UsrCAd_BcoCont_J = TearOff.UsrCAd_BcoCont
					End If
					Return _UsrCAd_BcoCont_J
				End Get	
			End Property
		
			Private _DataCad_BcoCont_J As JoinCondition = Nothing
			Public ReadOnly Property DataCad_BcoCont() As JoinCondition
				Get 
					If _DataCad_BcoCont_J Is Nothing Then
						_DataCad_BcoCont_J = TearOff.DataCad_BcoCont
					End If
					Return _DataCad_BcoCont_J
				End Get	
			End Property
		
			Private _joinparameter as JoinParameter
		End Class


	<ComVisible(False)>		
	Public class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check before use;
		''' each successful lookup wraps the stored JoinParameter in a new JoinClause.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property

	End Class

		Private _joins As JoinsProxy = Nothing
		''' <summary>
		''' The proxy is created once and handed to Query.SetJoins on that first access, so later
		''' reads return the same list the Query was given.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

		''' <summary>
		''' Column list and placeholders come from one loop over the parameters CreateParameters
		''' appended, so both follow the order the positional ? markers bind in. With the six
		''' columns this gives INSERT INTO [BancoContaUsuarios]
		''' ([Empresa_BcoCont],...,[DataCad_BcoCont]) VALUES (?,?,?,?,?,?). ToString(0, Length - 1)
		''' drops the trailing comma, which needs at least one appended parameter.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim campos As New System.Text.StringBuilder
			Dim param As New System.Text.StringBuilder

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)

			For	Each prm As UAUADODB.Parameter In cmd.Parameters
				campos.Append("[")
				campos.Append(prm.Name.Replace("@", ""))
				campos.Append("],")
				
				param.Append("?,")	
			Next

			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), param.ToString(0, param.Length - 1))

			Return (cmd)

		End Function

''' <summary>
''' All six parameters are appended before GetSQLUpdate runs because it builds the text from that
''' parameter collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)

			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters) 

			Return (cmd)
			
        End Function
		
		
''' <summary>
''' Only the four key parameters are appended. The text starts with the declarations
''' CriaDeclaracaoParametros builds from them, followed by the DELETE whose predicate comes from
''' GetWherePrimaryKey.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.Empresa_BcoCont)
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.Conta_BcoCont)
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.Banco_BcoCont)
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.Usuario_BcoCont)
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        
			Return (cmd)

End Function

	''' <summary>
	''' The append order fixes both the INSERT column order and the position each value binds to; a
	''' change to the column set has to be made here and kept in that order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
				
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.Empresa_BcoCont)
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.Conta_BcoCont)
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.Banco_BcoCont)
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.Usuario_BcoCont)
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.UsrCAd_BcoCont)
		
			cmd.Parameters.Append(_BancoContaUsuarios.Parameters.DataCad_BcoCont)


	End Sub


	''' <summary>
	''' The four key columns in Banco, Conta, Empresa, Usuario order; the array is declared with
	''' upper bound 3, so a fifth key column needs the bound raised as well.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Dim primaryKeyFields(3) As String

		 primaryKeyFields(0) = "Banco_BcoCont"
		 primaryKeyFields(1) = "Conta_BcoCont"
		 primaryKeyFields(2) = "Empresa_BcoCont"
		 primaryKeyFields(3) = "Usuario_BcoCont"

		Return primaryKeyFields

	End Function

	''' <summary>
	''' Positions the cursor by stepping from the start. Index 0 or below stays on the first row,
	''' and Index 2 takes two MoveNext calls to reach the third row. An Index at or beyond RowCount
	''' takes RowCount - 1 steps, so with RowCount 3 and Index 5 the cursor ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 0 any Index is at least RowCount, so the method only rewinds; the loop
		' from 0 to -2 takes no steps.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If
	End Sub
	


#Region "DBCitizen Bussines Rule"

''' <summary>
''' Validation step shared by AddNew, Insert and Alter; the bare Throw rethrows with the original
''' stack, so callers see the ExceptionValoresInvalidos raised below.
''' </summary>
Private Sub ValidaDados(ByVal objBancoContaUsuariosInfo As BancoContaUsuariosInfo)

        Try

            'Função que valida a existencia de campos(colunas) null
            ValidaDadosNotNull(objBancoContaUsuariosInfo)

                        Catch ex As Exception
            Throw
        End Try


    End Sub

    Private Sub ValidaDELETE(ByVal Banco_BcoCont As Int16, ByVal Conta_BcoCont As String, ByVal Empresa_BcoCont As Int16, ByVal Usuario_BcoCont As String) 

    End Sub

    ''' <summary>
    ''' Collects every failing column before throwing, so one call reports all problems together.
    ''' With Conta_BcoCont and UsrCAd_BcoCont both Nothing, the value passed is
    ''' Conta_BcoCont,UsrCAd_BcoCont, with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objBancoContaUsuariosInfo As BancoContaUsuariosInfo)

        Dim ValoresInvalidos As String = ""

        Try

                If objBancoContaUsuariosInfo.Conta_BcoCont   Is Nothing Then ValoresInvalidos &= "Conta_BcoCont,"   
If objBancoContaUsuariosInfo.Usuario_BcoCont   Is Nothing Then ValoresInvalidos &= "Usuario_BcoCont,"   
If objBancoContaUsuariosInfo.UsrCAd_BcoCont   Is Nothing Then ValoresInvalidos &= "UsrCAd_BcoCont,"   
If objBancoContaUsuariosInfo.DataCad_BcoCont  =  "#12:00:00 AM#" Then ValoresInvalidos &= "DataCad_BcoCont," 
            If ValoresInvalidos <> "" Then Throw New ExceptionValoresInvalidos("", ValoresInvalidos)

        Catch ex As Exception
            'Tratamento de exceções
            Throw
        End Try


    End Sub
#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Turns add into upsert against the loaded recordset: with rows present it looks the key up
    ''' and calls MyBase.AddNew only when the lookup ends at EOF, and with no rows loaded it always
    ''' adds. The assignments below then write to whichever row is current, the new one or the
    ''' match.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objBancoContaUsuariosInfo As BancoContaUsuariosInfo)

        Try

            ValidaDados(objBancoContaUsuariosInfo)

            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey moves the cursor, so after this call the current row is either
                ' the matching one or EOF.
                Me.FindByPrimaryKey(objBancoContaUsuariosInfo)

                'Verifica se achou um registro. Se achou não insere e sim altera, para simular que efetuou a inserção.
                If (Me.DefaultView.EOF) Then

                    MyBase.AddNew()

                End If

            Else

                MyBase.AddNew()

            End If

			  ' Key columns are written too, so on a matched row they are rewritten with the same
			  ' values.
			  Me.Empresa_BcoCont = objBancoContaUsuariosInfo.Empresa_BcoCont
			  Me.Conta_BcoCont = objBancoContaUsuariosInfo.Conta_BcoCont
			  Me.Banco_BcoCont = objBancoContaUsuariosInfo.Banco_BcoCont
			  Me.Usuario_BcoCont = objBancoContaUsuariosInfo.Usuario_BcoCont
			  Me.UsrCAd_BcoCont = objBancoContaUsuariosInfo.UsrCAd_BcoCont
			  Me.DataCad_BcoCont = objBancoContaUsuariosInfo.DataCad_BcoCont
			
        Catch ex As Exception

            'Tratamento de exceções
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Validates first, so an object failing the null checks never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objBancoContaUsuariosInfo As BancoContaUsuariosInfo)

        Try

            ValidaDados(objBancoContaUsuariosInfo)

            MyBase.Insert(objBancoContaUsuariosInfo)

        Catch ex As Exception

            'Tratamento de exceções
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validation runs before the base Alter sees the object.
    ''' </summary>
    Public Sub Alter(ByVal objBancoContaUsuariosInfo As BancoContaUsuariosInfo)

        Try

            ValidaDados(objBancoContaUsuariosInfo)

            MyBase.Alter(objBancoContaUsuariosInfo)

        Catch ex As Exception

            'Tratamento de exceções
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object holding only the four key values and passes it to the overload below,
    ''' so both entry points share one delete path.
    ''' </summary>
    Public Sub Delete(ByVal Banco_BcoCont As Int16, ByVal Conta_BcoCont As String, ByVal Empresa_BcoCont As Int16, ByVal Usuario_BcoCont As String)

        Try

            ValidaDELETE(Banco_BcoCont, Conta_BcoCont, Empresa_BcoCont, Usuario_BcoCont)

            Dim objBancoContaUsuariosInfo As _ 
        New BancoContaUsuariosInfo

			   objBancoContaUsuariosInfo.Empresa_BcoCont = Empresa_BcoCont
			   objBancoContaUsuariosInfo.Conta_BcoCont = Conta_BcoCont
			   objBancoContaUsuariosInfo.Banco_BcoCont = Banco_BcoCont
			   objBancoContaUsuariosInfo.Usuario_BcoCont = Usuario_BcoCont
			
            Me.Delete(objBancoContaUsuariosInfo)
        Catch ex As Exception

            'Tratamento de exceções
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then, when a recordset is loaded, removes the same key
    ''' from it so the in-memory rows match. The local lookup uses a fresh info object holding only
    ''' the key columns.
    ''' </summary>
    Public Sub Delete(ByVal objBancoContaUsuariosInfo As BancoContaUsuariosInfo)

        Dim objBancoContaUsuarios As New BancoContaUsuarios()

        Try

            ValidaDELETE(objBancoContaUsuariosInfo.Banco_BcoCont, objBancoContaUsuariosInfo.Conta_BcoCont, objBancoContaUsuariosInfo.Empresa_BcoCont, objBancoContaUsuariosInfo.Usuario_BcoCont)

            MyBase.Delete(objBancoContaUsuariosInfo)

            ' RowCount 0 means nothing is loaded locally, so only the base delete runs.
            If Me.RowCount <> 0 Then

                'Armazena posição do recordset atual para se movimentar dentro do mesmo antes de ser efetuado o filtro
                Me.ArmazenarPosicaoEFiltro()

                Dim ObjBancoContaUsuariosInfoAux As New BancoContaUsuariosInfo()

				        ObjBancoContaUsuariosInfoAux.Empresa_BcoCont = objBancoContaUsuariosInfo.Empresa_BcoCont
				        ObjBancoContaUsuariosInfoAux.Conta_BcoCont = objBancoContaUsuariosInfo.Conta_BcoCont
				        ObjBancoContaUsuariosInfoAux.Banco_BcoCont = objBancoContaUsuariosInfo.Banco_BcoCont
				        ObjBancoContaUsuariosInfoAux.Usuario_BcoCont = objBancoContaUsuariosInfo.Usuario_BcoCont

                Me.FindByPrimaryKey(ObjBancoContaUsuariosInfoAux)

                    If (Not Me.DefaultView.EOF) Then
                        ' adAffectCurrent limits both calls to the row FindByPrimaryKey positioned
                        ' on; when that lookup ends at EOF nothing is removed locally.
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                    End If

                'Remove o filtro atribuido para deletar o registro apenas da tabela temporário e restaura a posição anterior ao filtro ser aplicado                
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            'Tratamento de exceções
            Throw

        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Copies the six columns of the current row into a new info object through the typed
    ''' properties; it is the reverse of the AddNew overload, which writes an info object into a
    ''' row.
    ''' </summary>
    Public Function GetInfoData() As BancoContaUsuariosInfo

        Dim objBancoContaUsuariosInfo As New BancoContaUsuariosInfo

        ' The condition is false when the view is at BOF or EOF, which ADO reports when there is
        ' no current row. In that case the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			  objBancoContaUsuariosInfo.Empresa_BcoCont = Empresa_BcoCont
			  objBancoContaUsuariosInfo.Conta_BcoCont = Conta_BcoCont
			  objBancoContaUsuariosInfo.Banco_BcoCont = Banco_BcoCont
			  objBancoContaUsuariosInfo.Usuario_BcoCont = Usuario_BcoCont
			  objBancoContaUsuariosInfo.UsrCAd_BcoCont = UsrCAd_BcoCont
			  objBancoContaUsuariosInfo.DataCad_BcoCont = DataCad_BcoCont
			
        End If

        Return objBancoContaUsuariosInfo

    End Function

End Class
