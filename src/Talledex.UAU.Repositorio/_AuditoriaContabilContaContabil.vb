' Maps one database table, named by QuerySource in the constructor, onto a SqlClientEntity
' subclass. Typed properties read and write the current row through the base class, and string
' twins map empty text to a null column. Where, Aggregate and Joins each create a helper on first
' access. Those helpers push parameter objects into the entity's shared Query as soon as a column
' property is read, so reading a property is what registers the filter, aggregate or join
' condition. Insert, update and delete commands are built from the Parameters getters. Info-based
' methods validate required fields before delegating to the base class, and Delete also removes
' the matching row from the loaded recordset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

''' <summary>
''' Declared MustInherit, so callers use a derived class. The Delete overload constructs
''' AuditoriaContabilContaContabil with no arguments, so that type must allow it.
''' </summary>
Public MustInherit Class _AuditoriaContabilContaContabil
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's columns. On its first read, each property creates a
    ''' WhereParameter and appends it to the entity's Query. Later reads return that same object
    ''' until WhereClauseReset clears both the cache and the Query's list.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept because every property here reaches its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's class"

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read here creates and appends a new
        ''' WhereParameter. Reading NumAudc_acc twice therefore adds two conditions on the same
        ''' column, which is how a caller gets more than one condition on one column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumAudc_acc() As Talledex.uau.dal.WhereParameter
                Get
                    ' The condition pairs the column name with a parameter from Parameters and
                    ' starts with Equal. The same instance is both stored in the Query and
                    ' returned, so changes the caller makes to it affect the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAudc_acc, Parameters.NumAudc_acc, WhereParameter.Operand.Equal)
                    ' The condition is registered together with this entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMsc_acc() As Talledex.uau.dal.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_acc, Parameters.NumMsc_acc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_acc() As Talledex.uau.dal.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_acc, Parameters.Ano_acc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_acc() As Talledex.uau.dal.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_acc, Parameters.Conta_acc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_acc() As Talledex.uau.dal.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_acc, Parameters.UsrCad_acc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_acc() As Talledex.uau.dal.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_acc, Parameters.DataCad_acc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the owning WhereClause, used only to reach its private _entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Lazy: the first read goes through TearOff, which appends a condition to the Query. Later
        ''' reads return the cached object without appending again.
        ''' </summary>
        Public ReadOnly Property NumAudc_acc() As Talledex.uau.dal.WhereParameter 
            Get
                If Me._NumAudc_acc_W Is Nothing Then
                    Me._NumAudc_acc_W = TearOff.NumAudc_acc
                End If
                Return Me._NumAudc_acc_W
            End Get
        End Property

        Public ReadOnly Property NumMsc_acc() As Talledex.uau.dal.WhereParameter 
            Get
                If Me._NumMsc_acc_W Is Nothing Then
                    Me._NumMsc_acc_W = TearOff.NumMsc_acc
                End If
                Return Me._NumMsc_acc_W
            End Get
        End Property

        Public ReadOnly Property Ano_acc() As Talledex.uau.dal.WhereParameter 
            Get
                If Me._Ano_acc_W Is Nothing Then
                    Me._Ano_acc_W = TearOff.Ano_acc
                End If
                Return Me._Ano_acc_W
            End Get
        End Property

        Public ReadOnly Property Conta_acc() As Talledex.uau.dal.WhereParameter 
            Get
                If Me._Conta_acc_W Is Nothing Then
                    Me._Conta_acc_W = TearOff.Conta_acc
                End If
                Return Me._Conta_acc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_acc() As Talledex.uau.dal.WhereParameter 
            Get
                If Me._UsrCad_acc_W Is Nothing Then
                    Me._UsrCad_acc_W = TearOff.UsrCad_acc
                End If
                Return Me._UsrCad_acc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_acc() As Talledex.uau.dal.WhereParameter 
            Get
                If Me._DataCad_acc_W Is Nothing Then
                    Me._DataCad_acc_W = TearOff.DataCad_acc
                End If
                Return Me._DataCad_acc_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition for that column has been
        ''' registered through the cached properties since the last reset.
        ''' </summary>
        Private _NumAudc_acc_W As WhereParameter = Nothing
        Private _NumMsc_acc_W As WhereParameter = Nothing
        Private _Ano_acc_W As WhereParameter = Nothing
        Private _Conta_acc_W As WhereParameter = Nothing
        Private _UsrCad_acc_W As WhereParameter = Nothing
        Private _DataCad_acc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the Query's where list together. Clearing only the caches
        ''' would leave old conditions in the Query, and the next property read would append a
        ''' second one beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._NumAudc_acc_W = Nothing
                Me._NumMsc_acc_W = Nothing
                Me._Ano_acc_W = Nothing
                Me._Conta_acc_W = Nothing
                Me._UsrCad_acc_W = Nothing
                Me._DataCad_acc_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        
		
		''' <summary>
		''' Created on first use and reused. The tear-off holds only the clause reference, so one
		''' instance serves every read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                return _tearOff
            End Get
        End Property

    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy pattern as WhereClause, but for aggregate parameters. These are built without an
    ''' operand and added without the table name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

		''' <summary>
		''' The entity is kept because every aggregate property appends to its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Every read appends a new AggregateParameter to the Query. Repeated reads of one column
	''' therefore register repeated aggregates.
	''' </summary>
	<ComVisible(False)> Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property NumAudc_acc() As Talledex.uau.dal.AggregateParameter
			Get
				' Despite its name, the variable holds an aggregate parameter for this column,
				' built from its name and its parameter from Parameters.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAudc_acc, Parameters.NumAudc_acc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMsc_acc() As Talledex.uau.dal.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_acc, Parameters.NumMsc_acc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ano_acc() As Talledex.uau.dal.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_acc, Parameters.Ano_acc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_acc() As Talledex.uau.dal.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_acc, Parameters.Conta_acc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_acc() As Talledex.uau.dal.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_acc, Parameters.UsrCad_acc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_acc() As Talledex.uau.dal.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_acc, Parameters.DataCad_acc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
