' Maps the LocalAtendimentoFila table onto an entity built on SqlClientEntity, with typed and
' string-form accessors for its six columns and a two-column key made of DataCad_std and Num_std.
' Column names live once as constants in ColumnNames, and the Parameters class builds typed ADODB
' parameters; both feed the SQL builders for load, insert, update and delete and the query
' helpers. The Where, Aggregate and Joins properties each build their helper once per entity and
' register parameters or join conditions with the entity's Query on first read. AddNew, Insert and
' Alter take a LocalAtendimentoFilaInfo and check its required fields before calling the base.
' Delete also removes the matching row from the loaded rows.
Imports System.Collections.Specialized
Imports System.Text

Public MustInherit Class _LocalAtendimentoFila
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot to the base
    ''' GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Built on the first read of Where, so one WhereClause and its cached parameters serve the
    ''' entity for its whole life.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built on the first read of Aggregate. It follows the same one-per-entity rule as
    ''' _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

#Region "Construtor"
    Public Sub New() 
        ' Every SQL builder in this class reads QuerySource: LoadAll, LoadByPrimaryKey, the
        ' insert, update and delete commands, and the where parameters. Changing it here retargets
        ' all of them.
        Me.QuerySource = "LocalAtendimentoFila"    
    End Sub
#End Region

#Region "AddNew"
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub
#End Region    

#Region "LoadAll"
    Public Function LoadAll() As Boolean 
        ' Takes no parameters and no filter, so the base loads every row of the table.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
#End Region
    
#Region "LoadByPrimaryKey"
    ''' <summary>
    ''' The two arguments are the table's composite key. Both must be given, since the WHERE text
    ''' from GetWherePrimaryKey is built over the key columns listed in GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal DataCad_std As DateTime, ByVal Num_std As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim where As System.String = ""

        ' The dictionary pairs each key parameter object with its value. The same dictionary feeds
        ' both the declaration prefix and LoadFromSql, so the declared names and the bound values
        ' come from one place.
        parametros.Add(_LocalAtendimentoFila.Parameters.Num_std, Num_std)
        parametros.Add(_LocalAtendimentoFila.Parameters.DataCad_std, DataCad_std)
        ' The SQL text is the parameter declaration produced from the dictionary, followed by the
        ' SELECT. The WHERE condition is appended after it.
        Dim sqlClaus As System.String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros) & "SELECT * FROM [" + Me.QuerySource + "] WHERE "
                   where = Me.GetWherePrimaryKey()
        Return Me.LoadFromSql(sqlClaus + where,parametros)
    End Function
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Carries the same names as the ColumnNames constants, but as instance properties on a COM
    ''' class. COM clients can read properties but not shared constants. Reach it through
    ''' ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class LocalAtendimentoFilaColumnNames 

        Public ReadOnly Property Num_std() As String
            Get
                Return "Num_std"
            End Get
        End Property

        Public ReadOnly Property DataCad_std() As String
            Get
                Return "DataCad_std"
            End Get
        End Property

        Public ReadOnly Property Descr_std() As String
            Get
                Return "Descr_std"
            End Get
        End Property

        Public ReadOnly Property UsrCad_std() As String
            Get
                Return "UsrCad_std"
            End Get
        End Property

        Public ReadOnly Property AtInat_std() As String
            Get
                Return "AtInat_std"
            End Get
        End Property

        Public ReadOnly Property NumLca_std() As String
            Get
                Return "NumLca_std"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The constants are the single source of column names used by the accessors, parameters,
    ''' where, aggregate and join helpers and GetPrimaryKeyFields. Renaming a column means changing
    ''' it here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_std As String = "Num_std"
        Public Const DataCad_std As String = "DataCad_std"
        Public Const Descr_std As String = "Descr_std"
        Public Const UsrCad_std As String = "UsrCad_std"
        Public Const AtInat_std As String = "AtInat_std"
        Public Const NumLca_std As String = "NumLca_std"

    End Class
#End Region
    
#Region "ColumnNamesCOM"

    ''' <summary>
    ''' Hands out one LocalAtendimentoFilaColumnNames per entity. A Static local in an instance
    ''' method is kept per instance in Visual Basic, so each entity builds its object on the first
    ''' call and reuses it afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM () As _LocalAtendimentoFila.LocalAtendimentoFilaColumnNames 
        Static abc As _LocalAtendimentoFila.LocalAtendimentoFilaColumnNames

        If abc is Nothing Then
            abc = new _LocalAtendimentoFila.LocalAtendimentoFilaColumnNames()
        End If

        Return abc
    End Function

#End Region    
    
