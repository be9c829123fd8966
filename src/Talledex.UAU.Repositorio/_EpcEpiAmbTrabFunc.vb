' Keeps the rows of the EpcEpiAmbTrabFunc table in a SqlClientEntity and reads and writes each of
' its 17 columns two ways: through typed properties, and through s_ string properties that turn an
' empty string into a null. Nested WhereClause, AggregateClause and JoinClause objects build
' filters, aggregates and join conditions by registering parameter objects on the entity's shared
' Query. Each of them has a cached property per column and a TearOff that creates or looks up the
' parameter. Writes start from an info object: AddNew validates it and upserts it into the loaded
' rows, Insert and Alter validate it and hand it to the base, and Delete removes a key from the
' base and from the loaded rows. The SQL texts for loading, inserting and deleting are built from
' QuerySource, the Parameters class and GetPrimaryKeyFields, so column names, parameter names and
' key order must stay in step across these pieces.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text


''' <summary>
''' Base data-access class for the EpcEpiAmbTrabFunc table. It is MustInherit, and Delete creates
''' the EpcEpiAmbTrabFunc subclass. It keeps the loaded rows with a current-row cursor, typed and
''' string column accessors, where, aggregate and join builders, and the insert, update and delete
''' commands. The key is composite: NumAmbTrF, NumCapRH, NumExpRFun, NumRiscAmb and Num.
''' </summary>
Public MustInherit Class _EpcEpiAmbTrabFunc 
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column for the typed properties.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Belongs to this entity only and is read by ColumnNamesCOM alone. Nothing in the class sets
	''' it back to Nothing, so once created it is the object every later ColumnNamesCOM call on this
	''' entity returns.
	''' </summary>
	Private m_kn As EpcEpiAmbTrabFuncColumnNames = Nothing

	''' <summary>
	''' The join tear-off properties do not read QuerySource. They pass the literal table name
	''' EpcEpiAmbTrabFunc, so a subclass that assigns another QuerySource changes the SQL texts and
	''' the where registrations but not the table named in join conditions created through TearOff.
	''' </summary>
	Public Sub New() 
		' QuerySource names the table for every SQL text and for where-condition registration in
		' this class.
		Me.QuerySource = "EpcEpiAmbTrabFunc"
	End Sub

	''' <summary>
	''' Forwards to the base and adds nothing. The AddNew(info) overload further down calls
	''' MyBase.AddNew directly rather than this method, so code placed here would not run when rows
	''' are added through an info object.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row, with no filter and no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Nothing is passed as the parameter list because the SELECT built below contains no
		' placeholders that would need values.
		Dim listParameters As ListDictionary = Nothing
		' QuerySource is joined in here without square brackets, while LoadByPrimaryKey,
		' GetInsertCommand and GetDeleteCommand wrap it in [ and ]. The table name therefore has
		' to be valid unbracketed for this query to work.
		Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, listParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose five key columns match. The arguments follow the order of
	''' GetPrimaryKeyFields, not the order the columns are declared in. NumAmbTrF and NumExpRFun are
	''' Int16 because their parameters are SmallInt, and the other three are Int32. The Boolean
	''' result is passed through unchanged from LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumAmbTrF_EpiEpcF As Int16, ByVal NumCapRH_EpiEpcF As Int32, ByVal NumExpRFun_EpiEpcF As Int16, ByVal NumRiscAmb_EpiEpcF As Int32, ByVal Num_EpiEpcF As Int32) As Boolean
		' A ListDictionary keeps entries in insertion order, so anything that walks it sees the
		' parameters in the order of the Add calls below: Num, NumCapRH, NumExpRFun, NumAmbTrF,
		' NumRiscAmb. That is column declaration order, not the argument order of this method.
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim _whereClause as String = ""
		
		' Each key is a Parameter object from the Parameters class, and each value is the matching
		' argument. Because NumAmbTrF_EpiEpcF and NumExpRFun_EpiEpcF are typed Int16, values
		' outside -32768 to 32767 cannot reach this method through those two arguments.
		listParameters.Add(_EpcEpiAmbTrabFunc.Parameters.Num_EpiEpcF, Num_EpiEpcF)
		listParameters.Add(_EpcEpiAmbTrabFunc.Parameters.NumCapRH_EpiEpcF, NumCapRH_EpiEpcF)
		listParameters.Add(_EpcEpiAmbTrabFunc.Parameters.NumExpRFun_EpiEpcF, NumExpRFun_EpiEpcF)
		listParameters.Add(_EpcEpiAmbTrabFunc.Parameters.NumAmbTrF_EpiEpcF, NumAmbTrF_EpiEpcF)
		listParameters.Add(_EpcEpiAmbTrabFunc.Parameters.NumRiscAmb_EpiEpcF, NumRiscAmb_EpiEpcF)
		' The text built from the parameter list goes in front of the SELECT, so the batch that is
		' sent is that text followed by the query.
		Dim strPrameters As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' _whereClause is still empty at this point, so strSQL ends in "WHERE " and the key
		' condition is appended only inside the LoadFromSql call. Moving the GetWherePrimaryKey
		' call above this line would put the key condition into the text twice.
		Dim strSQL As String = strPrameters + "SELECT * FROM [" + QuerySource + "] WHERE " + _whereClause
		' GetWherePrimaryKey takes no arguments. The key values travel only in listParameters, and
		' the text it returns is what ties them to the five key columns in the WHERE part.
		_whereClause = GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(strSQL + _whereClause, listParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' COM callers cannot see the ColumnNames constants because the class is ComVisible False.
	''' Instead they get one EpcEpiAmbTrabFuncColumnNames per entity, created on first call.
	''' </summary>
	Public Function ColumnNamesCOM() As EpcEpiAmbTrabFuncColumnNames
		' The first call creates the names object and later calls skip the creation. Example:
		' calling ColumnNamesCOM twice on one entity returns the same object both times, and a
		' second entity gets its own.
		If m_kn Is Nothing Then
            m_kn = New EpcEpiAmbTrabFuncColumnNames()
		End If
		Return m_kn
	End Function

	''' <summary>
	''' Column names used by the typed properties, filters, joins and key list. Each must equal the
	''' column name in the table and also the parameter name in Parameters without its @.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' The constants are listed in column declaration order. MyFields, the typed properties,
		''' the COM names class, the Parameters class and CreateParameters repeat that order, and
		''' the INSERT column list follows CreateParameters.
		''' </summary>
		Public Const Num_EpiEpcF As String = "Num_EpiEpcF"
		Public Const NumCapRH_EpiEpcF As String = "NumCapRH_EpiEpcF"
		Public Const NumExpRFun_EpiEpcF As String = "NumExpRFun_EpiEpcF"
		Public Const NumAmbTrF_EpiEpcF As String = "NumAmbTrF_EpiEpcF"
		Public Const NumRiscAmb_EpiEpcF As String = "NumRiscAmb_EpiEpcF"
		''' <summary>
		''' The first five constants are the key columns. From here on the columns are outside the
		''' key, and CodEqiProtec, DataAlt and UsrAlt are the three that ValidaDadosNotNull requires
		''' in an info object.
		''' </summary>
		Public Const CodEqiProtec_EpiEpcF As String = "CodEqiProtec_EpiEpcF"
		Public Const TipoEquip_EpiEpcF As String = "TipoEquip_EpiEpcF"
		Public Const DescEPC_EpiEpcF As String = "DescEPC_EpiEpcF"
		Public Const EficEpc_EpiEpcF As String = "EficEpc_EpiEpcF"
		Public Const EficEpi_EpiEpcF As String = "EficEpi_EpiEpcF"
		Public Const MedProtecao_EpiEpcF As String = "MedProtecao_EpiEpcF"
		Public Const CondFuncto_EpiEpcF As String = "CondFuncto_EpiEpcF"
		Public Const PrzValid_EpiEpcF As String = "PrzValid_EpiEpcF"
		Public Const PeriodicTroca_EpiEpcF As String = "PeriodicTroca_EpiEpcF"
		Public Const Higienizacao_EpiEpcF As String = "Higienizacao_EpiEpcF"
		Public Const DataAlt_EpiEpcF As String = "DataAlt_EpiEpcF"
		Public Const UsrAlt_EpiEpcF As String = "UsrAlt_EpiEpcF"
	End Class

	''' <summary>
	''' Exposes to COM the same strings as ColumnNames, through properties. The two lists must be
	''' changed together.
	''' </summary>
	<ComClass()> _
	Public Class EpcEpiAmbTrabFuncColumnNames

		''' <summary>
		''' COM creation of a class needs a public constructor with no parameters. The class holds
		''' no state, so every instance returns the same strings.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Each property returns its own literal instead of reading the ColumnNames constant.
		''' Renaming a constant in ColumnNames therefore does not change what COM callers see until
		''' the literal here is changed too.
		''' </summary>
		Public ReadOnly Property Num_EpiEpcF() As String
			Get
				Return "Num_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property NumCapRH_EpiEpcF() As String
			Get
				Return "NumCapRH_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_EpiEpcF() As String
			Get
				Return "NumExpRFun_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property NumAmbTrF_EpiEpcF() As String
			Get
				Return "NumAmbTrF_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property NumRiscAmb_EpiEpcF() As String
			Get
				Return "NumRiscAmb_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property CodEqiProtec_EpiEpcF() As String
			Get
				Return "CodEqiProtec_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property TipoEquip_EpiEpcF() As String
			Get
				Return "TipoEquip_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property DescEPC_EpiEpcF() As String
			Get
				Return "DescEPC_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property EficEpc_EpiEpcF() As String
			Get
				Return "EficEpc_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property EficEpi_EpiEpcF() As String
			Get
				Return "EficEpi_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property MedProtecao_EpiEpcF() As String
			Get
				Return "MedProtecao_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property CondFuncto_EpiEpcF() As String
			Get
				Return "CondFuncto_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property PrzValid_EpiEpcF() As String
			Get
				Return "PrzValid_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property PeriodicTroca_EpiEpcF() As String
			Get
				Return "PeriodicTroca_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property Higienizacao_EpiEpcF() As String
			Get
				Return "Higienizacao_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property DataAlt_EpiEpcF() As String
			Get
				Return "DataAlt_EpiEpcF"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EpiEpcF() As String
			Get
				Return "UsrAlt_EpiEpcF"
			End Get
		End Property

	End Class

	''' <summary>
	''' One Field slot per column, passed to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Auto-properties that start as Nothing. The class never assigns them directly; each is
		''' only handed to GetField together with the column name, so whatever a slot comes to hold
		''' is set by GetField.
		''' </summary>
		Public Property Num_EpiEpcF As Field
		Public Property NumCapRH_EpiEpcF As Field
		Public Property NumExpRFun_EpiEpcF As Field
		Public Property NumAmbTrF_EpiEpcF As Field
		Public Property NumRiscAmb_EpiEpcF As Field
		Public Property CodEqiProtec_EpiEpcF As Field
		Public Property TipoEquip_EpiEpcF As Field
		Public Property DescEPC_EpiEpcF As Field
		Public Property EficEpc_EpiEpcF As Field
		Public Property EficEpi_EpiEpcF As Field
		Public Property MedProtecao_EpiEpcF As Field
		Public Property CondFuncto_EpiEpcF As Field
		Public Property PrzValid_EpiEpcF As Field
		Public Property PeriodicTroca_EpiEpcF As Field
		Public Property Higienizacao_EpiEpcF As Field
		Public Property DataAlt_EpiEpcF As Field
		Public Property UsrAlt_EpiEpcF As Field
	End Class

#Region "Where Clause"
	''' <summary>
	''' Typed filters for dynamic queries. Each column property creates its WhereParameter through
	''' TearOff on first access and returns that same parameter afterwards. Every condition is
	''' registered on the entity's Query under QuerySource with the Equal operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

        ''' <summary>
        ''' The entity is kept in _entity. QuerySource and Query are read from it each time a
        ''' condition is registered, so a QuerySource changed after the clause exists applies to
        ''' conditions added from then on.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff properties create and register a new condition on every access. Reading
        ''' TearOff.X twice therefore puts two conditions on X, such as the two ends of a range,
        ''' while Where.X always keeps just one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created once per WhereClause. It keeps no conditions itself and only reaches
                ' back through this clause to the entity's Query, so the single instance serves
                ' every column.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return (_tearOff)
            End Get
        End Property

        ''' <summary>
        ''' Example: reading Where.Num_EpiEpcF twice registers one condition and returns the same
        ''' WhereParameter both times. After WhereClauseReset the cache is Nothing again, so the
        ''' next read registers a new condition.
        ''' </summary>
        Public ReadOnly Property Num_EpiEpcF() As WhereParameter
            Get
                If _Num_EpiEpcF_W Is Nothing Then
                    _Num_EpiEpcF_W = TearOff.Num_EpiEpcF
                End If
                Return _Num_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_EpiEpcF() As WhereParameter
            Get
                If _NumCapRH_EpiEpcF_W Is Nothing Then
                    _NumCapRH_EpiEpcF_W = TearOff.NumCapRH_EpiEpcF
                End If
                Return _NumCapRH_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property NumExpRFun_EpiEpcF() As WhereParameter
            Get
                If _NumExpRFun_EpiEpcF_W Is Nothing Then
                    _NumExpRFun_EpiEpcF_W = TearOff.NumExpRFun_EpiEpcF
                End If
                Return _NumExpRFun_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property NumAmbTrF_EpiEpcF() As WhereParameter
            Get
                If _NumAmbTrF_EpiEpcF_W Is Nothing Then
                    _NumAmbTrF_EpiEpcF_W = TearOff.NumAmbTrF_EpiEpcF
                End If
                Return _NumAmbTrF_EpiEpcF_W
            End Get
        End Property

        ''' <summary>
        ''' Key columns get no special handling in the where builder. A key condition added here is
        ''' registered with Equal like any other column and is independent of the key text
        ''' GetWherePrimaryKey produces.
        ''' </summary>
        Public ReadOnly Property NumRiscAmb_EpiEpcF() As WhereParameter
            Get
                If _NumRiscAmb_EpiEpcF_W Is Nothing Then
                    _NumRiscAmb_EpiEpcF_W = TearOff.NumRiscAmb_EpiEpcF
                End If
                Return _NumRiscAmb_EpiEpcF_W
            End Get
        End Property

        ''' <summary>
        ''' The operand is fixed at Equal when the parameter is created. For a VarChar column such
        ''' as CodEqiProtec this property offers no way to choose a different comparison.
        ''' </summary>
        Public ReadOnly Property CodEqiProtec_EpiEpcF() As WhereParameter
            Get
                If _CodEqiProtec_EpiEpcF_W Is Nothing Then
                    _CodEqiProtec_EpiEpcF_W = TearOff.CodEqiProtec_EpiEpcF
                End If
                Return _CodEqiProtec_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property TipoEquip_EpiEpcF() As WhereParameter
            Get
                If _TipoEquip_EpiEpcF_W Is Nothing Then
                    _TipoEquip_EpiEpcF_W = TearOff.TipoEquip_EpiEpcF
                End If
                Return _TipoEquip_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property DescEPC_EpiEpcF() As WhereParameter
            Get
                If _DescEPC_EpiEpcF_W Is Nothing Then
                    _DescEPC_EpiEpcF_W = TearOff.DescEPC_EpiEpcF
                End If
                Return _DescEPC_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property EficEpc_EpiEpcF() As WhereParameter
            Get
                If _EficEpc_EpiEpcF_W Is Nothing Then
                    _EficEpc_EpiEpcF_W = TearOff.EficEpc_EpiEpcF
                End If
                Return _EficEpc_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property EficEpi_EpiEpcF() As WhereParameter
            Get
                If _EficEpi_EpiEpcF_W Is Nothing Then
                    _EficEpi_EpiEpcF_W = TearOff.EficEpi_EpiEpcF
                End If
                Return _EficEpi_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property MedProtecao_EpiEpcF() As WhereParameter
            Get
                If _MedProtecao_EpiEpcF_W Is Nothing Then
                    _MedProtecao_EpiEpcF_W = TearOff.MedProtecao_EpiEpcF
                End If
                Return _MedProtecao_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property CondFuncto_EpiEpcF() As WhereParameter
            Get
                If _CondFuncto_EpiEpcF_W Is Nothing Then
                    _CondFuncto_EpiEpcF_W = TearOff.CondFuncto_EpiEpcF
                End If
                Return _CondFuncto_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property PrzValid_EpiEpcF() As WhereParameter
            Get
                If _PrzValid_EpiEpcF_W Is Nothing Then
                    _PrzValid_EpiEpcF_W = TearOff.PrzValid_EpiEpcF
                End If
                Return _PrzValid_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property PeriodicTroca_EpiEpcF() As WhereParameter
            Get
                If _PeriodicTroca_EpiEpcF_W Is Nothing Then
                    _PeriodicTroca_EpiEpcF_W = TearOff.PeriodicTroca_EpiEpcF
                End If
                Return _PeriodicTroca_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property Higienizacao_EpiEpcF() As WhereParameter
            Get
                If _Higienizacao_EpiEpcF_W Is Nothing Then
                    _Higienizacao_EpiEpcF_W = TearOff.Higienizacao_EpiEpcF
                End If
                Return _Higienizacao_EpiEpcF_W
            End Get
        End Property

        ''' <summary>
        ''' DataAlt gets the same Equal condition as the other columns. Its parameter is created
        ''' with the DateTime type from the Parameters class.
        ''' </summary>
        Public ReadOnly Property DataAlt_EpiEpcF() As WhereParameter
            Get
                If _DataAlt_EpiEpcF_W Is Nothing Then
                    _DataAlt_EpiEpcF_W = TearOff.DataAlt_EpiEpcF
                End If
                Return _DataAlt_EpiEpcF_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_EpiEpcF() As WhereParameter
            Get
                If _UsrAlt_EpiEpcF_W Is Nothing Then
                    _UsrAlt_EpiEpcF_W = TearOff.UsrAlt_EpiEpcF
                End If
                Return _UsrAlt_EpiEpcF_W
            End Get
        End Property

		''' <summary>
		''' Both steps are needed. Clearing only the cached fields would leave the old conditions in
		''' the Query. Flushing only the Query would leave Where.X returning parameters that are no
		''' longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			' Neither step reads what the other changes, so their order does not matter. Both must
			' run, as the summary explains.
			_Num_EpiEpcF_W = Nothing
			_NumCapRH_EpiEpcF_W = Nothing
			_NumExpRFun_EpiEpcF_W = Nothing
			_NumAmbTrF_EpiEpcF_W = Nothing
			_NumRiscAmb_EpiEpcF_W = Nothing
			_CodEqiProtec_EpiEpcF_W = Nothing
			_TipoEquip_EpiEpcF_W = Nothing
			_DescEPC_EpiEpcF_W = Nothing
			_EficEpc_EpiEpcF_W = Nothing
			_EficEpi_EpiEpcF_W = Nothing
			_MedProtecao_EpiEpcF_W = Nothing
			_CondFuncto_EpiEpcF_W = Nothing
			_PrzValid_EpiEpcF_W = Nothing
			_PeriodicTroca_EpiEpcF_W = Nothing
			_Higienizacao_EpiEpcF_W = Nothing
			_DataAlt_EpiEpcF_W = Nothing
			_UsrAlt_EpiEpcF_W = Nothing
			' _entity is the BusinessEntity passed to the constructor, so this flush acts on the
			' same Query that the tear-off properties registered their conditions on.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
        ''' <summary>
        ''' One cache per column, set only by the matching Where property and cleared only by
        ''' WhereClauseReset. A Nothing value means the next read of that property registers a new
        ''' condition.
        ''' </summary>
        Private _Num_EpiEpcF_W As WhereParameter = Nothing
        Private _NumCapRH_EpiEpcF_W As WhereParameter = Nothing
        Private _NumExpRFun_EpiEpcF_W As WhereParameter = Nothing
        Private _NumAmbTrF_EpiEpcF_W As WhereParameter = Nothing
        Private _NumRiscAmb_EpiEpcF_W As WhereParameter = Nothing
        Private _CodEqiProtec_EpiEpcF_W As WhereParameter = Nothing
        Private _TipoEquip_EpiEpcF_W As WhereParameter = Nothing
        Private _DescEPC_EpiEpcF_W As WhereParameter = Nothing
        Private _EficEpc_EpiEpcF_W As WhereParameter = Nothing
        Private _EficEpi_EpiEpcF_W As WhereParameter = Nothing
        Private _MedProtecao_EpiEpcF_W As WhereParameter = Nothing
        Private _CondFuncto_EpiEpcF_W As WhereParameter = Nothing
        Private _PrzValid_EpiEpcF_W As WhereParameter = Nothing
        Private _PeriodicTroca_EpiEpcF_W As WhereParameter = Nothing
        Private _Higienizacao_EpiEpcF_W As WhereParameter = Nothing
        Private _DataAlt_EpiEpcF_W As WhereParameter = Nothing
        Private _UsrAlt_EpiEpcF_W As WhereParameter = Nothing
		''' <summary>
		''' Set once in the constructor. TearOffWhereParameter reads it as _clause._entity, which
		''' works because in VB a nested class can reach the private members of the class that
		''' contains it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' WhereClauseReset does not clear this field. The tear-off holds no conditions of its own,
		''' so after a reset it goes on registering fresh conditions as before.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off holds only its clause. Every registration goes through _clause._entity,
            ''' so the conditions always reach the Query of the entity that owns the clause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_EpiEpcF() As WhereParameter
                Get
                    ' The WhereParameter gets the column name from ColumnNames and a Parameter
                    ' from the Parameters class, so the SQL type and size used for the value come
                    ' from that class.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_EpiEpcF, Parameters.Num_EpiEpcF, WhereParameter.Operand.Equal)
                    ' Registration happens as soon as the property is read, even if the caller
                    ' then discards the returned parameter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_EpiEpcF, Parameters.NumCapRH_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumExpRFun_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumExpRFun_EpiEpcF, Parameters.NumExpRFun_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAmbTrF_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAmbTrF_EpiEpcF, Parameters.NumAmbTrF_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRiscAmb_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRiscAmb_EpiEpcF, Parameters.NumRiscAmb_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEqiProtec_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEqiProtec_EpiEpcF, Parameters.CodEqiProtec_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEquip_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEquip_EpiEpcF, Parameters.TipoEquip_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescEPC_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescEPC_EpiEpcF, Parameters.DescEPC_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficEpc_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EficEpc_EpiEpcF, Parameters.EficEpc_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficEpi_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EficEpi_EpiEpcF, Parameters.EficEpi_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MedProtecao_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MedProtecao_EpiEpcF, Parameters.MedProtecao_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondFuncto_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CondFuncto_EpiEpcF, Parameters.CondFuncto_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrzValid_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PrzValid_EpiEpcF, Parameters.PrzValid_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodicTroca_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PeriodicTroca_EpiEpcF, Parameters.PeriodicTroca_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Higienizacao_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Higienizacao_EpiEpcF, Parameters.Higienizacao_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_EpiEpcF, Parameters.DataAlt_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EpiEpcF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_EpiEpcF, Parameters.UsrAlt_EpiEpcF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The only state of the tear-off. Since every read goes through _clause._entity.Query,
            ''' conditions built by one TearOffWhereParameter always land on the entity of the
            ''' clause it was built for.
            ''' </summary>
            Private _clause as WhereClause
		End Class
	End Class
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Typed aggregates follow the same pattern as WhereClause: the column property caches one
	''' parameter, and TearOff adds a new one on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' The entity is kept for its Query only. Unlike WhereClause, the aggregate tear-off never
		''' reads QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once per AggregateClause and reused by every cached column property,
				' just as in WhereClause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

            ''' <summary>
            ''' Example: reading Aggregate.NumCapRH_EpiEpcF twice registers one aggregate and
            ''' returns it both times, while two reads of Aggregate.TearOff.NumCapRH_EpiEpcF
            ''' register two separate aggregates on the Query.
            ''' </summary>
            Public ReadOnly Property Num_EpiEpcF() As AggregateParameter
                Get
                    If _Num_EpiEpcF_W Is Nothing Then
                        _Num_EpiEpcF_W = TearOff.Num_EpiEpcF
                    End If
                    Return _Num_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property NumCapRH_EpiEpcF() As AggregateParameter
                Get
                    If _NumCapRH_EpiEpcF_W Is Nothing Then
                        _NumCapRH_EpiEpcF_W = TearOff.NumCapRH_EpiEpcF
                    End If
                    Return _NumCapRH_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property NumExpRFun_EpiEpcF() As AggregateParameter
                Get
                    If _NumExpRFun_EpiEpcF_W Is Nothing Then
                        _NumExpRFun_EpiEpcF_W = TearOff.NumExpRFun_EpiEpcF
                    End If
                    Return _NumExpRFun_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property NumAmbTrF_EpiEpcF() As AggregateParameter
                Get
                    If _NumAmbTrF_EpiEpcF_W Is Nothing Then
                        _NumAmbTrF_EpiEpcF_W = TearOff.NumAmbTrF_EpiEpcF
                    End If
                    Return _NumAmbTrF_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property NumRiscAmb_EpiEpcF() As AggregateParameter
                Get
                    If _NumRiscAmb_EpiEpcF_W Is Nothing Then
                        _NumRiscAmb_EpiEpcF_W = TearOff.NumRiscAmb_EpiEpcF
                    End If
                    Return _NumRiscAmb_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property CodEqiProtec_EpiEpcF() As AggregateParameter
                Get
                    If _CodEqiProtec_EpiEpcF_W Is Nothing Then
                        _CodEqiProtec_EpiEpcF_W = TearOff.CodEqiProtec_EpiEpcF
                    End If
                    Return _CodEqiProtec_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property TipoEquip_EpiEpcF() As AggregateParameter
                Get
                    If _TipoEquip_EpiEpcF_W Is Nothing Then
                        _TipoEquip_EpiEpcF_W = TearOff.TipoEquip_EpiEpcF
                    End If
                    Return _TipoEquip_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property DescEPC_EpiEpcF() As AggregateParameter
                Get
                    If _DescEPC_EpiEpcF_W Is Nothing Then
                        _DescEPC_EpiEpcF_W = TearOff.DescEPC_EpiEpcF
                    End If
                    Return _DescEPC_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property EficEpc_EpiEpcF() As AggregateParameter
                Get
                    If _EficEpc_EpiEpcF_W Is Nothing Then
                        _EficEpc_EpiEpcF_W = TearOff.EficEpc_EpiEpcF
                    End If
                    Return _EficEpc_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property EficEpi_EpiEpcF() As AggregateParameter
                Get
                    If _EficEpi_EpiEpcF_W Is Nothing Then
                        _EficEpi_EpiEpcF_W = TearOff.EficEpi_EpiEpcF
                    End If
                    Return _EficEpi_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property MedProtecao_EpiEpcF() As AggregateParameter
                Get
                    If _MedProtecao_EpiEpcF_W Is Nothing Then
                        _MedProtecao_EpiEpcF_W = TearOff.MedProtecao_EpiEpcF
                    End If
                    Return _MedProtecao_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property CondFuncto_EpiEpcF() As AggregateParameter
                Get
                    If _CondFuncto_EpiEpcF_W Is Nothing Then
                        _CondFuncto_EpiEpcF_W = TearOff.CondFuncto_EpiEpcF
                    End If
                    Return _CondFuncto_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property PrzValid_EpiEpcF() As AggregateParameter
                Get
                    If _PrzValid_EpiEpcF_W Is Nothing Then
                        _PrzValid_EpiEpcF_W = TearOff.PrzValid_EpiEpcF
                    End If
                    Return _PrzValid_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property PeriodicTroca_EpiEpcF() As AggregateParameter
                Get
                    If _PeriodicTroca_EpiEpcF_W Is Nothing Then
                        _PeriodicTroca_EpiEpcF_W = TearOff.PeriodicTroca_EpiEpcF
                    End If
                    Return _PeriodicTroca_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property Higienizacao_EpiEpcF() As AggregateParameter
                Get
                    If _Higienizacao_EpiEpcF_W Is Nothing Then
                        _Higienizacao_EpiEpcF_W = TearOff.Higienizacao_EpiEpcF
                    End If
                    Return _Higienizacao_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property DataAlt_EpiEpcF() As AggregateParameter
                Get
                    If _DataAlt_EpiEpcF_W Is Nothing Then
                        _DataAlt_EpiEpcF_W = TearOff.DataAlt_EpiEpcF
                    End If
                    Return _DataAlt_EpiEpcF_W
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EpiEpcF() As AggregateParameter
                Get
                    If _UsrAlt_EpiEpcF_W Is Nothing Then
                        _UsrAlt_EpiEpcF_W = TearOff.UsrAlt_EpiEpcF
                    End If
                    Return _UsrAlt_EpiEpcF_W
                End Get
            End Property

			''' <summary>
			''' Clears the cached parameters and flushes the Query's aggregates together, for the
			''' same reason as WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

			' The caches share their _W names with WhereClause, but they are separate fields of
			' type AggregateParameter. Clearing them here leaves the where caches untouched.
			_Num_EpiEpcF_W = Nothing
			_NumCapRH_EpiEpcF_W = Nothing
			_NumExpRFun_EpiEpcF_W = Nothing
			_NumAmbTrF_EpiEpcF_W = Nothing
			_NumRiscAmb_EpiEpcF_W = Nothing
			_CodEqiProtec_EpiEpcF_W = Nothing
			_TipoEquip_EpiEpcF_W = Nothing
			_DescEPC_EpiEpcF_W = Nothing
			_EficEpc_EpiEpcF_W = Nothing
			_EficEpi_EpiEpcF_W = Nothing
			_MedProtecao_EpiEpcF_W = Nothing
			_CondFuncto_EpiEpcF_W = Nothing
			_PrzValid_EpiEpcF_W = Nothing
			_PeriodicTroca_EpiEpcF_W = Nothing
			_Higienizacao_EpiEpcF_W = Nothing
			_DataAlt_EpiEpcF_W = Nothing
			_UsrAlt_EpiEpcF_W = Nothing
				' Only FlushAggregateParameters is called, and no WhereClause cache is touched.
				' Where conditions and their caches are left for WhereClauseReset to clear.
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
        ''' <summary>
        ''' One cache per column, filled by the matching Aggregate property on first read and set
        ''' back to Nothing only by AggregateClauseReset.
        ''' </summary>
        Private _Num_EpiEpcF_W As AggregateParameter = Nothing
        Private _NumCapRH_EpiEpcF_W As AggregateParameter = Nothing
        Private _NumExpRFun_EpiEpcF_W As AggregateParameter = Nothing
        Private _NumAmbTrF_EpiEpcF_W As AggregateParameter = Nothing
        Private _NumRiscAmb_EpiEpcF_W As AggregateParameter = Nothing
        Private _CodEqiProtec_EpiEpcF_W As AggregateParameter = Nothing
        Private _TipoEquip_EpiEpcF_W As AggregateParameter = Nothing
        Private _DescEPC_EpiEpcF_W As AggregateParameter = Nothing
        Private _EficEpc_EpiEpcF_W As AggregateParameter = Nothing
        Private _EficEpi_EpiEpcF_W As AggregateParameter = Nothing
        Private _MedProtecao_EpiEpcF_W As AggregateParameter = Nothing
        Private _CondFuncto_EpiEpcF_W As AggregateParameter = Nothing
        Private _PrzValid_EpiEpcF_W As AggregateParameter = Nothing
        Private _PeriodicTroca_EpiEpcF_W As AggregateParameter = Nothing
        Private _Higienizacao_EpiEpcF_W As AggregateParameter = Nothing
        Private _DataAlt_EpiEpcF_W As AggregateParameter = Nothing
        Private _UsrAlt_EpiEpcF_W As AggregateParameter = Nothing
		''' <summary>
		''' Set once in the constructor and read by TearOffAggregateParameter through
		''' _clause._entity, in the same way as the where builder.
		''' </summary>
		Private _entity As BusinessEntity
			''' <summary>
			''' Not cleared by AggregateClauseReset. The tear-off keeps no aggregates itself, so it
			''' can go on being used after a reset.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter
			
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the clause only. Each property reaches the entity's Query through it when it
            ''' is read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_EpiEpcF() As AggregateParameter
                Get
                    ' The AggregateParameter constructor gets only the column name and the
                    ' Parameter. No operand or aggregate kind is passed here, unlike the Equal
                    ' operand given to where conditions.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_EpiEpcF, Parameters.Num_EpiEpcF)
                    ' Aggregates are registered without QuerySource, unlike where conditions.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_EpiEpcF, Parameters.NumCapRH_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumExpRFun_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumExpRFun_EpiEpcF, Parameters.NumExpRFun_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAmbTrF_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAmbTrF_EpiEpcF, Parameters.NumAmbTrF_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRiscAmb_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRiscAmb_EpiEpcF, Parameters.NumRiscAmb_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEqiProtec_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEqiProtec_EpiEpcF, Parameters.CodEqiProtec_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEquip_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEquip_EpiEpcF, Parameters.TipoEquip_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescEPC_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescEPC_EpiEpcF, Parameters.DescEPC_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficEpc_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EficEpc_EpiEpcF, Parameters.EficEpc_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficEpi_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EficEpi_EpiEpcF, Parameters.EficEpi_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MedProtecao_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MedProtecao_EpiEpcF, Parameters.MedProtecao_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondFuncto_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondFuncto_EpiEpcF, Parameters.CondFuncto_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrzValid_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrzValid_EpiEpcF, Parameters.PrzValid_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodicTroca_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PeriodicTroca_EpiEpcF, Parameters.PeriodicTroca_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Higienizacao_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Higienizacao_EpiEpcF, Parameters.Higienizacao_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_EpiEpcF, Parameters.DataAlt_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EpiEpcF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_EpiEpcF, Parameters.UsrAlt_EpiEpcF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

			''' <summary>
			''' The only link from the tear-off back to its AggregateClause and, through it, to the
			''' entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
	End Class
