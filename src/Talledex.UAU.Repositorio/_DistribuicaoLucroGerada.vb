' Maps one database table to a record-set entity with nine columns keyed by the identity column
' Id_dlg. Reads and writes run through the base SqlClientEntity. LoadAll and LoadByPrimaryKey fill
' the loaded rows, and the Where, Aggregate and Joins builders register parameters on the shared
' Query object. The overridden Get*Command methods build the ADO commands the base class runs when
' saving. Typed accessors and their s_ string twins read and write the current row, while AddNew,
' Insert, Alter, Delete and GetInfoData move data between that row and a
' DistribuicaoLucroGeradaInfo. The Parameters and ColumnNames classes supply the names all other
' parts match on, so a renamed column has to change in every one of them together.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work through a derived class; Delete(info) below creates a
''' DistribuicaoLucroGerada, the concrete type it relies on.
''' </summary>
Public MustInherit Class _DistribuicaoLucroGerada
	Inherits Talledex.UAU.DAL.SqlClientEntity
	
#Region "Default Constructor"
	Public Sub New()
		MyBase.New
		' QuerySource is the table name placed in every SQL string this class builds and in each
		' where parameter it registers, so it has to be set before any load or command is built.
		Me.QuerySource = "DistribuicaoLucroGerada"
	End Sub
#End Region

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row of the table as plain text with no parameters, which is why Nothing is
	''' passed as the parameter list; the Boolean comes straight from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim lstParametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_dlg As Integer) As Boolean
		Dim lstParametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		lstParametros.Add(Parameters.Id_dlg, Id_dlg)
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
		' strWhere is still empty here, so only "WHERE " is added; the predicate is filled in by
		' GetWherePrimaryKey on the next line and appended inside the LoadFromSql call, so the two
		' lines must keep this order relative to the call.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, lstParametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates one DistribuicaoLucroGeradaColumnNames the first time it is asked for and returns
	''' that same instance afterwards, giving COM clients the names that the ComVisible(false)
	''' ColumnNames constants keep from them.
	''' </summary>
	Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaColumnNames
		If pi Is Nothing Then
			pi = New DistribuicaoLucroGeradaColumnNames()
		End If
		Return pi
	End Function

	Private pi As DistribuicaoLucroGeradaColumnNames