#Region "Properties"
        ''' <summary>
        ''' Each typed property pairs its MyFields slot with its column name through the base
        ''' GetField, then reads or writes through the type-specific base helper. Reading a null
        ''' column this way gives whatever the base helper returns. Use the s_ form or IsColumnNull
        ''' when nulls matter.
        ''' </summary>
        Public Overridable Property Num_std As Integer
    Get
      Return MyBase.GetInteger( MyBase.GetField(fields.Num_std, _LocalAtendimentoFila.ColumnNames.Num_std) )
    End Get
    Set 
      MyBase.SetInteger( MyBase.GetField(fields.Num_std, _LocalAtendimentoFila.ColumnNames.Num_std), value )
    End Set
  End Property
  
        Public Overridable Property DataCad_std As DateTime
    Get
      Return MyBase.GetDateTime( MyBase.GetField(fields.DataCad_std, _LocalAtendimentoFila.ColumnNames.DataCad_std) )
    End Get
    Set 
      MyBase.SetDateTime( MyBase.GetField(fields.DataCad_std, _LocalAtendimentoFila.ColumnNames.DataCad_std), value )
    End Set
  End Property
  
        Public Overridable Property Descr_std As String
    Get
      Return MyBase.GetString( MyBase.GetField(fields.Descr_std, _LocalAtendimentoFila.ColumnNames.Descr_std) )
    End Get
    Set 
      MyBase.SetString( MyBase.GetField(fields.Descr_std, _LocalAtendimentoFila.ColumnNames.Descr_std), value )
    End Set
  End Property
  
        Public Overridable Property UsrCad_std As String
    Get
      Return MyBase.GetString( MyBase.GetField(fields.UsrCad_std, _LocalAtendimentoFila.ColumnNames.UsrCad_std) )
    End Get
    Set 
      MyBase.SetString( MyBase.GetField(fields.UsrCad_std, _LocalAtendimentoFila.ColumnNames.UsrCad_std), value )
    End Set
  End Property
  
        Public Overridable Property AtInat_std As Boolean
    Get
      Return MyBase.GetBoolean( MyBase.GetField(fields.AtInat_std, _LocalAtendimentoFila.ColumnNames.AtInat_std) )
    End Get
    Set 
      MyBase.SetBoolean( MyBase.GetField(fields.AtInat_std, _LocalAtendimentoFila.ColumnNames.AtInat_std), value )
    End Set
  End Property
  
        ''' <summary>
        ''' Typed as Int16 to match the SmallInt parameter built for this column in Parameters.
        ''' </summary>
        Public Overridable Property NumLca_std As Int16
    Get
      Return MyBase.GetShort( MyBase.GetField(fields.NumLca_std, _LocalAtendimentoFila.ColumnNames.NumLca_std) )
    End Get
    Set 
      MyBase.SetShort( MyBase.GetField(fields.NumLca_std, _LocalAtendimentoFila.ColumnNames.NumLca_std), value )
    End Set
  End Property

        ''' <summary>
        ''' The s_ properties map null to the empty string and back. The getter returns String.Empty
        ''' for a null column. The setter turns String.Empty into a null column and hands any other
        ''' text to the base parser before storing it through the typed property.
        ''' </summary>
        Public Overridable Property s_Num_std As String
    Get
      If Me.IsColumnNull(_LocalAtendimentoFila.ColumnNames.Num_std) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString( MyBase.GetField(fields.Num_std, _LocalAtendimentoFila.ColumnNames.Num_std) )
      End If
    End Get
    Set
      ' An empty value is never parsed; it only marks the column null. So s_Num_std = "" leaves
      ' the column null rather than 0.
      If value = String.Empty Then
        Me.SetColumnNull(_LocalAtendimentoFila.ColumnNames.Num_std)
      Else
        Me.Num_std = MyBase.SetIntegerAsString( value )
      End If
    End Set
  End Property

        Public Overridable Property s_DataCad_std As String
    Get
      If Me.IsColumnNull(_LocalAtendimentoFila.ColumnNames.DataCad_std) Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString( MyBase.GetField(fields.DataCad_std, _LocalAtendimentoFila.ColumnNames.DataCad_std) )
      End If
    End Get
    Set
      If value = String.Empty Then
        Me.SetColumnNull(_LocalAtendimentoFila.ColumnNames.DataCad_std)
      Else
        ' Non-empty text goes through SetDateTimeAsString and then the typed DataCad_std setter.
        ' The stored value is whatever that base parser produces from the text.
        Me.DataCad_std = MyBase.SetDateTimeAsString( value )
      End If
    End Set
  End Property

        Public Overridable Property s_Descr_std As String
    Get
      If Me.IsColumnNull(_LocalAtendimentoFila.ColumnNames.Descr_std) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString( MyBase.GetField(fields.Descr_std, _LocalAtendimentoFila.ColumnNames.Descr_std) )
      End If
    End Get
    Set
      ' A real empty Descr_std can't be stored through this property: "" always becomes a null
      ' column. Assign Descr_std directly to keep an empty string.
      If value = String.Empty Then
        Me.SetColumnNull(_LocalAtendimentoFila.ColumnNames.Descr_std)
      Else
        Me.Descr_std = MyBase.SetStringAsString( value )
      End If
    End Set
  End Property

        Public Overridable Property s_UsrCad_std As String
    Get
      If Me.IsColumnNull(_LocalAtendimentoFila.ColumnNames.UsrCad_std) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString( MyBase.GetField(fields.UsrCad_std, _LocalAtendimentoFila.ColumnNames.UsrCad_std) )
      End If
    End Get
    Set
      If value = String.Empty Then
        Me.SetColumnNull(_LocalAtendimentoFila.ColumnNames.UsrCad_std)
      Else
        Me.UsrCad_std = MyBase.SetStringAsString( value )
      End If
    End Set
  End Property

        Public Overridable Property s_AtInat_std As String
    Get
      If Me.IsColumnNull(_LocalAtendimentoFila.ColumnNames.AtInat_std) Then
        Return String.Empty
      Else
        Return MyBase.GetBooleanAsString( MyBase.GetField(fields.AtInat_std, _LocalAtendimentoFila.ColumnNames.AtInat_std) )
      End If
    End Get
    Set
      If value = String.Empty Then
        Me.SetColumnNull(_LocalAtendimentoFila.ColumnNames.AtInat_std)
      Else
        ' Like the other s_ setters, a non-empty value goes through the base parser and the typed
        ' setter, here SetBooleanAsString and AtInat_std.
        Me.AtInat_std = MyBase.SetBooleanAsString( value )
      End If
    End Set
  End Property

        Public Overridable Property s_NumLca_std As String
    Get
      If Me.IsColumnNull(_LocalAtendimentoFila.ColumnNames.NumLca_std) Then
        Return String.Empty
      Else
        Return MyBase.GetShortAsString( MyBase.GetField(fields.NumLca_std, _LocalAtendimentoFila.ColumnNames.NumLca_std) )
      End If
    End Get
    Set
      If value = String.Empty Then
        Me.SetColumnNull(_LocalAtendimentoFila.ColumnNames.NumLca_std)
      Else
        Me.NumLca_std = MyBase.SetShortAsString( value )
      End If
    End Set
  End Property