#End Region	

		''' <summary>
		''' The first read registers the aggregate through TearOff. Later reads return the cached
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumAudc_acc() As Talledex.uau.dal.AggregateParameter 
			Get
				If Me._NumAudc_acc_W Is Nothing Then
					Me._NumAudc_acc_W = TearOff.NumAudc_acc
				End If
				Return Me._NumAudc_acc_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_acc() As Talledex.uau.dal.AggregateParameter 
			Get
				If Me._NumMsc_acc_W Is Nothing Then
					Me._NumMsc_acc_W = TearOff.NumMsc_acc
				End If
				Return Me._NumMsc_acc_W
			End Get
		End Property

		Public ReadOnly Property Ano_acc() As Talledex.uau.dal.AggregateParameter 
			Get
				If Me._Ano_acc_W Is Nothing Then
					Me._Ano_acc_W = TearOff.Ano_acc
				End If
				Return Me._Ano_acc_W
			End Get
		End Property

		Public ReadOnly Property Conta_acc() As Talledex.uau.dal.AggregateParameter 
			Get
				If Me._Conta_acc_W Is Nothing Then
					Me._Conta_acc_W = TearOff.Conta_acc
				End If
				Return Me._Conta_acc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_acc() As Talledex.uau.dal.AggregateParameter 
			Get
				If Me._UsrCad_acc_W Is Nothing Then
					Me._UsrCad_acc_W = TearOff.UsrCad_acc
				End If
				Return Me._UsrCad_acc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_acc() As Talledex.uau.dal.AggregateParameter 
			Get
				If Me._DataCad_acc_W Is Nothing Then
					Me._DataCad_acc_W = TearOff.DataCad_acc
				End If
				Return Me._DataCad_acc_W
			End Get
		End Property

		''' <summary>
		''' Nothing in a slot means the column has no aggregate registered through the cached
		''' properties since the last reset.
		''' </summary>
		Private _NumAudc_acc_W As AggregateParameter = Nothing
		Private _NumMsc_acc_W As AggregateParameter = Nothing
		Private _Ano_acc_W As AggregateParameter = Nothing
		Private _Conta_acc_W As AggregateParameter = Nothing
		Private _UsrCad_acc_W As AggregateParameter = Nothing
		Private _DataCad_acc_W As AggregateParameter = Nothing

		''' <summary>
		''' Mirrors WhereClauseReset: the caches and the Query's aggregate list must be emptied
		''' together, or a later read would add a duplicate beside the stale entry.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._NumAudc_acc_W = Nothing
		Me._NumMsc_acc_W = Nothing
		Me._Ano_acc_W = Nothing
		Me._Conta_acc_W = Nothing
		Me._UsrCad_acc_W = Nothing
		Me._DataCad_acc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
				return _tearOff
			End Get
		End Property

    End Class
#End Region	

#Region "Fields Collection"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot to getField
    ''' together with the column name on every read and write.
    ''' </summary>
    Private Class MyFields

		Public Property NumAudc_acc As UAUADODB.Field 
			Get
				Return _NumAudc_acc
			End Get
			Set(value As UAUADODB.Field)
				_NumAudc_acc = value
			End Set
		End Property
		Public Property NumMsc_acc As UAUADODB.Field 
			Get
				Return _NumMsc_acc
			End Get
			Set(value As UAUADODB.Field)
				_NumMsc_acc = value
			End Set
		End Property
		Public Property Ano_acc As UAUADODB.Field 
			Get
				Return _Ano_acc
			End Get
			Set(value As UAUADODB.Field)
				_Ano_acc = value
			End Set
		End Property
		Public Property Conta_acc As UAUADODB.Field 
			Get
				Return _Conta_acc
			End Get
			Set(value As UAUADODB.Field)
				_Conta_acc = value
			End Set
		End Property
		Public Property UsrCad_acc As UAUADODB.Field 
			Get
				Return _UsrCad_acc
			End Get
			Set(value As UAUADODB.Field)
				_UsrCad_acc = value
			End Set
		End Property
		Public Property DataCad_acc As UAUADODB.Field 
			Get
				Return _DataCad_acc
			End Get
			Set(value As UAUADODB.Field)
				_DataCad_acc = value
			End Set
		End Property
		Private _NumAudc_acc As UAUADODB.Field 
		Private _NumMsc_acc As UAUADODB.Field 
		Private _Ano_acc As UAUADODB.Field 
		Private _Conta_acc As UAUADODB.Field 
		Private _UsrCad_acc As UAUADODB.Field 
		Private _DataCad_acc As UAUADODB.Field 

    End Class
#End Region	

#Region "Parameters"
	''' <summary>
	''' Each getter calls CriaADODBAParameter on every read, so no parameter instance is cached in
	''' this class. Names carry an @ prefix, which GetInsertCommand and AddJoinCondition strip to
	''' recover the column name, so each name must stay equal to its column with @ in front. Size 0
	''' is passed for the numeric and date types. The varchar columns carry 25 and 8.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
				
		Public Shared ReadOnly Property NumAudc_acc As UAUADODB.Parameter
			Get		
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumAudc_acc" , SqlDbType.Int,0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property NumMsc_acc As UAUADODB.Parameter
			Get		
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumMsc_acc" , SqlDbType.SmallInt,0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Ano_acc As UAUADODB.Parameter
			Get		
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@Ano_acc" , SqlDbType.SmallInt,0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Conta_acc As UAUADODB.Parameter
			Get		
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@Conta_acc" , SqlDbType.VarChar,25 )
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_acc As UAUADODB.Parameter
			Get		
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@UsrCad_acc" , SqlDbType.VarChar,8 )
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_acc As UAUADODB.Parameter
			Get		
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@DataCad_acc" , SqlDbType.DateTime,0 )
			End Get
		End Property
		

	End Class

	''' <summary>
	''' Exposes the ColumnNames constants as instance properties on a COM class, because COM clients
	''' cannot read Shared constants.
	''' </summary>
	<ComClass()> _
	Public Class AuditoriaContabilContaContabilColumnNames

		Public ReadOnly Property NumAudc_acc As String
			Get
				Return ColumnNames.NumAudc_acc
			End Get
		End Property

		Public ReadOnly Property NumMsc_acc As String
			Get
				Return ColumnNames.NumMsc_acc
			End Get
		End Property

		Public ReadOnly Property Ano_acc As String
			Get
				Return ColumnNames.Ano_acc
			End Get
		End Property

		Public ReadOnly Property Conta_acc As String
			Get
				Return ColumnNames.Conta_acc
			End Get
		End Property

		Public ReadOnly Property UsrCad_acc As String
			Get
				Return ColumnNames.UsrCad_acc
			End Get
		End Property

		Public ReadOnly Property DataCad_acc As String
			Get
				Return ColumnNames.DataCad_acc
			End Get
		End Property


	End Class

