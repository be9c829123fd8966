' Maps the EventoREINFProcessoPagamento table onto a row-set entity built on SqlClientEntity.
' Typed and string properties read and write the current row, and the generated insert, update and
' delete commands use parameters from the Parameters class. The load methods build their SQL from
' QuerySource. The Where, Aggregate and Joins members add conditions to the base Query object
' before a query runs. The eight-column primary key appears in the same alphabetical order in
' LoadByPrimaryKey, GetDeleteCommand and GetPrimaryKeyFields, while CreateParameters lists all ten
' columns in table order; AddNew and Delete also bring the rows already loaded into line with the
' change.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so only derived types are ever instantiated. All SQL built here targets
''' Me.QuerySource, which the constructor sets, so every command depends on that value being the
''' table name.
''' </summary>
Public MustInherit Class _EventoREINFProcessoPagamento
	Inherits SqlClientEntity

	''' <summary>
	''' One UAUADODB.Field slot per column, all starting as Nothing. Nothing in this class assigns
	''' them directly; every typed property only hands them, with the column name, to
	''' MyBase.GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource feeds LoadAll, LoadByPrimaryKey, the insert and delete commands and the
		' where-parameter registration, so changing it here retargets all of them at once.
		Me.QuerySource = "EventoREINFProcessoPagamento"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no parameters. AddNew and Delete only look up keys in the loaded rows
	''' when RowCount is not 0, so what this loads decides whether they do.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing 
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row matching the eight-column primary key. The arguments go into the dictionary in
	''' the same alphabetical order as GetPrimaryKeyFields. The text that
	''' UAUADODBUtil.CriaDeclaracaoParametros returns for that dictionary goes in front of the
	''' SELECT, and MyBase.GetWherePrimaryKey supplies the condition.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(BancoProcPag_evtrp As Int16, CapPag_evtrp As [String], EmpresaPag_evtrp As Int16, NumChqPag_evtrp As [String], NumEvento_evtrp As Int64, NumParcPag_evtrp As Int16, NumProcPag_evtrp As Int32, ObraProcPag_evtrp As [String]) As Boolean
		Dim parms As ListDictionary = New ListDictionary()
		Dim where As String = ""

		' Each key is stored under the UAUADODB.Parameter built by the Parameters class and paired
		' with the caller's value. ListDictionary keeps insertion order, so this sequence is the
		' order in which the declaration text receives the parameters.
		parms.Add(_EventoREINFProcessoPagamento.Parameters.BancoProcPag_evtrp, BancoProcPag_evtrp)		
		parms.Add(_EventoREINFProcessoPagamento.Parameters.CapPag_evtrp, CapPag_evtrp)		
		parms.Add(_EventoREINFProcessoPagamento.Parameters.EmpresaPag_evtrp, EmpresaPag_evtrp)		
		parms.Add(_EventoREINFProcessoPagamento.Parameters.NumChqPag_evtrp, NumChqPag_evtrp)		
		parms.Add(_EventoREINFProcessoPagamento.Parameters.NumEvento_evtrp, NumEvento_evtrp)		
		parms.Add(_EventoREINFProcessoPagamento.Parameters.NumParcPag_evtrp, NumParcPag_evtrp)		
		parms.Add(_EventoREINFProcessoPagamento.Parameters.NumProcPag_evtrp, NumProcPag_evtrp)		
		parms.Add(_EventoREINFProcessoPagamento.Parameters.ObraProcPag_evtrp, ObraProcPag_evtrp)		
		Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)          
		' At this point where is still empty, so this appends only "WHERE ", and the key condition
		' follows two steps later. With the default table, the text so far ends in "SELECT * FROM
		' [EventoREINFProcessoPagamento] WHERE ".
		sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

		where = MyBase.GetWherePrimaryKey()

		' Appending here completes the statement: declaration text, then the SELECT, then the base
		' class's primary-key condition.
		sql += where
		Return MyBase.LoadFromSql(sql, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "ColumnNames COM"

	''' <summary>
	''' Cached wrapper returned by ColumnNamesCOM; it is created on the first request and reused for
	''' the life of the entity.
	''' </summary>
	Private sb As EventoREINFProcessoPagamentoColumnNames

	''' <summary>
	''' Returns the same EventoREINFProcessoPagamentoColumnNames instance on every call after the
	''' first.
	''' </summary>
	Public Function ColumnNamesCOM() As EventoREINFProcessoPagamentoColumnNames
		If Me.sb Is Nothing Then sb = New EventoREINFProcessoPagamentoColumnNames()
		Return sb
	End Function


	''' <summary>
	''' ColumnNames is marked ComVisible(False), so this ComClass wrapper exposes the same
	''' column-name strings to COM callers through read-only properties, each returning the matching
	''' constant.
	''' </summary>
	<ComClass()> _
	Public Class EventoREINFProcessoPagamentoColumnNames

		Public ReadOnly Property NumEvento_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.NumEvento_evtrp
			End Get 
		End Property
	 
		Public ReadOnly Property EmpresaPag_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.EmpresaPag_evtrp
			End Get 
		End Property
	 
		Public ReadOnly Property ObraProcPag_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.ObraProcPag_evtrp
			End Get 
		End Property
	 
		Public ReadOnly Property BancoProcPag_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.BancoProcPag_evtrp
			End Get 
		End Property
	 
		Public ReadOnly Property NumProcPag_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.NumProcPag_evtrp
			End Get 
		End Property
	 
		Public ReadOnly Property NumParcPag_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.NumParcPag_evtrp
			End Get 
		End Property
	 
		Public ReadOnly Property NumChqPag_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.NumChqPag_evtrp
			End Get 
		End Property
	 
		Public ReadOnly Property CapPag_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.CapPag_evtrp
			End Get 
		End Property
	 
		''' <summary>
		''' ValTotalBruto and ValRetencao are the only two columns outside the primary key; the
		''' other eight names here are all key columns.
		''' </summary>
		Public ReadOnly Property ValTotalBruto_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.ValTotalBruto_evtrp
			End Get 
		End Property
	 
		Public ReadOnly Property ValRetencao_evtrp() As String 
			Get
				Return _EventoREINFProcessoPagamento.ColumnNames.ValRetencao_evtrp
			End Get 
		End Property
	 
	End Class

#End Region	

