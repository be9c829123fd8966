' Maps the ItensCotacaoServ table onto a UAUADODB recordset entity. Typed and string-form
' properties read and write the columns of the current row, LoadAll and LoadByPrimaryKey fill the
' recordset, and the insert, update and delete commands are built from the parameter definitions
' in Parameters. Where, Aggregate and Joins hand out helpers that are created on first use and
' register filter, aggregate and join conditions on the base Query, keeping one cached condition
' per column until a reset. The Info-based methods at the end validate an ItensCotacaoServInfo,
' then upsert it into the loaded rows, pass it to the base Insert, Alter or Delete, or copy the
' current row back out. The five key columns CodForn, CondPag, Empresa, NumCot and Serv appear in
' that same order in LoadByPrimaryKey, GetDeleteCommand, GetPrimaryKeyFields and the Delete
' overloads.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' Entity base for the ItensCotacaoServ table, and being MustInherit it is used only through a
''' derived class. Everything below shares the base recordset and the base Query, so the Where,
''' Aggregate and Joins helpers of one instance all feed the same query.
''' </summary>
Public MustInherit Class _ItensCotacaoServ
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource set here is the table name that LoadAll, LoadByPrimaryKey, GetInsertCommand,
		''' GetDeleteCommand and every where registration read back.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "ItensCotacaoServ"
		End Sub

		''' <summary>
		''' Only forwards to the base. The Info overload of AddNew further down calls MyBase.AddNew
		''' directly, so an override of this method in a derived class is not reached from that
		''' path.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Loads every row of the table. No parameters are passed, so unlike LoadByPrimaryKey no
		''' text from CriaDeclaracaoParametros comes before the SELECT.
		''' </summary>
		Public Overloads Function LoadAll() As Boolean
    
			Dim parameters As ListDictionary = Nothing
    
			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

		End Function

		''' <summary>
		''' Loads the rows that match the five-column key. The ListDictionary pairs each key
		''' Parameter with its value in the order CodForn, CondPag, Empresa, NumCot, Serv, which is
		''' also the order GetPrimaryKeyFields lists. The method returns whatever LoadFromSql
		''' returns.
		''' </summary>
		Public Overridable Overloads Function LoadByPrimaryKey(CodForn_ItemServ As Integer, CondPag_ItemServ As Byte, Empresa_ItemServ As Short, NumCot_ItemServ As Integer, Serv_ItemServ As String) As Boolean

			Dim parameters As ListDictionary = New ListDictionary()
			Dim wherePrimaryKey As New StringBuilder("")
			parameters.Add(_ItensCotacaoServ.Parameters.CodForn_ItemServ, CodForn_ItemServ)
			parameters.Add(_ItensCotacaoServ.Parameters.CondPag_ItemServ, CondPag_ItemServ)
			parameters.Add(_ItensCotacaoServ.Parameters.Empresa_ItemServ, Empresa_ItemServ)
			parameters.Add(_ItensCotacaoServ.Parameters.NumCot_ItemServ, NumCot_ItemServ)
			parameters.Add(_ItensCotacaoServ.Parameters.Serv_ItemServ, Serv_ItemServ)

			' CriaDeclaracaoParametros builds its text from the same ListDictionary that is later
			' passed to LoadFromSql, so both see the same five key entries.
			Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

			' wherePrimaryKey is still empty at this point, so this line ends the text at "WHERE
			' ". The key predicate only arrives through the append below and the concatenation in
			' the Return.
			sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey.ToString()

			' GetWherePrimaryKey supplies the predicate text from the base class. Concatenating
			' the builder after sql puts that text directly after "WHERE ".
			wherePrimaryKey.Append(MyBase.GetWherePrimaryKey())

			Return MyBase.LoadFromSql(sql + wherePrimaryKey.ToString(), parameters)
		End Function

		Private _ItensCotacaoServColumnNames as ItensCotacaoServColumnNames
		''' <summary>
		''' Hands out one ItensCotacaoServColumnNames instance per entity, created on the first call
		''' and reused afterwards. It is the COM-visible route to the column names, because
		''' ColumnNames is marked not COM-visible.
		''' </summary>
		Public Function ColumnNamesCOM() As ItensCotacaoServColumnNames
			If _ItensCotacaoServColumnNames Is Nothing Then
				_ItensCotacaoServColumnNames = new ItensCotacaoServColumnNames()
			End If
			Return _ItensCotacaoServColumnNames
		End Function

	''' <summary>
	''' Holds one MyFields slot per column, which every typed property below passes to GetField
	''' together with the column name. Nothing in this class assigns the slots directly.
	''' </summary>
	Private fields As New MyFields()

		''' <summary>
		''' Each typed property reads or writes its column on the current row through GetField plus
		''' a helper that matches the property type. The pairs are Short for SmallInt, Integer for
		''' Int, String for VarChar, Byte for TinyInt and Double for the adDouble columns, mirroring
		''' the definitions in Parameters. What a getter yields on a null column is left to the base
		''' helper, and the s_ properties and GetInfoData test IsColumnNull before reading.
		''' </summary>
		Public Overridable Property Empresa_ItemServ As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ItemServ, ColumnNames.Empresa_ItemServ))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ItemServ, ColumnNames.Empresa_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property NumCot_ItemServ As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_ItemServ, ColumnNames.NumCot_ItemServ))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCot_ItemServ, ColumnNames.NumCot_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property Serv_ItemServ As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_ItemServ, ColumnNames.Serv_ItemServ))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Serv_ItemServ, ColumnNames.Serv_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property CodForn_ItemServ As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_ItemServ, ColumnNames.CodForn_ItemServ))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_ItemServ, ColumnNames.CodForn_ItemServ), value)
		End Set
		End Property
	
		''' <summary>
		''' Preco, QtdeCot and QtdeSolicit are the three Double columns; their parameters are
		''' defined through the adDouble overload in Parameters rather than through a SqlDbType.
		''' </summary>
		Public Overridable Property Preco_ItemServ As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_ItemServ, ColumnNames.Preco_ItemServ))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_ItemServ, ColumnNames.Preco_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property Status_ItemServ As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_ItemServ, ColumnNames.Status_ItemServ))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_ItemServ, ColumnNames.Status_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property QtdeCot_ItemServ As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeCot_ItemServ, ColumnNames.QtdeCot_ItemServ))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeCot_ItemServ, ColumnNames.QtdeCot_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property QtdeSolicit_ItemServ As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeSolicit_ItemServ, ColumnNames.QtdeSolicit_ItemServ))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeSolicit_ItemServ, ColumnNames.QtdeSolicit_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property Unid_ItemServ As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Unid_ItemServ, ColumnNames.Unid_ItemServ))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Unid_ItemServ, ColumnNames.Unid_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property NForn_ItemServ As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NForn_ItemServ, ColumnNames.NForn_ItemServ))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NForn_ItemServ, ColumnNames.NForn_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property CondPag_ItemServ As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CondPag_ItemServ, ColumnNames.CondPag_ItemServ))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CondPag_ItemServ, ColumnNames.CondPag_ItemServ), value)
		End Set
		End Property
	
		Public Overridable Property ItemCot_ItemServ As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.ItemCot_ItemServ, ColumnNames.ItemCot_ItemServ))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ItemCot_ItemServ, ColumnNames.ItemCot_ItemServ), value)
		End Set
		End Property


		''' <summary>
		''' String form of the column. A null column reads as String.Empty, and assigning an empty
		''' string sets the column to null instead of storing a value. Non-empty text is converted
		''' by SetShortAsString and written through the typed Empresa_ItemServ property, so it
		''' follows the same GetField path.
		''' </summary>
		Public Overridable Property s_Empresa_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ItemServ, ColumnNames.Empresa_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing to
			' any s_ property also nulls the column, exactly as assigning "" does.
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.Empresa_ItemServ )
			Else
				Empresa_ItemServ = MyBase.SetShortAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_NumCot_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCot_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_ItemServ, ColumnNames.NumCot_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.NumCot_ItemServ )
			Else
				NumCot_ItemServ = MyBase.SetIntegerAsString((value))
			End If
		End Set
		End Property
	
		''' <summary>
		''' For string columns, writing "" does not store an empty string. After s_Serv_ItemServ =
		''' "" the column is null, and the getter then returns "" again through the null branch.
		''' </summary>
		Public Overridable Property s_Serv_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Serv_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_ItemServ, ColumnNames.Serv_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.Serv_ItemServ )
			Else
				Serv_ItemServ = MyBase.SetStringAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_CodForn_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodForn_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_ItemServ, ColumnNames.CodForn_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.CodForn_ItemServ )
			Else
				CodForn_ItemServ = MyBase.SetIntegerAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_Preco_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Preco_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_ItemServ, ColumnNames.Preco_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.Preco_ItemServ )
			Else
				Preco_ItemServ = MyBase.SetDoubleAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_Status_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Status_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_ItemServ, ColumnNames.Status_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.Status_ItemServ )
			Else
				Status_ItemServ = MyBase.SetByteAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_QtdeCot_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QtdeCot_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeCot_ItemServ, ColumnNames.QtdeCot_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.QtdeCot_ItemServ )
			Else
				QtdeCot_ItemServ = MyBase.SetDoubleAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_QtdeSolicit_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QtdeSolicit_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeSolicit_ItemServ, ColumnNames.QtdeSolicit_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.QtdeSolicit_ItemServ )
			Else
				QtdeSolicit_ItemServ = MyBase.SetDoubleAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_Unid_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Unid_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_ItemServ, ColumnNames.Unid_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.Unid_ItemServ )
			Else
				Unid_ItemServ = MyBase.SetStringAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_NForn_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NForn_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NForn_ItemServ, ColumnNames.NForn_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.NForn_ItemServ )
			Else
				NForn_ItemServ = MyBase.SetByteAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_CondPag_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CondPag_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CondPag_ItemServ, ColumnNames.CondPag_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.CondPag_ItemServ )
			Else
				CondPag_ItemServ = MyBase.SetByteAsString((value))
			End If
		End Set
		End Property
	
		Public Overridable Property s_ItemCot_ItemServ As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ItemCot_ItemServ) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemCot_ItemServ, ColumnNames.ItemCot_ItemServ))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( ColumnNames.ItemCot_ItemServ )
			Else
				ItemCot_ItemServ = MyBase.SetShortAsString((value))
			End If
		End Set
		End Property
	#Region ".WhereClause"
