' Maps the SecuritizacaoCAP table onto an in-memory recordset entity and builds the SQL that reads
' and writes it. Rows come in through LoadFromSql, either unfiltered or by the NumSec_sca key. The
' typed and s_ accessors then read and write the current row through field handles cached in
' MyFields. Saves use GetInsertCommand, GetUpdateCommand and GetDeleteCommand, which take their
' parameters from CreateParameters or from the single key parameter, so the Parameters class,
' ColumnNames and CreateParameters must stay in the same order and spelling. The info-based
' AddNew, Insert, Alter and Delete move values between a SecuritizacaoCAPInfo and the row, and
' Delete also drops the key from the loaded rows. Where, Aggregate and Joins hand out builders
' that register filter, aggregate and join parameters on the entity's Query and cache one object
' per column until they are reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB

''' <summary>
''' Base entity for the SecuritizacaoCAP table. It holds one recordset of rows, with a typed and
''' a string accessor per column. It builds the insert, update and delete commands, and offers
''' where, aggregate and join builders. NumSec_sca is the only key and the only Integer column;
''' the other eighteen columns are text.
''' </summary>
Public MustInherit Class _SecuritizacaoCAP
	Inherits SqlClientEntity

	''' <summary>
	''' Per-instance cache of field handles. Each property passes its slot plus the column name
	''' to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' QuerySource must be set before any load or command builds SQL. Every statement here uses
	''' it as the table name, and each where parameter is registered under it.
	''' </summary>
	Public Sub New() 
		' The name is stored bare. LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand wrap it
		' in square brackets when they splice it into SQL, while LoadAll appends it exactly as
		' stored, so the table name here has to work in both forms. The where builder also passes
		' this same text to AddWhereParemeter as the source each filter belongs to.
		Me.QuerySource = "SecuritizacaoCAP"
	End Sub

	''' <summary>
	''' Overrides only to forward to the base class. Calling AddNew with no arguments therefore
	''' appends a blank row and leaves every column, the key included, for the caller to fill before
	''' a save.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
			
	''' <summary>
	''' Reads every row of the table with no filter and no key. The Boolean comes straight from
	''' LoadFromSql, so its meaning on an empty table or a failed query is the one the base class
	''' gives it.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The statement has no placeholders, so Nothing is passed as the parameter list.
		Dim parameters As ListDictionary = Nothing

		' SELECT * returns columns in the table's own order. The accessors below find each column
		' by name through GetField, so that order does not matter to them.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the rows matching one NumSec_sca. The parameter list holds only the key, matching
	''' GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumSec_sca As Integer) As Boolean

		' A new list on each call, so a key from an earlier load never reaches this query's
		' declaration or its binding.
		Dim parameters As ListDictionary = New ListDictionary()
		
		Dim PrimaryKey As String = ""

			' The ListDictionary key is the ADO parameter object built by the Parameters class,
			' and the entry value is the Integer argument. With NumSec_sca = 42, the one entry
			' pairs the Int parameter @NumSec_sca with 42, and both CriaDeclaracaoParametros and
			' LoadFromSql read that single entry.
			parameters.Add(_SecuritizacaoCAP.Parameters.NumSec_sca, NumSec_sca)

	Dim strSQLParametersDeclaration As String
	' The text from CriaDeclaracaoParametros goes ahead of the SELECT. The same ListDictionary
	' is passed to LoadFromSql, so the SQL prefix and the bound value come from one parameter
	' set.
	strSQLParametersDeclaration = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
	' Built up by concatenation so the declaration text always stands first, ahead of the SELECT
	' keyword.
	Dim strSQLToLoadByPrimaryKey As String = ""
	strSQLToLoadByPrimaryKey += strSQLParametersDeclaration

	' WHERE is followed by a space, so the filter text that GetWherePrimaryKey returns can be
	' appended directly without a separator.
	strSQLToLoadByPrimaryKey += "SELECT * FROM [" & Me.QuerySource & "] WHERE "
       ' GetWherePrimaryKey supplies the filter from the key fields. The table name is bracketed
       ' here because it is spliced into the text.
       PrimaryKey =MyBase.GetWherePrimaryKey()
	' Only the key filter follows WHERE; no ORDER BY or other clause is added, so with duplicate
	' keys the row order is whatever the database returns.
	strSQLToLoadByPrimaryKey += PrimaryKey

	' The result is whatever LoadFromSql reports; a key with no row still runs the query.
	Return MyBase.LoadFromSql(strSQLToLoadByPrimaryKey, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' These strings are the table's column names. They are used for null checks and as filter,
	''' aggregate and join keys, so a renamed column must change here too.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const NumSec_sca As String = "NumSec_sca"
		''' <summary>
		''' First of the eighteen text columns. Each constant equals its Parameters name without the
		''' leading @, which is how GetInsertCommand derives bracketed column names and how
		''' AddJoinCondition's bare key lines up with the TearOffJoinParameter key.
		''' </summary>
		Public Const CapPrincipal_sca As String = "CapPrincipal_sca"
		Public Const CapJuros_sca As String = "CapJuros_sca"
		Public Const CapCorrecao_sca As String = "CapCorrecao_sca"
		Public Const CapMulta_sca As String = "CapMulta_sca"
		Public Const CapJurosAtr_sca As String = "CapJurosAtr_sca"
		Public Const CapCorrecaoAtr_sca As String = "CapCorrecaoAtr_sca"
		Public Const CapAcrescimo_sca As String = "CapAcrescimo_sca"
		Public Const CapDesconto_sca As String = "CapDesconto_sca"
		Public Const CapDescontoAntec_sca As String = "CapDescontoAntec_sca"
		Public Const CapTaxaBol_sca As String = "CapTaxaBol_sca"
		Public Const CapDescontoCusta_sca As String = "CapDescontoCusta_sca"
		Public Const CapRepasse_sca As String = "CapRepasse_sca"
		''' <summary>
		''' Constants here are also the keys of join conditions built through TearOffJoinParameter,
		''' so a misspelled value would create a second condition instead of finding the first.
		''' </summary>
		Public Const CapDescontoCondicional_sca As String = "CapDescontoCondicional_sca"
		''' <summary>
		''' The five FluxoPGTO constants sit together at the end, in the same order CreateParameters
		''' appends their parameters, fifteenth to nineteenth.
		''' </summary>
		Public Const CapPrincipalFluxoPGTO_sca As String = "CapPrincipalFluxoPGTO_sca"
		Public Const CapJurosFluxoPGTO_sca As String = "CapJurosFluxoPGTO_sca"
		Public Const CapCorrecaoFluxoPGTO_sca As String = "CapCorrecaoFluxoPGTO_sca"
		Public Const CapMultaFluxoPGTO_sca As String = "CapMultaFluxoPGTO_sca"
		''' <summary>
		''' Last column in the list; CreateParameters uses the same order, so it is also the last
		''' column and the last placeholder in the INSERT.
		''' </summary>
		Public Const CapJurosAtrFluxoPGTO_sca As String = "CapJurosAtrFluxoPGTO_sca"

	End Class

	''' <summary>
	''' ComVisible(False) keeps this nested class out of the COM type library. COM callers reach the
	''' column names through ColumnNamesCOM, which returns the COM-visible mirror class instead.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' The key parameter is Int, with size 0 because the type has a fixed width.
		''' </summary>
		Public Shared ReadOnly Property NumSec_sca() As UAUADODB.Parameter
			Get
				' The name is @ followed by the exact column name. GetInsertCommand and
				' AddJoinCondition both strip the @ to recover the column, so a different prefix
				' or spelling here would produce a wrong column in the INSERT and a wrong join
				' key.
				Return UAUADODBUtil.CriaADODBAParameter("@NumSec_sca", SqlDbType.Int, 0)
			End Get
		End Property
		''' <summary>
		''' Every amount parameter is VarChar of 30, matching the String properties. Amounts
		''' travel as text and must fit 30 characters. Each read calls CriaADODBAParameter again
		''' instead of returning a stored field.
		''' </summary>
		Public Shared ReadOnly Property CapPrincipal_sca() As UAUADODB.Parameter
			Get
				' Same naming rule as the key: @CapPrincipal_sca becomes [CapPrincipal_sca] in the
				' INSERT column list, and it is the second parameter CreateParameters appends, so
				' it binds to the second question mark.
				Return UAUADODBUtil.CriaADODBAParameter("@CapPrincipal_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		''' <summary>
		''' Third in CreateParameters, right after CapPrincipal_sca, so the third question mark of
		''' the INSERT binds it.
		''' </summary>
		Public Shared ReadOnly Property CapJuros_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapJuros_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapCorrecao_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapMulta_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapMulta_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapJurosAtr_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapCorrecaoAtr_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		''' <summary>
		''' Eighth in CreateParameters; in the INSERT it pairs with the eighth bracketed column and
		''' the eighth question mark.
		''' </summary>
		Public Shared ReadOnly Property CapAcrescimo_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapDesconto_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapDesconto_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapDescontoAntec_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapTaxaBol_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapDescontoCusta_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapRepasse_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapDescontoCondicional_sca() As UAUADODB.Parameter
			Get
				' Fourteenth in CreateParameters, the last amount before the five FluxoPGTO
				' parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapPrincipalFluxoPGTO_sca() As UAUADODB.Parameter
			Get
				' Fifteenth in CreateParameters and the first of the FluxoPGTO group, which fills
				' positions fifteen to nineteen.
				Return UAUADODBUtil.CriaADODBAParameter("@CapPrincipalFluxoPGTO_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapJurosFluxoPGTO_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapJurosFluxoPGTO_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapCorrecaoFluxoPGTO_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoFluxoPGTO_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CapMultaFluxoPGTO_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapMultaFluxoPGTO_sca", SqlDbType.VarChar, 30)
			End Get
		End Property
		''' <summary>
		''' Last parameter appended by CreateParameters, so in the INSERT it pairs with the
		''' nineteenth and final question mark.
		''' </summary>
		Public Shared ReadOnly Property CapJurosAtrFluxoPGTO_sca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapJurosAtrFluxoPGTO_sca", SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Constants in a nested class cannot be reached from
    ''' COM, so each one is exposed as a read-only instance property returning the same string.
    ''' </summary>
    <ComClass()> _
	Public Class SecuritizacaoCAPColumnNames

		''' <summary>
		''' Returns the ColumnNames constant itself, so COM and .NET callers receive identical text
		''' for each column.
		''' </summary>
		Public ReadOnly Property NumSec_sca() As String
			Get
				Return ColumnNames.NumSec_sca
			End Get
		End Property
		''' <summary>
		''' A changed constant flows through here automatically, but a new column needs a new
		''' property added to this class by hand.
		''' </summary>
		Public ReadOnly Property CapPrincipal_sca() As String
			Get
				Return ColumnNames.CapPrincipal_sca
			End Get
		End Property
		Public ReadOnly Property CapJuros_sca() As String
			Get
				Return ColumnNames.CapJuros_sca
			End Get
		End Property
		Public ReadOnly Property CapCorrecao_sca() As String
			Get
				Return ColumnNames.CapCorrecao_sca
			End Get
		End Property
		Public ReadOnly Property CapMulta_sca() As String
			Get
				Return ColumnNames.CapMulta_sca
			End Get
		End Property
		Public ReadOnly Property CapJurosAtr_sca() As String
			Get
				Return ColumnNames.CapJurosAtr_sca
			End Get
		End Property
		Public ReadOnly Property CapCorrecaoAtr_sca() As String
			Get
				Return ColumnNames.CapCorrecaoAtr_sca
			End Get
		End Property
		Public ReadOnly Property CapAcrescimo_sca() As String
			Get
				Return ColumnNames.CapAcrescimo_sca
			End Get
		End Property
		Public ReadOnly Property CapDesconto_sca() As String
			Get
				Return ColumnNames.CapDesconto_sca
			End Get
		End Property
		Public ReadOnly Property CapDescontoAntec_sca() As String
			Get
				Return ColumnNames.CapDescontoAntec_sca
			End Get
		End Property
		Public ReadOnly Property CapTaxaBol_sca() As String
			Get
				Return ColumnNames.CapTaxaBol_sca
			End Get
		End Property
		Public ReadOnly Property CapDescontoCusta_sca() As String
			Get
				Return ColumnNames.CapDescontoCusta_sca
			End Get
		End Property
		Public ReadOnly Property CapRepasse_sca() As String
			Get
				Return ColumnNames.CapRepasse_sca
			End Get
		End Property
		Public ReadOnly Property CapDescontoCondicional_sca() As String
			Get
				Return ColumnNames.CapDescontoCondicional_sca
			End Get
		End Property
		Public ReadOnly Property CapPrincipalFluxoPGTO_sca() As String
			Get
				Return ColumnNames.CapPrincipalFluxoPGTO_sca
			End Get
		End Property
		Public ReadOnly Property CapJurosFluxoPGTO_sca() As String
			Get
				Return ColumnNames.CapJurosFluxoPGTO_sca
			End Get
		End Property
		Public ReadOnly Property CapCorrecaoFluxoPGTO_sca() As String
			Get
				Return ColumnNames.CapCorrecaoFluxoPGTO_sca
			End Get
		End Property
		Public ReadOnly Property CapMultaFluxoPGTO_sca() As String
			Get
				Return ColumnNames.CapMultaFluxoPGTO_sca
			End Get
		End Property
		Public ReadOnly Property CapJurosAtrFluxoPGTO_sca() As String
			Get
				Return ColumnNames.CapJurosAtrFluxoPGTO_sca
			End Get
		End Property

	End Class

	''' <summary>
	''' One slot per column, named like the column. A new column needs a slot here as well as
	''' its accessors.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each slot starts as Nothing and is handed, together with the column name, to the base
		''' class's GetField by both accessors of the matching column, so the typed property and its
		''' s_ string view share one slot.
		''' </summary>
		Public Property NumSec_sca As UAUADODB.Field
		Public Property CapPrincipal_sca As UAUADODB.Field
		Public Property CapJuros_sca As UAUADODB.Field
		Public Property CapCorrecao_sca As UAUADODB.Field
		Public Property CapMulta_sca As UAUADODB.Field
		Public Property CapJurosAtr_sca As UAUADODB.Field
		Public Property CapCorrecaoAtr_sca As UAUADODB.Field
		Public Property CapAcrescimo_sca As UAUADODB.Field
		Public Property CapDesconto_sca As UAUADODB.Field
		Public Property CapDescontoAntec_sca As UAUADODB.Field
		Public Property CapTaxaBol_sca As UAUADODB.Field
		Public Property CapDescontoCusta_sca As UAUADODB.Field
		Public Property CapRepasse_sca As UAUADODB.Field
		Public Property CapDescontoCondicional_sca As UAUADODB.Field
		Public Property CapPrincipalFluxoPGTO_sca As UAUADODB.Field
		Public Property CapJurosFluxoPGTO_sca As UAUADODB.Field
		Public Property CapCorrecaoFluxoPGTO_sca As UAUADODB.Field
		Public Property CapMultaFluxoPGTO_sca As UAUADODB.Field
		Public Property CapJurosAtrFluxoPGTO_sca As UAUADODB.Field
	End Class

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs; from then on the same mirror object is
	''' returned on every call for this entity.
	''' </summary>
	Private m_SecuritizacaoCAPColumnNames As SecuritizacaoCAPColumnNames
       ''' <summary>
       ''' A single instance is built on the first call and reused afterwards.
       ''' </summary>
       Public Function ColumnNamesCOM() As SecuritizacaoCAPColumnNames
           If m_SecuritizacaoCAPColumnNames Is Nothing Then
               m_SecuritizacaoCAPColumnNames = New SecuritizacaoCAPColumnNames()
           End If
           Return m_SecuritizacaoCAPColumnNames
       End Function


	''' <summary>
	''' The getter and setter both locate the field by the literal NumSec_sca and the shared
	''' MyFields slot. s_NumSec_sca reaches the column through the same slot, so the two views
	''' always see the same value on the current row.
	''' </summary>
	Public Overridable Property NumSec_sca() As Integer
		Get
			' GetInteger turns the field value into an Integer. A NULL key is not tested here;
			' s_NumSec_sca checks IsColumnNull first and only then reads the value as text.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSec_sca, "NumSec_sca"))
		End Get
		Set(ByVal value As Integer)
			' Writes the Integer into the current row's field. Text passed through s_NumSec_sca
			' ends up here as well, after SetIntegerAsString has converted it.
			Me.SetInteger(MyBase.GetField(Me.fields.NumSec_sca, "NumSec_sca"),value)
		End Set
	End Property

	''' <summary>
	''' Amounts are carried as plain text. This class neither parses nor formats them, so the row
	''' keeps exactly the string the caller sets, and the VarChar(30) parameter bounds its length
	''' when it is saved.
	''' </summary>
	Public Overridable Property CapPrincipal_sca() As String
		Get
			' GetString reads the field as stored; a NULL column is not filtered out here, so
			' callers who must tell NULL apart use IsColumnNull or the s_ property.
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapPrincipal_sca, "CapPrincipal_sca"))
		End Get
		Set(ByVal value As String)
			' This setter has no empty-text check: assigning an empty string stores empty text,
			' while s_CapPrincipal_sca would turn the same input into NULL.
			Me.SetString(MyBase.GetField(Me.fields.CapPrincipal_sca, "CapPrincipal_sca"),value)
		End Set
	End Property

	''' <summary>
	''' Same shape as CapPrincipal_sca. The literal passed to GetField and the ColumnNames constant
	''' used in the s_ null check must spell the same column.
	''' </summary>
	Public Overridable Property CapJuros_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapJuros_sca, "CapJuros_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapJuros_sca, "CapJuros_sca"),value)
		End Set
	End Property

	''' <summary>
	''' AddNew(info) writes this property only when the info's column is not NULL, and GetInfoData
	''' reads it only when the row's column is not NULL, so NULLs move between info and row without
	''' passing through this accessor.
	''' </summary>
	Public Overridable Property CapCorrecao_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecao_sca, "CapCorrecao_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapCorrecao_sca, "CapCorrecao_sca"),value)
		End Set
	End Property

	''' <summary>
	''' Each amount property pairs with one Parameters entry and one MyFields slot of the same name;
	''' renaming a column means renaming all three together with the ColumnNames constant.
	''' </summary>
	Public Overridable Property CapMulta_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapMulta_sca, "CapMulta_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapMulta_sca, "CapMulta_sca"),value)
		End Set
	End Property

	Public Overridable Property CapJurosAtr_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapJurosAtr_sca, "CapJurosAtr_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapJurosAtr_sca, "CapJurosAtr_sca"),value)
		End Set
	End Property

	Public Overridable Property CapCorrecaoAtr_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecaoAtr_sca, "CapCorrecaoAtr_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapCorrecaoAtr_sca, "CapCorrecaoAtr_sca"),value)
		End Set
	End Property

	Public Overridable Property CapAcrescimo_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapAcrescimo_sca, "CapAcrescimo_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapAcrescimo_sca, "CapAcrescimo_sca"),value)
		End Set
	End Property

	Public Overridable Property CapDesconto_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapDesconto_sca, "CapDesconto_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapDesconto_sca, "CapDesconto_sca"),value)
		End Set
	End Property

	Public Overridable Property CapDescontoAntec_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapDescontoAntec_sca, "CapDescontoAntec_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapDescontoAntec_sca, "CapDescontoAntec_sca"),value)
		End Set
	End Property

	''' <summary>
	''' The literal passed to GetField must match the MyFields slot name only by convention; what
	''' links them in code is the slot passed alongside it.
	''' </summary>
	Public Overridable Property CapTaxaBol_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapTaxaBol_sca, "CapTaxaBol_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapTaxaBol_sca, "CapTaxaBol_sca"),value)
		End Set
	End Property

	Public Overridable Property CapDescontoCusta_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapDescontoCusta_sca, "CapDescontoCusta_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapDescontoCusta_sca, "CapDescontoCusta_sca"),value)
		End Set
	End Property

	Public Overridable Property CapRepasse_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapRepasse_sca, "CapRepasse_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapRepasse_sca, "CapRepasse_sca"),value)
		End Set
	End Property

	Public Overridable Property CapDescontoCondicional_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapDescontoCondicional_sca, "CapDescontoCondicional_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapDescontoCondicional_sca, "CapDescontoCondicional_sca"),value)
		End Set
	End Property

	''' <summary>
	''' First of the five FluxoPGTO accessors; they follow the same text pattern as the other
	''' amounts and differ only in column name and slot.
	''' </summary>
	Public Overridable Property CapPrincipalFluxoPGTO_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapPrincipalFluxoPGTO_sca, "CapPrincipalFluxoPGTO_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapPrincipalFluxoPGTO_sca, "CapPrincipalFluxoPGTO_sca"),value)
		End Set
	End Property

	Public Overridable Property CapJurosFluxoPGTO_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapJurosFluxoPGTO_sca, "CapJurosFluxoPGTO_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapJurosFluxoPGTO_sca, "CapJurosFluxoPGTO_sca"),value)
		End Set
	End Property

	Public Overridable Property CapCorrecaoFluxoPGTO_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecaoFluxoPGTO_sca, "CapCorrecaoFluxoPGTO_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapCorrecaoFluxoPGTO_sca, "CapCorrecaoFluxoPGTO_sca"),value)
		End Set
	End Property

	Public Overridable Property CapMultaFluxoPGTO_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapMultaFluxoPGTO_sca, "CapMultaFluxoPGTO_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapMultaFluxoPGTO_sca, "CapMultaFluxoPGTO_sca"),value)
		End Set
	End Property

	Public Overridable Property CapJurosAtrFluxoPGTO_sca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapJurosAtrFluxoPGTO_sca, "CapJurosAtrFluxoPGTO_sca"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(Me.fields.CapJurosAtrFluxoPGTO_sca, "CapJurosAtrFluxoPGTO_sca"),value)
		End Set
	End Property


	''' <summary>
	''' String view of the key. A NULL key reads as empty text, and setting empty text writes
	''' NULL instead of a number. Any other text goes through SetIntegerAsString into the
	''' Integer property.
	''' </summary>
	Public Overridable Property s_NumSec_sca() As String
		Get
			' Tests NULL by the ColumnNames constant while the read below uses the literal name,
			' so both must stay in step when the column is renamed.
			If Me.IsColumnNull(ColumnNames.NumSec_sca) Then
				Return String.Empty
			Else
				' Reached only for a non-NULL key; the text comes from GetIntegerAsString, and
				' this property adds no formatting of its own.
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSec_sca, "NumSec_sca"))
			End If
		End Get
		Set(ByVal value As String)
			' Under VB string comparison Nothing equals String.Empty, so assigning Nothing takes
			' this branch too and writes NULL. Whitespace such as a single space is not empty and
			' goes on to the conversion branch.
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.NumSec_sca)
			Else
				' Text goes through SetIntegerAsString and then the typed NumSec_sca setter, so
				' the write ends in SetInteger on the same field handle as a direct Integer
				' assignment.
				Me.NumSec_sca = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of the amount. NULL reads as empty text, and empty text is written as NULL,
	''' so an empty amount cannot be stored through this property; it becomes NULL. The same
	''' rule holds for every s_ amount property below.
	''' </summary>
	Public Overridable Property s_CapPrincipal_sca() As String
		Get
			' A NULL amount returns String.Empty here without calling GetStringAsString at all.
			If Me.IsColumnNull(ColumnNames.CapPrincipal_sca) Then
				Return String.Empty
			Else
				' Reached only for a non-NULL column; GetStringAsString supplies the text returned
				' to the caller.
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapPrincipal_sca, "CapPrincipal_sca"))
			End If
		End Get
		Set(ByVal value As String)
			' Nothing compares equal to String.Empty in VB, so assigning Nothing also stores NULL.
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapPrincipal_sca)
			Else
				' Non-empty text passes through SetStringAsString and then the typed setter, so it
				' lands in the same field as a direct CapPrincipal_sca assignment.
				Me.CapPrincipal_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapJuros_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapJuros_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapJuros_sca, "CapJuros_sca"))
			End If
		End Get
		Set(ByVal value As String)
			' A single space is not equal to String.Empty, so " " is stored as text rather than
			' NULL; only the exact empty string or Nothing produces NULL.
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapJuros_sca)
			Else
				Me.CapJuros_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapCorrecao_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapCorrecao_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapCorrecao_sca, "CapCorrecao_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapCorrecao_sca)
			Else
				Me.CapCorrecao_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapMulta_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapMulta_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapMulta_sca, "CapMulta_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapMulta_sca)
			Else
				Me.CapMulta_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapJurosAtr_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapJurosAtr_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapJurosAtr_sca, "CapJurosAtr_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapJurosAtr_sca)
			Else
				Me.CapJurosAtr_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapCorrecaoAtr_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapCorrecaoAtr_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapCorrecaoAtr_sca, "CapCorrecaoAtr_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapCorrecaoAtr_sca)
			Else
				Me.CapCorrecaoAtr_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapAcrescimo_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapAcrescimo_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapAcrescimo_sca, "CapAcrescimo_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapAcrescimo_sca)
			Else
				Me.CapAcrescimo_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapDesconto_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapDesconto_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapDesconto_sca, "CapDesconto_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapDesconto_sca)
			Else
				Me.CapDesconto_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapDescontoAntec_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapDescontoAntec_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapDescontoAntec_sca, "CapDescontoAntec_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapDescontoAntec_sca)
			Else
				Me.CapDescontoAntec_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapTaxaBol_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapTaxaBol_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapTaxaBol_sca, "CapTaxaBol_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapTaxaBol_sca)
			Else
				Me.CapTaxaBol_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapDescontoCusta_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapDescontoCusta_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapDescontoCusta_sca, "CapDescontoCusta_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapDescontoCusta_sca)
			Else
				Me.CapDescontoCusta_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapRepasse_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapRepasse_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapRepasse_sca, "CapRepasse_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapRepasse_sca)
			Else
				Me.CapRepasse_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapDescontoCondicional_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapDescontoCondicional_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapDescontoCondicional_sca, "CapDescontoCondicional_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapDescontoCondicional_sca)
			Else
				Me.CapDescontoCondicional_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapPrincipalFluxoPGTO_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapPrincipalFluxoPGTO_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapPrincipalFluxoPGTO_sca, "CapPrincipalFluxoPGTO_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapPrincipalFluxoPGTO_sca)
			Else
				Me.CapPrincipalFluxoPGTO_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapJurosFluxoPGTO_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapJurosFluxoPGTO_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapJurosFluxoPGTO_sca, "CapJurosFluxoPGTO_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapJurosFluxoPGTO_sca)
			Else
				Me.CapJurosFluxoPGTO_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapCorrecaoFluxoPGTO_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapCorrecaoFluxoPGTO_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapCorrecaoFluxoPGTO_sca, "CapCorrecaoFluxoPGTO_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapCorrecaoFluxoPGTO_sca)
			Else
				Me.CapCorrecaoFluxoPGTO_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapMultaFluxoPGTO_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapMultaFluxoPGTO_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapMultaFluxoPGTO_sca, "CapMultaFluxoPGTO_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapMultaFluxoPGTO_sca)
			Else
				Me.CapMultaFluxoPGTO_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapJurosAtrFluxoPGTO_sca() As String
		Get
			If Me.IsColumnNull(ColumnNames.CapJurosAtrFluxoPGTO_sca) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapJurosAtrFluxoPGTO_sca, "CapJurosAtrFluxoPGTO_sca"))
			End If
		End Get
		Set(ByVal value As String)
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CapJurosAtrFluxoPGTO_sca)
			Else
				Me.CapJurosAtrFluxoPGTO_sca = Me.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Nothing until Where is first read. The WhereClause created then holds a reference back to
	''' this entity and is reused for every later read.
	''' </summary>
	Private m_whereClause As WhereClause = Nothing
	''' <summary>
	''' One WhereClause per entity, built on first use. Its cached parameters stay in place
	''' across loads until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If m_whereClause Is Nothing Then
				' Passes Me so the clause's TearOff can reach this entity's Query and QuerySource
				' when it registers filters.
				m_whereClause = New WhereClause(Me)
			End If
			Return m_whereClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read. It is separate from the where cache, so resetting one
	''' leaves the other in place.
	''' </summary>
	Private m_aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' One AggregateClause per entity, built on first use. Its cached parameters stay until
	''' AggregateClauseReset runs.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If m_aggregateClause Is Nothing Then
				' Same construction as Where: the clause gets this entity so its TearOff can
				' register aggregates on the entity's Query.
				m_aggregateClause = New AggregateClause(Me)
			End If
			Return m_aggregateClause
		End Get
	End Property

	''' <summary>
	''' The INSERT lists all nineteen columns, the key included, so NumSec_sca must be set on
	''' the row before saving. Nothing here reads back a generated key.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new command on every call, so no parameter objects or values from an earlier save
		' remain attached.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		' The column list and the placeholder list grow side by side in the loop below, one entry
		' per parameter.
		Dim strSQLColunas As StringBuilder = New StringBuilder()
		Dim strSQLParametros As StringBuilder = New StringBuilder()
	
		' adCmdText marks CommandText as a SQL statement rather than a stored procedure or a table
		' name.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Must run before the loop, which reads the parameters back from cmd.Parameters. Without
		' it both builders stay empty and ToString(0, Length - 1) receives a length of -1, which
		' StringBuilder rejects.
		Me.CreateParameters(cmd)
	
		' Collection order is the Append order in CreateParameters, key first.
		For Each iParam As UAUADODB.Parameter In cmd.Parameters
			strSQLColunas.Append("[")
			' The column name is the parameter name with every "@" removed. Each name in the
			' Parameters class must therefore be "@" plus the exact column name;
			' "@CapJuros_sca" becomes [CapJuros_sca].
			strSQLColunas.Append(iParam.Name.Replace("@", ""))
			strSQLColunas.Append("],")
			' One positional question mark per parameter; the comma after the last one is trimmed
			' when the statement is formatted.
			strSQLParametros.Append("?,")
		Next
	
		' The column list and the placeholder list come from one loop over cmd.Parameters, so
		' the Nth bracketed column always pairs with the Nth question mark. The placeholders
		' are positional, so values bind in the order CreateParameters appended them, not by
		' name. ToString(0, Length - 1) drops the trailing comma. With three parameters the
		' pieces would be "[NumSec_sca],[CapPrincipal_sca],[CapJuros_sca]" and "?,?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLColunas.ToString(0, strSQLColunas.Length - 1), strSQLParametros.ToString(0, strSQLParametros.Length - 1))			
	
		' The returned command carries all nineteen parameters; no value is assigned to any of
		' them in this method.
		Return cmd

	End Function

	''' <summary>
	''' Update uses the same nineteen parameters, and GetSQLUpdate builds its text from that
	''' collection. Its parameter order is therefore the one CreateParameters sets.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		' A fresh command per call, as for the insert.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Runs before GetSQLUpdate, which builds its text from cmd.Parameters; called the other
		' way round it would see an empty collection.
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Delete binds only the key parameter. The declaration text goes first, then the DELETE
	''' filtered by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strSQLDeclaracao As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		' Plain SQL text, as for insert and update.
		cmd.CommandType = CommandTypeEnum.adCmdText

 			' The Parameters property is read here, not taken from CreateParameters, so the delete
 			' command holds exactly one parameter.
 			cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.NumSec_sca)

           ' Here CriaDeclaracaoParametros is given the command itself, whereas LoadByPrimaryKey
           ' gives it a ListDictionary; either way its output opens the statement.
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The += keeps the declaration text just assigned; a plain = would drop it and leave the
		' DELETE without its parameter declaration.
		cmd.CommandText  += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd

	End Function

	''' <summary>
	''' Appends all nineteen parameters, key first. Insert and update both depend on this order.
	''' A new column needs a Parameters property, a ColumnNames constant and an Append here, all
	''' in the matching place.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

 			' Key first, so with the INSERT's positional placeholders the first question mark
 			' binds @NumSec_sca.
 			cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.NumSec_sca)
		' The amounts follow in the same order as ColumnNames, MyFields and the accessors,
		' CapPrincipal_sca first.
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapPrincipal_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapJuros_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapCorrecao_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapMulta_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapJurosAtr_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapCorrecaoAtr_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapAcrescimo_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapDesconto_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapDescontoAntec_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapTaxaBol_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapDescontoCusta_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapRepasse_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapDescontoCondicional_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapPrincipalFluxoPGTO_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapJurosFluxoPGTO_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapCorrecaoFluxoPGTO_sca)
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapMultaFluxoPGTO_sca)
		' Nineteenth and last parameter. Moving any Append here reorders the INSERT column list
		' and its placeholders together, since both come from this one collection.
		cmd.Parameters.Append(_SecuritizacaoCAP.Parameters.CapJurosAtrFluxoPGTO_sca)

	End Sub
	
	''' <summary>
	''' The single key column. The key filter, FindByPrimaryKey and the delete command all build
	''' on this list, and it must name the same column as the NumSec_sca parameter.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Written as a literal rather than ColumnNames.NumSec_sca, so a column rename has to
		' change this string as well.
		Return New String() {"NumSec_sca"}
	End Function

	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the first row, zero-based. With
	''' five rows, Index 2 rewinds and moves twice, landing on the third row. Every call starts
	''' over from the first row, so reaching index N costs N moves.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	   ' With an empty recordset RowCount is 0, so any Index of zero or more lands here: Rewind
	   ' runs and the loop 0 To -2 does not execute.
	   If (Index >= Me.RowCount) Then
	      Me.Rewind()
	      ' An Index equal to or above RowCount moves RowCount - 1 times, which ends on the
	      ' last row. With five rows, Index 7 makes four moves.
	      For i As Integer = 0 To RowCount -2
	         Me.MoveNext()
	      Next
	   Else
	      ' Zero or a negative Index leaves the cursor on the first row.
	      If (Index <= 0) Then
	         ' Negative indexes are not rejected; Index -3 behaves exactly like 0.
	         Me.Rewind()
	      Else
			Me.Rewind()
	         ' Runs Index times: Index 1 loops once, 0 To 0, and ends on the second row.
	         For i As Integer = 0 To Index-1
				Me.MoveNext()
	         Next
	      End If
	   End If
	End Sub

	''' <summary>
	''' Runs the not-null checks before AddNew, Insert and Alter write anything.
	''' </summary>
	Private Sub ValidaDados(ByVal objSecuritizacaoCAPInfo As SecuritizacaoCAPInfo)
		' Failures surface only as exceptions; there is no Boolean result for callers to check.
		Try
			' All checks are delegated to ValidaDadosNotNull; AddNew, Insert and Alter call this
			' before touching the row or the database.
			ValidaDadosNotNull(objSecuritizacaoCAPInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Called first by both Delete overloads with the key about to be removed, so any exception
	''' raised here stops the delete before the base class runs.
	''' </summary>
	Private Sub ValidaDELETE(ByVal NumSec_sca As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objSecuritizacaoCAPInfo As SecuritizacaoCAPInfo)
		' The exception below is raised only when this text is not empty.
		Dim strMensagem As String = ""
		Try
			If strMensagem <> "" Then
				' The collected text is passed as the second argument of
				' ExceptionValoresInvalidos, with an empty first argument.
				Throw New ExceptionValoresInvalidos("", strMensagem)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Fills the current row from an info object, either a newly appended row or, when the key
	''' is already loaded, the row the lookup left current. Nothing is saved here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objSecuritizacaoCAPInfo As SecuritizacaoCAPInfo)
		Try
			' Runs before any lookup or AddNew, so a validation failure leaves the recordset
			' position and contents as they were.
			ValidaDados(objSecuritizacaoCAPInfo)
			' With rows already loaded, this works as an upsert on the in-memory set.
			' FindByPrimaryKey looks for the key, and a new row is appended only when the view
			' ends at EOF. Otherwise no row is added, and the assignments below write to the
			' current row. With no rows loaded, a new row is always appended.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objSecuritizacaoCAPInfo)
				' DefaultView is cast to the ADO RecordsetClass to read EOF; Delete and
				' GetInfoData use the same cast.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key is copied without a null check, so the row always takes the info's
			' NumSec_sca.
			NumSec_sca = objSecuritizacaoCAPInfo.NumSec_sca

			' A NULL in the info is carried over with SetColumnNull instead of through the
			' String property. That keeps a NULL amount NULL in the row; the same pattern
			' repeats for every amount column below.
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapPrincipal_sca) Then
				' The column name comes from the info's own ColumnNames(), so the info and this
				' entity must use identical column names for the NULL to land on the right field.
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapPrincipal_sca)
			Else
				' A non-NULL value goes through the typed property, not the s_ one, so an empty
				' string from the info is stored as empty text rather than turned into NULL.
				CapPrincipal_sca = objSecuritizacaoCAPInfo.CapPrincipal_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapJuros_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapJuros_sca)
			Else
				CapJuros_sca = objSecuritizacaoCAPInfo.CapJuros_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapCorrecao_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapCorrecao_sca)
			Else
				CapCorrecao_sca = objSecuritizacaoCAPInfo.CapCorrecao_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapMulta_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapMulta_sca)
			Else
				CapMulta_sca = objSecuritizacaoCAPInfo.CapMulta_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapJurosAtr_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapJurosAtr_sca)
			Else
				CapJurosAtr_sca = objSecuritizacaoCAPInfo.CapJurosAtr_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapCorrecaoAtr_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapCorrecaoAtr_sca)
			Else
				CapCorrecaoAtr_sca = objSecuritizacaoCAPInfo.CapCorrecaoAtr_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapAcrescimo_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapAcrescimo_sca)
			Else
				CapAcrescimo_sca = objSecuritizacaoCAPInfo.CapAcrescimo_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapDesconto_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapDesconto_sca)
			Else
				CapDesconto_sca = objSecuritizacaoCAPInfo.CapDesconto_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapDescontoAntec_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapDescontoAntec_sca)
			Else
				CapDescontoAntec_sca = objSecuritizacaoCAPInfo.CapDescontoAntec_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapTaxaBol_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapTaxaBol_sca)
			Else
				CapTaxaBol_sca = objSecuritizacaoCAPInfo.CapTaxaBol_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapDescontoCusta_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapDescontoCusta_sca)
			Else
				CapDescontoCusta_sca = objSecuritizacaoCAPInfo.CapDescontoCusta_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapRepasse_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapRepasse_sca)
			Else
				CapRepasse_sca = objSecuritizacaoCAPInfo.CapRepasse_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapDescontoCondicional_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapDescontoCondicional_sca)
			Else
				CapDescontoCondicional_sca = objSecuritizacaoCAPInfo.CapDescontoCondicional_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapPrincipalFluxoPGTO_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapPrincipalFluxoPGTO_sca)
			Else
				CapPrincipalFluxoPGTO_sca = objSecuritizacaoCAPInfo.CapPrincipalFluxoPGTO_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapJurosFluxoPGTO_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapJurosFluxoPGTO_sca)
			Else
				CapJurosFluxoPGTO_sca = objSecuritizacaoCAPInfo.CapJurosFluxoPGTO_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapCorrecaoFluxoPGTO_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapCorrecaoFluxoPGTO_sca)
			Else
				CapCorrecaoFluxoPGTO_sca = objSecuritizacaoCAPInfo.CapCorrecaoFluxoPGTO_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapMultaFluxoPGTO_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapMultaFluxoPGTO_sca)
			Else
				CapMultaFluxoPGTO_sca = objSecuritizacaoCAPInfo.CapMultaFluxoPGTO_sca
			End If
			If objSecuritizacaoCAPInfo.IsColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapJurosAtrFluxoPGTO_sca) Then
				MyBase.SetColumnNull(objSecuritizacaoCAPInfo.ColumnNames().CapJurosAtrFluxoPGTO_sca)
			Else
				CapJurosAtrFluxoPGTO_sca = objSecuritizacaoCAPInfo.CapJurosAtrFluxoPGTO_sca
			End If
		Catch ex As Exception
			' Assignments made before a failure are not undone, so an exception partway through
			' leaves the current row with the columns already written.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before MyBase.Insert, so an exception from it stops the insert.
	''' </summary>
	Public Overloads Sub Insert(ByVal objSecuritizacaoCAPInfo As SecuritizacaoCAPInfo)
		Try
			' Validation runs against the info object, not against the recordset row.
			ValidaDados(objSecuritizacaoCAPInfo)
			' The same info that passed validation goes to MyBase.Insert unchanged; this overload
			' adds only the validation step.
			MyBase.Insert(objSecuritizacaoCAPInfo)
		Catch ex As Exception
			' A bare Throw rethrows the same exception with its original stack, so callers see
			' it unchanged. The other Catch blocks in this class do the same.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before MyBase.Alter, so an exception from it stops the change.
	''' </summary>
	Public Overloads Sub Alter(ByVal objSecuritizacaoCAPInfo As SecuritizacaoCAPInfo)
		Try
			' Same order as Insert: validate the info, then hand it to the base class.
			ValidaDados(objSecuritizacaoCAPInfo)
			MyBase.Alter(objSecuritizacaoCAPInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info holding only the key and passes it to the other Delete overload, so
	''' deleting by number needs no other values.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumSec_sca As Integer)
		Try
			' Runs before the info is built; the info overload then calls ValidaDELETE again with
			' the same key.
			ValidaDELETE(NumSec_sca)
			Dim objInfo As SecuritizacaoCAPInfo = New SecuritizacaoCAPInfo()
			' Only the key is set, which is all the info overload reads for both the validation
			' call and the local lookup.
			objInfo.NumSec_sca = NumSec_sca
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class and then drops the same key from the locally loaded rows.
	''' </summary>
	Public Overloads Sub Delete(ByVal objSecuritizacaoCAPInfo As SecuritizacaoCAPInfo)
		Dim objSecuritizacaoCAP As SecuritizacaoCAP = New SecuritizacaoCAP()
		Try
			' Runs before MyBase.Delete, so an exception here means nothing is deleted at all.
			ValidaDELETE(objSecuritizacaoCAPInfo.NumSec_sca)
			' The base delete comes first; the local removal below runs only after it returns
			' without throwing.
			MyBase.Delete(objSecuritizacaoCAPInfo)
			' After MyBase.Delete, this block also removes the row with the same key from the
			' rows held locally, so the loaded set does not keep showing it. It is skipped
			' when no rows are loaded.
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor, and
				' RestaurarPosicaoFiltro puts them back afterwards. The caller's current row
				' and filter therefore survive the lookup. If the lookup or the delete throws,
				' RestaurarPosicaoFiltro is not reached.
				MyBase.ArmazenarPosicaoEFiltro()
				' The lookup uses a fresh info carrying only the key, so the other values in
				' the caller's info play no part in finding the local row.
				Dim objInfo As SecuritizacaoCAPInfo = New SecuritizacaoCAPInfo()
				objInfo.NumSec_sca = objSecuritizacaoCAPInfo.NumSec_sca
				MyBase.FindByPrimaryKey(objInfo)
				' A key not present among the loaded rows leaves the view at EOF, and nothing
				' is removed locally.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' adAffectCurrent limits both the delete and AcceptChanges to the one row
					' the lookup landed on.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the key was found among the loaded rows, so the caller's
				' position and filter come back in both cases.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new SecuritizacaoCAPInfo, leaving NULL columns unset.
	''' </summary>
	Public Function GetInfoData() As SecuritizacaoCAPInfo
		' Created before the EOF and BOF check, so the method never returns Nothing; callers get a
		' blank info when there is no current row.
		Dim objInfo As SecuritizacaoCAPInfo = New SecuritizacaoCAPInfo()
		' The copy is skipped when EOF or BOF is true, that is, when there is no current
		' row. The caller then gets a new SecuritizacaoCAPInfo with nothing set.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' The key is copied without a null check; each amount is copied only when its
			' column is not NULL.
			objInfo.NumSec_sca = NumSec_sca
			' For a NULL column the info member is left as a new SecuritizacaoCAPInfo has it,
			' instead of receiving a value.
			If Not MyBase.IsColumnNull(ColumnNames.CapPrincipal_sca) Then
				' Read through the typed property, so the info receives the raw text that
				' GetString returns.
				objInfo.CapPrincipal_sca = CapPrincipal_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapJuros_sca) Then
				' A NULL CapJuros_sca leaves objInfo.CapJuros_sca at the value a new
				' SecuritizacaoCAPInfo starts with; the same holds for each amount below.
				objInfo.CapJuros_sca = CapJuros_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapCorrecao_sca) Then
				objInfo.CapCorrecao_sca = CapCorrecao_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapMulta_sca) Then
				objInfo.CapMulta_sca = CapMulta_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapJurosAtr_sca) Then
				objInfo.CapJurosAtr_sca = CapJurosAtr_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapCorrecaoAtr_sca) Then
				objInfo.CapCorrecaoAtr_sca = CapCorrecaoAtr_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapAcrescimo_sca) Then
				objInfo.CapAcrescimo_sca = CapAcrescimo_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapDesconto_sca) Then
				objInfo.CapDesconto_sca = CapDesconto_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapDescontoAntec_sca) Then
				objInfo.CapDescontoAntec_sca = CapDescontoAntec_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapTaxaBol_sca) Then
				objInfo.CapTaxaBol_sca = CapTaxaBol_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapDescontoCusta_sca) Then
				objInfo.CapDescontoCusta_sca = CapDescontoCusta_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapRepasse_sca) Then
				objInfo.CapRepasse_sca = CapRepasse_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapDescontoCondicional_sca) Then
				objInfo.CapDescontoCondicional_sca = CapDescontoCondicional_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapPrincipalFluxoPGTO_sca) Then
				objInfo.CapPrincipalFluxoPGTO_sca = CapPrincipalFluxoPGTO_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapJurosFluxoPGTO_sca) Then
				objInfo.CapJurosFluxoPGTO_sca = CapJurosFluxoPGTO_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapCorrecaoFluxoPGTO_sca) Then
				objInfo.CapCorrecaoFluxoPGTO_sca = CapCorrecaoFluxoPGTO_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapMultaFluxoPGTO_sca) Then
				objInfo.CapMultaFluxoPGTO_sca = CapMultaFluxoPGTO_sca
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CapJurosAtrFluxoPGTO_sca) Then
				objInfo.CapJurosAtrFluxoPGTO_sca = CapJurosAtrFluxoPGTO_sca
			End If
		End If
		' Either the filled copy of the current row or the blank info from the start.
		Return objInfo
	End Function

	#Region "Where Clause"
    ''' <summary>
    ''' Filter builder for this table. Each column property returns an equality WhereParameter
    ''' that is already added to the entity's query, and the same object is reused on later
    ''' reads.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Typed as BusinessEntity, and the tear-off properties use only two things from it: the
        ''' Query that receives filters and the QuerySource they are registered under.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Built once per clause and reused. It holds no cache of its own, so caching lives
        ''' only in the WhereClause properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Uncached layer under WhereClause: each property read adds a new parameter to the
        ''' query.
        ''' </summary>
        <ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' The tear-off keeps the owning clause and reaches the entity through it as
			''' _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	

            ''' <summary>
            ''' Every read creates a new WhereParameter with Operand.Equal and adds it to the
            ''' query under QuerySource. Reading twice adds two filters, which is why
            ''' WhereClause caches the result of the first read.
            ''' </summary>
            Public ReadOnly Property NumSec_sca() As WhereParameter
                Get
                    ' The column name and its typed ADO parameter travel together: the key filter
                    ' binds as Int, the amount filters as VarChar(30).
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSec_sca, Parameters.NumSec_sca, WhereParameter.Operand.Equal)
                    ' Registered under QuerySource, the same table name LoadAll and the commands
                    ' use.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapPrincipal_sca() As WhereParameter
                Get
                    ' Amount filters carry the VarChar(30) parameter, so the compared value is
                    ' sent as text.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapPrincipal_sca, Parameters.CapPrincipal_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapJuros_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapJuros_sca, Parameters.CapJuros_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapCorrecao_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapCorrecao_sca, Parameters.CapCorrecao_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapMulta_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapMulta_sca, Parameters.CapMulta_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapJurosAtr_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapJurosAtr_sca, Parameters.CapJurosAtr_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapCorrecaoAtr_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapCorrecaoAtr_sca, Parameters.CapCorrecaoAtr_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapAcrescimo_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapAcrescimo_sca, Parameters.CapAcrescimo_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDesconto_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapDesconto_sca, Parameters.CapDesconto_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDescontoAntec_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapDescontoAntec_sca, Parameters.CapDescontoAntec_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapTaxaBol_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapTaxaBol_sca, Parameters.CapTaxaBol_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDescontoCusta_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapDescontoCusta_sca, Parameters.CapDescontoCusta_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapRepasse_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapRepasse_sca, Parameters.CapRepasse_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDescontoCondicional_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapDescontoCondicional_sca, Parameters.CapDescontoCondicional_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapPrincipalFluxoPGTO_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapPrincipalFluxoPGTO_sca, Parameters.CapPrincipalFluxoPGTO_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapJurosFluxoPGTO_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapJurosFluxoPGTO_sca, Parameters.CapJurosFluxoPGTO_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapCorrecaoFluxoPGTO_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapCorrecaoFluxoPGTO_sca, Parameters.CapCorrecaoFluxoPGTO_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapMultaFluxoPGTO_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapMultaFluxoPGTO_sca, Parameters.CapMultaFluxoPGTO_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapJurosAtrFluxoPGTO_sca() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapJurosAtrFluxoPGTO_sca, Parameters.CapJurosAtrFluxoPGTO_sca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

			''' <summary>
			''' The only state of the tear-off; it keeps no per-column cache.
			''' </summary>
			Private _clause as WhereClause
		End Class

        ''' <summary>
        ''' Clears the cached where parameters and also flushes them from the query; both steps
        ''' are needed. Clearing only the fields leaves the old filters in the query. Flushing
        ''' only the query leaves the properties returning cached parameters that are no longer
        ''' part of it, and that are not added again.
        ''' </summary>
        Public Sub WhereClauseReset()

			' Clears the key's cache slot; the next Where.NumSec_sca read goes through TearOff
			' again and registers a new parameter.
			Me._NumSec_sca_W = nothing
            Me._CapPrincipal_sca_W = nothing
            Me._CapJuros_sca_W = nothing
            Me._CapCorrecao_sca_W = nothing
            Me._CapMulta_sca_W = nothing
            Me._CapJurosAtr_sca_W = nothing
            Me._CapCorrecaoAtr_sca_W = nothing
            Me._CapAcrescimo_sca_W = nothing
            Me._CapDesconto_sca_W = nothing
            Me._CapDescontoAntec_sca_W = nothing
            Me._CapTaxaBol_sca_W = nothing
            Me._CapDescontoCusta_sca_W = nothing
            Me._CapRepasse_sca_W = nothing
            Me._CapDescontoCondicional_sca_W = nothing
            Me._CapPrincipalFluxoPGTO_sca_W = nothing
            Me._CapJurosFluxoPGTO_sca_W = nothing
            Me._CapCorrecaoFluxoPGTO_sca_W = nothing
            Me._CapMultaFluxoPGTO_sca_W = nothing
            Me._CapJurosAtrFluxoPGTO_sca_W = nothing

		    ' FlushWhereParameters clears where parameters on the query as a whole, including ones
		    ' added straight through TearOff, not only the nineteen cached in this clause.
		    Me._entity.Query.FlushWhereParameters()

        End Sub
	
		''' <summary>
		''' Nothing until the first read of NumSec_sca, and again after WhereClauseReset.
		''' </summary>
		Private _NumSec_sca_W As WhereParameter = Nothing
		''' <summary>
		''' The first read builds the parameter through TearOff, which adds it to the query.
		''' Later reads return the cached one without adding it again, so each column holds at
		''' most one filter through this property until WhereClauseReset. Reading the TearOff
		''' property directly adds another parameter on every read.
		''' </summary>
		Public ReadOnly Property NumSec_sca() As WhereParameter 
			Get
				If Not (_NumSec_sca_W Is Nothing) Then
					Return _NumSec_sca_W
				End If
				' TearOff is itself built on demand, so the first column read of a new clause also
				' creates the tear-off object.
				_NumSec_sca_W = TearOff.NumSec_sca
				Return _NumSec_sca_W
			End Get
		End Property
		Private _CapPrincipal_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapPrincipal_sca() As WhereParameter 
			Get
				If Not (_CapPrincipal_sca_W Is Nothing) Then
					Return _CapPrincipal_sca_W
				End If
				' Same caching as the key: one registered filter per column until
				' WhereClauseReset.
				_CapPrincipal_sca_W = TearOff.CapPrincipal_sca
				Return _CapPrincipal_sca_W
			End Get
		End Property
		Private _CapJuros_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapJuros_sca() As WhereParameter 
			Get
				If Not (_CapJuros_sca_W Is Nothing) Then
					Return _CapJuros_sca_W
				End If
				_CapJuros_sca_W = TearOff.CapJuros_sca
				Return _CapJuros_sca_W
			End Get
		End Property
		Private _CapCorrecao_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapCorrecao_sca() As WhereParameter 
			Get
				If Not (_CapCorrecao_sca_W Is Nothing) Then
					Return _CapCorrecao_sca_W
				End If
				_CapCorrecao_sca_W = TearOff.CapCorrecao_sca
				Return _CapCorrecao_sca_W
			End Get
		End Property
		Private _CapMulta_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapMulta_sca() As WhereParameter 
			Get
				If Not (_CapMulta_sca_W Is Nothing) Then
					Return _CapMulta_sca_W
				End If
				_CapMulta_sca_W = TearOff.CapMulta_sca
				Return _CapMulta_sca_W
			End Get
		End Property
		Private _CapJurosAtr_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapJurosAtr_sca() As WhereParameter 
			Get
				If Not (_CapJurosAtr_sca_W Is Nothing) Then
					Return _CapJurosAtr_sca_W
				End If
				_CapJurosAtr_sca_W = TearOff.CapJurosAtr_sca
				Return _CapJurosAtr_sca_W
			End Get
		End Property
		Private _CapCorrecaoAtr_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapCorrecaoAtr_sca() As WhereParameter 
			Get
				If Not (_CapCorrecaoAtr_sca_W Is Nothing) Then
					Return _CapCorrecaoAtr_sca_W
				End If
				_CapCorrecaoAtr_sca_W = TearOff.CapCorrecaoAtr_sca
				Return _CapCorrecaoAtr_sca_W
			End Get
		End Property
		Private _CapAcrescimo_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapAcrescimo_sca() As WhereParameter 
			Get
				If Not (_CapAcrescimo_sca_W Is Nothing) Then
					Return _CapAcrescimo_sca_W
				End If
				_CapAcrescimo_sca_W = TearOff.CapAcrescimo_sca
				Return _CapAcrescimo_sca_W
			End Get
		End Property
		Private _CapDesconto_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapDesconto_sca() As WhereParameter 
			Get
				If Not (_CapDesconto_sca_W Is Nothing) Then
					Return _CapDesconto_sca_W
				End If
				_CapDesconto_sca_W = TearOff.CapDesconto_sca
				Return _CapDesconto_sca_W
			End Get
		End Property
		Private _CapDescontoAntec_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapDescontoAntec_sca() As WhereParameter 
			Get
				If Not (_CapDescontoAntec_sca_W Is Nothing) Then
					Return _CapDescontoAntec_sca_W
				End If
				_CapDescontoAntec_sca_W = TearOff.CapDescontoAntec_sca
				Return _CapDescontoAntec_sca_W
			End Get
		End Property
		Private _CapTaxaBol_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapTaxaBol_sca() As WhereParameter 
			Get
				If Not (_CapTaxaBol_sca_W Is Nothing) Then
					Return _CapTaxaBol_sca_W
				End If
				_CapTaxaBol_sca_W = TearOff.CapTaxaBol_sca
				Return _CapTaxaBol_sca_W
			End Get
		End Property
		Private _CapDescontoCusta_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapDescontoCusta_sca() As WhereParameter 
			Get
				If Not (_CapDescontoCusta_sca_W Is Nothing) Then
					Return _CapDescontoCusta_sca_W
				End If
				_CapDescontoCusta_sca_W = TearOff.CapDescontoCusta_sca
				Return _CapDescontoCusta_sca_W
			End Get
		End Property
		Private _CapRepasse_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapRepasse_sca() As WhereParameter 
			Get
				If Not (_CapRepasse_sca_W Is Nothing) Then
					Return _CapRepasse_sca_W
				End If
				_CapRepasse_sca_W = TearOff.CapRepasse_sca
				Return _CapRepasse_sca_W
			End Get
		End Property
		Private _CapDescontoCondicional_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapDescontoCondicional_sca() As WhereParameter 
			Get
				If Not (_CapDescontoCondicional_sca_W Is Nothing) Then
					Return _CapDescontoCondicional_sca_W
				End If
				_CapDescontoCondicional_sca_W = TearOff.CapDescontoCondicional_sca
				Return _CapDescontoCondicional_sca_W
			End Get
		End Property
		Private _CapPrincipalFluxoPGTO_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapPrincipalFluxoPGTO_sca() As WhereParameter 
			Get
				If Not (_CapPrincipalFluxoPGTO_sca_W Is Nothing) Then
					Return _CapPrincipalFluxoPGTO_sca_W
				End If
				_CapPrincipalFluxoPGTO_sca_W = TearOff.CapPrincipalFluxoPGTO_sca
				Return _CapPrincipalFluxoPGTO_sca_W
			End Get
		End Property
		Private _CapJurosFluxoPGTO_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapJurosFluxoPGTO_sca() As WhereParameter 
			Get
				If Not (_CapJurosFluxoPGTO_sca_W Is Nothing) Then
					Return _CapJurosFluxoPGTO_sca_W
				End If
				_CapJurosFluxoPGTO_sca_W = TearOff.CapJurosFluxoPGTO_sca
				Return _CapJurosFluxoPGTO_sca_W
			End Get
		End Property
		Private _CapCorrecaoFluxoPGTO_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapCorrecaoFluxoPGTO_sca() As WhereParameter 
			Get
				If Not (_CapCorrecaoFluxoPGTO_sca_W Is Nothing) Then
					Return _CapCorrecaoFluxoPGTO_sca_W
				End If
				_CapCorrecaoFluxoPGTO_sca_W = TearOff.CapCorrecaoFluxoPGTO_sca
				Return _CapCorrecaoFluxoPGTO_sca_W
			End Get
		End Property
		Private _CapMultaFluxoPGTO_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapMultaFluxoPGTO_sca() As WhereParameter 
			Get
				If Not (_CapMultaFluxoPGTO_sca_W Is Nothing) Then
					Return _CapMultaFluxoPGTO_sca_W
				End If
				_CapMultaFluxoPGTO_sca_W = TearOff.CapMultaFluxoPGTO_sca
				Return _CapMultaFluxoPGTO_sca_W
			End Get
		End Property
		Private _CapJurosAtrFluxoPGTO_sca_W As WhereParameter = Nothing
		Public ReadOnly Property CapJurosAtrFluxoPGTO_sca() As WhereParameter 
			Get
				If Not (_CapJurosAtrFluxoPGTO_sca_W Is Nothing) Then
					Return _CapJurosAtrFluxoPGTO_sca_W
				End If
				_CapJurosAtrFluxoPGTO_sca_W = TearOff.CapJurosAtrFluxoPGTO_sca
				Return _CapJurosAtrFluxoPGTO_sca_W
			End Get
		End Property

        ''' <summary>
        ''' Set once by the constructor; every where parameter ends up on this entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read; WhereClauseReset does not clear it, so the same
        ''' tear-off serves later rounds of filters.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class

	''' <summary>
	''' The proxy is built and handed to Query.SetJoins only on the first read. Later reads
	''' return that same list, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy 
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Declared outside both clause classes, so neither WhereClauseReset nor AggregateClauseReset
	''' touches it; nothing in this class sets it back to Nothing.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    #End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate builder for this table. It has the same two-layer shape as WhereClause: a
    ''' cached property per column over a TearOff that adds on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Holds the entity whose Query receives every aggregate parameter.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Lazily built, as in WhereClause; AggregateClauseReset leaves it in place.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Uncached layer under AggregateClause: each property read adds a new aggregate
        ''' parameter.
        ''' </summary>
        <ComVisible(False)>	
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause; properties reach the entity through _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

            ''' <summary>
            ''' Every read adds another aggregate parameter to the query. AggregateClause caches
            ''' the first one per column, so there it is read only once per reset.
            ''' </summary>
            Public ReadOnly Property NumSec_sca() As AggregateParameter
                Get
                    ' AddAggregateParameter takes only the parameter, with no QuerySource, unlike
                    ' AddWhereParemeter in the where builder.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSec_sca, Parameters.NumSec_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapPrincipal_sca() As AggregateParameter
                Get
                    ' Amount aggregates use the same VarChar(30) parameter definitions as the
                    ' filters and the save commands.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapPrincipal_sca, Parameters.CapPrincipal_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapJuros_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapJuros_sca, Parameters.CapJuros_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapCorrecao_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapCorrecao_sca, Parameters.CapCorrecao_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapMulta_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapMulta_sca, Parameters.CapMulta_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapJurosAtr_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapJurosAtr_sca, Parameters.CapJurosAtr_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapCorrecaoAtr_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapCorrecaoAtr_sca, Parameters.CapCorrecaoAtr_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapAcrescimo_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapAcrescimo_sca, Parameters.CapAcrescimo_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDesconto_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapDesconto_sca, Parameters.CapDesconto_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDescontoAntec_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapDescontoAntec_sca, Parameters.CapDescontoAntec_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapTaxaBol_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapTaxaBol_sca, Parameters.CapTaxaBol_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDescontoCusta_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapDescontoCusta_sca, Parameters.CapDescontoCusta_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapRepasse_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapRepasse_sca, Parameters.CapRepasse_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapDescontoCondicional_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapDescontoCondicional_sca, Parameters.CapDescontoCondicional_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapPrincipalFluxoPGTO_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapPrincipalFluxoPGTO_sca, Parameters.CapPrincipalFluxoPGTO_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapJurosFluxoPGTO_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapJurosFluxoPGTO_sca, Parameters.CapJurosFluxoPGTO_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapCorrecaoFluxoPGTO_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapCorrecaoFluxoPGTO_sca, Parameters.CapCorrecaoFluxoPGTO_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapMultaFluxoPGTO_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapMultaFluxoPGTO_sca, Parameters.CapMultaFluxoPGTO_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapJurosAtrFluxoPGTO_sca() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapJurosAtrFluxoPGTO_sca, Parameters.CapJurosAtrFluxoPGTO_sca)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

			''' <summary>
			''' Sole state of the aggregate tear-off.
			''' </summary>
			Private _clause as AggregateClause
		End Class

        ''' <summary>
        ''' Same pairing as the where reset. The cached aggregate fields are cleared, and the
        ''' query's aggregate list is flushed, so the next property read registers a fresh
        ''' parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

			' These slots belong to AggregateClause; clearing them leaves the WhereClause cache
			' untouched.
			Me._NumSec_sca_W = nothing
            Me._CapPrincipal_sca_W = nothing
            Me._CapJuros_sca_W = nothing
            Me._CapCorrecao_sca_W = nothing
            Me._CapMulta_sca_W = nothing
            Me._CapJurosAtr_sca_W = nothing
            Me._CapCorrecaoAtr_sca_W = nothing
            Me._CapAcrescimo_sca_W = nothing
            Me._CapDesconto_sca_W = nothing
            Me._CapDescontoAntec_sca_W = nothing
            Me._CapTaxaBol_sca_W = nothing
            Me._CapDescontoCusta_sca_W = nothing
            Me._CapRepasse_sca_W = nothing
            Me._CapDescontoCondicional_sca_W = nothing
            Me._CapPrincipalFluxoPGTO_sca_W = nothing
            Me._CapJurosFluxoPGTO_sca_W = nothing
            Me._CapCorrecaoFluxoPGTO_sca_W = nothing
            Me._CapMultaFluxoPGTO_sca_W = nothing
            Me._CapJurosAtrFluxoPGTO_sca_W = nothing

			' Flushes the query's aggregate parameters as a whole, including any added directly
			' through TearOff.
			Me._entity.Query.FlushAggregateParameters()

        End Sub
	
		''' <summary>
		''' Nothing until the first read, and again after AggregateClauseReset.
		''' </summary>
		Private _NumSec_sca_W As AggregateParameter = Nothing
		''' <summary>
		''' The first read registers the aggregate through TearOff; later reads return the same
		''' object until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property NumSec_sca() As AggregateParameter 
			Get
				If Not (_NumSec_sca_W Is Nothing) Then
					Return _NumSec_sca_W
				End If
				' The first read goes through TearOff, which adds the aggregate to the query
				' before it is cached here.
				_NumSec_sca_W = TearOff.NumSec_sca
				Return _NumSec_sca_W
			End Get
		End Property
		Private _CapPrincipal_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapPrincipal_sca() As AggregateParameter 
			Get
				If Not (_CapPrincipal_sca_W Is Nothing) Then
					Return _CapPrincipal_sca_W
				End If
				_CapPrincipal_sca_W = TearOff.CapPrincipal_sca
				Return _CapPrincipal_sca_W
			End Get
		End Property
		Private _CapJuros_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapJuros_sca() As AggregateParameter 
			Get
				If Not (_CapJuros_sca_W Is Nothing) Then
					Return _CapJuros_sca_W
				End If
				_CapJuros_sca_W = TearOff.CapJuros_sca
				Return _CapJuros_sca_W
			End Get
		End Property
		Private _CapCorrecao_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapCorrecao_sca() As AggregateParameter 
			Get
				If Not (_CapCorrecao_sca_W Is Nothing) Then
					Return _CapCorrecao_sca_W
				End If
				_CapCorrecao_sca_W = TearOff.CapCorrecao_sca
				Return _CapCorrecao_sca_W
			End Get
		End Property
		Private _CapMulta_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapMulta_sca() As AggregateParameter 
			Get
				If Not (_CapMulta_sca_W Is Nothing) Then
					Return _CapMulta_sca_W
				End If
				_CapMulta_sca_W = TearOff.CapMulta_sca
				Return _CapMulta_sca_W
			End Get
		End Property
		Private _CapJurosAtr_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapJurosAtr_sca() As AggregateParameter 
			Get
				If Not (_CapJurosAtr_sca_W Is Nothing) Then
					Return _CapJurosAtr_sca_W
				End If
				_CapJurosAtr_sca_W = TearOff.CapJurosAtr_sca
				Return _CapJurosAtr_sca_W
			End Get
		End Property
		Private _CapCorrecaoAtr_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapCorrecaoAtr_sca() As AggregateParameter 
			Get
				If Not (_CapCorrecaoAtr_sca_W Is Nothing) Then
					Return _CapCorrecaoAtr_sca_W
				End If
				_CapCorrecaoAtr_sca_W = TearOff.CapCorrecaoAtr_sca
				Return _CapCorrecaoAtr_sca_W
			End Get
		End Property
		Private _CapAcrescimo_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapAcrescimo_sca() As AggregateParameter 
			Get
				If Not (_CapAcrescimo_sca_W Is Nothing) Then
					Return _CapAcrescimo_sca_W
				End If
				_CapAcrescimo_sca_W = TearOff.CapAcrescimo_sca
				Return _CapAcrescimo_sca_W
			End Get
		End Property
		Private _CapDesconto_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapDesconto_sca() As AggregateParameter 
			Get
				If Not (_CapDesconto_sca_W Is Nothing) Then
					Return _CapDesconto_sca_W
				End If
				_CapDesconto_sca_W = TearOff.CapDesconto_sca
				Return _CapDesconto_sca_W
			End Get
		End Property
		Private _CapDescontoAntec_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapDescontoAntec_sca() As AggregateParameter 
			Get
				If Not (_CapDescontoAntec_sca_W Is Nothing) Then
					Return _CapDescontoAntec_sca_W
				End If
				_CapDescontoAntec_sca_W = TearOff.CapDescontoAntec_sca
				Return _CapDescontoAntec_sca_W
			End Get
		End Property
		Private _CapTaxaBol_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapTaxaBol_sca() As AggregateParameter 
			Get
				If Not (_CapTaxaBol_sca_W Is Nothing) Then
					Return _CapTaxaBol_sca_W
				End If
				_CapTaxaBol_sca_W = TearOff.CapTaxaBol_sca
				Return _CapTaxaBol_sca_W
			End Get
		End Property
		Private _CapDescontoCusta_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapDescontoCusta_sca() As AggregateParameter 
			Get
				If Not (_CapDescontoCusta_sca_W Is Nothing) Then
					Return _CapDescontoCusta_sca_W
				End If
				_CapDescontoCusta_sca_W = TearOff.CapDescontoCusta_sca
				Return _CapDescontoCusta_sca_W
			End Get
		End Property
		Private _CapRepasse_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapRepasse_sca() As AggregateParameter 
			Get
				If Not (_CapRepasse_sca_W Is Nothing) Then
					Return _CapRepasse_sca_W
				End If
				_CapRepasse_sca_W = TearOff.CapRepasse_sca
				Return _CapRepasse_sca_W
			End Get
		End Property
		Private _CapDescontoCondicional_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapDescontoCondicional_sca() As AggregateParameter 
			Get
				If Not (_CapDescontoCondicional_sca_W Is Nothing) Then
					Return _CapDescontoCondicional_sca_W
				End If
				_CapDescontoCondicional_sca_W = TearOff.CapDescontoCondicional_sca
				Return _CapDescontoCondicional_sca_W
			End Get
		End Property
		Private _CapPrincipalFluxoPGTO_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapPrincipalFluxoPGTO_sca() As AggregateParameter 
			Get
				If Not (_CapPrincipalFluxoPGTO_sca_W Is Nothing) Then
					Return _CapPrincipalFluxoPGTO_sca_W
				End If
				_CapPrincipalFluxoPGTO_sca_W = TearOff.CapPrincipalFluxoPGTO_sca
				Return _CapPrincipalFluxoPGTO_sca_W
			End Get
		End Property
		Private _CapJurosFluxoPGTO_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapJurosFluxoPGTO_sca() As AggregateParameter 
			Get
				If Not (_CapJurosFluxoPGTO_sca_W Is Nothing) Then
					Return _CapJurosFluxoPGTO_sca_W
				End If
				_CapJurosFluxoPGTO_sca_W = TearOff.CapJurosFluxoPGTO_sca
				Return _CapJurosFluxoPGTO_sca_W
			End Get
		End Property
		Private _CapCorrecaoFluxoPGTO_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapCorrecaoFluxoPGTO_sca() As AggregateParameter 
			Get
				If Not (_CapCorrecaoFluxoPGTO_sca_W Is Nothing) Then
					Return _CapCorrecaoFluxoPGTO_sca_W
				End If
				_CapCorrecaoFluxoPGTO_sca_W = TearOff.CapCorrecaoFluxoPGTO_sca
				Return _CapCorrecaoFluxoPGTO_sca_W
			End Get
		End Property
		Private _CapMultaFluxoPGTO_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapMultaFluxoPGTO_sca() As AggregateParameter 
			Get
				If Not (_CapMultaFluxoPGTO_sca_W Is Nothing) Then
					Return _CapMultaFluxoPGTO_sca_W
				End If
				_CapMultaFluxoPGTO_sca_W = TearOff.CapMultaFluxoPGTO_sca
				Return _CapMultaFluxoPGTO_sca_W
			End Get
		End Property
		Private _CapJurosAtrFluxoPGTO_sca_W As AggregateParameter = Nothing
		Public ReadOnly Property CapJurosAtrFluxoPGTO_sca() As AggregateParameter 
			Get
				If Not (_CapJurosAtrFluxoPGTO_sca_W Is Nothing) Then
					Return _CapJurosAtrFluxoPGTO_sca_W
				End If
				_CapJurosAtrFluxoPGTO_sca_W = TearOff.CapJurosAtrFluxoPGTO_sca
				Return _CapJurosAtrFluxoPGTO_sca_W
			End Get
		End Property

        ''' <summary>
        ''' Set once by the constructor; every aggregate parameter is added to this entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class
    #End Region	

	''' <summary>
	''' Wraps one JoinParameter for this table. It adds result columns and conditions, and
	''' caches one condition per column property.
	''' </summary>
	<ComVisible(False)>	
	Public Class JoinClause

		''' <summary>
		''' Every method of the clause works on this one JoinParameter; no entity reference is kept.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

        ''' <summary>
        ''' Built on first use around the same JoinParameter the clause holds.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
				' Built around the JoinParameter, not around this clause, so its lookups see
				' conditions created by AddJoinCondition or by any other JoinClause over the same
				' parameter.
				Me._tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

	    ''' <summary>
	    ''' Column names are handed to the JoinParameter as given; no brackets or alias are
	    ''' added here.
	    ''' </summary>
	    Public Sub AddResultColumn(ByVal ColumnName As string)
			' Adds one column per call; ClearResultColumn removes all of them at once.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	    End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
	    End Sub

		''' <summary>
		''' Removes every condition of the join, whichever path created it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clears the parameter's conditions first and then the nineteen cached slots, so no
			' property can return a condition that is no longer in the list.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumSec_sca_J = Nothing
			Me._CapPrincipal_sca_J = Nothing
			Me._CapJuros_sca_J = Nothing
			Me._CapCorrecao_sca_J = Nothing
			Me._CapMulta_sca_J = Nothing
			Me._CapJurosAtr_sca_J = Nothing
			Me._CapCorrecaoAtr_sca_J = Nothing
			Me._CapAcrescimo_sca_J = Nothing
			Me._CapDesconto_sca_J = Nothing
			Me._CapDescontoAntec_sca_J = Nothing
			Me._CapTaxaBol_sca_J = Nothing
			Me._CapDescontoCusta_sca_J = Nothing
			Me._CapRepasse_sca_J = Nothing
			Me._CapDescontoCondicional_sca_J = Nothing
			Me._CapPrincipalFluxoPGTO_sca_J = Nothing
			Me._CapJurosFluxoPGTO_sca_J = Nothing
			Me._CapCorrecaoFluxoPGTO_sca_J = Nothing
			Me._CapMultaFluxoPGTO_sca_J = Nothing
			Me._CapJurosAtrFluxoPGTO_sca_J = Nothing
	    End Sub			

		''' <summary>
		''' Conditions are keyed by column text, and a second call with the same key returns the
		''' existing condition instead of adding another. Without a FromJoinClause the key is
		''' the bare column, as "NumSec_sca". With one, it is qualified by that clause's alias:
		''' alias T1 gives "[T1].[NumSec_sca]".
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
											 Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
											
			Dim JCondition As JoinCondition
			Dim ColumnName As String

		    If FromJoinClause is Nothing Then
		    	' The bare form equals the ColumnNames constant for the column. It therefore
		    	' shares its key with the matching TearOffJoinParameter property, and
		    	' whichever call comes first creates the condition.
		    	ColumnName = ColumnParameter.Name.Replace("@","")
		    Else
				' The qualified key differs from the bare one, so the same column joined from
				' another alias gets its own condition.
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@","") + "]"
		    End If

			' Lookup before add: a second call with the same key but a different Operand returns
			' the first condition, still holding its original operand.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				JCondition = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' The third argument is empty text and the last two are Nothing, whereas the
				' TearOff properties pass the table name as the last argument; a condition keeps
				' whichever form created it first.
				JCondition = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' Added to the JoinParameter itself, so later lookups from any JoinClause over it
				' will find this condition.
				Me._joinparameter.AddJoinCondition(JCondition)
			End If

		    Return JCondition

		End Function


		''' <summary>
		''' Cached per JoinClause instance only. JoinsProxy makes a new JoinClause on each
		''' lookup, so this cache lasts as long as the caller keeps the clause.
		''' </summary>
		Public ReadOnly Property NumSec_sca() As JoinCondition
			Get
				If Not (_NumSec_sca_J Is Nothing) Then
					Return _NumSec_sca_J
				End If
				' The first read goes to TearOff, which returns a condition already created under
				' the bare name by AddJoinCondition if there is one.
				_NumSec_sca_J = TearOff.NumSec_sca
				Return _NumSec_sca_J
			End Get
		End Property
		''' <summary>
		''' Cleared by ClearJoinConditions together with the other eighteen slots.
		''' </summary>
		Private _NumSec_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapPrincipal_sca() As JoinCondition
			Get
				If Not (_CapPrincipal_sca_J Is Nothing) Then
					Return _CapPrincipal_sca_J
				End If
				' Same caching as NumSec_sca; this slot holds the condition keyed by the bare name
				' CapPrincipal_sca.
				_CapPrincipal_sca_J = TearOff.CapPrincipal_sca
				Return _CapPrincipal_sca_J
			End Get
		End Property
		Private _CapPrincipal_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapJuros_sca() As JoinCondition
			Get
				If Not (_CapJuros_sca_J Is Nothing) Then
					Return _CapJuros_sca_J
				End If
				_CapJuros_sca_J = TearOff.CapJuros_sca
				Return _CapJuros_sca_J
			End Get
		End Property
		Private _CapJuros_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapCorrecao_sca() As JoinCondition
			Get
				If Not (_CapCorrecao_sca_J Is Nothing) Then
					Return _CapCorrecao_sca_J
				End If
				_CapCorrecao_sca_J = TearOff.CapCorrecao_sca
				Return _CapCorrecao_sca_J
			End Get
		End Property
		Private _CapCorrecao_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapMulta_sca() As JoinCondition
			Get
				If Not (_CapMulta_sca_J Is Nothing) Then
					Return _CapMulta_sca_J
				End If
				_CapMulta_sca_J = TearOff.CapMulta_sca
				Return _CapMulta_sca_J
			End Get
		End Property
		Private _CapMulta_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapJurosAtr_sca() As JoinCondition
			Get
				If Not (_CapJurosAtr_sca_J Is Nothing) Then
					Return _CapJurosAtr_sca_J
				End If
				_CapJurosAtr_sca_J = TearOff.CapJurosAtr_sca
				Return _CapJurosAtr_sca_J
			End Get
		End Property
		Private _CapJurosAtr_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapCorrecaoAtr_sca() As JoinCondition
			Get
				If Not (_CapCorrecaoAtr_sca_J Is Nothing) Then
					Return _CapCorrecaoAtr_sca_J
				End If
				_CapCorrecaoAtr_sca_J = TearOff.CapCorrecaoAtr_sca
				Return _CapCorrecaoAtr_sca_J
			End Get
		End Property
		Private _CapCorrecaoAtr_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapAcrescimo_sca() As JoinCondition
			Get
				If Not (_CapAcrescimo_sca_J Is Nothing) Then
					Return _CapAcrescimo_sca_J
				End If
				_CapAcrescimo_sca_J = TearOff.CapAcrescimo_sca
				Return _CapAcrescimo_sca_J
			End Get
		End Property
		Private _CapAcrescimo_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapDesconto_sca() As JoinCondition
			Get
				If Not (_CapDesconto_sca_J Is Nothing) Then
					Return _CapDesconto_sca_J
				End If
				_CapDesconto_sca_J = TearOff.CapDesconto_sca
				Return _CapDesconto_sca_J
			End Get
		End Property
		Private _CapDesconto_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapDescontoAntec_sca() As JoinCondition
			Get
				If Not (_CapDescontoAntec_sca_J Is Nothing) Then
					Return _CapDescontoAntec_sca_J
				End If
				_CapDescontoAntec_sca_J = TearOff.CapDescontoAntec_sca
				Return _CapDescontoAntec_sca_J
			End Get
		End Property
		Private _CapDescontoAntec_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapTaxaBol_sca() As JoinCondition
			Get
				If Not (_CapTaxaBol_sca_J Is Nothing) Then
					Return _CapTaxaBol_sca_J
				End If
				_CapTaxaBol_sca_J = TearOff.CapTaxaBol_sca
				Return _CapTaxaBol_sca_J
			End Get
		End Property
		Private _CapTaxaBol_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapDescontoCusta_sca() As JoinCondition
			Get
				If Not (_CapDescontoCusta_sca_J Is Nothing) Then
					Return _CapDescontoCusta_sca_J
				End If
				_CapDescontoCusta_sca_J = TearOff.CapDescontoCusta_sca
				Return _CapDescontoCusta_sca_J
			End Get
		End Property
		Private _CapDescontoCusta_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapRepasse_sca() As JoinCondition
			Get
				If Not (_CapRepasse_sca_J Is Nothing) Then
					Return _CapRepasse_sca_J
				End If
				_CapRepasse_sca_J = TearOff.CapRepasse_sca
				Return _CapRepasse_sca_J
			End Get
		End Property
		Private _CapRepasse_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapDescontoCondicional_sca() As JoinCondition
			Get
				If Not (_CapDescontoCondicional_sca_J Is Nothing) Then
					Return _CapDescontoCondicional_sca_J
				End If
				_CapDescontoCondicional_sca_J = TearOff.CapDescontoCondicional_sca
				Return _CapDescontoCondicional_sca_J
			End Get
		End Property
		Private _CapDescontoCondicional_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapPrincipalFluxoPGTO_sca() As JoinCondition
			Get
				If Not (_CapPrincipalFluxoPGTO_sca_J Is Nothing) Then
					Return _CapPrincipalFluxoPGTO_sca_J
				End If
				_CapPrincipalFluxoPGTO_sca_J = TearOff.CapPrincipalFluxoPGTO_sca
				Return _CapPrincipalFluxoPGTO_sca_J
			End Get
		End Property
		Private _CapPrincipalFluxoPGTO_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapJurosFluxoPGTO_sca() As JoinCondition
			Get
				If Not (_CapJurosFluxoPGTO_sca_J Is Nothing) Then
					Return _CapJurosFluxoPGTO_sca_J
				End If
				_CapJurosFluxoPGTO_sca_J = TearOff.CapJurosFluxoPGTO_sca
				Return _CapJurosFluxoPGTO_sca_J
			End Get
		End Property
		Private _CapJurosFluxoPGTO_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapCorrecaoFluxoPGTO_sca() As JoinCondition
			Get
				If Not (_CapCorrecaoFluxoPGTO_sca_J Is Nothing) Then
					Return _CapCorrecaoFluxoPGTO_sca_J
				End If
				_CapCorrecaoFluxoPGTO_sca_J = TearOff.CapCorrecaoFluxoPGTO_sca
				Return _CapCorrecaoFluxoPGTO_sca_J
			End Get
		End Property
		Private _CapCorrecaoFluxoPGTO_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapMultaFluxoPGTO_sca() As JoinCondition
			Get
				If Not (_CapMultaFluxoPGTO_sca_J Is Nothing) Then
					Return _CapMultaFluxoPGTO_sca_J
				End If
				_CapMultaFluxoPGTO_sca_J = TearOff.CapMultaFluxoPGTO_sca
				Return _CapMultaFluxoPGTO_sca_J
			End Get
		End Property
		Private _CapMultaFluxoPGTO_sca_J As JoinCondition = Nothing

		Public ReadOnly Property CapJurosAtrFluxoPGTO_sca() As JoinCondition
			Get
				If Not (_CapJurosAtrFluxoPGTO_sca_J Is Nothing) Then
					Return _CapJurosAtrFluxoPGTO_sca_J
				End If
				_CapJurosAtrFluxoPGTO_sca_J = TearOff.CapJurosAtrFluxoPGTO_sca
				Return _CapJurosAtrFluxoPGTO_sca_J
			End Get
		End Property
		Private _CapJurosAtrFluxoPGTO_sca_J As JoinCondition = Nothing


		''' <summary>
		''' Uncached layer for join conditions, working directly on the JoinParameter. The
		''' lookup by column name is what keeps conditions from piling up across JoinClause
		''' instances.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Works directly on the JoinParameter and keeps no link back to the JoinClause that
			''' built it.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			
			''' <summary>
			''' Keyed by the bare column name: it reuses a condition already added under that
			''' name, or else creates one with Operand.Equal and this table's name,
			''' "SecuritizacaoCAP", as the last argument.
			''' </summary>
			Public ReadOnly Property NumSec_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        ' ContainsKey and the indexer use the same ColumnNames constant, so a hit
			        ' returns exactly the condition stored under the bare name.
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSec_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.NumSec_sca)
			        Else
			            ' The arguments are the column name, the Int key parameter, empty text,
			            ' Equal, False, Nothing and the table name.
			            joinCondition = New JoinCondition(ColumnNames.NumSec_sca, _SecuritizacaoCAP.Parameters.NumSec_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        ' Stored on the JoinParameter, so every later read from any JoinClause
				        ' over it returns this same condition.
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapPrincipal_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapPrincipal_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapPrincipal_sca)
			        Else
			            ' Same construction as the key, with the VarChar(30) amount parameter.
			            joinCondition = New JoinCondition(ColumnNames.CapPrincipal_sca, _SecuritizacaoCAP.Parameters.CapPrincipal_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapJuros_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapJuros_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapJuros_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapJuros_sca, _SecuritizacaoCAP.Parameters.CapJuros_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapCorrecao_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapCorrecao_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapCorrecao_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapCorrecao_sca, _SecuritizacaoCAP.Parameters.CapCorrecao_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapMulta_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapMulta_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapMulta_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapMulta_sca, _SecuritizacaoCAP.Parameters.CapMulta_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapJurosAtr_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapJurosAtr_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapJurosAtr_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapJurosAtr_sca, _SecuritizacaoCAP.Parameters.CapJurosAtr_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapCorrecaoAtr_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapCorrecaoAtr_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapCorrecaoAtr_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapCorrecaoAtr_sca, _SecuritizacaoCAP.Parameters.CapCorrecaoAtr_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapAcrescimo_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapAcrescimo_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapAcrescimo_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapAcrescimo_sca, _SecuritizacaoCAP.Parameters.CapAcrescimo_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapDesconto_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapDesconto_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapDesconto_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapDesconto_sca, _SecuritizacaoCAP.Parameters.CapDesconto_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapDescontoAntec_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapDescontoAntec_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapDescontoAntec_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapDescontoAntec_sca, _SecuritizacaoCAP.Parameters.CapDescontoAntec_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapTaxaBol_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapTaxaBol_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapTaxaBol_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapTaxaBol_sca, _SecuritizacaoCAP.Parameters.CapTaxaBol_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapDescontoCusta_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapDescontoCusta_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapDescontoCusta_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapDescontoCusta_sca, _SecuritizacaoCAP.Parameters.CapDescontoCusta_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapRepasse_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapRepasse_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapRepasse_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapRepasse_sca, _SecuritizacaoCAP.Parameters.CapRepasse_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapDescontoCondicional_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapDescontoCondicional_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapDescontoCondicional_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapDescontoCondicional_sca, _SecuritizacaoCAP.Parameters.CapDescontoCondicional_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapPrincipalFluxoPGTO_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapPrincipalFluxoPGTO_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapPrincipalFluxoPGTO_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapPrincipalFluxoPGTO_sca, _SecuritizacaoCAP.Parameters.CapPrincipalFluxoPGTO_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapJurosFluxoPGTO_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapJurosFluxoPGTO_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapJurosFluxoPGTO_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapJurosFluxoPGTO_sca, _SecuritizacaoCAP.Parameters.CapJurosFluxoPGTO_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapCorrecaoFluxoPGTO_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapCorrecaoFluxoPGTO_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapCorrecaoFluxoPGTO_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapCorrecaoFluxoPGTO_sca, _SecuritizacaoCAP.Parameters.CapCorrecaoFluxoPGTO_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapMultaFluxoPGTO_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapMultaFluxoPGTO_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapMultaFluxoPGTO_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapMultaFluxoPGTO_sca, _SecuritizacaoCAP.Parameters.CapMultaFluxoPGTO_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property
			Public ReadOnly Property CapJurosAtrFluxoPGTO_sca() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
			        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapJurosAtrFluxoPGTO_sca) Then
			            joinCondition = Me._clause.JoinConditions(ColumnNames.CapJurosAtrFluxoPGTO_sca)
			        Else
			            joinCondition = New JoinCondition(ColumnNames.CapJurosAtrFluxoPGTO_sca, _SecuritizacaoCAP.Parameters.CapJurosAtrFluxoPGTO_sca, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoCAP")
				        Me._clause.AddJoinCondition(joinCondition)
			        End If

					Return joinCondition
					
				End Get
			End Property

			''' <summary>
			''' The JoinParameter this tear-off edits; set once by the constructor.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Set once by the constructor and never replaced.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Nothing until TearOff is first read; ClearJoinConditions leaves it in place.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' List of joins keyed by alias, read through the default Item property.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Every lookup wraps the stored JoinParameter in a new JoinClause, so conditions
		''' cached in one JoinClause do not carry over to the next lookup. Conditions are still
		''' not duplicated, because TearOffJoinParameter and AddJoinCondition first check
		''' JoinConditions by column name. An alias not in the list yields Nothing, so callers
		''' must check before use.
		''' </summary>
		default Public ReadOnly Property Item( ByVal JoinedAlias as string ) As JoinClause
			Get
				' Contains is checked first, so a missing alias returns Nothing rather than
				' reaching MyBase.item.
				If me.Contains(JoinedAlias) Then
					' A fresh JoinClause each time: two reads of Joins("T1") give two objects with
					' separate, empty caches.
					Return New JoinClause(MyBase.item(JoinedAlias))
				Else
					Return Nothing
				End If

			End Get
		End Property

	End Class


End Class
