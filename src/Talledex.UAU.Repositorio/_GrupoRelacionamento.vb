' Maps the GrupoRelacionamento table and its five columns Num_grlc, Descr_grlc, UsrCad_grlc,
' DataCad_grlc and AtInat_grlc onto an ADODB-backed entity built on SqlClientEntity. Callers build
' dynamic queries through the Where, Aggregate and Joins properties. Their nested clause classes
' register WhereParameter, AggregateParameter and JoinCondition objects with the entity's shared
' Query. Row values are read and written through typed properties and their string counterparts,
' which map an empty string to database null. The insert, update and delete commands take their
' parameters from the Parameters factory in one fixed column order. The Info-object methods check
' required fields before handing off to the base class.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so it is used through a derived class. The constructor sets QuerySource to
''' "GrupoRelacionamento", which the INSERT, DELETE and SELECT texts built below use as the table
''' name.
''' </summary>
Public MustInherit Class _GrupoRelacionamento
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Where Clause"
	''' <summary>
	''' Gives one cached equality WhereParameter per column. The first read of a column property
	''' creates it through TearOff, which registers it with the entity's Query, and later reads
	''' return that same object without registering it again.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public class WhereClause

        Public Sub New(ByVal entity as BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and kept for the life of the clause, so every cached property below
		''' goes through the same tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter"
		''' <summary>
		''' Unlike the cached properties of WhereClause, each getter here builds and registers a new
		''' WhereParameter on every read. Reading Num_grlc twice therefore adds two conditions on
		''' that column, for example to bound a range from both sides.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause as WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_grlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_grlc, Parameters.Num_grlc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' the condition to the query against QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_grlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_grlc, Parameters.Descr_grlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_grlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_grlc, Parameters.UsrCad_grlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_grlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_grlc, Parameters.DataCad_grlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_grlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_grlc, Parameters.AtInat_grlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Stores the tear-off result in _Num_grlc_W so repeated reads reuse one registered
		''' condition. The four properties below follow the same pattern.
		''' </summary>
		Public ReadOnly Property Num_grlc() As WhereParameter 
			Get
				If _Num_grlc_W Is Nothing Then
					_Num_grlc_W = TearOff.Num_grlc
				End If
				Return _Num_grlc_W
			End Get
		End Property

		Public ReadOnly Property Descr_grlc() As WhereParameter 
			Get
				If _Descr_grlc_W Is Nothing Then
					_Descr_grlc_W = TearOff.Descr_grlc
				End If
				Return _Descr_grlc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_grlc() As WhereParameter 
			Get
				If _UsrCad_grlc_W Is Nothing Then
					_UsrCad_grlc_W = TearOff.UsrCad_grlc
				End If
				Return _UsrCad_grlc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_grlc() As WhereParameter 
			Get
				If _DataCad_grlc_W Is Nothing Then
					_DataCad_grlc_W = TearOff.DataCad_grlc
				End If
				Return _DataCad_grlc_W
			End Get
		End Property

		Public ReadOnly Property AtInat_grlc() As WhereParameter 
			Get
				If _AtInat_grlc_W Is Nothing Then
					_AtInat_grlc_W = TearOff.AtInat_grlc
				End If
				Return _AtInat_grlc_W
			End Get
		End Property

		Private _Num_grlc_W As WhereParameter = Nothing
		Private _Descr_grlc_W As WhereParameter = Nothing
		Private _UsrCad_grlc_W As WhereParameter = Nothing
		Private _DataCad_grlc_W As WhereParameter = Nothing
		Private _AtInat_grlc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the five cached parameters and flushes every where parameter from the Query. The
		''' next column read then registers a fresh condition. Clearing only the cache would leave
		''' the old conditions in the query, and the next read would add another beside them.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_grlc_W = Nothing
			_Descr_grlc_W = Nothing
			_UsrCad_grlc_W = Nothing
			_DataCad_grlc_W = Nothing
			_AtInat_grlc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates: cached per-column AggregateParameter objects are added
	''' to the Query through AddAggregateParameter, without a query source or an operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public class AggregateClause

        Public Sub New(ByVal entity as BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each getter creates and adds a new AggregateParameter on every read, so one column can
		''' appear in several aggregates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause as AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_grlc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_grlc, Parameters.Num_grlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_grlc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_grlc, Parameters.Descr_grlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_grlc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_grlc, Parameters.UsrCad_grlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_grlc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_grlc, Parameters.DataCad_grlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_grlc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_grlc, Parameters.AtInat_grlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first tear-off result so repeated reads of this property add only one
		''' aggregate. The other four properties follow the same pattern.
		''' </summary>
		Public ReadOnly Property Num_grlc() As AggregateParameter 
			Get
				If _Num_grlc_W Is Nothing Then
					_Num_grlc_W = TearOff.Num_grlc
				End If
				Return _Num_grlc_W
			End Get
		End Property

		Public ReadOnly Property Descr_grlc() As AggregateParameter 
			Get
				If _Descr_grlc_W Is Nothing Then
					_Descr_grlc_W = TearOff.Descr_grlc
				End If
				Return _Descr_grlc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_grlc() As AggregateParameter 
			Get
				If _UsrCad_grlc_W Is Nothing Then
					_UsrCad_grlc_W = TearOff.UsrCad_grlc
				End If
				Return _UsrCad_grlc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_grlc() As AggregateParameter 
			Get
				If _DataCad_grlc_W Is Nothing Then
					_DataCad_grlc_W = TearOff.DataCad_grlc
				End If
				Return _DataCad_grlc_W
			End Get
		End Property

		Public ReadOnly Property AtInat_grlc() As AggregateParameter 
			Get
				If _AtInat_grlc_W Is Nothing Then
					_AtInat_grlc_W = TearOff.AtInat_grlc
				End If
				Return _AtInat_grlc_W
			End Get
		End Property

		Private _Num_grlc_W As AggregateParameter = Nothing
		Private _Descr_grlc_W As AggregateParameter = Nothing
		Private _UsrCad_grlc_W As AggregateParameter = Nothing
		Private _DataCad_grlc_W As AggregateParameter = Nothing
		Private _AtInat_grlc_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregates and flushes all aggregate parameters from the Query, keeping
		''' cache and query in step as WhereClauseReset does for conditions.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_grlc_W = Nothing
		_Descr_grlc_W = Nothing
		_UsrCad_grlc_W = Nothing
		_DataCad_grlc_W = Nothing
		_AtInat_grlc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

#End Region	

#Region "Join Clase and TearOff Class"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy. Its column properties and AddJoinCondition
	''' all write into that parameter's JoinConditions collection, which is keyed by column text.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public sub New(ByVal JParameter As JoinParameter)
		_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				end if
				return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are stored on the wrapped JoinParameter, so they persist even though
		''' JoinsProxy builds a new JoinClause on every lookup.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the collection and the five cached conditions together, because a cached
		''' condition left behind would still be returned after its entry was removed from
		''' JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_Num_grlc_J = Nothing
				_Descr_grlc_J = Nothing
				_UsrCad_grlc_J = Nothing
				_DataCad_grlc_J = Nothing
				_AtInat_grlc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim FromColumn as String
			If FromJoinClause Is Nothing Then
			FromColumn = ColumnParameter.Name.Replace("@","")	
			Else
			FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' Get-or-create by FromColumn. A second call with the same column returns the existing
			' condition unchanged, so any Operand passed on that later call is ignored.
			If _joinparameter.JoinConditions.ContainsKey(FromColumn) Then
				jc = _joinparameter.JoinConditions.Item(FromColumn)
			Else
				jc = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If
			return jc
		End Function


  ''' <summary>
  ''' Get-or-create accessors keyed by the bare column name. Each new condition is tagged with the
  ''' table name "GrupoRelacionamento". Unlike the where tear-off, repeated reads return the same
  ''' condition instead of adding another.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class TearOffJoinParameter
   
      Public sub New(ByVal clause As JoinParameter)
         _clause = clause
      End Sub
      Public ReadOnly Property Num_grlc() As JoinCondition
			Get
				Dim jc As JoinCondition

            If _clause.JoinConditions.ContainsKey(ColumnNames.Num_grlc) Then
					jc = _clause.JoinConditions.Item(ColumnNames.Num_grlc)
				Else
                    jc = New JoinCondition(ColumnNames.Num_grlc, Parameters.Num_grlc, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoRelacionamento")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property
      Public ReadOnly Property Descr_grlc() As JoinCondition
			Get
				Dim jc As JoinCondition

            If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_grlc) Then
					jc = _clause.JoinConditions.Item(ColumnNames.Descr_grlc)
				Else
                    jc = New JoinCondition(ColumnNames.Descr_grlc, Parameters.Descr_grlc, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoRelacionamento")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property
      Public ReadOnly Property UsrCad_grlc() As JoinCondition
			Get
				Dim jc As JoinCondition

            If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_grlc) Then
					jc = _clause.JoinConditions.Item(ColumnNames.UsrCad_grlc)
				Else
                    jc = New JoinCondition(ColumnNames.UsrCad_grlc, Parameters.UsrCad_grlc, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoRelacionamento")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property
      Public ReadOnly Property DataCad_grlc() As JoinCondition
			Get
				Dim jc As JoinCondition

            If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_grlc) Then
					jc = _clause.JoinConditions.Item(ColumnNames.DataCad_grlc)
				Else
                    jc = New JoinCondition(ColumnNames.DataCad_grlc, Parameters.DataCad_grlc, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoRelacionamento")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property
      Public ReadOnly Property AtInat_grlc() As JoinCondition
			Get
				Dim jc As JoinCondition

            If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_grlc) Then
					jc = _clause.JoinConditions.Item(ColumnNames.AtInat_grlc)
				Else
                    jc = New JoinCondition(ColumnNames.AtInat_grlc, Parameters.AtInat_grlc, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoRelacionamento")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

    Private _clause as JoinParameter
   
	End Class

 ''' <summary>
 ''' Caches the condition on this JoinClause instance. The four properties below follow the same
 ''' pattern.
 ''' </summary>
 Public ReadOnly Property Num_grlc() As JoinCondition
	Get
		If _Num_grlc_J Is Nothing Then
			_Num_grlc_J = TearOff.Num_grlc
		End If
			Return _Num_grlc_J
	End Get
End Property
 Public ReadOnly Property Descr_grlc() As JoinCondition
	Get
		If _Descr_grlc_J Is Nothing Then
			_Descr_grlc_J = TearOff.Descr_grlc
		End If
			Return _Descr_grlc_J
	End Get
End Property
 Public ReadOnly Property UsrCad_grlc() As JoinCondition
	Get
		If _UsrCad_grlc_J Is Nothing Then
			_UsrCad_grlc_J = TearOff.UsrCad_grlc
		End If
			Return _UsrCad_grlc_J
	End Get
End Property
 Public ReadOnly Property DataCad_grlc() As JoinCondition
	Get
		If _DataCad_grlc_J Is Nothing Then
			_DataCad_grlc_J = TearOff.DataCad_grlc
		End If
			Return _DataCad_grlc_J
	End Get
End Property
 Public ReadOnly Property AtInat_grlc() As JoinCondition
	Get
		If _AtInat_grlc_J Is Nothing Then
			_AtInat_grlc_J = TearOff.AtInat_grlc
		End If
			Return _AtInat_grlc_J
	End Get
End Property

	Private _Num_grlc_J As JoinCondition = Nothing
	Private _Descr_grlc_J As JoinCondition = Nothing
	Private _UsrCad_grlc_J As JoinCondition = Nothing
	Private _DataCad_grlc_J As JoinCondition = Nothing
	Private _AtInat_grlc_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	private _tearOff			As TearOffJoinParameter
	End Class

#End Region


#Region "Parameters"
	''' <summary>
	''' Each property calls the factory on every read, so each command receives its own Parameter.
	''' The name carries the "@" prefix that the builders strip to get column names, and the size is
	''' 50 or 8 for the varchar columns and 0 for the fixed-size types.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
   Public class Parameters 
		
  
		Public Shared ReadOnly Property Num_grlc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_grlc",SqlDbType.Int,0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_grlc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_grlc",SqlDbType.VarChar,50)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_grlc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_grlc",SqlDbType.VarChar,8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_grlc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_grlc",SqlDbType.DateTime,0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_grlc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_grlc",SqlDbType.TinyInt,0)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNames"
''' <summary>
''' COM-visible wrapper that exposes the ColumnNames constants as instance properties, since COM
''' clients cannot read the constants directly.
''' </summary>
<Microsoft.VisualBasic.ComClass()> _
Public Class GrupoRelacionamentoColumnNames
	Public ReadOnly Property Num_grlc() As String
		Get
			Return ColumnNames.Num_grlc
		End Get
	End Property
	Public ReadOnly Property Descr_grlc() As String
		Get
			Return ColumnNames.Descr_grlc
		End Get
	End Property
	Public ReadOnly Property UsrCad_grlc() As String
		Get
			Return ColumnNames.UsrCad_grlc
		End Get
	End Property
	Public ReadOnly Property DataCad_grlc() As String
		Get
			Return ColumnNames.DataCad_grlc
		End Get
	End Property
	Public ReadOnly Property AtInat_grlc() As String
		Get
			Return ColumnNames.AtInat_grlc
		End Get
	End Property
End Class
	''' <summary>
	''' These constants serve as the keys for field lookup, null checks and join conditions
	''' throughout the class, so a value here must equal the column name in the table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
		Public Const Num_grlc As String = "Num_grlc"
		Public Const Descr_grlc As String = "Descr_grlc"
		Public Const UsrCad_grlc As String = "UsrCad_grlc"
		Public Const DataCad_grlc As String = "DataCad_grlc"
		Public Const AtInat_grlc As String = "AtInat_grlc"

	End Class

	''' <summary>
	''' A Static local in an instance method gives one wrapper per entity object, created on the
	''' first call and returned on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As GrupoRelacionamentoColumnNames
		Static objColumnNames As GrupoRelacionamentoColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New GrupoRelacionamentoColumnNames()
		End If
		Return objColumnNames
	End Function
#End Region	

#Region "Properties"
   
 ''' <summary>
 ''' Reads and writes go through the base class accessors with the Field slot from fields and the
 ''' column name. The other four typed properties follow the same pattern for their own types.
 ''' </summary>
 Public Overridable Property Num_grlc() As Int32
    Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Num_grlc, ColumnNames.Num_grlc))
    End Get
    Set
		MyBase.SetInteger(MyBase.GetField(fields.Num_grlc, ColumnNames.Num_grlc), value)
    End Set
  End Property
 Public Overridable Property Descr_grlc() As String
    Get
		Return MyBase.GetString(MyBase.GetField(fields.Descr_grlc, ColumnNames.Descr_grlc))
    End Get
    Set
		MyBase.SetString(MyBase.GetField(fields.Descr_grlc, ColumnNames.Descr_grlc), value)
    End Set
  End Property
 Public Overridable Property UsrCad_grlc() As String
    Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrCad_grlc, ColumnNames.UsrCad_grlc))
    End Get
    Set
		MyBase.SetString(MyBase.GetField(fields.UsrCad_grlc, ColumnNames.UsrCad_grlc), value)
    End Set
  End Property
 Public Overridable Property DataCad_grlc() As System.DateTime
    Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_grlc, ColumnNames.DataCad_grlc))
    End Get
    Set
		MyBase.SetDateTime(MyBase.GetField(fields.DataCad_grlc, ColumnNames.DataCad_grlc), value)
    End Set
  End Property
 Public Overridable Property AtInat_grlc() As Byte
    Get
		Return MyBase.GetByte(MyBase.GetField(fields.AtInat_grlc, ColumnNames.AtInat_grlc))
    End Get
    Set
		MyBase.SetByte(MyBase.GetField(fields.AtInat_grlc, ColumnNames.AtInat_grlc), value)
    End Set
  End Property

  ''' <summary>
  ''' String view of the column that maps database null to String.Empty. The setter maps "" back to
  ''' null, and any other text is converted by the base SetXAsString helper and assigned through the
  ''' typed property. Example: "" makes Num_grlc null, while "12" goes through SetIntegerAsString
  ''' into Num_grlc.
  ''' </summary>
  Public Overridable Property s_Num_grlc() As String
    Get
      If Me.IsColumnNull(ColumnNames.Num_grlc) Then
        Return String.Empty
      Else
	      Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_grlc, ColumnNames.Num_grlc))
      End If
    End Get
    Set
      ' In Visual Basic a Nothing string compares equal to String.Empty with =, so assigning
      ' Nothing also sets the column to null. The same holds for the other s_ setters.
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.Num_grlc)
      Else
		    Me.Num_grlc = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_Descr_grlc() As String
    Get
      If Me.IsColumnNull(ColumnNames.Descr_grlc) Then
        Return String.Empty
      Else
	      Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_grlc, ColumnNames.Descr_grlc))
      End If
    End Get
    Set
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.Descr_grlc)
      Else
		    Me.Descr_grlc = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_UsrCad_grlc() As String
    Get
      If Me.IsColumnNull(ColumnNames.UsrCad_grlc) Then
        Return String.Empty
      Else
	      Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_grlc, ColumnNames.UsrCad_grlc))
      End If
    End Get
    Set
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.UsrCad_grlc)
      Else
		    Me.UsrCad_grlc = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_DataCad_grlc() As String
    Get
      If Me.IsColumnNull(ColumnNames.DataCad_grlc) Then
        Return String.Empty
      Else
	      Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_grlc, ColumnNames.DataCad_grlc))
      End If
    End Get
    Set
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.DataCad_grlc)
      Else
		    Me.DataCad_grlc = MyBase.SetDateTimeAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_AtInat_grlc() As String
    Get
      If Me.IsColumnNull(ColumnNames.AtInat_grlc) Then
        Return String.Empty
      Else
	      Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_grlc, ColumnNames.AtInat_grlc))
      End If
    End Get
    Set
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.AtInat_grlc)
      Else
		    Me.AtInat_grlc = MyBase.SetByteAsString(value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Created once per entity and then reused, so the per-column cache in WhereClause lasts across
  ''' calls until WhereClauseReset.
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
  ''' Same lazy single instance as Where, which keeps the cached aggregates tied to this entity.
  ''' </summary>
  Public ReadOnly Property Aggregate() As AggregateClause
    Get
      If _aggregateClause Is Nothing Then
        _aggregateClause = New AggregateClause(Me)
      End If
      Return _aggregateClause
    End Get
  End Property

