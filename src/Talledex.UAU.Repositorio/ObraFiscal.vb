' Maps rows of the ObraFiscal table onto typed properties of a recordset-backed entity. Rows are
' loaded with text SQL whose parameter declarations are placed in front of the statement. Insert,
' update and delete commands are built from Parameter objects appended in one fixed column order.
' The Where, Aggregate and Joins objects each add conditions to the entity's shared Query. Each
' caches one condition per column until its reset or clear method runs. The ObraFiscalInfo methods
' validate the input, then copy values between the info object and the current row or pass the
' info object to the base class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Encapsulates the 'ObraFiscal' table
''' </summary>
Public MustInherit Class _ObraFiscal
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Every typed getter and setter passes its slot, together with the
	''' column name, to GetField. No code in this class assigns the slots directly, so anything
	''' stored in them comes only through GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource names the table for every statement built here: LoadAll, LoadByPrimaryKey
		' and the insert and delete commands. It is also the table argument used when where
		' parameters are registered with the Query.
		Me.QuerySource = "ObraFiscal"
	End Sub

       Public Overrides Sub AddNew()
           MyBase.AddNew()
       End Sub

	''' <summary>
	''' Reads every row and column of the table. The statement has no placeholders, so Nothing is
	''' passed as the parameter dictionary. The table name is concatenated here without square
	''' brackets.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row that matches both key columns. The two values go into a ListDictionary keyed
	''' by the Parameters for Empresa_ofisc and Obra_ofisc. CriaDeclaracaoParametros turns that
	''' dictionary into a text prefix placed before the SELECT, and the same dictionary is then
	''' passed to LoadFromSql along with the full text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ofisc As Short, ByVal Obra_ofisc As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wheres As String = String.Empty

	    ' The key values are added as Empresa_ofisc first, then Obra_ofisc. This is the order
	    ' returned by GetPrimaryKeyFields and the order GetDeleteCommand appends its parameters,
	    ' so keep the three in step if the key ever changes.
	    parameters.Add(_ObraFiscal.Parameters.Empresa_ofisc, Empresa_ofisc)
	    parameters.Add(_ObraFiscal.Parameters.Obra_ofisc, Obra_ofisc)

           Dim info As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

           ' wheres is still empty at this point, so this adds only the prefix "SELECT * FROM
           ' [ObraFiscal] WHERE ". The key predicate is appended in the final LoadFromSql call,
           ' after GetWherePrimaryKey has filled wheres.
           info = String.Concat(info, "SELECT * FROM [" , Me.QuerySource , "] WHERE ", wheres)

	    ' GetWherePrimaryKey comes from the base class. GetPrimaryKeyFields below names the two
	    ' columns this entity treats as its key.
	    wheres = Me.GetWherePrimaryKey()

           Return MyBase.LoadFromSql(String.Concat(info, wheres), parameters, CommandTypeEnum.adCmdText)

	End Function

       Private _ObraFiscalColumnNames As ObraFiscalColumnNames
       ''' <summary>
       ''' Creates the ObraFiscalColumnNames instance on the first call and returns that same
       ''' instance on every later call. It gives COM callers the column names, which .NET code
       ''' reads from the ColumnNames constants instead.
       ''' </summary>
       Public Function ColumnNamesCOM() As ObraFiscalColumnNames
           If (_ObraFiscalColumnNames Is Nothing) Then
               _ObraFiscalColumnNames = New ObraFiscalColumnNames
           End If
           Return _ObraFiscalColumnNames
       End Function


#Region "Where Clause"

   ''' <summary>
   ''' Builds filter conditions for this entity's Query, one property per column. Each property
   ''' caches the first WhereParameter it gets through TearOff, so reading Where.Obra_ofisc twice
   ''' registers a single condition. Reading Where.TearOff.Obra_ofisc twice registers two
   ''' conditions, which is how one column can be filtered more than once.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public class WhereClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' Created on first read and reused after that. The tear-off keeps only a back reference to
	''' this clause, so it needs no reset when the clause is reset.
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
	''' Each property read builds a new WhereParameter with the Equal operand for its column and
	''' adds it to the entity's Query under QuerySource right away. A read therefore changes the
	''' query even when the caller ignores the returned object.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' ColumnNames supplies the column and Parameters supplies the typed parameter, here a
		''' SmallInt. Equal is the operand passed to the WhereParameter constructor; every column in
		''' this tear-off uses the same pattern.
		''' </summary>
		Public ReadOnly Property Empresa_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ofisc, Parameters.Empresa_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ofisc, Parameters.Obra_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RET_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.RET_ofisc, Parameters.RET_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CNPJRET_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CNPJRET_ofisc, Parameters.CNPJRET_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaturezaEmpree_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NaturezaEmpree_ofisc, Parameters.NaturezaEmpree_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdentificadorSCP_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.IdentificadorSCP_ofisc, Parameters.IdentificadorSCP_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The parameter built here has the DateTime type. The column name and parameter pair comes
		''' from the same ColumnNames and Parameters members the typed property and the insert
		''' command use.
		''' </summary>
		Public ReadOnly Property DataInicioRET_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioRET_ofisc, Parameters.DataInicioRET_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalculaRETposHabitese_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CalculaRETposHabitese_ofisc, Parameters.CalculaRETposHabitese_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalculaReceitaPorcProprietario_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CalculaReceitaPorcProprietario_ofisc, Parameters.CalculaReceitaPorcProprietario_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MatriculaObraPrefeitura_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.MatriculaObraPrefeitura_ofisc, Parameters.MatriculaObraPrefeitura_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IndicadorObra_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicadorObra_ofisc, Parameters.IndicadorObra_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesTomPrest_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesTomPrest_ofisc, Parameters.CodPesTomPrest_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' CNOTomPrest_ofisc uses a VarChar(20) parameter. Like the other tear-off properties,
		''' every read adds one more condition to the Query.
		''' </summary>
		Public ReadOnly Property CNOTomPrest_ofisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CNOTomPrest_ofisc, Parameters.CNOTomPrest_ofisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Nested classes can read the clause's private _entity field, so every property above
		''' reaches the entity's Query through this reference.
		''' </summary>
		Private _clause as WhereClause
	End Class
	#End Region	

	''' <summary>
	''' Takes a condition from TearOff only while the cache is Nothing. The condition is therefore
	''' registered once, and later reads return the same WhereParameter for the caller to adjust.
	''' </summary>
	Public ReadOnly Property Empresa_ofisc() As WhereParameter 
		Get
			If _Empresa_ofisc_W Is Nothing Then
				_Empresa_ofisc_W = TearOff.Empresa_ofisc
			End If
			Return _Empresa_ofisc_W
		End Get
	End Property

	Public ReadOnly Property Obra_ofisc() As WhereParameter 
		Get
			If _Obra_ofisc_W Is Nothing Then
				_Obra_ofisc_W = TearOff.Obra_ofisc
			End If
			Return _Obra_ofisc_W
		End Get
	End Property

	Public ReadOnly Property RET_ofisc() As WhereParameter 
		Get
			If _RET_ofisc_W Is Nothing Then
				_RET_ofisc_W = TearOff.RET_ofisc
			End If
			Return _RET_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CNPJRET_ofisc() As WhereParameter 
		Get
			If _CNPJRET_ofisc_W Is Nothing Then
				_CNPJRET_ofisc_W = TearOff.CNPJRET_ofisc
			End If
			Return _CNPJRET_ofisc_W
		End Get
	End Property

	Public ReadOnly Property NaturezaEmpree_ofisc() As WhereParameter 
		Get
			If _NaturezaEmpree_ofisc_W Is Nothing Then
				_NaturezaEmpree_ofisc_W = TearOff.NaturezaEmpree_ofisc
			End If
			Return _NaturezaEmpree_ofisc_W
		End Get
	End Property

	Public ReadOnly Property IdentificadorSCP_ofisc() As WhereParameter 
		Get
			If _IdentificadorSCP_ofisc_W Is Nothing Then
				_IdentificadorSCP_ofisc_W = TearOff.IdentificadorSCP_ofisc
			End If
			Return _IdentificadorSCP_ofisc_W
		End Get
	End Property

	Public ReadOnly Property DataInicioRET_ofisc() As WhereParameter 
		Get
			If _DataInicioRET_ofisc_W Is Nothing Then
				_DataInicioRET_ofisc_W = TearOff.DataInicioRET_ofisc
			End If
			Return _DataInicioRET_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CalculaRETposHabitese_ofisc() As WhereParameter 
		Get
			If _CalculaRETposHabitese_ofisc_W Is Nothing Then
				_CalculaRETposHabitese_ofisc_W = TearOff.CalculaRETposHabitese_ofisc
			End If
			Return _CalculaRETposHabitese_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CalculaReceitaPorcProprietario_ofisc() As WhereParameter 
		Get
			If _CalculaReceitaPorcProprietario_ofisc_W Is Nothing Then
				_CalculaReceitaPorcProprietario_ofisc_W = TearOff.CalculaReceitaPorcProprietario_ofisc
			End If
			Return _CalculaReceitaPorcProprietario_ofisc_W
		End Get
	End Property

	Public ReadOnly Property MatriculaObraPrefeitura_ofisc() As WhereParameter 
		Get
			If _MatriculaObraPrefeitura_ofisc_W Is Nothing Then
				_MatriculaObraPrefeitura_ofisc_W = TearOff.MatriculaObraPrefeitura_ofisc
			End If
			Return _MatriculaObraPrefeitura_ofisc_W
		End Get
	End Property

	Public ReadOnly Property IndicadorObra_ofisc() As WhereParameter 
		Get
			If _IndicadorObra_ofisc_W Is Nothing Then
				_IndicadorObra_ofisc_W = TearOff.IndicadorObra_ofisc
			End If
			Return _IndicadorObra_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CodPesTomPrest_ofisc() As WhereParameter 
		Get
			If _CodPesTomPrest_ofisc_W Is Nothing Then
				_CodPesTomPrest_ofisc_W = TearOff.CodPesTomPrest_ofisc
			End If
			Return _CodPesTomPrest_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CNOTomPrest_ofisc() As WhereParameter 
		Get
			If _CNOTomPrest_ofisc_W Is Nothing Then
				_CNOTomPrest_ofisc_W = TearOff.CNOTomPrest_ofisc
			End If
			Return _CNOTomPrest_ofisc_W
		End Get
	End Property

	''' <summary>
	''' One cache per column. Nothing means no condition has been taken through this clause since it
	''' was created or since the last WhereClauseReset.
	''' </summary>
	Private _Empresa_ofisc_W As WhereParameter = Nothing
	Private _Obra_ofisc_W As WhereParameter = Nothing
	Private _RET_ofisc_W As WhereParameter = Nothing
	Private _CNPJRET_ofisc_W As WhereParameter = Nothing
	Private _NaturezaEmpree_ofisc_W As WhereParameter = Nothing
	Private _IdentificadorSCP_ofisc_W As WhereParameter = Nothing
	Private _DataInicioRET_ofisc_W As WhereParameter = Nothing
	Private _CalculaRETposHabitese_ofisc_W As WhereParameter = Nothing
	Private _CalculaReceitaPorcProprietario_ofisc_W As WhereParameter = Nothing
	Private _MatriculaObraPrefeitura_ofisc_W As WhereParameter = Nothing
	Private _IndicadorObra_ofisc_W As WhereParameter = Nothing
	Private _CodPesTomPrest_ofisc_W As WhereParameter = Nothing
	Private _CNOTomPrest_ofisc_W As WhereParameter = Nothing

	''' <summary>
	''' Clears all thirteen caches and then flushes the Query's where parameters, so the next read
	''' of any column property registers a fresh condition. If only the caches were cleared, the old
	''' conditions would stay in the query. If only the query were flushed, the properties would
	''' keep returning parameters that are no longer registered.
	''' </summary>
	Public Sub WhereClauseReset()

	Me._Empresa_ofisc_W = Nothing
	Me._Obra_ofisc_W = Nothing
	Me._RET_ofisc_W = Nothing
	Me._CNPJRET_ofisc_W = Nothing
	Me._NaturezaEmpree_ofisc_W = Nothing
	Me._IdentificadorSCP_ofisc_W = Nothing
	Me._DataInicioRET_ofisc_W = Nothing
	Me._CalculaRETposHabitese_ofisc_W = Nothing
	Me._CalculaReceitaPorcProprietario_ofisc_W = Nothing
	Me._MatriculaObraPrefeitura_ofisc_W = Nothing
	Me._IndicadorObra_ofisc_W = Nothing
	Me._CodPesTomPrest_ofisc_W = Nothing
	Me._CNOTomPrest_ofisc_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' The entity whose Query receives every condition. It is set only in the constructor, and the
	''' entity passes itself there.
	''' </summary>
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
   End Class

   ''' <summary>
   ''' Created on first read and kept for the entity's lifetime. Its cached conditions therefore
   ''' carry over from one load to the next until WhereClauseReset is called.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
       Get
           If _whereClause Is Nothing Then
               _whereClause = New WhereClause(Me)
           End If
           Return Me._whereClause
       End Get
   End Property



	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
   ''' <summary>
   ''' Built the same way as WhereClause, but it registers AggregateParameter objects through
   ''' AddAggregateParameter. It passes no table name and no operand. Its caches and reset are
   ''' separate from the where clause's.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public class AggregateClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' Created once per AggregateClause and reused. It holds only a reference back to this clause.
	''' </summary>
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
	''' Every property read adds a new AggregateParameter for its column to the Query. The cached
	''' properties on AggregateClause add at most one per column until AggregateClauseReset runs.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		''' <summary>
		''' The parameter pairs the Empresa_ofisc column name with its SmallInt Parameter.
		''' Registration happens before the object is returned, so the caller's changes act on the
		''' instance the Query already holds.
		''' </summary>
		Public ReadOnly Property Empresa_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ofisc, Parameters.Empresa_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ofisc, Parameters.Obra_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RET_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RET_ofisc, Parameters.RET_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CNPJRET_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CNPJRET_ofisc, Parameters.CNPJRET_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaturezaEmpree_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaEmpree_ofisc, Parameters.NaturezaEmpree_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdentificadorSCP_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdentificadorSCP_ofisc, Parameters.IdentificadorSCP_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicioRET_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioRET_ofisc, Parameters.DataInicioRET_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalculaRETposHabitese_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalculaRETposHabitese_ofisc, Parameters.CalculaRETposHabitese_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalculaReceitaPorcProprietario_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalculaReceitaPorcProprietario_ofisc, Parameters.CalculaReceitaPorcProprietario_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MatriculaObraPrefeitura_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MatriculaObraPrefeitura_ofisc, Parameters.MatriculaObraPrefeitura_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IndicadorObra_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndicadorObra_ofisc, Parameters.IndicadorObra_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesTomPrest_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesTomPrest_ofisc, Parameters.CodPesTomPrest_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CNOTomPrest_ofisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CNOTomPrest_ofisc, Parameters.CNOTomPrest_ofisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	''' <summary>
	''' Caches the first aggregate parameter for this column, so repeated reads return one
	''' registered AggregateParameter instead of adding more.
	''' </summary>
	Public ReadOnly Property Empresa_ofisc() As AggregateParameter 
		Get
			If _Empresa_ofisc_W Is Nothing Then
				_Empresa_ofisc_W = TearOff.Empresa_ofisc
			End If
			Return _Empresa_ofisc_W
		End Get
	End Property

	Public ReadOnly Property Obra_ofisc() As AggregateParameter 
		Get
			If _Obra_ofisc_W Is Nothing Then
				_Obra_ofisc_W = TearOff.Obra_ofisc
			End If
			Return _Obra_ofisc_W
		End Get
	End Property

	Public ReadOnly Property RET_ofisc() As AggregateParameter 
		Get
			If _RET_ofisc_W Is Nothing Then
				_RET_ofisc_W = TearOff.RET_ofisc
			End If
			Return _RET_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CNPJRET_ofisc() As AggregateParameter 
		Get
			If _CNPJRET_ofisc_W Is Nothing Then
				_CNPJRET_ofisc_W = TearOff.CNPJRET_ofisc
			End If
			Return _CNPJRET_ofisc_W
		End Get
	End Property

	Public ReadOnly Property NaturezaEmpree_ofisc() As AggregateParameter 
		Get
			If _NaturezaEmpree_ofisc_W Is Nothing Then
				_NaturezaEmpree_ofisc_W = TearOff.NaturezaEmpree_ofisc
			End If
			Return _NaturezaEmpree_ofisc_W
		End Get
	End Property

	Public ReadOnly Property IdentificadorSCP_ofisc() As AggregateParameter 
		Get
			If _IdentificadorSCP_ofisc_W Is Nothing Then
				_IdentificadorSCP_ofisc_W = TearOff.IdentificadorSCP_ofisc
			End If
			Return _IdentificadorSCP_ofisc_W
		End Get
	End Property

	Public ReadOnly Property DataInicioRET_ofisc() As AggregateParameter 
		Get
			If _DataInicioRET_ofisc_W Is Nothing Then
				_DataInicioRET_ofisc_W = TearOff.DataInicioRET_ofisc
			End If
			Return _DataInicioRET_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CalculaRETposHabitese_ofisc() As AggregateParameter 
		Get
			If _CalculaRETposHabitese_ofisc_W Is Nothing Then
				_CalculaRETposHabitese_ofisc_W = TearOff.CalculaRETposHabitese_ofisc
			End If
			Return _CalculaRETposHabitese_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CalculaReceitaPorcProprietario_ofisc() As AggregateParameter 
		Get
			If _CalculaReceitaPorcProprietario_ofisc_W Is Nothing Then
				_CalculaReceitaPorcProprietario_ofisc_W = TearOff.CalculaReceitaPorcProprietario_ofisc
			End If
			Return _CalculaReceitaPorcProprietario_ofisc_W
		End Get
	End Property

	Public ReadOnly Property MatriculaObraPrefeitura_ofisc() As AggregateParameter 
		Get
			If _MatriculaObraPrefeitura_ofisc_W Is Nothing Then
				_MatriculaObraPrefeitura_ofisc_W = TearOff.MatriculaObraPrefeitura_ofisc
			End If
			Return _MatriculaObraPrefeitura_ofisc_W
		End Get
	End Property

	Public ReadOnly Property IndicadorObra_ofisc() As AggregateParameter 
		Get
			If _IndicadorObra_ofisc_W Is Nothing Then
				_IndicadorObra_ofisc_W = TearOff.IndicadorObra_ofisc
			End If
			Return _IndicadorObra_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CodPesTomPrest_ofisc() As AggregateParameter 
		Get
			If _CodPesTomPrest_ofisc_W Is Nothing Then
				_CodPesTomPrest_ofisc_W = TearOff.CodPesTomPrest_ofisc
			End If
			Return _CodPesTomPrest_ofisc_W
		End Get
	End Property

	Public ReadOnly Property CNOTomPrest_ofisc() As AggregateParameter 
		Get
			If _CNOTomPrest_ofisc_W Is Nothing Then
				_CNOTomPrest_ofisc_W = TearOff.CNOTomPrest_ofisc
			End If
			Return _CNOTomPrest_ofisc_W
		End Get
	End Property

	''' <summary>
	''' These fields share names with those in WhereClause but belong to the AggregateClause
	''' instance. Resetting one clause leaves the other's caches and query parameters alone.
	''' </summary>
	Private _Empresa_ofisc_W As AggregateParameter = Nothing
	Private _Obra_ofisc_W As AggregateParameter = Nothing
	Private _RET_ofisc_W As AggregateParameter = Nothing
	Private _CNPJRET_ofisc_W As AggregateParameter = Nothing
	Private _NaturezaEmpree_ofisc_W As AggregateParameter = Nothing
	Private _IdentificadorSCP_ofisc_W As AggregateParameter = Nothing
	Private _DataInicioRET_ofisc_W As AggregateParameter = Nothing
	Private _CalculaRETposHabitese_ofisc_W As AggregateParameter = Nothing
	Private _CalculaReceitaPorcProprietario_ofisc_W As AggregateParameter = Nothing
	Private _MatriculaObraPrefeitura_ofisc_W As AggregateParameter = Nothing
	Private _IndicadorObra_ofisc_W As AggregateParameter = Nothing
	Private _CodPesTomPrest_ofisc_W As AggregateParameter = Nothing
	Private _CNOTomPrest_ofisc_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears every aggregate cache, then flushes the Query's aggregate parameters. Where
	''' conditions and join conditions are left as they are.
	''' </summary>
	Public Sub AggregateClauseReset()

	Me._Empresa_ofisc_W = Nothing
	Me._Obra_ofisc_W = Nothing
	Me._RET_ofisc_W = Nothing
	Me._CNPJRET_ofisc_W = Nothing
	Me._NaturezaEmpree_ofisc_W = Nothing
	Me._IdentificadorSCP_ofisc_W = Nothing
	Me._DataInicioRET_ofisc_W = Nothing
	Me._CalculaRETposHabitese_ofisc_W = Nothing
	Me._CalculaReceitaPorcProprietario_ofisc_W = Nothing
	Me._MatriculaObraPrefeitura_ofisc_W = Nothing
	Me._IndicadorObra_ofisc_W = Nothing
	Me._CodPesTomPrest_ofisc_W = Nothing
	Me._CNOTomPrest_ofisc_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
   End Class

   ''' <summary>
   ''' Created on first read and reused. Like Where, its caches persist across loads until its own
   ''' reset method is called.
   ''' </summary>
   Public ReadOnly Property Aggregate() As AggregateClause
       Get
           If _aggregateClause Is Nothing Then
               _aggregateClause = New AggregateClause(Me)
           End If
           Return Me._aggregateClause
       End Get
   End Property

	
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

   #Region "Insert"
   ''' <summary>
   ''' Builds the column list and the placeholder list in one pass over the same parameter
   ''' collection, so the nth column name always lines up with the nth "?" and the nth parameter.
   ''' For the first two parameters the builders hold "[Empresa_ofisc],[Obra_ofisc]," and "?,?,".
   ''' After the trailing commas are trimmed, the text is INSERT INTO [ObraFiscal] (13 bracketed
   ''' columns) VALUES (13 question marks).
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As Command

       Dim cmd As Command = New CommandClass()
       Dim strSQLInsert As New System.Text.StringBuilder
       Dim strSQLValues As New System.Text.StringBuilder

       cmd.CommandType = CommandTypeEnum.adCmdText
       Me.CreateParameters(cmd)

       For Each param As Parameter In cmd.Parameters
           strSQLInsert.Append("[")
           ' The column name is taken from the parameter name by removing "@", so "@Obra_ofisc"
           ' becomes Obra_ofisc. Each parameter name must therefore be "@" followed by the exact
           ' column name.
           strSQLInsert.Append(param.Name.Replace("@", ""))
           strSQLInsert.Append("],")
           strSQLValues.Append("?,")
       Next

       ' ToString(0, Length - 1) drops the final comma. This needs at least one parameter, because
       ' an empty builder gives a length of -1 and ToString throws. CreateParameters always
       ' appends thirteen.
       cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLInsert.ToString(0, strSQLInsert.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1))
       Return cmd
   End Function
#End Region

#Region "Update"
   ''' <summary>
   ''' Appends the same thirteen parameters in the same order as the insert command, then hands the
   ''' collection to the base class's GetSQLUpdate to produce the statement text.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As Command
       Dim cmd As Command = New CommandClass()
       cmd.CommandType = CommandTypeEnum.adCmdText
       Me.CreateParameters(cmd)

       cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

       Return cmd
   End Function	
#End Region	

#Region "Delete"
   ''' <summary>
   ''' Only the two key parameters are appended. The command text is the declaration prefix built
   ''' from the command itself, followed by a DELETE that uses the primary-key predicate.
   ''' LoadByPrimaryKey uses the dictionary overload of CriaDeclaracaoParametros; this uses the
   ''' overload that takes the command.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As Command
       Dim strSQL As New System.Text.StringBuilder
       Dim cmd As Command = New CommandClass()
       cmd.CommandType = CommandTypeEnum.adCmdText
       cmd.Parameters.Append(Parameters.Empresa_ofisc)
       cmd.Parameters.Append(Parameters.Obra_ofisc)


       cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	' The DELETE is appended with +=, so the declaration prefix stays in front of the statement
	' that uses it.
	cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

       Return cmd
   End Function

#End Region
   ''' <summary>
   ''' The single source of column order for both the insert and the update command. A new column
   ''' reaches those statements only once its Parameter is appended here, and its position here sets
   ''' its position in the insert column list.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As Command)
       cmd.Parameters.Append(Parameters.Empresa_ofisc)
       cmd.Parameters.Append(Parameters.Obra_ofisc)
       cmd.Parameters.Append(Parameters.RET_ofisc)
       cmd.Parameters.Append(Parameters.CNPJRET_ofisc)
       cmd.Parameters.Append(Parameters.NaturezaEmpree_ofisc)
       cmd.Parameters.Append(Parameters.IdentificadorSCP_ofisc)
       cmd.Parameters.Append(Parameters.DataInicioRET_ofisc)
       cmd.Parameters.Append(Parameters.CalculaRETposHabitese_ofisc)
       cmd.Parameters.Append(Parameters.CalculaReceitaPorcProprietario_ofisc)
       cmd.Parameters.Append(Parameters.MatriculaObraPrefeitura_ofisc)
       cmd.Parameters.Append(Parameters.IndicadorObra_ofisc)
       cmd.Parameters.Append(Parameters.CodPesTomPrest_ofisc)
       cmd.Parameters.Append(Parameters.CNOTomPrest_ofisc)

   End Sub	

#Region "Where Clause"
   
''' <summary>
''' Returns Empresa_ofisc and then Obra_ofisc. These are the same two columns LoadByPrimaryKey,
''' GetDeleteCommand and both Delete overloads work with.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() {ColumnNames.Empresa_ofisc, ColumnNames.Obra_ofisc}
End Function	
#End Region

''' <summary>
''' Index is zero-based and counted from the rewound row. Item(2) rewinds and calls MoveNext
''' twice, landing on the third row. Any Index of RowCount or more steps RowCount - 1 times, so
''' with 3 rows Item(7) steps 2 times. Zero or a negative Index only rewinds.
''' </summary>
Public Sub Item(ByVal Index As Integer)
	Dim i As Integer
	' With an empty recordset, Item(0) also takes this branch, because 0 >= 0. Rewind runs and the
	' loop from 0 to -2 makes no steps.
	If Index >= Me.RowCount Then
		Me.Rewind()
		For i = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next
	ElseIf Index <= 0 Then
		Me.Rewind()
	Else
		Me.Rewind()
		For i = 0 To Index - 1
			Me.MoveNext()
		Next
	End If
End Sub

#Region "Properties"

	''' <summary>
	''' Typed access to the current row. GetShort and SetShort do the conversion, and each call
	''' passes the MyFields slot and the column name to GetField. Null handling is left to those
	''' base helpers; the s_ properties further down are the ones that map null to an empty string.
	''' </summary>
	Public Overridable Property Empresa_ofisc As Short
		Get
				Return Me.GetShort(Me.GetField(fields.Empresa_ofisc, ColumnNames.Empresa_ofisc))
		End Get

		Set(ByVal Value As Short)
	  Me.SetShort(Me.GetField(fields.Empresa_ofisc, ColumnNames.Empresa_ofisc), Value)
		End Set
	End Property

	Public Overridable Property Obra_ofisc As String
		Get
				Return Me.GetString(Me.GetField(fields.Obra_ofisc, ColumnNames.Obra_ofisc))
		End Get

		Set(ByVal Value As String)
	  Me.SetString(Me.GetField(fields.Obra_ofisc, ColumnNames.Obra_ofisc), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean view of a Bit column. It goes through GetBoolean and SetBoolean in the same GetField
	''' pattern.
	''' </summary>
	Public Overridable Property RET_ofisc As Boolean
		Get
				Return Me.GetBoolean(Me.GetField(fields.RET_ofisc, ColumnNames.RET_ofisc))
		End Get

		Set(ByVal Value As Boolean)
	  Me.SetBoolean(Me.GetField(fields.RET_ofisc, ColumnNames.RET_ofisc), Value)
		End Set
	End Property

	Public Overridable Property CNPJRET_ofisc As String
		Get
				Return Me.GetString(Me.GetField(fields.CNPJRET_ofisc, ColumnNames.CNPJRET_ofisc))
		End Get

		Set(ByVal Value As String)
	  Me.SetString(Me.GetField(fields.CNPJRET_ofisc, ColumnNames.CNPJRET_ofisc), Value)
		End Set
	End Property

	''' <summary>
	''' A TinyInt column exposed as Byte. Values outside 0 to 255 cannot be assigned through this
	''' property.
	''' </summary>
	Public Overridable Property NaturezaEmpree_ofisc As Byte
		Get
				Return Me.GetByte(Me.GetField(fields.NaturezaEmpree_ofisc, ColumnNames.NaturezaEmpree_ofisc))
		End Get

		Set(ByVal Value As Byte)
	  Me.SetByte(Me.GetField(fields.NaturezaEmpree_ofisc, ColumnNames.NaturezaEmpree_ofisc), Value)
		End Set
	End Property

	Public Overridable Property IdentificadorSCP_ofisc As String
		Get
				Return Me.GetString(Me.GetField(fields.IdentificadorSCP_ofisc, ColumnNames.IdentificadorSCP_ofisc))
		End Get

		Set(ByVal Value As String)
	  Me.SetString(Me.GetField(fields.IdentificadorSCP_ofisc, ColumnNames.IdentificadorSCP_ofisc), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime view of the column. Whether the time of day is kept depends on the base helpers and
	''' the DateTime parameter type.
	''' </summary>
	Public Overridable Property DataInicioRET_ofisc As DateTime
		Get
				Return Me.GetDateTime(Me.GetField(fields.DataInicioRET_ofisc, ColumnNames.DataInicioRET_ofisc))
		End Get

		Set(ByVal Value As DateTime)
	  Me.SetDateTime(Me.GetField(fields.DataInicioRET_ofisc, ColumnNames.DataInicioRET_ofisc), Value)
		End Set
	End Property

	Public Overridable Property CalculaRETposHabitese_ofisc As Boolean
		Get
				Return Me.GetBoolean(Me.GetField(fields.CalculaRETposHabitese_ofisc, ColumnNames.CalculaRETposHabitese_ofisc))
		End Get

		Set(ByVal Value As Boolean)
	  Me.SetBoolean(Me.GetField(fields.CalculaRETposHabitese_ofisc, ColumnNames.CalculaRETposHabitese_ofisc), Value)
		End Set
	End Property

	Public Overridable Property CalculaReceitaPorcProprietario_ofisc As Boolean
		Get
				Return Me.GetBoolean(Me.GetField(fields.CalculaReceitaPorcProprietario_ofisc, ColumnNames.CalculaReceitaPorcProprietario_ofisc))
		End Get

		Set(ByVal Value As Boolean)
	  Me.SetBoolean(Me.GetField(fields.CalculaReceitaPorcProprietario_ofisc, ColumnNames.CalculaReceitaPorcProprietario_ofisc), Value)
		End Set
	End Property

	Public Overridable Property MatriculaObraPrefeitura_ofisc As String
		Get
				Return Me.GetString(Me.GetField(fields.MatriculaObraPrefeitura_ofisc, ColumnNames.MatriculaObraPrefeitura_ofisc))
		End Get

		Set(ByVal Value As String)
	  Me.SetString(Me.GetField(fields.MatriculaObraPrefeitura_ofisc, ColumnNames.MatriculaObraPrefeitura_ofisc), Value)
		End Set
	End Property

	Public Overridable Property IndicadorObra_ofisc As Byte
		Get
				Return Me.GetByte(Me.GetField(fields.IndicadorObra_ofisc, ColumnNames.IndicadorObra_ofisc))
		End Get

		Set(ByVal Value As Byte)
	  Me.SetByte(Me.GetField(fields.IndicadorObra_ofisc, ColumnNames.IndicadorObra_ofisc), Value)
		End Set
	End Property

	''' <summary>
	''' An Int column exposed as Integer. It is read and written through GetInteger and SetInteger.
	''' </summary>
	Public Overridable Property CodPesTomPrest_ofisc As Integer
		Get
				Return Me.GetInteger(Me.GetField(fields.CodPesTomPrest_ofisc, ColumnNames.CodPesTomPrest_ofisc))
		End Get

		Set(ByVal Value As Integer)
	  Me.SetInteger(Me.GetField(fields.CodPesTomPrest_ofisc, ColumnNames.CodPesTomPrest_ofisc), Value)
		End Set
	End Property

	Public Overridable Property CNOTomPrest_ofisc As String
		Get
				Return Me.GetString(Me.GetField(fields.CNOTomPrest_ofisc, ColumnNames.CNOTomPrest_ofisc))
		End Get

		Set(ByVal Value As String)
	  Me.SetString(Me.GetField(fields.CNOTomPrest_ofisc, ColumnNames.CNOTomPrest_ofisc), Value)
		End Set
	End Property


       ''' <summary>
       ''' String view of the column that maps null to String.Empty in both directions. The getter
       ''' checks IsColumnNull first, so GetShortAsString only sees a non-null value. In the setter,
       ''' the VB = operator on strings treats Nothing as equal to "", so both Nothing and "" set
       ''' the column to null. Any other text is converted by SetShortAsString and stored through
       ''' the typed property.
       ''' </summary>
       Public Overridable Property s_Empresa_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.Empresa_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetShortAsString(Me.GetField(fields.Empresa_ofisc, ColumnNames.Empresa_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Empresa_ofisc)
               Else
                   Me.Empresa_ofisc = Me.SetShortAsString(value)
               End If      
           End Set
       End Property
       
	''' <summary>
	''' For a text column, assigning "" stores null rather than an empty string, and a null reads
	''' back as "". This property therefore cannot tell an empty value from a missing one.
	''' </summary>
	Public Overridable Property s_Obra_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.Obra_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetStringAsString(Me.GetField(fields.Obra_ofisc, ColumnNames.Obra_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Obra_ofisc)
               Else
                   Me.Obra_ofisc = Me.SetStringAsString(value)
               End If      
           End Set
       End Property
       
	''' <summary>
	''' Text is converted to Boolean by SetBooleanAsString. Which strings it accepts is decided by
	''' that helper, not here.
	''' </summary>
	Public Overridable Property s_RET_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.RET_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetBooleanAsString(Me.GetField(fields.RET_ofisc, ColumnNames.RET_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.RET_ofisc)
               Else
                   Me.RET_ofisc = Me.SetBooleanAsString(value)
               End If      
           End Set
       End Property
       
	Public Overridable Property s_CNPJRET_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.CNPJRET_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetStringAsString(Me.GetField(fields.CNPJRET_ofisc, ColumnNames.CNPJRET_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.CNPJRET_ofisc)
               Else
                   Me.CNPJRET_ofisc = Me.SetStringAsString(value)
               End If      
           End Set
       End Property
       
	Public Overridable Property s_NaturezaEmpree_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.NaturezaEmpree_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetByteAsString(Me.GetField(fields.NaturezaEmpree_ofisc, ColumnNames.NaturezaEmpree_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.NaturezaEmpree_ofisc)
               Else
                   Me.NaturezaEmpree_ofisc = Me.SetByteAsString(value)
               End If      
           End Set
       End Property
       
	Public Overridable Property s_IdentificadorSCP_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.IdentificadorSCP_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetStringAsString(Me.GetField(fields.IdentificadorSCP_ofisc, ColumnNames.IdentificadorSCP_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.IdentificadorSCP_ofisc)
               Else
                   Me.IdentificadorSCP_ofisc = Me.SetStringAsString(value)
               End If      
           End Set
       End Property
       
	''' <summary>
	''' Dates pass through GetDateTimeAsString and SetDateTimeAsString, so the text format is
	''' whatever those helpers produce and accept.
	''' </summary>
	Public Overridable Property s_DataInicioRET_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.DataInicioRET_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetDateTimeAsString(Me.GetField(fields.DataInicioRET_ofisc, ColumnNames.DataInicioRET_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.DataInicioRET_ofisc)
               Else
                   Me.DataInicioRET_ofisc = Me.SetDateTimeAsString(value)
               End If      
           End Set
       End Property
       
	Public Overridable Property s_CalculaRETposHabitese_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.CalculaRETposHabitese_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetBooleanAsString(Me.GetField(fields.CalculaRETposHabitese_ofisc, ColumnNames.CalculaRETposHabitese_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.CalculaRETposHabitese_ofisc)
               Else
                   Me.CalculaRETposHabitese_ofisc = Me.SetBooleanAsString(value)
               End If      
           End Set
       End Property
       
	Public Overridable Property s_CalculaReceitaPorcProprietario_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.CalculaReceitaPorcProprietario_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetBooleanAsString(Me.GetField(fields.CalculaReceitaPorcProprietario_ofisc, ColumnNames.CalculaReceitaPorcProprietario_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.CalculaReceitaPorcProprietario_ofisc)
               Else
                   Me.CalculaReceitaPorcProprietario_ofisc = Me.SetBooleanAsString(value)
               End If      
           End Set
       End Property
       
	Public Overridable Property s_MatriculaObraPrefeitura_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.MatriculaObraPrefeitura_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetStringAsString(Me.GetField(fields.MatriculaObraPrefeitura_ofisc, ColumnNames.MatriculaObraPrefeitura_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.MatriculaObraPrefeitura_ofisc)
               Else
                   Me.MatriculaObraPrefeitura_ofisc = Me.SetStringAsString(value)
               End If      
           End Set
       End Property
       
	Public Overridable Property s_IndicadorObra_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.IndicadorObra_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetByteAsString(Me.GetField(fields.IndicadorObra_ofisc, ColumnNames.IndicadorObra_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.IndicadorObra_ofisc)
               Else
                   Me.IndicadorObra_ofisc = Me.SetByteAsString(value)
               End If      
           End Set
       End Property
       
	''' <summary>
	''' Same null and empty-string mapping as the other s_ properties, using the Integer conversion
	''' helpers.
	''' </summary>
	Public Overridable Property s_CodPesTomPrest_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.CodPesTomPrest_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetIntegerAsString(Me.GetField(fields.CodPesTomPrest_ofisc, ColumnNames.CodPesTomPrest_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.CodPesTomPrest_ofisc)
               Else
                   Me.CodPesTomPrest_ofisc = Me.SetIntegerAsString(value)
               End If      
           End Set
       End Property
       
	Public Overridable Property s_CNOTomPrest_ofisc As String
           Get
               If Me.IsColumnNull(ColumnNames.CNOTomPrest_ofisc) Then
     			    Return String.Empty
               Else   
                   Return Me.GetStringAsString(Me.GetField(fields.CNOTomPrest_ofisc, ColumnNames.CNOTomPrest_ofisc))
    			End If   
           End Get
           Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.CNOTomPrest_ofisc)
               Else
                   Me.CNOTomPrest_ofisc = Me.SetStringAsString(value)
               End If      
           End Set
       End Property
       

#End Region	

#Region "Parameters"
''' <summary>
''' Shared Parameter factories. Each read calls CriaADODBAParameter again with "@" plus the column
''' name, the SqlDbType and a size. The VarChar sizes are 5 for Obra_ofisc, 14 for CNPJRET_ofisc and
''' IdentificadorSCP_ofisc, and 20 for MatriculaObraPrefeitura_ofisc and CNOTomPrest_ofisc.
''' Fixed-width types pass 0. GetInsertCommand and AddJoinCondition strip the "@" prefix to recover
''' the column name.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class Parameters

	Public Shared ReadOnly Property Empresa_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ofisc", SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Obra_ofisc As Parameter
		Get
			' Obra_ofisc is the text half of the primary key, and its size of 5 is passed with
			' every parameter built for it: insert, update, delete, load and join.
			Return UAUADODBUtil.CriaADODBAParameter("@Obra_ofisc", SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property RET_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@RET_ofisc", SqlDbType.Bit, 0)
		End Get
	End Property

	Public Shared ReadOnly Property CNPJRET_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CNPJRET_ofisc", SqlDbType.VarChar, 14)
		End Get
	End Property

	Public Shared ReadOnly Property NaturezaEmpree_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NaturezaEmpree_ofisc", SqlDbType.TinyInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property IdentificadorSCP_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@IdentificadorSCP_ofisc", SqlDbType.VarChar, 14)
		End Get
	End Property

	Public Shared ReadOnly Property DataInicioRET_ofisc As Parameter
		Get
			' DateTime parameters pass a size of 0, like the other fixed-width types in this
			' class.
			Return UAUADODBUtil.CriaADODBAParameter("@DataInicioRET_ofisc", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property CalculaRETposHabitese_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CalculaRETposHabitese_ofisc", SqlDbType.Bit, 0)
		End Get
	End Property

	Public Shared ReadOnly Property CalculaReceitaPorcProprietario_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CalculaReceitaPorcProprietario_ofisc", SqlDbType.Bit, 0)
		End Get
	End Property

	Public Shared ReadOnly Property MatriculaObraPrefeitura_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@MatriculaObraPrefeitura_ofisc", SqlDbType.VarChar, 20)
		End Get
	End Property

	Public Shared ReadOnly Property IndicadorObra_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@IndicadorObra_ofisc", SqlDbType.TinyInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property CodPesTomPrest_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CodPesTomPrest_ofisc", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property CNOTomPrest_ofisc As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CNOTomPrest_ofisc", SqlDbType.VarChar, 20)
		End Get
	End Property

End Class
#End Region

#Region "ColumnNames"
''' <summary>
''' COM-exposed instance version of ColumnNames. Each property returns the same literal as the
''' matching constant, so a renamed column must be changed in both classes.
''' </summary>
<ComClass()> _
Public Class ObraFiscalColumnNames

	''' <summary>
	''' A public parameterless constructor, which COM clients need in order to create the class.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	Public ReadOnly Property Empresa_ofisc As String
		Get
			Return "Empresa_ofisc"
		End Get
	End Property

	Public ReadOnly Property Obra_ofisc As String
		Get
			Return "Obra_ofisc"
		End Get
	End Property

	Public ReadOnly Property RET_ofisc As String
		Get
			Return "RET_ofisc"
		End Get
	End Property

	Public ReadOnly Property CNPJRET_ofisc As String
		Get
			Return "CNPJRET_ofisc"
		End Get
	End Property

	Public ReadOnly Property NaturezaEmpree_ofisc As String
		Get
			Return "NaturezaEmpree_ofisc"
		End Get
	End Property

	Public ReadOnly Property IdentificadorSCP_ofisc As String
		Get
			Return "IdentificadorSCP_ofisc"
		End Get
	End Property

	Public ReadOnly Property DataInicioRET_ofisc As String
		Get
			Return "DataInicioRET_ofisc"
		End Get
	End Property

	Public ReadOnly Property CalculaRETposHabitese_ofisc As String
		Get
			Return "CalculaRETposHabitese_ofisc"
		End Get
	End Property

	Public ReadOnly Property CalculaReceitaPorcProprietario_ofisc As String
		Get
			Return "CalculaReceitaPorcProprietario_ofisc"
		End Get
	End Property

	Public ReadOnly Property MatriculaObraPrefeitura_ofisc As String
		Get
			Return "MatriculaObraPrefeitura_ofisc"
		End Get
	End Property

	Public ReadOnly Property IndicadorObra_ofisc As String
		Get
			Return "IndicadorObra_ofisc"
		End Get
	End Property

	Public ReadOnly Property CodPesTomPrest_ofisc As String
		Get
			Return "CodPesTomPrest_ofisc"
		End Get
	End Property

	Public ReadOnly Property CNOTomPrest_ofisc As String
		Get
			Return "CNOTomPrest_ofisc"
		End Get
	End Property

End Class

''' <summary>
''' Constants used by the typed properties, the clause tear-offs and GetPrimaryKeyFields. Because
''' they are Const, their values are compiled into any calling assembly, so changing one means
''' rebuilding code in other assemblies that uses it.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ColumnNames
	Public Const Empresa_ofisc As String = "Empresa_ofisc"
	Public Const Obra_ofisc As String = "Obra_ofisc"
	Public Const RET_ofisc As String = "RET_ofisc"
	Public Const CNPJRET_ofisc As String = "CNPJRET_ofisc"
	Public Const NaturezaEmpree_ofisc As String = "NaturezaEmpree_ofisc"
	Public Const IdentificadorSCP_ofisc As String = "IdentificadorSCP_ofisc"
	Public Const DataInicioRET_ofisc As String = "DataInicioRET_ofisc"
	Public Const CalculaRETposHabitese_ofisc As String = "CalculaRETposHabitese_ofisc"
	Public Const CalculaReceitaPorcProprietario_ofisc As String = "CalculaReceitaPorcProprietario_ofisc"
	Public Const MatriculaObraPrefeitura_ofisc As String = "MatriculaObraPrefeitura_ofisc"
	Public Const IndicadorObra_ofisc As String = "IndicadorObra_ofisc"
	Public Const CodPesTomPrest_ofisc As String = "CodPesTomPrest_ofisc"
	Public Const CNOTomPrest_ofisc As String = "CNOTomPrest_ofisc"
End Class
#End Region

#Region "MyFields"
''' <summary>
''' Private holder for the thirteen Field slots. Only the fields instance at the top of the entity
''' uses it.
''' </summary>
Private Class MyFields
	Public Property Empresa_ofisc As Field
	Public Property Obra_ofisc As Field
	Public Property RET_ofisc As Field
	Public Property CNPJRET_ofisc As Field
	Public Property NaturezaEmpree_ofisc As Field
	Public Property IdentificadorSCP_ofisc As Field
	Public Property DataInicioRET_ofisc As Field
	Public Property CalculaRETposHabitese_ofisc As Field
	Public Property CalculaReceitaPorcProprietario_ofisc As Field
	Public Property MatriculaObraPrefeitura_ofisc As Field
	Public Property IndicadorObra_ofisc As Field
	Public Property CodPesTomPrest_ofisc As Field
	Public Property CNOTomPrest_ofisc As Field
End Class

	#End Region	

#Region "JoinClause"

   ''' <summary>
   ''' Wraps one JoinParameter taken from Joins. The join conditions live in
   ''' JoinParameter.JoinConditions, keyed by column text, and this class only keeps per-column
   ''' caches on top of that dictionary.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public class JoinClause

       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter
       End Sub
       
	''' <summary>
	''' The tear-off is given the JoinParameter itself, not this clause, so it reads and writes the
	''' shared JoinConditions dictionary directly.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	#Region "JoinParameter TearOff's"
	''' <summary>
	''' Unlike the where and aggregate tear-offs, each property first looks up an existing condition
	''' by bare column name, so repeated reads return one condition. That key is the same one
	''' AddJoinCondition builds when FromJoinClause is Nothing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Empresa_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("Empresa_ofisc") Then
						Return Me._clause.JoinConditions("Empresa_ofisc")				
					Else
						' A new condition uses the Equal operand and passes "ObraFiscal" as its
						' last argument. AddJoinCondition passes Nothing in that position.
						Dim where As JoinCondition = New JoinCondition("Empresa_ofisc", Parameters.Empresa_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property Obra_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("Obra_ofisc") Then
						Return Me._clause.JoinConditions("Obra_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("Obra_ofisc", Parameters.Obra_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property RET_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("RET_ofisc") Then
						Return Me._clause.JoinConditions("RET_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("RET_ofisc", Parameters.RET_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property CNPJRET_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("CNPJRET_ofisc") Then
						Return Me._clause.JoinConditions("CNPJRET_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("CNPJRET_ofisc", Parameters.CNPJRET_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property NaturezaEmpree_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("NaturezaEmpree_ofisc") Then
						Return Me._clause.JoinConditions("NaturezaEmpree_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("NaturezaEmpree_ofisc", Parameters.NaturezaEmpree_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property IdentificadorSCP_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("IdentificadorSCP_ofisc") Then
						Return Me._clause.JoinConditions("IdentificadorSCP_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("IdentificadorSCP_ofisc", Parameters.IdentificadorSCP_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property DataInicioRET_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("DataInicioRET_ofisc") Then
						Return Me._clause.JoinConditions("DataInicioRET_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("DataInicioRET_ofisc", Parameters.DataInicioRET_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property CalculaRETposHabitese_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("CalculaRETposHabitese_ofisc") Then
						Return Me._clause.JoinConditions("CalculaRETposHabitese_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("CalculaRETposHabitese_ofisc", Parameters.CalculaRETposHabitese_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property CalculaReceitaPorcProprietario_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("CalculaReceitaPorcProprietario_ofisc") Then
						Return Me._clause.JoinConditions("CalculaReceitaPorcProprietario_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("CalculaReceitaPorcProprietario_ofisc", Parameters.CalculaReceitaPorcProprietario_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property MatriculaObraPrefeitura_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("MatriculaObraPrefeitura_ofisc") Then
						Return Me._clause.JoinConditions("MatriculaObraPrefeitura_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("MatriculaObraPrefeitura_ofisc", Parameters.MatriculaObraPrefeitura_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property IndicadorObra_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("IndicadorObra_ofisc") Then
						Return Me._clause.JoinConditions("IndicadorObra_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("IndicadorObra_ofisc", Parameters.IndicadorObra_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property CodPesTomPrest_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("CodPesTomPrest_ofisc") Then
						Return Me._clause.JoinConditions("CodPesTomPrest_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("CodPesTomPrest_ofisc", Parameters.CodPesTomPrest_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Public ReadOnly Property CNOTomPrest_ofisc() As JoinCondition
			Get
					If Me._clause.JoinConditions.ContainsKey("CNOTomPrest_ofisc") Then
						Return Me._clause.JoinConditions("CNOTomPrest_ofisc")				
					Else
						Dim where As JoinCondition = New JoinCondition("CNOTomPrest_ofisc", Parameters.CNOTomPrest_ofisc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ObraFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
			  		End If
			End Get
		End Property

		Private _clause as JoinParameter
	End Class
	#End Region	

	''' <summary>
	''' Because JoinsProxy builds a new JoinClause on every indexer read, these caches last only as
	''' long as the caller holds that JoinClause. The dictionary check in the tear-off is what keeps
	''' conditions unique across instances.
	''' </summary>
	Public ReadOnly Property Empresa_ofisc() As JoinCondition 
		Get
			If _Empresa_ofisc_J Is Nothing Then
				_Empresa_ofisc_J = TearOff.Empresa_ofisc
			End If
			Return _Empresa_ofisc_J
		End Get
	End Property

	Public ReadOnly Property Obra_ofisc() As JoinCondition 
		Get
			If _Obra_ofisc_J Is Nothing Then
				_Obra_ofisc_J = TearOff.Obra_ofisc
			End If
			Return _Obra_ofisc_J
		End Get
	End Property

	Public ReadOnly Property RET_ofisc() As JoinCondition 
		Get
			If _RET_ofisc_J Is Nothing Then
				_RET_ofisc_J = TearOff.RET_ofisc
			End If
			Return _RET_ofisc_J
		End Get
	End Property

	Public ReadOnly Property CNPJRET_ofisc() As JoinCondition 
		Get
			If _CNPJRET_ofisc_J Is Nothing Then
				_CNPJRET_ofisc_J = TearOff.CNPJRET_ofisc
			End If
			Return _CNPJRET_ofisc_J
		End Get
	End Property

	Public ReadOnly Property NaturezaEmpree_ofisc() As JoinCondition 
		Get
			If _NaturezaEmpree_ofisc_J Is Nothing Then
				_NaturezaEmpree_ofisc_J = TearOff.NaturezaEmpree_ofisc
			End If
			Return _NaturezaEmpree_ofisc_J
		End Get
	End Property

	Public ReadOnly Property IdentificadorSCP_ofisc() As JoinCondition 
		Get
			If _IdentificadorSCP_ofisc_J Is Nothing Then
				_IdentificadorSCP_ofisc_J = TearOff.IdentificadorSCP_ofisc
			End If
			Return _IdentificadorSCP_ofisc_J
		End Get
	End Property

	Public ReadOnly Property DataInicioRET_ofisc() As JoinCondition 
		Get
			If _DataInicioRET_ofisc_J Is Nothing Then
				_DataInicioRET_ofisc_J = TearOff.DataInicioRET_ofisc
			End If
			Return _DataInicioRET_ofisc_J
		End Get
	End Property

	Public ReadOnly Property CalculaRETposHabitese_ofisc() As JoinCondition 
		Get
			If _CalculaRETposHabitese_ofisc_J Is Nothing Then
				_CalculaRETposHabitese_ofisc_J = TearOff.CalculaRETposHabitese_ofisc
			End If
			Return _CalculaRETposHabitese_ofisc_J
		End Get
	End Property

	Public ReadOnly Property CalculaReceitaPorcProprietario_ofisc() As JoinCondition 
		Get
			If _CalculaReceitaPorcProprietario_ofisc_J Is Nothing Then
				_CalculaReceitaPorcProprietario_ofisc_J = TearOff.CalculaReceitaPorcProprietario_ofisc
			End If
			Return _CalculaReceitaPorcProprietario_ofisc_J
		End Get
	End Property

	Public ReadOnly Property MatriculaObraPrefeitura_ofisc() As JoinCondition 
		Get
			If _MatriculaObraPrefeitura_ofisc_J Is Nothing Then
				_MatriculaObraPrefeitura_ofisc_J = TearOff.MatriculaObraPrefeitura_ofisc
			End If
			Return _MatriculaObraPrefeitura_ofisc_J
		End Get
	End Property

	Public ReadOnly Property IndicadorObra_ofisc() As JoinCondition 
		Get
			If _IndicadorObra_ofisc_J Is Nothing Then
				_IndicadorObra_ofisc_J = TearOff.IndicadorObra_ofisc
			End If
			Return _IndicadorObra_ofisc_J
		End Get
	End Property

	Public ReadOnly Property CodPesTomPrest_ofisc() As JoinCondition 
		Get
			If _CodPesTomPrest_ofisc_J Is Nothing Then
				_CodPesTomPrest_ofisc_J = TearOff.CodPesTomPrest_ofisc
			End If
			Return _CodPesTomPrest_ofisc_J
		End Get
	End Property

	Public ReadOnly Property CNOTomPrest_ofisc() As JoinCondition 
		Get
			If _CNOTomPrest_ofisc_J Is Nothing Then
				_CNOTomPrest_ofisc_J = TearOff.CNOTomPrest_ofisc
			End If
			Return _CNOTomPrest_ofisc_J
		End Get
	End Property

	''' <summary>
	''' Per-column join caches. They are cleared only by ClearJoinConditions.
	''' </summary>
	Private _Empresa_ofisc_J As JoinCondition = Nothing
	Private _Obra_ofisc_J As JoinCondition = Nothing
	Private _RET_ofisc_J As JoinCondition = Nothing
	Private _CNPJRET_ofisc_J As JoinCondition = Nothing
	Private _NaturezaEmpree_ofisc_J As JoinCondition = Nothing
	Private _IdentificadorSCP_ofisc_J As JoinCondition = Nothing
	Private _DataInicioRET_ofisc_J As JoinCondition = Nothing
	Private _CalculaRETposHabitese_ofisc_J As JoinCondition = Nothing
	Private _CalculaReceitaPorcProprietario_ofisc_J As JoinCondition = Nothing
	Private _MatriculaObraPrefeitura_ofisc_J As JoinCondition = Nothing
	Private _IndicadorObra_ofisc_J As JoinCondition = Nothing
	Private _CodPesTomPrest_ofisc_J As JoinCondition = Nothing
	Private _CNOTomPrest_ofisc_J As JoinCondition = Nothing


	' JoinParameter
	Public Sub AddResultColumn(ByVal ColumnName As String) 
		' Forwards to the JoinParameter, which records a column of the joined table to include in
		' the result. ClearResultColumn undoes all such additions at once.
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	Public Sub ClearResultColumn() 
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
	''' <summary>
	''' Empties the shared JoinConditions dictionary and the local caches together. Clearing only
	''' the dictionary would leave the cached properties returning conditions that are no longer
	''' part of the join. It is Protected, so only a derived class can call it.
	''' </summary>
	Protected Sub ClearJoinConditions() 
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_ofisc_J = Nothing
		Me._Obra_ofisc_J = Nothing
		Me._RET_ofisc_J = Nothing
		Me._CNPJRET_ofisc_J = Nothing
		Me._NaturezaEmpree_ofisc_J = Nothing
		Me._IdentificadorSCP_ofisc_J = Nothing
		Me._DataInicioRET_ofisc_J = Nothing
		Me._CalculaRETposHabitese_ofisc_J = Nothing
		Me._CalculaReceitaPorcProprietario_ofisc_J = Nothing
		Me._MatriculaObraPrefeitura_ofisc_J = Nothing
		Me._IndicadorObra_ofisc_J = Nothing
		Me._CodPesTomPrest_ofisc_J = Nothing
		Me._CNOTomPrest_ofisc_J = Nothing
	End Sub
       

       ''' <summary>
       ''' Este nova funcionalidade permite unir um JoinParameter a outro.<br></br>
       ''' Caso <i>FromJoinClause</i> não tenha sido informado, a relação será feita com a tabela alvo.<br></br>
       ''' </summary>
       ''' <param name="FromJoinClause"></param>
       ''' <param name="ColumnParameter"></param>
       ''' <param name="Operand"></param>
       ''' <returns></returns>
       ''' <remarks>
       ''' </remarks>
       Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           ' Builds the dictionary key from the parameter name. With FromJoinClause set to a
           ' clause whose JoinedAlias is T2 and Parameters.Obra_ofisc, the key is
           ' "[T2].[Obra_ofisc]". With Nothing, the key is "Obra_ofisc", the same key
           ' TearOff.Obra_ofisc uses, so the two share one condition. When the key already exists,
           ' the stored condition is returned unchanged and the Operand argument is not applied.
           Dim WherePar As JoinCondition
           Dim strParam As String
           If (FromJoinClause Is Nothing) Then
               strParam = ColumnParameter.Name.Replace("@", "")
           Else
               strParam = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
           End If
           If _joinparameter.JoinConditions.ContainsKey(strParam) Then
               WherePar = _joinparameter.JoinConditions(strParam)
           Else
               WherePar = New JoinCondition(strParam, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
               _joinparameter.AddJoinCondition(WherePar)
           End If
           Return WherePar
       End Function

       Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
End class

''' <summary>
''' Shadows the base indexer to wrap each stored JoinParameter in a new JoinClause. It returns
''' Nothing for an alias that is not present, so callers must check before reading a column
''' property.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy
	Inherits ListJoinsParameter

	Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class


Public ReadOnly Property Joins() As JoinsProxy
	Get
		' The proxy is created once and passed to Query.SetJoins only at that moment. Every later
		' read returns the same instance.
		If Me._joins Is Nothing Then
			Me._joins = new JoinsProxy()
			Me.Query.SetJoins(Me._joins)
		End If
		return Me._joins 
	End Get
End Property

Private _joins As JoinsProxy = Nothing
#End Region

#Region "Validações na BusinessEntity"

       ''' <summary>
       ''' The single validation entry point used by AddNew, Insert and Alter. The Catch uses a bare
       ''' Throw, which rethrows the original exception with its stack trace intact.
       ''' </summary>
       Private Sub ValidaDados(ByVal objObraFiscalInfo As ObraFiscalInfo)
           Try
               ValidaDadosNotNull(objObraFiscalInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       'Regras para Delete
       Private Sub ValidaDELETE(ByVal Empresa_ofisc As Short, ByVal Obra_ofisc As String)
       End Sub

       'Regras para InsertUpdate
       Private Sub ValidaDadosNotNull(ByVal objObraFiscalInfo As ObraFiscalInfo)
           ' Collects the names of missing required values as a list in which each name ends with
           ' a comma, then throws once. Only Obra_ofisc is checked, so a missing value produces
           ' ExceptionValoresInvalidos with the text "Obra_ofisc,".
           Dim strMesg As String = ""

           Try
               If objObraFiscalInfo.Obra_ofisc Is Nothing Then
                   strMesg += "Obra_ofisc,"
               End If

               If strMesg <> "" Then
                   Throw (New ExceptionValoresInvalidos("", strMesg))
               End If

           Catch ex As Exception
               Throw
           End Try
       End Sub
#End Region

#Region "Métodos _New"
       ''' <summary>
       ''' Adiciona novo registro na instância do DataAccess
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objObraFiscalInfo As ObraFiscalInfo)
           ' Validates first, so an info object without Obra_ofisc throws before any row is
           ' touched. When rows are loaded, FindByPrimaryKey positions the view. EOF is taken to
           ' mean no row has the key, and a row is appended; otherwise the matching row becomes
           ' current and is overwritten with the info values. An empty recordset always gets a new
           ' row.
           Try
               'Validações
               Call ValidaDados(objObraFiscalInfo)

               'Testar se já existe antes de executar o AddNew
               If RowCount Then
                   Me.FindByPrimaryKey(objObraFiscalInfo)
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If

               ' The two key columns and RET_ofisc are copied without a null check. The nullable
               ' columns after them copy a null in the info object as a null in the row, which
               ' clears the value even on an existing row.
               Me.Empresa_ofisc = objObraFiscalInfo.Empresa_ofisc
               Me.Obra_ofisc = objObraFiscalInfo.Obra_ofisc
               Me.RET_ofisc = objObraFiscalInfo.RET_ofisc
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().CNPJRET_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().CNPJRET_ofisc)
               Else
                   Me.CNPJRET_ofisc = objObraFiscalInfo.CNPJRET_ofisc
               End If
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().NaturezaEmpree_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().NaturezaEmpree_ofisc)
               Else
                   Me.NaturezaEmpree_ofisc = objObraFiscalInfo.NaturezaEmpree_ofisc
               End If
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().IdentificadorSCP_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().IdentificadorSCP_ofisc)
               Else
                   Me.IdentificadorSCP_ofisc = objObraFiscalInfo.IdentificadorSCP_ofisc
               End If
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().DataInicioRET_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().DataInicioRET_ofisc)
               Else
                   Me.DataInicioRET_ofisc = objObraFiscalInfo.DataInicioRET_ofisc
               End If
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().CalculaRETposHabitese_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().CalculaRETposHabitese_ofisc)
               Else
                   Me.CalculaRETposHabitese_ofisc = objObraFiscalInfo.CalculaRETposHabitese_ofisc
               End If
               ' Like RET_ofisc, this flag is copied without checking whether the info object
               ' holds null for it.
               Me.CalculaReceitaPorcProprietario_ofisc = objObraFiscalInfo.CalculaReceitaPorcProprietario_ofisc
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().MatriculaObraPrefeitura_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().MatriculaObraPrefeitura_ofisc)
               Else
                   Me.MatriculaObraPrefeitura_ofisc = objObraFiscalInfo.MatriculaObraPrefeitura_ofisc
               End If
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().IndicadorObra_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().IndicadorObra_ofisc)
               Else
                   Me.IndicadorObra_ofisc = objObraFiscalInfo.IndicadorObra_ofisc
               End If
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().CodPesTomPrest_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().CodPesTomPrest_ofisc)
               Else
                   Me.CodPesTomPrest_ofisc = objObraFiscalInfo.CodPesTomPrest_ofisc
               End If
               If objObraFiscalInfo.IsColumnNull(objObraFiscalInfo.ColumnNames().CNOTomPrest_ofisc) Then
                   Me.SetColumnNull(objObraFiscalInfo.ColumnNames().CNOTomPrest_ofisc)
               Else
                   Me.CNOTomPrest_ofisc = objObraFiscalInfo.CNOTomPrest_ofisc
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Insere um novo registro no banco de dados.
       ''' </summary>
       Public Sub Insert(ByVal objObraFiscalInfo As ObraFiscalInfo)
           ' Validation runs before the base Insert, so a missing Obra_ofisc throws
           ' ExceptionValoresInvalidos and nothing reaches the base class.
           Try
               'Validações
               Call ValidaDados(objObraFiscalInfo)
               MyBase.Insert(objObraFiscalInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Altera um registro no banco de dados.
       ''' </summary>
       ''' <remarks>
       ''' </remarks>
       Public Sub Alter(ByVal objObraFiscalInfo As ObraFiscalInfo)
           ' Same order as Insert: validate, then hand the whole info object to the base class's
           ' Alter.
           Try
               'Validações
               Call ValidaDados(objObraFiscalInfo)
               MyBase.Alter(objObraFiscalInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

#End Region

#Region "Métodos _Delete"
       ''' <summary>
       ''' Apaga um registro no banco de dados.
       ''' </summary>
       Public Sub Delete(ByVal Empresa_ofisc As Short, ByVal Obra_ofisc As String)
           ' Builds an info object that carries only the two key values and passes it to the other
           ' overload. That overload reads only those keys.
           Try
               'Validações
               Call ValidaDELETE(Empresa_ofisc, Obra_ofisc)

               Dim objObraFiscalInfo As New ObraFiscalInfo

               objObraFiscalInfo.Empresa_ofisc = Empresa_ofisc
               objObraFiscalInfo.Obra_ofisc = Obra_ofisc

               Delete(objObraFiscalInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Exlui um registro no banco de dados
       ''' </summary>
       Public Sub Delete(ByVal objObraFiscalInfo As ObraFiscalInfo)
           Dim objAuxDataAccess As ObraFiscal

           objAuxDataAccess = New ObraFiscal()
           Try
               'Validações
               Call ValidaDELETE(objObraFiscalInfo.Empresa_ofisc, objObraFiscalInfo.Obra_ofisc)

               ' The base Delete runs first. The loaded recordset is changed only if that call
               ' returns without throwing, so a failed delete leaves the local row in place.
               Call MyBase.Delete(objObraFiscalInfo)
               If RowCount Then
                   ' The position and filter are saved before the search because FindByPrimaryKey
                   ' repositions the view. RestaurarPosicaoFiltro puts them back afterwards, so
                   ' the caller's current row is unchanged apart from the removed one.
                   ArmazenarPosicaoEFiltro()

                   ' A separate info object that carries only the two key columns is used for the
                   ' local search.
                   Dim objHelperInfo As New ObraFiscalInfo

                   objHelperInfo.Empresa_ofisc = objObraFiscalInfo.Empresa_ofisc
                   objHelperInfo.Obra_ofisc = objObraFiscalInfo.Obra_ofisc
                   Call Me.FindByPrimaryKey(objHelperInfo)

                   If Not Me.DefaultView.EOF Then
                       ' adAffectCurrent limits both the delete and AcceptChanges to the single
                       ' row found for the key. If the key is not among the loaded rows, EOF skips
                       ' this and nothing is removed locally.
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       Call Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   End If

                   RestaurarPosicaoFiltro()
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub
#End Region

#Region "Métodos _InfoData"
       ''' <summary>
       ''' Retorna um objeto respectivo com as propriedades populadas com valores atuais do banco de dados.<br></br>
       ''' </summary>
       Function GetInfoData() As ObraFiscalInfo
           ' Copies the current row into a new ObraFiscalInfo. Columns that are null in the row
           ' are skipped, so they keep whatever initial values ObraFiscalInfo gives them.
           Dim ObjResult As New ObraFiscalInfo

           ' The test fails when the view is at BOF or EOF, where there is no current row, as for an
           ' empty recordset. In that case a new ObraFiscalInfo is returned with nothing copied into it.
           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
               ObjResult.Empresa_ofisc = Me.Empresa_ofisc
               ObjResult.Obra_ofisc = Me.Obra_ofisc
               ObjResult.RET_ofisc = Me.RET_ofisc
               ' These string literals must stay equal to the ColumnNames constants, because
               ' IsColumnNull is looked up by name.
               If Not Me.IsColumnNull("CNPJRET_ofisc") Then
                   ObjResult.CNPJRET_ofisc = Me.CNPJRET_ofisc
               End If
               If Not Me.IsColumnNull("NaturezaEmpree_ofisc") Then
                   ObjResult.NaturezaEmpree_ofisc = Me.NaturezaEmpree_ofisc
               End If
               If Not Me.IsColumnNull("IdentificadorSCP_ofisc") Then
                   ObjResult.IdentificadorSCP_ofisc = Me.IdentificadorSCP_ofisc
               End If
               If Not Me.IsColumnNull("DataInicioRET_ofisc") Then
                   ObjResult.DataInicioRET_ofisc = Me.DataInicioRET_ofisc
               End If
               If Not Me.IsColumnNull("CalculaRETposHabitese_ofisc") Then
                   ObjResult.CalculaRETposHabitese_ofisc = Me.CalculaRETposHabitese_ofisc
               End If
               ' Copied without a null check, matching how AddNew writes this column back
               ' unconditionally.
               ObjResult.CalculaReceitaPorcProprietario_ofisc = Me.CalculaReceitaPorcProprietario_ofisc
               If Not Me.IsColumnNull("MatriculaObraPrefeitura_ofisc") Then
                   ObjResult.MatriculaObraPrefeitura_ofisc = Me.MatriculaObraPrefeitura_ofisc
               End If
               If Not Me.IsColumnNull("IndicadorObra_ofisc") Then
                   ObjResult.IndicadorObra_ofisc = Me.IndicadorObra_ofisc
               End If
               If Not Me.IsColumnNull("CodPesTomPrest_ofisc") Then
                   ObjResult.CodPesTomPrest_ofisc = Me.CodPesTomPrest_ofisc
               End If
               If Not Me.IsColumnNull("CNOTomPrest_ofisc") Then
                   ObjResult.CNOTomPrest_ofisc = Me.CNOTomPrest_ofisc
               End If
           End If
           Return ObjResult
       End Function
#End Region

   End Class