#End Region  

#Region "Where / Aggregate"
    ''' <summary>
    ''' The same WhereClause comes back on every read. Its cached parameters therefore build up
    ''' across calls until WhereClauseReset clears them.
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
    ''' Lazily built once, like Where. Aggregate parameters stay on the Query until
    ''' AggregateClauseReset flushes them.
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
  
#Region "Parameters"
  ''' <summary>
  ''' Each property builds its parameter in its getter by calling CriaADODBAParameter, so every
  ''' access runs that call again. The SQL type and size follow the column: 150 and 8 for the two
  ''' VarChar columns, and 0 for the fixed-size types.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public class Parameters 
  
    Public Shared ReadOnly Property Num_std As UAUADODB.Parameter
      Get
        ' The name carries the @ prefix. GetInsertCommand and AddJoinCondition strip it to get
        ' back the bare column name.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_std", System.Data.SqlDbType.Int, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property DataCad_std As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_std", System.Data.SqlDbType.DateTime, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property Descr_std As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_std", System.Data.SqlDbType.VarChar, 150)
      End Get
    End Property
    
    Public Shared ReadOnly Property UsrCad_std As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_std", System.Data.SqlDbType.VarChar, 8)
      End Get
    End Property
    
    Public Shared ReadOnly Property AtInat_std As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_std", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property NumLca_std As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumLca_std", System.Data.SqlDbType.SmallInt, 0)
      End Get
    End Property
    
  End Class
#End Region  

#Region "WhereClause"

    ''' <summary>
    ''' Gives filter access per column. The cached properties register a parameter with the entity's
    ''' Query once; the TearOff properties register a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
    
        Public ReadOnly Property Num_std() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_std, Parameters.Num_std, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                ' Registration happens inside the getter, so merely reading the property adds the
                ' condition to the query. The returned object is the one the query holds, so
                ' callers set its value on it afterwards.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_std() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_std, Parameters.DataCad_std, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Descr_std() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descr_std, Parameters.Descr_std, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_std() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_std, Parameters.UsrCad_std, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AtInat_std() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_std, Parameters.AtInat_std, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumLca_std() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumLca_std, Parameters.NumLca_std, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Private _clause as WhereClause
    End Class
