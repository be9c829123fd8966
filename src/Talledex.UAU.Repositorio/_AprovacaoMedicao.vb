' Maps the AprovacaoMedicao table onto an ADO-backed entity. Typed and string properties read and
' write the current row's columns, and the load, insert, update and delete commands are built as
' SQL text with positional parameters. The Where and Aggregate builders register WhereParameter
' and AggregateParameter objects on the entity's Query. Each caches the first object per column,
' so repeated reads add nothing new until its reset runs. Num_apmed is both primary key and
' identity: the insert leaves it out of the column list and reads it back through an output
' parameter. The info-based AddNew, Insert and Alter validate UsrAprov_apmed and DataAprov_apmed
' first, and Delete also drops the matching loaded row when one is found.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

Public MustInherit Class _AprovacaoMedicao
	Inherits SqlClientEntity

  ''' <summary>
  ''' Holds one Field reference per column. Every typed property passes its Field from here together
  ''' with the matching ColumnNames constant to MyBase.GetField.
  ''' </summary>
  Private fields As MyFields = New MyFields()
  ''' <summary>
  ''' Created on first call to ColumnNamesCOM and then reused for the life of the entity.
  ''' </summary>
  Private _columnNamesCOM As AprovacaoMedicaoColumnNames

	''' <summary>
	''' QuerySource names the table for every SQL statement built below. The Where tear-offs also
	''' pass it to AddWhereParemeter, so changing it redirects all of them at once.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "AprovacaoMedicao"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

  ''' <summary>
  ''' Passes Nothing as the parameter list because the statement has no placeholders. Unlike
  ''' LoadByPrimaryKey and the commands, the table name is not wrapped in brackets here.
  ''' </summary>
  Public Function LoadAll() As Boolean
		Dim parametersArray As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametersArray, CommandTypeEnum.adCmdText)
  End Function
  
  ''' <summary>
  ''' Overridable, so a derived entity can change the key lookup. It still has to pass the value
  ''' under the Num_apmed parameter, because the where text comes from GetWherePrimaryKey, which is
  ''' keyed on the fields GetPrimaryKeyFields lists.
  ''' </summary>
  Public Overridable Function LoadByPrimaryKey(Num_apmed As Integer) As Boolean
    Dim parametersArray As ListDictionary = New ListDictionary 
    Dim listaCondicao As String = "" 
    ' The key value travels in the parameter list. The same list feeds CriaDeclaracaoParametros,
    ' whose text is placed ahead of the SELECT so the statement and its parameter values stay in
    ' step.
    parametersArray.Add(Parameters.Num_apmed, Num_apmed) 
    Dim DeclaracaodeParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersArray) 

    ' TextoCMD is built while listaCondicao is still empty, so it ends with "WHERE ". The real
    ' condition is appended at the LoadFromSql call below. Keep that concatenation if these lines
    ' are reordered.
    Dim TextoCMD As String = DeclaracaodeParametros + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + listaCondicao

    ' The where text comes from GetWherePrimaryKey in the base, built from the Num_apmed field
    ' that GetPrimaryKeyFields returns.
    listaCondicao = GetWherePrimaryKey() 
    Return MyBase.LoadFromSql(TextoCMD+listaCondicao, parametersArray, CommandTypeEnum.adCmdText)
  End Function
  
  #Region "CREATE ColumnNamesCOM"
  ''' <summary>
  ''' Lazily creates one AprovacaoMedicaoColumnNames per entity, so COM callers can read the
  ''' column-name strings through instance properties instead of shared constants.
  ''' </summary>
  Public Function ColumnNamesCOM() As AprovacaoMedicaoColumnNames
    If _columnNamesCOM Is Nothing Then
      _columnNamesCOM = New AprovacaoMedicaoColumnNames()
    End If
    Return _columnNamesCOM
  End Function

  ''' <summary>
  ''' Hidden from COM because constants are not exposed there. AprovacaoMedicaoColumnNames returns
  ''' the same nine strings as properties for COM clients.
  ''' </summary>
  <ComVisible(False)>
  Public Class ColumnNames
    
    ''' <summary>
    ''' Each value must match the database column name exactly. GetField, IsColumnNull,
    ''' SetColumnNull, the Where, Aggregate and Join builders and GetInsertCommand's column list all
    ''' use these strings.
    ''' </summary>
    Public Const Empresa_apmed As string = "Empresa_apmed" 
    Public Const CodCont_apmed As string = "CodCont_apmed" 
    Public Const CodMed_apmed As string = "CodMed_apmed" 
    Public Const UsrAprov_apmed As string = "UsrAprov_apmed" 
    Public Const DataAprov_apmed As string = "DataAprov_apmed" 
    Public Const CodCargo_apmed As string = "CodCargo_apmed" 
    Public Const CodDep_apmed As string = "CodDep_apmed" 
    Public Const NumJusAprov_apmed As string = "NumJusAprov_apmed" 
    Public Const Num_apmed As string = "Num_apmed" 
  End Class
  
  ''' <summary>
  ''' Every property returns the ColumnNames constant of the same name, so the COM and .NET views of
  ''' the column names cannot drift apart.
  ''' </summary>
  <ComClass()>
  Public Class AprovacaoMedicaoColumnNames
    
    Public ReadOnly Property Empresa_apmed As String
      Get 
         Return ColumnNames.Empresa_apmed
      End Get 
    End Property
  
    Public ReadOnly Property CodCont_apmed As String
      Get 
         Return ColumnNames.CodCont_apmed
      End Get 
    End Property
  
    Public ReadOnly Property CodMed_apmed As String
      Get 
         Return ColumnNames.CodMed_apmed
      End Get 
    End Property
  
    Public ReadOnly Property UsrAprov_apmed As String
      Get 
         Return ColumnNames.UsrAprov_apmed
      End Get 
    End Property
  
    Public ReadOnly Property DataAprov_apmed As String
      Get 
         Return ColumnNames.DataAprov_apmed
      End Get 
    End Property
  
    Public ReadOnly Property CodCargo_apmed As String
      Get 
         Return ColumnNames.CodCargo_apmed
      End Get 
    End Property
  
    Public ReadOnly Property CodDep_apmed As String
      Get 
         Return ColumnNames.CodDep_apmed
      End Get 
    End Property
  
    Public ReadOnly Property NumJusAprov_apmed As String
      Get 
         Return ColumnNames.NumJusAprov_apmed
      End Get 
    End Property
  
    Public ReadOnly Property Num_apmed As String
      Get 
         Return ColumnNames.Num_apmed
      End Get 
    End Property
  
  End Class
  #End Region
  
  #Region "CREATE MyFields"
  ''' <summary>
  ''' Private per-entity holder of the Field objects handed to GetField. It is never reset here, so
  ''' whatever GetField keeps in these properties stays tied to this entity instance.
  ''' </summary>
  Private Class MyFields
    
    Public Property Empresa_apmed As Field
    Public Property CodCont_apmed As Field
    Public Property CodMed_apmed As Field
    Public Property UsrAprov_apmed As Field
    Public Property DataAprov_apmed As Field
    Public Property CodCargo_apmed As Field
    Public Property CodDep_apmed As Field
    Public Property NumJusAprov_apmed As Field
    Public Property Num_apmed As Field
    
  End Class 
  #End Region
  
	#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause exists per entity, through the Where property. Its cached parameters
    ''' therefore accumulate on that entity's Query until WhereClauseReset is called.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

      Public Sub New(ByVal entity As BusinessEntity) 
        Me._entity = entity
      End Sub
      
			''' <summary>
			''' The tear-off is created once and shared. It holds a reference back to this clause so
			''' its properties can reach _entity.Query.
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
			''' Each property here builds a fresh WhereParameter and registers it on the Query every
			''' time it is read. Reading Where.TearOff.CodMed_apmed twice therefore adds two
			''' conditions on that column.
			''' </summary>
			<ComVisible(False)>
			Public class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
          Me._clause = clause
        End Sub
      
				Public ReadOnly Property Empresa_apmed() As WhereParameter
					Get
            ' The default operand is Equal. The value placeholder comes from the matching
            ' Parameters definition, so type and size follow that declaration.
            Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_apmed, Parameters.Empresa_apmed, WhereParameter.Operand.Equal)
						' Registration is keyed to QuerySource, so the condition is qualified by
						' this entity's table in the generated query.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCont_apmed() As WhereParameter
					Get
            Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_apmed, Parameters.CodCont_apmed, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodMed_apmed() As WhereParameter
					Get
            Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_apmed, Parameters.CodMed_apmed, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAprov_apmed() As WhereParameter
					Get
            Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_apmed, Parameters.UsrAprov_apmed, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAprov_apmed() As WhereParameter
					Get
            Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_apmed, Parameters.DataAprov_apmed, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCargo_apmed() As WhereParameter
					Get
            Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_apmed, Parameters.CodCargo_apmed, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodDep_apmed() As WhereParameter
					Get
            Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_apmed, Parameters.CodDep_apmed, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumJusAprov_apmed() As WhereParameter
					Get
            Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_apmed, Parameters.NumJusAprov_apmed, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_apmed() As WhereParameter
					Get
            Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_apmed, Parameters.Num_apmed, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


        Private _clause as WhereClause
      End Class
			#End Region	'End of "TearOff's"

			''' <summary>
			''' Caches the first tear-off result, so repeated reads of Where.Empresa_apmed return
			''' the same WhereParameter and register only one condition. Use TearOff directly to add
			''' a second condition on the same column.
			''' </summary>
			Public ReadOnly Property Empresa_apmed() As WhereParameter 
				Get
					If _Empresa_apmed_W Is Nothing Then
						_Empresa_apmed_W = TearOff.Empresa_apmed
					End If
					Return _Empresa_apmed_W
				End Get
			End Property

			Public ReadOnly Property CodCont_apmed() As WhereParameter 
				Get
					If _CodCont_apmed_W Is Nothing Then
						_CodCont_apmed_W = TearOff.CodCont_apmed
					End If
					Return _CodCont_apmed_W
				End Get
			End Property

			Public ReadOnly Property CodMed_apmed() As WhereParameter 
				Get
					If _CodMed_apmed_W Is Nothing Then
						_CodMed_apmed_W = TearOff.CodMed_apmed
					End If
					Return _CodMed_apmed_W
				End Get
			End Property

			Public ReadOnly Property UsrAprov_apmed() As WhereParameter 
				Get
					If _UsrAprov_apmed_W Is Nothing Then
						_UsrAprov_apmed_W = TearOff.UsrAprov_apmed
					End If
					Return _UsrAprov_apmed_W
				End Get
			End Property

			Public ReadOnly Property DataAprov_apmed() As WhereParameter 
				Get
					If _DataAprov_apmed_W Is Nothing Then
						_DataAprov_apmed_W = TearOff.DataAprov_apmed
					End If
					Return _DataAprov_apmed_W
				End Get
			End Property

			Public ReadOnly Property CodCargo_apmed() As WhereParameter 
				Get
					If _CodCargo_apmed_W Is Nothing Then
						_CodCargo_apmed_W = TearOff.CodCargo_apmed
					End If
					Return _CodCargo_apmed_W
				End Get
			End Property

			Public ReadOnly Property CodDep_apmed() As WhereParameter 
				Get
					If _CodDep_apmed_W Is Nothing Then
						_CodDep_apmed_W = TearOff.CodDep_apmed
					End If
					Return _CodDep_apmed_W
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_apmed() As WhereParameter 
				Get
					If _NumJusAprov_apmed_W Is Nothing Then
						_NumJusAprov_apmed_W = TearOff.NumJusAprov_apmed
					End If
					Return _NumJusAprov_apmed_W
				End Get
			End Property

			Public ReadOnly Property Num_apmed() As WhereParameter 
				Get
					If _Num_apmed_W Is Nothing Then
						_Num_apmed_W = TearOff.Num_apmed
					End If
					Return _Num_apmed_W
				End Get
			End Property

      ''' <summary>
      ''' Clears all nine cached parameters and then flushes the Query's where list. Both steps are
      ''' needed: the flush alone would leave stale cached objects that no longer sit on the Query,
      ''' and clearing alone would leave old conditions in place.
      ''' </summary>
      Public Sub WhereClauseReset()

      _Empresa_apmed_W = Nothing
			_CodCont_apmed_W = Nothing
			_CodMed_apmed_W = Nothing
			_UsrAprov_apmed_W = Nothing
			_DataAprov_apmed_W = Nothing
			_CodCargo_apmed_W = Nothing
			_CodDep_apmed_W = Nothing
			_NumJusAprov_apmed_W = Nothing
			_Num_apmed_W = Nothing
        ' Flushing comes after the caches are cleared, so the next property read goes back through
        ' TearOff and registers a new parameter on the emptied Query.
        Me._entity.Query.FlushWhereParameters()

      End Sub
		
      ''' <summary>
      ''' Set once in the constructor; the tear-off reaches the Query only through this reference.
      ''' </summary>
      Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
			Private _Empresa_apmed_W As WhereParameter = Nothing
			Private _CodCont_apmed_W As WhereParameter = Nothing
			Private _CodMed_apmed_W As WhereParameter = Nothing
			Private _UsrAprov_apmed_W As WhereParameter = Nothing
			Private _DataAprov_apmed_W As WhereParameter = Nothing
			Private _CodCargo_apmed_W As WhereParameter = Nothing
			Private _CodDep_apmed_W As WhereParameter = Nothing
			Private _NumJusAprov_apmed_W As WhereParameter = Nothing
			Private _Num_apmed_W As WhereParameter = Nothing
    End Class

		''' <summary>
		''' Lazily creates the single WhereClause for this entity. Every caller shares its cached
		''' parameters, so one caller's conditions stay active for the next load until
		''' WhereClauseReset runs.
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
    ''' Works like WhereClause, but registers AggregateParameter objects through
    ''' AddAggregateParameter. That call is not given QuerySource.
    ''' </summary>
    <ComVisible(False)>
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

			#Region "AggregateParameter TearOff's"
			<ComVisible(False)>
			Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
          Me._clause = clause
        End Sub
		
				Public ReadOnly Property Empresa_apmed() As AggregateParameter
					Get
            ' Each read builds a new AggregateParameter from the column name and its Parameters
            ' definition. The local is named where, but it holds an aggregate, not a condition.
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_apmed, Parameters.Empresa_apmed)
						' Every read of a tear-off property adds another aggregate to the Query.
						' The cached properties below exist so that ordinary reads add one per
						' column.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCont_apmed() As AggregateParameter
					Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_apmed, Parameters.CodCont_apmed)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodMed_apmed() As AggregateParameter
					Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_apmed, Parameters.CodMed_apmed)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAprov_apmed() As AggregateParameter
					Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_apmed, Parameters.UsrAprov_apmed)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAprov_apmed() As AggregateParameter
					Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_apmed, Parameters.DataAprov_apmed)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCargo_apmed() As AggregateParameter
					Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_apmed, Parameters.CodCargo_apmed)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodDep_apmed() As AggregateParameter
					Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_apmed, Parameters.CodDep_apmed)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumJusAprov_apmed() As AggregateParameter
					Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_apmed, Parameters.NumJusAprov_apmed)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_apmed() As AggregateParameter
					Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_apmed, Parameters.Num_apmed)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


        Private _clause as AggregateClause
      End Class
		#End Region	

			''' <summary>
			''' The first read goes through TearOff and is kept, so later reads of
			''' Aggregate.Empresa_apmed return the same object without registering again.
			''' </summary>
			Public ReadOnly Property Empresa_apmed() As AggregateParameter 
				Get
					If _Empresa_apmed_W Is Nothing Then
						_Empresa_apmed_W = TearOff.Empresa_apmed
					End If
					Return _Empresa_apmed_W
				End Get
			End Property

			Public ReadOnly Property CodCont_apmed() As AggregateParameter 
				Get
					If _CodCont_apmed_W Is Nothing Then
						_CodCont_apmed_W = TearOff.CodCont_apmed
					End If
					Return _CodCont_apmed_W
				End Get
			End Property

			Public ReadOnly Property CodMed_apmed() As AggregateParameter 
				Get
					If _CodMed_apmed_W Is Nothing Then
						_CodMed_apmed_W = TearOff.CodMed_apmed
					End If
					Return _CodMed_apmed_W
				End Get
			End Property

			Public ReadOnly Property UsrAprov_apmed() As AggregateParameter 
				Get
					If _UsrAprov_apmed_W Is Nothing Then
						_UsrAprov_apmed_W = TearOff.UsrAprov_apmed
					End If
					Return _UsrAprov_apmed_W
				End Get
			End Property

			Public ReadOnly Property DataAprov_apmed() As AggregateParameter 
				Get
					If _DataAprov_apmed_W Is Nothing Then
						_DataAprov_apmed_W = TearOff.DataAprov_apmed
					End If
					Return _DataAprov_apmed_W
				End Get
			End Property

			Public ReadOnly Property CodCargo_apmed() As AggregateParameter 
				Get
					If _CodCargo_apmed_W Is Nothing Then
						_CodCargo_apmed_W = TearOff.CodCargo_apmed
					End If
					Return _CodCargo_apmed_W
				End Get
			End Property

			Public ReadOnly Property CodDep_apmed() As AggregateParameter 
				Get
					If _CodDep_apmed_W Is Nothing Then
						_CodDep_apmed_W = TearOff.CodDep_apmed
					End If
					Return _CodDep_apmed_W
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_apmed() As AggregateParameter 
				Get
					If _NumJusAprov_apmed_W Is Nothing Then
						_NumJusAprov_apmed_W = TearOff.NumJusAprov_apmed
					End If
					Return _NumJusAprov_apmed_W
				End Get
			End Property

			Public ReadOnly Property Num_apmed() As AggregateParameter 
				Get
					If _Num_apmed_W Is Nothing Then
						_Num_apmed_W = TearOff.Num_apmed
					End If
					Return _Num_apmed_W
				End Get
			End Property

      ''' <summary>
      ''' Clears the nine cached aggregates before the flush, so the next read registers a new
      ''' aggregate instead of returning one that the Query no longer holds.
      ''' </summary>
      Public Sub AggregateClauseReset()

      _Empresa_apmed_W = Nothing
			_CodCont_apmed_W = Nothing
			_CodMed_apmed_W = Nothing
			_UsrAprov_apmed_W = Nothing
			_DataAprov_apmed_W = Nothing
			_CodCargo_apmed_W = Nothing
			_CodDep_apmed_W = Nothing
			_NumJusAprov_apmed_W = Nothing
			_Num_apmed_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

      End Sub
	
      Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
			Private _Empresa_apmed_W As AggregateParameter = Nothing
			Private _CodCont_apmed_W As AggregateParameter = Nothing
			Private _CodMed_apmed_W As AggregateParameter = Nothing
			Private _UsrAprov_apmed_W As AggregateParameter = Nothing
			Private _DataAprov_apmed_W As AggregateParameter = Nothing
			Private _CodCargo_apmed_W As AggregateParameter = Nothing
			Private _CodDep_apmed_W As AggregateParameter = Nothing
			Private _NumJusAprov_apmed_W As AggregateParameter = Nothing
			Private _Num_apmed_W As AggregateParameter = Nothing

    End Class	

		''' <summary>
		''' One AggregateClause per entity, created on first use. Its aggregates persist on the
		''' Query until AggregateClauseReset runs.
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
  ''' Builds a positional INSERT. Each "?" binds to the parameter at the same position in
  ''' cmd.Parameters, so the order set by CreateParameters and the columns written here must agree.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As Command 
    Dim cmd As Command = New CommandClass()
    Dim stNomesColunas As StringBuilder = New StringBuilder()
    Dim stParametros As StringBuilder = New StringBuilder()
    cmd.CommandType = CommandTypeEnum.adCmdText

    ' Appends all nine parameters in the fixed CreateParameters order, leaving Num_apmed last.
    CreateParameters(cmd) 

		' The loop walks the parameters in order and skips the identity key. Each remaining name
		' becomes a bracketed column and one "?" placeholder.
		For each x As Parameter In cmd.Parameters
				' Num_apmed is excluded because it is the identity column that GetIdentityField
				' names: the database assigns its value, so it has no entry in the column list.
				If x.Name <> Parameters.Num_apmed.Name Then
			stNomesColunas.Append("[")
			' Parameter names carry an "@" prefix. Stripping it turns "@CodCont_apmed" into the
			' column name CodCont_apmed.
			stNomesColunas.Append(x.Name.Replace("@",""))
			stNomesColunas.Append("],")

			' One placeholder per included column: eight columns give eight "?," pieces, and the
			' final comma is removed when the text is formatted below.
			stParametros.Append("?,")
		End If
		Next	

 Dim pk As Parameter = New ParameterClass()
    ' Num_apmed is looked up in the command's own collection, so the direction is set on the
    ' instance already appended. Reading Parameters.Num_apmed again would go through
    ' CriaADODBAParameter rather than return that instance. As output, it receives the value
    ' selected by the trailing "?".
    cmd.Parameters(Parameters.Num_apmed.Name).Direction = ParameterDirectionEnum.adParamOutput
	
    ' ToString(0, Length - 1) drops the trailing comma from both lists. The result reads INSERT
    ' INTO [AprovacaoMedicao] ([Empresa_apmed],...,[NumJusAprov_apmed]) VALUES (?,?,?,?,?,?,?,?)
    ' SELECT ? = SCOPE_IDENTITY(). The ninth "?" binds to the output Num_apmed, which is last in
    ' the collection.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", new Object() {Me.QuerySource, stNomesColunas.ToString(0, stNomesColunas.Length - 1), stParametros.ToString(0, stParametros.Length - 1), "?"})
    
    Return cmd 
  End Function
  
  ''' <summary>
  ''' Uses all nine parameters, including the key. The statement text comes from the base
  ''' GetSQLUpdate, built from that same collection, so the parameter order and the text it
  ''' generates stay in step.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As Command
    Dim cmd As Command = New CommandClass()
    cmd.CommandType = CommandTypeEnum.adCmdText
    
    CreateParameters(cmd) 

    cmd.CommandText = GetSQLUpdate(cmd.Parameters)

    Return cmd    
  End Function
  
  ''' <summary>
  ''' Needs only the key: a single Num_apmed parameter, its declaration text from
  ''' CriaDeclaracaoParametros, then the DELETE with the base's primary-key where text.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As Command 
    Dim stBuilder As StringBuilder = New StringBuilder()
    Dim cmd As Command = New CommandClass()
    cmd.CommandType = CommandTypeEnum.adCmdText
    ' This is the only parameter on the command, so it must be the one that the where text from
    ' GetWherePrimaryKey refers to.
    cmd.Parameters.Append(Parameters.Num_apmed)  
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    ' The DELETE is appended after the declaration text, so the parameter is declared before the
    ' statement that uses it. Assigning instead of appending here would drop that declaration.
    cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

    Return cmd    
  End Function
  
  ''' <summary>
  ''' The append order is the positional binding order for the insert and update commands.
  ''' GetInsertCommand depends on Num_apmed coming last so it lines up with the final "?" after
  ''' SCOPE_IDENTITY().
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As Command) 

    cmd.Parameters.Append(Parameters.Empresa_apmed)
    cmd.Parameters.Append(Parameters.CodCont_apmed)
    cmd.Parameters.Append(Parameters.CodMed_apmed)
    cmd.Parameters.Append(Parameters.UsrAprov_apmed)
    cmd.Parameters.Append(Parameters.DataAprov_apmed)
    cmd.Parameters.Append(Parameters.CodCargo_apmed)
    cmd.Parameters.Append(Parameters.CodDep_apmed)
    cmd.Parameters.Append(Parameters.NumJusAprov_apmed)
    cmd.Parameters.Append(Parameters.Num_apmed)
  End Sub
		
  ''' <summary>
  ''' Num_apmed is the only key field. GetWherePrimaryKey, used by LoadByPrimaryKey and
  ''' GetDeleteCommand, builds its condition from this list.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {"Num_apmed"}
  End Function
  
  ''' <summary>
  ''' The same column as the key. GetInsertCommand leaves it out of the inserted columns and returns
  ''' it as an output parameter.
  ''' </summary>
  Protected Overrides Function GetIdentityField() As String
    Return "Num_apmed"
  End Function
  
  ''' <summary>
  ''' Positions the cursor by counting MoveNext calls from Rewind. Index 2 means two moves, the
  ''' third row. Index 0 or a negative index stays on the first row. An Index of RowCount or more
  ''' makes RowCount - 1 moves. For example, 3 rows and Index 7 gives 2 moves, the same as Index
  ''' 3.
  ''' </summary>
  Public Sub Item(Index As Integer)
    ' Indexes at or past the end are clamped to the last row instead of moving past it.
    If Index >= Me.RowCount Then
      Me.Rewind()
      ' With RowCount of 0 or 1 the range 0 To -2 or 0 To -1 is empty, so no moves are made. On an
      ' empty entity this branch is taken for any Index of 0 or more and only rewinds.
      For i As Integer = 0 To Me.RowCount - 2
        Me.MoveNext()
      Next
    Else
      If Index <= 0 Then
        Me.Rewind()
      Else
        Me.Rewind()
        ' The range 0 To Index - 1 runs Index times, so Index 1 makes one move and lands on the
        ' second row.
        For i As Integer = 0 To Index - 1
          Me.MoveNext()
        Next          
      End If
    End If    
  End Sub
  
  ''' <summary>
  ''' Created and handed to Query.SetJoins on the first read of Joins, and then reused.
  ''' </summary>
  Private _joins As JoinsProxy = Nothing 
  
  ''' <summary>
  ''' A named list of join parameters. The indexer wraps an entry in a JoinClause, so callers get
  ''' this table's typed join conditions.
  ''' </summary>
  <ComVisible(False)> 
  Public Class JoinsProxy
    Inherits ListJoinsParameter
    
    ''' <summary>
    ''' Returns Nothing when the alias is not in the list, so callers must check before using the
    ''' result.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
      Get
        If MyBase.Contains(JoinedAlias) Then
          ' A new JoinClause is created on every lookup, so its cached condition fields do not
          ' carry over between Joins(alias) reads. The tear-off's key check still prevents
          ' duplicate conditions on the JoinParameter.
          Return New JoinClause(MyBase.Item(JoinedAlias))
        Else 
          Return Nothing 
        End If 
      End Get 
    End Property 
  End Class

  ''' <summary>
  ''' Wraps one JoinParameter. Its column properties return conditions from the tear-off, keyed by
  ''' column name, so a condition is added to the join once per column.
  ''' </summary>
  <ComVisible(False)> 
  Public Class JoinClause

    Public Sub New(ByVal JParameter As JoinParameter)
      Me._joinparameter = JParameter
    End Sub
    
		''' <summary>
		''' Created once per JoinClause over the same JoinParameter. Every tear-off property reads
		''' and writes that parameter's JoinConditions.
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
		''' Delegates to the JoinParameter, so the added column belongs to the joined table's result
		''' list, not to this entity's own columns.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
      Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub 
		
    Public Sub ClearResultColumn()
      Me._joinparameter.ClearResultColumnFromJoinedTable()
    End Sub 

    ''' <summary>
    ''' Clears the JoinParameter's conditions and the nine cached references together. Clearing only
    ''' the dictionary would leave the cached fields returning conditions that are no longer part of
    ''' the join.
    ''' </summary>
    Protected Sub ClearJoinConditions()
      Me._joinparameter.JoinConditions.Clear() 
      Me._Empresa_apmed_J = Nothing
      Me._CodCont_apmed_J = Nothing
      Me._CodMed_apmed_J = Nothing
      Me._UsrAprov_apmed_J = Nothing
      Me._DataAprov_apmed_J = Nothing
      Me._CodCargo_apmed_J = Nothing
      Me._CodDep_apmed_J = Nothing
      Me._NumJusAprov_apmed_J = Nothing
      Me._Num_apmed_J = Nothing
    End Sub     
					
		''' <summary>
		''' The Operand argument applies only when a new condition is created. If a condition
		''' already exists under the same column name, it is returned unchanged, with its original
		''' operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
      ByVal ColumnParameter As Parameter, _
      Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
      
      Dim columnName As String
			' Without a source clause the key is the bare column name. With one it is qualified by
			' the source alias: a clause aliased M and the parameter @CodMed_apmed give
			' [M].[CodMed_apmed].
			If FromJoinClause Is Nothing Then 
				columnName = ColumnParameter.Name.Replace("@","")
			Else			
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If 
      
      Dim joincondition As JoinCondition
      
			' The qualified or bare name is the dictionary key, so the same column joined from two
			' different aliases yields two separate conditions.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then 
        joincondition = _joinparameter.JoinConditions.Item(columnName)
      Else  
        ' The table argument is passed as Nothing here, while the tear-off properties pass
        ' "AprovacaoMedicao". Conditions made through this method and through the properties are
        ' therefore built differently even for the same column.
        joincondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
        _joinparameter.AddJoinCondition(joincondition)			
      End If


      Return joincondition
    End Function 
    
    ''' <summary>
    ''' The cached value comes from the tear-off, which reuses an existing condition keyed by the
    ''' column name. Repeated reads therefore return the same JoinCondition.
    ''' </summary>
    Public ReadOnly Property Empresa_apmed As JoinCondition
      Get
        If _Empresa_apmed_J Is Nothing Then
           _Empresa_apmed_J = TearOff.Empresa_apmed
        End If
        Return _Empresa_apmed_J
      End Get
    End Property
  
    Public ReadOnly Property CodCont_apmed As JoinCondition
      Get
        If _CodCont_apmed_J Is Nothing Then
           _CodCont_apmed_J = TearOff.CodCont_apmed
        End If
        Return _CodCont_apmed_J
      End Get
    End Property
  
    Public ReadOnly Property CodMed_apmed As JoinCondition
      Get
        If _CodMed_apmed_J Is Nothing Then
           _CodMed_apmed_J = TearOff.CodMed_apmed
        End If
        Return _CodMed_apmed_J
      End Get
    End Property
  
    Public ReadOnly Property UsrAprov_apmed As JoinCondition
      Get
        If _UsrAprov_apmed_J Is Nothing Then
           _UsrAprov_apmed_J = TearOff.UsrAprov_apmed
        End If
        Return _UsrAprov_apmed_J
      End Get
    End Property
  
    Public ReadOnly Property DataAprov_apmed As JoinCondition
      Get
        If _DataAprov_apmed_J Is Nothing Then
           _DataAprov_apmed_J = TearOff.DataAprov_apmed
        End If
        Return _DataAprov_apmed_J
      End Get
    End Property
  
    Public ReadOnly Property CodCargo_apmed As JoinCondition
      Get
        If _CodCargo_apmed_J Is Nothing Then
           _CodCargo_apmed_J = TearOff.CodCargo_apmed
        End If
        Return _CodCargo_apmed_J
      End Get
    End Property
  
    Public ReadOnly Property CodDep_apmed As JoinCondition
      Get
        If _CodDep_apmed_J Is Nothing Then
           _CodDep_apmed_J = TearOff.CodDep_apmed
        End If
        Return _CodDep_apmed_J
      End Get
    End Property
  
    Public ReadOnly Property NumJusAprov_apmed As JoinCondition
      Get
        If _NumJusAprov_apmed_J Is Nothing Then
           _NumJusAprov_apmed_J = TearOff.NumJusAprov_apmed
        End If
        Return _NumJusAprov_apmed_J
      End Get
    End Property
  
    Public ReadOnly Property Num_apmed As JoinCondition
      Get
        If _Num_apmed_J Is Nothing Then
           _Num_apmed_J = TearOff.Num_apmed
        End If
        Return _Num_apmed_J
      End Get
    End Property
  

    ''' <summary>
    ''' Each property looks up the JoinParameter's conditions by the plain column name and creates
    ''' an Equal condition only when none exists. Reads from different JoinClause wrappers over the
    ''' same join therefore share one condition per column.
    ''' </summary>
    <ComVisible(False)>
    Public Class TearOffJoinParameter

      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub
      
      
      Public ReadOnly Property Empresa_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        ' The key is the unqualified ColumnNames value. A condition added through AddJoinCondition
        ' with an alias uses a bracketed key and is not found by this lookup.
        If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.Empresa_apmed)
        Else
          ' The literal "AprovacaoMedicao" matches the QuerySource set in the constructor. Change
          ' both together if the table name changes.
          where = New JoinCondition(ColumnNames.Empresa_apmed, Parameters.Empresa_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
      
      Public ReadOnly Property CodCont_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        If _clause.JoinConditions.ContainsKey(ColumnNames.CodCont_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.CodCont_apmed)
        Else
          where = New JoinCondition(ColumnNames.CodCont_apmed, Parameters.CodCont_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
      
      Public ReadOnly Property CodMed_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        If _clause.JoinConditions.ContainsKey(ColumnNames.CodMed_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.CodMed_apmed)
        Else
          where = New JoinCondition(ColumnNames.CodMed_apmed, Parameters.CodMed_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
      
      Public ReadOnly Property UsrAprov_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.UsrAprov_apmed)
        Else
          where = New JoinCondition(ColumnNames.UsrAprov_apmed, Parameters.UsrAprov_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
      
      Public ReadOnly Property DataAprov_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        If _clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.DataAprov_apmed)
        Else
          where = New JoinCondition(ColumnNames.DataAprov_apmed, Parameters.DataAprov_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
      
      Public ReadOnly Property CodCargo_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        If _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.CodCargo_apmed)
        Else
          where = New JoinCondition(ColumnNames.CodCargo_apmed, Parameters.CodCargo_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
      
      Public ReadOnly Property CodDep_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        If _clause.JoinConditions.ContainsKey(ColumnNames.CodDep_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.CodDep_apmed)
        Else
          where = New JoinCondition(ColumnNames.CodDep_apmed, Parameters.CodDep_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
      
      Public ReadOnly Property NumJusAprov_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        If _clause.JoinConditions.ContainsKey(ColumnNames.NumJusAprov_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.NumJusAprov_apmed)
        Else
          where = New JoinCondition(ColumnNames.NumJusAprov_apmed, Parameters.NumJusAprov_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
      
      Public ReadOnly Property Num_apmed as JoinCondition
      Get
        Dim where As JoinCondition
        
        If _clause.JoinConditions.ContainsKey(ColumnNames.Num_apmed) Then
          where = _clause.JoinConditions.Item(ColumnNames.Num_apmed)
        Else
          where = New JoinCondition(ColumnNames.Num_apmed, Parameters.Num_apmed, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoMedicao")
          _clause.AddJoinCondition(where)
        End If
        
        Return where
      End Get
    End Property
    
				Private _clause as JoinParameter

      End Class		  

      Private _Empresa_apmed_J As JoinCondition = Nothing
      Private _CodCont_apmed_J As JoinCondition = Nothing
      Private _CodMed_apmed_J As JoinCondition = Nothing
      Private _UsrAprov_apmed_J As JoinCondition = Nothing
      Private _DataAprov_apmed_J As JoinCondition = Nothing
      Private _CodCargo_apmed_J As JoinCondition = Nothing
      Private _CodDep_apmed_J As JoinCondition = Nothing
      Private _NumJusAprov_apmed_J As JoinCondition = Nothing
      Private _Num_apmed_J As JoinCondition = Nothing

      Private _joinparameter As JoinParameter
      Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Creates the proxy on first use and registers it with the Query in the same step, so every
    ''' join added later through this proxy is seen by the query without another SetJoins call.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy 
      Get 
        If _joins Is Nothing Then
          _joins = new JoinsProxy()
          ' Runs only once, inside the Nothing check. Replacing _joins elsewhere would leave the
          ' Query pointing at the old list.
          Me.Query.SetJoins(_joins)
       End If

       Return _joins
      End Get
    End Property

#Region "CREATE Parameters"
	''' <summary>
	''' One ADO parameter per column. The name carries the "@" prefix that GetInsertCommand and
	''' AddJoinCondition strip, and the SQL type and size are given for each column.
	''' </summary>
	<ComVisible(false)>
  Public Class Parameters
  
    Public Shared ReadOnly Property Empresa_apmed As Parameter
      Get
        ' SmallInt matches the Short type of the Empresa_apmed property. Fixed-size types pass 0
        ' as the size.
        Return  UAUADODBUtil.CriaADODBAParameter("@Empresa_apmed", SqlDbType.SmallInt, 0)
      End Get
    End Property
  
    Public Shared ReadOnly Property CodCont_apmed As Parameter
      Get
        Return  UAUADODBUtil.CriaADODBAParameter("@CodCont_apmed", SqlDbType.Int, 0)
      End Get
    End Property
  
    Public Shared ReadOnly Property CodMed_apmed As Parameter
      Get
        Return  UAUADODBUtil.CriaADODBAParameter("@CodMed_apmed", SqlDbType.Int, 0)
      End Get
    End Property
  
    Public Shared ReadOnly Property UsrAprov_apmed As Parameter
      Get
        ' UsrAprov_apmed is sized 8. Like the other string columns it is declared VarChar with an
        ' explicit size, while numeric and date columns pass 0.
        Return  UAUADODBUtil.CriaADODBAParameter("@UsrAprov_apmed", SqlDbType.VarChar, 8)
      End Get
    End Property
  
    Public Shared ReadOnly Property DataAprov_apmed As Parameter
      Get
        Return  UAUADODBUtil.CriaADODBAParameter("@DataAprov_apmed", SqlDbType.DateTime, 0)
      End Get
    End Property
  
    Public Shared ReadOnly Property CodCargo_apmed As Parameter
      Get
        ' CodCargo_apmed and CodDep_apmed are both VarChar of size 5.
        Return  UAUADODBUtil.CriaADODBAParameter("@CodCargo_apmed", SqlDbType.VarChar, 5)
      End Get
    End Property
  
    Public Shared ReadOnly Property CodDep_apmed As Parameter
      Get
        Return  UAUADODBUtil.CriaADODBAParameter("@CodDep_apmed", SqlDbType.VarChar, 5)
      End Get
    End Property
  
    Public Shared ReadOnly Property NumJusAprov_apmed As Parameter
      Get
        Return  UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_apmed", SqlDbType.Int, 0)
      End Get
    End Property
  
    Public Shared ReadOnly Property Num_apmed As Parameter
      Get
        ' Num_apmed also serves as the key parameter in LoadByPrimaryKey and GetDeleteCommand and
        ' as the output parameter in the insert, so its name must stay as GetInsertCommand
        ' compares it.
        Return  UAUADODBUtil.CriaADODBAParameter("@Num_apmed", SqlDbType.Int, 0)
      End Get
    End Property
  
  End Class
  #End Region	
  
  #Region "Properties" 
    ''' <summary>
    ''' Typed access to the current row. The getter and setter both resolve the column through
    ''' GetField with the cached Field and the column name, then convert with the base Short
    ''' helpers.
    ''' </summary>
    Public Overridable Property Empresa_apmed As Short
      Get
        ' NULL handling is left to the base GetShort. Use s_Empresa_apmed or IsColumnNull where a
        ' NULL must be told apart from a value.
        Return MyBase.GetShort(MyBase.GetField(fields.Empresa_apmed, ColumnNames.Empresa_apmed))
      End Get
      Set
        MyBase.SetShort(MyBase.GetField(fields.Empresa_apmed, ColumnNames.Empresa_apmed), value)
      End Set
    End Property

			Public Overridable Property CodCont_apmed As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodCont_apmed, ColumnNames.CodCont_apmed))
			End Get
			Set
		
				MyBase.SetInteger(MyBase.GetField(fields.CodCont_apmed, ColumnNames.CodCont_apmed), value)
			End Set
		End Property

			Public Overridable Property CodMed_apmed As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodMed_apmed, ColumnNames.CodMed_apmed))
			End Get
			Set
		
				MyBase.SetInteger(MyBase.GetField(fields.CodMed_apmed, ColumnNames.CodMed_apmed), value)
			End Set
		End Property

			Public Overridable Property UsrAprov_apmed As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_apmed, ColumnNames.UsrAprov_apmed))
			End Get
			Set
		
				MyBase.SetString(MyBase.GetField(fields.UsrAprov_apmed, ColumnNames.UsrAprov_apmed), value)
			End Set
		End Property

			Public Overridable Property DataAprov_apmed As DateTime
				Get
					Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_apmed, ColumnNames.DataAprov_apmed))
				End Get
				Set
		
					MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_apmed, ColumnNames.DataAprov_apmed), value)
				End Set
			End Property

			Public Overridable Property CodCargo_apmed As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodCargo_apmed, ColumnNames.CodCargo_apmed))
			End Get
			Set
		
				MyBase.SetString(MyBase.GetField(fields.CodCargo_apmed, ColumnNames.CodCargo_apmed), value)
			End Set
		End Property

			Public Overridable Property CodDep_apmed As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodDep_apmed, ColumnNames.CodDep_apmed))
			End Get
			Set
		
				MyBase.SetString(MyBase.GetField(fields.CodDep_apmed, ColumnNames.CodDep_apmed), value)
			End Set
		End Property

			Public Overridable Property NumJusAprov_apmed As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumJusAprov_apmed, ColumnNames.NumJusAprov_apmed))
			End Get
			Set
		
				MyBase.SetInteger(MyBase.GetField(fields.NumJusAprov_apmed, ColumnNames.NumJusAprov_apmed), value)
			End Set
		End Property

			''' <summary>
			''' The identity column can be set here like any other column. GetInsertCommand still
			''' leaves it out of the inserted column list whatever value it holds.
			''' </summary>
			Public Overridable Property Num_apmed As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_apmed, ColumnNames.Num_apmed))
			End Get
			Set
		
				MyBase.SetInteger(MyBase.GetField(fields.Num_apmed, ColumnNames.Num_apmed), value)
			End Set
		End Property


	#End Region  	

	#Region "String Properties" 

    ''' <summary>
    ''' String form of Empresa_apmed, in which NULL and the empty string stand for each other.
    ''' Reading a NULL column gives "", and writing "" sets the column NULL.
    ''' </summary>
    Public Overridable Property s_Empresa_apmed As String
      Get
			  ' The NULL check comes first, so the conversion helper is only reached when the
			  ' column has a value.
			  If Me.IsColumnNull(ColumnNames.Empresa_apmed) Then Return String.Empty 
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_apmed, ColumnNames.Empresa_apmed))
      End Get
      Set
        ' Any non-empty value goes through the conversion helper and then the typed setter, so
        ' "12" is stored as the Short 12 through Empresa_apmed.
        If String.Empty = value Then
          MyBase.SetColumnNull(ColumnNames.Empresa_apmed)
        Else
          Me.Empresa_apmed = MyBase.SetShortAsString(value)
        End If
      End Set
    End Property

			Public Overridable Property s_CodCont_apmed As String
			Get
				If Me.IsColumnNull(ColumnNames.CodCont_apmed) Then Return String.Empty
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCont_apmed, ColumnNames.CodCont_apmed))
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodCont_apmed)
				Else
					Me.CodCont_apmed = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

			Public Overridable Property s_CodMed_apmed As String
			Get
				If Me.IsColumnNull(ColumnNames.CodMed_apmed) Then Return String.Empty
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodMed_apmed, ColumnNames.CodMed_apmed))
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodMed_apmed)
				Else
					Me.CodMed_apmed = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

			''' <summary>
			''' For string columns this mapping means an empty string can never be stored through
			''' s_UsrAprov_apmed: assigning "" always writes NULL instead.
			''' </summary>
			Public Overridable Property s_UsrAprov_apmed As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrAprov_apmed) Then Return String.Empty
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_apmed, ColumnNames.UsrAprov_apmed))
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrAprov_apmed)
				Else
					Me.UsrAprov_apmed = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

			''' <summary>
			''' Dates round-trip as text through GetDateTimeAsString and SetDateTimeAsString. The
			''' text format is whatever those base helpers use.
			''' </summary>
			Public Overridable Property s_DataAprov_apmed As String
				Get
					If Me.IsColumnNull(ColumnNames.DataAprov_apmed) Then Return String.Empty
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_apmed, ColumnNames.DataAprov_apmed))
				End Get
				Set
					If String.Empty = value Then
						MyBase.SetColumnNull(ColumnNames.DataAprov_apmed)
					Else
						Me.DataAprov_apmed = MyBase.SetDateTimeAsString(value)
					End If
				End Set
		End Property

			Public Overridable Property s_CodCargo_apmed As String
			Get
				If Me.IsColumnNull(ColumnNames.CodCargo_apmed) Then Return String.Empty
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_apmed, ColumnNames.CodCargo_apmed))
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodCargo_apmed)
				Else
					Me.CodCargo_apmed = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

			Public Overridable Property s_CodDep_apmed As String
			Get
				If Me.IsColumnNull(ColumnNames.CodDep_apmed) Then Return String.Empty
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_apmed, ColumnNames.CodDep_apmed))
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodDep_apmed)
				Else
					Me.CodDep_apmed = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

			Public Overridable Property s_NumJusAprov_apmed As String
			Get
				If Me.IsColumnNull(ColumnNames.NumJusAprov_apmed) Then Return String.Empty
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusAprov_apmed, ColumnNames.NumJusAprov_apmed))
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumJusAprov_apmed)
				Else
					Me.NumJusAprov_apmed = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

			''' <summary>
			''' Writing "" makes the key column NULL, and writing text sets Num_apmed through the
			''' typed property.
			''' </summary>
			Public Overridable Property s_Num_apmed As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_apmed) Then Return String.Empty
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_apmed, ColumnNames.Num_apmed))
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Num_apmed)
				Else
					Me.Num_apmed = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property


	#End Region  	

