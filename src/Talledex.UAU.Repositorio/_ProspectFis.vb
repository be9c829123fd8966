' Maps the ProspectFis table onto a recordset entity: LoadAll, LoadByPrimaryKey or the query built
' through Where, Aggregate and Joins fill it, and the typed properties read and write columns of
' the row the cursor is on. Each column recurs in parallel forms (a Parameters factory, name
' constants, a MyFields slot, typed and string accessors, where, aggregate and join entries), so a
' column change touches every one of them. Insert, update and delete commands draw on the same
' Parameters factories, with CreateParameters fixing column order. The ProspectFisInfo methods
' copy values between that object and the current row, keyed on NumPpt_ppf and carrying NULL per
' column.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Being MustInherit, this class cannot be created directly. SqlClientEntity supplies the
''' recordset, the cursor, QuerySource, Query and the typed Get/Set helpers that every accessor here
''' reaches through MyBase.
''' </summary>
Public MustInherit Class _ProspectFis
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields per entity instance, holding one field slot per column. Every typed and string
	''' accessor passes its slot to GetField together with the column name, so the slot and the name
	''' must stay paired when columns are added.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource serves as the table name in each SQL text built below and as the source
		' handed to AddWhereParemeter, so changing it retargets loads, inserts, updates, deletes
		' and filters together.
		Me.QuerySource = "ProspectFis"
	End Sub

	''' <summary>
	''' Overridden only to forward to the base. AddNew(ProspectFisInfo) further down calls
	''' MyBase.AddNew directly, so code placed here would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				
		End Sub
	
	''' <summary>
	''' Reads every row of the table into the recordset. paramList stays Nothing because the
	''' statement has no placeholders, and the Boolean returned is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim paramList As ListDictionary = Nothing
				
		
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
		
        
	End Function
	
    ''' <summary>
    ''' Loads the row whose key equals NumPpt_ppf. The statement is the declaration text from
    ''' CriaDeclaracaoParametros, then the SELECT, then the key condition from GetWherePrimaryKey.
    ''' For key 42 the value 42 travels in paramList rather than being spliced into the text.
    ''' Overridable, so a derived class can replace the lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPpt_ppf As Integer) As Boolean

        ' The list is handed both to CriaDeclaracaoParametros, which turns it into declaration
        ' text, and to LoadFromSql, which receives the values.
        Dim paramList As ListDictionary = New ListDictionary
        Dim wh As String = ""

        ' The dictionary key is the parameter object produced by Parameters.NumPpt_ppf and the
        ' value is the caller's key, so one entry carries both the SQL type and the value.
        paramList.Add(Parameters.NumPpt_ppf, NumPpt_ppf)

		Dim cmdText As String =  UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		' wh is still empty when this line runs, so only the WHERE keyword is added here; the key
		' condition itself is fetched and appended by the next two lines.
		cmdText = cmdText + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wh
		' GetWherePrimaryKey supplies the condition text for the key columns; GetPrimaryKeyFields
		' below lists NumPpt_ppf as the only key column.
		wh = MyBase.GetWherePrimaryKey
		cmdText = cmdText + wh
        Return MyBase.LoadFromSql(cmdText, paramList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

	''' <summary>
	''' A Static local in a VB instance method belongs to that instance, so each entity builds one
	''' ProspectFisColumnNames on its first call and returns the same object on later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As ProspectFisColumnNames
		Static colNames As ProspectFisColumnNames
		If colNames Is Nothing Then
			colNames = New ProspectFisColumnNames()
		End If
		Return colNames
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read rather than returning a stored object,
	''' so every command that appends one gets its own parameter. Each name is @ followed by the
	''' column name; GetInsertCommand and JoinClause.AddJoinCondition strip the @ to recover the
	''' column.
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
		
		''' <summary>
		''' Int parameter for the key column. A size of 0 is passed for fixed-width types, here and
		''' for the TinyInt, Int and Bit parameters that follow.
		''' </summary>
		Public Shared ReadOnly Property NumPpt_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPpt_ppf", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt pairs with the Byte-typed Sexo_ppf accessor and the Byte helpers GetByte and
		''' SetByte.
		''' </summary>
		Public Shared ReadOnly Property Sexo_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Sexo_ppf", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' Also TinyInt, matching the Byte accessor EstCiv_ppf.
		''' </summary>
		Public Shared ReadOnly Property EstCiv_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EstCiv_ppf", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt again, read and written through the Byte accessor RegCasamento_ppf.
		''' </summary>
		Public Shared ReadOnly Property RegCasamento_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RegCasamento_ppf", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar with length 150, the same length Pai_ppf and both RefPessoal name columns use.
		''' </summary>
		Public Shared ReadOnly Property Mae_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mae_ppf", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		''' <summary>
		''' VarChar of length 150, paired with the String accessor Pai_ppf.
		''' </summary>
		Public Shared ReadOnly Property Pai_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Pai_ppf", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		''' <summary>
		''' Int parameter for NumPro_ppf, read through GetInteger like the key.
		''' </summary>
		Public Shared ReadOnly Property NumPro_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPro_ppf", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' Uses the other CriaADODBAParameter overload, taking an ADO data type with two numbers,
		''' 18 and 6, instead of a SqlDbType and one size; it pairs with the Double accessor
		''' Renda_ppf.
		''' </summary>
		Public Shared ReadOnly Property Renda_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Renda_ppf", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' VarChar with length 5, the same length as CodigoNacao_ppf.
		''' </summary>
		Public Shared ReadOnly Property Moeda_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Moeda_ppf", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' VarChar with length 90, read and written as a String.
		''' </summary>
		Public Shared ReadOnly Property Cargo_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cargo_ppf", System.Data.SqlDbType.VarChar, 90)
			End Get
		End Property

		''' <summary>
		''' VarChar with length 5, like Moeda_ppf.
		''' </summary>
		Public Shared ReadOnly Property CodigoNacao_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoNacao_ppf", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' First personal-reference text column, VarChar of length 150.
		''' </summary>
		Public Shared ReadOnly Property RefPessoal1_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefPessoal1_ppf", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		''' <summary>
		''' The DDD columns are VarChar of length 4, kept as strings by their accessors rather than
		''' as numbers.
		''' </summary>
		Public Shared ReadOnly Property RefPessoal1DDD_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefPessoal1DDD_ppf", System.Data.SqlDbType.VarChar, 4)
			End Get
		End Property

		''' <summary>
		''' The Fone columns are VarChar of length 11, also held as strings.
		''' </summary>
		Public Shared ReadOnly Property RefPessoal1Fone_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefPessoal1Fone_ppf", System.Data.SqlDbType.VarChar, 11)
			End Get
		End Property

		''' <summary>
		''' Second reference block, with the same types and lengths as the first: 150, 4 and 11.
		''' </summary>
		Public Shared ReadOnly Property RefPessoal2_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefPessoal2_ppf", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property RefPessoal2DDD_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefPessoal2DDD_ppf", System.Data.SqlDbType.VarChar, 4)
			End Get
		End Property

		Public Shared ReadOnly Property RefPessoal2Fone_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefPessoal2Fone_ppf", System.Data.SqlDbType.VarChar, 11)
			End Get
		End Property

		''' <summary>
		''' Int parameter read through GetInteger by NumCidNatural_ppf.
		''' </summary>
		Public Shared ReadOnly Property NumCidNatural_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCidNatural_ppf", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' Bit parameter, the one column handled by the Boolean helpers GetBoolean and SetBoolean.
		''' </summary>
		Public Shared ReadOnly Property UniaoEstavel_ppf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UniaoEstavel_ppf", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' COM-visible twin of ColumnNames, exposing the same column texts as instance properties,
	''' because the ColumnNames class below is marked ComVisible(False). ColumnNamesCOM hands out
	''' one instance of it per entity.
	''' </summary>
	<ComClass()> Public Class ProspectFisColumnNames
		''' <summary>
		''' Each property returns the same text as the matching ColumnNames constant, so the two
		''' classes must be edited together.
		''' </summary>
		Public ReadOnly Property NumPpt_ppf As String
			Get
				Return "NumPpt_ppf"
			End Get
		End Property
		Public ReadOnly Property Sexo_ppf As String
			Get
				Return "Sexo_ppf"
			End Get
		End Property
		Public ReadOnly Property EstCiv_ppf As String
			Get
				Return "EstCiv_ppf"
			End Get
		End Property
		Public ReadOnly Property RegCasamento_ppf As String
			Get
				Return "RegCasamento_ppf"
			End Get
		End Property
		Public ReadOnly Property Mae_ppf As String
			Get
				Return "Mae_ppf"
			End Get
		End Property
		Public ReadOnly Property Pai_ppf As String
			Get
				Return "Pai_ppf"
			End Get
		End Property
		Public ReadOnly Property NumPro_ppf As String
			Get
				Return "NumPro_ppf"
			End Get
		End Property
		Public ReadOnly Property Renda_ppf As String
			Get
				Return "Renda_ppf"
			End Get
		End Property
		Public ReadOnly Property Moeda_ppf As String
			Get
				Return "Moeda_ppf"
			End Get
		End Property
		Public ReadOnly Property Cargo_ppf As String
			Get
				Return "Cargo_ppf"
			End Get
		End Property
		Public ReadOnly Property CodigoNacao_ppf As String
			Get
				Return "CodigoNacao_ppf"
			End Get
		End Property
		Public ReadOnly Property RefPessoal1_ppf As String
			Get
				Return "RefPessoal1_ppf"
			End Get
		End Property
		Public ReadOnly Property RefPessoal1DDD_ppf As String
			Get
				Return "RefPessoal1DDD_ppf"
			End Get
		End Property
		Public ReadOnly Property RefPessoal1Fone_ppf As String
			Get
				Return "RefPessoal1Fone_ppf"
			End Get
		End Property
		Public ReadOnly Property RefPessoal2_ppf As String
			Get
				Return "RefPessoal2_ppf"
			End Get
		End Property
		Public ReadOnly Property RefPessoal2DDD_ppf As String
			Get
				Return "RefPessoal2DDD_ppf"
			End Get
		End Property
		Public ReadOnly Property RefPessoal2Fone_ppf As String
			Get
				Return "RefPessoal2Fone_ppf"
			End Get
		End Property
		Public ReadOnly Property NumCidNatural_ppf As String
			Get
				Return "NumCidNatural_ppf"
			End Get
		End Property
		Public ReadOnly Property UniaoEstavel_ppf As String
			Get
				Return "UniaoEstavel_ppf"
			End Get
		End Property
	End Class 

	''' <summary>
	''' Constants used by the string accessors' null checks, by GetPrimaryKeyFields and by each
	''' where and aggregate tear-off. Each value equals its member name, so renaming a column means
	''' changing both.
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames
		Public Const NumPpt_ppf As String = "NumPpt_ppf"
		Public Const Sexo_ppf As String = "Sexo_ppf"
		Public Const EstCiv_ppf As String = "EstCiv_ppf"
		Public Const RegCasamento_ppf As String = "RegCasamento_ppf"
		Public Const Mae_ppf As String = "Mae_ppf"
		Public Const Pai_ppf As String = "Pai_ppf"
		Public Const NumPro_ppf As String = "NumPro_ppf"
		Public Const Renda_ppf As String = "Renda_ppf"
		Public Const Moeda_ppf As String = "Moeda_ppf"
		Public Const Cargo_ppf As String = "Cargo_ppf"
		Public Const CodigoNacao_ppf As String = "CodigoNacao_ppf"
		Public Const RefPessoal1_ppf As String = "RefPessoal1_ppf"
		Public Const RefPessoal1DDD_ppf As String = "RefPessoal1DDD_ppf"
		Public Const RefPessoal1Fone_ppf As String = "RefPessoal1Fone_ppf"
		Public Const RefPessoal2_ppf As String = "RefPessoal2_ppf"
		Public Const RefPessoal2DDD_ppf As String = "RefPessoal2DDD_ppf"
		Public Const RefPessoal2Fone_ppf As String = "RefPessoal2Fone_ppf"
		Public Const NumCidNatural_ppf As String = "NumCidNatural_ppf"
		Public Const UniaoEstavel_ppf As String = "UniaoEstavel_ppf"
	End Class
#End Region	

#Region "Fields"
	''' <summary>
	''' Private holder with one UAUADODB.Field slot per column. The slots start as Nothing, and in
	''' this class only their setters assign them; the entity reads them through the fields instance
	''' when calling GetField.
	''' </summary>
	Private Class MyFields
		Private _NumPpt_ppf As UAUADODB.Field
		Private _Sexo_ppf As UAUADODB.Field
		Private _EstCiv_ppf As UAUADODB.Field
		Private _RegCasamento_ppf As UAUADODB.Field
		Private _Mae_ppf As UAUADODB.Field
		Private _Pai_ppf As UAUADODB.Field
		Private _NumPro_ppf As UAUADODB.Field
		Private _Renda_ppf As UAUADODB.Field
		Private _Moeda_ppf As UAUADODB.Field
		Private _Cargo_ppf As UAUADODB.Field
		Private _CodigoNacao_ppf As UAUADODB.Field
		Private _RefPessoal1_ppf As UAUADODB.Field
		Private _RefPessoal1DDD_ppf As UAUADODB.Field
		Private _RefPessoal1Fone_ppf As UAUADODB.Field
		Private _RefPessoal2_ppf As UAUADODB.Field
		Private _RefPessoal2DDD_ppf As UAUADODB.Field
		Private _RefPessoal2Fone_ppf As UAUADODB.Field
		Private _NumCidNatural_ppf As UAUADODB.Field
		Private _UniaoEstavel_ppf As UAUADODB.Field

		''' <summary>
		''' Plain get and set with no conversion or checks; the remaining slots follow the same
		''' shape.
		''' </summary>
		Public Property NumPpt_ppf As UAUADODB.Field
			Get
				Return _NumPpt_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumPpt_ppf = Value
			End Set
		End Property
		Public Property Sexo_ppf As UAUADODB.Field
			Get
				Return _Sexo_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Sexo_ppf = Value
			End Set
		End Property
		Public Property EstCiv_ppf As UAUADODB.Field
			Get
				Return _EstCiv_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EstCiv_ppf = Value
			End Set
		End Property
		Public Property RegCasamento_ppf As UAUADODB.Field
			Get
				Return _RegCasamento_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RegCasamento_ppf = Value
			End Set
		End Property
		Public Property Mae_ppf As UAUADODB.Field
			Get
				Return _Mae_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Mae_ppf = Value
			End Set
		End Property
		Public Property Pai_ppf As UAUADODB.Field
			Get
				Return _Pai_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Pai_ppf = Value
			End Set
		End Property
		Public Property NumPro_ppf As UAUADODB.Field
			Get
				Return _NumPro_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumPro_ppf = Value
			End Set
		End Property
		Public Property Renda_ppf As UAUADODB.Field
			Get
				Return _Renda_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Renda_ppf = Value
			End Set
		End Property
		Public Property Moeda_ppf As UAUADODB.Field
			Get
				Return _Moeda_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Moeda_ppf = Value
			End Set
		End Property
		Public Property Cargo_ppf As UAUADODB.Field
			Get
				Return _Cargo_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Cargo_ppf = Value
			End Set
		End Property
		Public Property CodigoNacao_ppf As UAUADODB.Field
			Get
				Return _CodigoNacao_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodigoNacao_ppf = Value
			End Set
		End Property
		Public Property RefPessoal1_ppf As UAUADODB.Field
			Get
				Return _RefPessoal1_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RefPessoal1_ppf = Value
			End Set
		End Property
		Public Property RefPessoal1DDD_ppf As UAUADODB.Field
			Get
				Return _RefPessoal1DDD_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RefPessoal1DDD_ppf = Value
			End Set
		End Property
		Public Property RefPessoal1Fone_ppf As UAUADODB.Field
			Get
				Return _RefPessoal1Fone_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RefPessoal1Fone_ppf = Value
			End Set
		End Property
		Public Property RefPessoal2_ppf As UAUADODB.Field
			Get
				Return _RefPessoal2_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RefPessoal2_ppf = Value
			End Set
		End Property
		Public Property RefPessoal2DDD_ppf As UAUADODB.Field
			Get
				Return _RefPessoal2DDD_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RefPessoal2DDD_ppf = Value
			End Set
		End Property
		Public Property RefPessoal2Fone_ppf As UAUADODB.Field
			Get
				Return _RefPessoal2Fone_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RefPessoal2Fone_ppf = Value
			End Set
		End Property
		Public Property NumCidNatural_ppf As UAUADODB.Field
			Get
				Return _NumCidNatural_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCidNatural_ppf = Value
			End Set
		End Property
		Public Property UniaoEstavel_ppf As UAUADODB.Field
			Get
				Return _UniaoEstavel_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UniaoEstavel_ppf = Value
			End Set
		End Property
	End Class
#End Region
	
#Region "Properties" 
	#Region "Custom Generated Properties"
		''' <summary>
		''' Typed accessors work on the current row through GetField and the base's typed helpers,
		''' so a row must be positioned first. NumPpt_ppf is the key column used by
		''' LoadByPrimaryKey, Delete and GetPrimaryKeyFields.
		''' </summary>
		Public Overridable Property NumPpt_ppf As Integer 
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumPpt_ppf,"NumPpt_ppf"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumPpt_ppf,"NumPpt_ppf"), Value)
			End Set
		End Property
		''' <summary>
		''' Byte accessor backed by the TinyInt column; SetByte receives the value unchanged from
		''' the caller.
		''' </summary>
		Public Overridable Property Sexo_ppf As Byte 
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Sexo_ppf,"Sexo_ppf"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Sexo_ppf,"Sexo_ppf"), Value)
			End Set
		End Property
		Public Overridable Property EstCiv_ppf As Byte 
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.EstCiv_ppf,"EstCiv_ppf"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.EstCiv_ppf,"EstCiv_ppf"), Value)
			End Set
		End Property
		Public Overridable Property RegCasamento_ppf As Byte 
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.RegCasamento_ppf,"RegCasamento_ppf"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.RegCasamento_ppf,"RegCasamento_ppf"), Value)
			End Set
		End Property
		''' <summary>
		''' String accessor; the text goes through GetString and SetString with no length check
		''' here, although the parameter is VarChar 150.
		''' </summary>
		Public Overridable Property Mae_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Mae_ppf,"Mae_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Mae_ppf,"Mae_ppf"), Value) 
			End Set
		End Property
		Public Overridable Property Pai_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Pai_ppf,"Pai_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Pai_ppf,"Pai_ppf"), Value) 
			End Set
		End Property
		''' <summary>
		''' Integer accessor like the key, through GetInteger and SetInteger.
		''' </summary>
		Public Overridable Property NumPro_ppf As Integer 
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumPro_ppf,"NumPro_ppf"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumPro_ppf,"NumPro_ppf"), Value)
			End Set
		End Property
		''' <summary>
		''' Double accessor, the one property using GetDouble and SetDouble, matching the adDouble
		''' parameter.
		''' </summary>
		Public Overridable Property Renda_ppf As Double 
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Renda_ppf,"Renda_ppf"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Renda_ppf,"Renda_ppf"), Value)
			End Set
		End Property
		''' <summary>
		''' String accessor for the 5-character Moeda_ppf column.
		''' </summary>
		Public Overridable Property Moeda_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Moeda_ppf,"Moeda_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Moeda_ppf,"Moeda_ppf"), Value) 
			End Set
		End Property
		Public Overridable Property Cargo_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Cargo_ppf,"Cargo_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Cargo_ppf,"Cargo_ppf"), Value) 
			End Set
		End Property
		Public Overridable Property CodigoNacao_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodigoNacao_ppf,"CodigoNacao_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodigoNacao_ppf,"CodigoNacao_ppf"), Value) 
			End Set
		End Property
		Public Overridable Property RefPessoal1_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.RefPessoal1_ppf,"RefPessoal1_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.RefPessoal1_ppf,"RefPessoal1_ppf"), Value) 
			End Set
		End Property
		''' <summary>
		''' The DDD and Fone accessors are plain strings, so leading zeros survive the round trip
		''' instead of being dropped by a numeric conversion.
		''' </summary>
		Public Overridable Property RefPessoal1DDD_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.RefPessoal1DDD_ppf,"RefPessoal1DDD_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.RefPessoal1DDD_ppf,"RefPessoal1DDD_ppf"), Value) 
			End Set
		End Property
		Public Overridable Property RefPessoal1Fone_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.RefPessoal1Fone_ppf,"RefPessoal1Fone_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.RefPessoal1Fone_ppf,"RefPessoal1Fone_ppf"), Value) 
			End Set
		End Property
		Public Overridable Property RefPessoal2_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.RefPessoal2_ppf,"RefPessoal2_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.RefPessoal2_ppf,"RefPessoal2_ppf"), Value) 
			End Set
		End Property
		Public Overridable Property RefPessoal2DDD_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.RefPessoal2DDD_ppf,"RefPessoal2DDD_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.RefPessoal2DDD_ppf,"RefPessoal2DDD_ppf"), Value) 
			End Set
		End Property
		Public Overridable Property RefPessoal2Fone_ppf As String 
			Get
				Return MyBase.GetString(MyBase.GetField(fields.RefPessoal2Fone_ppf,"RefPessoal2Fone_ppf"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.RefPessoal2Fone_ppf,"RefPessoal2Fone_ppf"), Value) 
			End Set
		End Property
		''' <summary>
		''' Integer accessor for NumCidNatural_ppf.
		''' </summary>
		Public Overridable Property NumCidNatural_ppf As Integer 
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCidNatural_ppf,"NumCidNatural_ppf"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumCidNatural_ppf,"NumCidNatural_ppf"), Value)
			End Set
		End Property
		''' <summary>
		''' Boolean accessor for the Bit column.
		''' </summary>
		Public Overridable Property UniaoEstavel_ppf As Boolean 
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.UniaoEstavel_ppf,"UniaoEstavel_ppf"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.UniaoEstavel_ppf,"UniaoEstavel_ppf"), Value)
			End Set
		End Property
	#End Region  	
	
	#Region "String Properties" 

		''' <summary>
		''' String accessors map SQL NULL to String.Empty in both directions: the getter returns
		''' empty text for a null column before converting, and the setter stores NULL for empty
		''' text. With VB's = operator, Nothing equals String.Empty, so assigning Nothing also nulls
		''' the column; other text passes through SetIntegerAsString and then the typed setter.
		''' </summary>
		Public Overridable Property s_NumPpt_ppf As String
			Get
				' The null test uses the ColumnNames constant while the conversion uses the
				' literal in GetField; both must name the same column.
				If MyBase.IsColumnNull(ColumnNames.NumPpt_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpt_ppf,"NumPpt_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NumPpt_ppf)
				Else
					' Assigning through Me.NumPpt_ppf routes the converted value through the
					' Overridable typed setter, so a derived override also applies to string
					' assignments.
					Me.NumPpt_ppf = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_Sexo_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Sexo_ppf) Then
					Return String.Empty
				End If
				' Byte columns are turned into text by GetByteAsString and parsed back by
				' SetByteAsString.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Sexo_ppf,"Sexo_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Sexo_ppf)
				Else
					Me.Sexo_ppf = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_EstCiv_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.EstCiv_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.EstCiv_ppf,"EstCiv_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.EstCiv_ppf)
				Else
					Me.EstCiv_ppf = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_RegCasamento_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.RegCasamento_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.RegCasamento_ppf,"RegCasamento_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.RegCasamento_ppf)
				Else
					Me.RegCasamento_ppf = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property			
		
		''' <summary>
		''' For text columns the mapping means s_Mae_ppf can never store an empty string: empty text
		''' always becomes NULL, while the typed Mae_ppf setter writes whatever text it is given
		''' through SetString.
		''' </summary>
		Public Overridable Property s_Mae_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Mae_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Mae_ppf,"Mae_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Mae_ppf)
				Else
					Me.Mae_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_Pai_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Pai_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Pai_ppf,"Pai_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Pai_ppf)
				Else
					Me.Pai_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_NumPro_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumPro_ppf) Then
					Return String.Empty
				End If
				' Integer columns use GetIntegerAsString and SetIntegerAsString, the same helpers
				' as s_NumPpt_ppf.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPro_ppf,"NumPro_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NumPro_ppf)
				Else
					Me.NumPro_ppf = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_Renda_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Renda_ppf) Then
					Return String.Empty
				End If
				' The textual form of the Double comes from GetDoubleAsString; parsing back is
				' done by SetDoubleAsString before the typed setter stores it.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Renda_ppf,"Renda_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Renda_ppf)
				Else
					Me.Renda_ppf = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_Moeda_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Moeda_ppf) Then
					Return String.Empty
				End If
				' String columns go through GetStringAsString and SetStringAsString even though no
				' type change occurs, keeping every s_ accessor the same shape.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Moeda_ppf,"Moeda_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Moeda_ppf)
				Else
					Me.Moeda_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_Cargo_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Cargo_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cargo_ppf,"Cargo_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Cargo_ppf)
				Else
					Me.Cargo_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_CodigoNacao_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodigoNacao_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoNacao_ppf,"CodigoNacao_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.CodigoNacao_ppf)
				Else
					Me.CodigoNacao_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_RefPessoal1_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.RefPessoal1_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.RefPessoal1_ppf,"RefPessoal1_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.RefPessoal1_ppf)
				Else
					Me.RefPessoal1_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_RefPessoal1DDD_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.RefPessoal1DDD_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.RefPessoal1DDD_ppf,"RefPessoal1DDD_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.RefPessoal1DDD_ppf)
				Else
					Me.RefPessoal1DDD_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_RefPessoal1Fone_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.RefPessoal1Fone_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.RefPessoal1Fone_ppf,"RefPessoal1Fone_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.RefPessoal1Fone_ppf)
				Else
					Me.RefPessoal1Fone_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_RefPessoal2_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.RefPessoal2_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.RefPessoal2_ppf,"RefPessoal2_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.RefPessoal2_ppf)
				Else
					Me.RefPessoal2_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_RefPessoal2DDD_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.RefPessoal2DDD_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.RefPessoal2DDD_ppf,"RefPessoal2DDD_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.RefPessoal2DDD_ppf)
				Else
					Me.RefPessoal2DDD_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_RefPessoal2Fone_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.RefPessoal2Fone_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.RefPessoal2Fone_ppf,"RefPessoal2Fone_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.RefPessoal2Fone_ppf)
				Else
					Me.RefPessoal2Fone_ppf = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_NumCidNatural_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumCidNatural_ppf) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCidNatural_ppf,"NumCidNatural_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NumCidNatural_ppf)
				Else
					Me.NumCidNatural_ppf = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property			
		
		Public Overridable Property s_UniaoEstavel_ppf As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UniaoEstavel_ppf) Then
					Return String.Empty
				End If
				' Boolean columns use GetBooleanAsString and SetBooleanAsString for the text form.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.UniaoEstavel_ppf,"UniaoEstavel_ppf"))
			End Get
			Set
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UniaoEstavel_ppf)
				Else
					Me.UniaoEstavel_ppf = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property			
		
	#End Region 	

#End Region

	#Region "Where Clause"
	    ''' <summary>
	    ''' Fluent filter builder reached through the entity's Where property. Each column property
	    ''' hands out one WhereParameter, created through TearOff on first read and cached until
	    ''' WhereClauseReset; the conditions themselves are registered with the entity's Query under
	    ''' QuerySource.
	    ''' </summary>
	    <ComVisible(False)> Public Class WhereClause

        #Region "TearOff's"
		''' <summary>
		''' Tear-off properties create and register a new Equal condition on every read, so reading
		''' TearOff.Renda_ppf twice adds two conditions on that column, while the cached WhereClause
		''' property adds only one.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so each getter can reach its entity's Query and QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumPpt_ppf() As WhereParameter
				Get
					' Every condition starts with the Equal operand; the column text comes from
					' ColumnNames and the typed parameter from Parameters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPpt_ppf, Parameters.NumPpt_ppf, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' a condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sexo_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Sexo_ppf, Parameters.Sexo_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EstCiv_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EstCiv_ppf, Parameters.EstCiv_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RegCasamento_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RegCasamento_ppf, Parameters.RegCasamento_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mae_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mae_ppf, Parameters.Mae_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Pai_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Pai_ppf, Parameters.Pai_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPro_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPro_ppf, Parameters.NumPro_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Renda_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Renda_ppf, Parameters.Renda_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Moeda_ppf, Parameters.Moeda_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cargo_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cargo_ppf, Parameters.Cargo_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoNacao_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoNacao_ppf, Parameters.CodigoNacao_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefPessoal1_ppf, Parameters.RefPessoal1_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1DDD_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefPessoal1DDD_ppf, Parameters.RefPessoal1DDD_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1Fone_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefPessoal1Fone_ppf, Parameters.RefPessoal1Fone_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefPessoal2_ppf, Parameters.RefPessoal2_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2DDD_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefPessoal2DDD_ppf, Parameters.RefPessoal2DDD_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2Fone_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefPessoal2Fone_ppf, Parameters.RefPessoal2Fone_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCidNatural_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCidNatural_ppf, Parameters.NumCidNatural_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UniaoEstavel_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UniaoEstavel_ppf, Parameters.UniaoEstavel_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The nested class reaches the private _entity of its WhereClause through this
			''' reference, which VB permits for nested types.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	


		''' <summary>
		''' First read goes through TearOff and registers one condition; later reads return the
		''' cached WhereParameter without adding another.
		''' </summary>
		Public ReadOnly Property NumPpt_ppf() As WhereParameter 
			Get
				If _NumPpt_ppf_W Is Nothing Then
					_NumPpt_ppf_W = TearOff.NumPpt_ppf
				End If
				Return _NumPpt_ppf_W
			End Get
		End Property

		''' <summary>
		''' Same cache-then-return pattern; each column property below differs only in the cache
		''' field and tear-off member it uses.
		''' </summary>
		Public ReadOnly Property Sexo_ppf() As WhereParameter 
			Get
				If _Sexo_ppf_W Is Nothing Then
					_Sexo_ppf_W = TearOff.Sexo_ppf
				End If
				Return _Sexo_ppf_W
			End Get
		End Property

		Public ReadOnly Property EstCiv_ppf() As WhereParameter 
			Get
				If _EstCiv_ppf_W Is Nothing Then
					_EstCiv_ppf_W = TearOff.EstCiv_ppf
				End If
				Return _EstCiv_ppf_W
			End Get
		End Property

		Public ReadOnly Property RegCasamento_ppf() As WhereParameter 
			Get
				If _RegCasamento_ppf_W Is Nothing Then
					_RegCasamento_ppf_W = TearOff.RegCasamento_ppf
				End If
				Return _RegCasamento_ppf_W
			End Get
		End Property

		Public ReadOnly Property Mae_ppf() As WhereParameter 
			Get
				If _Mae_ppf_W Is Nothing Then
					_Mae_ppf_W = TearOff.Mae_ppf
				End If
				Return _Mae_ppf_W
			End Get
		End Property

		Public ReadOnly Property Pai_ppf() As WhereParameter 
			Get
				If _Pai_ppf_W Is Nothing Then
					_Pai_ppf_W = TearOff.Pai_ppf
				End If
				Return _Pai_ppf_W
			End Get
		End Property

		Public ReadOnly Property NumPro_ppf() As WhereParameter 
			Get
				If _NumPro_ppf_W Is Nothing Then
					_NumPro_ppf_W = TearOff.NumPro_ppf
				End If
				Return _NumPro_ppf_W
			End Get
		End Property

		Public ReadOnly Property Renda_ppf() As WhereParameter 
			Get
				If _Renda_ppf_W Is Nothing Then
					_Renda_ppf_W = TearOff.Renda_ppf
				End If
				Return _Renda_ppf_W
			End Get
		End Property

		Public ReadOnly Property Moeda_ppf() As WhereParameter 
			Get
				If _Moeda_ppf_W Is Nothing Then
					_Moeda_ppf_W = TearOff.Moeda_ppf
				End If
				Return _Moeda_ppf_W
			End Get
		End Property

		Public ReadOnly Property Cargo_ppf() As WhereParameter 
			Get
				If _Cargo_ppf_W Is Nothing Then
					_Cargo_ppf_W = TearOff.Cargo_ppf
				End If
				Return _Cargo_ppf_W
			End Get
		End Property

		Public ReadOnly Property CodigoNacao_ppf() As WhereParameter 
			Get
				If _CodigoNacao_ppf_W Is Nothing Then
					_CodigoNacao_ppf_W = TearOff.CodigoNacao_ppf
				End If
				Return _CodigoNacao_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal1_ppf() As WhereParameter 
			Get
				If _RefPessoal1_ppf_W Is Nothing Then
					_RefPessoal1_ppf_W = TearOff.RefPessoal1_ppf
				End If
				Return _RefPessoal1_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal1DDD_ppf() As WhereParameter 
			Get
				If _RefPessoal1DDD_ppf_W Is Nothing Then
					_RefPessoal1DDD_ppf_W = TearOff.RefPessoal1DDD_ppf
				End If
				Return _RefPessoal1DDD_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal1Fone_ppf() As WhereParameter 
			Get
				If _RefPessoal1Fone_ppf_W Is Nothing Then
					_RefPessoal1Fone_ppf_W = TearOff.RefPessoal1Fone_ppf
				End If
				Return _RefPessoal1Fone_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal2_ppf() As WhereParameter 
			Get
				If _RefPessoal2_ppf_W Is Nothing Then
					_RefPessoal2_ppf_W = TearOff.RefPessoal2_ppf
				End If
				Return _RefPessoal2_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal2DDD_ppf() As WhereParameter 
			Get
				If _RefPessoal2DDD_ppf_W Is Nothing Then
					_RefPessoal2DDD_ppf_W = TearOff.RefPessoal2DDD_ppf
				End If
				Return _RefPessoal2DDD_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal2Fone_ppf() As WhereParameter 
			Get
				If _RefPessoal2Fone_ppf_W Is Nothing Then
					_RefPessoal2Fone_ppf_W = TearOff.RefPessoal2Fone_ppf
				End If
				Return _RefPessoal2Fone_ppf_W
			End Get
		End Property

		Public ReadOnly Property NumCidNatural_ppf() As WhereParameter 
			Get
				If _NumCidNatural_ppf_W Is Nothing Then
					_NumCidNatural_ppf_W = TearOff.NumCidNatural_ppf
				End If
				Return _NumCidNatural_ppf_W
			End Get
		End Property

		Public ReadOnly Property UniaoEstavel_ppf() As WhereParameter 
			Get
				If _UniaoEstavel_ppf_W Is Nothing Then
					_UniaoEstavel_ppf_W = TearOff.UniaoEstavel_ppf
				End If
				Return _UniaoEstavel_ppf_W
			End Get
		End Property

		''' <summary>
		''' Caches behind the column properties; Nothing means this clause has not yet created a
		''' condition for that column.
		''' </summary>
		Private _NumPpt_ppf_W As WhereParameter = Nothing
		Private _Sexo_ppf_W As WhereParameter = Nothing
		Private _EstCiv_ppf_W As WhereParameter = Nothing
		Private _RegCasamento_ppf_W As WhereParameter = Nothing
		Private _Mae_ppf_W As WhereParameter = Nothing
		Private _Pai_ppf_W As WhereParameter = Nothing
		Private _NumPro_ppf_W As WhereParameter = Nothing
		Private _Renda_ppf_W As WhereParameter = Nothing
		Private _Moeda_ppf_W As WhereParameter = Nothing
		Private _Cargo_ppf_W As WhereParameter = Nothing
		Private _CodigoNacao_ppf_W As WhereParameter = Nothing
		Private _RefPessoal1_ppf_W As WhereParameter = Nothing
		Private _RefPessoal1DDD_ppf_W As WhereParameter = Nothing
		Private _RefPessoal1Fone_ppf_W As WhereParameter = Nothing
		Private _RefPessoal2_ppf_W As WhereParameter = Nothing
		Private _RefPessoal2DDD_ppf_W As WhereParameter = Nothing
		Private _RefPessoal2Fone_ppf_W As WhereParameter = Nothing
		Private _NumCidNatural_ppf_W As WhereParameter = Nothing
		Private _UniaoEstavel_ppf_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed: clearing only the caches would leave the old conditions in the
		''' query, and flushing only the query would leave the properties returning parameters the
		''' query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumPpt_ppf_W = Nothing
		_Sexo_ppf_W = Nothing
		_EstCiv_ppf_W = Nothing
		_RegCasamento_ppf_W = Nothing
		_Mae_ppf_W = Nothing
		_Pai_ppf_W = Nothing
		_NumPro_ppf_W = Nothing
		_Renda_ppf_W = Nothing
		_Moeda_ppf_W = Nothing
		_Cargo_ppf_W = Nothing
		_CodigoNacao_ppf_W = Nothing
		_RefPessoal1_ppf_W = Nothing
		_RefPessoal1DDD_ppf_W = Nothing
		_RefPessoal1Fone_ppf_W = Nothing
		_RefPessoal2_ppf_W = Nothing
		_RefPessoal2DDD_ppf_W = Nothing
		_RefPessoal2Fone_ppf_W = Nothing
		_NumCidNatural_ppf_W = Nothing
		_UniaoEstavel_ppf_W = Nothing
			' Flushes the where parameters of the entity's Query, including any added directly
			' through TearOff.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity is typed as BusinessEntity; the tear-offs use only its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' One tear-off per clause, created on first use; it holds nothing besides the back
		''' reference, so sharing it is harmless.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _entity As BusinessEntity
    End Class
	
	''' <summary>
	''' One WhereClause per entity, made on first access and kept, so its cached parameters persist
	''' across loads until WhereClauseReset is called.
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
	''' Mirrors WhereClause for aggregates: tear-offs build an AggregateParameter and register it
	''' with Query.AddAggregateParameter on every read, and the column properties cache one per
	''' column. The cache fields reuse the _W suffix although they hold aggregate parameters.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

        #Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumPpt_ppf() As AggregateParameter
				Get
					' Only the column name and typed parameter are passed; no operand or
					' QuerySource, unlike the where tear-offs.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPpt_ppf, Parameters.NumPpt_ppf)
					' As with where conditions, the read itself registers the aggregate, so a
					' stray property read in a debugger or log changes the query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sexo_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sexo_ppf, Parameters.Sexo_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EstCiv_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EstCiv_ppf, Parameters.EstCiv_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RegCasamento_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegCasamento_ppf, Parameters.RegCasamento_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mae_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mae_ppf, Parameters.Mae_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Pai_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Pai_ppf, Parameters.Pai_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPro_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPro_ppf, Parameters.NumPro_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Renda_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Renda_ppf, Parameters.Renda_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Moeda_ppf, Parameters.Moeda_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cargo_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cargo_ppf, Parameters.Cargo_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoNacao_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoNacao_ppf, Parameters.CodigoNacao_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefPessoal1_ppf, Parameters.RefPessoal1_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1DDD_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefPessoal1DDD_ppf, Parameters.RefPessoal1DDD_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1Fone_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefPessoal1Fone_ppf, Parameters.RefPessoal1Fone_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefPessoal2_ppf, Parameters.RefPessoal2_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2DDD_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefPessoal2DDD_ppf, Parameters.RefPessoal2DDD_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2Fone_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefPessoal2Fone_ppf, Parameters.RefPessoal2Fone_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCidNatural_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCidNatural_ppf, Parameters.NumCidNatural_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
            
			Public ReadOnly Property UniaoEstavel_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UniaoEstavel_ppf, Parameters.UniaoEstavel_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back reference to the owning AggregateClause, used to reach its private _entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Reading this property twice yields a single aggregate entry; TearOff.NumPpt_ppf read
		''' directly adds a new one each time.
		''' </summary>
		Public ReadOnly Property NumPpt_ppf() As AggregateParameter 
			Get
				If _NumPpt_ppf_W Is Nothing Then
					_NumPpt_ppf_W = TearOff.NumPpt_ppf
				End If
				Return _NumPpt_ppf_W
			End Get
		End Property

		Public ReadOnly Property Sexo_ppf() As AggregateParameter 
			Get
				If _Sexo_ppf_W Is Nothing Then
					_Sexo_ppf_W = TearOff.Sexo_ppf
				End If
				Return _Sexo_ppf_W
			End Get
		End Property

		Public ReadOnly Property EstCiv_ppf() As AggregateParameter 
			Get
				If _EstCiv_ppf_W Is Nothing Then
					_EstCiv_ppf_W = TearOff.EstCiv_ppf
				End If
				Return _EstCiv_ppf_W
			End Get
		End Property

		Public ReadOnly Property RegCasamento_ppf() As AggregateParameter 
			Get
				If _RegCasamento_ppf_W Is Nothing Then
					_RegCasamento_ppf_W = TearOff.RegCasamento_ppf
				End If
				Return _RegCasamento_ppf_W
			End Get
		End Property

		Public ReadOnly Property Mae_ppf() As AggregateParameter 
			Get
				If _Mae_ppf_W Is Nothing Then
					_Mae_ppf_W = TearOff.Mae_ppf
				End If
				Return _Mae_ppf_W
			End Get
		End Property

		Public ReadOnly Property Pai_ppf() As AggregateParameter 
			Get
				If _Pai_ppf_W Is Nothing Then
					_Pai_ppf_W = TearOff.Pai_ppf
				End If
				Return _Pai_ppf_W
			End Get
		End Property

		Public ReadOnly Property NumPro_ppf() As AggregateParameter 
			Get
				If _NumPro_ppf_W Is Nothing Then
					_NumPro_ppf_W = TearOff.NumPro_ppf
				End If
				Return _NumPro_ppf_W
			End Get
		End Property

		Public ReadOnly Property Renda_ppf() As AggregateParameter 
			Get
				If _Renda_ppf_W Is Nothing Then
					_Renda_ppf_W = TearOff.Renda_ppf
				End If
				Return _Renda_ppf_W
			End Get
		End Property

		Public ReadOnly Property Moeda_ppf() As AggregateParameter 
			Get
				If _Moeda_ppf_W Is Nothing Then
					_Moeda_ppf_W = TearOff.Moeda_ppf
				End If
				Return _Moeda_ppf_W
			End Get
		End Property

		Public ReadOnly Property Cargo_ppf() As AggregateParameter 
			Get
				If _Cargo_ppf_W Is Nothing Then
					_Cargo_ppf_W = TearOff.Cargo_ppf
				End If
				Return _Cargo_ppf_W
			End Get
		End Property

		Public ReadOnly Property CodigoNacao_ppf() As AggregateParameter 
			Get
				If _CodigoNacao_ppf_W Is Nothing Then
					_CodigoNacao_ppf_W = TearOff.CodigoNacao_ppf
				End If
				Return _CodigoNacao_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal1_ppf() As AggregateParameter 
			Get
				If _RefPessoal1_ppf_W Is Nothing Then
					_RefPessoal1_ppf_W = TearOff.RefPessoal1_ppf
				End If
				Return _RefPessoal1_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal1DDD_ppf() As AggregateParameter 
			Get
				If _RefPessoal1DDD_ppf_W Is Nothing Then
					_RefPessoal1DDD_ppf_W = TearOff.RefPessoal1DDD_ppf
				End If
				Return _RefPessoal1DDD_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal1Fone_ppf() As AggregateParameter 
			Get
				If _RefPessoal1Fone_ppf_W Is Nothing Then
					_RefPessoal1Fone_ppf_W = TearOff.RefPessoal1Fone_ppf
				End If
				Return _RefPessoal1Fone_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal2_ppf() As AggregateParameter 
			Get
				If _RefPessoal2_ppf_W Is Nothing Then
					_RefPessoal2_ppf_W = TearOff.RefPessoal2_ppf
				End If
				Return _RefPessoal2_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal2DDD_ppf() As AggregateParameter 
			Get
				If _RefPessoal2DDD_ppf_W Is Nothing Then
					_RefPessoal2DDD_ppf_W = TearOff.RefPessoal2DDD_ppf
				End If
				Return _RefPessoal2DDD_ppf_W
			End Get
		End Property

		Public ReadOnly Property RefPessoal2Fone_ppf() As AggregateParameter 
			Get
				If _RefPessoal2Fone_ppf_W Is Nothing Then
					_RefPessoal2Fone_ppf_W = TearOff.RefPessoal2Fone_ppf
				End If
				Return _RefPessoal2Fone_ppf_W
			End Get
		End Property

		Public ReadOnly Property NumCidNatural_ppf() As AggregateParameter 
			Get
				If _NumCidNatural_ppf_W Is Nothing Then
					_NumCidNatural_ppf_W = TearOff.NumCidNatural_ppf
				End If
				Return _NumCidNatural_ppf_W
			End Get
		End Property

		Public ReadOnly Property UniaoEstavel_ppf() As AggregateParameter 
			Get
				If _UniaoEstavel_ppf_W Is Nothing Then
					_UniaoEstavel_ppf_W = TearOff.UniaoEstavel_ppf
				End If
				Return _UniaoEstavel_ppf_W
			End Get
		End Property

		''' <summary>
		''' Caches for the aggregate column properties, cleared together by AggregateClauseReset.
		''' </summary>
		Private _NumPpt_ppf_W As AggregateParameter = Nothing
		Private _Sexo_ppf_W As AggregateParameter = Nothing
		Private _EstCiv_ppf_W As AggregateParameter = Nothing
		Private _RegCasamento_ppf_W As AggregateParameter = Nothing
		Private _Mae_ppf_W As AggregateParameter = Nothing
		Private _Pai_ppf_W As AggregateParameter = Nothing
		Private _NumPro_ppf_W As AggregateParameter = Nothing
		Private _Renda_ppf_W As AggregateParameter = Nothing
		Private _Moeda_ppf_W As AggregateParameter = Nothing
		Private _Cargo_ppf_W As AggregateParameter = Nothing
		Private _CodigoNacao_ppf_W As AggregateParameter = Nothing
		Private _RefPessoal1_ppf_W As AggregateParameter = Nothing
		Private _RefPessoal1DDD_ppf_W As AggregateParameter = Nothing
		Private _RefPessoal1Fone_ppf_W As AggregateParameter = Nothing
		Private _RefPessoal2_ppf_W As AggregateParameter = Nothing
		Private _RefPessoal2DDD_ppf_W As AggregateParameter = Nothing
		Private _RefPessoal2Fone_ppf_W As AggregateParameter = Nothing
		Private _NumCidNatural_ppf_W As AggregateParameter = Nothing
		Private _UniaoEstavel_ppf_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's aggregate list together, for the same reason
		''' as WhereClauseReset: either step alone leaves the two out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumPpt_ppf_W = Nothing
		_Sexo_ppf_W = Nothing
		_EstCiv_ppf_W = Nothing
		_RegCasamento_ppf_W = Nothing
		_Mae_ppf_W = Nothing
		_Pai_ppf_W = Nothing
		_NumPro_ppf_W = Nothing
		_Renda_ppf_W = Nothing
		_Moeda_ppf_W = Nothing
		_Cargo_ppf_W = Nothing
		_CodigoNacao_ppf_W = Nothing
		_RefPessoal1_ppf_W = Nothing
		_RefPessoal1DDD_ppf_W = Nothing
		_RefPessoal1Fone_ppf_W = Nothing
		_RefPessoal2_ppf_W = Nothing
		_RefPessoal2DDD_ppf_W = Nothing
		_RefPessoal2Fone_ppf_W = Nothing
		_NumCidNatural_ppf_W = Nothing
		_UniaoEstavel_ppf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Stores the entity whose Query receives the aggregate parameters.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
	
		Private _tearOff As TearOffAggregateParameter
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
	
	''' <summary>
	''' One AggregateClause per entity, created lazily like Where.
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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
		Dim strSQLInsertFields as System.text.StringBuilder  = new System.text.StringBuilder()
		Dim strSQLInsertValues as System.text.StringBuilder = new System.text.StringBuilder()
        
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    
		' Parameters must be appended before the loop, since the column list is derived from them.
		CreateParameters(cmd)
    
		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			strSQLInsertFields.Append("[")
			' Removing @ recovers the column name because each parameter name is @ followed by the
			' column name.
			strSQLInsertFields.Append(p.Name.Replace("@",""))
			strSQLInsertFields.Append("],")
			strSQLInsertValues.Append("?,")
		Next
		' The placeholders are positional, so the value bound to each ? is the parameter at the
		' same index; the append order in CreateParameters is what ties values to columns.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLInsertFields.ToString(0, strSQLInsertFields.Length - 1), strSQLInsertValues.ToString(0, strSQLInsertValues.Length - 1))

		Return cmd 
		
    
	End Function
	
	''' <summary>
	''' Appends every column's parameter, key included, and leaves the statement text to
	''' GetSQLUpdate, which receives the same collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
		Dim cmd as UAUADODB.Command =  new UAUADODB.CommandClass()
        
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
    
		Return cmd 
    
	End Function

	''' <summary>
	''' Appends only the key parameter. The text is the declaration produced from that one
	''' parameter, then DELETE FROM the table, then the key condition from GetWherePrimaryKey, the
	''' same layout LoadByPrimaryKey uses for its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim sqlwhere as System.text.StringBuilder = new System.text.StringBuilder()
		Dim cmd as UAUADODB.Command =  new UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumPpt_ppf)
		' CommandText starts as the declaration text, so the DELETE is appended after it rather
		' than assigned.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		dim wh As String = ""
		wh = MyBase.GetWherePrimaryKey()
		
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " +  wh

		Return cmd
    End Function

	''' <summary>
	''' Fixed column order shared by insert and update. A new column must be added here as well as
	''' in Parameters, or both generated statements leave it out; the position here also fixes its
	''' placeholder in the INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    
		cmd.Parameters.Append(Parameters.NumPpt_ppf)
		cmd.Parameters.Append(Parameters.Sexo_ppf)
		cmd.Parameters.Append(Parameters.EstCiv_ppf)
		cmd.Parameters.Append(Parameters.RegCasamento_ppf)
		cmd.Parameters.Append(Parameters.Mae_ppf)
		cmd.Parameters.Append(Parameters.Pai_ppf)
		cmd.Parameters.Append(Parameters.NumPro_ppf)
		cmd.Parameters.Append(Parameters.Renda_ppf)
		cmd.Parameters.Append(Parameters.Moeda_ppf)
		cmd.Parameters.Append(Parameters.Cargo_ppf)
		cmd.Parameters.Append(Parameters.CodigoNacao_ppf)
		cmd.Parameters.Append(Parameters.RefPessoal1_ppf)
		cmd.Parameters.Append(Parameters.RefPessoal1DDD_ppf)
		cmd.Parameters.Append(Parameters.RefPessoal1Fone_ppf)
		cmd.Parameters.Append(Parameters.RefPessoal2_ppf)
		cmd.Parameters.Append(Parameters.RefPessoal2DDD_ppf)
		cmd.Parameters.Append(Parameters.RefPessoal2Fone_ppf)
		cmd.Parameters.Append(Parameters.NumCidNatural_ppf)
		cmd.Parameters.Append(Parameters.UniaoEstavel_ppf)

    End Sub
	
	''' <summary>
	''' NumPpt_ppf is the sole key column, matching the single parameter that LoadByPrimaryKey and
	''' GetDeleteCommand bind. A new array is built on every call, so callers may modify it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		dim keys() as String = {ColumnNames.NumPpt_ppf}
        Return keys
    End Function

	Public Sub Item(Byval Index as Integer)
        ' An Index at or past RowCount calls MoveNext RowCount - 1 times from the first row.
        ' This leaves the cursor on the last row: with five rows, Index 7 moves four times.
        If (Index >= Me.RowCount) Then
			Me.Rewind()
			Dim i As Integer
			' When RowCount is 0 the range 0 To -2 is empty, so an empty recordset is only
			' rewound.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
			Return
        Else
		    ' Zero or any negative Index leaves the cursor on the first row; reaching here also
		    ' means Index is below RowCount.
		    If (Index <= 0) Then
			   Me.Rewind()
			   Return
		    Else
			   Me.Rewind()
			   Dim i As Integer
			   ' The loop runs Index times, so Index 3 on a ten-row set stops on the fourth row:
			   ' Index counts from zero.
			   For i = 0 To (Index - 1)
				   Me.MoveNext()
			   Next i
			   Return
		    End If 
        End If
	End Sub 
	
	''' <summary>
	''' Starts as Nothing; the Joins property fills it once.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins at that moment only, so the query and
    ''' this property share one JoinsProxy for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
           End If
            Return _joins
        End Get
    End Property
    
    ''' <summary>
    ''' Wrapper over one JoinParameter that exposes this table's columns as join conditions. The
    ''' conditions live in the JoinParameter's JoinConditions dictionary; the wrapper adds only its
    ''' own caches, and JoinsProxy builds a new wrapper on every indexer read.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter 
		End Sub

		
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Built from the wrapped JoinParameter rather than from the wrapper, so tear-off lookups
		''' go straight to the shared dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Unlike the where tear-offs, these look the column up in JoinConditions first and reuse
		''' an existing condition; a new one is created and added only when the key is missing, so
		''' repeated reads, even through different wrappers, give one condition per column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumPpt_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPpt_ppf") Then
						where = Me._clause.JoinConditions("NumPpt_ppf")
					Else
						' Keyed by the bare column name with the Equal operand; the last argument
						' names this table, where the generic AddJoinCondition further down passes
						' Nothing.
						where = New JoinCondition("NumPpt_ppf", Parameters.NumPpt_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						' Adding through the JoinParameter stores the condition under its column
						' name, which is what the ContainsKey check above relies on.
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Sexo_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Sexo_ppf") Then
						where = Me._clause.JoinConditions("Sexo_ppf")
					Else
						where = New JoinCondition("Sexo_ppf", Parameters.Sexo_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property EstCiv_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EstCiv_ppf") Then
						where = Me._clause.JoinConditions("EstCiv_ppf")
					Else
						where = New JoinCondition("EstCiv_ppf", Parameters.EstCiv_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property RegCasamento_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RegCasamento_ppf") Then
						where = Me._clause.JoinConditions("RegCasamento_ppf")
					Else
						where = New JoinCondition("RegCasamento_ppf", Parameters.RegCasamento_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Mae_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Mae_ppf") Then
						where = Me._clause.JoinConditions("Mae_ppf")
					Else
						where = New JoinCondition("Mae_ppf", Parameters.Mae_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Pai_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Pai_ppf") Then
						where = Me._clause.JoinConditions("Pai_ppf")
					Else
						where = New JoinCondition("Pai_ppf", Parameters.Pai_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPro_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPro_ppf") Then
						where = Me._clause.JoinConditions("NumPro_ppf")
					Else
						where = New JoinCondition("NumPro_ppf", Parameters.NumPro_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Renda_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Renda_ppf") Then
						where = Me._clause.JoinConditions("Renda_ppf")
					Else
						where = New JoinCondition("Renda_ppf", Parameters.Renda_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Moeda_ppf") Then
						where = Me._clause.JoinConditions("Moeda_ppf")
					Else
						where = New JoinCondition("Moeda_ppf", Parameters.Moeda_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Cargo_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Cargo_ppf") Then
						where = Me._clause.JoinConditions("Cargo_ppf")
					Else
						where = New JoinCondition("Cargo_ppf", Parameters.Cargo_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoNacao_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodigoNacao_ppf") Then
						where = Me._clause.JoinConditions("CodigoNacao_ppf")
					Else
						where = New JoinCondition("CodigoNacao_ppf", Parameters.CodigoNacao_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefPessoal1_ppf") Then
						where = Me._clause.JoinConditions("RefPessoal1_ppf")
					Else
						where = New JoinCondition("RefPessoal1_ppf", Parameters.RefPessoal1_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1DDD_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefPessoal1DDD_ppf") Then
						where = Me._clause.JoinConditions("RefPessoal1DDD_ppf")
					Else
						where = New JoinCondition("RefPessoal1DDD_ppf", Parameters.RefPessoal1DDD_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal1Fone_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefPessoal1Fone_ppf") Then
						where = Me._clause.JoinConditions("RefPessoal1Fone_ppf")
					Else
						where = New JoinCondition("RefPessoal1Fone_ppf", Parameters.RefPessoal1Fone_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefPessoal2_ppf") Then
						where = Me._clause.JoinConditions("RefPessoal2_ppf")
					Else
						where = New JoinCondition("RefPessoal2_ppf", Parameters.RefPessoal2_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2DDD_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefPessoal2DDD_ppf") Then
						where = Me._clause.JoinConditions("RefPessoal2DDD_ppf")
					Else
						where = New JoinCondition("RefPessoal2DDD_ppf", Parameters.RefPessoal2DDD_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property RefPessoal2Fone_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefPessoal2Fone_ppf") Then
						where = Me._clause.JoinConditions("RefPessoal2Fone_ppf")
					Else
						where = New JoinCondition("RefPessoal2Fone_ppf", Parameters.RefPessoal2Fone_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCidNatural_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCidNatural_ppf") Then
						where = Me._clause.JoinConditions("NumCidNatural_ppf")
					Else
						where = New JoinCondition("NumCidNatural_ppf", Parameters.NumCidNatural_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property UniaoEstavel_ppf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UniaoEstavel_ppf") Then
						where = Me._clause.JoinConditions("UniaoEstavel_ppf")
					Else
						where = New JoinCondition("UniaoEstavel_ppf", Parameters.UniaoEstavel_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectFis")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose dictionary these properties read and fill.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Forwards the column name to AddResultColumnFromJoinedTable of the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(Byval ColumnName as String)
		
			Me._joinparameter.AddResultColumnFromJoinedTable (ColumnName)
		
		End Sub

		''' <summary>
		''' Forwards to ClearResultColumnFromJoinedTable; join conditions are not affected.
		''' </summary>
		Public Sub ClearResultColumn()
		
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		
		End Sub
				
        ''' <summary>
        ''' Protected, so only derived classes can clear the conditions. The _J caches of this
        ''' wrapper are set back to Nothing too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary alone would leave the cached properties returning conditions
            ' the JoinParameter no longer holds; once both steps run, the next property read goes
            ' through TearOff and adds a fresh condition.
            Me._joinparameter.JoinConditions.Clear()
            Me._NumPpt_ppf_J = Nothing
            Me._Sexo_ppf_J = Nothing
            Me._EstCiv_ppf_J = Nothing
            Me._RegCasamento_ppf_J = Nothing
            Me._Mae_ppf_J = Nothing
            Me._Pai_ppf_J = Nothing
            Me._NumPro_ppf_J = Nothing
            Me._Renda_ppf_J = Nothing
            Me._Moeda_ppf_J = Nothing
            Me._Cargo_ppf_J = Nothing
            Me._CodigoNacao_ppf_J = Nothing
            Me._RefPessoal1_ppf_J = Nothing
            Me._RefPessoal1DDD_ppf_J = Nothing
            Me._RefPessoal1Fone_ppf_J = Nothing
            Me._RefPessoal2_ppf_J = Nothing
            Me._RefPessoal2DDD_ppf_J = Nothing
            Me._RefPessoal2Fone_ppf_J = Nothing
            Me._NumCidNatural_ppf_J = Nothing
            Me._UniaoEstavel_ppf_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim where As JoinCondition
            Dim FieldName As String

            If FromJoinClause Is Nothing Then
				FieldName = ColumnParameter.Name.Replace("@","")
            Else
                ' Both parts are bracketed, the same quoting the SQL texts above use for table and
                ' column names; the key therefore differs from the unqualified form, so the same
                ' column can hold one condition of each kind.
                FieldName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(FieldName) Then
                where = Me._joinparameter.JoinConditions(FieldName)
            Else
                ' The table argument is Nothing here, unlike the tear-offs, which pass
                ' ProspectFis.
                where = New JoinCondition(FieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            end if
			
            Return where
        End Function
        
#Region "Where Clause"

        ''' <summary>
        ''' Cached per wrapper. Since JoinsProxy creates a new wrapper per lookup, this cache helps
        ''' only while one wrapper is kept; across wrappers the dictionary check in the tear-off
        ''' prevents duplicates.
        ''' </summary>
        Public ReadOnly Property NumPpt_ppf() As JoinCondition 
			Get
				If _NumPpt_ppf_J Is Nothing Then
					_NumPpt_ppf_J = TearOff.NumPpt_ppf
				    
				End If
				Return _NumPpt_ppf_J
			End Get
		End Property

		''' <summary>
		''' Same pattern for each remaining column: first read goes through TearOff, later reads on
		''' this wrapper return the cached condition.
		''' </summary>
		Public ReadOnly Property Sexo_ppf() As JoinCondition 
			Get
				If _Sexo_ppf_J Is Nothing Then
					_Sexo_ppf_J = TearOff.Sexo_ppf
				    
				End If
				Return _Sexo_ppf_J
			End Get
		End Property

		Public ReadOnly Property EstCiv_ppf() As JoinCondition 
			Get
				If _EstCiv_ppf_J Is Nothing Then
					_EstCiv_ppf_J = TearOff.EstCiv_ppf
				    
				End If
				Return _EstCiv_ppf_J
			End Get
		End Property

		Public ReadOnly Property RegCasamento_ppf() As JoinCondition 
			Get
				If _RegCasamento_ppf_J Is Nothing Then
					_RegCasamento_ppf_J = TearOff.RegCasamento_ppf
				    
				End If
				Return _RegCasamento_ppf_J
			End Get
		End Property

		Public ReadOnly Property Mae_ppf() As JoinCondition 
			Get
				If _Mae_ppf_J Is Nothing Then
					_Mae_ppf_J = TearOff.Mae_ppf
				    
				End If
				Return _Mae_ppf_J
			End Get
		End Property

		Public ReadOnly Property Pai_ppf() As JoinCondition 
			Get
				If _Pai_ppf_J Is Nothing Then
					_Pai_ppf_J = TearOff.Pai_ppf
				    
				End If
				Return _Pai_ppf_J
			End Get
		End Property

		Public ReadOnly Property NumPro_ppf() As JoinCondition 
			Get
				If _NumPro_ppf_J Is Nothing Then
					_NumPro_ppf_J = TearOff.NumPro_ppf
				    
				End If
				Return _NumPro_ppf_J
			End Get
		End Property

		Public ReadOnly Property Renda_ppf() As JoinCondition 
			Get
				If _Renda_ppf_J Is Nothing Then
					_Renda_ppf_J = TearOff.Renda_ppf
				    
				End If
				Return _Renda_ppf_J
			End Get
		End Property

		Public ReadOnly Property Moeda_ppf() As JoinCondition 
			Get
				If _Moeda_ppf_J Is Nothing Then
					_Moeda_ppf_J = TearOff.Moeda_ppf
				    
				End If
				Return _Moeda_ppf_J
			End Get
		End Property

		Public ReadOnly Property Cargo_ppf() As JoinCondition 
			Get
				If _Cargo_ppf_J Is Nothing Then
					_Cargo_ppf_J = TearOff.Cargo_ppf
				    
				End If
				Return _Cargo_ppf_J
			End Get
		End Property

		Public ReadOnly Property CodigoNacao_ppf() As JoinCondition 
			Get
				If _CodigoNacao_ppf_J Is Nothing Then
					_CodigoNacao_ppf_J = TearOff.CodigoNacao_ppf
				    
				End If
				Return _CodigoNacao_ppf_J
			End Get
		End Property

		Public ReadOnly Property RefPessoal1_ppf() As JoinCondition 
			Get
				If _RefPessoal1_ppf_J Is Nothing Then
					_RefPessoal1_ppf_J = TearOff.RefPessoal1_ppf
				    
				End If
				Return _RefPessoal1_ppf_J
			End Get
		End Property

		Public ReadOnly Property RefPessoal1DDD_ppf() As JoinCondition 
			Get
				If _RefPessoal1DDD_ppf_J Is Nothing Then
					_RefPessoal1DDD_ppf_J = TearOff.RefPessoal1DDD_ppf
				    
				End If
				Return _RefPessoal1DDD_ppf_J
			End Get
		End Property

		Public ReadOnly Property RefPessoal1Fone_ppf() As JoinCondition 
			Get
				If _RefPessoal1Fone_ppf_J Is Nothing Then
					_RefPessoal1Fone_ppf_J = TearOff.RefPessoal1Fone_ppf
				    
				End If
				Return _RefPessoal1Fone_ppf_J
			End Get
		End Property

		Public ReadOnly Property RefPessoal2_ppf() As JoinCondition 
			Get
				If _RefPessoal2_ppf_J Is Nothing Then
					_RefPessoal2_ppf_J = TearOff.RefPessoal2_ppf
				    
				End If
				Return _RefPessoal2_ppf_J
			End Get
		End Property

		Public ReadOnly Property RefPessoal2DDD_ppf() As JoinCondition 
			Get
				If _RefPessoal2DDD_ppf_J Is Nothing Then
					_RefPessoal2DDD_ppf_J = TearOff.RefPessoal2DDD_ppf
				    
				End If
				Return _RefPessoal2DDD_ppf_J
			End Get
		End Property

		Public ReadOnly Property RefPessoal2Fone_ppf() As JoinCondition 
			Get
				If _RefPessoal2Fone_ppf_J Is Nothing Then
					_RefPessoal2Fone_ppf_J = TearOff.RefPessoal2Fone_ppf
				    
				End If
				Return _RefPessoal2Fone_ppf_J
			End Get
		End Property

		Public ReadOnly Property NumCidNatural_ppf() As JoinCondition 
			Get
				If _NumCidNatural_ppf_J Is Nothing Then
					_NumCidNatural_ppf_J = TearOff.NumCidNatural_ppf
				    
				End If
				Return _NumCidNatural_ppf_J
			End Get
		End Property

		Public ReadOnly Property UniaoEstavel_ppf() As JoinCondition 
			Get
				If _UniaoEstavel_ppf_J Is Nothing Then
					_UniaoEstavel_ppf_J = TearOff.UniaoEstavel_ppf
				    
				End If
				Return _UniaoEstavel_ppf_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches, reset by ClearJoinConditions.
		''' </summary>
		Private _NumPpt_ppf_J As JoinCondition = Nothing
		Private _Sexo_ppf_J As JoinCondition = Nothing
		Private _EstCiv_ppf_J As JoinCondition = Nothing
		Private _RegCasamento_ppf_J As JoinCondition = Nothing
		Private _Mae_ppf_J As JoinCondition = Nothing
		Private _Pai_ppf_J As JoinCondition = Nothing
		Private _NumPro_ppf_J As JoinCondition = Nothing
		Private _Renda_ppf_J As JoinCondition = Nothing
		Private _Moeda_ppf_J As JoinCondition = Nothing
		Private _Cargo_ppf_J As JoinCondition = Nothing
		Private _CodigoNacao_ppf_J As JoinCondition = Nothing
		Private _RefPessoal1_ppf_J As JoinCondition = Nothing
		Private _RefPessoal1DDD_ppf_J As JoinCondition = Nothing
		Private _RefPessoal1Fone_ppf_J As JoinCondition = Nothing
		Private _RefPessoal2_ppf_J As JoinCondition = Nothing
		Private _RefPessoal2DDD_ppf_J As JoinCondition = Nothing
		Private _RefPessoal2Fone_ppf_J As JoinCondition = Nothing
		Private _NumCidNatural_ppf_J As JoinCondition = Nothing
		Private _UniaoEstavel_ppf_J As JoinCondition = Nothing
#End Region	

        ''' <summary>
        ''' The JoinParameter this wrapper was built around; AddJoinCondition of another JoinClause
        ''' reads its JoinedAlias through this field.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class
    
    ''' <summary>
    ''' Typed view over ListJoinsParameter whose indexer wraps the JoinParameter stored under an
    ''' alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New
		    MyBase.New
		End Sub
    
		
		''' <summary>
		''' Shadows the base indexer so callers get a JoinClause. An alias not in the list yields
		''' Nothing rather than an exception, and each hit constructs a new JoinClause over the same
		''' JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		
    End Class
    
    
	''' <summary>
	''' Single validation entry for AddNew, Insert and Alter. The bare Throw rethrows the same
	''' exception object with its original stack trace, so this wrapper adds no handling of its own.
	''' </summary>
	Private Sub ValidaDados(ByVal objProspectFisInfo as ProspectFisInfo)
		
		Try

			ValidaDadosNotNull(objProspectFisInfo)

		Catch ex As Exception
		
			' Propaga a exceção para a camada acima
			Throw 
			
		End Try
		
		
	End Sub

	
		''' <summary>
		''' Called with the key by both Delete overloads before anything is removed.
		''' </summary>
		Private Sub ValidaDELETE(ByVal NumPpt_ppf as integer)
		
		End Sub
		

	''-----------------------------------------------------------------------------
	''	<summary>
	''  Valida campos obrigatórios: not null
	''	</summary>
	'' -----------------------------------------------------------------------------
	Private Sub ValidaDadosNotNull(ByVal objProspectFisInfo as ProspectFisInfo)
    	
    	Dim mensagem As String = "" 

		Try
			' ExceptionValoresInvalidos is raised only when mensagem holds text, passing that text
			' as the second argument.
			If mensagem <> "" Then
				Throw New ExceptionValoresInvalidos ("", mensagem)
			End If
			
		Catch ex As Exception
			' Propaga a exceção para a camada acima
			Throw
		End Try
		
	End Sub
		
	''' <summary>
	''	Adiciona um novo registro em recordset, preenchendo campo a campo, com informações 
	''	sem gravá-las no BD
	''</summary>
	Public Overloads Sub AddNew(ByVal objProspectFisInfo as ProspectFisInfo)

		' Acts as add-or-overwrite on the loaded recordset: with rows present it searches by key
		' and adds a row only when the search ends at EOF, otherwise the found row is overwritten
		' in place; with no rows it adds without searching. Either way the cursor ends on the row
		' filled below, and nothing is written to the database here.
		Try

			' Validation runs before the cursor moves, so a failure leaves the recordset
			' untouched.
			ValidaDados(objProspectFisInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objProspectFisInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key is copied with no null check. Every other column is copied only when the
			' Info reports it non-null and is otherwise set to NULL, so an overwritten row keeps
			' none of its earlier values.
			Me.NumPpt_ppf = objProspectFisInfo.NumPpt_ppf

			' Null comes from the Info's own flag rather than from the value, so a non-null Byte 0
			' in the Info is stored as 0, not as NULL.
			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().Sexo_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().Sexo_ppf)
    		else
	   			Me.Sexo_ppf = objProspectFisInfo.Sexo_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().EstCiv_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().EstCiv_ppf)
    		else
	   			Me.EstCiv_ppf = objProspectFisInfo.EstCiv_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().RegCasamento_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().RegCasamento_ppf)
    		else
	   			Me.RegCasamento_ppf = objProspectFisInfo.RegCasamento_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().Mae_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().Mae_ppf)
    		else
	   			Me.Mae_ppf = objProspectFisInfo.Mae_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().Pai_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().Pai_ppf)
    		else
	   			Me.Pai_ppf = objProspectFisInfo.Pai_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().NumPro_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().NumPro_ppf)
    		else
	   			Me.NumPro_ppf = objProspectFisInfo.NumPro_ppf
	   		End If

			' The Double value is copied as is; when the Info marks Renda_ppf null, the row gets
			' NULL instead of a number.
			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().Renda_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().Renda_ppf)
    		else
	   			Me.Renda_ppf = objProspectFisInfo.Renda_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().Moeda_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().Moeda_ppf)
    		else
	   			Me.Moeda_ppf = objProspectFisInfo.Moeda_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().Cargo_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().Cargo_ppf)
    		else
	   			Me.Cargo_ppf = objProspectFisInfo.Cargo_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().CodigoNacao_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().CodigoNacao_ppf)
    		else
	   			Me.CodigoNacao_ppf = objProspectFisInfo.CodigoNacao_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().RefPessoal1_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().RefPessoal1_ppf)
    		else
	   			Me.RefPessoal1_ppf = objProspectFisInfo.RefPessoal1_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().RefPessoal1DDD_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().RefPessoal1DDD_ppf)
    		else
	   			Me.RefPessoal1DDD_ppf = objProspectFisInfo.RefPessoal1DDD_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().RefPessoal1Fone_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().RefPessoal1Fone_ppf)
    		else
	   			Me.RefPessoal1Fone_ppf = objProspectFisInfo.RefPessoal1Fone_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().RefPessoal2_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().RefPessoal2_ppf)
    		else
	   			Me.RefPessoal2_ppf = objProspectFisInfo.RefPessoal2_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().RefPessoal2DDD_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().RefPessoal2DDD_ppf)
    		else
	   			Me.RefPessoal2DDD_ppf = objProspectFisInfo.RefPessoal2DDD_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().RefPessoal2Fone_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().RefPessoal2Fone_ppf)
    		else
	   			Me.RefPessoal2Fone_ppf = objProspectFisInfo.RefPessoal2Fone_ppf
	   		End If

			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().NumCidNatural_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().NumCidNatural_ppf)
    		else
	   			Me.NumCidNatural_ppf = objProspectFisInfo.NumCidNatural_ppf
	   		End If

			' Last column: after this the current row mirrors the Info field by field.
			If objProspectFisInfo.IsColumnNull(objProspectFisInfo.ColumnNames().UniaoEstavel_ppf) Then
    			MyBase.SetColumnNull(objProspectFisInfo.ColumnNames().UniaoEstavel_ppf)
    		else
	   			Me.UniaoEstavel_ppf = objProspectFisInfo.UniaoEstavel_ppf
	   		End If

		Catch ex As Exception
			' Propaga a exceção para a camada acima
			Throw 
		End Try
		
	End Sub
	
	''' <summary>
	''' Validates, then passes the Info to the base Insert; a validation exception stops before
	''' anything reaches the base.
	''' </summary>
	Public Sub Insert(ByVal objProspectFisInfo as ProspectFisInfo)

		Try
			ValidaDados(objProspectFisInfo)
			MyBase.Insert(objProspectFisInfo)
		Catch ex As Exception
			' Propaga a exceção para a camada acima
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' Same order as Insert: validation first, then the base Alter with the same Info.
	''' </summary>
	Public Sub Alter(ByVal objProspectFisInfo as ProspectFisInfo)

		Try
			ValidaDados(objProspectFisInfo)
			MyBase.Alter(objProspectFisInfo)
		Catch ex As Exception
			' Propaga a exceção para a camada acima
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Builds an Info carrying only the key and hands it to the Info overload, so ValidaDELETE runs
	''' twice on this path, once here and once there.
	''' </summary>
	Public Sub Delete(ByVal NumPpt_ppf as integer)
		
		Try
			ValidaDELETE(NumPpt_ppf)
			dim objProspectFis as new ProspectFisInfo
			objProspectFis.NumPpt_ppf = NumPpt_ppf
			Delete(objProspectFis)
		Catch ex As Exception
			' Propaga a exceção para a camada acima
			Throw 
		End Try

	End Sub
	
    ''' <summary>
    '''
    ''' Deleta registro
    ''' <param name="objProspectFisInfo">Obj d'tipo ProspectFisInfo</param>
    ''' </summary>
	Public Sub Delete(ByVal objProspectFisInfo as ProspectFisInfo)
	
		Dim myObj as new ProspectFis
		
		Try
			ValidaDELETE(objProspectFisInfo.NumPpt_ppf)
			' The base Delete runs first; afterwards the loaded recordset is brought in step by
			' removing its copy of the row, if it has one.
			MyBase.Delete(objProspectFisInfo)
			If MyBase.RowCount <> 0 Then
				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are called around the search
				' because FindByPrimaryKey moves the cursor; when nothing is loaded, the whole
				' block is skipped.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh Info holding only the key is used for the search, so other values in the
				' caller's Info play no part.
				Dim objFind as New ProspectFisInfo
				objFind.NumPpt_ppf = objProspectFisInfo.NumPpt_ppf
				MyBase.FindByPrimaryKey(objFind)
				If Not Me.DefaultView.EOF Then
					' Both calls are limited to the current row through adAffectCurrent, so other
					' rows are not touched.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			' Propaga a exceção para a camada acima
			Throw 
		End Try

	End Sub
	
	''' <summary>
	''' Copies the current row into a new ProspectFisInfo, the reverse direction of
	''' AddNew(ProspectFisInfo).
	''' </summary>
	Public Function GetInfoData() As ProspectFisInfo
	
		Dim strProspectFisInfoData As New ProspectFisInfo()

		' The body is skipped when EOF or BOF is set, that is, when there is no current row. In
		' that case an info object with nothing copied into it is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The key is copied unconditionally; each other column is copied only when not NULL,
			' so for a NULL column that Info member stays as the new object set it.
			strProspectFisInfoData.NumPpt_ppf = NumPpt_ppf
 
			' IsColumnNull here takes a literal name, which must match the ColumnNames constant
			' for that column.
			If Not MyBase.IsColumnNull("Sexo_ppf") Then
				strProspectFisInfoData.Sexo_ppf = Sexo_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("EstCiv_ppf") Then
				strProspectFisInfoData.EstCiv_ppf = EstCiv_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("RegCasamento_ppf") Then
				strProspectFisInfoData.RegCasamento_ppf = RegCasamento_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("Mae_ppf") Then
				strProspectFisInfoData.Mae_ppf = Mae_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("Pai_ppf") Then
				strProspectFisInfoData.Pai_ppf = Pai_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("NumPro_ppf") Then
				strProspectFisInfoData.NumPro_ppf = NumPro_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("Renda_ppf") Then
				' Reading Renda_ppf goes through the Double accessor, so the value reaches the
				' Info as a Double.
				strProspectFisInfoData.Renda_ppf = Renda_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("Moeda_ppf") Then
				strProspectFisInfoData.Moeda_ppf = Moeda_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("Cargo_ppf") Then
				strProspectFisInfoData.Cargo_ppf = Cargo_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("CodigoNacao_ppf") Then
				strProspectFisInfoData.CodigoNacao_ppf = CodigoNacao_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("RefPessoal1_ppf") Then
				strProspectFisInfoData.RefPessoal1_ppf = RefPessoal1_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("RefPessoal1DDD_ppf") Then
				strProspectFisInfoData.RefPessoal1DDD_ppf = RefPessoal1DDD_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("RefPessoal1Fone_ppf") Then
				strProspectFisInfoData.RefPessoal1Fone_ppf = RefPessoal1Fone_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("RefPessoal2_ppf") Then
				strProspectFisInfoData.RefPessoal2_ppf = RefPessoal2_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("RefPessoal2DDD_ppf") Then
				strProspectFisInfoData.RefPessoal2DDD_ppf = RefPessoal2DDD_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("RefPessoal2Fone_ppf") Then
				strProspectFisInfoData.RefPessoal2Fone_ppf = RefPessoal2Fone_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("NumCidNatural_ppf") Then
				strProspectFisInfoData.NumCidNatural_ppf = NumCidNatural_ppf
	    	End If

 
			If Not MyBase.IsColumnNull("UniaoEstavel_ppf") Then
				' The Boolean accessor is read only after the null check, so a NULL Bit never
				' reaches the Info as False.
				strProspectFisInfoData.UniaoEstavel_ppf = UniaoEstavel_ppf
	    	End If

		End If
		
		' A new object is returned on every call, never Nothing, including when no row is current.
		Return strProspectFisInfoData
	
	End Function
	

End Class
