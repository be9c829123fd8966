' Gives typed access to rows of the JornadaTrabalho table on top of SqlClientEntity: for each of
' the 18 columns it supplies an ADO parameter factory, a column-name constant, a Field slot, a
' typed property, a string property and entries in the where, aggregate and join builders. Rows
' come in through LoadAll or LoadByPrimaryKey, which both hand SQL text to the base LoadFromSql,
' and the typed properties then read and write the current row. Saves use the overridden insert
' and update commands, which share CreateParameters and depend on NumJorn_JorTr being appended
' last, while the delete command binds only that key. Where, Aggregate and Joins are created on
' first access and push conditions into the entity's Query, and each cache in them stays
' consistent only through its matching reset, flush or clear. Item moves the cursor to a
' zero-based row by rewinding and stepping forward.
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Typed entity over the JornadaTrabalho table. Each column appears in many parallel lists:
''' Parameters, ColumnNames, JornadaTrabalhoColumnNames, MyFields, the typed and string properties,
''' the where, aggregate and join clauses, and CreateParameters. Adding or renaming a column means
''' changing every list with exactly the same spelling.
''' </summary>
Public MustInherit Class _JornadaTrabalho
	Inherits SqlClientEntity

#Region "Private Variables"
	''' <summary>
	''' Holds one Field reference per column. The properties below pass each one to GetField
	''' together with its column name.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created on the first use of Where and kept for the life of the entity, so conditions added
	''' through it build up until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Has the same lifetime as _whereClause but holds aggregates. It is cleared only through
	''' AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region 

	''' <summary>
	''' Only QuerySource is set here. The fields object is already in place from its initializer,
	''' which runs before this body, and Where, Aggregate and Joins stay Nothing until first read,
	''' so a new entity starts with no conditions registered on its Query.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name in every SELECT, INSERT and DELETE built in this class. It
		' is also the name under which where parameters are registered on the query.
		Me.QuerySource = "JornadaTrabalho"
	End Sub

	''' <summary>
	''' Adds no behavior to the base AddNew.
	''' </summary>
	Public Overrides Sub AddNew()
		' The AddNew overload that takes an info object calls MyBase.AddNew, which goes directly
		' to the base class and skips this override, so code placed here would run only for the
		' parameterless call.
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no filter. params is Nothing because the statement has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim params As Global.System.Collections.Specialized.ListDictionary = Nothing
		' The name is not bracketed here, whereas LoadByPrimaryKey, GetInsertCommand and
		' GetDeleteCommand wrap it in [ ]. With QuerySource fixed at JornadaTrabalho, both forms
		' address the same table. adCmdText tells ADO the string is SQL text, and the Boolean
		' comes straight from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most one row, since NumJorn_JorTr is the only key column. The result is whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumJorn_JorTr As Integer) As Boolean
		' Keys are parameter objects and values are what gets bound. The same dictionary feeds
		' both the declaration text and LoadFromSql, so the declared parameter and the bound value
		' come from one entry.
		Dim params As New Global.System.Collections.Specialized.ListDictionary()
		Dim strWhere As String = ""
		' Parameters.NumJorn_JorTr builds a new @NumJorn_JorTr Int parameter on each read, so this
		' entry is not shared with any command built elsewhere in the class.
		params.Add(Parameters.NumJorn_JorTr, NumJorn_JorTr)
		' The declaration text built from params goes in front of the SELECT.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' strWhere is still empty at this point, so the text ends in "WHERE ". The key condition
		' from GetWherePrimaryKey is added only in the LoadFromSql call below. Moving the next
		' line above this one would put the condition into the statement twice.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The key condition comes from the base and is the same call GetDeleteCommand appends to
		' its DELETE, so loading by key and deleting by key select rows through identical text.
		strWhere = MyBase.GetWherePrimaryKey()
		' Example: for key 42 the dictionary holds @NumJorn_JorTr with 42, and the executed text
		' is the declaration block, then SELECT * FROM [JornadaTrabalho] WHERE, then the key
		' condition returned above.
		Return MyBase.LoadFromSql(strSQL & strWhere, params, CommandTypeEnum.adCmdText)
	End Function
	
#Region "Parameters"
	''' <summary>
	''' Nothing is cached here; each access calls CriaADODBAParameter again. A parameter name is the
	''' column name with "@" in front. GetInsertCommand and AddJoinCondition strip the "@" to get
	''' the column back, so the two names must stay identical.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
		
		''' <summary>
		''' This parameter is also the dictionary key in LoadByPrimaryKey and the only parameter of
		''' the delete command. It is the one GetInsertCommand looks up by Name, both to leave it
		''' out of the column list and to mark it as output.
		''' </summary>
		Public Shared ReadOnly Property NumJorn_JorTr As UAUADODB.Parameter
			Get
				' The fixed-width types pass 0 as the size. Only the VarChar parameters carry a
				' length: 100 for the two descriptions and 8 for UsrAlt_JorTr.
				Return UAUADODBUtil.CriaADODBAParameter("@NumJorn_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' Desc_JorTr is the first parameter CreateParameters appends, so it becomes the first
		''' INSERT column and the first ? in VALUES. ValidaDadosNotNull rejects an info whose
		''' Desc_JorTr is Nothing.
		''' </summary>
		Public Shared ReadOnly Property Desc_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_JorTr", Global.System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		
		''' <summary>
		''' The where, aggregate and join builders all reuse this TinyInt parameter for
		''' TipoJornada_JorTr. A change of type here therefore reaches every filter, aggregate and
		''' join on the column as well as saves.
		''' </summary>
		Public Shared ReadOnly Property TipoJornada_JorTr As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte type of the property, so values run from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoJornada_JorTr", Global.System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		''' <summary>
		''' Second VarChar column of size 100. AddNew writes NULL when the info reports it null, and
		''' GetInfoData copies it back only when the row holds a value.
		''' </summary>
		Public Shared ReadOnly Property DescTipoJornada_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescTipoJornada_JorTr", Global.System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		
		''' <summary>
		''' The Int columns from here through DurIntervaloMin_JorTr share one handling in the
		''' partial file. AddNew sets NULL when the info column is null, and GetInfoData leaves the
		''' info default in place when the row column is NULL.
		''' </summary>
		Public Shared ReadOnly Property EntraJornada_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EntraJornada_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' Bound with size 0 like every Int parameter. Its fifth position in CreateParameters fixes
		''' its place in both the INSERT column list and the placeholder list.
		''' </summary>
		Public Shared ReadOnly Property SaidaJornada_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SaidaJornada_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' DurJornadaHor_JorTr and DurJornadaMin_JorTr are separate Int columns. Nothing in this
		''' class derives one from the other, so each has to be set on its own.
		''' </summary>
		Public Shared ReadOnly Property DurJornadaHor_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DurJornadaHor_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' VariacaoEntrada_JorTr and VariacaoSaida_JorTr are plain Int parameters with no range
		''' check in this class, so any Integer value is passed to the command.
		''' </summary>
		Public Shared ReadOnly Property VariacaoEntrada_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VariacaoEntrada_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property VariacaoSaida_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VariacaoSaida_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' Appended ninth in CreateParameters, right after the two variation columns, so it is the
		''' ninth INSERT column and the ninth ? in VALUES.
		''' </summary>
		Public Shared ReadOnly Property DurJornadaMin_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DurJornadaMin_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' Second TinyInt column, and its Byte property keeps values within 0 to 255. Unlike
		''' TipoJornada_JorTr, the partial file's AddNew sets it NULL when the info column is null.
		''' </summary>
		Public Shared ReadOnly Property TipoIntervalo_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoIntervalo_JorTr", Global.System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		''' <summary>
		''' InicioIntervalo_JorTr and TerminoIntervalo_JorTr are independent Int columns, and no
		''' ordering between them is enforced in this class.
		''' </summary>
		Public Shared ReadOnly Property InicioIntervalo_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InicioIntervalo_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TerminoIntervalo_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TerminoIntervalo_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' DurIntervaloHor_JorTr and DurIntervaloMin_JorTr are stored separately, like the
		''' DurJornada pair, and neither is computed from the other here.
		''' </summary>
		Public Shared ReadOnly Property DurIntervaloHor_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DurIntervaloHor_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DurIntervaloMin_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DurIntervaloMin_JorTr", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' As the only DateTime column, its string accessor goes through GetDateTimeAsString and
		''' SetDateTimeAsString, so the text formats read and accepted are set by those helpers.
		''' </summary>
		Public Shared ReadOnly Property DataAlt_JorTr As UAUADODB.Parameter
			Get
				' This is one of the three columns that ValidaDadosNotNull requires before any
				' save.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_JorTr", Global.System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		''' <summary>
		''' UsrAlt_JorTr is the sixteenth parameter, just before PerHorFlexivel_JorTr and the key.
		''' ValidaDadosNotNull rejects an info whose value is Nothing, and no length check against
		''' the size is made in this class.
		''' </summary>
		Public Shared ReadOnly Property UsrAlt_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_JorTr", Global.System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		''' <summary>
		''' Third TinyInt column. Like TipoJornada_JorTr and unlike TipoIntervalo_JorTr, AddNew and
		''' GetInfoData copy it with no null check, so a NULL in the row reaches the info as
		''' whatever GetByte returns for it.
		''' </summary>
		Public Shared ReadOnly Property PerHorFlexivel_JorTr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PerHorFlexivel_JorTr", Global.System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
	