#End Region    

        ''' <summary>
        ''' The first read registers the parameter through TearOff and caches it. Later reads return
        ''' the cached object without adding another condition, so the column appears once until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_std() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Num_std_W Is Nothing Then
                    _Num_std_W = TearOff.Num_std
                End If
                Return _Num_std_W
            End Get
        End Property

        Public ReadOnly Property DataCad_std() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataCad_std_W Is Nothing Then
                    _DataCad_std_W = TearOff.DataCad_std
                End If
                Return _DataCad_std_W
            End Get
        End Property

        Public ReadOnly Property Descr_std() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Descr_std_W Is Nothing Then
                    _Descr_std_W = TearOff.Descr_std
                End If
                Return _Descr_std_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_std() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UsrCad_std_W Is Nothing Then
                    _UsrCad_std_W = TearOff.UsrCad_std
                End If
                Return _UsrCad_std_W
            End Get
        End Property

        Public ReadOnly Property AtInat_std() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _AtInat_std_W Is Nothing Then
                    _AtInat_std_W = TearOff.AtInat_std
                End If
                Return _AtInat_std_W
            End Get
        End Property

        Public ReadOnly Property NumLca_std() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumLca_std_W Is Nothing Then
                    _NumLca_std_W = TearOff.NumLca_std
                End If
                Return _NumLca_std_W
            End Get
        End Property


            ''' <summary>
            ''' One cache per column. A non-Nothing value means the matching parameter is already
            ''' registered with the Query.
            ''' </summary>
            Private _Num_std_W As Talledex.UAU.DAL.WhereParameter = nothing
            Private _DataCad_std_W As Talledex.UAU.DAL.WhereParameter = nothing
            Private _Descr_std_W As Talledex.UAU.DAL.WhereParameter = nothing
            Private _UsrCad_std_W As Talledex.UAU.DAL.WhereParameter = nothing
            Private _AtInat_std_W As Talledex.UAU.DAL.WhereParameter = nothing
            Private _NumLca_std_W As Talledex.UAU.DAL.WhereParameter = nothing

      
#Region "whereclause reset"
    ''' <summary>
    ''' Clears the caches and flushes the Query's where parameters together. The next read of a
    ''' column property then builds and registers a fresh parameter instead of returning one tied to
    ''' the earlier filter.
    ''' </summary>
    Public Sub WhereClauseReset()


      _Num_std_W = Nothing
      _DataCad_std_W = Nothing
      _Descr_std_W = Nothing
      _UsrCad_std_W = Nothing
      _AtInat_std_W = Nothing
      _NumLca_std_W = Nothing
        Me._entity.Query.FlushWhereParameters()

    End Sub

#End Region    

        ''' <summary>
        ''' Stores the entity whose Query receives the parameters. Both tear-off classes reach it
        ''' through _clause._entity.
        ''' </summary>
        Public sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
          Me._entity = entity
        End Sub
  
        Private _entity as Talledex.UAU.DAL.BusinessEntity
        
		Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Built once per WhereClause. Its properties don't cache, so calling TearOff directly adds
        ''' one condition per read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                  _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. The cached properties add each column once;
    ''' reading through TearOff adds again on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
          Me._entity = entity
        End Sub
		
		Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                  _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
	
		Public ReadOnly Property Num_std() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_std, Parameters.Num_std)
                Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_std() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_std, Parameters.DataCad_std)
                Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_std() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descr_std, Parameters.Descr_std)
                Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_std() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_std, Parameters.UsrCad_std)
                Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_std() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_std, Parameters.AtInat_std)
                Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLca_std() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumLca_std, Parameters.NumLca_std)
                Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


        Private _clause as AggregateClause
    End Class
#End Region	

		''' <summary>
		''' The first read registers through TearOff and caches the result. Later reads reuse it
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_std() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Num_std_W Is Nothing Then
                    _Num_std_W = TearOff.Num_std
                End If
                Return _Num_std_W
            End Get
		End Property

		Public ReadOnly Property DataCad_std() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataCad_std_W Is Nothing Then
                    _DataCad_std_W = TearOff.DataCad_std
                End If
                Return _DataCad_std_W
            End Get
		End Property

		Public ReadOnly Property Descr_std() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Descr_std_W Is Nothing Then
                    _Descr_std_W = TearOff.Descr_std
                End If
                Return _Descr_std_W
            End Get
		End Property

		Public ReadOnly Property UsrCad_std() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UsrCad_std_W Is Nothing Then
                    _UsrCad_std_W = TearOff.UsrCad_std
                End If
                Return _UsrCad_std_W
            End Get
		End Property

		Public ReadOnly Property AtInat_std() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _AtInat_std_W Is Nothing Then
                    _AtInat_std_W = TearOff.AtInat_std
                End If
                Return _AtInat_std_W
            End Get
		End Property

		Public ReadOnly Property NumLca_std() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _NumLca_std_W Is Nothing Then
                    _NumLca_std_W = TearOff.NumLca_std
                End If
                Return _NumLca_std_W
            End Get
		End Property


			Private _Num_std_W As Talledex.UAU.DAL.AggregateParameter = nothing
			Private _DataCad_std_W As Talledex.UAU.DAL.AggregateParameter = nothing
			Private _Descr_std_W As Talledex.UAU.DAL.AggregateParameter = nothing
			Private _UsrCad_std_W As Talledex.UAU.DAL.AggregateParameter = nothing
			Private _AtInat_std_W As Talledex.UAU.DAL.AggregateParameter = nothing
			Private _NumLca_std_W As Talledex.UAU.DAL.AggregateParameter = nothing

		