#End Region  

    ''' <summary>
    ''' Builds an INSERT with positional "?" placeholders over all five parameters. Example: it
    ''' yields INSERT INTO [GrupoRelacionamento]
    ''' ([Num_grlc],[Descr_grlc],[UsrCad_grlc],[DataCad_grlc],[AtInat_grlc]) VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command 
         
      Dim mpend  As Command = New Command()
      Dim sql 	As StringBuilder = New StringBuilder()   
		Dim sqlP 	As StringBuilder = New StringBuilder()   

		
      mpend.CommandType = CommandTypeEnum.adCmdText
  
			CreateParameters(mpend)

			Dim parameter as Parameter
   
			' Column names come from the parameter names with "@" removed, so each parameter name
			' must match its column.
			For Each parameter In mpend.Parameters
				sql.Append("[")
                sql.Append(parameter.Name.Replace("@", ""))
				sql.Append("],")

				sqlP.Append("?,")

			Next

    
		' ToString(0, Length - 1) drops the trailing comma from each list. This relies on the
		' lists being nonempty, which holds because CreateParameters always appends five
		' parameters.
		mpend.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), sqlP.ToString(0, sqlP.Length - 1))

      Return mpend
        
  End Function
  
  ''' <summary>
  ''' Uses the same five parameters as the insert. The SQL text itself comes from the base
  ''' GetSQLUpdate, built from that parameter collection.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As Command 
         
      Dim mpend As Command = New Command()
  
			mpend.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(mpend)

			mpend.CommandText = Me.GetSQLUpdate(mpend.Parameters)

      Return mpend
        
  End Function
  
  ''' <summary>
  ''' Only the key parameter is appended. The text is the declaration prefix from
  ''' CriaDeclaracaoParametros followed by a DELETE filtered by GetWherePrimaryKey.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As Command 
         
      Dim sql As StringBuilder = New StringBuilder()    
      Dim mpend As Command = New Command()
  
		mpend.CommandType = CommandTypeEnum.adCmdText

		mpend.Parameters.Append(Parameters.Num_grlc)


		mpend.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(mpend)
    		
    mpend.CommandText = mpend.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
      
		Return mpend
        
  End Function

  ''' <summary>
  ''' This order sets the column order in the INSERT text and the order of its "?" placeholders,
  ''' which ADO binds by position.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd as Command)

		cmd.Parameters.Append(Parameters.Num_grlc)
		cmd.Parameters.Append(Parameters.Descr_grlc)
		cmd.Parameters.Append(Parameters.UsrCad_grlc)
		cmd.Parameters.Append(Parameters.DataCad_grlc)
		cmd.Parameters.Append(Parameters.AtInat_grlc)
    
  End Sub

  ''' <summary>
  ''' Num_grlc is the only key column, which matches the single parameter appended in
  ''' GetDeleteCommand.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return new String() {ColumnNames.Num_grlc}
  End Function

  ' Generate Methods
  Public Sub Item(Index As Int32)
    ' An index at or past RowCount moves once per row after the first, ending on the last row.
    ' Example: RowCount 3 and Index 5 give two MoveNext calls. With zero rows the loop does not
    ' run and only Rewind happens.
    If Index >= Me.RowCount Then
      Me.Rewind()

      Dim i As Integer
      For i = 0 To Me.RowCount-2
        Me.MoveNext()
      Next
    Else
      ' A zero or negative Index lands on the first row.
      If  Index <= 0  Then
        Me.Rewind()
      Else
        ' An Index from 1 to RowCount-1 moves Index times from the first row. Example: Index 2
        ' gives two MoveNext calls and ends on the third row.
        Dim i As Integer
        Me.Rewind()
        For i = 0 To Index - 1
          Me.MoveNext()
        Next i
      End If
    End If
  End Sub