#End Region	

    ''' <summary>
    ''' These constants are the keys for GetField, IsColumnNull, SetColumnNull and the
    ''' join-condition lookup. Each value must equal the database column name and the matching
    ''' Parameters name without "@".
    ''' </summary>
    <Global.System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        
        ''' <summary>
        ''' GetPrimaryKeyFields and GetIdentityField spell NumJorn_JorTr as a literal rather than
        ''' through this constant, so renaming the key column means changing those two returns as
        ''' well.
        ''' </summary>
        Public Const NumJorn_JorTr As String = "NumJorn_JorTr"
        Public Const Desc_JorTr As String = "Desc_JorTr"
        Public Const TipoJornada_JorTr As String = "TipoJornada_JorTr"
        Public Const DescTipoJornada_JorTr As String = "DescTipoJornada_JorTr"
        Public Const EntraJornada_JorTr As String = "EntraJornada_JorTr"
        Public Const SaidaJornada_JorTr As String = "SaidaJornada_JorTr"
        Public Const DurJornadaHor_JorTr As String = "DurJornadaHor_JorTr"
        Public Const VariacaoEntrada_JorTr As String = "VariacaoEntrada_JorTr"
        Public Const VariacaoSaida_JorTr As String = "VariacaoSaida_JorTr"
        Public Const DurJornadaMin_JorTr As String = "DurJornadaMin_JorTr"
        Public Const TipoIntervalo_JorTr As String = "TipoIntervalo_JorTr"
        Public Const InicioIntervalo_JorTr As String = "InicioIntervalo_JorTr"
        Public Const TerminoIntervalo_JorTr As String = "TerminoIntervalo_JorTr"
        Public Const DurIntervaloHor_JorTr As String = "DurIntervaloHor_JorTr"
        Public Const DurIntervaloMin_JorTr As String = "DurIntervaloMin_JorTr"
        ''' <summary>
        ''' DataAlt_JorTr, Desc_JorTr and UsrAlt_JorTr are the three names ValidaDadosNotNull can
        ''' put in its exception text. It writes them as literals, not from these constants.
        ''' </summary>
        Public Const DataAlt_JorTr As String = "DataAlt_JorTr"
        Public Const UsrAlt_JorTr As String = "UsrAlt_JorTr"
        ''' <summary>
        ''' PerHorFlexivel_JorTr is the last non-key constant, matching its place in
        ''' CreateParameters just before the key.
        ''' </summary>
        Public Const PerHorFlexivel_JorTr As String = "PerHorFlexivel_JorTr"
    End Class

    ' Classe criada apenas para exposição dos nomes das colunas para COM.
    <ComClass()>
    Public Class JornadaTrabalhoColumnNames

        ''' <summary>
        ''' Returns the same text as ColumnNames.NumJorn_JorTr. The two lists have to be kept in
        ''' step by hand.
        ''' </summary>
        Public ReadOnly Property NumJorn_JorTr As String
            Get
                Return "NumJorn_JorTr"
            End Get
        End Property
        ''' <summary>
        ''' These are instance properties rather than the Const values of ColumnNames, because COM
        ''' clients see only instance members of a ComClass. ColumnNamesCOM hands out the instance.
        ''' </summary>
        Public ReadOnly Property Desc_JorTr As String
            Get
                Return "Desc_JorTr"
            End Get
        End Property
        Public ReadOnly Property TipoJornada_JorTr As String
            Get
                Return "TipoJornada_JorTr"
            End Get
        End Property
        Public ReadOnly Property DescTipoJornada_JorTr As String
            Get
                Return "DescTipoJornada_JorTr"
            End Get
        End Property
        Public ReadOnly Property EntraJornada_JorTr As String
            Get
                Return "EntraJornada_JorTr"
            End Get
        End Property
        Public ReadOnly Property SaidaJornada_JorTr As String
            Get
                Return "SaidaJornada_JorTr"
            End Get
        End Property
        Public ReadOnly Property DurJornadaHor_JorTr As String
            Get
                Return "DurJornadaHor_JorTr"
            End Get
        End Property
        Public ReadOnly Property VariacaoEntrada_JorTr As String
            Get
                Return "VariacaoEntrada_JorTr"
            End Get
        End Property
        Public ReadOnly Property VariacaoSaida_JorTr As String
            Get
                Return "VariacaoSaida_JorTr"
            End Get
        End Property
        Public ReadOnly Property DurJornadaMin_JorTr As String
            Get
                Return "DurJornadaMin_JorTr"
            End Get
        End Property
        Public ReadOnly Property TipoIntervalo_JorTr As String
            Get
                Return "TipoIntervalo_JorTr"
            End Get
        End Property
        Public ReadOnly Property InicioIntervalo_JorTr As String
            Get
                Return "InicioIntervalo_JorTr"
            End Get
        End Property
        Public ReadOnly Property TerminoIntervalo_JorTr As String
            Get
                Return "TerminoIntervalo_JorTr"
            End Get
        End Property
        Public ReadOnly Property DurIntervaloHor_JorTr As String
            Get
                Return "DurIntervaloHor_JorTr"
            End Get
        End Property
        Public ReadOnly Property DurIntervaloMin_JorTr As String
            Get
                Return "DurIntervaloMin_JorTr"
            End Get
        End Property
        Public ReadOnly Property DataAlt_JorTr As String
            Get
                Return "DataAlt_JorTr"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_JorTr As String
            Get
                Return "UsrAlt_JorTr"
            End Get
        End Property
        Public ReadOnly Property PerHorFlexivel_JorTr As String
            Get
                ' A column added to ColumnNames needs a matching property here as well, or COM
                ' callers will not see its name.
                Return "PerHorFlexivel_JorTr"
            End Get
        End Property
    End Class
    
#Region "MyFields Class"
	''' <summary>
	''' Plain storage with no logic. The entity properties hand each Field to GetField along with
	''' the column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each column has a public property over a private backing Field. The backing fields start
		''' as Nothing, and the entity properties pass the current slot together with the column
		''' name to GetField.
		''' </summary>
		Public Property NumJorn_JorTr() As Field
			Get
				Return Me._NumJorn_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._NumJorn_JorTr = Value
			End Set
		End Property
		Private _NumJorn_JorTr As Field
		Public Property Desc_JorTr() As Field
			Get
				Return Me._Desc_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._Desc_JorTr = Value
			End Set
		End Property
		Private _Desc_JorTr As Field
		Public Property TipoJornada_JorTr() As Field
			Get
				Return Me._TipoJornada_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._TipoJornada_JorTr = Value
			End Set
		End Property
		Private _TipoJornada_JorTr As Field
		Public Property DescTipoJornada_JorTr() As Field
			Get
				Return Me._DescTipoJornada_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._DescTipoJornada_JorTr = Value
			End Set
		End Property
		Private _DescTipoJornada_JorTr As Field
		Public Property EntraJornada_JorTr() As Field
			Get
				Return Me._EntraJornada_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._EntraJornada_JorTr = Value
			End Set
		End Property
		Private _EntraJornada_JorTr As Field
		Public Property SaidaJornada_JorTr() As Field
			Get
				Return Me._SaidaJornada_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._SaidaJornada_JorTr = Value
			End Set
		End Property
		Private _SaidaJornada_JorTr As Field
		Public Property DurJornadaHor_JorTr() As Field
			Get
				Return Me._DurJornadaHor_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._DurJornadaHor_JorTr = Value
			End Set
		End Property
		Private _DurJornadaHor_JorTr As Field
		Public Property VariacaoEntrada_JorTr() As Field
			Get
				Return Me._VariacaoEntrada_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._VariacaoEntrada_JorTr = Value
			End Set
		End Property
		Private _VariacaoEntrada_JorTr As Field
		Public Property VariacaoSaida_JorTr() As Field
			Get
				Return Me._VariacaoSaida_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._VariacaoSaida_JorTr = Value
			End Set
		End Property
		Private _VariacaoSaida_JorTr As Field
		Public Property DurJornadaMin_JorTr() As Field
			Get
				Return Me._DurJornadaMin_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._DurJornadaMin_JorTr = Value
			End Set
		End Property
		Private _DurJornadaMin_JorTr As Field
		Public Property TipoIntervalo_JorTr() As Field
			Get
				Return Me._TipoIntervalo_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._TipoIntervalo_JorTr = Value
			End Set
		End Property
		Private _TipoIntervalo_JorTr As Field
		Public Property InicioIntervalo_JorTr() As Field
			Get
				Return Me._InicioIntervalo_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._InicioIntervalo_JorTr = Value
			End Set
		End Property
		Private _InicioIntervalo_JorTr As Field
		Public Property TerminoIntervalo_JorTr() As Field
			Get
				Return Me._TerminoIntervalo_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._TerminoIntervalo_JorTr = Value
			End Set
		End Property
		Private _TerminoIntervalo_JorTr As Field
		Public Property DurIntervaloHor_JorTr() As Field
			Get
				Return Me._DurIntervaloHor_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._DurIntervaloHor_JorTr = Value
			End Set
		End Property
		Private _DurIntervaloHor_JorTr As Field
		Public Property DurIntervaloMin_JorTr() As Field
			Get
				Return Me._DurIntervaloMin_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._DurIntervaloMin_JorTr = Value
			End Set
		End Property
		Private _DurIntervaloMin_JorTr As Field
		Public Property DataAlt_JorTr() As Field
			Get
				Return Me._DataAlt_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._DataAlt_JorTr = Value
			End Set
		End Property
		Private _DataAlt_JorTr As Field
		Public Property UsrAlt_JorTr() As Field
			Get
				Return Me._UsrAlt_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._UsrAlt_JorTr = Value
			End Set
		End Property
		Private _UsrAlt_JorTr As Field
		Public Property PerHorFlexivel_JorTr() As Field
			Get
				Return Me._PerHorFlexivel_JorTr
			End Get
			Set(ByVal Value As Field)
				Me._PerHorFlexivel_JorTr = Value
			End Set
		End Property
		Private _PerHorFlexivel_JorTr As Field
	End Class