#Region "aggregateclause reset"
		''' <summary>
		''' Resets every cached aggregate parameter and flushes them from the Query, so later reads
		''' start a fresh aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_std_W = nothing
		_DataCad_std_W = nothing
		_Descr_std_W = nothing
		_UsrCad_std_W = nothing
		_AtInat_std_W = nothing
		_NumLca_std_W = nothing
        Me._entity.Query.FlushAggregateParameters()

		End Sub
#End Region	

		Private _entity as Talledex.UAU.DAL.BusinessEntity
    End Class	
#End Region	
    
#Region "Fields Struct"
    ''' <summary>
    ''' The six properties are only read in the shown code, by the typed accessors that pass them to
    ''' the base GetField.
    ''' </summary>
    Private Class MyFields
          Public Property Num_std As UAUADODB.Field
          Public Property DataCad_std As UAUADODB.Field
          Public Property Descr_std As UAUADODB.Field
          Public Property UsrCad_std As UAUADODB.Field
          Public Property AtInat_std As UAUADODB.Field
          Public Property NumLca_std As UAUADODB.Field
        End Class
#End Region  

#Region "GetInsertCommand"

  ''' <summary>
  ''' Builds a positional INSERT over all six columns from the parameter list. Column names and ?
  ''' placeholders come out in the same order as CreateParameters appends the parameters.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command

      Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
      Dim sNames As StringBuilder = New StringBuilder
      Dim sValues As StringBuilder = New StringBuilder
      cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
      CreateParameters(cmd)

      ' For the six parameters this builds
      ' [Num_std],[DataCad_std],[Descr_std],[UsrCad_std],[AtInat_std],[NumLca_std] and
      ' ?,?,?,?,?,?, each with a trailing comma.
      For Each p As UAUADODB.Parameter In cmd.Parameters
          sNames.Append("[")
          sNames.Append(p.Name.Replace("@", ""))
          sNames.Append("],")
          sValues.Append("?,")
      Next

      ' ToString(0, Length - 1) drops the last comma of each list. This needs at least one
      ' parameter, and CreateParameters always supplies six.
      cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sNames.ToString(0, sNames.Length - 1), sValues.ToString(0, sValues.Length - 1))
      Return cmd

  End Function
#End Region  

#Region "GetUpdateCommand"

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The update text is left to the base GetSQLUpdate, which gets the full six-parameter
        ' collection in CreateParameters order.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

      Return cmd
    End Function

#End Region  

#Region "GetDeleteCommand"
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command


        Dim whereSql As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
          ' Only the two key parameters are added, so the declaration built from cmd covers
          ' Num_std and DataCad_std and no other column.
          cmd.Parameters.append( _LocalAtendimentoFila.Parameters.Num_std )
          cmd.Parameters.append( _LocalAtendimentoFila.Parameters.DataCad_std )
      cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The key condition comes from GetWherePrimaryKey, as in LoadByPrimaryKey. It is appended
        ' after the declaration text, so the DELETE follows the declared parameters.
        cmd.CommandText  &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function
#End Region

#Region "CreateParameters"
    ''' <summary>
    ''' Appends one parameter per column in table order. GetInsertCommand relies on this order for
    ''' its positional placeholders, so adding or reordering a column here changes the INSERT column
    ''' list too.
    ''' </summary>
    Private  Sub CreateParameters(ByVal cmd As UAUADODB.Command) 

          cmd.Parameters.append( _LocalAtendimentoFila.Parameters.Num_std )
          cmd.Parameters.append( _LocalAtendimentoFila.Parameters.DataCad_std )
          cmd.Parameters.append( _LocalAtendimentoFila.Parameters.Descr_std )
          cmd.Parameters.append( _LocalAtendimentoFila.Parameters.UsrCad_std )
          cmd.Parameters.append( _LocalAtendimentoFila.Parameters.AtInat_std )
          cmd.Parameters.append( _LocalAtendimentoFila.Parameters.NumLca_std )

    End Sub
#End Region

#Region "GetPrimaryKeyFields"

  ''' <summary>
  ''' Lists the key as DataCad_std then Num_std. The base uses this list, which shapes what
  ''' GetWherePrimaryKey returns for LoadByPrimaryKey and GetDeleteCommand.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Dim listProp As String() = { _
          ColumnNames.DataCad_std  _
        , ColumnNames.Num_std  _
    }
    Return listProp
    
  End Function
#End Region