#Region "ColumnNames"

	''' <summary>
	''' Column names as compile-time constants, used by the typed properties, the null checks and
	''' the where and aggregate tear-offs. Each value equals the name of the matching Parameters
	''' entry without its "@".
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	
		''' <summary>
		''' The only BigInt column, read and written through the Long accessors.
		''' </summary>
		Public Const NumEvento_evtrp As String = "NumEvento_evtrp"
		Public Const EmpresaPag_evtrp As String = "EmpresaPag_evtrp"
		Public Const ObraProcPag_evtrp As String = "ObraProcPag_evtrp"
		Public Const BancoProcPag_evtrp As String = "BancoProcPag_evtrp"
		Public Const NumProcPag_evtrp As String = "NumProcPag_evtrp"
		Public Const NumParcPag_evtrp As String = "NumParcPag_evtrp"
		Public Const NumChqPag_evtrp As String = "NumChqPag_evtrp"
		Public Const CapPag_evtrp As String = "CapPag_evtrp"
		Public Const ValTotalBruto_evtrp As String = "ValTotalBruto_evtrp"
		Public Const ValRetencao_evtrp As String = "ValRetencao_evtrp"

	End Class

#End Region	

#Region "Fields"

	''' <summary>
	''' Private holder for per-column Field references, whose members are passed to GetField
	''' together with the names in ColumnNames.
	''' </summary>
	Private Class MyFields

		Public Property NumEvento_evtrp As UAUADODB.Field
		Public Property EmpresaPag_evtrp As UAUADODB.Field
		Public Property ObraProcPag_evtrp As UAUADODB.Field
		Public Property BancoProcPag_evtrp As UAUADODB.Field
		Public Property NumProcPag_evtrp As UAUADODB.Field
		Public Property NumParcPag_evtrp As UAUADODB.Field
		Public Property NumChqPag_evtrp As UAUADODB.Field
		Public Property CapPag_evtrp As UAUADODB.Field
		Public Property ValTotalBruto_evtrp As UAUADODB.Field
		Public Property ValRetencao_evtrp As UAUADODB.Field

	End Class

#End Region

#Region "Properties" 

	''' <summary>
	''' Reads and writes the current row: GetField resolves the column from its MyFields slot and
	''' name, and GetLong/SetLong convert to and from Int64, matching the BigInt type declared in
	''' Parameters.
	''' </summary>
	Public Overridable Property NumEvento_evtrp As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumEvento_evtrp, ColumnNames.NumEvento_evtrp))
		End Get
		Set
			MyBase.SetLong(MyBase.GetField(fields.NumEvento_evtrp, ColumnNames.NumEvento_evtrp), Value)
		End Set
	End Property

	''' <summary>
	''' The Int16 columns (EmpresaPag, BancoProcPag, NumParcPag) use the Short accessors and are
	''' declared SmallInt in Parameters.
	''' </summary>
	Public Overridable Property EmpresaPag_evtrp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPag_evtrp, ColumnNames.EmpresaPag_evtrp))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaPag_evtrp, ColumnNames.EmpresaPag_evtrp), Value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString/SetString; Parameters declares this one as VarChar of
	''' length 5, NumChqPag as 15 and CapPag as 30.
	''' </summary>
	Public Overridable Property ObraProcPag_evtrp As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProcPag_evtrp, ColumnNames.ObraProcPag_evtrp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraProcPag_evtrp, ColumnNames.ObraProcPag_evtrp), Value)
		End Set
	End Property

	Public Overridable Property BancoProcPag_evtrp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.BancoProcPag_evtrp, ColumnNames.BancoProcPag_evtrp))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.BancoProcPag_evtrp, ColumnNames.BancoProcPag_evtrp), Value)
		End Set
	End Property

	''' <summary>
	''' The only Int32 column, paired with the Int parameter type.
	''' </summary>
	Public Overridable Property NumProcPag_evtrp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProcPag_evtrp, ColumnNames.NumProcPag_evtrp))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumProcPag_evtrp, ColumnNames.NumProcPag_evtrp), Value)
		End Set
	End Property

	Public Overridable Property NumParcPag_evtrp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumParcPag_evtrp, ColumnNames.NumParcPag_evtrp))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.NumParcPag_evtrp, ColumnNames.NumParcPag_evtrp), Value)
		End Set
	End Property

	Public Overridable Property NumChqPag_evtrp As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumChqPag_evtrp, ColumnNames.NumChqPag_evtrp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NumChqPag_evtrp, ColumnNames.NumChqPag_evtrp), Value)
		End Set
	End Property

	Public Overridable Property CapPag_evtrp As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapPag_evtrp, ColumnNames.CapPag_evtrp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapPag_evtrp, ColumnNames.CapPag_evtrp), Value)
		End Set
	End Property

	''' <summary>
	''' The two value columns are Double here and are declared with adDouble in Parameters.
	''' </summary>
	Public Overridable Property ValTotalBruto_evtrp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotalBruto_evtrp, ColumnNames.ValTotalBruto_evtrp))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTotalBruto_evtrp, ColumnNames.ValTotalBruto_evtrp), Value)
		End Set
	End Property

	Public Overridable Property ValRetencao_evtrp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValRetencao_evtrp, ColumnNames.ValRetencao_evtrp))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValRetencao_evtrp, ColumnNames.ValRetencao_evtrp), Value)
		End Set
	End Property


#End Region  
	