#End Region	

	''' <summary>
	''' A Static local in an instance method gives one JornadaTrabalhoColumnNames per entity
	''' instance. It is created on the first call and reused after that.
	''' </summary>
	Public Function ColumnNamesCOM() As JornadaTrabalhoColumnNames
		' No initializer is given, so the variable starts as Nothing and the check below is the
		' only place the object is built.
		Static objColumnNames As JornadaTrabalhoColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New JornadaTrabalhoColumnNames()
		End If
		Return objColumnNames
	End Function

#Region "Properties"
	''' <summary>
	''' Typed accessors go through the base Get and Set helpers, which decide how a NULL column
	''' reads. Use IsColumnNull or the s_ variant when the column may be null.
	''' </summary>
	Public Overridable Property NumJorn_JorTr As Integer
		Get
			' GetField pairs the MyFields slot with the column name, and GetInteger converts the
			' result. The setter uses the same pair, so reads and writes address the same column
			' of the current row.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumJorn_JorTr, ColumnNames.NumJorn_JorTr))
		End Get
		Set(ByVal Value As Integer)
			' GetInsertCommand leaves this column out of the INSERT, so a value set here before an
			' insert is not written. The key is bound only as the output ? of the trailing SELECT
			' and as the key in update and delete.
			MyBase.SetInteger(MyBase.GetField(fields.NumJorn_JorTr, ColumnNames.NumJorn_JorTr), Value)
		End Set
	End Property

	Public Overridable Property Desc_JorTr As String
		Get
			' For a NULL column, read s_Desc_JorTr instead, because it checks IsColumnNull first
			' and returns an empty string.
			Return MyBase.GetString(MyBase.GetField(fields.Desc_JorTr, ColumnNames.Desc_JorTr))
		End Get
		Set(ByVal Value As String)
			' Assigning Nothing here goes through SetString, unlike s_Desc_JorTr, whose setter
			' turns Nothing or an empty string into SetColumnNull.
			MyBase.SetString(MyBase.GetField(fields.Desc_JorTr, ColumnNames.Desc_JorTr), Value)
		End Set
	End Property

	''' <summary>
	''' Byte maps to the TinyInt parameter, so only 0 to 255 can be stored. TipoIntervalo_JorTr and
	''' PerHorFlexivel_JorTr share this limit.
	''' </summary>
	Public Overridable Property TipoJornada_JorTr As Byte
		Get
			' No null check is made here, and GetInfoData in the partial file copies this property
			' to the info unconditionally.
			Return MyBase.GetByte(MyBase.GetField(fields.TipoJornada_JorTr, ColumnNames.TipoJornada_JorTr))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoJornada_JorTr, ColumnNames.TipoJornada_JorTr), Value)
		End Set
	End Property

	Public Overridable Property DescTipoJornada_JorTr As String
		Get
			' GetInfoData reads this only after an IsColumnNull check, so that caller never asks
			' this getter for a NULL value.
			Return MyBase.GetString(MyBase.GetField(fields.DescTipoJornada_JorTr, ColumnNames.DescTipoJornada_JorTr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescTipoJornada_JorTr, ColumnNames.DescTipoJornada_JorTr), Value)
		End Set
	End Property

	Public Overridable Property EntraJornada_JorTr As Integer
		Get
			' The Integer columns from here to DurIntervaloMin_JorTr all use the same GetInteger
			' and SetInteger pair, and only the slot and the column name change between them.
			Return MyBase.GetInteger(MyBase.GetField(fields.EntraJornada_JorTr, ColumnNames.EntraJornada_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.EntraJornada_JorTr, ColumnNames.EntraJornada_JorTr), Value)
		End Set
	End Property

	Public Overridable Property SaidaJornada_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.SaidaJornada_JorTr, ColumnNames.SaidaJornada_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.SaidaJornada_JorTr, ColumnNames.SaidaJornada_JorTr), Value)
		End Set
	End Property

	Public Overridable Property DurJornadaHor_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.DurJornadaHor_JorTr, ColumnNames.DurJornadaHor_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.DurJornadaHor_JorTr, ColumnNames.DurJornadaHor_JorTr), Value)
		End Set
	End Property

	Public Overridable Property VariacaoEntrada_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.VariacaoEntrada_JorTr, ColumnNames.VariacaoEntrada_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.VariacaoEntrada_JorTr, ColumnNames.VariacaoEntrada_JorTr), Value)
		End Set
	End Property

	Public Overridable Property VariacaoSaida_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.VariacaoSaida_JorTr, ColumnNames.VariacaoSaida_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.VariacaoSaida_JorTr, ColumnNames.VariacaoSaida_JorTr), Value)
		End Set
	End Property

	Public Overridable Property DurJornadaMin_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.DurJornadaMin_JorTr, ColumnNames.DurJornadaMin_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.DurJornadaMin_JorTr, ColumnNames.DurJornadaMin_JorTr), Value)
		End Set
	End Property

	Public Overridable Property TipoIntervalo_JorTr As Byte
		Get
			' Unlike the other two Byte properties, the partial file guards this one with
			' IsColumnNull in both AddNew and GetInfoData.
			Return MyBase.GetByte(MyBase.GetField(fields.TipoIntervalo_JorTr, ColumnNames.TipoIntervalo_JorTr))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoIntervalo_JorTr, ColumnNames.TipoIntervalo_JorTr), Value)
		End Set
	End Property

	Public Overridable Property InicioIntervalo_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.InicioIntervalo_JorTr, ColumnNames.InicioIntervalo_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.InicioIntervalo_JorTr, ColumnNames.InicioIntervalo_JorTr), Value)
		End Set
	End Property

	Public Overridable Property TerminoIntervalo_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.TerminoIntervalo_JorTr, ColumnNames.TerminoIntervalo_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.TerminoIntervalo_JorTr, ColumnNames.TerminoIntervalo_JorTr), Value)
		End Set
	End Property

	Public Overridable Property DurIntervaloHor_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.DurIntervaloHor_JorTr, ColumnNames.DurIntervaloHor_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.DurIntervaloHor_JorTr, ColumnNames.DurIntervaloHor_JorTr), Value)
		End Set
	End Property

	Public Overridable Property DurIntervaloMin_JorTr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.DurIntervaloMin_JorTr, ColumnNames.DurIntervaloMin_JorTr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.DurIntervaloMin_JorTr, ColumnNames.DurIntervaloMin_JorTr), Value)
		End Set
	End Property

	''' <summary>
	''' Desc_JorTr, DataAlt_JorTr and UsrAlt_JorTr are the fields ValidaDadosNotNull requires before
	''' saving.
	''' </summary>
	Public Overridable Property DataAlt_JorTr As DateTime
		Get
			' ValidaDadosNotNull inspects the info object, so this property is never consulted
			' during that check, even when the row column is NULL.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_JorTr, ColumnNames.DataAlt_JorTr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_JorTr, ColumnNames.DataAlt_JorTr), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_JorTr As String
		Get
			' The command side declares this column as VarChar with size 8, and no length check on
			' the assigned text is made in this class.
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_JorTr, ColumnNames.UsrAlt_JorTr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_JorTr, ColumnNames.UsrAlt_JorTr), Value)
		End Set
	End Property

	Public Overridable Property PerHorFlexivel_JorTr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PerHorFlexivel_JorTr, ColumnNames.PerHorFlexivel_JorTr))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PerHorFlexivel_JorTr, ColumnNames.PerHorFlexivel_JorTr), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' Setting an empty string makes the column NULL, and a NULL column reads back as an empty
	''' string, so "" and NULL cannot be told apart through these accessors. VB's = treats Nothing
	''' as equal to String.Empty, so assigning Nothing also sets NULL.
	''' </summary>
	Public Overridable Property s_NumJorn_JorTr As String
		Get
			' IsColumnNull is tested before GetField, so a NULL never reaches GetIntegerAsString.
			If MyBase.IsColumnNull(ColumnNames.NumJorn_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJorn_JorTr, ColumnNames.NumJorn_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				' SetColumnNull writes NULL to the column directly and bypasses the typed setter
				' and its conversion.
				MyBase.SetColumnNull(ColumnNames.NumJorn_JorTr)
			Else
				' Non-empty text is converted by SetIntegerAsString before it is stored. That
				' helper decides what happens with text that is not a number.
				Me.NumJorn_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty description set through this accessor is stored as NULL, not as "". It then fails
	''' the Nothing check in ValidaDadosNotNull only on the info object, not here.
	''' </summary>
	Public Overridable Property s_Desc_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Desc_JorTr) Then
				Return String.Empty
			Else
				' GetStringAsString is used even for text columns, so every s_ getter has the same
				' shape.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_JorTr, ColumnNames.Desc_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Desc_JorTr)
			Else
				' The converted text goes through the typed Desc_JorTr setter, so whatever
				' SetString does also applies here.
				Me.Desc_JorTr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoJornada_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoJornada_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoJornada_JorTr, ColumnNames.TipoJornada_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoJornada_JorTr)
			Else
				' The result of SetByteAsString is assigned to the Byte property, so after
				' conversion the value must fit 0 to 255.
				Me.TipoJornada_JorTr = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescTipoJornada_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DescTipoJornada_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescTipoJornada_JorTr, ColumnNames.DescTipoJornada_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescTipoJornada_JorTr)
			Else
				Me.DescTipoJornada_JorTr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EntraJornada_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EntraJornada_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.EntraJornada_JorTr, ColumnNames.EntraJornada_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EntraJornada_JorTr)
			Else
				' EntraJornada_JorTr receives the number that SetIntegerAsString yields, and the
				' same pattern repeats for every Integer column below.
				Me.EntraJornada_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_SaidaJornada_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.SaidaJornada_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.SaidaJornada_JorTr, ColumnNames.SaidaJornada_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.SaidaJornada_JorTr)
			Else
				Me.SaidaJornada_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DurJornadaHor_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DurJornadaHor_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DurJornadaHor_JorTr, ColumnNames.DurJornadaHor_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DurJornadaHor_JorTr)
			Else
				Me.DurJornadaHor_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_VariacaoEntrada_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.VariacaoEntrada_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.VariacaoEntrada_JorTr, ColumnNames.VariacaoEntrada_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.VariacaoEntrada_JorTr)
			Else
				Me.VariacaoEntrada_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_VariacaoSaida_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.VariacaoSaida_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.VariacaoSaida_JorTr, ColumnNames.VariacaoSaida_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.VariacaoSaida_JorTr)
			Else
				Me.VariacaoSaida_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DurJornadaMin_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DurJornadaMin_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DurJornadaMin_JorTr, ColumnNames.DurJornadaMin_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DurJornadaMin_JorTr)
			Else
				Me.DurJornadaMin_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoIntervalo_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoIntervalo_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoIntervalo_JorTr, ColumnNames.TipoIntervalo_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoIntervalo_JorTr)
			Else
				Me.TipoIntervalo_JorTr = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InicioIntervalo_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.InicioIntervalo_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.InicioIntervalo_JorTr, ColumnNames.InicioIntervalo_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.InicioIntervalo_JorTr)
			Else
				Me.InicioIntervalo_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TerminoIntervalo_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TerminoIntervalo_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TerminoIntervalo_JorTr, ColumnNames.TerminoIntervalo_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TerminoIntervalo_JorTr)
			Else
				Me.TerminoIntervalo_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DurIntervaloHor_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DurIntervaloHor_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DurIntervaloHor_JorTr, ColumnNames.DurIntervaloHor_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DurIntervaloHor_JorTr)
			Else
				Me.DurIntervaloHor_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DurIntervaloMin_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DurIntervaloMin_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DurIntervaloMin_JorTr, ColumnNames.DurIntervaloMin_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DurIntervaloMin_JorTr)
			Else
				Me.DurIntervaloMin_JorTr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_JorTr) Then
				Return String.Empty
			Else
				' The row's DateTime is turned into text by GetDateTimeAsString, so the format of
				' the returned string is that helper's.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_JorTr, ColumnNames.DataAlt_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_JorTr)
			Else
				' SetDateTimeAsString parses the text, and the typed DataAlt_JorTr setter then
				' stores the result.
				Me.DataAlt_JorTr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_JorTr, ColumnNames.UsrAlt_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_JorTr)
			Else
				' An empty user string is stored as NULL by the branch above, never as an empty
				' VarChar.
				Me.UsrAlt_JorTr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PerHorFlexivel_JorTr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PerHorFlexivel_JorTr) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.PerHorFlexivel_JorTr, ColumnNames.PerHorFlexivel_JorTr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.PerHorFlexivel_JorTr)
			Else
				' Last s_ accessor. A new column needs its own pair here, as well as a typed
				' property, in matching order.
				Me.PerHorFlexivel_JorTr = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
		''' <summary>
		''' Builds filter conditions on this entity's Query. The properties of this class are
		''' cached: the first access registers one equality parameter, and later accesses return
		''' that same object. Reading Where.X twice therefore does not add a second condition.
		''' </summary>
		<Global.System.Runtime.InteropServices.ComVisible(False)>
		Public Class WhereClause
	
		''' <summary>
		''' Only Query and QuerySource are used from the entity, so the clause works with any
		''' BusinessEntity. The Where property passes the owning entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on demand and reused for the life of this WhereClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off holds only a clause reference, so one instance serves every read.
				' The cached properties also go through TearOff, so even a clause used only
				' through them makes one on its first read.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Uncached counterpart of the WhereClause properties. Every access creates and registers a
		''' new WhereParameter, so use TearOff to put two conditions on the same column, such as
		''' both ends of a range.
		''' </summary>
		<Global.System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumJorn_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJorn_JorTr, Parameters.NumJorn_JorTr, WhereParameter.Operand.Equal)
					' Each parameter is registered under QuerySource with Equal as its operand.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Registration happens before the object is returned, so a caller that merely
					' reads the property has already added a condition to the query.
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_JorTr() As WhereParameter
				Get
					' Every TearOff property repeats the same two steps, and only the column name
					' and the parameter factory differ between them.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_JorTr, Parameters.Desc_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoJornada_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoJornada_JorTr, Parameters.TipoJornada_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescTipoJornada_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescTipoJornada_JorTr, Parameters.DescTipoJornada_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntraJornada_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EntraJornada_JorTr, Parameters.EntraJornada_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SaidaJornada_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SaidaJornada_JorTr, Parameters.SaidaJornada_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DurJornadaHor_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DurJornadaHor_JorTr, Parameters.DurJornadaHor_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VariacaoEntrada_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VariacaoEntrada_JorTr, Parameters.VariacaoEntrada_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VariacaoSaida_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VariacaoSaida_JorTr, Parameters.VariacaoSaida_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DurJornadaMin_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DurJornadaMin_JorTr, Parameters.DurJornadaMin_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoIntervalo_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoIntervalo_JorTr, Parameters.TipoIntervalo_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InicioIntervalo_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InicioIntervalo_JorTr, Parameters.InicioIntervalo_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TerminoIntervalo_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TerminoIntervalo_JorTr, Parameters.TerminoIntervalo_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DurIntervaloHor_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DurIntervaloHor_JorTr, Parameters.DurIntervaloHor_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DurIntervaloMin_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DurIntervaloMin_JorTr, Parameters.DurIntervaloMin_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_JorTr, Parameters.DataAlt_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_JorTr, Parameters.UsrAlt_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PerHorFlexivel_JorTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PerHorFlexivel_JorTr, Parameters.PerHorFlexivel_JorTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Nested classes can read the outer class's private members, which is how
			''' _clause._entity is reached in every property above.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Cached once per WhereClause. After WhereClauseReset, the next access registers a fresh
		''' parameter.
		''' </summary>
		Public ReadOnly Property NumJorn_JorTr() As WhereParameter 
			Get
				' Example: reading Where.NumJorn_JorTr three times registers one parameter and
				' returns the same object each time, while reading TearOff.NumJorn_JorTr three
				' times registers three.
				If _NumJorn_JorTr_W Is Nothing Then
					_NumJorn_JorTr_W = TearOff.NumJorn_JorTr
				End If
				Return _NumJorn_JorTr_W
			End Get
		End Property

		Public ReadOnly Property Desc_JorTr() As WhereParameter 
			Get
				' The same lazy pattern applies to each column. Each cached field below pairs with
				' one property, and WhereClauseReset must clear each of them.
				If _Desc_JorTr_W Is Nothing Then
					_Desc_JorTr_W = TearOff.Desc_JorTr
				End If
				Return _Desc_JorTr_W
			End Get
		End Property

		Public ReadOnly Property TipoJornada_JorTr() As WhereParameter 
			Get
				If _TipoJornada_JorTr_W Is Nothing Then
					_TipoJornada_JorTr_W = TearOff.TipoJornada_JorTr
				End If
				Return _TipoJornada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DescTipoJornada_JorTr() As WhereParameter 
			Get
				If _DescTipoJornada_JorTr_W Is Nothing Then
					_DescTipoJornada_JorTr_W = TearOff.DescTipoJornada_JorTr
				End If
				Return _DescTipoJornada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property EntraJornada_JorTr() As WhereParameter 
			Get
				If _EntraJornada_JorTr_W Is Nothing Then
					_EntraJornada_JorTr_W = TearOff.EntraJornada_JorTr
				End If
				Return _EntraJornada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property SaidaJornada_JorTr() As WhereParameter 
			Get
				If _SaidaJornada_JorTr_W Is Nothing Then
					_SaidaJornada_JorTr_W = TearOff.SaidaJornada_JorTr
				End If
				Return _SaidaJornada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DurJornadaHor_JorTr() As WhereParameter 
			Get
				If _DurJornadaHor_JorTr_W Is Nothing Then
					_DurJornadaHor_JorTr_W = TearOff.DurJornadaHor_JorTr
				End If
				Return _DurJornadaHor_JorTr_W
			End Get
		End Property

		Public ReadOnly Property VariacaoEntrada_JorTr() As WhereParameter 
			Get
				If _VariacaoEntrada_JorTr_W Is Nothing Then
					_VariacaoEntrada_JorTr_W = TearOff.VariacaoEntrada_JorTr
				End If
				Return _VariacaoEntrada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property VariacaoSaida_JorTr() As WhereParameter 
			Get
				If _VariacaoSaida_JorTr_W Is Nothing Then
					_VariacaoSaida_JorTr_W = TearOff.VariacaoSaida_JorTr
				End If
				Return _VariacaoSaida_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DurJornadaMin_JorTr() As WhereParameter 
			Get
				If _DurJornadaMin_JorTr_W Is Nothing Then
					_DurJornadaMin_JorTr_W = TearOff.DurJornadaMin_JorTr
				End If
				Return _DurJornadaMin_JorTr_W
			End Get
		End Property

		Public ReadOnly Property TipoIntervalo_JorTr() As WhereParameter 
			Get
				If _TipoIntervalo_JorTr_W Is Nothing Then
					_TipoIntervalo_JorTr_W = TearOff.TipoIntervalo_JorTr
				End If
				Return _TipoIntervalo_JorTr_W
			End Get
		End Property

		Public ReadOnly Property InicioIntervalo_JorTr() As WhereParameter 
			Get
				If _InicioIntervalo_JorTr_W Is Nothing Then
					_InicioIntervalo_JorTr_W = TearOff.InicioIntervalo_JorTr
				End If
				Return _InicioIntervalo_JorTr_W
			End Get
		End Property

		Public ReadOnly Property TerminoIntervalo_JorTr() As WhereParameter 
			Get
				If _TerminoIntervalo_JorTr_W Is Nothing Then
					_TerminoIntervalo_JorTr_W = TearOff.TerminoIntervalo_JorTr
				End If
				Return _TerminoIntervalo_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DurIntervaloHor_JorTr() As WhereParameter 
			Get
				If _DurIntervaloHor_JorTr_W Is Nothing Then
					_DurIntervaloHor_JorTr_W = TearOff.DurIntervaloHor_JorTr
				End If
				Return _DurIntervaloHor_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DurIntervaloMin_JorTr() As WhereParameter 
			Get
				If _DurIntervaloMin_JorTr_W Is Nothing Then
					_DurIntervaloMin_JorTr_W = TearOff.DurIntervaloMin_JorTr
				End If
				Return _DurIntervaloMin_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_JorTr() As WhereParameter 
			Get
				If _DataAlt_JorTr_W Is Nothing Then
					_DataAlt_JorTr_W = TearOff.DataAlt_JorTr
				End If
				Return _DataAlt_JorTr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_JorTr() As WhereParameter 
			Get
				If _UsrAlt_JorTr_W Is Nothing Then
					_UsrAlt_JorTr_W = TearOff.UsrAlt_JorTr
				End If
				Return _UsrAlt_JorTr_W
			End Get
		End Property

		Public ReadOnly Property PerHorFlexivel_JorTr() As WhereParameter 
			Get
				If _PerHorFlexivel_JorTr_W Is Nothing Then
					_PerHorFlexivel_JorTr_W = TearOff.PerHorFlexivel_JorTr
				End If
				Return _PerHorFlexivel_JorTr_W
			End Get
		End Property

		''' <summary>
		''' Clearing the cached fields and flushing the query must happen together. Without the
		''' flush, the old conditions stay in the query. Without clearing the fields, the properties
		''' would keep returning parameters that are no longer in it.
		''' </summary>
		Public Sub WhereClauseReset()

		' There is one line per cached field. A column added to the class needs a line here too,
		' or its old parameter would be returned after a reset even though the flush removed it
		' from the query.
		_NumJorn_JorTr_W = Nothing
		_Desc_JorTr_W = Nothing
		_TipoJornada_JorTr_W = Nothing
		_DescTipoJornada_JorTr_W = Nothing
		_EntraJornada_JorTr_W = Nothing
		_SaidaJornada_JorTr_W = Nothing
		_DurJornadaHor_JorTr_W = Nothing
		_VariacaoEntrada_JorTr_W = Nothing
		_VariacaoSaida_JorTr_W = Nothing
		_DurJornadaMin_JorTr_W = Nothing
		_TipoIntervalo_JorTr_W = Nothing
		_InicioIntervalo_JorTr_W = Nothing
		_TerminoIntervalo_JorTr_W = Nothing
		_DurIntervaloHor_JorTr_W = Nothing
		_DurIntervaloMin_JorTr_W = Nothing
		_DataAlt_JorTr_W = Nothing
		_UsrAlt_JorTr_W = Nothing
		_PerHorFlexivel_JorTr_W = Nothing
			' The flush runs on the query, so parameters created through TearOff, which this
			' clause never caches, are removed along with the cached ones.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Nothing means this column has no cached parameter in this clause yet.
		''' </summary>
		Private _NumJorn_JorTr_W As WhereParameter = Nothing
		Private _Desc_JorTr_W As WhereParameter = Nothing
		Private _TipoJornada_JorTr_W As WhereParameter = Nothing
		Private _DescTipoJornada_JorTr_W As WhereParameter = Nothing
		Private _EntraJornada_JorTr_W As WhereParameter = Nothing
		Private _SaidaJornada_JorTr_W As WhereParameter = Nothing
		Private _DurJornadaHor_JorTr_W As WhereParameter = Nothing
		Private _VariacaoEntrada_JorTr_W As WhereParameter = Nothing
		Private _VariacaoSaida_JorTr_W As WhereParameter = Nothing
		Private _DurJornadaMin_JorTr_W As WhereParameter = Nothing
		Private _TipoIntervalo_JorTr_W As WhereParameter = Nothing
		Private _InicioIntervalo_JorTr_W As WhereParameter = Nothing
		Private _TerminoIntervalo_JorTr_W As WhereParameter = Nothing
		Private _DurIntervaloHor_JorTr_W As WhereParameter = Nothing
		Private _DurIntervaloMin_JorTr_W As WhereParameter = Nothing
		Private _DataAlt_JorTr_W As WhereParameter = Nothing
		Private _UsrAlt_JorTr_W As WhereParameter = Nothing
		Private _PerHorFlexivel_JorTr_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives the parameters, set once in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Not cleared by WhereClauseReset. It carries no per-column state, so the same instance
		''' keeps working after a reset.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		End Class
		
		''' <summary>
		''' One WhereClause per entity, created on the first access.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
		
			Get
				' The entity passes itself, so conditions added through Where land on this
				' entity's Query.
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
	
				Return _whereClause
			End Get
		End Property