#Region "Item"
  ''' <summary>
  ''' Moves the cursor to a zero-based row by rewinding and stepping forward. Index 3 gives four
  ''' rows visited and the cursor on the fourth row. Index 0 or below stays on the first row. An
  ''' Index of RowCount or more takes one step fewer than there are rows.
  ''' </summary>
  Sub Item(ByVal Index As Integer)
    Dim i As Integer

    If Index >= RowCount Then
      Rewind()
      ' With RowCount 5 and Index 9, i runs from 0 to 3, so there are four MoveNext calls and the
      ' cursor lands on the fifth, last row. With RowCount 0, any Index of 0 or more takes this
      ' branch, and the loop runs zero times.
      For i = 0 To RowCount - 2
        MoveNext()
      Next
    ElseIf Index <= 0 Then
      Rewind()
    Else
      Rewind()
      ' With Index 3, i runs from 0 to 2, so there are three steps after Rewind and the cursor
      ' lands on the fourth row.
      For i = 0 To Index - 1
        MoveNext()
      Next
    End If
  End Sub

#End Region    

#Region "Query"
  ''' <summary>
  ''' The first read builds the proxy and hands it to Query.SetJoins once. Later reads return that
  ''' same proxy, so joins added through it stay attached to this entity's query.
  ''' </summary>
  Public ReadOnly Property Joins() As JoinsProxy
    Get
        If _joins is nothing Then
            _joins = new JoinsProxy()
            Me.Query.SetJoins(_joins)
        End If
        Return _joins   
    End Get
  End Property

   <System.Runtime.InteropServices.ComVisible(False)> _
   Public class JoinsProxy
    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
   
   ''' <summary>
   ''' Returns a new JoinClause wrapper for a known alias on every read, and Nothing for an unknown
   ''' one. Because the wrapper is new each time, its cached _J fields don't carry over, but the
   ''' tear-off still finds conditions already stored on the JoinParameter.
   ''' </summary>
   Public Default ReadOnly Property this( ByVal JoinedAlias As String ) As JoinClause
        Get
            If Me.Contains(JoinedAlias) Then
               Return new JoinClause(Me.Item(JoinedAlias))
            Else
                Return Nothing
            End If
        End Get
    End Property

  End Class

  <System.Runtime.InteropServices.ComVisible(False)> _
  Public class JoinClause
        ''' <summary>
        ''' Wraps one JoinParameter. Every method and tear-off below reads or changes that
        ''' parameter's conditions and result columns.
        ''' </summary>
        Public Sub New(ByVal JParameter as Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _joinparameter as Talledex.UAU.DAL.JoinParameter

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn( ByVal ColumnName As String )
            _joinparameter.AddResultColumnFromJoinedTable( ColumnName )
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the parameter's condition dictionary and the cached conditions together. If only
        ''' the dictionary were cleared, the cached properties would keep returning conditions no
        ''' longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_std_J = Nothing
            _DataCad_std_J = Nothing
            _Descr_std_J = Nothing
            _UsrCad_std_J = Nothing
            _AtInat_std_J = Nothing
            _NumLca_std_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or adds one join condition keyed by column name, so asking twice for the same
        ''' column returns the existing condition and ignores the new Operand.
        ''' </summary>
        Public Function AddJoinCondition( ByVal FromJoinClause As JoinClause ,ByVal ColumnParameter As UAUADODB.Parameter , Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal ) As Talledex.UAU.DAL.JoinCondition

            dim ColumnName As String

            ' With no FromJoinClause, the key is the bare name: "@Num_std" becomes "Num_std". With
            ' a clause aliased Q, it becomes "[Q].[Num_std]", so the same column from different
            ' aliases gives different keys.
            If FromJoinClause is Nothing
                ColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If

            Dim joinCondition As Talledex.UAU.DAL.JoinCondition

            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                joinCondition = _joinparameter.JoinConditions(ColumnName)
            Else
                ' The new condition carries the parameter and operand. Unlike the tear-off
                ' conditions, it gets Nothing as its last argument instead of the table name.
                joinCondition = new Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition
        End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class TearOffJoinParameter

       Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter )
           _clause = clause
       End Sub

        Public ReadOnly Property Num_std() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition

                ' The key is the bare column name. It matches keys made by AddJoinCondition only
                ' when that method was called without a FromJoinClause.
                If _clause.JoinConditions.ContainsKey(ColumnNames.Num_std) Then
                    where = _clause.JoinConditions(ColumnNames.Num_std)
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_std, Parameters.Num_std, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFila")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_std() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_std) Then
                    where = _clause.JoinConditions(ColumnNames.DataCad_std)
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_std, Parameters.DataCad_std, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFila")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Descr_std() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_std) Then
                    where = _clause.JoinConditions(ColumnNames.Descr_std)
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_std, Parameters.Descr_std, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFila")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_std() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_std) Then
                    where = _clause.JoinConditions(ColumnNames.UsrCad_std)
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_std, Parameters.UsrCad_std, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFila")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property AtInat_std() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_std) Then
                    where = _clause.JoinConditions(ColumnNames.AtInat_std)
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_std, Parameters.AtInat_std, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFila")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property NumLca_std() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.NumLca_std) Then
                    where = _clause.JoinConditions(ColumnNames.NumLca_std)
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumLca_std, Parameters.NumLca_std, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFila")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property


        Private _clause as Talledex.UAU.DAL.JoinParameter
    End Class

        ''' <summary>
        ''' Caches the tear-off result per JoinClause instance. Since the tear-off already reuses
        ''' existing conditions, the cache only saves the dictionary lookup on later reads.
        ''' </summary>
        Public ReadOnly Property Num_std() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Num_std_J Is Nothing Then
                    _Num_std_J = TearOff.Num_std
                End If
                Return _Num_std_J
            End Get
        End Property

        Public ReadOnly Property DataCad_std() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DataCad_std_J Is Nothing Then
                    _DataCad_std_J = TearOff.DataCad_std
                End If
                Return _DataCad_std_J
            End Get
        End Property

        Public ReadOnly Property Descr_std() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Descr_std_J Is Nothing Then
                    _Descr_std_J = TearOff.Descr_std
                End If
                Return _Descr_std_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_std() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _UsrCad_std_J Is Nothing Then
                    _UsrCad_std_J = TearOff.UsrCad_std
                End If
                Return _UsrCad_std_J
            End Get
        End Property

        Public ReadOnly Property AtInat_std() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _AtInat_std_J Is Nothing Then
                    _AtInat_std_J = TearOff.AtInat_std
                End If
                Return _AtInat_std_J
            End Get
        End Property

        Public ReadOnly Property NumLca_std() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumLca_std_J Is Nothing Then
                    _NumLca_std_J = TearOff.NumLca_std
                End If
                Return _NumLca_std_J
            End Get
        End Property


        Private _Num_std_J As Talledex.UAU.DAL.JoinCondition = nothing
        Private _DataCad_std_J As Talledex.UAU.DAL.JoinCondition = nothing
        Private _Descr_std_J As Talledex.UAU.DAL.JoinCondition = nothing
        Private _UsrCad_std_J As Talledex.UAU.DAL.JoinCondition = nothing
        Private _AtInat_std_J As Talledex.UAU.DAL.JoinCondition = nothing
        Private _NumLca_std_J As Talledex.UAU.DAL.JoinCondition = nothing

    End Class
   
