' Maps the HistFechaFiscal table onto an ADO-based SqlClientEntity. The constructor fixes
' QuerySource, and the SELECT, INSERT and DELETE texts built here all take the table name from it.
' Nested WhereClause, AggregateClause and JoinClause objects put conditions on the entity's Query,
' and their per-column properties cache what they register so that repeated reads don't register
' it again. Typed column properties read and write the current row through Field objects cached in
' MyFields; the s_ variants map empty text to NULL and back. AddNew, Insert, Alter and Delete take
' a HistFechaFiscalInfo, validate it, then call the base class and keep the loaded rows in step.
#Region "Imports"
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' BO auto-gerado para tabela HistFechaFiscal da entidade Repositorio.
''' </summary>
Public MustInherit Class _HistFechaFiscal
	Inherits SqlClientEntity

	''' <summary>
	''' The table name set here feeds LoadAll, LoadByPrimaryKey, GetInsertCommand and
	''' GetDeleteCommand, and is the table each WHERE parameter is registered against. Setting it in
	''' the constructor guarantees it exists before any of those can run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "HistFechaFiscal"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew. The Overloads AddNew that takes a HistFechaFiscalInfo
	''' further down calls MyBase.AddNew directly, so it never passes through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no filter. The parameter list stays Nothing because the text has no
	''' placeholders to bind.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim objParameters As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, objParameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The key arguments arrive in alphabetical column order, the same order GetPrimaryKeyFields
	''' returns and GetDeleteCommand appends, and each is paired with its parameter definition from
	''' Parameters. CriaDeclaracaoParametros turns that list into a prefix placed before the SELECT.
	''' The text first ends with "WHERE " plus the local, which is not yet assigned. The condition
	''' from GetWherePrimaryKey is added only inside the LoadFromSql argument, so that is the one
	''' place the full statement exists. The Boolean result is whatever LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal ContabilSocietario_hff As Byte, ByVal Data_hff As DateTime, ByVal Empresa_hff As Int16, ByVal NumHist_hff As Int32, ByVal Tipo_hff As Byte) As Boolean

		Dim objParameters As New ListDictionary()
		Dim where As String = ""

		objParameters.Add(Parameters.ContabilSocietario_hff, ContabilSocietario_hff)
		objParameters.Add(Parameters.Data_hff, Data_hff)
		objParameters.Add(Parameters.Empresa_hff, Empresa_hff)
		objParameters.Add(Parameters.NumHist_hff, NumHist_hff)
		objParameters.Add(Parameters.Tipo_hff, Tipo_hff)

		Dim sql As String = CriaDeclaracaoParametros(objParameters)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & where, objParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Gives COM callers an object holding the column names. In Visual Basic, a Static local in an
	''' instance method is kept per instance, so each entity builds one HistFechaFiscalColumnNames
	''' on the first call and returns that same object on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As HistFechaFiscalColumnNames
		Static objColumnNames As HistFechaFiscalColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New HistFechaFiscalColumnNames()
		End If
		Return objColumnNames
	End Function

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's Query. Each column property below asks the tear-off
	''' for a WhereParameter only on its first read and then caches it, so reading Where.Empresa_hff
	''' twice yields one registered parameter that the caller can fill in. WhereClauseReset drops
	''' those caches and flushes the Query, so the next read registers the column afresh.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
		''' <summary>
		''' Created once per WhereClause. Unlike the cached properties of the outer class, every
		''' read of a tear-off property builds and registers another WhereParameter. Reading
		''' TearOff.Data_hff twice therefore puts two separate Data_hff conditions on the Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' Passing Me gives the tear-off its only route to the entity, through the
					' private _entity field of this clause.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Holds a back reference to its WhereClause only to reach the entity. The entity's Query
		''' collects the conditions, and its QuerySource names the table each condition is
		''' registered against.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property Empresa_hff() As WhereParameter
				Get
					' The condition starts as Equal with the column's parameter definition. It is
					' handed to the Query together with the table name from QuerySource, and that
					' same object is returned so the caller can set its value. The ten properties
					' after this one differ only in the column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_hff, Parameters.Empresa_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_hff, Parameters.Tipo_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_hff, Parameters.Data_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumHist_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHist_hff, Parameters.NumHist_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_hff, Parameters.Status_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_hff, Parameters.DataAlt_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_hff, Parameters.UsrAlt_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilSocietario_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilSocietario_hff, Parameters.ContabilSocietario_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EncerramentoAtividade_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EncerramentoAtividade_hff, Parameters.EncerramentoAtividade_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ApuracaoContabil_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ApuracaoContabil_hff, Parameters.ApuracaoContabil_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEncerramentoAtividade_hff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEncerramentoAtividade_hff, Parameters.DataEncerramentoAtividade_hff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Used only to reach the owning entity through _clause._entity.
			''' </summary>
			Private _clause as WhereClause
		End Class

        ''' <summary>
        ''' The first read registers the Empresa_hff condition through the tear-off and caches it in
        ''' _Empresa_hff_W. Later reads return that same object without touching the Query, until
        ''' WhereClauseReset clears the cache. The ten properties after this one follow the same
        ''' pattern for their own columns.
        ''' </summary>
        Public ReadOnly Property Empresa_hff() As WhereParameter 
            Get
                If _Empresa_hff_W Is Nothing Then
                    _Empresa_hff_W = TearOff.Empresa_hff
                End If
                Return _Empresa_hff_W
            End Get
        End Property

        Public ReadOnly Property Tipo_hff() As WhereParameter 
            Get
                If _Tipo_hff_W Is Nothing Then
                    _Tipo_hff_W = TearOff.Tipo_hff
                End If
                Return _Tipo_hff_W
            End Get
        End Property

        Public ReadOnly Property Data_hff() As WhereParameter 
            Get
                If _Data_hff_W Is Nothing Then
                    _Data_hff_W = TearOff.Data_hff
                End If
                Return _Data_hff_W
            End Get
        End Property

        Public ReadOnly Property NumHist_hff() As WhereParameter 
            Get
                If _NumHist_hff_W Is Nothing Then
                    _NumHist_hff_W = TearOff.NumHist_hff
                End If
                Return _NumHist_hff_W
            End Get
        End Property

        Public ReadOnly Property Status_hff() As WhereParameter 
            Get
                If _Status_hff_W Is Nothing Then
                    _Status_hff_W = TearOff.Status_hff
                End If
                Return _Status_hff_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_hff() As WhereParameter 
            Get
                If _DataAlt_hff_W Is Nothing Then
                    _DataAlt_hff_W = TearOff.DataAlt_hff
                End If
                Return _DataAlt_hff_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_hff() As WhereParameter 
            Get
                If _UsrAlt_hff_W Is Nothing Then
                    _UsrAlt_hff_W = TearOff.UsrAlt_hff
                End If
                Return _UsrAlt_hff_W
            End Get
        End Property

        Public ReadOnly Property ContabilSocietario_hff() As WhereParameter 
            Get
                If _ContabilSocietario_hff_W Is Nothing Then
                    _ContabilSocietario_hff_W = TearOff.ContabilSocietario_hff
                End If
                Return _ContabilSocietario_hff_W
            End Get
        End Property

        Public ReadOnly Property EncerramentoAtividade_hff() As WhereParameter 
            Get
                If _EncerramentoAtividade_hff_W Is Nothing Then
                    _EncerramentoAtividade_hff_W = TearOff.EncerramentoAtividade_hff
                End If
                Return _EncerramentoAtividade_hff_W
            End Get
        End Property

        Public ReadOnly Property ApuracaoContabil_hff() As WhereParameter 
            Get
                If _ApuracaoContabil_hff_W Is Nothing Then
                    _ApuracaoContabil_hff_W = TearOff.ApuracaoContabil_hff
                End If
                Return _ApuracaoContabil_hff_W
            End Get
        End Property

        Public ReadOnly Property DataEncerramentoAtividade_hff() As WhereParameter 
            Get
                If _DataEncerramentoAtividade_hff_W Is Nothing Then
                    _DataEncerramentoAtividade_hff_W = TearOff.DataEncerramentoAtividade_hff
                End If
                Return _DataEncerramentoAtividade_hff_W
            End Get
        End Property

		''' <summary>
		''' One cache slot per column, each null until its property is first read. WhereClauseReset
		''' has to clear every slot, because a stale slot would keep returning a parameter the Query
		''' no longer holds.
		''' </summary>
		Private _Empresa_hff_W As WhereParameter = Nothing
		Private _Tipo_hff_W As WhereParameter = Nothing
		Private _Data_hff_W As WhereParameter = Nothing
		Private _NumHist_hff_W As WhereParameter = Nothing
		Private _Status_hff_W As WhereParameter = Nothing
		Private _DataAlt_hff_W As WhereParameter = Nothing
		Private _UsrAlt_hff_W As WhereParameter = Nothing
		Private _ContabilSocietario_hff_W As WhereParameter = Nothing
		Private _EncerramentoAtividade_hff_W As WhereParameter = Nothing
		Private _ApuracaoContabil_hff_W As WhereParameter = Nothing
		Private _DataEncerramentoAtividade_hff_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the slots alone would leave the old conditions in the Query, and flushing alone
		''' would leave the properties returning flushed parameters, so the two steps go together. A
		''' column added to this class needs its slot cleared here as well.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_hff_W = Nothing
		_Tipo_hff_W = Nothing
		_Data_hff_W = Nothing
		_NumHist_hff_W = Nothing
		_Status_hff_W = Nothing
		_DataAlt_hff_W = Nothing
		_UsrAlt_hff_W = Nothing
		_ContabilSocietario_hff_W = Nothing
		_EncerramentoAtividade_hff_W = Nothing
		_ApuracaoContabil_hff_W = Nothing
		_DataEncerramentoAtividade_hff_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions. It is set once in the constructor and
		''' never replaced.
		''' </summary>
		Private _entity As BusinessEntity
    End Class
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause but for aggregate columns. Each cached property registers one
	''' AggregateParameter through AddAggregateParameter on its first read, and AggregateClauseReset
	''' clears the caches and flushes the Query's aggregate list. Unlike where conditions, no table
	''' name is passed when registering.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
		''' <summary>
		''' Every read of a tear-off property here registers another AggregateParameter, so the
		''' tear-off is the way to register the same column more than once. The cached properties of
		''' the outer class register each column only once.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Me is passed so the tear-off can reach _entity and its Query.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_hff() As AggregateParameter
				Get
					' Built from the column name and its parameter definition only, with no
					' operand or table. The same object that is passed to AddAggregateParameter is
					' returned to the caller.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hff, Parameters.Empresa_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_hff, Parameters.Tipo_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_hff, Parameters.Data_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumHist_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_hff, Parameters.NumHist_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_hff, Parameters.Status_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_hff, Parameters.DataAlt_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_hff, Parameters.UsrAlt_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilSocietario_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilSocietario_hff, Parameters.ContabilSocietario_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EncerramentoAtividade_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EncerramentoAtividade_hff, Parameters.EncerramentoAtividade_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ApuracaoContabil_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ApuracaoContabil_hff, Parameters.ApuracaoContabil_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEncerramentoAtividade_hff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEncerramentoAtividade_hff, Parameters.DataEncerramentoAtividade_hff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Used only to reach the owning entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class

        ''' <summary>
        ''' Cached like the WhereClause properties: the first read registers through TearOff, and
        ''' later reads return the cached parameter until AggregateClauseReset runs. The ten
        ''' properties after this one repeat the pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_hff() As AggregateParameter 
            Get
                If _Empresa_hff_W Is Nothing Then
                    _Empresa_hff_W = TearOff.Empresa_hff
                End If
                Return _Empresa_hff_W
            End Get
        End Property

        Public ReadOnly Property Tipo_hff() As AggregateParameter 
            Get
                If _Tipo_hff_W Is Nothing Then
                    _Tipo_hff_W = TearOff.Tipo_hff
                End If
                Return _Tipo_hff_W
            End Get
        End Property

        Public ReadOnly Property Data_hff() As AggregateParameter 
            Get
                If _Data_hff_W Is Nothing Then
                    _Data_hff_W = TearOff.Data_hff
                End If
                Return _Data_hff_W
            End Get
        End Property

        Public ReadOnly Property NumHist_hff() As AggregateParameter 
            Get
                If _NumHist_hff_W Is Nothing Then
                    _NumHist_hff_W = TearOff.NumHist_hff
                End If
                Return _NumHist_hff_W
            End Get
        End Property

        Public ReadOnly Property Status_hff() As AggregateParameter 
            Get
                If _Status_hff_W Is Nothing Then
                    _Status_hff_W = TearOff.Status_hff
                End If
                Return _Status_hff_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_hff() As AggregateParameter 
            Get
                If _DataAlt_hff_W Is Nothing Then
                    _DataAlt_hff_W = TearOff.DataAlt_hff
                End If
                Return _DataAlt_hff_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_hff() As AggregateParameter 
            Get
                If _UsrAlt_hff_W Is Nothing Then
                    _UsrAlt_hff_W = TearOff.UsrAlt_hff
                End If
                Return _UsrAlt_hff_W
            End Get
        End Property

        Public ReadOnly Property ContabilSocietario_hff() As AggregateParameter 
            Get
                If _ContabilSocietario_hff_W Is Nothing Then
                    _ContabilSocietario_hff_W = TearOff.ContabilSocietario_hff
                End If
                Return _ContabilSocietario_hff_W
            End Get
        End Property

        Public ReadOnly Property EncerramentoAtividade_hff() As AggregateParameter 
            Get
                If _EncerramentoAtividade_hff_W Is Nothing Then
                    _EncerramentoAtividade_hff_W = TearOff.EncerramentoAtividade_hff
                End If
                Return _EncerramentoAtividade_hff_W
            End Get
        End Property

        Public ReadOnly Property ApuracaoContabil_hff() As AggregateParameter 
            Get
                If _ApuracaoContabil_hff_W Is Nothing Then
                    _ApuracaoContabil_hff_W = TearOff.ApuracaoContabil_hff
                End If
                Return _ApuracaoContabil_hff_W
            End Get
        End Property

        Public ReadOnly Property DataEncerramentoAtividade_hff() As AggregateParameter 
            Get
                If _DataEncerramentoAtividade_hff_W Is Nothing Then
                    _DataEncerramentoAtividade_hff_W = TearOff.DataEncerramentoAtividade_hff
                End If
                Return _DataEncerramentoAtividade_hff_W
            End Get
        End Property

		''' <summary>
		''' One slot per column, null until first read, and all cleared together by
		''' AggregateClauseReset.
		''' </summary>
		Private _Empresa_hff_W As AggregateParameter = Nothing
		Private _Tipo_hff_W As AggregateParameter = Nothing
		Private _Data_hff_W As AggregateParameter = Nothing
		Private _NumHist_hff_W As AggregateParameter = Nothing
		Private _Status_hff_W As AggregateParameter = Nothing
		Private _DataAlt_hff_W As AggregateParameter = Nothing
		Private _UsrAlt_hff_W As AggregateParameter = Nothing
		Private _ContabilSocietario_hff_W As AggregateParameter = Nothing
		Private _EncerramentoAtividade_hff_W As AggregateParameter = Nothing
		Private _ApuracaoContabil_hff_W As AggregateParameter = Nothing
		Private _DataEncerramentoAtividade_hff_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every slot and flushes the Query's aggregate parameters together, for the same
		''' reason as WhereClauseReset: either step alone would leave the caches and the Query out
		''' of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_hff_W = Nothing
		_Tipo_hff_W = Nothing
		_Data_hff_W = Nothing
		_NumHist_hff_W = Nothing
		_Status_hff_W = Nothing
		_DataAlt_hff_W = Nothing
		_UsrAlt_hff_W = Nothing
		_ContabilSocietario_hff_W = Nothing
		_EncerramentoAtividade_hff_W = Nothing
		_ApuracaoContabil_hff_W = Nothing
		_DataEncerramentoAtividade_hff_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class	
 