#Region "THREADSAFE"
    
    ''' <summary>
    ''' Single entry point for validation before AddNew, Insert and Alter. It currently runs only
    ''' the not-null check, and the catch rethrows with Throw, keeping the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objAprovacaoMedicaoInfo as AprovacaoMedicaoInfo)
      Try 
        ValidaDadosNotNull (objAprovacaoMedicaoInfo) 
      Catch ex as Exception
        Throw
      End Try
    End Sub
   
		Private Sub ValidaDELETE(Num_apmed as Integer)
    
    End Sub  
    
    ''' <summary>
    ''' Collects the names of all missing required fields, then throws once, so a caller sees every
    ''' missing field in one exception.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objAprovacaoMedicaoInfo as AprovacaoMedicaoInfo)
			Dim CampoNullo As String = ""
      Try
        ' Only Nothing counts as missing, so an empty UsrAprov_apmed string passes this check.
        If objAprovacaoMedicaoInfo.UsrAprov_apmed Is Nothing Then
          CampoNullo += "UsrAprov_apmed,"
        End If
        ' DataAprov_apmed is a DateTime and cannot be Nothing, so it counts as missing when it
        ' equals the midnight value that CDate parses from this string.
        If objAprovacaoMedicaoInfo.DataAprov_apmed = Cdate("#12:00:00 AM#") Then
          CampoNullo += "DataAprov_apmed,"
        End If
		' With both fields missing, CampoNullo is "UsrAprov_apmed,DataAprov_apmed,", trailing
		' comma included, and is passed as the second argument of ExceptionValoresInvalidos.
		If CampoNullo <> "" Then
      	  Throw New ExceptionValoresInvalidos("", CampoNullo)
      	End If
      Catch ex as Exception
        Throw
      End Try
    End Sub
       
    ''' <summary>
    ''' Validates first, so an invalid info throws before any row is added or changed. The info's
    ''' values are then copied into either a new row or the row the key lookup lands on.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAprovacaoMedicaoInfo As AprovacaoMedicaoInfo)
      Try
        Me.ValidaDados(objAprovacaoMedicaoInfo)
				' On an empty entity no lookup is done and a row is always added. Otherwise
				' FindByPrimaryKey runs with the info's key first.
				If Me.RowCount <> 0 Then
						Me.FindByPrimaryKey(objAprovacaoMedicaoInfo)
				
					' A new row is added only when the lookup leaves the view at EOF. Otherwise
					' the row the view is on is overwritten by the assignments below.
					If Me.DefaultView.EOF Then
						 MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
     
        ' The five required columns are assigned directly. Num_apmed is not copied, so a newly
        ' added row gets no key value from the info.
        Me.Empresa_apmed = objAprovacaoMedicaoInfo.Empresa_apmed 
        Me.CodCont_apmed = objAprovacaoMedicaoInfo.CodCont_apmed 
        Me.CodMed_apmed = objAprovacaoMedicaoInfo.CodMed_apmed 
        Me.UsrAprov_apmed = objAprovacaoMedicaoInfo.UsrAprov_apmed 
        Me.DataAprov_apmed = objAprovacaoMedicaoInfo.DataAprov_apmed 
        ' Optional columns follow the info's NULL state. A NULL in the info writes NULL to the row
        ' instead of a default value.
        If objAprovacaoMedicaoInfo.IsColumnNull( objAprovacaoMedicaoInfo.ColumnNames().CodCargo_apmed) Then
          MyBase.SetColumnNull(objAprovacaoMedicaoInfo.ColumnNames().CodCargo_apmed)
        Else 
          Me.CodCargo_apmed = objAprovacaoMedicaoInfo.CodCargo_apmed
        End If
        If objAprovacaoMedicaoInfo.IsColumnNull( objAprovacaoMedicaoInfo.ColumnNames().CodDep_apmed) Then
          MyBase.SetColumnNull(objAprovacaoMedicaoInfo.ColumnNames().CodDep_apmed)
        Else 
          Me.CodDep_apmed = objAprovacaoMedicaoInfo.CodDep_apmed
        End If
        If objAprovacaoMedicaoInfo.IsColumnNull( objAprovacaoMedicaoInfo.ColumnNames().NumJusAprov_apmed) Then
          MyBase.SetColumnNull(objAprovacaoMedicaoInfo.ColumnNames().NumJusAprov_apmed)
        Else 
          Me.NumJusAprov_apmed = objAprovacaoMedicaoInfo.NumJusAprov_apmed
        End If
      Catch ex as Exception
        Throw
      End Try
    End Sub
    
    ''' <summary>
    ''' Returns objAprovacaoMedicaoInfo.Num_apmed as it stands after MyBase.Insert runs, not a value
    ''' read from this entity's row.
    ''' </summary>
    Public Function Insert (ByVal objAprovacaoMedicaoInfo as AprovacaoMedicaoInfo) As Integer
      Try
				Me.ValidaDados (objAprovacaoMedicaoInfo)
				MyBase.Insert(objAprovacaoMedicaoInfo)
				Return objAprovacaoMedicaoInfo.Num_apmed
			
      Catch ex as Exception
      Throw
      End Try
    End Function
  
    ''' <summary>
    ''' Validation runs before MyBase.Alter, so an info missing UsrAprov_apmed or DataAprov_apmed
    ''' never reaches the base update.
    ''' </summary>
    Public Sub Alter(ByVal objAprovacaoMedicaoInfo as AprovacaoMedicaoInfo)
      Try        
        Me.ValidaDados (objAprovacaoMedicaoInfo)
        MyBase.Alter(objAprovacaoMedicaoInfo)
      Catch ex as Exception
      Throw
      End Try
    End Sub
   
    ''' <summary>
    ''' Builds an info with only Num_apmed set and hands it to the info overload, so both Delete
    ''' forms follow the same path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_apmed as Integer)
      Try
        Me.ValidaDELETE(Num_apmed)
        Dim objAprovacaoMedicao as AprovacaoMedicaoInfo = New AprovacaoMedicaoInfo
				objAprovacaoMedicao.Num_apmed = Num_apmed
			
        Me.Delete(objAprovacaoMedicao)
			Catch ex as Exception
      Throw
      End Try
    End Sub
   
    ''' <summary>
    ''' Deletes through the base first, then removes the matching row from the loaded data so the
    ''' entity no longer shows it. If the base call throws, the local row is left in place.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAprovacaoMedicaoInfo As AprovacaoMedicaoInfo)        
      Dim objAprovacaoMedicao as New AprovacaoMedicao()
      Try
			  Me.ValidaDELETE(objAprovacaoMedicaoInfo.Num_apmed)
				MyBase.Delete(objAprovacaoMedicaoInfo)
				' With no rows loaded there is nothing local to remove, so the lookup is skipped.
				If Me.RowCount() <> 0 Then
					' The key lookup below runs between ArmazenarPosicaoEFiltro and
					' RestaurarPosicaoFiltro. Keep the two calls paired around the lookup and the
					' view delete.
					Me.ArmazenarPosicaoEFiltro()
					Dim objKey As New AprovacaoMedicaoInfo
					objKey.Num_apmed = objAprovacaoMedicaoInfo.Num_apmed
				
					' A separate info carrying only the key is used for the lookup, so the other
					' fields of the caller's info play no part in it.
					Me.FindByPrimaryKey(objKey)
				
					' If the lookup leaves the view at EOF, no loaded row has that key and only
					' the position is restored.
					If Not Me.DefaultView.EOF Then
						Me.DefaultView.Delete()
						Me.AcceptChanges()
					End If
					' Runs whether or not a row was removed, so the saved position is always put
					' back after the lookup.
					Me.RestaurarPosicaoFiltro()
				End If	
      Catch ex as Exception
      Throw
      End Try
    End Sub 

    ''' <summary>
    ''' Copies the current row into a new info object. Fields are copied unless the view is at BOF
    ''' or EOF. Otherwise an info with default values is returned. A NULL optional column leaves
    ''' the matching info property unassigned.
    ''' </summary>
    Public Function GetInfoData() as  AprovacaoMedicaoInfo
      Dim objAprovacaoMedicaoInfo As  AprovacaoMedicaoInfo = New  AprovacaoMedicaoInfo()
      If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

        objAprovacaoMedicaoInfo.Empresa_apmed = Me.Empresa_apmed 
        objAprovacaoMedicaoInfo.CodCont_apmed = Me.CodCont_apmed 
        objAprovacaoMedicaoInfo.CodMed_apmed = Me.CodMed_apmed 
        objAprovacaoMedicaoInfo.UsrAprov_apmed = Me.UsrAprov_apmed 
        objAprovacaoMedicaoInfo.DataAprov_apmed = Me.DataAprov_apmed 
        If Not Me.IsColumnNull("CodCargo_apmed") Then
          objAprovacaoMedicaoInfo.CodCargo_apmed = Me.CodCargo_apmed
        End If
        If Not Me.IsColumnNull("CodDep_apmed") Then
          objAprovacaoMedicaoInfo.CodDep_apmed = Me.CodDep_apmed
        End If
        If Not Me.IsColumnNull("NumJusAprov_apmed") Then
          objAprovacaoMedicaoInfo.NumJusAprov_apmed = Me.NumJusAprov_apmed
        End If
				objAprovacaoMedicaoInfo.Num_apmed = Me.Num_apmed 
			
      End If
      Return objAprovacaoMedicaoInfo
    End Function
    
#End Region
End Class