#End Region

#Region "IDataSource Members"
    ''' <summary>
    ''' Stays Nothing until Joins is first read. Query.SetJoins is called only in that first read.
    ''' </summary>
    Private _joins as JoinsProxy = Nothing
#End Region

#Region "Validações"

#Region "ValidaDados"

    ''' <summary>
    ''' Only the not-null checks run here. The Try and Catch rethrow whatever ValidaDadosNotNull
    ''' raises without changing it.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLocalAtendimentoFilaInfo as LocalAtendimentoFilaInfo)
        Try
            Me.ValidaDadosNotNull(objLocalAtendimentoFilaInfo)

           
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ValidaDELETE"
    Private Sub ValidaDELETE(ByVal DataCad_std As DateTime, ByVal Num_std As Int32)
        
            
    End Sub
#End Region

#Region "ValidaDadosNotNull"

    ''' <summary>
    ''' Collects every missing required field into one comma-ended list before throwing, so a caller
    ''' sees all the failures at once. For example, missing Descr_std and UsrCad_std give
    ''' "Descr_std,UsrCad_std,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objLocalAtendimentoFilaInfo as LocalAtendimentoFilaInfo)
        Dim erros As String = ""
        
        Try
            ' A DataCad_std equal to the value CDate gives for this midnight text counts as unset.
            ' Any other date, including a real date at midnight that differs from it, passes.
            If objLocalAtendimentoFilaInfo.DataCad_std = CDate("#12:00:00 AM#") Then
                erros += "DataCad_std,"
            End If
            ' Only Nothing is rejected. An empty Descr_std or UsrCad_std string passes this check.
            If objLocalAtendimentoFilaInfo.Descr_std Is Nothing Then
                erros += "Descr_std,"
            End If
            If objLocalAtendimentoFilaInfo.UsrCad_std Is Nothing Then
                erros += "UsrCad_std,"
            End If
            
            ' The exception is thrown inside the Try, and the Catch rethrows it as is, so
            ' ExceptionValoresInvalidos reaches the caller.
            If erros <> "" Then
                Throw New ExceptionValoresInvalidos("", erros)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#End Region

#Region "Métodos de CRUD"