#End Region

#Region "Fields Collection"
	''' <summary>
	''' A per-entity store for the ADO Field object of each column. The column properties pass the
	''' stored Field to GetField on every access and write the local back afterwards, so each access
	''' starts from whatever the previous one left here.
	''' </summary>
	Private class MyFields
	
        Public Property Empresa_hff As Field
        Public Property Tipo_hff As Field
        Public Property Data_hff As Field
        Public Property NumHist_hff As Field
        Public Property Status_hff As Field
        Public Property DataAlt_hff As Field
        Public Property UsrAlt_hff As Field
        Public Property ContabilSocietario_hff As Field
        Public Property EncerramentoAtividade_hff As Field
        Public Property ApuracaoContabil_hff As Field
        Public Property DataEncerramentoAtividade_hff As Field
	End Class
#End Region	

    ''' <summary>
    ''' One WhereClause per entity, created on first use. Its caches and the conditions it
    ''' registered last as long as the entity unless WhereClauseReset is called.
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
    ''' One AggregateClause per entity, created on first use and kept, with its registered
    ''' parameters, until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#Region "Function GetInsertCommand"
    ''' <summary>
    ''' Insere um novo registro na tabela [HistFechaFiscal].
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
    
        ' The column list and the placeholders are both derived from the parameters that
        ' CreateParameters appends, so the two lists always match in length and order. The
        ' positional "?" marks bind in that append order. With the eleven parameters, the text
        ' becomes INSERT INTO [HistFechaFiscal]
        ' ([Empresa_hff],[Tipo_hff],...,[DataEncerramentoAtividade_hff]) VALUES (?,?,...,?) with
        ' eleven marks.
        Dim cmd As Command = new Command()
        Dim fields As StringBuilder = new StringBuilder()
        Dim values As StringBuilder = new StringBuilder()    
    
        cmd.CommandType = CommandTypeEnum.adCmdText
        
		CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' Removing "@" turns a parameter name such as "@Empresa_hff" into the bracketed column
            ' name [Empresa_hff]. Each entry ends with a comma, which is cut off below.
            fields.Append("[").Append(p.Name.Replace("@", "")).Append("],")
            values.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma from each builder. This depends on
        ' CreateParameters appending at least one parameter, which its eleven fixed appends
        ' ensure.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))
        
        Return cmd

    End Function	
