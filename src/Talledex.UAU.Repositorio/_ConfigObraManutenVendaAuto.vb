' Maps the ConfigObraManutenVendaAuto table onto a SqlClientEntity. Typed properties read and
' write the current row through cached Field slots, and string twins map empty text to a null
' column. The Where, Aggregate and Join clause objects register conditions on the entity's Query
' the moment one of their properties is read, so reading a property is what adds the condition;
' the reset methods clear their caches and flush the query. Insert, update and delete commands all
' start from the parameter set built by CreateParameters, and Num_comv comes back as the identity
' on insert. The Info-based methods run validation, then call the base class; Delete also removes
' the matching row from the loaded recordset.
#If Not Nothing Then
#Region "Imports directives"
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
#End Region

''' <summary>
'''Define a interface base para a classe ConfigObraManutenVendaAuto.
''' </summary>
Public MustInherit Class _ConfigObraManutenVendaAuto
	Inherits SqlClientEntity
#Region "Where Clause"
	''' <summary>
	''' Binds filter conditions to one entity. Its column properties cache one WhereParameter per
	''' column, so reading the same property again returns the same object and adds nothing more to
	''' the query until WhereClauseReset runs.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is kept so the tear-off can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's class"

	''' <summary>
	''' Unlike WhereClause, this class keeps no cache. Every property read builds a new
	''' WhereParameter with the Equal operand and appends it to the entity's Query, so reading
	''' Num_comv twice here adds two conditions.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

#Region "TearOff's Properties"
		Public ReadOnly Property Num_comv() As WhereParameter
			Get
				' Pairs the column name with its typed ADODB parameter, so the condition compares
				' the column against that parameter's value.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_comv, Parameters.Num_comv, WhereParameter.Operand.Equal)
				' Registers against QuerySource, the table name set in the entity constructor, so
				' the condition is tied to this table.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMva_comv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMva_comv, Parameters.NumMva_comv, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_comv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_comv, Parameters.Empresa_comv, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_comv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_comv, Parameters.Obra_comv, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumBoe_comv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBoe_comv, Parameters.NumBoe_comv, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


#End Region

		Private _clause as WhereClause
	End Class
#End Region	

	''' <summary>
	''' The first read goes through TearOff, which registers the condition in the query. Later reads
	''' return the cached parameter, so callers can set its value without adding a duplicate
	''' condition.
	''' </summary>
	Public ReadOnly Property Num_comv() As WhereParameter 
		Get
			If _Num_comv_W Is Nothing Then
				_Num_comv_W = TearOff.Num_comv
			End If
			Return _Num_comv_W
		End Get
	End Property

	Public ReadOnly Property NumMva_comv() As WhereParameter 
		Get
			If _NumMva_comv_W Is Nothing Then
				_NumMva_comv_W = TearOff.NumMva_comv
			End If
			Return _NumMva_comv_W
		End Get
	End Property

	Public ReadOnly Property Empresa_comv() As WhereParameter 
		Get
			If _Empresa_comv_W Is Nothing Then
				_Empresa_comv_W = TearOff.Empresa_comv
			End If
			Return _Empresa_comv_W
		End Get
	End Property

	Public ReadOnly Property Obra_comv() As WhereParameter 
		Get
			If _Obra_comv_W Is Nothing Then
				_Obra_comv_W = TearOff.Obra_comv
			End If
			Return _Obra_comv_W
		End Get
	End Property

	Public ReadOnly Property NumBoe_comv() As WhereParameter 
		Get
			If _NumBoe_comv_W Is Nothing Then
				_NumBoe_comv_W = TearOff.NumBoe_comv
			End If
			Return _NumBoe_comv_W
		End Get
	End Property

	Private _Num_comv_W As WhereParameter = Nothing
	Private _NumMva_comv_W As WhereParameter = Nothing
	Private _Empresa_comv_W As WhereParameter = Nothing
	Private _Obra_comv_W As WhereParameter = Nothing
	Private _NumBoe_comv_W As WhereParameter = Nothing

	''' <summary>
	''' Both halves are needed. Clearing only the caches leaves the old conditions in the query.
	''' Flushing only the query leaves cached parameters that later reads would return without
	''' adding them back.
	''' </summary>
	Public Sub WhereClauseReset()

		_Num_comv_W = Nothing
		_NumMva_comv_W = Nothing
		_Empresa_comv_W = Nothing
		_Obra_comv_W = Nothing
		_NumBoe_comv_W = Nothing
			' Flushes every where parameter on the entity's query, including any added straight
			' through TearOff.
			Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' Created on first use and then kept for the life of this WhereClause, which it receives as Me
	''' so it can reach _entity.
	''' </summary>
	Private _tearOff As TearOffWhereParameter
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

#Region "Where Clause Data Members"

	''' <summary>
	''' Set only by the constructor. All conditions from this clause and its tear-off go to this
	''' entity's Query.
	''' </summary>
	Private _entity As BusinessEntity

	#End Region	

	End Class

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. Properties cache one AggregateParameter per
	''' column until AggregateClauseReset, and all parameters go to the entity's Query.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