#End Region	

	''' <summary>
	''' Column names used as keys by WhereParameter, AggregateParameter, IsColumnNull and
	''' SetColumnNull. They must match the table's real column names.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames		
		Public Const NumAudc_acc As String = "NumAudc_acc"
		Public Const NumMsc_acc As String = "NumMsc_acc"
		Public Const Ano_acc As String = "Ano_acc"
		Public Const Conta_acc As String = "Conta_acc"
		Public Const UsrCad_acc As String = "UsrCad_acc"
		Public Const DataCad_acc As String = "DataCad_acc"

	End Class

	''' <summary>
	''' Every SQL string built in this class uses QuerySource as the table name.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "AuditoriaContabilContaContabil"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
	
	''' <summary>
	''' Nothing is passed as the parameter list because the statement has no placeholders.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters)
	End Function

	''' <summary>
	''' Loads rows matching the four key columns. The four dictionary entries follow the
	''' GetPrimaryKeyFields order (Ano_acc, Conta_acc, NumAudc_acc, NumMsc_acc), not the order used
	''' by CreateParameters. CriaDeclaracaoParametros builds text from the dictionary, and that text
	''' is placed before the SELECT.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(
			ByVal Ano_acc As Int16, _
			ByVal Conta_acc As String, _
			ByVal NumAudc_acc As Int32, ByVal NumMsc_acc As Int16) As Boolean

		Dim parameters As ListDictionary = new ListDictionary()
		Dim strWherePrimaryKey As String = ""
		' Keys are the Parameter objects and values are the method arguments, so the values travel
		' with the parameters they bind to.
		parameters.Add(_AuditoriaContabilContaContabil.Parameters.Ano_acc,Ano_acc)
		parameters.Add(_AuditoriaContabilContaContabil.Parameters.Conta_acc,Conta_acc)
		parameters.Add(_AuditoriaContabilContaContabil.Parameters.NumAudc_acc,NumAudc_acc)
		parameters.Add(_AuditoriaContabilContaContabil.Parameters.NumMsc_acc,NumMsc_acc)

		Dim cmdSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		cmdSQL = cmdSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey

		' Up to here strWherePrimaryKey is empty, so the text above ends in WHERE. The key
		' condition is joined on only in the LoadFromSql call below.
		strWherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(cmdSQL & strWherePrimaryKey, parameters)


	End Function

	''' <summary>
	''' Cached wrapper returned by ColumnNamesCOM, created on first request.
	''' </summary>
	Private dv As AuditoriaContabilContaContabilColumnNames

	''' <summary>
	''' Returns the same column-name object on every call for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As AuditoriaContabilContaContabilColumnNames
		If dv Is Nothing Then
			dv = New AuditoriaContabilContaContabilColumnNames()
		End If

		Return dv

	End Function

	''' <summary>
	''' Reads and writes the current row of the loaded recordset. The Field slot and the literal
	''' name passed to getField must both name the same column as ColumnNames.
	''' </summary>
	Public Overridable Property NumAudc_acc As Int32
		Get
			Return MyBase.GetInteger(MyBase.getField(fields.NumAudc_acc, "NumAudc_acc" ))
		End Get
		Set
			MyBase.SetInteger(MyBase.getField(fields.NumAudc_acc, "NumAudc_acc"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 here matches the SmallInt type given to this column in Parameters.
	''' </summary>
	Public Overridable Property NumMsc_acc As Int16
		Get
			Return MyBase.GetShort(MyBase.getField(fields.NumMsc_acc, "NumMsc_acc" ))
		End Get
		Set
			MyBase.SetShort(MyBase.getField(fields.NumMsc_acc, "NumMsc_acc"), Value)
		End Set
	End Property

	Public Overridable Property Ano_acc As Int16
		Get
			Return MyBase.GetShort(MyBase.getField(fields.Ano_acc, "Ano_acc" ))
		End Get
		Set
			MyBase.SetShort(MyBase.getField(fields.Ano_acc, "Ano_acc"), Value)
		End Set
	End Property

	''' <summary>
	''' Parameters gives this column VarChar with size 25.
	''' </summary>
	Public Overridable Property Conta_acc As String
		Get
			Return MyBase.GetString(MyBase.getField(fields.Conta_acc, "Conta_acc" ))
		End Get
		Set
			MyBase.SetString(MyBase.getField(fields.Conta_acc, "Conta_acc"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_acc As String
		Get
			Return MyBase.GetString(MyBase.getField(fields.UsrCad_acc, "UsrCad_acc" ))
		End Get
		Set
			MyBase.SetString(MyBase.getField(fields.UsrCad_acc, "UsrCad_acc"), Value)
		End Set
	End Property

	''' <summary>
	''' Matches the DateTime parameter type.
	''' </summary>
	Public Overridable Property DataCad_acc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.getField(fields.DataCad_acc, "DataCad_acc" ))
		End Get
		Set
			MyBase.SetDateTime(MyBase.getField(fields.DataCad_acc, "DataCad_acc"), Value)
		End Set
	End Property


