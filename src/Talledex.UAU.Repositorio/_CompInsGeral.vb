' Maps the CompInsGeral table onto the SqlClientEntity base. Each of its 31 columns gets a typed
' property and a string property over the base field store, and rows are keyed by the pair
' Comp_cins and Ins_cins. Loading, inserting, updating and deleting all take their column
' definitions from the nested Parameters class, and the insert and update commands share one fixed
' parameter order built by CreateParameters. AddNew, Insert and Alter pass an info object through
' ValidaDados before any row is touched. The Delete overloads remove the row through the base
' class and then drop the same key from the loaded set. The nested WhereClause, AggregateClause
' and JoinClause classes register conditions on the entity's shared Query, either once per read
' through their tear-offs or once until reset through their cached properties, and column names
' recur as literals, so every list must keep the same spelling.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


''' <summary>
''' Base entity for the CompInsGeral table. It provides typed column access, key-based loading,
''' insert, update and delete commands, and builders for where, aggregate and join conditions. It is
''' MustInherit, so instances come from a derived class.
''' </summary>
Public MustInherit Class _CompInsGeral
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, owned by this entity for its whole life. Every typed property
    ''' hands the matching slot and the column name to GetField. The string accessors, AddNew and
    ''' GetInfoData reach the same slots through those typed properties.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property is first read. After that, every read returns the
    ''' same clause object, so the parameters it caches stay registered with this entity's Query
    ''' until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Filled lazily by the Aggregate property and kept for the life of the entity, in the same way
    ''' as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created by the Joins property, which hands it to Query.SetJoins in the same step. Because
    ''' registration happens only once, this reference and the list held by the query are the same
    ''' object.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first call to ColumnNamesCOM.
    ''' </summary>
    Private ix As CompInsGeralColumnNames

	''' <summary>
	''' QuerySource is set before anything else can run on the instance. LoadAll, LoadByPrimaryKey,
	''' GetInsertCommand, GetDeleteCommand and the where tear-offs read it each time they are
	''' called. The join tear-offs use their own literal table name instead.
	''' </summary>
	Public Sub New()
		' Every statement and condition built in this class uses this table name.
		QuerySource = "CompInsGeral"
	End Sub

	''' <summary>
	''' Only forwards to the base. The AddNew overload that takes an info object calls MyBase.AddNew
	''' directly, so code added to this override would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' Loads every row with no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The query takes no parameters, and the table name is concatenated without brackets. The
        ' Boolean from LoadFromSql is passed back unchanged, so the caller learns the outcome from
        ' the base method alone.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the rows whose two key parts match. The parameter declaration text built from parms
    ''' goes before the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Comp_cins As String, ByVal Ins_cins As String) As Boolean

        ' Maps each key Parameter definition to its value. The same dictionary supplies both the
        ' declaration text and the values handed to LoadFromSql, so the two always describe the
        ' same parameters.
        Dim parms As New ListDictionary
        ' Starts as an empty string so the SELECT text can be assembled before the key condition
        ' is fetched.
        Dim sqlWhere = ""

        ' Each read of a Parameters property builds its definition again through the factory, and
        ' the result is used as the dictionary key. Comp_cins is added before Ins_cins, matching
        ' the order in GetPrimaryKeyFields and GetDeleteCommand.
        parms.Add(_CompInsGeral.Parameters.Comp_cins, Comp_cins)
        ' Ins_cins is stored as given. A ListDictionary accepts Nothing as a value, so a missing
        ' key part is not rejected here and reaches the declaration builder and LoadFromSql as it
        ' is.
        parms.Add(_CompInsGeral.Parameters.Ins_cins, Ins_cins)

        ' parms must be complete before this call, because the declaration text is built from its
        ' entries.
        Dim strCampoParametr = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' sqlWhere is still empty at this point, so this text ends with 'WHERE '. The key
        ' condition is appended at the Return.
        strCampoParametr += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + sqlWhere

        ' GetWherePrimaryKey lives in the base class and is also called by GetDeleteCommand, so a
        ' change to the key condition affects loading and deleting together.
        sqlWhere = GetWherePrimaryKey()
        ' The statement sent is the declaration, then 'SELECT * FROM [CompInsGeral] WHERE ', then
        ' the key condition from GetWherePrimaryKey.
        Return MyBase.LoadFromSql(strCampoParametr & sqlWhere, parms)

    End Function

	''' <summary>
	''' Column-name constants for .NET callers, hidden from COM. CompInsGeralColumnNames returns the
	''' same strings to COM clients, so the two lists must stay identical.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class ColumnNames
		''' <summary>
		''' Each constant equals the matching Parameters name without its leading '@'.
		''' GetInsertCommand derives column names by removing that character, so a constant and its
		''' parameter name must change together.
		''' </summary>
		Public Const Comp_cins As String = "Comp_cins"
		''' <summary>
		''' Second key part. Comp_cins and Ins_cins are the two names returned by
		''' GetPrimaryKeyFields, and the only columns of the Parameters class with VarChar size 10.
		''' </summary>
		Public Const Ins_cins As String = "Ins_cins"
		''' <summary>
		''' First of the six Double columns: Coef_cins, Preco_cins, CoefProd_cins, CoefImProd_cins,
		''' DMT_cins and PrecoImProd_cins. All six are read through GetDouble and written through
		''' SetDouble.
		''' </summary>
		Public Const Coef_cins As String = "Coef_cins"
		''' <summary>
		''' First of the thirteen Byte columns. Each has a TinyInt parameter and is read through
		''' GetByte and written through SetByte.
		''' </summary>
		Public Const Tins_cins As String = "Tins_cins"
		''' <summary>
		''' String column with a VarChar parameter of size 5.
		''' </summary>
		Public Const Tvenc_cins As String = "Tvenc_cins"
		''' <summary>
		''' Double column, defined with adDouble and the pair 18 and 6.
		''' </summary>
		Public Const Preco_cins As String = "Preco_cins"
		''' <summary>
		''' String column with a VarChar parameter of size 5.
		''' </summary>
		Public Const Moeda_cins As String = "Moeda_cins"
		''' <summary>
		''' The only DateTime column, and the only one whose string accessor goes through
		''' GetDateTimeAsString and SetDateTimeAsString.
		''' </summary>
		Public Const DtCot_cins As String = "DtCot_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const Compra_cins As String = "Compra_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const Antec_cins As String = "Antec_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const Util_cins As String = "Util_cins"
		''' <summary>
		''' One of the two Short columns, the other being NTVenc_cins. Both have SmallInt
		''' parameters.
		''' </summary>
		Public Const NCompra_cins As String = "NCompra_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const Est_cins As String = "Est_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const TPagto_cins As String = "TPagto_cins"
		''' <summary>
		''' String column whose parameter is VarChar of size 30. Only Cap_cins shares that size, and
		''' it is the widest used by this table.
		''' </summary>
		Public Const Categ_cins As String = "Categ_cins"
		''' <summary>
		''' String column whose parameter is VarChar of size 1, the narrowest of the string columns.
		''' </summary>
		Public Const IntExt_cins As String = "IntExt_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const G1G2_cins As String = "G1G2_cins"
		''' <summary>
		''' String column whose parameter is VarChar of size 30.
		''' </summary>
		Public Const Cap_cins As String = "Cap_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const Mao_cins As String = "Mao_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const Encargo_cins As String = "Encargo_cins"
		''' <summary>
		''' String column with a VarChar parameter of size 5.
		''' </summary>
		Public Const TCompra_cins As String = "TCompra_cins"
		''' <summary>
		''' Second Short column, with a SmallInt parameter.
		''' </summary>
		Public Const NTVenc_cins As String = "NTVenc_cins"
		''' <summary>
		''' Despite the Dt prefix, this column is handled as a Byte throughout: a TinyInt parameter,
		''' GetByte and SetByte, and GetByteAsString in its string accessor.
		''' </summary>
		Public Const DtVenc_cins As String = "DtVenc_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter.
		''' </summary>
		Public Const Tipo_cins As String = "Tipo_cins"
		''' <summary>
		''' Double column, defined with adDouble and the pair 18 and 6.
		''' </summary>
		Public Const CoefProd_cins As String = "CoefProd_cins"
		''' <summary>
		''' Double column, defined with adDouble and the pair 18 and 6.
		''' </summary>
		Public Const CoefImProd_cins As String = "CoefImProd_cins"
		''' <summary>
		''' Double column, defined with adDouble and the pair 18 and 6.
		''' </summary>
		Public Const DMT_cins As String = "DMT_cins"
		''' <summary>
		''' Double column, defined with adDouble and the pair 18 and 6.
		''' </summary>
		Public Const PrecoImProd_cins As String = "PrecoImProd_cins"
		''' <summary>
		''' Byte column with a TinyInt parameter. Like the other optional columns, AddNew copies its
		''' null state from the info object.
		''' </summary>
		Public Const CivilPes_cins As String = "CivilPes_cins"
		''' <summary>
		''' Note the capital C in Anexos_Cins. The literal in GetInfoData and the key in the join
		''' tear-off use the same spelling.
		''' </summary>
		Public Const Anexos_Cins As String = "Anexos_Cins"
		''' <summary>
		''' Last column in every list of this class. It is one of the three fields
		''' ValidaDadosNotNull requires, and both AddNew and GetInfoData copy it without a null
		''' check.
		''' </summary>
		Public Const Unid_cins As String = "Unid_cins"
	End Class

    ''' <summary>
    ''' Creates the COM name object on the first call and returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As CompInsGeralColumnNames
		' The test reads Me.ix and the return reads ix. Both name the same field, so the checked
		' value and the returned value are one object.
		If Me.ix Is Nothing Then
            Me.ix = New CompInsGeralColumnNames()
        End If
		' Every later call on the same entity returns this instance. Its properties only return
		' literals, so sharing it across callers carries no state.
		Return ix
    End Function

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Constants cannot be read through COM, so each name is a
    ''' read-only property.
    ''' </summary>
    <ComClass()> Public Class CompInsGeralColumnNames

        ''' <summary>
        ''' Returns a literal instead of reading ColumnNames.Comp_cins, so renaming a column means
        ''' editing both classes by hand.
        ''' </summary>
        Public ReadOnly Property Comp_cins() As String
            Get
                Return "Comp_cins"
            End Get
        End Property
		''' <summary>
		''' Second key part as seen from COM, the same text as ColumnNames.Ins_cins.
		''' </summary>
		Public ReadOnly Property Ins_cins() As String
            Get
                Return "Ins_cins"
            End Get
        End Property
		Public ReadOnly Property Coef_cins() As String
            Get
                Return "Coef_cins"
            End Get
        End Property
		Public ReadOnly Property Tins_cins() As String
            Get
                Return "Tins_cins"
            End Get
        End Property
		Public ReadOnly Property Tvenc_cins() As String
            Get
                Return "Tvenc_cins"
            End Get
        End Property
		Public ReadOnly Property Preco_cins() As String
            Get
                Return "Preco_cins"
            End Get
        End Property
		Public ReadOnly Property Moeda_cins() As String
            Get
                Return "Moeda_cins"
            End Get
        End Property
		''' <summary>
		''' COM name of the only DateTime column.
		''' </summary>
		Public ReadOnly Property DtCot_cins() As String
            Get
                Return "DtCot_cins"
            End Get
        End Property
		Public ReadOnly Property Compra_cins() As String
            Get
                Return "Compra_cins"
            End Get
        End Property
		Public ReadOnly Property Antec_cins() As String
            Get
                Return "Antec_cins"
            End Get
        End Property
		Public ReadOnly Property Util_cins() As String
            Get
                Return "Util_cins"
            End Get
        End Property
		Public ReadOnly Property NCompra_cins() As String
            Get
                Return "NCompra_cins"
            End Get
        End Property
		Public ReadOnly Property Est_cins() As String
            Get
                Return "Est_cins"
            End Get
        End Property
		Public ReadOnly Property TPagto_cins() As String
            Get
                Return "TPagto_cins"
            End Get
        End Property
		Public ReadOnly Property Categ_cins() As String
            Get
                Return "Categ_cins"
            End Get
        End Property
		Public ReadOnly Property IntExt_cins() As String
            Get
                Return "IntExt_cins"
            End Get
        End Property
		Public ReadOnly Property G1G2_cins() As String
            Get
                Return "G1G2_cins"
            End Get
        End Property
		Public ReadOnly Property Cap_cins() As String
            Get
                Return "Cap_cins"
            End Get
        End Property
		Public ReadOnly Property Mao_cins() As String
            Get
                Return "Mao_cins"
            End Get
        End Property
		Public ReadOnly Property Encargo_cins() As String
            Get
                Return "Encargo_cins"
            End Get
        End Property
		Public ReadOnly Property TCompra_cins() As String
            Get
                Return "TCompra_cins"
            End Get
        End Property
		Public ReadOnly Property NTVenc_cins() As String
            Get
                Return "NTVenc_cins"
            End Get
        End Property
		''' <summary>
		''' COM name of the Byte column DtVenc_cins, spelled exactly as in ColumnNames.
		''' </summary>
		Public ReadOnly Property DtVenc_cins() As String
            Get
                Return "DtVenc_cins"
            End Get
        End Property
		Public ReadOnly Property Tipo_cins() As String
            Get
                Return "Tipo_cins"
            End Get
        End Property
		Public ReadOnly Property CoefProd_cins() As String
            Get
                Return "CoefProd_cins"
            End Get
        End Property
		Public ReadOnly Property CoefImProd_cins() As String
            Get
                Return "CoefImProd_cins"
            End Get
        End Property
		Public ReadOnly Property DMT_cins() As String
            Get
                Return "DMT_cins"
            End Get
        End Property
		Public ReadOnly Property PrecoImProd_cins() As String
            Get
                Return "PrecoImProd_cins"
            End Get
        End Property
		Public ReadOnly Property CivilPes_cins() As String
            Get
                Return "CivilPes_cins"
            End Get
        End Property
		''' <summary>
		''' Keeps the capital C, the same spelling as ColumnNames.Anexos_Cins and the join tear-off
		''' key.
		''' </summary>
		Public ReadOnly Property Anexos_Cins() As String
            Get
                Return "Anexos_Cins"
            End Get
        End Property
		''' <summary>
		''' Last property of the COM mirror, matching the last constant in ColumnNames.
		''' </summary>
		Public ReadOnly Property Unid_cins() As String
            Get
                Return "Unid_cins"
            End Get
        End Property

    End Class

	''' <summary>
	''' Each property read calls CriaADODBAParameter again. The name, type and size here are reused
	''' by the commands and by the where, aggregate and join helpers.
	''' </summary>
	<ComVisibleAttribute(false)>
    Public Class Parameters

		''' <summary>
		''' Parameter names carry a leading '@' and otherwise equal the column names.
		''' GetInsertCommand and JoinClause.AddJoinCondition both remove the '@' to get the column
		''' name back.
		''' </summary>
		Public Shared ReadOnly Property Comp_cins() As UAUADODB.Parameter
			Get
				' Both key parts are VarChar of size 10. LoadByPrimaryKey, GetDeleteCommand and
				' CreateParameters all take this definition.
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_cins", SqlDbType.VarChar, 10)
			End Get
		End Property

		''' <summary>
		''' Same type and size as Comp_cins. GetDeleteCommand and CreateParameters append the two
		''' key definitions in the same order, Comp_cins first.
		''' </summary>
		Public Shared ReadOnly Property Ins_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_cins", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Coef_cins() As UAUADODB.Parameter
			Get
				' The double columns pass 18 and 6 as the last two factory arguments, and all five
				' double columns use the same pair.
				Return UAUADODBUtil.CriaADODBAParameter("@Coef_cins", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' Fixed-size types such as TinyInt pass 0 as the size argument, while VarChar definitions
		''' pass their declared length.
		''' </summary>
		Public Shared ReadOnly Property Tins_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tins_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar of size 5, the same as Moeda_cins, TCompra_cins and Unid_cins.
		''' </summary>
		Public Shared ReadOnly Property Tvenc_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tvenc_cins", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' Second Double definition, built with the adDouble type and the pair 18 and 6 like the
		''' other Double columns.
		''' </summary>
		Public Shared ReadOnly Property Preco_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_cins", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' VarChar of size 5, behind the String property Moeda_cins.
		''' </summary>
		Public Shared ReadOnly Property Moeda_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Moeda_cins", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DtCot_cins() As UAUADODB.Parameter
			Get
				' DtCot_cins is the only DateTime column.
				Return UAUADODBUtil.CriaADODBAParameter("@DtCot_cins", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind the Byte property Compra_cins, whose .NET range is 0 to 255.
		''' </summary>
		Public Shared ReadOnly Property Compra_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Compra_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property.
		''' </summary>
		Public Shared ReadOnly Property Antec_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Antec_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property.
		''' </summary>
		Public Shared ReadOnly Property Util_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Util_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' SmallInt definition behind the Short property NCompra_cins, whose .NET range is -32768
		''' to 32767.
		''' </summary>
		Public Shared ReadOnly Property NCompra_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NCompra_cins", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property.
		''' </summary>
		Public Shared ReadOnly Property Est_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Est_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property.
		''' </summary>
		Public Shared ReadOnly Property TPagto_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TPagto_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar of size 30, a size shared only with Cap_cins.
		''' </summary>
		Public Shared ReadOnly Property Categ_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Categ_cins", SqlDbType.VarChar, 30)
			End Get
		End Property

		''' <summary>
		''' VarChar of size 1, the only single-character definition here.
		''' </summary>
		Public Shared ReadOnly Property IntExt_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExt_cins", SqlDbType.VarChar, 1)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property.
		''' </summary>
		Public Shared ReadOnly Property G1G2_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@G1G2_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' Second VarChar definition of size 30.
		''' </summary>
		Public Shared ReadOnly Property Cap_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_cins", SqlDbType.VarChar, 30)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property.
		''' </summary>
		Public Shared ReadOnly Property Mao_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mao_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property.
		''' </summary>
		Public Shared ReadOnly Property Encargo_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Encargo_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar of size 5.
		''' </summary>
		Public Shared ReadOnly Property TCompra_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TCompra_cins", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' Second SmallInt definition, paired with the Short property NTVenc_cins.
		''' </summary>
		Public Shared ReadOnly Property NTVenc_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NTVenc_cins", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtVenc_cins() As UAUADODB.Parameter
			Get
				' DtVenc_cins is declared as TinyInt here and as Byte in its property, not as a
				' date.
				Return UAUADODBUtil.CriaADODBAParameter("@DtVenc_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property.
		''' </summary>
		Public Shared ReadOnly Property Tipo_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' The Double columns pass a DataTypeEnum value as the type argument, while every other
		''' column passes a SqlDbType. Both go to the same factory method.
		''' </summary>
		Public Shared ReadOnly Property CoefProd_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefProd_cins", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' Double definition with the same adDouble type and pair as the other Double columns.
		''' </summary>
		Public Shared ReadOnly Property CoefImProd_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefImProd_cins", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' Double definition with the same adDouble type and pair as the other Double columns.
		''' </summary>
		Public Shared ReadOnly Property DMT_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DMT_cins", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' Last of the Double definitions appended by CreateParameters.
		''' </summary>
		Public Shared ReadOnly Property PrecoImProd_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoImProd_cins", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' TinyInt definition behind a Byte property, like the twelve other columns of this kind.
		''' </summary>
		Public Shared ReadOnly Property CivilPes_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CivilPes_cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' The parameter name keeps the capital C, so removing the '@' in GetInsertCommand gives
		''' the column name exactly as ColumnNames spells it.
		''' </summary>
		Public Shared ReadOnly Property Anexos_Cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' Last definition appended by CreateParameters. Its value is required by
		''' ValidaDadosNotNull, but the definition itself is an ordinary VarChar of size 5.
		''' </summary>
		Public Shared ReadOnly Property Unid_cins() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_cins", SqlDbType.VarChar, 5)
			End Get
		End Property

    End Class

	''' <summary>
	''' The typed accessors go through GetField with the column name. The s_ variants below map a
	''' null column to an empty string.
	''' </summary>
	Public Overridable Property Comp_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.Comp_cins, ColumnNames.Comp_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Comp_cins, ColumnNames.Comp_cins), Value)
		End Set
	End Property
	''' <summary>
	''' String view of the column. A null column reads as String.Empty, and String.Empty writes
	''' null, so an empty string cannot be stored through this property.
	''' </summary>
	Public Overridable Property s_Comp_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Comp_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Comp_cins, ColumnNames.Comp_cins))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string '=' treats Nothing as equal to String.Empty, so both Nothing and an empty
			' string set the column null. A value made only of spaces does not.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Comp_cins)
			Else
				Me.Comp_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Second key part. It has no null handling of its own. AddNew writes it without a check
	''' because ValidaDados has already rejected Nothing for it on that path.
	''' </summary>
	Public Overridable Property Ins_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.Ins_cins, ColumnNames.Ins_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Ins_cins, ColumnNames.Ins_cins), Value)
		End Set
	End Property
	''' <summary>
	''' Example: "AB" goes through SetStringAsString and is written through the Ins_cins setter. ""
	''' makes this key column null, because this setter applies the same empty-to-null rule as every
	''' other s_ property.
	''' </summary>
	Public Overridable Property s_Ins_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Ins_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Ins_cins, ColumnNames.Ins_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ins_cins)
			Else
				Me.Ins_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Double accessor. The getter has no null test, so callers that must tell null from a value
	''' check IsColumnNull or use s_Coef_cins first, as AddNew and GetInfoData do.
	''' </summary>
	Public Overridable Property Coef_cins() As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.Coef_cins, ColumnNames.Coef_cins)), Double)
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.Coef_cins, ColumnNames.Coef_cins), Value)
		End Set
	End Property
	''' <summary>
	''' The numeric s_ setters hand the text to SetDoubleAsString, and the parsing rules live there.
	''' </summary>
	Public Overridable Property s_Coef_cins() As String
		Get
			' The null test comes first, so a null column never reaches GetDoubleAsString and
			' reads back as String.Empty instead.
			If Me.IsColumnNull(ColumnNames.Coef_cins) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.Coef_cins, ColumnNames.Coef_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Coef_cins)
			Else
				Me.Coef_cins = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte columns map the TinyInt parameters.
	''' </summary>
	Public Overridable Property Tins_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Tins_cins, ColumnNames.Tins_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Tins_cins, ColumnNames.Tins_cins), Value)
		End Set
	End Property
	''' <summary>
	''' String view of a Byte column. Example: "" sets the column null, and "12" is converted by
	''' SetByteAsString and then written through the Byte setter into the same slot.
	''' </summary>
	Public Overridable Property s_Tins_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tins_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Tins_cins, ColumnNames.Tins_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tins_cins)
			Else
				Me.Tins_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' String accessor whose parameter allows 5 characters. The property passes the value to
	''' SetString without checking its length.
	''' </summary>
	Public Overridable Property Tvenc_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.Tvenc_cins, ColumnNames.Tvenc_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Tvenc_cins, ColumnNames.Tvenc_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Tvenc_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tvenc_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Tvenc_cins, ColumnNames.Tvenc_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tvenc_cins)
			Else
				Me.Tvenc_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Double accessor with the same read path as Coef_cins: GetDouble with no null test in the
	''' getter.
	''' </summary>
	Public Overridable Property Preco_cins() As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.Preco_cins, ColumnNames.Preco_cins)), Double)
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.Preco_cins, ColumnNames.Preco_cins), Value)
		End Set
	End Property
	''' <summary>
	''' Example: "" sets Preco_cins null. Any other text, including text that is only spaces, goes
	''' to SetDoubleAsString, which decides whether it converts.
	''' </summary>
	Public Overridable Property s_Preco_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Preco_cins) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.Preco_cins, ColumnNames.Preco_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Preco_cins)
			Else
				Me.Preco_cins = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' String accessor behind a VarChar definition of size 5.
	''' </summary>
	Public Overridable Property Moeda_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.Moeda_cins, ColumnNames.Moeda_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Moeda_cins, ColumnNames.Moeda_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Moeda_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Moeda_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Moeda_cins, ColumnNames.Moeda_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Moeda_cins)
			Else
				Me.Moeda_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' The only DateTime accessor. It uses GetDateTime and SetDateTime, and AddNew copies it only
	''' when the info object reports the column as not null.
	''' </summary>
	Public Overridable Property DtCot_cins() As DateTime
		Get
			Return CType(Me.GetDateTime(Me.GetField(fields.DtCot_cins, ColumnNames.DtCot_cins)), DateTime)
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(fields.DtCot_cins, ColumnNames.DtCot_cins), Value)
		End Set
	End Property
	''' <summary>
	''' The date text format on read and the parsing on write are both decided by
	''' GetDateTimeAsString and SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DtCot_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.DtCot_cins) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DtCot_cins, ColumnNames.DtCot_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DtCot_cins)
			Else
				Me.DtCot_cins = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor. A Byte value already lies in 0 to 255 by its type before SetByte receives it.
	''' </summary>
	Public Overridable Property Compra_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Compra_cins, ColumnNames.Compra_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Compra_cins, ColumnNames.Compra_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Compra_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Compra_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Compra_cins, ColumnNames.Compra_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Compra_cins)
			Else
				Me.Compra_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor backed by a TinyInt definition. AddNew copies it only when the info reports it
	''' as not null.
	''' </summary>
	Public Overridable Property Antec_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Antec_cins, ColumnNames.Antec_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Antec_cins, ColumnNames.Antec_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Antec_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Antec_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Antec_cins, ColumnNames.Antec_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Antec_cins)
			Else
				Me.Antec_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor backed by a TinyInt definition. GetInfoData copies it out only when the column
	''' here is not null.
	''' </summary>
	Public Overridable Property Util_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Util_cins, ColumnNames.Util_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Util_cins, ColumnNames.Util_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Util_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Util_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Util_cins, ColumnNames.Util_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Util_cins)
			Else
				Me.Util_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Short columns map the SmallInt parameters.
	''' </summary>
	Public Overridable Property NCompra_cins() As Short
		Get
			' Short accessor. GetShort and SetShort carry the value, and the string form uses
			' GetShortAsString and SetShortAsString.
			Return CType(Me.GetShort(Me.GetField(fields.NCompra_cins, ColumnNames.NCompra_cins)), Short)
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(Me.GetField(fields.NCompra_cins, ColumnNames.NCompra_cins), Value)
		End Set
	End Property
	''' <summary>
	''' Example: "" sets NCompra_cins null, and "-5" goes to SetShortAsString, whose result is
	''' written through the Short setter.
	''' </summary>
	Public Overridable Property s_NCompra_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.NCompra_cins) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.NCompra_cins, ColumnNames.NCompra_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NCompra_cins)
			Else
				Me.NCompra_cins = Me.SetShortAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor with a TinyInt definition, following the same pattern as Tins_cins.
	''' </summary>
	Public Overridable Property Est_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Est_cins, ColumnNames.Est_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Est_cins, ColumnNames.Est_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Est_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Est_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Est_cins, ColumnNames.Est_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Est_cins)
			Else
				Me.Est_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor with a TinyInt definition, following the same pattern as Tins_cins.
	''' </summary>
	Public Overridable Property TPagto_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.TPagto_cins, ColumnNames.TPagto_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.TPagto_cins, ColumnNames.TPagto_cins), Value)
		End Set
	End Property
	Public Overridable Property s_TPagto_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.TPagto_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TPagto_cins, ColumnNames.TPagto_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TPagto_cins)
			Else
				Me.TPagto_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' String accessor whose parameter allows 30 characters. The property does not check length
	''' before SetString.
	''' </summary>
	Public Overridable Property Categ_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.Categ_cins, ColumnNames.Categ_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Categ_cins, ColumnNames.Categ_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Categ_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Categ_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Categ_cins, ColumnNames.Categ_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Categ_cins)
			Else
				Me.Categ_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' String accessor whose parameter is sized 1. The property neither trims nor checks length, so
	''' longer text reaches SetString unchanged.
	''' </summary>
	Public Overridable Property IntExt_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.IntExt_cins, ColumnNames.IntExt_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.IntExt_cins, ColumnNames.IntExt_cins), Value)
		End Set
	End Property
	Public Overridable Property s_IntExt_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExt_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.IntExt_cins, ColumnNames.IntExt_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IntExt_cins)
			Else
				Me.IntExt_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor with a TinyInt definition.
	''' </summary>
	Public Overridable Property G1G2_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.G1G2_cins, ColumnNames.G1G2_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.G1G2_cins, ColumnNames.G1G2_cins), Value)
		End Set
	End Property
	Public Overridable Property s_G1G2_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.G1G2_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.G1G2_cins, ColumnNames.G1G2_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.G1G2_cins)
			Else
				Me.G1G2_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' String accessor whose parameter allows 30 characters, the same as Categ_cins.
	''' </summary>
	Public Overridable Property Cap_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.Cap_cins, ColumnNames.Cap_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Cap_cins, ColumnNames.Cap_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Cap_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cap_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Cap_cins, ColumnNames.Cap_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cap_cins)
			Else
				Me.Cap_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor with a TinyInt definition.
	''' </summary>
	Public Overridable Property Mao_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Mao_cins, ColumnNames.Mao_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Mao_cins, ColumnNames.Mao_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Mao_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Mao_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Mao_cins, ColumnNames.Mao_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Mao_cins)
			Else
				Me.Mao_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor with a TinyInt definition.
	''' </summary>
	Public Overridable Property Encargo_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Encargo_cins, ColumnNames.Encargo_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Encargo_cins, ColumnNames.Encargo_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Encargo_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Encargo_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Encargo_cins, ColumnNames.Encargo_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Encargo_cins)
			Else
				Me.Encargo_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' String accessor whose parameter allows 5 characters.
	''' </summary>
	Public Overridable Property TCompra_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.TCompra_cins, ColumnNames.TCompra_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.TCompra_cins, ColumnNames.TCompra_cins), Value)
		End Set
	End Property
	''' <summary>
	''' Example: "" sets TCompra_cins null, and "X" goes through SetStringAsString and then the
	''' String setter.
	''' </summary>
	Public Overridable Property s_TCompra_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.TCompra_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.TCompra_cins, ColumnNames.TCompra_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TCompra_cins)
			Else
				Me.TCompra_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Second Short accessor, built the same way as NCompra_cins.
	''' </summary>
	Public Overridable Property NTVenc_cins() As Short
		Get
			Return CType(Me.GetShort(Me.GetField(fields.NTVenc_cins, ColumnNames.NTVenc_cins)), Short)
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(Me.GetField(fields.NTVenc_cins, ColumnNames.NTVenc_cins), Value)
		End Set
	End Property
	Public Overridable Property s_NTVenc_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.NTVenc_cins) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.NTVenc_cins, ColumnNames.NTVenc_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NTVenc_cins)
			Else
				Me.NTVenc_cins = Me.SetShortAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor despite the Dt prefix. Its s_ form therefore converts text as a byte, not as a
	''' date.
	''' </summary>
	Public Overridable Property DtVenc_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.DtVenc_cins, ColumnNames.DtVenc_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.DtVenc_cins, ColumnNames.DtVenc_cins), Value)
		End Set
	End Property
	''' <summary>
	''' Example: "" sets DtVenc_cins null. "31" goes to SetByteAsString, and any date-shaped text
	''' also goes there and is converted as a byte.
	''' </summary>
	Public Overridable Property s_DtVenc_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.DtVenc_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.DtVenc_cins, ColumnNames.DtVenc_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DtVenc_cins)
			Else
				Me.DtVenc_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor with a TinyInt definition.
	''' </summary>
	Public Overridable Property Tipo_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Tipo_cins, ColumnNames.Tipo_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Tipo_cins, ColumnNames.Tipo_cins), Value)
		End Set
	End Property
	Public Overridable Property s_Tipo_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Tipo_cins, ColumnNames.Tipo_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_cins)
			Else
				Me.Tipo_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Double accessor. CoefProd_cins, CoefImProd_cins, DMT_cins and PrecoImProd_cins all follow
	''' the same pattern as Coef_cins.
	''' </summary>
	Public Overridable Property CoefProd_cins() As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.CoefProd_cins, ColumnNames.CoefProd_cins)), Double)
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.CoefProd_cins, ColumnNames.CoefProd_cins), Value)
		End Set
	End Property
	Public Overridable Property s_CoefProd_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.CoefProd_cins) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CoefProd_cins, ColumnNames.CoefProd_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CoefProd_cins)
			Else
				Me.CoefProd_cins = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Double accessor built like Coef_cins.
	''' </summary>
	Public Overridable Property CoefImProd_cins() As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.CoefImProd_cins, ColumnNames.CoefImProd_cins)), Double)
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.CoefImProd_cins, ColumnNames.CoefImProd_cins), Value)
		End Set
	End Property
	Public Overridable Property s_CoefImProd_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.CoefImProd_cins) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CoefImProd_cins, ColumnNames.CoefImProd_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CoefImProd_cins)
			Else
				Me.CoefImProd_cins = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Double accessor built like Coef_cins.
	''' </summary>
	Public Overridable Property DMT_cins() As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.DMT_cins, ColumnNames.DMT_cins)), Double)
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.DMT_cins, ColumnNames.DMT_cins), Value)
		End Set
	End Property
	Public Overridable Property s_DMT_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.DMT_cins) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.DMT_cins, ColumnNames.DMT_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DMT_cins)
			Else
				Me.DMT_cins = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Double accessor built like Coef_cins, the last of the six Double columns.
	''' </summary>
	Public Overridable Property PrecoImProd_cins() As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.PrecoImProd_cins, ColumnNames.PrecoImProd_cins)), Double)
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.PrecoImProd_cins, ColumnNames.PrecoImProd_cins), Value)
		End Set
	End Property
	Public Overridable Property s_PrecoImProd_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.PrecoImProd_cins) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PrecoImProd_cins, ColumnNames.PrecoImProd_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PrecoImProd_cins)
			Else
				Me.PrecoImProd_cins = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte accessor with a TinyInt definition.
	''' </summary>
	Public Overridable Property CivilPes_cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.CivilPes_cins, ColumnNames.CivilPes_cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.CivilPes_cins, ColumnNames.CivilPes_cins), Value)
		End Set
	End Property
	Public Overridable Property s_CivilPes_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.CivilPes_cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.CivilPes_cins, ColumnNames.CivilPes_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CivilPes_cins)
			Else
				Me.CivilPes_cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte accessor spelled with a capital C. The slot fields.Anexos_Cins and the name
	''' ColumnNames.Anexos_Cins use the same spelling.
	''' </summary>
	Public Overridable Property Anexos_Cins() As Byte
		Get
			Return CType(Me.GetByte(Me.GetField(fields.Anexos_Cins, ColumnNames.Anexos_Cins)), Byte)
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Anexos_Cins, ColumnNames.Anexos_Cins), Value)
		End Set
	End Property

	''' <summary>
	''' Example: "" sets Anexos_Cins null, and "1" goes through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_Anexos_Cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_Cins) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Anexos_Cins, ColumnNames.Anexos_Cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_Cins)
			Else
				Me.Anexos_Cins = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String accessor for a column that ValidaDadosNotNull requires. That check runs only on the
	''' info object path, so setting this property directly to Nothing is not checked here.
	''' </summary>
	Public Overridable Property Unid_cins() As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.Unid_cins, ColumnNames.Unid_cins)), String)
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Unid_cins, ColumnNames.Unid_cins), Value)
		End Set
	End Property
	''' <summary>
	''' Through this property, both "" and Nothing make the column null. Text written here can leave
	''' the column null even though the info path requires a value.
	''' </summary>
	Public Overridable Property s_Unid_cins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Unid_cins) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Unid_cins, ColumnNames.Unid_cins))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Unid_cins)
			Else
				Me.Unid_cins = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' One WhereClause per entity. Its cached parameters persist across loads until
	''' WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The clause receives this entity and reaches its Query and QuerySource through it
				' each time a parameter is registered.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' One AggregateClause per entity. Its cached parameters persist until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Same lazy pattern as Where. The clause registers aggregate parameters on this
				' entity's Query.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT. The column list and the placeholders both come from the same
	''' parameter collection, so the nth '?' binds to the nth appended parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new command on every call, so no parameters remain from an earlier insert.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strColumns As New System.Text.StringBuilder
		Dim strValues As New System.Text.StringBuilder
		' Text command with '?' placeholders, which are bound by position to the entries of
		' cmd.Parameters.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The parameter order here decides the column order in the INSERT.
		Me.CreateParameters(cmd)

		Dim param As UAUADODB.Parameter

		' Column names are the parameter names without '@', so each name in Parameters must equal
		' its column name. Example: '@Preco_cins' becomes '[Preco_cins],'.
		For Each param In cmd.Parameters
			strColumns.Append("[")
			' Replace removes every '@' in the name, not only the first. Each name here has a
			' single leading '@', so only that character goes.
			strColumns.Append(param.Name.Replace("@", ""))
			strColumns.Append("],")
			' One placeholder per parameter keeps both lists the same length. With the 31
			' definitions, that is 31 columns and 31 placeholders.
			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. Example: two parameters give
		' '[Comp_cins],[Ins_cins]' and '?,?'. CreateParameters always appends 31 parameters, so
		' neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

		' No parameter values are assigned in this method. The command leaves with definitions and
		' text only.
		Return cmd

	End Function

	''' <summary>
	''' Uses the same full parameter set as the insert, and the base class builds the UPDATE text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		' A fresh command, as in the insert, so the parameter collection is empty before
		' CreateParameters fills it.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' CreateParameters must run first, because GetSQLUpdate reads cmd.Parameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		' As with the insert, no values are set here.
		Return cmd
	End Function


	''' <summary>
	''' DELETE by primary key only. The two key parameters must be appended before the declaration
	''' text is built from cmd.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strCampos As New System.Text.StringBuilder

		' Created per call with an empty collection, so the declaration text built below holds
		' exactly the two key definitions.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Comp_cins goes before Ins_cins, the same order used by LoadByPrimaryKey and
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Comp_cins)
        cmd.Parameters.Append(Parameters.Ins_cins)

		' The command text starts with the parameter declaration, and the DELETE statement is
		' appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The key condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses.
		cmd.CommandText += "DELETE FROM [" & MyBase.QuerySource & "] WHERE " & GetWherePrimaryKey()
		' The returned text is the declaration, then "DELETE FROM [CompInsGeral] WHERE ", then the
		' key condition.
		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order shared by insert and update. A new column
	''' also needs entries in Parameters, ColumnNames, CompInsGeralColumnNames, MyFields, the typed
	''' properties, AddNew and GetInfoData.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' Key parts come first, then the remaining 29 columns in ColumnNames order.
		' GetInsertCommand turns this order into its column list, and GetSQLUpdate reads the same
		' collection.
		cmd.Parameters.Append(Parameters.Comp_cins)
		cmd.Parameters.Append(Parameters.Ins_cins)
		cmd.Parameters.Append(Parameters.Coef_cins)
		cmd.Parameters.Append(Parameters.Tins_cins)
		cmd.Parameters.Append(Parameters.Tvenc_cins)
		cmd.Parameters.Append(Parameters.Preco_cins)
		cmd.Parameters.Append(Parameters.Moeda_cins)
		cmd.Parameters.Append(Parameters.DtCot_cins)
		cmd.Parameters.Append(Parameters.Compra_cins)
		cmd.Parameters.Append(Parameters.Antec_cins)
		cmd.Parameters.Append(Parameters.Util_cins)
		cmd.Parameters.Append(Parameters.NCompra_cins)
		cmd.Parameters.Append(Parameters.Est_cins)
		cmd.Parameters.Append(Parameters.TPagto_cins)
		cmd.Parameters.Append(Parameters.Categ_cins)
		cmd.Parameters.Append(Parameters.IntExt_cins)
		cmd.Parameters.Append(Parameters.G1G2_cins)
		cmd.Parameters.Append(Parameters.Cap_cins)
		cmd.Parameters.Append(Parameters.Mao_cins)
		cmd.Parameters.Append(Parameters.Encargo_cins)
		cmd.Parameters.Append(Parameters.TCompra_cins)
		cmd.Parameters.Append(Parameters.NTVenc_cins)
		cmd.Parameters.Append(Parameters.DtVenc_cins)
		cmd.Parameters.Append(Parameters.Tipo_cins)
		cmd.Parameters.Append(Parameters.CoefProd_cins)
		cmd.Parameters.Append(Parameters.CoefImProd_cins)
		cmd.Parameters.Append(Parameters.DMT_cins)
		cmd.Parameters.Append(Parameters.PrecoImProd_cins)
		cmd.Parameters.Append(Parameters.CivilPes_cins)
		cmd.Parameters.Append(Parameters.Anexos_Cins)
		' Last appended definition, making 31 in total: nine VarChar, six Double, thirteen
		' TinyInt, two SmallInt and one DateTime.
		cmd.Parameters.Append(Parameters.Unid_cins)

	End Sub

	''' <summary>
	''' Two-part key. The names must match ColumnNames exactly. The same pair appears in
	''' LoadByPrimaryKey, GetDeleteCommand, both Delete overloads and the AddNew lookup.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String ()
		' Returns a new array on each call. The literals equal ColumnNames.Comp_cins and
		' ColumnNames.Ins_cins, and their order matches the order in which the key parameters are
		' appended.
		Return New String() {"Comp_cins", "Ins_cins"}
	End Function

	''' <summary>
	''' Positions the cursor by walking forward from the first row. Every call starts with Rewind
	''' and ignores the current position, so the cost grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An Index at or beyond RowCount rewinds and takes RowCount - 1 steps from the first row.
		' Example: RowCount 5 and Index 9 give four MoveNext calls.
		If Index >= MyBase.RowCount Then
			' Rewinds first so the step count is measured from the first row, whatever the current
			' position.
			MyBase.Rewind()

			' Bounds 0 to RowCount - 2 give RowCount - 1 steps, which ends on the last row. With
			' RowCount 1 the loop does not run. With RowCount 0, any Index of zero or more takes
			' this branch and only rewinds.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next

			' Leaving here keeps the general walk below from running as well.
			Exit Sub
		End If

		' Zero and negative indexes both land on the first row.
		If Index <= 0 Then
			MyBase.Rewind()

			Exit Sub
		End If

		' Reached only when Index is between 1 and RowCount - 1.
		MyBase.Rewind()

		' Index is zero-based. Example: Index 3 makes three MoveNext calls from the first row and
		' leaves the cursor on the fourth row.
		For i As Integer = 0 To (Index - 1)
			' Bounds 0 to Index - 1 give exactly Index steps.
			MyBase.MoveNext()
		Next

	End Sub

	''' <summary>
	''' Created once per entity and registered with the query on first read. Later reads return the
	''' same proxy, so join conditions accumulate.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				' JoinsProxy adds only the alias lookup on top of ListJoinsParameter, so the query
				' can use it wherever it expects that base type.
				_joins = New JoinsProxy()
				' Registration happens only when the proxy is created. Replacing _joins elsewhere
				' would leave the query holding the old list.
				MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
		    End If

		    ' Returns the same proxy the query holds, so aliases added to it are the ones the
		    ' query sees.
		    Return _joins
  	    End Get
	End Property


	' Controles que são preenchidos automaticamente
	' Colunas identity, Colunas Timestamp e Colunas com valores defaults não precisam ser verificadas 
	Private Sub ValidaDados(objCompInsGeralInfo As CompInsGeralInfo)
    	' Shared entry point for Insert, Alter and AddNew. Checks added here apply to all three.
    	Try
			' ValidaDadosNotNull is the only check run here. A new rule belongs in that method or
			' beside this call.
			ValidaDadosNotNull(objCompInsGeralInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' The body is empty, so both Delete overloads pass through this call without any check and
	''' without an exception.
	''' </summary>
	Private Sub ValidaDELETE(Comp_cins As String, Ins_cins As String)
	End Sub

	''' <summary>
	''' Checks only Comp_cins, Ins_cins and Unid_cins, and only for Nothing, so an empty string
	''' passes. All missing names are collected before one exception is thrown.
	''' </summary>
	Private Sub ValidaDadosNotNull(objCompInsGeralInfo As CompInsGeralInfo)
    	' Collects one name and a comma for each missing field. An empty string at the end means
    	' all three required fields were present.
    	Dim strErro As String = ""

    	Try

    		' Fields are tested in the order Comp_cins, Ins_cins, Unid_cins, which is also their
    		' order in the message. If objCompInsGeralInfo itself is Nothing, this first member
    		' access raises NullReferenceException, and the catch rethrows it.
    		If objCompInsGeralInfo.Comp_cins Is Nothing Then
    		    strErro += "Comp_cins,"
    		End If
			If objCompInsGeralInfo.Ins_cins Is Nothing Then
    		    strErro += "Ins_cins,"
    		End If
			If objCompInsGeralInfo.Unid_cins Is Nothing Then
    		    strErro += "Unid_cins,"
    		End If


    		' Example: Comp_cins and Unid_cins both missing give the list 'Comp_cins,Unid_cins,',
    		' trailing comma included.
    		If strErro <> "" Then
               	' The collected list is the second constructor argument. The exception is thrown
               	' once, after all three checks.
               	Throw New ExceptionValoresInvalidos("", strErro)
        	End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Adds a row for the info object, or overwrites the loaded row that has the same key.
	''' Validation runs first, so nothing is added when Comp_cins, Ins_cins or Unid_cins is Nothing.
	''' </summary>
	Public Overloads Sub AddNew(objCompInsGeralInfo As CompInsGeralInfo)
        ' Every exception, including the validation error, propagates unchanged. Throw without an
        ' argument keeps the original stack trace.
        Try

			' Valida os dados
			ValidaDados(objCompInsGeralInfo)

			' Por conta de links entre sistemas através de formulários, se formos mais de uma vez
            ' nesse código, ele fica preso num loop entre os dois sistemas. Testaremos se já foi criado o objCompInsGeralInfo,
            ' antes de fazer o addnew. Se o arquivo já foi criado, nós o trocaremos(alter). Se não repetimos o Orginal
            If Me.RowCount Then
                ' Reached for any nonzero RowCount, because the Integer converts to True.
                ' Positions on the loaded row with the same key, if there is one.
                Me.FindByPrimaryKey(objCompInsGeralInfo)
                ' EOF after the search means no loaded row has this key, so a new row is appended.
                ' Otherwise the found row is overwritten by the assignments below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a row is always appended.
                ' Example: RowCount 0 appends; RowCount 3 with an unknown key appends; RowCount 3
                ' with a loaded key overwrites that row.
                MyBase.AddNew()
            End If

			' Key fields are copied without a null check, because ValidaDados has already rejected
			' Nothing for them.
			Me.Comp_cins = objCompInsGeralInfo.Comp_cins
			' On the overwrite path, the key values written equal the ones found, so the row keeps
			' its key.
			Me.Ins_cins = objCompInsGeralInfo.Ins_cins
			' Each optional column copies the null state of the info. A null column in the info
			' becomes null here instead of taking the default value of the info property.
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Coef_cins) Then
				' The null test and SetColumnNull both use names from the info object's
				' ColumnNames(), so those names must equal this entity's column names.
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Coef_cins)
			Else
				Me.Coef_cins = objCompInsGeralInfo.Coef_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Tins_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Tins_cins)
			Else
				Me.Tins_cins = objCompInsGeralInfo.Tins_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Tvenc_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Tvenc_cins)
			Else
				Me.Tvenc_cins = objCompInsGeralInfo.Tvenc_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Preco_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Preco_cins)
			Else
				Me.Preco_cins = objCompInsGeralInfo.Preco_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Moeda_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Moeda_cins)
			Else
				Me.Moeda_cins = objCompInsGeralInfo.Moeda_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().DtCot_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().DtCot_cins)
			Else
				' Copied as a DateTime value, so no text conversion takes place on this path.
				Me.DtCot_cins = objCompInsGeralInfo.DtCot_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Compra_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Compra_cins)
			Else
				Me.Compra_cins = objCompInsGeralInfo.Compra_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Antec_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Antec_cins)
			Else
				Me.Antec_cins = objCompInsGeralInfo.Antec_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Util_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Util_cins)
			Else
				Me.Util_cins = objCompInsGeralInfo.Util_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().NCompra_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().NCompra_cins)
			Else
				' Copied as a Short value through the typed setter.
				Me.NCompra_cins = objCompInsGeralInfo.NCompra_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Est_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Est_cins)
			Else
				Me.Est_cins = objCompInsGeralInfo.Est_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().TPagto_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().TPagto_cins)
			Else
				Me.TPagto_cins = objCompInsGeralInfo.TPagto_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Categ_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Categ_cins)
			Else
				Me.Categ_cins = objCompInsGeralInfo.Categ_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().IntExt_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().IntExt_cins)
			Else
				Me.IntExt_cins = objCompInsGeralInfo.IntExt_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().G1G2_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().G1G2_cins)
			Else
				Me.G1G2_cins = objCompInsGeralInfo.G1G2_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Cap_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Cap_cins)
			Else
				Me.Cap_cins = objCompInsGeralInfo.Cap_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Mao_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Mao_cins)
			Else
				Me.Mao_cins = objCompInsGeralInfo.Mao_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Encargo_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Encargo_cins)
			Else
				Me.Encargo_cins = objCompInsGeralInfo.Encargo_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().TCompra_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().TCompra_cins)
			Else
				Me.TCompra_cins = objCompInsGeralInfo.TCompra_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().NTVenc_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().NTVenc_cins)
			Else
				Me.NTVenc_cins = objCompInsGeralInfo.NTVenc_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().DtVenc_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().DtVenc_cins)
			Else
				' Copied as a Byte, matching the TinyInt definition of this column.
				Me.DtVenc_cins = objCompInsGeralInfo.DtVenc_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Tipo_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Tipo_cins)
			Else
				Me.Tipo_cins = objCompInsGeralInfo.Tipo_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().CoefProd_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().CoefProd_cins)
			Else
				Me.CoefProd_cins = objCompInsGeralInfo.CoefProd_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().CoefImProd_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().CoefImProd_cins)
			Else
				Me.CoefImProd_cins = objCompInsGeralInfo.CoefImProd_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().DMT_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().DMT_cins)
			Else
				Me.DMT_cins = objCompInsGeralInfo.DMT_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().PrecoImProd_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().PrecoImProd_cins)
			Else
				Me.PrecoImProd_cins = objCompInsGeralInfo.PrecoImProd_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().CivilPes_cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().CivilPes_cins)
			Else
				Me.CivilPes_cins = objCompInsGeralInfo.CivilPes_cins
			End If
			If objCompInsGeralInfo.IsColumnNull(objCompInsGeralInfo.ColumnNames().Anexos_Cins) Then
				Me.SetColumnNull(objCompInsGeralInfo.ColumnNames().Anexos_Cins)
			Else
				' Last optional column. Its name keeps the capital C in both the info lookup and
				' this entity.
				Me.Anexos_Cins = objCompInsGeralInfo.Anexos_Cins
			End If
			' Unid_cins is copied like the keys, without a null check, because validation requires
			' it.
			Me.Unid_cins = objCompInsGeralInfo.Unid_cins

		Catch ex As Exception

            ' Rethrows any failure. Columns already written before the failure stay written, since
            ' the copy steps are not undone.
            Throw

		End Try

	End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a missing required field stops the call before
    ''' the database is reached.
    ''' </summary>
    Public Sub Insert(objCompInsGeralInfo As CompInsGeralInfo)
    	Try
        	ValidaDados(objCompInsGeralInfo)
			' The info object that passed validation is handed on whole. This method adds no
			' further checks.
			MyBase.Insert(objCompInsGeralInfo)
		Catch ex As Exception
        	Throw
		End Try
	End Sub

    ''' <summary>
    ''' Same validation as Insert. The base class performs the update.
    ''' </summary>
    Public Sub Alter(objCompInsGeralInfo As CompInsGeralInfo)
    	Try
        	ValidaDados(objCompInsGeralInfo)
			' The info object that passed validation goes to the base update unchanged.
			MyBase.Alter(objCompInsGeralInfo)
		Catch ex As Exception
        	Throw
		End Try
	End Sub

    ''' <summary>
    ''' Convenience overload. It builds an info object holding only the two key parts, and every
    ''' other field stays at its default.
    ''' </summary>
    Public Sub Delete(Comp_cins As String, Ins_cins As String)
    	Try
        	ValidaDELETE(Comp_cins, Ins_cins)

			' A new info object is used so the caller does not need a loaded row to delete by key.
			Dim Info As New CompInsGeralInfo

      		Info.Comp_cins = Comp_cins
			Info.Ins_cins = Ins_cins

			' Calls the info overload, so the base delete and the removal from the loaded set both
			' run for this key.
			Delete(Info)
		Catch ex As Exception
        	Throw
		End Try
	End Sub

    ''' <summary>
    ''' Deletes through the base class first. Then it removes the same key from the rows already
    ''' loaded in this entity, if there are any, so the in-memory set stays in step.
    ''' </summary>
    Public Sub Delete(objCompInsGeralInfo As CompInsGeralInfo)
		Dim objCompInsGeralSQL As New CompInsGeral
    	Try
        	ValidaDELETE(objCompInsGeralInfo.Comp_cins, objCompInsGeralInfo.Ins_cins)
            ' The base delete runs before the local set is touched. If it throws, the loaded rows
            ' stay as they were.
            MyBase.Delete(objCompInsGeralInfo)

            ' With no rows loaded there is nothing local to remove.
            If Me.RowCount Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved here and
                ' restored at the end.
                ArmazenarPosicaoEFiltro()

                Dim Info As New CompInsGeralInfo

                Info.Comp_cins = objCompInsGeralInfo.Comp_cins
                Info.Ins_cins = objCompInsGeralInfo.Ins_cins

                ' A fresh info object carries only the two key parts for the search.
                FindByPrimaryKey(Info)

                ' EOF after FindByPrimaryKey means the search ended without a match.
                If Not DefaultView.EOF Then

                    ' Removes the local copy of the row found by key. When the key is not loaded,
                    ' nothing changes.
                    Me.DefaultView.Delete()

                    ' Only the change to the current record is accepted, so other pending edits in
                    ' the set are left untouched.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                ' This runs only on the path where ArmazenarPosicaoEFiltro ran. Keep the two calls
                ' paired.
                RestaurarPosicaoFiltro()

            End If
		Catch ex As Exception
        	' Rethrows. If the failure comes after ArmazenarPosicaoEFiltro, RestaurarPosicaoFiltro
        	' is not reached on this path.
        	Throw
		End Try
   	End Sub

	''' <summary>
	''' Copies the current row into a new info object. When there is no current row, the object
	''' comes back with all fields at their defaults.
	''' </summary>
	Public Function GetInfoData() As CompInsGeralInfo
		' A new object on each call. The entity keeps no reference to it, so edits to the result
		' do not change the loaded row.
		Dim objCompInsGeral As New CompInsGeralInfo
		' Skipped when EOF or BOF is true, that is, when there is no current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The key parts are copied without a null check, like Unid_cins at the end.
			objCompInsGeral.Comp_cins = Me.Comp_cins
			objCompInsGeral.Ins_cins = Me.Ins_cins
			' For a null column, the info field is left at its default.
			If Not Me.IsColumnNull("Coef_cins") Then
				objCompInsGeral.Coef_cins = Me.Coef_cins
			End If
			If Not Me.IsColumnNull("Tins_cins") Then
				objCompInsGeral.Tins_cins = Me.Tins_cins
			End If
			If Not Me.IsColumnNull("Tvenc_cins") Then
				objCompInsGeral.Tvenc_cins = Me.Tvenc_cins
			End If
			If Not Me.IsColumnNull("Preco_cins") Then
				objCompInsGeral.Preco_cins = Me.Preco_cins
			End If
			If Not Me.IsColumnNull("Moeda_cins") Then
				objCompInsGeral.Moeda_cins = Me.Moeda_cins
			End If
			If Not Me.IsColumnNull("DtCot_cins") Then
				' The DateTime is copied as a value.
				objCompInsGeral.DtCot_cins = Me.DtCot_cins
			End If
			If Not Me.IsColumnNull("Compra_cins") Then
				objCompInsGeral.Compra_cins = Me.Compra_cins
			End If
			If Not Me.IsColumnNull("Antec_cins") Then
				objCompInsGeral.Antec_cins = Me.Antec_cins
			End If
			If Not Me.IsColumnNull("Util_cins") Then
				objCompInsGeral.Util_cins = Me.Util_cins
			End If
			If Not Me.IsColumnNull("NCompra_cins") Then
				objCompInsGeral.NCompra_cins = Me.NCompra_cins
			End If
			If Not Me.IsColumnNull("Est_cins") Then
				objCompInsGeral.Est_cins = Me.Est_cins
			End If
			If Not Me.IsColumnNull("TPagto_cins") Then
				objCompInsGeral.TPagto_cins = Me.TPagto_cins
			End If
			If Not Me.IsColumnNull("Categ_cins") Then
				objCompInsGeral.Categ_cins = Me.Categ_cins
			End If
			If Not Me.IsColumnNull("IntExt_cins") Then
				objCompInsGeral.IntExt_cins = Me.IntExt_cins
			End If
			If Not Me.IsColumnNull("G1G2_cins") Then
				objCompInsGeral.G1G2_cins = Me.G1G2_cins
			End If
			If Not Me.IsColumnNull("Cap_cins") Then
				objCompInsGeral.Cap_cins = Me.Cap_cins
			End If
			If Not Me.IsColumnNull("Mao_cins") Then
				objCompInsGeral.Mao_cins = Me.Mao_cins
			End If
			If Not Me.IsColumnNull("Encargo_cins") Then
				objCompInsGeral.Encargo_cins = Me.Encargo_cins
			End If
			If Not Me.IsColumnNull("TCompra_cins") Then
				objCompInsGeral.TCompra_cins = Me.TCompra_cins
			End If
			If Not Me.IsColumnNull("NTVenc_cins") Then
				objCompInsGeral.NTVenc_cins = Me.NTVenc_cins
			End If
			If Not Me.IsColumnNull("DtVenc_cins") Then
				' Copied as a Byte, matching the typed property.
				objCompInsGeral.DtVenc_cins = Me.DtVenc_cins
			End If
			If Not Me.IsColumnNull("Tipo_cins") Then
				objCompInsGeral.Tipo_cins = Me.Tipo_cins
			End If
			If Not Me.IsColumnNull("CoefProd_cins") Then
				objCompInsGeral.CoefProd_cins = Me.CoefProd_cins
			End If
			If Not Me.IsColumnNull("CoefImProd_cins") Then
				objCompInsGeral.CoefImProd_cins = Me.CoefImProd_cins
			End If
			If Not Me.IsColumnNull("DMT_cins") Then
				objCompInsGeral.DMT_cins = Me.DMT_cins
			End If
			If Not Me.IsColumnNull("PrecoImProd_cins") Then
				objCompInsGeral.PrecoImProd_cins = Me.PrecoImProd_cins
			End If
			If Not Me.IsColumnNull("CivilPes_cins") Then
				objCompInsGeral.CivilPes_cins = Me.CivilPes_cins
			End If
			If Not Me.IsColumnNull("Anexos_Cins") Then
				objCompInsGeral.Anexos_Cins = Me.Anexos_Cins
			End If
			' Unid_cins is read without a null check, matching AddNew.
			objCompInsGeral.Unid_cins = Me.Unid_cins
		End If
		' On EOF or BOF, the returned object holds only the defaults CompInsGeralInfo gives its
		' fields.
		Return objCompInsGeral
	End Function

    ''' <summary>
    ''' There are two ways to add a condition. TearOff properties add a new WhereParameter on every
    ''' read. The same-named properties on this class add one once and keep returning it until
    ''' WhereClauseReset.
    ''' </summary>
    <ComVisible(false)>
    Public Class WhereClause

        ''' <summary>
        ''' Takes the entity as BusinessEntity, so registration goes through that base type's Query
        ''' and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused, so all tear-off reads go through one object bound
		''' to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off holds only a reference back to this clause.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property of the tear-off creates a WhereParameter from the column constant and a
		''' newly built Parameter definition, registers it under QuerySource, and returns it.
		''' </summary>
		<ComVisible(false)>
		Public class TearOffWhereParameter

			''' <summary>
			''' Stores the owning clause, through which the tear-off reaches the entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Comp_cins() As WhereParameter
				Get
					' The operand starts as Equal. Each read creates and registers a new
					' parameter, so reading Where.TearOff.Comp_cins twice adds two conditions on
					' the column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_cins, Parameters.Comp_cins, WhereParameter.Operand.Equal)
					' The condition is registered under QuerySource, which ties it to this table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_cins() As WhereParameter
				Get
					' Same pattern as Comp_cins: a new condition on every read, with Equal as the
					' starting operand.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_cins, Parameters.Ins_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Coef_cins() As WhereParameter
				Get
					' Condition on a Double column, using the adDouble definition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Coef_cins, Parameters.Coef_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tins_cins() As WhereParameter
				Get
					' Condition on a Byte column, using its TinyInt definition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tins_cins, Parameters.Tins_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tvenc_cins() As WhereParameter
				Get
					' Condition on a String column, using its VarChar(5) definition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tvenc_cins, Parameters.Tvenc_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_cins, Parameters.Preco_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Moeda_cins, Parameters.Moeda_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCot_cins() As WhereParameter
				Get
					' Condition on the only DateTime column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCot_cins, Parameters.DtCot_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Compra_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Compra_cins, Parameters.Compra_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Antec_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Antec_cins, Parameters.Antec_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Util_cins() As WhereParameter
				Get
					' Condition on a Byte column. Reading it twice registers two conditions.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Util_cins, Parameters.Util_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NCompra_cins() As WhereParameter
				Get
					' Condition on a Short column, using its SmallInt definition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NCompra_cins, Parameters.NCompra_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Est_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Est_cins, Parameters.Est_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TPagto_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TPagto_cins, Parameters.TPagto_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Categ_cins() As WhereParameter
				Get
					' Condition on a String column whose definition allows 30 characters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Categ_cins, Parameters.Categ_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExt_cins() As WhereParameter
				Get
					' Condition on the single-character String column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExt_cins, Parameters.IntExt_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property G1G2_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.G1G2_cins, Parameters.G1G2_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_cins() As WhereParameter
				Get
					' Condition on the second String column of size 30.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_cins, Parameters.Cap_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mao_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mao_cins, Parameters.Mao_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Encargo_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Encargo_cins, Parameters.Encargo_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TCompra_cins() As WhereParameter
				Get
					' Condition on a String column of size 5.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TCompra_cins, Parameters.TCompra_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NTVenc_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NTVenc_cins, Parameters.NTVenc_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtVenc_cins() As WhereParameter
				Get
					' Condition on DtVenc_cins, using its TinyInt definition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtVenc_cins, Parameters.DtVenc_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cins, Parameters.Tipo_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefProd_cins() As WhereParameter
				Get
					' Condition on a Double column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefProd_cins, Parameters.CoefProd_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefImProd_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefImProd_cins, Parameters.CoefImProd_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DMT_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DMT_cins, Parameters.DMT_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoImProd_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoImProd_cins, Parameters.PrecoImProd_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CivilPes_cins() As WhereParameter
				Get
					' Condition on a Byte column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CivilPes_cins, Parameters.CivilPes_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

        	Public ReadOnly Property Anexos_Cins() As WhereParameter
				Get
					' The column constant keeps the capital C.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cins, Parameters.Anexos_Cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_cins() As WhereParameter
				Get
					' Last tear-off property. Like the rest, it adds a parameter to the query
					' before returning it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_cins, Parameters.Unid_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The only state of the tear-off.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region

		Public ReadOnly Property Comp_cins() As WhereParameter 
			Get
				' Only the first read registers a parameter. Later reads return the cached one,
				' which is already in the query.
				If _Comp_cins_W Is Nothing Then
					_Comp_cins_W = TearOff.Comp_cins
				End If
				Return _Comp_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached like Comp_cins: the first read goes through the tear-off and registers, and later
		''' reads only return the stored object.
		''' </summary>
		Public ReadOnly Property Ins_cins() As WhereParameter 
			Get
				If _Ins_cins_W Is Nothing Then
					_Ins_cins_W = TearOff.Ins_cins
				End If
				Return _Ins_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached condition on a Double column.
		''' </summary>
		Public ReadOnly Property Coef_cins() As WhereParameter 
			Get
				If _Coef_cins_W Is Nothing Then
					_Coef_cins_W = TearOff.Coef_cins
				End If
				Return _Coef_cins_W
			End Get
		End Property

		Public ReadOnly Property Tins_cins() As WhereParameter 
			Get
				If _Tins_cins_W Is Nothing Then
					_Tins_cins_W = TearOff.Tins_cins
				End If
				Return _Tins_cins_W
			End Get
		End Property

		Public ReadOnly Property Tvenc_cins() As WhereParameter 
			Get
				If _Tvenc_cins_W Is Nothing Then
					_Tvenc_cins_W = TearOff.Tvenc_cins
				End If
				Return _Tvenc_cins_W
			End Get
		End Property

		Public ReadOnly Property Preco_cins() As WhereParameter 
			Get
				If _Preco_cins_W Is Nothing Then
					_Preco_cins_W = TearOff.Preco_cins
				End If
				Return _Preco_cins_W
			End Get
		End Property

		Public ReadOnly Property Moeda_cins() As WhereParameter 
			Get
				If _Moeda_cins_W Is Nothing Then
					_Moeda_cins_W = TearOff.Moeda_cins
				End If
				Return _Moeda_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached condition on the DateTime column.
		''' </summary>
		Public ReadOnly Property DtCot_cins() As WhereParameter 
			Get
				If _DtCot_cins_W Is Nothing Then
					_DtCot_cins_W = TearOff.DtCot_cins
				End If
				Return _DtCot_cins_W
			End Get
		End Property

		Public ReadOnly Property Compra_cins() As WhereParameter 
			Get
				If _Compra_cins_W Is Nothing Then
					_Compra_cins_W = TearOff.Compra_cins
				End If
				Return _Compra_cins_W
			End Get
		End Property

		Public ReadOnly Property Antec_cins() As WhereParameter 
			Get
				If _Antec_cins_W Is Nothing Then
					_Antec_cins_W = TearOff.Antec_cins
				End If
				Return _Antec_cins_W
			End Get
		End Property

		Public ReadOnly Property Util_cins() As WhereParameter 
			Get
				If _Util_cins_W Is Nothing Then
					_Util_cins_W = TearOff.Util_cins
				End If
				Return _Util_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached condition on a Short column.
		''' </summary>
		Public ReadOnly Property NCompra_cins() As WhereParameter 
			Get
				If _NCompra_cins_W Is Nothing Then
					_NCompra_cins_W = TearOff.NCompra_cins
				End If
				Return _NCompra_cins_W
			End Get
		End Property

		Public ReadOnly Property Est_cins() As WhereParameter 
			Get
				If _Est_cins_W Is Nothing Then
					_Est_cins_W = TearOff.Est_cins
				End If
				Return _Est_cins_W
			End Get
		End Property

		Public ReadOnly Property TPagto_cins() As WhereParameter 
			Get
				If _TPagto_cins_W Is Nothing Then
					_TPagto_cins_W = TearOff.TPagto_cins
				End If
				Return _TPagto_cins_W
			End Get
		End Property

		Public ReadOnly Property Categ_cins() As WhereParameter 
			Get
				If _Categ_cins_W Is Nothing Then
					_Categ_cins_W = TearOff.Categ_cins
				End If
				Return _Categ_cins_W
			End Get
		End Property

		Public ReadOnly Property IntExt_cins() As WhereParameter 
			Get
				If _IntExt_cins_W Is Nothing Then
					_IntExt_cins_W = TearOff.IntExt_cins
				End If
				Return _IntExt_cins_W
			End Get
		End Property

		Public ReadOnly Property G1G2_cins() As WhereParameter 
			Get
				If _G1G2_cins_W Is Nothing Then
					_G1G2_cins_W = TearOff.G1G2_cins
				End If
				Return _G1G2_cins_W
			End Get
		End Property

		Public ReadOnly Property Cap_cins() As WhereParameter 
			Get
				If _Cap_cins_W Is Nothing Then
					_Cap_cins_W = TearOff.Cap_cins
				End If
				Return _Cap_cins_W
			End Get
		End Property

		Public ReadOnly Property Mao_cins() As WhereParameter 
			Get
				If _Mao_cins_W Is Nothing Then
					_Mao_cins_W = TearOff.Mao_cins
				End If
				Return _Mao_cins_W
			End Get
		End Property

		Public ReadOnly Property Encargo_cins() As WhereParameter 
			Get
				If _Encargo_cins_W Is Nothing Then
					_Encargo_cins_W = TearOff.Encargo_cins
				End If
				Return _Encargo_cins_W
			End Get
		End Property

		Public ReadOnly Property TCompra_cins() As WhereParameter 
			Get
				If _TCompra_cins_W Is Nothing Then
					_TCompra_cins_W = TearOff.TCompra_cins
				End If
				Return _TCompra_cins_W
			End Get
		End Property

		Public ReadOnly Property NTVenc_cins() As WhereParameter 
			Get
				If _NTVenc_cins_W Is Nothing Then
					_NTVenc_cins_W = TearOff.NTVenc_cins
				End If
				Return _NTVenc_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached condition on the Byte column DtVenc_cins.
		''' </summary>
		Public ReadOnly Property DtVenc_cins() As WhereParameter 
			Get
				If _DtVenc_cins_W Is Nothing Then
					_DtVenc_cins_W = TearOff.DtVenc_cins
				End If
				Return _DtVenc_cins_W
			End Get
		End Property

		Public ReadOnly Property Tipo_cins() As WhereParameter 
			Get
				If _Tipo_cins_W Is Nothing Then
					_Tipo_cins_W = TearOff.Tipo_cins
				End If
				Return _Tipo_cins_W
			End Get
		End Property

		Public ReadOnly Property CoefProd_cins() As WhereParameter 
			Get
				If _CoefProd_cins_W Is Nothing Then
					_CoefProd_cins_W = TearOff.CoefProd_cins
				End If
				Return _CoefProd_cins_W
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cins() As WhereParameter 
			Get
				If _CoefImProd_cins_W Is Nothing Then
					_CoefImProd_cins_W = TearOff.CoefImProd_cins
				End If
				Return _CoefImProd_cins_W
			End Get
		End Property

		Public ReadOnly Property DMT_cins() As WhereParameter 
			Get
				If _DMT_cins_W Is Nothing Then
					_DMT_cins_W = TearOff.DMT_cins
				End If
				Return _DMT_cins_W
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cins() As WhereParameter 
			Get
				If _PrecoImProd_cins_W Is Nothing Then
					_PrecoImProd_cins_W = TearOff.PrecoImProd_cins
				End If
				Return _PrecoImProd_cins_W
			End Get
		End Property

		Public ReadOnly Property CivilPes_cins() As WhereParameter 
			Get
				If _CivilPes_cins_W Is Nothing Then
					_CivilPes_cins_W = TearOff.CivilPes_cins
				End If
				Return _CivilPes_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached condition on the column spelled with a capital C.
		''' </summary>
		Public ReadOnly Property Anexos_Cins() As WhereParameter 
			Get
				If _Anexos_Cins_W Is Nothing Then
					_Anexos_Cins_W = TearOff.Anexos_Cins
				End If
				Return _Anexos_Cins_W
			End Get
    	End Property

		''' <summary>
		''' Last cached property. After WhereClauseReset, the next read registers a new parameter.
		''' </summary>
		Public ReadOnly Property Unid_cins() As WhereParameter 
			Get
				If _Unid_cins_W Is Nothing Then
					_Unid_cins_W = TearOff.Unid_cins
				End If
				Return _Unid_cins_W
			End Get
		End Property

		''' <summary>
		''' One slot per column. Each is Nothing until the matching property is first read, and
		''' again after WhereClauseReset.
		''' </summary>
		Private _Comp_cins_W As WhereParameter = Nothing
		Private _Ins_cins_W As WhereParameter = Nothing
		Private _Coef_cins_W As WhereParameter = Nothing
		Private _Tins_cins_W As WhereParameter = Nothing
		Private _Tvenc_cins_W As WhereParameter = Nothing
		Private _Preco_cins_W As WhereParameter = Nothing
		Private _Moeda_cins_W As WhereParameter = Nothing
		Private _DtCot_cins_W As WhereParameter = Nothing
		Private _Compra_cins_W As WhereParameter = Nothing
		Private _Antec_cins_W As WhereParameter = Nothing
		Private _Util_cins_W As WhereParameter = Nothing
		Private _NCompra_cins_W As WhereParameter = Nothing
		Private _Est_cins_W As WhereParameter = Nothing
		Private _TPagto_cins_W As WhereParameter = Nothing
		Private _Categ_cins_W As WhereParameter = Nothing
		Private _IntExt_cins_W As WhereParameter = Nothing
		Private _G1G2_cins_W As WhereParameter = Nothing
		Private _Cap_cins_W As WhereParameter = Nothing
		Private _Mao_cins_W As WhereParameter = Nothing
		Private _Encargo_cins_W As WhereParameter = Nothing
		Private _TCompra_cins_W As WhereParameter = Nothing
		Private _NTVenc_cins_W As WhereParameter = Nothing
		Private _DtVenc_cins_W As WhereParameter = Nothing
		Private _Tipo_cins_W As WhereParameter = Nothing
		Private _CoefProd_cins_W As WhereParameter = Nothing
		Private _CoefImProd_cins_W As WhereParameter = Nothing
		Private _DMT_cins_W As WhereParameter = Nothing
		Private _PrecoImProd_cins_W As WhereParameter = Nothing
		Private _CivilPes_cins_W As WhereParameter = Nothing
		Private _Anexos_Cins_W As WhereParameter = Nothing
		Private _Unid_cins_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the where parameters of the query together. Flushing alone
		''' would leave cached parameters that later reads return without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Comp_cins_W = nothing
		_Ins_cins_W = nothing
		_Coef_cins_W = nothing
		_Tins_cins_W = nothing
		_Tvenc_cins_W = nothing
		_Preco_cins_W = nothing
		_Moeda_cins_W = nothing
		_DtCot_cins_W = nothing
		_Compra_cins_W = nothing
		_Antec_cins_W = nothing
		_Util_cins_W = nothing
		_NCompra_cins_W = nothing
		_Est_cins_W = nothing
		_TPagto_cins_W = nothing
		_Categ_cins_W = nothing
		_IntExt_cins_W = nothing
		_G1G2_cins_W = nothing
		_Cap_cins_W = nothing
		_Mao_cins_W = nothing
		_Encargo_cins_W = nothing
		_TCompra_cins_W = nothing
		_NTVenc_cins_W = nothing
		_DtVenc_cins_W = nothing
		_Tipo_cins_W = nothing
		_CoefProd_cins_W = nothing
		_CoefImProd_cins_W = nothing
		_DMT_cins_W = nothing
		_PrecoImProd_cins_W = nothing
		_CivilPes_cins_W = nothing
		_Anexos_Cins_W = nothing
		_Unid_cins_W = nothing
			' Runs after the cache is cleared, so the next read of a cached property registers a
			' fresh parameter.
			Me._entity.Query.FlushWhereParameters()

  		End Sub

		''' <summary>
		''' The entity whose Query receives every parameter this clause registers.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Not cleared by WhereClauseReset. It holds no per-column state, only the link back to
		''' this clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Uses the same caching scheme as WhereClause, but for aggregate parameters.
    ''' </summary>
    <ComVisible(false)>
    Public Class AggregateClause

        ''' <summary>
        ''' Same constructor shape as WhereClause. The entity is the only argument.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once and reused for the life of this clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each property of this tear-off builds an AggregateParameter from the column constant and
		''' definition, and registers it with AddAggregateParameter on every read.
		''' </summary>
		<ComVisible(false)>
		Public class TearOffAggregateParameter

			''' <summary>
			''' Stores the owning clause, through which the tear-off reaches the entity's Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

		Public ReadOnly Property Comp_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_cins, Parameters.Comp_cins)
				' Aggregates are registered without a table name, unlike where parameters.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ins_cins() As AggregateParameter
			Get
				' Same as Comp_cins: repeated reads add repeated aggregate parameters.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_cins, Parameters.Ins_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Coef_cins() As AggregateParameter
			Get
				' Aggregate parameter on a Double column.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Coef_cins, Parameters.Coef_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tins_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tins_cins, Parameters.Tins_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tvenc_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tvenc_cins, Parameters.Tvenc_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_cins, Parameters.Preco_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Moeda_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Moeda_cins, Parameters.Moeda_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtCot_cins() As AggregateParameter
			Get
				' Aggregate parameter on the DateTime column.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCot_cins, Parameters.DtCot_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Compra_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Compra_cins, Parameters.Compra_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Antec_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Antec_cins, Parameters.Antec_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Util_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Util_cins, Parameters.Util_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NCompra_cins() As AggregateParameter
			Get
				' Aggregate parameter on a Short column.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NCompra_cins, Parameters.NCompra_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Est_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Est_cins, Parameters.Est_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TPagto_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TPagto_cins, Parameters.TPagto_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Categ_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Categ_cins, Parameters.Categ_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExt_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExt_cins, Parameters.IntExt_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property G1G2_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.G1G2_cins, Parameters.G1G2_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_cins, Parameters.Cap_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Mao_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mao_cins, Parameters.Mao_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Encargo_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Encargo_cins, Parameters.Encargo_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TCompra_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TCompra_cins, Parameters.TCompra_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NTVenc_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NTVenc_cins, Parameters.NTVenc_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtVenc_cins() As AggregateParameter
			Get
				' Aggregate parameter on the Byte column DtVenc_cins.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtVenc_cins, Parameters.DtVenc_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cins, Parameters.Tipo_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CoefProd_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefProd_cins, Parameters.CoefProd_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefImProd_cins, Parameters.CoefImProd_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DMT_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DMT_cins, Parameters.DMT_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoImProd_cins, Parameters.PrecoImProd_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CivilPes_cins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CivilPes_cins, Parameters.CivilPes_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Cins() As AggregateParameter
			Get
				' Aggregate parameter on the column spelled with a capital C.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cins, Parameters.Anexos_Cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

    	Public ReadOnly Property Unid_cins() As AggregateParameter
			Get
				' Last aggregate tear-off property.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_cins, Parameters.Unid_cins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' The only state of the aggregate tear-off.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region

		''' <summary>
		''' The first read registers through the tear-off, and later reads return the cached
		''' parameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Comp_cins() As AggregateParameter 
			Get
				If _Comp_cins_W Is Nothing Then
					_Comp_cins_W = TearOff.Comp_cins
				End If
				Return _Comp_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate for the second key part.
		''' </summary>
		Public ReadOnly Property Ins_cins() As AggregateParameter 
			Get
				If _Ins_cins_W Is Nothing Then
					_Ins_cins_W = TearOff.Ins_cins
				End If
				Return _Ins_cins_W
			End Get
		End Property

		Public ReadOnly Property Coef_cins() As AggregateParameter 
			Get
				If _Coef_cins_W Is Nothing Then
					_Coef_cins_W = TearOff.Coef_cins
				End If
				Return _Coef_cins_W
			End Get
		End Property

		Public ReadOnly Property Tins_cins() As AggregateParameter 
			Get
				If _Tins_cins_W Is Nothing Then
					_Tins_cins_W = TearOff.Tins_cins
				End If
				Return _Tins_cins_W
			End Get
		End Property

		Public ReadOnly Property Tvenc_cins() As AggregateParameter 
			Get
				If _Tvenc_cins_W Is Nothing Then
					_Tvenc_cins_W = TearOff.Tvenc_cins
				End If
				Return _Tvenc_cins_W
			End Get
		End Property

		Public ReadOnly Property Preco_cins() As AggregateParameter 
			Get
				If _Preco_cins_W Is Nothing Then
					_Preco_cins_W = TearOff.Preco_cins
				End If
				Return _Preco_cins_W
			End Get
		End Property

		Public ReadOnly Property Moeda_cins() As AggregateParameter 
			Get
				If _Moeda_cins_W Is Nothing Then
					_Moeda_cins_W = TearOff.Moeda_cins
				End If
				Return _Moeda_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate on the DateTime column.
		''' </summary>
		Public ReadOnly Property DtCot_cins() As AggregateParameter 
			Get
				If _DtCot_cins_W Is Nothing Then
					_DtCot_cins_W = TearOff.DtCot_cins
				End If
				Return _DtCot_cins_W
			End Get
		End Property

		Public ReadOnly Property Compra_cins() As AggregateParameter 
			Get
				If _Compra_cins_W Is Nothing Then
					_Compra_cins_W = TearOff.Compra_cins
				End If
				Return _Compra_cins_W
			End Get
		End Property

		Public ReadOnly Property Antec_cins() As AggregateParameter 
			Get
				If _Antec_cins_W Is Nothing Then
					_Antec_cins_W = TearOff.Antec_cins
				End If
				Return _Antec_cins_W
			End Get
		End Property

		Public ReadOnly Property Util_cins() As AggregateParameter 
			Get
				If _Util_cins_W Is Nothing Then
					_Util_cins_W = TearOff.Util_cins
				End If
				Return _Util_cins_W
			End Get
		End Property

		Public ReadOnly Property NCompra_cins() As AggregateParameter 
			Get
				If _NCompra_cins_W Is Nothing Then
					_NCompra_cins_W = TearOff.NCompra_cins
				End If
				Return _NCompra_cins_W
			End Get
		End Property

		Public ReadOnly Property Est_cins() As AggregateParameter 
			Get
				If _Est_cins_W Is Nothing Then
					_Est_cins_W = TearOff.Est_cins
				End If
				Return _Est_cins_W
			End Get
		End Property

		Public ReadOnly Property TPagto_cins() As AggregateParameter 
			Get
				If _TPagto_cins_W Is Nothing Then
					_TPagto_cins_W = TearOff.TPagto_cins
				End If
				Return _TPagto_cins_W
			End Get
		End Property

		Public ReadOnly Property Categ_cins() As AggregateParameter 
			Get
				If _Categ_cins_W Is Nothing Then
					_Categ_cins_W = TearOff.Categ_cins
				End If
				Return _Categ_cins_W
			End Get
		End Property

		Public ReadOnly Property IntExt_cins() As AggregateParameter 
			Get
				If _IntExt_cins_W Is Nothing Then
					_IntExt_cins_W = TearOff.IntExt_cins
				End If
				Return _IntExt_cins_W
			End Get
		End Property

		Public ReadOnly Property G1G2_cins() As AggregateParameter 
			Get
				If _G1G2_cins_W Is Nothing Then
					_G1G2_cins_W = TearOff.G1G2_cins
				End If
				Return _G1G2_cins_W
			End Get
		End Property

		Public ReadOnly Property Cap_cins() As AggregateParameter 
			Get
				If _Cap_cins_W Is Nothing Then
					_Cap_cins_W = TearOff.Cap_cins
				End If
				Return _Cap_cins_W
			End Get
		End Property

		Public ReadOnly Property Mao_cins() As AggregateParameter 
			Get
				If _Mao_cins_W Is Nothing Then
					_Mao_cins_W = TearOff.Mao_cins
				End If
				Return _Mao_cins_W
			End Get
		End Property

		Public ReadOnly Property Encargo_cins() As AggregateParameter 
			Get
				If _Encargo_cins_W Is Nothing Then
					_Encargo_cins_W = TearOff.Encargo_cins
				End If
				Return _Encargo_cins_W
			End Get
		End Property

		Public ReadOnly Property TCompra_cins() As AggregateParameter 
			Get
				If _TCompra_cins_W Is Nothing Then
					_TCompra_cins_W = TearOff.TCompra_cins
				End If
				Return _TCompra_cins_W
			End Get
		End Property

		Public ReadOnly Property NTVenc_cins() As AggregateParameter 
			Get
				If _NTVenc_cins_W Is Nothing Then
					_NTVenc_cins_W = TearOff.NTVenc_cins
				End If
				Return _NTVenc_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate on the Byte column DtVenc_cins.
		''' </summary>
		Public ReadOnly Property DtVenc_cins() As AggregateParameter 
			Get
				If _DtVenc_cins_W Is Nothing Then
					_DtVenc_cins_W = TearOff.DtVenc_cins
				End If
				Return _DtVenc_cins_W
			End Get
		End Property

		Public ReadOnly Property Tipo_cins() As AggregateParameter 
			Get
				If _Tipo_cins_W Is Nothing Then
					_Tipo_cins_W = TearOff.Tipo_cins
				End If
				Return _Tipo_cins_W
			End Get
		End Property

		Public ReadOnly Property CoefProd_cins() As AggregateParameter 
			Get
				If _CoefProd_cins_W Is Nothing Then
					_CoefProd_cins_W = TearOff.CoefProd_cins
				End If
				Return _CoefProd_cins_W
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cins() As AggregateParameter 
			Get
				If _CoefImProd_cins_W Is Nothing Then
					_CoefImProd_cins_W = TearOff.CoefImProd_cins
				End If
				Return _CoefImProd_cins_W
			End Get
		End Property

		Public ReadOnly Property DMT_cins() As AggregateParameter 
			Get
				If _DMT_cins_W Is Nothing Then
					_DMT_cins_W = TearOff.DMT_cins
				End If
				Return _DMT_cins_W
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cins() As AggregateParameter 
			Get
				If _PrecoImProd_cins_W Is Nothing Then
					_PrecoImProd_cins_W = TearOff.PrecoImProd_cins
				End If
				Return _PrecoImProd_cins_W
			End Get
		End Property

		Public ReadOnly Property CivilPes_cins() As AggregateParameter 
			Get
				If _CivilPes_cins_W Is Nothing Then
					_CivilPes_cins_W = TearOff.CivilPes_cins
				End If
				Return _CivilPes_cins_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate on the column spelled with a capital C.
		''' </summary>
		Public ReadOnly Property Anexos_Cins() As AggregateParameter 
			Get
				If _Anexos_Cins_W Is Nothing Then
					_Anexos_Cins_W = TearOff.Anexos_Cins
				End If
				Return _Anexos_Cins_W
			End Get
    	End Property

		''' <summary>
		''' Last cached aggregate property.
		''' </summary>
		Public ReadOnly Property Unid_cins() As AggregateParameter 
			Get
				If _Unid_cins_W Is Nothing Then
					_Unid_cins_W = TearOff.Unid_cins
				End If
				Return _Unid_cins_W
			End Get
		End Property

		''' <summary>
		''' One slot per column, all Nothing until first read and again after AggregateClauseReset.
		''' </summary>
		Private _Comp_cins_W As AggregateParameter = Nothing
		Private _Ins_cins_W As AggregateParameter = Nothing
		Private _Coef_cins_W As AggregateParameter = Nothing
		Private _Tins_cins_W As AggregateParameter = Nothing
		Private _Tvenc_cins_W As AggregateParameter = Nothing
		Private _Preco_cins_W As AggregateParameter = Nothing
		Private _Moeda_cins_W As AggregateParameter = Nothing
		Private _DtCot_cins_W As AggregateParameter = Nothing
		Private _Compra_cins_W As AggregateParameter = Nothing
		Private _Antec_cins_W As AggregateParameter = Nothing
		Private _Util_cins_W As AggregateParameter = Nothing
		Private _NCompra_cins_W As AggregateParameter = Nothing
		Private _Est_cins_W As AggregateParameter = Nothing
		Private _TPagto_cins_W As AggregateParameter = Nothing
		Private _Categ_cins_W As AggregateParameter = Nothing
		Private _IntExt_cins_W As AggregateParameter = Nothing
		Private _G1G2_cins_W As AggregateParameter = Nothing
		Private _Cap_cins_W As AggregateParameter = Nothing
		Private _Mao_cins_W As AggregateParameter = Nothing
		Private _Encargo_cins_W As AggregateParameter = Nothing
		Private _TCompra_cins_W As AggregateParameter = Nothing
		Private _NTVenc_cins_W As AggregateParameter = Nothing
		Private _DtVenc_cins_W As AggregateParameter = Nothing
		Private _Tipo_cins_W As AggregateParameter = Nothing
		Private _CoefProd_cins_W As AggregateParameter = Nothing
		Private _CoefImProd_cins_W As AggregateParameter = Nothing
		Private _DMT_cins_W As AggregateParameter = Nothing
		Private _PrecoImProd_cins_W As AggregateParameter = Nothing
		Private _CivilPes_cins_W As AggregateParameter = Nothing
		Private _Anexos_Cins_W As AggregateParameter = Nothing
		Private _Unid_cins_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query. Keep both steps
		''' together for the same reason as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Comp_cins_W = nothing
		_Ins_cins_W = nothing
		_Coef_cins_W = nothing
		_Tins_cins_W = nothing
		_Tvenc_cins_W = nothing
		_Preco_cins_W = nothing
		_Moeda_cins_W = nothing
		_DtCot_cins_W = nothing
		_Compra_cins_W = nothing
		_Antec_cins_W = nothing
		_Util_cins_W = nothing
		_NCompra_cins_W = nothing
		_Est_cins_W = nothing
		_TPagto_cins_W = nothing
		_Categ_cins_W = nothing
		_IntExt_cins_W = nothing
		_G1G2_cins_W = nothing
		_Cap_cins_W = nothing
		_Mao_cins_W = nothing
		_Encargo_cins_W = nothing
		_TCompra_cins_W = nothing
		_NTVenc_cins_W = nothing
		_DtVenc_cins_W = nothing
		_Tipo_cins_W = nothing
		_CoefProd_cins_W = nothing
		_CoefImProd_cins_W = nothing
		_DMT_cins_W = nothing
		_PrecoImProd_cins_W = nothing
		_CivilPes_cins_W = nothing
		_Anexos_Cins_W = nothing
		_Unid_cins_W = nothing

			' Runs after the cache is cleared, so the next read of a cached aggregate property
			' registers a fresh parameter.
			Me._entity.Query.FlushAggregateParameters()

  		End Sub

		''' <summary>
		''' The entity whose Query receives every aggregate parameter.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Left in place by AggregateClauseReset, since it carries no per-column state.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class

    #Region "JoinClass"
	''' <summary>
	''' Wraps one JoinParameter. JoinsProxy builds a new wrapper on every lookup, so the _X_J cache
	''' below lives only as long as that wrapper. The conditions themselves are held by the
	''' JoinParameter.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinClause

		''' <summary>
		''' The wrapper holds only the JoinParameter reference. Conditions and result columns live
		''' in that object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off shares this wrapper's JoinParameter, so conditions it adds are visible to
		''' every wrapper of the same alias.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Built on the first read for this wrapper. A new wrapper builds its own tear-off
				' around the same JoinParameter.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

    	#Region "TearOff's"
		''' <summary>
		''' Each property here looks up its column name in JoinConditions and creates the condition
		''' only when it is missing, so repeated reads return one condition per column.
		''' </summary>
		<ComVisibleAttribute(false)>
		Public class TearOffJoinParameter

			''' <summary>
			''' Takes the JoinParameter directly, not the wrapper.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		Public ReadOnly Property Comp_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				' Conditions are keyed by column name, so a second read reuses the stored
				' condition instead of adding a duplicate.
				If Not Me._clause.JoinConditions.ContainsKey("Comp_cins") Then
					' The table is named by the literal 'CompInsGeral', not by QuerySource. Keep
					' the two equal.
					where = new JoinCondition(ColumnNames.Comp_cins, Parameters.Comp_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					' Once stored, the next read finds the condition under "Comp_cins" through
					' ContainsKey.
					Me._clause.AddJoinCondition(where)
				 Else
					' The stored condition is returned as it is, keeping any operand or value
					' already set on it.
					where = Me._clause.JoinConditions("Comp_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Ins_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Ins_cins") Then
					' Same pattern as Comp_cins, under the key "Ins_cins".
					where = new JoinCondition(ColumnNames.Ins_cins, Parameters.Ins_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Ins_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Coef_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Coef_cins") Then
					' Condition on a Double column, keyed "Coef_cins".
					where = new JoinCondition(ColumnNames.Coef_cins, Parameters.Coef_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Coef_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Tins_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Tins_cins") Then
					where = new JoinCondition(ColumnNames.Tins_cins, Parameters.Tins_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Tins_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Tvenc_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Tvenc_cins") Then
					where = new JoinCondition(ColumnNames.Tvenc_cins, Parameters.Tvenc_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Tvenc_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Preco_cins") Then
					' Condition on a Double column, keyed "Preco_cins".
					where = new JoinCondition(ColumnNames.Preco_cins, Parameters.Preco_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Preco_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Moeda_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Moeda_cins") Then
					where = new JoinCondition(ColumnNames.Moeda_cins, Parameters.Moeda_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Moeda_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DtCot_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("DtCot_cins") Then
					' Condition on the DateTime column.
					where = new JoinCondition(ColumnNames.DtCot_cins, Parameters.DtCot_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("DtCot_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Compra_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Compra_cins") Then
					where = new JoinCondition(ColumnNames.Compra_cins, Parameters.Compra_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Compra_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Antec_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Antec_cins") Then
					where = new JoinCondition(ColumnNames.Antec_cins, Parameters.Antec_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Antec_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Util_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Util_cins") Then
					where = new JoinCondition(ColumnNames.Util_cins, Parameters.Util_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Util_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NCompra_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("NCompra_cins") Then
					' Condition on a Short column, keyed "NCompra_cins".
					where = new JoinCondition(ColumnNames.NCompra_cins, Parameters.NCompra_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("NCompra_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Est_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Est_cins") Then
					where = new JoinCondition(ColumnNames.Est_cins, Parameters.Est_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Est_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property TPagto_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("TPagto_cins") Then
					where = new JoinCondition(ColumnNames.TPagto_cins, Parameters.TPagto_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("TPagto_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Categ_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Categ_cins") Then
					where = new JoinCondition(ColumnNames.Categ_cins, Parameters.Categ_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Categ_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property IntExt_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("IntExt_cins") Then
					where = new JoinCondition(ColumnNames.IntExt_cins, Parameters.IntExt_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("IntExt_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property G1G2_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("G1G2_cins") Then
					where = new JoinCondition(ColumnNames.G1G2_cins, Parameters.G1G2_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("G1G2_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Cap_cins") Then
					where = new JoinCondition(ColumnNames.Cap_cins, Parameters.Cap_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Cap_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Mao_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Mao_cins") Then
					where = new JoinCondition(ColumnNames.Mao_cins, Parameters.Mao_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Mao_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Encargo_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Encargo_cins") Then
					where = new JoinCondition(ColumnNames.Encargo_cins, Parameters.Encargo_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Encargo_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property TCompra_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("TCompra_cins") Then
					where = new JoinCondition(ColumnNames.TCompra_cins, Parameters.TCompra_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("TCompra_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NTVenc_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("NTVenc_cins") Then
					where = new JoinCondition(ColumnNames.NTVenc_cins, Parameters.NTVenc_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("NTVenc_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DtVenc_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("DtVenc_cins") Then
					' Condition on the Byte column DtVenc_cins.
					where = new JoinCondition(ColumnNames.DtVenc_cins, Parameters.DtVenc_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("DtVenc_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Tipo_cins") Then
					where = new JoinCondition(ColumnNames.Tipo_cins, Parameters.Tipo_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Tipo_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property CoefProd_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("CoefProd_cins") Then
					where = new JoinCondition(ColumnNames.CoefProd_cins, Parameters.CoefProd_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("CoefProd_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("CoefImProd_cins") Then
					where = new JoinCondition(ColumnNames.CoefImProd_cins, Parameters.CoefImProd_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("CoefImProd_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DMT_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("DMT_cins") Then
					where = new JoinCondition(ColumnNames.DMT_cins, Parameters.DMT_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("DMT_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PrecoImProd_cins") Then
					where = new JoinCondition(ColumnNames.PrecoImProd_cins, Parameters.PrecoImProd_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("PrecoImProd_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property CivilPes_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("CivilPes_cins") Then
					where = new JoinCondition(ColumnNames.CivilPes_cins, Parameters.CivilPes_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("CivilPes_cins") 
				 End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Anexos_Cins") Then
					' The key "Anexos_Cins" uses the same capital C as the constant.
					where = new JoinCondition(ColumnNames.Anexos_Cins, Parameters.Anexos_Cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("Anexos_Cins") 
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_cins() As JoinCondition
			Get
				Dim where as JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("Unid_cins") Then
					' Last join tear-off property.
					where = new JoinCondition(ColumnNames.Unid_cins, Parameters.Unid_cins, "", WhereParameter.Operand.Equal, False, Nothing, "CompInsGeral")
					Me._clause.AddJoinCondition(where)
				 Else
					where = Me._clause.JoinConditions("Unid_cins") 
				 End If

				Return where
			End Get
		End Property


		''' <summary>
		''' The only state of the join tear-off.
		''' </summary>
		Private _clause as JoinParameter
		End Class
		#End Region

		''' <summary>
		''' This cache sits on top of the keyed lookup. A fresh JoinClause from JoinsProxy still
		''' finds the same condition through JoinConditions.
		''' </summary>
		Public ReadOnly Property Comp_cins() As JoinCondition 
			Get
				' Checked before the keyed lookup, so a second read on the same wrapper does not
				' touch JoinConditions at all.
				If _Comp_cins_J Is Nothing Then
					_Comp_cins_J = TearOff.Comp_cins

				End If
				Return _Comp_cins_J
			End Get
		End Property

		''' <summary>
		''' Cached condition for the second key part.
		''' </summary>
		Public ReadOnly Property Ins_cins() As JoinCondition 
			Get
				If _Ins_cins_J Is Nothing Then
					_Ins_cins_J = TearOff.Ins_cins

				End If
				Return _Ins_cins_J
			End Get
		End Property

		Public ReadOnly Property Coef_cins() As JoinCondition 
			Get
				If _Coef_cins_J Is Nothing Then
					_Coef_cins_J = TearOff.Coef_cins

				End If
				Return _Coef_cins_J
			End Get
		End Property

		Public ReadOnly Property Tins_cins() As JoinCondition 
			Get
				If _Tins_cins_J Is Nothing Then
					_Tins_cins_J = TearOff.Tins_cins

				End If
				Return _Tins_cins_J
			End Get
		End Property

		Public ReadOnly Property Tvenc_cins() As JoinCondition 
			Get
				If _Tvenc_cins_J Is Nothing Then
					_Tvenc_cins_J = TearOff.Tvenc_cins

				End If
				Return _Tvenc_cins_J
			End Get
		End Property

		Public ReadOnly Property Preco_cins() As JoinCondition 
			Get
				If _Preco_cins_J Is Nothing Then
					_Preco_cins_J = TearOff.Preco_cins

				End If
				Return _Preco_cins_J
			End Get
		End Property

		Public ReadOnly Property Moeda_cins() As JoinCondition 
			Get
				If _Moeda_cins_J Is Nothing Then
					_Moeda_cins_J = TearOff.Moeda_cins

				End If
				Return _Moeda_cins_J
			End Get
		End Property

		''' <summary>
		''' Cached condition on the DateTime column.
		''' </summary>
		Public ReadOnly Property DtCot_cins() As JoinCondition 
			Get
				If _DtCot_cins_J Is Nothing Then
					_DtCot_cins_J = TearOff.DtCot_cins

				End If
				Return _DtCot_cins_J
			End Get
		End Property

		Public ReadOnly Property Compra_cins() As JoinCondition 
			Get
				If _Compra_cins_J Is Nothing Then
					_Compra_cins_J = TearOff.Compra_cins

				End If
				Return _Compra_cins_J
			End Get
		End Property

		Public ReadOnly Property Antec_cins() As JoinCondition 
			Get
				If _Antec_cins_J Is Nothing Then
					_Antec_cins_J = TearOff.Antec_cins

				End If
				Return _Antec_cins_J
			End Get
		End Property

		Public ReadOnly Property Util_cins() As JoinCondition 
			Get
				If _Util_cins_J Is Nothing Then
					_Util_cins_J = TearOff.Util_cins

				End If
				Return _Util_cins_J
			End Get
		End Property

		Public ReadOnly Property NCompra_cins() As JoinCondition 
			Get
				If _NCompra_cins_J Is Nothing Then
					_NCompra_cins_J = TearOff.NCompra_cins

				End If
				Return _NCompra_cins_J
			End Get
		End Property

		Public ReadOnly Property Est_cins() As JoinCondition 
			Get
				If _Est_cins_J Is Nothing Then
					_Est_cins_J = TearOff.Est_cins

				End If
				Return _Est_cins_J
			End Get
		End Property

		Public ReadOnly Property TPagto_cins() As JoinCondition 
			Get
				If _TPagto_cins_J Is Nothing Then
					_TPagto_cins_J = TearOff.TPagto_cins

				End If
				Return _TPagto_cins_J
			End Get
		End Property

		Public ReadOnly Property Categ_cins() As JoinCondition 
			Get
				If _Categ_cins_J Is Nothing Then
					_Categ_cins_J = TearOff.Categ_cins

				End If
				Return _Categ_cins_J
			End Get
		End Property

		Public ReadOnly Property IntExt_cins() As JoinCondition 
			Get
				If _IntExt_cins_J Is Nothing Then
					_IntExt_cins_J = TearOff.IntExt_cins

				End If
				Return _IntExt_cins_J
			End Get
		End Property

		Public ReadOnly Property G1G2_cins() As JoinCondition 
			Get
				If _G1G2_cins_J Is Nothing Then
					_G1G2_cins_J = TearOff.G1G2_cins

				End If
				Return _G1G2_cins_J
			End Get
		End Property

		Public ReadOnly Property Cap_cins() As JoinCondition 
			Get
				If _Cap_cins_J Is Nothing Then
					_Cap_cins_J = TearOff.Cap_cins

				End If
				Return _Cap_cins_J
			End Get
		End Property

		Public ReadOnly Property Mao_cins() As JoinCondition 
			Get
				If _Mao_cins_J Is Nothing Then
					_Mao_cins_J = TearOff.Mao_cins

				End If
				Return _Mao_cins_J
			End Get
		End Property

		Public ReadOnly Property Encargo_cins() As JoinCondition 
			Get
				If _Encargo_cins_J Is Nothing Then
					_Encargo_cins_J = TearOff.Encargo_cins

				End If
				Return _Encargo_cins_J
			End Get
		End Property

		Public ReadOnly Property TCompra_cins() As JoinCondition 
			Get
				If _TCompra_cins_J Is Nothing Then
					_TCompra_cins_J = TearOff.TCompra_cins

				End If
				Return _TCompra_cins_J
			End Get
		End Property

		Public ReadOnly Property NTVenc_cins() As JoinCondition 
			Get
				If _NTVenc_cins_J Is Nothing Then
					_NTVenc_cins_J = TearOff.NTVenc_cins

				End If
				Return _NTVenc_cins_J
			End Get
		End Property

		''' <summary>
		''' Cached condition on the Byte column DtVenc_cins.
		''' </summary>
		Public ReadOnly Property DtVenc_cins() As JoinCondition 
			Get
				If _DtVenc_cins_J Is Nothing Then
					_DtVenc_cins_J = TearOff.DtVenc_cins

				End If
				Return _DtVenc_cins_J
			End Get
		End Property

		Public ReadOnly Property Tipo_cins() As JoinCondition 
			Get
				If _Tipo_cins_J Is Nothing Then
					_Tipo_cins_J = TearOff.Tipo_cins

				End If
				Return _Tipo_cins_J
			End Get
		End Property

		Public ReadOnly Property CoefProd_cins() As JoinCondition 
			Get
				If _CoefProd_cins_J Is Nothing Then
					_CoefProd_cins_J = TearOff.CoefProd_cins

				End If
				Return _CoefProd_cins_J
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cins() As JoinCondition 
			Get
				If _CoefImProd_cins_J Is Nothing Then
					_CoefImProd_cins_J = TearOff.CoefImProd_cins

				End If
				Return _CoefImProd_cins_J
			End Get
		End Property

		Public ReadOnly Property DMT_cins() As JoinCondition 
			Get
				If _DMT_cins_J Is Nothing Then
					_DMT_cins_J = TearOff.DMT_cins

				End If
				Return _DMT_cins_J
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cins() As JoinCondition 
			Get
				If _PrecoImProd_cins_J Is Nothing Then
					_PrecoImProd_cins_J = TearOff.PrecoImProd_cins

				End If
				Return _PrecoImProd_cins_J
			End Get
		End Property

		Public ReadOnly Property CivilPes_cins() As JoinCondition 
			Get
				If _CivilPes_cins_J Is Nothing Then
					_CivilPes_cins_J = TearOff.CivilPes_cins

				End If
				Return _CivilPes_cins_J
			End Get
		End Property

		''' <summary>
		''' Cached condition on the column spelled with a capital C.
		''' </summary>
		Public ReadOnly Property Anexos_Cins() As JoinCondition 
			Get
				If _Anexos_Cins_J Is Nothing Then
					_Anexos_Cins_J = TearOff.Anexos_Cins

				End If
				Return _Anexos_Cins_J
			End Get
		End Property

		''' <summary>
		''' Last cached join property.
		''' </summary>
		Public ReadOnly Property Unid_cins() As JoinCondition 
			Get
				If _Unid_cins_J Is Nothing Then
					_Unid_cins_J = TearOff.Unid_cins

				End If
				Return _Unid_cins_J
			End Get
		End Property

		''' <summary>
		''' Cache slots live per wrapper. JoinsProxy.Item returns a new wrapper each time, so these
		''' start as Nothing on every lookup.
		''' </summary>
		Private _Comp_cins_J As JoinCondition = Nothing
		Private _Ins_cins_J As JoinCondition = Nothing
		Private _Coef_cins_J As JoinCondition = Nothing
		Private _Tins_cins_J As JoinCondition = Nothing
		Private _Tvenc_cins_J As JoinCondition = Nothing
		Private _Preco_cins_J As JoinCondition = Nothing
		Private _Moeda_cins_J As JoinCondition = Nothing
		Private _DtCot_cins_J As JoinCondition = Nothing
		Private _Compra_cins_J As JoinCondition = Nothing
		Private _Antec_cins_J As JoinCondition = Nothing
		Private _Util_cins_J As JoinCondition = Nothing
		Private _NCompra_cins_J As JoinCondition = Nothing
		Private _Est_cins_J As JoinCondition = Nothing
		Private _TPagto_cins_J As JoinCondition = Nothing
		Private _Categ_cins_J As JoinCondition = Nothing
		Private _IntExt_cins_J As JoinCondition = Nothing
		Private _G1G2_cins_J As JoinCondition = Nothing
		Private _Cap_cins_J As JoinCondition = Nothing
		Private _Mao_cins_J As JoinCondition = Nothing
		Private _Encargo_cins_J As JoinCondition = Nothing
		Private _TCompra_cins_J As JoinCondition = Nothing
		Private _NTVenc_cins_J As JoinCondition = Nothing
		Private _DtVenc_cins_J As JoinCondition = Nothing
		Private _Tipo_cins_J As JoinCondition = Nothing
		Private _CoefProd_cins_J As JoinCondition = Nothing
		Private _CoefImProd_cins_J As JoinCondition = Nothing
		Private _DMT_cins_J As JoinCondition = Nothing
		Private _PrecoImProd_cins_J As JoinCondition = Nothing
		Private _CivilPes_cins_J As JoinCondition = Nothing
		Private _Anexos_Cins_J As JoinCondition = Nothing
		Private _Unid_cins_J As JoinCondition = Nothing

		''' <summary>
		''' Adds a column of the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			' Forwards to the JoinParameter, so the column is added to that shared object, not to
			' this wrapper.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes the result columns previously added to this join through the JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			 _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions of the JoinParameter and sets the _X_J fields of this wrapper
		''' back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clearing JoinConditions first means the next tear-off read finds no key and creates
			' a fresh condition. The cache fields are then reset so they hold no conditions that
			' have left the collection.
			_joinparameter.JoinConditions.Clear()
			_Comp_cins_J = Nothing
			_Ins_cins_J = Nothing
			_Coef_cins_J = Nothing
			_Tins_cins_J = Nothing
			_Tvenc_cins_J = Nothing
			_Preco_cins_J = Nothing
			_Moeda_cins_J = Nothing
			_DtCot_cins_J = Nothing
			_Compra_cins_J = Nothing
			_Antec_cins_J = Nothing
			_Util_cins_J = Nothing
			_NCompra_cins_J = Nothing
			_Est_cins_J = Nothing
			_TPagto_cins_J = Nothing
			_Categ_cins_J = Nothing
			_IntExt_cins_J = Nothing
			_G1G2_cins_J = Nothing
			_Cap_cins_J = Nothing
			_Mao_cins_J = Nothing
			_Encargo_cins_J = Nothing
			_TCompra_cins_J = Nothing
			_NTVenc_cins_J = Nothing
			_DtVenc_cins_J = Nothing
			_Tipo_cins_J = Nothing
			_CoefProd_cins_J = Nothing
			_CoefImProd_cins_J = Nothing
			_DMT_cins_J = Nothing
			_PrecoImProd_cins_J = Nothing
			_CivilPes_cins_J = Nothing
			_Anexos_Cins_J = Nothing
			_Unid_cins_J = Nothing
		End Sub

		''' <summary>
		''' Adds or reuses a condition that compares with a column of another joined table. Passing
		''' Nothing for FromJoinClause uses the bare column name as the key.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' Key and column text for the condition created below.
			Dim strAlias As String
			If (FromJoinClause Is Nothing) Then
			    ' Example: parameter '@Preco_cins' with no FromJoinClause gives the key
			    ' 'Preco_cins'. That is also the key the tear-off uses, so both paths can return
			    ' the same condition.
			    strAlias = ColumnParameter.Name.Replace("@", "")
			Else
				' Example: joined alias 'T1' and parameter '@Ins_cins' give the key and alias
				' '[T1].[Ins_cins]'.
				strAlias = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]" 
		    End If

			Dim JoinWhere As JoinCondition

			' An existing condition is returned unchanged. Operand applies only when the condition
			' is created.
			If _joinparameter.JoinConditions.ContainsKey(strAlias) Then
				' Found by key and returned without applying the Operand argument.
				JoinWhere = _joinparameter.JoinConditions(strAlias)
			Else
		   		' No table name is passed, because the alias already qualifies the column.
		   		JoinWhere = new JoinCondition(strAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' Added to the shared JoinParameter, so every wrapper for this alias sees it.
				_joinparameter.AddJoinCondition(JoinWhere)
	     	End If

	     	' Returns either the existing condition or the new one, never Nothing.
	     	Return JoinWhere

		End Function

		''' <summary>
		''' The object shared by every wrapper of the same alias. Wrappers never replace it.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' The tear-off for this wrapper only.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
    End Class
    #End Region

    ''' <summary>
    ''' Looks up a join by its joined alias. The lookup returns Nothing for an alias not in the
    ''' list, so callers must test the result before using it.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' A default property, so proxy("alias") in VB calls this getter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As System.String) As JoinClause
            Get
                ' Contains is tested first, so an unknown alias gives Nothing without reaching
                ' MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read builds a new JoinClause around the stored JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must test for Nothing, because reading a condition property on the
                    ' result would raise NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#Region "Fields Struct"
	''' <summary>
	''' One Field slot per column. Every typed property passes its slot to GetField together with
	''' the column name, and the slots start as Nothing.
	''' </summary>
	Private class MyFields

		''' <summary>
		''' Plain get and set with no logic. The slot holds whatever was last assigned, and it
		''' starts as Nothing.
		''' </summary>
		Public Property Comp_cins() As Field
			Get
				Return _Comp_cins
			End Get
			Set(value as Field)
				_Comp_cins = value
			End Set
		End Property
		Public Property Ins_cins() As Field
			Get
				Return _Ins_cins
			End Get
			Set(value as Field)
				_Ins_cins = value
			End Set
		End Property
		''' <summary>
		''' Slot for a Double column.
		''' </summary>
		Public Property Coef_cins() As Field
			Get
				Return _Coef_cins
			End Get
			Set(value as Field)
				_Coef_cins = value
			End Set
		End Property
		Public Property Tins_cins() As Field
			Get
				Return _Tins_cins
			End Get
			Set(value as Field)
				_Tins_cins = value
			End Set
		End Property
		Public Property Tvenc_cins() As Field
			Get
				Return _Tvenc_cins
			End Get
			Set(value as Field)
				_Tvenc_cins = value
			End Set
		End Property
		Public Property Preco_cins() As Field
			Get
				Return _Preco_cins
			End Get
			Set(value as Field)
				_Preco_cins = value
			End Set
		End Property
		Public Property Moeda_cins() As Field
			Get
				Return _Moeda_cins
			End Get
			Set(value as Field)
				_Moeda_cins = value
			End Set
		End Property
		''' <summary>
		''' Slot for the DateTime column.
		''' </summary>
		Public Property DtCot_cins() As Field
			Get
				Return _DtCot_cins
			End Get
			Set(value as Field)
				_DtCot_cins = value
			End Set
		End Property
		Public Property Compra_cins() As Field
			Get
				Return _Compra_cins
			End Get
			Set(value as Field)
				_Compra_cins = value
			End Set
		End Property
		Public Property Antec_cins() As Field
			Get
				Return _Antec_cins
			End Get
			Set(value as Field)
				_Antec_cins = value
			End Set
		End Property
		Public Property Util_cins() As Field
			Get
				Return _Util_cins
			End Get
			Set(value as Field)
				_Util_cins = value
			End Set
		End Property
		''' <summary>
		''' Slot for a Short column.
		''' </summary>
		Public Property NCompra_cins() As Field
			Get
				Return _NCompra_cins
			End Get
			Set(value as Field)
				_NCompra_cins = value
			End Set
		End Property
		Public Property Est_cins() As Field
			Get
				Return _Est_cins
			End Get
			Set(value as Field)
				_Est_cins = value
			End Set
		End Property
		Public Property TPagto_cins() As Field
			Get
				Return _TPagto_cins
			End Get
			Set(value as Field)
				_TPagto_cins = value
			End Set
		End Property
		Public Property Categ_cins() As Field
			Get
				Return _Categ_cins
			End Get
			Set(value as Field)
				_Categ_cins = value
			End Set
		End Property
		Public Property IntExt_cins() As Field
			Get
				Return _IntExt_cins
			End Get
			Set(value as Field)
				_IntExt_cins = value
			End Set
		End Property
		Public Property G1G2_cins() As Field
			Get
				Return _G1G2_cins
			End Get
			Set(value as Field)
				_G1G2_cins = value
			End Set
		End Property
		Public Property Cap_cins() As Field
			Get
				Return _Cap_cins
			End Get
			Set(value as Field)
				_Cap_cins = value
			End Set
		End Property
		Public Property Mao_cins() As Field
			Get
				Return _Mao_cins
			End Get
			Set(value as Field)
				_Mao_cins = value
			End Set
		End Property
		Public Property Encargo_cins() As Field
			Get
				Return _Encargo_cins
			End Get
			Set(value as Field)
				_Encargo_cins = value
			End Set
		End Property
		Public Property TCompra_cins() As Field
			Get
				Return _TCompra_cins
			End Get
			Set(value as Field)
				_TCompra_cins = value
			End Set
		End Property
		Public Property NTVenc_cins() As Field
			Get
				Return _NTVenc_cins
			End Get
			Set(value as Field)
				_NTVenc_cins = value
			End Set
		End Property
		''' <summary>
		''' Slot for the Byte column DtVenc_cins.
		''' </summary>
		Public Property DtVenc_cins() As Field
			Get
				Return _DtVenc_cins
			End Get
			Set(value as Field)
				_DtVenc_cins = value
			End Set
		End Property
		Public Property Tipo_cins() As Field
			Get
				Return _Tipo_cins
			End Get
			Set(value as Field)
				_Tipo_cins = value
			End Set
		End Property
		Public Property CoefProd_cins() As Field
			Get
				Return _CoefProd_cins
			End Get
			Set(value as Field)
				_CoefProd_cins = value
			End Set
		End Property
		Public Property CoefImProd_cins() As Field
			Get
				Return _CoefImProd_cins
			End Get
			Set(value as Field)
				_CoefImProd_cins = value
			End Set
		End Property
		Public Property DMT_cins() As Field
			Get
				Return _DMT_cins
			End Get
			Set(value as Field)
				_DMT_cins = value
			End Set
		End Property
		Public Property PrecoImProd_cins() As Field
			Get
				Return _PrecoImProd_cins
			End Get
			Set(value as Field)
				_PrecoImProd_cins = value
			End Set
		End Property
		Public Property CivilPes_cins() As Field
			Get
				Return _CivilPes_cins
			End Get
			Set(value as Field)
				_CivilPes_cins = value
			End Set
		End Property

    	''' <summary>
    	''' Slot spelled with a capital C, the spelling the typed property passes in.
    	''' </summary>
    	Public Property Anexos_Cins() As Field
			Get
				Return _Anexos_Cins
			End Get
			Set(value as Field)
				_Anexos_Cins = value
			End Set
    	End Property

		''' <summary>
		''' Slot for the last column, which AddNew and GetInfoData copy without a null check.
		''' </summary>
		Public Property Unid_cins() As Field
			Get
				Return _Unid_cins
			End Get
			Set(value as Field)
				_Unid_cins = value
			End Set
		End Property

		''' <summary>
		''' Backing fields, all Nothing until assigned through their properties.
		''' </summary>
		Private _Comp_cins As Field
		Private _Ins_cins As Field
		Private _Coef_cins As Field
		Private _Tins_cins As Field
		Private _Tvenc_cins As Field
		Private _Preco_cins As Field
		Private _Moeda_cins As Field
		Private _DtCot_cins As Field
		Private _Compra_cins As Field
		Private _Antec_cins As Field
		Private _Util_cins As Field
		Private _NCompra_cins As Field
		Private _Est_cins As Field
		Private _TPagto_cins As Field
		Private _Categ_cins As Field
		Private _IntExt_cins As Field
		Private _G1G2_cins As Field
		Private _Cap_cins As Field
		Private _Mao_cins As Field
		Private _Encargo_cins As Field
		Private _TCompra_cins As Field
		Private _NTVenc_cins As Field
		Private _DtVenc_cins As Field
		Private _Tipo_cins As Field
		Private _CoefProd_cins As Field
		Private _CoefImProd_cins As Field
		Private _DMT_cins As Field
		Private _PrecoImProd_cins As Field
		Private _CivilPes_cins As Field
		Private _Anexos_Cins As Field
		''' <summary>
		''' Last backing field, matching the last column in every list.
		''' </summary>
		Private _Unid_cins As Field

	End Class
#End Region
End class