#Region "Aggregate Clause Methods"


	#End Region	

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Every property read creates a new AggregateParameter for the column and adds it to the
	''' query. This class does not cache; the caching lives in AggregateClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub


	Public ReadOnly Property Num_comv() As AggregateParameter
		Get
			' No operand is given here, unlike the where tear-off. Only the column name and its
			' typed parameter are passed.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_comv, Parameters.Num_comv)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumMva_comv() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMva_comv, Parameters.NumMva_comv)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_comv() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_comv, Parameters.Empresa_comv)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_comv() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_comv, Parameters.Obra_comv)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumBoe_comv() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBoe_comv, Parameters.NumBoe_comv)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
#End Region	

	''' <summary>
	''' Reads after the first return the cached parameter, so its settings can be changed without
	''' adding a second aggregate for the column.
	''' </summary>
	Public ReadOnly Property Num_comv() As AggregateParameter 
		Get
			If _Num_comv_W Is Nothing Then
				_Num_comv_W = TearOff.Num_comv
			End If
			Return _Num_comv_W
		End Get
	End Property

	Public ReadOnly Property NumMva_comv() As AggregateParameter 
		Get
			If _NumMva_comv_W Is Nothing Then
				_NumMva_comv_W = TearOff.NumMva_comv
			End If
			Return _NumMva_comv_W
		End Get
	End Property

	Public ReadOnly Property Empresa_comv() As AggregateParameter 
		Get
			If _Empresa_comv_W Is Nothing Then
				_Empresa_comv_W = TearOff.Empresa_comv
			End If
			Return _Empresa_comv_W
		End Get
	End Property

	Public ReadOnly Property Obra_comv() As AggregateParameter 
		Get
			If _Obra_comv_W Is Nothing Then
				_Obra_comv_W = TearOff.Obra_comv
			End If
			Return _Obra_comv_W
		End Get
	End Property

	Public ReadOnly Property NumBoe_comv() As AggregateParameter 
		Get
			If _NumBoe_comv_W Is Nothing Then
				_NumBoe_comv_W = TearOff.NumBoe_comv
			End If
			Return _NumBoe_comv_W
		End Get
	End Property

	Private _Num_comv_W As AggregateParameter = Nothing
	Private _NumMva_comv_W As AggregateParameter = Nothing
	Private _Empresa_comv_W As AggregateParameter = Nothing
	Private _Obra_comv_W As AggregateParameter = Nothing
	Private _NumBoe_comv_W As AggregateParameter = Nothing

	''' <summary>
	''' Resets the cached parameters and flushes the aggregate list on the query, for the same
	''' reason as WhereClauseReset: each half alone leaves the cache and the query out of step.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_comv_W = Nothing
	_NumMva_comv_W = Nothing
	_Empresa_comv_W = Nothing
	_Obra_comv_W = Nothing
	_NumBoe_comv_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	''' <summary>
	''' Created lazily and bound to this AggregateClause, so it can reach the entity through
	''' _clause._entity.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' The entity whose Query receives every aggregate created through this clause.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _entity As BusinessEntity
	End Class	

#End Region	

#Region "Where Clause Data Members"

#End Region	

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy. Its column properties cache JoinCondition
	''' objects in the _J fields. The conditions themselves are stored in the JoinParameter's
	''' JoinConditions dictionary.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
	''' <summary>
	''' The first read goes through TearOff. Because the tear-off looks conditions up by column name
	''' first, a cleared cache still finds a condition that is already registered.
	''' </summary>
	Public ReadOnly Property Num_comv() As JoinCondition
		Get
			If _Num_comv_J Is Nothing Then
				_Num_comv_J = TearOff.Num_comv
			End If
			Return _Num_comv_J
		End Get
	End Property

	Public ReadOnly Property NumMva_comv() As JoinCondition
		Get
			If _NumMva_comv_J Is Nothing Then
				_NumMva_comv_J = TearOff.NumMva_comv
			End If
			Return _NumMva_comv_J
		End Get
	End Property

	Public ReadOnly Property Empresa_comv() As JoinCondition
		Get
			If _Empresa_comv_J Is Nothing Then
				_Empresa_comv_J = TearOff.Empresa_comv
			End If
			Return _Empresa_comv_J
		End Get
	End Property

	Public ReadOnly Property Obra_comv() As JoinCondition
		Get
			If _Obra_comv_J Is Nothing Then
				_Obra_comv_J = TearOff.Obra_comv
			End If
			Return _Obra_comv_J
		End Get
	End Property

	Public ReadOnly Property NumBoe_comv() As JoinCondition
		Get
			If _NumBoe_comv_J Is Nothing Then
				_NumBoe_comv_J = TearOff.NumBoe_comv
			End If
			Return _NumBoe_comv_J
		End Get
	End Property

	''' <summary>
	''' Per-wrapper caches. JoinsProxy.Item returns a new JoinClause on each lookup, so these start
	''' empty for every wrapper.
	''' </summary>
	Private _Num_comv_J As JoinCondition = Nothing
	Private _NumMva_comv_J As JoinCondition = Nothing
	Private _Empresa_comv_J As JoinCondition = Nothing
	Private _Obra_comv_J As JoinCondition = Nothing
	Private _NumBoe_comv_J As JoinCondition = Nothing


	''' <summary>
	''' Looks up an existing join condition keyed by column name before creating one, so repeated
	''' reads return the same condition even without a cache.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub


	Public ReadOnly Property Num_comv() As JoinCondition
		Get
			' The key is the bare column name, for example "Num_comv". AddJoinCondition builds the
			' same key when FromJoinClause is Nothing, so both routes share one entry.
			If _clause.JoinConditions.ContainsKey(ColumnNames.Num_comv) Then
				Return _clause.JoinConditions(ColumnNames.Num_comv)
			Else
				' The last argument passes this entity's table name. Apart from that, the
				' condition uses the column, its typed parameter and the Equal operand.
				Dim joinCond As New JoinCondition(ColumnNames.Num_comv, Parameters.Num_comv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObraManutenVendaAuto")
				_clause.AddJoinCondition(joinCond)
				Return joinCond
			End If
		End Get
	End Property

	Public ReadOnly Property NumMva_comv() As JoinCondition
		Get
			If _clause.JoinConditions.ContainsKey(ColumnNames.NumMva_comv) Then
				Return _clause.JoinConditions(ColumnNames.NumMva_comv)
			Else
				Dim joinCond As New JoinCondition(ColumnNames.NumMva_comv, Parameters.NumMva_comv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObraManutenVendaAuto")
				_clause.AddJoinCondition(joinCond)
				Return joinCond
			End If
		End Get
	End Property

	Public ReadOnly Property Empresa_comv() As JoinCondition
		Get
			If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_comv) Then
				Return _clause.JoinConditions(ColumnNames.Empresa_comv)
			Else
				Dim joinCond As New JoinCondition(ColumnNames.Empresa_comv, Parameters.Empresa_comv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObraManutenVendaAuto")
				_clause.AddJoinCondition(joinCond)
				Return joinCond
			End If
		End Get
	End Property

	Public ReadOnly Property Obra_comv() As JoinCondition
		Get
			If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_comv) Then
				Return _clause.JoinConditions(ColumnNames.Obra_comv)
			Else
				Dim joinCond As New JoinCondition(ColumnNames.Obra_comv, Parameters.Obra_comv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObraManutenVendaAuto")
				_clause.AddJoinCondition(joinCond)
				Return joinCond
			End If
		End Get
	End Property

	Public ReadOnly Property NumBoe_comv() As JoinCondition
		Get
			If _clause.JoinConditions.ContainsKey(ColumnNames.NumBoe_comv) Then
				Return _clause.JoinConditions(ColumnNames.NumBoe_comv)
			Else
				Dim joinCond As New JoinCondition(ColumnNames.NumBoe_comv, Parameters.NumBoe_comv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObraManutenVendaAuto")
				_clause.AddJoinCondition(joinCond)
				Return joinCond
			End If
		End Get
	End Property


		Private _clause as JoinParameter
	End Class

	''' <summary>
	''' Holds the JoinParameter that all conditions and result columns of this wrapper are written
	''' to.
	''' </summary>
	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off gets the JoinParameter itself, not this wrapper, so conditions it
				' adds outlive the wrapper.
				_tearOff = new TearOffJoinParameter(_joinparameter)
			End If

			Return _tearOff
		End Get
	End Property
	
	''' <summary>
	''' Adds a column from the joined table to the result set through the JoinParameter.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	
	''' <summary>
	''' Clears the result columns taken from the joined table. Join conditions are left in place.
	''' </summary>
	Public Sub ClearResultColumn
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
	
	''' <summary>
	''' The dictionary and the cached conditions are cleared together. Otherwise the cached
	''' properties would return conditions that are no longer in JoinConditions.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Num_comv_J = Nothing
		_NumMva_comv_J = Nothing
		_Empresa_comv_J = Nothing
		_Obra_comv_J = Nothing
		_NumBoe_comv_J = Nothing
	End Sub
	
     Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           Dim joinCond As JoinCondition
           Dim key As String
           If FromJoinClause Is Nothing Then
               key = ColumnParameter.Name.Replace("@", "")
           Else
               key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
           End If

           If _joinparameter.JoinConditions.ContainsKey(key) Then
               joinCond = _joinparameter.JoinConditions.Item(key)
           Else
               ' Unlike the tear-off, this passes Nothing as the last argument and the built key
               ' as the column, so conditions that refer to another alias are stored under the
               ' bracketed key.
               joinCond = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
               _joinparameter.AddJoinCondition(joinCond)
           End If
           Return joinCond
       End Function
End Class
#End Region
#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter with "@" plus the column name, the SQL type and a
	''' size (0 for the numeric types, 5 for the VarChar Obra_comv). Since every read calls the
	''' factory again, other code compares parameters by Name, as GetInsertCommand does.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

	Public Shared ReadOnly Property Num_comv As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Num_comv, System.Data.SqlDbType.BigInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumMva_comv As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.NumMva_comv, System.Data.SqlDbType.BigInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Empresa_comv As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Empresa_comv, System.Data.SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Obra_comv As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Obra_comv, System.Data.SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property NumBoe_comv As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.NumBoe_comv, System.Data.SqlDbType.Int, 0)
		End Get
	End Property


	End Class
#End Region	

#Region "Columns Struct"
	''' <summary>
	''' These names serve as field names for GetField, keys for IsColumnNull and SetColumnNull, and,
	''' with "@" in front, parameter names.
	''' </summary>
	<ComVisible(False)> _
       Public Class ColumnNames

	Public Const Num_comv As String = "Num_comv"
	Public Const NumMva_comv As String = "NumMva_comv"
	Public Const Empresa_comv As String = "Empresa_comv"
	Public Const Obra_comv As String = "Obra_comv"
	Public Const NumBoe_comv As String = "NumBoe_comv"



	End Class

       ''' <summary>
       ''' Returns the same constants through instance properties of a COM class, for callers that
       ''' use ColumnNamesCOM.
       ''' </summary>
       <ComClass()> _
       Public Class ConfigObraManutenVendaAutoColumnNames
           Public ReadOnly Property Num_comv() As String
               Get
                   Return ConfigObraManutenVendaAuto.ColumnNames.Num_comv
               End Get
           End Property
   
           Public ReadOnly Property NumMva_comv() As String
               Get
                   Return ConfigObraManutenVendaAuto.ColumnNames.NumMva_comv
               End Get
           End Property
   
           Public ReadOnly Property Empresa_comv() As String
               Get
                   Return ConfigObraManutenVendaAuto.ColumnNames.Empresa_comv
               End Get
           End Property
   
           Public ReadOnly Property Obra_comv() As String
               Get
                   Return ConfigObraManutenVendaAuto.ColumnNames.Obra_comv
               End Get
           End Property
   
           Public ReadOnly Property NumBoe_comv() As String
               Get
                   Return ConfigObraManutenVendaAuto.ColumnNames.NumBoe_comv
               End Get
           End Property
   
       End Class
#End Region

#Region "Properties "
	
       ''' <summary>
       ''' Each typed property passes the MyFields slot and the column name to GetField and reads or
       ''' writes the value through the base class's typed helper. The Long, Short, String and
       ''' Integer types match the BigInt, SmallInt, VarChar and Int parameters.
       ''' </summary>
       Public Overridable Property Num_comv As Long
           Get
               Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_comv, ColumnNames.Num_comv))
           End Get
           Set
               MyBase.SetLong(MyBase.GetField(Me.fields.Num_comv, ColumnNames.Num_comv), value)
           End Set
       End Property

       Public Overridable Property NumMva_comv As Long
           Get
               Return MyBase.GetLong(MyBase.GetField(Me.fields.NumMva_comv, ColumnNames.NumMva_comv))
           End Get
           Set
               MyBase.SetLong(MyBase.GetField(Me.fields.NumMva_comv, ColumnNames.NumMva_comv), value)
           End Set
       End Property

       Public Overridable Property Empresa_comv As Short
           Get
               Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_comv, ColumnNames.Empresa_comv))
           End Get
           Set
               MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_comv, ColumnNames.Empresa_comv), value)
           End Set
       End Property

       Public Overridable Property Obra_comv As String
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_comv, ColumnNames.Obra_comv))
           End Get
           Set
               MyBase.SetString(MyBase.GetField(Me.fields.Obra_comv, ColumnNames.Obra_comv), value)
           End Set
       End Property

       Public Overridable Property NumBoe_comv As Integer
           Get
               Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumBoe_comv, ColumnNames.NumBoe_comv))
           End Get
           Set
               MyBase.SetInteger(MyBase.GetField(Me.fields.NumBoe_comv, ColumnNames.NumBoe_comv), value)
           End Set
       End Property


#End Region

#Region "String Property Definitions"

       ''' <summary>
       ''' A null column reads as String.Empty. Setting "" marks the column null, and any other text
       ''' is parsed by SetLongAsString and written through Num_comv. For example, "42" stores 42,
       ''' and "" stores null.
       ''' </summary>
       Public Overridable Property s_Num_comv As String
           Get
               If Me.IsColumnNull(ColumnNames.Num_comv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_comv, ColumnNames.Num_comv))
               End If
           End Get
           Set(ByVal Value As String)
               ' In Visual Basic, = treats a Nothing string as equal to String.Empty, so assigning
               ' Nothing also sets the column null.
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Num_comv)
               Else
                   Me.Num_comv = MyBase.SetLongAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Same null and empty-string mapping as s_Num_comv, parsed as a Long.
       ''' </summary>
       Public Overridable Property s_NumMva_comv As String
           Get
               If Me.IsColumnNull(ColumnNames.NumMva_comv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumMva_comv, ColumnNames.NumMva_comv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.NumMva_comv)
               Else
                   Me.NumMva_comv = MyBase.SetLongAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Same mapping, parsed as a Short for the SmallInt column.
       ''' </summary>
       Public Overridable Property s_Empresa_comv As String
           Get
               If Me.IsColumnNull(ColumnNames.Empresa_comv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_comv, ColumnNames.Empresa_comv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Empresa_comv)
               Else
                   Me.Empresa_comv = MyBase.SetShortAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Same mapping. Here "" means null, so an empty Obra_comv cannot be stored through this
       ''' property.
       ''' </summary>
       Public Overridable Property s_Obra_comv As String
           Get
               If Me.IsColumnNull(ColumnNames.Obra_comv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_comv, ColumnNames.Obra_comv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Obra_comv)
               Else
                   Me.Obra_comv = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Same mapping, parsed as an Integer. It matches how AddNew and GetInfoData treat
       ''' NumBoe_comv as a column that may be null.
       ''' </summary>
       Public Overridable Property s_NumBoe_comv As String
           Get
               If Me.IsColumnNull(ColumnNames.NumBoe_comv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumBoe_comv, ColumnNames.NumBoe_comv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.NumBoe_comv)
               Else
                   Me.NumBoe_comv = MyBase.SetIntegerAsString(Value)
               End If
           End Set
       End Property