#Region "String Properties"

	''' <summary>
	''' An empty value nulls the column, and a null column reads back as String.Empty, so the string
	''' form round-trips null. Example: after setting s_NumAudc_acc to "", IsColumnNull is true and
	''' the getter returns String.Empty without reading the field. Any other text is converted by
	''' SetIntegerAsString and stored through the typed property.
	''' </summary>
	Public Overridable Property s_NumAudc_acc As String
		Get
			Return If(Mybase.IsColumnNull(ColumnNames.NumAudc_acc), String.Empty, MyBase.GetIntegerAsString(MyBase.getField(fields.NumAudc_acc, "NumAudc_acc" )))
		End Get
		Set
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumAudc_acc)
			Else
				Me.NumAudc_acc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMsc_acc As String
		Get
			Return If(Mybase.IsColumnNull(ColumnNames.NumMsc_acc), String.Empty, MyBase.GetShortAsString(MyBase.getField(fields.NumMsc_acc, "NumMsc_acc" )))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumMsc_acc)
			Else
				Me.NumMsc_acc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ano_acc As String
		Get
			Return If(Mybase.IsColumnNull(ColumnNames.Ano_acc), String.Empty, MyBase.GetShortAsString(MyBase.getField(fields.Ano_acc, "Ano_acc" )))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Ano_acc)
			Else
				Me.Ano_acc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because empty text means null here, an empty string can't be stored through this property.
	''' Only the typed Conta_acc setter can write one.
	''' </summary>
	Public Overridable Property s_Conta_acc As String
		Get
			Return If(Mybase.IsColumnNull(ColumnNames.Conta_acc), String.Empty, MyBase.GetStringAsString(MyBase.getField(fields.Conta_acc, "Conta_acc" )))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Conta_acc)
			Else
				Me.Conta_acc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_acc As String
		Get
			Return If(Mybase.IsColumnNull(ColumnNames.UsrCad_acc), String.Empty, MyBase.GetStringAsString(MyBase.getField(fields.UsrCad_acc, "UsrCad_acc" )))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_acc)
			Else
				Me.UsrCad_acc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text goes through SetDateTimeAsString, so its accepted formats decide what parses.
	''' </summary>
	Public Overridable Property s_DataCad_acc As String
		Get
			Return If(Mybase.IsColumnNull(ColumnNames.DataCad_acc), String.Empty, MyBase.GetDateTimeAsString(MyBase.getField(fields.DataCad_acc, "DataCad_acc" )))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_acc)
			Else
				Me.DataCad_acc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#End Region  

#Region "Where Clause"
	''' <summary>
	''' Created once and kept, so the cached WhereParameters inside persist across reads of Where
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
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
	''' <summary>
	''' Created once and kept, like Where, so cached aggregates persist until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
      		If _aggregateClause Is Nothing Then
        		_aggregateClause = new AggregateClause(Me)
      		End If
	  		Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds the column list and the placeholder list in one loop over the same parameters, so
	''' they stay aligned. ADO binds ? placeholders by position, so the parameter order set by
	''' CreateParameters is also the value order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
        Dim field As New StringBuilder
        Dim param As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)	  
		For Each _parameter As UAUADODB.Parameter In cmd.Parameters
			' Each parameter adds "[column]," to the column list, with the name taken from the
			' parameter name with @ removed.
			field.Append("[")
			field.Append(_parameter.Name.Replace("@", ""))
			field.Append("],")
			param.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With the six parameters the text
		' becomes INSERT INTO [AuditoriaContabilContaContabil]
		' ([NumAudc_acc],[NumMsc_acc],[Ano_acc],[Conta_acc],[UsrCad_acc],[DataCad_acc]) VALUES
		' (?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, field.ToString(0, field.Length - 1), param.ToString(0, param.Length - 1))
		Return cmd

	End Function
	
    ''' <summary>
    ''' Appends all six parameters in CreateParameters order and leaves the SQL text to
    ''' GetSQLUpdate, which receives that same collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return Cmd

    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, in GetPrimaryKeyFields order, and the WHERE text
    ''' comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As New StringBuilder
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.Ano_acc)
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.Conta_acc)
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.NumAudc_acc)
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.NumMsc_acc)

        ' Assigns the prefix built from the parameters first. The DELETE is then appended with +=,
        ' so reversing the two steps would lose the prefix.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes both the column order of the INSERT and the positional binding of its ?
    ''' placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.NumAudc_acc)
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.NumMsc_acc)
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.Ano_acc)
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.Conta_acc)
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.UsrCad_acc)
		cmd.Parameters.Append(_AuditoriaContabilContaContabil.Parameters.DataCad_acc)


    End Sub

	''' <summary>
	''' The four key columns, in the same order used by LoadByPrimaryKey, GetDeleteCommand and the
	''' Delete overloads.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() { "Ano_acc",  "Conta_acc",  "NumAudc_acc",  "NumMsc_acc"}
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. For example, Index 3 makes three
	''' MoveNext calls and lands on the fourth row. Zero or a negative index stays on the first row.
	''' Any index at or past RowCount steps RowCount - 1 times and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
			' With an empty recordset RowCount is 0, so any non-negative index lands here. The
			' loop then runs from 0 To -2, which makes no moves and leaves the cursor where Rewind
			' put it.
			If (Index >= Me.RowCount ) Then
			MyBase.Rewind()
			For intCount As Integer = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			Next intCount
			ElseIf (Index <= 0) Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
			For intCount As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next intCount
			End If

	End Sub

#Region "Join Clause"
	''' <summary>
	''' The first read creates the proxy and hands it to the Query with SetJoins. Later reads return
	''' the same list, so joins added through it are already the ones the Query holds.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Wraps one JoinParameter from JoinsProxy. The proxy's indexer builds a new JoinClause on each
	''' lookup, so the per-column caches here last only while the caller keeps the returned object.
	''' The conditions themselves live in the JoinParameter.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first use and bound to this clause's JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result; ClearResultColumn removes them all.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the conditions list and the per-column caches together, so no cached property
		''' keeps pointing at a condition that is no longer in the list.
		''' </summary>
		protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumAudc_acc_J = Nothing
			_NumMsc_acc_J = Nothing
			_Ano_acc_J = Nothing
			_Conta_acc_J = Nothing
			_UsrCad_acc_J = Nothing
			_DataCad_acc_J = Nothing
		End Sub

		''' <summary>
		''' Key for the condition: the bare column name when FromJoinClause is Nothing, otherwise
		''' [alias].[column] using the other clause's JoinedAlias. Example: Parameters.Ano_acc with
		''' a clause aliased T2 gives [T2].[Ano_acc]. An existing condition under that key is
		''' returned unchanged, so Operand applies only when the condition is first created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim ColumnName as String
				
			If FromJoinClause Is Nothing Then
				ColumnName =  ColumnParameter.Name.Replace("@","")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias &  "]" & ".[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			Dim crit As JoinCondition

			if _joinparameter.JoinConditions.ContainsKey(ColumnName )
				crit = _joinparameter.JoinConditions(ColumnName )
			Else
				crit = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(crit)
			End If
			
			Return crit

		End Function


		''' <summary>
		''' Cached like the Where properties. TearOffJoinParameter also looks up an existing
		''' condition by name first, so uncached reads don't duplicate it either.
		''' </summary>
		ReadOnly Property NumAudc_acc() As Talledex.uau.dal.JoinCondition 
			Get
				If Me._NumAudc_acc_J Is Nothing Then
					Me._NumAudc_acc_J = TearOff.NumAudc_acc
				End If
				Return Me._NumAudc_acc_J
			End Get
		End Property

		ReadOnly Property NumMsc_acc() As Talledex.uau.dal.JoinCondition 
			Get
				If Me._NumMsc_acc_J Is Nothing Then
					Me._NumMsc_acc_J = TearOff.NumMsc_acc
				End If
				Return Me._NumMsc_acc_J
			End Get
		End Property

		ReadOnly Property Ano_acc() As Talledex.uau.dal.JoinCondition 
			Get
				If Me._Ano_acc_J Is Nothing Then
					Me._Ano_acc_J = TearOff.Ano_acc
				End If
				Return Me._Ano_acc_J
			End Get
		End Property

		ReadOnly Property Conta_acc() As Talledex.uau.dal.JoinCondition 
			Get
				If Me._Conta_acc_J Is Nothing Then
					Me._Conta_acc_J = TearOff.Conta_acc
				End If
				Return Me._Conta_acc_J
			End Get
		End Property

		ReadOnly Property UsrCad_acc() As Talledex.uau.dal.JoinCondition 
			Get
				If Me._UsrCad_acc_J Is Nothing Then
					Me._UsrCad_acc_J = TearOff.UsrCad_acc
				End If
				Return Me._UsrCad_acc_J
			End Get
		End Property

		ReadOnly Property DataCad_acc() As Talledex.uau.dal.JoinCondition 
			Get
				If Me._DataCad_acc_J Is Nothing Then
					Me._DataCad_acc_J = TearOff.DataCad_acc
				End If
				Return Me._DataCad_acc_J
			End Get
		End Property

		Private _NumAudc_acc_J As JoinCondition = Nothing
		Private _NumMsc_acc_J As JoinCondition = Nothing
		Private _Ano_acc_J As JoinCondition = Nothing
		Private _Conta_acc_J As JoinCondition = Nothing
		Private _UsrCad_acc_J As JoinCondition = Nothing
		Private _DataCad_acc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter = Nothing
		''' <summary>
		''' Unlike the where and aggregate tear-offs, reads here repeat nothing. A condition already
		''' keyed by the bare column name is returned, and otherwise a new one with Equal and the
		''' table name is created and added. That key is the same one AddJoinCondition uses when
		''' FromJoinClause is Nothing, so both paths share one condition per column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

		Public ReadOnly Property NumAudc_acc() As Talledex.uau.dal.JoinCondition
			Get
				Dim where As JoinCondition =Nothing
				If Me._clause.JoinConditions.ContainsKey("NumAudc_acc") Then
					Where = Me._clause.JoinConditions("NumAudc_acc")
				Else
					' The last argument is the table name, written out with the same text that
					' QuerySource is given in the constructor.
					Where = New JoinCondition("NumAudc_acc", Parameters.NumAudc_acc,"" ,Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"AuditoriaContabilContaContabil")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get

		End Property

		Public ReadOnly Property NumMsc_acc() As Talledex.uau.dal.JoinCondition
			Get
				Dim where As JoinCondition =Nothing
				If Me._clause.JoinConditions.ContainsKey("NumMsc_acc") Then
					Where = Me._clause.JoinConditions("NumMsc_acc")
				Else
					Where = New JoinCondition("NumMsc_acc", Parameters.NumMsc_acc,"" ,Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"AuditoriaContabilContaContabil")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get

		End Property

		Public ReadOnly Property Ano_acc() As Talledex.uau.dal.JoinCondition
			Get
				Dim where As JoinCondition =Nothing
				If Me._clause.JoinConditions.ContainsKey("Ano_acc") Then
					Where = Me._clause.JoinConditions("Ano_acc")
				Else
					Where = New JoinCondition("Ano_acc", Parameters.Ano_acc,"" ,Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"AuditoriaContabilContaContabil")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get

		End Property

		Public ReadOnly Property Conta_acc() As Talledex.uau.dal.JoinCondition
			Get
				Dim where As JoinCondition =Nothing
				If Me._clause.JoinConditions.ContainsKey("Conta_acc") Then
					Where = Me._clause.JoinConditions("Conta_acc")
				Else
					Where = New JoinCondition("Conta_acc", Parameters.Conta_acc,"" ,Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"AuditoriaContabilContaContabil")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get

		End Property

		Public ReadOnly Property UsrCad_acc() As Talledex.uau.dal.JoinCondition
			Get
				Dim where As JoinCondition =Nothing
				If Me._clause.JoinConditions.ContainsKey("UsrCad_acc") Then
					Where = Me._clause.JoinConditions("UsrCad_acc")
				Else
					Where = New JoinCondition("UsrCad_acc", Parameters.UsrCad_acc,"" ,Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"AuditoriaContabilContaContabil")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get

		End Property

		Public ReadOnly Property DataCad_acc() As Talledex.uau.dal.JoinCondition
			Get
				Dim where As JoinCondition =Nothing
				If Me._clause.JoinConditions.ContainsKey("DataCad_acc") Then
					Where = Me._clause.JoinConditions("DataCad_acc")
				Else
					Where = New JoinCondition("DataCad_acc", Parameters.DataCad_acc,"" ,Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"AuditoriaContabilContaContabil")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get

		End Property


		Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' List of joins shared with the Query through SetJoins. The indexer below adds lookup by alias
	''' that returns a JoinClause.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' Returns Nothing for an alias not in the list instead of throwing, so callers check the
		''' result before use. Each successful lookup wraps the stored JoinParameter in a new
		''' JoinClause.
		''' </summary>
		default public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get

			If Me.Contains(JoinedAlias) Then
				Return new JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return nothing
			End If
		End Get
		End Property

	End Class
