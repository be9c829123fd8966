' Maps one database table of rows with seven columns to an in-memory entity built on
' SqlClientEntity, for loading, editing, inserting, updating and deleting rows through UAUADODB
' commands. Typed properties read and write the current row, and the s_ properties convert the
' same columns to and from text, with an empty string standing for a null column. The Where,
' Aggregate and Joins members build query conditions lazily and register each one on the base
' Query object the first time it is read. The Info-based methods validate a
' ConfigParcelasVendaAutoInfo, then hand it to the base class, and keep any loaded rows in step
' with the database. The base class calls GetInsertCommand, GetUpdateCommand and GetDeleteCommand,
' which rely on the fixed parameter order that CreateParameters sets up.
Imports System
Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work through a derived class; Delete(Info) creates one as
''' ConfigParcelasVendaAuto.
''' </summary>
Public MustInherit Class _ConfigParcelasVendaAuto
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name that every generated SELECT, INSERT and DELETE string
		' uses. The where-parameter registration also uses it, so it must be set before any of
		' those run.
		Me.QuerySource = "ConfigParcelasVendaAuto"
						
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table. No parameters are needed, so Nothing is passed as the
	''' parameter list.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	
	''' <summary>
	''' Builds the text in three parts: a parameter declaration prefix from
	''' CriaDeclaracaoParametros, then the SELECT ending in "WHERE ", then the key predicate from
	''' GetWherePrimaryKey. Because strWherePrimaryKey is still empty when the SELECT is built, the
	''' predicate only reaches the SQL through the final concatenation in the LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_cpva As Long) As Boolean


		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey As String = ""

		' Keyed by the shared @Num_cpva parameter definition, so the declaration prefix and the
		' key predicate both refer to that same name.
		parameters.Add(_ConfigParcelasVendaAuto.Parameters.Num_cpva, Num_cpva)

		Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey
		strWherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL & strWherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class Parameters
        Public Shared ReadOnly Property Num_cpva As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_cpva", SqlDbType.BigInt, 0)	
			End Get
		End Property
        Public Shared ReadOnly Property NumMva_cpva As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMva_cpva", SqlDbType.BigInt, 0)	
			End Get
		End Property
        Public Shared ReadOnly Property Tipo_cpva As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_cpva", SqlDbType.VarChar, 3)	
			End Get
		End Property
        Public Shared ReadOnly Property NovaDataVencimento_cpva As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NovaDataVencimento_cpva", SqlDbType.DateTime, 0)	
			End Get
		End Property
        Public Shared ReadOnly Property Empresa_cpva As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_cpva", SqlDbType.SmallInt, 0)	
			End Get
		End Property
        Public Shared ReadOnly Property Obra_cpva As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_cpva", SqlDbType.VarChar, 5)	
			End Get
		End Property
        Public Shared ReadOnly Property NumObe_cpva As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumObe_cpva", SqlDbType.Int, 0)	
			End Get
		End Property

	End Class

	<ComClass()>
	Public Class ConfigParcelasVendaAutoColumnNames
		Public Sub New()

		End Sub
				
		Public ReadOnly Property Num_cpva() As String
			Get
				Return "Num_cpva"
			End Get
		End Property
				
		Public ReadOnly Property NumMva_cpva() As String
			Get
				Return "NumMva_cpva"
			End Get
		End Property
				
		Public ReadOnly Property Tipo_cpva() As String
			Get
				Return "Tipo_cpva"
			End Get
		End Property
				
		Public ReadOnly Property NovaDataVencimento_cpva() As String
			Get
				Return "NovaDataVencimento_cpva"
			End Get
		End Property
				
		Public ReadOnly Property Empresa_cpva() As String
			Get
				Return "Empresa_cpva"
			End Get
		End Property
				
		Public ReadOnly Property Obra_cpva() As String
			Get
				Return "Obra_cpva"
			End Get
		End Property
				
		Public ReadOnly Property NumObe_cpva() As String
			Get
				Return "NumObe_cpva"
			End Get
		End Property

	End Class

	Private _ConfigParcelasVendaAutoColumnNames As ConfigParcelasVendaAutoColumnNames
	''' <summary>
	''' Creates the COM-visible name holder on first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigParcelasVendaAutoColumnNames
		If _ConfigParcelasVendaAutoColumnNames Is Nothing Then
			_ConfigParcelasVendaAutoColumnNames = New ConfigParcelasVendaAutoColumnNames()
		End If
		Return _ConfigParcelasVendaAutoColumnNames
	End Function

	
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class ColumnNames
		
        Public Const Num_cpva As String = "Num_cpva"
        Public Const NumMva_cpva As String = "NumMva_cpva"
        Public Const Tipo_cpva As String = "Tipo_cpva"
        Public Const NovaDataVencimento_cpva As String = "NovaDataVencimento_cpva"
        Public Const Empresa_cpva As String = "Empresa_cpva"
        Public Const Obra_cpva As String = "Obra_cpva"
        Public Const NumObe_cpva As String = "NumObe_cpva"

	End Class

	''' <summary>
	''' Holds one Field slot per column. Each slot is passed to GetField together with its column
	''' name whenever a typed property is read or written.
	''' </summary>
	Private Class MyFields

		Public Property Num_cpva As Field
		Public Property NumMva_cpva As Field
		Public Property Tipo_cpva As Field
		Public Property NovaDataVencimento_cpva As Field
		Public Property Empresa_cpva As Field
		Public Property Obra_cpva As Field
		Public Property NumObe_cpva As Field

	End Class

	Private fields As New MyFields()
		
	''' <summary>
	''' Each typed property reads or writes the column on the current row through the matching
	''' Get/Set helper of the base class. Reading a null column through these properties is handled
	''' by the base helpers; use the s_ form or IsColumnNull to see nulls.
	''' </summary>
	Public Overridable Property Num_cpva As Long
		Get
			Return MyBase.GetLong(Me.GetField(fields.Num_cpva, "Num_cpva"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(Me.GetField(fields.Num_cpva, "Num_cpva"), Value)
		End Set
	End Property	
		
	Public Overridable Property NumMva_cpva As Long
		Get
			Return MyBase.GetLong(Me.GetField(fields.NumMva_cpva, "NumMva_cpva"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(Me.GetField(fields.NumMva_cpva, "NumMva_cpva"), Value)
		End Set
	End Property	
		
	Public Overridable Property Tipo_cpva As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Tipo_cpva, "Tipo_cpva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Tipo_cpva, "Tipo_cpva"), Value)
		End Set
	End Property	
		
	Public Overridable Property NovaDataVencimento_cpva As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.NovaDataVencimento_cpva, "NovaDataVencimento_cpva"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.NovaDataVencimento_cpva, "NovaDataVencimento_cpva"), Value)
		End Set
	End Property	
		
	Public Overridable Property Empresa_cpva As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.Empresa_cpva, "Empresa_cpva"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(Me.GetField(fields.Empresa_cpva, "Empresa_cpva"), Value)
		End Set
	End Property	
		
	Public Overridable Property Obra_cpva As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Obra_cpva, "Obra_cpva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Obra_cpva, "Obra_cpva"), Value)
		End Set
	End Property	
		
	Public Overridable Property NumObe_cpva As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumObe_cpva, "NumObe_cpva"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.NumObe_cpva, "NumObe_cpva"), Value)
		End Set
	End Property	

#Region "String Properties"

	''' <summary>
	''' Text form of the columns. A null column reads as String.Empty, and assigning String.Empty
	''' sets the column to null. Any other text is converted by the base SetXAsString helper and
	''' stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_cpva As String
		Get
			If MyBase.IsColumnNull("Num_cpva") Then
				Return String.Empty
			End If

			Return MyBase.GetLongAsString(Me.GetField(fields.Num_cpva, "Num_cpva"))					
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Num_cpva")
			Else
				Num_cpva = MyBase.SetLongAsString(Value)
			End If					
		End Set
	End Property
		
	Public Overridable Property s_NumMva_cpva As String
		Get
			If MyBase.IsColumnNull("NumMva_cpva") Then
				Return String.Empty
			End If

			Return MyBase.GetLongAsString(Me.GetField(fields.NumMva_cpva, "NumMva_cpva"))					
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("NumMva_cpva")
			Else
				NumMva_cpva = MyBase.SetLongAsString(Value)
			End If					
		End Set
	End Property
		
	Public Overridable Property s_Tipo_cpva As String
		Get
			If MyBase.IsColumnNull("Tipo_cpva") Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.Tipo_cpva, "Tipo_cpva"))					
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				' Because an empty string means null here, a Tipo_cpva that is really an empty
				' string cannot be stored through s_Tipo_cpva. Use the typed Tipo_cpva property
				' for that.
				MyBase.SetColumnNull("Tipo_cpva")
			Else
				Tipo_cpva = MyBase.SetStringAsString(Value)
			End If					
		End Set
	End Property
		
	Public Overridable Property s_NovaDataVencimento_cpva As String
		Get
			If MyBase.IsColumnNull("NovaDataVencimento_cpva") Then
				Return String.Empty
			End If

			Return MyBase.GetDateTimeAsString(Me.GetField(fields.NovaDataVencimento_cpva, "NovaDataVencimento_cpva"))					
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("NovaDataVencimento_cpva")
			Else
				NovaDataVencimento_cpva = MyBase.SetDateTimeAsString(Value)
			End If					
		End Set
	End Property
		
	Public Overridable Property s_Empresa_cpva As String
		Get
			If MyBase.IsColumnNull("Empresa_cpva") Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_cpva, "Empresa_cpva"))					
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Empresa_cpva")
			Else
				Empresa_cpva = MyBase.SetShortAsString(Value)
			End If					
		End Set
	End Property
		
	Public Overridable Property s_Obra_cpva As String
		Get
			If MyBase.IsColumnNull("Obra_cpva") Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.Obra_cpva, "Obra_cpva"))					
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Obra_cpva")
			Else
				Obra_cpva = MyBase.SetStringAsString(Value)
			End If					
		End Set
	End Property
		
	Public Overridable Property s_NumObe_cpva As String
		Get
			If MyBase.IsColumnNull("NumObe_cpva") Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumObe_cpva, "NumObe_cpva"))					
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("NumObe_cpva")
			Else
				NumObe_cpva = MyBase.SetIntegerAsString(Value)
			End If					
		End Set
	End Property

#End Region


#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and kept for the life of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Num_cpva() As WhereParameter
			Get
				If _Num_cpva_W Is Nothing Then
					' The TearOff getter creates and registers a new parameter on every call, so
					' this cache is what prevents duplicate registrations.
					_Num_cpva_W = TearOff.Num_cpva
				End If
				Return _Num_cpva_W
			End Get
		End Property
		
		Public ReadOnly Property NumMva_cpva() As WhereParameter
			Get
				If _NumMva_cpva_W Is Nothing Then
					_NumMva_cpva_W = TearOff.NumMva_cpva
				End If
				Return _NumMva_cpva_W
			End Get
		End Property
		
		Public ReadOnly Property Tipo_cpva() As WhereParameter
			Get
				If _Tipo_cpva_W Is Nothing Then
					_Tipo_cpva_W = TearOff.Tipo_cpva
				End If
				Return _Tipo_cpva_W
			End Get
		End Property
		
		Public ReadOnly Property NovaDataVencimento_cpva() As WhereParameter
			Get
				If _NovaDataVencimento_cpva_W Is Nothing Then
					_NovaDataVencimento_cpva_W = TearOff.NovaDataVencimento_cpva
				End If
				Return _NovaDataVencimento_cpva_W
			End Get
		End Property
		
		Public ReadOnly Property Empresa_cpva() As WhereParameter
			Get
				If _Empresa_cpva_W Is Nothing Then
					_Empresa_cpva_W = TearOff.Empresa_cpva
				End If
				Return _Empresa_cpva_W
			End Get
		End Property
		
		Public ReadOnly Property Obra_cpva() As WhereParameter
			Get
				If _Obra_cpva_W Is Nothing Then
					_Obra_cpva_W = TearOff.Obra_cpva
				End If
				Return _Obra_cpva_W
			End Get
		End Property
		
		Public ReadOnly Property NumObe_cpva() As WhereParameter
			Get
				If _NumObe_cpva_W Is Nothing Then
					_NumObe_cpva_W = TearOff.NumObe_cpva
				End If
				Return _NumObe_cpva_W
			End Get
		End Property
			
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_cpva() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cpva, Parameters.Num_cpva, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMva_cpva() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMva_cpva, Parameters.NumMva_cpva, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_cpva() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cpva, Parameters.Tipo_cpva, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NovaDataVencimento_cpva() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NovaDataVencimento_cpva, Parameters.NovaDataVencimento_cpva, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_cpva() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cpva, Parameters.Empresa_cpva, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cpva() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cpva, Parameters.Obra_cpva, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumObe_cpva() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumObe_cpva, Parameters.NumObe_cpva, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Clears the cached parameters and also flushes the query's where list. Both steps are
		''' needed: if only the query were flushed, the cached fields would keep returning
		''' parameters that are no longer registered, and later reads would not add them back.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_cpva_W = Nothing
			_NumMva_cpva_W = Nothing
			_Tipo_cpva_W = Nothing
			_NovaDataVencimento_cpva_W = Nothing
			_Empresa_cpva_W = Nothing
			_Obra_cpva_W = Nothing
			_NumObe_cpva_W = Nothing
			Me._entity.Query.FlushWhereParameters()
	
		End Sub
	
		Private _Num_cpva_W As WhereParameter = Nothing
		Private _NumMva_cpva_W As WhereParameter = Nothing
		Private _Tipo_cpva_W As WhereParameter = Nothing
		Private _NovaDataVencimento_cpva_W As WhereParameter = Nothing
		Private _Empresa_cpva_W As WhereParameter = Nothing
		Private _Obra_cpva_W As WhereParameter = Nothing
		Private _NumObe_cpva_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Created on first access with this entity as its target, then reused.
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
#End Region	

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        Public ReadOnly Property Num_cpva() As AggregateParameter
            Get
                If _Num_cpva_W Is Nothing Then
                    _Num_cpva_W = TearOff.Num_cpva
                End If
                Return _Num_cpva_W
            End Get
        End Property

        Public ReadOnly Property NumMva_cpva() As AggregateParameter
            Get
                If _NumMva_cpva_W Is Nothing Then
                    _NumMva_cpva_W = TearOff.NumMva_cpva
                End If
                Return _NumMva_cpva_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cpva() As AggregateParameter
            Get
                If _Tipo_cpva_W Is Nothing Then
                    _Tipo_cpva_W = TearOff.Tipo_cpva
                End If
                Return _Tipo_cpva_W
            End Get
        End Property

        Public ReadOnly Property NovaDataVencimento_cpva() As AggregateParameter
            Get
                If _NovaDataVencimento_cpva_W Is Nothing Then
                    _NovaDataVencimento_cpva_W = TearOff.NovaDataVencimento_cpva
                End If
                Return _NovaDataVencimento_cpva_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cpva() As AggregateParameter
            Get
                If _Empresa_cpva_W Is Nothing Then
                    _Empresa_cpva_W = TearOff.Empresa_cpva
                End If
                Return _Empresa_cpva_W
            End Get
        End Property

        Public ReadOnly Property Obra_cpva() As AggregateParameter
            Get
                If _Obra_cpva_W Is Nothing Then
                    _Obra_cpva_W = TearOff.Obra_cpva
                End If
                Return _Obra_cpva_W
            End Get
        End Property

        Public ReadOnly Property NumObe_cpva() As AggregateParameter
            Get
                If _NumObe_cpva_W Is Nothing Then
                    _NumObe_cpva_W = TearOff.NumObe_cpva
                End If
                Return _NumObe_cpva_W
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_cpva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cpva, Parameters.Num_cpva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumMva_cpva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMva_cpva, Parameters.NumMva_cpva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Tipo_cpva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cpva, Parameters.Tipo_cpva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NovaDataVencimento_cpva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NovaDataVencimento_cpva, Parameters.NovaDataVencimento_cpva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Empresa_cpva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cpva, Parameters.Empresa_cpva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Obra_cpva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cpva, Parameters.Obra_cpva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumObe_cpva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumObe_cpva, Parameters.NumObe_cpva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class


        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes the query's aggregate list together,
        ''' for the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_cpva_W = Nothing
            _NumMva_cpva_W = Nothing
            _Tipo_cpva_W = Nothing
            _NovaDataVencimento_cpva_W = Nothing
            _Empresa_cpva_W = Nothing
            _Obra_cpva_W = Nothing
            _NumObe_cpva_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_cpva_W As AggregateParameter = Nothing
        Private _NumMva_cpva_W As AggregateParameter = Nothing
        Private _Tipo_cpva_W As AggregateParameter = Nothing
        Private _NovaDataVencimento_cpva_W As AggregateParameter = Nothing
        Private _Empresa_cpva_W As AggregateParameter = Nothing
        Private _Obra_cpva_W As AggregateParameter = Nothing
        Private _NumObe_cpva_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

	''' <summary>
	''' Builds an INSERT for every parameter except Num_cpva, then appends SELECT ? =
	''' SCOPE_IDENTITY() so the new identity value comes back through Num_cpva as an output
	''' parameter. The ? placeholders are positional. The six value placeholders match the first six
	''' parameters, and the final ? matches Num_cpva only because CreateParameters appends it last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strInsert As New StringBuilder()
		Dim strValues As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' With six non-key parameters, strInsert becomes "[NumMva_cpva],...,[NumObe_cpva]," and
		' strValues "?,?,?,?,?,?,". The ToString(0, Length - 1) calls below drop the trailing
		' comma from each.
		For Each p As Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_cpva.Name Then
				strInsert.Append("[")
				' Parameter names carry an "@" prefix, for example "@Tipo_cpva", which is stripped
				' to get the column name.
				strInsert.Append(p.Name.Replace("@", ""))
				strInsert.Append("],")
				strValues.Append("?,")
			End If
		Next
		
		'Selecionar automaticamente o novo Id inserido
		Dim idParameter As New ParameterClass()
		' Output direction lets the provider write the SCOPE_IDENTITY result back into this
		' parameter after the command executes.
		cmd.Parameters(Parameters.Num_cpva.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
		" SELECT {3} = SCOPE_IDENTITY()  ", _
		Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), _
				strValues.ToString(0, strValues.Length - 1), "?")

		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert. GetSQLUpdate builds the statement text
	''' from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is needed. The statement is the declaration prefix followed by DELETE
	''' ... WHERE plus the primary-key predicate for Num_cpva.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim whereSQL As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_cpva)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order is significant: the insert command text depends on Num_cpva being the last
	''' parameter, because its output ? is the last placeholder.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
        cmd.Parameters.Append(Parameters.NumMva_cpva)
        cmd.Parameters.Append(Parameters.Tipo_cpva)
        cmd.Parameters.Append(Parameters.NovaDataVencimento_cpva)
        cmd.Parameters.Append(Parameters.Empresa_cpva)
        cmd.Parameters.Append(Parameters.Obra_cpva)
        cmd.Parameters.Append(Parameters.NumObe_cpva)
        cmd.Parameters.Append(Parameters.Num_cpva)

    End Sub
	
    ''' <summary>
    ''' Num_cpva is the only key column. GetWherePrimaryKey, used by the load and delete commands,
    ''' is built from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"Num_cpva"}
	
    End Function

	
    ''' <summary>
    ''' Matches the insert, which omits Num_cpva from the column list and reads it back from
    ''' SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_cpva"
    End Function
    
    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and then calling MoveNext
    ''' Index times. For example, Index 3 with 5 rows rewinds and moves three times, ending on the
    ''' fourth row. Zero or negative values leave the cursor on the first row. With no rows, Index 0
    ''' already meets the first branch and only Rewind runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim vIndex As Integer

        ' An Index at or beyond RowCount moves forward RowCount - 1 times from the first row,
        ' ending on the last row.
        If Index >= RowCount Then
            Rewind()
            For vIndex = 0 To RowCount - 2
                MoveNext()
            Next
            Exit Sub
        End If
        If Index <= 0 Then
            Rewind()
            Exit Sub
        End If
        Rewind()
        For vIndex = 0 To (Index - 1)
            MoveNext()
        Next

    End Sub

	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built on first use over the same JoinParameter, so conditions it adds land in that
		''' join's JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the join's condition dictionary and the local caches together, so no cached
		''' property keeps returning a condition that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
    		Me._joinparameter.JoinConditions.Clear()
    		Me._Num_cpva_J = Nothing
    		Me._NumMva_cpva_J = Nothing
    		Me._Tipo_cpva_J = Nothing
    		Me._NovaDataVencimento_cpva_J = Nothing
    		Me._Empresa_cpva_J = Nothing
    		Me._Obra_cpva_J = Nothing
    		Me._NumObe_cpva_J = Nothing
		End Sub

    	Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Col as String

			If Not (FromJoinClause Is Nothing) Then
		    	Col = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
		    Else
		    	Col = ColumnParameter.Name.Replace("@","")
		    End If

		    Dim joinCondition as JoinCondition
		    If Me._joinparameter.JoinConditions.ContainsKey(Col) Then
		        joinCondition = Me._joinparameter.JoinConditions(Col)
            Else
                joinCondition = new JoinCondition(Col, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
		    End If
		
		    Return joinCondition
		
    	End Function

		Public ReadOnly Property Num_cpva() As JoinCondition
			Get
				If _Num_cpva_J Is Nothing Then
					' The TearOff getter already reuses an existing dictionary entry. This field
					' only saves repeating that lookup while this wrapper lives.
					_Num_cpva_J = TearOff.Num_cpva
				End If
				Return _Num_cpva_J
			End Get
		End Property
		
		Public ReadOnly Property NumMva_cpva() As JoinCondition
			Get
				If _NumMva_cpva_J Is Nothing Then
					_NumMva_cpva_J = TearOff.NumMva_cpva
				End If
				Return _NumMva_cpva_J
			End Get
		End Property
		
		Public ReadOnly Property Tipo_cpva() As JoinCondition
			Get
				If _Tipo_cpva_J Is Nothing Then
					_Tipo_cpva_J = TearOff.Tipo_cpva
				End If
				Return _Tipo_cpva_J
			End Get
		End Property
		
		Public ReadOnly Property NovaDataVencimento_cpva() As JoinCondition
			Get
				If _NovaDataVencimento_cpva_J Is Nothing Then
					_NovaDataVencimento_cpva_J = TearOff.NovaDataVencimento_cpva
				End If
				Return _NovaDataVencimento_cpva_J
			End Get
		End Property
		
		Public ReadOnly Property Empresa_cpva() As JoinCondition
			Get
				If _Empresa_cpva_J Is Nothing Then
					_Empresa_cpva_J = TearOff.Empresa_cpva
				End If
				Return _Empresa_cpva_J
			End Get
		End Property
		
		Public ReadOnly Property Obra_cpva() As JoinCondition
			Get
				If _Obra_cpva_J Is Nothing Then
					_Obra_cpva_J = TearOff.Obra_cpva
				End If
				Return _Obra_cpva_J
			End Get
		End Property
		
		Public ReadOnly Property NumObe_cpva() As JoinCondition
			Get
				If _NumObe_cpva_J Is Nothing Then
					_NumObe_cpva_J = TearOff.NumObe_cpva
				End If
				Return _NumObe_cpva_J
			End Get
		End Property
			
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_cpva() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_cpva") Then
						where = _clause.JoinConditions("Num_cpva")
					Else	
						where = new JoinCondition("Num_cpva", Parameters.Num_cpva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigParcelasVendaAuto")
						_clause.AddJoinCondition(where)	
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMva_cpva() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumMva_cpva") Then
						where = _clause.JoinConditions("NumMva_cpva")
					Else	
						where = new JoinCondition("NumMva_cpva", Parameters.NumMva_cpva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigParcelasVendaAuto")
						_clause.AddJoinCondition(where)	
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_cpva() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Tipo_cpva") Then
						where = _clause.JoinConditions("Tipo_cpva")
					Else	
						where = new JoinCondition("Tipo_cpva", Parameters.Tipo_cpva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigParcelasVendaAuto")
						_clause.AddJoinCondition(where)	
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NovaDataVencimento_cpva() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NovaDataVencimento_cpva") Then
						where = _clause.JoinConditions("NovaDataVencimento_cpva")
					Else	
						where = new JoinCondition("NovaDataVencimento_cpva", Parameters.NovaDataVencimento_cpva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigParcelasVendaAuto")
						_clause.AddJoinCondition(where)	
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_cpva() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Empresa_cpva") Then
						where = _clause.JoinConditions("Empresa_cpva")
					Else	
						where = new JoinCondition("Empresa_cpva", Parameters.Empresa_cpva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigParcelasVendaAuto")
						_clause.AddJoinCondition(where)	
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cpva() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_cpva") Then
						where = _clause.JoinConditions("Obra_cpva")
					Else	
						where = new JoinCondition("Obra_cpva", Parameters.Obra_cpva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigParcelasVendaAuto")
						_clause.AddJoinCondition(where)	
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumObe_cpva() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumObe_cpva") Then
						where = _clause.JoinConditions("NumObe_cpva")
					Else	
						where = new JoinCondition("NumObe_cpva", Parameters.NumObe_cpva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigParcelasVendaAuto")
						_clause.AddJoinCondition(where)	
					End If
					
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class

	    Private _Num_cpva_J As JoinCondition = Nothing
	    Private _NumMva_cpva_J As JoinCondition = Nothing
	    Private _Tipo_cpva_J As JoinCondition = Nothing
	    Private _NovaDataVencimento_cpva_J As JoinCondition = Nothing
	    Private _Empresa_cpva_J As JoinCondition = Nothing
	    Private _Obra_cpva_J As JoinCondition = Nothing
	    Private _NumObe_cpva_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class


	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property [Get](ByVal JoinedAlias As String) As JoinClause
            Get
                Dim jParameter As JoinClause
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every indexer read, so the cached fields of a
                    ' JoinClause do not persist between reads. The conditions themselves persist
                    ' in the underlying JoinParameter.
                    jParameter = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    jParameter = Nothing
                End If

                Return jParameter
            End Get
        End Property


    End Class

    Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first access and registered with the query through SetJoins at that moment, so
	''' joins added later through this list are part of that query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then			
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property	

	''' <summary>
	''' Currently applies only the required-field check. Catch and Throw rethrow the original
	''' exception with its stack trace.
	''' </summary>
	Private Sub ValidaDados(objConfigParcelasVendaAutoInfo as ConfigParcelasVendaAutoInfo)
		Try
			ValidaDadosNotNull(objConfigParcelasVendaAutoInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(Num_cpva as Long)
	End Sub
	
	''' <summary>
	''' Collects every missing required field before failing, so one exception names them all. For
	''' example, a missing Tipo_cpva and Obra_cpva gives "Tipo_cpva,Obra_cpva," with the trailing
	''' comma kept. The date test compares against #12:00:00 AM#, which in Visual Basic is the
	''' default Date value, so an unset date counts as missing.
	''' </summary>
	Private Sub ValidaDadosNotNull(objConfigParcelasVendaAutoInfo as ConfigParcelasVendaAutoInfo)
	
		Dim camposObg As String = ""		
		Try
		
			If objConfigParcelasVendaAutoInfo.Tipo_cpva is nothing Then camposObg = camposObg & "Tipo_cpva,"
			If objConfigParcelasVendaAutoInfo.NovaDataVencimento_cpva = #12:00:00 AM# Then camposObg = camposObg & "NovaDataVencimento_cpva,"
			If objConfigParcelasVendaAutoInfo.Obra_cpva is nothing Then camposObg = camposObg & "Obra_cpva,"
		
			If camposObg <> "" Then
				Throw new ExceptionValoresInvalidos("", camposObg)
			End If			
			
		Catch ex as Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Upserts into the loaded rows. If rows are loaded, it looks the info up by key and reuses the
	''' found row, adding a row only when the search ends at EOF. With no rows loaded, it always
	''' adds one. Num_cpva is never copied, so an existing row keeps its key and a new row gets its
	''' key from the identity on insert.
	''' </summary>
	Public Overloads Sub AddNew(objConfigParcelasVendaAutoInfo as ConfigParcelasVendaAutoInfo)
		Try

			ValidaDados(objConfigParcelasVendaAutoInfo)
			If Me.RowCount <> 0 then
				Me.FindByPrimaryKey(objConfigParcelasVendaAutoInfo)
				If Me.DefaultView.EOF then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.NumMva_cpva = objConfigParcelasVendaAutoInfo.NumMva_cpva

			Me.Tipo_cpva = objConfigParcelasVendaAutoInfo.Tipo_cpva

			Me.NovaDataVencimento_cpva = objConfigParcelasVendaAutoInfo.NovaDataVencimento_cpva

			Me.Empresa_cpva = objConfigParcelasVendaAutoInfo.Empresa_cpva

			Me.Obra_cpva = objConfigParcelasVendaAutoInfo.Obra_cpva

			' NumObe_cpva is the only column whose nullness is carried over. The other columns are
			' copied as plain values, so a null in the info arrives as whatever its typed property
			' returns.
			If objConfigParcelasVendaAutoInfo.IsColumnNull(objConfigParcelasVendaAutoInfo.ColumnNames().NumObe_cpva) Then
				Me.SetColumnNull(objConfigParcelasVendaAutoInfo.ColumnNames().NumObe_cpva)
			Else
				Me.NumObe_cpva = objConfigParcelasVendaAutoInfo.NumObe_cpva
			End If
			
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
    ''' <summary>
    ''' Validates, lets the base class insert the info, then returns the info's Num_cpva converted
    ''' with CInt. CInt throws OverflowException for values outside the Integer range, even though
    ''' the column is a Long.
    ''' </summary>
    Public Function Insert(objConfigParcelasVendaAutoInfo As ConfigParcelasVendaAutoInfo) As Integer
		Try

			ValidaDados(objConfigParcelasVendaAutoInfo)
			
			MyBase.Insert(objConfigParcelasVendaAutoInfo)
            Return CInt(objConfigParcelasVendaAutoInfo.Num_cpva)
		Catch ex as Exception
			Throw
		End Try
	End Function
	
	''' <summary>
	''' Same validation as insert before the base class applies the update from the info object.
	''' </summary>
	Public Sub Alter(objConfigParcelasVendaAutoInfo as ConfigParcelasVendaAutoInfo)
		Try

			ValidaDados(objConfigParcelasVendaAutoInfo)
			MyBase.Alter(objConfigParcelasVendaAutoInfo)
			
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an info that carries only the key, which is all the delete command's parameter needs,
	''' and reuses the Info overload.
	''' </summary>
	Public Sub Delete(ByVal Num_cpva as Long)
		Try
		
			ValidaDELETE(Num_cpva)
			Dim objConfigParcelasVendaAutoInfo As ConfigParcelasVendaAutoInfo = New ConfigParcelasVendaAutoInfo()
			objConfigParcelasVendaAutoInfo.Num_cpva = Num_cpva
			Me.Delete(objConfigParcelasVendaAutoInfo)
			
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes in the database through the base class, then also removes the matching row from the
	''' rows already loaded here.
	''' </summary>
	Public Sub Delete(objConfigParcelasVendaAutoInfo as ConfigParcelasVendaAutoInfo)
		Dim oConfigParcelasVendaAuto As new ConfigParcelasVendaAuto()
		Try

			ValidaDELETE(objConfigParcelasVendaAutoInfo.Num_cpva)
			MyBase.Delete(objConfigParcelasVendaAutoInfo)
			
			' The local cleanup runs only when rows are loaded. The current position and filter
			' are saved first because FindByPrimaryKey moves the cursor, and
			' RestaurarPosicaoFiltro puts them back afterwards.
			If not (Me.RowCount = 0) Then

				Me.ArmazenarPosicaoEFiltro()

				Dim InfoPK As ConfigParcelasVendaAutoInfo = new ConfigParcelasVendaAutoInfo()
				InfoPK.Num_cpva = objConfigParcelasVendaAutoInfo.Num_cpva

				Me.FindByPrimaryKey(InfoPK)
				' A row missing from the loaded set is skipped. Delete and AcceptChanges affect
				' only the current row, so the local delete is committed without being sent to the
				' database a second time as a pending change.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					
				End If
				Me.RestaurarPosicaoFiltro()

			End If
			
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Copies the current row into a new info object.
	''' </summary>
	Public Function GetInfoData() As ConfigParcelasVendaAutoInfo
		Dim objConfigParcelasVendaAutoInfo As ConfigParcelasVendaAutoInfo = New ConfigParcelasVendaAutoInfo()
		' EOF or BOF true means there is no current row. In that case an info object with
		' default values is returned instead of reading a missing row.
		If (Not (Me.DefaultView.EOF or Me.DefaultView.BOF)) Then

			objConfigParcelasVendaAutoInfo.Num_cpva = Me.Num_cpva

			objConfigParcelasVendaAutoInfo.NumMva_cpva = Me.NumMva_cpva

			objConfigParcelasVendaAutoInfo.Tipo_cpva = Me.Tipo_cpva

			objConfigParcelasVendaAutoInfo.NovaDataVencimento_cpva = Me.NovaDataVencimento_cpva

			objConfigParcelasVendaAutoInfo.Empresa_cpva = Me.Empresa_cpva

			objConfigParcelasVendaAutoInfo.Obra_cpva = Me.Obra_cpva
			' NumObe_cpva is copied only when not null, so a null column leaves the info's own
			' default in place. The other columns are copied unconditionally.
			If Not Me.IsColumnNull("NumObe_cpva") Then
				objConfigParcelasVendaAutoInfo.NumObe_cpva = Me.NumObe_cpva					
			End If	
				
		End If
		Return objConfigParcelasVendaAutoInfo
	End Function
	
End Class