#End Region
	
#Region "Function GetUpdateCommand"
	
    ''' <summary>
    ''' Atualiza um ou mais registros na tabela [HistFechaFiscal].
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
    
        ' Appends the same eleven parameters as the insert, in CreateParameters order. The base
        ' class then builds the UPDATE text from them with GetSQLUpdate.
        Dim cmd As Command = new Command()
    
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
        Return cmd

    End Function	
    
#End Region

#Region "Function GetDeleteCommand"
	
    ''' <summary>
    ''' Apaga um ou mais registros na tabela [HistFechaFiscal].
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
    
        Dim sql As New StringBuilder()

        ' Only the five key parameters are appended, in the same alphabetical order as
        ' GetPrimaryKeyFields. CriaDeclaracaoParametros builds a prefix from them, and the DELETE
        ' with the GetWherePrimaryKey condition is appended after it. This is the same layout
        ' LoadByPrimaryKey uses for its SELECT.
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
                
		cmd.Parameters.Append(Parameters.ContabilSocietario_hff)
		cmd.Parameters.Append(Parameters.Data_hff)
		cmd.Parameters.Append(Parameters.Empresa_hff)
		cmd.Parameters.Append(Parameters.NumHist_hff)
		cmd.Parameters.Append(Parameters.Tipo_hff)

        cmd.CommandText = CriaDeclaracaoParametros(cmd)      
        
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd

    End Function
#End Region	
	
#Region "Utility Functions"
    
	''' <summary>
	''' This order fixes the INSERT column list, its placeholder binding, and the order GetSQLUpdate
	''' receives. It differs from the alphabetical key order used by LoadByPrimaryKey and
	''' GetDeleteCommand. Adding a column means adding its parameter here and also in Parameters,
	''' ColumnNames, HistFechaFiscalColumnNames, MyFields and the clause classes.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_hff)
		cmd.Parameters.Append(Parameters.Tipo_hff)
		cmd.Parameters.Append(Parameters.Data_hff)
		cmd.Parameters.Append(Parameters.NumHist_hff)
		cmd.Parameters.Append(Parameters.Status_hff)
		cmd.Parameters.Append(Parameters.DataAlt_hff)
		cmd.Parameters.Append(Parameters.UsrAlt_hff)
		cmd.Parameters.Append(Parameters.ContabilSocietario_hff)
		cmd.Parameters.Append(Parameters.EncerramentoAtividade_hff)
		cmd.Parameters.Append(Parameters.ApuracaoContabil_hff)
		cmd.Parameters.Append(Parameters.DataEncerramentoAtividade_hff)
	End Sub
#End Region
		
#Region "Primary Keys"      
	
	''' <summary>
	''' The five key columns. They appear in the same order in which LoadByPrimaryKey adds its
	''' parameters and GetDeleteCommand appends them.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "ContabilSocietario_hff", "Data_hff", "Empresa_hff", "NumHist_hff", "Tipo_hff" }
	End Function
	
#End Region	