Private _whereClause As WhereClause = Nothing
''' <summary>
''' Created on first access and kept for the entity's lifetime. The cached per-column parameters
''' inside WhereClause therefore survive between calls until WhereClauseReset.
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
	''' Filter builder bound to one entity. Its per-column properties each return one cached
	''' WhereParameter. TearOff hands out a fresh registered parameter on every access, which lets
	''' the same column be filtered more than once.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
			''' <summary>
			''' Created once per WhereClause, so every TearOff property registers on the same entity
			''' Query.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
						If _tearOff Is Nothing Then
							_tearOff = new TearOffWhereParameter(Me)
						End If

						Return _tearOff
				End Get
			End Property

			#Region "TearOffWhereParameter Class"
			''' <summary>
			''' Every property here builds a new WhereParameter with the Equal operand and registers
			''' it at once on the entity Query under QuerySource. Reading a property is therefore
			''' what adds the condition; there is no separate add step.
			''' </summary>
			<ComVisible(False)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
	
		Public ReadOnly Property Empresa_ItemServ() As WhereParameter
			Get
				' Each read combines the ColumnNames constant, a parameter taken from Parameters
				' and Equal as the starting comparison.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ItemServ, Parameters.Empresa_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCot_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_ItemServ, Parameters.NumCot_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_ItemServ, Parameters.Serv_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_ItemServ, Parameters.CodForn_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_ItemServ, Parameters.Preco_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_ItemServ, Parameters.Status_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeCot_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeCot_ItemServ, Parameters.QtdeCot_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeSolicit_ItemServ, Parameters.QtdeSolicit_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_ItemServ, Parameters.Unid_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NForn_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NForn_ItemServ, Parameters.NForn_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CondPag_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CondPag_ItemServ, Parameters.CondPag_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemCot_ItemServ() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemCot_ItemServ, Parameters.ItemCot_ItemServ, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read takes a parameter from TearOff and caches it, and later reads return the
		''' cached one without registering again. For example, reading Where.Empresa_ItemServ three
		''' times adds one condition, whereas reading Where.TearOff.Empresa_ItemServ three times
		''' adds three.
		''' </summary>
		Public ReadOnly Property Empresa_ItemServ() As WhereParameter 
			Get
				If _Empresa_ItemServ_W Is Nothing Then
					_Empresa_ItemServ_W = TearOff.Empresa_ItemServ
				End If
				Return _Empresa_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property NumCot_ItemServ() As WhereParameter 
			Get
				If _NumCot_ItemServ_W Is Nothing Then
					_NumCot_ItemServ_W = TearOff.NumCot_ItemServ
				End If
				Return _NumCot_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property Serv_ItemServ() As WhereParameter 
			Get
				If _Serv_ItemServ_W Is Nothing Then
					_Serv_ItemServ_W = TearOff.Serv_ItemServ
				End If
				Return _Serv_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property CodForn_ItemServ() As WhereParameter 
			Get
				If _CodForn_ItemServ_W Is Nothing Then
					_CodForn_ItemServ_W = TearOff.CodForn_ItemServ
				End If
				Return _CodForn_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property Preco_ItemServ() As WhereParameter 
			Get
				If _Preco_ItemServ_W Is Nothing Then
					_Preco_ItemServ_W = TearOff.Preco_ItemServ
				End If
				Return _Preco_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property Status_ItemServ() As WhereParameter 
			Get
				If _Status_ItemServ_W Is Nothing Then
					_Status_ItemServ_W = TearOff.Status_ItemServ
				End If
				Return _Status_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property QtdeCot_ItemServ() As WhereParameter 
			Get
				If _QtdeCot_ItemServ_W Is Nothing Then
					_QtdeCot_ItemServ_W = TearOff.QtdeCot_ItemServ
				End If
				Return _QtdeCot_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_ItemServ() As WhereParameter 
			Get
				If _QtdeSolicit_ItemServ_W Is Nothing Then
					_QtdeSolicit_ItemServ_W = TearOff.QtdeSolicit_ItemServ
				End If
				Return _QtdeSolicit_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property Unid_ItemServ() As WhereParameter 
			Get
				If _Unid_ItemServ_W Is Nothing Then
					_Unid_ItemServ_W = TearOff.Unid_ItemServ
				End If
				Return _Unid_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property NForn_ItemServ() As WhereParameter 
			Get
				If _NForn_ItemServ_W Is Nothing Then
					_NForn_ItemServ_W = TearOff.NForn_ItemServ
				End If
				Return _NForn_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property CondPag_ItemServ() As WhereParameter 
			Get
				If _CondPag_ItemServ_W Is Nothing Then
					_CondPag_ItemServ_W = TearOff.CondPag_ItemServ
				End If
				Return _CondPag_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property ItemCot_ItemServ() As WhereParameter 
			Get
				If _ItemCot_ItemServ_W Is Nothing Then
					_ItemCot_ItemServ_W = TearOff.ItemCot_ItemServ
				End If
				Return _ItemCot_ItemServ_W
			End Get
		End Property


		Private _Empresa_ItemServ_W As WhereParameter = Nothing
		Private _NumCot_ItemServ_W As WhereParameter = Nothing
		Private _Serv_ItemServ_W As WhereParameter = Nothing
		Private _CodForn_ItemServ_W As WhereParameter = Nothing
		Private _Preco_ItemServ_W As WhereParameter = Nothing
		Private _Status_ItemServ_W As WhereParameter = Nothing
		Private _QtdeCot_ItemServ_W As WhereParameter = Nothing
		Private _QtdeSolicit_ItemServ_W As WhereParameter = Nothing
		Private _Unid_ItemServ_W As WhereParameter = Nothing
		Private _NForn_ItemServ_W As WhereParameter = Nothing
		Private _CondPag_ItemServ_W As WhereParameter = Nothing
		Private _ItemCot_ItemServ_W As WhereParameter = Nothing

			''' <summary>
			''' Forgets every cached per-column parameter and flushes the Query where list. Both
			''' halves are needed. If only the Query were flushed, the properties would keep
			''' returning their cached parameters without registering them again.
			''' </summary>
			Public Sub WhereClauseReset()

			_Empresa_ItemServ_W = Nothing
			_NumCot_ItemServ_W = Nothing
			_Serv_ItemServ_W = Nothing
			_CodForn_ItemServ_W = Nothing
			_Preco_ItemServ_W = Nothing
			_Status_ItemServ_W = Nothing
			_QtdeCot_ItemServ_W = Nothing
			_QtdeSolicit_ItemServ_W = Nothing
			_Unid_ItemServ_W = Nothing
			_NForn_ItemServ_W = Nothing
			_CondPag_ItemServ_W = Nothing
			_ItemCot_ItemServ_W = Nothing
					Me._entity.Query.FlushWhereParameters()


			End Sub
	
		Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
	End Class

	#End Region	

	#Region ".AggregateClause"
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Follows the same pattern as Where, with one AggregateClause per entity. Cached aggregate
	''' parameters persist until AggregateClauseReset.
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
	''' Aggregate builder bound to one entity, mirroring WhereClause. The cached per-column
	''' properties register at most once, and TearOff registers a new AggregateParameter on every
	''' read.
	''' </summary>
	<ComVisibleAttribute(False)>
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
		
						Public ReadOnly Property Empresa_ItemServ() As AggregateParameter
							Get
								' Built from the column name and a parameter from Parameters with
								' no operand, then added through AddAggregateParameter. Unlike the
								' where registration, that call takes no table name.
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ItemServ, Parameters.Empresa_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property NumCot_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_ItemServ, Parameters.NumCot_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property Serv_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_ItemServ, Parameters.Serv_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property CodForn_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_ItemServ, Parameters.CodForn_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property Preco_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_ItemServ, Parameters.Preco_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property Status_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_ItemServ, Parameters.Status_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property QtdeCot_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeCot_ItemServ, Parameters.QtdeCot_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property QtdeSolicit_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeSolicit_ItemServ, Parameters.QtdeSolicit_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property Unid_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_ItemServ, Parameters.Unid_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property NForn_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NForn_ItemServ, Parameters.NForn_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property CondPag_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_ItemServ, Parameters.CondPag_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property

						Public ReadOnly Property ItemCot_ItemServ() As AggregateParameter
							Get
								Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemCot_ItemServ, Parameters.ItemCot_ItemServ)
								Me._clause._entity.Query.AddAggregateParameter(where)
								Return where
							End Get
						End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first TearOff result, so repeated reads of Aggregate.Empresa_ItemServ return
		''' the same parameter and register nothing more.
		''' </summary>
		Public ReadOnly Property Empresa_ItemServ() As AggregateParameter 
			Get
				If _Empresa_ItemServ_W Is Nothing Then
					_Empresa_ItemServ_W = TearOff.Empresa_ItemServ
				End If
				Return _Empresa_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property NumCot_ItemServ() As AggregateParameter 
			Get
				If _NumCot_ItemServ_W Is Nothing Then
					_NumCot_ItemServ_W = TearOff.NumCot_ItemServ
				End If
				Return _NumCot_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property Serv_ItemServ() As AggregateParameter 
			Get
				If _Serv_ItemServ_W Is Nothing Then
					_Serv_ItemServ_W = TearOff.Serv_ItemServ
				End If
				Return _Serv_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property CodForn_ItemServ() As AggregateParameter 
			Get
				If _CodForn_ItemServ_W Is Nothing Then
					_CodForn_ItemServ_W = TearOff.CodForn_ItemServ
				End If
				Return _CodForn_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property Preco_ItemServ() As AggregateParameter 
			Get
				If _Preco_ItemServ_W Is Nothing Then
					_Preco_ItemServ_W = TearOff.Preco_ItemServ
				End If
				Return _Preco_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property Status_ItemServ() As AggregateParameter 
			Get
				If _Status_ItemServ_W Is Nothing Then
					_Status_ItemServ_W = TearOff.Status_ItemServ
				End If
				Return _Status_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property QtdeCot_ItemServ() As AggregateParameter 
			Get
				If _QtdeCot_ItemServ_W Is Nothing Then
					_QtdeCot_ItemServ_W = TearOff.QtdeCot_ItemServ
				End If
				Return _QtdeCot_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_ItemServ() As AggregateParameter 
			Get
				If _QtdeSolicit_ItemServ_W Is Nothing Then
					_QtdeSolicit_ItemServ_W = TearOff.QtdeSolicit_ItemServ
				End If
				Return _QtdeSolicit_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property Unid_ItemServ() As AggregateParameter 
			Get
				If _Unid_ItemServ_W Is Nothing Then
					_Unid_ItemServ_W = TearOff.Unid_ItemServ
				End If
				Return _Unid_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property NForn_ItemServ() As AggregateParameter 
			Get
				If _NForn_ItemServ_W Is Nothing Then
					_NForn_ItemServ_W = TearOff.NForn_ItemServ
				End If
				Return _NForn_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property CondPag_ItemServ() As AggregateParameter 
			Get
				If _CondPag_ItemServ_W Is Nothing Then
					_CondPag_ItemServ_W = TearOff.CondPag_ItemServ
				End If
				Return _CondPag_ItemServ_W
			End Get
		End Property

		Public ReadOnly Property ItemCot_ItemServ() As AggregateParameter 
			Get
				If _ItemCot_ItemServ_W Is Nothing Then
					_ItemCot_ItemServ_W = TearOff.ItemCot_ItemServ
				End If
				Return _ItemCot_ItemServ_W
			End Get
		End Property


		Private _Empresa_ItemServ_W As AggregateParameter = Nothing
		Private _NumCot_ItemServ_W As AggregateParameter = Nothing
		Private _Serv_ItemServ_W As AggregateParameter = Nothing
		Private _CodForn_ItemServ_W As AggregateParameter = Nothing
		Private _Preco_ItemServ_W As AggregateParameter = Nothing
		Private _Status_ItemServ_W As AggregateParameter = Nothing
		Private _QtdeCot_ItemServ_W As AggregateParameter = Nothing
		Private _QtdeSolicit_ItemServ_W As AggregateParameter = Nothing
		Private _Unid_ItemServ_W As AggregateParameter = Nothing
		Private _NForn_ItemServ_W As AggregateParameter = Nothing
		Private _CondPag_ItemServ_W As AggregateParameter = Nothing
		Private _ItemCot_ItemServ_W As AggregateParameter = Nothing

					''' <summary>
					''' Clears every cached aggregate parameter and flushes the Query aggregate
					''' list, for the same reason as WhereClauseReset. After a flush alone, the
					''' cached properties would never register again.
					''' </summary>
					Public Sub AggregateClauseReset()

		_Empresa_ItemServ_W = Nothing
		_NumCot_ItemServ_W = Nothing
		_Serv_ItemServ_W = Nothing
		_CodForn_ItemServ_W = Nothing
		_Preco_ItemServ_W = Nothing
		_Status_ItemServ_W = Nothing
		_QtdeCot_ItemServ_W = Nothing
		_QtdeSolicit_ItemServ_W = Nothing
		_Unid_ItemServ_W = Nothing
		_NForn_ItemServ_W = Nothing
		_CondPag_ItemServ_W = Nothing
		_ItemCot_ItemServ_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	#End Region	

	''' <summary>
	''' Builds a positional INSERT over all twelve columns. CreateParameters fills cmd.Parameters
	''' first. The loop then derives each column name by stripping "@" from the parameter name and
	''' emits one "?" per parameter, so the column list and the VALUES list come from one pass and
	''' always have the same length.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim sqlText As New StringBuilder()
		Dim sqlParameter As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' Each pass adds "[Name]," and "?,". The trailing comma of both lists is cut below by
		' ToString(0, Length - 1).
		For Each parametro As Parameter In cmd.Parameters
			sqlText.Append("[")
			sqlText.Append(parametro.Name.Replace("@", ""))
			sqlText.Append("],")
			sqlParameter.Append("?,")
		Next

		' The text starts INSERT INTO [ItensCotacaoServ] ([Empresa_ItemServ],[NumCot_ItemServ],...
		' and ends ...,[ItemCot_ItemServ]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?) with twelve markers.
		' The markers carry no names, so each value reaches its column only through the shared
		' order of cmd.Parameters. The trim needs at least one parameter, because with none Length
		' - 1 would be -1 and ToString would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlText.ToString(0, sqlText.Length - 1), sqlParameter.ToString(0, sqlParameter.Length - 1))
		Return cmd

	End Function

	''' <summary>
	''' Appends the same twelve parameters in the same order as the insert. The base GetSQLUpdate
	''' then builds the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function


	''' <summary>
	''' Appends only the five key parameters, in the order GetPrimaryKeyFields names them. The text
	''' is the output of CriaDeclaracaoParametros over those parameters, followed by the DELETE with
	''' the predicate from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim wherePrimaryKey As New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodForn_ItemServ)
		cmd.Parameters.Append(Parameters.CondPag_ItemServ)
		cmd.Parameters.Append(Parameters.Empresa_ItemServ)
		cmd.Parameters.Append(Parameters.NumCot_ItemServ)
		cmd.Parameters.Append(Parameters.Serv_ItemServ)

		' Called after the five appends, so it sees the complete key parameter list. CommandText
		' is assigned here, and the DELETE is then added to it with +=.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros( cmd )
		
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function


	''' <summary>
	''' Appends one parameter per column in declaration order. The INSERT column list and the
	''' parameters given to GetSQLUpdate both come from this order, so moving a line here moves that
	''' column in the INSERT as well.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_ItemServ)
		cmd.Parameters.Append(Parameters.NumCot_ItemServ)
		cmd.Parameters.Append(Parameters.Serv_ItemServ)
		cmd.Parameters.Append(Parameters.CodForn_ItemServ)
		cmd.Parameters.Append(Parameters.Preco_ItemServ)
		cmd.Parameters.Append(Parameters.Status_ItemServ)
		cmd.Parameters.Append(Parameters.QtdeCot_ItemServ)
		cmd.Parameters.Append(Parameters.QtdeSolicit_ItemServ)
		cmd.Parameters.Append(Parameters.Unid_ItemServ)
		cmd.Parameters.Append(Parameters.NForn_ItemServ)
		cmd.Parameters.Append(Parameters.CondPag_ItemServ)
		cmd.Parameters.Append(Parameters.ItemCot_ItemServ)
	End Sub

	''' <summary>
	''' Key columns for the base class, in the same order as the key parameters in LoadByPrimaryKey,
	''' GetDeleteCommand and the Delete overloads. The strings equal the ColumnNames constants.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodForn_ItemServ", "CondPag_ItemServ", "Empresa_ItemServ", "NumCot_ItemServ", "Serv_ItemServ" }
    End Function

	''' <summary>
	''' Positions the recordset by zero-based index and clamps out-of-range values instead of
	''' failing. Index 0 or less lands on the first row. Index at or past RowCount moves to the
	''' last row. For example, with 3 rows, Item(2) rewinds and moves twice to reach the third row,
	''' and Item(5) rewinds and moves twice. With no rows the first branch runs and the loop makes
	''' no moves.
	''' </summary>
	Public Sub Item(Index As Integer)

		' Every call rewinds and walks forward with MoveNext, so reaching row n takes n moves each
		' time. Nothing carries over from the previous position.
		If ( Index >= MyBase.RowCount ) Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub
		End If

		If ( Index <= 0 ) Then
			MyBase.Rewind()
			Exit Sub
		End If

		MyBase.Rewind()
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

	#Region ".Joins"
	
	''' <summary>
	''' Created on first read and passed to Query.SetJoins at that moment only. The proxy registered
	''' with the Query is therefore the same instance that every later read returns.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

	''' <summary>The tables ItensCotacaoServ is joined with, by the name each join is added under.</summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public NotInheritable Class Relations
		Public Const Cotacao As String = "Cotacao"
	End Class

	Private _joins as JoinsProxy = Nothing


	''' <summary>
	''' List of joins keyed by joined alias. The default Item looks up the alias and wraps the
	''' stored JoinParameter for column-level access.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New() 
			MyBase.New()
		End Sub
			

		Overloads Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Every lookup wraps the stored JoinParameter in a new JoinClause, so the
					' per-column caches inside one JoinClause do not carry over to the next
					' lookup. Repeated column reads still add no duplicates, because
					' TearOffJoinParameter first finds the existing condition by column name. An
					' unknown alias yields Nothing rather than an exception.
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
			

	End Class


	''' <summary>
	''' Column-level view of one JoinParameter. Its per-column properties cache the condition
	''' returned by TearOffJoinParameter. AddJoinCondition can key a condition either on a bare
	''' column or on a column of another joined alias.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinClause


		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

			''' <summary>
			''' Created once per JoinClause, around the same JoinParameter the clause wraps.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property


			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Adds a column from the joined table to the result by delegating to the JoinParameter;
		''' ClearResultColumn below empties that list the same way.
		''' </summary>
		Public Overloads Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Overloads Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions and every cached property value together. On their
		''' next read, the per-column properties go back through TearOffJoinParameter and add fresh
		''' conditions, instead of returning ones no longer in the list.
		''' </summary>
		Protected Overloads Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_ItemServ_J = Nothing
			_NumCot_ItemServ_J = Nothing
			_Serv_ItemServ_J = Nothing
			_CodForn_ItemServ_J = Nothing
			_Preco_ItemServ_J = Nothing
			_Status_ItemServ_J = Nothing
			_QtdeCot_ItemServ_J = Nothing
			_QtdeSolicit_ItemServ_J = Nothing
			_Unid_ItemServ_J = Nothing
			_NForn_ItemServ_J = Nothing
			_CondPag_ItemServ_J = Nothing
			_ItemCot_ItemServ_J = Nothing
		End Sub

		''' <summary>
		''' Finds or adds a join condition for ColumnParameter. The key is the parameter name
		''' without "@", qualified with the other clause's alias when FromJoinClause is given.
		''' Operand matters only when the condition is new: an existing entry is returned unchanged,
		''' so a second call with a different operand gets the first call's condition.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause as JoinClause, 
										 ColumnParameter As UAUADODB.Parameter, 
										 Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal ) As JoinCondition

			Dim columnName As String

			If ( FromJoinClause Is Nothing ) Then
				' Unqualified key. For Parameters.Empresa_ItemServ this is "Empresa_ItemServ", the
				' same key TearOffJoinParameter uses, so both paths share one dictionary entry.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' Qualified key. With a joined alias C and Parameters.NumCot_ItemServ, the key is
				' "[C].[NumCot_ItemServ]", which never matches an unqualified key.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim jc As JoinCondition

			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				jc = _joinparameter.JoinConditions(columnName)
			Else
				' A new condition takes the given operand, which defaults to Equal. Its last
				' argument is Nothing, whereas the TearOff properties pass "ItensCotacaoServ" in
				' that position.
				jc = New JoinCondition( columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If
				
			Return jc
		End Function
			
		''' <summary>
		''' Caches the condition from TearOff on first read. Because TearOff also finds existing
		''' entries by key, the cache saves the lookup rather than preventing a duplicate.
		''' </summary>
		Public ReadOnly Property Empresa_ItemServ() As JoinCondition
			Get
				If _Empresa_ItemServ_J Is Nothing Then
					_Empresa_ItemServ_J = TearOff.Empresa_ItemServ
				End If
				Return _Empresa_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property NumCot_ItemServ() As JoinCondition
			Get
				If _NumCot_ItemServ_J Is Nothing Then
					_NumCot_ItemServ_J = TearOff.NumCot_ItemServ
				End If
				Return _NumCot_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property Serv_ItemServ() As JoinCondition
			Get
				If _Serv_ItemServ_J Is Nothing Then
					_Serv_ItemServ_J = TearOff.Serv_ItemServ
				End If
				Return _Serv_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property CodForn_ItemServ() As JoinCondition
			Get
				If _CodForn_ItemServ_J Is Nothing Then
					_CodForn_ItemServ_J = TearOff.CodForn_ItemServ
				End If
				Return _CodForn_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property Preco_ItemServ() As JoinCondition
			Get
				If _Preco_ItemServ_J Is Nothing Then
					_Preco_ItemServ_J = TearOff.Preco_ItemServ
				End If
				Return _Preco_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property Status_ItemServ() As JoinCondition
			Get
				If _Status_ItemServ_J Is Nothing Then
					_Status_ItemServ_J = TearOff.Status_ItemServ
				End If
				Return _Status_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property QtdeCot_ItemServ() As JoinCondition
			Get
				If _QtdeCot_ItemServ_J Is Nothing Then
					_QtdeCot_ItemServ_J = TearOff.QtdeCot_ItemServ
				End If
				Return _QtdeCot_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_ItemServ() As JoinCondition
			Get
				If _QtdeSolicit_ItemServ_J Is Nothing Then
					_QtdeSolicit_ItemServ_J = TearOff.QtdeSolicit_ItemServ
				End If
				Return _QtdeSolicit_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property Unid_ItemServ() As JoinCondition
			Get
				If _Unid_ItemServ_J Is Nothing Then
					_Unid_ItemServ_J = TearOff.Unid_ItemServ
				End If
				Return _Unid_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property NForn_ItemServ() As JoinCondition
			Get
				If _NForn_ItemServ_J Is Nothing Then
					_NForn_ItemServ_J = TearOff.NForn_ItemServ
				End If
				Return _NForn_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property CondPag_ItemServ() As JoinCondition
			Get
				If _CondPag_ItemServ_J Is Nothing Then
					_CondPag_ItemServ_J = TearOff.CondPag_ItemServ
				End If
				Return _CondPag_ItemServ_J
			End Get
		End Property

		Public ReadOnly Property ItemCot_ItemServ() As JoinCondition
			Get
				If _ItemCot_ItemServ_J Is Nothing Then
					_ItemCot_ItemServ_J = TearOff.ItemCot_ItemServ
				End If
				Return _ItemCot_ItemServ_J
			End Get
		End Property


		Private _Empresa_ItemServ_J As JoinCondition = Nothing
		Private _NumCot_ItemServ_J As JoinCondition = Nothing
		Private _Serv_ItemServ_J As JoinCondition = Nothing
		Private _CodForn_ItemServ_J As JoinCondition = Nothing
		Private _Preco_ItemServ_J As JoinCondition = Nothing
		Private _Status_ItemServ_J As JoinCondition = Nothing
		Private _QtdeCot_ItemServ_J As JoinCondition = Nothing
		Private _QtdeSolicit_ItemServ_J As JoinCondition = Nothing
		Private _Unid_ItemServ_J As JoinCondition = Nothing
		Private _NForn_ItemServ_J As JoinCondition = Nothing
		Private _CondPag_ItemServ_J As JoinCondition = Nothing
		Private _ItemCot_ItemServ_J As JoinCondition = Nothing

					#Region "TearOffJoinParameter Class"
			''' <summary>
			''' Find-or-add access per column over one JoinParameter, keyed by the bare column name
			''' from ColumnNames.
			''' </summary>
			<ComVisible(False)>
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
	
		Public ReadOnly Property Empresa_ItemServ() As JoinCondition
			Get
			
				' A condition already present under this name is returned as it is, whether it was
				' added here or by AddJoinCondition without a FromJoinClause.
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.Empresa_ItemServ)
				Else
					' New conditions start with the Equal operand and are added to the
					' JoinParameter before being returned, so the next read finds them instead of
					' creating another.
					Dim jc As New JoinCondition(ColumnNames.Empresa_ItemServ, Parameters.Empresa_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property NumCot_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumCot_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.NumCot_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.NumCot_ItemServ, Parameters.NumCot_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property Serv_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.Serv_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.Serv_ItemServ, Parameters.Serv_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property CodForn_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.CodForn_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.CodForn_ItemServ, Parameters.CodForn_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property Preco_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.Preco_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.Preco_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.Preco_ItemServ, Parameters.Preco_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property Status_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.Status_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.Status_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.Status_ItemServ, Parameters.Status_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property QtdeCot_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeCot_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.QtdeCot_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.QtdeCot_ItemServ, Parameters.QtdeCot_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeSolicit_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.QtdeSolicit_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.QtdeSolicit_ItemServ, Parameters.QtdeSolicit_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property Unid_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.Unid_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.Unid_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.Unid_ItemServ, Parameters.Unid_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property NForn_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.NForn_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.NForn_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.NForn_ItemServ, Parameters.NForn_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property CondPag_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.CondPag_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.CondPag_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.CondPag_ItemServ, Parameters.CondPag_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

		Public ReadOnly Property ItemCot_ItemServ() As JoinCondition
			Get
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.ItemCot_ItemServ) Then
					return _clause.JoinConditions(ColumnNames.ItemCot_ItemServ)
				Else
					Dim jc As New JoinCondition(ColumnNames.ItemCot_ItemServ, Parameters.ItemCot_ItemServ, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCotacaoServ")
					_clause.AddJoinCondition(jc)
					Return jc
				End If
				
			End Get
		End Property

			Private _clause as JoinParameter
		End Class

		#End Region	

	End Class

	#End Region

	''' <summary>
	''' Factory for the command parameters, and each property calls CriaADODBAParameter on every
	''' read. The name is the column name with "@" in front. GetInsertCommand and AddJoinCondition
	''' strip the "@" to recover the column, so the part after "@" must stay equal to the
	''' ColumnNames constant.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public class Parameters

		
		''' <summary>
		''' SmallInt matches the Short property. The integer-typed parameters all pass 0 as their
		''' size.
		''' </summary>
		Public Shared ReadOnly Property Empresa_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItemServ", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_ItemServ", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_ItemServ As Parameter
			Get
				' VarChar with size 10; Unid_ItemServ below is defined the same way with size 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_ItemServ", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_ItemServ", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' The three Double columns use a different CriaADODBAParameter overload. It takes
		''' DataTypeEnum.adDouble instead of a SqlDbType, plus two numeric arguments, 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property Preco_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_ItemServ",DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Status_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_ItemServ", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeCot_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeCot_ItemServ",DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeSolicit_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeSolicit_ItemServ",DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_ItemServ", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NForn_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NForn_ItemServ", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CondPag_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CondPag_ItemServ", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ItemCot_ItemServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemCot_ItemServ", SqlDbType.SmallInt, 0)
			End Get
		End Property


	End Class