#Region "AddNew"
  ''' <summary>
  ''' Validates first, so invalid data never adds a row. When rows are loaded and one with the same
  ''' key exists, this overwrites that row in place instead of adding a duplicate.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objLocalAtendimentoFilaInfo as LocalAtendimentoFilaInfo)
        Try
          
            ValidaDados(objLocalAtendimentoFilaInfo)

          ' With no rows loaded there is nothing to search, so a new row is added directly.
          If Me.RowCount <> 0 Then
            Me.FindByPrimaryKey(objLocalAtendimentoFilaInfo)

            ' EOF after the key search means no loaded row has this key. Otherwise the cursor is
            ' left on the match, and the assignments below edit it.
            If Me.DefaultView.EOF Then
              MyBase.AddNew()
            End If
          Else
            MyBase.AddNew()
          End If
      
          ' The key columns are assigned too, so a newly added row gets its key and a matched row
          ' keeps the same one.
          Me.Num_std = objLocalAtendimentoFilaInfo.Num_std
          Me.DataCad_std = objLocalAtendimentoFilaInfo.DataCad_std
          Me.Descr_std = objLocalAtendimentoFilaInfo.Descr_std
          Me.UsrCad_std = objLocalAtendimentoFilaInfo.UsrCad_std
          Me.AtInat_std = objLocalAtendimentoFilaInfo.AtInat_std
          ' NumLca_std is the only column whose null is copied across. The other columns are
          ' assigned through their typed properties whatever the info holds.
          If objLocalAtendimentoFilaInfo.IsColumnNull(objLocalAtendimentoFilaInfo.ColumnNames.NumLca_std) Then
            Me.SetColumnNull(objLocalAtendimentoFilaInfo.ColumnNames.NumLca_std)
          Else
            Me.NumLca_std = objLocalAtendimentoFilaInfo.NumLca_std
          End If
        
      Catch ex As Exception
        Throw
      End Try
    End Sub
#End Region

#Region "Insert"  
  ''' <summary>
  ''' Checks the same required fields as AddNew, then hands the whole info object to the base
  ''' Insert.
  ''' </summary>
  Public Sub Insert(ByVal objLocalAtendimentoFilaInfo as LocalAtendimentoFilaInfo)
      Try
        
          ValidaDados(objLocalAtendimentoFilaInfo)

        MyBase.Insert(objLocalAtendimentoFilaInfo)     
      
      Catch ex As Exception
        Throw
      End Try
  End Sub
#End Region
  
#Region "Alter"
  ''' <summary>
  ''' Uses the same required-field checks as Insert before the base Alter.
  ''' </summary>
  Public Sub Alter(ByVal objLocalAtendimentoFilaInfo as LocalAtendimentoFilaInfo)
     Try
    
        ValidaDados(objLocalAtendimentoFilaInfo)
        
        MyBase.Alter(objLocalAtendimentoFilaInfo)
      
    Catch ex As Exception 
      Throw
   End Try
    End Sub
#End Region
    
#Region "Delete"
  ''' <summary>
  ''' Builds an info object holding only the two key values and passes it to the other Delete
  ''' overload, which does the work.
  ''' </summary>
  Public Sub Delete(ByVal DataCad_std As DateTime, ByVal Num_std As Int32)
    Try
        ValidaDELETE(DataCad_std, Num_std)
        Dim filainfo as New LocalAtendimentoFilaInfo()
        filainfo.Num_std = Num_std
        filainfo.DataCad_std = DataCad_std

      Delete(filainfo) 

    Catch ex As Exception
      Throw
    End Try
  End Sub
#End Region

#Region "Delete"
  Public Sub Delete(ByVal objLocalAtendimentoFilaInfo as LocalAtendimentoFilaInfo)
        Dim currData As New LocalAtendimentoFila
    Try
        ValidaDELETE(objLocalAtendimentoFilaInfo.DataCad_std, objLocalAtendimentoFilaInfo.Num_std)

      ' The base delete runs first. The local row is then removed so the loaded rows match without
      ' a reload.
      MyBase.Delete(objLocalAtendimentoFilaInfo)    
      If Me.RowCount <> 0 Then
         ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
         ' restored afterwards, so the caller's place in the rows survives the delete.
         MyBase.ArmazenarPosicaoEFiltro()
         
         ' Only the key is copied into the search object, since FindByPrimaryKey needs nothing
         ' else.
         Dim filainfo as New LocalAtendimentoFilaInfo()
         filainfo.Num_std = objLocalAtendimentoFilaInfo.Num_std
         filainfo.DataCad_std = objLocalAtendimentoFilaInfo.DataCad_std

         MyBase.FindByPrimaryKey(filainfo)

         If Not Me.DefaultView.EOF Then
         ' Runs only when the search found the row. Deleting and accepting just the current record
         ' keeps the local rows in step without touching other pending changes.
         Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
         Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
         End If

		 MyBase.RestaurarPosicaoFiltro()
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub
#End Region
    
#Region "GetInfoData"
  Public Function GetInfoData() as LocalAtendimentoFilaInfo
    Dim objLocalAtendimentoFilaInfo as New LocalAtendimentoFilaInfo()
    
    ' Fields are copied only when there is a current row, that is, when the view is at neither
    ' EOF nor BOF. With no current row, a fresh, unfilled info object is returned.
    If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then       
      objLocalAtendimentoFilaInfo.Num_std = Me.Num_std
      objLocalAtendimentoFilaInfo.DataCad_std = Me.DataCad_std
      objLocalAtendimentoFilaInfo.Descr_std = Me.Descr_std
      objLocalAtendimentoFilaInfo.UsrCad_std = Me.UsrCad_std
      objLocalAtendimentoFilaInfo.AtInat_std = Me.AtInat_std
      ' A null NumLca_std is left unset on the info object instead of being read through the typed
      ' getter.
      If Not Me.IsColumnNull(_LocalAtendimentoFila.ColumnNames.NumLca_std) Then
        objLocalAtendimentoFilaInfo.NumLca_std = Me.NumLca_std
      End If
      
    End If
    
    Return (objLocalAtendimentoFilaInfo)
  End Function 
#End Region
  
#End Region  
 

End Class