#Region "Other Functions"
    
    ''' <summary>
    ''' Positions the cursor by zero-based index, always counting forward from the first row. An
    ''' index of 0 or less rewinds to the first row. An index equal to or above RowCount moves
    ''' RowCount - 1 times, leaving the cursor on the last row. Example: with 5 rows, Index 3
    ''' rewinds and calls MoveNext three times, landing on the fourth row. Index 9 calls MoveNext
    ''' four times.
    ''' </summary>
    Public Sub Item(Index As Integer)
		
		' With an empty recordset RowCount is 0, so any Index of 0 or more takes this branch. The
		' loop from 0 To -2 then runs no times, and the call only rewinds. A negative Index with
		' no rows takes the next branch and also just rewinds.
		If Index >= MyBase.RowCount Then
			
			Me.Rewind()
			For l As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			
			Exit Sub
		ElseIf Index <= 0 Then
			
			Me.Rewind()
			Exit Sub
			
		End If
		
		Me.Rewind()
		' The loop count always equals Index. For example, Index 1 runs l = 0 To 0 once and lands
		' on the second row.
		For l As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
		
    End Sub
#End Region	

#Region "Column Names"
	''' <summary>
	''' Compile-time constants holding the exact column names. The where and aggregate tear-offs
	''' take their names from here, while the join tear-offs, the column properties and
	''' GetPrimaryKeyFields repeat the same text as literals. A renamed column therefore has to
	''' change in all of those places.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
		Public Const Empresa_hff As String =   "Empresa_hff"
		Public Const Tipo_hff As String =   "Tipo_hff"
		Public Const Data_hff As String =   "Data_hff"
		Public Const NumHist_hff As String =   "NumHist_hff"
		Public Const Status_hff As String =   "Status_hff"
		Public Const DataAlt_hff As String =   "DataAlt_hff"
		Public Const UsrAlt_hff As String =   "UsrAlt_hff"
		Public Const ContabilSocietario_hff As String =   "ContabilSocietario_hff"
		Public Const EncerramentoAtividade_hff As String =   "EncerramentoAtividade_hff"
		Public Const ApuracaoContabil_hff As String =   "ApuracaoContabil_hff"
		Public Const DataEncerramentoAtividade_hff As String =   "DataEncerramentoAtividade_hff"

	End Class

    ''' <summary>
    ''' Exposes the same names as read-only instance properties on a COM class, because ColumnNames
    ''' is hidden from COM. ColumnNamesCOM hands out the instance.
    ''' </summary>
    <ComClass()> _
     Public Class HistFechaFiscalColumnNames
        Public ReadOnly Property Empresa_hff() As String
            Get
                Return "Empresa_hff"
            End Get
        End Property
        Public ReadOnly Property Tipo_hff() As String
            Get
                Return "Tipo_hff"
            End Get
        End Property
        Public ReadOnly Property Data_hff() As String
            Get
                Return "Data_hff"
            End Get
        End Property
        Public ReadOnly Property NumHist_hff() As String
            Get
                Return "NumHist_hff"
            End Get
        End Property
        Public ReadOnly Property Status_hff() As String
            Get
                Return "Status_hff"
            End Get
        End Property
        Public ReadOnly Property DataAlt_hff() As String
            Get
                Return "DataAlt_hff"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_hff() As String
            Get
                Return "UsrAlt_hff"
            End Get
        End Property
        Public ReadOnly Property ContabilSocietario_hff() As String
            Get
                Return "ContabilSocietario_hff"
            End Get
        End Property
        Public ReadOnly Property EncerramentoAtividade_hff() As String
            Get
                Return "EncerramentoAtividade_hff"
            End Get
        End Property
        Public ReadOnly Property ApuracaoContabil_hff() As String
            Get
                Return "ApuracaoContabil_hff"
            End Get
        End Property
        Public ReadOnly Property DataEncerramentoAtividade_hff() As String
            Get
                Return "DataEncerramentoAtividade_hff"
            End Get
        End Property
    End Class