#Region "Common Class Listagem"

    ''' <summary>
    ''' COM-visible column-name list returned by ColumnNamesCOM. ColumnNames is marked not
    ''' COM-visible, so the same names are exposed here as instance properties and must stay in step
    ''' with those constants.
    ''' </summary>
    <ComClass()> _
    Public Class ItensCotacaoServColumnNames

		Public ReadOnly Property Empresa_ItemServ() As String
			Get
				Return "Empresa_ItemServ"
			End Get
		End Property

		Public ReadOnly Property NumCot_ItemServ() As String
			Get
				Return "NumCot_ItemServ"
			End Get
		End Property

		Public ReadOnly Property Serv_ItemServ() As String
			Get
				Return "Serv_ItemServ"
			End Get
		End Property

		Public ReadOnly Property CodForn_ItemServ() As String
			Get
				Return "CodForn_ItemServ"
			End Get
		End Property

		Public ReadOnly Property Preco_ItemServ() As String
			Get
				Return "Preco_ItemServ"
			End Get
		End Property

		Public ReadOnly Property Status_ItemServ() As String
			Get
				Return "Status_ItemServ"
			End Get
		End Property

		Public ReadOnly Property QtdeCot_ItemServ() As String
			Get
				Return "QtdeCot_ItemServ"
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_ItemServ() As String
			Get
				Return "QtdeSolicit_ItemServ"
			End Get
		End Property

		Public ReadOnly Property Unid_ItemServ() As String
			Get
				Return "Unid_ItemServ"
			End Get
		End Property

		Public ReadOnly Property NForn_ItemServ() As String
			Get
				Return "NForn_ItemServ"
			End Get
		End Property

		Public ReadOnly Property CondPag_ItemServ() As String
			Get
				Return "CondPag_ItemServ"
			End Get
		End Property

		Public ReadOnly Property ItemCot_ItemServ() As String
			Get
				Return "ItemCot_ItemServ"
			End Get
		End Property

	End Class

#End Region

	''' <summary>
	''' Column-name constants used by the typed properties and by the where, aggregate and join
	''' helpers. GetPrimaryKeyFields and GetInfoData repeat some of these names as string literals,
	''' so a rename has to reach those places too.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class ColumnNames
	
        Public Const Empresa_ItemServ As String = "Empresa_ItemServ"
        Public Const NumCot_ItemServ As String = "NumCot_ItemServ"
        Public Const Serv_ItemServ As String = "Serv_ItemServ"
        Public Const CodForn_ItemServ As String = "CodForn_ItemServ"
        Public Const Preco_ItemServ As String = "Preco_ItemServ"
        Public Const Status_ItemServ As String = "Status_ItemServ"
        Public Const QtdeCot_ItemServ As String = "QtdeCot_ItemServ"
        Public Const QtdeSolicit_ItemServ As String = "QtdeSolicit_ItemServ"
        Public Const Unid_ItemServ As String = "Unid_ItemServ"
        Public Const NForn_ItemServ As String = "NForn_ItemServ"
        Public Const CondPag_ItemServ As String = "CondPag_ItemServ"
        Public Const ItemCot_ItemServ As String = "ItemCot_ItemServ"

	End Class

	''' <summary>
	''' Holds one UAUADODB.Field per column for the typed properties to pass to GetField. It has no
	''' logic of its own.
	''' </summary>
	Private class MyFields

		Public Property Empresa_ItemServ() As UAUADODB.Field
			Get
				Return _Empresa_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Empresa_ItemServ = value
			End Set
		End Property
		Private _Empresa_ItemServ As UAUADODB.Field

		Public Property NumCot_ItemServ() As UAUADODB.Field
			Get
				Return _NumCot_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCot_ItemServ = value
			End Set
		End Property
		Private _NumCot_ItemServ As UAUADODB.Field

		Public Property Serv_ItemServ() As UAUADODB.Field
			Get
				Return _Serv_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Serv_ItemServ = value
			End Set
		End Property
		Private _Serv_ItemServ As UAUADODB.Field

		Public Property CodForn_ItemServ() As UAUADODB.Field
			Get
				Return _CodForn_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodForn_ItemServ = value
			End Set
		End Property
		Private _CodForn_ItemServ As UAUADODB.Field

		Public Property Preco_ItemServ() As UAUADODB.Field
			Get
				Return _Preco_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Preco_ItemServ = value
			End Set
		End Property
		Private _Preco_ItemServ As UAUADODB.Field

		Public Property Status_ItemServ() As UAUADODB.Field
			Get
				Return _Status_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Status_ItemServ = value
			End Set
		End Property
		Private _Status_ItemServ As UAUADODB.Field

		Public Property QtdeCot_ItemServ() As UAUADODB.Field
			Get
				Return _QtdeCot_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_QtdeCot_ItemServ = value
			End Set
		End Property
		Private _QtdeCot_ItemServ As UAUADODB.Field

		Public Property QtdeSolicit_ItemServ() As UAUADODB.Field
			Get
				Return _QtdeSolicit_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_QtdeSolicit_ItemServ = value
			End Set
		End Property
		Private _QtdeSolicit_ItemServ As UAUADODB.Field

		Public Property Unid_ItemServ() As UAUADODB.Field
			Get
				Return _Unid_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Unid_ItemServ = value
			End Set
		End Property
		Private _Unid_ItemServ As UAUADODB.Field

		Public Property NForn_ItemServ() As UAUADODB.Field
			Get
				Return _NForn_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NForn_ItemServ = value
			End Set
		End Property
		Private _NForn_ItemServ As UAUADODB.Field

		Public Property CondPag_ItemServ() As UAUADODB.Field
			Get
				Return _CondPag_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CondPag_ItemServ = value
			End Set
		End Property
		Private _CondPag_ItemServ As UAUADODB.Field

		Public Property ItemCot_ItemServ() As UAUADODB.Field
			Get
				Return _ItemCot_ItemServ
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ItemCot_ItemServ = value
			End Set
		End Property
		Private _ItemCot_ItemServ As UAUADODB.Field

	End Class

#Region "Metodos Adicionados"

''' <summary>
''' Single validation entry for AddNew, Insert and Alter, delegating to ValidaDadosNotNull. The
''' Try/Catch with a bare Throw rethrows the same exception with its stack trace, as in the other
''' methods of this region.
''' </summary>
Private Sub ValidaDados( objItensCotacaoServInfo as ItensCotacaoServInfo )
	Try
		ValidaDadosNotNull(objItensCotacaoServInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(CodForn_ItemServ As Integer,CondPag_ItemServ As Byte,Empresa_ItemServ As Short,NumCot_ItemServ As Integer,Serv_ItemServ As String)

End Sub

''' <summary>
''' Collects the names of invalid fields into a comma-terminated list. It then throws
''' ExceptionValoresInvalidos once, naming all of them.
''' </summary>
Private Sub ValidaDadosNotNull( objItensCotacaoServInfo as ItensCotacaoServInfo )

	Dim invalidos As String = ""

	Try
		
		' Only Nothing is rejected, so an empty Serv_ItemServ passes. With Serv_ItemServ set to
		' Nothing, the list becomes "Serv_ItemServ," and the exception carries that text as its
		' second argument.
		If ( objItensCotacaoServInfo.Serv_ItemServ Is Nothing ) Then
			invalidos = invalidos + "Serv_ItemServ,"
		End If
		
		If invalidos <> "" Then
			Throw new ExceptionValoresInvalidos("", invalidos)
		End If
		
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Upserts the Info into the loaded rows. If a row with the same key is already loaded, it becomes
''' current and is overwritten; otherwise a new row is added. Validation runs first, so an Info with
''' Serv_ItemServ set to Nothing changes nothing.
''' </summary>
Public Overloads Sub AddNew( objItensCotacaoServInfo as ItensCotacaoServInfo )

	Try

		ValidaDados(objItensCotacaoServInfo)

		'se o Dao não possuir registros, efetuar apenas o Add()
		'para evitar de varrer a tabela à procura da chave primária
		If ( MyBase.RowCount <> 0 ) Then

			
			'Efetuar o Add somente quando a referencia da chave primária 
			'não existir

			MyBase.FindByPrimaryKey(objItensCotacaoServInfo)

			' EOF after FindByPrimaryKey means no loaded row has this key. Otherwise the matching
			' row stays current and the assignments below overwrite it. Calling this twice with
			' the same five key values therefore leaves one row holding the second call's values.
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If

		' The four key columns here, and CondPag and ItemCot below, are copied without a null
		' check. The six columns in between take their null state from the Info through
		' IsColumnNull, so a null in the Info stays null here rather than becoming a default
		' value.
		Empresa_ItemServ = objItensCotacaoServInfo.Empresa_ItemServ
		NumCot_ItemServ = objItensCotacaoServInfo.NumCot_ItemServ
		Serv_ItemServ = objItensCotacaoServInfo.Serv_ItemServ
		CodForn_ItemServ = objItensCotacaoServInfo.CodForn_ItemServ
		If ( objItensCotacaoServInfo.IsColumnNull(objItensCotacaoServInfo.ColumnNames.Preco_ItemServ) ) Then
			MyBase.SetColumnNull( objItensCotacaoServInfo.ColumnNames.Preco_ItemServ )
		Else
			Preco_ItemServ = objItensCotacaoServInfo.Preco_ItemServ
		End If
		If ( objItensCotacaoServInfo.IsColumnNull(objItensCotacaoServInfo.ColumnNames.Status_ItemServ) ) Then
			MyBase.SetColumnNull( objItensCotacaoServInfo.ColumnNames.Status_ItemServ )
		Else
			Status_ItemServ = objItensCotacaoServInfo.Status_ItemServ
		End If
		If ( objItensCotacaoServInfo.IsColumnNull(objItensCotacaoServInfo.ColumnNames.QtdeCot_ItemServ) ) Then
			MyBase.SetColumnNull( objItensCotacaoServInfo.ColumnNames.QtdeCot_ItemServ )
		Else
			QtdeCot_ItemServ = objItensCotacaoServInfo.QtdeCot_ItemServ
		End If
		If ( objItensCotacaoServInfo.IsColumnNull(objItensCotacaoServInfo.ColumnNames.QtdeSolicit_ItemServ) ) Then
			MyBase.SetColumnNull( objItensCotacaoServInfo.ColumnNames.QtdeSolicit_ItemServ )
		Else
			QtdeSolicit_ItemServ = objItensCotacaoServInfo.QtdeSolicit_ItemServ
		End If
		If ( objItensCotacaoServInfo.IsColumnNull(objItensCotacaoServInfo.ColumnNames.Unid_ItemServ) ) Then
			MyBase.SetColumnNull( objItensCotacaoServInfo.ColumnNames.Unid_ItemServ )
		Else
			Unid_ItemServ = objItensCotacaoServInfo.Unid_ItemServ
		End If
		If ( objItensCotacaoServInfo.IsColumnNull(objItensCotacaoServInfo.ColumnNames.NForn_ItemServ) ) Then
			MyBase.SetColumnNull( objItensCotacaoServInfo.ColumnNames.NForn_ItemServ )
		Else
			NForn_ItemServ = objItensCotacaoServInfo.NForn_ItemServ
		End If
		CondPag_ItemServ = objItensCotacaoServInfo.CondPag_ItemServ
		ItemCot_ItemServ = objItensCotacaoServInfo.ItemCot_ItemServ

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates, then hands the Info to the base Insert. An exception from either step reaches the
''' caller unchanged.
''' </summary>
Public Sub Insert( objItensCotacaoServInfo as ItensCotacaoServInfo )

	Try

		ValidaDados(objItensCotacaoServInfo)

		MyBase.Insert( objItensCotacaoServInfo )
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Same shape as Insert, ending in the base Alter.
''' </summary>
Public Sub Alter( objItensCotacaoServInfo as ItensCotacaoServInfo )

	Try

		ValidaDados( objItensCotacaoServInfo )

		MyBase.Alter( objItensCotacaoServInfo )
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Builds an Info holding only the five key values and delegates to the Info overload, so both
''' overloads share one delete path.
''' </summary>
Public Sub Delete(CodForn_ItemServ As Integer,CondPag_ItemServ As Byte,Empresa_ItemServ As Short,NumCot_ItemServ As Integer,Serv_ItemServ As String)

	Try

		ValidaDELETE(CodForn_ItemServ, CondPag_ItemServ, Empresa_ItemServ, NumCot_ItemServ, Serv_ItemServ)

		' Only the key fields are set. The Info overload itself reads nothing else from this
		' object.
		Dim objItensCotacaoServInfo as New ItensCotacaoServInfo()

		objItensCotacaoServInfo.CodForn_ItemServ = CodForn_ItemServ
		objItensCotacaoServInfo.CondPag_ItemServ = CondPag_ItemServ
		objItensCotacaoServInfo.Empresa_ItemServ = Empresa_ItemServ
		objItensCotacaoServInfo.NumCot_ItemServ = NumCot_ItemServ
		objItensCotacaoServInfo.Serv_ItemServ = Serv_ItemServ

		Delete (objItensCotacaoServInfo)

	Catch ex As Exception
		Throw
	End Try
End Sub


''' <summary>
''' Runs the base Delete, then removes the same key from this object's loaded rows, and finally
''' restores the caller's position.
''' </summary>
Public Sub Delete( objItensCotacaoServInfo as ItensCotacaoServInfo )

	Dim itensCotacaoServBO As New ItensCotacaoServ()

	Try

		ValidaDELETE(objItensCotacaoServInfo.CodForn_ItemServ,objItensCotacaoServInfo.CondPag_ItemServ,objItensCotacaoServInfo.Empresa_ItemServ,objItensCotacaoServInfo.NumCot_ItemServ,objItensCotacaoServInfo.Serv_ItemServ)

		' MyBase.Delete receives the whole Info, while the block below uses only its five key
		' fields.
		MyBase.Delete(objItensCotacaoServInfo )


		' O valor da Tabela somente será 0 quando todos os registros
		' forem excluidos
		If MyBase.RowCount <> 0 Then
			' Armazena a posição atual no recordset
			MyBase.ArmazenarPosicaoEFiltro()

			' A fresh Info that carries just the key is used for the lookup.
			Dim _ItensCotacaoServInfo As New ItensCotacaoServInfo()

			_ItensCotacaoServInfo.CodForn_ItemServ = objItensCotacaoServInfo.CodForn_ItemServ
			_ItensCotacaoServInfo.CondPag_ItemServ = objItensCotacaoServInfo.CondPag_ItemServ
			_ItensCotacaoServInfo.Empresa_ItemServ = objItensCotacaoServInfo.Empresa_ItemServ
			_ItensCotacaoServInfo.NumCot_ItemServ = objItensCotacaoServInfo.NumCot_ItemServ
			_ItensCotacaoServInfo.Serv_ItemServ = objItensCotacaoServInfo.Serv_ItemServ

			' FindByPrimaryKey leaves DefaultView on the match or at EOF. That is why the position
			' was stored before this call and is restored by RestaurarPosicaoFiltro once the row
			' is gone.
			MyBase.FindByPrimaryKey(_ItensCotacaoServInfo)
			' If the key is not among the loaded rows, nothing is removed. Otherwise the current
			' row is deleted and AcceptChanges applies to that row alone.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If

			MyBase.RestaurarPosicaoFiltro()

		End If

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Copies the current row into a new Info, for callers that work with Info objects rather than with
''' the entity.
''' </summary>
Public Function GetInfoData() As ItensCotacaoServInfo

	Dim info As New ItensCotacaoServInfo()

	' The check fails when there is no current row, that is, when EOF or BOF is set. In that
	' case the returned info keeps its default values.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

		info.Empresa_ItemServ = Me.Empresa_ItemServ
		info.NumCot_ItemServ = Me.NumCot_ItemServ
		info.Serv_ItemServ = Me.Serv_ItemServ
		info.CodForn_ItemServ = Me.CodForn_ItemServ
		' The six nullable columns are copied only when not null, so a null leaves the Info
		' property at its default. The literals equal the ColumnNames constants.
		If Not MyBase.IsColumnNull("Preco_ItemServ") Then
			info.Preco_ItemServ = Me.Preco_ItemServ
		End If
		If Not MyBase.IsColumnNull("Status_ItemServ") Then
			info.Status_ItemServ = Me.Status_ItemServ
		End If
		If Not MyBase.IsColumnNull("QtdeCot_ItemServ") Then
			info.QtdeCot_ItemServ = Me.QtdeCot_ItemServ
		End If
		If Not MyBase.IsColumnNull("QtdeSolicit_ItemServ") Then
			info.QtdeSolicit_ItemServ = Me.QtdeSolicit_ItemServ
		End If
		If Not MyBase.IsColumnNull("Unid_ItemServ") Then
			info.Unid_ItemServ = Me.Unid_ItemServ
		End If
		If Not MyBase.IsColumnNull("NForn_ItemServ") Then
			info.NForn_ItemServ = Me.NForn_ItemServ
		End If
		' CondPag and ItemCot, like the four key columns above, are read without an IsColumnNull
		' test, matching how AddNew copies them.
		info.CondPag_ItemServ = Me.CondPag_ItemServ
		info.ItemCot_ItemServ = Me.ItemCot_ItemServ
	End If

	Return info

End Function

#End Region

End Class