#End Region  		

#Region "Methods"

	Public Sub New()
		' The table name used by LoadAll, LoadByPrimaryKey, the command builders and the
		' where-clause registration.
		Me.QuerySource = "ConfigObraManutenVendaAuto"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Runs a plain text query with no parameter list and loads every row of the table into the
	''' recordset.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim LlistaParameters As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, LlistaParameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds the parameter declarations from the list with CriaDeclaracaoParametros, then appends
	''' the SELECT and the key condition from GetWherePrimaryKey. The boolean from LoadFromSql is
	''' returned as is.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_comv As Long) As Boolean

		Dim LlistaParameters As ListDictionary = New ListDictionary()
		Dim Declaraaux As String = ""
		' Separa paraemtres
		LlistaParameters.Add(_ConfigObraManutenVendaAuto.Parameters.Num_comv, Num_comv)
		' Declaração dos parâmetros, valor dos parâmetros
		Dim Declara As String = UAUADODBUtil.CriaDeclaracaoParametros(LlistaParameters)
		Declara = Declara + "SELECT * FROM [" & QuerySource & "] WHERE " & Declaraaux
		' The key condition is fetched after the SELECT text has been built and is appended at the
		' end, so the statement reads declarations, then SELECT ... WHERE, then the condition.
		Declaraaux = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(Declara + Declaraaux, LlistaParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' A Static local in an instance method keeps one value per instance, so each entity creates
	''' the wrapper at most once.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigObraManutenVendaAutoColumnNames
		Static kcm As ConfigObraManutenVendaAutoColumnNames
		If kcm Is Nothing Then
			kcm = New ConfigObraManutenVendaAutoColumnNames
		End If
		Return kcm
	End Function

	''' <summary>
	''' Created on first access and then reused, so conditions cached in the clause persist across
	''' calls.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created lazily, like Where, and bound to this entity.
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
	''' CreateParameters appends all five parameters. The loop skips Num_comv, so the column and
	''' placeholder lists cover the other four in append order:
	''' [NumMva_comv],[Empresa_comv],[Obra_comv],[NumBoe_comv] with ?,?,?,?. ToString(0, Length - 1)
	''' drops the trailing comma.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim Cmd As Command = New CommandClass()
		Dim ListaCampos as StringBuilder = New StringBuilder()
		Dim ListaParametros as StringBuilder = New StringBuilder()
		Cmd.commandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(Cmd)
		For Each prm As Parameter In Cmd.Parameters
			If prm.Name <> _ConfigObraManutenVendaAuto.Parameters.Num_comv.Name Then
				ListaCampos.Append("[")
				ListaCampos.Append(prm.Name.Replace("@",""))
				ListaCampos.Append("],")
				ListaParametros.Append("?,")
			End If
		Next
		Dim p As Parameter = New ParameterClass()
		' Num_comv becomes an output parameter and binds to the final "?" in SELECT ? =
		' SCOPE_IDENTITY(). ADODB binds "?" by position, so it has to be the last parameter
		' appended.
		Cmd.Parameters(_ConfigObraManutenVendaAuto.Parameters.Num_comv.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' With the table name this gives INSERT INTO [ConfigObraManutenVendaAuto] (four columns)
		' VALUES (?,?,?,?) SELECT ? = SCOPE_IDENTITY(), with the identity written back into the
		' Num_comv parameter.
		Cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", QuerySource, ListaCampos.ToString(0, ListaCampos.Length - 1), ListaParametros.ToString(0, ListaParametros.Length - 1), "?")
		Return Cmd
	End Function

	''' <summary>
	''' Uses the same five parameters and lets GetSQLUpdate write the UPDATE text from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim Cmd As Command = New CommandClass()
		Cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(Cmd)
		Cmd.CommandText = GetSQLUpdate(Cmd.Parameters)
		Return Cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended. Its declaration is written with CriaDeclaracaoParametros
	''' before the DELETE, and the WHERE text comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim ListaCampos As New StringBuilder()
		Dim Cmd As Command = New CommandClass
		Cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Cmd.Parameters.Append(Parameters.Num_comv)
		Cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(Cmd)
		Cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return Cmd
	End Function

	''' <summary>
	''' The append order matters. GetInsertCommand binds placeholders by position and expects
	''' Num_comv last, after the four data columns.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_ConfigObraManutenVendaAuto.Parameters.NumMva_comv)
		cmd.Parameters.Append(_ConfigObraManutenVendaAuto.Parameters.Empresa_comv)
		cmd.Parameters.Append(_ConfigObraManutenVendaAuto.Parameters.Obra_comv)
		cmd.Parameters.Append(_ConfigObraManutenVendaAuto.Parameters.NumBoe_comv)
		cmd.Parameters.Append(_ConfigObraManutenVendaAuto.Parameters.Num_comv)
	End Sub
   
	''' <summary>
	''' The single-column primary key. It is also the identity column below, which is why the insert
	''' leaves it out of the column list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_comv}
	End Function
   
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_comv
	End Function

	''' <summary>
	''' Positions are zero based. An Index at or past RowCount moves to the last row, and zero
	''' or a negative value goes to the first row. With 3 rows, Index 5 makes 2 moves, and Index
	''' 2 makes 2 moves to reach the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' If Position > Rows, Setting Position to End.
		If Index >= Me.RowCount Then
			' Rewind goes to the first row, and RowCount - 1 moves reach the last one. With zero
			' rows, any Index is at or past RowCount, and the loop from 0 to -2 does not run.
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If
   
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If
   
		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub

	#Region "Joins"
	''' <summary>
	''' Created once and registered with the query through SetJoins. Joins added to the proxy later
	''' are then seen by the query without registering it again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing
	
	<ComVisible(False)> _
       Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on each lookup, or Nothing for
		''' an unknown alias, so callers must check for Nothing before use.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
		
