' Maps the UnidadePer query source onto an entity built on SqlClientEntity, with one typed
' property per column. The constructor sets QuerySource, and both LoadAll and LoadByPrimaryKey
' read it to build their SELECT text before handing that text, with any parameters, to the
' inherited LoadFromSql. Each property reads or writes its column through the inherited GetField
' call together with a typed getter or setter, so all of them go through the one shared fields
' instance. ColumnNamesCOM creates a column-name object on first request and then keeps returning
' it. Being MustInherit, the class is used only through a derived class.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _UnidadePer
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one member per column. Every property passes its member to GetField along with the
	''' column name, so all accessors in the class work through this single instance.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Both load methods build their SQL from QuerySource at call time. A derived class that
	''' changes QuerySource after this constructor runs therefore redirects LoadAll and
	''' LoadByPrimaryKey to the new source.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "UnidadePer"
	End Sub

	''' <summary>
	''' Adds nothing beyond the base call. Because it is an Overrides member that is not sealed, a
	''' derived class can still override it again.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Selects every column of every row in QuerySource and returns whatever LoadFromSql reports.
	''' The source name is put into the text as is, without the brackets LoadByPrimaryKey adds.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Stays Nothing because the statement has no placeholders and needs no parameter values.
		Dim params As ListDictionary = Nothing
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads at most the row matching the three key columns. For example, LoadByPrimaryKey(1, 10,
	''' 5) puts 1 under Parameters.Empresa_unid, 5 under Parameters.Prod_unid and 10 under
	''' Parameters.NumPer_unid. It then sends the declaration prefix, "SELECT * FROM [UnidadePer]
	''' WHERE " and the text from GetWherePrimaryKey to LoadFromSql as one string.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Empresa_unid As Short, ByVal NumPer_unid As Integer, ByVal Prod_unid As Integer) As Boolean

		Dim params As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = String.Empty
		
		' Keys come from _UnidadePer.Parameters, not from literals. Entries are added in the order
		' Empresa, Prod, NumPer, which differs from the argument order Empresa, NumPer, Prod.
		params.Add(_UnidadePer.Parameters.Empresa_unid, Empresa_unid)
		params.Add(_UnidadePer.Parameters.Prod_unid, Prod_unid)
		params.Add(_UnidadePer.Parameters.NumPer_unid, NumPer_unid)
				
		' The declaration text is built from the dictionary as it stands at this moment. Any
		' parameter added after this call would not appear in the prefix, so every key value must
		' be added above.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' At this point wherePrimaryKey is still String.Empty, so the string ends right after
		' "WHERE ". The condition is supplied only by the append in the final LoadFromSql call.
		sql = String.Concat(sql, "SELECT * FROM [" + Me.QuerySource + "] WHERE ", wherePrimaryKey)
		
		' Takes the key condition from GetWherePrimaryKey. Assigning it here, after the
		' concatenation above, is what places the condition at the very end of the statement.
		wherePrimaryKey = GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(sql + wherePrimaryKey, params, CommandTypeEnum.adCmdText) 
 			 
	End Function

	#Region "ColumnNamesCOM"
	''' <summary>
	''' Creates the UnidadePerColumnNames object on the first call and caches it. Every later call
	''' on the same entity returns that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As UnidadePerColumnNames
		If (_columnNamesCOM is Nothing) Then
	        _columnNamesCOM = New UnidadePerColumnNames      
	    End If
	    
	    Return _columnNamesCOM
	End Function
	
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private _columnNamesCOM As UnidadePerColumnNames
	#End Region

	''' <summary>
	''' Key column typed as Short, so it only accepts values from -32768 to 32767. LoadByPrimaryKey
	''' takes the same type for its first argument. Like every property here, it names its column
	''' with a literal in both the getter and the setter, so renaming a column means changing both
	''' literals.
	''' </summary>
	Public Overridable Property Empresa_unid As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_unid, "Empresa_unid"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_unid, "Empresa_unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Key column read and written as Integer, through the base integer accessors.
	''' </summary>
	Public Overridable Property Prod_unid As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_unid, "Prod_unid"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_unid, "Prod_unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Third key column, also an Integer. LoadByPrimaryKey receives it as its second argument but
	''' adds it to the dictionary last.
	''' </summary>
	Public Overridable Property NumPer_unid As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPer_unid, "NumPer_unid"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPer_unid, "NumPer_unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Uses the base string accessors. The same GetString/SetString pairing is repeated in every
	''' String property below.
	''' </summary>
	Public Overridable Property Obra_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_unid, "Obra_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_unid, "Obra_unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Uses the base Double accessors, so values pass through as floating point rather than as a
	''' fixed decimal.
	''' </summary>
	Public Overridable Property Qtde_unid As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_unid, "Qtde_unid"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_unid, "Qtde_unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Typed as Byte, so the setter only accepts values from 0 to 255.
	''' </summary>
	Public Overridable Property Vendido_unid As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Vendido_unid, "Vendido_unid"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Vendido_unid, "Vendido_unid"), Value) 
		End Set
	End Property

	Public Overridable Property Codigo_Unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_Unid, "Codigo_Unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Codigo_Unid, "Codigo_Unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Another Double column, read and written the same way as Qtde_unid.
	''' </summary>
	Public Overridable Property PorcentPr_Unid As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentPr_Unid, "PorcentPr_Unid"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentPr_Unid, "PorcentPr_Unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Begins a run of 45 String properties, C1_unid through C45_unid, that differ only in the
	''' MyFields member and the column literal they pass to GetField.
	''' </summary>
	Public Overridable Property C1_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C1_unid, "C1_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C1_unid, "C1_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C2_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C2_unid, "C2_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C2_unid, "C2_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C3_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C3_unid, "C3_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C3_unid, "C3_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C4_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C4_unid, "C4_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C4_unid, "C4_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C5_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C5_unid, "C5_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C5_unid, "C5_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C6_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C6_unid, "C6_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C6_unid, "C6_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C7_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C7_unid, "C7_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C7_unid, "C7_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C8_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C8_unid, "C8_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C8_unid, "C8_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C9_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C9_unid, "C9_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C9_unid, "C9_unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Halfway point of the String run. Each entry keeps its name in three places (the property,
	''' fields.C10_unid and the "C10_unid" literal), and all three must stay aligned.
	''' </summary>
	Public Overridable Property C10_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C10_unid, "C10_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C10_unid, "C10_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C11_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C11_unid, "C11_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C11_unid, "C11_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C12_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C12_unid, "C12_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C12_unid, "C12_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C13_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C13_unid, "C13_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C13_unid, "C13_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C14_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C14_unid, "C14_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C14_unid, "C14_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C15_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C15_unid, "C15_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C15_unid, "C15_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C16_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C16_unid, "C16_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C16_unid, "C16_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C17_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C17_unid, "C17_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C17_unid, "C17_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C18_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C18_unid, "C18_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C18_unid, "C18_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C19_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C19_unid, "C19_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C19_unid, "C19_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C20_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C20_unid, "C20_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C20_unid, "C20_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C21_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C21_unid, "C21_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C21_unid, "C21_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C22_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C22_unid, "C22_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C22_unid, "C22_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C23_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C23_unid, "C23_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C23_unid, "C23_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C24_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C24_unid, "C24_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C24_unid, "C24_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C25_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C25_unid, "C25_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C25_unid, "C25_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C26_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C26_unid, "C26_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C26_unid, "C26_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C27_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C27_unid, "C27_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C27_unid, "C27_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C28_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C28_unid, "C28_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C28_unid, "C28_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C29_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C29_unid, "C29_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C29_unid, "C29_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C30_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C30_unid, "C30_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C30_unid, "C30_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C31_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C31_unid, "C31_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C31_unid, "C31_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C32_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C32_unid, "C32_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C32_unid, "C32_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C33_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C33_unid, "C33_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C33_unid, "C33_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C34_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C34_unid, "C34_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C34_unid, "C34_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C35_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C35_unid, "C35_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C35_unid, "C35_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C36_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C36_unid, "C36_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C36_unid, "C36_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C37_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C37_unid, "C37_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C37_unid, "C37_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C38_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C38_unid, "C38_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C38_unid, "C38_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C39_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C39_unid, "C39_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C39_unid, "C39_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C40_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C40_unid, "C40_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C40_unid, "C40_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C41_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C41_unid, "C41_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C41_unid, "C41_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C42_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C42_unid, "C42_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C42_unid, "C42_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C43_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C43_unid, "C43_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C43_unid, "C43_unid"), Value) 
		End Set
	End Property

	Public Overridable Property C44_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C44_unid, "C44_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C44_unid, "C44_unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Last of the C-numbered String properties. A new column in this series needs a matching
	''' MyFields member and literal in both its getter and its setter.
	''' </summary>
	Public Overridable Property C45_unid As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.C45_unid, "C45_unid"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.C45_unid, "C45_unid"), Value) 
		End Set
	End Property

	''' <summary>
	''' Ends the column list with a second Byte property that, like Vendido_unid, accepts only 0 to
	''' 255 through SetByte.
	''' </summary>
	Public Overridable Property Anexos_unid As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_unid, "Anexos_unid"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_unid, "Anexos_unid"), Value) 
		End Set
	End Property

	End Class
