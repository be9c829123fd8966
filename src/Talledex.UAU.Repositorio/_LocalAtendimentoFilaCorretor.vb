' Maps one database table, named in the constructor, to a record-set entity with typed, string and
' null-aware column accessors. It also builds INSERT, UPDATE and DELETE commands from positional
' parameters. Nested Where, Aggregate and Join helpers turn property reads into conditions stored
' on the inherited Query object, each cached until it is reset. Info-object methods (AddNew,
' Insert, Alter, Delete, GetInfoData) copy values between a LocalAtendimentoFilaCorretorInfo and
' the current row, running ValidaDados first where data is written. The key has three columns:
' NumStd_sfc, DataCadStd_sfc and CodPes_sfc.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
''' <summary>
''' Must be subclassed. The shared pieces are QuerySource (the table name), the nested builders that
''' write into Query, and the private fields cache read by the typed properties.
''' </summary>
Public MustInherit Class _LocalAtendimentoFilaCorretor
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is set once here. It is later used as the table name in every generated SQL
		' statement and as the key under which where parameters are registered, so it must be set
		' before any clause is built.
		Me.QuerySource = "LocalAtendimentoFilaCorretor"
	End Sub

#Region "Where Clause"
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        <ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumStd_sfc() As WhereParameter
                Get
                    ' Every column here uses the Equal operand. The value to compare is set on the
                    ' returned object by the caller after this registration has already happened.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumStd_sfc, Parameters.NumStd_sfc, WhereParameter.Operand.Equal)
                    ' Registration is keyed by the entity's QuerySource. It happens as a side
                    ' effect of reading the property, so merely inspecting this property in a
                    ' debugger adds a condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadStd_sfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCadStd_sfc, Parameters.DataCadStd_sfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_sfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_sfc, Parameters.CodPes_sfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ordem_sfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ordem_sfc, Parameters.Ordem_sfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_sfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_sfc, Parameters.Status_sfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPptAtend_sfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPptAtend_sfc, Parameters.NumPptAtend_sfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HoraIni_sfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HoraIni_sfc, Parameters.HoraIni_sfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created lazily, so there is one tear-off per WhereClause. All seven cached column
        ''' properties go through it.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' On the first read the tear-off registers a parameter and the result is stored in
        ''' _NumStd_sfc_W. Later reads return that same object without registering again, until
        ''' WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property NumStd_sfc() As WhereParameter 
            Get
                If _NumStd_sfc_W Is Nothing Then
                    _NumStd_sfc_W = TearOff.NumStd_sfc
                End If
                Return _NumStd_sfc_W
            End Get
        End Property

        Public ReadOnly Property DataCadStd_sfc() As WhereParameter 
            Get
                If _DataCadStd_sfc_W Is Nothing Then
                    _DataCadStd_sfc_W = TearOff.DataCadStd_sfc
                End If
                Return _DataCadStd_sfc_W
            End Get
        End Property

        Public ReadOnly Property CodPes_sfc() As WhereParameter 
            Get
                If _CodPes_sfc_W Is Nothing Then
                    _CodPes_sfc_W = TearOff.CodPes_sfc
                End If
                Return _CodPes_sfc_W
            End Get
        End Property

        Public ReadOnly Property Ordem_sfc() As WhereParameter 
            Get
                If _Ordem_sfc_W Is Nothing Then
                    _Ordem_sfc_W = TearOff.Ordem_sfc
                End If
                Return _Ordem_sfc_W
            End Get
        End Property

        Public ReadOnly Property Status_sfc() As WhereParameter 
            Get
                If _Status_sfc_W Is Nothing Then
                    _Status_sfc_W = TearOff.Status_sfc
                End If
                Return _Status_sfc_W
            End Get
        End Property

        Public ReadOnly Property NumPptAtend_sfc() As WhereParameter 
            Get
                If _NumPptAtend_sfc_W Is Nothing Then
                    _NumPptAtend_sfc_W = TearOff.NumPptAtend_sfc
                End If
                Return _NumPptAtend_sfc_W
            End Get
        End Property

        Public ReadOnly Property HoraIni_sfc() As WhereParameter 
            Get
                If _HoraIni_sfc_W Is Nothing Then
                    _HoraIni_sfc_W = TearOff.HoraIni_sfc
                End If
                Return _HoraIni_sfc_W
            End Get
        End Property

		''' <summary>
		''' A value of Nothing means the column has no registered where parameter yet. These fields
		''' are what make the outer properties idempotent.
		''' </summary>
		Private _NumStd_sfc_W As WhereParameter = Nothing
		Private _DataCadStd_sfc_W As WhereParameter = Nothing
		Private _CodPes_sfc_W As WhereParameter = Nothing
		Private _Ordem_sfc_W As WhereParameter = Nothing
		Private _Status_sfc_W As WhereParameter = Nothing
		Private _NumPptAtend_sfc_W As WhereParameter = Nothing
		Private _HoraIni_sfc_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches and the query's where list must be cleared together. If only
        ''' FlushWhereParameters ran, the next property read would return a cached parameter that is
        ''' no longer in the query, and its value would be silently ignored.
        ''' </summary>
        Public Sub WhereClauseReset()

			_NumStd_sfc_W = Nothing
			_DataCadStd_sfc_W = Nothing
			_CodPes_sfc_W = Nothing
			_Ordem_sfc_W = Nothing
			_Status_sfc_W = Nothing
			_NumPptAtend_sfc_W = Nothing
			_HoraIni_sfc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Lazily created, so there is one WhereClause per entity instance. That keeps its per-column
    ''' caches in step with this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
    
        Dim _whereClause As WhereClause = Nothing
#End Region	
	
#Region "Aggregate Clause"
    <ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        <ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
		Public ReadOnly Property NumStd_sfc() As AggregateParameter
			Get
				' Each read creates and registers a new aggregate parameter for this column. The
				' variable name "where" is reused from the where pattern.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumStd_sfc, Parameters.NumStd_sfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCadStd_sfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCadStd_sfc, Parameters.DataCadStd_sfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_sfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_sfc, Parameters.CodPes_sfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ordem_sfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_sfc, Parameters.Ordem_sfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_sfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_sfc, Parameters.Status_sfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPptAtend_sfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPptAtend_sfc, Parameters.NumPptAtend_sfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HoraIni_sfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HoraIni_sfc, Parameters.HoraIni_sfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


            Private _clause as AggregateClause
        End Class
        
        ''' <summary>
        ''' Lazily created, so there is one aggregate tear-off per AggregateClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                if _tearOff Is Nothing then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
    
    
    
        ''' <summary>
        ''' Caches the first registered aggregate parameter, so repeated reads neither duplicate it
        ''' nor replace it.
        ''' </summary>
        Public ReadOnly Property NumStd_sfc() As AggregateParameter
            Get
                If _NumStd_sfc_W Is Nothing Then
                    _NumStd_sfc_W = TearOff.NumStd_sfc
                End If
                Return _NumStd_sfc_W
            End Get
        End Property

        Public ReadOnly Property DataCadStd_sfc() As AggregateParameter
            Get
                If _DataCadStd_sfc_W Is Nothing Then
                    _DataCadStd_sfc_W = TearOff.DataCadStd_sfc
                End If
                Return _DataCadStd_sfc_W
            End Get
        End Property

        Public ReadOnly Property CodPes_sfc() As AggregateParameter
            Get
                If _CodPes_sfc_W Is Nothing Then
                    _CodPes_sfc_W = TearOff.CodPes_sfc
                End If
                Return _CodPes_sfc_W
            End Get
        End Property

        Public ReadOnly Property Ordem_sfc() As AggregateParameter
            Get
                If _Ordem_sfc_W Is Nothing Then
                    _Ordem_sfc_W = TearOff.Ordem_sfc
                End If
                Return _Ordem_sfc_W
            End Get
        End Property

        Public ReadOnly Property Status_sfc() As AggregateParameter
            Get
                If _Status_sfc_W Is Nothing Then
                    _Status_sfc_W = TearOff.Status_sfc
                End If
                Return _Status_sfc_W
            End Get
        End Property

        Public ReadOnly Property NumPptAtend_sfc() As AggregateParameter
            Get
                If _NumPptAtend_sfc_W Is Nothing Then
                    _NumPptAtend_sfc_W = TearOff.NumPptAtend_sfc
                End If
                Return _NumPptAtend_sfc_W
            End Get
        End Property

        Public ReadOnly Property HoraIni_sfc() As AggregateParameter
            Get
                If _HoraIni_sfc_W Is Nothing Then
                    _HoraIni_sfc_W = TearOff.HoraIni_sfc
                End If
                Return _HoraIni_sfc_W
            End Get
        End Property

		Private _NumStd_sfc_W As AggregateParameter = Nothing
		Private _DataCadStd_sfc_W As AggregateParameter = Nothing
		Private _CodPes_sfc_W As AggregateParameter = Nothing
		Private _Ordem_sfc_W As AggregateParameter = Nothing
		Private _Status_sfc_W As AggregateParameter = Nothing
		Private _NumPptAtend_sfc_W As AggregateParameter = Nothing
		Private _HoraIni_sfc_W As AggregateParameter = Nothing
    
        ''' <summary>
        ''' Nulls every cached aggregate and then flushes them from Query. This is for the same
        ''' reason as WhereClauseReset: a cache left alone would point at a flushed parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()
    
		_NumStd_sfc_W = Nothing
		_DataCadStd_sfc_W = Nothing
		_CodPes_sfc_W = Nothing
		_Ordem_sfc_W = Nothing
		_Status_sfc_W = Nothing
		_NumPptAtend_sfc_W = Nothing
		_HoraIni_sfc_W = Nothing
                Me._entity.Query.FlushAggregateParameters()
    
        End Sub
    
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Lazily created, so there is one AggregateClause per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property
    
        Dim _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds the column list and the positional placeholders from the parameters CreateParameters
	''' appended, so the names and the "?" marks stay aligned by construction. With all seven
	''' parameters the text becomes INSERT INTO [LocalAtendimentoFilaCorretor]
	''' ([NumStd_sfc],...,[HoraIni_sfc]) VALUES (?,?,?,?,?,?,?). Both ToString(0, Length - 1) calls
	''' drop the trailing comma.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()
	    Dim names As  StringBuilder = new StringBuilder()
	    Dim params As StringBuilder = new StringBuilder()
	    cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

	    for each  p as  Parameter in cmd.Parameters
	        names.Append("[")
	        ' Parameter names carry an "@" prefix, for example "@Ordem_sfc". Removing it gives the
	        ' bare column name, "Ordem_sfc".
	        names.Append(p.Name.Replace("@",""))
	        names.Append("],")
	        params.Append("?,")
	    next
	    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), params.ToString(0, params.Length - 1))
	    return cmd
	End Function

	''' <summary>
	''' The update text is built by GetSQLUpdate from the same seven parameters, in the order
	''' CreateParameters appends them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()
	    cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
	    cmd.CommandText = me.GetSQLUpdate(cmd.Parameters)
	
		Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended. CriaDeclaracaoParametros builds its text from
	''' them, and the DELETE statement is then appended after that text, with its WHERE filtering on
	''' the primary key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlFiled As StringBuilder = new StringBuilder()
	
		Dim cmd as Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumStd_sfc)
		cmd.Parameters.Append(Parameters.DataCadStd_sfc)
		cmd.Parameters.Append(Parameters.CodPes_sfc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd
	End Function

	''' <summary>
	''' The order of appends defines the positional binding for INSERT. Reordering these lines
	''' changes which value goes to which column unless the column list follows, and here it does
	''' follow, because GetInsertCommand derives it from this same collection.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
		cmd.Parameters.Append(Parameters.NumStd_sfc)
		cmd.Parameters.Append(Parameters.DataCadStd_sfc)
		cmd.Parameters.Append(Parameters.CodPes_sfc)
		cmd.Parameters.Append(Parameters.Ordem_sfc)
		cmd.Parameters.Append(Parameters.Status_sfc)
		cmd.Parameters.Append(Parameters.NumPptAtend_sfc)
		cmd.Parameters.Append(Parameters.HoraIni_sfc)
	End Sub

	''' <summary>
	''' The composite key is CodPes_sfc, DataCadStd_sfc and NumStd_sfc. These are the same three
	''' columns that LoadByPrimaryKey and GetDeleteCommand supply as parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String() {ColumnNames.CodPes_sfc, ColumnNames.DataCadStd_sfc, ColumnNames.NumStd_sfc}
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward. For example, Index 3
	''' with 10 rows rewinds and calls MoveNext three times, landing on the fourth row. Index 0 or
	''' below stays on the first row. Index equal to or above RowCount steps RowCount - 1 times, to
	''' the last row. Each call costs up to RowCount moves.
	''' </summary>
	Public Sub [Item](ByVal Index As Integer)
		Dim i As Integer
		' When RowCount is 0 and Index is 0 this branch is taken too. After Rewind the loop runs 0
		' To -2, which means zero iterations, so no MoveNext is attempted on an empty set.
		If (Index >= Me.RowCount) Then
			Me.Rewind
			For i = 0 To Me.RowCount - 2 Step 1
				Me.MoveNext()
			Next
			Return
		End If

		If (Index <= 0) Then
			Me.Rewind
			Return
		End If
	
		Me.Rewind
		For i = 0 To Index - 1 Step 1
			Me.MoveNext()
		Next
	End Sub

	#Region "Parameters"
	''' <summary>
	''' Every property calls CriaADODBAParameter again on each read; nothing is cached in this
	''' class. The SQL type passed matches the CLR type of the matching entity property.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
		
		Public Shared ReadOnly Property NumStd_sfc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumStd_sfc", SqlDbType.Int, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property DataCadStd_sfc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCadStd_sfc", SqlDbType.DateTime, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property CodPes_sfc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_sfc", SqlDbType.Int, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property Ordem_sfc As Parameter
			Get
				' SmallInt pairs with the Int16 Ordem_sfc property, and TinyInt, below, pairs with
				' the Byte Status_sfc property. A change to one side needs the same change on the
				' other.
				Return UAUADODBUtil.CriaADODBAParameter("@Ordem_sfc", SqlDbType.SmallInt, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property Status_sfc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_sfc", SqlDbType.TinyInt, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property NumPptAtend_sfc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPptAtend_sfc", SqlDbType.Int, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property HoraIni_sfc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HoraIni_sfc", SqlDbType.DateTime, 0)
			End Get
		End Property
			
	End class
	#End Region	

	#Region "ColumnNames"
	
	''' <summary>
	''' Exposes the same column-name strings as ColumnNames, but as instance properties. Properties
	''' can be reached through COM, while the Const members of ColumnNames cannot.
	''' </summary>
	<ComClass()> _
	Public Class LocalAtendimentoFilaCorretorColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property NumStd_sfc As String
			Get
				return "NumStd_sfc"
			End Get
		End Property
		
		Public ReadOnly Property DataCadStd_sfc As String
			Get
				return "DataCadStd_sfc"
			End Get
		End Property
		
		Public ReadOnly Property CodPes_sfc As String
			Get
				return "CodPes_sfc"
			End Get
		End Property
		
		Public ReadOnly Property Ordem_sfc As String
			Get
				return "Ordem_sfc"
			End Get
		End Property
		
		Public ReadOnly Property Status_sfc As String
			Get
				return "Status_sfc"
			End Get
		End Property
		
		Public ReadOnly Property NumPptAtend_sfc As String
			Get
				return "NumPptAtend_sfc"
			End Get
		End Property
		
		Public ReadOnly Property HoraIni_sfc As String
			Get
				return "HoraIni_sfc"
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' These constants serve as keys for column lookups, null checks, where and aggregate
	''' parameters, and join-condition dictionary entries throughout the class.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		
        Public Const NumStd_sfc As String = "NumStd_sfc"
        Public Const DataCadStd_sfc As String = "DataCadStd_sfc"
        Public Const CodPes_sfc As String = "CodPes_sfc"
        Public Const Ordem_sfc As String = "Ordem_sfc"
        Public Const Status_sfc As String = "Status_sfc"
        Public Const NumPptAtend_sfc As String = "NumPptAtend_sfc"
        Public Const HoraIni_sfc As String = "HoraIni_sfc"
	End Class

	#End Region	
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Passes Nothing for the parameter list, since the statement has no placeholders. It loads
	''' every row of the table into this entity.
	''' </summary>
	Public Function LoadAll() As Boolean
   
        Dim listaParametros As ListDictionary = Nothing
        
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

    End Function
    
	' Persistence
	Public Overridable Function LoadByPrimaryKey( ByVal CodPes_sfc as Integer,  ByVal DataCadStd_sfc as DateTime,  ByVal NumStd_sfc as Integer ) As Boolean

		' Parameters are added in NumStd, DataCadStd, CodPes order, regardless of the method's
		' argument order. CriaDeclaracaoParametros turns this list into a text prefix, and the
		' SELECT is appended after it.
		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim Where As String = ""
		listaParametros.Add(Parameters.NumStd_sfc, NumStd_sfc)
		listaParametros.Add(Parameters.DataCadStd_sfc, DataCadStd_sfc)
		listaParametros.Add(Parameters.CodPes_sfc, CodPes_sfc)
		Dim sqlExec As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        
        ' At this point Where is still the empty string, so the text ends in "WHERE ". The key
        ' predicate is appended only at the LoadFromSql call below.
        sqlExec += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + Where

		Where = Me.GetWherePrimaryKey()

		' The final text is the parameter declaration, then SELECT * FROM [table] WHERE, then the
		' text GetWherePrimaryKey returns.
		Return Me.LoadFromSql(sqlExec + Where, listaParametros, CommandTypeEnum.adCmdText)
	End Function

	' Properties
    Public Function ColumnNamesCOM() As LocalAtendimentoFilaCorretorColumnNames
    
		' Created on first request and reused afterwards, so COM callers always get the same
		' column-name object.
		if comColumnNames is Nothing then
			comColumnNames = new LocalAtendimentoFilaCorretorColumnNames()	
		End If
		
		return comColumnNames
    End Function
    
    Private comColumnNames As LocalAtendimentoFilaCorretorColumnNames

	Public Overridable Property NumStd_sfc() As Integer 
		Get
			' Each typed accessor passes its slot in the private fields cache, together with the
			' column name, to GetField. The setter uses the same pair, so reads and writes resolve
			' the same column.
			Return Me.GetInteger(MyBase.GetField(fields.NumStd_sfc, ColumnNames.NumStd_sfc))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumStd_sfc, ColumnNames.NumStd_sfc), value)
		End Set
	End Property

	Public Overridable Property DataCadStd_sfc() As DateTime 
		Get
			Return Me.GetDateTime(MyBase.GetField(fields.DataCadStd_sfc, ColumnNames.DataCadStd_sfc))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCadStd_sfc, ColumnNames.DataCadStd_sfc), value)
		End Set
	End Property

	Public Overridable Property CodPes_sfc() As Integer 
		Get
			Return Me.GetInteger(MyBase.GetField(fields.CodPes_sfc, ColumnNames.CodPes_sfc))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_sfc, ColumnNames.CodPes_sfc), value)
		End Set
	End Property

	Public Overridable Property Ordem_sfc() As Int16 
		Get
			Return Me.GetShort(MyBase.GetField(fields.Ordem_sfc, ColumnNames.Ordem_sfc))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Ordem_sfc, ColumnNames.Ordem_sfc), value)
		End Set
	End Property

	Public Overridable Property Status_sfc() As Byte 
		Get
			Return Me.GetByte(MyBase.GetField(fields.Status_sfc, ColumnNames.Status_sfc))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_sfc, ColumnNames.Status_sfc), value)
		End Set
	End Property

	Public Overridable Property NumPptAtend_sfc() As Integer 
		Get
			Return Me.GetInteger(MyBase.GetField(fields.NumPptAtend_sfc, ColumnNames.NumPptAtend_sfc))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPptAtend_sfc, ColumnNames.NumPptAtend_sfc), value)
		End Set
	End Property

	Public Overridable Property HoraIni_sfc() As DateTime 
		Get
			Return Me.GetDateTime(MyBase.GetField(fields.HoraIni_sfc, ColumnNames.HoraIni_sfc))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.HoraIni_sfc, ColumnNames.HoraIni_sfc), value)
		End Set
	End Property

	''' <summary>
	''' String view of the column in which the empty string and database null are the same thing in
	''' both directions. A null column reads back as an empty string, and assigning an empty string
	''' sets the column to null.
	''' </summary>
	Public Overridable Property s_NumStd_sfc() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumStd_sfc) Then
				Return String.empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.NumStd_sfc, ColumnNames.NumStd_sfc))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumStd_sfc)
			Else
				' A non-empty value is converted by SetIntegerAsString and then stored through the
				' typed NumStd_sfc setter, not written directly.
				Me.NumStd_sfc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCadStd_sfc() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCadStd_sfc) Then
				Return String.empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataCadStd_sfc, ColumnNames.DataCadStd_sfc))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCadStd_sfc)
			Else
				' Text is turned into a DateTime by SetDateTimeAsString before being written
				' through the typed setter. An empty string does not reach this line.
				Me.DataCadStd_sfc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPes_sfc() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPes_sfc) Then
				Return String.empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.CodPes_sfc, ColumnNames.CodPes_sfc))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodPes_sfc)
			Else
				Me.CodPes_sfc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ordem_sfc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Ordem_sfc) Then
				Return String.empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(fields.Ordem_sfc, ColumnNames.Ordem_sfc))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ordem_sfc)
			Else
				' The string is converted to Int16 here, because the column is bound as SmallInt.
				Me.Ordem_sfc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Status_sfc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Status_sfc) Then
				Return String.empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(fields.Status_sfc, ColumnNames.Status_sfc))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Status_sfc)
			Else
				' The string is converted to Byte here, because the column is bound as TinyInt.
				Me.Status_sfc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPptAtend_sfc() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPptAtend_sfc) Then
				Return String.empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.NumPptAtend_sfc, ColumnNames.NumPptAtend_sfc))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPptAtend_sfc)
			Else
				Me.NumPptAtend_sfc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_HoraIni_sfc() As String
		Get
			If Me.IsColumnNull(ColumnNames.HoraIni_sfc) Then
				Return String.empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(fields.HoraIni_sfc, ColumnNames.HoraIni_sfc))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.HoraIni_sfc)
			Else
				Me.HoraIni_sfc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#Region "Join Clause"

    <ComVisibleAttribute(false)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                if _tearOff Is Nothing then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
            
                Return _tearOff
            End Get
        End Property
        
        Private _tearOff As TearOffJoinParameter
        
   
        Public Sub AddResultColumn(ByVal ColumnName As String)
        
           ' Adds a column from the joined table to the result set. ClearResultColumn undoes all
           ' of these at once.
           _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's condition map and also the seven cached conditions. Without
        ''' the second step the cached properties would keep returning conditions that are no longer
        ''' in the map.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumStd_sfc_J = Nothing
            _DataCadStd_sfc_J = Nothing
            _CodPes_sfc_J = Nothing
            _Ordem_sfc_J = Nothing
            _Status_sfc_J = Nothing
            _NumPptAtend_sfc_J = Nothing
            _HoraIni_sfc_J = Nothing
        End Sub
    
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

            Dim condition as JoinCondition
            Dim ParameterName as String
            
            
            If FromJoinClause Is Nothing then
                ParameterName = ColumnParameter.Name.Replace("@","")
            Else
               ParameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
            
            If _joinparameter.JoinConditions.ContainsKey(ParameterName) Then
                 condition = _joinparameter.JoinConditions(ParameterName)
            Else
                ' New conditions built here pass Nothing as the final argument, whereas the
                ' tear-off properties pass the table name "LocalAtendimentoFilaCorretor".
                condition = new JoinCondition(ParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            
            Return condition
            
        End Function

        #Region "Columns"
        
        ''' <summary>
        ''' Caches the condition on this JoinClause instance. JoinsProxy creates a new wrapper on
        ''' every indexer read, so the cache lasts only as long as the caller holds that wrapper,
        ''' while the condition itself stays in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property NumStd_sfc() As JoinCondition
            Get
                If _NumStd_sfc_J Is Nothing Then
                    _NumStd_sfc_J = TearOff.NumStd_sfc
                End If
                Return _NumStd_sfc_J
            End Get
        End Property

        Public ReadOnly Property DataCadStd_sfc() As JoinCondition
            Get
                If _DataCadStd_sfc_J Is Nothing Then
                    _DataCadStd_sfc_J = TearOff.DataCadStd_sfc
                End If
                Return _DataCadStd_sfc_J
            End Get
        End Property

        Public ReadOnly Property CodPes_sfc() As JoinCondition
            Get
                If _CodPes_sfc_J Is Nothing Then
                    _CodPes_sfc_J = TearOff.CodPes_sfc
                End If
                Return _CodPes_sfc_J
            End Get
        End Property

        Public ReadOnly Property Ordem_sfc() As JoinCondition
            Get
                If _Ordem_sfc_J Is Nothing Then
                    _Ordem_sfc_J = TearOff.Ordem_sfc
                End If
                Return _Ordem_sfc_J
            End Get
        End Property

        Public ReadOnly Property Status_sfc() As JoinCondition
            Get
                If _Status_sfc_J Is Nothing Then
                    _Status_sfc_J = TearOff.Status_sfc
                End If
                Return _Status_sfc_J
            End Get
        End Property

        Public ReadOnly Property NumPptAtend_sfc() As JoinCondition
            Get
                If _NumPptAtend_sfc_J Is Nothing Then
                    _NumPptAtend_sfc_J = TearOff.NumPptAtend_sfc
                End If
                Return _NumPptAtend_sfc_J
            End Get
        End Property

        Public ReadOnly Property HoraIni_sfc() As JoinCondition
            Get
                If _HoraIni_sfc_J Is Nothing Then
                    _HoraIni_sfc_J = TearOff.HoraIni_sfc
                End If
                Return _HoraIni_sfc_J
            End Get
        End Property
        
		<ComVisibleAttribute(false)> _
		Public Class TearOffJoinParameter
		
            Public Sub New(ByVal clause as JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property NumStd_sfc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    
                    ' The lookup key is the bare column name, the same key AddJoinCondition builds
                    ' when FromJoinClause is Nothing. Both paths therefore share one dictionary
                    ' entry for this column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumStd_sfc) then
                        where = Me._clause.JoinConditions(ColumnNames.NumStd_sfc)
                    Else
  						' The new condition defaults to Equal. Its final argument names this
  						' entity's table.
  						where = New JoinCondition(ColumnNames.NumStd_sfc, Parameters.NumStd_sfc, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFilaCorretor")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadStd_sfc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCadStd_sfc) then
                        where = Me._clause.JoinConditions(ColumnNames.DataCadStd_sfc)
                    Else
  						where = New JoinCondition(ColumnNames.DataCadStd_sfc, Parameters.DataCadStd_sfc, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFilaCorretor")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_sfc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_sfc) then
                        where = Me._clause.JoinConditions(ColumnNames.CodPes_sfc)
                    Else
  						where = New JoinCondition(ColumnNames.CodPes_sfc, Parameters.CodPes_sfc, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFilaCorretor")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Ordem_sfc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ordem_sfc) then
                        where = Me._clause.JoinConditions(ColumnNames.Ordem_sfc)
                    Else
  						where = New JoinCondition(ColumnNames.Ordem_sfc, Parameters.Ordem_sfc, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFilaCorretor")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_sfc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_sfc) then
                        where = Me._clause.JoinConditions(ColumnNames.Status_sfc)
                    Else
  						where = New JoinCondition(ColumnNames.Status_sfc, Parameters.Status_sfc, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFilaCorretor")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPptAtend_sfc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPptAtend_sfc) then
                        where = Me._clause.JoinConditions(ColumnNames.NumPptAtend_sfc)
                    Else
  						where = New JoinCondition(ColumnNames.NumPptAtend_sfc, Parameters.NumPptAtend_sfc, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFilaCorretor")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property HoraIni_sfc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.HoraIni_sfc) then
                        where = Me._clause.JoinConditions(ColumnNames.HoraIni_sfc)
                    Else
  						where = New JoinCondition(ColumnNames.HoraIni_sfc, Parameters.HoraIni_sfc, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimentoFilaCorretor")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            
            Private _clause as JoinParameter
        End Class
		#End Region		
		Dim _NumStd_sfc_J as JoinCondition = Nothing
		Dim _DataCadStd_sfc_J as JoinCondition = Nothing
		Dim _CodPes_sfc_J as JoinCondition = Nothing
		Dim _Ordem_sfc_J as JoinCondition = Nothing
		Dim _Status_sfc_J as JoinCondition = Nothing
		Dim _NumPptAtend_sfc_J as JoinCondition = Nothing
		Dim _HoraIni_sfc_J as JoinCondition = Nothing
    

        Private _joinparameter As JoinParameter
    

    End Class


    <ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        

        Default Public Overloads ReadOnly  Property Item(ByVal JoinedAlias As String) As JoinClause 
        
            get 
                if Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                
                Return Nothing
                
            End get
            
        End Property

   
    End Class
    
    ''' <summary>
    ''' Created on first use and handed to Query.SetJoins at that moment, so the query and this
    ''' property always refer to the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    
    Private _joins as JoinsProxy = Nothing