#End Region	

		''' <summary>
		''' Typed column accessors. To tell a null apart from a value, test IsColumnNull or read the
		''' s_ form.
		''' </summary>
		Public Overridable Property Num_EpiEpcF() As Int32
			Get
				' Each access resolves the column again through GetField, using its MyFields slot
				' and the ColumnNames constant. GetInfoData checks EOF and BOF before calling
				' these getters, so callers that read them directly need a current row as well.
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_EpiEpcF, ColumnNames.Num_EpiEpcF))
			End Get
			Set(ByVal Value As Int32)
				' The setter takes a plain Int32, so it cannot write a null. SetColumnNull, or the
				' s_ setter with an empty string, is the only way in this class to clear the
				' column.
				MyBase.SetInteger(MyBase.GetField(fields.Num_EpiEpcF, ColumnNames.Num_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property NumCapRH_EpiEpcF() As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_EpiEpcF, ColumnNames.NumCapRH_EpiEpcF))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_EpiEpcF, ColumnNames.NumCapRH_EpiEpcF), Value)
			End Set
		End Property

		''' <summary>
		''' Int16, matching the SmallInt parameter. The s_ setter parses text through
		''' SetShortAsString.
		''' </summary>
		Public Overridable Property NumExpRFun_EpiEpcF() As Int16
			Get
				' Overridable, and AddNew(info) and GetInfoData both go through Me. An override
				' here therefore also changes how those two methods copy this column.
				Return MyBase.GetShort(MyBase.GetField(fields.NumExpRFun_EpiEpcF, ColumnNames.NumExpRFun_EpiEpcF))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.NumExpRFun_EpiEpcF, ColumnNames.NumExpRFun_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property NumAmbTrF_EpiEpcF() As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumAmbTrF_EpiEpcF, ColumnNames.NumAmbTrF_EpiEpcF))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.NumAmbTrF_EpiEpcF, ColumnNames.NumAmbTrF_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property NumRiscAmb_EpiEpcF() As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumRiscAmb_EpiEpcF, ColumnNames.NumRiscAmb_EpiEpcF))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumRiscAmb_EpiEpcF, ColumnNames.NumRiscAmb_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property CodEqiProtec_EpiEpcF() As String
			Get
				' The column's parameter has a VarChar size of 10. The setter passes the value
				' straight to SetString, and this class checks its length nowhere.
				Return MyBase.GetString(MyBase.GetField(fields.CodEqiProtec_EpiEpcF, ColumnNames.CodEqiProtec_EpiEpcF))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodEqiProtec_EpiEpcF, ColumnNames.CodEqiProtec_EpiEpcF), Value)
			End Set
		End Property

		''' <summary>
		''' Byte, matching the TinyInt parameter.
		''' </summary>
		Public Overridable Property TipoEquip_EpiEpcF() As Byte
			Get
				' Byte covers 0 to 255, so larger or negative values cannot be assigned through
				' this property. Text written through s_TipoEquip_EpiEpcF is converted by
				' SetByteAsString first.
				Return MyBase.GetByte(MyBase.GetField(fields.TipoEquip_EpiEpcF, ColumnNames.TipoEquip_EpiEpcF))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.TipoEquip_EpiEpcF, ColumnNames.TipoEquip_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property DescEPC_EpiEpcF() As String
			Get
				' AddNew(info) and GetInfoData test IsColumnNull before they use this property.
				' That keeps a null DescEPC from being read or written through it during those
				' copies.
				Return MyBase.GetString(MyBase.GetField(fields.DescEPC_EpiEpcF, ColumnNames.DescEPC_EpiEpcF))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.DescEPC_EpiEpcF, ColumnNames.DescEPC_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property EficEpc_EpiEpcF() As Boolean
			Get
				' Returns a plain Boolean with no null state. That is why AddNew(info) and
				' GetInfoData guard each Boolean column with IsColumnNull instead of copying it
				' directly.
				Return MyBase.GetBoolean(MyBase.GetField(fields.EficEpc_EpiEpcF, ColumnNames.EficEpc_EpiEpcF))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.EficEpc_EpiEpcF, ColumnNames.EficEpc_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property EficEpi_EpiEpcF() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.EficEpi_EpiEpcF, ColumnNames.EficEpi_EpiEpcF))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.EficEpi_EpiEpcF, ColumnNames.EficEpi_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property MedProtecao_EpiEpcF() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.MedProtecao_EpiEpcF, ColumnNames.MedProtecao_EpiEpcF))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.MedProtecao_EpiEpcF, ColumnNames.MedProtecao_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property CondFuncto_EpiEpcF() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.CondFuncto_EpiEpcF, ColumnNames.CondFuncto_EpiEpcF))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.CondFuncto_EpiEpcF, ColumnNames.CondFuncto_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property PrzValid_EpiEpcF() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.PrzValid_EpiEpcF, ColumnNames.PrzValid_EpiEpcF))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.PrzValid_EpiEpcF, ColumnNames.PrzValid_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property PeriodicTroca_EpiEpcF() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.PeriodicTroca_EpiEpcF, ColumnNames.PeriodicTroca_EpiEpcF))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.PeriodicTroca_EpiEpcF, ColumnNames.PeriodicTroca_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property Higienizacao_EpiEpcF() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Higienizacao_EpiEpcF, ColumnNames.Higienizacao_EpiEpcF))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Higienizacao_EpiEpcF, ColumnNames.Higienizacao_EpiEpcF), Value)
			End Set
		End Property

		''' <summary>
		''' DateTime. ValidaDadosNotNull requires this value to differ from midnight before AddNew,
		''' Insert or Alter.
		''' </summary>
		Public Overridable Property DataAlt_EpiEpcF() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_EpiEpcF, ColumnNames.DataAlt_EpiEpcF))
			End Get
			Set(ByVal Value As DateTime)
				' The setter does no check of its own. The midnight test runs only in
				' ValidaDadosNotNull, on the info object, so assigning midnight directly to a
				' loaded row is not refused here.
				MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_EpiEpcF, ColumnNames.DataAlt_EpiEpcF), Value)
			End Set
		End Property

		Public Overridable Property UsrAlt_EpiEpcF() As String
			Get
				' The parameter allows 8 characters. ValidaDadosNotNull rejects Nothing in the
				' info object, but an empty string still reaches this setter.
				Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_EpiEpcF, ColumnNames.UsrAlt_EpiEpcF))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrAlt_EpiEpcF, ColumnNames.UsrAlt_EpiEpcF), Value)
			End Set
		End Property


	''' <summary>
	''' String form of the column. A null reads as an empty string, and writing an empty string sets
	''' the column null. In VB, Nothing compares equal to String.Empty, so writing Nothing also sets
	''' null. Any other text is parsed by SetIntegerAsString and written through the typed property.
	''' </summary>
	Public Overridable Property s_Num_EpiEpcF() As String
		Get
			' The null test uses the column name before GetField is called, so the typed
			' conversion never runs on a null.
			If Me.IsColumnNull(ColumnNames.Num_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_EpiEpcF, ColumnNames.Num_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			' This also applies to key columns: writing an empty string here makes this key column
			' null.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_EpiEpcF)
			Else
				' Goes through the Overridable typed setter, so an override of Num_EpiEpcF also
				' sees writes made through this string form. Example: writing "42" sets
				' Num_EpiEpcF to 42 if SetIntegerAsString parses it, and writing "" makes
				' IsColumnNull true, after which the getter returns "".
				Me.Num_EpiEpcF = SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCapRH_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_EpiEpcF, ColumnNames.NumCapRH_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCapRH_EpiEpcF)
			Else
				Me.NumCapRH_EpiEpcF = SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumExpRFun_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumExpRFun_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumExpRFun_EpiEpcF, ColumnNames.NumExpRFun_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumExpRFun_EpiEpcF)
			Else
				' The parsed value must fit Int16. Text holding a number above 32767 cannot be
				' stored in this property, whatever SetShortAsString does with it.
				Me.NumExpRFun_EpiEpcF = SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumAmbTrF_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAmbTrF_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumAmbTrF_EpiEpcF, ColumnNames.NumAmbTrF_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumAmbTrF_EpiEpcF)
			Else
				Me.NumAmbTrF_EpiEpcF = SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumRiscAmb_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumRiscAmb_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRiscAmb_EpiEpcF, ColumnNames.NumRiscAmb_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumRiscAmb_EpiEpcF)
			Else
				Me.NumRiscAmb_EpiEpcF = SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, an empty string cannot be stored as a value through this property,
	''' because it always becomes null.
	''' </summary>
	Public Overridable Property s_CodEqiProtec_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodEqiProtec_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEqiProtec_EpiEpcF, ColumnNames.CodEqiProtec_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodEqiProtec_EpiEpcF)
			Else
				' SetStringAsString is applied even though the column already holds text. Whatever
				' it does to the text also happens to every non-empty value written here.
				Me.CodEqiProtec_EpiEpcF = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoEquip_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoEquip_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEquip_EpiEpcF, ColumnNames.TipoEquip_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoEquip_EpiEpcF)
			Else
				' Like the typed property, this ends in a Byte assignment. Text that does not give
				' a value from 0 to 255 cannot be stored in the column this way.
				Me.TipoEquip_EpiEpcF = SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescEPC_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.DescEPC_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescEPC_EpiEpcF, ColumnNames.DescEPC_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DescEPC_EpiEpcF)
			Else
				Me.DescEPC_EpiEpcF = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Null, true and false map to an empty string and to the text from GetBooleanAsString. The
	''' setter parses text through SetBooleanAsString.
	''' </summary>
	Public Overridable Property s_EficEpc_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.EficEpc_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EficEpc_EpiEpcF, ColumnNames.EficEpc_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EficEpc_EpiEpcF)
			Else
				' Writing "" makes the column null. AddNew(info) and GetInfoData then treat it
				' separately from False, through their IsColumnNull tests.
				Me.EficEpc_EpiEpcF = SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EficEpi_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.EficEpi_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EficEpi_EpiEpcF, ColumnNames.EficEpi_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EficEpi_EpiEpcF)
			Else
				Me.EficEpi_EpiEpcF = SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_MedProtecao_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.MedProtecao_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MedProtecao_EpiEpcF, ColumnNames.MedProtecao_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.MedProtecao_EpiEpcF)
			Else
				Me.MedProtecao_EpiEpcF = SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CondFuncto_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.CondFuncto_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CondFuncto_EpiEpcF, ColumnNames.CondFuncto_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CondFuncto_EpiEpcF)
			Else
				Me.CondFuncto_EpiEpcF = SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PrzValid_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.PrzValid_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PrzValid_EpiEpcF, ColumnNames.PrzValid_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PrzValid_EpiEpcF)
			Else
				Me.PrzValid_EpiEpcF = SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PeriodicTroca_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.PeriodicTroca_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PeriodicTroca_EpiEpcF, ColumnNames.PeriodicTroca_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PeriodicTroca_EpiEpcF)
			Else
				Me.PeriodicTroca_EpiEpcF = SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Higienizacao_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.Higienizacao_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Higienizacao_EpiEpcF, ColumnNames.Higienizacao_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Higienizacao_EpiEpcF)
			Else
				Me.Higienizacao_EpiEpcF = SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Null maps to an empty string. Other text is parsed by SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataAlt_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_EpiEpcF, ColumnNames.DataAlt_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAlt_EpiEpcF)
			Else
				' Writing "" here makes DataAlt null in the loaded row. ValidaDadosNotNull checks
				' only info objects, so a null set this way is not caught by it.
				Me.DataAlt_EpiEpcF = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_EpiEpcF() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_EpiEpcF) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_EpiEpcF, ColumnNames.UsrAlt_EpiEpcF))
			End If
	
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_EpiEpcF)
			Else
				' Non-empty text goes through the typed UsrAlt setter, so it still has to fit the
				' 8-character parameter when the row is written.
				Me.UsrAlt_EpiEpcF = SetStringAsString(value)
			End If
		End Set
	End Property


    ''' <summary>
    ''' Where and Aggregate build separate clause objects with separate caches, but both register
    ''' their parameters on the same Query of this entity.
    ''' </summary>
    Private m_Where As WhereClause = Nothing
	''' <summary>
	''' Created on first access and kept for the lifetime of the entity, so its cached parameters
	''' persist until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
	
		Get
			If (m_Where Is Nothing) Then
				m_Where = New WhereClause(Me)
			End If
	
			Return m_Where
		End Get
	
	End Property	

    ''' <summary>
    ''' Nothing until Aggregate is first read. Only AggregateClauseReset empties the caches of the
    ''' clause kept here.
    ''' </summary>
    Private m_Aggregate As AggregateClause = Nothing
	''' <summary>
	''' Created on first access and kept for the lifetime of the entity, so its cached parameters
	''' persist until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
	Get
		If ( m_Aggregate Is Nothing ) Then
			m_Aggregate = New AggregateClause(Me)
		End If

		Return m_Aggregate
	End Get
		
	End Property

	''' <summary>
	''' Builds a positional INSERT with one bracketed column and one ? for each parameter from
	''' CreateParameters, in that order, so the k-th ? belongs to the k-th parameter. With all 17
	''' parameters and QuerySource as set in the constructor, the text is INSERT INTO
	''' [EpcEpiAmbTrabFunc] ([Num_EpiEpcF],[NumCapRH_EpiEpcF],...,[UsrAlt_EpiEpcF]) VALUES
	''' (?,?,...,?) with 17 placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Dim columns As New System.Text.StringBuilder()
		Dim values As New System.Text.StringBuilder()
		' CreateParameters runs before the loop, so cmd.Parameters holds exactly the 17 parameters
		' it appends. Example: after the first two passes, columns is
		' "[Num_EpiEpcF],[NumCapRH_EpiEpcF]," and values is "?,?,", before the trailing commas are
		' cut.
		Me.CreateParameters(cmd)
		For Each p As Parameter in cmd.Parameters
		    ' Each parameter adds one bracketed column and one ? in the same pass, which keeps the
		    ' two lists the same length and in the same order.
		    columns.Append("[")
			' The column name is the parameter name with its @ removed, so renaming a parameter in
			' Parameters also renames the column this INSERT writes.
			columns.Append(p.Name.Replace("@", ""))
			columns.Append("],")
			
			' Every value is a bare ?, so values are bound by position. The order of appends in
			' CreateParameters decides which value goes into which column.
			values.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma from each list. It needs at least one
		' parameter, because an empty builder would give a length of -1 and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource,columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
		
	End Function
	

	''' <summary>
	''' Uses the same 17 parameters, in the same order, as the insert. GetSQLUpdate produces the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' Nothing here marks which of the 17 parameters are key columns, so GetSQLUpdate has to
		' work that out on its own when it builds the statement text from this collection.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function
	

	''' <summary>
	''' Only the five key parameters are appended, in column declaration order. The text built from
	''' them comes first, followed by the DELETE with the key condition from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim sb As New System.Text.StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameters are appended, and no value is assigned to them in this method.
		' The values reach the command later, before it is run.
		cmd.Parameters.Append(Parameters.Num_EpiEpcF)
		cmd.Parameters.Append(Parameters.NumCapRH_EpiEpcF)
		cmd.Parameters.Append(Parameters.NumExpRFun_EpiEpcF)
		cmd.Parameters.Append(Parameters.NumAmbTrF_EpiEpcF)
		cmd.Parameters.Append(Parameters.NumRiscAmb_EpiEpcF)
		' The same helper that LoadByPrimaryKey calls with a ListDictionary is called here with
		' the command. Its result becomes the start of CommandText.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		With cmd
			' The With block only shortens the references to cmd. The text set above is kept, and
			' the DELETE statement is appended after it.
			.CommandText = .CommandText + "DELETE FROM [" + QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		End With
		Return cmd
		
	End Function


	#Region "Parameters"
    ''' <summary>
    ''' Names, SQL types and sizes of the column parameters. Size is 0 for fixed-size types. For
    ''' VarChar the size is the maximum length: 10 for CodEqiProtec, 70 for DescEPC and 8 for
    ''' UsrAlt. Each name without its @ must equal the column name, because GetInsertCommand and
    ''' AddJoinCondition derive the column from it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
		''' <summary>
		''' Every read calls CriaADODBAParameter again rather than returning a stored field.
		''' </summary>
		Public Shared ReadOnly Property Num_EpiEpcF As Parameter
            Get
                ' Int, matching the Int32 type of Num_EpiEpcF and of its LoadByPrimaryKey
                ' argument. Size 0 is passed because Int has a fixed size.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_EpiEpcF", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCapRH_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_EpiEpcF", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumExpRFun_EpiEpcF As Parameter
            Get
                ' SmallInt, matching the Int16 type of NumExpRFun_EpiEpcF and of its
                ' LoadByPrimaryKey argument.
                Return UAUADODBUtil.CriaADODBAParameter("@NumExpRFun_EpiEpcF", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumAmbTrF_EpiEpcF As Parameter
            Get
                ' SmallInt, matching the Int16 type of NumAmbTrF_EpiEpcF and of its argument in
                ' LoadByPrimaryKey and Delete.
                Return UAUADODBUtil.CriaADODBAParameter("@NumAmbTrF_EpiEpcF", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumRiscAmb_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRiscAmb_EpiEpcF", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodEqiProtec_EpiEpcF As Parameter
            Get
                ' VarChar with size 10. This is the only size set for CodEqiProtec, because
                ' neither the typed property nor ValidaDadosNotNull checks the length.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEqiProtec_EpiEpcF", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property TipoEquip_EpiEpcF As Parameter
            Get
                ' TinyInt, matching the Byte type of TipoEquip_EpiEpcF.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEquip_EpiEpcF", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescEPC_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescEPC_EpiEpcF", System.Data.SqlDbType.VarChar, 70)
            End Get
        End Property
        Public Shared ReadOnly Property EficEpc_EpiEpcF As Parameter
            Get
                ' Bit, matching the Boolean property. The six Boolean columns from EficEpc to
                ' Higienizacao all use Bit with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@EficEpc_EpiEpcF", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EficEpi_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EficEpi_EpiEpcF", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MedProtecao_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MedProtecao_EpiEpcF", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CondFuncto_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CondFuncto_EpiEpcF", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PrzValid_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrzValid_EpiEpcF", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PeriodicTroca_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodicTroca_EpiEpcF", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Higienizacao_EpiEpcF As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Higienizacao_EpiEpcF", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_EpiEpcF As Parameter
            Get
                ' DateTime, matching DataAlt_EpiEpcF, which is the column ValidaDadosNotNull
                ' compares against midnight.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_EpiEpcF", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_EpiEpcF As Parameter
            Get
                ' VarChar with size 8. This is the smallest string size in the table.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_EpiEpcF", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

	End Class
	#End Region	

	''' <summary>
	''' Appends all 17 parameters in column declaration order. The INSERT takes both its column list
	''' and its placeholders from this order. A new column needs an entry here as well as in
	''' Parameters and ColumnNames, or it is never written.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		' Example: the sixth append is CodEqiProtec, so in the INSERT the sixth bracketed column
		' and the sixth ? both belong to CodEqiProtec_EpiEpcF. Inserting a new append in the
		' middle shifts every later pair together.
		cmd.Parameters.Append(Parameters.Num_EpiEpcF)
		cmd.Parameters.Append(Parameters.NumCapRH_EpiEpcF)
		cmd.Parameters.Append(Parameters.NumExpRFun_EpiEpcF)
		cmd.Parameters.Append(Parameters.NumAmbTrF_EpiEpcF)
		cmd.Parameters.Append(Parameters.NumRiscAmb_EpiEpcF)
		cmd.Parameters.Append(Parameters.CodEqiProtec_EpiEpcF)
		cmd.Parameters.Append(Parameters.TipoEquip_EpiEpcF)
		cmd.Parameters.Append(Parameters.DescEPC_EpiEpcF)
		cmd.Parameters.Append(Parameters.EficEpc_EpiEpcF)
		cmd.Parameters.Append(Parameters.EficEpi_EpiEpcF)
		cmd.Parameters.Append(Parameters.MedProtecao_EpiEpcF)
		cmd.Parameters.Append(Parameters.CondFuncto_EpiEpcF)
		cmd.Parameters.Append(Parameters.PrzValid_EpiEpcF)
		cmd.Parameters.Append(Parameters.PeriodicTroca_EpiEpcF)
		cmd.Parameters.Append(Parameters.Higienizacao_EpiEpcF)
		cmd.Parameters.Append(Parameters.DataAlt_EpiEpcF)
		cmd.Parameters.Append(Parameters.UsrAlt_EpiEpcF)

	End Sub
	 
	''' <summary>
	''' A new array is built on each call, so a caller that changes the returned array does not
	''' change the key list seen by later calls.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		' The key is composite, with five columns. This order matches the argument order of
		' LoadByPrimaryKey, Delete and ValidaDELETE. It does not match the order in which the key
		' parameters are appended to commands.
		Return New String() {ColumnNames.NumAmbTrF_EpiEpcF, ColumnNames.NumCapRH_EpiEpcF, ColumnNames.NumExpRFun_EpiEpcF, ColumnNames.NumRiscAmb_EpiEpcF, ColumnNames.Num_EpiEpcF}
	
	End Function


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so
    ''' every call costs Index moves. An Index at or beyond RowCount leaves the cursor on the last
    ''' row. An Index at or below zero leaves it on the first row. With 3 rows, Item(1) lands on the
    ''' second row, Item(3) and Item(7) end on the last row, and Item(-1) lands on the first row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' RowCount is read on every call, so the bounds follow the rows currently loaded. Example:
        ' with no rows, Index 0 satisfies 0 >= 0, so the code rewinds and the loop from 0 to -2
        ' runs no steps.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' RowCount - 1 moves from the first row end on the last row.
            For i As Integer = 0 To MyBase.RowCount - 2
                ' Each MoveNext steps from the first row toward the last. With 4 rows the loop
                ' runs for i = 0, 1 and 2, which is three moves, ending on the fourth row.
                MyBase.MoveNext()
            Next
            Return
        End If

        ' Negative indexes are clamped to the first row instead of raising an error.
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        MyBase.Rewind()
        ' Example: Item(2) with 5 rows rewinds, then runs i = 0 and 1, two moves, and stops on the
        ' third row. A later Item call starts from a rewind again, not from here.
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub


	''' <summary>
	''' Dim at class level is private in VB. The field stays Nothing until Joins is first read.
	''' </summary>
	Dim _joins As JoinsProxy = Nothing

	''' <summary>
	''' Wraps a single JoinParameter. Conditions are stored in its JoinConditions dictionary keyed
	''' by name, so each key holds at most one condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

            ''' <summary>
            ''' Holds the JoinParameter itself, not the JoinClause. Conditions it adds are therefore
            ''' found by every JoinClause that wraps the same JoinParameter.
            ''' </summary>
            <System.Runtime.InteropServices.ComVisible(False)>
            Public Class TearOffJoinParameter

                Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub

                Public ReadOnly Property Num_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        ' An existing condition for this column is reused, so repeated access
                        ' never adds a second condition on the same column. A new condition uses
                        ' Equal and the table name EpcEpiAmbTrabFunc.
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Num_EpiEpcF) Then
                            ' Example: reading TearOff.Num_EpiEpcF twice returns the same
                            ' JoinCondition both times. The where tear-off instead registers a new
                            ' condition on every read.
                            where = _clause.JoinConditions(ColumnNames.Num_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.Num_EpiEpcF, _
                                                 Parameters.Num_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            ' Adding through the JoinParameter puts the condition into
                            ' JoinConditions under the bare column name, which is the key the
                            ' ContainsKey test above looks up. That is what lets later reads find
                            ' it instead of adding another.
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumCapRH_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.NumCapRH_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.NumCapRH_EpiEpcF, _
                                                 Parameters.NumCapRH_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumExpRFun_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.NumExpRFun_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.NumExpRFun_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.NumExpRFun_EpiEpcF, _
                                                 Parameters.NumExpRFun_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumAmbTrF_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.NumAmbTrF_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.NumAmbTrF_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.NumAmbTrF_EpiEpcF, _
                                                 Parameters.NumAmbTrF_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumRiscAmb_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.NumRiscAmb_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.NumRiscAmb_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.NumRiscAmb_EpiEpcF, _
                                                 Parameters.NumRiscAmb_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodEqiProtec_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.CodEqiProtec_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.CodEqiProtec_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.CodEqiProtec_EpiEpcF, _
                                                 Parameters.CodEqiProtec_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property TipoEquip_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.TipoEquip_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.TipoEquip_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.TipoEquip_EpiEpcF, _
                                                 Parameters.TipoEquip_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DescEPC_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.DescEPC_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.DescEPC_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.DescEPC_EpiEpcF, _
                                                 Parameters.DescEPC_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property EficEpc_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.EficEpc_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.EficEpc_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.EficEpc_EpiEpcF, _
                                                 Parameters.EficEpc_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property EficEpi_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.EficEpi_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.EficEpi_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.EficEpi_EpiEpcF, _
                                                 Parameters.EficEpi_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property MedProtecao_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.MedProtecao_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.MedProtecao_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.MedProtecao_EpiEpcF, _
                                                 Parameters.MedProtecao_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CondFuncto_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.CondFuncto_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.CondFuncto_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.CondFuncto_EpiEpcF, _
                                                 Parameters.CondFuncto_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PrzValid_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.PrzValid_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.PrzValid_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.PrzValid_EpiEpcF, _
                                                 Parameters.PrzValid_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PeriodicTroca_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.PeriodicTroca_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.PeriodicTroca_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.PeriodicTroca_EpiEpcF, _
                                                 Parameters.PeriodicTroca_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Higienizacao_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.Higienizacao_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.Higienizacao_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.Higienizacao_EpiEpcF, _
                                                 Parameters.Higienizacao_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataAlt_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.DataAlt_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.DataAlt_EpiEpcF, _
                                                 Parameters.DataAlt_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAlt_EpiEpcF() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_EpiEpcF) Then
                            where = _clause.JoinConditions(ColumnNames.UsrAlt_EpiEpcF)
                        Else
                            where = New JoinCondition( _
                                    ColumnNames.UsrAlt_EpiEpcF, _
                                                 Parameters.UsrAlt_EpiEpcF, "", WhereParameter.Operand.Equal, False, Nothing, "EpcEpiAmbTrabFunc")
                            _clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' The JoinParameter passed in by JoinClause.TearOff. This object never replaces
                ''' it.
                ''' </summary>
                Private _clause as JoinParameter
            End Class

            ''' <summary>
            ''' Each wrapper starts with empty _J caches and no tear-off. The conditions already in
            ''' the JoinParameter are kept and are found through TearOff.
            ''' </summary>
            Public Sub New(ByVal JParameter As JoinParameter)
                Me._joinparameter = JParameter
            End Sub


            ''' <summary>
            ''' Created once for each wrapper, around the same JoinParameter the wrapper holds.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    If _tearOff Is Nothing Then
                        ' Built around the same JoinParameter this wrapper holds, so conditions
                        ' from TearOff and from AddJoinCondition end up in one dictionary.
                        _tearOff = new TearOffJoinParameter(Me._joinparameter)
                    End If

                    Return (_tearOff)
                End Get
            End Property


            ''' <summary>
            ''' Result columns are stored in the JoinParameter, not in this wrapper. They remain
            ''' after the wrapper returned by JoinsProxy.Item is discarded.
            ''' </summary>
            Public Sub AddResultColumn(ByVal ColumnName As String)
                Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

            Public Sub ClearResultColumn()
                Me._joinparameter.ClearResultColumnFromJoinedTable()
            End Sub

            ''' <summary>
            ''' This clears the dictionary of the shared JoinParameter, so the conditions are
            ''' removed for every wrapper of this join. The _J fields of this wrapper are set
            ''' back to Nothing as well.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                ' Protected, so only JoinClause and classes derived from it can call it. Other
                ' wrappers of the same JoinParameter keep their own _J fields, which can still
                ' hold conditions that are no longer in the dictionary.
                Me._joinparameter.JoinConditions.Clear()
                Me._Num_EpiEpcF_J = Nothing
                Me._NumCapRH_EpiEpcF_J = Nothing
                Me._NumExpRFun_EpiEpcF_J = Nothing
                Me._NumAmbTrF_EpiEpcF_J = Nothing
                Me._NumRiscAmb_EpiEpcF_J = Nothing
                Me._CodEqiProtec_EpiEpcF_J = Nothing
                Me._TipoEquip_EpiEpcF_J = Nothing
                Me._DescEPC_EpiEpcF_J = Nothing
                Me._EficEpc_EpiEpcF_J = Nothing
                Me._EficEpi_EpiEpcF_J = Nothing
                Me._MedProtecao_EpiEpcF_J = Nothing
                Me._CondFuncto_EpiEpcF_J = Nothing
                Me._PrzValid_EpiEpcF_J = Nothing
                Me._PeriodicTroca_EpiEpcF_J = Nothing
                Me._Higienizacao_EpiEpcF_J = Nothing
                Me._DataAlt_EpiEpcF_J = Nothing
                Me._UsrAlt_EpiEpcF_J = Nothing
            End Sub

            ''' <summary>
            ''' Without a FromJoinClause, the key is the bare column name, which is the same key the
            ''' TearOff properties use. So AddJoinCondition(Nothing, Parameters.Num_EpiEpcF) and
            ''' TearOff.Num_EpiEpcF share a single condition. With a FromJoinClause whose alias is F
            ''' and Parameters.NumCapRH_EpiEpcF, the key becomes "[F].[NumCapRH_EpiEpcF]".
            ''' </summary>
            Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                  ByVal ColumnParameter As Parameter, _
                  Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

                Dim cond As JoinCondition
                Dim strToJoinAlias As String

                If (FromJoinClause Is Nothing) Then
                    ' Replace removes every @ in the name. The names in the Parameters class have
                    ' only the leading one, so the key is the plain column name, such as
                    ' "NumCapRH_EpiEpcF".
                    strToJoinAlias = ColumnParameter.Name.Replace("@", "")
                Else
                    strToJoinAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." +
                                     "[" + ColumnParameter.Name.Replace("@", "") + "]"
                End If

                ' When the key already exists, the stored condition is returned and the Operand
                ' argument of this call is ignored.
                If Me._joinparameter.JoinConditions.ContainsKey(strToJoinAlias) Then
                    cond = Me._joinparameter.JoinConditions(strToJoinAlias)
                Else
                    ' New conditions here are created with Nothing as the last argument, where the
                    ' TearOff conditions pass "EpcEpiAmbTrabFunc".
                    cond = New JoinCondition(strToJoinAlias,
                        ColumnParameter, "", Operand, False, Nothing, Nothing)
                    ' This is the JoinParameter's own AddJoinCondition, not the function it is
                    ' called from, so there is no recursion. It places the new condition in the
                    ' dictionary that the ContainsKey test above reads.
                    Me._joinparameter.AddJoinCondition(cond)
                End If

                Return cond
            End Function

            ''' <summary>
            ''' Caches for the column properties below. Each is filled from TearOff on first read
            ''' and cleared only by ClearJoinConditions.
            ''' </summary>
            Private _Num_EpiEpcF_J As JoinCondition = Nothing
            Private _NumCapRH_EpiEpcF_J As JoinCondition = Nothing
            Private _NumExpRFun_EpiEpcF_J As JoinCondition = Nothing
            Private _NumAmbTrF_EpiEpcF_J As JoinCondition = Nothing
            Private _NumRiscAmb_EpiEpcF_J As JoinCondition = Nothing
            Private _CodEqiProtec_EpiEpcF_J As JoinCondition = Nothing
            Private _TipoEquip_EpiEpcF_J As JoinCondition = Nothing
            Private _DescEPC_EpiEpcF_J As JoinCondition = Nothing
            Private _EficEpc_EpiEpcF_J As JoinCondition = Nothing
            Private _EficEpi_EpiEpcF_J As JoinCondition = Nothing
            Private _MedProtecao_EpiEpcF_J As JoinCondition = Nothing
            Private _CondFuncto_EpiEpcF_J As JoinCondition = Nothing
            Private _PrzValid_EpiEpcF_J As JoinCondition = Nothing
            Private _PeriodicTroca_EpiEpcF_J As JoinCondition = Nothing
            Private _Higienizacao_EpiEpcF_J As JoinCondition = Nothing
            Private _DataAlt_EpiEpcF_J As JoinCondition = Nothing
            Private _UsrAlt_EpiEpcF_J As JoinCondition = Nothing

            ''' <summary>
            ''' TearOff already returns the stored condition for the column, so this cache only
            ''' saves the dictionary lookup. Both paths give the same object until the dictionary is
            ''' cleared.
            ''' </summary>
            Public ReadOnly Property Num_EpiEpcF() As JoinCondition
                Get
                    If _Num_EpiEpcF_J Is Nothing Then
                        _Num_EpiEpcF_J = TearOff.Num_EpiEpcF
                    End If
                    Return _Num_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property NumCapRH_EpiEpcF() As JoinCondition
                Get
                    If _NumCapRH_EpiEpcF_J Is Nothing Then
                        _NumCapRH_EpiEpcF_J = TearOff.NumCapRH_EpiEpcF
                    End If
                    Return _NumCapRH_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property NumExpRFun_EpiEpcF() As JoinCondition
                Get
                    If _NumExpRFun_EpiEpcF_J Is Nothing Then
                        _NumExpRFun_EpiEpcF_J = TearOff.NumExpRFun_EpiEpcF
                    End If
                    Return _NumExpRFun_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property NumAmbTrF_EpiEpcF() As JoinCondition
                Get
                    If _NumAmbTrF_EpiEpcF_J Is Nothing Then
                        _NumAmbTrF_EpiEpcF_J = TearOff.NumAmbTrF_EpiEpcF
                    End If
                    Return _NumAmbTrF_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property NumRiscAmb_EpiEpcF() As JoinCondition
                Get
                    If _NumRiscAmb_EpiEpcF_J Is Nothing Then
                        _NumRiscAmb_EpiEpcF_J = TearOff.NumRiscAmb_EpiEpcF
                    End If
                    Return _NumRiscAmb_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property CodEqiProtec_EpiEpcF() As JoinCondition
                Get
                    If _CodEqiProtec_EpiEpcF_J Is Nothing Then
                        _CodEqiProtec_EpiEpcF_J = TearOff.CodEqiProtec_EpiEpcF
                    End If
                    Return _CodEqiProtec_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property TipoEquip_EpiEpcF() As JoinCondition
                Get
                    If _TipoEquip_EpiEpcF_J Is Nothing Then
                        _TipoEquip_EpiEpcF_J = TearOff.TipoEquip_EpiEpcF
                    End If
                    Return _TipoEquip_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property DescEPC_EpiEpcF() As JoinCondition
                Get
                    If _DescEPC_EpiEpcF_J Is Nothing Then
                        _DescEPC_EpiEpcF_J = TearOff.DescEPC_EpiEpcF
                    End If
                    Return _DescEPC_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property EficEpc_EpiEpcF() As JoinCondition
                Get
                    If _EficEpc_EpiEpcF_J Is Nothing Then
                        _EficEpc_EpiEpcF_J = TearOff.EficEpc_EpiEpcF
                    End If
                    Return _EficEpc_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property EficEpi_EpiEpcF() As JoinCondition
                Get
                    If _EficEpi_EpiEpcF_J Is Nothing Then
                        _EficEpi_EpiEpcF_J = TearOff.EficEpi_EpiEpcF
                    End If
                    Return _EficEpi_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property MedProtecao_EpiEpcF() As JoinCondition
                Get
                    If _MedProtecao_EpiEpcF_J Is Nothing Then
                        _MedProtecao_EpiEpcF_J = TearOff.MedProtecao_EpiEpcF
                    End If
                    Return _MedProtecao_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property CondFuncto_EpiEpcF() As JoinCondition
                Get
                    If _CondFuncto_EpiEpcF_J Is Nothing Then
                        _CondFuncto_EpiEpcF_J = TearOff.CondFuncto_EpiEpcF
                    End If
                    Return _CondFuncto_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property PrzValid_EpiEpcF() As JoinCondition
                Get
                    If _PrzValid_EpiEpcF_J Is Nothing Then
                        _PrzValid_EpiEpcF_J = TearOff.PrzValid_EpiEpcF
                    End If
                    Return _PrzValid_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property PeriodicTroca_EpiEpcF() As JoinCondition
                Get
                    If _PeriodicTroca_EpiEpcF_J Is Nothing Then
                        _PeriodicTroca_EpiEpcF_J = TearOff.PeriodicTroca_EpiEpcF
                    End If
                    Return _PeriodicTroca_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property Higienizacao_EpiEpcF() As JoinCondition
                Get
                    If _Higienizacao_EpiEpcF_J Is Nothing Then
                        _Higienizacao_EpiEpcF_J = TearOff.Higienizacao_EpiEpcF
                    End If
                    Return _Higienizacao_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property DataAlt_EpiEpcF() As JoinCondition
                Get
                    If _DataAlt_EpiEpcF_J Is Nothing Then
                        _DataAlt_EpiEpcF_J = TearOff.DataAlt_EpiEpcF
                    End If
                    Return _DataAlt_EpiEpcF_J
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EpiEpcF() As JoinCondition
                Get
                    If _UsrAlt_EpiEpcF_J Is Nothing Then
                        _UsrAlt_EpiEpcF_J = TearOff.UsrAlt_EpiEpcF
                    End If
                    Return _UsrAlt_EpiEpcF_J
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor. It is the object shared with TearOff and with every
            ''' other wrapper that JoinsProxy creates for the same alias.
            ''' </summary>
            Private _joinparameter As JoinParameter
            ''' <summary>
            ''' Created on first use of TearOff. ClearJoinConditions leaves it in place, so it keeps
            ''' pointing at the same JoinParameter.
            ''' </summary>
            Private _tearOff As TearOffJoinParameter
    End Class

	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Starts with no joins of its own. Whatever it holds comes from the ListJoinsParameter
        ''' members it inherits.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each call returns a new JoinClause around the stored join, or Nothing for an unknown
        ''' alias, so callers must check for Nothing. The _J caches live only as long as one
        ''' wrapper, while the conditions themselves stay in the JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and Item come from ListJoinsParameter and are called with the joined
                ' alias.
                If MyBase.Contains(JoinedAlias) Then
                    ' Example: Joins("X") read twice gives two different JoinClause objects. When
                    ' MyBase.Item returns the same JoinParameter both times, a condition added
                    ' through the first is found by the second's TearOff, but the second starts
                    ' with empty _J caches.
                    Return(New JoinClause(MyBase.Item(JoinedAlias)))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

	''' <summary>
	''' The proxy is created on first access and passed to Query.SetJoins only once. Later accesses
	''' return the same proxy, so joins added through it reach that same query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
	
		Get

			If _joins is Nothing Then
				_joins = new JoinsProxy()	
				' The empty proxy is handed to the Query at creation. Joins added to it afterwards
				' are therefore already attached, with no second SetJoins call.
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get

	End Property

    ''' <summary>
    ''' Shared check for AddNew, Insert and Alter. Throw without an argument rethrows the caught
    ''' exception with its original stack.
    ''' </summary>
    Private Sub ValidaDados(objEpcEpiAmbTrabFuncInfo As EpcEpiAmbTrabFuncInfo)

        Try
            ' Only ValidaDadosNotNull runs here. A new check added inside this Try applies to
            ' AddNew, Insert and Alter alike, since all three call ValidaDados first.
            ValidaDadosNotNull(         objEpcEpiAmbTrabFuncInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Its parameters follow GetPrimaryKeyFields order. Both Delete overloads call it before
    ''' anything is removed, so a check added here would run on every delete path.
    ''' </summary>
    Private Sub ValidaDELETE(NumAmbTrF_EpiEpcF As Int16, NumCapRH_EpiEpcF As Int32, NumExpRFun_EpiEpcF As Int16, NumRiscAmb_EpiEpcF As Int32, Num_EpiEpcF As Int32)

        Try     

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Collects every missing required value before throwing, so a single exception names all of
    ''' them. CodEqiProtec and UsrAlt fail only when they are Nothing, and an empty string passes.
    ''' DataAlt fails when it equals the midnight value given by CDate. With CodEqiProtec and UsrAlt
    ''' both missing, the list is "CodEqiProtec_EpiEpcF,UsrAlt_EpiEpcF," with the trailing comma
    ''' included.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objEpcEpiAmbTrabFuncInfo As EpcEpiAmbTrabFuncInfo)

        Dim strErros As String

        ' Starts empty, so the test at the end can tell whether any check added a name.
        strErros = ""
        Try

            ' Only the info object is checked, never the loaded row. If the info object is
            ' Nothing, this first property read raises NullReferenceException, which the Catch
            ' passes on unchanged.
            If objEpcEpiAmbTrabFuncInfo.CodEqiProtec_EpiEpcF Is Nothing Then
                strErros = strErros & "CodEqiProtec_EpiEpcF,"
            End If

            ' A DataAlt equal to this converted midnight value is reported as missing, in the same
            ' way as a Nothing string.
            If objEpcEpiAmbTrabFuncInfo.DataAlt_EpiEpcF = CDate("#12:00:00 AM#") Then
                strErros = strErros & "DataAlt_EpiEpcF,"
            End If

            ' UsrAlt is the last required value checked. Example: with only UsrAlt missing,
            ' strErros is "UsrAlt_EpiEpcF,".
            If objEpcEpiAmbTrabFuncInfo.UsrAlt_EpiEpcF Is Nothing Then
                strErros = strErros & "UsrAlt_EpiEpcF,"
            End If

            ' Only a non-empty list raises an exception. When every required value is present, the
            ' method returns normally.
            If strErros <> "" Then
                ' The exception gets an empty first argument and the comma-separated list as its
                ' second. Example: with only DataAlt at midnight, that list is "DataAlt_EpiEpcF,".
                Throw New ExceptionValoresInvalidos("", strErros)
            End If

        Catch ex As Exception
            ' Throw without an argument keeps the ExceptionValoresInvalidos raised above, or any
            ' error from reading the info object, exactly as it was on its way up to ValidaDados.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates the info object, then either reuses the loaded row with the same key or appends a
    ''' new row, and finally copies every column from the info object. When rows are loaded this
    ''' acts as an in-memory upsert: a second call with the same key overwrites the existing row
    ''' rather than adding a duplicate. When nothing is loaded it always appends.
    ''' </summary>
    Public Overloads Sub AddNew(objEpcEpiAmbTrabFuncInfo As EpcEpiAmbTrabFuncInfo)

        ' The Try only rethrows, so a failure partway through the assignments below leaves the
        ' target row with some columns already written.
        Try
            ' Validation runs before any row is touched, so a rejected info object leaves the row
            ' set and the cursor unchanged.
            ValidaDados(objEpcEpiAmbTrabFuncInfo)
            ' The test is RowCount rather than EOF. A set that has rows but whose cursor is past
            ' the end still goes through the key lookup.
            If Me.RowCount <> 0 Then

                ' The lookup moves the cursor. When it finds the key, the assignments below write
                ' into that existing row instead of a new one.
                Me.FindByPrimaryKey(objEpcEpiAmbTrabFuncInfo)

                ' Se nao encontrou, adiciona
                If Me.DefaultView.EOF Then
                    ' Example: with rows for keys A and B loaded, AddNew with key B positions on B
                    ' and overwrites it, and RowCount stays 2. AddNew with key C leaves EOF true,
                    ' so a row is added and RowCount becomes 3.
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to match, so the lookup is skipped and a
                ' row is always added.
                MyBase.AddNew()
            End If


            ' The key columns, CodEqiProtec, TipoEquip, DataAlt and UsrAlt are copied directly.
            ' The nullable columns further down copy a null as a null.
            Me.Num_EpiEpcF = objEpcEpiAmbTrabFuncInfo.Num_EpiEpcF
            Me.NumCapRH_EpiEpcF = objEpcEpiAmbTrabFuncInfo.NumCapRH_EpiEpcF
            Me.NumExpRFun_EpiEpcF = objEpcEpiAmbTrabFuncInfo.NumExpRFun_EpiEpcF
            Me.NumAmbTrF_EpiEpcF = objEpcEpiAmbTrabFuncInfo.NumAmbTrF_EpiEpcF
            Me.NumRiscAmb_EpiEpcF = objEpcEpiAmbTrabFuncInfo.NumRiscAmb_EpiEpcF
            ' An empty CodEqiProtec is copied as is, because ValidaDadosNotNull rejects only
            ' Nothing for this column.
            Me.CodEqiProtec_EpiEpcF = objEpcEpiAmbTrabFuncInfo.CodEqiProtec_EpiEpcF
            Me.TipoEquip_EpiEpcF = objEpcEpiAmbTrabFuncInfo.TipoEquip_EpiEpcF
            ' A null DescEPC or a null Boolean in the info object becomes a column null here, so
            ' false and null remain distinct in the row.
            If objEpcEpiAmbTrabFuncInfo.IsColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.DescEPC_EpiEpcF) Then
                Me.SetColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.DescEPC_EpiEpcF)
            Else
                Me.DescEPC_EpiEpcF = objEpcEpiAmbTrabFuncInfo.DescEPC_EpiEpcF
            End If
            ' The null test and SetColumnNull both use the info object's ColumnNames. Those names
            ' must equal this table's column names, or SetColumnNull would target the wrong
            ' column.
            If objEpcEpiAmbTrabFuncInfo.IsColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.EficEpc_EpiEpcF) Then
                Me.SetColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.EficEpc_EpiEpcF)
            Else
                Me.EficEpc_EpiEpcF = objEpcEpiAmbTrabFuncInfo.EficEpc_EpiEpcF
            End If
            If objEpcEpiAmbTrabFuncInfo.IsColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.EficEpi_EpiEpcF) Then
                Me.SetColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.EficEpi_EpiEpcF)
            Else
                Me.EficEpi_EpiEpcF = objEpcEpiAmbTrabFuncInfo.EficEpi_EpiEpcF
            End If
            If objEpcEpiAmbTrabFuncInfo.IsColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.MedProtecao_EpiEpcF) Then
                Me.SetColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.MedProtecao_EpiEpcF)
            Else
                Me.MedProtecao_EpiEpcF = objEpcEpiAmbTrabFuncInfo.MedProtecao_EpiEpcF
            End If
            If objEpcEpiAmbTrabFuncInfo.IsColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.CondFuncto_EpiEpcF) Then
                Me.SetColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.CondFuncto_EpiEpcF)
            Else
                Me.CondFuncto_EpiEpcF = objEpcEpiAmbTrabFuncInfo.CondFuncto_EpiEpcF
            End If
            If objEpcEpiAmbTrabFuncInfo.IsColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.PrzValid_EpiEpcF) Then
                Me.SetColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.PrzValid_EpiEpcF)
            Else
                Me.PrzValid_EpiEpcF = objEpcEpiAmbTrabFuncInfo.PrzValid_EpiEpcF
            End If
            If objEpcEpiAmbTrabFuncInfo.IsColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.PeriodicTroca_EpiEpcF) Then
                Me.SetColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.PeriodicTroca_EpiEpcF)
            Else
                Me.PeriodicTroca_EpiEpcF = objEpcEpiAmbTrabFuncInfo.PeriodicTroca_EpiEpcF
            End If
            If objEpcEpiAmbTrabFuncInfo.IsColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.Higienizacao_EpiEpcF) Then
                Me.SetColumnNull(objEpcEpiAmbTrabFuncInfo.ColumnNames.Higienizacao_EpiEpcF)
            Else
                Me.Higienizacao_EpiEpcF = objEpcEpiAmbTrabFuncInfo.Higienizacao_EpiEpcF
            End If
            ' These two are assigned without null checks. ValidaDados has already made sure
            ' DataAlt is not midnight and UsrAlt is not Nothing.
            Me.DataAlt_EpiEpcF = objEpcEpiAmbTrabFuncInfo.DataAlt_EpiEpcF
            Me.UsrAlt_EpiEpcF = objEpcEpiAmbTrabFuncInfo.UsrAlt_EpiEpcF
        Catch ex As Exception
            ' Rethrows unchanged. Because the cursor may already have moved, a caller that catches
            ' here can find it on a different row than before.
            Throw
        End Try
    End Sub

    Public Sub Insert(objEpcEpiAmbTrabFuncInfo As EpcEpiAmbTrabFuncInfo)

        Try
            ' Missing required values are rejected before MyBase.Insert receives the object.
            ValidaDados(objEpcEpiAmbTrabFuncInfo)

            ' Unlike AddNew(info), Insert does no lookup in the loaded rows and does not move the
            ' cursor in this class. It passes the validated object straight to the base.
            MyBase.Insert(objEpcEpiAmbTrabFuncInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Alter(objEpcEpiAmbTrabFuncInfo As EpcEpiAmbTrabFuncInfo)

        Try
            ' Missing required values are rejected before MyBase.Alter receives the object.
            ValidaDados(objEpcEpiAmbTrabFuncInfo)

            ' Like Insert, Alter passes the validated object to the base without touching the
            ' loaded rows or the cursor in this class.
            MyBase.Alter(objEpcEpiAmbTrabFuncInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The arguments follow the order of GetPrimaryKeyFields. Only the five key fields of the info
    ''' object are set, and every other field keeps its default. ValidaDELETE receives only the key
    ''' values.
    ''' </summary>
    Public Sub Delete(NumAmbTrF_EpiEpcF As Int16, NumCapRH_EpiEpcF As Int32, NumExpRFun_EpiEpcF As Int16, NumRiscAmb_EpiEpcF As Int32, Num_EpiEpcF As Int32)

        Try
            ' ValidaDELETE runs here and again inside Delete(objInfo), so a key-based delete calls
            ' it twice with the same five values.
            ValidaDELETE(NumAmbTrF_EpiEpcF, NumCapRH_EpiEpcF, NumExpRFun_EpiEpcF, NumRiscAmb_EpiEpcF, Num_EpiEpcF)
            ' Only the key values are copied in. ValidaDados is never run on this object, so its
            ' defaults for CodEqiProtec, DataAlt and UsrAlt are not checked.
            Dim objInfo As New EpcEpiAmbTrabFuncInfo
            objInfo.Num_EpiEpcF = Num_EpiEpcF
            objInfo.NumCapRH_EpiEpcF = NumCapRH_EpiEpcF
            objInfo.NumExpRFun_EpiEpcF = NumExpRFun_EpiEpcF
            objInfo.NumAmbTrF_EpiEpcF = NumAmbTrF_EpiEpcF
            objInfo.NumRiscAmb_EpiEpcF = NumRiscAmb_EpiEpcF

            ' objInfo is an EpcEpiAmbTrabFuncInfo, so this resolves to the Delete(objInfo)
            ' overload below and is not a recursive call to this method.
            Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Calls MyBase.Delete with the info object, then removes the row with the same key from the
    ''' rows this entity has loaded. If nothing is loaded, it stops after MyBase.Delete.
    ''' </summary>
    Public Sub Delete(objEpcEpiAmbTrabFuncInfo As EpcEpiAmbTrabFuncInfo)

        Dim objEpcEpiAmbTrabFunc As New EpcEpiAmbTrabFunc
        Try

            ValidaDELETE(objEpcEpiAmbTrabFuncInfo.NumAmbTrF_EpiEpcF, objEpcEpiAmbTrabFuncInfo.NumCapRH_EpiEpcF, objEpcEpiAmbTrabFuncInfo.NumExpRFun_EpiEpcF, objEpcEpiAmbTrabFuncInfo.NumRiscAmb_EpiEpcF, objEpcEpiAmbTrabFuncInfo.Num_EpiEpcF)
            ' MyBase.Delete runs before the in-memory removal. If it throws, the loaded rows, the
            ' position and the filter are left as they were.
            MyBase.Delete(objEpcEpiAmbTrabFuncInfo)
            
            ' With no rows loaded there is no in-memory row to remove and no position or filter to
            ' save.
            If Me.RowCount = 0 Then
                ' Returning here also skips ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro,
                ' which are only needed when there are rows whose position could change.
                Return
            End If

            ' guarda filtro/posicao atuais 
            Me.ArmazenarPosicaoEFiltro()
            ' procura na base de dados
            Dim oEpcEpiAmbTrabFuncInfo As New EpcEpiAmbTrabFuncInfo
            ' The lookup uses a new info object that carries only the five key values, so the
            ' caller's object is not passed to FindByPrimaryKey.
            oEpcEpiAmbTrabFuncInfo.Num_EpiEpcF = objEpcEpiAmbTrabFuncInfo.Num_EpiEpcF
            oEpcEpiAmbTrabFuncInfo.NumCapRH_EpiEpcF = objEpcEpiAmbTrabFuncInfo.NumCapRH_EpiEpcF
            oEpcEpiAmbTrabFuncInfo.NumExpRFun_EpiEpcF = objEpcEpiAmbTrabFuncInfo.NumExpRFun_EpiEpcF
            oEpcEpiAmbTrabFuncInfo.NumAmbTrF_EpiEpcF = objEpcEpiAmbTrabFuncInfo.NumAmbTrF_EpiEpcF
            oEpcEpiAmbTrabFuncInfo.NumRiscAmb_EpiEpcF = objEpcEpiAmbTrabFuncInfo.NumRiscAmb_EpiEpcF
            ' The search moves the cursor, which is why the position and filter are saved
            ' beforehand.
            Me.FindByPrimaryKey(oEpcEpiAmbTrabFuncInfo)

            ' se encontro, deleta
            If Not Me.DefaultView.EOF Then
                ' Only the current row is removed, which is the one FindByPrimaryKey positioned
                ' on.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                ' adAffectCurrent limits the accept to that single row, so other rows in the set
                ' are left as they were.
                Me.AcceptChanges(AffectEnum.adAffectCurrent)

            End If
            ' Restaura posicao/filtro originais
            Me.RestaurarPosicaoFiltro()


        Catch ex As Exception
            ' The restore call is not in a Finally block. An exception after
            ' ArmazenarPosicaoEFiltro reaches this rethrow without RestaurarPosicaoFiltro having
            ' run.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where BOF or EOF is
    ''' true, it returns an info object with default values and never Nothing.
    ''' </summary>
    Public Function GetInfoData() As EpcEpiAmbTrabFuncInfo

        ' A new info object is built on each call, so changing the returned object does not change
        ' the row, and two calls give two separate objects.
        Dim objEpcEpiAmbTrabFuncInfo As New EpcEpiAmbTrabFuncInfo

        ' Either flag means there is no current row to copy. The caller gets an object with
        ' default values and no null flags it could tell apart from real data.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objEpcEpiAmbTrabFuncInfo
        End If


        ' The key columns, CodEqiProtec, TipoEquip, DataAlt and UsrAlt are read straight through
        ' the typed getters. Only DescEPC and the six Booleans get an IsColumnNull guard.
        objEpcEpiAmbTrabFuncInfo.Num_EpiEpcF = Me.Num_EpiEpcF
        objEpcEpiAmbTrabFuncInfo.NumCapRH_EpiEpcF = Me.NumCapRH_EpiEpcF
        objEpcEpiAmbTrabFuncInfo.NumExpRFun_EpiEpcF = Me.NumExpRFun_EpiEpcF
        objEpcEpiAmbTrabFuncInfo.NumAmbTrF_EpiEpcF = Me.NumAmbTrF_EpiEpcF
        objEpcEpiAmbTrabFuncInfo.NumRiscAmb_EpiEpcF = Me.NumRiscAmb_EpiEpcF
        objEpcEpiAmbTrabFuncInfo.CodEqiProtec_EpiEpcF = Me.CodEqiProtec_EpiEpcF
        objEpcEpiAmbTrabFuncInfo.TipoEquip_EpiEpcF = Me.TipoEquip_EpiEpcF
        ' When a nullable column is null, the matching info field is not assigned and keeps its
        ' default. For a Boolean that default is False, so a null cannot be told apart from false
        ' in the result.
        If Not Me.IsColumnNull("DescEPC_EpiEpcF") Then
            objEpcEpiAmbTrabFuncInfo.DescEPC_EpiEpcF = Me.DescEPC_EpiEpcF
        End If
        ' The null tests here use string literals instead of the ColumnNames constants, so
        ' renaming a column means changing these strings as well.
        If Not Me.IsColumnNull("EficEpc_EpiEpcF") Then
            objEpcEpiAmbTrabFuncInfo.EficEpc_EpiEpcF = Me.EficEpc_EpiEpcF
        End If
        If Not Me.IsColumnNull("EficEpi_EpiEpcF") Then
            objEpcEpiAmbTrabFuncInfo.EficEpi_EpiEpcF = Me.EficEpi_EpiEpcF
        End If
        If Not Me.IsColumnNull("MedProtecao_EpiEpcF") Then
            objEpcEpiAmbTrabFuncInfo.MedProtecao_EpiEpcF = Me.MedProtecao_EpiEpcF
        End If
        If Not Me.IsColumnNull("CondFuncto_EpiEpcF") Then
            objEpcEpiAmbTrabFuncInfo.CondFuncto_EpiEpcF = Me.CondFuncto_EpiEpcF
        End If
        If Not Me.IsColumnNull("PrzValid_EpiEpcF") Then
            objEpcEpiAmbTrabFuncInfo.PrzValid_EpiEpcF = Me.PrzValid_EpiEpcF
        End If
        If Not Me.IsColumnNull("PeriodicTroca_EpiEpcF") Then
            objEpcEpiAmbTrabFuncInfo.PeriodicTroca_EpiEpcF = Me.PeriodicTroca_EpiEpcF
        End If
        If Not Me.IsColumnNull("Higienizacao_EpiEpcF") Then
            objEpcEpiAmbTrabFuncInfo.Higienizacao_EpiEpcF = Me.Higienizacao_EpiEpcF
        End If
        ' DataAlt is copied as read. A value that ValidaDadosNotNull would reject, such as
        ' midnight, can come back in the returned object.
        objEpcEpiAmbTrabFuncInfo.DataAlt_EpiEpcF = Me.DataAlt_EpiEpcF
        objEpcEpiAmbTrabFuncInfo.UsrAlt_EpiEpcF = Me.UsrAlt_EpiEpcF

        ' The result can be passed to AddNew, Insert or Alter. Those methods validate it again
        ' before using it.
        Return objEpcEpiAmbTrabFuncInfo

    End Function



End Class