#Region "String Properties" 

	''' <summary>
	''' Text view of the column. The getter checks IsColumnNull first, so a null column reads as
	''' String.Empty without going through the typed getter. The setter sends non-empty text through
	''' SetLongAsString and then through the typed property.
	''' </summary>
	Public Overridable Property s_NumEvento_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEvento_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumEvento_evtrp, ColumnNames.NumEvento_evtrp))
			End If
		End Get
		Set
			' VB's = treats Nothing and "" as equal, so assigning either one sets the column to
			' null. For example, s_NumEvento_evtrp = "" nulls the column, while "42" goes through
			' SetLongAsString and its result is stored through NumEvento_evtrp.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEvento_evtrp)
			Else
				Me.NumEvento_evtrp = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaPag_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpresaPag_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPag_evtrp, ColumnNames.EmpresaPag_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.EmpresaPag_evtrp)
			Else
				Me.EmpresaPag_evtrp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns the same rule applies: an empty string written here becomes a null, so this
	''' property cannot store "" as a value, and a null column reads back as "".
	''' </summary>
	Public Overridable Property s_ObraProcPag_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.ObraProcPag_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProcPag_evtrp, ColumnNames.ObraProcPag_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ObraProcPag_evtrp)
			Else
				Me.ObraProcPag_evtrp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_BancoProcPag_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.BancoProcPag_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.BancoProcPag_evtrp, ColumnNames.BancoProcPag_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.BancoProcPag_evtrp)
			Else
				Me.BancoProcPag_evtrp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProcPag_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProcPag_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcPag_evtrp, ColumnNames.NumProcPag_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumProcPag_evtrp)
			Else
				Me.NumProcPag_evtrp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcPag_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParcPag_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParcPag_evtrp, ColumnNames.NumParcPag_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParcPag_evtrp)
			Else
				Me.NumParcPag_evtrp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumChqPag_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.NumChqPag_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumChqPag_evtrp, ColumnNames.NumChqPag_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumChqPag_evtrp)
			Else
				Me.NumChqPag_evtrp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapPag_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.CapPag_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CapPag_evtrp, ColumnNames.CapPag_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CapPag_evtrp)
			Else
				Me.CapPag_evtrp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column: the text is converted by SetDoubleAsString before the typed setter stores it,
	''' and a null reads back as String.Empty.
	''' </summary>
	Public Overridable Property s_ValTotalBruto_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.ValTotalBruto_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotalBruto_evtrp, ColumnNames.ValTotalBruto_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValTotalBruto_evtrp)
			Else
				Me.ValTotalBruto_evtrp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValRetencao_evtrp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.ValRetencao_evtrp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRetencao_evtrp, ColumnNames.ValRetencao_evtrp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValRetencao_evtrp)
			Else
				Me.ValRetencao_evtrp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


#End Region  

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for later queries. Each TearOffWhereParameter property creates a new
    ''' WhereParameter with Operand.Equal and registers it on the entity's Query under QuerySource.
    ''' The WhereClause properties cache the first one they get, so repeated reads return and
    ''' register a single condition per column until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created lazily and shared by every cached property of this clause.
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

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumEvento_evtrp() As WhereParameter
				Get
					' Each read makes a fresh parameter, so reading TearOff.NumEvento_evtrp twice
					' registers two separate conditions on the same column, which the cached
					' WhereClause property never does.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEvento_evtrp, Parameters.NumEvento_evtrp, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' the condition to the entity's Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaPag_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPag_evtrp, Parameters.EmpresaPag_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProcPag_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProcPag_evtrp, Parameters.ObraProcPag_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BancoProcPag_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoProcPag_evtrp, Parameters.BancoProcPag_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcPag_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcPag_evtrp, Parameters.NumProcPag_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPag_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcPag_evtrp, Parameters.NumParcPag_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumChqPag_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumChqPag_evtrp, Parameters.NumChqPag_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapPag_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CapPag_evtrp, Parameters.CapPag_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotalBruto_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotalBruto_evtrp, Parameters.ValTotalBruto_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRetencao_evtrp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRetencao_evtrp, Parameters.ValRetencao_evtrp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read takes a condition from the tear-off, which registers it. Later reads
		''' return that same object, so any change made through it goes to the already registered
		''' condition instead of adding a new one.
		''' </summary>
		Public ReadOnly Property NumEvento_evtrp() As WhereParameter 
			Get
				If _NumEvento_evtrp_W Is Nothing Then
					_NumEvento_evtrp_W = TearOff.NumEvento_evtrp
				End If
				Return _NumEvento_evtrp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPag_evtrp() As WhereParameter 
			Get
				If _EmpresaPag_evtrp_W Is Nothing Then
					_EmpresaPag_evtrp_W = TearOff.EmpresaPag_evtrp
				End If
				Return _EmpresaPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property ObraProcPag_evtrp() As WhereParameter 
			Get
				If _ObraProcPag_evtrp_W Is Nothing Then
					_ObraProcPag_evtrp_W = TearOff.ObraProcPag_evtrp
				End If
				Return _ObraProcPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property BancoProcPag_evtrp() As WhereParameter 
			Get
				If _BancoProcPag_evtrp_W Is Nothing Then
					_BancoProcPag_evtrp_W = TearOff.BancoProcPag_evtrp
				End If
				Return _BancoProcPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property NumProcPag_evtrp() As WhereParameter 
			Get
				If _NumProcPag_evtrp_W Is Nothing Then
					_NumProcPag_evtrp_W = TearOff.NumProcPag_evtrp
				End If
				Return _NumProcPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property NumParcPag_evtrp() As WhereParameter 
			Get
				If _NumParcPag_evtrp_W Is Nothing Then
					_NumParcPag_evtrp_W = TearOff.NumParcPag_evtrp
				End If
				Return _NumParcPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property NumChqPag_evtrp() As WhereParameter 
			Get
				If _NumChqPag_evtrp_W Is Nothing Then
					_NumChqPag_evtrp_W = TearOff.NumChqPag_evtrp
				End If
				Return _NumChqPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property CapPag_evtrp() As WhereParameter 
			Get
				If _CapPag_evtrp_W Is Nothing Then
					_CapPag_evtrp_W = TearOff.CapPag_evtrp
				End If
				Return _CapPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evtrp() As WhereParameter 
			Get
				If _ValTotalBruto_evtrp_W Is Nothing Then
					_ValTotalBruto_evtrp_W = TearOff.ValTotalBruto_evtrp
				End If
				Return _ValTotalBruto_evtrp_W
			End Get
		End Property

		Public ReadOnly Property ValRetencao_evtrp() As WhereParameter 
			Get
				If _ValRetencao_evtrp_W Is Nothing Then
					_ValRetencao_evtrp_W = TearOff.ValRetencao_evtrp
				End If
				Return _ValRetencao_evtrp_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the WhereClause properties; Nothing means that column has no
		''' cached condition yet.
		''' </summary>
		Private _NumEvento_evtrp_W As WhereParameter = Nothing
		Private _EmpresaPag_evtrp_W As WhereParameter = Nothing
		Private _ObraProcPag_evtrp_W As WhereParameter = Nothing
		Private _BancoProcPag_evtrp_W As WhereParameter = Nothing
		Private _NumProcPag_evtrp_W As WhereParameter = Nothing
		Private _NumParcPag_evtrp_W As WhereParameter = Nothing
		Private _NumChqPag_evtrp_W As WhereParameter = Nothing
		Private _CapPag_evtrp_W As WhereParameter = Nothing
		Private _ValTotalBruto_evtrp_W As WhereParameter = Nothing
		Private _ValRetencao_evtrp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached condition and then flushes the Query's where parameters, so the next
		''' property read creates and registers a fresh one. Clearing only the caches would leave
		''' old conditions in the Query. Flushing only the Query would leave cached objects that are
		''' returned but no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumEvento_evtrp_W = Nothing
		_EmpresaPag_evtrp_W = Nothing
		_ObraProcPag_evtrp_W = Nothing
		_BancoProcPag_evtrp_W = Nothing
		_NumProcPag_evtrp_W = Nothing
		_NumParcPag_evtrp_W = Nothing
		_NumChqPag_evtrp_W = Nothing
		_CapPag_evtrp_W = Nothing
		_ValTotalBruto_evtrp_W = Nothing
		_ValRetencao_evtrp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
        ''' <summary>
        ''' The owning entity, whose Query and QuerySource receive every condition this clause
        ''' creates.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

	''' <summary>
	''' Created once per entity and passed Me, so all where conditions go to this entity's own
	''' Query.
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
    ''' <summary>
    ''' Same shape as WhereClause, but each tear-off read creates an AggregateParameter and adds it
    ''' through AddAggregateParameter without passing QuerySource. The cached properties hold one
    ''' aggregate per column until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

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

		Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumEvento_evtrp() As AggregateParameter
			Get
				' As with the where tear-offs, each read builds and registers a new aggregate, so
				' two reads add two aggregates for this column.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_evtrp, Parameters.NumEvento_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaPag_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPag_evtrp, Parameters.EmpresaPag_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProcPag_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProcPag_evtrp, Parameters.ObraProcPag_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BancoProcPag_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoProcPag_evtrp, Parameters.BancoProcPag_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProcPag_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPag_evtrp, Parameters.NumProcPag_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcPag_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcPag_evtrp, Parameters.NumParcPag_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumChqPag_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumChqPag_evtrp, Parameters.NumChqPag_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapPag_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapPag_evtrp, Parameters.CapPag_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTotalBruto_evtrp, Parameters.ValTotalBruto_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValRetencao_evtrp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRetencao_evtrp, Parameters.ValRetencao_evtrp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property NumEvento_evtrp() As AggregateParameter 
			Get
				If _NumEvento_evtrp_W Is Nothing Then
					_NumEvento_evtrp_W = TearOff.NumEvento_evtrp
				End If
				Return _NumEvento_evtrp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPag_evtrp() As AggregateParameter 
			Get
				If _EmpresaPag_evtrp_W Is Nothing Then
					_EmpresaPag_evtrp_W = TearOff.EmpresaPag_evtrp
				End If
				Return _EmpresaPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property ObraProcPag_evtrp() As AggregateParameter 
			Get
				If _ObraProcPag_evtrp_W Is Nothing Then
					_ObraProcPag_evtrp_W = TearOff.ObraProcPag_evtrp
				End If
				Return _ObraProcPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property BancoProcPag_evtrp() As AggregateParameter 
			Get
				If _BancoProcPag_evtrp_W Is Nothing Then
					_BancoProcPag_evtrp_W = TearOff.BancoProcPag_evtrp
				End If
				Return _BancoProcPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property NumProcPag_evtrp() As AggregateParameter 
			Get
				If _NumProcPag_evtrp_W Is Nothing Then
					_NumProcPag_evtrp_W = TearOff.NumProcPag_evtrp
				End If
				Return _NumProcPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property NumParcPag_evtrp() As AggregateParameter 
			Get
				If _NumParcPag_evtrp_W Is Nothing Then
					_NumParcPag_evtrp_W = TearOff.NumParcPag_evtrp
				End If
				Return _NumParcPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property NumChqPag_evtrp() As AggregateParameter 
			Get
				If _NumChqPag_evtrp_W Is Nothing Then
					_NumChqPag_evtrp_W = TearOff.NumChqPag_evtrp
				End If
				Return _NumChqPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property CapPag_evtrp() As AggregateParameter 
			Get
				If _CapPag_evtrp_W Is Nothing Then
					_CapPag_evtrp_W = TearOff.CapPag_evtrp
				End If
				Return _CapPag_evtrp_W
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evtrp() As AggregateParameter 
			Get
				If _ValTotalBruto_evtrp_W Is Nothing Then
					_ValTotalBruto_evtrp_W = TearOff.ValTotalBruto_evtrp
				End If
				Return _ValTotalBruto_evtrp_W
			End Get
		End Property

		Public ReadOnly Property ValRetencao_evtrp() As AggregateParameter 
			Get
				If _ValRetencao_evtrp_W Is Nothing Then
					_ValRetencao_evtrp_W = TearOff.ValRetencao_evtrp
				End If
				Return _ValRetencao_evtrp_W
			End Get
		End Property

		Private _NumEvento_evtrp_W As AggregateParameter = Nothing
		Private _EmpresaPag_evtrp_W As AggregateParameter = Nothing
		Private _ObraProcPag_evtrp_W As AggregateParameter = Nothing
		Private _BancoProcPag_evtrp_W As AggregateParameter = Nothing
		Private _NumProcPag_evtrp_W As AggregateParameter = Nothing
		Private _NumParcPag_evtrp_W As AggregateParameter = Nothing
		Private _NumChqPag_evtrp_W As AggregateParameter = Nothing
		Private _CapPag_evtrp_W As AggregateParameter = Nothing
		Private _ValTotalBruto_evtrp_W As AggregateParameter = Nothing
		Private _ValRetencao_evtrp_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the column caches and flushes the Query's aggregate parameters together, keeping
		''' the two in step the way WhereClauseReset does for conditions.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumEvento_evtrp_W = Nothing
		_EmpresaPag_evtrp_W = Nothing
		_ObraProcPag_evtrp_W = Nothing
		_BancoProcPag_evtrp_W = Nothing
		_NumProcPag_evtrp_W = Nothing
		_NumParcPag_evtrp_W = Nothing
		_NumChqPag_evtrp_W = Nothing
		_CapPag_evtrp_W = Nothing
		_ValTotalBruto_evtrp_W = Nothing
		_ValRetencao_evtrp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
        Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Created lazily once per entity and passed Me, like Where.
	''' </summary>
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
	''' Builds an INSERT covering all ten columns. The column list comes from the parameter names
	''' with "@" removed, each wrapped in brackets, and the values are positional "?" markers in the
	''' same order. ToString(0, Length - 1) cuts the trailing comma from each list. With the default
	''' table the text is "INSERT INTO [EventoREINFProcessoPagamento]
	''' ([NumEvento_evtrp],...,[ValRetencao_evtrp]) VALUES (?,...,?)" with ten markers.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim sqlFields As New StringBuilder()
		Dim sqlValues As New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The loop depends on CreateParameters having appended every column, and the order of that
		' list decides which marker each value binds to; the first marker, for example, belongs to
		' NumEvento_evtrp.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			sqlFields.Append("[")
			sqlFields.Append(param.Name.Replace("@",""))
			sqlFields.Append("],")

			sqlValues.Append("?,")
		Next		

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
				Me.QuerySource, _
				sqlFields.ToString(0, sqlFields.Length - 1), _
				sqlValues.ToString(0, sqlValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Appends all ten parameters in table order and lets MyBase.GetSQLUpdate build the statement
	''' text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)					
		Return cmd
	End Function
	
	''' <summary>
	''' Delete by primary key: only the eight key parameters are appended, in the same alphabetical
	''' order as GetPrimaryKeyFields. The CriaDeclaracaoParametros text for them is placed before
	''' the DELETE and the base class's key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim where As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.BancoProcPag_evtrp)
		cmd.Parameters.Append(Parameters.CapPag_evtrp)
		cmd.Parameters.Append(Parameters.EmpresaPag_evtrp)
		cmd.Parameters.Append(Parameters.NumChqPag_evtrp)
		cmd.Parameters.Append(Parameters.NumEvento_evtrp)
		cmd.Parameters.Append(Parameters.NumParcPag_evtrp)
		cmd.Parameters.Append(Parameters.NumProcPag_evtrp)
		cmd.Parameters.Append(Parameters.ObraProcPag_evtrp)
		' Assigning here rather than appending makes the command text start with the declaration;
		' the next line adds the DELETE after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Appends the ten parameters in table column order. GetInsertCommand turns this order into its
	''' column list and markers, and GetUpdateCommand passes it to the base class, while the
	''' primary-key methods use alphabetical order instead.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumEvento_evtrp)
		cmd.Parameters.Append(Parameters.EmpresaPag_evtrp)
		cmd.Parameters.Append(Parameters.ObraProcPag_evtrp)
		cmd.Parameters.Append(Parameters.BancoProcPag_evtrp)
		cmd.Parameters.Append(Parameters.NumProcPag_evtrp)
		cmd.Parameters.Append(Parameters.NumParcPag_evtrp)
		cmd.Parameters.Append(Parameters.NumChqPag_evtrp)
		cmd.Parameters.Append(Parameters.CapPag_evtrp)
		cmd.Parameters.Append(Parameters.ValTotalBruto_evtrp)
		cmd.Parameters.Append(Parameters.ValRetencao_evtrp)
	End Sub

	''' <summary>
	''' Names of the eight key columns in alphabetical order, matching the parameter order in
	''' LoadByPrimaryKey and GetDeleteCommand. The two value columns are absent, so they never take
	''' part in key conditions.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "BancoProcPag_evtrp",  "CapPag_evtrp",  "EmpresaPag_evtrp",  "NumChqPag_evtrp",  "NumEvento_evtrp",  "NumParcPag_evtrp",  "NumProcPag_evtrp",  "ObraProcPag_evtrp" }

	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so the
	''' cost grows with Index. An Index at or past RowCount steps to the last row. An Index of zero
	''' or less only rewinds. For example, with RowCount 3, Item(2) rewinds and moves twice to
	''' reach the third row, and Item(5) moves twice and ends on the last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' With RowCount 0, any Index of 0 or more takes this branch: Rewind runs and the loop from
		' 0 to -2 makes no moves.
		if Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 to Me.RowCount - 2                
                Me.MoveNext()
            next              
            Return
       	elseif Index <= 0 Then
            Me.Rewind()
            Return
        End If
        
        Me.Rewind()
        ' Runs Index times; for Index 1, the loop from 0 to 0 makes a single move, to the second
        ' row.
        For i As Integer = 0 to (Index - 1)        	
            Me.MoveNext()
        Next          
   		Return		
	End Sub

    ''' <summary>
    ''' Wraps one JoinParameter and offers per-column JoinConditions on this table, plus
    ''' AddJoinCondition for any column. Conditions live in the JoinParameter's JoinConditions
    ''' dictionary, keyed by column text, so they outlast this object. JoinsProxy.Item creates a new
    ''' JoinClause on every call, so its cached fields and tear-off start empty each time, while
    ''' dictionary lookups still find earlier conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub new (byval JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New (byVal clause as JoinParameter)
                Me._clause = clause                
            End Sub

                        
			Public ReadOnly Property NumEvento_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					' Unlike the where tear-offs, this checks the JoinParameter's dictionary
					' first, so repeated reads return the existing condition for the column rather
					' than adding another.
					If _clause.JoinConditions.ContainsKey("NumEvento_evtrp") Then
						where = _clause.JoinConditions("NumEvento_evtrp")
					Else
						' The new condition uses the bare column name, an empty string,
						' Operand.Equal, False and Nothing, and names
						' "EventoREINFProcessoPagamento" as its table; the ContainsKey check above
						' looks for it under "NumEvento_evtrp".
						where = New JoinCondition("NumEvento_evtrp", Parameters.NumEvento_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property EmpresaPag_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("EmpresaPag_evtrp") Then
						where = _clause.JoinConditions("EmpresaPag_evtrp")
					Else
						where = New JoinCondition("EmpresaPag_evtrp", Parameters.EmpresaPag_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ObraProcPag_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObraProcPag_evtrp") Then
						where = _clause.JoinConditions("ObraProcPag_evtrp")
					Else
						where = New JoinCondition("ObraProcPag_evtrp", Parameters.ObraProcPag_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property BancoProcPag_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("BancoProcPag_evtrp") Then
						where = _clause.JoinConditions("BancoProcPag_evtrp")
					Else
						where = New JoinCondition("BancoProcPag_evtrp", Parameters.BancoProcPag_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumProcPag_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumProcPag_evtrp") Then
						where = _clause.JoinConditions("NumProcPag_evtrp")
					Else
						where = New JoinCondition("NumProcPag_evtrp", Parameters.NumProcPag_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumParcPag_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumParcPag_evtrp") Then
						where = _clause.JoinConditions("NumParcPag_evtrp")
					Else
						where = New JoinCondition("NumParcPag_evtrp", Parameters.NumParcPag_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumChqPag_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumChqPag_evtrp") Then
						where = _clause.JoinConditions("NumChqPag_evtrp")
					Else
						where = New JoinCondition("NumChqPag_evtrp", Parameters.NumChqPag_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CapPag_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapPag_evtrp") Then
						where = _clause.JoinConditions("CapPag_evtrp")
					Else
						where = New JoinCondition("CapPag_evtrp", Parameters.CapPag_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ValTotalBruto_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValTotalBruto_evtrp") Then
						where = _clause.JoinConditions("ValTotalBruto_evtrp")
					Else
						where = New JoinCondition("ValTotalBruto_evtrp", Parameters.ValTotalBruto_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ValRetencao_evtrp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValRetencao_evtrp") Then
						where = _clause.JoinConditions("ValRetencao_evtrp")
					Else
						where = New JoinCondition("ValRetencao_evtrp", Parameters.ValRetencao_evtrp,"", WhereParameter.Operand.Equal, false, Nothing, "EventoREINFProcessoPagamento")
						_clause.AddJoinCondition(where)						
					End If	
			
					Return where
				End Get
			End Property
			
			            Private _clause as JoinParameter
        End Class
    
        ''' <summary>
        ''' Passes the column name straight to the JoinParameter's list of result columns from the
        ''' joined table.
        ''' </summary>
        Public Sub AddResultColumn(byVal ColumnName as String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and this clause's cached fields together, so no
        ''' cached property can return a condition that has left the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._NumEvento_evtrp_J = Nothing
            Me._EmpresaPag_evtrp_J = Nothing
            Me._ObraProcPag_evtrp_J = Nothing
            Me._BancoProcPag_evtrp_J = Nothing
            Me._NumProcPag_evtrp_J = Nothing
            Me._NumParcPag_evtrp_J = Nothing
            Me._NumChqPag_evtrp_J = Nothing
            Me._CapPag_evtrp_J = Nothing
            Me._ValTotalBruto_evtrp_J = Nothing
            Me._ValRetencao_evtrp_J = Nothing

        End Sub

        Public Function AddJoinCondition(byVal FromJoinClause as JoinClause , byVal ColumnParameter as UAUADODB.Parameter, Optional byVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition  
            Dim where As JoinCondition
            Dim Column as String 
            
            If FromJoinClause Is Nothing Then 
                Column = ColumnParameter.Name.Replace("@", "")
            Else
                Column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"                
            End If
            
            ' The key includes the alias, so the same column joined from two different aliases
            ' produces two separate conditions.
            If Me._joinparameter.JoinConditions.ContainsKey(Column) Then
                where = Me._joinparameter.JoinConditions.Item(Column)
            Else
                where = New JoinCondition(Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function
		
		''' <summary>
		''' Caches the tear-off's result only for the life of this JoinClause object; a later call
		''' through Joins gets a new JoinClause and reaches the same condition through the
		''' dictionary instead.
		''' </summary>
		Public ReadOnly Property NumEvento_evtrp() As JoinCondition
			Get
				If _NumEvento_evtrp_J Is Nothing Then
					_NumEvento_evtrp_J = TearOff.NumEvento_evtrp
				End If
				Return _NumEvento_evtrp_J
			End Get
		End Property

		Public ReadOnly Property EmpresaPag_evtrp() As JoinCondition
			Get
				If _EmpresaPag_evtrp_J Is Nothing Then
					_EmpresaPag_evtrp_J = TearOff.EmpresaPag_evtrp
				End If
				Return _EmpresaPag_evtrp_J
			End Get
		End Property

		Public ReadOnly Property ObraProcPag_evtrp() As JoinCondition
			Get
				If _ObraProcPag_evtrp_J Is Nothing Then
					_ObraProcPag_evtrp_J = TearOff.ObraProcPag_evtrp
				End If
				Return _ObraProcPag_evtrp_J
			End Get
		End Property

		Public ReadOnly Property BancoProcPag_evtrp() As JoinCondition
			Get
				If _BancoProcPag_evtrp_J Is Nothing Then
					_BancoProcPag_evtrp_J = TearOff.BancoProcPag_evtrp
				End If
				Return _BancoProcPag_evtrp_J
			End Get
		End Property

		Public ReadOnly Property NumProcPag_evtrp() As JoinCondition
			Get
				If _NumProcPag_evtrp_J Is Nothing Then
					_NumProcPag_evtrp_J = TearOff.NumProcPag_evtrp
				End If
				Return _NumProcPag_evtrp_J
			End Get
		End Property

		Public ReadOnly Property NumParcPag_evtrp() As JoinCondition
			Get
				If _NumParcPag_evtrp_J Is Nothing Then
					_NumParcPag_evtrp_J = TearOff.NumParcPag_evtrp
				End If
				Return _NumParcPag_evtrp_J
			End Get
		End Property

		Public ReadOnly Property NumChqPag_evtrp() As JoinCondition
			Get
				If _NumChqPag_evtrp_J Is Nothing Then
					_NumChqPag_evtrp_J = TearOff.NumChqPag_evtrp
				End If
				Return _NumChqPag_evtrp_J
			End Get
		End Property

		Public ReadOnly Property CapPag_evtrp() As JoinCondition
			Get
				If _CapPag_evtrp_J Is Nothing Then
					_CapPag_evtrp_J = TearOff.CapPag_evtrp
				End If
				Return _CapPag_evtrp_J
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evtrp() As JoinCondition
			Get
				If _ValTotalBruto_evtrp_J Is Nothing Then
					_ValTotalBruto_evtrp_J = TearOff.ValTotalBruto_evtrp
				End If
				Return _ValTotalBruto_evtrp_J
			End Get
		End Property

		Public ReadOnly Property ValRetencao_evtrp() As JoinCondition
			Get
				If _ValRetencao_evtrp_J Is Nothing Then
					_ValRetencao_evtrp_J = TearOff.ValRetencao_evtrp
				End If
				Return _ValRetencao_evtrp_J
			End Get
		End Property

		Private _NumEvento_evtrp_J As JoinCondition = Nothing
		Private _EmpresaPag_evtrp_J As JoinCondition = Nothing
		Private _ObraProcPag_evtrp_J As JoinCondition = Nothing
		Private _BancoProcPag_evtrp_J As JoinCondition = Nothing
		Private _NumProcPag_evtrp_J As JoinCondition = Nothing
		Private _NumParcPag_evtrp_J As JoinCondition = Nothing
		Private _NumChqPag_evtrp_J As JoinCondition = Nothing
		Private _CapPag_evtrp_J As JoinCondition = Nothing
		Private _ValTotalBruto_evtrp_J As JoinCondition = Nothing
		Private _ValRetencao_evtrp_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    
    End Class

    ''' <summary>
    ''' Typed view over the base join list. Indexing by alias wraps the stored JoinParameter in a
    ''' new JoinClause, and an unknown alias returns Nothing rather than throwing.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Default Overloads ReadOnly Property Item(byVal JoinedAlias as String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get           
        End Property

    End Class

    ''' <summary>
    ''' Created on first access and registered with the Query through SetJoins once; later reads
    ''' return the same proxy, so joins added through it reach the same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins is Nothing Then
                _joins = New JoinsProxy()                
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
	
    Private _joins As JoinsProxy = Nothing

    Private Sub ValidaDados(objEventoREINFProcessoPagamentoInfo As EventoREINFProcessoPagamentoInfo)
        Try
              ValidaDadosNotNull(objEventoREINFProcessoPagamentoInfo)   
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(BancoProcPag_evtrp As Int16, CapPag_evtrp As [String], EmpresaPag_evtrp As Int16, NumChqPag_evtrp As [String], NumEvento_evtrp As Int64, NumParcPag_evtrp As Int16, NumProcPag_evtrp As Int32, ObraProcPag_evtrp As [String])

    End Sub

    ''' <summary>
    ''' Collects the names of the three string key fields that are Nothing and throws
    ''' ExceptionValoresInvalidos listing them, each followed by a comma. For example, if
    ''' ObraProcPag and CapPag are both Nothing, the list is "ObraProcPag_evtrp,CapPag_evtrp,". Only
    ''' Nothing is caught: an empty string passes, and the other fields are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objEventoREINFProcessoPagamentoInfo As EventoREINFProcessoPagamentoInfo)
        Dim Campos As String = ""
        Try     
            If objEventoREINFProcessoPagamentoInfo.ObraProcPag_evtrp Is Nothing Then Campos = Campos + "ObraProcPag_evtrp,"
            If objEventoREINFProcessoPagamentoInfo.NumChqPag_evtrp Is Nothing Then Campos = Campos + "NumChqPag_evtrp,"
            If objEventoREINFProcessoPagamentoInfo.CapPag_evtrp Is Nothing Then Campos = Campos + "CapPag_evtrp,"
            
            If Campos <> "" Then Throw New ExceptionValoresInvalidos("", Campos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts the Info's values into the current row. When rows are loaded it first looks up the key:
    ''' a miss (view at EOF) adds a new row, while a hit leaves the cursor on the matching row so
    ''' that row is overwritten instead of duplicated. With nothing loaded, a row is always added.
    ''' Unlike Delete, it does not save and restore the position and filter around the lookup.
    ''' </summary>
    Public Overloads Sub AddNew(objEventoREINFProcessoPagamentoInfo As EventoREINFProcessoPagamentoInfo)
		Try
            ValidaDados(objEventoREINFProcessoPagamentoInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objEventoREINFProcessoPagamentoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()              
                End If
            Else
                MyBase.AddNew()              
            End If

            ' All ten columns are assigned, key columns included, so on a hit the matched row
            ' takes the Info's two value columns along with the key it already had.
            Me.NumEvento_evtrp = objEventoREINFProcessoPagamentoInfo.NumEvento_evtrp
            Me.EmpresaPag_evtrp = objEventoREINFProcessoPagamentoInfo.EmpresaPag_evtrp
            Me.ObraProcPag_evtrp = objEventoREINFProcessoPagamentoInfo.ObraProcPag_evtrp
            Me.BancoProcPag_evtrp = objEventoREINFProcessoPagamentoInfo.BancoProcPag_evtrp
            Me.NumProcPag_evtrp = objEventoREINFProcessoPagamentoInfo.NumProcPag_evtrp
            Me.NumParcPag_evtrp = objEventoREINFProcessoPagamentoInfo.NumParcPag_evtrp
            Me.NumChqPag_evtrp = objEventoREINFProcessoPagamentoInfo.NumChqPag_evtrp
            Me.CapPag_evtrp = objEventoREINFProcessoPagamentoInfo.CapPag_evtrp
            Me.ValTotalBruto_evtrp = objEventoREINFProcessoPagamentoInfo.ValTotalBruto_evtrp
            Me.ValRetencao_evtrp = objEventoREINFProcessoPagamentoInfo.ValRetencao_evtrp
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the three string key fields and then hands the Info to MyBase.Insert; a validation
    ''' failure throws before the base call.
    ''' </summary>
    Public Sub Insert(objEventoREINFProcessoPagamentoInfo As EventoREINFProcessoPagamentoInfo)
        Try
            ValidaDados(objEventoREINFProcessoPagamentoInfo)
            MyBase.Insert(objEventoREINFProcessoPagamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, followed by MyBase.Alter with the same Info.
    ''' </summary>
    Public Sub Alter(objEventoREINFProcessoPagamentoInfo As EventoREINFProcessoPagamentoInfo)
        Try
            ValidaDados(objEventoREINFProcessoPagamentoInfo)
            MyBase.Alter(objEventoREINFProcessoPagamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies only the eight key values into a new Info and delegates to the Info overload; the two
    ''' value columns are left at their defaults.
    ''' </summary>
    Public Sub Delete(BancoProcPag_evtrp As Int16, CapPag_evtrp As [String], EmpresaPag_evtrp As Int16, NumChqPag_evtrp As [String], NumEvento_evtrp As Int64, NumParcPag_evtrp As Int16, NumProcPag_evtrp As Int32, ObraProcPag_evtrp As [String])
        
		Try
            ValidaDELETE(BancoProcPag_evtrp, CapPag_evtrp, EmpresaPag_evtrp, NumChqPag_evtrp, NumEvento_evtrp, NumParcPag_evtrp, NumProcPag_evtrp, ObraProcPag_evtrp)
            Dim objEventoREINFProcessoPagamentoInfo As New EventoREINFProcessoPagamentoInfo()   
            
		objEventoREINFProcessoPagamentoInfo.BancoProcPag_evtrp = BancoProcPag_evtrp
		objEventoREINFProcessoPagamentoInfo.CapPag_evtrp = CapPag_evtrp
		objEventoREINFProcessoPagamentoInfo.EmpresaPag_evtrp = EmpresaPag_evtrp
		objEventoREINFProcessoPagamentoInfo.NumChqPag_evtrp = NumChqPag_evtrp
		objEventoREINFProcessoPagamentoInfo.NumEvento_evtrp = NumEvento_evtrp
		objEventoREINFProcessoPagamentoInfo.NumParcPag_evtrp = NumParcPag_evtrp
		objEventoREINFProcessoPagamentoInfo.NumProcPag_evtrp = NumProcPag_evtrp
		objEventoREINFProcessoPagamentoInfo.ObraProcPag_evtrp = ObraProcPag_evtrp
			Delete(objEventoREINFProcessoPagamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After MyBase.Delete, mirrors the removal in the loaded rows. When any rows are loaded, it
    ''' saves the position and filter, then finds the row using a copy that holds only the key. It
    ''' deletes that row from DefaultView, accepts the change for the current row, and restores the
    ''' position and filter. If the key is not among the loaded rows, only the save and restore run.
    ''' </summary>
    Public Sub Delete(objEventoREINFProcessoPagamentoInfo As EventoREINFProcessoPagamentoInfo)
        Dim EventoREINFProcessoPagamento As EventoREINFProcessoPagamento = New EventoREINFProcessoPagamento()

        Try
            ValidaDELETE(objEventoREINFProcessoPagamentoInfo.BancoProcPag_evtrp,objEventoREINFProcessoPagamentoInfo.CapPag_evtrp,objEventoREINFProcessoPagamentoInfo.EmpresaPag_evtrp,objEventoREINFProcessoPagamentoInfo.NumChqPag_evtrp,objEventoREINFProcessoPagamentoInfo.NumEvento_evtrp,objEventoREINFProcessoPagamentoInfo.NumParcPag_evtrp,objEventoREINFProcessoPagamentoInfo.NumProcPag_evtrp,objEventoREINFProcessoPagamentoInfo.ObraProcPag_evtrp)        
            MyBase.Delete(objEventoREINFProcessoPagamentoInfo)
            If Me.RowCount <> 0 Then
                ArmazenarPosicaoEFiltro()
                Dim objEventoREINFProcessoPagamentoInfo1 As New EventoREINFProcessoPagamentoInfo()
                
                objEventoREINFProcessoPagamentoInfo1.BancoProcPag_evtrp = objEventoREINFProcessoPagamentoInfo.BancoProcPag_evtrp
                objEventoREINFProcessoPagamentoInfo1.CapPag_evtrp = objEventoREINFProcessoPagamentoInfo.CapPag_evtrp
                objEventoREINFProcessoPagamentoInfo1.EmpresaPag_evtrp = objEventoREINFProcessoPagamentoInfo.EmpresaPag_evtrp
                objEventoREINFProcessoPagamentoInfo1.NumChqPag_evtrp = objEventoREINFProcessoPagamentoInfo.NumChqPag_evtrp
                objEventoREINFProcessoPagamentoInfo1.NumEvento_evtrp = objEventoREINFProcessoPagamentoInfo.NumEvento_evtrp
                objEventoREINFProcessoPagamentoInfo1.NumParcPag_evtrp = objEventoREINFProcessoPagamentoInfo.NumParcPag_evtrp
                objEventoREINFProcessoPagamentoInfo1.NumProcPag_evtrp = objEventoREINFProcessoPagamentoInfo.NumProcPag_evtrp
                objEventoREINFProcessoPagamentoInfo1.ObraProcPag_evtrp = objEventoREINFProcessoPagamentoInfo.ObraProcPag_evtrp
                Me.FindByPrimaryKey(objEventoREINFProcessoPagamentoInfo1)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)    
                End If
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row's ten columns into a new Info, for callers that work with Info
    ''' objects rather than the entity's cursor.
    ''' </summary>
    Public Function GetInfoData() As EventoREINFProcessoPagamentoInfo	
        Dim objEventoReinfProcessoPagamentoInfo As New EventoREINFProcessoPagamentoInfo()
        
        ' This condition is false when the view is at BOF or EOF, which means there is no
        ' current row. In that case the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
           	
		objEventoReinfProcessoPagamentoInfo.NumEvento_evtrp = Me.NumEvento_evtrp
		objEventoReinfProcessoPagamentoInfo.EmpresaPag_evtrp = Me.EmpresaPag_evtrp
		objEventoReinfProcessoPagamentoInfo.ObraProcPag_evtrp = Me.ObraProcPag_evtrp
		objEventoReinfProcessoPagamentoInfo.BancoProcPag_evtrp = Me.BancoProcPag_evtrp
		objEventoReinfProcessoPagamentoInfo.NumProcPag_evtrp = Me.NumProcPag_evtrp
		objEventoReinfProcessoPagamentoInfo.NumParcPag_evtrp = Me.NumParcPag_evtrp
		objEventoReinfProcessoPagamentoInfo.NumChqPag_evtrp = Me.NumChqPag_evtrp
		objEventoReinfProcessoPagamentoInfo.CapPag_evtrp = Me.CapPag_evtrp
		objEventoReinfProcessoPagamentoInfo.ValTotalBruto_evtrp = Me.ValTotalBruto_evtrp
		objEventoReinfProcessoPagamentoInfo.ValRetencao_evtrp = Me.ValRetencao_evtrp
        End If

        Return objEventoReinfProcessoPagamentoInfo
    End Function

#Region "Parameters"
	''' <summary>
	''' Factory properties for command and query parameters: every read calls
	''' UAUADODBUtil.CriaADODBAParameter again rather than returning a stored object. The names
	''' carry "@", which the insert and join code strips to get column names.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class Parameters
		
		Public Shared ReadOnly Property NumEvento_evtrp As UAUADODB.Parameter
			Get
				' BigInt with size 0; every integer parameter passes 0 here, while the VarChar
				' parameters pass their lengths.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEvento_evtrp", SqlDbType.BigInt, 0)
			End Get		
		End Property
	
		Public Shared ReadOnly Property EmpresaPag_evtrp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaPag_evtrp", SqlDbType.SmallInt, 0)
			End Get		
		End Property
	
		Public Shared ReadOnly Property ObraProcPag_evtrp As UAUADODB.Parameter
			Get
				' VarChar of length 5; NumChqPag is declared with 15 and CapPag with 30.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProcPag_evtrp", SqlDbType.VarChar, 5)
			End Get		
		End Property
	
		Public Shared ReadOnly Property BancoProcPag_evtrp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BancoProcPag_evtrp", SqlDbType.SmallInt, 0)
			End Get		
		End Property
	
		Public Shared ReadOnly Property NumProcPag_evtrp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcPag_evtrp", SqlDbType.Int, 0)
			End Get		
		End Property
	
		Public Shared ReadOnly Property NumParcPag_evtrp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcPag_evtrp", SqlDbType.SmallInt, 0)
			End Get		
		End Property
	
		Public Shared ReadOnly Property NumChqPag_evtrp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumChqPag_evtrp", SqlDbType.VarChar, 15)
			End Get		
		End Property
	
		Public Shared ReadOnly Property CapPag_evtrp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapPag_evtrp", SqlDbType.VarChar, 30)
			End Get		
		End Property
	
		Public Shared ReadOnly Property ValTotalBruto_evtrp As UAUADODB.Parameter
			Get
				' The two Double columns use UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType
				' and pass 18 and 6 to the factory.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotalBruto_evtrp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get		
		End Property
	
		Public Shared ReadOnly Property ValRetencao_evtrp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValRetencao_evtrp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get		
		End Property
	
	End Class
#End Region	

End Class