#Region "Dynamic Query Object Model Joins"
''' <summary>
''' The proxy is created and handed to Query.SetJoins only once, so joins added through it are the
''' ones the query sees.
''' </summary>
public Overloads ReadOnly Property Joins As JoinsProxy
	Get
		If _joins Is Nothing Then
			_joins = new JoinsProxy()
			Me.Query.SetJoins(_joins)
		End If

		return _joins
	End Get
End Property

''' <summary>
''' The indexer returns a new JoinClause on each lookup, or Nothing for an unknown alias. Conditions
''' still accumulate on the shared JoinParameter, so a get-or-create through a fresh clause finds
''' conditions added through an earlier one.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy
	Inherits ListJoinsParameter

	Default Public ReadOnly Property JoinedAlias(ByVal pJoinedAlias As String) As JoinClause
	Get
		If Me.Contains(pJoinedAlias) Then
			return New JoinClause(MyBase.Item(pJoinedAlias))
		Else
			return Nothing
		End If
	End Get

	End Property

End Class

#End Region

#Region " Validacao_Insert "
	''' <summary>
	''' Runs only the not-null check. The bare Throw rethrows the exception with its original stack.
	''' </summary>
	Private Sub ValidaDados(objGrupoRelacionamentoInfo As GrupoRelacionamentoInfo)
		Try	            	
			ValidaDadosNotNull(objGrupoRelacionamentoInfo)
		Catch ex as System.Exception			
			Throw
		End Try
	End Sub  
	Private Sub ValidaDELETE(Num_grlc As Int32)
	End Sub
		 
	''' <summary>
	''' Gathers every failing field name into one comma-terminated list before throwing. Example:
	''' missing Descr_grlc and UsrCad_grlc give "Descr_grlc,UsrCad_grlc,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objGrupoRelacionamentoInfo As GrupoRelacionamentoInfo)
		Dim strErro As string =""
		Try	     
        
			If objGrupoRelacionamentoInfo.Descr_grlc Is Nothing Then
				strErro += "Descr_grlc,"
			End If

			If objGrupoRelacionamentoInfo.UsrCad_grlc Is Nothing Then
				strErro += "UsrCad_grlc,"
			End If

			If Not objGrupoRelacionamentoInfo.DataCad_grlc <> "#12:00:00 AM#" Then
				strErro += "DataCad_grlc,"
			End If

            ' Throws only after all checks have run, so a single ExceptionValoresInvalidos reports
            ' every failing field at once.
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If

		Catch ex as System.Exception			
			Throw
		End Try
	End Sub  
