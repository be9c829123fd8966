' Maps the PlanTotal table onto a recordset-backed entity, with typed and text access to its 24
' columns, query builders, and copying to and from PlanTotalInfo. Typed properties reach the
' current row through GetField, using one Field slot per column in a private MyFields instance;
' the s_ properties add a text view where "" means null. The Parameters factories feed the key
' load, the insert, update and delete commands, and the Where, Aggregate and Joins builders, which
' register on the base Query until reset. Item, GetInfoData and the lookups in AddNew and Delete
' act on whatever rows are loaded.
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so callers work through a derived type. All state is per instance: the
''' loaded rows and cursor held by the base entity, the Field holders in fields, and the lazily
''' built Where, Aggregate, Joins and COM column-name objects. Only the constant column names and
''' the Shared parameter factories are common to every instance.
''' </summary>
Public MustInherit Class _PlanTotal
    Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is the table name used by every SQL statement built in this class. The join
	''' conditions below hardcode the same "PlanTotal" text, so both must change together.
	''' </summary>
	Public Sub New() 
		' Assigned in the constructor so the name is in place before any loader, command builder
		' or where tear-off reads it. Each of those reads QuerySource at call time. The join
		' tear-off passes its own "PlanTotal" literal instead and does not follow a change made
		' here.
		Me.QuerySource = "PlanTotal"
	End Sub

	''' <summary>
	''' Only forwards to the base. The AddNew overload that takes a PlanTotalInfo calls
	''' MyBase.AddNew directly, so code added to this override would not run for rows created
	''' through that overload. It would run only when callers invoke AddNew() with no argument.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
		
	''' <summary>
	''' Returns the Boolean reported by the base LoadFromSql. No parameter list is passed because
	''' the statement has no placeholders. The table name is concatenated without the brackets that
	''' LoadByPrimaryKey and the insert, update and delete commands put around it, so the plain
	''' QuerySource text must work as a table reference on its own.
	''' </summary>
	Public Function LoadAll() As Boolean
        ' Loads every row and column of the table with no filter.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
	
    ''' <summary>
    ''' The argument order follows GetPrimaryKeyFields, not the column order in ColumnNames.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
		ByVal Contrato_plt As Integer, _
		ByVal Empresa_plt As Short, _
		ByVal Item_plt As String, _
		ByVal Obra_plt As String, _
		ByVal Prod_plt As Integer, _
		ByVal Serv_plt As String _
	) As Boolean

		' Keys are Parameter objects and values are the raw arguments. The same list goes first to
		' CriaDeclaracaoParametros to build the leading text and then to LoadFromSql with the
		' finished statement, so both calls see the same six pairs in the same order. Adding or
		' dropping a key column means changing the signature, this list and GetPrimaryKeyFields
		' together.
		Dim parametersList As New System.Collections.Specialized.ListDictionary()
		' Read twice in this method: once while still empty, when the SELECT is concatenated, and
		' once after GetWherePrimaryKey has filled it, in the final LoadFromSql call.
		Dim strWherePrimaryKey As String = ""
		
		' ListDictionary keeps insertion order, so the parameters are listed in primary-key field
		' order: Contrato, Empresa, Item, Obra, Prod, Serv. Each key is a newly created Parameter
		' and each value is the matching argument.
		parametersList.Add(_PlanTotal.Parameters.Contrato_plt, Contrato_plt)
		' Empresa_plt arrives as Short, matching the SmallInt parameter and the Int16 typed
		' property. A caller holding an Integer must narrow it first, and a value outside -32768
		' to 32767 fails at that conversion, before this method runs.
		parametersList.Add(_PlanTotal.Parameters.Empresa_plt, Empresa_plt)
		' Item_plt, Obra_plt and Serv_plt are strings whose parameters declare widths of 50, 5 and
		' 10. Nothing in this method trims them or checks their length before they are handed on.
		parametersList.Add(_PlanTotal.Parameters.Item_plt, Item_plt)
		parametersList.Add(_PlanTotal.Parameters.Obra_plt, Obra_plt)
		' Prod_plt and Contrato_plt are both Int parameters. Their places in this list come from
		' the key order, not from the table column order, where CreateParameters puts Prod_plt
		' fifth and Contrato_plt sixth.
		parametersList.Add(_PlanTotal.Parameters.Prod_plt, Prod_plt)
		parametersList.Add(_PlanTotal.Parameters.Serv_plt, Serv_plt)
		 
		' The text built from the parameter list comes first in strSQL. The SELECT is appended
		' after it, so the command text passed to LoadFromSql is that leading text followed by the
		' query.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersList)
		' strWherePrimaryKey is still empty at this point, so this line contributes only "...
		' WHERE ". The key filter is computed on the next step and appended in the LoadFromSql
		' call.
		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
		
		' GetWherePrimaryKey belongs to the base class and takes nothing from this method. Its
		' result is what completes the WHERE in the return statement; the parameter list above
		' follows GetPrimaryKeyFields order.
		strWherePrimaryKey = Me.GetWherePrimaryKey()

        ' The True or False from LoadFromSql is returned unchanged; what an unmatched key produces
        ' is decided by the base. The final text is, in order, the declaration text, the SELECT
        ' ending in "WHERE ", and the key filter.
        Return MyBase.LoadFromSql(strSQL + strWherePrimaryKey, parametersList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' COM-visible mirror of ColumnNames. Each property returns the matching constant, so the names
	''' here always agree with ColumnNames.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class PlanTotalColumnNames 
	
		Public ReadOnly Property Empresa_plt() As String
            Get
                ' Returns the constant itself, so COM callers get exactly the strings used for
                ' field access in this class. These are instance properties because COM clients
                ' reach members through an object, and ColumnNamesCOM supplies that object.
                Return ColumnNames.Empresa_plt
            End Get
        End Property
		
		Public ReadOnly Property Obra_plt() As String
            Get
                Return ColumnNames.Obra_plt
            End Get
        End Property
		
		Public ReadOnly Property Item_plt() As String
            Get
                ' Item_plt is one of the three string key columns that ValidaDadosNotNull
                ' requires, and its name reaches COM clients only through this property.
                Return ColumnNames.Item_plt
            End Get
        End Property
		
		Public ReadOnly Property Serv_plt() As String
            Get
                Return ColumnNames.Serv_plt
            End Get
        End Property
		
		Public ReadOnly Property Prod_plt() As String
            Get
                Return ColumnNames.Prod_plt
            End Get
        End Property
		
		Public ReadOnly Property Contrato_plt() As String
            Get
                Return ColumnNames.Contrato_plt
            End Get
        End Property
		
		Public ReadOnly Property Id_plt() As String
            Get
                ' Id_plt is exposed like the key columns here, although it is not one of the
                ' fields returned by GetPrimaryKeyFields.
                Return ColumnNames.Id_plt
            End Get
        End Property
		
		Public ReadOnly Property Descr_plt() As String
            Get
                Return ColumnNames.Descr_plt
            End Get
        End Property
		
		Public ReadOnly Property CodGrupo_plt() As String
            Get
                Return ColumnNames.CodGrupo_plt
            End Get
        End Property
		
		Public ReadOnly Property G1g2_plt() As String
            Get
                Return ColumnNames.G1g2_plt
            End Get
        End Property
		
		Public ReadOnly Property DataIni_plt() As String
            Get
                Return ColumnNames.DataIni_plt
            End Get
        End Property
		
		Public ReadOnly Property DataFim_plt() As String
            Get
                Return ColumnNames.DataFim_plt
            End Get
        End Property
		
		Public ReadOnly Property ProdEq_plt() As String
            Get
                Return ColumnNames.ProdEq_plt
            End Get
        End Property
		
		Public ReadOnly Property Custo_plt() As String
            Get
                Return ColumnNames.Custo_plt
            End Get
        End Property
		
		Public ReadOnly Property Anexos_plt() As String
            Get
                Return ColumnNames.Anexos_plt
            End Get
        End Property
		
		Public ReadOnly Property Qtde_plt() As String
            Get
                Return ColumnNames.Qtde_plt
            End Get
        End Property
		
		Public ReadOnly Property Unid_plt() As String
            Get
                Return ColumnNames.Unid_plt
            End Get
        End Property
		
		Public ReadOnly Property RateioCRD_plt() As String
            Get
                Return ColumnNames.RateioCRD_plt
            End Get
        End Property
		
		Public ReadOnly Property ValidarCusto_plt() As String
            Get
                Return ColumnNames.ValidarCusto_plt
            End Get
        End Property
		
		Public ReadOnly Property TipoControle_plt() As String
            Get
                Return ColumnNames.TipoControle_plt
            End Get
        End Property
		
		Public ReadOnly Property Integrado_plt() As String
            Get
                Return ColumnNames.Integrado_plt
            End Get
        End Property
		
		Public ReadOnly Property CodExternoInteg_plt() As String
            Get
                Return ColumnNames.CodExternoInteg_plt
            End Get
        End Property
		
		Public ReadOnly Property AtInat_plt() As String
            Get
                Return ColumnNames.AtInat_plt
            End Get
        End Property
		
		Public ReadOnly Property TransfEntreInsumos_plt() As String
            Get
                Return ColumnNames.TransfEntreInsumos_plt
            End Get
        End Property
		
	End Class

    ''' <summary>
    ''' Created on first call and reused afterwards. It gives COM clients the column names, which
    ''' they cannot reach through the ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanTotalColumnNames 
        If (_PlanTotalColumnNames Is Nothing) Then
            ' Created on demand and then kept in _PlanTotalColumnNames. The object has no fields
            ' of its own, so every caller that shares it sees the same constant values.
            _PlanTotalColumnNames = New PlanTotalColumnNames()
        End If 
        Return _PlanTotalColumnNames
    End Function 
    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call and nothing in this
    ''' class resets it.
    ''' </summary>
    Private _PlanTotalColumnNames As PlanTotalColumnNames 

    ''' <summary>
    ''' Hidden from COM. COM callers use ColumnNamesCOM instead.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
		
        ''' <summary>
        ''' These strings are the physical column names. They are used for field access, null
        ''' checks, filters, aggregates and joins, so renaming a column here renames it everywhere
        ''' in this class.
        ''' </summary>
        Public Const Empresa_plt As String = "Empresa_plt"
        Public Const Obra_plt As String = "Obra_plt"
        Public Const Item_plt As String = "Item_plt"
        Public Const Serv_plt As String = "Serv_plt"
        Public Const Prod_plt As String = "Prod_plt"
        Public Const Contrato_plt As String = "Contrato_plt"
        ''' <summary>
        ''' Id_plt is an ordinary column in this class: the insert writes it and AddNew and
        ''' GetInfoData copy it. It is not a key field, so none of the key-based loads or deletes
        ''' filter on it.
        ''' </summary>
        Public Const Id_plt As String = "Id_plt"
        Public Const Descr_plt As String = "Descr_plt"
        Public Const CodGrupo_plt As String = "CodGrupo_plt"
        Public Const G1g2_plt As String = "G1g2_plt"
        Public Const DataIni_plt As String = "DataIni_plt"
        Public Const DataFim_plt As String = "DataFim_plt"
        Public Const ProdEq_plt As String = "ProdEq_plt"
        Public Const Custo_plt As String = "Custo_plt"
        Public Const Anexos_plt As String = "Anexos_plt"
        Public Const Qtde_plt As String = "Qtde_plt"
        Public Const Unid_plt As String = "Unid_plt"
        Public Const RateioCRD_plt As String = "RateioCRD_plt"
        Public Const ValidarCusto_plt As String = "ValidarCusto_plt"
        Public Const TipoControle_plt As String = "TipoControle_plt"
        Public Const Integrado_plt As String = "Integrado_plt"
        Public Const CodExternoInteg_plt As String = "CodExternoInteg_plt"
        Public Const AtInat_plt As String = "AtInat_plt"
        Public Const TransfEntreInsumos_plt As String = "TransfEntreInsumos_plt"
		
	End Class
		
	''' <summary>
	''' Hidden from COM like ColumnNames. Every load, command and query builder in this class takes
	''' its parameters from here, so a change of type or width reaches LoadByPrimaryKey, the insert,
	''' update and delete commands, and the where, aggregate and join tear-offs at once.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
	
		''' <summary>
		''' Each read of a property in this class builds a new Parameter object, so commands never
		''' share parameter instances. Sizes are the declared widths: 0 for fixed-size types, and
		''' the character length for VarChar.
		''' </summary>
		Public Shared ReadOnly Property Empresa_plt As UAUADODB.Parameter
			Get
				' Each parameter name is the column name prefixed with "@". GetInsertCommand and
				' AddJoinCondition strip the "@" to recover the column name, so the text after the
				' prefix must stay spelled exactly like the ColumnNames constant.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_plt", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_plt As UAUADODB.Parameter
			Get
				' Site codes are declared five characters wide.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_plt", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Item_plt As UAUADODB.Parameter
			Get
				' Item codes are declared up to 50 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Item_plt", SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Serv_plt As UAUADODB.Parameter
			Get
				' Service codes are declared up to 10 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_plt", SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Prod_plt As UAUADODB.Parameter
			Get
				' Int parameters carry a size of 0, like the other fixed-size types. Prod_plt,
				' Contrato_plt and Id_plt share this declaration and map to the Int32 typed
				' properties.
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_plt", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Contrato_plt As UAUADODB.Parameter
			Get
				' Contrato_plt heads the key order, so this parameter is the first one
				' LoadByPrimaryKey and GetDeleteCommand append, although in CreateParameters it
				' comes sixth.
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_plt", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Id_plt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_plt", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descr_plt As UAUADODB.Parameter
			Get
				' Declared up to 255 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_plt", SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodGrupo_plt As UAUADODB.Parameter
			Get
				' Declared up to 30 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@CodGrupo_plt", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property G1g2_plt As UAUADODB.Parameter
			Get
				' G1g2_plt, Anexos_plt, TipoControle_plt, AtInat_plt and TransfEntreInsumos_plt
				' are all TinyInt and pair with Byte properties. The typed side of each can hold
				' only 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@G1g2_plt", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataIni_plt As UAUADODB.Parameter
			Get
				' DataIni_plt and DataFim_plt are both DateTime with size 0. The typed properties
				' use System.DateTime, so within this class a null date is shown only through
				' IsColumnNull and SetColumnNull, not through a special date value.
				Return UAUADODBUtil.CriaADODBAParameter("@DataIni_plt", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataFim_plt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFim_plt", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ProdEq_plt As UAUADODB.Parameter
			Get
				' Unlike the other parameters, this one is declared with an ADO DataTypeEnum
				' instead of SqlDbType, and passes 18 and 6 as extra arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@ProdEq_plt", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Custo_plt As UAUADODB.Parameter
			Get
				' Declared exactly one character wide, matching a single-character string column.
				Return UAUADODBUtil.CriaADODBAParameter("@Custo_plt", SqlDbType.VarChar, 1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_plt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_plt", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Qtde_plt As UAUADODB.Parameter
			Get
				' Declared the same way as ProdEq_plt: adDouble with 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_plt", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Unid_plt As UAUADODB.Parameter
			Get
				' Declared five characters wide, the same width as Obra_plt.
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_plt", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property RateioCRD_plt As UAUADODB.Parameter
			Get
				' Bit parameters back the three Boolean columns: RateioCRD_plt, ValidarCusto_plt
				' and Integrado_plt.
				Return UAUADODBUtil.CriaADODBAParameter("@RateioCRD_plt", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValidarCusto_plt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValidarCusto_plt", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoControle_plt As UAUADODB.Parameter
			Get
				' TipoControle_plt is TinyInt like G1g2_plt. AddNew and GetInfoData give it a null
				' branch, which they do not give to AtInat_plt or TransfEntreInsumos_plt.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoControle_plt", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Integrado_plt As UAUADODB.Parameter
			Get
				' Integrado_plt shares the Bit declaration with RateioCRD_plt. Both are copied as
				' plain values, with no null branch, by AddNew and GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@Integrado_plt", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodExternoInteg_plt As UAUADODB.Parameter
			Get
				' Declared up to 20 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@CodExternoInteg_plt", SqlDbType.VarChar, 20)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_plt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_plt", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TransfEntreInsumos_plt As UAUADODB.Parameter
			Get
				' The last parameter CreateParameters appends, so it also supplies the last column
				' name and the last "?" of the insert text.
				Return UAUADODBUtil.CriaADODBAParameter("@TransfEntreInsumos_plt", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class	
	
	''' <summary>
	''' One holder per column, passed to GetField together with the column name by every typed
	''' property.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each property starts as Nothing. The typed getters and setters pass the holder to
		''' GetField together with the column name; what GetField does with it is up to the base
		''' class. Keeping one holder per column means no two columns share a slot.
		''' </summary>
		Public Property Empresa_plt As UAUADODB.Field
		Public Property Obra_plt As UAUADODB.Field
		Public Property Item_plt As UAUADODB.Field
		Public Property Serv_plt As UAUADODB.Field
		Public Property Prod_plt As UAUADODB.Field
		Public Property Contrato_plt As UAUADODB.Field
		Public Property Id_plt As UAUADODB.Field
		Public Property Descr_plt As UAUADODB.Field
		Public Property CodGrupo_plt As UAUADODB.Field
		Public Property G1g2_plt As UAUADODB.Field
		Public Property DataIni_plt As UAUADODB.Field
		Public Property DataFim_plt As UAUADODB.Field
		Public Property ProdEq_plt As UAUADODB.Field
		Public Property Custo_plt As UAUADODB.Field
		Public Property Anexos_plt As UAUADODB.Field
		Public Property Qtde_plt As UAUADODB.Field
		Public Property Unid_plt As UAUADODB.Field
		Public Property RateioCRD_plt As UAUADODB.Field
		Public Property ValidarCusto_plt As UAUADODB.Field
		Public Property TipoControle_plt As UAUADODB.Field
		Public Property Integrado_plt As UAUADODB.Field
		Public Property CodExternoInteg_plt As UAUADODB.Field
		Public Property AtInat_plt As UAUADODB.Field
		Public Property TransfEntreInsumos_plt As UAUADODB.Field
	End Class
	''' <summary>
	''' One MyFields per entity instance, created with the object, so two entities reading the same
	''' table do not share Field holders.
	''' </summary>
	private fields As New MyFields
	
	''' <summary>
	''' Int16 matches the SmallInt parameter declared for this column.
	''' </summary>
	public Overridable Property Empresa_plt As System.Int16
		Get
			' The typed getter has no IsColumnNull guard of its own. Reading a null Empresa_plt
			' here leaves the outcome to GetShort, whereas s_Empresa_plt tests for null first and
			' returns "".
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_plt, ColumnNames.Empresa_plt))
		End Get
		Set(ByVal Value As System.Int16)
			' Writes go through the same GetField lookup as reads, and SetShort stores the Int16
			' on whichever row is current at the time of the assignment.
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_plt, ColumnNames.Empresa_plt), Value)
		End Set
	End Property
		
	public Overridable Property Obra_plt As System.String
		Get
			' String columns use GetString and SetString. The declared width of 5 is not checked
			' on this path.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_plt, ColumnNames.Obra_plt))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_plt, ColumnNames.Obra_plt), Value)
		End Set
	End Property
		
	public Overridable Property Item_plt As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Item_plt, ColumnNames.Item_plt))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.Item_plt, ColumnNames.Item_plt), Value)
		End Set
	End Property
		
	public Overridable Property Serv_plt As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_plt, ColumnNames.Serv_plt))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.Serv_plt, ColumnNames.Serv_plt), Value)
		End Set
	End Property
		
	public Overridable Property Prod_plt As System.Int32
		Get
			' Prod_plt reads and writes Int32, matching the Integer argument LoadByPrimaryKey
			' takes for the same column.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_plt, ColumnNames.Prod_plt))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_plt, ColumnNames.Prod_plt), Value)
		End Set
	End Property
		
	public Overridable Property Contrato_plt As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_plt, ColumnNames.Contrato_plt))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_plt, ColumnNames.Contrato_plt), Value)
		End Set
	End Property
		
	public Overridable Property Id_plt As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Id_plt, ColumnNames.Id_plt))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Id_plt, ColumnNames.Id_plt), Value)
		End Set
	End Property
		
	public Overridable Property Descr_plt As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_plt, ColumnNames.Descr_plt))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_plt, ColumnNames.Descr_plt), Value)
		End Set
	End Property
		
	public Overridable Property CodGrupo_plt As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodGrupo_plt, ColumnNames.CodGrupo_plt))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodGrupo_plt, ColumnNames.CodGrupo_plt), Value)
		End Set
	End Property
		
	''' <summary>
	''' Byte matches the TinyInt parameter for this column, so values are limited to 0 to 255.
	''' </summary>
	public Overridable Property G1g2_plt As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.G1g2_plt, ColumnNames.G1g2_plt))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.G1g2_plt, ColumnNames.G1g2_plt), Value)
		End Set
	End Property
		
	public Overridable Property DataIni_plt As System.DateTime
		Get
			' DataIni_plt and DataFim_plt are written independently; nothing in this class
			' compares them or requires one to come before the other.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataIni_plt, ColumnNames.DataIni_plt))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataIni_plt, ColumnNames.DataIni_plt), Value)
		End Set
	End Property
		
	public Overridable Property DataFim_plt As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFim_plt, ColumnNames.DataFim_plt))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFim_plt, ColumnNames.DataFim_plt), Value)
		End Set
	End Property
		
	''' <summary>
	''' Double matches the adDouble parameter declared for this column.
	''' </summary>
	public Overridable Property ProdEq_plt As System.Double
		Get
			' ProdEq_plt and Qtde_plt are read and written as Double, the .NET type that matches
			' the adDouble parameters both columns use.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ProdEq_plt, ColumnNames.ProdEq_plt))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ProdEq_plt, ColumnNames.ProdEq_plt), Value)
		End Set
	End Property
		
	public Overridable Property Custo_plt As System.String
		Get
			' Custo_plt is typed String although its parameter is one character wide; this
			' property does no length check.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Custo_plt, ColumnNames.Custo_plt))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.Custo_plt, ColumnNames.Custo_plt), Value)
		End Set
	End Property
		
	public Overridable Property Anexos_plt As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_plt, ColumnNames.Anexos_plt))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_plt, ColumnNames.Anexos_plt), Value)
		End Set
	End Property
		
	public Overridable Property Qtde_plt As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_plt, ColumnNames.Qtde_plt))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_plt, ColumnNames.Qtde_plt), Value)
		End Set
	End Property
		
	public Overridable Property Unid_plt As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Unid_plt, ColumnNames.Unid_plt))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.Unid_plt, ColumnNames.Unid_plt), Value)
		End Set
	End Property
		
	''' <summary>
	''' Boolean matches the Bit parameter for this column.
	''' </summary>
	public Overridable Property RateioCRD_plt As System.Boolean
		Get
			' RateioCRD_plt has no null guard here. AddNew and GetInfoData also copy it without
			' consulting IsColumnNull, so in those two methods whatever GetBoolean returns for a
			' null column is the value that gets copied.
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.RateioCRD_plt, ColumnNames.RateioCRD_plt))
		End Get
		Set(ByVal Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.RateioCRD_plt, ColumnNames.RateioCRD_plt), Value)
		End Set
	End Property
		
	public Overridable Property ValidarCusto_plt As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ValidarCusto_plt, ColumnNames.ValidarCusto_plt))
		End Get
		Set(ByVal Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.ValidarCusto_plt, ColumnNames.ValidarCusto_plt), Value)
		End Set
	End Property
		
	public Overridable Property TipoControle_plt As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoControle_plt, ColumnNames.TipoControle_plt))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoControle_plt, ColumnNames.TipoControle_plt), Value)
		End Set
	End Property
		
	public Overridable Property Integrado_plt As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Integrado_plt, ColumnNames.Integrado_plt))
		End Get
		Set(ByVal Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.Integrado_plt, ColumnNames.Integrado_plt), Value)
		End Set
	End Property
		
	public Overridable Property CodExternoInteg_plt As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodExternoInteg_plt, ColumnNames.CodExternoInteg_plt))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodExternoInteg_plt, ColumnNames.CodExternoInteg_plt), Value)
		End Set
	End Property
		
	public Overridable Property AtInat_plt As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_plt, ColumnNames.AtInat_plt))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_plt, ColumnNames.AtInat_plt), Value)
		End Set
	End Property
		
	public Overridable Property TransfEntreInsumos_plt As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TransfEntreInsumos_plt, ColumnNames.TransfEntreInsumos_plt))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TransfEntreInsumos_plt, ColumnNames.TransfEntreInsumos_plt), Value)
		End Set
	End Property
	
	''' <summary>
	''' Text view over Empresa_plt. The getter never calls the typed getter: the null test comes
	''' first, and the non-null branch formats the Field directly with GetShortAsString.
	''' </summary>
	public Overridable Property s_Empresa_plt As System.String
		Get		
			' IsColumnNull is checked first, so GetShortAsString is reached only when the column
			' holds a value.
			If Me.IsColumnNull(ColumnNames.Empresa_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_plt, ColumnNames.Empresa_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			' An empty string is the null marker in this text layer. Setting "" makes the column
			' DB null, and reading a null column returns "". A real empty value therefore cannot
			' be stored through this property.
			If String.Empty = Value Then
				' SetColumnNull marks the column without going through the typed Empresa_plt
				' setter, so no Int16 conversion happens for the empty case.
				Me.SetColumnNull(ColumnNames.Empresa_plt)
			Else
				' Non-empty text is converted and then written through the typed property, so it
				' passes through the same SetShort path as a direct assignment. The value must fit
				' Int16, from -32768 to 32767.
				Me.Empresa_plt = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Obra_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Obra_plt) Then
				Return String.Empty
			Else
				' Obra_plt is a string column, so the round trip is text to text. The s_ layer
				' adds the mapping of "" to null and of null back to "".
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_plt, ColumnNames.Obra_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_plt)
			Else
				' Strings also go through a conversion helper before the typed setter. The
				' parameter for this column is declared VarChar 5.
				Me.Obra_plt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Item_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Item_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_plt, ColumnNames.Item_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Item_plt)
			Else
				Me.Item_plt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Serv_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Serv_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_plt, ColumnNames.Serv_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Serv_plt)
			Else
				Me.Serv_plt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Prod_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Prod_plt) Then
				Return String.Empty
			Else
				' GetIntegerAsString formats the Int32 held in the Field. Because of the null
				' check above, a null Prod_plt reads as "" and never reaches the formatter.
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_plt, ColumnNames.Prod_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Prod_plt)
			Else
				' The text is converted to Int32 before it is stored, so it must fit -2147483648
				' to 2147483647.
				Me.Prod_plt = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Contrato_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Contrato_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_plt, ColumnNames.Contrato_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Contrato_plt)
			Else
				Me.Contrato_plt = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Id_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Id_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Id_plt, ColumnNames.Id_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Id_plt)
			Else
				Me.Id_plt = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Descr_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Descr_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_plt, ColumnNames.Descr_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descr_plt)
			Else
				Me.Descr_plt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_CodGrupo_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.CodGrupo_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodGrupo_plt, ColumnNames.CodGrupo_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodGrupo_plt)
			Else
				Me.CodGrupo_plt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_G1g2_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.G1g2_plt) Then
				Return String.Empty
			Else
				' Byte columns format through GetByteAsString. A null G1g2_plt reads as "", which
				' stays distinct from the text for a stored zero.
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.G1g2_plt, ColumnNames.G1g2_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.G1g2_plt)
			Else
				' The text is converted to Byte, so only 0 to 255 can be stored, matching the
				' TinyInt parameter declared for this column.
				Me.G1g2_plt = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_DataIni_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.DataIni_plt) Then
				Return String.Empty
			Else
				' Dates come back as the text GetDateTimeAsString produces, and writing it back
				' goes through SetDateTimeAsString. A read-then-write round trip therefore depends
				' on the two helpers agreeing on the format.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataIni_plt, ColumnNames.DataIni_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataIni_plt)
			Else
				' The text is converted to DateTime by SetDateTimeAsString before it is stored.
				Me.DataIni_plt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_DataFim_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.DataFim_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFim_plt, ColumnNames.DataFim_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataFim_plt)
			Else
				Me.DataFim_plt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_ProdEq_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.ProdEq_plt) Then
				Return String.Empty
			Else
				' ProdEq_plt reads back through GetDoubleAsString. A stored 0 yields that helper's
				' text for zero, while a null yields "", so the two remain distinguishable.
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ProdEq_plt, ColumnNames.ProdEq_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ProdEq_plt)
			Else
				' The text is converted to Double by SetDoubleAsString before it is stored.
				Me.ProdEq_plt = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Custo_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Custo_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Custo_plt, ColumnNames.Custo_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Custo_plt)
			Else
				Me.Custo_plt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Anexos_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Anexos_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_plt, ColumnNames.Anexos_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_plt)
			Else
				Me.Anexos_plt = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Qtde_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Qtde_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_plt, ColumnNames.Qtde_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Qtde_plt)
			Else
				Me.Qtde_plt = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Unid_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Unid_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Unid_plt, ColumnNames.Unid_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Unid_plt)
			Else
				Me.Unid_plt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_RateioCRD_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.RateioCRD_plt) Then
				Return String.Empty
			Else
				' Boolean columns format through GetBooleanAsString. The s_ setter with "" is how
				' text callers make RateioCRD_plt null; AddNew never does so, because it always
				' writes this column as a value.
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.RateioCRD_plt, ColumnNames.RateioCRD_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.RateioCRD_plt)
			Else
				' The text is converted to Boolean by SetBooleanAsString before it is stored.
				Me.RateioCRD_plt = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_ValidarCusto_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.ValidarCusto_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ValidarCusto_plt, ColumnNames.ValidarCusto_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValidarCusto_plt)
			Else
				Me.ValidarCusto_plt = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_TipoControle_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.TipoControle_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoControle_plt, ColumnNames.TipoControle_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoControle_plt)
			Else
				Me.TipoControle_plt = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_Integrado_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.Integrado_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Integrado_plt, ColumnNames.Integrado_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Integrado_plt)
			Else
				Me.Integrado_plt = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_CodExternoInteg_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.CodExternoInteg_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodExternoInteg_plt, ColumnNames.CodExternoInteg_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodExternoInteg_plt)
			Else
				Me.CodExternoInteg_plt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_AtInat_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.AtInat_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_plt, ColumnNames.AtInat_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.AtInat_plt)
			Else
				Me.AtInat_plt = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
			
	public Overridable Property s_TransfEntreInsumos_plt As System.String
		Get		
			If Me.IsColumnNull(ColumnNames.TransfEntreInsumos_plt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TransfEntreInsumos_plt, ColumnNames.TransfEntreInsumos_plt))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TransfEntreInsumos_plt)
			Else
				Me.TransfEntreInsumos_plt = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on first use and kept for the life of the entity, so filters added through Where
	''' build up until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Returns the same WhereClause for the life of the entity. WhereClauseReset empties it but
	''' does not replace the object.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The entity passes itself so the clause can reach Query and QuerySource each time
				' it registers a filter.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Created on first use and kept. Aggregates build up until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Built the same way as Where. Both builders register on the one Query object of the base
	''' entity.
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
	''' Builds a new command on each call. Only parameter definitions and statement text are set
	''' here; no parameter value is assigned in this method.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		Dim strInsert As New StringBuilder()
		Dim strValues As New StringBuilder()
		
		' adCmdText marks CommandText as a SQL statement rather than a table or stored procedure
		' name.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameters must be in place before the loop, because the column list and the
        ' placeholders are read off cmd.Parameters and not off ColumnNames.
        CreateParameters(cmd)

        ' One bracketed column and one "?" placeholder are emitted per parameter, in the order
        ' CreateParameters appended them. The positional placeholders are bound in that same
        ' order, so the column list and the values stay aligned only while both come from this
        ' single loop.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            strInsert.Append("[")
            ' Recovers the column from the parameter name: "@Qtde_plt" becomes "Qtde_plt" and is
            ' written as "[Qtde_plt],". Replace removes every "@", and no column name here
            ' contains one, so only the prefix goes.
            strInsert.Append(p.Name.Replace("@", ""))
            strInsert.Append("],")
            ' After 24 passes strValues is "?," repeated 24 times, 48 characters long. ToString(0,
            ' 47) below keeps everything except the final comma, and strInsert is cut the same
            ' way.
            strValues.Append("?,")
        Next

		' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends 24
		' parameters, so neither builder is empty here. With 24 columns the text is "INSERT INTO
		' [PlanTotal] ([Empresa_plt],...,[TransfEntreInsumos_plt]) VALUES (?,...,?)", with 24
		' placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1))
		
		Return cmd
	End Function
	
	''' <summary>
	''' Shares CreateParameters with the insert, so the update receives all 24 parameters in table
	''' column order, key columns included. How they are used in the statement is decided by
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command =  New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

		' The statement text is built by the base from the same Parameters collection just filled,
		' so the text and the parameter order come from one source.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Unlike insert and update, only the six key parameters are appended, so a delete needs
	''' nothing beyond the key values.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
        ' The key parameters are appended in the same order as GetPrimaryKeyFields (Contrato,
        ' Empresa, Item, Obra, Prod, Serv), which is also the order used in LoadByPrimaryKey. Keep
        ' the three in step when the key changes.
        cmd.Parameters.Append(_PlanTotal.Parameters.Contrato_plt)
        cmd.Parameters.Append(_PlanTotal.Parameters.Empresa_plt)
        cmd.Parameters.Append(_PlanTotal.Parameters.Item_plt)
        cmd.Parameters.Append(_PlanTotal.Parameters.Obra_plt)
        cmd.Parameters.Append(_PlanTotal.Parameters.Prod_plt)
        cmd.Parameters.Append(_PlanTotal.Parameters.Serv_plt)
		
        ' The text built from the parameters comes first, and the DELETE with the key filter is
        ' appended after it in the same command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The key filter comes from the same base GetWherePrimaryKey that LoadByPrimaryKey uses,
        ' so selecting and deleting by key filter on the same columns.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function
	
	''' <summary>
	''' Appends all 24 parameters in table column order. Insert takes its column list from these
	''' parameter names, and update receives the same collection, so adding, removing or reordering
	''' a column here changes both statements.
	''' </summary>
	private Sub CreateParameters (ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_PlanTotal.Parameters.Empresa_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Obra_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Item_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Serv_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Prod_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Contrato_plt)
		' Id_plt is appended like any other column, so the insert names it explicitly in its
		' column list.
		cmd.Parameters.Append(_PlanTotal.Parameters.Id_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Descr_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.CodGrupo_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.G1g2_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.DataIni_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.DataFim_plt)
		' ProdEq_plt and Qtde_plt are the only parameters built with the adDouble overload. Moving
		' either one here keeps the insert in step by itself, because the insert reads its columns
		' from this collection.
		cmd.Parameters.Append(_PlanTotal.Parameters.ProdEq_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Custo_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Anexos_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Qtde_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Unid_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.RateioCRD_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.ValidarCusto_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.TipoControle_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.Integrado_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.CodExternoInteg_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.AtInat_plt)
		cmd.Parameters.Append(_PlanTotal.Parameters.TransfEntreInsumos_plt)
	End Sub
	
	''' <summary>
	''' The key has six columns. Id_plt is not part of it, so two rows may share an Id_plt but not
	''' this combination of company, site, item, service, product and contract.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The names are literals, not ColumnNames constants, so renaming a constant does not
		' change the key. The order is alphabetical, Contrato through Serv, and differs from the
		' table column order of CreateParameters, which starts with Empresa_plt.
		Return New String() {"Contrato_plt",  "Empresa_plt",  "Item_plt",  "Obra_plt",  "Prod_plt",  "Serv_plt"}
	End Function
	
	''' <summary>
	''' Positions the cursor by walking from the first row, so the cost grows with Index. An Index
	''' of 3 rewinds and calls MoveNext three times, which lands on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
		' When Index is at or past RowCount, the loop calls MoveNext once per row after the
		' first one, which leaves the cursor on the last row.
		If Index >= Me.RowCount Then
			' Rewinding first makes the walk always start from the first row, whatever the current
			' position.
			Me.Rewind()
			' An upper bound of RowCount - 2 gives RowCount - 1 moves. With 5 rows and Index 9, i
			' runs from 0 to 3: four MoveNext calls, ending on row 5. With 0 or 1 rows the bound
			' is negative and the loop body never runs.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Exit Sub
		End If
			
		' Zero and negative indexes both land on the first row.
		If Index <= 0 Then
			' With an empty set, an Index of 0 is caught by the branch above, while a negative
			' Index reaches this branch. In both cases the cursor is only rewound.
			Me.Rewind()
			Exit Sub
		End If
            
		Me.Rewind()
		' The count starts from the first row. For Index 2 with 5 rows, i runs from 0 to 1, and
		' two MoveNext calls land on the third row.
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
			
	End Sub
	
	''' <summary>
	''' Stays Nothing until Joins is first read. No member of this class sets it back to Nothing.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' The proxy is created and registered with the query only once. Later reads return the same
	''' list, so joins added through it stay part of the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' Registration happens once, at creation, so the Query holds this exact
				' JoinsProxy. Assigning a different object to _joins later would leave the Query
				' holding the old list.
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property	
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause
	
		''' <summary>
		''' Stores the entity as a BusinessEntity; the clause uses only its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Each column property on the tear-off builds a fresh WhereParameter and registers it with
		''' the query on every read. Reading one column twice adds two filters, which is how the
		''' same column can carry two conditions. The properties on WhereClause itself cache the
		''' first one instead.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Built once per clause. The tear-off keeps a reference back to this clause so it
				' can reach the entity.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter	

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_plt() As WhereParameter
				Get
					' Every tear-off filter starts with the Equal operand, and filters are
					' registered under this entity's QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_plt, Parameters.Empresa_plt, WhereParameter.Operand.Equal)
					' AddWhereParemeter receives the table name read from QuerySource at the
					' moment of the read, so each filter records the table the entity names at
					' that time.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_plt() As WhereParameter
				Get
					' Each read also calls Parameters.Obra_plt, so every filter gets its own
					' VarChar 5 parameter object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_plt, Parameters.Obra_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_plt, Parameters.Item_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_plt, Parameters.Serv_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_plt, Parameters.Prod_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_plt, Parameters.Contrato_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Id_plt() As WhereParameter
				Get
					' Id_plt can be filtered even though it is not a key column. The filter uses
					' the same Int parameter as the integer key columns.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_plt, Parameters.Id_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_plt, Parameters.Descr_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGrupo_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrupo_plt, Parameters.CodGrupo_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property G1g2_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.G1g2_plt, Parameters.G1g2_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_plt() As WhereParameter
				Get
					' A date range on DataIni_plt needs two conditions, so it takes two tear-off
					' reads; Where.DataIni_plt returns one cached condition and cannot carry both.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIni_plt, Parameters.DataIni_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_plt, Parameters.DataFim_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdEq_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdEq_plt, Parameters.ProdEq_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Custo_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Custo_plt, Parameters.Custo_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_plt, Parameters.Anexos_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_plt() As WhereParameter
				Get
					' Qtde_plt filters use the adDouble parameter, so the comparison value is sent
					' as a Double.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_plt, Parameters.Qtde_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_plt, Parameters.Unid_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RateioCRD_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RateioCRD_plt, Parameters.RateioCRD_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValidarCusto_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValidarCusto_plt, Parameters.ValidarCusto_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControle_plt, Parameters.TipoControle_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Integrado_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Integrado_plt, Parameters.Integrado_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodExternoInteg_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodExternoInteg_plt, Parameters.CodExternoInteg_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_plt, Parameters.AtInat_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfEntreInsumos_plt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TransfEntreInsumos_plt, Parameters.TransfEntreInsumos_plt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reference back to the owning clause, through which the tear-off reaches the entity
			''' and its Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read registers a filter with the query through TearOff. Later reads return the
		''' same object and add nothing. The cache holds until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_plt() As WhereParameter 
			Get
				' The cache lives in the clause, and the clause is kept on the entity, so the
				' first filter for a column stays registered across later calls until
				' WhereClauseReset.
				If _Empresa_plt_W Is Nothing Then
					_Empresa_plt_W = TearOff.Empresa_plt
				End If
				Return _Empresa_plt_W
			End Get
		End Property

		Public ReadOnly Property Obra_plt() As WhereParameter 
			Get
				If _Obra_plt_W Is Nothing Then
					_Obra_plt_W = TearOff.Obra_plt
				End If
				Return _Obra_plt_W
			End Get
		End Property

		Public ReadOnly Property Item_plt() As WhereParameter 
			Get
				If _Item_plt_W Is Nothing Then
					_Item_plt_W = TearOff.Item_plt
				End If
				Return _Item_plt_W
			End Get
		End Property

		Public ReadOnly Property Serv_plt() As WhereParameter 
			Get
				If _Serv_plt_W Is Nothing Then
					_Serv_plt_W = TearOff.Serv_plt
				End If
				Return _Serv_plt_W
			End Get
		End Property

		Public ReadOnly Property Prod_plt() As WhereParameter 
			Get
				If _Prod_plt_W Is Nothing Then
					_Prod_plt_W = TearOff.Prod_plt
				End If
				Return _Prod_plt_W
			End Get
		End Property

		Public ReadOnly Property Contrato_plt() As WhereParameter 
			Get
				If _Contrato_plt_W Is Nothing Then
					_Contrato_plt_W = TearOff.Contrato_plt
				End If
				Return _Contrato_plt_W
			End Get
		End Property

		Public ReadOnly Property Id_plt() As WhereParameter 
			Get
				If _Id_plt_W Is Nothing Then
					_Id_plt_W = TearOff.Id_plt
				End If
				Return _Id_plt_W
			End Get
		End Property

		Public ReadOnly Property Descr_plt() As WhereParameter 
			Get
				If _Descr_plt_W Is Nothing Then
					_Descr_plt_W = TearOff.Descr_plt
				End If
				Return _Descr_plt_W
			End Get
		End Property

		Public ReadOnly Property CodGrupo_plt() As WhereParameter 
			Get
				If _CodGrupo_plt_W Is Nothing Then
					_CodGrupo_plt_W = TearOff.CodGrupo_plt
				End If
				Return _CodGrupo_plt_W
			End Get
		End Property

		Public ReadOnly Property G1g2_plt() As WhereParameter 
			Get
				If _G1g2_plt_W Is Nothing Then
					_G1g2_plt_W = TearOff.G1g2_plt
				End If
				Return _G1g2_plt_W
			End Get
		End Property

		Public ReadOnly Property DataIni_plt() As WhereParameter 
			Get
				If _DataIni_plt_W Is Nothing Then
					_DataIni_plt_W = TearOff.DataIni_plt
				End If
				Return _DataIni_plt_W
			End Get
		End Property

		Public ReadOnly Property DataFim_plt() As WhereParameter 
			Get
				If _DataFim_plt_W Is Nothing Then
					_DataFim_plt_W = TearOff.DataFim_plt
				End If
				Return _DataFim_plt_W
			End Get
		End Property

		Public ReadOnly Property ProdEq_plt() As WhereParameter 
			Get
				If _ProdEq_plt_W Is Nothing Then
					_ProdEq_plt_W = TearOff.ProdEq_plt
				End If
				Return _ProdEq_plt_W
			End Get
		End Property

		Public ReadOnly Property Custo_plt() As WhereParameter 
			Get
				If _Custo_plt_W Is Nothing Then
					_Custo_plt_W = TearOff.Custo_plt
				End If
				Return _Custo_plt_W
			End Get
		End Property

		Public ReadOnly Property Anexos_plt() As WhereParameter 
			Get
				If _Anexos_plt_W Is Nothing Then
					_Anexos_plt_W = TearOff.Anexos_plt
				End If
				Return _Anexos_plt_W
			End Get
		End Property

		Public ReadOnly Property Qtde_plt() As WhereParameter 
			Get
				If _Qtde_plt_W Is Nothing Then
					_Qtde_plt_W = TearOff.Qtde_plt
				End If
				Return _Qtde_plt_W
			End Get
		End Property

		Public ReadOnly Property Unid_plt() As WhereParameter 
			Get
				If _Unid_plt_W Is Nothing Then
					_Unid_plt_W = TearOff.Unid_plt
				End If
				Return _Unid_plt_W
			End Get
		End Property

		Public ReadOnly Property RateioCRD_plt() As WhereParameter 
			Get
				If _RateioCRD_plt_W Is Nothing Then
					_RateioCRD_plt_W = TearOff.RateioCRD_plt
				End If
				Return _RateioCRD_plt_W
			End Get
		End Property

		Public ReadOnly Property ValidarCusto_plt() As WhereParameter 
			Get
				If _ValidarCusto_plt_W Is Nothing Then
					_ValidarCusto_plt_W = TearOff.ValidarCusto_plt
				End If
				Return _ValidarCusto_plt_W
			End Get
		End Property

		Public ReadOnly Property TipoControle_plt() As WhereParameter 
			Get
				If _TipoControle_plt_W Is Nothing Then
					_TipoControle_plt_W = TearOff.TipoControle_plt
				End If
				Return _TipoControle_plt_W
			End Get
		End Property

		Public ReadOnly Property Integrado_plt() As WhereParameter 
			Get
				If _Integrado_plt_W Is Nothing Then
					_Integrado_plt_W = TearOff.Integrado_plt
				End If
				Return _Integrado_plt_W
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_plt() As WhereParameter 
			Get
				If _CodExternoInteg_plt_W Is Nothing Then
					_CodExternoInteg_plt_W = TearOff.CodExternoInteg_plt
				End If
				Return _CodExternoInteg_plt_W
			End Get
		End Property

		Public ReadOnly Property AtInat_plt() As WhereParameter 
			Get
				If _AtInat_plt_W Is Nothing Then
					_AtInat_plt_W = TearOff.AtInat_plt
				End If
				Return _AtInat_plt_W
			End Get
		End Property

		Public ReadOnly Property TransfEntreInsumos_plt() As WhereParameter 
			Get
				If _TransfEntreInsumos_plt_W Is Nothing Then
					_TransfEntreInsumos_plt_W = TearOff.TransfEntreInsumos_plt
				End If
				Return _TransfEntreInsumos_plt_W
			End Get
		End Property

		''' <summary>
		''' Cached where parameters, one per column. Each stays Nothing until its property is first
		''' read and goes back to Nothing in WhereClauseReset.
		''' </summary>
		Private _Empresa_plt_W As WhereParameter = Nothing
		Private _Obra_plt_W As WhereParameter = Nothing
		Private _Item_plt_W As WhereParameter = Nothing
		Private _Serv_plt_W As WhereParameter = Nothing
		Private _Prod_plt_W As WhereParameter = Nothing
		Private _Contrato_plt_W As WhereParameter = Nothing
		Private _Id_plt_W As WhereParameter = Nothing
		Private _Descr_plt_W As WhereParameter = Nothing
		Private _CodGrupo_plt_W As WhereParameter = Nothing
		Private _G1g2_plt_W As WhereParameter = Nothing
		Private _DataIni_plt_W As WhereParameter = Nothing
		Private _DataFim_plt_W As WhereParameter = Nothing
		Private _ProdEq_plt_W As WhereParameter = Nothing
		Private _Custo_plt_W As WhereParameter = Nothing
		Private _Anexos_plt_W As WhereParameter = Nothing
		Private _Qtde_plt_W As WhereParameter = Nothing
		Private _Unid_plt_W As WhereParameter = Nothing
		Private _RateioCRD_plt_W As WhereParameter = Nothing
		Private _ValidarCusto_plt_W As WhereParameter = Nothing
		Private _TipoControle_plt_W As WhereParameter = Nothing
		Private _Integrado_plt_W As WhereParameter = Nothing
		Private _CodExternoInteg_plt_W As WhereParameter = Nothing
		Private _AtInat_plt_W As WhereParameter = Nothing
		Private _TransfEntreInsumos_plt_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached per-column filters and flushes the query's where parameters together.
		''' Clearing only the cache would leave old filters in the query. Flushing only the query
		''' would leave cached objects that are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset() 
	
			_Empresa_plt_W = Nothing
			_Obra_plt_W = Nothing
			_Item_plt_W = Nothing
			_Serv_plt_W = Nothing
			_Prod_plt_W = Nothing
			_Contrato_plt_W = Nothing
			_Id_plt_W = Nothing
			_Descr_plt_W = Nothing
			_CodGrupo_plt_W = Nothing
			_G1g2_plt_W = Nothing
			_DataIni_plt_W = Nothing
			_DataFim_plt_W = Nothing
			_ProdEq_plt_W = Nothing
			_Custo_plt_W = Nothing
			_Anexos_plt_W = Nothing
			_Qtde_plt_W = Nothing
			_Unid_plt_W = Nothing
			_RateioCRD_plt_W = Nothing
			_ValidarCusto_plt_W = Nothing
			_TipoControle_plt_W = Nothing
			_Integrado_plt_W = Nothing
			_CodExternoInteg_plt_W = Nothing
			_AtInat_plt_W = Nothing
			_TransfEntreInsumos_plt_W = Nothing
			' Flushing after the fields are cleared leaves both the cache and the query empty. The
			' next read of any cached property then registers a new filter.
			Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		''' <summary>
		''' The entity whose Query receives every filter this clause registers.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created lazily and kept across WhereClauseReset, because it holds no filters of its own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class	

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause
	
		''' <summary>
		''' Same shape as WhereClause: the entity is held only to reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Each column property on this tear-off creates and registers a new AggregateParameter on
		''' every read. The cached properties on AggregateClause register once per column until
		''' reset.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter	

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_plt() As AggregateParameter
				Get
					' Each read creates and registers a new aggregate on the query.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_plt, Parameters.Empresa_plt)
					' AddAggregateParameter receives no table name, unlike the where tear-off,
					' which passes QuerySource. The aggregate names its table only through the
					' column name and parameter.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_plt, Parameters.Obra_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_plt, Parameters.Item_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_plt, Parameters.Serv_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_plt, Parameters.Prod_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_plt, Parameters.Contrato_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Id_plt() As AggregateParameter
				Get
					' Id_plt can be aggregated like any other column; each read adds a new
					' aggregate with the Int parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_plt, Parameters.Id_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_plt, Parameters.Descr_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGrupo_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrupo_plt, Parameters.CodGrupo_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property G1g2_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.G1g2_plt, Parameters.G1g2_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIni_plt, Parameters.DataIni_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_plt, Parameters.DataFim_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdEq_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdEq_plt, Parameters.ProdEq_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Custo_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Custo_plt, Parameters.Custo_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_plt, Parameters.Anexos_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_plt() As AggregateParameter
				Get
					' Qtde_plt aggregates carry the adDouble parameter, the same one used for its
					' filters and its insert placeholder.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_plt, Parameters.Qtde_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_plt, Parameters.Unid_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RateioCRD_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RateioCRD_plt, Parameters.RateioCRD_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValidarCusto_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValidarCusto_plt, Parameters.ValidarCusto_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_plt, Parameters.TipoControle_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Integrado_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Integrado_plt, Parameters.Integrado_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodExternoInteg_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodExternoInteg_plt, Parameters.CodExternoInteg_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_plt, Parameters.AtInat_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfEntreInsumos_plt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TransfEntreInsumos_plt, Parameters.TransfEntreInsumos_plt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reference back to the owning clause, through which the tear-off reaches the entity's
			''' Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' The first read registers an aggregate for the column. Later reads return the same object
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_plt() As AggregateParameter 
			Get
				' Cached on first read. A second aggregate over Empresa_plt has to come from the
				' tear-off.
				If _Empresa_plt_W Is Nothing Then
					_Empresa_plt_W = TearOff.Empresa_plt
				End If
				Return _Empresa_plt_W
			End Get
		End Property

		Public ReadOnly Property Obra_plt() As AggregateParameter 
			Get
				If _Obra_plt_W Is Nothing Then
					_Obra_plt_W = TearOff.Obra_plt
				End If
				Return _Obra_plt_W
			End Get
		End Property

		Public ReadOnly Property Item_plt() As AggregateParameter 
			Get
				If _Item_plt_W Is Nothing Then
					_Item_plt_W = TearOff.Item_plt
				End If
				Return _Item_plt_W
			End Get
		End Property

		Public ReadOnly Property Serv_plt() As AggregateParameter 
			Get
				If _Serv_plt_W Is Nothing Then
					_Serv_plt_W = TearOff.Serv_plt
				End If
				Return _Serv_plt_W
			End Get
		End Property

		Public ReadOnly Property Prod_plt() As AggregateParameter 
			Get
				If _Prod_plt_W Is Nothing Then
					_Prod_plt_W = TearOff.Prod_plt
				End If
				Return _Prod_plt_W
			End Get
		End Property

		Public ReadOnly Property Contrato_plt() As AggregateParameter 
			Get
				If _Contrato_plt_W Is Nothing Then
					_Contrato_plt_W = TearOff.Contrato_plt
				End If
				Return _Contrato_plt_W
			End Get
		End Property

		Public ReadOnly Property Id_plt() As AggregateParameter 
			Get
				If _Id_plt_W Is Nothing Then
					_Id_plt_W = TearOff.Id_plt
				End If
				Return _Id_plt_W
			End Get
		End Property

		Public ReadOnly Property Descr_plt() As AggregateParameter 
			Get
				If _Descr_plt_W Is Nothing Then
					_Descr_plt_W = TearOff.Descr_plt
				End If
				Return _Descr_plt_W
			End Get
		End Property

		Public ReadOnly Property CodGrupo_plt() As AggregateParameter 
			Get
				If _CodGrupo_plt_W Is Nothing Then
					_CodGrupo_plt_W = TearOff.CodGrupo_plt
				End If
				Return _CodGrupo_plt_W
			End Get
		End Property

		Public ReadOnly Property G1g2_plt() As AggregateParameter 
			Get
				If _G1g2_plt_W Is Nothing Then
					_G1g2_plt_W = TearOff.G1g2_plt
				End If
				Return _G1g2_plt_W
			End Get
		End Property

		Public ReadOnly Property DataIni_plt() As AggregateParameter 
			Get
				If _DataIni_plt_W Is Nothing Then
					_DataIni_plt_W = TearOff.DataIni_plt
				End If
				Return _DataIni_plt_W
			End Get
		End Property

		Public ReadOnly Property DataFim_plt() As AggregateParameter 
			Get
				If _DataFim_plt_W Is Nothing Then
					_DataFim_plt_W = TearOff.DataFim_plt
				End If
				Return _DataFim_plt_W
			End Get
		End Property

		Public ReadOnly Property ProdEq_plt() As AggregateParameter 
			Get
				If _ProdEq_plt_W Is Nothing Then
					_ProdEq_plt_W = TearOff.ProdEq_plt
				End If
				Return _ProdEq_plt_W
			End Get
		End Property

		Public ReadOnly Property Custo_plt() As AggregateParameter 
			Get
				If _Custo_plt_W Is Nothing Then
					_Custo_plt_W = TearOff.Custo_plt
				End If
				Return _Custo_plt_W
			End Get
		End Property

		Public ReadOnly Property Anexos_plt() As AggregateParameter 
			Get
				If _Anexos_plt_W Is Nothing Then
					_Anexos_plt_W = TearOff.Anexos_plt
				End If
				Return _Anexos_plt_W
			End Get
		End Property

		Public ReadOnly Property Qtde_plt() As AggregateParameter 
			Get
				If _Qtde_plt_W Is Nothing Then
					_Qtde_plt_W = TearOff.Qtde_plt
				End If
				Return _Qtde_plt_W
			End Get
		End Property

		Public ReadOnly Property Unid_plt() As AggregateParameter 
			Get
				If _Unid_plt_W Is Nothing Then
					_Unid_plt_W = TearOff.Unid_plt
				End If
				Return _Unid_plt_W
			End Get
		End Property

		Public ReadOnly Property RateioCRD_plt() As AggregateParameter 
			Get
				If _RateioCRD_plt_W Is Nothing Then
					_RateioCRD_plt_W = TearOff.RateioCRD_plt
				End If
				Return _RateioCRD_plt_W
			End Get
		End Property

		Public ReadOnly Property ValidarCusto_plt() As AggregateParameter 
			Get
				If _ValidarCusto_plt_W Is Nothing Then
					_ValidarCusto_plt_W = TearOff.ValidarCusto_plt
				End If
				Return _ValidarCusto_plt_W
			End Get
		End Property

		Public ReadOnly Property TipoControle_plt() As AggregateParameter 
			Get
				If _TipoControle_plt_W Is Nothing Then
					_TipoControle_plt_W = TearOff.TipoControle_plt
				End If
				Return _TipoControle_plt_W
			End Get
		End Property

		Public ReadOnly Property Integrado_plt() As AggregateParameter 
			Get
				If _Integrado_plt_W Is Nothing Then
					_Integrado_plt_W = TearOff.Integrado_plt
				End If
				Return _Integrado_plt_W
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_plt() As AggregateParameter 
			Get
				If _CodExternoInteg_plt_W Is Nothing Then
					_CodExternoInteg_plt_W = TearOff.CodExternoInteg_plt
				End If
				Return _CodExternoInteg_plt_W
			End Get
		End Property

		Public ReadOnly Property AtInat_plt() As AggregateParameter 
			Get
				If _AtInat_plt_W Is Nothing Then
					_AtInat_plt_W = TearOff.AtInat_plt
				End If
				Return _AtInat_plt_W
			End Get
		End Property

		Public ReadOnly Property TransfEntreInsumos_plt() As AggregateParameter 
			Get
				If _TransfEntreInsumos_plt_W Is Nothing Then
					_TransfEntreInsumos_plt_W = TearOff.TransfEntreInsumos_plt
				End If
				Return _TransfEntreInsumos_plt_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate parameters, one per column, cleared by AggregateClauseReset.
		''' </summary>
		Private _Empresa_plt_W As AggregateParameter = Nothing
		Private _Obra_plt_W As AggregateParameter = Nothing
		Private _Item_plt_W As AggregateParameter = Nothing
		Private _Serv_plt_W As AggregateParameter = Nothing
		Private _Prod_plt_W As AggregateParameter = Nothing
		Private _Contrato_plt_W As AggregateParameter = Nothing
		Private _Id_plt_W As AggregateParameter = Nothing
		Private _Descr_plt_W As AggregateParameter = Nothing
		Private _CodGrupo_plt_W As AggregateParameter = Nothing
		Private _G1g2_plt_W As AggregateParameter = Nothing
		Private _DataIni_plt_W As AggregateParameter = Nothing
		Private _DataFim_plt_W As AggregateParameter = Nothing
		Private _ProdEq_plt_W As AggregateParameter = Nothing
		Private _Custo_plt_W As AggregateParameter = Nothing
		Private _Anexos_plt_W As AggregateParameter = Nothing
		Private _Qtde_plt_W As AggregateParameter = Nothing
		Private _Unid_plt_W As AggregateParameter = Nothing
		Private _RateioCRD_plt_W As AggregateParameter = Nothing
		Private _ValidarCusto_plt_W As AggregateParameter = Nothing
		Private _TipoControle_plt_W As AggregateParameter = Nothing
		Private _Integrado_plt_W As AggregateParameter = Nothing
		Private _CodExternoInteg_plt_W As AggregateParameter = Nothing
		Private _AtInat_plt_W As AggregateParameter = Nothing
		Private _TransfEntreInsumos_plt_W As AggregateParameter = Nothing

		''' <summary>
		''' Same pairing as WhereClauseReset. The cached aggregate parameters and the query's
		''' aggregate list are cleared together so the two never disagree.
		''' </summary>
		Public Sub AggregateClauseReset() 
	
			_Empresa_plt_W = Nothing
			_Obra_plt_W = Nothing
			_Item_plt_W = Nothing
			_Serv_plt_W = Nothing
			_Prod_plt_W = Nothing
			_Contrato_plt_W = Nothing
			_Id_plt_W = Nothing
			_Descr_plt_W = Nothing
			_CodGrupo_plt_W = Nothing
			_G1g2_plt_W = Nothing
			_DataIni_plt_W = Nothing
			_DataFim_plt_W = Nothing
			_ProdEq_plt_W = Nothing
			_Custo_plt_W = Nothing
			_Anexos_plt_W = Nothing
			_Qtde_plt_W = Nothing
			_Unid_plt_W = Nothing
			_RateioCRD_plt_W = Nothing
			_ValidarCusto_plt_W = Nothing
			_TipoControle_plt_W = Nothing
			_Integrado_plt_W = Nothing
			_CodExternoInteg_plt_W = Nothing
			_AtInat_plt_W = Nothing
			_TransfEntreInsumos_plt_W = Nothing
			' The query's aggregate list is flushed after the cache is cleared, so a later read of
			' any cached property registers a new aggregate.
			Me._entity.Query.FlushAggregateParameters()
			
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Wraps one JoinParameter. Every condition, result column and tear-off of this clause
		''' works on that object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
				
		''' <summary>
		''' Created on first use and bound to this clause's JoinParameter, so all conditions it adds
		''' go to the same join.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off receives the JoinParameter itself rather than this clause. Its
				' conditions therefore land on the join even after this JoinClause is discarded,
				' which happens after each JoinsProxy lookup.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as String)
			' Passes the name straight to the JoinParameter. Nothing here checks it against
			' ColumnNames, since the column belongs to the joined table.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			' Clears only the result-column list. The join conditions stay as they are.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Removes every condition on this join, including ones created through the tear-off or
		''' AddJoinCondition. The cached per-column fields in this clause are set back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary and the cached fields are cleared together, so a later cached read
			' cannot return a condition the join no longer holds. The tear-off is kept, because it
			' reads JoinConditions afresh on every access.
			_joinparameter.JoinConditions.Clear()
			_Empresa_plt_J = Nothing
			_Obra_plt_J = Nothing
			_Item_plt_J = Nothing
			_Serv_plt_J = Nothing
			_Prod_plt_J = Nothing
			_Contrato_plt_J = Nothing
			_Id_plt_J = Nothing
			_Descr_plt_J = Nothing
			_CodGrupo_plt_J = Nothing
			_G1g2_plt_J = Nothing
			_DataIni_plt_J = Nothing
			_DataFim_plt_J = Nothing
			_ProdEq_plt_J = Nothing
			_Custo_plt_J = Nothing
			_Anexos_plt_J = Nothing
			_Qtde_plt_J = Nothing
			_Unid_plt_J = Nothing
			_RateioCRD_plt_J = Nothing
			_ValidarCusto_plt_J = Nothing
			_TipoControle_plt_J = Nothing
			_Integrado_plt_J = Nothing
			_CodExternoInteg_plt_J = Nothing
			_AtInat_plt_J = Nothing
			_TransfEntreInsumos_plt_J = Nothing
		End Sub	
		
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
		
			''' <summary>
			''' The argument named clause is the JoinParameter, not a JoinClause; the tear-off never
			''' needs the wrapping clause.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_plt() As JoinCondition
				Get
					' Unlike the Where and Aggregate tear-offs, a join tear-off reuses an existing
					' condition for the column. Reading the same column twice yields one
					' condition, not two.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_plt) Then 
						' The lookup key is the bare column name. AddJoinCondition(Nothing,
						' Parameters.Empresa_plt) computes the same "Empresa_plt", so the two
						' paths find each other's condition.
						Return Me._clause.JoinConditions(ColumnNames.Empresa_plt)
					End If
					' Created with the Equal operand and the "PlanTotal" table name, then stored
					' on the join under the bare column name. Later reads return this same
					' condition.
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_plt, Parameters.Empresa_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					' This is the JoinParameter's own AddJoinCondition, not the JoinClause
					' function of the same name, so no alias handling is applied.
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Obra_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_plt, Parameters.Obra_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Item_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Item_plt, Parameters.Item_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Serv_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Serv_plt, Parameters.Serv_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Prod_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Prod_plt, Parameters.Prod_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Contrato_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Contrato_plt, Parameters.Contrato_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Id_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Id_plt)
					End If
					' Id_plt can take part in a join like any other column, with the Int parameter
					' and the Equal operand.
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Id_plt, Parameters.Id_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Descr_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Descr_plt, Parameters.Descr_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGrupo_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodGrupo_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.CodGrupo_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.CodGrupo_plt, Parameters.CodGrupo_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property G1g2_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.G1g2_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.G1g2_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.G1g2_plt, Parameters.G1g2_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataIni_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.DataIni_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.DataIni_plt, Parameters.DataIni_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFim_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.DataFim_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.DataFim_plt, Parameters.DataFim_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdEq_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProdEq_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.ProdEq_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.ProdEq_plt, Parameters.ProdEq_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Custo_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Custo_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Custo_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Custo_plt, Parameters.Custo_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Anexos_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_plt, Parameters.Anexos_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Qtde_plt)
					End If
					' Qtde_plt join conditions carry the adDouble parameter built with 18 and 6,
					' like the other uses of this column.
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Qtde_plt, Parameters.Qtde_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Unid_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Unid_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Unid_plt, Parameters.Unid_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RateioCRD_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.RateioCRD_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.RateioCRD_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.RateioCRD_plt, Parameters.RateioCRD_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValidarCusto_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValidarCusto_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.ValidarCusto_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.ValidarCusto_plt, Parameters.ValidarCusto_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoControle_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.TipoControle_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoControle_plt, Parameters.TipoControle_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Integrado_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Integrado_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.Integrado_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Integrado_plt, Parameters.Integrado_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodExternoInteg_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodExternoInteg_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.CodExternoInteg_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.CodExternoInteg_plt, Parameters.CodExternoInteg_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.AtInat_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.AtInat_plt, Parameters.AtInat_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfEntreInsumos_plt() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TransfEntreInsumos_plt) Then 
						Return Me._clause.JoinConditions(ColumnNames.TransfEntreInsumos_plt)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.TransfEntreInsumos_plt, Parameters.TransfEntreInsumos_plt, "", WhereParameter.Operand.Equal, False, Nothing, "PlanTotal")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The JoinParameter that receives every condition created through this tear-off.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	
		''' <summary>
		''' Caches the condition on the first read. The tear-off already returns an existing
		''' condition for the column, so the cache only avoids a repeated lookup.
		''' </summary>
		Public ReadOnly Property Empresa_plt() As JoinCondition 
			Get
				' Cached per JoinClause instance. A new JoinClause from JoinsProxy starts with
				' empty fields and asks the tear-off again, which finds the existing condition on
				' the shared JoinParameter.
				If _Empresa_plt_J Is Nothing Then
					_Empresa_plt_J = TearOff.Empresa_plt
				End If
				Return _Empresa_plt_J
			End Get
		End Property

		Public ReadOnly Property Obra_plt() As JoinCondition 
			Get
				If _Obra_plt_J Is Nothing Then
					_Obra_plt_J = TearOff.Obra_plt
				End If
				Return _Obra_plt_J
			End Get
		End Property

		Public ReadOnly Property Item_plt() As JoinCondition 
			Get
				If _Item_plt_J Is Nothing Then
					_Item_plt_J = TearOff.Item_plt
				End If
				Return _Item_plt_J
			End Get
		End Property

		Public ReadOnly Property Serv_plt() As JoinCondition 
			Get
				If _Serv_plt_J Is Nothing Then
					_Serv_plt_J = TearOff.Serv_plt
				End If
				Return _Serv_plt_J
			End Get
		End Property

		Public ReadOnly Property Prod_plt() As JoinCondition 
			Get
				If _Prod_plt_J Is Nothing Then
					_Prod_plt_J = TearOff.Prod_plt
				End If
				Return _Prod_plt_J
			End Get
		End Property

		Public ReadOnly Property Contrato_plt() As JoinCondition 
			Get
				If _Contrato_plt_J Is Nothing Then
					_Contrato_plt_J = TearOff.Contrato_plt
				End If
				Return _Contrato_plt_J
			End Get
		End Property

		Public ReadOnly Property Id_plt() As JoinCondition 
			Get
				If _Id_plt_J Is Nothing Then
					_Id_plt_J = TearOff.Id_plt
				End If
				Return _Id_plt_J
			End Get
		End Property

		Public ReadOnly Property Descr_plt() As JoinCondition 
			Get
				If _Descr_plt_J Is Nothing Then
					_Descr_plt_J = TearOff.Descr_plt
				End If
				Return _Descr_plt_J
			End Get
		End Property

		Public ReadOnly Property CodGrupo_plt() As JoinCondition 
			Get
				If _CodGrupo_plt_J Is Nothing Then
					_CodGrupo_plt_J = TearOff.CodGrupo_plt
				End If
				Return _CodGrupo_plt_J
			End Get
		End Property

		Public ReadOnly Property G1g2_plt() As JoinCondition 
			Get
				If _G1g2_plt_J Is Nothing Then
					_G1g2_plt_J = TearOff.G1g2_plt
				End If
				Return _G1g2_plt_J
			End Get
		End Property

		Public ReadOnly Property DataIni_plt() As JoinCondition 
			Get
				If _DataIni_plt_J Is Nothing Then
					_DataIni_plt_J = TearOff.DataIni_plt
				End If
				Return _DataIni_plt_J
			End Get
		End Property

		Public ReadOnly Property DataFim_plt() As JoinCondition 
			Get
				If _DataFim_plt_J Is Nothing Then
					_DataFim_plt_J = TearOff.DataFim_plt
				End If
				Return _DataFim_plt_J
			End Get
		End Property

		Public ReadOnly Property ProdEq_plt() As JoinCondition 
			Get
				If _ProdEq_plt_J Is Nothing Then
					_ProdEq_plt_J = TearOff.ProdEq_plt
				End If
				Return _ProdEq_plt_J
			End Get
		End Property

		Public ReadOnly Property Custo_plt() As JoinCondition 
			Get
				If _Custo_plt_J Is Nothing Then
					_Custo_plt_J = TearOff.Custo_plt
				End If
				Return _Custo_plt_J
			End Get
		End Property

		Public ReadOnly Property Anexos_plt() As JoinCondition 
			Get
				If _Anexos_plt_J Is Nothing Then
					_Anexos_plt_J = TearOff.Anexos_plt
				End If
				Return _Anexos_plt_J
			End Get
		End Property

		Public ReadOnly Property Qtde_plt() As JoinCondition 
			Get
				If _Qtde_plt_J Is Nothing Then
					_Qtde_plt_J = TearOff.Qtde_plt
				End If
				Return _Qtde_plt_J
			End Get
		End Property

		Public ReadOnly Property Unid_plt() As JoinCondition 
			Get
				If _Unid_plt_J Is Nothing Then
					_Unid_plt_J = TearOff.Unid_plt
				End If
				Return _Unid_plt_J
			End Get
		End Property

		Public ReadOnly Property RateioCRD_plt() As JoinCondition 
			Get
				If _RateioCRD_plt_J Is Nothing Then
					_RateioCRD_plt_J = TearOff.RateioCRD_plt
				End If
				Return _RateioCRD_plt_J
			End Get
		End Property

		Public ReadOnly Property ValidarCusto_plt() As JoinCondition 
			Get
				If _ValidarCusto_plt_J Is Nothing Then
					_ValidarCusto_plt_J = TearOff.ValidarCusto_plt
				End If
				Return _ValidarCusto_plt_J
			End Get
		End Property

		Public ReadOnly Property TipoControle_plt() As JoinCondition 
			Get
				If _TipoControle_plt_J Is Nothing Then
					_TipoControle_plt_J = TearOff.TipoControle_plt
				End If
				Return _TipoControle_plt_J
			End Get
		End Property

		Public ReadOnly Property Integrado_plt() As JoinCondition 
			Get
				If _Integrado_plt_J Is Nothing Then
					_Integrado_plt_J = TearOff.Integrado_plt
				End If
				Return _Integrado_plt_J
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_plt() As JoinCondition 
			Get
				If _CodExternoInteg_plt_J Is Nothing Then
					_CodExternoInteg_plt_J = TearOff.CodExternoInteg_plt
				End If
				Return _CodExternoInteg_plt_J
			End Get
		End Property

		Public ReadOnly Property AtInat_plt() As JoinCondition 
			Get
				If _AtInat_plt_J Is Nothing Then
					_AtInat_plt_J = TearOff.AtInat_plt
				End If
				Return _AtInat_plt_J
			End Get
		End Property

		Public ReadOnly Property TransfEntreInsumos_plt() As JoinCondition 
			Get
				If _TransfEntreInsumos_plt_J Is Nothing Then
					_TransfEntreInsumos_plt_J = TearOff.TransfEntreInsumos_plt
				End If
				Return _TransfEntreInsumos_plt_J
			End Get
		End Property

		''' <summary>
		''' Looks up or creates a condition on this join for the column of ColumnParameter,
		''' optionally qualified by another join's alias. ColumnParameter must not be Nothing,
		''' because its Name is read on both branches. An existing condition is returned as it is,
		''' so Operand applies only when the condition is first created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim _join As JoinCondition
			Dim strNomeCampo As String	
			
			' With FromJoinClause Nothing, Parameters.Obra_plt gives "Obra_plt". With a clause
			' whose JoinedAlias is "P2", the other branch gives "[P2].[Obra_plt]".
			If FromJoinClause Is Nothing Then
				strNomeCampo = ColumnParameter.Name.Replace("@", "")
			Else
				' The alias comes from the other join's JoinParameter, not from this one.
				strNomeCampo = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			' Conditions are deduplicated by the computed name. A bare name and an alias-qualified
			' name for the same column are different keys and produce two conditions.
			If _joinparameter.JoinConditions.ContainsKey(strNomeCampo) Then
				' The stored condition is reused without applying Operand, so a second call with a
				' different operand keeps the first one.
				_join = _joinparameter.JoinConditions(strNomeCampo)
			Else
				' Created with the given operand and Nothing as the table name, where the tear-off
				' passes "PlanTotal". The column text may already carry an alias.
				_join = New JoinCondition(strNomeCampo, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(_join)
			End If
		
			Return _join
		End Function
		
		''' <summary>
		''' The join this clause wraps. AddJoinCondition also reads this field on another JoinClause
		''' to get its JoinedAlias, which VB allows because Private restricts access by class, not
		''' by instance.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Cached join conditions, one per column, cleared by ClearJoinConditions.
		''' </summary>
		Private _Empresa_plt_J As JoinCondition = Nothing
		Private _Obra_plt_J As JoinCondition = Nothing
		Private _Item_plt_J As JoinCondition = Nothing
		Private _Serv_plt_J As JoinCondition = Nothing
		Private _Prod_plt_J As JoinCondition = Nothing
		Private _Contrato_plt_J As JoinCondition = Nothing
		Private _Id_plt_J As JoinCondition = Nothing
		Private _Descr_plt_J As JoinCondition = Nothing
		Private _CodGrupo_plt_J As JoinCondition = Nothing
		Private _G1g2_plt_J As JoinCondition = Nothing
		Private _DataIni_plt_J As JoinCondition = Nothing
		Private _DataFim_plt_J As JoinCondition = Nothing
		Private _ProdEq_plt_J As JoinCondition = Nothing
		Private _Custo_plt_J As JoinCondition = Nothing
		Private _Anexos_plt_J As JoinCondition = Nothing
		Private _Qtde_plt_J As JoinCondition = Nothing
		Private _Unid_plt_J As JoinCondition = Nothing
		Private _RateioCRD_plt_J As JoinCondition = Nothing
		Private _ValidarCusto_plt_J As JoinCondition = Nothing
		Private _TipoControle_plt_J As JoinCondition = Nothing
		Private _Integrado_plt_J As JoinCondition = Nothing
		Private _CodExternoInteg_plt_J As JoinCondition = Nothing
		Private _AtInat_plt_J As JoinCondition = Nothing
		Private _TransfEntreInsumos_plt_J As JoinCondition = Nothing

	End Class	

	''' <summary>
	''' Adds a typed lookup by alias on top of the DynamicQuery join list. It is the object the
	''' Joins property registers with the entity's Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter			
		''' <summary>
		''' Returns Nothing when the alias is not registered, so callers must check before using the
		''' result. A new JoinClause is built on every lookup. Its cached per-column conditions do
		''' not survive between two lookups of the same alias, but the conditions it adds live on
		''' the shared JoinParameter.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked before the base Item call, so an alias that is not
				' registered yields Nothing.
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper on each call means JoinsProxy keeps no JoinClause instances.
					' State that must last belongs on the JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class	

	''' <summary>
	''' The single validation entry point for AddNew, Insert and Alter. Adding a rule here applies
	''' it to all three.
	''' </summary>
	Private Sub ValidaDados(ByVal objPlanTotalInfo As PlanTotalInfo)
		Try			
			' objPlanTotalInfo is used without a Nothing check, so passing Nothing fails inside
			' ValidaDadosNotNull at the first property read.
			ValidaDadosNotNull(objPlanTotalInfo)
		Catch ex As Exception
			Throw
        End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Contrato_plt As Int32 , ByVal Empresa_plt As Int16 , ByVal Item_plt As String , ByVal Obra_plt As String , ByVal Prod_plt As Int32 , ByVal Serv_plt As String )
		Try			
			
        Catch ex As Exception
        End Try
	End Sub

    ''' <summary>
    ''' Only the three string key columns are checked, and only for Nothing. An empty string passes,
    ''' and the numeric key columns are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPlanTotalInfo As PlanTotalInfo)

        ' Collects the names of missing columns. If it is still "" after the three checks, all of
        ' them passed.
        Dim strCampo As String = ""

        Try

            ' Obra_plt is checked first, so it leads the list when several fields are missing.
            ' With all three missing the list is "Obra_plt,Item_plt,Serv_plt,".
            If objPlanTotalInfo.Obra_plt Is Nothing Then
                ' Missing names are collected, each followed by a comma. With Obra_plt and
                ' Serv_plt both missing, the text passed to the exception is "Obra_plt,Serv_plt,".
                strCampo += "Obra_plt,"
            End If
            If objPlanTotalInfo.Item_plt Is Nothing Then
                strCampo += "Item_plt,"
            End If
            If objPlanTotalInfo.Serv_plt Is Nothing Then
                strCampo += "Serv_plt,"
            End If

            ' One exception lists every missing column at once rather than failing on the first.
            If strCampo <> "" Then
                ' The exception receives "" as its first argument and the collected list, trailing
                ' comma included, as its second.
                Throw New ExceptionValoresInvalidos("", strCampo)
            End If

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. The Try block adds no handling
            ' of its own.
            Throw
        End Try
    End Sub

	''' <summary>
	''' Upserts into the loaded rows: a key match overwrites the current row, otherwise a new row is
	''' added. The work happens on the in-memory rows; this method calls neither Insert nor Alter.
	''' </summary>
	public Overloads Sub AddNew(ByVal objPlanTotalInfo As PlanTotalInfo)
	
        ' Validation runs before any row is positioned or created. When required fields are
        ' missing, the exception leaves the current row untouched.
        Try

            'Regras de negócio para validação dos dados
            ValidaDados(objPlanTotalInfo)

            ' When rows are already loaded, the key is looked up first. A match positions the
            ' cursor on that row and its fields are overwritten below, so no duplicate row is
            ' added. Only a miss (EOF) or an empty set calls AddNew.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey positions the cursor using the key in the info object, and the
                ' EOF test right after it tells a hit from a miss.
                Me.FindByPrimaryKey(objPlanTotalInfo)

                If (Me.DefaultView.EOF) Then
                    ' On a miss a row is added and then filled by the assignments below; on a hit
                    ' no row is added.
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a row is added directly.
                MyBase.AddNew()
            End If

            ' The six key columns and Id_plt are copied without a null check. Each optional column
            ' is either marked null on the entity or copied, which preserves a null from the info
            ' object.
            Me.Empresa_plt = objPlanTotalInfo.Empresa_plt
            ' The key columns are written on both paths. On a hit they already equal the lookup
            ' values; on a new row they are the first values set.
            Me.Obra_plt = objPlanTotalInfo.Obra_plt
            Me.Item_plt = objPlanTotalInfo.Item_plt
            Me.Serv_plt = objPlanTotalInfo.Serv_plt
            Me.Prod_plt = objPlanTotalInfo.Prod_plt
            Me.Contrato_plt = objPlanTotalInfo.Contrato_plt
            Me.Id_plt = objPlanTotalInfo.Id_plt
            ' The null test uses the info object's own ColumnNames() method, while the entity side
            ' is written through its typed properties; both name the column Descr_plt.
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().Descr_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().Descr_plt)
            Else
                Me.Descr_plt = objPlanTotalInfo.Descr_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().CodGrupo_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().CodGrupo_plt)
            Else
                Me.CodGrupo_plt = objPlanTotalInfo.CodGrupo_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().G1g2_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().G1g2_plt)
            Else
                ' G1g2_plt is copied as a Byte only when the info object holds a value, so a null
                ' on the info side stays null on the row.
                Me.G1g2_plt = objPlanTotalInfo.G1g2_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().DataIni_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().DataIni_plt)
            Else
                Me.DataIni_plt = objPlanTotalInfo.DataIni_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().DataFim_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().DataFim_plt)
            Else
                Me.DataFim_plt = objPlanTotalInfo.DataFim_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().ProdEq_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().ProdEq_plt)
            Else
                ' ProdEq_plt is copied as a Double when set, and a null on the info side is marked
                ' null on the row instead of being written as 0.
                Me.ProdEq_plt = objPlanTotalInfo.ProdEq_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().Custo_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().Custo_plt)
            Else
                Me.Custo_plt = objPlanTotalInfo.Custo_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().Anexos_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().Anexos_plt)
            Else
                Me.Anexos_plt = objPlanTotalInfo.Anexos_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().Qtde_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().Qtde_plt)
            Else
                Me.Qtde_plt = objPlanTotalInfo.Qtde_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().Unid_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().Unid_plt)
            Else
                Me.Unid_plt = objPlanTotalInfo.Unid_plt
            End If
            ' RateioCRD_plt, Integrado_plt, AtInat_plt and TransfEntreInsumos_plt have no null
            ' branch. Whatever the info object returns for them is written as a value.
            Me.RateioCRD_plt = objPlanTotalInfo.RateioCRD_plt
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().ValidarCusto_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().ValidarCusto_plt)
            Else
                ' ValidarCusto_plt is the only Boolean column copied with a null branch;
                ' RateioCRD_plt and Integrado_plt are written as plain values.
                Me.ValidarCusto_plt = objPlanTotalInfo.ValidarCusto_plt
            End If
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().TipoControle_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().TipoControle_plt)
            Else
                Me.TipoControle_plt = objPlanTotalInfo.TipoControle_plt
            End If
            Me.Integrado_plt = objPlanTotalInfo.Integrado_plt
            If objPlanTotalInfo.IsColumnNull(objPlanTotalInfo.ColumnNames().CodExternoInteg_plt) Then
                Me.SetColumnNull(objPlanTotalInfo.ColumnNames().CodExternoInteg_plt)
            Else
                Me.CodExternoInteg_plt = objPlanTotalInfo.CodExternoInteg_plt
            End If
            Me.AtInat_plt = objPlanTotalInfo.AtInat_plt
            Me.TransfEntreInsumos_plt = objPlanTotalInfo.TransfEntreInsumos_plt
		Catch ex As Exception
            Throw
        End Try
    End Sub 

    ''' <summary>
    ''' Validation runs first, so a PlanTotalInfo missing Obra_plt, Item_plt or Serv_plt never
    ''' reaches the base insert.
    ''' </summary>
    public Sub Insert(ByVal objPlanTotalInfo As PlanTotalInfo)

        Try
            'Regras de negócio para validação dos dados
            ValidaDados(objPlanTotalInfo)

            ' The PlanTotalInfo goes to the base unchanged. Unlike AddNew, nothing is copied into
            ' this entity's rows here.
            MyBase.Insert(objPlanTotalInfo)
		Catch ex As Exception
            Throw
        End Try
    End Sub 

    ''' <summary>
    ''' Applies the same required-field rule as Insert before the base update runs.
    ''' </summary>
    public Sub Alter(ByVal objPlanTotalInfo As PlanTotalInfo)

        Try
            'Regras de negócio para validação dos dados
            ValidaDados(objPlanTotalInfo)

            ' The info object goes to the base update unchanged; this method itself does not
            ' reposition or modify the loaded rows.
            MyBase.Alter(objPlanTotalInfo)
		Catch ex As Exception
            Throw
        End Try
    End Sub 

    ''' <summary>
    ''' Accepts the six key values in primary-key field order and delegates to the PlanTotalInfo
    ''' overload, so both delete paths share the same base call and local row cleanup.
    ''' </summary>
    public Overloads Sub Delete( _
		ByVal Contrato_plt As Int32 , _
		ByVal Empresa_plt As Int16 , _
		ByVal Item_plt As String , _
		ByVal Obra_plt As String , _
		ByVal Prod_plt As Int32 , _
		ByVal Serv_plt As String _
	)

        Try
            'Regras de negócio para validação dos dados
            ValidaDELETE(Contrato_plt, Empresa_plt, Item_plt, Obra_plt, Prod_plt, Serv_plt)

            ' Only the six key columns are set on the info object. Every other field stays at its
            ' PlanTotalInfo default, which is enough for a delete addressed by key.
            Dim objPlanTotalInfo As New PlanTotalInfo()

            ' Key values are copied exactly as received into a new PlanTotalInfo.
            objPlanTotalInfo.Contrato_plt = Contrato_plt
            objPlanTotalInfo.Empresa_plt = Empresa_plt
            objPlanTotalInfo.Item_plt = Item_plt
            objPlanTotalInfo.Obra_plt = Obra_plt
            objPlanTotalInfo.Prod_plt = Prod_plt
            objPlanTotalInfo.Serv_plt = Serv_plt

            ' Delegating to the other overload means the base delete and the local row cleanup run
            ' in one place for both entry points.
            Me.Delete(objPlanTotalInfo)

		Catch ex As Exception
            Throw
        End Try
    End Sub 

	''' <summary>
	''' Deletes by key through the base, then mirrors the removal in the loaded rows. Only the six
	''' key fields of objPlanTotalInfo are read, and passing Nothing fails at the first of them.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPlanTotalInfo As PlanTotalInfo)
        ' This instance is created on every call but is not used by any later step of this method.
        Dim objPlanTotal As PlanTotal = New PlanTotal

		Try
			ValidaDELETE(objPlanTotalInfo.Contrato_plt, objPlanTotalInfo.Empresa_plt, objPlanTotalInfo.Item_plt, objPlanTotalInfo.Obra_plt, objPlanTotalInfo.Prod_plt, objPlanTotalInfo.Serv_plt)
			' The base delete runs first. After that, if rows are loaded, the matching row is also
			' removed from the in-memory set, so callers iterating it do not see a deleted row.
			MyBase.Delete(objPlanTotalInfo)
			' With nothing loaded there is no local row to remove, so the position and filter are
			' not touched.
			If Me.RowCount <> 0 Then				
				' The current position and filter are saved before the key lookup moves the
				' cursor, and restored afterwards even when no matching row was found.
				Me.ArmazenarPosicaoEFiltro()	

				' A fresh info object holding only the six key columns is used for the lookup, so
				' no other field of the caller's object affects which row is matched.
				Dim k As New PlanTotalInfo()

                k.Contrato_plt = objPlanTotalInfo.Contrato_plt
                k.Empresa_plt = objPlanTotalInfo.Empresa_plt
                k.Item_plt = objPlanTotalInfo.Item_plt
                k.Obra_plt = objPlanTotalInfo.Obra_plt
                k.Prod_plt = objPlanTotalInfo.Prod_plt
                k.Serv_plt = objPlanTotalInfo.Serv_plt

                ' The lookup moves the cursor. RestaurarPosicaoFiltro below puts it back whether
                ' or not a row was found.
                Me.FindByPrimaryKey(k)

                ' EOF means the deleted row was not in the loaded set, and nothing local is
                ' changed. Otherwise the current row is deleted and the change accepted at once.
                ' This keeps a later save from issuing a second delete for it.
                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row, which is the one FindByPrimaryKey positioned
                    ' on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

				Me.RestaurarPosicaoFiltro()
			End If	
			
		Catch ex As Exception
            Throw
		End Try

    End Sub 

    ''' <summary>
    ''' Copies the row under the cursor into a new PlanTotalInfo, so position first with a load,
    ''' Item or FindByPrimaryKey.
    ''' </summary>
    Public Function GetInfoData() As PlanTotalInfo

        Dim objEmp As PlanTotalInfo

        objEmp = New PlanTotalInfo()
        ' The body runs only when the view is at neither BOF nor EOF, that is, when there is a
        ' current row. Otherwise the returned object holds only PlanTotalInfo defaults.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
            ' The key columns and Id_plt are copied with the typed getters and no null test, in
            ' the same way AddNew writes them.
            objEmp.Empresa_plt = Me.Empresa_plt
            objEmp.Obra_plt = Me.Obra_plt
            objEmp.Item_plt = Me.Item_plt
            objEmp.Serv_plt = Me.Serv_plt
            objEmp.Prod_plt = Me.Prod_plt
            objEmp.Contrato_plt = Me.Contrato_plt
            objEmp.Id_plt = Me.Id_plt
            ' When a column is null on the current row, the matching field of objEmp is not
            ' assigned and keeps its PlanTotalInfo default value.
            If Not Me.IsColumnNull(ColumnNames.Descr_plt) Then
                objEmp.Descr_plt = Me.Descr_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.CodGrupo_plt) Then
                objEmp.CodGrupo_plt = Me.CodGrupo_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.G1g2_plt) Then
                objEmp.G1g2_plt = Me.G1g2_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.DataIni_plt) Then
                objEmp.DataIni_plt = Me.DataIni_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.DataFim_plt) Then
                objEmp.DataFim_plt = Me.DataFim_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.ProdEq_plt) Then
                objEmp.ProdEq_plt = Me.ProdEq_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.Custo_plt) Then
                objEmp.Custo_plt = Me.Custo_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.Anexos_plt) Then
                objEmp.Anexos_plt = Me.Anexos_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.Qtde_plt) Then
                objEmp.Qtde_plt = Me.Qtde_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.Unid_plt) Then
                objEmp.Unid_plt = Me.Unid_plt
            End If
            ' RateioCRD_plt, Integrado_plt, AtInat_plt and TransfEntreInsumos_plt are read without
            ' a null check. A null in these columns reaches objEmp through the typed getter.
            objEmp.RateioCRD_plt = Me.RateioCRD_plt
            If Not Me.IsColumnNull(ColumnNames.ValidarCusto_plt) Then
                objEmp.ValidarCusto_plt = Me.ValidarCusto_plt
            End If
            If Not Me.IsColumnNull(ColumnNames.TipoControle_plt) Then
                objEmp.TipoControle_plt = Me.TipoControle_plt
            End If
            objEmp.Integrado_plt = Me.Integrado_plt
            If Not Me.IsColumnNull(ColumnNames.CodExternoInteg_plt) Then
                objEmp.CodExternoInteg_plt = Me.CodExternoInteg_plt
            End If
            ' AtInat_plt and TransfEntreInsumos_plt are read as Bytes with no null test, so a null
            ' in either reaches objEmp as whatever GetByte returns for it.
            objEmp.AtInat_plt = Me.AtInat_plt
            objEmp.TransfEntreInsumos_plt = Me.TransfEntreInsumos_plt

        End If

        ' A new PlanTotalInfo is always returned, never Nothing, even when no row is current.
        Return objEmp

    End Function
 
End Class