#End Region	

	''' <summary>
	''' Holds one Field slot per column. The typed properties pass these slots to GetField along
	''' with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	
	Private Class MyFields
	
        Public Property NumStd_sfc As UAUADODB.Field 
			Get
				Return _NumStd_sfc
			End Get
			Set(ByVal value As UAUADODB.Field)	
				_NumStd_sfc = value
			End Set
		End Property
		Private _NumStd_sfc As UAUADODB.Field

        Public Property DataCadStd_sfc As UAUADODB.Field 
			Get
				Return _DataCadStd_sfc
			End Get
			Set(ByVal value As UAUADODB.Field)	
				_DataCadStd_sfc = value
			End Set
		End Property
		Private _DataCadStd_sfc As UAUADODB.Field

        Public Property CodPes_sfc As UAUADODB.Field 
			Get
				Return _CodPes_sfc
			End Get
			Set(ByVal value As UAUADODB.Field)	
				_CodPes_sfc = value
			End Set
		End Property
		Private _CodPes_sfc As UAUADODB.Field

        Public Property Ordem_sfc As UAUADODB.Field 
			Get
				Return _Ordem_sfc
			End Get
			Set(ByVal value As UAUADODB.Field)	
				_Ordem_sfc = value
			End Set
		End Property
		Private _Ordem_sfc As UAUADODB.Field

        Public Property Status_sfc As UAUADODB.Field 
			Get
				Return _Status_sfc
			End Get
			Set(ByVal value As UAUADODB.Field)	
				_Status_sfc = value
			End Set
		End Property
		Private _Status_sfc As UAUADODB.Field

        Public Property NumPptAtend_sfc As UAUADODB.Field 
			Get
				Return _NumPptAtend_sfc
			End Get
			Set(ByVal value As UAUADODB.Field)	
				_NumPptAtend_sfc = value
			End Set
		End Property
		Private _NumPptAtend_sfc As UAUADODB.Field

        Public Property HoraIni_sfc As UAUADODB.Field 
			Get
				Return _HoraIni_sfc
			End Get
			Set(ByVal value As UAUADODB.Field)	
				_HoraIni_sfc = value
			End Set
		End Property
		Private _HoraIni_sfc As UAUADODB.Field

	End Class


    ''' <summary>
    ''' At present this only forwards to ValidaDadosNotNull. The bare Throw re-raises the caught
    ''' exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLocalAtendimentoFilaCorretorInfo As LocalAtendimentoFilaCorretorInfo)

        'Rotina de validação dos parâmetros
		
        Try

            ValidaDadosNotNull(objLocalAtendimentoFilaCorretorInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_sfc as Integer,  ByVal DataCadStd_sfc as DateTime,  ByVal NumStd_sfc as Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objLocalAtendimentoFilaCorretorInfo As LocalAtendimentoFilaCorretorInfo)

        ' Collects the names of invalid columns as a comma-terminated list, for example
        ' "DataCadStd_sfc,". The exception is raised only if the list is non-empty.
        Dim strColunas As String = ""

        Try
            ' DataCadStd_sfc is the only column checked. A value equal to the date CDate yields
            ' for this midnight literal counts as not filled in.
            If objLocalAtendimentoFilaCorretorInfo.DataCadStd_sfc = CDate("#12:00:00 AM#") Then
                strColunas += "DataCadStd_sfc,"
            End If

            If Not strColunas = "" Then
                Throw New ExceptionValoresInvalidos("", strColunas)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
        	
    ''' <summary>
    ''' Validates the info object and then chooses the target row. When rows are loaded,
    ''' FindByPrimaryKey positions on a matching key, and only an EOF result, meaning no match,
    ''' appends a new row; otherwise the existing row is overwritten. With no rows loaded a new row
    ''' is always appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLocalAtendimentoFilaCorretorInfo As LocalAtendimentoFilaCorretorInfo)
        Try
        ValidaDados(objLocalAtendimentoFilaCorretorInfo)

			If (Me.RowCount <> 0) Then
				' Chave existe ? 
				MyBase.FindByPrimaryKey(objLocalAtendimentoFilaCorretorInfo)
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


				' The three key columns and Ordem_sfc and Status_sfc are copied unconditionally.
				' The two nullable columns below copy the info object's null state instead of a
				' value when it is null.
				Me.NumStd_sfc = objLocalAtendimentoFilaCorretorInfo.NumStd_sfc
				Me.DataCadStd_sfc = objLocalAtendimentoFilaCorretorInfo.DataCadStd_sfc
				Me.CodPes_sfc = objLocalAtendimentoFilaCorretorInfo.CodPes_sfc
				Me.Ordem_sfc = objLocalAtendimentoFilaCorretorInfo.Ordem_sfc
				Me.Status_sfc = objLocalAtendimentoFilaCorretorInfo.Status_sfc
			If objLocalAtendimentoFilaCorretorInfo.IsColumnNull(objLocalAtendimentoFilaCorretorInfo.ColumnNames().NumPptAtend_sfc) Then
				MyBase.SetColumnNull(objLocalAtendimentoFilaCorretorInfo.ColumnNames().NumPptAtend_sfc)
			Else	
				Me.NumPptAtend_sfc = objLocalAtendimentoFilaCorretorInfo.NumPptAtend_sfc
			End If
			If objLocalAtendimentoFilaCorretorInfo.IsColumnNull(objLocalAtendimentoFilaCorretorInfo.ColumnNames().HoraIni_sfc) Then
				MyBase.SetColumnNull(objLocalAtendimentoFilaCorretorInfo.ColumnNames().HoraIni_sfc)
			Else	
				Me.HoraIni_sfc = objLocalAtendimentoFilaCorretorInfo.HoraIni_sfc
			End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation as AddNew before passing the info object to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objLocalAtendimentoFilaCorretorInfo As LocalAtendimentoFilaCorretorInfo)
        Try

            ValidaDados(objLocalAtendimentoFilaCorretorInfo)

            MyBase.Insert(objLocalAtendimentoFilaCorretorInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same validation before the base Alter. An info object whose DataCadStd_sfc fails
    ''' the check raises ExceptionValoresInvalidos before anything is sent.
    ''' </summary>
    Public Sub Alter(ByVal objLocalAtendimentoFilaCorretorInfo As LocalAtendimentoFilaCorretorInfo)
        Try

            ValidaDados(objLocalAtendimentoFilaCorretorInfo)

            MyBase.Alter(objLocalAtendimentoFilaCorretorInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the three key fields are filled on the temporary info object; the other columns keep
    ''' that object's initial state. It then goes through the info-based Delete overload.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_sfc as Integer,  ByVal DataCadStd_sfc as DateTime,  ByVal NumStd_sfc as Integer)
        try
            ValidaDELETE(CodPes_sfc, DataCadStd_sfc, NumStd_sfc)
			
            Dim params As LocalAtendimentoFilaCorretorInfo = New LocalAtendimentoFilaCorretorInfo()
			                
			params.NumStd_sfc = NumStd_sfc
			params.DataCadStd_sfc = DataCadStd_sfc
			params.CodPes_sfc = CodPes_sfc
            
            Delete(params)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base Delete runs first. After that, if rows are loaded in this entity, the matching row
    ''' is found and removed from the view, so the loaded data reflects the deletion.
    ''' </summary>
    Public Sub Delete(ByVal objLocalAtendimentoFilaCorretorInfo As LocalAtendimentoFilaCorretorInfo)
        Dim objLocalAtendimentoFilaCorretor as LocalAtendimentoFilaCorretor = New LocalAtendimentoFilaCorretor 
        Try

            ValidaDELETE(objLocalAtendimentoFilaCorretorInfo.CodPes_sfc, objLocalAtendimentoFilaCorretorInfo.DataCadStd_sfc, objLocalAtendimentoFilaCorretorInfo.NumStd_sfc)

            MyBase.Delete(objLocalAtendimentoFilaCorretorInfo)

            If (Me.RowCount <> 0) Then
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are paired around the key
                ' search and row removal. Any new code between them should keep both calls on the
                ' same path.
                Me.ArmazenarPosicaoEFiltro()
                
				Dim info as LocalAtendimentoFilaCorretorInfo = New LocalAtendimentoFilaCorretorInfo()

				info.NumStd_sfc = objLocalAtendimentoFilaCorretorInfo.NumStd_sfc
				info.DataCadStd_sfc = objLocalAtendimentoFilaCorretorInfo.DataCadStd_sfc
				info.CodPes_sfc = objLocalAtendimentoFilaCorretorInfo.CodPes_sfc
                ' The search uses a fresh info object that carries only the key fields, so
                ' FindByPrimaryKey sees nothing but the three key values.
                MyBase.FindByPrimaryKey(info)


                If (Not Me.DefaultView.EOF) Then
                    ' The current row is deleted and AcceptChanges is applied to it. Both calls
                    ' pass adAffectCurrent, so no other row is touched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                
                Me.RestaurarPosicaoFiltro()
                
			End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As LocalAtendimentoFilaCorretorInfo
        Dim objLocalAtendimentoFilaCorretorInfo as LocalAtendimentoFilaCorretorInfo = New LocalAtendimentoFilaCorretorInfo()

        ' The copy is skipped when EOF or BOF is set, that is, when there is no current
        ' row. In every other case the current row's fields are read.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objLocalAtendimentoFilaCorretorInfo.NumStd_sfc = Me.NumStd_sfc
            objLocalAtendimentoFilaCorretorInfo.DataCadStd_sfc = Me.DataCadStd_sfc
            objLocalAtendimentoFilaCorretorInfo.CodPes_sfc = Me.CodPes_sfc
            objLocalAtendimentoFilaCorretorInfo.Ordem_sfc = Me.Ordem_sfc
            objLocalAtendimentoFilaCorretorInfo.Status_sfc = Me.Status_sfc


        	' A null column is not copied, so the returned info keeps its initial value for that
        	' field rather than receiving a typed read of a null column.
        	If Not Me.IsColumnNull(ColumnNames.NumPptAtend_sfc) Then
                objLocalAtendimentoFilaCorretorInfo.NumPptAtend_sfc = Me.NumPptAtend_sfc
			End If
        	If Not Me.IsColumnNull(ColumnNames.HoraIni_sfc) Then
                objLocalAtendimentoFilaCorretorInfo.HoraIni_sfc = Me.HoraIni_sfc
			End If
		End If

        Return objLocalAtendimentoFilaCorretorInfo
    End Function
	
End Class
