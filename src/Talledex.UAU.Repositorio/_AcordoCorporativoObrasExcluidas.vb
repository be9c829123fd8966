' Maps the table named by QuerySource ("AcordoCorporativoObrasExcluidas") onto the base entity:
' five columns, with a three-column key of Empresa_acoe, NumAc_acoe and Obra_acoe. Loaded rows are
' read and written through typed properties and through string properties that map an empty string
' to NULL. Insert, update and delete commands all draw on the shared Parameters factories, and
' CreateParameters fixes their column order. Nested Where, Aggregate and Join clause classes
' register conditions on the entity's Query and cache one per column until reset. The methods that
' take an info object validate it, then add, insert, alter or delete, and Delete also removes the
' matching row from the loaded view.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Public MustInherit Class _AcordoCorporativoObrasExcluidas
	Inherits SqlClientEntity

	Public Sub New() 
		' Every SQL text built in this class takes its table name from QuerySource, so this value
		' must be set before any load or command is built.
		Me.QuerySource = "AcordoCorporativoObrasExcluidas"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes a Nothing parameter list, so the query carries no parameters; the text is "SELECT *
	''' FROM AcordoCorporativoObrasExcluidas", without the brackets the other queries put around the
	''' table name.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listParameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Needs all three key values. The parameters go into the dictionary as NumAc, Obra, Empresa,
	''' which is not the Empresa, NumAc, Obra order that GetPrimaryKeyFields returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_acoe As Short, NumAc_acoe As Integer, Obra_acoe As String) As Boolean

		Dim listParameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim wp As String = ""
		listParameters.Add(_AcordoCorporativoObrasExcluidas.Parameters.NumAc_acoe, NumAc_acoe)
		listParameters.Add(_AcordoCorporativoObrasExcluidas.Parameters.Obra_acoe, Obra_acoe)
		listParameters.Add(_AcordoCorporativoObrasExcluidas.Parameters.Empresa_acoe, Empresa_acoe)

		' The declaration text built from the parameter dictionary goes before the SELECT, so the
		' query is one batch: declarations first, then "SELECT * FROM
		' [AcordoCorporativoObrasExcluidas] WHERE ".
		Dim sqlQuery As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		sqlQuery = sqlQuery + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wp

		' wp is still empty when it is joined into sqlQuery above, so the key condition reaches
		' the SQL only through the sqlQuery + wp passed below.
		wp = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlQuery + wp, listParameters, CommandTypeEnum.adCmdText)

    End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access and keeps nothing, so callers get
	''' what the factory returns each time. The SqlDbType of each one matches the VB type of the
	''' column property: Int for Integer, SmallInt for Short, VarChar for String, DateTime for
	''' DateTime.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class Parameters 

		Public Shared ReadOnly Property NumAc_acoe As Parameter
			Get
				' Fixed-width types here (Int, SmallInt, DateTime) pass size 0; only the VarChar
				' columns give a length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAc_acoe", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_acoe As Parameter
			Get
				' Obra_acoe is declared as VarChar with length 5.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_acoe", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_acoe As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_acoe", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_acoe As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_acoe", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_acoe As Parameter
			Get
				' UsrCad_acoe is declared as VarChar with length 8.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_acoe", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    '''  Use ColumnNames as an alternative to string literals in your source.
    '''  IntelliSense displays the column name choices for AcordoCorporativoObrasExcluidas and shows you the names as you type.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
	Public class ColumnNames

		''' <summary>
		''' Each constant's text equals its own name. The tear-off classes key WhereParameter,
		''' AggregateParameter and JoinCondition on these strings, so each must match the real
		''' column name.
		''' </summary>
		Public Const NumAc_acoe As String = "NumAc_acoe"

		Public Const Obra_acoe As String = "Obra_acoe"

		Public Const Empresa_acoe As String = "Empresa_acoe"

		Public Const DataCad_acoe As String = "DataCad_acoe"

		Public Const UsrCad_acoe As String = "UsrCad_acoe"

    End Class

    ''' <summary>
	'''  AcordoCorporativoObrasExcluidasColumnNames is a class that makes it easy for you
	'''  to programmatically access Column Names from the AcordoCorporativoObrasExcluidas entity.
	'''  IntelliSense will display the column names as you type.
    ''' </summary>
	<ComClass()>
	Public class AcordoCorporativoObrasExcluidasColumnNames

		Public ReadOnly Property NumAc_acoe As String
			Get
				Return "NumAc_acoe"
			End Get
		End Property

		Public ReadOnly Property Obra_acoe As String
			Get
				Return "Obra_acoe"
			End Get
		End Property

		Public ReadOnly Property Empresa_acoe As String
			Get
				Return "Empresa_acoe"
			End Get
		End Property

		Public ReadOnly Property DataCad_acoe As String
			Get
				Return "DataCad_acoe"
			End Get
		End Property

		Public ReadOnly Property UsrCad_acoe As String
			Get
				Return "UsrCad_acoe"
			End Get
		End Property

	End Class

#End Region	

	''' <summary>
	''' Holds one Field slot per column. Every column property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private Class MyFields
        Private _NumAc_acoe As UAUADODB.Field
        Private _Obra_acoe As UAUADODB.Field
        Private _Empresa_acoe As UAUADODB.Field
        Private _DataCad_acoe As UAUADODB.Field
        Private _UsrCad_acoe As UAUADODB.Field
        Public Property NumAc_acoe As Field
			Get
				Return _NumAc_acoe
			End Get
			Set(ByVal Value As Field)
				_NumAc_acoe = Value
			End Set
        End Property
        Public Property Obra_acoe As Field
            Get
                Return _Obra_acoe
            End Get
            Set(ByVal Value As Field)
                _Obra_acoe = Value
            End Set
        End Property
        Public Property Empresa_acoe As Field
            Get
                Return _Empresa_acoe
            End Get
            Set(ByVal Value As Field)
                _Empresa_acoe = Value
            End Set
        End Property
        Public Property DataCad_acoe As Field
            Get
                Return _DataCad_acoe
            End Get
            Set(ByVal Value As Field)
                _DataCad_acoe = Value
            End Set
        End Property
        Public Property UsrCad_acoe As Field
            Get
                Return _UsrCad_acoe
            End Get
            Set(ByVal Value As Field)
                _UsrCad_acoe = Value
            End Set
        End Property
    End Class

	''' <summary>
	''' One MyFields instance per entity, so the slots are shared by the typed and the s_ properties
	''' of the same column.
	''' </summary>
	private fields as new MyFields()

	''' <summary>
	''' The typed properties act on the row the entity is positioned on. Moving the cursor with
	''' Item, Rewind or MoveNext changes which row they read and write.
	''' </summary>
	Public Overridable Property NumAc_acoe As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAc_acoe, "NumAc_acoe"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAc_acoe, "NumAc_acoe"), Value)
		End Set
	End Property

	Public Overridable Property Obra_acoe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_acoe, "Obra_acoe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_acoe, "Obra_acoe"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_acoe As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_acoe, "Empresa_acoe"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_acoe, "Empresa_acoe"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_acoe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_acoe, "DataCad_acoe"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_acoe, "DataCad_acoe"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_acoe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_acoe, "UsrCad_acoe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_acoe, "UsrCad_acoe"), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties give a string view of each column. A NULL column reads as String.Empty,
	''' and a non-NULL value is converted by the matching GetXxxAsString helper.
	''' </summary>
	Public Overridable Property s_NumAc_acoe As String
		Get
			If Me.IsColumnNull("NumAc_acoe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAc_acoe, "NumAc_acoe"))
			End If			
		End Get
		Set(ByVal Value As String)
			' VB string "=" treats Nothing as equal to String.Empty, so both "" and Nothing set
			' the column to NULL here. That makes a read of "" and a write of "" round-trip
			' through NULL.
			If String.Empty = Value Then
				Me.SetColumnNull("NumAc_acoe") 
			Else
				' Any other text is converted by SetIntegerAsString and stored through the typed
				' setter. For example, "42" is converted and then assigned to NumAc_acoe; which
				' texts convert depends on that helper.
				NumAc_acoe = MyBase.SetIntegerAsString(Value)
			End If			
		End Set
	End Property

	Public Overridable Property s_Obra_acoe As String
		Get
			If Me.IsColumnNull("Obra_acoe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_acoe, "Obra_acoe"))
			End If			
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Obra_acoe") 
			Else
				Obra_acoe = MyBase.SetStringAsString(Value)
			End If			
		End Set
	End Property

	Public Overridable Property s_Empresa_acoe As String
		Get
			If Me.IsColumnNull("Empresa_acoe") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_acoe, "Empresa_acoe"))
			End If			
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Empresa_acoe") 
			Else
				Empresa_acoe = MyBase.SetShortAsString(Value)
			End If			
		End Set
	End Property

	Public Overridable Property s_DataCad_acoe As String
		Get
			If Me.IsColumnNull("DataCad_acoe") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_acoe, "DataCad_acoe"))
			End If			
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataCad_acoe") 
			Else
				DataCad_acoe = MyBase.SetDateTimeAsString(Value)
			End If			
		End Set
	End Property

	Public Overridable Property s_UsrCad_acoe As String
		Get
			If Me.IsColumnNull("UsrCad_acoe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_acoe, "UsrCad_acoe"))
			End If			
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UsrCad_acoe") 
			Else
				UsrCad_acoe = MyBase.SetStringAsString(Value)
			End If			
		End Set
	End Property

	#Region "WhereClause"
    ''' <summary>
    ''' Created on first use by [Where] and then kept, so each entity has one WhereClause and one
    ''' set of cached conditions.
    ''' </summary>
    Private _whereClause As _AcordoCorporativoObrasExcluidas.WhereClause = Nothing 

	''' <summary>
	''' Square brackets are needed because Where is a VB keyword.
	''' </summary>
	Public ReadOnly Property [Where]() As _AcordoCorporativoObrasExcluidas.WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New _AcordoCorporativoObrasExcluidas.WhereClause(Me)
            End If

			Return Me._whereClause
		End Get
	End Property

	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class WhereClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause. Its properties, unlike the cached ones below,
        ''' register a new condition on every access.
        ''' </summary>
        Public ReadOnly Property TearOff As WhereClause.TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new WhereClause.TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		Private _tearOff As WhereClause.TearOffWhereParameter 

		<System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read builds a fresh Equal condition on this column and adds it to the entity's
			''' Query under QuerySource. Reading it twice adds two conditions, which is how one
			''' column can be filtered more than once.
			''' </summary>
			Public ReadOnly Property NumAc_acoe() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAc_acoe, Parameters.NumAc_acoe, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_acoe() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_acoe, Parameters.Obra_acoe, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_acoe() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_acoe, Parameters.Empresa_acoe, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_acoe() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_acoe, Parameters.DataCad_acoe, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_acoe() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_acoe, Parameters.UsrCad_acoe, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' The first read goes through TearOff and registers the condition; later reads return the
		''' same object without registering again. So Where.NumAc_acoe used twice is one condition.
		''' </summary>
		Public ReadOnly Property NumAc_acoe() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumAc_acoe_W Is Nothing Then
					_NumAc_acoe_W = TearOff.NumAc_acoe
				End If
				Return _NumAc_acoe_W
			End Get
		End Property

		Public ReadOnly Property Obra_acoe() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Obra_acoe_W Is Nothing Then
					_Obra_acoe_W = TearOff.Obra_acoe
				End If
				Return _Obra_acoe_W
			End Get
		End Property

		Public ReadOnly Property Empresa_acoe() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Empresa_acoe_W Is Nothing Then
					_Empresa_acoe_W = TearOff.Empresa_acoe
				End If
				Return _Empresa_acoe_W
			End Get
		End Property

		Public ReadOnly Property DataCad_acoe() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_acoe_W Is Nothing Then
					_DataCad_acoe_W = TearOff.DataCad_acoe
				End If
				Return _DataCad_acoe_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_acoe() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_acoe_W Is Nothing Then
					_UsrCad_acoe_W = TearOff.UsrCad_acoe
				End If
				Return _UsrCad_acoe_W
			End Get
		End Property

		Private _NumAc_acoe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Obra_acoe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Empresa_acoe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_acoe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_acoe_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' The cached conditions and the Query's where list are cleared together. Clearing only the
		''' cache would leave old conditions in the query; flushing only the query would leave
		''' cached objects that the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumAc_acoe_W = Nothing
			_Obra_acoe_W = Nothing
			_Empresa_acoe_W = Nothing
			_DataCad_acoe_W = Nothing
			_UsrCad_acoe_W = Nothing
				' Only where parameters are flushed here. Aggregate parameters are cleared
				' separately by AggregateClauseReset.
				Me._entity.Query.FlushWhereParameters()

		End Sub

	
		Private _entity As BusinessEntity
	End Class	

	#End Region	

	#Region "Aggregate Clause"
    Private _aggregateClause As _AcordoCorporativoObrasExcluidas.AggregateClause = Nothing 

	''' <summary>
	''' Created lazily like [Where], with one AggregateClause per entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As _AcordoCorporativoObrasExcluidas.AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New _AcordoCorporativoObrasExcluidas.AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

	<System.Runtime.InteropServices.ComVisible(false)>
    Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As AggregateClause.TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new AggregateClause.TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As AggregateClause.TearOffAggregateParameter 

        <System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read creates a new AggregateParameter for the column from ColumnNames and
			''' Parameters, and appends it to the Query's aggregate list.
			''' </summary>
			Public ReadOnly Property NumAc_acoe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAc_acoe, Parameters.NumAc_acoe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_acoe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_acoe, Parameters.Obra_acoe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_acoe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_acoe, Parameters.Empresa_acoe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_acoe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_acoe, Parameters.DataCad_acoe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_acoe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_acoe, Parameters.UsrCad_acoe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Caches the first aggregate parameter for the column, so repeated reads add it to the
		''' query only once until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumAc_acoe() As AggregateParameter 
			Get
				If _NumAc_acoe_W Is Nothing Then
					_NumAc_acoe_W = TearOff.NumAc_acoe
				End If
				Return _NumAc_acoe_W
			End Get
		End Property

		Public ReadOnly Property Obra_acoe() As AggregateParameter 
			Get
				If _Obra_acoe_W Is Nothing Then
					_Obra_acoe_W = TearOff.Obra_acoe
				End If
				Return _Obra_acoe_W
			End Get
		End Property

		Public ReadOnly Property Empresa_acoe() As AggregateParameter 
			Get
				If _Empresa_acoe_W Is Nothing Then
					_Empresa_acoe_W = TearOff.Empresa_acoe
				End If
				Return _Empresa_acoe_W
			End Get
		End Property

		Public ReadOnly Property DataCad_acoe() As AggregateParameter 
			Get
				If _DataCad_acoe_W Is Nothing Then
					_DataCad_acoe_W = TearOff.DataCad_acoe
				End If
				Return _DataCad_acoe_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_acoe() As AggregateParameter 
			Get
				If _UsrCad_acoe_W Is Nothing Then
					_UsrCad_acoe_W = TearOff.UsrCad_acoe
				End If
				Return _UsrCad_acoe_W
			End Get
		End Property

		Private _NumAc_acoe_W As AggregateParameter = Nothing
		Private _Obra_acoe_W As AggregateParameter = Nothing
		Private _Empresa_acoe_W As AggregateParameter = Nothing
		Private _DataCad_acoe_W As AggregateParameter = Nothing
		Private _UsrCad_acoe_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the five cached aggregate parameters and flushes them from the Query, so the next
		''' read registers fresh ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumAc_acoe_W = Nothing
		_Obra_acoe_W = Nothing
		_Empresa_acoe_W = Nothing
		_DataCad_acoe_W = Nothing
		_UsrCad_acoe_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class	

#End Region	

	''' <summary>
	''' Builds a positional INSERT. Each parameter appended by CreateParameters adds one bracketed
	''' column name and one "?" placeholder in the same order, so the values bind by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim columnList As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim columnValuesList As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters must be appended before the loop, because the column and placeholder
        ' lists are built from them.
        CreateParameters(cmd)

        For Each entryParameters In cmd.Parameters

			Dim param As Parameter = CType(entryParameters, Parameter)

            columnList.Append("[")
            ' The column name is the parameter name with every "@" removed, e.g. "@Obra_acoe"
            ' becomes Obra_acoe.
            columnList.Append(param.Name.Replace("@", ""))
            columnList.Append("],")

            columnValuesList.Append("?,")

        Next

		' ToString(0, Length - 1) drops the trailing comma. With the five parameters the text is
		' INSERT INTO [AcordoCorporativoObrasExcluidas]
		' ([NumAc_acoe],[Obra_acoe],[Empresa_acoe],[DataCad_acoe],[UsrCad_acoe]) VALUES
		' (?,?,?,?,?). An empty parameter list would make the length -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), columnValuesList.ToString(0, columnValuesList.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same five parameters in the same order as the insert. The SQL text comes from
	''' GetSQLUpdate, which is given the command's parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

	''' <summary>
	''' Only the three key parameters are appended, so the delete command binds NumAc_acoe,
	''' Obra_acoe and Empresa_acoe and no other column.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim wherePrimaryKey As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumAc_acoe)
		cmd.Parameters.Append(Parameters.Obra_acoe)
		cmd.Parameters.Append(Parameters.Empresa_acoe)

		' The declaration text from CriaDeclaracaoParametros is put first, and the DELETE with the
		' key condition from GetWherePrimaryKey is appended after it in the same command text.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This append order sets the column and placeholder order in GetInsertCommand and the
	''' parameter order passed to GetSQLUpdate. Reordering or adding a line here changes both.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


		cmd.Parameters.Append(Parameters.NumAc_acoe)
		cmd.Parameters.Append(Parameters.Obra_acoe)
		cmd.Parameters.Append(Parameters.Empresa_acoe)
		cmd.Parameters.Append(Parameters.DataCad_acoe)
		cmd.Parameters.Append(Parameters.UsrCad_acoe)

	End Sub

	''' <summary>
	''' The base class gets the primary key as these three column names, in this order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_acoe", "NumAc_acoe", "Obra_acoe"}
	End Function
	
	''' <summary>
	''' Positions the cursor on the zero-based row Index. With RowCount 0 the first branch rewinds
	''' and its loop runs no times, since it runs from 0 to -2.
	''' </summary>
	Public Sub Item (ByVal Index As Integer)
	   Dim i As Integer
	   
	   ' An Index at or past RowCount moves RowCount - 1 times from the first row, leaving the
	   ' cursor on the last row. For RowCount 3 and Index 7, that is two MoveNext calls.
	   If Not Index < Me.RowCount Then
		 Me.Rewind()
		 For i = 0 To Me.RowCount - 2
		   Me.MoveNext()
         Next
         Return
       End If
	
	   ' A zero or negative Index leaves the cursor on the first row after Rewind.
	   If Index <= 0 Then
        Me.Rewind()
        Return
      End If

	   Me.Rewind()

      ' Index MoveNext calls from the first row. For example, Index 2 with RowCount 5 moves twice
      ' and lands on the third row.
      For i = 0 To Index - 1   
         Me.MoveNext()
      Next

   End Sub

	''' <summary>
	''' Created and handed to Query.SetJoins once, on the first read of Joins.
	''' </summary>
	Private _joins as JoinsProxy = Nothing

	''' <summary>
	''' Later reads return the same proxy, so join parameters added through it stay registered with
	''' this entity's Query.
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
    ''' The only check run here is ValidaDadosNotNull. The Catch rethrows with Throw, which keeps
    ''' the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcordoCorporativoObrasExcluidasInfo As AcordoCorporativoObrasExcluidasInfo)
        Try

            ValidaDadosNotNull(objAcordoCorporativoObrasExcluidasInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_acoe As Short, ByVal NumAc_acoe As Integer, ByVal Obra_acoe As String)
    End Sub


    ''' <summary>
    ''' Collects the names of every missing required field into one comma-ended list and throws
    ''' once. For example, if Obra_acoe and UsrCad_acoe are Nothing, the list is
    ''' "Obra_acoe,UsrCad_acoe,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcordoCorporativoObrasExcluidasInfo As AcordoCorporativoObrasExcluidasInfo)
        Dim strCampos As String = ""
        Try
            ' Only Nothing counts as missing, so an empty Obra_acoe or UsrCad_acoe passes.
            If objAcordoCorporativoObrasExcluidasInfo.Obra_acoe Is Nothing Then
                strCampos = strCampos & "Obra_acoe,"
            End If
            ' DataCad_acoe counts as missing when it equals the date CDate produces from this
            ' literal.
            If objAcordoCorporativoObrasExcluidasInfo.DataCad_acoe = CDate("#12:00:00 AM#") Then
                strCampos = strCampos & "DataCad_acoe,"
            End If
            If objAcordoCorporativoObrasExcluidasInfo.UsrCad_acoe Is Nothing Then
                strCampos = strCampos & "UsrCad_acoe,"
            End If
            ' The list goes to ExceptionValoresInvalidos as its second argument, with an empty
            ' first argument.
            If Not strCampos = "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates, then decides between adding a row and reusing one. When the loaded rows contain a
    ''' row with the same key, that row is overwritten instead of a second one being added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcordoCorporativoObrasExcluidasInfo As AcordoCorporativoObrasExcluidasInfo)
        Try
            ValidaDados(objAcordoCorporativoObrasExcluidasInfo)
            ' With no rows loaded there is nothing to search, so a new row is always added.
            If Me.RowCount() <> 0 Then
                Me.FindByPrimaryKey(objAcordoCorporativoObrasExcluidasInfo)
                ' A view not at EOF after FindByPrimaryKey means no row is added, and the
                ' assignments below write onto the current row.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All five fields are copied, key fields included, onto whichever row is current at
            ' this point.
            Me.NumAc_acoe = objAcordoCorporativoObrasExcluidasInfo.NumAc_acoe
            Me.Obra_acoe = objAcordoCorporativoObrasExcluidasInfo.Obra_acoe
            Me.Empresa_acoe = objAcordoCorporativoObrasExcluidasInfo.Empresa_acoe
            Me.DataCad_acoe = objAcordoCorporativoObrasExcluidasInfo.DataCad_acoe
            Me.UsrCad_acoe = objAcordoCorporativoObrasExcluidasInfo.UsrCad_acoe
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an info with a missing required field throws
    ''' ExceptionValoresInvalidos and the base Insert is never called.
    ''' </summary>
    Public Sub Insert(ByVal objAcordoCorporativoObrasExcluidasInfo As AcordoCorporativoObrasExcluidasInfo)
        Try
            ValidaDados(objAcordoCorporativoObrasExcluidasInfo)
            MyBase.Insert(objAcordoCorporativoObrasExcluidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the required-field check, then the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAcordoCorporativoObrasExcluidasInfo As AcordoCorporativoObrasExcluidasInfo)
        Try
            ValidaDados(objAcordoCorporativoObrasExcluidasInfo)
            MyBase.Alter(objAcordoCorporativoObrasExcluidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that holds only the three key values and passes it to the Delete overload
    ''' that takes an info object.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_acoe As Short, ByVal NumAc_acoe As Integer, ByVal Obra_acoe As String)
        Try
            ValidaDELETE(Empresa_acoe, NumAc_acoe, Obra_acoe)

            ' DataCad_acoe and UsrCad_acoe keep their defaults here. That is enough because the
            ' info overload of Delete does not run ValidaDados.
            Dim objAcordoCorporativoObrasExcluidasInfo As AcordoCorporativoObrasExcluidasInfo = New AcordoCorporativoObrasExcluidasInfo()
            objAcordoCorporativoObrasExcluidasInfo.NumAc_acoe = NumAc_acoe
            objAcordoCorporativoObrasExcluidasInfo.Obra_acoe = Obra_acoe
            objAcordoCorporativoObrasExcluidasInfo.Empresa_acoe = Empresa_acoe

            Me.Delete(objAcordoCorporativoObrasExcluidasInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the loaded view, so the
    ''' loaded rows match the table.
    ''' </summary>
    Public Sub Delete(ByVal objAcordoCorporativoObrasExcluidasInfo As AcordoCorporativoObrasExcluidasInfo)
        Dim dao As New AcordoCorporativoObrasExcluidas()
        Try

            Me.ValidaDELETE(objAcordoCorporativoObrasExcluidasInfo.Empresa_acoe, objAcordoCorporativoObrasExcluidasInfo.NumAc_acoe, objAcordoCorporativoObrasExcluidasInfo.Obra_acoe)
            MyBase.Delete(objAcordoCorporativoObrasExcluidasInfo)


            ' The view is updated only when rows are loaded; with none loaded, only the base
            ' Delete runs.
            If Me.RowCount() <> 0 Then
                ' ArmazenarPosicaoEFiltro before the search and RestaurarPosicaoFiltro after it
                ' bracket the cursor move made by FindByPrimaryKey.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key fields is used for the search.
                Dim objAcordoCorporativoObrasExcluidasInfoFind As New AcordoCorporativoObrasExcluidasInfo()

                objAcordoCorporativoObrasExcluidasInfoFind.NumAc_acoe = objAcordoCorporativoObrasExcluidasInfo.NumAc_acoe
                objAcordoCorporativoObrasExcluidasInfoFind.Obra_acoe = objAcordoCorporativoObrasExcluidasInfo.Obra_acoe
                objAcordoCorporativoObrasExcluidasInfoFind.Empresa_acoe = objAcordoCorporativoObrasExcluidasInfo.Empresa_acoe

                MyBase.FindByPrimaryKey(objAcordoCorporativoObrasExcluidasInfoFind)

                If Not Me.DefaultView.EOF Then
                    ' At EOF no matching row is loaded and nothing is removed. Otherwise the
                    ' current row is deleted from the view and AcceptChanges is applied to that
                    ' row alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row's five columns into a new info object, the reverse of the copy in
    ''' AddNew.
    ''' </summary>
    Public Function GetInfoData() As AcordoCorporativoObrasExcluidasInfo
        Dim objAcordoCorporativoObrasExcluidasInfo As AcordoCorporativoObrasExcluidasInfo
        objAcordoCorporativoObrasExcluidasInfo = New AcordoCorporativoObrasExcluidasInfo()
        ' Fields are copied only when the view is on a current record, at neither BOF nor EOF.
        ' Otherwise the returned info keeps its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objAcordoCorporativoObrasExcluidasInfo.NumAc_acoe = Me.NumAc_acoe
            objAcordoCorporativoObrasExcluidasInfo.Obra_acoe = Me.Obra_acoe
            objAcordoCorporativoObrasExcluidasInfo.Empresa_acoe = Me.Empresa_acoe
            objAcordoCorporativoObrasExcluidasInfo.DataCad_acoe = Me.DataCad_acoe
            objAcordoCorporativoObrasExcluidasInfo.UsrCad_acoe = Me.UsrCad_acoe
        End If
        Return objAcordoCorporativoObrasExcluidasInfo
    End Function

	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list and gives typed access to its join conditions
	''' and result columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinClause

		Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off holds the same JoinParameter, so conditions it creates land in
					' that parameter's JoinConditions.
					_tearOff = new JoinClause.TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As JoinClause.TearOffJoinParameter

		''' <summary>
		''' Result columns are passed straight to the JoinParameter; this clause keeps no list of
		''' its own.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the cached _J fields together. Otherwise the cached properties
		''' would keep returning conditions that are no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumAc_acoe_J = Nothing
			Me._Obra_acoe_J = Nothing
			Me._Empresa_acoe_J = Nothing
			Me._DataCad_acoe_J = Nothing
			Me._UsrCad_acoe_J = Nothing
		End Sub

        ''' <summary>
        ''' Links a column of this join to a column of another join, or to a bare column name. If a
        ''' condition is already stored under the computed key, that one is returned unchanged, so a
        ''' different Operand passed later has no effect.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim fromColumn As String
            ' Without a source clause the key is the parameter name without "@". With one, it is
            ' qualified by that clause's alias; alias "o" and "@Obra_acoe" give "[o].[Obra_acoe]".
            If FromJoinClause Is Nothing Then
                fromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumn = ("[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]")
            End If

            Dim jc As JoinCondition

            ' JoinConditions is keyed by the from-column text, so two calls with the same source
            ' and column share one condition.
            If _joinparameter.JoinConditions.ContainsKey(fromColumn) Then
                jc = _joinparameter.JoinConditions(fromColumn)
            Else
                jc = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

		Public ReadOnly Property NumAc_acoe As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumAc_acoe_J Is Nothing Then
					_NumAc_acoe_J = TearOff.NumAc_acoe
				End If
				Return _NumAc_acoe_J
			End Get
		End Property

		Public ReadOnly Property Obra_acoe As Talledex.UAU.DAL.JoinCondition
			Get
				If _Obra_acoe_J Is Nothing Then
					_Obra_acoe_J = TearOff.Obra_acoe
				End If
				Return _Obra_acoe_J
			End Get
		End Property

		Public ReadOnly Property Empresa_acoe As Talledex.UAU.DAL.JoinCondition
			Get
				If _Empresa_acoe_J Is Nothing Then
					_Empresa_acoe_J = TearOff.Empresa_acoe
				End If
				Return _Empresa_acoe_J
			End Get
		End Property

		Public ReadOnly Property DataCad_acoe As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_acoe_J Is Nothing Then
					_DataCad_acoe_J = TearOff.DataCad_acoe
				End If
				Return _DataCad_acoe_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_acoe As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_acoe_J Is Nothing Then
					_UsrCad_acoe_J = TearOff.UsrCad_acoe
				End If
				Return _UsrCad_acoe_J
			End Get
		End Property

		Private _NumAc_acoe_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Obra_acoe_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Empresa_acoe_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_acoe_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_acoe_J As Talledex.UAU.DAL.JoinCondition = Nothing

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter = Nothing

		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
		''' <summary>
		''' Unlike the Where tear-offs, this looks the column up in JoinConditions first and creates
		''' a condition only when none is there. Repeated reads, even through a new JoinClause
		''' wrapper, return the same condition.
		''' </summary>
		Public ReadOnly Property NumAc_acoe() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumAc_acoe) Then
					where = _clause.JoinConditions.Item(ColumnNames.NumAc_acoe)
				Else
					' A new condition is keyed by the bare column name, uses Equal, and carries
					' "AcordoCorporativoObrasExcluidas" as its last argument.
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAc_acoe, Parameters.NumAc_acoe, "", DAL.WhereParameter.Operand.Equal, false, Nothing, "AcordoCorporativoObrasExcluidas")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_acoe() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_acoe) Then
					where = _clause.JoinConditions.Item(ColumnNames.Obra_acoe)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_acoe, Parameters.Obra_acoe, "", DAL.WhereParameter.Operand.Equal, false, Nothing, "AcordoCorporativoObrasExcluidas")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_acoe() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_acoe) Then
					where = _clause.JoinConditions.Item(ColumnNames.Empresa_acoe)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_acoe, Parameters.Empresa_acoe, "", DAL.WhereParameter.Operand.Equal, false, Nothing, "AcordoCorporativoObrasExcluidas")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_acoe() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_acoe) Then
					where = _clause.JoinConditions.Item(ColumnNames.DataCad_acoe)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_acoe, Parameters.DataCad_acoe, "", DAL.WhereParameter.Operand.Equal, false, Nothing, "AcordoCorporativoObrasExcluidas")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_acoe() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_acoe) Then
					where = _clause.JoinConditions.Item(ColumnNames.UsrCad_acoe)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_acoe, Parameters.UsrCad_acoe, "", DAL.WhereParameter.Operand.Equal, false, Nothing, "AcordoCorporativoObrasExcluidas")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
	End Class

	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Indexed by join alias; an alias not in the list returns Nothing rather than throwing.
		''' </summary>
		Public Default ReadOnly Property JoinsClause(ByVal JoinedAlias As String) As JoinClause
			Get
                If (Me.Contains(JoinedAlias)) Then
                    ' Each read wraps the stored JoinParameter in a new JoinClause, so the _J
                    ' caches do not outlive one indexer call. The conditions survive because they
                    ' live in the JoinParameter.
                    Return New _AcordoCorporativoObrasExcluidas.JoinClause(CType(Me, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter)(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
		End Property
	End Class
	#End Region

	#Region "ComVisible(false) Functions for COM+ Support"
	
	''' <summary>
	''' Creates the COM column-name object on first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As AcordoCorporativoObrasExcluidasColumnNames
		If _AcordoCorporativoObrasExcluidasColumnNames Is Nothing Then
            _AcordoCorporativoObrasExcluidasColumnNames = New AcordoCorporativoObrasExcluidasColumnNames()
        End If

        Return _AcordoCorporativoObrasExcluidasColumnNames
    End Function

    Private _AcordoCorporativoObrasExcluidasColumnNames As AcordoCorporativoObrasExcluidasColumnNames = Nothing
	
	#End Region

End Class