#End Region

	''' <summary>
	''' Upsert into the loaded rows. With rows loaded, FindByPrimaryKey seeks the key, and a new row
	''' is added only when the seek ends at EOF. With zero rows a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objGrupoRelacionamentoInfo As GrupoRelacionamentoInfo)
        Try
		    ValidaDados(objGrupoRelacionamentoInfo)
            If Me.RowCount  <> 0  Then
                Me.FindByPrimaryKey(objGrupoRelacionamentoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
		
		    ' Values are written to whichever row is now current: the row the seek found, or the
		    ' new one.
		    Me.Num_grlc = objGrupoRelacionamentoInfo.Num_grlc
		    Me.Descr_grlc = objGrupoRelacionamentoInfo.Descr_grlc
		    Me.UsrCad_grlc = objGrupoRelacionamentoInfo.UsrCad_grlc
		    Me.DataCad_grlc = objGrupoRelacionamentoInfo.DataCad_grlc
        Me.AtInat_grlc = objGrupoRelacionamentoInfo.AtInat_grlc
        Catch ex as System.Exception
            Throw
        End Try
	  End Sub

	''' <summary>
	''' Validation runs first, so invalid data throws before the base Insert is reached.
	''' </summary>
	Public Sub Insert(objGrupoRelacionamentoInfo As GrupoRelacionamentoInfo)
        Try
		    ValidaDados(objGrupoRelacionamentoInfo)
		 MyBase.Insert(objGrupoRelacionamentoInfo)
        Catch ex As System.Exception
            Throw
        End Try

	End Sub


    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter with the same Info object.
    ''' </summary>
    Public Sub Alter(objGrupoRelacionamentoInfo As GrupoRelacionamentoInfo)
        Try
		    ValidaDados(objGrupoRelacionamentoInfo)
		 MyBase.Alter(objGrupoRelacionamentoInfo)
        Catch  ex as System.Exception
            Throw
        End Try

	End Sub

	''' <summary>
	''' Builds an Info object carrying only the key and delegates to the Info overload, so both
	''' paths share one delete sequence.
	''' </summary>
	Public Overloads Sub Delete(Num_grlc As Int32)
	        
    Try      
       ValidaDELETE(Num_grlc)

      Dim objGrupoRelacionamentoInfo As GrupoRelacionamentoInfo
      objGrupoRelacionamentoInfo = New GrupoRelacionamentoInfo()
      objGrupoRelacionamentoInfo.Num_grlc = Num_grlc
      Delete(objGrupoRelacionamentoInfo)
    Catch ex as System.Exception
      Throw
    End Try
	        
	End Sub

	''' <summary>
	''' Deletes in the database through the base class and then removes the same row from the
	''' locally loaded rows.
	''' </summary>
	Public Overloads Sub Delete(objGrupoRelacionamentoInfo As GrupoRelacionamentoInfo)
	  Dim dal As GrupoRelacionamento

        dal = New GrupoRelacionamento()	       
		Try 
       ValidaDELETE(objGrupoRelacionamentoInfo.Num_grlc)

			MyBase.Delete(objGrupoRelacionamentoInfo)
            ' The local cleanup runs only when rows are loaded. Position and filter are saved
            ' first because FindByPrimaryKey moves the cursor.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                Dim vInfo As New GrupoRelacionamentoInfo
                vInfo.Num_grlc = objGrupoRelacionamentoInfo.Num_grlc
                Me.FindByPrimaryKey(vInfo)

                ' The row is removed and accepted locally only when the seek found it. A key that
                ' is not loaded leaves the rows untouched.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Puts back the cursor position and filter saved before the seek.
                Me.RestaurarPosicaoFiltro()
            End If
		Catch ex as System.Exception
					Throw
		End Try

	End Sub     

    ''' <summary>
    ''' Copies the current row's five values into a new Info object.
    ''' </summary>
    Public Function GetInfoData() As GrupoRelacionamentoInfo
         
         Dim objGrupoRelacionamentoInfo As GrupoRelacionamentoInfo     
         objGrupoRelacionamentoInfo = New GrupoRelacionamentoInfo() 

       ' With no current row, where BOF or EOF is true, an info object whose fields keep their
       ' defaults is returned.
       If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
      
		    objGrupoRelacionamentoInfo.Num_grlc = Num_grlc

		    objGrupoRelacionamentoInfo.Descr_grlc = Descr_grlc

		    objGrupoRelacionamentoInfo.UsrCad_grlc = UsrCad_grlc

		    objGrupoRelacionamentoInfo.DataCad_grlc = DataCad_grlc

		    objGrupoRelacionamentoInfo.AtInat_grlc = AtInat_grlc

  End If      

      Return objGrupoRelacionamentoInfo
         
  End Function