#End Region	

#Region "Aggregate Clause"
	
		''' <summary>
		''' Follows the same pattern as WhereClause, for aggregate columns. Cached properties
		''' register once, TearOff registers a new AggregateParameter on every access, and
		''' AggregateClauseReset clears both the cache and the query's aggregate list.
		''' </summary>
		<Global.System.Runtime.InteropServices.ComVisible(False)>
		Public Class AggregateClause
	
		''' <summary>
		''' As with WhereClause, the entity is kept only to reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once per clause and not cleared by AggregateClauseReset.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<Global.System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumJorn_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJorn_JorTr, Parameters.NumJorn_JorTr)
					' Unlike where parameters, aggregate parameters are added without QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The variable is named where, as in the where tear-off, but the object is an
					' AggregateParameter and no operand is passed.
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_JorTr() As AggregateParameter
				Get
					' Each property pairs its ColumnNames constant with a fresh Parameters object,
					' just as the where tear-off does.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_JorTr, Parameters.Desc_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoJornada_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoJornada_JorTr, Parameters.TipoJornada_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescTipoJornada_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescTipoJornada_JorTr, Parameters.DescTipoJornada_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntraJornada_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntraJornada_JorTr, Parameters.EntraJornada_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SaidaJornada_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SaidaJornada_JorTr, Parameters.SaidaJornada_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DurJornadaHor_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DurJornadaHor_JorTr, Parameters.DurJornadaHor_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VariacaoEntrada_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VariacaoEntrada_JorTr, Parameters.VariacaoEntrada_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VariacaoSaida_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VariacaoSaida_JorTr, Parameters.VariacaoSaida_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DurJornadaMin_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DurJornadaMin_JorTr, Parameters.DurJornadaMin_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoIntervalo_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoIntervalo_JorTr, Parameters.TipoIntervalo_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InicioIntervalo_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InicioIntervalo_JorTr, Parameters.InicioIntervalo_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TerminoIntervalo_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TerminoIntervalo_JorTr, Parameters.TerminoIntervalo_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DurIntervaloHor_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DurIntervaloHor_JorTr, Parameters.DurIntervaloHor_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DurIntervaloMin_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DurIntervaloMin_JorTr, Parameters.DurIntervaloMin_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_JorTr, Parameters.DataAlt_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_JorTr, Parameters.UsrAlt_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PerHorFlexivel_JorTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PerHorFlexivel_JorTr, Parameters.PerHorFlexivel_JorTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Reaches _entity through the owning clause, as the where tear-off does.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property NumJorn_JorTr() As AggregateParameter 
			Get
				' The first read registers through TearOff. Later reads return the cached object
				' until AggregateClauseReset sets it back to Nothing.
				If _NumJorn_JorTr_W Is Nothing Then
					_NumJorn_JorTr_W = TearOff.NumJorn_JorTr
				End If
				Return _NumJorn_JorTr_W
			End Get
		End Property

		Public ReadOnly Property Desc_JorTr() As AggregateParameter 
			Get
				If _Desc_JorTr_W Is Nothing Then
					_Desc_JorTr_W = TearOff.Desc_JorTr
				End If
				Return _Desc_JorTr_W
			End Get
		End Property

		Public ReadOnly Property TipoJornada_JorTr() As AggregateParameter 
			Get
				If _TipoJornada_JorTr_W Is Nothing Then
					_TipoJornada_JorTr_W = TearOff.TipoJornada_JorTr
				End If
				Return _TipoJornada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DescTipoJornada_JorTr() As AggregateParameter 
			Get
				If _DescTipoJornada_JorTr_W Is Nothing Then
					_DescTipoJornada_JorTr_W = TearOff.DescTipoJornada_JorTr
				End If
				Return _DescTipoJornada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property EntraJornada_JorTr() As AggregateParameter 
			Get
				If _EntraJornada_JorTr_W Is Nothing Then
					_EntraJornada_JorTr_W = TearOff.EntraJornada_JorTr
				End If
				Return _EntraJornada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property SaidaJornada_JorTr() As AggregateParameter 
			Get
				If _SaidaJornada_JorTr_W Is Nothing Then
					_SaidaJornada_JorTr_W = TearOff.SaidaJornada_JorTr
				End If
				Return _SaidaJornada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DurJornadaHor_JorTr() As AggregateParameter 
			Get
				If _DurJornadaHor_JorTr_W Is Nothing Then
					_DurJornadaHor_JorTr_W = TearOff.DurJornadaHor_JorTr
				End If
				Return _DurJornadaHor_JorTr_W
			End Get
		End Property

		Public ReadOnly Property VariacaoEntrada_JorTr() As AggregateParameter 
			Get
				If _VariacaoEntrada_JorTr_W Is Nothing Then
					_VariacaoEntrada_JorTr_W = TearOff.VariacaoEntrada_JorTr
				End If
				Return _VariacaoEntrada_JorTr_W
			End Get
		End Property

		Public ReadOnly Property VariacaoSaida_JorTr() As AggregateParameter 
			Get
				If _VariacaoSaida_JorTr_W Is Nothing Then
					_VariacaoSaida_JorTr_W = TearOff.VariacaoSaida_JorTr
				End If
				Return _VariacaoSaida_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DurJornadaMin_JorTr() As AggregateParameter 
			Get
				If _DurJornadaMin_JorTr_W Is Nothing Then
					_DurJornadaMin_JorTr_W = TearOff.DurJornadaMin_JorTr
				End If
				Return _DurJornadaMin_JorTr_W
			End Get
		End Property

		Public ReadOnly Property TipoIntervalo_JorTr() As AggregateParameter 
			Get
				If _TipoIntervalo_JorTr_W Is Nothing Then
					_TipoIntervalo_JorTr_W = TearOff.TipoIntervalo_JorTr
				End If
				Return _TipoIntervalo_JorTr_W
			End Get
		End Property

		Public ReadOnly Property InicioIntervalo_JorTr() As AggregateParameter 
			Get
				If _InicioIntervalo_JorTr_W Is Nothing Then
					_InicioIntervalo_JorTr_W = TearOff.InicioIntervalo_JorTr
				End If
				Return _InicioIntervalo_JorTr_W
			End Get
		End Property

		Public ReadOnly Property TerminoIntervalo_JorTr() As AggregateParameter 
			Get
				If _TerminoIntervalo_JorTr_W Is Nothing Then
					_TerminoIntervalo_JorTr_W = TearOff.TerminoIntervalo_JorTr
				End If
				Return _TerminoIntervalo_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DurIntervaloHor_JorTr() As AggregateParameter 
			Get
				If _DurIntervaloHor_JorTr_W Is Nothing Then
					_DurIntervaloHor_JorTr_W = TearOff.DurIntervaloHor_JorTr
				End If
				Return _DurIntervaloHor_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DurIntervaloMin_JorTr() As AggregateParameter 
			Get
				If _DurIntervaloMin_JorTr_W Is Nothing Then
					_DurIntervaloMin_JorTr_W = TearOff.DurIntervaloMin_JorTr
				End If
				Return _DurIntervaloMin_JorTr_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_JorTr() As AggregateParameter 
			Get
				If _DataAlt_JorTr_W Is Nothing Then
					_DataAlt_JorTr_W = TearOff.DataAlt_JorTr
				End If
				Return _DataAlt_JorTr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_JorTr() As AggregateParameter 
			Get
				If _UsrAlt_JorTr_W Is Nothing Then
					_UsrAlt_JorTr_W = TearOff.UsrAlt_JorTr
				End If
				Return _UsrAlt_JorTr_W
			End Get
		End Property

		Public ReadOnly Property PerHorFlexivel_JorTr() As AggregateParameter 
			Get
				If _PerHorFlexivel_JorTr_W Is Nothing Then
					_PerHorFlexivel_JorTr_W = TearOff.PerHorFlexivel_JorTr
				End If
				Return _PerHorFlexivel_JorTr_W
			End Get
		End Property

		''' <summary>
		''' As in WhereClauseReset, both steps are needed to keep the cache and the query's
		''' aggregate list consistent.
		''' </summary>
		Public Sub AggregateClauseReset()

		' A column added to the class needs its cache line here, or a stale aggregate would
		' survive the reset.
		_NumJorn_JorTr_W = Nothing
		_Desc_JorTr_W = Nothing
		_TipoJornada_JorTr_W = Nothing
		_DescTipoJornada_JorTr_W = Nothing
		_EntraJornada_JorTr_W = Nothing
		_SaidaJornada_JorTr_W = Nothing
		_DurJornadaHor_JorTr_W = Nothing
		_VariacaoEntrada_JorTr_W = Nothing
		_VariacaoSaida_JorTr_W = Nothing
		_DurJornadaMin_JorTr_W = Nothing
		_TipoIntervalo_JorTr_W = Nothing
		_InicioIntervalo_JorTr_W = Nothing
		_TerminoIntervalo_JorTr_W = Nothing
		_DurIntervaloHor_JorTr_W = Nothing
		_DurIntervaloMin_JorTr_W = Nothing
		_DataAlt_JorTr_W = Nothing
		_UsrAlt_JorTr_W = Nothing
		_PerHorFlexivel_JorTr_W = Nothing
			' The flush also clears aggregates added through TearOff, which are not cached here.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' These have the same names as the where cache fields but belong to a separate class, so
		''' the two caches never share entries.
		''' </summary>
		Private _NumJorn_JorTr_W As AggregateParameter = Nothing
		Private _Desc_JorTr_W As AggregateParameter = Nothing
		Private _TipoJornada_JorTr_W As AggregateParameter = Nothing
		Private _DescTipoJornada_JorTr_W As AggregateParameter = Nothing
		Private _EntraJornada_JorTr_W As AggregateParameter = Nothing
		Private _SaidaJornada_JorTr_W As AggregateParameter = Nothing
		Private _DurJornadaHor_JorTr_W As AggregateParameter = Nothing
		Private _VariacaoEntrada_JorTr_W As AggregateParameter = Nothing
		Private _VariacaoSaida_JorTr_W As AggregateParameter = Nothing
		Private _DurJornadaMin_JorTr_W As AggregateParameter = Nothing
		Private _TipoIntervalo_JorTr_W As AggregateParameter = Nothing
		Private _InicioIntervalo_JorTr_W As AggregateParameter = Nothing
		Private _TerminoIntervalo_JorTr_W As AggregateParameter = Nothing
		Private _DurIntervaloHor_JorTr_W As AggregateParameter = Nothing
		Private _DurIntervaloMin_JorTr_W As AggregateParameter = Nothing
		Private _DataAlt_JorTr_W As AggregateParameter = Nothing
		Private _UsrAlt_JorTr_W As AggregateParameter = Nothing
		Private _PerHorFlexivel_JorTr_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		End Class
		
		''' <summary>
		''' One AggregateClause per entity, created on the first access.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
		
			Get
				' Independent of Where. Resetting one clause leaves the other clause's cache and
				' the query's other parameter list alone.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
	
				Return _aggregateClause
			End Get
		End Property
#End Region	

	''' <summary>
	''' Builds an INSERT for every column except NumJorn_JorTr, followed by SELECT ? =
	''' SCOPE_IDENTITY(), so the generated key comes back through an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			
		' A new command per call, so the parameters appended by CreateParameters never pile up
		' across saves.
		Dim cmd As UAUADODB.Command = New CommandClass()
		' Collects "[column]," entries in parameter order for the INSERT column list.
		Dim strSQLTable As New Global.System.Text.StringBuilder()
		' Collects one "?," per listed column, so both lists always have the same length.
		Dim strSQLParams As New Global.System.Text.StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
		' The placeholders are positional "?" marks, bound in the order the parameters sit in
		' cmd.Parameters. CreateParameters appends NumJorn_JorTr last, so the value placeholders
		' line up with the listed columns and the final "?" binds to the key. Reordering
		' CreateParameters would bind values to the wrong columns.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' The key is left out of the column list because it is an identity column. SQL Server
			' rejects explicit values for such a column unless IDENTITY_INSERT is on.
			If p.Name <> Parameters.NumJorn_JorTr.Name Then 
				' The brackets quote each name as an identifier in SQL Server, so a column name
				' that matched a reserved word would still work.
				strSQLTable.Append("[")
				' The column name is the parameter name without "@". For example, "@Desc_JorTr"
				' becomes [Desc_JorTr].
				strSQLTable.Append(p.Name.Replace("@",""))
				strSQLTable.Append("],")
				' One placeholder per column keeps the VALUES list aligned with the column list.
				strSQLParams.Append("?,")
			End If
		Next
		Dim p1 As UAUADODB.Parameter =	New ParameterClass()
		' Output direction lets the identity assigned in the trailing SELECT be read back after
		' execution. The lookup is by name, which Parameters.NumJorn_JorTr provides.
		cmd.Parameters(Parameters.NumJorn_JorTr.Name).Direction = ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma from both lists. With 17 non-key
		' parameters, neither list is ever empty. For example, "[Desc_JorTr],[TipoJornada_JorTr],"
		' becomes "[Desc_JorTr],[TipoJornada_JorTr]". SCOPE_IDENTITY() returns the identity
		' created in this statement's scope, so identities made by triggers are not picked up.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strSQLTable.ToString(0, strSQLTable.Length - 1), strSQLParams.ToString(0, strSQLParams.Length - 1), "?"})
		' Example: with 18 parameters, the text names 17 bracketed columns and has 17 ? marks in
		' VALUES, plus a final ? in the SELECT that binds to @NumJorn_JorTr, the last parameter.
		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert, with the key as the last parameter.
	''' GetSQLUpdate builds the command text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command 
        cmd = New CommandClass()
		' adCmdText marks CommandText as SQL, as in the insert and delete commands.
		cmd.CommandType = CommandTypeEnum.adCmdText
		
        ' Unlike the insert, no Direction is changed here, so NumJorn_JorTr keeps the direction it
        ' was created with.
        CreateParameters(cmd)
		' CreateParameters must run first, because GetSQLUpdate receives the filled collection.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		return cmd
		
	End Function

	''' <summary>
	''' Only the key is bound. The statement removes the rows matched by GetWherePrimaryKey, which
	''' is at most one since NumJorn_JorTr is the key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command
        Dim WhereString As New Global.System.Text.StringBuilder
        cmd = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The key has to be appended before the declaration text is built from cmd on the next
		' line.
		cmd.Parameters.Append(Parameters.NumJorn_JorTr)
		' Cria apenas a parte da declaração dos tipos
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' Adição da string que efetua o delete
		cmd.CommandText +="DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey
		' Example: the executed text is the declaration for @NumJorn_JorTr, followed by DELETE
		' FROM [JornadaTrabalho] WHERE and the key condition, with only the key bound.
		Return cmd

	End Function
		
	''' <summary>
	''' This order is both the binding order of the insert placeholders and the column order of the
	''' INSERT list. NumJorn_JorTr has to stay last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' Desc_JorTr is appended first, so it is the first INSERT column and the first ? in
		' VALUES.
		cmd.Parameters.Append(Parameters.Desc_JorTr)
		cmd.Parameters.Append(Parameters.TipoJornada_JorTr)
		cmd.Parameters.Append(Parameters.DescTipoJornada_JorTr)
		cmd.Parameters.Append(Parameters.EntraJornada_JorTr)
		cmd.Parameters.Append(Parameters.SaidaJornada_JorTr)
		cmd.Parameters.Append(Parameters.DurJornadaHor_JorTr)
		cmd.Parameters.Append(Parameters.VariacaoEntrada_JorTr)
		cmd.Parameters.Append(Parameters.VariacaoSaida_JorTr)
		cmd.Parameters.Append(Parameters.DurJornadaMin_JorTr)
		cmd.Parameters.Append(Parameters.TipoIntervalo_JorTr)
		cmd.Parameters.Append(Parameters.InicioIntervalo_JorTr)
		cmd.Parameters.Append(Parameters.TerminoIntervalo_JorTr)
		cmd.Parameters.Append(Parameters.DurIntervaloHor_JorTr)
		cmd.Parameters.Append(Parameters.DurIntervaloMin_JorTr)
		' DataAlt_JorTr is fifteenth, and the insert column list follows this order exactly.
		cmd.Parameters.Append(Parameters.DataAlt_JorTr)
		cmd.Parameters.Append(Parameters.UsrAlt_JorTr)
		cmd.Parameters.Append(Parameters.PerHorFlexivel_JorTr)
		' Each Parameters read makes a new object, so no two commands share a parameter.
		cmd.Parameters.Append(Parameters.NumJorn_JorTr)
	End Sub
	
	''' <summary>
	''' NumJorn_JorTr is both the only key column and the identity. That is why the insert omits it
	''' and reads it back.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The literal must equal ColumnNames.NumJorn_JorTr. A one-entry array makes NumJorn_JorTr
		' the whole key.
		Return New String() { "NumJorn_JorTr" }
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		' The same column as the key. The skip and output setup in GetInsertCommand assume this
		' identity.
		Return "NumJorn_JorTr"
	End Function

	''' <summary>
	''' Wraps one JoinParameter taken from Joins. The join tear-off checks JoinConditions by column
	''' name before adding anything, so asking for the same column twice returns the existing
	''' condition.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
	
		Public Sub New (ByVal JParameter As JoinParameter)
			' The wrapped JoinParameter owns the JoinConditions dictionary, and this JoinClause
			' only caches references taken from it.
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Lazy and reused. The tear-off needs only the JoinParameter, which is fixed at
				' construction.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<Global.System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property NumJorn_JorTr() As JoinCondition
					Get
						' The dictionary key is the plain column name. AddJoinCondition uses the
						' same key when FromJoinClause is Nothing, so both routes share a single
						' condition per column.
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumJorn_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.NumJorn_JorTr)
						End If
						
						' The last argument is this table's name, the same text as QuerySource.
						Dim where As JoinCondition = New JoinCondition(ColumnNames.NumJorn_JorTr, Parameters.NumJorn_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property Desc_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.Desc_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.Desc_JorTr)
						End If
						
						' Every column builds its condition the same way: an empty third argument,
						' Equal, False, Nothing and the table name. Only the column name and the
						' parameter change.
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Desc_JorTr, Parameters.Desc_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property TipoJornada_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.TipoJornada_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.TipoJornada_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoJornada_JorTr, Parameters.TipoJornada_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property DescTipoJornada_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.DescTipoJornada_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.DescTipoJornada_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DescTipoJornada_JorTr, Parameters.DescTipoJornada_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property EntraJornada_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.EntraJornada_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.EntraJornada_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.EntraJornada_JorTr, Parameters.EntraJornada_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property SaidaJornada_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.SaidaJornada_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.SaidaJornada_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.SaidaJornada_JorTr, Parameters.SaidaJornada_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property DurJornadaHor_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.DurJornadaHor_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.DurJornadaHor_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DurJornadaHor_JorTr, Parameters.DurJornadaHor_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property VariacaoEntrada_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.VariacaoEntrada_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.VariacaoEntrada_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.VariacaoEntrada_JorTr, Parameters.VariacaoEntrada_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property VariacaoSaida_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.VariacaoSaida_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.VariacaoSaida_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.VariacaoSaida_JorTr, Parameters.VariacaoSaida_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property DurJornadaMin_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.DurJornadaMin_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.DurJornadaMin_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DurJornadaMin_JorTr, Parameters.DurJornadaMin_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property TipoIntervalo_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.TipoIntervalo_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.TipoIntervalo_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoIntervalo_JorTr, Parameters.TipoIntervalo_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property InicioIntervalo_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.InicioIntervalo_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.InicioIntervalo_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.InicioIntervalo_JorTr, Parameters.InicioIntervalo_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property TerminoIntervalo_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.TerminoIntervalo_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.TerminoIntervalo_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.TerminoIntervalo_JorTr, Parameters.TerminoIntervalo_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property DurIntervaloHor_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.DurIntervaloHor_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.DurIntervaloHor_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DurIntervaloHor_JorTr, Parameters.DurIntervaloHor_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property DurIntervaloMin_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.DurIntervaloMin_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.DurIntervaloMin_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DurIntervaloMin_JorTr, Parameters.DurIntervaloMin_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property DataAlt_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.DataAlt_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAlt_JorTr, Parameters.DataAlt_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property UsrAlt_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.UsrAlt_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_JorTr, Parameters.UsrAlt_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
					
				Public ReadOnly Property PerHorFlexivel_JorTr() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.PerHorFlexivel_JorTr) Then
							Return _clause.JoinConditions.Item(ColumnNames.PerHorFlexivel_JorTr)
						End If
						
						Dim where As JoinCondition = New JoinCondition(ColumnNames.PerHorFlexivel_JorTr, Parameters.PerHorFlexivel_JorTr, "", WhereParameter.Operand.Equal, False, Nothing, "JornadaTrabalho")
						_clause.AddJoinCondition(where)
						Return where
					End Get
				End Property
	
			''' <summary>
			''' Despite its name, this holds the JoinParameter passed to the constructor, whose
			''' JoinConditions the properties read and add to.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Adds a column of the joined table to the result. ClearResultColumn removes all of them
		''' again.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Delegates straight to the JoinParameter. Nothing is cached here, so each call with
			' the same name reaches AddResultColumnFromJoinedTable again.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

  		
		''' <summary>
		''' Removes every condition of this join, including those added through AddJoinCondition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is cleared first and then each cached field, so the next read of any
			' column property goes back through the tear-off and builds a new condition.
			_joinparameter.JoinConditions.Clear()			
			_NumJorn_JorTr_J = Nothing
			_Desc_JorTr_J = Nothing
			_TipoJornada_JorTr_J = Nothing
			_DescTipoJornada_JorTr_J = Nothing
			_EntraJornada_JorTr_J = Nothing
			_SaidaJornada_JorTr_J = Nothing
			_DurJornadaHor_JorTr_J = Nothing
			_VariacaoEntrada_JorTr_J = Nothing
			_VariacaoSaida_JorTr_J = Nothing
			_DurJornadaMin_JorTr_J = Nothing
			_TipoIntervalo_JorTr_J = Nothing
			_InicioIntervalo_JorTr_J = Nothing
			_TerminoIntervalo_JorTr_J = Nothing
			_DurIntervaloHor_JorTr_J = Nothing
			_DurIntervaloMin_JorTr_J = Nothing
			_DataAlt_JorTr_J = Nothing
			_UsrAlt_JorTr_J = Nothing
			_PerHorFlexivel_JorTr_J = Nothing
		End Sub

		''' <summary>
		''' The optional Operand defaults to Equal, matching the conditions the tear-off builds.
		''' </summary>
		Public Overloads Function AddJoinCondition(ByVal FromJoinClause AS JoinClause, Byval ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 
			
			' Traz o nome da coluna com o alias do from clause (se existir)
			Dim strColumnName As String
			If FromJoinClause Is Nothing Then
				' Without a source join, the key is the bare column. For example, @Desc_JorTr
				' gives Desc_JorTr, the same key the tear-off uses, so each route finds a
				' condition made by the other.
				strColumnName = ColumnParameter.Name.Replace("@","")
			Else
				' With a source join whose alias is A, the key becomes [A].[Desc_JorTr], so the
				' same column reached through two different joins yields two separate conditions.
				strColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			' Verificando se já foi criada uma coluna de junçao para esta coluna (para não duplicar)
			If _joinparameter.JoinConditions.ContainsKey( strColumnName ) Then
				' The existing condition is returned as it is, and the Operand passed on this call
				' is not applied to it.
				Return _joinparameter.JoinConditions.Item( strColumnName )
			End If
			
			' The table argument is Nothing here, while the tear-off conditions name
			' JornadaTrabalho.
			Dim where As JoinCondition = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			' The new condition goes into the same JoinParameter whose dictionary was checked
			' above.
			_joinparameter.AddJoinCondition(where)
			Return where
		End Function
  		''' <summary>
  		''' Cached per JoinClause object only. JoinsProxy.Item builds a new JoinClause on each call,
  		''' so this cache does not carry over between calls. The JoinConditions check in the
  		''' tear-off still prevents duplicate conditions.
  		''' </summary>
  		Public ReadOnly Property NumJorn_JorTr() As JoinCondition
			Get	
				' The first read goes through TearOff, which itself checks JoinConditions, so a
				' condition created earlier by AddJoinCondition with no source join is reused.
				If _NumJorn_JorTr_J Is Nothing Then
					_NumJorn_JorTr_J = TearOff.NumJorn_JorTr
				End If
				Return _NumJorn_JorTr_J
			End Get
		End Property

		Public ReadOnly Property Desc_JorTr() As JoinCondition
			Get	
				If _Desc_JorTr_J Is Nothing Then
					_Desc_JorTr_J = TearOff.Desc_JorTr
				End If
				Return _Desc_JorTr_J
			End Get
		End Property

		Public ReadOnly Property TipoJornada_JorTr() As JoinCondition
			Get	
				If _TipoJornada_JorTr_J Is Nothing Then
					_TipoJornada_JorTr_J = TearOff.TipoJornada_JorTr
				End If
				Return _TipoJornada_JorTr_J
			End Get
		End Property

		Public ReadOnly Property DescTipoJornada_JorTr() As JoinCondition
			Get	
				If _DescTipoJornada_JorTr_J Is Nothing Then
					_DescTipoJornada_JorTr_J = TearOff.DescTipoJornada_JorTr
				End If
				Return _DescTipoJornada_JorTr_J
			End Get
		End Property

		Public ReadOnly Property EntraJornada_JorTr() As JoinCondition
			Get	
				If _EntraJornada_JorTr_J Is Nothing Then
					_EntraJornada_JorTr_J = TearOff.EntraJornada_JorTr
				End If
				Return _EntraJornada_JorTr_J
			End Get
		End Property

		Public ReadOnly Property SaidaJornada_JorTr() As JoinCondition
			Get	
				If _SaidaJornada_JorTr_J Is Nothing Then
					_SaidaJornada_JorTr_J = TearOff.SaidaJornada_JorTr
				End If
				Return _SaidaJornada_JorTr_J
			End Get
		End Property

		Public ReadOnly Property DurJornadaHor_JorTr() As JoinCondition
			Get	
				If _DurJornadaHor_JorTr_J Is Nothing Then
					_DurJornadaHor_JorTr_J = TearOff.DurJornadaHor_JorTr
				End If
				Return _DurJornadaHor_JorTr_J
			End Get
		End Property

		Public ReadOnly Property VariacaoEntrada_JorTr() As JoinCondition
			Get	
				If _VariacaoEntrada_JorTr_J Is Nothing Then
					_VariacaoEntrada_JorTr_J = TearOff.VariacaoEntrada_JorTr
				End If
				Return _VariacaoEntrada_JorTr_J
			End Get
		End Property

		Public ReadOnly Property VariacaoSaida_JorTr() As JoinCondition
			Get	
				If _VariacaoSaida_JorTr_J Is Nothing Then
					_VariacaoSaida_JorTr_J = TearOff.VariacaoSaida_JorTr
				End If
				Return _VariacaoSaida_JorTr_J
			End Get
		End Property

		Public ReadOnly Property DurJornadaMin_JorTr() As JoinCondition
			Get	
				If _DurJornadaMin_JorTr_J Is Nothing Then
					_DurJornadaMin_JorTr_J = TearOff.DurJornadaMin_JorTr
				End If
				Return _DurJornadaMin_JorTr_J
			End Get
		End Property

		Public ReadOnly Property TipoIntervalo_JorTr() As JoinCondition
			Get	
				If _TipoIntervalo_JorTr_J Is Nothing Then
					_TipoIntervalo_JorTr_J = TearOff.TipoIntervalo_JorTr
				End If
				Return _TipoIntervalo_JorTr_J
			End Get
		End Property

		Public ReadOnly Property InicioIntervalo_JorTr() As JoinCondition
			Get	
				If _InicioIntervalo_JorTr_J Is Nothing Then
					_InicioIntervalo_JorTr_J = TearOff.InicioIntervalo_JorTr
				End If
				Return _InicioIntervalo_JorTr_J
			End Get
		End Property

		Public ReadOnly Property TerminoIntervalo_JorTr() As JoinCondition
			Get	
				If _TerminoIntervalo_JorTr_J Is Nothing Then
					_TerminoIntervalo_JorTr_J = TearOff.TerminoIntervalo_JorTr
				End If
				Return _TerminoIntervalo_JorTr_J
			End Get
		End Property

		Public ReadOnly Property DurIntervaloHor_JorTr() As JoinCondition
			Get	
				If _DurIntervaloHor_JorTr_J Is Nothing Then
					_DurIntervaloHor_JorTr_J = TearOff.DurIntervaloHor_JorTr
				End If
				Return _DurIntervaloHor_JorTr_J
			End Get
		End Property

		Public ReadOnly Property DurIntervaloMin_JorTr() As JoinCondition
			Get	
				If _DurIntervaloMin_JorTr_J Is Nothing Then
					_DurIntervaloMin_JorTr_J = TearOff.DurIntervaloMin_JorTr
				End If
				Return _DurIntervaloMin_JorTr_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_JorTr() As JoinCondition
			Get	
				If _DataAlt_JorTr_J Is Nothing Then
					_DataAlt_JorTr_J = TearOff.DataAlt_JorTr
				End If
				Return _DataAlt_JorTr_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_JorTr() As JoinCondition
			Get	
				If _UsrAlt_JorTr_J Is Nothing Then
					_UsrAlt_JorTr_J = TearOff.UsrAlt_JorTr
				End If
				Return _UsrAlt_JorTr_J
			End Get
		End Property

		Public ReadOnly Property PerHorFlexivel_JorTr() As JoinCondition
			Get	
				If _PerHorFlexivel_JorTr_J Is Nothing Then
					_PerHorFlexivel_JorTr_J = TearOff.PerHorFlexivel_JorTr
				End If
				Return _PerHorFlexivel_JorTr_J
			End Get
		End Property

	''' <summary>
	''' These are reset only by ClearJoinConditions. The JoinParameter's dictionary is the lasting
	''' store of conditions.
	''' </summary>
	Private _NumJorn_JorTr_J As JoinCondition = Nothing
	Private _Desc_JorTr_J As JoinCondition = Nothing
	Private _TipoJornada_JorTr_J As JoinCondition = Nothing
	Private _DescTipoJornada_JorTr_J As JoinCondition = Nothing
	Private _EntraJornada_JorTr_J As JoinCondition = Nothing
	Private _SaidaJornada_JorTr_J As JoinCondition = Nothing
	Private _DurJornadaHor_JorTr_J As JoinCondition = Nothing
	Private _VariacaoEntrada_JorTr_J As JoinCondition = Nothing
	Private _VariacaoSaida_JorTr_J As JoinCondition = Nothing
	Private _DurJornadaMin_JorTr_J As JoinCondition = Nothing
	Private _TipoIntervalo_JorTr_J As JoinCondition = Nothing
	Private _InicioIntervalo_JorTr_J As JoinCondition = Nothing
	Private _TerminoIntervalo_JorTr_J As JoinCondition = Nothing
	Private _DurIntervaloHor_JorTr_J As JoinCondition = Nothing
	Private _DurIntervaloMin_JorTr_J As JoinCondition = Nothing
	Private _DataAlt_JorTr_J As JoinCondition = Nothing
	Private _UsrAlt_JorTr_J As JoinCondition = Nothing
	Private _PerHorFlexivel_JorTr_J As JoinCondition = Nothing
	''' <summary>
	''' Set once in the constructor, and every member of this class works on it.
	''' </summary>
	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
	End Class
		
	''' <summary>
	''' Indexer by join alias that wraps the base list entry in a JoinClause.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check the result before use. A new
		''' JoinClause is built on every access.
		''' </summary>
		Default Overloads Public ReadOnly Property Item(Byval JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias returns Nothing instead of
				' calling the base Item with a missing key.
				If MyBase.Contains(JoinedAlias) Then
					' Because a new wrapper is made on each read, the JoinClause caches start
					' empty every time, while the conditions themselves stay in the JoinParameter.
					Dim Join As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
					Return Join
				End If
				
				Return Nothing				
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Stays Nothing until Joins is read, so an entity that never uses joins never calls SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created and handed to Query.SetJoins once, on the first access. Later accesses return the
	''' same list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' SetJoins runs only on this first read, so the query receives this one list
				' object.
				Me.Query.SetJoins(_joins) 
			End If
		
		Return _joins 
		End Get
	End Property
	
	
	''' <summary>
	''' Moves to the zero-based row Index by rewinding and then stepping forward, so the cost grows
	''' with Index. An Index at or beyond RowCount ends on the last row, and zero or a negative
	''' Index lands on the first row. For example, with RowCount 5, Index 2 makes two MoveNext
	''' calls and stops on the third row, while Index 9 makes four calls and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With RowCount 0, every Index of 0 or more lands here: Rewind runs and the loop up to -2
		' makes no calls.
		If Index >= Me.RowCount Then
			Me.Rewind
			' The upper bound RowCount-2 gives RowCount-1 steps from the first row, which reaches
			' the last row. With RowCount 1 the loop runs zero times.
			For i = 0 To (Me.RowCount-2)
				Me.MoveNext
			Next 
		Else
			' A negative Index is handled the same as 0.
			If (Index <= 0) Then
				Me.Rewind
			Else
				Me.Rewind
				' Index steps from the first row reach zero-based row Index. For example, Index 1
				' takes one MoveNext to the second row.
				For i = 0 To (Index-1)
					Me.MoveNext
				Next
			End If
		End If
	End Sub


End Class
