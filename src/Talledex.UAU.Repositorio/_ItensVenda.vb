#Region "Includes"
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Data.SqlDbType
#End Region

''' <summary>
''' MustInherit, so it is only used through a derived class. Besides the base row set, its own state
''' is the lazily built column-name, where, aggregate and join helpers and the MyFields slot holder.
''' </summary>
Public MustInherit Class _ItensVenda
	Inherits SqlClientEntity
		
	''' <summary>
	''' QuerySource must be set before any load or command method runs, because LoadAll,
	''' LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand put it into their SQL as the table
	''' name.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ItensVenda"
	End Sub
		
	
		
	''' <summary>
	''' Adds nothing beyond the base call. The overload that takes an ItensVendaInfo, further down,
	''' is the one that fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
					
	End Sub
	
	''' <summary>
	''' Loads the whole table with no filter, passing Nothing as the parameter list, and returns the
	''' base LoadFromSql result. Unlike the other SQL built here, this one does not wrap the table
	''' name in brackets.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
		    				
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
		
	End Function

	''' <summary>
	''' Loads the rows that match the five-column key. The arguments are used only as parameter
	''' values. The predicate text comes from the base GetWherePrimaryKey, and the values reach it
	''' only through the parameter list built here.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( CodPerson_Itv As Integer , Empresa_itv As Short , NumVend_Itv As Integer , Obra_Itv As String , Produto_Itv As Integer) As Boolean

		
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey As String
		strWherePrimaryKey = ""

		
		' Entries are keyed by the Parameter objects from Parameters, in the order Empresa,
		' NumVend, Obra, Produto, CodPerson, whatever the order of the method's arguments.
		' GetDeleteCommand appends its key parameters in this same order.
		listParameters.Add(Parameters.Empresa_itv, Empresa_itv)					
		listParameters.Add(Parameters.NumVend_Itv, NumVend_Itv)					
		listParameters.Add(Parameters.Obra_Itv, Obra_Itv)					
		listParameters.Add(Parameters.Produto_Itv, Produto_Itv)					
		listParameters.Add(Parameters.CodPerson_Itv, CodPerson_Itv)					
		Dim parameterDeclaration As String
		' The declaration text produced from the parameter list is placed in front of the SELECT,
		' so the query is one batch: the declarations first, then the statement.
		parameterDeclaration = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		
		Dim sqlQuery As String
		' strWherePrimaryKey is still empty at this point, so the text ends with " WHERE ". The
		' predicate is appended two lines later, which gives declarations + "SELECT * FROM
		' [ItensVenda] WHERE " + key predicate.
		sqlQuery = parameterDeclaration + "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " & strWherePrimaryKey
		
		strWherePrimaryKey = Me.GetWherePrimaryKey()
		sqlQuery = sqlQuery + strWherePrimaryKey
		
		' The same ListDictionary that produced the declarations is passed along with the text, so
		' the declared names and the values come from one list.
		Return MyBase.LoadFromSql(sqlQuery, listParameters)

	End Function

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private _columnNamesCOM As ItensVendaColumnNames = Nothing
	''' <summary>
	''' Creates one ItensVendaColumnNames per entity on first call and returns that same instance
	''' afterwards. It offers the column names as instance properties, the form a ComClass can
	''' publish, since ColumnNames is ComVisible(False) and holds only constants.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensVendaColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ItensVendaColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	#Region "ColumnNames"
		
	''' <summary>
	''' Compile-time column names, used by GetPrimaryKeyFields, by GetInfoData's null checks and as
	''' keys in the where, aggregate and join tear-offs. Each value equals its constant's name.
	''' Renaming a column therefore means changing the string here and in ItensVendaColumnNames,
	''' Parameters, MyFields and the literals in the property getters.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		
				
		Public Const Empresa_itv As String = "Empresa_itv"
				
		Public Const NumVend_Itv As String = "NumVend_Itv"
				
		Public Const Obra_Itv As String = "Obra_Itv"
				
		Public Const Produto_Itv As String = "Produto_Itv"
				
		Public Const CodPerson_Itv As String = "CodPerson_Itv"
				
		Public Const PrecoProc_Itv As String = "PrecoProc_Itv"
				
		Public Const Qtde_Itv As String = "Qtde_Itv"
				
		Public Const Contrato_Itv As String = "Contrato_Itv"
				
		Public Const Item_Itv As String = "Item_Itv"
				
		Public Const ValComissaoDir_Itv As String = "ValComissaoDir_Itv"
				
		Public Const PorcentComissao_itv As String = "PorcentComissao_itv"
				
		Public Const PorcentItem_itv As String = "PorcentItem_itv"
				
		Public Const UnicoItemDimob_itv As String = "UnicoItemDimob_itv"
				
	End Class

	''' <summary>
	''' Mirrors ColumnNames one for one for COM callers. Each getter returns a fixed string and
	''' holds no state.
	''' </summary>
	<ComClass()> _
	Public Class ItensVendaColumnNames

		Public ReadOnly Property Empresa_itv As String
			Get
				Return "Empresa_itv"
			End Get
		End Property

		Public ReadOnly Property NumVend_Itv As String
			Get
				Return "NumVend_Itv"
			End Get
		End Property

		Public ReadOnly Property Obra_Itv As String
			Get
				Return "Obra_Itv"
			End Get
		End Property

		Public ReadOnly Property Produto_Itv As String
			Get
				Return "Produto_Itv"
			End Get
		End Property

		Public ReadOnly Property CodPerson_Itv As String
			Get
				Return "CodPerson_Itv"
			End Get
		End Property

		Public ReadOnly Property PrecoProc_Itv As String
			Get
				Return "PrecoProc_Itv"
			End Get
		End Property

		Public ReadOnly Property Qtde_Itv As String
			Get
				Return "Qtde_Itv"
			End Get
		End Property

		Public ReadOnly Property Contrato_Itv As String
			Get
				Return "Contrato_Itv"
			End Get
		End Property

		Public ReadOnly Property Item_Itv As String
			Get
				Return "Item_Itv"
			End Get
		End Property

		Public ReadOnly Property ValComissaoDir_Itv As String
			Get
				Return "ValComissaoDir_Itv"
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_itv As String
			Get
				Return "PorcentComissao_itv"
			End Get
		End Property

		Public ReadOnly Property PorcentItem_itv As String
			Get
				Return "PorcentItem_itv"
			End Get
		End Property

		Public ReadOnly Property UnicoItemDimob_itv As String
			Get
				Return "UnicoItemDimob_itv"
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "Parameters"
	''' <summary>
	''' One Parameter factory per column. Each property calls CriaADODBAParameter on every access
	''' and caches nothing, so CreateParameters and GetDeleteCommand get a fresh factory result each
	''' time. The "@" prefix matters, because GetInsertCommand and AddJoinCondition strip it to
	''' recover the column name.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_itv As Parameter
			Get
				' SmallInt, Int, VarChar and TinyInt resolve to System.Data.SqlDbType through the
				' Imports. The double columns instead pass ADODB's DataTypeEnum.adDouble, so the
				' factory is called with both kinds of enum.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_itv", SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVend_Itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_Itv", Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_Itv As Parameter
			Get
				' The VarChar parameters pass a third argument of 5 here and 50 for Item_Itv,
				' where the integer types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Itv", VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Produto_Itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Produto_Itv", Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPerson_Itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPerson_Itv", Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PrecoProc_Itv As Parameter
			Get
				' The adDouble columns pass two trailing numbers, 18 and 6. PorcentItem_itv is the
				' exception and passes 18 and 15.
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoProc_Itv", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Qtde_Itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_Itv", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Contrato_Itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Itv", Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Item_Itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_Itv", VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValComissaoDir_Itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValComissaoDir_Itv", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcentComissao_itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentComissao_itv", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcentItem_itv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentItem_itv", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property
		
		Public Shared ReadOnly Property UnicoItemDimob_itv As Parameter
			Get
				' Paired with UnicoItemDimob_itv, the only Byte-typed property below.
				Return UAUADODBUtil.CriaADODBAParameter("@UnicoItemDimob_itv", TinyInt, 0)
			End Get
		End Property
		
	End Class
	#End Region	
	
	''' <summary>
	''' Typed column accessors. Each getter and setter passes its MyFields slot and the literal
	''' column name to the base GetField, then reads or writes through the matching typed helper.
	''' AddNew(info) calls the setters right after finding or adding a row, and GetInfoData calls
	''' the getters only when the view is neither EOF nor BOF.
	''' </summary>
	Public Overridable Property Empresa_itv As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_itv, "Empresa_itv"))
		End Get
		Set(ByVal Value As Short)	
			MyBase.SetShort(MyBase.GetField(fields.Empresa_itv, "Empresa_itv"), Value)
		End Set
	End Property
		
	Public Overridable Property NumVend_Itv As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_Itv, "NumVend_Itv"))
		End Get
		Set(ByVal Value As Integer)	
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_Itv, "NumVend_Itv"), Value)
		End Set
	End Property
		
	Public Overridable Property Obra_Itv As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Itv, "Obra_Itv"))
		End Get
		Set(ByVal Value As String)	
			MyBase.SetString(MyBase.GetField(fields.Obra_Itv, "Obra_Itv"), Value)
		End Set
	End Property
		
	Public Overridable Property Produto_Itv As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Produto_Itv, "Produto_Itv"))
		End Get
		Set(ByVal Value As Integer)	
			MyBase.SetInteger(MyBase.GetField(fields.Produto_Itv, "Produto_Itv"), Value)
		End Set
	End Property
		
	Public Overridable Property CodPerson_Itv As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPerson_Itv, "CodPerson_Itv"))
		End Get
		Set(ByVal Value As Integer)	
			MyBase.SetInteger(MyBase.GetField(fields.CodPerson_Itv, "CodPerson_Itv"), Value)
		End Set
	End Property
		
	''' <summary>
	''' Five columns go through GetDouble/SetDouble: PrecoProc_Itv, Qtde_Itv, ValComissaoDir_Itv,
	''' PorcentComissao_itv and PorcentItem_itv.
	''' </summary>
	Public Overridable Property PrecoProc_Itv As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PrecoProc_Itv, "PrecoProc_Itv"))
		End Get
		Set(ByVal Value As Double)	
			MyBase.SetDouble(MyBase.GetField(fields.PrecoProc_Itv, "PrecoProc_Itv"), Value)
		End Set
	End Property
		
	Public Overridable Property Qtde_Itv As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_Itv, "Qtde_Itv"))
		End Get
		Set(ByVal Value As Double)	
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_Itv, "Qtde_Itv"), Value)
		End Set
	End Property
		
	Public Overridable Property Contrato_Itv As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_Itv, "Contrato_Itv"))
		End Get
		Set(ByVal Value As Integer)	
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_Itv, "Contrato_Itv"), Value)
		End Set
	End Property
		
	Public Overridable Property Item_Itv As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_Itv, "Item_Itv"))
		End Get
		Set(ByVal Value As String)	
			MyBase.SetString(MyBase.GetField(fields.Item_Itv, "Item_Itv"), Value)
		End Set
	End Property
		
	Public Overridable Property ValComissaoDir_Itv As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValComissaoDir_Itv, "ValComissaoDir_Itv"))
		End Get
		Set(ByVal Value As Double)	
			MyBase.SetDouble(MyBase.GetField(fields.ValComissaoDir_Itv, "ValComissaoDir_Itv"), Value)
		End Set
	End Property
		
	Public Overridable Property PorcentComissao_itv As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcentComissao_itv, "PorcentComissao_itv"))
		End Get
		Set(ByVal Value As Double)	
			MyBase.SetDouble(MyBase.GetField(fields.PorcentComissao_itv, "PorcentComissao_itv"), Value)
		End Set
	End Property
		
	Public Overridable Property PorcentItem_itv As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcentItem_itv, "PorcentItem_itv"))
		End Get
		Set(ByVal Value As Double)	
			MyBase.SetDouble(MyBase.GetField(fields.PorcentItem_itv, "PorcentItem_itv"), Value)
		End Set
	End Property
		
	''' <summary>
	''' The only Byte column, matching its TinyInt parameter.
	''' </summary>
	Public Overridable Property UnicoItemDimob_itv As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.UnicoItemDimob_itv, "UnicoItemDimob_itv"))
		End Get
		Set(ByVal Value As Byte)	
			MyBase.SetByte(MyBase.GetField(fields.UnicoItemDimob_itv, "UnicoItemDimob_itv"), Value)
		End Set
	End Property
		
	
	''' <summary>
	''' String-valued twins of the typed properties, in which the empty string stands for NULL in
	''' both directions. Reading a NULL column returns String.Empty; otherwise the base ...AsString
	''' helper formats the value. Writing String.Empty calls SetColumnNull, and any other text goes
	''' through the base Set...AsString converter and then the typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_itv As String
		Get						
			If Me.IsColumnNull("Empresa_itv") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_itv, "Empresa_itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			' In Visual Basic, = between strings treats Nothing as equal to String.Empty, so
			' assigning Nothing also marks the column NULL and never reaches the converter.
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_itv")
			Else
 				' Non-empty text goes through SetShortAsString and then the typed Empresa_itv
 				' setter. What happens with text that is not a number depends on that base
 				' converter.
 				Me.Empresa_itv = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumVend_Itv As String
		Get						
			If Me.IsColumnNull("NumVend_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_Itv, "NumVend_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("NumVend_Itv")
			Else
 				Me.NumVend_Itv = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' For string columns, "" can never be written through this property, because it always becomes
	''' NULL. Only the typed Obra_Itv property passes an empty string on to SetString.
	''' </summary>
	Public Overridable Property s_Obra_Itv As String
		Get						
			If Me.IsColumnNull("Obra_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Itv, "Obra_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("Obra_Itv")
			Else
 				Me.Obra_Itv = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Produto_Itv As String
		Get						
			If Me.IsColumnNull("Produto_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Produto_Itv, "Produto_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("Produto_Itv")
			Else
 				Me.Produto_Itv = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodPerson_Itv As String
		Get						
			If Me.IsColumnNull("CodPerson_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPerson_Itv, "CodPerson_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("CodPerson_Itv")
			Else
 				Me.CodPerson_Itv = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Example: s_PrecoProc_Itv = "" marks the column NULL, and reading s_PrecoProc_Itv afterwards
	''' returns "". Any other text is converted by SetDoubleAsString and stored through
	''' PrecoProc_Itv.
	''' </summary>
	Public Overridable Property s_PrecoProc_Itv As String
		Get						
			If Me.IsColumnNull("PrecoProc_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoProc_Itv, "PrecoProc_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("PrecoProc_Itv")
			Else
 				Me.PrecoProc_Itv = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Qtde_Itv As String
		Get						
			If Me.IsColumnNull("Qtde_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_Itv, "Qtde_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("Qtde_Itv")
			Else
 				Me.Qtde_Itv = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Contrato_Itv As String
		Get						
			If Me.IsColumnNull("Contrato_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_Itv, "Contrato_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("Contrato_Itv")
			Else
 				Me.Contrato_Itv = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Item_Itv As String
		Get						
			If Me.IsColumnNull("Item_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_Itv, "Item_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("Item_Itv")
			Else
 				Me.Item_Itv = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValComissaoDir_Itv As String
		Get						
			If Me.IsColumnNull("ValComissaoDir_Itv") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValComissaoDir_Itv, "ValComissaoDir_Itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("ValComissaoDir_Itv")
			Else
 				Me.ValComissaoDir_Itv = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_PorcentComissao_itv As String
		Get						
			If Me.IsColumnNull("PorcentComissao_itv") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcentComissao_itv, "PorcentComissao_itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("PorcentComissao_itv")
			Else
 				Me.PorcentComissao_itv = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_PorcentItem_itv As String
		Get						
			If Me.IsColumnNull("PorcentItem_itv") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcentItem_itv, "PorcentItem_itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("PorcentItem_itv")
			Else
 				Me.PorcentItem_itv = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' The Byte variant of the same pattern, using GetByteAsString and SetByteAsString.
	''' </summary>
	Public Overridable Property s_UnicoItemDimob_itv As String
		Get						
			If Me.IsColumnNull("UnicoItemDimob_itv") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.UnicoItemDimob_itv, "UnicoItemDimob_itv"))
			End If
		End Get
		Set(ByVal Value As String)	
			If String.Empty = value Then
				Me.SetColumnNull("UnicoItemDimob_itv")
			Else
 				Me.UnicoItemDimob_itv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
  
	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime. Its per-column caches
	''' persist until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Binds the clause to this entity, so its tear-offs register conditions with this entity's
	''' Query under this QuerySource.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause =  New WhereClause(Me)
			End If
		
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Created on the first read of Aggregate and kept, with its per-column caches, until
	''' AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Binds the clause to this entity, so aggregates are added to this entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
		
			Return _aggregateClause
		End Get
	End Property
		
	''' <summary>
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Column names
	''' come from stripping "@" off each parameter name, and one "?" is emitted per parameter. As a
	''' result the column list and the placeholders always have the same count and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() as Command
		Dim cmd As Command = New Command()
		Dim strColumns As New StringBuilder
		Dim strParameters As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		' The order set by CreateParameters is the order in which values bind to the "?"
		' placeholders. A column added there therefore joins the INSERT with no change here.
		CreateParameters(cmd)

		
		' Example with two parameters, @Empresa_itv and @NumVend_Itv: strColumns becomes
		' "[Empresa_itv],[NumVend_Itv]," and strParameters becomes "?,?,".
		For Each p As Parameter In cmd.Parameters
			strColumns.Append("[")
			strColumns.Append(p.Name.Replace("@", ""))
			strColumns.Append("],")
			
			strParameters.Append("?,")
							
		Next
		 

		
		' ToString(0, Length - 1) drops the trailing comma, which gives "INSERT INTO [ItensVenda]
		' ([Empresa_itv],[NumVend_Itv]) VALUES (?,?)" in the two-parameter example. With no
		' parameters, Length - 1 would be -1 and ToString would throw. That cannot happen here,
		' because CreateParameters appends 13 unconditionally.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strParameters.ToString(0, strParameters.Length - 1))		 
	
		return cmd
	End Function

	''' <summary>
	''' Unlike insert and delete, the text comes from the base GetSQLUpdate, which receives the
	''' whole collection of 13 parameters, key and non-key columns alike.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as Command
		
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText		 
		
		
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		 
	End Function

	''' <summary>
	''' Deletes by the five key columns only. Only those parameters are appended, in the same order
	''' as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as Command
		Dim stringPrimaryKey As New StringBuilder
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		 
		cmd.Parameters.Append(Parameters.Empresa_itv)				
		cmd.Parameters.Append(Parameters.NumVend_Itv)				
		cmd.Parameters.Append(Parameters.Obra_Itv)				
		cmd.Parameters.Append(Parameters.Produto_Itv)				
		cmd.Parameters.Append(Parameters.CodPerson_Itv)				
		
		' The declaration text produced from the command's parameters is assigned first. The
		' DELETE is then added with +=, so the statement follows the declarations in one batch.
		cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The predicate is whatever the base GetWherePrimaryKey returns, the same source
		' LoadByPrimaryKey uses.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd
	End Function	
		
	''' <summary>
	''' The single source of column order for insert and update: 13 parameters, with the five key
	''' columns first and UnicoItemDimob_itv last. In this class it is only called on a freshly
	''' created Command.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_itv)				
		cmd.Parameters.Append(Parameters.NumVend_Itv)				
		cmd.Parameters.Append(Parameters.Obra_Itv)				
		cmd.Parameters.Append(Parameters.Produto_Itv)				
		cmd.Parameters.Append(Parameters.CodPerson_Itv)				
		cmd.Parameters.Append(Parameters.PrecoProc_Itv)				
		cmd.Parameters.Append(Parameters.Qtde_Itv)				
		cmd.Parameters.Append(Parameters.Contrato_Itv)				
		cmd.Parameters.Append(Parameters.Item_Itv)				
		cmd.Parameters.Append(Parameters.ValComissaoDir_Itv)				
		cmd.Parameters.Append(Parameters.PorcentComissao_itv)				
		cmd.Parameters.Append(Parameters.PorcentItem_itv)				
		cmd.Parameters.Append(Parameters.UnicoItemDimob_itv)				
		
	End Sub	
	
	
	''' <summary>
	''' Lists the five key columns, starting with CodPerson_Itv. The key parameters elsewhere start
	''' with Empresa_itv, so the two lists correspond by name, not by position.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {
			ColumnNames.CodPerson_Itv ,			ColumnNames.Empresa_itv ,			ColumnNames.NumVend_Itv ,			ColumnNames.Obra_Itv ,			ColumnNames.Produto_Itv
		}
	End Function	
	
	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. Index
	''' 0 or a negative index leaves the cursor on the first row. Index &gt;= RowCount steps
	''' RowCount - 1 times and ends on the last row. For example, with RowCount 3, Index 2 rewinds
	''' and moves twice to the third row, while Index 7 moves twice, also to the third row.
	''' </summary>
	Public Sub Item( ByVal Index As Integer) 
		If Index >= Me.RowCount Then
			Me.Rewind() 		
			' With RowCount 0 the range 0 To -2 is empty, so an empty set is only rewound. With
			' RowCount 1 the range is also empty and the cursor stays on the only row.
			For tempIndex As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else If Index > 0 Then
			Me.Rewind()
			For tempIndex As Integer = 0 To Index - 1
				Me.MoveNext()			
			Next
		Else
			Me.Rewind()			
		End If
	End Sub
	
	''' <summary>
	''' Stays Nothing until Joins is first read. After that the same proxy is returned, already
	''' handed to the query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				' SetJoins runs only when the proxy is created, so the query is given this
				' instance once and later reads do not re-register it.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


		
		
		
	#Region "Métodos Manualmente Alterados."
	'NAO MODFICAR ESTA CLASSE. CASO NECESSITE ALTERAR ALGUMA FUNCIONALIDADE, CRIE UM NOVO METODO COM O MESMO FIM NESTA MESMA CLASSE PARCIAL.
	Private  Sub ValidaDados (objItensVendaInfo As ItensVendaInfo)
		' Runs the null checks. The Catch only rethrows, so the caller sees ValidaDadosNotNull's
		' exception with its original stack.
		Try
			Me.ValidaDadosNotNull(objItensVendaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE( CodPerson_Itv As Integer , Empresa_itv As Short , NumVend_Itv As Integer , Obra_Itv As String , Produto_Itv As Integer)
	
	End Sub
	
	''' <summary>
	''' Collects the names of required members that are Nothing into a comma-terminated list, then
	''' throws one ExceptionValoresInvalidos that carries it. Obra_Itv is the only member checked.
	''' Example: Obra_Itv = Nothing gives strErro "Obra_Itv,", and the exception receives "" and
	''' "Obra_Itv,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensVendaInfo As ItensVendaInfo)
		Dim strErro As String = ""
		Try
			If objItensVendaInfo.Obra_Itv is nothing then 
				strErro += "Obra_Itv,"
			End If
			If strErro <> "" Then
				Throw New ExceptionValoresInvalidos("", strErro)
			End If					
								
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Writes an ItensVendaInfo into the loaded set. Validation runs first, so a Nothing Obra_Itv
	''' throws before any row is found or added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensVendaInfo As ItensVendaInfo)
		Try
			Me.ValidaDados(objItensVendaInfo)
			
			' When rows are loaded, the base FindByPrimaryKey is tried first. If the view then
			' sits at EOF a new row is added; otherwise the assignments below overwrite the row
			' the lookup left the cursor on, instead of adding a duplicate.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensVendaInfo)
		
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else 
				' With an empty set no lookup is made, and a row is always added.
				MyBase.AddNew()
			End If
			
			' The key columns are copied unconditionally from the info object.
			Me.Empresa_itv = objItensVendaInfo.Empresa_itv
			Me.NumVend_Itv = objItensVendaInfo.NumVend_Itv
			Me.Obra_Itv = objItensVendaInfo.Obra_Itv
			Me.Produto_Itv = objItensVendaInfo.Produto_Itv
			Me.CodPerson_Itv = objItensVendaInfo.CodPerson_Itv
			
			' PrecoProc_Itv, Qtde_Itv, Contrato_Itv and Item_Itv carry their NULL state across. A
			' null column on the info object becomes SetColumnNull here, instead of writing the
			' info's typed default.
			If objItensVendaInfo.IsColumnNull(objItensVendaInfo.ColumnNames().PrecoProc_Itv) Then
				MyBase.SetColumnNull(objItensVendaInfo.ColumnNames().PrecoProc_Itv)
			else
				Me.PrecoProc_Itv = objItensVendaInfo.PrecoProc_Itv
			end if
			If objItensVendaInfo.IsColumnNull(objItensVendaInfo.ColumnNames().Qtde_Itv) Then
				MyBase.SetColumnNull(objItensVendaInfo.ColumnNames().Qtde_Itv)
			else
				Me.Qtde_Itv = objItensVendaInfo.Qtde_Itv
			end if
			If objItensVendaInfo.IsColumnNull(objItensVendaInfo.ColumnNames().Contrato_Itv) Then
				MyBase.SetColumnNull(objItensVendaInfo.ColumnNames().Contrato_Itv)
			else
				Me.Contrato_Itv = objItensVendaInfo.Contrato_Itv
			end if
			If objItensVendaInfo.IsColumnNull(objItensVendaInfo.ColumnNames().Item_Itv) Then
				MyBase.SetColumnNull(objItensVendaInfo.ColumnNames().Item_Itv)
			else
				Me.Item_Itv = objItensVendaInfo.Item_Itv
			end if
			' These four are copied with no null check. A null on the info object therefore
			' arrives as whatever its typed getter returns.
			Me.ValComissaoDir_Itv = objItensVendaInfo.ValComissaoDir_Itv
			Me.PorcentComissao_itv = objItensVendaInfo.PorcentComissao_itv
			Me.PorcentItem_itv = objItensVendaInfo.PorcentItem_itv
			Me.UnicoItemDimob_itv = objItensVendaInfo.UnicoItemDimob_itv
		Catch ex As Exception
			Throw
		End Try	
	End Sub
		
	''' <summary>
	''' Validates before the base Insert, so an info object that fails the check never reaches it.
	''' </summary>
	Public Sub Insert ( ByVal objItensVendaInfo As ItensVendaInfo)
		Try
			Me.ValidaDados(objItensVendaInfo)	
			MyBase.Insert(objItensVendaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates before the base Alter, with the same rethrow-only handling as Insert.
	''' </summary>
	Public Sub Alter ( ByVal objItensVendaInfo As ItensVendaInfo)
		Try
			Me.ValidaDados(objItensVendaInfo)
			MyBase.Alter(objItensVendaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Convenience overload that wraps the five key values in a new ItensVendaInfo and delegates to
	''' the other Delete. ValidaDELETE runs once here and again inside that overload.
	''' </summary>
	Public Sub Delete(ByVal CodPerson_Itv As Integer ,ByVal Empresa_itv As Short ,ByVal NumVend_Itv As Integer ,ByVal Obra_Itv As String ,ByVal Produto_Itv As Integer)
		Try
			Me.ValidaDELETE(CodPerson_Itv,Empresa_itv,NumVend_Itv,Obra_Itv,Produto_Itv)		
			Dim objItensVendaInfo As New ItensVendaInfo
			
			objItensVendaInfo.Empresa_itv = Empresa_itv 
			objItensVendaInfo.NumVend_Itv = NumVend_Itv 
			objItensVendaInfo.Obra_Itv = Obra_Itv 
			objItensVendaInfo.Produto_Itv = Produto_Itv 
			objItensVendaInfo.CodPerson_Itv = CodPerson_Itv 
			 
			Delete(objItensVendaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
		
	''' <summary>
	''' Deletes through the base Delete, then drops the same row from the loaded set so the view
	''' keeps step. The view's position and filter are stored before the lookup and restored after
	''' it, so the caller's cursor and filter survive.
	''' </summary>
	Public Sub Delete(ByVal objItensVendaInfo As ItensVendaInfo)
		Dim tempo As New ItensVenda
		Try
			Me.ValidaDELETE(objItensVendaInfo.CodPerson_Itv, objItensVendaInfo.Empresa_itv, objItensVendaInfo.NumVend_Itv, objItensVendaInfo.Obra_Itv, objItensVendaInfo.Produto_Itv)			
			' The base delete runs first. If it throws, the loaded set is left as it was, because
			' the Catch only rethrows.
			MyBase.Delete(objItensVendaInfo)
			
			' With nothing loaded there is no row to remove here, and the position is neither
			' stored nor restored.
			If MyBase.RowCount <> 0 Then
			
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh info object that carries only the five key values is used for the
				' lookup.
				Dim objItensVendaInfoTemp As New ItensVendaInfo
				objItensVendaInfoTemp.Empresa_itv = objItensVendaInfo.Empresa_itv 
				objItensVendaInfoTemp.NumVend_Itv = objItensVendaInfo.NumVend_Itv 
				objItensVendaInfoTemp.Obra_Itv = objItensVendaInfo.Obra_Itv 
				objItensVendaInfoTemp.Produto_Itv = objItensVendaInfo.Produto_Itv 
				objItensVendaInfoTemp.CodPerson_Itv = objItensVendaInfo.CodPerson_Itv 				
				MyBase.FindByPrimaryKey(objItensVendaInfoTemp)
						
				
				' If the lookup ends at EOF, nothing matched in the loaded set and nothing is
				' removed. Otherwise the Delete and the AcceptChanges both use adAffectCurrent,
				' which limits them to the row the lookup found.
				If (Not Me.DefaultView.EOF) Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				' Runs whether or not a row was removed, and restores what ArmazenarPosicaoEFiltro
				' stored.
				MyBase.RestaurarPosicaoFiltro()
				
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub	
	   
	
   ''' <summary>
   ''' Copies the current row into a new ItensVendaInfo, the reverse direction of AddNew(info).
   ''' </summary>
   public function GetInfoData () as ItensVendaInfo
   
      dim result as new ItensVendaInfo
		
      ' This is true only on a current row, neither EOF nor BOF. An empty set or a cursor past
      ' the last row returns an info object with default values.
      if not Me.DefaultView.EOF  AndAlso not Me.DefaultView.BOF then
			
			' The key columns are read with no null check.
			result.Empresa_itv = Me.Empresa_itv
			result.NumVend_Itv = Me.NumVend_Itv
			result.Obra_Itv = Me.Obra_Itv
			result.Produto_Itv = Me.Produto_Itv
			result.CodPerson_Itv = Me.CodPerson_Itv
			' The same four nullable columns as in AddNew(info) are skipped when NULL, which
			' leaves the info object's default in place.
			If Not Me.IsColumnNull(ColumnNames.PrecoProc_Itv) Then
				result.PrecoProc_Itv = Me.PrecoProc_Itv
			End If
			If Not Me.IsColumnNull(ColumnNames.Qtde_Itv) Then
				result.Qtde_Itv = Me.Qtde_Itv
			End If
			If Not Me.IsColumnNull(ColumnNames.Contrato_Itv) Then
				result.Contrato_Itv = Me.Contrato_Itv
			End If
			If Not Me.IsColumnNull(ColumnNames.Item_Itv) Then
				result.Item_Itv = Me.Item_Itv
			End If
			' The last four columns are read with no null check, in the same way AddNew(info)
			' writes them.
			result.ValComissaoDir_Itv = Me.ValComissaoDir_Itv
			result.PorcentComissao_itv = Me.PorcentComissao_itv
			result.PorcentItem_itv = Me.PorcentItem_itv
			result.UnicoItemDimob_itv = Me.UnicoItemDimob_itv
      end if

      return result
   End function  	 
   
	#End Region
	
	
	''' <summary>
	''' One MyFields per entity. Every typed accessor passes its slot here to the base GetField
	''' together with the column name.
	''' </summary>
	Private fields As New MyFields()
	
	''' <summary>
	''' A plain holder of one Field reference per column, 13 slots matching the column list, with no
	''' logic of its own.
	''' </summary>
	Private class MyFields
		
		
		Private _Empresa_itv As Field	   
		Public Property Empresa_itv() As Field
			Get
				Return _Empresa_itv
			End Get
			Set(Byval Value As Field)
				_Empresa_itv = Value
			End Set
		End Property
			
		Private _NumVend_Itv As Field	   
		Public Property NumVend_Itv() As Field
			Get
				Return _NumVend_Itv
			End Get
			Set(Byval Value As Field)
				_NumVend_Itv = Value
			End Set
		End Property
			
		Private _Obra_Itv As Field	   
		Public Property Obra_Itv() As Field
			Get
				Return _Obra_Itv
			End Get
			Set(Byval Value As Field)
				_Obra_Itv = Value
			End Set
		End Property
			
		Private _Produto_Itv As Field	   
		Public Property Produto_Itv() As Field
			Get
				Return _Produto_Itv
			End Get
			Set(Byval Value As Field)
				_Produto_Itv = Value
			End Set
		End Property
			
		Private _CodPerson_Itv As Field	   
		Public Property CodPerson_Itv() As Field
			Get
				Return _CodPerson_Itv
			End Get
			Set(Byval Value As Field)
				_CodPerson_Itv = Value
			End Set
		End Property
			
		Private _PrecoProc_Itv As Field	   
		Public Property PrecoProc_Itv() As Field
			Get
				Return _PrecoProc_Itv
			End Get
			Set(Byval Value As Field)
				_PrecoProc_Itv = Value
			End Set
		End Property
			
		Private _Qtde_Itv As Field	   
		Public Property Qtde_Itv() As Field
			Get
				Return _Qtde_Itv
			End Get
			Set(Byval Value As Field)
				_Qtde_Itv = Value
			End Set
		End Property
			
		Private _Contrato_Itv As Field	   
		Public Property Contrato_Itv() As Field
			Get
				Return _Contrato_Itv
			End Get
			Set(Byval Value As Field)
				_Contrato_Itv = Value
			End Set
		End Property
			
		Private _Item_Itv As Field	   
		Public Property Item_Itv() As Field
			Get
				Return _Item_Itv
			End Get
			Set(Byval Value As Field)
				_Item_Itv = Value
			End Set
		End Property
			
		Private _ValComissaoDir_Itv As Field	   
		Public Property ValComissaoDir_Itv() As Field
			Get
				Return _ValComissaoDir_Itv
			End Get
			Set(Byval Value As Field)
				_ValComissaoDir_Itv = Value
			End Set
		End Property
			
		Private _PorcentComissao_itv As Field	   
		Public Property PorcentComissao_itv() As Field
			Get
				Return _PorcentComissao_itv
			End Get
			Set(Byval Value As Field)
				_PorcentComissao_itv = Value
			End Set
		End Property
			
		Private _PorcentItem_itv As Field	   
		Public Property PorcentItem_itv() As Field
			Get
				Return _PorcentItem_itv
			End Get
			Set(Byval Value As Field)
				_PorcentItem_itv = Value
			End Set
		End Property
			
		Private _UnicoItemDimob_itv As Field	   
		Public Property UnicoItemDimob_itv() As Field
			Get
				Return _UnicoItemDimob_itv
			End Get
			Set(Byval Value As Field)
				_UnicoItemDimob_itv = Value
			End Set
		End Property
			
		
	End Class		
	
	''' <summary>
	''' Builds equality WHERE conditions per column. The TearOff creates and registers a new
	''' condition on every access. The properties on WhereClause itself keep the first one: reading
	''' Where.Obra_Itv twice adds one condition, while reading Where.TearOff.Obra_Itv twice adds
	''' two.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
	
	    Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
                
        Private _entity As BusinessEntity
                
        ''' <summary>
        ''' Created on first access and reused for the life of the clause.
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
		
	
			Public ReadOnly Property Empresa_itv() As WhereParameter
				Get
					' Each access builds a WhereParameter with Operand.Equal over the column's
					' Parameter. It registers that parameter with the entity's Query under
					' QuerySource before returning it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_itv, Parameters.Empresa_itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property NumVend_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_Itv, Parameters.NumVend_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Obra_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Itv, Parameters.Obra_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Produto_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_Itv, Parameters.Produto_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property CodPerson_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPerson_Itv, Parameters.CodPerson_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property PrecoProc_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoProc_Itv, Parameters.PrecoProc_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Qtde_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_Itv, Parameters.Qtde_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Contrato_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_Itv, Parameters.Contrato_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Item_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_Itv, Parameters.Item_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property ValComissaoDir_Itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValComissaoDir_Itv, Parameters.ValComissaoDir_Itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property PorcentComissao_itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentComissao_itv, Parameters.PorcentComissao_itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property PorcentItem_itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentItem_itv, Parameters.PorcentItem_itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property UnicoItemDimob_itv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UnicoItemDimob_itv, Parameters.UnicoItemDimob_itv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
					  
	
			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' Per-column cache over TearOff. The first read registers the condition; later reads
		''' return the same WhereParameter until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_itv() As WhereParameter 
			Get
				If _Empresa_itv_W Is Nothing Then
					_Empresa_itv_W = TearOff.Empresa_itv			
				End If
				Return _Empresa_itv_W
			End Get
		End Property
				
		Public ReadOnly Property NumVend_Itv() As WhereParameter 
			Get
				If _NumVend_Itv_W Is Nothing Then
					_NumVend_Itv_W = TearOff.NumVend_Itv			
				End If
				Return _NumVend_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property Obra_Itv() As WhereParameter 
			Get
				If _Obra_Itv_W Is Nothing Then
					_Obra_Itv_W = TearOff.Obra_Itv			
				End If
				Return _Obra_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property Produto_Itv() As WhereParameter 
			Get
				If _Produto_Itv_W Is Nothing Then
					_Produto_Itv_W = TearOff.Produto_Itv			
				End If
				Return _Produto_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property CodPerson_Itv() As WhereParameter 
			Get
				If _CodPerson_Itv_W Is Nothing Then
					_CodPerson_Itv_W = TearOff.CodPerson_Itv			
				End If
				Return _CodPerson_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property PrecoProc_Itv() As WhereParameter 
			Get
				If _PrecoProc_Itv_W Is Nothing Then
					_PrecoProc_Itv_W = TearOff.PrecoProc_Itv			
				End If
				Return _PrecoProc_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property Qtde_Itv() As WhereParameter 
			Get
				If _Qtde_Itv_W Is Nothing Then
					_Qtde_Itv_W = TearOff.Qtde_Itv			
				End If
				Return _Qtde_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property Contrato_Itv() As WhereParameter 
			Get
				If _Contrato_Itv_W Is Nothing Then
					_Contrato_Itv_W = TearOff.Contrato_Itv			
				End If
				Return _Contrato_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property Item_Itv() As WhereParameter 
			Get
				If _Item_Itv_W Is Nothing Then
					_Item_Itv_W = TearOff.Item_Itv			
				End If
				Return _Item_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property ValComissaoDir_Itv() As WhereParameter 
			Get
				If _ValComissaoDir_Itv_W Is Nothing Then
					_ValComissaoDir_Itv_W = TearOff.ValComissaoDir_Itv			
				End If
				Return _ValComissaoDir_Itv_W
			End Get
		End Property
				
		Public ReadOnly Property PorcentComissao_itv() As WhereParameter 
			Get
				If _PorcentComissao_itv_W Is Nothing Then
					_PorcentComissao_itv_W = TearOff.PorcentComissao_itv			
				End If
				Return _PorcentComissao_itv_W
			End Get
		End Property
				
		Public ReadOnly Property PorcentItem_itv() As WhereParameter 
			Get
				If _PorcentItem_itv_W Is Nothing Then
					_PorcentItem_itv_W = TearOff.PorcentItem_itv			
				End If
				Return _PorcentItem_itv_W
			End Get
		End Property
				
		Public ReadOnly Property UnicoItemDimob_itv() As WhereParameter 
			Get
				If _UnicoItemDimob_itv_W Is Nothing Then
					_UnicoItemDimob_itv_W = TearOff.UnicoItemDimob_itv			
				End If
				Return _UnicoItemDimob_itv_W
			End Get
		End Property
				
		''' <summary>
		''' Cache slots for the WhereClause properties. Each is Nothing until its property is first
		''' read.
		''' </summary>
		Private _Empresa_itv_W As WhereParameter = Nothing
		Private _NumVend_Itv_W As WhereParameter = Nothing
		Private _Obra_Itv_W As WhereParameter = Nothing
		Private _Produto_Itv_W As WhereParameter = Nothing
		Private _CodPerson_Itv_W As WhereParameter = Nothing
		Private _PrecoProc_Itv_W As WhereParameter = Nothing
		Private _Qtde_Itv_W As WhereParameter = Nothing
		Private _Contrato_Itv_W As WhereParameter = Nothing
		Private _Item_Itv_W As WhereParameter = Nothing
		Private _ValComissaoDir_Itv_W As WhereParameter = Nothing
		Private _PorcentComissao_itv_W As WhereParameter = Nothing
		Private _PorcentItem_itv_W As WhereParameter = Nothing
		Private _UnicoItemDimob_itv_W As WhereParameter = Nothing
		
		''' <summary>
		''' Clears every cache slot, then flushes the query's where parameters, so the next property
		''' read registers a fresh condition. Both steps are needed. Otherwise the cached properties
		''' and the query's list of conditions would disagree.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_Empresa_itv_W = Nothing	
			_NumVend_Itv_W = Nothing	
			_Obra_Itv_W = Nothing	
			_Produto_Itv_W = Nothing	
			_CodPerson_Itv_W = Nothing	
			_PrecoProc_Itv_W = Nothing	
			_Qtde_Itv_W = Nothing	
			_Contrato_Itv_W = Nothing	
			_Item_Itv_W = Nothing	
			_ValComissaoDir_Itv_W = Nothing	
			_PorcentComissao_itv_W = Nothing	
			_PorcentItem_itv_W = Nothing	
			_UnicoItemDimob_itv_W = Nothing	
			Me._entity.Query.FlushWhereParameters()

					
		End Sub
	End Class	
	
	''' <summary>
	''' Follows the WhereClause pattern but registers AggregateParameter objects through
	''' AddAggregateParameter, with no operand and no QuerySource argument.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
	
	    Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
                
        Private _entity As BusinessEntity
                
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
		
	
			Public ReadOnly Property Empresa_itv() As AggregateParameter
				Get
					' A new AggregateParameter is built and registered on every TearOff access.
					' Only the cached properties below avoid adding the same column twice.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_itv, Parameters.Empresa_itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property NumVend_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_Itv, Parameters.NumVend_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Obra_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Itv, Parameters.Obra_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Produto_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_Itv, Parameters.Produto_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property CodPerson_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPerson_Itv, Parameters.CodPerson_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property PrecoProc_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoProc_Itv, Parameters.PrecoProc_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Qtde_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Itv, Parameters.Qtde_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Contrato_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Itv, Parameters.Contrato_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property Item_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_Itv, Parameters.Item_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property ValComissaoDir_Itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValComissaoDir_Itv, Parameters.ValComissaoDir_Itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property PorcentComissao_itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentComissao_itv, Parameters.PorcentComissao_itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property PorcentItem_itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentItem_itv, Parameters.PorcentItem_itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
			Public ReadOnly Property UnicoItemDimob_itv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnicoItemDimob_itv, Parameters.UnicoItemDimob_itv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
					  
	
			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' The first read registers the aggregate; later reads return the cached one until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_itv() As AggregateParameter 
			Get
				If _Empresa_itv_W Is Nothing Then
					_Empresa_itv_W = TearOff.Empresa_itv
				End If
				Return _Empresa_itv_W
			End Get
		End Property

		Public ReadOnly Property NumVend_Itv() As AggregateParameter 
			Get
				If _NumVend_Itv_W Is Nothing Then
					_NumVend_Itv_W = TearOff.NumVend_Itv
				End If
				Return _NumVend_Itv_W
			End Get
		End Property

		Public ReadOnly Property Obra_Itv() As AggregateParameter 
			Get
				If _Obra_Itv_W Is Nothing Then
					_Obra_Itv_W = TearOff.Obra_Itv
				End If
				Return _Obra_Itv_W
			End Get
		End Property

		Public ReadOnly Property Produto_Itv() As AggregateParameter 
			Get
				If _Produto_Itv_W Is Nothing Then
					_Produto_Itv_W = TearOff.Produto_Itv
				End If
				Return _Produto_Itv_W
			End Get
		End Property

		Public ReadOnly Property CodPerson_Itv() As AggregateParameter 
			Get
				If _CodPerson_Itv_W Is Nothing Then
					_CodPerson_Itv_W = TearOff.CodPerson_Itv
				End If
				Return _CodPerson_Itv_W
			End Get
		End Property

		Public ReadOnly Property PrecoProc_Itv() As AggregateParameter 
			Get
				If _PrecoProc_Itv_W Is Nothing Then
					_PrecoProc_Itv_W = TearOff.PrecoProc_Itv
				End If
				Return _PrecoProc_Itv_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Itv() As AggregateParameter 
			Get
				If _Qtde_Itv_W Is Nothing Then
					_Qtde_Itv_W = TearOff.Qtde_Itv
				End If
				Return _Qtde_Itv_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Itv() As AggregateParameter 
			Get
				If _Contrato_Itv_W Is Nothing Then
					_Contrato_Itv_W = TearOff.Contrato_Itv
				End If
				Return _Contrato_Itv_W
			End Get
		End Property

		Public ReadOnly Property Item_Itv() As AggregateParameter 
			Get
				If _Item_Itv_W Is Nothing Then
					_Item_Itv_W = TearOff.Item_Itv
				End If
				Return _Item_Itv_W
			End Get
		End Property

		Public ReadOnly Property ValComissaoDir_Itv() As AggregateParameter 
			Get
				If _ValComissaoDir_Itv_W Is Nothing Then
					_ValComissaoDir_Itv_W = TearOff.ValComissaoDir_Itv
				End If
				Return _ValComissaoDir_Itv_W
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_itv() As AggregateParameter 
			Get
				If _PorcentComissao_itv_W Is Nothing Then
					_PorcentComissao_itv_W = TearOff.PorcentComissao_itv
				End If
				Return _PorcentComissao_itv_W
			End Get
		End Property

		Public ReadOnly Property PorcentItem_itv() As AggregateParameter 
			Get
				If _PorcentItem_itv_W Is Nothing Then
					_PorcentItem_itv_W = TearOff.PorcentItem_itv
				End If
				Return _PorcentItem_itv_W
			End Get
		End Property

		Public ReadOnly Property UnicoItemDimob_itv() As AggregateParameter 
			Get
				If _UnicoItemDimob_itv_W Is Nothing Then
					_UnicoItemDimob_itv_W = TearOff.UnicoItemDimob_itv
				End If
				Return _UnicoItemDimob_itv_W
			End Get
		End Property

		Private _Empresa_itv_W As AggregateParameter = Nothing
		Private _NumVend_Itv_W As AggregateParameter = Nothing
		Private _Obra_Itv_W As AggregateParameter = Nothing
		Private _Produto_Itv_W As AggregateParameter = Nothing
		Private _CodPerson_Itv_W As AggregateParameter = Nothing
		Private _PrecoProc_Itv_W As AggregateParameter = Nothing
		Private _Qtde_Itv_W As AggregateParameter = Nothing
		Private _Contrato_Itv_W As AggregateParameter = Nothing
		Private _Item_Itv_W As AggregateParameter = Nothing
		Private _ValComissaoDir_Itv_W As AggregateParameter = Nothing
		Private _PorcentComissao_itv_W As AggregateParameter = Nothing
		Private _PorcentItem_itv_W As AggregateParameter = Nothing
		Private _UnicoItemDimob_itv_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the 13 cached aggregates and flushes them from the query, mirroring
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_itv_W = Nothing
		_NumVend_Itv_W = Nothing
		_Obra_Itv_W = Nothing
		_Produto_Itv_W = Nothing
		_CodPerson_Itv_W = Nothing
		_PrecoProc_Itv_W = Nothing
		_Qtde_Itv_W = Nothing
		_Contrato_Itv_W = Nothing
		_Item_Itv_W = Nothing
		_ValComissaoDir_Itv_W = Nothing
		_PorcentComissao_itv_W = Nothing
		_PorcentItem_itv_W = Nothing
		_UnicoItemDimob_itv_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class	

	''' <summary>
	''' Wraps one JoinParameter from the Joins proxy and builds join conditions on it. Conditions
	''' live in the JoinParameter's JoinConditions dictionary, keyed by column name. Asking twice
	''' for the same key returns the stored condition instead of adding another.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

        Public sub New ( ByVal JParameter As JoinParameter )
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is given the JoinParameter itself, not this clause. Its conditions
        ''' therefore persist on the JoinParameter even when a new JoinClause later wraps it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter
	 
		''' <summary>
		''' Forwards the column name to the JoinParameter's list of result columns.
		''' ClearResultColumn empties that list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String )
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)						
		End Sub 
		
		Public Sub ClearResultColumn() 
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub 

        'Metodo Manualmente adicionando - Incompativel com Join de mesmo nome em tabelas diferentes.
        Protected Sub ClearJoinConditions()
            ' Clears the dictionary and the cached condition fields together. Clearing only the
            ' dictionary would leave the properties returning conditions that are no longer in it,
            ' because they return a cached value without checking.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_itv_J = Nothing
            Me._NumVend_Itv_J = Nothing
            Me._Obra_Itv_J = Nothing
            Me._Produto_Itv_J = Nothing
            Me._CodPerson_Itv_J = Nothing
            Me._PrecoProc_Itv_J = Nothing
            Me._Qtde_Itv_J = Nothing
            Me._Contrato_Itv_J = Nothing
            Me._Item_Itv_J = Nothing
            Me._ValComissaoDir_Itv_J = Nothing
            Me._PorcentComissao_itv_J = Nothing
            Me._PorcentItem_itv_J = Nothing
            Me._UnicoItemDimob_itv_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Adds, or returns the existing, join condition for a column, optionally qualified by
        ''' another join's alias. The key is the parameter name with "@" removed. Conditions created
        ''' here pass Nothing as the last constructor argument, where the tear-off properties pass
        ''' "ItensVenda".
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause , ByVal ColumnParameter As Parameter , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            dim ColumnName as String
            if FromJoinClause is nothing
                ColumnName = ColumnParameter.Name.Replace("@","")
            else
                ' Example: a FromJoinClause whose JoinedAlias is "V" and a parameter named
                ' "@Obra_Itv" give the key "[V].[Obra_Itv]". With FromJoinClause Nothing, the key
                ' is just "Obra_Itv".
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@","") & "]"
            end if

            ' A duplicate key returns the stored condition and ignores the Operand argument. A
            ' second call with a different operand therefore does not change the first condition.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Return DirectCast(Me._joinparameter.JoinConditions(ColumnName), JoinCondition)
            Else
                Dim joinCondition As New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
                Return joinCondition
            End If
        end function	

		
		''' <summary>
		''' Per-column cache over TearOff. JoinsProxy returns a new JoinClause on each lookup, so
		''' these caches last only as long as the caller keeps the same JoinClause. The TearOff's
		''' dictionary check still finds conditions added earlier.
		''' </summary>
		Public ReadOnly Property Empresa_itv() As JoinCondition 
			Get
				If _Empresa_itv_J Is Nothing Then
					_Empresa_itv_J = TearOff.Empresa_itv
				End If
				Return _Empresa_itv_J
			End Get
		End Property

		Public ReadOnly Property NumVend_Itv() As JoinCondition 
			Get
				If _NumVend_Itv_J Is Nothing Then
					_NumVend_Itv_J = TearOff.NumVend_Itv
				End If
				Return _NumVend_Itv_J
			End Get
		End Property

		Public ReadOnly Property Obra_Itv() As JoinCondition 
			Get
				If _Obra_Itv_J Is Nothing Then
					_Obra_Itv_J = TearOff.Obra_Itv
				End If
				Return _Obra_Itv_J
			End Get
		End Property

		Public ReadOnly Property Produto_Itv() As JoinCondition 
			Get
				If _Produto_Itv_J Is Nothing Then
					_Produto_Itv_J = TearOff.Produto_Itv
				End If
				Return _Produto_Itv_J
			End Get
		End Property

		Public ReadOnly Property CodPerson_Itv() As JoinCondition 
			Get
				If _CodPerson_Itv_J Is Nothing Then
					_CodPerson_Itv_J = TearOff.CodPerson_Itv
				End If
				Return _CodPerson_Itv_J
			End Get
		End Property

		Public ReadOnly Property PrecoProc_Itv() As JoinCondition 
			Get
				If _PrecoProc_Itv_J Is Nothing Then
					_PrecoProc_Itv_J = TearOff.PrecoProc_Itv
				End If
				Return _PrecoProc_Itv_J
			End Get
		End Property

		Public ReadOnly Property Qtde_Itv() As JoinCondition 
			Get
				If _Qtde_Itv_J Is Nothing Then
					_Qtde_Itv_J = TearOff.Qtde_Itv
				End If
				Return _Qtde_Itv_J
			End Get
		End Property

		Public ReadOnly Property Contrato_Itv() As JoinCondition 
			Get
				If _Contrato_Itv_J Is Nothing Then
					_Contrato_Itv_J = TearOff.Contrato_Itv
				End If
				Return _Contrato_Itv_J
			End Get
		End Property

		Public ReadOnly Property Item_Itv() As JoinCondition 
			Get
				If _Item_Itv_J Is Nothing Then
					_Item_Itv_J = TearOff.Item_Itv
				End If
				Return _Item_Itv_J
			End Get
		End Property

		Public ReadOnly Property ValComissaoDir_Itv() As JoinCondition 
			Get
				If _ValComissaoDir_Itv_J Is Nothing Then
					_ValComissaoDir_Itv_J = TearOff.ValComissaoDir_Itv
				End If
				Return _ValComissaoDir_Itv_J
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_itv() As JoinCondition 
			Get
				If _PorcentComissao_itv_J Is Nothing Then
					_PorcentComissao_itv_J = TearOff.PorcentComissao_itv
				End If
				Return _PorcentComissao_itv_J
			End Get
		End Property

		Public ReadOnly Property PorcentItem_itv() As JoinCondition 
			Get
				If _PorcentItem_itv_J Is Nothing Then
					_PorcentItem_itv_J = TearOff.PorcentItem_itv
				End If
				Return _PorcentItem_itv_J
			End Get
		End Property

		Public ReadOnly Property UnicoItemDimob_itv() As JoinCondition 
			Get
				If _UnicoItemDimob_itv_J Is Nothing Then
					_UnicoItemDimob_itv_J = TearOff.UnicoItemDimob_itv
				End If
				Return _UnicoItemDimob_itv_J
			End Get
		End Property

		''' <summary>
		''' Join conditions keyed by the bare column name. Each property returns the stored
		''' condition if the dictionary already has that key. Otherwise it creates one with
		''' Operand.Equal and the table name "ItensVenda" and adds it.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Empresa_itv() As JoinCondition
			Get
				' Keys here are unqualified. A condition that AddJoinCondition added with an
				' alias, such as "[V].[Empresa_itv]", is a separate entry from this one.
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.Empresa_itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.Empresa_itv, Parameters.Empresa_itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property NumVend_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.NumVend_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.NumVend_Itv, Parameters.NumVend_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property Obra_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.Obra_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.Obra_Itv, Parameters.Obra_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property Produto_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Produto_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.Produto_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.Produto_Itv, Parameters.Produto_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property CodPerson_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodPerson_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.CodPerson_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.CodPerson_Itv, Parameters.CodPerson_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property PrecoProc_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoProc_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.PrecoProc_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.PrecoProc_Itv, Parameters.PrecoProc_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property Qtde_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.Qtde_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.Qtde_Itv, Parameters.Qtde_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property Contrato_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.Contrato_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.Contrato_Itv, Parameters.Contrato_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property Item_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Item_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.Item_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.Item_Itv, Parameters.Item_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property ValComissaoDir_Itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.ValComissaoDir_Itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.ValComissaoDir_Itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.ValComissaoDir_Itv, Parameters.ValComissaoDir_Itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property PorcentComissao_itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.PorcentComissao_itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.PorcentComissao_itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.PorcentComissao_itv, Parameters.PorcentComissao_itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property PorcentItem_itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.PorcentItem_itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.PorcentItem_itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.PorcentItem_itv, Parameters.PorcentItem_itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Public ReadOnly Property UnicoItemDimob_itv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.UnicoItemDimob_itv) Then
					Return DirectCast(_clause.JoinConditions(ColumnNames.UnicoItemDimob_itv), JoinCondition)
				Else
					Dim joinCondition As New JoinCondition(ColumnNames.UnicoItemDimob_itv, Parameters.UnicoItemDimob_itv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensVenda")
					Me._clause.AddJoinCondition(joinCondition)
					Return joinCondition
				End If
			End Get
		End Property
		
		Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Cache slots for the JoinClause properties, which ClearJoinConditions sets back to
		''' Nothing.
		''' </summary>
		Private _Empresa_itv_J As JoinCondition = Nothing
		Private _NumVend_Itv_J As JoinCondition = Nothing
		Private _Obra_Itv_J As JoinCondition = Nothing
		Private _Produto_Itv_J As JoinCondition = Nothing
		Private _CodPerson_Itv_J As JoinCondition = Nothing
		Private _PrecoProc_Itv_J As JoinCondition = Nothing
		Private _Qtde_Itv_J As JoinCondition = Nothing
		Private _Contrato_Itv_J As JoinCondition = Nothing
		Private _Item_Itv_J As JoinCondition = Nothing
		Private _ValComissaoDir_Itv_J As JoinCondition = Nothing
		Private _PorcentComissao_itv_J As JoinCondition = Nothing
		Private _PorcentItem_itv_J As JoinCondition = Nothing
		Private _UnicoItemDimob_itv_J As JoinCondition = Nothing
	
	End Class
	
	''' <summary>
	''' The collection of join parameters that the entity's Joins property hands to the query. This
	''' subclass only adds a typed indexer.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Looks up a join by alias and wraps it in a new JoinClause on every call. An unknown
		''' alias returns Nothing rather than throwing, so callers must check the result.
		''' </summary>
		Default Public Overloads Readonly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then 
										'PODE OCORRER ERRO SE DUAS COLUNAS REFERENCIARA A MESMA TABELA
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
	
End Class