#End Region	

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of caching, so every command
	''' and parameter list gets its parameter from a separate call. The SQL types match the column
	''' properties: SmallInt for the Int16 Empresa_hff, TinyInt for the Byte columns, Int for
	''' NumHist_hff, Bit for the two Boolean columns and DateTime for the three dates. The names
	''' carry the "@" that GetInsertCommand and AddJoinCondition strip to get the column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters
		
		Public Shared ReadOnly Property Empresa_hff As Parameter
			Get
				Return CriaADODBAParameter("@Empresa_hff", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_hff As Parameter
			Get
				Return CriaADODBAParameter("@Tipo_hff", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Data_hff As Parameter
			Get
				Return CriaADODBAParameter("@Data_hff", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumHist_hff As Parameter
			Get
				Return CriaADODBAParameter("@NumHist_hff", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_hff As Parameter
			Get
				Return CriaADODBAParameter("@Status_hff", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_hff As Parameter
			Get
				Return CriaADODBAParameter("@DataAlt_hff", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_hff As Parameter
			Get
				' UsrAlt_hff is the only parameter given a nonzero size: 8, for its VarChar type.
				Return CriaADODBAParameter("@UsrAlt_hff", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property ContabilSocietario_hff As Parameter
			Get
				Return CriaADODBAParameter("@ContabilSocietario_hff", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property EncerramentoAtividade_hff As Parameter
			Get
				Return CriaADODBAParameter("@EncerramentoAtividade_hff", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ApuracaoContabil_hff As Parameter
			Get
				Return CriaADODBAParameter("@ApuracaoContabil_hff", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataEncerramentoAtividade_hff As Parameter
			Get
				Return CriaADODBAParameter("@DataEncerramentoAtividade_hff", SqlDbType.DateTime, 0)
			End Get
		End Property
		
	End Class
#End Region	

#Region "Join Functions"
    
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy. Conditions live in that JoinParameter's
	''' JoinConditions dictionary, keyed by column text, and the _J fields only cache what was
	''' looked up through this wrapper. JoinsProxy builds a new JoinClause on every indexer read, so
	''' those caches start empty each time. The dictionary still holds the conditions, so repeated
	''' lookups find the same JoinCondition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created once per JoinClause, around the same JoinParameter the clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Forwards the column name to the JoinParameter's list of result columns from the joined
		''' table. ClearResultColumn below empties that list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
		    
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		    
		End Sub
		
		Public Sub ClearResultColumn()
		    
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		    
		End Sub
		
		''' <summary>
		''' Clears the shared dictionary and this wrapper's caches together. Clearing only the
		''' dictionary would leave the cached properties returning conditions that are no longer
		''' registered. It is Protected, so only derived classes can call it.
		''' </summary>
		Protected Sub ClearJoinConditions() 
		    
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_hff_J = Nothing
			Me._Tipo_hff_J = Nothing
			Me._Data_hff_J = Nothing
			Me._NumHist_hff_J = Nothing
			Me._Status_hff_J = Nothing
			Me._DataAlt_hff_J = Nothing
			Me._UsrAlt_hff_J = Nothing
			Me._ContabilSocietario_hff_J = Nothing
			Me._EncerramentoAtividade_hff_J = Nothing
			Me._ApuracaoContabil_hff_J = Nothing
			Me._DataEncerramentoAtividade_hff_J = Nothing
		    
		End Sub
		
		''' <summary>
		''' Cache slots for the cached join properties below, null until first read and reset by
		''' ClearJoinConditions.
		''' </summary>
		Private _Empresa_hff_J As JoinCondition = Nothing
		Private _Tipo_hff_J As JoinCondition = Nothing
		Private _Data_hff_J As JoinCondition = Nothing
		Private _NumHist_hff_J As JoinCondition = Nothing
		Private _Status_hff_J As JoinCondition = Nothing
		Private _DataAlt_hff_J As JoinCondition = Nothing
		Private _UsrAlt_hff_J As JoinCondition = Nothing
		Private _ContabilSocietario_hff_J As JoinCondition = Nothing
		Private _EncerramentoAtividade_hff_J As JoinCondition = Nothing
		Private _ApuracaoContabil_hff_J As JoinCondition = Nothing
		Private _DataEncerramentoAtividade_hff_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		
		Private _tearOff As TearOffJoinParameter
		
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property here first looks the column up
		''' in JoinConditions. It creates and adds a condition only when none exists, so two reads
		''' of the same property return one condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
				
			Public ReadOnly Property Empresa_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					' The dictionary key is the bare column name. AddJoinCondition called with no
					' FromJoinClause and the Empresa_hff parameter therefore resolves to this same
					' entry. A new condition uses Equal and is tagged with the table name
					' HistFechaFiscal. The ten properties after this one repeat this for their own
					' columns.
					If Me._clause.JoinConditions.ContainsKey("Empresa_hff") Then
						where = Me._clause.JoinConditions("Empresa_hff")
					Else
						where = New JoinCondition("Empresa_hff", Parameters.Empresa_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tipo_hff") Then
						where = Me._clause.JoinConditions("Tipo_hff")
					Else
						where = New JoinCondition("Tipo_hff", Parameters.Tipo_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Data_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Data_hff") Then
						where = Me._clause.JoinConditions("Data_hff")
					Else
						where = New JoinCondition("Data_hff", Parameters.Data_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumHist_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumHist_hff") Then
						where = Me._clause.JoinConditions("NumHist_hff")
					Else
						where = New JoinCondition("NumHist_hff", Parameters.NumHist_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Status_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Status_hff") Then
						where = Me._clause.JoinConditions("Status_hff")
					Else
						where = New JoinCondition("Status_hff", Parameters.Status_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataAlt_hff") Then
						where = Me._clause.JoinConditions("DataAlt_hff")
					Else
						where = New JoinCondition("DataAlt_hff", Parameters.DataAlt_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_hff") Then
						where = Me._clause.JoinConditions("UsrAlt_hff")
					Else
						where = New JoinCondition("UsrAlt_hff", Parameters.UsrAlt_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilSocietario_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ContabilSocietario_hff") Then
						where = Me._clause.JoinConditions("ContabilSocietario_hff")
					Else
						where = New JoinCondition("ContabilSocietario_hff", Parameters.ContabilSocietario_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property EncerramentoAtividade_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EncerramentoAtividade_hff") Then
						where = Me._clause.JoinConditions("EncerramentoAtividade_hff")
					Else
						where = New JoinCondition("EncerramentoAtividade_hff", Parameters.EncerramentoAtividade_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ApuracaoContabil_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ApuracaoContabil_hff") Then
						where = Me._clause.JoinConditions("ApuracaoContabil_hff")
					Else
						where = New JoinCondition("ApuracaoContabil_hff", Parameters.ApuracaoContabil_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataEncerramentoAtividade_hff() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataEncerramentoAtividade_hff") Then
						where = Me._clause.JoinConditions("DataEncerramentoAtividade_hff")
					Else
						where = New JoinCondition("DataEncerramentoAtividade_hff", Parameters.DataEncerramentoAtividade_hff, "", WhereParameter.Operand.Equal, false, Nothing, "HistFechaFiscal")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
		
			''' <summary>
			''' Holds the JoinParameter itself, not a clause object. The tear-off reads and adds
			''' conditions on it directly.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Builds the dictionary key from the column parameter's name without "@". With no
		''' FromJoinClause the key is the bare name, so Parameters.NumHist_hff gives "NumHist_hff".
		''' With a FromJoinClause whose JoinedAlias is H, the key is "[H].[NumHist_hff]". An
		''' existing entry is returned unchanged, so Operand only takes effect when the condition is
		''' first created. New conditions here get Nothing as their table, whereas the tear-off ones
		''' name HistFechaFiscal.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

			Dim _addjoincondition as JoinCondition
			Dim columnJoinCondition as String
			If(FromJoinClause Is Nothing)
				columnJoinCondition = ColumnParameter.Name.Replace("@","")
			Else
				columnJoinCondition = "[" &  FromJoinClause._joinparameter.JoinedAlias & "].[" &  ColumnParameter.Name.Replace("@","") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(columnJoinCondition) Then
				_addjoincondition = _joinparameter.JoinConditions(columnJoinCondition)
			Else
				_addjoincondition = New JoinCondition(columnJoinCondition, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(_addjoincondition)
			End If
			
			return _addjoincondition
			
		End Function

		''' <summary>
		''' The first read fetches or creates the condition through TearOff, and later reads return
		''' the cached one until ClearJoinConditions. The ten properties after this one repeat the
		''' pattern for their own columns.
		''' </summary>
		Public ReadOnly Property Empresa_hff() As JoinCondition
			Get
				If _Empresa_hff_J Is Nothing Then
					_Empresa_hff_J = TearOff.Empresa_hff
				End If
				Return _Empresa_hff_J
			End Get
		End Property

		Public ReadOnly Property Tipo_hff() As JoinCondition
			Get
				If _Tipo_hff_J Is Nothing Then
					_Tipo_hff_J = TearOff.Tipo_hff
				End If
				Return _Tipo_hff_J
			End Get
		End Property

		Public ReadOnly Property Data_hff() As JoinCondition
			Get
				If _Data_hff_J Is Nothing Then
					_Data_hff_J = TearOff.Data_hff
				End If
				Return _Data_hff_J
			End Get
		End Property

		Public ReadOnly Property NumHist_hff() As JoinCondition
			Get
				If _NumHist_hff_J Is Nothing Then
					_NumHist_hff_J = TearOff.NumHist_hff
				End If
				Return _NumHist_hff_J
			End Get
		End Property

		Public ReadOnly Property Status_hff() As JoinCondition
			Get
				If _Status_hff_J Is Nothing Then
					_Status_hff_J = TearOff.Status_hff
				End If
				Return _Status_hff_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_hff() As JoinCondition
			Get
				If _DataAlt_hff_J Is Nothing Then
					_DataAlt_hff_J = TearOff.DataAlt_hff
				End If
				Return _DataAlt_hff_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_hff() As JoinCondition
			Get
				If _UsrAlt_hff_J Is Nothing Then
					_UsrAlt_hff_J = TearOff.UsrAlt_hff
				End If
				Return _UsrAlt_hff_J
			End Get
		End Property

		Public ReadOnly Property ContabilSocietario_hff() As JoinCondition
			Get
				If _ContabilSocietario_hff_J Is Nothing Then
					_ContabilSocietario_hff_J = TearOff.ContabilSocietario_hff
				End If
				Return _ContabilSocietario_hff_J
			End Get
		End Property

		Public ReadOnly Property EncerramentoAtividade_hff() As JoinCondition
			Get
				If _EncerramentoAtividade_hff_J Is Nothing Then
					_EncerramentoAtividade_hff_J = TearOff.EncerramentoAtividade_hff
				End If
				Return _EncerramentoAtividade_hff_J
			End Get
		End Property

		Public ReadOnly Property ApuracaoContabil_hff() As JoinCondition
			Get
				If _ApuracaoContabil_hff_J Is Nothing Then
					_ApuracaoContabil_hff_J = TearOff.ApuracaoContabil_hff
				End If
				Return _ApuracaoContabil_hff_J
			End Get
		End Property

		Public ReadOnly Property DataEncerramentoAtividade_hff() As JoinCondition
			Get
				If _DataEncerramentoAtividade_hff_J Is Nothing Then
					_DataEncerramentoAtividade_hff_J = TearOff.DataEncerramentoAtividade_hff
				End If
				Return _DataEncerramentoAtividade_hff_J
			End Get
		End Property
		
	End Class  
#End Region	
 
#Region "Joins Proxy"
	''' <summary>
	''' Adds an alias indexer on top of ListJoinsParameter so that joins can be reached as
	''' JoinClause objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
            Inherits ListJoinsParameter
			
		Public ReadOnly Default Property Items(ByVal JoinedAlias as String) As JoinClause
			Get
				' Every read wraps the stored JoinParameter in a new JoinClause. An unknown alias
				' returns Nothing, so callers must check the result before using it.
				If MyBase.Contains(JoinedAlias)
					return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				
				return Nothing
			End Get
		End Property
	End Class  
#End Region

	''' <summary>
	''' Created on first access and passed to Query.SetJoins only then. Later reads return the same
	''' proxy, so joins added through it stay attached to the Query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' One MyFields per entity. The column properties read and write its slots on every access.
	''' </summary>
	Private Fields As new MyFields()
	
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins as JoinsProxy = Nothing
    
	''' <summary>
	''' Runs ValidaDadosNotNull. The catch rethrows with a bare Throw, which keeps the original
	''' exception and its stack trace for the callers AddNew, Insert and Alter.
	''' </summary>
	Private Sub ValidaDados( ByVal objHistFechaFiscalInfo As HistFechaFiscalInfo )
		Try 
			
			ValidaDadosNotNull( objHistFechaFiscalInfo )
			
		Catch ex As Exception 
			Throw
		End Try 	

	End Sub

	Private Sub ValidaDELETE( _ContabilSocietario_hff as Byte, _Data_hff as DateTime, _Empresa_hff as Int16, _NumHist_hff as Int32, _Tipo_hff as Byte )

	End Sub

	''' <summary>
	''' Gathers the names of failing columns into one comma-terminated string and throws once, so
	''' the caller sees every failure together. For example, failing both Data_hff and UsrAlt_hff
	''' produces "Data_hff,UsrAlt_hff,". The key and numeric columns are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull( ByVal objHistFechaFiscalInfo As HistFechaFiscalInfo)

		Dim bisValoresInvalidos As String = ""

		Try 

			If objHistFechaFiscalInfo.Data_hff = "#12:00:00 AM#" Then bisValoresInvalidos += "Data_hff,"
			If objHistFechaFiscalInfo.DataAlt_hff = "#12:00:00 AM#" Then bisValoresInvalidos += "DataAlt_hff,"
	
			' Only a Nothing UsrAlt_hff is flagged here. Any string value passes this check,
			' including one longer than the 8 that its parameter declares.
			If objHistFechaFiscalInfo.UsrAlt_hff Is Nothing Then bisValoresInvalidos += "UsrAlt_hff,"
		
			' One exception carries all the collected names, and nothing is thrown when no name
			' was collected.
			If bisValoresInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos( "", bisValoresInvalidos )
			End If

		Catch ex As Exception 
			Throw
		End Try 	

	End Sub

	''' <summary>
	''' Acts as insert-or-update on the loaded rows. When rows are present, FindByPrimaryKey
	''' positions on the Info's key, and a new row is added only if the view ends at EOF; otherwise
	''' the found row is overwritten. With no rows, a new row is always added. Validation runs
	''' first, so invalid input leaves the recordset untouched.
	''' </summary>
	Public Overloads Sub AddNew( ByVal objHistFechaFiscalInfo As HistFechaFiscalInfo )
	
		Try 
		
			ValidaDados( objHistFechaFiscalInfo )
			
			' ---------------------------------------------------------------
			'  Verifica se o Registro existe. Caso não exista é inserido um
			'  novo Registro, caso exista é alterado o Registro
			' ---------------------------------------------------------------
			If Me.RowCount <> 0 Then
				
				Me.FindByPrimaryKey( objHistFechaFiscalInfo )
				
				If Me.DefaultView.EOF Then
					MyBase.AddNew()					
				End If
				
			Else
	
				MyBase.AddNew()
	
			End If

			' All columns, the key included, are copied into whichever row is now current, so an
			' overwritten row keeps the same key.
			Me.Empresa_hff = objHistFechaFiscalInfo.Empresa_hff
			Me.Tipo_hff = objHistFechaFiscalInfo.Tipo_hff
			Me.Data_hff = objHistFechaFiscalInfo.Data_hff
			Me.NumHist_hff = objHistFechaFiscalInfo.NumHist_hff
			Me.Status_hff = objHistFechaFiscalInfo.Status_hff
			Me.DataAlt_hff = objHistFechaFiscalInfo.DataAlt_hff
			Me.UsrAlt_hff = objHistFechaFiscalInfo.UsrAlt_hff
			Me.ContabilSocietario_hff = objHistFechaFiscalInfo.ContabilSocietario_hff
			Me.EncerramentoAtividade_hff = objHistFechaFiscalInfo.EncerramentoAtividade_hff
			Me.ApuracaoContabil_hff = objHistFechaFiscalInfo.ApuracaoContabil_hff

			' DataEncerramentoAtividade_hff is the only column copied with a null check: a null in
			' the Info becomes a null column through SetColumnNull instead of a date value. The
			' other ten columns are copied as plain values.
			If objHistFechaFiscalInfo.IsColumnNull( objHistFechaFiscalInfo.ColumnNames().DataEncerramentoAtividade_hff ) Then
				Me.SetColumnNull( objHistFechaFiscalInfo.ColumnNames().DataEncerramentoAtividade_hff )
			Else
				Me.DataEncerramentoAtividade_hff = objHistFechaFiscalInfo.DataEncerramentoAtividade_hff
			End If			
		            
		Catch ex As Exception 
			Throw
		End Try

	End Sub
	
	''' <summary>
	''' Validation runs first, so an Info that fails ValidaDadosNotNull throws
	''' ExceptionValoresInvalidos before MyBase.Insert is reached.
	''' </summary>
	Public Overloads Sub Insert( ByVal objHistFechaFiscalInfo As HistFechaFiscalInfo ) 	

		Try 

			ValidaDados( objHistFechaFiscalInfo )

			MyBase.Insert( objHistFechaFiscalInfo )

		Catch ex As Exception 
			Throw
		End Try 	
	End Sub	

	''' <summary>
	''' Same path as Insert but ending in MyBase.Alter. Both run the same ValidaDados checks, so a
	''' change to validation affects both.
	''' </summary>
	Public Overloads Sub Alter( ByVal objHistFechaFiscalInfo As HistFechaFiscalInfo ) 	

		Try 

			ValidaDados( objHistFechaFiscalInfo )

			MyBase.Alter( objHistFechaFiscalInfo )

		Catch ex As Exception 
			Throw
		End Try 	
	End Sub	

	''' <summary>
	''' Packs the five key values into a fresh Info, leaving its other fields at their defaults, and
	''' hands it to the Info overload. Both Delete overloads therefore share one path.
	''' </summary>
	Public Overloads Sub Delete( ByVal ContabilSocietario_hff As Byte , ByVal Data_hff As DateTime , ByVal Empresa_hff As Int16 , ByVal NumHist_hff As Int32 , ByVal Tipo_hff As Byte  )

		Try
			
			ValidaDELETE( ContabilSocietario_hff , Data_hff , Empresa_hff , NumHist_hff , Tipo_hff  )

			' instanciando objeto que contem os dados
			Dim objHistFechaFiscalInfo AS New HistFechaFiscalInfo()

			objHistFechaFiscalInfo.ContabilSocietario_hff = ContabilSocietario_hff
			objHistFechaFiscalInfo.Data_hff = Data_hff
			objHistFechaFiscalInfo.Empresa_hff = Empresa_hff
			objHistFechaFiscalInfo.NumHist_hff = NumHist_hff
			objHistFechaFiscalInfo.Tipo_hff = Tipo_hff

			Delete( objHistFechaFiscalInfo )
				
		Catch ex As Exception 
			Throw
		End Try 	

	End Sub	

	''' <summary>
	''' MyBase.Delete runs first. Afterwards, only if rows are loaded, the matching row is also
	''' removed from the local recordset. The search and removal run between ArmazenarPosicaoEFiltro
	''' and RestaurarPosicaoFiltro, because FindByPrimaryKey moves the cursor.
	''' </summary>
	Public Overloads Sub Delete( ByVal objHistFechaFiscalInfo As HistFechaFiscalInfo ) 	

		Dim objHistFechaFiscal As New HistFechaFiscal()	

		Try 

			ValidaDELETE( objHistFechaFiscalInfo.ContabilSocietario_hff , objHistFechaFiscalInfo.Data_hff , objHistFechaFiscalInfo.Empresa_hff , objHistFechaFiscalInfo.NumHist_hff , objHistFechaFiscalInfo.Tipo_hff ) 	

			MyBase.Delete( objHistFechaFiscalInfo )
			
			If Me.RowCount <> 0 Then

				Me.ArmazenarPosicaoEFiltro()

				' Only the five key fields are copied into a separate Info, which is then used for
				' the search.
				Dim objHistFechaFiscalInfow As HistFechaFiscalInfo = New HistFechaFiscalInfo()

				objHistFechaFiscalInfow.ContabilSocietario_hff = objHistFechaFiscalInfo.ContabilSocietario_hff
				objHistFechaFiscalInfow.Data_hff = objHistFechaFiscalInfo.Data_hff
				objHistFechaFiscalInfow.Empresa_hff = objHistFechaFiscalInfo.Empresa_hff
				objHistFechaFiscalInfow.NumHist_hff = objHistFechaFiscalInfo.NumHist_hff
				objHistFechaFiscalInfow.Tipo_hff = objHistFechaFiscalInfo.Tipo_hff

				Me.FindByPrimaryKey( objHistFechaFiscalInfow )

				' EOF after the search means the key is not among the loaded rows, and then
				' nothing is removed locally. Otherwise only the current row is deleted from the
				' view and then accepted, both with adAffectCurrent.
				If Not Me.DefaultView.EOF Then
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
    ''' Returns a default Info when the view has no current row (BOF or EOF). Otherwise the current
    ''' row is copied. A null DataEncerramentoAtividade_hff leaves that Info field at its default
    ''' instead of reading the column.
    ''' </summary>
    Public Function GetInfoData() As HistFechaFiscalInfo

        Dim objHistFechaFiscalInfo As New HistFechaFiscalInfo()

		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF  Then
			
			objHistFechaFiscalInfo.Empresa_hff = Me.Empresa_hff 
			objHistFechaFiscalInfo.Tipo_hff = Me.Tipo_hff 
			objHistFechaFiscalInfo.Data_hff = Me.Data_hff 
			objHistFechaFiscalInfo.NumHist_hff = Me.NumHist_hff 
			objHistFechaFiscalInfo.Status_hff = Me.Status_hff 
			objHistFechaFiscalInfo.DataAlt_hff = Me.DataAlt_hff 
			objHistFechaFiscalInfo.UsrAlt_hff = Me.UsrAlt_hff 
			objHistFechaFiscalInfo.ContabilSocietario_hff = Me.ContabilSocietario_hff 
			objHistFechaFiscalInfo.EncerramentoAtividade_hff = Me.EncerramentoAtividade_hff 
			objHistFechaFiscalInfo.ApuracaoContabil_hff = Me.ApuracaoContabil_hff 

			' The check uses the literal column name rather than ColumnNames, so a rename has to
			' update this text too.
			If Not Me.IsColumnNull( "DataEncerramentoAtividade_hff" ) Then
				objHistFechaFiscalInfo.DataEncerramentoAtividade_hff = Me.DataEncerramentoAtividade_hff
			End If

		End If

		Return objHistFechaFiscalInfo

    End Function
    
    #Region "Campos"
		
	''' <summary>
	''' Every typed column property follows this pattern. The Field stored in Fields is passed to
	''' GetField along with the column name, and the local is written back to Fields afterwards, so
	''' any Field that GetField leaves in the local is kept for the next access. The value is then
	''' read or written with the typed helper for the column: GetShort and SetShort here for Int16,
	''' GetByte for Byte, GetDateTime for dates, and so on.
	''' </summary>
	Public Overridable Property Empresa_hff As Int16
		Get 
			Dim objInternalFieldName as Field = Fields.Empresa_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"Empresa_hff")
			Fields.Empresa_hff = objInternalFieldName
			Return Me.GetShort(objInternalField)
		End Get
		Set (value As Int16)
			Dim objInternalFieldName as Field = Fields.Empresa_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"Empresa_hff")
			Fields.Empresa_hff = objInternalFieldName
			Me.SetShort(objInternalField, value)
		End Set
	End Property
	
	Public Overridable Property Tipo_hff As Byte
		Get 
			Dim objInternalFieldName as Field = Fields.Tipo_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"Tipo_hff")
			Fields.Tipo_hff = objInternalFieldName
			Return Me.GetByte(objInternalField)
		End Get
		Set (value As Byte)
			Dim objInternalFieldName as Field = Fields.Tipo_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"Tipo_hff")
			Fields.Tipo_hff = objInternalFieldName
			Me.SetByte(objInternalField, value)
		End Set
	End Property
	
	''' <summary>
	''' Data_hff is one of the five key columns. Writing it changes the key that FindByPrimaryKey
	''' and the Delete overloads match against for the current row.
	''' </summary>
	Public Overridable Property Data_hff As DateTime
		Get 
			Dim objInternalFieldName as Field = Fields.Data_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"Data_hff")
			Fields.Data_hff = objInternalFieldName
			Return Me.GetDateTime(objInternalField)
		End Get
		Set (value As DateTime)
			Dim objInternalFieldName as Field = Fields.Data_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"Data_hff")
			Fields.Data_hff = objInternalFieldName
			Me.SetDateTime(objInternalField, value)
		End Set
	End Property
	
	Public Overridable Property NumHist_hff As Int32
		Get 
			Dim objInternalFieldName as Field = Fields.NumHist_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"NumHist_hff")
			Fields.NumHist_hff = objInternalFieldName
			Return Me.GetInteger(objInternalField)
		End Get
		Set (value As Int32)
			Dim objInternalFieldName as Field = Fields.NumHist_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"NumHist_hff")
			Fields.NumHist_hff = objInternalFieldName
			Me.SetInteger(objInternalField, value)
		End Set
	End Property
	
	Public Overridable Property Status_hff As Byte
		Get 
			Dim objInternalFieldName as Field = Fields.Status_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"Status_hff")
			Fields.Status_hff = objInternalFieldName
			Return Me.GetByte(objInternalField)
		End Get
		Set (value As Byte)
			Dim objInternalFieldName as Field = Fields.Status_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"Status_hff")
			Fields.Status_hff = objInternalFieldName
			Me.SetByte(objInternalField, value)
		End Set
	End Property
	
	Public Overridable Property DataAlt_hff As DateTime
		Get 
			Dim objInternalFieldName as Field = Fields.DataAlt_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"DataAlt_hff")
			Fields.DataAlt_hff = objInternalFieldName
			Return Me.GetDateTime(objInternalField)
		End Get
		Set (value As DateTime)
			Dim objInternalFieldName as Field = Fields.DataAlt_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"DataAlt_hff")
			Fields.DataAlt_hff = objInternalFieldName
			Me.SetDateTime(objInternalField, value)
		End Set
	End Property
	
	''' <summary>
	''' The value is written through SetString, while the matching parameter declares VarChar of
	''' size 8.
	''' </summary>
	Public Overridable Property UsrAlt_hff As String
		Get 
			Dim objInternalFieldName as Field = Fields.UsrAlt_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"UsrAlt_hff")
			Fields.UsrAlt_hff = objInternalFieldName
			Return Me.GetString(objInternalField)
		End Get
		Set (value As String)
			Dim objInternalFieldName as Field = Fields.UsrAlt_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"UsrAlt_hff")
			Fields.UsrAlt_hff = objInternalFieldName
			Me.SetString(objInternalField, value)
		End Set
	End Property
	
	Public Overridable Property ContabilSocietario_hff As Byte
		Get 
			Dim objInternalFieldName as Field = Fields.ContabilSocietario_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"ContabilSocietario_hff")
			Fields.ContabilSocietario_hff = objInternalFieldName
			Return Me.GetByte(objInternalField)
		End Get
		Set (value As Byte)
			Dim objInternalFieldName as Field = Fields.ContabilSocietario_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"ContabilSocietario_hff")
			Fields.ContabilSocietario_hff = objInternalFieldName
			Me.SetByte(objInternalField, value)
		End Set
	End Property
	
	Public Overridable Property EncerramentoAtividade_hff As Boolean
		Get 
			Dim objInternalFieldName as Field = Fields.EncerramentoAtividade_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"EncerramentoAtividade_hff")
			Fields.EncerramentoAtividade_hff = objInternalFieldName
			Return Me.GetBoolean(objInternalField)
		End Get
		Set (value As Boolean)
			Dim objInternalFieldName as Field = Fields.EncerramentoAtividade_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"EncerramentoAtividade_hff")
			Fields.EncerramentoAtividade_hff = objInternalFieldName
			Me.SetBoolean(objInternalField, value)
		End Set
	End Property
	
	Public Overridable Property ApuracaoContabil_hff As Boolean
		Get 
			Dim objInternalFieldName as Field = Fields.ApuracaoContabil_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"ApuracaoContabil_hff")
			Fields.ApuracaoContabil_hff = objInternalFieldName
			Return Me.GetBoolean(objInternalField)
		End Get
		Set (value As Boolean)
			Dim objInternalFieldName as Field = Fields.ApuracaoContabil_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"ApuracaoContabil_hff")
			Fields.ApuracaoContabil_hff = objInternalFieldName
			Me.SetBoolean(objInternalField, value)
		End Set
	End Property
	
	''' <summary>
	''' This is the column that AddNew, GetInfoData and s_DataEncerramentoAtividade_hff each guard
	''' with a null check before copying or reading it.
	''' </summary>
	Public Overridable Property DataEncerramentoAtividade_hff As DateTime
		Get 
			Dim objInternalFieldName as Field = Fields.DataEncerramentoAtividade_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"DataEncerramentoAtividade_hff")
			Fields.DataEncerramentoAtividade_hff = objInternalFieldName
			Return Me.GetDateTime(objInternalField)
		End Get
		Set (value As DateTime)
			Dim objInternalFieldName as Field = Fields.DataEncerramentoAtividade_hff
			Dim objInternalField As Field = Me.GetField(objInternalFieldName,"DataEncerramentoAtividade_hff")
			Fields.DataEncerramentoAtividade_hff = objInternalFieldName
			Me.SetDateTime(objInternalField, value)
		End Set
	End Property
	
    #Region "Campos String"

    ''' <summary>
    ''' Empty text and NULL map onto each other. A null column reads as String.Empty, and assigning
    ''' String.Empty sets the column to null, so reading and then writing back an unset value keeps
    ''' it null. Any other text goes through SetShortAsString and is stored by the typed Empresa_hff
    ''' setter. The other s_ properties repeat this with their own converters.
    ''' </summary>
    Public Overridable Property s_Empresa_hff() As String
        Get
            If Me.IsColumnNull("Empresa_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.Empresa_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "Empresa_hff")
			Fields.Empresa_hff = objInternalFieldName

            Return Me.GetShortAsString(objInternalField)
        End Get
        Set(Value As String)
            ' In Visual Basic, "=" treats a Nothing string as equal to String.Empty, so assigning
            ' Nothing also sets the column to null.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_hff")
            Else
                Me.Empresa_hff = Me.SetShortAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Tipo_hff() As String
        Get
            If Me.IsColumnNull("Tipo_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.Tipo_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "Tipo_hff")
			Fields.Tipo_hff = objInternalFieldName

            Return Me.GetByteAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Tipo_hff")
            Else
                Me.Tipo_hff = Me.SetByteAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Data_hff() As String
        Get
            If Me.IsColumnNull("Data_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.Data_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "Data_hff")
			Fields.Data_hff = objInternalFieldName

            Return Me.GetDateTimeAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Data_hff")
            Else
                ' Data_hff is a key column, so a non-empty value set here changes the current
                ' row's key through the typed setter.
                Me.Data_hff = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_NumHist_hff() As String
        Get
            If Me.IsColumnNull("NumHist_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.NumHist_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "NumHist_hff")
			Fields.NumHist_hff = objInternalFieldName

            Return Me.GetIntegerAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumHist_hff")
            Else
                Me.NumHist_hff = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Status_hff() As String
        Get
            If Me.IsColumnNull("Status_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.Status_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "Status_hff")
			Fields.Status_hff = objInternalFieldName

            Return Me.GetByteAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Status_hff")
            Else
                Me.Status_hff = Me.SetByteAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_DataAlt_hff() As String
        Get
            If Me.IsColumnNull("DataAlt_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.DataAlt_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "DataAlt_hff")
			Fields.DataAlt_hff = objInternalFieldName

            Return Me.GetDateTimeAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataAlt_hff")
            Else
                Me.DataAlt_hff = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_UsrAlt_hff() As String
        Get
            If Me.IsColumnNull("UsrAlt_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.UsrAlt_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "UsrAlt_hff")
			Fields.UsrAlt_hff = objInternalFieldName

            ' Even the string column goes through GetStringAsString and SetStringAsString. Because
            ' empty text is diverted to SetColumnNull, this property can never store an empty
            ' string, only null.
            Return Me.GetStringAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrAlt_hff")
            Else
                Me.UsrAlt_hff = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_ContabilSocietario_hff() As String
        Get
            If Me.IsColumnNull("ContabilSocietario_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.ContabilSocietario_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "ContabilSocietario_hff")
			Fields.ContabilSocietario_hff = objInternalFieldName

            Return Me.GetByteAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ContabilSocietario_hff")
            Else
                Me.ContabilSocietario_hff = Me.SetByteAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_EncerramentoAtividade_hff() As String
        Get
            If Me.IsColumnNull("EncerramentoAtividade_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.EncerramentoAtividade_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "EncerramentoAtividade_hff")
			Fields.EncerramentoAtividade_hff = objInternalFieldName

            Return Me.GetBooleanAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EncerramentoAtividade_hff")
            Else
                Me.EncerramentoAtividade_hff = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_ApuracaoContabil_hff() As String
        Get
            If Me.IsColumnNull("ApuracaoContabil_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.ApuracaoContabil_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "ApuracaoContabil_hff")
			Fields.ApuracaoContabil_hff = objInternalFieldName

            Return Me.GetBooleanAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ApuracaoContabil_hff")
            Else
                Me.ApuracaoContabil_hff = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' For the date column that AddNew and GetInfoData treat as nullable, this getter returns
    ''' String.Empty on null before it asks for the Field.
    ''' </summary>
    Public Overridable Property s_DataEncerramentoAtividade_hff() As String
        Get
            If Me.IsColumnNull("DataEncerramentoAtividade_hff") Then
                Return String.Empty
            End If
			
			Dim objInternalFieldName as Field = Fields.DataEncerramentoAtividade_hff
            Dim objInternalField As Field = Me.GetField(objInternalFieldName, "DataEncerramentoAtividade_hff")
			Fields.DataEncerramentoAtividade_hff = objInternalFieldName

            Return Me.GetDateTimeAsString(objInternalField)
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataEncerramentoAtividade_hff")
            Else
                Me.DataEncerramentoAtividade_hff = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
	
    #End Region
	
    #End Region
	
End Class