#End Region

#Region "Validações"

       ''' <summary>
       ''' Runs the not-null checks. Throw with no argument rethrows the exception with its original
       ''' stack trace.
       ''' </summary>
       Private Sub ValidaDados(ByVal objConfigObraManutenVendaAutoInfo As ConfigObraManutenVendaAutoInfo)
           Try
               Me.ValidaDadosNotNull(objConfigObraManutenVendaAutoInfo)

               ' Se todos os campos obrigatórios estão preenchidos, podemos efetuar o INSERT ou UPDATE
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Private Sub ValidaDELETE(ByVal Num_comv As Long)

       End Sub

       ''' <summary>
       ''' Collects the names of required fields that are Nothing into a comma list and throws one
       ''' ExceptionValoresInvalidos carrying it. With Obra_comv missing, the list is "Obra_comv,".
       ''' Only Obra_comv is checked.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objConfigObraManutenVendaAutoInfo As ConfigObraManutenVendaAutoInfo)
           Dim Erro As String = ""
           Try

               If objConfigObraManutenVendaAutoInfo.Obra_comv Is Nothing Then
                   Erro += "Obra_comv,"
               End If
			

               If Erro <> "" Then
                   Throw New ExceptionValoresInvalidos("", Erro)
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Adds a new row only when no loaded row has the same key. If FindByPrimaryKey finds one,
       ''' the field assignments below overwrite that row instead. Num_comv is not copied, since it
       ''' is the identity.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objConfigObraManutenVendaAutoInfo As ConfigObraManutenVendaAutoInfo)
           'Não permite inserir mais de um registro com o mesmo conteudo
           Try
               Me.ValidaDados(objConfigObraManutenVendaAutoInfo)
               ' With an empty recordset, the search is skipped and a row is added directly.
               If Me.RowCount <> 0 Then
                   Me.FindByPrimaryKey(objConfigObraManutenVendaAutoInfo)
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If
               Me.NumMva_comv = objConfigObraManutenVendaAutoInfo.NumMva_comv
               Me.Empresa_comv = objConfigObraManutenVendaAutoInfo.Empresa_comv
               Me.Obra_comv = objConfigObraManutenVendaAutoInfo.Obra_comv
               ' Copies a null NumBoe_comv as a null column rather than as a default number.
               If objConfigObraManutenVendaAutoInfo.IsColumnNull(objConfigObraManutenVendaAutoInfo.ColumnNames().NumBoe_comv) Then
                   Me.SetColumnNull(objConfigObraManutenVendaAutoInfo.ColumnNames().NumBoe_comv)
               Else
                   Me.NumBoe_comv = objConfigObraManutenVendaAutoInfo.NumBoe_comv
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Validates, inserts through the base class, then returns whatever Num_comv the info holds.
       ''' CInt raises an OverflowException for a Long outside the Integer range.
       ''' </summary>
       Public Function Insert(ByVal objConfigObraManutenVendaAutoInfo As ConfigObraManutenVendaAutoInfo) As Integer
           Try
               Me.ValidaDados(objConfigObraManutenVendaAutoInfo)
               MyBase.Insert(objConfigObraManutenVendaAutoInfo)
               Return CInt(objConfigObraManutenVendaAutoInfo.Num_comv)

           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Validates the info, then hands the update to the base class.
       ''' </summary>
       Public Sub Alter(ByVal objConfigObraManutenVendaAutoInfo As ConfigObraManutenVendaAutoInfo)
           Try
               Me.ValidaDados(objConfigObraManutenVendaAutoInfo)

               MyBase.Alter(objConfigObraManutenVendaAutoInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Wraps the key in an otherwise empty info and delegates to the Info overload.
       ''' </summary>
       Public Sub Delete(ByVal Num_comv As Long)
           Try
               Me.ValidaDELETE(Num_comv)
               Dim objConfigObraManutenVendaAutoInfo As ConfigObraManutenVendaAutoInfo = New ConfigObraManutenVendaAutoInfo
               objConfigObraManutenVendaAutoInfo.Num_comv = Num_comv
               Me.Delete(objConfigObraManutenVendaAutoInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Deletes in the database first. If rows are loaded, it saves the position and filter,
       ''' finds the cached row by key, removes it from the view, commits only that row, and then
       ''' restores the position and filter so the caller's cursor is kept.
       ''' </summary>
       Public Sub Delete(ByVal objConfigObraManutenVendaAutoInfo As ConfigObraManutenVendaAutoInfo)
                   Dim objConfigObraManutenVendaAuto As ConfigObraManutenVendaAuto = New ConfigObraManutenVendaAuto

           Try
               Me.ValidaDELETE(objConfigObraManutenVendaAutoInfo.Num_comv)
               MyBase.Delete(objConfigObraManutenVendaAutoInfo)
       If Me.RowCount <> 0 Then
               Me.ArmazenarPosicaoEFiltro()
       Dim objFiltro As ConfigObraManutenVendaAutoInfo = New ConfigObraManutenVendaAutoInfo
               objFiltro.Num_comv = objConfigObraManutenVendaAutoInfo.Num_comv
               Me.FindByPrimaryKey(objFiltro)
               If Not Me.DefaultView.EOF Then
                   ' Deleting and then accepting only the current row keeps that deletion from
                   ' being sent to the database a second time.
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
	''' When the recordset is at BOF or EOF, an info with default values is returned.
	''' </summary>
	Public Function GetInfoData() As ConfigObraManutenVendaAutoInfo
		' Copies the current row into a new info. NumBoe_comv is copied only when it is not null,
		' so the info keeps its own default otherwise.
		Dim info As ConfigObraManutenVendaAutoInfo = New ConfigObraManutenVendaAutoInfo
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			info.Num_comv = Num_comv
			info.NumMva_comv = NumMva_comv
			info.Empresa_comv = Empresa_comv
			info.Obra_comv = Obra_comv
			If Not IsColumnNull("NumBoe_comv") Then
				info.NumBoe_comv = NumBoe_comv
			End If
		End If
		Return info
	End Function

#End Region

#Region "Private Methods "

#End Region

#Region "Propriedades para acesso aos valores"

#End Region


#Region "Variavel de Membro"

       ''' <summary>
       ''' One MyFields per entity. Its slots are passed to GetField by every typed property.
       ''' </summary>
       Private fields As New MyFields()
       Private _whereClause As WhereClause = Nothing
       Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Fields "

       ''' <summary>
       ''' Holds one Field slot per column, passed to GetField together with the column name.
       ''' </summary>
       Private Class MyFields

           Private _Num_comv As Field
           Public Property Num_comv As Field
               Get
                   Return _Num_comv
               End Get
               Set(ByVal value As Field)
                   _Num_comv = value
               End Set
           End Property

           Private _NumMva_comv As Field
           Public Property NumMva_comv As Field
               Get
                   Return _NumMva_comv
               End Get
               Set(ByVal value As Field)
                   _NumMva_comv = value
               End Set
           End Property

           Private _Empresa_comv As Field
           Public Property Empresa_comv As Field
               Get
                   Return _Empresa_comv
               End Get
               Set(ByVal value As Field)
                   _Empresa_comv = value
               End Set
           End Property

           Private _Obra_comv As Field
           Public Property Obra_comv As Field
               Get
                   Return _Obra_comv
               End Get
               Set(ByVal value As Field)
                   _Obra_comv = value
               End Set
           End Property

           Private _NumBoe_comv As Field
           Public Property NumBoe_comv As Field
               Get
                   Return _NumBoe_comv
               End Get
               Set(ByVal value As Field)
                   _NumBoe_comv = value
               End Set
           End Property


       End Class

#End Region
End Class
#End If