#Region "Parameters"
	''' <summary>
	''' Each property hands the column's name, ADO type and size to CriaADODBAParameter, and the
	''' getter makes that call again on every access. Names carry an "@" prefix that
	''' GetInsertCommand and AddJoinCondition strip to get the bare column name, so each must stay
	''' "@" plus the exact column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public class Parameters 
	
		Public Shared ReadOnly Property Id_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_dlg", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Iddl_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Iddl_dlg", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' The two user columns are the only VarChar parameters and pass a size of 8; the Int and
		''' DateTime parameters pass 0 as size.
		''' </summary>
		Public Shared ReadOnly Property UsrCad_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dlg", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dlg", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_dlg", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprov_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_dlg", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataDistribuicao_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataDistribuicao_dlg", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicioApuracao_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicioApuracao_dlg", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFinalApurcao_dlg As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFinalApurcao_dlg", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' These constants are the column names used by the where, aggregate and join builders, the
	''' null checks and the s_ accessors; each must equal the matching Parameters name without its
	''' "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)>
	Public Class ColumnNames
		
		Public Const Id_dlg As String = "Id_dlg"
		Public Const Iddl_dlg As String = "Iddl_dlg"
		Public Const UsrCad_dlg As String = "UsrCad_dlg"
		Public Const DataCad_dlg As String = "DataCad_dlg"
		Public Const UsrAprov_dlg As String = "UsrAprov_dlg"
		Public Const DataAprov_dlg As String = "DataAprov_dlg"
		Public Const DataDistribuicao_dlg As String = "DataDistribuicao_dlg"
		Public Const DataInicioApuracao_dlg As String = "DataInicioApuracao_dlg"
		Public Const DataFinalApurcao_dlg As String = "DataFinalApurcao_dlg"

	End Class
	
	''' <summary>
	''' Exposes the same strings as instance properties because COM clients reach properties on a
	''' ComClass but cannot see the ColumnNames constants; every getter returns the matching
	''' constant, so the two lists cannot drift apart in value.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class DistribuicaoLucroGeradaColumnNames

		Public ReadOnly Property Id_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.Id_dlg
			End Get
		End Property
		
		Public ReadOnly Property Iddl_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.Iddl_dlg
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.UsrCad_dlg
			End Get
		End Property
		
		Public ReadOnly Property DataCad_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.DataCad_dlg
			End Get
		End Property
		
		Public ReadOnly Property UsrAprov_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.UsrAprov_dlg
			End Get
		End Property
		
		Public ReadOnly Property DataAprov_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.DataAprov_dlg
			End Get
		End Property
		
		Public ReadOnly Property DataDistribuicao_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.DataDistribuicao_dlg
			End Get
		End Property
		
		Public ReadOnly Property DataInicioApuracao_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.DataInicioApuracao_dlg
			End Get
		End Property
		
		Public ReadOnly Property DataFinalApurcao_dlg As String
			Get 
				Return _DistribuicaoLucroGerada.ColumnNames.DataFinalApurcao_dlg
			End Get
		End Property
		
	End Class
	
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Keeps one WhereParameter per column for the entity given to its constructor. The first read
    ''' of a column property goes through TearOff, which builds the parameter and registers it on
    ''' that entity's Query under its QuerySource; later reads reuse the cached object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public class WhereClause

		Public Sub New(ByVal entity as BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created on first use and kept, so all cached properties share one tear-off bound to this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Every read of a property here builds a new WhereParameter and registers it, so reading
		''' the same property twice adds two conditions on that column. Reading through the cached
		''' WhereClause properties avoids that while still allowing a deliberate second condition
		''' through TearOff.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public class TearOffWhereParameter

	
			Public Sub New(ByVal clause as WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Id_dlg() As WhereParameter
				Get
					' The column name and the ADO parameter are taken for the same column; Equal
					' is only the operand the new parameter starts with.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlg, Parameters.Id_dlg, WhereParameter.Operand.Equal)
					' Registration goes through the entity behind the clause, so the condition
					' lands on the Query of the entity that created this WhereClause.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Iddl_dlg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddl_dlg, Parameters.Iddl_dlg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_dlg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dlg, Parameters.UsrCad_dlg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_dlg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dlg, Parameters.DataCad_dlg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_dlg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_dlg, Parameters.UsrAprov_dlg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_dlg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_dlg, Parameters.DataAprov_dlg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDistribuicao_dlg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDistribuicao_dlg, Parameters.DataDistribuicao_dlg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicioApuracao_dlg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioApuracao_dlg, Parameters.DataInicioApuracao_dlg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFinalApurcao_dlg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFinalApurcao_dlg, Parameters.DataFinalApurcao_dlg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' First read of Where.Id_dlg creates and registers one parameter; later reads return that
		''' same object, so setting its value twice changes one condition rather than adding
		''' another.
		''' </summary>
		Public ReadOnly Property Id_dlg() As WhereParameter 
			Get
				If _Id_dlg_W Is Nothing Then
					_Id_dlg_W = TearOff.Id_dlg
				End If
				Return _Id_dlg_W
			End Get
		End Property

		Public ReadOnly Property Iddl_dlg() As WhereParameter 
			Get
				If _Iddl_dlg_W Is Nothing Then
					_Iddl_dlg_W = TearOff.Iddl_dlg
				End If
				Return _Iddl_dlg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dlg() As WhereParameter 
			Get
				If _UsrCad_dlg_W Is Nothing Then
					_UsrCad_dlg_W = TearOff.UsrCad_dlg
				End If
				Return _UsrCad_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dlg() As WhereParameter 
			Get
				If _DataCad_dlg_W Is Nothing Then
					_DataCad_dlg_W = TearOff.DataCad_dlg
				End If
				Return _DataCad_dlg_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_dlg() As WhereParameter 
			Get
				If _UsrAprov_dlg_W Is Nothing Then
					_UsrAprov_dlg_W = TearOff.UsrAprov_dlg
				End If
				Return _UsrAprov_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_dlg() As WhereParameter 
			Get
				If _DataAprov_dlg_W Is Nothing Then
					_DataAprov_dlg_W = TearOff.DataAprov_dlg
				End If
				Return _DataAprov_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataDistribuicao_dlg() As WhereParameter 
			Get
				If _DataDistribuicao_dlg_W Is Nothing Then
					_DataDistribuicao_dlg_W = TearOff.DataDistribuicao_dlg
				End If
				Return _DataDistribuicao_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataInicioApuracao_dlg() As WhereParameter 
			Get
				If _DataInicioApuracao_dlg_W Is Nothing Then
					_DataInicioApuracao_dlg_W = TearOff.DataInicioApuracao_dlg
				End If
				Return _DataInicioApuracao_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataFinalApurcao_dlg() As WhereParameter 
			Get
				If _DataFinalApurcao_dlg_W Is Nothing Then
					_DataFinalApurcao_dlg_W = TearOff.DataFinalApurcao_dlg
				End If
				Return _DataFinalApurcao_dlg_W
			End Get
		End Property

		''' <summary>
		''' Cache slots stay Nothing until first read and return to Nothing in WhereClauseReset,
		''' which is what makes the next read register a fresh parameter.
		''' </summary>
		Private _Id_dlg_W As WhereParameter = Nothing
		Private _Iddl_dlg_W As WhereParameter = Nothing
		Private _UsrCad_dlg_W As WhereParameter = Nothing
		Private _DataCad_dlg_W As WhereParameter = Nothing
		Private _UsrAprov_dlg_W As WhereParameter = Nothing
		Private _DataAprov_dlg_W As WhereParameter = Nothing
		Private _DataDistribuicao_dlg_W As WhereParameter = Nothing
		Private _DataInicioApuracao_dlg_W As WhereParameter = Nothing
		Private _DataFinalApurcao_dlg_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes every where parameter from the Query. Both
		''' halves are needed: clearing only the caches would leave the old conditions on the Query,
		''' and flushing only the Query would leave the caches handing back parameters that are no
		''' longer registered, so those columns would silently stop filtering.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_dlg_W = Nothing
			_Iddl_dlg_W = Nothing
			_UsrCad_dlg_W = Nothing
			_DataCad_dlg_W = Nothing
			_UsrAprov_dlg_W = Nothing
			_DataAprov_dlg_W = Nothing
			_DataDistribuicao_dlg_W = Nothing
			_DataInicioApuracao_dlg_W = Nothing
			_DataFinalApurcao_dlg_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, built on first use with Me as its entity, so every condition it
	''' makes goes to this entity's Query.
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
    ''' Follows the WhereClause pattern for aggregate parameters, except registration uses
    ''' AddAggregateParameter, which receives no QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public class AggregateClause

		Public Sub New(ByVal entity as BusinessEntity)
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

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' As with the where tear-off, each read builds and registers a new AggregateParameter; use
		''' the cached AggregateClause properties to avoid adding the same column twice.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause as AggregateClause)
				Me._clause = clause
			End Sub
	

		Public ReadOnly Property Id_dlg() As AggregateParameter
			Get
				' The variable is named where but holds an aggregate parameter for this column; it
				' is registered before being returned so the caller can still configure it.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlg, Parameters.Id_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Iddl_dlg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddl_dlg, Parameters.Iddl_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_dlg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dlg, Parameters.UsrCad_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_dlg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dlg, Parameters.DataCad_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAprov_dlg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_dlg, Parameters.UsrAprov_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAprov_dlg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_dlg, Parameters.DataAprov_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataDistribuicao_dlg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDistribuicao_dlg, Parameters.DataDistribuicao_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicioApuracao_dlg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioApuracao_dlg, Parameters.DataInicioApuracao_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFinalApurcao_dlg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFinalApurcao_dlg, Parameters.DataFinalApurcao_dlg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' First read of Aggregate.Id_dlg registers one parameter and caches it; further reads
		''' return that cached object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Id_dlg() As AggregateParameter 
			Get
				If _Id_dlg_W Is Nothing Then
					_Id_dlg_W = TearOff.Id_dlg
				End If
				Return _Id_dlg_W
			End Get
		End Property

		Public ReadOnly Property Iddl_dlg() As AggregateParameter 
			Get
				If _Iddl_dlg_W Is Nothing Then
					_Iddl_dlg_W = TearOff.Iddl_dlg
				End If
				Return _Iddl_dlg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dlg() As AggregateParameter 
			Get
				If _UsrCad_dlg_W Is Nothing Then
					_UsrCad_dlg_W = TearOff.UsrCad_dlg
				End If
				Return _UsrCad_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dlg() As AggregateParameter 
			Get
				If _DataCad_dlg_W Is Nothing Then
					_DataCad_dlg_W = TearOff.DataCad_dlg
				End If
				Return _DataCad_dlg_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_dlg() As AggregateParameter 
			Get
				If _UsrAprov_dlg_W Is Nothing Then
					_UsrAprov_dlg_W = TearOff.UsrAprov_dlg
				End If
				Return _UsrAprov_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_dlg() As AggregateParameter 
			Get
				If _DataAprov_dlg_W Is Nothing Then
					_DataAprov_dlg_W = TearOff.DataAprov_dlg
				End If
				Return _DataAprov_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataDistribuicao_dlg() As AggregateParameter 
			Get
				If _DataDistribuicao_dlg_W Is Nothing Then
					_DataDistribuicao_dlg_W = TearOff.DataDistribuicao_dlg
				End If
				Return _DataDistribuicao_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataInicioApuracao_dlg() As AggregateParameter 
			Get
				If _DataInicioApuracao_dlg_W Is Nothing Then
					_DataInicioApuracao_dlg_W = TearOff.DataInicioApuracao_dlg
				End If
				Return _DataInicioApuracao_dlg_W
			End Get
		End Property

		Public ReadOnly Property DataFinalApurcao_dlg() As AggregateParameter 
			Get
				If _DataFinalApurcao_dlg_W Is Nothing Then
					_DataFinalApurcao_dlg_W = TearOff.DataFinalApurcao_dlg
				End If
				Return _DataFinalApurcao_dlg_W
			End Get
		End Property

		Private _Id_dlg_W As AggregateParameter = Nothing
		Private _Iddl_dlg_W As AggregateParameter = Nothing
		Private _UsrCad_dlg_W As AggregateParameter = Nothing
		Private _DataCad_dlg_W As AggregateParameter = Nothing
		Private _UsrAprov_dlg_W As AggregateParameter = Nothing
		Private _DataAprov_dlg_W As AggregateParameter = Nothing
		Private _DataDistribuicao_dlg_W As AggregateParameter = Nothing
		Private _DataInicioApuracao_dlg_W As AggregateParameter = Nothing
		Private _DataFinalApurcao_dlg_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's aggregate parameters together, for the same
		''' reason as WhereClauseReset: doing only one side would leave the caches and the Query out
		''' of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Id_dlg_W = Nothing
		_Iddl_dlg_W = Nothing
		_UsrCad_dlg_W = Nothing
		_DataCad_dlg_W = Nothing
		_UsrAprov_dlg_W = Nothing
		_DataAprov_dlg_W = Nothing
		_DataDistribuicao_dlg_W = Nothing
		_DataInicioApuracao_dlg_W = Nothing
		_DataFinalApurcao_dlg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use and bound to this entity's Query.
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
	''' Builds the INSERT from the parameter collection. Every parameter but Id_dlg becomes a
	''' bracketed column and a "?" placeholder, and a final "?" after SCOPE_IDENTITY receives the
	''' new key. With the eight non-key parameters the text lists eight columns and
	''' "?,?,?,?,?,?,?,?", and the ninth "?" binds to Id_dlg, which CreateParameters appends last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strSQL as StringBuilder = new StringBuilder()
		Dim strValues as StringBuilder = new StringBuilder()
		command.CommandType = CommandTypeEnum.adCmdText
				
		CreateParameters(command)
		
		Dim param As UAUADODB.Parameter
		
		For Each param In command.Parameters
			' Matching by name skips Id_dlg wherever it sits in the collection; it is left out of
			' the column list because the database assigns the identity value.
			If param.Name <> Parameters.Id_dlg.Name Then
				strSQL.Append("[")
				' The column name is the parameter name with "@" removed, so "@UsrCad_dlg" becomes
				' [UsrCad_dlg].
				strSQL.Append(param.Name.Replace("@",""))
				strSQL.Append("],")
				strValues.Append("?,")
			End If
		Next
		
		dim p as UAUADODB.Parameter = new UAUADODB.Parameter()
		
		' Marking Id_dlg as output lets the value that SELECT ... = SCOPE_IDENTITY() assigns come
		' back in that parameter after the command runs.
		command.Parameters( Parameters.Id_dlg.Name ).Direction = ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma each loop pass left behind. The
		' placeholders are positional, so the values bind in the order the parameters sit in
		' command.Parameters, and the output "?" must correspond to the last one.
		command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _ 
					New Object() {Me.QuerySource, strSQL.toString(0,strSQL.Length - 1), strValues.toString(0,strValues.Length - 1), "?"})

		Return command		
	
	End Function
	
	''' <summary>
	''' Appends the same nine parameters as the insert, key included, and takes the UPDATE text from
	''' the base GetSQLUpdate built over that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
	
		command.CommandType = CommandTypeEnum.adCmdText
	
		CreateParameters(command)
		
		command.CommandText = MyBase.GetSQLUpdate( command.Parameters )
		
		Return command

	End Function

   
	''' <summary>
	''' Only the key parameter is appended. The declaration text generated from the command comes
	''' first and the DELETE follows with the predicate from GetWherePrimaryKey, the same shape
	''' LoadByPrimaryKey uses for its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim strSQL As StringBuilder = new StringBuilder()
		Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
	
		command.CommandType = CommandTypeEnum.adCmdText
		command.Parameters.Append(Parameters.Id_dlg)
	
		command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)	
		
		command.CommandText = command.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return command		

	End Function
   
	''' <summary>
	''' The order here is what GetInsertCommand depends on: Id_dlg has to stay last so it matches
	''' the trailing "?" after SCOPE_IDENTITY; moving it earlier would shift every positional
	''' placeholder onto the wrong column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.Iddl_dlg)
		cmd.Parameters.Append(Parameters.UsrCad_dlg)
		cmd.Parameters.Append(Parameters.DataCad_dlg)
		cmd.Parameters.Append(Parameters.UsrAprov_dlg)
		cmd.Parameters.Append(Parameters.DataAprov_dlg)
		cmd.Parameters.Append(Parameters.DataDistribuicao_dlg)
		cmd.Parameters.Append(Parameters.DataInicioApuracao_dlg)
		cmd.Parameters.Append(Parameters.DataFinalApurcao_dlg)
		cmd.Parameters.Append(Parameters.Id_dlg)

	End Sub
	
	''' <summary>
	''' Key and identity are both Id_dlg; this name has to equal Parameters.Id_dlg without its "@"
	''' and the column GetInsertCommand leaves out.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String () { "Id_dlg" }
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Id_dlg"
	End Function
	

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the number of MoveNext calls
	''' grows with the index instead of jumping directly to the row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)

		Dim i as Integer
		' An index at or beyond RowCount moves to the last row, leaving the cursor
		' there. It does not raise an error.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind
			' Rewind then RowCount - 1 moves: with 5 rows i runs 0 to 3, four moves, ending on the
			' fifth row. With 0 rows the branch is taken for any Index of 0 or more and the loop
			' runs zero times.
			For i = 0 to MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If
		' Zero and every negative index both end on the first row, since Rewind alone positions
		' the cursor there.
		if (Index <= 0) then
			MyBase.Rewind
			Return
		End If
		MyBase.Rewind
		' Index 2 with 5 rows gives i = 0 and 1, two moves from the first row, landing on the
		' third.
		For i = 0 to Index - 1
			MyBase.MoveNext()
		Next
	End Sub

	''' <summary>
	''' The first read creates the proxy and passes it to Query.SetJoins exactly once; later reads
	''' return the same object, so joins added through it are the ones the Query holds.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			if (_joins Is Nothing) then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The indexer wraps the stored JoinParameter in a new JoinClause on each lookup and returns
	''' Nothing for an alias not in the list, so callers need to check the result before use.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each wrapper starts with empty condition caches, but the conditions live in
					' the JoinParameter, so a second lookup for the same alias still finds the
					' conditions added through an earlier wrapper.
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If

			End Get
		End Property
	End Class

	''' <summary>
	''' Wraps one JoinParameter and adds result columns and join conditions to it; the per-column
	''' properties cache the JoinCondition they return for this wrapper only.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Both result-column methods forward directly to the JoinParameter, so their effect is
		''' shared by every wrapper of the same alias.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the local caches in one step; clearing only the
		''' JoinParameter would let the cached properties keep returning conditions it no longer
		''' holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_dlg_J = Nothing
			_Iddl_dlg_J = Nothing
			_UsrCad_dlg_J = Nothing
			_DataCad_dlg_J = Nothing
			_UsrAprov_dlg_J = Nothing
			_DataAprov_dlg_J = Nothing
			_DataDistribuicao_dlg_J = Nothing
			_DataInicioApuracao_dlg_J = Nothing
			_DataFinalApurcao_dlg_J = Nothing
		End Sub
		
		''' <summary>
		''' Gets or creates the condition under a key built from the column name and, when given,
		''' the other join's alias. If the key already exists, the existing condition is returned
		''' and the Operand passed in is not applied to it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim strKey As String
			If (FromJoinClause Is Nothing) Then
				' With no FromJoinClause, the parameter "@Id_dlg" yields the key "Id_dlg", the
				' same key TearOffJoinParameter uses, so both paths end up sharing one condition
				' for that column.
				strKey = ColumnParameter.Name.Replace("@","")
			Else
				' With a FromJoinClause whose alias is A, the key becomes "[A].[Id_dlg]", kept
				' apart from the bare-name key of the same column.
				strKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			dim _joinCondition As JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(strKey) Then
				_joinCondition = _joinparameter.JoinConditions(strKey)
			Else
				_joinCondition = New JoinCondition(strKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(_joinCondition)
			End If
			Return _joinCondition
		End Function
		
		''' <summary>
		''' First read fetches the condition through TearOff and caches it; since TearOff itself
		''' reuses an existing key, even an uncached read does not add a duplicate.
		''' </summary>
		Public ReadOnly Property Id_dlg() As JoinCondition 
			Get
				If _Id_dlg_J Is Nothing Then
					_Id_dlg_J = TearOff.Id_dlg
				End If
				Return _Id_dlg_J
			End Get
		End Property

		Public ReadOnly Property Iddl_dlg() As JoinCondition 
			Get
				If _Iddl_dlg_J Is Nothing Then
					_Iddl_dlg_J = TearOff.Iddl_dlg
				End If
				Return _Iddl_dlg_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_dlg() As JoinCondition 
			Get
				If _UsrCad_dlg_J Is Nothing Then
					_UsrCad_dlg_J = TearOff.UsrCad_dlg
				End If
				Return _UsrCad_dlg_J
			End Get
		End Property

		Public ReadOnly Property DataCad_dlg() As JoinCondition 
			Get
				If _DataCad_dlg_J Is Nothing Then
					_DataCad_dlg_J = TearOff.DataCad_dlg
				End If
				Return _DataCad_dlg_J
			End Get
		End Property

		Public ReadOnly Property UsrAprov_dlg() As JoinCondition 
			Get
				If _UsrAprov_dlg_J Is Nothing Then
					_UsrAprov_dlg_J = TearOff.UsrAprov_dlg
				End If
				Return _UsrAprov_dlg_J
			End Get
		End Property

		Public ReadOnly Property DataAprov_dlg() As JoinCondition 
			Get
				If _DataAprov_dlg_J Is Nothing Then
					_DataAprov_dlg_J = TearOff.DataAprov_dlg
				End If
				Return _DataAprov_dlg_J
			End Get
		End Property

		Public ReadOnly Property DataDistribuicao_dlg() As JoinCondition 
			Get
				If _DataDistribuicao_dlg_J Is Nothing Then
					_DataDistribuicao_dlg_J = TearOff.DataDistribuicao_dlg
				End If
				Return _DataDistribuicao_dlg_J
			End Get
		End Property

		Public ReadOnly Property DataInicioApuracao_dlg() As JoinCondition 
			Get
				If _DataInicioApuracao_dlg_J Is Nothing Then
					_DataInicioApuracao_dlg_J = TearOff.DataInicioApuracao_dlg
				End If
				Return _DataInicioApuracao_dlg_J
			End Get
		End Property

		Public ReadOnly Property DataFinalApurcao_dlg() As JoinCondition 
			Get
				If _DataFinalApurcao_dlg_J Is Nothing Then
					_DataFinalApurcao_dlg_J = TearOff.DataFinalApurcao_dlg
				End If
				Return _DataFinalApurcao_dlg_J
			End Get
		End Property

		Private _Id_dlg_J As JoinCondition = Nothing
		Private _Iddl_dlg_J As JoinCondition = Nothing
		Private _UsrCad_dlg_J As JoinCondition = Nothing
		Private _DataCad_dlg_J As JoinCondition = Nothing
		Private _UsrAprov_dlg_J As JoinCondition = Nothing
		Private _DataAprov_dlg_J As JoinCondition = Nothing
		Private _DataDistribuicao_dlg_J As JoinCondition = Nothing
		Private _DataInicioApuracao_dlg_J As JoinCondition = Nothing
		Private _DataFinalApurcao_dlg_J As JoinCondition = Nothing

	
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property here looks up its bare column
		''' name in JoinConditions first and only creates and adds a condition when the key is
		''' missing, so repeated reads never add duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public Class TearOffJoinParameter

			Sub New(ByVal clause As JoinParameter )
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Id_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("Id_dlg") Then
						' Equal is applied only when the condition is first created; a condition
						' already under this key keeps whatever settings it has.
						where = New JoinCondition("Id_dlg", Parameters.Id_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("Id_dlg")
					End If						
					Return where
				End Get

			End Property

			Public ReadOnly Property Iddl_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("Iddl_dlg") Then
						where = New JoinCondition("Iddl_dlg", Parameters.Iddl_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("Iddl_dlg")
					End If						
					Return where
				End Get

			End Property

			Public ReadOnly Property UsrCad_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("UsrCad_dlg") Then
						where = New JoinCondition("UsrCad_dlg", Parameters.UsrCad_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("UsrCad_dlg")
					End If						
					Return where
				End Get

			End Property

			Public ReadOnly Property DataCad_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("DataCad_dlg") Then
						where = New JoinCondition("DataCad_dlg", Parameters.DataCad_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("DataCad_dlg")
					End If						
					Return where
				End Get

			End Property

			Public ReadOnly Property UsrAprov_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("UsrAprov_dlg") Then
						where = New JoinCondition("UsrAprov_dlg", Parameters.UsrAprov_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("UsrAprov_dlg")
					End If						
					Return where
				End Get

			End Property

			Public ReadOnly Property DataAprov_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("DataAprov_dlg") Then
						where = New JoinCondition("DataAprov_dlg", Parameters.DataAprov_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("DataAprov_dlg")
					End If						
					Return where
				End Get

			End Property

			Public ReadOnly Property DataDistribuicao_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("DataDistribuicao_dlg") Then
						where = New JoinCondition("DataDistribuicao_dlg", Parameters.DataDistribuicao_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("DataDistribuicao_dlg")
					End If						
					Return where
				End Get

			End Property

			Public ReadOnly Property DataInicioApuracao_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("DataInicioApuracao_dlg") Then
						where = New JoinCondition("DataInicioApuracao_dlg", Parameters.DataInicioApuracao_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("DataInicioApuracao_dlg")
					End If						
					Return where
				End Get

			End Property

			Public ReadOnly Property DataFinalApurcao_dlg() As JoinCondition
				
				Get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("DataFinalApurcao_dlg") Then
						where = New JoinCondition("DataFinalApurcao_dlg", Parameters.DataFinalApurcao_dlg, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGerada")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("DataFinalApurcao_dlg")
					End If						
					Return where
				End Get

			End Property


		
			Private _clause as JoinParameter
		End Class
		
		
		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter
	End Class

	#Region "IcjInfoData"
	
	''' <summary>
	''' Single validation entry used by AddNew(info), Insert and Alter; the catch rethrows with
	''' Throw, so the exception from ValidaDadosNotNull reaches the caller with its original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaInfo as DistribuicaoLucroGeradaInfo)

		Try

			ValidaDadosNotNull(objDistribuicaoLucroGeradaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(Id_dlg As Integer)

	End Sub
	
	''' <summary>
	''' Collects the names of the four required date columns still holding the value CDate produces
	''' from the midnight literal, and reports them together. Iddl_dlg, the user columns and
	''' DataAprov_dlg are not checked here; AddNew(info) and GetInfoData treat the user columns and
	''' DataAprov_dlg as nullable.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaInfo as DistribuicaoLucroGeradaInfo)

		Dim strCampos As String = ""

		Try
			' If DataCad_dlg and DataFinalApurcao_dlg are left at that value, strCampos ends as
			' "DataCad_dlg,DataFinalApurcao_dlg," with its trailing comma, and that string becomes
			' the second argument of the exception.
			If objDistribuicaoLucroGeradaInfo.DataCad_dlg = CDate("#12:00:00 AM#") Then strCampos+="DataCad_dlg,"
			If objDistribuicaoLucroGeradaInfo.DataDistribuicao_dlg = CDate("#12:00:00 AM#") Then strCampos+="DataDistribuicao_dlg,"
			If objDistribuicaoLucroGeradaInfo.DataInicioApuracao_dlg = CDate("#12:00:00 AM#") Then strCampos+="DataInicioApuracao_dlg,"
			If objDistribuicaoLucroGeradaInfo.DataFinalApurcao_dlg = CDate("#12:00:00 AM#") Then strCampos+="DataFinalApurcao_dlg,"
	
			' A non-empty list means at least one required date is missing; all of them go out in
			' one exception rather than stopping at the first.
			If Not strCampos = "" Then
				Throw New ExceptionValoresInvalidos("",strCampos)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
		
	''' <summary>
	''' Validates, then reuses a loaded row with the same key or appends a new one, and copies every
	''' column except Id_dlg into the current row. Id_dlg is never assigned here, so a reused row
	''' keeps its key and a new row leaves it to the identity column.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDistribuicaoLucroGeradaInfo As DistribuicaoLucroGeradaInfo)
		Try
		 ValidaDados(objDistribuicaoLucroGeradaInfo)
	 
		 If MyBase.RowCount<>0 Then
			' FindByPrimaryKey moves the cursor; EOF afterwards means no loaded row has this key,
			' so a new row is added, otherwise the found row is overwritten in place.
			MyBase.FindByPrimaryKey(objDistribuicaoLucroGeradaInfo)
	     
		 If Me.DefaultView.EOF Then
			 MyBase.AddNew()
		 End If
	 
		Else
			MyBase.AddNew()
		End If
 
	 
		Iddl_dlg = objDistribuicaoLucroGeradaInfo.Iddl_dlg
		' For each nullable column a null in the info becomes SetColumnNull on the row, otherwise
		' the value is copied; the remaining columns are copied as they stand.
		If objDistribuicaoLucroGeradaInfo.IsColumnNull(objDistribuicaoLucroGeradaInfo.ColumnNames().UsrCad_dlg) Then
			MyBase.SetColumnNull(objDistribuicaoLucroGeradaInfo.ColumnNames().UsrCad_dlg)
		Else
			UsrCad_dlg = objDistribuicaoLucroGeradaInfo.UsrCad_dlg
		End If
		DataCad_dlg = objDistribuicaoLucroGeradaInfo.DataCad_dlg
		If objDistribuicaoLucroGeradaInfo.IsColumnNull(objDistribuicaoLucroGeradaInfo.ColumnNames().UsrAprov_dlg) Then
			MyBase.SetColumnNull(objDistribuicaoLucroGeradaInfo.ColumnNames().UsrAprov_dlg)
		Else
			UsrAprov_dlg = objDistribuicaoLucroGeradaInfo.UsrAprov_dlg
		End If
		If objDistribuicaoLucroGeradaInfo.IsColumnNull(objDistribuicaoLucroGeradaInfo.ColumnNames().DataAprov_dlg) Then
			MyBase.SetColumnNull(objDistribuicaoLucroGeradaInfo.ColumnNames().DataAprov_dlg)
		Else
			DataAprov_dlg = objDistribuicaoLucroGeradaInfo.DataAprov_dlg
		End If
		DataDistribuicao_dlg = objDistribuicaoLucroGeradaInfo.DataDistribuicao_dlg
		DataInicioApuracao_dlg = objDistribuicaoLucroGeradaInfo.DataInicioApuracao_dlg
		DataFinalApurcao_dlg = objDistribuicaoLucroGeradaInfo.DataFinalApurcao_dlg
		Catch ex1 As Exception
			Throw
		End Try
	End Sub 

	''' <summary>
	''' Validates, hands the info to the base Insert, and returns the info's Id_dlg as it stands
	''' after that call.
	''' </summary>
	Public Function Insert(Byval objDistribuicaoLucroGeradaInfo as DistribuicaoLucroGeradaInfo) as Integer

		Try
	
			ValidaDados(objDistribuicaoLucroGeradaInfo)
			MyBase.Insert(objDistribuicaoLucroGeradaInfo)
			Return objDistribuicaoLucroGeradaInfo.Id_dlg

		Catch ex As Exception
			Throw			
		End Try
	
	End Function

	''' <summary>
	''' Validation covers only the required dates; whether a row with this key exists is left to the
	''' base Alter.
	''' </summary>
	Public Sub Alter(Byval objDistribuicaoLucroGeradaInfo as DistribuicaoLucroGeradaInfo)

		Try
	
			ValidaDados(objDistribuicaoLucroGeradaInfo)
			MyBase.Alter(objDistribuicaoLucroGeradaInfo)
	
		Catch ex As Exception
			Throw			
		End Try

	End Sub

	''' <summary>
	''' Builds an info that carries only the key, leaving every other field at its default, and
	''' delegates to Delete(info), which reads nothing from it but Id_dlg.
	''' </summary>
	Public Sub Delete(Id_dlg As Integer)
	
		Try
	
			ValidaDELETE(Id_dlg)
	
			Dim objDistribuicaoLucroGeradaInfo as DistribuicaoLucroGeradaInfo = New DistribuicaoLucroGeradaInfo
			objDistribuicaoLucroGeradaInfo.Id_dlg = Id_dlg
		
			Delete(objDistribuicaoLucroGeradaInfo)

		Catch ex As Exception
			Throw			
		End Try
	
	End Sub
	
	''' <summary>
	''' Deletes through the base class, then, when rows are loaded, removes the matching row from
	''' the loaded set as well so the set reflects the deletion.
	''' </summary>
	Public Sub Delete(ByVal objDistribuicaoLucroGeradaInfo As DistribuicaoLucroGeradaInfo)
	
		Dim objDistribuicaoLucroGerada As DistribuicaoLucroGerada = New DistribuicaoLucroGerada()

		Try
	
			ValidaDELETE(objDistribuicaoLucroGeradaInfo.Id_dlg)
			MyBase.Delete(objDistribuicaoLucroGeradaInfo)
			If MyBase.RowCount<>0 Then
				' Saves cursor position and filter before FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro puts them back after the local row is removed.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh key object holding only Id_dlg makes the lookup match on the key alone.
				Dim objKey As DistribuicaoLucroGeradaInfo = New DistribuicaoLucroGeradaInfo

				objKey.Id_dlg = objDistribuicaoLucroGeradaInfo.Id_dlg

				MyBase.FindByPrimaryKey(objKey)
	     
				If Not Me.DefaultView.EOF Then
					' The row was already deleted by the base call, so it is removed locally and
					' AcceptChanges is applied to the current row only, leaving other pending row
					' changes untouched.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If 
				MyBase.RestaurarPosicaoFiltro()
    
			End If 

	     
		Catch ex As Exception
			Throw			
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new info; when the cursor is before the first or past the last
	''' row, as on an empty set, the info comes back with only its default values.
	''' </summary>
	Public Function GetInfoData() as DistribuicaoLucroGeradaInfo

		Dim objDistribuicaoLucroGeradaInfo As DistribuicaoLucroGeradaInfo = New DistribuicaoLucroGeradaInfo()

		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objDistribuicaoLucroGeradaInfo.Id_dlg = Id_dlg
			objDistribuicaoLucroGeradaInfo.Iddl_dlg = Iddl_dlg
			' Nullable columns are copied only when not null, so a null column leaves that info
			' field at its default.
			If Not MyBase.IsColumnNull(ColumnNames.UsrCad_dlg) Then
				objDistribuicaoLucroGeradaInfo.UsrCad_dlg = UsrCad_dlg
			End If
			objDistribuicaoLucroGeradaInfo.DataCad_dlg = DataCad_dlg
			If Not MyBase.IsColumnNull(ColumnNames.UsrAprov_dlg) Then
				objDistribuicaoLucroGeradaInfo.UsrAprov_dlg = UsrAprov_dlg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataAprov_dlg) Then
				objDistribuicaoLucroGeradaInfo.DataAprov_dlg = DataAprov_dlg
			End If
			objDistribuicaoLucroGeradaInfo.DataDistribuicao_dlg = DataDistribuicao_dlg
			objDistribuicaoLucroGeradaInfo.DataInicioApuracao_dlg = DataInicioApuracao_dlg
			objDistribuicaoLucroGeradaInfo.DataFinalApurcao_dlg = DataFinalApurcao_dlg
		End If 
		Return objDistribuicaoLucroGeradaInfo
	End Function 

	#End Region

#Region "Property Accessors"

	''' <summary>
	''' Each typed accessor passes its MyFields slot and column name to GetField and reads or writes
	''' the current row through the matching base Get/Set method for its type.
	''' </summary>
	Public Overridable Property Id_dlg As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Id_dlg, "Id_dlg"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Id_dlg, "Id_dlg"), Value)
		End Set
	End Property

	Public Overridable Property Iddl_dlg As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Iddl_dlg, "Iddl_dlg"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Iddl_dlg, "Iddl_dlg"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_dlg As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_dlg, "UsrCad_dlg"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_dlg, "UsrCad_dlg"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_dlg As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_dlg, "DataCad_dlg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_dlg, "DataCad_dlg"), Value)
		End Set
	End Property

	Public Overridable Property UsrAprov_dlg As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprov_dlg, "UsrAprov_dlg"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAprov_dlg, "UsrAprov_dlg"), Value)
		End Set
	End Property

	Public Overridable Property DataAprov_dlg As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprov_dlg, "DataAprov_dlg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprov_dlg, "DataAprov_dlg"), Value)
		End Set
	End Property

	Public Overridable Property DataDistribuicao_dlg As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataDistribuicao_dlg, "DataDistribuicao_dlg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataDistribuicao_dlg, "DataDistribuicao_dlg"), Value)
		End Set
	End Property

	Public Overridable Property DataInicioApuracao_dlg As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicioApuracao_dlg, "DataInicioApuracao_dlg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicioApuracao_dlg, "DataInicioApuracao_dlg"), Value)
		End Set
	End Property

	Public Overridable Property DataFinalApurcao_dlg As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFinalApurcao_dlg, "DataFinalApurcao_dlg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFinalApurcao_dlg, "DataFinalApurcao_dlg"), Value)
		End Set
	End Property

#End Region  

#Region "String Property Accessors"

	''' <summary>
	''' The s_ accessors map a null column to an empty string and back. Assigning "" to s_Id_dlg
	''' sets the column null, "42" is converted by SetIntegerAsString and stored through Id_dlg, and
	''' reading a null column returns "".
	''' </summary>
	Public Overridable Property s_Id_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Id_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Id_dlg, "Id_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string comparison treats Nothing as equal to String.Empty, so assigning Nothing
			' also sets the column null instead of reaching the conversion.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Id_dlg)
			Else
				Me.Id_dlg = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Iddl_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Iddl_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Iddl_dlg, "Iddl_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Iddl_dlg)
			Else
				Me.Iddl_dlg = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_dlg, "UsrCad_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_dlg)
			Else
				' The converted value goes through the Overridable typed property, so an override
				' in a derived class also applies to writes made through the string accessor.
				UsrCad_dlg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_dlg, "DataCad_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_dlg)
			Else
				DataCad_dlg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAprov_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAprov_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAprov_dlg, "UsrAprov_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrAprov_dlg)
			Else
				UsrAprov_dlg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAprov_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAprov_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAprov_dlg, "DataAprov_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataAprov_dlg)
			Else
				DataAprov_dlg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataDistribuicao_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataDistribuicao_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataDistribuicao_dlg, "DataDistribuicao_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataDistribuicao_dlg)
			Else
				DataDistribuicao_dlg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicioApuracao_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataInicioApuracao_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicioApuracao_dlg, "DataInicioApuracao_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataInicioApuracao_dlg)
			Else
				DataInicioApuracao_dlg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFinalApurcao_dlg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataFinalApurcao_dlg) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFinalApurcao_dlg, "DataFinalApurcao_dlg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataFinalApurcao_dlg)
			Else
				DataFinalApurcao_dlg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#End Region	

#Region "Fields Struct"
	''' <summary>
	''' Holds one UAUADODB.Field slot per column; every typed and string accessor passes its slot to
	''' GetField together with the column name.
	''' </summary>
	Private class MyFields

		Public Property Id_dlg As UAUADODB.Field
			Get
				Return Me._Id_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Id_dlg = Value
			End Set
		End Property

		Public Property Iddl_dlg As UAUADODB.Field
			Get
				Return Me._Iddl_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Iddl_dlg = Value
			End Set
		End Property

		Public Property UsrCad_dlg As UAUADODB.Field
			Get
				Return Me._UsrCad_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._UsrCad_dlg = Value
			End Set
		End Property

		Public Property DataCad_dlg As UAUADODB.Field
			Get
				Return Me._DataCad_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataCad_dlg = Value
			End Set
		End Property

		Public Property UsrAprov_dlg As UAUADODB.Field
			Get
				Return Me._UsrAprov_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._UsrAprov_dlg = Value
			End Set
		End Property

		Public Property DataAprov_dlg As UAUADODB.Field
			Get
				Return Me._DataAprov_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataAprov_dlg = Value
			End Set
		End Property

		Public Property DataDistribuicao_dlg As UAUADODB.Field
			Get
				Return Me._DataDistribuicao_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataDistribuicao_dlg = Value
			End Set
		End Property

		Public Property DataInicioApuracao_dlg As UAUADODB.Field
			Get
				Return Me._DataInicioApuracao_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataInicioApuracao_dlg = Value
			End Set
		End Property

		Public Property DataFinalApurcao_dlg As UAUADODB.Field
			Get
				Return Me._DataFinalApurcao_dlg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataFinalApurcao_dlg = Value
			End Set
		End Property


		Private _Id_dlg As UAUADODB.Field
		Private _Iddl_dlg As UAUADODB.Field
		Private _UsrCad_dlg As UAUADODB.Field
		Private _DataCad_dlg As UAUADODB.Field
		Private _UsrAprov_dlg As UAUADODB.Field
		Private _DataAprov_dlg As UAUADODB.Field
		Private _DataDistribuicao_dlg As UAUADODB.Field
		Private _DataInicioApuracao_dlg As UAUADODB.Field
		Private _DataFinalApurcao_dlg As UAUADODB.Field

	End Class

	''' <summary>
	''' One MyFields per entity instance, shared by all of its accessors.
	''' </summary>
	Private fields As New MyFields()	
#End Region	

End Class
