' Maps rows of the AprovacaoFechamentoCompra table onto an entity built on SqlClientEntity, whose
' typed properties read and write the columns of the recordset's current row. Callers pass
' AprovacaoFechamentoCompraInfo objects to AddNew, Insert, Alter and Delete, which validate the
' required fields and then hand off to the base class. GetInfoData copies the current row back
' into a fresh Info object. The Where, Aggregate and Joins builders register per-column conditions
' on the base Query and cache each registration until the matching reset runs. The Parameters
' factory supplies every ADODB parameter, and CreateParameters fixes their order, which the INSERT
' text relies on to return the identity value of Num_apFC.
Option Strict On
Imports System
Imports System.Data
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so only a derived class is instantiated; Delete builds one as
''' AprovacaoFechamentoCompra. The table is keyed by the single identity column Num_apFC, as both
''' GetPrimaryKeyFields and GetIdentityField report.
''' </summary>
Public MustInherit Class _AprovacaoFechamentoCompra
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot to GetField together
    ''' with the column name, so all properties share this single instance for the life of the
    ''' entity.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()
        ' The table name set here feeds every statement built below: LoadAll, LoadByPrimaryKey,
        ' the INSERT and DELETE text, and the QuerySource passed when where conditions are
        ' registered.
        Me.QuerySource = "AprovacaoFechamentoCompra"
    End Sub

    ''' <summary>
    ''' Parameterless overload, kept as an override so callers can still add an empty row directly.
    ''' The Info overload further down decides whether to add a row and then fills it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with an unfiltered SELECT. The parameter dictionary is Nothing
    ''' because the statement has no placeholders, and the result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose Num_apFC equals the argument. It is Overridable, so a subclass may
    ''' replace the lookup while keeping the same call shape.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_apFC As Integer) As Boolean
        Dim parametros As New System.Collections.Specialized.ListDictionary()
        Dim whereSql As String = ""

        ' The dictionary key is the ADODB parameter object from the Parameters factory and the
        ' value is the integer to bind. CriaDeclaracaoParametros turns this pair into the
        ' declaration prefix.
        parametros.Add(Parameters.Num_apFC, Num_apFC)

        ' The declaration text goes first so that the SELECT which follows can refer to the
        ' declared parameter.
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        ' whereSql is still empty when the SELECT is built, so the string ends with the WHERE
        ' keyword. The primary key condition from GetWherePrimaryKey is assigned afterwards and
        ' appended in the LoadFromSql call, which gives "... WHERE " followed by that condition.
        whereSql = MyBase.GetWherePrimaryKey()

        ' The same dictionary goes to LoadFromSql so the value bound for Num_apFC matches the
        ' declaration built from it.
        Return MyBase.LoadFromSql(query & whereSql, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#Region "AprovacaoFechamentoCompra Column Names"
	'/ <Summary>
	'/ This nested class allows easy access to the Column Strings in typesafe
	'/ manner. This class allows for the seperation of Column Names from the
	'/ even the Business Entity. Some objects may wish to expose their
	'/ column names.
	'/ </Summary>	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
   
		''' <summary>
		''' Each constant equals the matching ADODB parameter name in Parameters without its leading
		''' "@". The where, aggregate and join builders, IsColumnNull and the primary key functions
		''' all look columns up by these strings, so renaming a column means changing both places.
		''' </summary>
		Public Const Empresa_apFC As String = "Empresa_apFC"
		Public Const Obra_apFC As String = "Obra_apFC"
		Public Const NumeroSim_apFC As String = "NumeroSim_apFC"
		Public Const NumCot_apFC As String = "NumCot_apFC"
		Public Const UsrAprov_apFC As String = "UsrAprov_apFC"
		Public Const DataAprov_apFC As String = "DataAprov_apFC"
		Public Const CodCargo_apFC As String = "CodCargo_apFC"
		Public Const CodDep_apFC As String = "CodDep_apFC"
		Public Const NumJusAprov_apFC As String = "NumJusAprov_apFC"
		Public Const Num_apFC As String = "Num_apFC"

	End Class

	''' <summary>
	''' Repeats the column names as instance properties for COM callers. ColumnNames is marked
	''' ComVisible(False) and offers only constants, while this ComClass type is reached through
	''' ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class AprovacaoFechamentoCompraColumnNames
        Public ReadOnly Property Empresa_apFC() As String
            Get
                Return "Empresa_apFC"
            End Get
        End Property

        Public ReadOnly Property Obra_apFC() As String
            Get
                Return "Obra_apFC"
            End Get
        End Property

        Public ReadOnly Property NumeroSim_apFC() As String
            Get
                Return "NumeroSim_apFC"
            End Get
        End Property

        Public ReadOnly Property NumCot_apFC() As String
            Get
                Return "NumCot_apFC"
            End Get
        End Property

        Public ReadOnly Property UsrAprov_apFC() As String
            Get
                Return "UsrAprov_apFC"
            End Get
        End Property

        Public ReadOnly Property DataAprov_apFC() As String
            Get
                Return "DataAprov_apFC"
            End Get
        End Property

        Public ReadOnly Property CodCargo_apFC() As String
            Get
                Return "CodCargo_apFC"
            End Get
        End Property

        Public ReadOnly Property CodDep_apFC() As String
            Get
                Return "CodDep_apFC"
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apFC() As String
            Get
                Return "NumJusAprov_apFC"
            End Get
        End Property

        Public ReadOnly Property Num_apFC() As String
            Get
                Return "Num_apFC"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created lazily by ColumnNamesCOM and then reused for the lifetime of the entity.
    ''' </summary>
    Dim bv As AprovacaoFechamentoCompraColumnNames

	''' <summary>
	''' Creates the COM column-name object on the first call and returns that same instance on every
	''' later call.
	''' </summary>
	Public Function ColumnNamesCOM() As AprovacaoFechamentoCompraColumnNames
		If bv Is Nothing Then
			bv = new AprovacaoFechamentoCompraColumnNames
		End If
		Return bv
	End Function

#End Region	
#Region "Where Clause"
		''' <summary>
		''' Builds equality filters for the entity's dynamic query. Each column property registers
		''' its condition the first time it is read and returns the cached WhereParameter
		''' afterwards. A caller can therefore set the value through the property repeatedly without
		''' adding duplicate conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause


			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity= entity
			End Sub
			
				
			''' <summary>
			''' Created once per clause and passed Me, so its properties can reach _entity through
			''' the clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' The first read registers an Equal condition on Empresa_apFC through TearOff. Later
			''' reads return the same object until WhereClauseReset clears the cache, and the other
			''' column properties below follow this pattern.
			''' </summary>
			Public ReadOnly Property Empresa_apFC() As WhereParameter
				Get
					If Me._Empresa_apFC_W Is Nothing Then
						Me._Empresa_apFC_W = Me.TearOff.Empresa_apFC
					End If
					Return Me._Empresa_apFC_W
				End Get
			End Property

			Public ReadOnly Property Obra_apFC() As WhereParameter
				Get
					If Me._Obra_apFC_W Is Nothing Then
						Me._Obra_apFC_W = Me.TearOff.Obra_apFC
					End If
					Return Me._Obra_apFC_W
				End Get
			End Property

			Public ReadOnly Property NumeroSim_apFC() As WhereParameter
				Get
					If Me._NumeroSim_apFC_W Is Nothing Then
						Me._NumeroSim_apFC_W = Me.TearOff.NumeroSim_apFC
					End If
					Return Me._NumeroSim_apFC_W
				End Get
			End Property

			Public ReadOnly Property NumCot_apFC() As WhereParameter
				Get
					If Me._NumCot_apFC_W Is Nothing Then
						Me._NumCot_apFC_W = Me.TearOff.NumCot_apFC
					End If
					Return Me._NumCot_apFC_W
				End Get
			End Property

			Public ReadOnly Property UsrAprov_apFC() As WhereParameter
				Get
					If Me._UsrAprov_apFC_W Is Nothing Then
						Me._UsrAprov_apFC_W = Me.TearOff.UsrAprov_apFC
					End If
					Return Me._UsrAprov_apFC_W
				End Get
			End Property

			Public ReadOnly Property DataAprov_apFC() As WhereParameter
				Get
					If Me._DataAprov_apFC_W Is Nothing Then
						Me._DataAprov_apFC_W = Me.TearOff.DataAprov_apFC
					End If
					Return Me._DataAprov_apFC_W
				End Get
			End Property

			Public ReadOnly Property CodCargo_apFC() As WhereParameter
				Get
					If Me._CodCargo_apFC_W Is Nothing Then
						Me._CodCargo_apFC_W = Me.TearOff.CodCargo_apFC
					End If
					Return Me._CodCargo_apFC_W
				End Get
			End Property

			Public ReadOnly Property CodDep_apFC() As WhereParameter
				Get
					If Me._CodDep_apFC_W Is Nothing Then
						Me._CodDep_apFC_W = Me.TearOff.CodDep_apFC
					End If
					Return Me._CodDep_apFC_W
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_apFC() As WhereParameter
				Get
					If Me._NumJusAprov_apFC_W Is Nothing Then
						Me._NumJusAprov_apFC_W = Me.TearOff.NumJusAprov_apFC
					End If
					Return Me._NumJusAprov_apFC_W
				End Get
			End Property

			Public ReadOnly Property Num_apFC() As WhereParameter
				Get
					If Me._Num_apFC_W Is Nothing Then
						Me._Num_apFC_W = Me.TearOff.Num_apFC
					End If
					Return Me._Num_apFC_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column. Nothing means no condition for that column has been
			''' registered since construction or since the last WhereClauseReset.
			''' </summary>
			Private _Empresa_apFC_W As WhereParameter = Nothing
			Private _Obra_apFC_W As WhereParameter = Nothing
			Private _NumeroSim_apFC_W As WhereParameter = Nothing
			Private _NumCot_apFC_W As WhereParameter = Nothing
			Private _UsrAprov_apFC_W As WhereParameter = Nothing
			Private _DataAprov_apFC_W As WhereParameter = Nothing
			Private _CodCargo_apFC_W As WhereParameter = Nothing
			Private _CodDep_apFC_W As WhereParameter = Nothing
			Private _NumJusAprov_apFC_W As WhereParameter = Nothing
			Private _Num_apFC_W As WhereParameter = Nothing

			''' <summary>
			''' The owning entity. Its Query receives every registered condition, and its
			''' QuerySource names the table those conditions apply to.
			''' </summary>
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Unlike the cached properties on WhereClause, every read here builds a new WhereParameter
		''' and adds it to the query. Reading the same property twice therefore yields two separate
		''' conditions on that column, for example two bounds on one value.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter


			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Pairs the column name with a fresh ADODB parameter for the value and fixes the
			''' operand to Equal. A caller can change the returned object afterwards.
			''' </summary>
			Public ReadOnly Property Empresa_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_apFC, Parameters.Empresa_apFC, WhereParameter.Operand.Equal)
					' Passes the entity's QuerySource along with the condition, naming the table
					' the condition applies to.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_apFC, Parameters.Obra_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroSim_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroSim_apFC, Parameters.NumeroSim_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_apFC, Parameters.NumCot_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_apFC, Parameters.UsrAprov_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_apFC, Parameters.DataAprov_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_apFC, Parameters.CodCargo_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_apFC, Parameters.CodDep_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_apFC, Parameters.NumJusAprov_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_apFC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_apFC, Parameters.Num_apFC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Clears every cached WhereParameter and then flushes the query's where list, keeping the
		''' two in step so the next property read registers a new condition. Clearing only the
		''' caches would leave the old conditions in the query. Flushing only the query would leave
		''' the properties returning objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()
			
				' Empresa_apFC
				Me._Empresa_apFC_W = nothing
				' Obra_apFC
				Me._Obra_apFC_W = nothing
				' NumeroSim_apFC
				Me._NumeroSim_apFC_W = nothing
				' NumCot_apFC
				Me._NumCot_apFC_W = nothing
				' UsrAprov_apFC
				Me._UsrAprov_apFC_W = nothing
				' DataAprov_apFC
				Me._DataAprov_apFC_W = nothing
				' CodCargo_apFC
				Me._CodCargo_apFC_W = nothing
				' CodDep_apFC
				Me._CodDep_apFC_W = nothing
				' NumJusAprov_apFC
				Me._NumJusAprov_apFC_W = nothing
				' Num_apFC
				Me._Num_apFC_W = nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
		End Class
	
	
		''' <summary>
		''' Created on first access and kept, so all callers share one WhereClause and therefore one
		''' set of cached conditions per entity.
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
		''' Works like WhereClause but registers aggregate parameters instead of filters. Each
		''' column property adds its AggregateParameter to the query once and caches it until
		''' AggregateClauseReset.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class AggregateClause


			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
				
			''' <summary>
			''' Built lazily and reused, so every aggregate property on this clause goes through the
			''' same tear-off object.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' The first read adds an aggregate on Empresa_apFC to the query, and later reads
			''' return that cached parameter. The nine other columns repeat this pattern.
			''' </summary>
			Public ReadOnly Property Empresa_apFC() As AggregateParameter
				Get
					If Me._Empresa_apFC_W Is Nothing Then
						Me._Empresa_apFC_W = Me.TearOff.Empresa_apFC
					End If
					Return Me._Empresa_apFC_W
				End Get
			End Property

			Public ReadOnly Property Obra_apFC() As AggregateParameter
				Get
					If Me._Obra_apFC_W Is Nothing Then
						Me._Obra_apFC_W = Me.TearOff.Obra_apFC
					End If
					Return Me._Obra_apFC_W
				End Get
			End Property

			Public ReadOnly Property NumeroSim_apFC() As AggregateParameter
				Get
					If Me._NumeroSim_apFC_W Is Nothing Then
						Me._NumeroSim_apFC_W = Me.TearOff.NumeroSim_apFC
					End If
					Return Me._NumeroSim_apFC_W
				End Get
			End Property

			Public ReadOnly Property NumCot_apFC() As AggregateParameter
				Get
					If Me._NumCot_apFC_W Is Nothing Then
						Me._NumCot_apFC_W = Me.TearOff.NumCot_apFC
					End If
					Return Me._NumCot_apFC_W
				End Get
			End Property

			Public ReadOnly Property UsrAprov_apFC() As AggregateParameter
				Get
					If Me._UsrAprov_apFC_W Is Nothing Then
						Me._UsrAprov_apFC_W = Me.TearOff.UsrAprov_apFC
					End If
					Return Me._UsrAprov_apFC_W
				End Get
			End Property

			Public ReadOnly Property DataAprov_apFC() As AggregateParameter
				Get
					If Me._DataAprov_apFC_W Is Nothing Then
						Me._DataAprov_apFC_W = Me.TearOff.DataAprov_apFC
					End If
					Return Me._DataAprov_apFC_W
				End Get
			End Property

			Public ReadOnly Property CodCargo_apFC() As AggregateParameter
				Get
					If Me._CodCargo_apFC_W Is Nothing Then
						Me._CodCargo_apFC_W = Me.TearOff.CodCargo_apFC
					End If
					Return Me._CodCargo_apFC_W
				End Get
			End Property

			Public ReadOnly Property CodDep_apFC() As AggregateParameter
				Get
					If Me._CodDep_apFC_W Is Nothing Then
						Me._CodDep_apFC_W = Me.TearOff.CodDep_apFC
					End If
					Return Me._CodDep_apFC_W
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_apFC() As AggregateParameter
				Get
					If Me._NumJusAprov_apFC_W Is Nothing Then
						Me._NumJusAprov_apFC_W = Me.TearOff.NumJusAprov_apFC
					End If
					Return Me._NumJusAprov_apFC_W
				End Get
			End Property

			Public ReadOnly Property Num_apFC() As AggregateParameter
				Get
					If Me._Num_apFC_W Is Nothing Then
						Me._Num_apFC_W = Me.TearOff.Num_apFC
					End If
					Return Me._Num_apFC_W
				End Get
			End Property

			''' <summary>
			''' Nothing in a slot means the column has had no aggregate registered since
			''' construction or since the last reset.
			''' </summary>
			Private _Empresa_apFC_W As AggregateParameter = Nothing
			Private _Obra_apFC_W As AggregateParameter = Nothing
			Private _NumeroSim_apFC_W As AggregateParameter = Nothing
			Private _NumCot_apFC_W As AggregateParameter = Nothing
			Private _UsrAprov_apFC_W As AggregateParameter = Nothing
			Private _DataAprov_apFC_W As AggregateParameter = Nothing
			Private _CodCargo_apFC_W As AggregateParameter = Nothing
			Private _CodDep_apFC_W As AggregateParameter = Nothing
			Private _NumJusAprov_apFC_W As AggregateParameter = Nothing
			Private _Num_apFC_W As AggregateParameter = Nothing

			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Every read creates and adds a new AggregateParameter, so repeated reads add repeated
		''' aggregates on the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Builds the aggregate from the column name and a fresh ADODB parameter. No QuerySource is
		''' passed here, unlike where conditions.
		''' </summary>
		Public ReadOnly Property Empresa_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_apFC, Parameters.Empresa_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_apFC, Parameters.Obra_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumeroSim_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroSim_apFC, Parameters.NumeroSim_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCot_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_apFC, Parameters.NumCot_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAprov_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_apFC, Parameters.UsrAprov_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAprov_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_apFC, Parameters.DataAprov_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCargo_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_apFC, Parameters.CodCargo_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodDep_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_apFC, Parameters.CodDep_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_apFC, Parameters.NumJusAprov_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_apFC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_apFC, Parameters.Num_apFC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Drops the cached aggregates and flushes the query's aggregate list together. The next
		''' property read then starts a new aggregate rather than returning one that is no longer
		''' registered.
		''' </summary>
		Public Sub AggregateClauseReset()
		

			_Empresa_apFC_W = Nothing
			_Obra_apFC_W = Nothing
			_NumeroSim_apFC_W = Nothing
			_NumCot_apFC_W = Nothing
			_UsrAprov_apFC_W = Nothing
			_DataAprov_apFC_W = Nothing
			_CodCargo_apFC_W = Nothing
			_CodDep_apFC_W = Nothing
			_NumJusAprov_apFC_W = Nothing
			_Num_apFC_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
		End Class
	
	
		''' <summary>
		''' Built once per entity on first access and shared by all callers.
		''' </summary>
		Public ReadOnly Property Aggregate As AggregateClause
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
	''' Produces an INSERT for every column except the identity Num_apFC, followed by a SELECT that
	''' writes SCOPE_IDENTITY() into the Num_apFC parameter. The base class runs this command, and
	''' the value returned through the output parameter is the new row's key.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New UAUADODB.CommandClass()
		Dim sqlcampos As StringBuilder = New StringBuilder
		Dim sqlparameters As StringBuilder = New StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Appends all ten parameters in the fixed order of CreateParameters, with Num_apFC last.
		CreateParameters(cmd)

		' Builds the column list and an equal number of "?" placeholders from the parameter names,
		' stripping the "@". Num_apFC is skipped because the database assigns it, so the nine
		' remaining columns give nine bracketed names and nine placeholders.
		For Each p As UAUADODB.Parameter in cmd.Parameters

            if p.Name <> Parameters.Num_apFC.Name Then
                sqlcampos.Append("[")
                sqlcampos.Append(p.Name.Replace("@", ""))
                sqlcampos.Append("],")
                sqlparameters.Append("?,")
            End If

        Next

        Dim WP As New UAUADODB.ParameterClass()

		' Makes the Num_apFC parameter an output, so the identity value can come back from the
		' SELECT at the end of the statement.
		cmd.Parameters.Item(Parameters.Num_apFC.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput


		' "?" placeholders bind by position: the nine VALUES placeholders take the first nine
		' parameters and the final "?" takes Num_apFC, which is why Num_apFC must stay last in
		' CreateParameters. ToString(0, Length - 1) drops the trailing comma the loop leaves, so
		' "[Empresa_apFC],...,[NumJusAprov_apFC]," loses its final comma.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ",New Object() {Me.QuerySource, sqlcampos.ToString(0, sqlcampos.Length - 1), sqlparameters.ToString(0, sqlparameters.Length - 1),"?"})
		Return Cmd
	End Function

	''' <summary>
	''' Sends all ten parameters, including the key, and lets GetSQLUpdate build the statement text
	''' from that collection. The order set in CreateParameters therefore also governs the UPDATE.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Builds a delete of one row by primary key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlWHERE As New StringBuilder
		Dim Cmd As Command = New UAUADODB.CommandClass()
		Cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


		' Only Num_apFC is appended because it is the sole key column that GetPrimaryKeyFields
		' returns.
		Cmd.Parameters.Append(Parameters.Num_apFC)
	
		' The parameter declaration prefix comes first, so the WHERE text from GetWherePrimaryKey
		' can use the declared parameter.
		Cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		Cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return Cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order that GetInsertCommand depends on. Num_apFC
	''' must remain the final entry so the trailing "?" of the INSERT binds to it, which means a new
	''' column belongs before Num_apFC.
	''' </summary>
	Private Overloads Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_apFC)
		cmd.Parameters.Append(Parameters.Obra_apFC)
		cmd.Parameters.Append(Parameters.NumeroSim_apFC)
		cmd.Parameters.Append(Parameters.NumCot_apFC)
		cmd.Parameters.Append(Parameters.UsrAprov_apFC)
		cmd.Parameters.Append(Parameters.DataAprov_apFC)
		cmd.Parameters.Append(Parameters.CodCargo_apFC)
		cmd.Parameters.Append(Parameters.CodDep_apFC)
		cmd.Parameters.Append(Parameters.NumJusAprov_apFC)
		cmd.Parameters.Append(Parameters.Num_apFC)

	End Sub

    ''' <summary>
    ''' The base class uses this list to build primary key lookups and WHERE text. Num_apFC is the
    ''' only key column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_apFC}
    End Function

    ''' <summary>
    ''' Names the column the database fills on insert. GetInsertCommand also treats Num_apFC as the
    ''' identity by leaving it out of the column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_apFC
    End Function

    ''' <summary>
    ''' Positions the cursor on the row with the given zero-based index. Negative or zero values go
    ''' to the first row. Values at or beyond RowCount move to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With an empty set (RowCount 0), every Index lands here, including 0. Rewind runs and the
        ' loop from 0 to -2 runs no times.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Moving RowCount - 1 times from the first row lands on the last row. Example: with 5
            ' rows and Index 7, four MoveNext calls leave the cursor on the last row.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        MyBase.Rewind()
        ' Index MoveNext calls from the first row reach the zero-based row Index. For Index 3,
        ' three moves leave the cursor on the fourth row.
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Typed wrapper over the query's join list, so callers get a JoinClause with column-specific
    ''' join conditions for a given joined alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                ' A new JoinClause wrapper is built on every lookup. Its cached condition fields
                ' belong to that wrapper only, but the conditions it adds land in the shared
                ' JoinParameter.
                If MyBase.Contains(JoinedAlias) Then

                    Return New JoinClause(MyBase.Item(JoinedAlias))

                End If


                ' An unknown alias yields Nothing rather than an error, so callers must check the
                ' result before using it.
                Return Nothing

            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and adds column properties and helpers for its join conditions and
    ''' result columns. The conditions live in the JoinParameter's JoinConditions dictionary, keyed
    ''' by column name or by qualified alias and column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Built once per JoinClause from the same JoinParameter, so the cached properties and the
        ''' tear-off share one condition dictionary.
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
        ''' Forwards to the JoinParameter, so the named column of the joined table appears in the
        ''' query's result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and the cached condition fields together. Otherwise a
        ''' property would return a JoinCondition that is no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_apFC_J = Nothing
            _Obra_apFC_J = Nothing
            _NumeroSim_apFC_J = Nothing
            _NumCot_apFC_J = Nothing
            _UsrAprov_apFC_J = Nothing
            _DataAprov_apFC_J = Nothing
            _CodCargo_apFC_J = Nothing
            _CodDep_apFC_J = Nothing
            _NumJusAprov_apFC_J = Nothing
            _Num_apFC_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for a column, creating and registering it only if its key is
        ''' absent. When the key already exists, the stored condition comes back unchanged and the
        ''' Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JC As JoinCondition
            Dim key As String

            If FromJoinClause Is Nothing Then

                ' Without a source clause the key is the bare column name, so "@Obra_apFC" gives
                ' "Obra_apFC". TearOffJoinParameter's column properties use the same key, so both
                ' routes reach one shared entry.
                key = ColumnParameter.Name.Replace("@", "")

            Else

                ' With a source clause the key is qualified by that clause's alias: alias "F" with
                ' parameter "@Obra_apFC" gives "[F].[Obra_apFC]".
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"

            End If

            If _joinparameter.JoinConditions.ContainsKey(key) Then

                JC = _joinparameter.JoinConditions.Item(key)

            Else

                ' The new condition gets an empty third argument and Nothing for the last two,
                ' whereas the tear-off properties pass the table name as the last argument.
                ' Whichever route creates a key first decides the values stored for it.
                JC = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)

                _joinparameter.AddJoinCondition(JC)

            End If

            Return JC
        End Function

        ''' <summary>
        ''' The first read fetches or creates the Empresa_apFC condition through TearOff and caches
        ''' it. Later reads return the cached object until ClearJoinConditions, and the other column
        ''' properties follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_apFC() As JoinCondition
			Get
				If Me._Empresa_apFC_J  is Nothing Then
					Me._Empresa_apFC_J = Me.TearOff.Empresa_apFC
				End If

				Return Me._Empresa_apFC_J 
			End Get
		End Property
		Private _Empresa_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property Obra_apFC() As JoinCondition
			Get
				If Me._Obra_apFC_J  is Nothing Then
					Me._Obra_apFC_J = Me.TearOff.Obra_apFC
				End If

				Return Me._Obra_apFC_J 
			End Get
		End Property
		Private _Obra_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property NumeroSim_apFC() As JoinCondition
			Get
				If Me._NumeroSim_apFC_J  is Nothing Then
					Me._NumeroSim_apFC_J = Me.TearOff.NumeroSim_apFC
				End If

				Return Me._NumeroSim_apFC_J 
			End Get
		End Property
		Private _NumeroSim_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property NumCot_apFC() As JoinCondition
			Get
				If Me._NumCot_apFC_J  is Nothing Then
					Me._NumCot_apFC_J = Me.TearOff.NumCot_apFC
				End If

				Return Me._NumCot_apFC_J 
			End Get
		End Property
		Private _NumCot_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property UsrAprov_apFC() As JoinCondition
			Get
				If Me._UsrAprov_apFC_J  is Nothing Then
					Me._UsrAprov_apFC_J = Me.TearOff.UsrAprov_apFC
				End If

				Return Me._UsrAprov_apFC_J 
			End Get
		End Property
		Private _UsrAprov_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property DataAprov_apFC() As JoinCondition
			Get
				If Me._DataAprov_apFC_J  is Nothing Then
					Me._DataAprov_apFC_J = Me.TearOff.DataAprov_apFC
				End If

				Return Me._DataAprov_apFC_J 
			End Get
		End Property
		Private _DataAprov_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property CodCargo_apFC() As JoinCondition
			Get
				If Me._CodCargo_apFC_J  is Nothing Then
					Me._CodCargo_apFC_J = Me.TearOff.CodCargo_apFC
				End If

				Return Me._CodCargo_apFC_J 
			End Get
		End Property
		Private _CodCargo_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property CodDep_apFC() As JoinCondition
			Get
				If Me._CodDep_apFC_J  is Nothing Then
					Me._CodDep_apFC_J = Me.TearOff.CodDep_apFC
				End If

				Return Me._CodDep_apFC_J 
			End Get
		End Property
		Private _CodDep_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property NumJusAprov_apFC() As JoinCondition
			Get
				If Me._NumJusAprov_apFC_J  is Nothing Then
					Me._NumJusAprov_apFC_J = Me.TearOff.NumJusAprov_apFC
				End If

				Return Me._NumJusAprov_apFC_J 
			End Get
		End Property
		Private _NumJusAprov_apFC_J As JoinCondition = Nothing

		Public ReadOnly Property Num_apFC() As JoinCondition
			Get
				If Me._Num_apFC_J  is Nothing Then
					Me._Num_apFC_J = Me.TearOff.Num_apFC
				End If

				Return Me._Num_apFC_J 
			End Get
		End Property
		Private _Num_apFC_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join this clause edits. It is set once in the constructor and shared with the
        ''' tear-off.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter


        ''' <summary>
        ''' Each column property looks up its condition by column name and adds a new Equal
        ''' condition only when none exists. Repeated reads therefore return the same entry rather
        ''' than adding duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

		    Public Sub New(ByVal clause As JoinParameter)
			    Me._clause = clause
		    End Sub
        
            Public ReadOnly Property Empresa_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.Empresa_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        ' The last argument names this table, unlike AddJoinCondition, which
                        ' passes Nothing there.
                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.Empresa_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property Obra_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.Obra_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.Obra_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property NumeroSim_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.NumeroSim_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.NumeroSim_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property NumCot_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.NumCot_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.NumCot_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property UsrAprov_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.UsrAprov_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.UsrAprov_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property DataAprov_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.DataAprov_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.DataAprov_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property CodCargo_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.CodCargo_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.CodCargo_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property CodDep_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.CodDep_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.CodDep_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property NumJusAprov_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.NumJusAprov_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.NumJusAprov_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Public ReadOnly Property Num_apFC() As JoinCondition
                Get
                    Dim Key As String = ColumnNames.Num_apFC

			        if Me._clause.JoinConditions.ContainsKey(Key) Then

                        Return Me._clause.JoinConditions.Item(Key)

                    Else

                        Dim JC AS JoinCondition = New JoinCondition(Key, Parameters.Num_apFC, "" , WhereParameter.Operand.Equal, False, Nothing, "AprovacaoFechamentoCompra")

                        Me._clause.AddJoinCondition(JC)

                        Return JC

			        End If

                End Get
            End Property

            Private _clause As JoinParameter

	    End Class

    End Class
    
    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins exactly once, so the query and all
    ''' later callers use this same join list.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get

            If _joins Is Nothing Then

                _joins = New JoinsProxy()

                Me.Query.SetJoins( _joins )

            End If

            Return _joins

        End Get
    End Property

    Private _joins AS JoinsProxy=Nothing

#Region "Parameters"

    ''' <summary>
    ''' Factory for the ADODB parameter that matches each column. Each read calls
    ''' CriaADODBAParameter anew, so a caller appending a parameter to a command gets the result of
    ''' a fresh call rather than a shared field.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	 Public class Parameters

        Public Shared ReadOnly Property Empresa_apFC As UAUADODB.Parameter
			Get
				' Size 0 is passed for fixed-width types such as SmallInt, Int and DateTime. Only
				' the VarChar columns carry a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_apFC", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_apFC As UAUADODB.Parameter
			Get
				' VarChar limited to 5 characters, as are CodCargo_apFC and CodDep_apFC;
				' UsrAprov_apFC allows 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_apFC", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroSim_apFC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumeroSim_apFC", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_apFC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_apFC", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_apFC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_apFC", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprov_apFC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_apFC", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCargo_apFC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_apFC", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodDep_apFC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodDep_apFC", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumJusAprov_apFC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_apFC", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' Num_apFC is bound as an input key in the delete and LoadByPrimaryKey, and
		''' GetInsertCommand turns it into an output.
		''' </summary>
		Public Shared ReadOnly Property Num_apFC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_apFC", SqlDbType.Int, 0)
			End Get
		End Property


	End Class

#End Region	

#Region "Properies"
	''' <summary>
	''' Private holder of one ADODB Field reference per column. Only the fields instance above uses
	''' it.
	''' </summary>
	Private Class MyFields
		Private _Empresa_apFC As UAUADODB.Field
		Private _Obra_apFC As UAUADODB.Field
		Private _NumeroSim_apFC As UAUADODB.Field
		Private _NumCot_apFC As UAUADODB.Field
		Private _UsrAprov_apFC As UAUADODB.Field
		Private _DataAprov_apFC As UAUADODB.Field
		Private _CodCargo_apFC As UAUADODB.Field
		Private _CodDep_apFC As UAUADODB.Field
		Private _NumJusAprov_apFC As UAUADODB.Field
		Private _Num_apFC As UAUADODB.Field

		Public Property Empresa_apFC() As UAUADODB.Field
			Get
				Return _Empresa_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_apFC = Value
			End Set
		End Property

		Public Property Obra_apFC() As UAUADODB.Field
			Get
				Return _Obra_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_apFC = Value
			End Set
		End Property

		Public Property NumeroSim_apFC() As UAUADODB.Field
			Get
				Return _NumeroSim_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumeroSim_apFC = Value
			End Set
		End Property

		Public Property NumCot_apFC() As UAUADODB.Field
			Get
				Return _NumCot_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCot_apFC = Value
			End Set
		End Property

		Public Property UsrAprov_apFC() As UAUADODB.Field
			Get
				Return _UsrAprov_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAprov_apFC = Value
			End Set
		End Property

		Public Property DataAprov_apFC() As UAUADODB.Field
			Get
				Return _DataAprov_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAprov_apFC = Value
			End Set
		End Property

		Public Property CodCargo_apFC() As UAUADODB.Field
			Get
				Return _CodCargo_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodCargo_apFC = Value
			End Set
		End Property

		Public Property CodDep_apFC() As UAUADODB.Field
			Get
				Return _CodDep_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodDep_apFC = Value
			End Set
		End Property

		Public Property NumJusAprov_apFC() As UAUADODB.Field
			Get
				Return _NumJusAprov_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumJusAprov_apFC = Value
			End Set
		End Property

		Public Property Num_apFC() As UAUADODB.Field
			Get
				Return _Num_apFC
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_apFC = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reads and writes the current row's column as Short through the base class accessors. A Short
	''' cannot express a null column, so use IsColumnNull or the s_ string properties for that case.
	''' </summary>
	Public Overridable Property Empresa_apFC() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_apFC, "Empresa_apFC"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_apFC, "Empresa_apFC"), Value)
		End Set
	End Property

	Public Overridable Property Obra_apFC() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_apFC, "Obra_apFC"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_apFC, "Obra_apFC"), Value)
		End Set
	End Property

	Public Overridable Property NumeroSim_apFC() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumeroSim_apFC, "NumeroSim_apFC"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumeroSim_apFC, "NumeroSim_apFC"), Value)
		End Set
	End Property

	Public Overridable Property NumCot_apFC() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_apFC, "NumCot_apFC"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCot_apFC, "NumCot_apFC"), Value)
		End Set
	End Property

	Public Overridable Property UsrAprov_apFC() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_apFC, "UsrAprov_apFC"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAprov_apFC, "UsrAprov_apFC"), Value)
		End Set
	End Property

	''' <summary>
	''' Typed DateTime access to the current row. ValidaDadosNotNull treats one particular midnight
	''' value of this column as missing.
	''' </summary>
	Public Overridable Property DataAprov_apFC() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_apFC, "DataAprov_apFC"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_apFC, "DataAprov_apFC"), Value)
		End Set
	End Property

	Public Overridable Property CodCargo_apFC() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_apFC, "CodCargo_apFC"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCargo_apFC, "CodCargo_apFC"), Value)
		End Set
	End Property

	Public Overridable Property CodDep_apFC() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodDep_apFC, "CodDep_apFC"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodDep_apFC, "CodDep_apFC"), Value)
		End Set
	End Property

	Public Overridable Property NumJusAprov_apFC() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumJusAprov_apFC, "NumJusAprov_apFC"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumJusAprov_apFC, "NumJusAprov_apFC"), Value)
		End Set
	End Property

	Public Overridable Property Num_apFC() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_apFC, "Num_apFC"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_apFC, "Num_apFC"), Value)
		End Set
	End Property


		''' <summary>
		''' String view of the column: a null column reads as String.Empty, and assigning
		''' String.Empty stores null instead of a value. Any other text is parsed by
		''' SetShortAsString and then written through the typed property. The remaining s_
		''' properties follow this rule for their own types.
		''' </summary>
		Public Overridable Property s_Empresa_apFC() As String
			Get
				If IsColumnNull(ColumnNames.Empresa_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_apFC, "Empresa_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("Empresa_apFC")
				Else
					' Goes through Me.Empresa_apFC rather than the base setter, so an override of
					' the typed property also sees values set as text.
					Me.Empresa_apFC = MyBase.SetShortAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_Obra_apFC() As String
			Get
				If IsColumnNull(ColumnNames.Obra_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_apFC, "Obra_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("Obra_apFC")
				Else
					Me.Obra_apFC = MyBase.SetStringAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_NumeroSim_apFC() As String
			Get
				If IsColumnNull(ColumnNames.NumeroSim_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumeroSim_apFC, "NumeroSim_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("NumeroSim_apFC")
				Else
					Me.NumeroSim_apFC = MyBase.SetShortAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_NumCot_apFC() As String
			Get
				If IsColumnNull(ColumnNames.NumCot_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_apFC, "NumCot_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("NumCot_apFC")
				Else
					Me.NumCot_apFC = MyBase.SetIntegerAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_UsrAprov_apFC() As String
			Get
				If IsColumnNull(ColumnNames.UsrAprov_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_apFC, "UsrAprov_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("UsrAprov_apFC")
				Else
					Me.UsrAprov_apFC = MyBase.SetStringAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_DataAprov_apFC() As String
			Get
				If IsColumnNull(ColumnNames.DataAprov_apFC) Then
					Return String.Empty
				End If
				' The text format comes from GetDateTimeAsString in the base class.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_apFC, "DataAprov_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("DataAprov_apFC")
				Else
					Me.DataAprov_apFC = MyBase.SetDateTimeAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_CodCargo_apFC() As String
			Get
				If IsColumnNull(ColumnNames.CodCargo_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_apFC, "CodCargo_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("CodCargo_apFC")
				Else
					Me.CodCargo_apFC = MyBase.SetStringAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_CodDep_apFC() As String
			Get
				If IsColumnNull(ColumnNames.CodDep_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_apFC, "CodDep_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("CodDep_apFC")
				Else
					Me.CodDep_apFC = MyBase.SetStringAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_NumJusAprov_apFC() As String
			Get
				If IsColumnNull(ColumnNames.NumJusAprov_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusAprov_apFC, "NumJusAprov_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("NumJusAprov_apFC")
				Else
					Me.NumJusAprov_apFC = MyBase.SetIntegerAsString( value )
				End If
			End Set
		End Property

		Public Overridable Property s_Num_apFC() As String
			Get
				If IsColumnNull(ColumnNames.Num_apFC) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_apFC, "Num_apFC"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					SetColumnNull("Num_apFC")
				Else
					Me.Num_apFC = MyBase.SetIntegerAsString( value )
				End If
			End Set
		End Property


#End Region 	

	''' <summary>
	''' Places the Info values into the loaded set. If the set is empty, or no row with the Info's
	''' primary key is found, a new row is added; otherwise the matching row is overwritten.
	''' Validation runs first, so invalid input leaves the set unchanged.
	''' </summary>
	Public Overloads Sub  AddNew(ByVal objAprovacaoFechamentoCompraInfo As AprovacaoFechamentoCompraInfo)

		Try
             
			ValidaDados( objAprovacaoFechamentoCompraInfo)


            ' RowCount 0 means nothing is loaded, so there is nothing to search and a row is added
            ' at once.
            If MyBase.RowCount = 0 Then

                MyBase.AddNew()

            Else
                ' FindByPrimaryKey moves the view to the matching row, and EOF afterwards means no
                ' match.
                MyBase.FindByPrimaryKey(objAprovacaoFechamentoCompraInfo)
                If MyBase.DefaultView.EOF Then MyBase.AddNew()
            End If

            ' Num_apFC is not copied, so a new row keeps whatever the base class assigns and a
            ' found row keeps its key.
            Me.Empresa_apFC 	= objAprovacaoFechamentoCompraInfo.Empresa_apFC 
			Me.Obra_apFC 	= objAprovacaoFechamentoCompraInfo.Obra_apFC 
			Me.NumeroSim_apFC 	= objAprovacaoFechamentoCompraInfo.NumeroSim_apFC 
			Me.NumCot_apFC 	= objAprovacaoFechamentoCompraInfo.NumCot_apFC 
			Me.UsrAprov_apFC 	= objAprovacaoFechamentoCompraInfo.UsrAprov_apFC 
			Me.DataAprov_apFC 	= objAprovacaoFechamentoCompraInfo.DataAprov_apFC 
            ' The three optional columns are checked on the Info object. A null there becomes a
            ' null column here instead of writing the Info's default value.
            If objAprovacaoFechamentoCompraInfo.IsColumnNull(objAprovacaoFechamentoCompraInfo.ColumnNames().CodCargo_apFC) Then
                MyBase.SetColumnNull( objAprovacaoFechamentoCompraInfo.ColumnNames().CodCargo_apFC )
            Else
                Me.CodCargo_apFC 	= objAprovacaoFechamentoCompraInfo.CodCargo_apFC 
            End If
            If objAprovacaoFechamentoCompraInfo.IsColumnNull(objAprovacaoFechamentoCompraInfo.ColumnNames().CodDep_apFC) Then
                MyBase.SetColumnNull( objAprovacaoFechamentoCompraInfo.ColumnNames().CodDep_apFC )
            Else
                Me.CodDep_apFC 	= objAprovacaoFechamentoCompraInfo.CodDep_apFC 
            End If
            If objAprovacaoFechamentoCompraInfo.IsColumnNull(objAprovacaoFechamentoCompraInfo.ColumnNames().NumJusAprov_apFC) Then
                MyBase.SetColumnNull( objAprovacaoFechamentoCompraInfo.ColumnNames().NumJusAprov_apFC )
            Else
                Me.NumJusAprov_apFC 	= objAprovacaoFechamentoCompraInfo.NumJusAprov_apFC 
            End If


        Catch e As Exception
			' The catch only rethrows, so the original exception and stack trace reach the caller.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then lets the base class insert the row.
	''' </summary>
	Public Function  Insert(ByVal objAprovacaoFechamentoCompraInfo As AprovacaoFechamentoCompraInfo) as Integer

		Try

			ValidaDados( objAprovacaoFechamentoCompraInfo)

			MyBase.Insert(objAprovacaoFechamentoCompraInfo)

			' The key is read from the Info object after MyBase.Insert, so the caller receives
			' whatever value that base call leaves in Num_apFC.
			Return objAprovacaoFechamentoCompraInfo.Num_apFC

         Catch e As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Runs the same validation as Insert, then the base class updates the row identified by the
    ''' Info object.
    ''' </summary>
    Public Sub  Alter(ByVal objAprovacaoFechamentoCompraInfo As AprovacaoFechamentoCompraInfo)

		Try

			ValidaDados( objAprovacaoFechamentoCompraInfo)

			MyBase.Alter(objAprovacaoFechamentoCompraInfo)

		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Delete by key alone: a temporary Info object carrying only Num_apFC is built and passed to
	''' the Info overload, which does the work.
	''' </summary>
	Public Sub  Delete(ByVal Num_apFC as Integer)
		Try
	
			ValidaDELETE(Num_apFC)
			Dim tempObject As AprovacaoFechamentoCompraInfo = new AprovacaoFechamentoCompraInfo()
			tempObject.Num_apFC = Num_apFC
	
			Delete(tempObject)

			Catch e As Exception
				Throw
			End Try
End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class, then removes the same row from the
    ''' loaded recordset if it is there. The in-memory set then matches without a reload.
    ''' </summary>
    Public Sub  Delete(ByVal objAprovacaoFechamentoCompraInfo As AprovacaoFechamentoCompraInfo)

		Dim _AprovacaoFechamentoCompra as AprovacaoFechamentoCompra

		_AprovacaoFechamentoCompra = New AprovacaoFechamentoCompra()

		Try
	
		ValidaDELETE( objAprovacaoFechamentoCompraInfo.Num_apFC)
	
			MyBase.Delete(objAprovacaoFechamentoCompraInfo)

			' With nothing loaded there is no local row to remove, so the method ends after the
			' database delete.
			If MyBase.RowCount = 0 Then
				Exit Sub
			Else
				' Saves the cursor position and filter because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh Info object holding only the key is used for the search, so the other
				' values of the caller's object play no part in finding the row.
				Dim _AprovacaoFechamentoCompraInfoFind As AprovacaoFechamentoCompraInfo = new AprovacaoFechamentoCompraInfo()


				_AprovacaoFechamentoCompraInfoFind .Num_apFC = objAprovacaoFechamentoCompraInfo.Num_apFC

				MyBase.FindByPrimaryKey(_AprovacaoFechamentoCompraInfoFind)

				If Not MyBase.DefaultView.EOF Then
					' Deletes the current row from the view, then calls AcceptChanges for that row
					' alone.
					MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					MyBase.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not the row was found, so the caller's position and filter are
				' left as they were.
				MyBase.RestaurarPosicaoFiltro()
			End If

			Catch e As Exception
				Throw
			End Try
		
	End Sub

	''' <summary>
	''' Single entry point for validation, used by AddNew, Insert and Alter. It runs the not-null
	''' check, and any exception from that check propagates unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objAprovacaoFechamentoCompraInfo as AprovacaoFechamentoCompraInfo)

		Try
			ValidaDadosNotNull(objAprovacaoFechamentoCompraInfo )
			
    	Catch e As Exception
         Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_apFC as Integer)
		    End Sub

	''' <summary>
	''' Collects the names of all missing required fields into one comma-separated message before
	''' throwing, so the caller sees every problem at once. Example: Obra_apFC and UsrAprov_apFC
	''' both Nothing, with a date set, yields "Obra_apFC,UsrAprov_apFC," including the trailing
	''' comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAprovacaoFechamentoCompraInfo As AprovacaoFechamentoCompraInfo)

		Dim message As String = ""
		Try

		' Only Nothing counts as missing for the string fields; an empty string passes.
		If objAprovacaoFechamentoCompraInfo.Obra_apFC Is Nothing Then
			Message &= "Obra_apFC," 
		End If
		If objAprovacaoFechamentoCompraInfo.UsrAprov_apFC Is Nothing Then
			Message &= "UsrAprov_apFC," 
		End If
		' DataAprov_apFC is a DateTime and cannot be Nothing. It is compared instead to the value
		' CDate returns for the midnight literal and counted as missing when the two are equal.
		If objAprovacaoFechamentoCompraInfo.DataAprov_apFC = CDate("#12:00:00 AM#") Then
			Message &= "DataAprov_apFC," 
		End If

		If Message <> "" Then
			' ExceptionValoresInvalidos receives an empty first argument and the accumulated field
			' list as the second.
			Throw New ExceptionValoresInvalidos("",Message)
        End If


		Catch e As Exception
         Throw
		End Try
	End Sub
	

	''' <summary>
	''' Snapshot of the current row as an Info object, the form that AddNew, Insert, Alter and
	''' Delete accept.
	''' </summary>
	Public Function GetInfoData() As AprovacaoFechamentoCompraInfo
		Dim objInfo as AprovacaoFechamentoCompraInfo = new AprovacaoFechamentoCompraInfo
		' EOF or BOF means there is no current row. A blank info object is returned rather than
		' reading fields of a nonexistent row.
		If MyBase.DefaultView.EOF OrElse MyBase.DefaultView.BOF Then 
			Return objInfo
		End If

		objInfo.Empresa_apFC = Me.Empresa_apFC
		objInfo.Obra_apFC = Me.Obra_apFC
		objInfo.NumeroSim_apFC = Me.NumeroSim_apFC
		objInfo.NumCot_apFC = Me.NumCot_apFC
		objInfo.UsrAprov_apFC = Me.UsrAprov_apFC
		objInfo.DataAprov_apFC = Me.DataAprov_apFC
		' Optional columns are copied only when not null, so a null column leaves the Info
		' property at its default. The other columns are copied unconditionally.
		If Not IsColumnNull("CodCargo_apFC") Then
			objInfo.CodCargo_apFC = Me.CodCargo_apFC
		End If
		If Not IsColumnNull("CodDep_apFC") Then
			objInfo.CodDep_apFC = Me.CodDep_apFC
		End If
		If Not IsColumnNull("NumJusAprov_apFC") Then
			objInfo.NumJusAprov_apFC = Me.NumJusAprov_apFC
		End If
		' The key is copied too, so passing this object to Delete or AddNew finds this same row
		' again.
		objInfo.Num_apFC = Me.Num_apFC

		Return objInfo
	End Function
End Class