#End Region	

	''' <summary>
	''' The only check run here is ValidaDadosNotNull. Its exception passes unchanged to AddNew,
	''' Insert and Alter.
	''' </summary>
	Private Sub ValidaDados(ByVal objAuditoriaContabilContaContabilInfo As AuditoriaContabilContaContabilInfo)

	Try
			ValidaDadosNotNull(objAuditoriaContabilContaContabilInfo)

	Catch ex As Exception
	Throw
	End Try
	End Sub

	Private Sub ValidaDELETE( _
			ByVal Ano_acc As Int16, _
			ByVal Conta_acc As String, _
			ByVal NumAudc_acc As Int32, ByVal NumMsc_acc As Int16)
	End Sub

	''' <summary>
	''' Collects every failing column name into one comma-terminated list and throws once, so the
	''' caller sees all missing fields together. Example: with Conta_acc and UsrCad_acc both Nothing
	''' the list is "Conta_acc,UsrCad_acc,". The numeric key columns are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAuditoriaContabilContaContabilInfo As AuditoriaContabilContaContabilInfo)

	Dim strMensagem As String = ""

		Try
	
		If objAuditoriaContabilContaContabilInfo.Conta_acc Is Nothing Then
			strMensagem += "Conta_acc,"
		End If

		If objAuditoriaContabilContaContabilInfo.UsrCad_acc Is Nothing Then
			strMensagem += "UsrCad_acc,"
		End If

		If objAuditoriaContabilContaContabilInfo.DataCad_acc = "#12:00:00 AM#" Then
			strMensagem += "DataCad_acc,"
		End If


		' An empty list means every check passed and nothing is thrown.
		if strMensagem <> "" Then
			Throw New ExceptionValoresInvalidos("", strMensagem)
		End If

		Catch ex As Exception
		Throw
		End Try
	End Sub
	
	''' <summary>
	''' When rows are loaded, FindByPrimaryKey looks for the row with this key, and a new row is
	''' added only if that search ends at EOF. Otherwise the row the cursor is on is overwritten, so
	''' repeating a key edits that row rather than adding a second. With no rows loaded the search
	''' is skipped.
	''' </summary>
	Public Overloads Sub AddNew ( _
    	ByVal objAuditoriaContabilContaContabilInfo As AuditoriaContabilContaContabilInfo)
    	Try

			ValidaDados(objAuditoriaContabilContaContabilInfo)
	
		if MyBase.RowCount <> 0 then
			MyBase.FindByPrimaryKey(objAuditoriaContabilContaContabilInfo)
			if Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		else
			MyBase.AddNew()
		End If


		' All six columns are written to whichever row is current after the branch above, key
		' columns included.
		Me.NumAudc_acc = objAuditoriaContabilContaContabilInfo.NumAudc_acc  
		Me.NumMsc_acc = objAuditoriaContabilContaContabilInfo.NumMsc_acc  
		Me.Ano_acc = objAuditoriaContabilContaContabilInfo.Ano_acc  
		Me.Conta_acc = objAuditoriaContabilContaContabilInfo.Conta_acc  
		Me.UsrCad_acc = objAuditoriaContabilContaContabilInfo.UsrCad_acc  
		Me.DataCad_acc = objAuditoriaContabilContaContabilInfo.DataCad_acc  

    	Catch ex As Exception
    	Throw
    	End Try
	End Sub

	''' <summary>
	''' Validation runs first, so info with a missing required field is never passed to the base
	''' Insert.
	''' </summary>
	Public Sub Insert ( ByVal objAuditoriaContabilContaContabilInfo As AuditoriaContabilContaContabilInfo)
		Try	
		
			ValidaDados(objAuditoriaContabilContaContabilInfo)
			MyBase.Insert(objAuditoriaContabilContaContabilInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validate, then hand the Info to the base Alter.
	''' </summary>
	Public Sub Alter ( ByVal objAuditoriaContabilContaContabilInfo As AuditoriaContabilContaContabilInfo)
		Try	
		
			ValidaDados(objAuditoriaContabilContaContabilInfo)
			MyBase.Alter(objAuditoriaContabilContaContabilInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
    ''' <summary>
    ''' Builds an Info that holds only the four key values and routes through the Info overload. The
    ''' other columns keep their defaults, which the delete path doesn't read.
    ''' </summary>
    Public Sub Delete ( _
			ByVal Ano_acc As Int16, _
			ByVal Conta_acc As String, _
			ByVal NumAudc_acc As Int32, ByVal NumMsc_acc As Int16)
		Try	
			
			ValidaDelete(Ano_acc,Conta_acc,NumAudc_acc,NumMsc_acc)
		
			Dim info As New AuditoriaContabilContaContabilInfo()
			
			info.Ano_acc = Ano_acc
				
			info.Conta_acc = Conta_acc
				
			info.NumAudc_acc = NumAudc_acc
				
			info.NumMsc_acc = NumMsc_acc
				

			Delete(info)	

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class first, then keeps any loaded recordset in step. If rows are
	''' loaded, it finds the matching row, removes it locally and accepts that change for the
	''' current record only. A fresh Info holding only the key is used for the search.
	''' </summary>
	Public Sub Delete ( ByVal objAuditoriaContabilContaContabilInfo As AuditoriaContabilContaContabilInfo)
		Dim objTrue As AuditoriaContabilContaContabil = New AuditoriaContabilContaContabil()

	    Try
	
			ValidaDelete( objAuditoriaContabilContaContabilInfo.Ano_acc,objAuditoriaContabilContaContabilInfo.Conta_acc,objAuditoriaContabilContaContabilInfo.NumAudc_acc,objAuditoriaContabilContaContabilInfo.NumMsc_acc)

			Call MyBase.Delete(objAuditoriaContabilContaContabilInfo)
		    if RowCount() = 0 Then
				'não há registros
			else
				' Saved before searching because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro returns the cursor and filter to where they were, whether
				' or not a row was found.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim filter As New AuditoriaContabilContaContabilInfo()
				filter.Ano_acc = objAuditoriaContabilContaContabilInfo.Ano_acc
				
				filter.Conta_acc = objAuditoriaContabilContaContabilInfo.Conta_acc
				
				filter.NumAudc_acc = objAuditoriaContabilContaContabilInfo.NumAudc_acc
				
				filter.NumMsc_acc = objAuditoriaContabilContaContabilInfo.NumMsc_acc
				
				MyBase.FindByPrimaryKey(filter)
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the removal and the accept to the row the search
					' landed on.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

    	Catch ex As Exception
    		Throw
    	End Try
	End Sub

    ''' <summary>
    ''' Copies the current row's six values through the typed properties into a new Info. The Info
    ''' holds values, not the row, so changing it later does not touch the recordset.
    ''' </summary>
    Public Function GetInfoData() As AuditoriaContabilContaContabilInfo

        Dim info As New AuditoriaContabilContaContabilInfo()

        ' This is false when BOF or EOF is true, that is, when there is no current row. Then
        ' the caller gets an Info with default values, not Nothing.
        If  Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			info.NumAudc_acc = NumAudc_acc
			
			info.NumMsc_acc = NumMsc_acc
			
			info.Ano_acc = Ano_acc
			
			info.Conta_acc = Conta_acc
			
			info.UsrCad_acc = UsrCad_acc
			
			info.DataCad_acc = DataCad_acc
			
		End If

        Return info

    End Function

	''' <summary>
	''' One instance per entity, shared by every typed and string property for its Field slots.
	''' </summary>
	Private fields As MyFields = new MyFields()

End Class
