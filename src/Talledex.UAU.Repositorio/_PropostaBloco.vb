' Maps the PropostaBloco table onto an ADO recordset entity, with typed and string accessors for
' its eight columns. WhereClause, AggregateClause and JoinClause build filters, aggregates and
' join conditions and register them in the entity's shared Query object. They cache one parameter
' per column until reset. GetInsertCommand, GetUpdateCommand and GetDeleteCommand build their SQL
' text from fixed parameter lists, and the delete and key-based load use the composite key
' Empresa_prp, Obra_prp and Num_prp. The Info-based maintenance methods check required fields,
' then keep the loaded recordset in step with each change.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text


''' <summary>
''' Concrete entities inherit from this class. QuerySource holds the table name and is used by every
''' SQL statement built here, and all query builders write into MyBase.Query.
''' </summary>
Public MustInherit Class _PropostaBloco
	Inherits SqlClientEntity
		#Region "Where Clause"
    ''' <summary>
    ''' Wraps an entity so that reading a column property adds an equality condition on that column
    ''' to the entity's Query. The entity passed in is the one whose Query receives every parameter.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
			''' <summary>
			''' Unlike the cached properties of WhereClause, every getter here builds a fresh
			''' WhereParameter and registers it. Reading the same property twice therefore adds two
			''' conditions on that column to the Query.
			''' </summary>
			<ComVisible(False)> Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property Empresa_prp() As WhereParameter
					Get
						' The column name pairs with a new Parameter from Parameters.Empresa_prp,
						' and the operand starts as Equal. Callers can change the returned object
						' after it has been registered.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_prp, Parameters.Empresa_prp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_prp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_prp, Parameters.Obra_prp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_prp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_prp, Parameters.Num_prp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumInicio_prp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumInicio_prp, Parameters.NumInicio_prp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumFim_prp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFim_prp, Parameters.NumFim_prp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_prp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_prp, Parameters.UsrCad_prp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_prp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_prp, Parameters.DataCad_prp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Vendedor_prp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Vendedor_prp, Parameters.Vendedor_prp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
			
			''' <summary>
			''' Created on first use and then reused for the life of this WhereClause. The tear-off
			''' holds no state except its back reference to this clause.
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
#End Region	

		''' <summary>
		''' Returns the same WhereParameter on every read until WhereClauseReset, so repeated reads
		''' such as Where.Empresa_prp.Value and Where.Empresa_prp.Operator modify one registered
		''' condition. They do not add new ones.
		''' </summary>
		Public ReadOnly Property Empresa_prp() As WhereParameter 
			Get
				If _Empresa_prp_W Is Nothing Then
					_Empresa_prp_W = TearOff.Empresa_prp
				End If
				Return _Empresa_prp_W
			End Get
		End Property

		Public ReadOnly Property Obra_prp() As WhereParameter 
			Get
				If _Obra_prp_W Is Nothing Then
					_Obra_prp_W = TearOff.Obra_prp
				End If
				Return _Obra_prp_W
			End Get
		End Property

		Public ReadOnly Property Num_prp() As WhereParameter 
			Get
				If _Num_prp_W Is Nothing Then
					_Num_prp_W = TearOff.Num_prp
				End If
				Return _Num_prp_W
			End Get
		End Property

		Public ReadOnly Property NumInicio_prp() As WhereParameter 
			Get
				If _NumInicio_prp_W Is Nothing Then
					_NumInicio_prp_W = TearOff.NumInicio_prp
				End If
				Return _NumInicio_prp_W
			End Get
		End Property

		Public ReadOnly Property NumFim_prp() As WhereParameter 
			Get
				If _NumFim_prp_W Is Nothing Then
					_NumFim_prp_W = TearOff.NumFim_prp
				End If
				Return _NumFim_prp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_prp() As WhereParameter 
			Get
				If _UsrCad_prp_W Is Nothing Then
					_UsrCad_prp_W = TearOff.UsrCad_prp
				End If
				Return _UsrCad_prp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_prp() As WhereParameter 
			Get
				If _DataCad_prp_W Is Nothing Then
					_DataCad_prp_W = TearOff.DataCad_prp
				End If
				Return _DataCad_prp_W
			End Get
		End Property

		Public ReadOnly Property Vendedor_prp() As WhereParameter 
			Get
				If _Vendedor_prp_W Is Nothing Then
					_Vendedor_prp_W = TearOff.Vendedor_prp
				End If
				Return _Vendedor_prp_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the cached properties above. A field is Nothing until its property
		''' is first read, and returns to Nothing after WhereClauseReset.
		''' </summary>
		Private _Empresa_prp_W As WhereParameter = Nothing
		Private _Obra_prp_W As WhereParameter = Nothing
		Private _Num_prp_W As WhereParameter = Nothing
		Private _NumInicio_prp_W As WhereParameter = Nothing
		Private _NumFim_prp_W As WhereParameter = Nothing
		Private _UsrCad_prp_W As WhereParameter = Nothing
		Private _DataCad_prp_W As WhereParameter = Nothing
		Private _Vendedor_prp_W As WhereParameter = Nothing

			''' <summary>
			''' Clears both the local caches and the Query's where list. Both must happen together:
			''' clearing only the caches would leave stale conditions in the Query, and flushing
			''' only the Query would keep returning parameters that are no longer registered.
			''' </summary>
			Public Sub WhereClauseReset()

			_Empresa_prp_W = Nothing
			_Obra_prp_W = Nothing
			_Num_prp_W = Nothing
			_NumInicio_prp_W = Nothing
			_NumFim_prp_W = Nothing
			_UsrCad_prp_W = Nothing
			_DataCad_prp_W = Nothing
			_Vendedor_prp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
    End Class	
	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Reading a column property registers an
    ''' AggregateParameter on that column with the entity's Query through AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each getter creates and registers a new AggregateParameter, so direct use here can add
		''' the same column to the Query more than once.
		''' </summary>
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_prp() As AggregateParameter
				Get
					' An aggregate parameter takes only the column name and its Parameter, with no
					' operand. Any aggregate function is set on the returned object.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_prp, Parameters.Empresa_prp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_prp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_prp, Parameters.Obra_prp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_prp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_prp, Parameters.Num_prp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumInicio_prp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumInicio_prp, Parameters.NumInicio_prp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFim_prp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFim_prp, Parameters.NumFim_prp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_prp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_prp, Parameters.UsrCad_prp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_prp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_prp, Parameters.DataCad_prp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Vendedor_prp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Vendedor_prp, Parameters.Vendedor_prp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached like the WhereClause properties. The first read registers the parameter, and
		''' later reads return that same object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_prp() As AggregateParameter 
			Get
				If _Empresa_prp_W Is Nothing Then
					_Empresa_prp_W = TearOff.Empresa_prp
				End If
				Return _Empresa_prp_W
			End Get
		End Property

		Public ReadOnly Property Obra_prp() As AggregateParameter 
			Get
				If _Obra_prp_W Is Nothing Then
					_Obra_prp_W = TearOff.Obra_prp
				End If
				Return _Obra_prp_W
			End Get
		End Property

		Public ReadOnly Property Num_prp() As AggregateParameter 
			Get
				If _Num_prp_W Is Nothing Then
					_Num_prp_W = TearOff.Num_prp
				End If
				Return _Num_prp_W
			End Get
		End Property

		Public ReadOnly Property NumInicio_prp() As AggregateParameter 
			Get
				If _NumInicio_prp_W Is Nothing Then
					_NumInicio_prp_W = TearOff.NumInicio_prp
				End If
				Return _NumInicio_prp_W
			End Get
		End Property

		Public ReadOnly Property NumFim_prp() As AggregateParameter 
			Get
				If _NumFim_prp_W Is Nothing Then
					_NumFim_prp_W = TearOff.NumFim_prp
				End If
				Return _NumFim_prp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_prp() As AggregateParameter 
			Get
				If _UsrCad_prp_W Is Nothing Then
					_UsrCad_prp_W = TearOff.UsrCad_prp
				End If
				Return _UsrCad_prp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_prp() As AggregateParameter 
			Get
				If _DataCad_prp_W Is Nothing Then
					_DataCad_prp_W = TearOff.DataCad_prp
				End If
				Return _DataCad_prp_W
			End Get
		End Property

		Public ReadOnly Property Vendedor_prp() As AggregateParameter 
			Get
				If _Vendedor_prp_W Is Nothing Then
					_Vendedor_prp_W = TearOff.Vendedor_prp
				End If
				Return _Vendedor_prp_W
			End Get
		End Property

		Private _Empresa_prp_W As AggregateParameter = Nothing
		Private _Obra_prp_W As AggregateParameter = Nothing
		Private _Num_prp_W As AggregateParameter = Nothing
		Private _NumInicio_prp_W As AggregateParameter = Nothing
		Private _NumFim_prp_W As AggregateParameter = Nothing
		Private _UsrCad_prp_W As AggregateParameter = Nothing
		Private _DataCad_prp_W As AggregateParameter = Nothing
		Private _Vendedor_prp_W As AggregateParameter = Nothing

			''' <summary>
			''' Keeps the caches and the Query's aggregate list in step, in the same way as
			''' WhereClauseReset. After the call, the next property read registers a new parameter.
			''' </summary>
			Public Sub AggregateClauseReset()

		_Empresa_prp_W = Nothing
		_Obra_prp_W = Nothing
		_Num_prp_W = Nothing
		_NumInicio_prp_W = Nothing
		_NumFim_prp_W = Nothing
		_UsrCad_prp_W = Nothing
		_DataCad_prp_W = Nothing
		_Vendedor_prp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	
	#End Region	
	
	#Region "Fields Collection"
	' Para permitir a inicialização dos campos com seus 
	' nomes originais precisamos incluir aqui uma classe
	' auxiliar com o nome MyFields
	
	Private class MyFields
		Public Sub New()
		End Sub
	''' <summary>
	''' Holds one Field per column. Each typed property passes its Field together with the column
	''' name to GetField, so that lookups go through this shared holder.
	''' </summary>
	Public Property Empresa_prp As Field
	Public Property Obra_prp As Field
	Public Property Num_prp As Field
	Public Property NumInicio_prp As Field
	Public Property NumFim_prp As Field
	Public Property UsrCad_prp As Field
	Public Property DataCad_prp As Field
	Public Property Vendedor_prp As Field
	End Class

	Private fields As New MyFields()
	#End Region

    ''' <summary>
    ''' Sets the table name that LoadAll, LoadByPrimaryKey and the insert, update and delete
    ''' commands put into their SQL.
    ''' </summary>
    Public Sub New()

        MyBase.QuerySource = "PropostaBloco"
    End Sub

		''' <summary>
		''' Only delegates to the base AddNew. The Info-based overload further down validates and
		''' copies values first.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
 
		End Sub
		
    ''' <summary>
    ''' Loads every row of the table. A Nothing parameter list is passed because the statement has
    ''' no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
    End Function
	
    ''' <summary>
    ''' Loads at most the row with this composite key and returns the result of LoadFromSql. The
    ''' parameter order in the signature, Empresa, Num, Obra, matches GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
		ByVal Empresa_prp As Int16, _
		ByVal Num_prp As Int32, _
		ByVal Obra_prp As String) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
		Dim wheres As String = ""
    	    	
		' The list adds the key values in the order Empresa, Obra, Num, the same order
		' GetDeleteCommand uses for its parameters.
		listaParametros.Add(_PropostaBloco.Parameters.Empresa_prp, Empresa_prp)
		listaParametros.Add(_PropostaBloco.Parameters.Obra_prp, Obra_prp)
		listaParametros.Add(_PropostaBloco.Parameters.Num_prp, Num_prp)

		' CriaDeclaracaoParametros builds a text prefix from the parameter list, and the SELECT is
		' appended after it in the same batch.
		Dim sqlcmd As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros) 
		' The variable wheres is still empty at this point, so the text ends with "WHERE ". The
		' key condition is appended two lines below, after GetWherePrimaryKey has been called.
		sqlcmd = sqlcmd & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wheres 
	    
		wheres = GetWherePrimaryKey()       
        Return MyBase.LoadFromSql(sqlcmd & wheres, listaParametros, CommandTypeEnum.adCmdText)
		    
    End Function
	#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Created once on first call. It gives COM clients the column names, because ColumnNames is
    ''' marked ComVisible(False) and its constants are not exposed.
    ''' </summary>
    Public Function ColumnNamesCOM() As PropostaBlocoColumnNames

        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PropostaBlocoColumnNames()
        End If
        Return Me._columnNamesCOM
    End Function

    Private _columnNamesCOM As PropostaBlocoColumnNames
	#End Region	

    ''' <summary>
    ''' The typed properties read and write the current row of the loaded recordset through the base
    ''' getters and setters. Reading a NULL column here goes through GetShort, so code that must
    ''' tell NULL apart should use s_Empresa_prp or IsColumnNull instead.
    ''' </summary>
    Public Overridable Property Empresa_prp As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_prp,ColumnNames.Empresa_prp))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_prp,ColumnNames.Empresa_prp), Value)			
        End Set
    End Property

    Public Overridable Property Obra_prp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_prp,ColumnNames.Obra_prp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_prp,ColumnNames.Obra_prp), Value)			
        End Set
    End Property

    Public Overridable Property Num_prp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_prp,ColumnNames.Num_prp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_prp,ColumnNames.Num_prp), Value)			
        End Set
    End Property

    Public Overridable Property NumInicio_prp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumInicio_prp,ColumnNames.NumInicio_prp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumInicio_prp,ColumnNames.NumInicio_prp), Value)			
        End Set
    End Property

    Public Overridable Property NumFim_prp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumFim_prp,ColumnNames.NumFim_prp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumFim_prp,ColumnNames.NumFim_prp), Value)			
        End Set
    End Property

    Public Overridable Property UsrCad_prp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_prp,ColumnNames.UsrCad_prp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_prp,ColumnNames.UsrCad_prp), Value)			
        End Set
    End Property

    Public Overridable Property DataCad_prp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_prp,ColumnNames.DataCad_prp))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_prp,ColumnNames.DataCad_prp), Value)			
        End Set
    End Property

    Public Overridable Property Vendedor_prp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Vendedor_prp,ColumnNames.Vendedor_prp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Vendedor_prp,ColumnNames.Vendedor_prp), Value)			
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map SQL NULL to an empty string in both directions. Reading a NULL column
    ''' returns String.Empty, and assigning String.Empty sets the column to NULL.
    ''' </summary>
    Public Overridable Property s_Empresa_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_prp,ColumnNames.Empresa_prp))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string means NULL. For example, "5" is converted by
            ' SetShortAsString and stored through Empresa_prp, while " " is passed on for
            ' conversion rather than treated as NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_prp)
            Else
                Me.Empresa_prp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_prp,ColumnNames.Obra_prp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_prp)
            Else
                Me.Obra_prp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_prp,ColumnNames.Num_prp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_prp)
            Else
                ' For example, s_Num_prp = "42" goes through SetIntegerAsString and then through
                ' the typed Num_prp setter, so the same GetField path is used as for a direct
                ' integer assignment.
                Me.Num_prp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumInicio_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumInicio_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumInicio_prp,ColumnNames.NumInicio_prp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumInicio_prp)
            Else
                Me.NumInicio_prp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumFim_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumFim_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumFim_prp,ColumnNames.NumFim_prp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumFim_prp)
            Else
                Me.NumFim_prp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_prp,ColumnNames.UsrCad_prp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_prp)
            Else
                Me.UsrCad_prp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text and DateTime are converted in both directions by the base GetDateTimeAsString and
    ''' SetDateTimeAsString. The format they use is decided there, not here.
    ''' </summary>
    Public Overridable Property s_DataCad_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_prp,ColumnNames.DataCad_prp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_prp)
            Else
                Me.DataCad_prp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Vendedor_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Vendedor_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Vendedor_prp,ColumnNames.Vendedor_prp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Vendedor_prp)
            Else
                Me.Vendedor_prp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

	#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity and bound to it. All its parameters go into this entity's Query
    ''' until WhereClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
    
            Return Me._whereClause
        End Get
    End Property
		
    Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Retorna um AggregateClause para permitir criar statements
    ''' com funções de agregação do banco de dados, por exemplo:
    ''' 
    ''' <code>
    '''	Dim obj as New es[NomeDaClasse]()
    '''	obj.Aggregate.Sum( obj.Column1 ) 
    ''' 	obj.Aggregate.Avg( obj.Column2 )
    ''' 	obj.Load( obj.Column3 = "Teste" ) 
    ''' </code>
    ''' 
    ''' </summary>
    ''' <value>AggregateClause object.</value>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return Me._aggregateClause
        End Get
    End Property
	
    ''' <summary>
    ''' Cached AggregateClause for this entity. It is Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
	#End Region	
		
	''' <summary>
	''' Builds a positional INSERT from the same eight parameters that CreateParameters appends. The
	''' column list and the "?" placeholders come from one loop, so they always have the same count
	''' and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
        Dim cmd As Command = New CommandClass()
				
		Dim sqlcmd1 As StringBuilder = New StringBuilder()
		Dim sqlcmd2 As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Each parameter name loses its "@" and is wrapped in brackets. For example, "@Obra_prp"
        ' becomes "[Obra_prp],", and one "?," is added for each column.
        for each param as UAUADODB.Parameter In cmd.Parameters
            sqlcmd1.Append("[")
            sqlcmd1.Append(param.Name.Replace("@",""))
            sqlcmd1.Append("],")
			
            sqlcmd2.Append("?,")
        Next
		
		' The ToString(0, Length - 1) calls drop the trailing comma. With all eight parameters the
		' result is INSERT INTO [PropostaBloco] ([Empresa_prp],...,[Vendedor_prp]) VALUES
		' (?,?,?,?,?,?,?,?).
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
		Me.QuerySource, _
		sqlcmd1.ToString(0, sqlcmd1.Length - 1), _
		sqlcmd2.ToString(0, sqlcmd2.Length - 1))


        Return cmd

	End Function
	
	''' <summary>
	''' Uses the same eight parameters as the insert, and GetSQLUpdate builds the statement text
	''' from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass() 

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
				
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)


        Return cmd

	End Function

	''' <summary>
	''' Only the three key parameters are appended, in the order Empresa, Obra, Num. The declaration
	''' prefix is built from these three alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sqlcmd1 As StringBuilder = New StringBuilder()

		Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_prp)
		cmd.Parameters.Append(Parameters.Obra_prp)
		cmd.Parameters.Append(Parameters.Num_prp)
		
		' CommandText first receives the parameter declaration text. The DELETE with the key
		' condition from GetWherePrimaryKey is then appended to it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText = cmd.CommandText & _
							  "DELETE FROM [" & Me.QuerySource & "] WHERE " & _
							  GetWherePrimaryKey()
				
        Return cmd

	End Function
	
	''' <summary>
	''' The order of these calls fixes the column order of the INSERT text and of the parameters
	''' given to GetSQLUpdate. Any column added to the table must be added here as well.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.Empresa_prp)
		cmd.Parameters.Append(Parameters.Obra_prp)
		cmd.Parameters.Append(Parameters.Num_prp)
		cmd.Parameters.Append(Parameters.NumInicio_prp)
		cmd.Parameters.Append(Parameters.NumFim_prp)
		cmd.Parameters.Append(Parameters.UsrCad_prp)
		cmd.Parameters.Append(Parameters.DataCad_prp)
		cmd.Parameters.Append(Parameters.Vendedor_prp)
				
	End Sub
		
	''' <summary>
	''' Returns the composite key as three column names in the order Empresa, Num, Obra. The key
	''' columns are not listed in the order that CreateParameters uses.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields as String() 
		Return New String() { ColumnNames.Empresa_prp,  _
							  ColumnNames.Num_prp,  _
							  ColumnNames.Obra_prp }

	End Function
	
	''' <summary>
	''' Este método chama Rewind() e depois MoveNext() x número de vezes.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		' An Index at or past RowCount calls MoveNext once per row after the first,
		' RowCount - 1 times in all. An Index of zero or less stays at the first row. Otherwise
		' the cursor lands on the zero-based row Index; for example, Index 3 rewinds and then
		' moves three times, to the fourth row.
		If Index >= MyBase.RowCount Then
			Rewind()
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			For i As Integer = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub
	
	#Region "Joins"
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins on first access only, so the Query and
    ''' this property keep referring to the same join list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If  _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
        	
			Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' A typed view over the Query's join list that wraps each stored join parameter in a
    ''' JoinClause when it is looked up by alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
	    Inherits DynamicQuery.ListJoinsParameter
    	
		Public Sub New()
		End Sub
		
		''' <summary>
		''' Retorna um JoinClause de acordo com o querysource (aqui no caso de join
		''' composto via QuerySource). Caso queira-se incluir múltiplas junções com
		''' a mesma tabela então isto deve ser feito diretamente com o objeto Query,
		''' ex: 
		'''     Dim query As Ex1 = New Ex1()
		'''     Dim bs as Ex2 = Query.Joins.Add(Query.MainQuerySource, "JoinEx2", Ex2.ColumnNames.id, influencia.ColumnNames.id)
	    ''' 
		''' </summary>
		''' <value></value>
		Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
			Get
				Dim clause As JoinClause
				' An unknown alias returns Nothing rather than failing. A known alias returns a
				' new JoinClause wrapper on every lookup, so the per-column caches of an earlier
				' wrapper are not shared.
				If Me.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class

    ''' <summary>
    ''' Wraps a JoinParameter with column properties and methods that add ON conditions and choose
    ''' which columns of the joined table appear in the result.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

		''' <summary>
		''' Created once per wrapper. The tear-off reads and writes the JoinConditions of the
		''' wrapped JoinParameter directly.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property

        Public Sub AddResultColumn(ByVal ColumnName As String )
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
		  _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

        ''' <summary>
        ''' Clears the stored conditions and the local caches together. Without clearing the caches,
        ''' the column properties would keep returning conditions that are no longer in the
        ''' JoinConditions list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_prp_J = Nothing
            _Obra_prp_J = Nothing
            _Num_prp_J = Nothing
            _NumInicio_prp_J = Nothing
            _NumFim_prp_J = Nothing
            _UsrCad_prp_J = Nothing
            _DataCad_prp_J = Nothing
            _Vendedor_prp_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a join condition keyed by column name. If a condition with that key
        ''' already exists, it is returned unchanged and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as _PropostaBloco.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition 
  		    Dim lColumnName as String

 		    ' With no source clause the key is the bare column name. For example, "@Num_prp"
 		    ' becomes "Num_prp", the same key the tear-off properties use, so both paths share one
 		    ' condition.
 		    If FromJoinClause Is Nothing Then
			    lColumnName = ColumnParameter.Name.Replace("@", "")
			else
			    ' With a source clause the column is qualified by its alias. For example, alias
			    ' "B" and parameter "@Num_prp" give "[B].[Num_prp]", which is a key separate from
			    ' the unqualified one.
			    lColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]" 
			End If

			Dim result As JoinCondition
 			
			if _joinparameter.JoinConditions.ContainsKey(lColumnName) Then
				result = _joinparameter.JoinConditions(lColumnName)
			else
			    result = New JoinCondition(lColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing) 
				_joinparameter.AddJoinCondition( result )
			End If
			
			Return result
		End Function

		
		''' <summary>
		''' Cached per wrapper. Even without the cache, the tear-off returns the existing condition
		''' for "Empresa_prp", so repeated reads never add a second condition.
		''' </summary>
		Public ReadOnly Property Empresa_prp() As JoinCondition
			Get
				If _Empresa_prp_J Is Nothing Then
					_Empresa_prp_J = TearOff.Empresa_prp
				End If
				Return _Empresa_prp_J				
			End Get
		End Property

		Public ReadOnly Property Obra_prp() As JoinCondition
			Get
				If _Obra_prp_J Is Nothing Then
					_Obra_prp_J = TearOff.Obra_prp
				End If
				Return _Obra_prp_J				
			End Get
		End Property

		Public ReadOnly Property Num_prp() As JoinCondition
			Get
				If _Num_prp_J Is Nothing Then
					_Num_prp_J = TearOff.Num_prp
				End If
				Return _Num_prp_J				
			End Get
		End Property

		Public ReadOnly Property NumInicio_prp() As JoinCondition
			Get
				If _NumInicio_prp_J Is Nothing Then
					_NumInicio_prp_J = TearOff.NumInicio_prp
				End If
				Return _NumInicio_prp_J				
			End Get
		End Property

		Public ReadOnly Property NumFim_prp() As JoinCondition
			Get
				If _NumFim_prp_J Is Nothing Then
					_NumFim_prp_J = TearOff.NumFim_prp
				End If
				Return _NumFim_prp_J				
			End Get
		End Property

		Public ReadOnly Property UsrCad_prp() As JoinCondition
			Get
				If _UsrCad_prp_J Is Nothing Then
					_UsrCad_prp_J = TearOff.UsrCad_prp
				End If
				Return _UsrCad_prp_J				
			End Get
		End Property

		Public ReadOnly Property DataCad_prp() As JoinCondition
			Get
				If _DataCad_prp_J Is Nothing Then
					_DataCad_prp_J = TearOff.DataCad_prp
				End If
				Return _DataCad_prp_J				
			End Get
		End Property

		Public ReadOnly Property Vendedor_prp() As JoinCondition
			Get
				If _Vendedor_prp_J Is Nothing Then
					_Vendedor_prp_J = TearOff.Vendedor_prp
				End If
				Return _Vendedor_prp_J				
			End Get
		End Property


	    #Region "TearOffJoinParameter"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each getter checks JoinConditions by column
		''' name first and creates a condition only when that key is missing.
		''' </summary>
		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Empresa_prp() As JoinCondition
				Get
				Dim joinCond As JoinCondition
				
				If _clause.JoinConditions.ContainsKey( "Empresa_prp" ) Then
					joinCond = _clause.JoinConditions( "Empresa_prp" )
				Else
					' New conditions take the Equal operand and receive "PropostaBloco" as the
					' last argument, unlike AddJoinCondition, which passes Nothing there.
					joinCond = new JoinCondition( "Empresa_prp", _PropostaBloco.Parameters.Empresa_prp, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaBloco" )
					_clause.AddJoinCondition( joinCond )
				End If
				
				Return joinCond
				End Get
			End Property

			Public ReadOnly Property Obra_prp() As JoinCondition
				Get
				Dim joinCond As JoinCondition
				
				If _clause.JoinConditions.ContainsKey( "Obra_prp" ) Then
					joinCond = _clause.JoinConditions( "Obra_prp" )
				Else
					joinCond = new JoinCondition( "Obra_prp", _PropostaBloco.Parameters.Obra_prp, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaBloco" )
					_clause.AddJoinCondition( joinCond )
				End If
				
				Return joinCond
				End Get
			End Property

			Public ReadOnly Property Num_prp() As JoinCondition
				Get
				Dim joinCond As JoinCondition
				
				If _clause.JoinConditions.ContainsKey( "Num_prp" ) Then
					joinCond = _clause.JoinConditions( "Num_prp" )
				Else
					joinCond = new JoinCondition( "Num_prp", _PropostaBloco.Parameters.Num_prp, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaBloco" )
					_clause.AddJoinCondition( joinCond )
				End If
				
				Return joinCond
				End Get
			End Property

			Public ReadOnly Property NumInicio_prp() As JoinCondition
				Get
				Dim joinCond As JoinCondition
				
				If _clause.JoinConditions.ContainsKey( "NumInicio_prp" ) Then
					joinCond = _clause.JoinConditions( "NumInicio_prp" )
				Else
					joinCond = new JoinCondition( "NumInicio_prp", _PropostaBloco.Parameters.NumInicio_prp, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaBloco" )
					_clause.AddJoinCondition( joinCond )
				End If
				
				Return joinCond
				End Get
			End Property

			Public ReadOnly Property NumFim_prp() As JoinCondition
				Get
				Dim joinCond As JoinCondition
				
				If _clause.JoinConditions.ContainsKey( "NumFim_prp" ) Then
					joinCond = _clause.JoinConditions( "NumFim_prp" )
				Else
					joinCond = new JoinCondition( "NumFim_prp", _PropostaBloco.Parameters.NumFim_prp, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaBloco" )
					_clause.AddJoinCondition( joinCond )
				End If
				
				Return joinCond
				End Get
			End Property

			Public ReadOnly Property UsrCad_prp() As JoinCondition
				Get
				Dim joinCond As JoinCondition
				
				If _clause.JoinConditions.ContainsKey( "UsrCad_prp" ) Then
					joinCond = _clause.JoinConditions( "UsrCad_prp" )
				Else
					joinCond = new JoinCondition( "UsrCad_prp", _PropostaBloco.Parameters.UsrCad_prp, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaBloco" )
					_clause.AddJoinCondition( joinCond )
				End If
				
				Return joinCond
				End Get
			End Property

			Public ReadOnly Property DataCad_prp() As JoinCondition
				Get
				Dim joinCond As JoinCondition
				
				If _clause.JoinConditions.ContainsKey( "DataCad_prp" ) Then
					joinCond = _clause.JoinConditions( "DataCad_prp" )
				Else
					joinCond = new JoinCondition( "DataCad_prp", _PropostaBloco.Parameters.DataCad_prp, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaBloco" )
					_clause.AddJoinCondition( joinCond )
				End If
				
				Return joinCond
				End Get
			End Property

			Public ReadOnly Property Vendedor_prp() As JoinCondition
				Get
				Dim joinCond As JoinCondition
				
				If _clause.JoinConditions.ContainsKey( "Vendedor_prp" ) Then
					joinCond = _clause.JoinConditions( "Vendedor_prp" )
				Else
					joinCond = new JoinCondition( "Vendedor_prp", _PropostaBloco.Parameters.Vendedor_prp, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaBloco" )
					_clause.AddJoinCondition( joinCond )
				End If
				
				Return joinCond
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	#End Region	

		''' <summary>
		''' Per-wrapper caches of the column join conditions. They are reset only by
		''' ClearJoinConditions.
		''' </summary>
		Private _Empresa_prp_J As JoinCondition = Nothing
		Private _Obra_prp_J As JoinCondition = Nothing
		Private _Num_prp_J As JoinCondition = Nothing
		Private _NumInicio_prp_J As JoinCondition = Nothing
		Private _NumFim_prp_J As JoinCondition = Nothing
		Private _UsrCad_prp_J As JoinCondition = Nothing
		Private _DataCad_prp_J As JoinCondition = Nothing
		Private _Vendedor_prp_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class	
	#End Region	

	#Region "Validação e manutenção"
	''' <summary>
	''' Runs the required-field checks. Any exception is rethrown with Throw alone, which keeps the
	''' original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objPropostaBlocoInfo As PropostaBlocoInfo)
		Try
			ValidaDadosNotNull(objPropostaBlocoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_prp As Int16, ByVal Num_prp As Int32, ByVal Obra_prp As String)
	End Sub

	''' <summary>
	''' Collects the name of each missing required field into one comma-separated list, so a single
	''' exception reports all of them at once.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPropostaBlocoInfo As PropostaBlocoInfo)
		Dim campos As String = ""
		Try
			If objPropostaBlocoInfo.Obra_prp Is Nothing Then
				campos &= "Obra_prp,"
			End If
			If objPropostaBlocoInfo.UsrCad_prp Is Nothing Then
				campos &= "UsrCad_prp,"
			End If
			' A DataCad_prp equal to the default, unassigned DateTime counts as missing, because a
			' DateTime value cannot be Nothing.
			If objPropostaBlocoInfo.DataCad_prp = #12:00:00 AM# Then
				campos &= "DataCad_prp,"
			End If
			' For example, a missing Obra_prp and an unset date give "Obra_prp,DataCad_prp,". The
			' trailing comma is kept, and the list is passed as the second argument.
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info object, then either overwrites the loaded row that has the same key or
	''' appends a new row. Either way, all eight columns are copied from the Info object.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPropostaBlocoInfo As PropostaBlocoInfo)
		Try
			ValidaDados(objPropostaBlocoInfo)
			' When rows are loaded, FindByPrimaryKey moves to the row with the same key. EOF after
			' the search means no such row, and only then is a row added. This avoids two rows
			' with one key in the recordset.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objPropostaBlocoInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.Empresa_prp = objPropostaBlocoInfo.Empresa_prp
			Me.Obra_prp = objPropostaBlocoInfo.Obra_prp
			Me.Num_prp = objPropostaBlocoInfo.Num_prp
			Me.NumInicio_prp = objPropostaBlocoInfo.NumInicio_prp
			Me.NumFim_prp = objPropostaBlocoInfo.NumFim_prp
			Me.UsrCad_prp = objPropostaBlocoInfo.UsrCad_prp
			Me.DataCad_prp = objPropostaBlocoInfo.DataCad_prp
			' Vendedor_prp is the only column copied with a null check, so a NULL in the Info
			' object stays NULL here rather than becoming a number.
			If objPropostaBlocoInfo.IsColumnNull(objPropostaBlocoInfo.ColumnNames().Vendedor_prp) Then
				MyBase.SetColumnNull(objPropostaBlocoInfo.ColumnNames().Vendedor_prp)
			Else
				Me.Vendedor_prp = objPropostaBlocoInfo.Vendedor_prp
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then passes the Info object to the base Insert. The validation error is raised
	''' before anything reaches the base class.
	''' </summary>
	Public Overloads Sub Insert(ByVal objPropostaBlocoInfo As PropostaBlocoInfo)
		Try
			ValidaDados(objPropostaBlocoInfo)
			MyBase.Insert(objPropostaBlocoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Applies the same validation as Insert before the base Alter receives the Info object.
	''' </summary>
	Public Overloads Sub Alter(ByVal objPropostaBlocoInfo As PropostaBlocoInfo)
		Try
			ValidaDados(objPropostaBlocoInfo)
			MyBase.Alter(objPropostaBlocoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object holding only the three key values and passes it to the Info-based
	''' Delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_prp As Int16, ByVal Num_prp As Int32, ByVal Obra_prp As String)
		Try
			ValidaDELETE(Empresa_prp, Num_prp, Obra_prp)
			Dim objInfo As New PropostaBlocoInfo()
			objInfo.Empresa_prp = Empresa_prp
			objInfo.Obra_prp = Obra_prp
			objInfo.Num_prp = Num_prp
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objPropostaBlocoInfo As PropostaBlocoInfo)
		Dim objPropostaBloco As New PropostaBloco()
		Try
			ValidaDELETE(objPropostaBlocoInfo.Empresa_prp, objPropostaBlocoInfo.Num_prp, objPropostaBlocoInfo.Obra_prp)
			' The base Delete runs first. The loaded recordset is updated afterwards, and only
			' when it has rows.
			MyBase.Delete(objPropostaBlocoInfo)
			If MyBase.RowCount <> 0 Then
				' Saves the current position and filter, because FindByPrimaryKey moves the
				' cursor. They are restored after the local row is removed, whether or not the key
				' was found.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As New PropostaBlocoInfo()
				objInfo.Empresa_prp = objPropostaBlocoInfo.Empresa_prp
				objInfo.Obra_prp = objPropostaBlocoInfo.Obra_prp
				objInfo.Num_prp = objPropostaBlocoInfo.Num_prp
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Removes the matching row from the in-memory recordset and accepts that
					' change at once, so the row does not stay pending in the recordset.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As PropostaBlocoInfo
		Dim objInfo As New PropostaBlocoInfo()
		' The current row is copied only when the recordset is at neither EOF nor BOF. Otherwise
		' a PropostaBlocoInfo with default values is returned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.Empresa_prp = Me.Empresa_prp
			objInfo.Obra_prp = Me.Obra_prp
			objInfo.Num_prp = Me.Num_prp
			objInfo.NumInicio_prp = Me.NumInicio_prp
			objInfo.NumFim_prp = Me.NumFim_prp
			objInfo.UsrCad_prp = Me.UsrCad_prp
			objInfo.DataCad_prp = Me.DataCad_prp
			' Vendedor_prp is copied only when it is not NULL, which leaves the Info object's own
			' default for that field when the column is NULL.
			If Not MyBase.IsColumnNull(ColumnNames.Vendedor_prp) Then
				objInfo.Vendedor_prp = Me.Vendedor_prp
			End If
		End If
		Return objInfo
	End Function
	#End Region
	
	#Region "Parameters"
    ''' <summary>
    ''' Every property call runs CriaADODBAParameter again with the SQL name, type and size of its
    ''' column. The "@" prefix is what GetInsertCommand and AddJoinCondition strip to get column
    ''' names.
    ''' </summary>
    <ComVisible(False)> Public class Parameters

		Public Shared ReadOnly Property Empresa_prp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_prp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_prp() As Parameter
			Get
				' Obra_prp is passed a size of 5 and UsrCad_prp a size of 8. The fixed-size types
				' pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_prp", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Num_prp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_prp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumInicio_prp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumInicio_prp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumFim_prp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumFim_prp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_prp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_prp", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_prp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_prp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Vendedor_prp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Vendedor_prp", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
    ''' <summary>
    ''' String constants for the column names. They are used as keys for GetField, IsColumnNull and
    ''' SetColumnNull, and for the where and aggregate parameters.
    ''' </summary>
    <ComVisible(False)> Public class ColumnNames
		Public Const Empresa_prp As String = "Empresa_prp"
		Public Const Obra_prp As String = "Obra_prp"
		Public Const Num_prp As String = "Num_prp"
		Public Const NumInicio_prp As String = "NumInicio_prp"
		Public Const NumFim_prp As String = "NumFim_prp"
		Public Const UsrCad_prp As String = "UsrCad_prp"
		Public Const DataCad_prp As String = "DataCad_prp"
		Public Const Vendedor_prp As String = "Vendedor_prp"
    End Class
    
    ''' <summary>
    ''' Returns the same strings as ColumnNames, as instance properties, so that COM clients can
    ''' read them through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> Public class PropostaBlocoColumnNames
		Public ReadOnly Property Empresa_prp() As String
			Get
				Return "Empresa_prp" 
			End Get
		End Property
	
		Public ReadOnly Property Obra_prp() As String
			Get
				Return "Obra_prp" 
			End Get
		End Property
	
		Public ReadOnly Property Num_prp() As String
			Get
				Return "Num_prp" 
			End Get
		End Property
	
		Public ReadOnly Property NumInicio_prp() As String
			Get
				Return "NumInicio_prp" 
			End Get
		End Property
	
		Public ReadOnly Property NumFim_prp() As String
			Get
				Return "NumFim_prp" 
			End Get
		End Property
	
		Public ReadOnly Property UsrCad_prp() As String
			Get
				Return "UsrCad_prp" 
			End Get
		End Property
	
		Public ReadOnly Property DataCad_prp() As String
			Get
				Return "DataCad_prp" 
			End Get
		End Property
	
		Public ReadOnly Property Vendedor_prp() As String
			Get
				Return "Vendedor_prp" 
			End Get
		End Property
    End Class
	#End Region	

End Class
