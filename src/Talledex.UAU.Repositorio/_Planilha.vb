' Maps rows of the Planilha table onto typed properties for an entity built on SqlClientEntity.
' Loading runs through the inherited LoadFromSql: LoadAll selects every row, and LoadByPrimaryKey
' builds a parameter declaration followed by a WHERE clause from the base's primary-key text. Each
' typed property reads or writes one column by passing a member of the fields object and the
' column name to GetField, then handing the result to the matching typed helper. The s_ properties
' expose those same columns as text, treating an empty string as a database null. QuerySource, set
' in the constructor, is the table name both loads select from, so it has to be set before any
' load runs.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _Planilha
	Inherits SqlClientEntity

	''' <summary>
	''' Every property accessor below passes one of this object's members as the first argument to
	''' GetField, together with the literal column name, so a member and its name must stay paired
	''' when columns are added or renamed.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Both LoadAll and LoadByPrimaryKey build their FROM clause from QuerySource, so changing this
	''' value changes the table every load reads.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "Planilha"
	End Sub

	''' <summary>
	''' The override only delegates to the base class, so adding a row here behaves exactly as
	''' SqlClientEntity.AddNew does.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()


	End Sub
	
	'Loads all of the records in the database
	Public Function LoadAll() As Boolean

		' No parameters are needed for an unfiltered select, so Nothing is passed on to
		' LoadFromSql with plain command text.
		Dim parameters As ListDictionary = Nothing
		
		' The table name is concatenated without brackets here, while LoadByPrimaryKey wraps it in
		' [ ]. The Boolean from LoadFromSql is returned unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	'Loads a single record from the database based on the primary key
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_pla As Short, ByVal Item_pla As String, ByVal NumOrca_pla As Integer, ByVal Obra_pla As String, ByVal Serv_pla As String) As Boolean

        ' All five arguments together identify one row. Each is stored under its key from
        ' _Planilha.Parameters, and the same dictionary is later handed to LoadFromSql, so the
        ' keys used here must be the ones that declaration and the base's WHERE text refer to.
        Dim parameters As ListDictionary = New ListDictionary()
		Dim extraWhere As String = ""
		parameters.Add(_Planilha.Parameters.Empresa_pla, Empresa_pla)
		parameters.Add(_Planilha.Parameters.Item_pla, Item_pla)
		parameters.Add(_Planilha.Parameters.NumOrca_pla, NumOrca_pla)
		parameters.Add(_Planilha.Parameters.Obra_pla, Obra_pla)
		parameters.Add(_Planilha.Parameters.Serv_pla, Serv_pla)

        ' The declaration text produced from the parameters becomes the start of the command, and
        ' the SELECT is appended after it, so this call must come before the query is built.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
       
        ' At this point extraWhere is still the empty string from its declaration, so this line
        ' ends with "WHERE " and nothing after it. The condition itself comes from the next two
        ' lines.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & extraWhere
        ' The primary-key condition comes from the base class and is appended straight after
        ' "WHERE ", so the finished command is the declaration, then SELECT * FROM [Planilha]
        ' WHERE, then that condition.
        extraWhere = MyBase.GetWherePrimaryKey()
        sql += extraWhere


        ' Passes the same parameter dictionary used to build the declaration, so the values match
        ' the names in the command text; the method returns whatever Boolean LoadFromSql reports.
        Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
        
    End Function

    ''' <summary>
    ''' Starts as Nothing and is filled on the first call to ColumnNamesCOM.
    ''' </summary>
    Private colHlpr_PlanilhaColumnNames As PlanilhaColumnNames
    ''' <summary>
    ''' Creates the PlanilhaColumnNames helper on first use and returns that same cached instance on
    ''' every later call for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanilhaColumnNames
        If (colHlpr_PlanilhaColumnNames Is Nothing) Then
            colHlpr_PlanilhaColumnNames = New PlanilhaColumnNames()
        End If
        Return colHlpr_PlanilhaColumnNames
    End Function
	
	#Region "Properties"
		''' <summary>
		''' Each typed property pairs a base getter and setter of the column's type with GetField;
		''' for example, this Short column uses GetShort and SetShort, so changing a property's type
		''' means changing both helper calls to match.
		''' </summary>
		Public Overridable Property Empresa_pla As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pla, "Empresa_pla"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_pla, "Empresa_pla"), Value)
			End Set
		End Property

		''' <summary>
		''' Obra_pla is one of the five values LoadByPrimaryKey receives, along with Empresa_pla,
		''' NumOrca_pla, Serv_pla and Item_pla.
		''' </summary>
		Public Overridable Property Obra_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_pla, "Obra_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.Obra_pla, "Obra_pla"), Value)	
			End Set
		End Property

		Public Overridable Property NumOrca_pla As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_pla, "NumOrca_pla"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumOrca_pla, "NumOrca_pla"), Value)
			End Set
		End Property

		Public Overridable Property Serv_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Serv_pla, "Serv_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.Serv_pla, "Serv_pla"), Value)	
			End Set
		End Property

		Public Overridable Property Item_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Item_pla, "Item_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.Item_pla, "Item_pla"), Value)	
			End Set
		End Property

		Public Overridable Property Descr_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Descr_pla, "Descr_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.Descr_pla, "Descr_pla"), Value)	
			End Set
		End Property

		Public Overridable Property Unid_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Unid_pla, "Unid_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.Unid_pla, "Unid_pla"), Value)	
			End Set
		End Property

		Public Overridable Property Prodeq_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Prodeq_pla, "Prodeq_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Prodeq_pla, "Prodeq_pla"), Value)
			End Set
		End Property

		''' <summary>
		''' Unlike the other cost columns below, which are Double, Custo_pla is read and written
		''' through the string helpers.
		''' </summary>
		Public Overridable Property Custo_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Custo_pla, "Custo_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.Custo_pla, "Custo_pla"), Value)	
			End Set
		End Property

		Public Overridable Property Qdade_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Qdade_pla, "Qdade_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Qdade_pla, "Qdade_pla"), Value)
			End Set
		End Property

		Public Overridable Property Dini_pla As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.Dini_pla, "Dini_pla"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.Dini_pla, "Dini_pla"), Value)
			End Set
		End Property

		Public Overridable Property Dfim_pla As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.Dfim_pla, "Dfim_pla"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.Dfim_pla, "Dfim_pla"), Value)
			End Set
		End Property

		Public Overridable Property BDI_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.BDI_pla, "BDI_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.BDI_pla, "BDI_pla"), Value)
			End Set
		End Property

		Public Overridable Property CustoPorcent_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.CustoPorcent_pla, "CustoPorcent_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.CustoPorcent_pla, "CustoPorcent_pla"), Value)
			End Set
		End Property

		Public Overridable Property CustoUnitMao_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitMao_pla, "CustoUnitMao_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.CustoUnitMao_pla, "CustoUnitMao_pla"), Value)
			End Set
		End Property

		Public Overridable Property CustoUnitEquip_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitEquip_pla, "CustoUnitEquip_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.CustoUnitEquip_pla, "CustoUnitEquip_pla"), Value)
			End Set
		End Property

		Public Overridable Property CustoUnitMat_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitMat_pla, "CustoUnitMat_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.CustoUnitMat_pla, "CustoUnitMat_pla"), Value)
			End Set
		End Property

		Public Overridable Property CustoUnitServ_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitServ_pla, "CustoUnitServ_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.CustoUnitServ_pla, "CustoUnitServ_pla"), Value)
			End Set
		End Property

		''' <summary>
		''' CustoUnit_pla and CustoTot_pla are stored and returned as given; nothing in this class
		''' computes them from the unit-cost columns above.
		''' </summary>
		Public Overridable Property CustoUnit_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnit_pla, "CustoUnit_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.CustoUnit_pla, "CustoUnit_pla"), Value)
			End Set
		End Property

		Public Overridable Property CustoTot_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.CustoTot_pla, "CustoTot_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.CustoTot_pla, "CustoTot_pla"), Value)
			End Set
		End Property

		Public Overridable Property CustoUnitTrans_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitTrans_pla, "CustoUnitTrans_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.CustoUnitTrans_pla, "CustoUnitTrans_pla"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte columns such as CivilPes_pla and Anexos_Pla accept only 0 to 255 through this
		''' setter.
		''' </summary>
		Public Overridable Property CivilPes_pla As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.CivilPes_pla, "CivilPes_pla"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.CivilPes_pla, "CivilPes_pla"), Value)
			End Set
		End Property

		Public Overridable Property Anexos_Pla As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Pla, "Anexos_Pla"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Anexos_Pla, "Anexos_Pla"), Value)
			End Set
		End Property

		Public Overridable Property DescrDetalhe_Pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.DescrDetalhe_Pla, "DescrDetalhe_Pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.DescrDetalhe_Pla, "DescrDetalhe_Pla"), Value)	
			End Set
		End Property

		Public Overridable Property CodCateg_Pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodCateg_Pla, "CodCateg_Pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.CodCateg_Pla, "CodCateg_Pla"), Value)	
			End Set
		End Property

		''' <summary>
		''' Flag columns use the Boolean helpers; ItemQtdeUnid_pla, Agrupador_pla and Integrado_pla
		''' all follow this pattern.
		''' </summary>
		Public Overridable Property ItemQtdeUnid_pla As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.ItemQtdeUnid_pla, "ItemQtdeUnid_pla"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.ItemQtdeUnid_pla, "ItemQtdeUnid_pla"), Value)
			End Set
		End Property

		''' <summary>
		''' ItemPai_pla is a plain string column here; no lookup against Item_pla happens in this
		''' class.
		''' </summary>
		Public Overridable Property ItemPai_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ItemPai_pla, "ItemPai_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.ItemPai_pla, "ItemPai_pla"), Value)	
			End Set
		End Property

		Public Overridable Property Agrupador_pla As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Agrupador_pla, "Agrupador_pla"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Agrupador_pla, "Agrupador_pla"), Value)
			End Set
		End Property

		Public Overridable Property Totalizador_pla As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Totalizador_pla, "Totalizador_pla"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Totalizador_pla, "Totalizador_pla"), Value)
			End Set
		End Property

		Public Overridable Property Integrado_pla As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Integrado_pla, "Integrado_pla"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Integrado_pla, "Integrado_pla"), Value)
			End Set
		End Property

		Public Overridable Property CodExternoInteg_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodExternoInteg_pla, "CodExternoInteg_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.CodExternoInteg_pla, "CodExternoInteg_pla"), Value)	
			End Set
		End Property

		''' <summary>
		''' Num_pla is a separate Integer column and is not among the values LoadByPrimaryKey
		''' filters on.
		''' </summary>
		Public Overridable Property Num_pla As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_pla, "Num_pla"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Num_pla, "Num_pla"), Value)
			End Set
		End Property

		Public Overridable Property Predecessoras_pla As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Predecessoras_pla, "Predecessoras_pla"))
			End Get
			Set(ByVal Value As String)				
				MyBase.SetString(MyBase.GetField(fields.Predecessoras_pla, "Predecessoras_pla"), Value)	
			End Set
		End Property


		'. string property for field of type short 
		Public Overridable Property s_Empresa_pla As String
			Get
				If MyBase.IsColumnNull("Empresa_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pla, "Empresa_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Empresa_pla")
				Else
					' Non-empty text is converted by SetShortAsString and then assigned through
					' Empresa_pla, so the write uses the same GetField and SetShort path as the
					' typed property. For example, setting s_Empresa_pla to "" marks the column
					' null, and reading s_Empresa_pla afterwards returns "".
					Me.Empresa_pla = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type string 
		Public Overridable Property s_Obra_pla As String
			Get
				If MyBase.IsColumnNull("Obra_pla") Then
					Return String.Empty
				Else
					' For text columns the value is still read through GetStringAsString rather
					' than returned directly, keeping the same two-step shape as the numeric s_
					' properties.
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pla, "Obra_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Obra_pla")
				Else
					' Routing the value through SetStringAsString and then the Obra_pla property
					' means any handling in either step also applies to writes made through this
					' text form.
					Me.Obra_pla = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type int 
		Public Overridable Property s_NumOrca_pla As String
			Get
				If MyBase.IsColumnNull("NumOrca_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_pla, "NumOrca_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("NumOrca_pla")
				Else
					' NumOrca_pla is part of the key LoadByPrimaryKey uses. Setting this to ""
					' nulls that key column instead of storing zero.
					Me.NumOrca_pla = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type string 
		Public Overridable Property s_Serv_pla As String
			Get
				If MyBase.IsColumnNull("Serv_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_pla, "Serv_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Serv_pla")
				Else
					Me.Serv_pla = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type string 
		Public Overridable Property s_Item_pla As String
			Get
				If MyBase.IsColumnNull("Item_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_pla, "Item_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Item_pla")
				Else
					Me.Item_pla = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type string 
		Public Overridable Property s_Descr_pla As String
			Get
				If MyBase.IsColumnNull("Descr_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_pla, "Descr_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Descr_pla")
				Else
					Me.Descr_pla = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type string 
		Public Overridable Property s_Unid_pla As String
			Get
				If MyBase.IsColumnNull("Unid_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_pla, "Unid_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Unid_pla")
				Else
					Me.Unid_pla = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type double 
		Public Overridable Property s_Prodeq_pla As String
			Get
				If MyBase.IsColumnNull("Prodeq_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Prodeq_pla, "Prodeq_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Prodeq_pla")
				Else
					' Numeric text is converted by SetDoubleAsString before it reaches Prodeq_pla;
					' only the exact empty string is treated as null, so a blank of spaces goes to
					' the converter.
					Me.Prodeq_pla = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type string 
		Public Overridable Property s_Custo_pla As String
			Get
				If MyBase.IsColumnNull("Custo_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Custo_pla, "Custo_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Custo_pla")
				Else
					Me.Custo_pla = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type double 
		Public Overridable Property s_Qdade_pla As String
			Get
				If MyBase.IsColumnNull("Qdade_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qdade_pla, "Qdade_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Qdade_pla")
				Else
					Me.Qdade_pla = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type datetime 
		Public Overridable Property s_Dini_pla As String
			Get
				If MyBase.IsColumnNull("Dini_pla") Then
					Return String.Empty
				Else
					' Dates are formatted for reading by GetDateTimeAsString only when the column
					' is not null; a null start date reads back as "".
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dini_pla, "Dini_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Dini_pla")
				Else
					' The converted DateTime is assigned through Dini_pla, so the value is stored
					' by SetDateTime exactly as the typed property would store it.
					Me.Dini_pla = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type datetime 
		Public Overridable Property s_Dfim_pla As String
			Get
				If MyBase.IsColumnNull("Dfim_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dfim_pla, "Dfim_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Dfim_pla")
				Else
					' The end-date text follows the same rules as s_Dini_pla. Nothing here checks
					' that Dfim_pla falls on or after Dini_pla.
					Me.Dfim_pla = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type double 
		Public Overridable Property s_BDI_pla As String
			Get
				If MyBase.IsColumnNull("BDI_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BDI_pla, "BDI_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("BDI_pla")
				Else
					' An empty string nulls BDI_pla; any other text is converted by
					' SetDoubleAsString and stored through the Double property.
					Me.BDI_pla = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		'. string property for field of type double 
		Public Overridable Property s_CustoPorcent_pla As String
			Get
				' Same shape as the other Double text properties: a null column reads back as "",
				' and writing "" or Nothing nulls it instead of storing zero.
				If MyBase.IsColumnNull("CustoPorcent_pla") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CustoPorcent_pla, "CustoPorcent_pla"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("CustoPorcent_pla")
				Else
					Me.CustoPorcent_pla = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

	#End Region
	
End Class
