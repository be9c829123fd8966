' Maps rows of the VendaDescontoImposto table onto an entity built on SqlClientEntity, whose
' recordset cursor supplies the current row that every typed and string property reads and writes.
' Rows come in through LoadAll or LoadByPrimaryKey, which pass SQL text to the base LoadFromSql.
' Changes go out through the insert, update and delete command builders that the base class calls,
' which share the parameter set from CreateParameters and the single key Num_vdi. The nested
' Where, Aggregate and Join clause classes add filter, aggregate and join conditions to the
' entity's Query and keep one cached object per column until reset. The info-based AddNew, Insert,
' Alter and Delete methods validate a VendaDescontoImpostoInfo before delegating, and GetInfoData
' copies the current row back out.
Imports System
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Each instance keeps its own lazily created Where, Aggregate and Joins objects and its own
''' MyFields holder, so conditions built on one instance stay on that instance's Query.
''' </summary>
Public MustInherit Class _VendaDescontoImposto
	Inherits SqlClientEntity

		Public Sub New() 
			' QuerySource is the table name placed in every SQL string built below. The where
			' tear-offs also use it to register parameters, so it must be set before any load or
			' clause use.
			Me.QuerySource = "VendaDescontoImposto"
		End Sub

	#Region "AddNew Method (ADO)"	

		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
		
	#End Region	

	#Region "LoadAll Method"	
		''' <summary>
		''' Passing Nothing for the parameters sends plain SELECT * text with no declarations, and
		''' the base LoadFromSql's Boolean result is returned unchanged.
		''' </summary>
		Public Function LoadAll() As Boolean 
			Dim parameters As ListDictionary = Nothing
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		End Function
		
	#End Region	

	#Region "LoadByPrimaryKey Method"	

		''' <summary>
		''' Loads at most the row whose identity key equals Num_vdi. The dictionary pairs the
		''' Num_vdi parameter object with the value, and that same dictionary drives both the
		''' declaration text and the values handed to LoadFromSql.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(Num_vdi As Long) As Boolean
			Dim parameters As ListDictionary = New ListDictionary()
			
			parameters.Add(_VendaDescontoImposto.Parameters.Num_vdi, Num_vdi)
			Dim wherePrimary As String = ""
			' The declaration text produced from the parameter dictionary comes first, so the
			' WHERE condition that follows can refer to the parameter by name.
			Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(parameters, IDictionary))
			' wherePrimary is still empty when it is concatenated here, so this string ends with
			' the WHERE keyword. The key condition is joined on only in the LoadFromSql call.
			sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimary
			' The condition text comes from the base class, which builds it from
			' GetPrimaryKeyFields, here the single column Num_vdi.
			wherePrimary = MyBase.GetWherePrimaryKey()
			Return MyBase.LoadFromSql(sql+wherePrimary, parameters, UAUADODB.CommandTypeEnum.adCmdText)
			
		End Function

	#End Region	

	#Region "ColumnNames COM"	

		Private avc As VendaDescontoImpostoColumnNames
		''' <summary>
		''' Creates the COM-visible column-name object on first call and returns that same instance
		''' afterwards. COM clients cannot reach the constants in ColumnNames, so this is how they
		''' get the same strings.
		''' </summary>
		Public Function ColumnNamesCOM() As VendaDescontoImpostoColumnNames
			If avc Is Nothing Then
				avc = New VendaDescontoImpostoColumnNames()
			End If
			Return avc
		End Function
		
	#End Region	

	#Region "Properties"	

		''' <summary>
		''' Every typed property follows this pattern: the holder in fields and the column name go
		''' to GetField, and a typed getter or setter converts the value for the current row. The
		''' result depends on where the cursor sits, so move it with Item or a load first.
		''' </summary>
		Public Overridable Property Empresa_vdi() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vdi, ColumnNames.Empresa_vdi))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(fields.Empresa_vdi, ColumnNames.Empresa_vdi), Value)
			End Set
		End Property

		Public Overridable Property Obra_vdi() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_vdi, ColumnNames.Obra_vdi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Obra_vdi, ColumnNames.Obra_vdi), Value)
			End Set
		End Property

		Public Overridable Property NumVend_vdi() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vdi, ColumnNames.NumVend_vdi))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumVend_vdi, ColumnNames.NumVend_vdi), Value)
			End Set
		End Property

		Public Overridable Property TipoParc_vdi() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.TipoParc_vdi, ColumnNames.TipoParc_vdi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.TipoParc_vdi, ColumnNames.TipoParc_vdi), Value)
			End Set
		End Property

		Public Overridable Property NumParc_vdi() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_vdi, ColumnNames.NumParc_vdi))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumParc_vdi, ColumnNames.NumParc_vdi), Value)
			End Set
		End Property

		Public Overridable Property NumParcGer_vdi() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_vdi, ColumnNames.NumParcGer_vdi))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_vdi, ColumnNames.NumParcGer_vdi), Value)
			End Set
		End Property

		Public Overridable Property CodDescCon_vdi() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodDescCon_vdi, ColumnNames.CodDescCon_vdi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CodDescCon_vdi, ColumnNames.CodDescCon_vdi), Value)
			End Set
		End Property

		Public Overridable Property CAP_vdi() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CAP_vdi, ColumnNames.CAP_vdi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CAP_vdi, ColumnNames.CAP_vdi), Value)
			End Set
		End Property

		''' <summary>
		''' The three Double columns are read and written as Double here, while their parameters are
		''' built with the ADO double type and two extra numeric arguments.
		''' </summary>
		Public Overridable Property ValBase_vdi() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBase_vdi, ColumnNames.ValBase_vdi))
			End Get
			Set
				MyBase.SetDouble(MyBase.GetField(fields.ValBase_vdi, ColumnNames.ValBase_vdi), Value)
			End Set
		End Property

		Public Overridable Property PorcImposto_vdi() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcImposto_vdi, ColumnNames.PorcImposto_vdi))
			End Get
			Set
				MyBase.SetDouble(MyBase.GetField(fields.PorcImposto_vdi, ColumnNames.PorcImposto_vdi), Value)
			End Set
		End Property

		Public Overridable Property ValImposto_vdi() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValImposto_vdi, ColumnNames.ValImposto_vdi))
			End Get
			Set
				MyBase.SetDouble(MyBase.GetField(fields.ValImposto_vdi, ColumnNames.ValImposto_vdi), Value)
			End Set
		End Property

		Public Overridable Property HistLanc_vdi() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.HistLanc_vdi, ColumnNames.HistLanc_vdi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.HistLanc_vdi, ColumnNames.HistLanc_vdi), Value)
			End Set
		End Property

		''' <summary>
		''' Num_vdi is both the primary key and the identity column. AddNew(info) never assigns it,
		''' so a new row gets its value from SCOPE_IDENTITY when the insert command runs.
		''' </summary>
		Public Overridable Property Num_vdi() As Long
			Get
				Return MyBase.GetLong(MyBase.GetField(fields.Num_vdi, ColumnNames.Num_vdi))
			End Get
			Set
				MyBase.SetLong(MyBase.GetField(fields.Num_vdi, ColumnNames.Num_vdi), Value)
			End Set
		End Property

		''' <summary>
		''' TipoImposto_vdi is held as Byte, which matches the TinyInt parameter, so only values
		''' from 0 to 255 fit.
		''' </summary>
		Public Overridable Property TipoImposto_vdi() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.TipoImposto_vdi, ColumnNames.TipoImposto_vdi))
			End Get
			Set
				MyBase.SetByte(MyBase.GetField(fields.TipoImposto_vdi, ColumnNames.TipoImposto_vdi), Value)
			End Set
		End Property


		#Region "String Properties"	

		''' <summary>
		''' Each s_ property gives a string view of one column. A null column reads as String.Empty
		''' and never reaches the typed conversion, so the typed getter is never asked to convert a
		''' null.
		''' </summary>
		Public Overridable Property s_Empresa_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Empresa_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vdi, ColumnNames.Empresa_vdi))
			End Get
			Set		
				' Writing String.Empty stores a database null instead of a value. For example,
				' s_Empresa_vdi = "" leaves the column null, while "3" is converted and goes
				' through the Empresa_vdi setter.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Empresa_vdi)
				Else
					' Text that is not empty is converted by the base helper and then assigned
					' through the typed property. Any conversion failure therefore surfaces here,
					' before the column changes.
					Me.Empresa_vdi = MyBase.SetShortAsString(value)
				End If			
			End Set
		End Property

		''' <summary>
		''' For text columns the empty string and null cannot be told apart: a stored "" reads back
		''' as String.Empty, and assigning "" through this property writes null, not an empty
		''' string.
		''' </summary>
		Public Overridable Property s_Obra_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Obra_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vdi, ColumnNames.Obra_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Obra_vdi)
				Else
					Me.Obra_vdi = MyBase.SetStringAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_NumVend_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumVend_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vdi, ColumnNames.NumVend_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumVend_vdi)
				Else
					Me.NumVend_vdi = MyBase.SetIntegerAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_TipoParc_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.TipoParc_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParc_vdi, ColumnNames.TipoParc_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.TipoParc_vdi)
				Else
					Me.TipoParc_vdi = MyBase.SetStringAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_NumParc_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumParc_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_vdi, ColumnNames.NumParc_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumParc_vdi)
				Else
					Me.NumParc_vdi = MyBase.SetIntegerAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_NumParcGer_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumParcGer_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_vdi, ColumnNames.NumParcGer_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumParcGer_vdi)
				Else
					Me.NumParcGer_vdi = MyBase.SetIntegerAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_CodDescCon_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodDescCon_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDescCon_vdi, ColumnNames.CodDescCon_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodDescCon_vdi)
				Else
					Me.CodDescCon_vdi = MyBase.SetStringAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_CAP_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CAP_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_vdi, ColumnNames.CAP_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CAP_vdi)
				Else
					Me.CAP_vdi = MyBase.SetStringAsString(value)
				End If			
			End Set
		End Property

		''' <summary>
		''' A null ValBase_vdi reads as an empty string instead of a formatted zero, which lets
		''' callers tell a missing amount from 0.
		''' </summary>
		Public Overridable Property s_ValBase_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ValBase_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBase_vdi, ColumnNames.ValBase_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.ValBase_vdi)
				Else
					Me.ValBase_vdi = MyBase.SetDoubleAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_PorcImposto_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.PorcImposto_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcImposto_vdi, ColumnNames.PorcImposto_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.PorcImposto_vdi)
				Else
					Me.PorcImposto_vdi = MyBase.SetDoubleAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_ValImposto_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ValImposto_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValImposto_vdi, ColumnNames.ValImposto_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.ValImposto_vdi)
				Else
					Me.ValImposto_vdi = MyBase.SetDoubleAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_HistLanc_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.HistLanc_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_vdi, ColumnNames.HistLanc_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.HistLanc_vdi)
				Else
					Me.HistLanc_vdi = MyBase.SetStringAsString(value)
				End If			
			End Set
		End Property

		''' <summary>
		''' Assigning "" here nulls the key column of the current row. Num_vdi is the column that
		''' the update and delete conditions are built from.
		''' </summary>
		Public Overridable Property s_Num_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Num_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_vdi, ColumnNames.Num_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Num_vdi)
				Else
					Me.Num_vdi = MyBase.SetLongAsString(value)
				End If			
			End Set
		End Property

		Public Overridable Property s_TipoImposto_vdi() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.TipoImposto_vdi) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoImposto_vdi, ColumnNames.TipoImposto_vdi))
			End Get
			Set		
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.TipoImposto_vdi)
				Else
					Me.TipoImposto_vdi = MyBase.SetByteAsString(value)
				End If			
			End Set
		End Property


		#End Region	

	#End Region	

	#Region "Where Clause"
		#Region "TearOff's"	

		''' <summary>
		''' Builds equality filters on the owning entity's Query, one lazily cached WhereParameter
		''' per column. Obtain it through the entity's Where property so that all callers share one
		''' cache.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause

			#Region "Nested Where Clause TearOff's COM"	
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffWhereParameter

				Public Sub New(clause As WhereClause)
					Me._clause = clause
				End Sub
			
	
				Public ReadOnly Property Empresa_vdi() As WhereParameter
					Get
						' The operand is fixed to Equal at creation. The column name and the
						' parameter object from Parameters are stored together so the Query can
						' name the column and bind the value.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vdi, _VendaDescontoImposto.Parameters.Empresa_vdi, WhereParameter.Operand.Equal)
						' Registration is keyed by the entity's QuerySource, so the condition
						' applies to this table even when joins bring in other tables.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vdi, _VendaDescontoImposto.Parameters.Obra_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumVend_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vdi, _VendaDescontoImposto.Parameters.NumVend_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoParc_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParc_vdi, _VendaDescontoImposto.Parameters.TipoParc_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParc_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_vdi, _VendaDescontoImposto.Parameters.NumParc_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcGer_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_vdi, _VendaDescontoImposto.Parameters.NumParcGer_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodDescCon_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDescCon_vdi, _VendaDescontoImposto.Parameters.CodDescCon_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CAP_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_vdi, _VendaDescontoImposto.Parameters.CAP_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValBase_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBase_vdi, _VendaDescontoImposto.Parameters.ValBase_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcImposto_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcImposto_vdi, _VendaDescontoImposto.Parameters.PorcImposto_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValImposto_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ValImposto_vdi, _VendaDescontoImposto.Parameters.ValImposto_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property HistLanc_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_vdi, _VendaDescontoImposto.Parameters.HistLanc_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vdi, _VendaDescontoImposto.Parameters.Num_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoImposto_vdi() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_vdi, _VendaDescontoImposto.Parameters.TipoImposto_vdi, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				''' <summary>
				''' The back reference gives the tear-off access to the clause's private _entity
				''' field, which is reachable because the tear-off is nested inside WhereClause.
				''' </summary>
				Private _clause as WhereClause
			End Class
			#End Region	

			''' <summary>
			''' The first read creates and registers the condition through TearOff, and later reads
			''' return the cached object without registering again. For example, reading
			''' Where.Empresa_vdi twice yields one condition.
			''' </summary>
			Public ReadOnly Property Empresa_vdi() As WhereParameter 
				Get
					If _Empresa_vdi_W Is Nothing Then
						_Empresa_vdi_W = TearOff.Empresa_vdi
					End If
					Return _Empresa_vdi_W
				End Get
			End Property

			Public ReadOnly Property Obra_vdi() As WhereParameter 
				Get
					If _Obra_vdi_W Is Nothing Then
						_Obra_vdi_W = TearOff.Obra_vdi
					End If
					Return _Obra_vdi_W
				End Get
			End Property

			Public ReadOnly Property NumVend_vdi() As WhereParameter 
				Get
					If _NumVend_vdi_W Is Nothing Then
						_NumVend_vdi_W = TearOff.NumVend_vdi
					End If
					Return _NumVend_vdi_W
				End Get
			End Property

			Public ReadOnly Property TipoParc_vdi() As WhereParameter 
				Get
					If _TipoParc_vdi_W Is Nothing Then
						_TipoParc_vdi_W = TearOff.TipoParc_vdi
					End If
					Return _TipoParc_vdi_W
				End Get
			End Property

			Public ReadOnly Property NumParc_vdi() As WhereParameter 
				Get
					If _NumParc_vdi_W Is Nothing Then
						_NumParc_vdi_W = TearOff.NumParc_vdi
					End If
					Return _NumParc_vdi_W
				End Get
			End Property

			Public ReadOnly Property NumParcGer_vdi() As WhereParameter 
				Get
					If _NumParcGer_vdi_W Is Nothing Then
						_NumParcGer_vdi_W = TearOff.NumParcGer_vdi
					End If
					Return _NumParcGer_vdi_W
				End Get
			End Property

			Public ReadOnly Property CodDescCon_vdi() As WhereParameter 
				Get
					If _CodDescCon_vdi_W Is Nothing Then
						_CodDescCon_vdi_W = TearOff.CodDescCon_vdi
					End If
					Return _CodDescCon_vdi_W
				End Get
			End Property

			Public ReadOnly Property CAP_vdi() As WhereParameter 
				Get
					If _CAP_vdi_W Is Nothing Then
						_CAP_vdi_W = TearOff.CAP_vdi
					End If
					Return _CAP_vdi_W
				End Get
			End Property

			Public ReadOnly Property ValBase_vdi() As WhereParameter 
				Get
					If _ValBase_vdi_W Is Nothing Then
						_ValBase_vdi_W = TearOff.ValBase_vdi
					End If
					Return _ValBase_vdi_W
				End Get
			End Property

			Public ReadOnly Property PorcImposto_vdi() As WhereParameter 
				Get
					If _PorcImposto_vdi_W Is Nothing Then
						_PorcImposto_vdi_W = TearOff.PorcImposto_vdi
					End If
					Return _PorcImposto_vdi_W
				End Get
			End Property

			Public ReadOnly Property ValImposto_vdi() As WhereParameter 
				Get
					If _ValImposto_vdi_W Is Nothing Then
						_ValImposto_vdi_W = TearOff.ValImposto_vdi
					End If
					Return _ValImposto_vdi_W
				End Get
			End Property

			Public ReadOnly Property HistLanc_vdi() As WhereParameter 
				Get
					If _HistLanc_vdi_W Is Nothing Then
						_HistLanc_vdi_W = TearOff.HistLanc_vdi
					End If
					Return _HistLanc_vdi_W
				End Get
			End Property

			Public ReadOnly Property Num_vdi() As WhereParameter 
				Get
					If _Num_vdi_W Is Nothing Then
						_Num_vdi_W = TearOff.Num_vdi
					End If
					Return _Num_vdi_W
				End Get
			End Property

			Public ReadOnly Property TipoImposto_vdi() As WhereParameter 
				Get
					If _TipoImposto_vdi_W Is Nothing Then
						_TipoImposto_vdi_W = TearOff.TipoImposto_vdi
					End If
					Return _TipoImposto_vdi_W
				End Get
			End Property


			''' <summary>
			''' One cache slot per column; Nothing means no condition has been registered for that
			''' column since construction or the last reset.
			''' </summary>
			Private _Empresa_vdi_W As WhereParameter = Nothing
			Private _Obra_vdi_W As WhereParameter = Nothing
			Private _NumVend_vdi_W As WhereParameter = Nothing
			Private _TipoParc_vdi_W As WhereParameter = Nothing
			Private _NumParc_vdi_W As WhereParameter = Nothing
			Private _NumParcGer_vdi_W As WhereParameter = Nothing
			Private _CodDescCon_vdi_W As WhereParameter = Nothing
			Private _CAP_vdi_W As WhereParameter = Nothing
			Private _ValBase_vdi_W As WhereParameter = Nothing
			Private _PorcImposto_vdi_W As WhereParameter = Nothing
			Private _ValImposto_vdi_W As WhereParameter = Nothing
			Private _HistLanc_vdi_W As WhereParameter = Nothing
			Private _Num_vdi_W As WhereParameter = Nothing
			Private _TipoImposto_vdi_W As WhereParameter = Nothing

			''' <summary>
			''' Clears every cached WhereParameter and flushes the Query's where list together. If
			''' only the Query were flushed, the cached objects would be returned on later reads
			''' without being registered again, and their filters would silently vanish.
			''' </summary>
			Public Sub WhereClauseReset()

				_Empresa_vdi_W = Nothing
				_Obra_vdi_W = Nothing
				_NumVend_vdi_W = Nothing
				_TipoParc_vdi_W = Nothing
				_NumParc_vdi_W = Nothing
				_NumParcGer_vdi_W = Nothing
				_CodDescCon_vdi_W = Nothing
				_CAP_vdi_W = Nothing
				_ValBase_vdi_W = Nothing
				_PorcImposto_vdi_W = Nothing
				_ValImposto_vdi_W = Nothing
				_HistLanc_vdi_W = Nothing
				_Num_vdi_W = Nothing
				_TipoImposto_vdi_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _tearOff As TearOffWhereParameter
			''' <summary>
			''' The tear-off is created once per WhereClause and holds a reference back to it.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "Where Clause Constructors"
			
			''' <summary>
			''' The entity passed in supplies both Query and QuerySource for every condition
			''' registered later.
			''' </summary>
			Public Sub New(entity As BusinessEntity)
				Me._entity = entity
			End Sub
						
			Private _entity As BusinessEntity
			#End Region	

		End Class

		#End Region	

		#Region "Aggregate Clause"
		#Region "TearOff's"	

		''' <summary>
		''' Mirrors WhereClause for aggregates: each column property caches one AggregateParameter
		''' that its tear-off registered with the entity's Query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class AggregateClause

			Public Sub New(entity As BusinessEntity)
				Me._entity = entity
			End Sub
					
			''' <summary>
			''' As with the where properties, repeated reads return the cached parameter, so the
			''' Query receives each column's aggregate only once until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property Empresa_vdi() As AggregateParameter
				Get
					If _Empresa_vdi_W Is Nothing Then
						_Empresa_vdi_W = TearOff.Empresa_vdi
					End If
					Return _Empresa_vdi_W
				End Get
			End Property

			Public ReadOnly Property Obra_vdi() As AggregateParameter
				Get
					If _Obra_vdi_W Is Nothing Then
						_Obra_vdi_W = TearOff.Obra_vdi
					End If
					Return _Obra_vdi_W
				End Get
			End Property

			Public ReadOnly Property NumVend_vdi() As AggregateParameter
				Get
					If _NumVend_vdi_W Is Nothing Then
						_NumVend_vdi_W = TearOff.NumVend_vdi
					End If
					Return _NumVend_vdi_W
				End Get
			End Property

			Public ReadOnly Property TipoParc_vdi() As AggregateParameter
				Get
					If _TipoParc_vdi_W Is Nothing Then
						_TipoParc_vdi_W = TearOff.TipoParc_vdi
					End If
					Return _TipoParc_vdi_W
				End Get
			End Property

			Public ReadOnly Property NumParc_vdi() As AggregateParameter
				Get
					If _NumParc_vdi_W Is Nothing Then
						_NumParc_vdi_W = TearOff.NumParc_vdi
					End If
					Return _NumParc_vdi_W
				End Get
			End Property

			Public ReadOnly Property NumParcGer_vdi() As AggregateParameter
				Get
					If _NumParcGer_vdi_W Is Nothing Then
						_NumParcGer_vdi_W = TearOff.NumParcGer_vdi
					End If
					Return _NumParcGer_vdi_W
				End Get
			End Property

			Public ReadOnly Property CodDescCon_vdi() As AggregateParameter
				Get
					If _CodDescCon_vdi_W Is Nothing Then
						_CodDescCon_vdi_W = TearOff.CodDescCon_vdi
					End If
					Return _CodDescCon_vdi_W
				End Get
			End Property

			Public ReadOnly Property CAP_vdi() As AggregateParameter
				Get
					If _CAP_vdi_W Is Nothing Then
						_CAP_vdi_W = TearOff.CAP_vdi
					End If
					Return _CAP_vdi_W
				End Get
			End Property

			Public ReadOnly Property ValBase_vdi() As AggregateParameter
				Get
					If _ValBase_vdi_W Is Nothing Then
						_ValBase_vdi_W = TearOff.ValBase_vdi
					End If
					Return _ValBase_vdi_W
				End Get
			End Property

			Public ReadOnly Property PorcImposto_vdi() As AggregateParameter
				Get
					If _PorcImposto_vdi_W Is Nothing Then
						_PorcImposto_vdi_W = TearOff.PorcImposto_vdi
					End If
					Return _PorcImposto_vdi_W
				End Get
			End Property

			Public ReadOnly Property ValImposto_vdi() As AggregateParameter
				Get
					If _ValImposto_vdi_W Is Nothing Then
						_ValImposto_vdi_W = TearOff.ValImposto_vdi
					End If
					Return _ValImposto_vdi_W
				End Get
			End Property

			Public ReadOnly Property HistLanc_vdi() As AggregateParameter
				Get
					If _HistLanc_vdi_W Is Nothing Then
						_HistLanc_vdi_W = TearOff.HistLanc_vdi
					End If
					Return _HistLanc_vdi_W
				End Get
			End Property

			Public ReadOnly Property Num_vdi() As AggregateParameter
				Get
					If _Num_vdi_W Is Nothing Then
						_Num_vdi_W = TearOff.Num_vdi
					End If
					Return _Num_vdi_W
				End Get
			End Property

			Public ReadOnly Property TipoImposto_vdi() As AggregateParameter
				Get
					If _TipoImposto_vdi_W Is Nothing Then
						_TipoImposto_vdi_W = TearOff.TipoImposto_vdi
					End If
					Return _TipoImposto_vdi_W
				End Get
			End Property


			Private _Empresa_vdi_W As AggregateParameter = Nothing
			Private _Obra_vdi_W As AggregateParameter = Nothing
			Private _NumVend_vdi_W As AggregateParameter = Nothing
			Private _TipoParc_vdi_W As AggregateParameter = Nothing
			Private _NumParc_vdi_W As AggregateParameter = Nothing
			Private _NumParcGer_vdi_W As AggregateParameter = Nothing
			Private _CodDescCon_vdi_W As AggregateParameter = Nothing
			Private _CAP_vdi_W As AggregateParameter = Nothing
			Private _ValBase_vdi_W As AggregateParameter = Nothing
			Private _PorcImposto_vdi_W As AggregateParameter = Nothing
			Private _ValImposto_vdi_W As AggregateParameter = Nothing
			Private _HistLanc_vdi_W As AggregateParameter = Nothing
			Private _Num_vdi_W As AggregateParameter = Nothing
			Private _TipoImposto_vdi_W As AggregateParameter = Nothing

			Public Sub AggregateClauseReset()

				_Empresa_vdi_W = Nothing
				_Obra_vdi_W = Nothing
				_NumVend_vdi_W = Nothing
				_TipoParc_vdi_W = Nothing
				_NumParc_vdi_W = Nothing
				_NumParcGer_vdi_W = Nothing
				_CodDescCon_vdi_W = Nothing
				_CAP_vdi_W = Nothing
				_ValBase_vdi_W = Nothing
				_PorcImposto_vdi_W = Nothing
				_ValImposto_vdi_W = Nothing
				_HistLanc_vdi_W = Nothing
				_Num_vdi_W = Nothing
				_TipoImposto_vdi_W = Nothing
				' Clearing the caches and flushing the Query's aggregate list go together for the
				' same reason as in WhereClauseReset: a cached parameter that was flushed would
				' never be re-added.
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			#Region "AggregateParameter TearOff's"
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffAggregateParameter

				Public Sub New(clause As AggregateClause)
					Me._clause = clause
				End Sub
			
		
			Public ReadOnly Property Empresa_vdi() As AggregateParameter
				Get
					' The parameter carries only the column name and the parameter object. How it
					' aggregates is left to the AggregateParameter and to the Query.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vdi, _VendaDescontoImposto.Parameters.Empresa_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vdi, _VendaDescontoImposto.Parameters.Obra_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vdi, _VendaDescontoImposto.Parameters.NumVend_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoParc_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParc_vdi, _VendaDescontoImposto.Parameters.TipoParc_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_vdi, _VendaDescontoImposto.Parameters.NumParc_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_vdi, _VendaDescontoImposto.Parameters.NumParcGer_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDescCon_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDescCon_vdi, _VendaDescontoImposto.Parameters.CodDescCon_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_vdi, _VendaDescontoImposto.Parameters.CAP_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBase_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBase_vdi, _VendaDescontoImposto.Parameters.ValBase_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcImposto_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcImposto_vdi, _VendaDescontoImposto.Parameters.PorcImposto_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValImposto_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValImposto_vdi, _VendaDescontoImposto.Parameters.ValImposto_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_vdi, _VendaDescontoImposto.Parameters.HistLanc_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vdi, _VendaDescontoImposto.Parameters.Num_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoImposto_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_vdi, _VendaDescontoImposto.Parameters.TipoImposto_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


				Private _clause as AggregateClause
			End Class
			#End Region	

			Private _tearOff As TearOffAggregateParameter
			''' <summary>
			''' Created once per AggregateClause; it passes the clause itself, not the entity, so
			''' the tear-off reaches the entity through the clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property
			
			Private _entity As BusinessEntity
		End Class		

		#End Region	

		#End Region	

	#End Region	

	#Region "Fields Methods"	

		''' <summary>
		''' Holds the per-column Field references passed to GetField with each column name. All of
		''' them start as Nothing.
		''' </summary>
		Private fields As New MyFields()

			''' <summary>
			''' The fourteen auto-properties match the fourteen columns one to one. The class is
			''' private, so only this entity's property accessors touch it.
			''' </summary>
			Private class MyFields

					Public Property Empresa_vdi() As UAUADODB.Field

					Public Property Obra_vdi() As UAUADODB.Field

					Public Property NumVend_vdi() As UAUADODB.Field

					Public Property TipoParc_vdi() As UAUADODB.Field

					Public Property NumParc_vdi() As UAUADODB.Field

					Public Property NumParcGer_vdi() As UAUADODB.Field

					Public Property CodDescCon_vdi() As UAUADODB.Field

					Public Property CAP_vdi() As UAUADODB.Field

					Public Property ValBase_vdi() As UAUADODB.Field

					Public Property PorcImposto_vdi() As UAUADODB.Field

					Public Property ValImposto_vdi() As UAUADODB.Field

					Public Property HistLanc_vdi() As UAUADODB.Field

					Public Property Num_vdi() As UAUADODB.Field

					Public Property TipoImposto_vdi() As UAUADODB.Field


			End Class

		#End Region	

	#Region "Parameters"	
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class Parameters 
	
			Public Shared ReadOnly Property Empresa_vdi() As UAUADODB.Parameter
				Get
					' Fixed-size types such as SmallInt, Int, BigInt and TinyInt are created with
					' size 0.
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vdi", SqlDbType.SmallInt, 0)
				End Get
			End Property
	
			Public Shared ReadOnly Property Obra_vdi() As UAUADODB.Parameter
				Get
					' VarChar parameters carry the column width, here 5, so longer strings are
					' bound against a declared width of 5.
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_vdi", SqlDbType.VarChar, 5)
				End Get
			End Property
	
			Public Shared ReadOnly Property NumVend_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vdi", SqlDbType.Int, 0)
				End Get
			End Property
	
			Public Shared ReadOnly Property TipoParc_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoParc_vdi", SqlDbType.VarChar, 3)
				End Get
			End Property
	
			Public Shared ReadOnly Property NumParc_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumParc_vdi", SqlDbType.Int, 0)
				End Get
			End Property
	
			Public Shared ReadOnly Property NumParcGer_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_vdi", SqlDbType.Int, 0)
				End Get
			End Property
	
			Public Shared ReadOnly Property CodDescCon_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodDescCon_vdi", SqlDbType.VarChar, 5)
				End Get
			End Property
	
			Public Shared ReadOnly Property CAP_vdi() As UAUADODB.Parameter
				Get
					' CAP_vdi is declared 30 wide. It is one of the three text columns that
					' ValidaDadosNotNull requires to be set.
					Return UAUADODBUtil.CriaADODBAParameter("@CAP_vdi", SqlDbType.VarChar, 30)
				End Get
			End Property
	
			Public Shared ReadOnly Property ValBase_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValBase_vdi", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
				End Get
			End Property
	
			Public Shared ReadOnly Property PorcImposto_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@PorcImposto_vdi", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
				End Get
			End Property
	
			Public Shared ReadOnly Property ValImposto_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValImposto_vdi", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
				End Get
			End Property
	
			Public Shared ReadOnly Property HistLanc_vdi() As UAUADODB.Parameter
				Get
					' HistLanc_vdi is the widest text parameter, at 500, and one of the two
					' columns copied null-aware in AddNew and GetInfoData.
					Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_vdi", SqlDbType.VarChar, 500)
				End Get
			End Property
	
			Public Shared ReadOnly Property Num_vdi() As UAUADODB.Parameter
				Get
					' The name @Num_vdi is what GetInsertCommand compares against to leave the
					' identity column out of the INSERT column list.
					Return UAUADODBUtil.CriaADODBAParameter("@Num_vdi", SqlDbType.BigInt, 0)
				End Get
			End Property
	
			Public Shared ReadOnly Property TipoImposto_vdi() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoImposto_vdi", SqlDbType.TinyInt, 0)
				End Get
			End Property
		
		End Class

		#End Region	

	#Region "Sql Parameter COM ColumnNames"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class ColumnNames
			Public const Empresa_vdi As String="Empresa_vdi"
			Public const Obra_vdi As String="Obra_vdi"
			Public const NumVend_vdi As String="NumVend_vdi"
			Public const TipoParc_vdi As String="TipoParc_vdi"
			Public const NumParc_vdi As String="NumParc_vdi"
			Public const NumParcGer_vdi As String="NumParcGer_vdi"
			Public const CodDescCon_vdi As String="CodDescCon_vdi"
			Public const CAP_vdi As String="CAP_vdi"
			Public const ValBase_vdi As String="ValBase_vdi"
			Public const PorcImposto_vdi As String="PorcImposto_vdi"
			Public const ValImposto_vdi As String="ValImposto_vdi"
			Public const HistLanc_vdi As String="HistLanc_vdi"
			Public const Num_vdi As String="Num_vdi"
			Public const TipoImposto_vdi As String="TipoImposto_vdi"
		End Class
		
		<Microsoft.VisualBasic.ComClass()> _
		Public Class VendaDescontoImpostoColumnNames 
			Public ReadOnly Property Empresa_vdi() As String
				Get
					Return ColumnNames.Empresa_vdi
				End Get
			End Property

			Public ReadOnly Property Obra_vdi() As String
				Get
					Return ColumnNames.Obra_vdi
				End Get
			End Property

			Public ReadOnly Property NumVend_vdi() As String
				Get
					Return ColumnNames.NumVend_vdi
				End Get
			End Property

			Public ReadOnly Property TipoParc_vdi() As String
				Get
					Return ColumnNames.TipoParc_vdi
				End Get
			End Property

			Public ReadOnly Property NumParc_vdi() As String
				Get
					Return ColumnNames.NumParc_vdi
				End Get
			End Property

			Public ReadOnly Property NumParcGer_vdi() As String
				Get
					Return ColumnNames.NumParcGer_vdi
				End Get
			End Property

			Public ReadOnly Property CodDescCon_vdi() As String
				Get
					Return ColumnNames.CodDescCon_vdi
				End Get
			End Property

			Public ReadOnly Property CAP_vdi() As String
				Get
					Return ColumnNames.CAP_vdi
				End Get
			End Property

			Public ReadOnly Property ValBase_vdi() As String
				Get
					Return ColumnNames.ValBase_vdi
				End Get
			End Property

			Public ReadOnly Property PorcImposto_vdi() As String
				Get
					Return ColumnNames.PorcImposto_vdi
				End Get
			End Property

			Public ReadOnly Property ValImposto_vdi() As String
				Get
					Return ColumnNames.ValImposto_vdi
				End Get
			End Property

			Public ReadOnly Property HistLanc_vdi() As String
				Get
					Return ColumnNames.HistLanc_vdi
				End Get
			End Property

			Public ReadOnly Property Num_vdi() As String
				Get
					Return ColumnNames.Num_vdi
				End Get
			End Property

			Public ReadOnly Property TipoImposto_vdi() As String
				Get
					Return ColumnNames.TipoImposto_vdi
				End Get
			End Property

		End Class
		
		#End Region	

	#Region "Helper Functions"	
		
		''' <summary>
		''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each
		''' call costs up to RowCount steps whatever the current position.
		''' </summary>
		Public Sub Item(Index As Integer)
			Dim i As Integer 
			' An index at or past RowCount moves RowCount - 1 steps from the first row, which
			' leaves the cursor on the last row. With 5 rows, Item(7) calls MoveNext 4 times.
			If Index >= MyBase.RowCount Then
				MyBase.Rewind()
				For i = 0 To MyBase.RowCount - 2				
					MyBase.MoveNext()
				Next i
			Else
				' Zero and negative indexes both land on the first row. With an empty recordset,
				' the first branch is taken instead and its loop from 0 to -2 never runs.
				If Index <= 0 Then
					MyBase.Rewind()
					Exit Sub
				End If							
				MyBase.Rewind()
				' Index steps from the first row: with 5 rows, Item(2) calls MoveNext twice and
				' leaves the cursor on the third row.
				For i = 0 To Index - 1
					MyBase.MoveNext()
				Next i
			End If
				
		End Sub	

		#End Region	

	#Region "Where Clause Methods"
	
		''' <summary>
		''' The WhereClause is created on first access and reused, so its per-column caches persist
		''' across calls on this entity.
		''' </summary>
		Public ReadOnly Property Where() as WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property

		''' <summary>
		''' The AggregateClause is lazily created and shared in the same way, giving one set of
		''' aggregate caches per entity.
		''' </summary>
		Public ReadOnly Property Aggregate() as AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property
		
		Private _whereClause As WhereClause = Nothing 
		Private _aggregateClause As AggregateClause = Nothing
			
	#End Region	

	#Region "Insert, Update, Delete Method Overrides"	
		
		''' <summary>
		''' Builds a positional INSERT for the thirteen non-identity columns and returns the new
		''' identity through Num_vdi as an output parameter. The base class is expected to fill the
		''' parameter values before executing.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command			
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            Dim fields As New Text.StringBuilder()
            Dim Values As New Text.StringBuilder()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			' All fourteen parameters are appended, including Num_vdi, because it still has to be
			' bound for the SELECT that returns SCOPE_IDENTITY.
			CreateParameters(cmd)
			
			
			Dim p As UAUADODB.Parameter
			For Each p In cmd.Parameters
				' Num_vdi is skipped in both lists so the database assigns the identity. Every
				' other parameter contributes a bracketed column, such as [Empresa_vdi], and one ?
				' placeholder.
				If p.Name <> Parameters.Num_vdi.Name Then
					fields.Append("[")
					' Stripping the @ turns the parameter name into the column name, for example
					' @Obra_vdi into Obra_vdi. This relies on the names in Parameters matching the
					' columns.
					fields.Append(p.Name.Replace("@",""))
					fields.Append("],")
					Values.Append("?,")
				End If
			Next
			Dim ReturnDataParam As UAUADODB.Parameter = New UAUADODB.ParameterClass()
			' Marking Num_vdi as output lets the value set by the trailing SELECT come back
			' through the parameter after execution.
			cmd.Parameters(Parameters.Num_vdi.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
			' ADO binds ? placeholders by position. The thirteen in VALUES take the non-key
			' parameters in order, and the final ? in SELECT ? = SCOPE_IDENTITY() takes Num_vdi,
			' which works only because Num_vdi is appended last. The ToString calls trim each
			' list's trailing comma.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			New Object() {Me.QuerySource, fields.ToString(0, fields.Length - 1), Values.ToString(0, Values.Length - 1), "?"})
			
			Return cmd				
		End Function

		''' <summary>
		''' Uses the same fourteen parameters as insert, and the base GetSQLUpdate builds the
		''' statement text from that collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			CreateParameters(cmd)
			
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			
			Return cmd
		End Function

		''' <summary>
		''' Delete needs only the key, so Num_vdi is the sole parameter. Its declaration text goes
		''' first and the base key condition follows.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim fields As StringBuilder = New StringBuilder()
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
			cmd.Parameters.Append(Parameters.Num_vdi)
			cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			' The condition comes from GetWherePrimaryKey, which is built from the Num_vdi key
			' column and matches the one parameter appended above.
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
			Return cmd
		End Function
		
		''' <summary>
		''' The append order is relied on by GetInsertCommand: Num_vdi must stay last so that it
		''' lines up with the final positional placeholder. Add any new column before it.
		''' </summary>
		Private Sub CreateParameters(cmd As UAUADODB.Command)
			cmd.Parameters.Append(Parameters.Empresa_vdi)
			cmd.Parameters.Append(Parameters.Obra_vdi)
			cmd.Parameters.Append(Parameters.NumVend_vdi)
			cmd.Parameters.Append(Parameters.TipoParc_vdi)
			cmd.Parameters.Append(Parameters.NumParc_vdi)
			cmd.Parameters.Append(Parameters.NumParcGer_vdi)
			cmd.Parameters.Append(Parameters.CodDescCon_vdi)
			cmd.Parameters.Append(Parameters.CAP_vdi)
			cmd.Parameters.Append(Parameters.ValBase_vdi)
			cmd.Parameters.Append(Parameters.PorcImposto_vdi)
			cmd.Parameters.Append(Parameters.ValImposto_vdi)
			cmd.Parameters.Append(Parameters.HistLanc_vdi)
			cmd.Parameters.Append(Parameters.TipoImposto_vdi)
			cmd.Parameters.Append(Parameters.Num_vdi)
		End Sub
		
		#End Region	

	#Region "Primary Key Related Methods"	
		
		''' <summary>
		''' Num_vdi is the only key column, which matches the single parameter used by
		''' LoadByPrimaryKey and GetDeleteCommand.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String(){"Num_vdi"}
		End Function
		
		''' <summary>
		''' The identity column is the key itself. It is left out of the INSERT column list and read
		''' back through SCOPE_IDENTITY.
		''' </summary>
		Protected Overrides Function GetIdentityField() As String
			Return "Num_vdi"
		End Function
		
		#End Region	

	#Region "Properties"	
					
		''' <summary>
		''' The JoinsProxy is created once and handed to the Query with SetJoins at that moment, so
		''' every later read returns the same proxy the Query already holds.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = new JoinsProxy()
					MyBase.Query.SetJoins(_joins)					
				End If
				Return _joins				
			End Get
		End Property
		
		
		Private _joins As JoinsProxy = Nothing
		#End Region	

#Region "Join Functions COM"
	
	#Region "Joins Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause	


			''' <summary>
			''' Every JoinClause that JoinsProxy returns wraps the JoinParameter found for an alias,
			''' so two wrappers for the same alias share their conditions.
			''' </summary>
			Public Sub New(JParameter As JoinParameter)
					Me._joinparameter = JParameter
			End Sub
		
		''' <summary>
		''' Caches the condition on first read. Because JoinsProxy returns a new JoinClause each
		''' time, the cache lasts only for this wrapper, and the tear-off's dictionary check is what
		''' prevents duplicates across wrappers.
		''' </summary>
		Public ReadOnly Property Empresa_vdi() As JoinCondition
			Get
				If _Empresa_vdi_J Is Nothing Then
					_Empresa_vdi_J = TearOff.Empresa_vdi
				End If
				Return _Empresa_vdi_J
			End Get
		End Property

		Public ReadOnly Property Obra_vdi() As JoinCondition
			Get
				If _Obra_vdi_J Is Nothing Then
					_Obra_vdi_J = TearOff.Obra_vdi
				End If
				Return _Obra_vdi_J
			End Get
		End Property

		Public ReadOnly Property NumVend_vdi() As JoinCondition
			Get
				If _NumVend_vdi_J Is Nothing Then
					_NumVend_vdi_J = TearOff.NumVend_vdi
				End If
				Return _NumVend_vdi_J
			End Get
		End Property

		Public ReadOnly Property TipoParc_vdi() As JoinCondition
			Get
				If _TipoParc_vdi_J Is Nothing Then
					_TipoParc_vdi_J = TearOff.TipoParc_vdi
				End If
				Return _TipoParc_vdi_J
			End Get
		End Property

		Public ReadOnly Property NumParc_vdi() As JoinCondition
			Get
				If _NumParc_vdi_J Is Nothing Then
					_NumParc_vdi_J = TearOff.NumParc_vdi
				End If
				Return _NumParc_vdi_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vdi() As JoinCondition
			Get
				If _NumParcGer_vdi_J Is Nothing Then
					_NumParcGer_vdi_J = TearOff.NumParcGer_vdi
				End If
				Return _NumParcGer_vdi_J
			End Get
		End Property

		Public ReadOnly Property CodDescCon_vdi() As JoinCondition
			Get
				If _CodDescCon_vdi_J Is Nothing Then
					_CodDescCon_vdi_J = TearOff.CodDescCon_vdi
				End If
				Return _CodDescCon_vdi_J
			End Get
		End Property

		Public ReadOnly Property CAP_vdi() As JoinCondition
			Get
				If _CAP_vdi_J Is Nothing Then
					_CAP_vdi_J = TearOff.CAP_vdi
				End If
				Return _CAP_vdi_J
			End Get
		End Property

		Public ReadOnly Property ValBase_vdi() As JoinCondition
			Get
				If _ValBase_vdi_J Is Nothing Then
					_ValBase_vdi_J = TearOff.ValBase_vdi
				End If
				Return _ValBase_vdi_J
			End Get
		End Property

		Public ReadOnly Property PorcImposto_vdi() As JoinCondition
			Get
				If _PorcImposto_vdi_J Is Nothing Then
					_PorcImposto_vdi_J = TearOff.PorcImposto_vdi
				End If
				Return _PorcImposto_vdi_J
			End Get
		End Property

		Public ReadOnly Property ValImposto_vdi() As JoinCondition
			Get
				If _ValImposto_vdi_J Is Nothing Then
					_ValImposto_vdi_J = TearOff.ValImposto_vdi
				End If
				Return _ValImposto_vdi_J
			End Get
		End Property

		Public ReadOnly Property HistLanc_vdi() As JoinCondition
			Get
				If _HistLanc_vdi_J Is Nothing Then
					_HistLanc_vdi_J = TearOff.HistLanc_vdi
				End If
				Return _HistLanc_vdi_J
			End Get
		End Property

		Public ReadOnly Property Num_vdi() As JoinCondition
			Get
				If _Num_vdi_J Is Nothing Then
					_Num_vdi_J = TearOff.Num_vdi
				End If
				Return _Num_vdi_J
			End Get
		End Property

		Public ReadOnly Property TipoImposto_vdi() As JoinCondition
			Get
				If _TipoImposto_vdi_J Is Nothing Then
					_TipoImposto_vdi_J = TearOff.TipoImposto_vdi
				End If
				Return _TipoImposto_vdi_J
			End Get
		End Property


		Private _Empresa_vdi_J As JoinCondition = Nothing
		Private _Obra_vdi_J As JoinCondition = Nothing
		Private _NumVend_vdi_J As JoinCondition = Nothing
		Private _TipoParc_vdi_J As JoinCondition = Nothing
		Private _NumParc_vdi_J As JoinCondition = Nothing
		Private _NumParcGer_vdi_J As JoinCondition = Nothing
		Private _CodDescCon_vdi_J As JoinCondition = Nothing
		Private _CAP_vdi_J As JoinCondition = Nothing
		Private _ValBase_vdi_J As JoinCondition = Nothing
		Private _PorcImposto_vdi_J As JoinCondition = Nothing
		Private _ValImposto_vdi_J As JoinCondition = Nothing
		Private _HistLanc_vdi_J As JoinCondition = Nothing
		Private _Num_vdi_J As JoinCondition = Nothing
		Private _TipoImposto_vdi_J As JoinCondition = Nothing


 		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				' If a condition for this column already exists, it is reused instead of adding a
				' second one. For example, two reads of Num_vdi through different wrappers return
				' the same object.
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vdi) Then
					where = _clause.JoinConditions(ColumnNames.Empresa_vdi)
				Else
					' A new condition starts with the Equal operand and names this table by its
					' literal name, and it is then registered on the JoinParameter.
					where = New JoinCondition(ColumnNames.Empresa_vdi, _VendaDescontoImposto.Parameters.Empresa_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property Obra_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vdi) Then
					where = _clause.JoinConditions(ColumnNames.Obra_vdi)
				Else
					where = New JoinCondition(ColumnNames.Obra_vdi, _VendaDescontoImposto.Parameters.Obra_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property NumVend_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vdi) Then
					where = _clause.JoinConditions(ColumnNames.NumVend_vdi)
				Else
					where = New JoinCondition(ColumnNames.NumVend_vdi, _VendaDescontoImposto.Parameters.NumVend_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property TipoParc_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParc_vdi) Then
					where = _clause.JoinConditions(ColumnNames.TipoParc_vdi)
				Else
					where = New JoinCondition(ColumnNames.TipoParc_vdi, _VendaDescontoImposto.Parameters.TipoParc_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property NumParc_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_vdi) Then
					where = _clause.JoinConditions(ColumnNames.NumParc_vdi)
				Else
					where = New JoinCondition(ColumnNames.NumParc_vdi, _VendaDescontoImposto.Parameters.NumParc_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property NumParcGer_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_vdi) Then
					where = _clause.JoinConditions(ColumnNames.NumParcGer_vdi)
				Else
					where = New JoinCondition(ColumnNames.NumParcGer_vdi, _VendaDescontoImposto.Parameters.NumParcGer_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property CodDescCon_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodDescCon_vdi) Then
					where = _clause.JoinConditions(ColumnNames.CodDescCon_vdi)
				Else
					where = New JoinCondition(ColumnNames.CodDescCon_vdi, _VendaDescontoImposto.Parameters.CodDescCon_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property CAP_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CAP_vdi) Then
					where = _clause.JoinConditions(ColumnNames.CAP_vdi)
				Else
					where = New JoinCondition(ColumnNames.CAP_vdi, _VendaDescontoImposto.Parameters.CAP_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property ValBase_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ValBase_vdi) Then
					where = _clause.JoinConditions(ColumnNames.ValBase_vdi)
				Else
					where = New JoinCondition(ColumnNames.ValBase_vdi, _VendaDescontoImposto.Parameters.ValBase_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property PorcImposto_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.PorcImposto_vdi) Then
					where = _clause.JoinConditions(ColumnNames.PorcImposto_vdi)
				Else
					where = New JoinCondition(ColumnNames.PorcImposto_vdi, _VendaDescontoImposto.Parameters.PorcImposto_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property ValImposto_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ValImposto_vdi) Then
					where = _clause.JoinConditions(ColumnNames.ValImposto_vdi)
				Else
					where = New JoinCondition(ColumnNames.ValImposto_vdi, _VendaDescontoImposto.Parameters.ValImposto_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property HistLanc_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_vdi) Then
					where = _clause.JoinConditions(ColumnNames.HistLanc_vdi)
				Else
					where = New JoinCondition(ColumnNames.HistLanc_vdi, _VendaDescontoImposto.Parameters.HistLanc_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property Num_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_vdi) Then
					where = _clause.JoinConditions(ColumnNames.Num_vdi)
				Else
					where = New JoinCondition(ColumnNames.Num_vdi, _VendaDescontoImposto.Parameters.Num_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Public ReadOnly Property TipoImposto_vdi() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.TipoImposto_vdi) Then
					where = _clause.JoinConditions(ColumnNames.TipoImposto_vdi)
				Else
					where = New JoinCondition(ColumnNames.TipoImposto_vdi, _VendaDescontoImposto.Parameters.TipoImposto_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDescontoImposto")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


				Private _clause as JoinParameter
		End Class		

			Private _tearOff As TearOffJoinParameter
			''' <summary>
			''' Built once per JoinClause around the same JoinParameter the clause wraps.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

		#Region "AddResultColumn"
		''' <summary>
		''' Passes through to the JoinParameter, so result columns are recorded on the join shared
		''' by every wrapper for that alias.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()			
		End Sub
				
		#End Region	
		''' <summary>
		''' Clears the shared condition dictionary and this wrapper's caches together. Otherwise a
		''' cached condition would outlive the dictionary entry that backed it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_vdi_J = Nothing
			_Obra_vdi_J = Nothing
			_NumVend_vdi_J = Nothing
			_TipoParc_vdi_J = Nothing
			_NumParc_vdi_J = Nothing
			_NumParcGer_vdi_J = Nothing
			_CodDescCon_vdi_J = Nothing
			_CAP_vdi_J = Nothing
			_ValBase_vdi_J = Nothing
			_PorcImposto_vdi_J = Nothing
			_ValImposto_vdi_J = Nothing
			_HistLanc_vdi_J = Nothing
			_Num_vdi_J = Nothing
			_TipoImposto_vdi_J = Nothing
		End Sub
		
		''' <summary>
		''' Adds or reuses a condition keyed by a column reference. Only the parameter's name is
		''' used to build that key, and when the key already exists the Operand argument has no
		''' effect and the existing condition is returned.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim where As JoinCondition
			Dim fromTable As String
			
			If FromJoinClause Is Nothing Then				
				' With no source clause the key is the bare column name, for example @Num_vdi
				' becomes Num_vdi, which is the same string the tear-off properties look up.
				fromTable = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by its alias. For alias V and
				' parameter @Num_vdi it becomes [V].[Num_vdi].
				fromTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"				
			End If
			
			' Reusing an entry keeps each column reference to a single condition in the
			' JoinParameter.
			If _joinparameter.JoinConditions.ContainsKey(fromTable) Then
				where = _joinparameter.JoinConditions(fromTable)
			Else
				where = New JoinCondition(fromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If
			
			Return where
		End Function
		
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	End Class		
	#End Region	

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		Public Sub New()
			
		End Sub
							
		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check before using
		''' the result.
		''' </summary>
		Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Dim jp As JoinParameter = MyBase.Item(JoinedAlias)
					' A new wrapper is built on every lookup, so its per-column caches start empty
					' each time.
					Return New JoinClause(jp)							
				End If
				Return Nothing
			End Get
		End Property
	
	End Class
#End Region	
#Region "Programmability"	

	#Region "Validações"
	''' <summary>
	''' Runs the null checks. The Catch passes the exception on unchanged, because a bare Throw
	''' keeps its stack trace.
	''' </summary>
	Private Sub ValidaDados(objVendaDescontoImpostoInfo As VendaDescontoImpostoInfo)
		Try
			Me.ValidaDadosNotNull(objVendaDescontoImpostoInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_vdi As Long)
	End Sub

	''' <summary>
	''' Only the text columns Obra_vdi, TipoParc_vdi and CAP_vdi are checked for Nothing. The
	''' missing names are collected so that a single exception reports them all.
	''' </summary>
	Private Sub ValidaDadosNotNull(objVendaDescontoImpostoInfo As VendaDescontoImpostoInfo)
		Dim strCampos As String = ""
		Try
			If objVendaDescontoImpostoInfo.Obra_vdi Is Nothing Then
				strCampos += "Obra_vdi,"
			End If
			If objVendaDescontoImpostoInfo.TipoParc_vdi Is Nothing Then
				strCampos += "TipoParc_vdi,"
			End If
			If objVendaDescontoImpostoInfo.CAP_vdi Is Nothing Then
				strCampos += "CAP_vdi,"
			End If
			' The list keeps its trailing comma. For example, Obra_vdi and CAP_vdi missing gives
			' "Obra_vdi,CAP_vdi," as the second argument.
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Insert, Alter Related"
	''' <summary>
	''' Stages the info's values in the loaded recordset. If a row with the same key is loaded, it
	''' is overwritten in place; otherwise a new row is added. Nothing reaches the database here.
	''' </summary>
	Public Overloads Sub AddNew(objVendaDescontoImpostoInfo As VendaDescontoImpostoInfo)
		Try
			Me.ValidaDados(objVendaDescontoImpostoInfo)
			' FindByPrimaryKey runs only when rows exist. With an empty recordset there is nothing
			' to match, so a new row is always added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objVendaDescontoImpostoInfo)
				' EOF after the search means no loaded row has the info's key. Otherwise the
				' cursor stays on the match and the assignments below update that row.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Assignments follow the column order but skip Num_vdi, so an existing row keeps its
			' key and a new row leaves the key for the database to assign.
			Me.Empresa_vdi = objVendaDescontoImpostoInfo.Empresa_vdi
			Me.Obra_vdi = objVendaDescontoImpostoInfo.Obra_vdi
			Me.NumVend_vdi = objVendaDescontoImpostoInfo.NumVend_vdi
			Me.TipoParc_vdi = objVendaDescontoImpostoInfo.TipoParc_vdi
			Me.NumParc_vdi = objVendaDescontoImpostoInfo.NumParc_vdi
			Me.NumParcGer_vdi = objVendaDescontoImpostoInfo.NumParcGer_vdi
			' CodDescCon_vdi and HistLanc_vdi are copied null-aware: a null in the info becomes a
			' null column instead of a default value.
			If objVendaDescontoImpostoInfo.IsColumnNull(objVendaDescontoImpostoInfo.ColumnNames().CodDescCon_vdi) Then
				MyBase.SetColumnNull(objVendaDescontoImpostoInfo.ColumnNames().CodDescCon_vdi)
			Else
				Me.CodDescCon_vdi = objVendaDescontoImpostoInfo.CodDescCon_vdi
			End If
			Me.CAP_vdi = objVendaDescontoImpostoInfo.CAP_vdi
			Me.ValBase_vdi = objVendaDescontoImpostoInfo.ValBase_vdi
			Me.PorcImposto_vdi = objVendaDescontoImpostoInfo.PorcImposto_vdi
			Me.ValImposto_vdi = objVendaDescontoImpostoInfo.ValImposto_vdi
			If objVendaDescontoImpostoInfo.IsColumnNull(objVendaDescontoImpostoInfo.ColumnNames().HistLanc_vdi) Then
				MyBase.SetColumnNull(objVendaDescontoImpostoInfo.ColumnNames().HistLanc_vdi)
			Else
				Me.HistLanc_vdi = objVendaDescontoImpostoInfo.HistLanc_vdi
			End If
			Me.TipoImposto_vdi = objVendaDescontoImpostoInfo.TipoImposto_vdi
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then lets the base Insert write the info. The result is read from the info's
	''' Num_vdi after the base call returns.
	''' </summary>
	Public Overloads Function Insert(objVendaDescontoImpostoInfo As VendaDescontoImpostoInfo) As Integer
		Try
			Me.ValidaDados(objVendaDescontoImpostoInfo)
			MyBase.Insert(objVendaDescontoImpostoInfo)
			' CInt narrows the Long key to Integer and throws OverflowException for any value
			' beyond the Integer range.
			Return CInt(objVendaDescontoImpostoInfo.Num_vdi)
		Catch ex As System.Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Applies the same validation as Insert before the base Alter runs.
	''' </summary>
	Public Overloads Sub Alter(objVendaDescontoImpostoInfo As VendaDescontoImpostoInfo)
		Try
			Me.ValidaDados(objVendaDescontoImpostoInfo)
			MyBase.Alter(objVendaDescontoImpostoInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Delete Related"	
	''' <summary>
	''' Builds an info carrying only the key and sends it to the info overload, so both Delete paths
	''' share the same steps.
	''' </summary>
	Public Overloads Sub Delete(Num_vdi As Long)
		
		Try
			Me.ValidaDELETE(Num_vdi)

                        ' Only Num_vdi is set. The other fields keep their defaults because the
                        ' delete is driven by the key alone.
                        Dim ApaVendaDescontoImpostoInfo As VendaDescontoImpostoInfo = New VendaDescontoImpostoInfo()
			
			ApaVendaDescontoImpostoInfo.Num_vdi = Num_vdi
			
			Me.Delete(ApaVendaDescontoImpostoInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub 'Delete
	#End Region	

        ''' <summary>
        ''' Deletes through the base class first and then removes any matching row from the loaded
        ''' recordset, so the in-memory rows do not keep a row already deleted.
        ''' </summary>
        Public Overloads Sub Delete(objVendaDescontoImpostoInfo As VendaDescontoImpostoInfo)
            Dim objEntity As VendaDescontoImposto = New VendaDescontoImposto()
            Try
                Me.ValidaDELETE(objVendaDescontoImpostoInfo.Num_vdi)
                ' This base call is what removes the row from the database. The block below only
                ' adjusts the rows already loaded.
                MyBase.Delete(objVendaDescontoImpostoInfo)

                ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                ' Se Tiver mais de um registro com os mesmos dados da chave primária
                ' Ele fará a exclusão da mesma
                ' Se tiver só um registro ele não delatará pois já deletou anteriormente
                ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                If Me.RowCount Then
                    ' The nonzero RowCount tested just above converts to True, so this block runs
                    ' only when rows are loaded. Position and filter are saved because the key
                    ' search below moves the cursor.
                    MyBase.ArmazenarPosicaoEFiltro()
                    Dim objAux As VendaDescontoImpostoInfo = New VendaDescontoImpostoInfo()
                    objAux.Num_vdi = objVendaDescontoImpostoInfo.Num_vdi
                    ' Searching with a key-only info positions the view on a loaded row that has
                    ' the same Num_vdi, if there is one.
                    Me.FindByPrimaryKey(objAux)
                    If Not Me.DefaultView.EOF Then
                        ' Only the current row is removed and accepted, so the loaded set drops it
                        ' without sending another delete for other rows.
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                    End If

                    ' Restores the saved position and filter, so the caller's cursor is back where
                    ' it was before the delete, apart from the removed row.
                    MyBase.RestaurarPosicaoFiltro()
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
#Region "Funções Internas"	
	''' <summary>
	''' Copies the current row into a new info object. When the view is at BOF or EOF, so that
	''' there is no current row, nothing is copied and the info keeps its defaults.
	''' </summary>
	Public Function GetInfoData() As VendaDescontoImpostoInfo
		Dim objInfo As VendaDescontoImpostoInfo = New VendaDescontoImpostoInfo()
		
		
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then	
		objInfo.Empresa_vdi = Me.Empresa_vdi
		objInfo.Obra_vdi = Me.Obra_vdi
		objInfo.NumVend_vdi = Me.NumVend_vdi
		objInfo.TipoParc_vdi = Me.TipoParc_vdi
		objInfo.NumParc_vdi = Me.NumParc_vdi
		objInfo.NumParcGer_vdi = Me.NumParcGer_vdi
		' When CodDescCon_vdi is null it is not copied, so the info keeps its default. This
		' matches AddNew, which checks the info's null state for the same column.
		If Not MyBase.IsColumnNull("CodDescCon_vdi") Then
		objInfo.CodDescCon_vdi = Me.CodDescCon_vdi
		End If 
		objInfo.CAP_vdi = Me.CAP_vdi
		objInfo.ValBase_vdi = Me.ValBase_vdi
		objInfo.PorcImposto_vdi = Me.PorcImposto_vdi
		objInfo.ValImposto_vdi = Me.ValImposto_vdi
		If Not MyBase.IsColumnNull("HistLanc_vdi") Then
		objInfo.HistLanc_vdi = Me.HistLanc_vdi
		End If 
		' Num_vdi is copied here, unlike in AddNew, so an info taken from a loaded row carries its
		' key into Alter or Delete.
		objInfo.Num_vdi = Me.Num_vdi
		objInfo.TipoImposto_vdi = Me.TipoImposto_vdi						
	End If
		
		Return objInfo
	End Function
#End Region	
#End Region	

End Class 'Entidade