#Region "Dynamic Query Object Model Join Table Fields"
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' Setting QuerySource here is what every table-name reference in the builders and loaders
		''' depends on.
		''' </summary>
		Public Sub New()
			Me.QuerySource = "GrupoRelacionamento"
		End Sub
    
		Public  Overrides Sub AddNew() 
			MyBase.AddNew()
		End Sub
	    		
    ''' <summary>
    ''' Loads every row with no parameters; the parameter list is passed as Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean 
		
		  Dim parametros As ListDictionary = Nothing  
	
      Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)  
	  
    End Function

    ''' <summary>
    ''' The SELECT text ends in "WHERE " while where is still empty. The key predicate from
    ''' GetWherePrimaryKey is added only at the LoadFromSql call, after the declaration prefix built
    ''' from the Num_grlc parameter.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_grlc As Int32) As Boolean  
		
				Dim parametros As ListDictionary = New ListDictionary()        
		Dim where As String = ""
		 
		 parametros.Add(_GrupoRelacionamento.Parameters.Num_grlc, Num_grlc)
		        
		Dim sql = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
      		
		sql = 	sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

		where = Me.GetWherePrimaryKey
		
      Return MyBase.LoadFromSql(sql & where, parametros, CommandTypeEnum.adCmdText)  
	  
    End Function

	''' <summary>
	''' Holds one Field slot per column, passed with the column name to the base GetField in every
	''' typed property.
	''' </summary>
	Private Class MyFields		 
		
		Public Property Num_grlc As Field
		Public Property Descr_grlc As Field
		Public Property UsrCad_grlc As Field
		Public Property DataCad_grlc As Field
		Public Property AtInat_grlc As Field
	End Class
#End Region

End Class
