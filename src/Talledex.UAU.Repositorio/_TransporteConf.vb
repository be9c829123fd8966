' Maps the TransporteConf table onto an ADO recordset entity built on SqlClientEntity. Typed
' accessors and their string twins read and write the columns of the current row. LoadAll and
' LoadByPrimaryKey fill the recordset, and the insert, update and delete builders give the base
' class parameterized SQL. The nested WhereClause, AggregateClause and JoinClause types register
' conditions in the entity's shared Query object; each caches one condition per column until its
' reset or clear method empties both the cache and the Query. TransporteConfInfo objects carry
' data in and out: AddNew, Insert and Alter run a non-null check first, and Delete can also remove
' the matching loaded row.
#Region "Imports"
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region


#Region "_TransporteConf Class"


''' <summary>
''' Represents a Repositório for the TransporteConf table.
''' </summary>
Public MustInherit Class _TransporteConf
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, each starting as Nothing. Every typed accessor below hands
    ''' its slot, together with the column name, to the base GetField, so this single instance is
    ''' shared by all eleven property pairs.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every generated statement, where condition and command in this class reads the table
        ' name from QuerySource. It must therefore be set before any load, filter, join or command
        ' method runs.
        Me.QuerySource = "TransporteConf"
    End Sub

    ''' <summary>
    ''' Passes straight through to the base. The overload that takes a TransporteConfInfo, further
    ''' down, validates first and then positions or adds a row before copying the values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Load"
	Public Function LoadAll() As Boolean
		Dim param As ListDictionary = Nothing
		' LoadFromSql gets no parameter list because the statement has no placeholders. The
		' Boolean it returns comes from the base class and is passed back unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, param, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose eight key columns match the arguments. The arguments arrive in
	''' alphabetical order, like GetPrimaryKeyFields, but the dictionary below is filled in the
	''' column order of ColumnNames. Each dictionary key is a Parameter object read from Parameters,
	''' and each value is the matching argument.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CapIns_Trans As System.String, _
		ByVal CodForn_trans As System.Int32, _
		ByVal CodIns_trans As System.String, _
		ByVal CondPag_trans As System.Byte, _
		ByVal Empresa_Trans As System.Int16, _
		ByVal Numcot_trans As System.Int32, _
		ByVal NumSimu_trans As System.Int16, _
		ByVal Obra_trans As System.String) As Boolean

		' A ListDictionary keeps insertion order, so the eight entries reach
		' CriaDeclaracaoParametros and LoadFromSql in the order they are added here.
		Dim param As New ListDictionary()
		Dim sqlWhere As String = ""
		param.Add(Parameters.[Empresa_Trans], Empresa_Trans)
		param.Add(Parameters.[Obra_trans], Obra_trans)
		param.Add(Parameters.[Numcot_trans], Numcot_trans)
		param.Add(Parameters.[NumSimu_trans], NumSimu_trans)
		param.Add(Parameters.[CodIns_trans], CodIns_trans)
		param.Add(Parameters.[CapIns_Trans], CapIns_Trans)
		param.Add(Parameters.[CondPag_trans], CondPag_trans)
		param.Add(Parameters.[CodForn_trans], CodForn_trans)

		' The text CriaDeclaracaoParametros builds from the dictionary is placed ahead of the
		' SELECT, and the same dictionary is passed to LoadFromSql on the return line.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(param)
		' sqlWhere is still the empty string here, so the statement now ends in "WHERE ". The key
		' condition is appended only on the return line, after the next line has filled sqlWhere.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()

		' The final text is the declaration, then SELECT * FROM [TransporteConf] WHERE, then the
		' base key condition. It is sent with the same eight-entry parameter dictionary.
		Return MyBase.LoadFromSql(sql & sqlWhere, param, CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region " Where Clause "
#Region "WhereClause Property"

	''' <summary>
	''' Declaração da cláusula WHERE utilizada na entidade para acesso a dados.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is created on first read and reused afterwards. Conditions set through
			' Where therefore accumulate on one WhereClause, and through it on the entity's Query,
			' until WhereClauseReset is called.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until the Where property is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

#End Region
#End Region

#Region "Aggregate Clause"

	''' <summary>
	''' Stays Nothing until Aggregate is first read; after that, the same AggregateClause is
	''' returned on each read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

#Region "AggregateClause Property"

	''' <summary>
	''' Cláusulas de agregação utilizadas para chamadas Aggregadeas para o banco de dados
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Lazy creation mirrors Where, so aggregate parameters added through this clause stay
			' registered on the Query until AggregateClauseReset runs.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#End Region
#End Region

#Region " Parameters "
	''' <summary>
	''' Supplies one ADO parameter definition per column. Nothing is cached here, so each read
	''' returns whatever CriaADODBAParameter builds on that call, and CreateParameters, the delete
	''' builder and the tear-offs each take their own object. ComVisible(False) keeps the class out
	''' of the COM surface.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property [Empresa_Trans]() As UAUADODB.Parameter
			Get
				' The name is the column name with an @ prefix. AddJoinCondition and
				' GetInsertCommand strip the @ to get the bare column name back, so the two
				' spellings must stay identical apart from that prefix. Fixed-size types pass 0 as
				' the third argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Trans", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [Obra_trans]() As UAUADODB.Parameter
			Get
				' VarChar parameters carry a nonzero third argument: 5 here, 10 for CodIns_trans
				' and 30 for CapIns_Trans.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_trans", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property [Numcot_trans]() As UAUADODB.Parameter
			Get
				' Int32 key column, declared as SqlDbType.Int with 0 in the third argument, like
				' the other fixed-size types.
				Return UAUADODBUtil.CriaADODBAParameter("@Numcot_trans", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumSimu_trans]() As UAUADODB.Parameter
			Get
				' Int16 key column, declared as SmallInt to match the Short accessors used for
				' NumSimu_trans.
				Return UAUADODBUtil.CriaADODBAParameter("@NumSimu_trans", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [CodIns_trans]() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_trans", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property [CapIns_Trans]() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapIns_Trans", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property [CondPag_trans]() As UAUADODB.Parameter
			Get
				' The only TinyInt definition; it matches the Byte accessors of CondPag_trans.
				Return UAUADODBUtil.CriaADODBAParameter("@CondPag_trans", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [CodForn_trans]() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_trans", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [CodEmp_trans]() As UAUADODB.Parameter
			Get
				' CodEmp_trans is not part of the key. It is appended by CreateParameters for
				' inserts and updates, but not by GetDeleteCommand or LoadByPrimaryKey.
				Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_trans", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [Datavenc_trans]() As UAUADODB.Parameter
			Get
				' Datavenc_trans and Valor_trans are the two columns that AddNew and GetInfoData
				' treat as possibly NULL.
				Return UAUADODBUtil.CriaADODBAParameter("@Datavenc_trans", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [Valor_trans]() As UAUADODB.Parameter
			Get
				' The only definition built from an ADO DataTypeEnum value instead of SqlDbType.
				' It goes through an overload that takes two further numeric arguments, 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_trans", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

	End Class
#End Region

#Region "Columns"

	''' <summary>
	''' This class provides programmatic automated access to the 
	''' entity's columns.  Useful when accessing column metadata 
	''' such as max length or default value.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' These constants are the lookup keys for GetField, IsColumnNull, SetColumnNull,
		''' WhereParameter, AggregateParameter and the join dictionary. Changing one changes how
		''' that column is found everywhere in this class.
		''' </summary>
		Public Const [Empresa_Trans] As String = "Empresa_Trans"
		Public Const [Obra_trans] As String = "Obra_trans"
		Public Const [Numcot_trans] As String = "Numcot_trans"
		Public Const [NumSimu_trans] As String = "NumSimu_trans"
		Public Const [CodIns_trans] As String = "CodIns_trans"
		Public Const [CapIns_Trans] As String = "CapIns_Trans"
		Public Const [CondPag_trans] As String = "CondPag_trans"
		Public Const [CodForn_trans] As String = "CodForn_trans"
		Public Const [CodEmp_trans] As String = "CodEmp_trans"
		Public Const [Datavenc_trans] As String = "Datavenc_trans"
		Public Const [Valor_trans] As String = "Valor_trans"
	End Class

	''' <summary>
	''' Case-insensitive column names, for access from COM classes.
	''' </summary>
	<ComClass()> _
	Public Class TransporteConfColumnNames

		''' <summary>
		''' Instance properties that return the same strings as the ColumnNames constants. The names
		''' can then be read through an object obtained from ColumnNamesCOM, and the ComClass
		''' attribute exposes this class to COM.
		''' </summary>
		Public ReadOnly Property Empresa_Trans() As String
			Get
				Return "Empresa_Trans"
			End Get
		End Property

		Public ReadOnly Property Obra_trans() As String
			Get
				Return "Obra_trans"
			End Get
		End Property

		Public ReadOnly Property Numcot_trans() As String
			Get
				Return "Numcot_trans"
			End Get
		End Property

		Public ReadOnly Property NumSimu_trans() As String
			Get
				Return "NumSimu_trans"
			End Get
		End Property

		Public ReadOnly Property CodIns_trans() As String
			Get
				Return "CodIns_trans"
			End Get
		End Property

		Public ReadOnly Property CapIns_Trans() As String
			Get
				Return "CapIns_Trans"
			End Get
		End Property

		Public ReadOnly Property CondPag_trans() As String
			Get
				Return "CondPag_trans"
			End Get
		End Property

		Public ReadOnly Property CodForn_trans() As String
			Get
				Return "CodForn_trans"
			End Get
		End Property

		Public ReadOnly Property CodEmp_trans() As String
			Get
				Return "CodEmp_trans"
			End Get
		End Property

		Public ReadOnly Property Datavenc_trans() As String
			Get
				Return "Datavenc_trans"
			End Get
		End Property

		Public ReadOnly Property Valor_trans() As String
			Get
				Return "Valor_trans"
			End Get
		End Property

	End Class

#End Region

#Region "Fields"
	''' <summary>
	''' Private holder for the per-column Field slots that the accessors reach through the fields
	''' member; its auto-properties have no logic of their own.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_Trans As Field
		Public Property Obra_trans As Field
		Public Property Numcot_trans As Field
		Public Property NumSimu_trans As Field
		Public Property CodIns_trans As Field
		Public Property CapIns_Trans As Field
		Public Property CondPag_trans As Field
		Public Property CodForn_trans As Field
		Public Property CodEmp_trans As Field
		Public Property Datavenc_trans As Field
		Public Property Valor_trans As Field
	End Class
#End Region

#Region "Properties" 
	#Region "Empresa_Trans"
		#Region ".Empresa_Trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.Empresa_Trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.Empresa_Trans"/>
		''' </remarks>
        Overridable Property Empresa_Trans() As System.Int16
            Get
                ' Reads the current row through the base class: GetField receives this column's
                ' slot and name, and GetShort returns the value as Int16. Every accessor acts on
                ' whichever row the recordset cursor is on, so callers position it first through
                ' LoadByPrimaryKey, FindByPrimaryKey or Item.
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Trans, ColumnNames.Empresa_Trans))
            End Get
             Set
                ' Stores the value in the current recordset row through SetShort. s_Empresa_Trans
                ' and the info-based AddNew both route their writes through this setter.
                MyBase.SetShort(MyBase.GetField(fields.Empresa_Trans, ColumnNames.Empresa_Trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_Empresa_Trans"
		''' <summary>
		''' Gets and Set the <see cref="Empresa_Trans"/> for use as String's
		''' </summary>
        Overridable Property s_Empresa_Trans() As System.String
            Get
                ' The null check comes first, so GetShortAsString is only called on a non-null
                ' value; NULL reads back as String.Empty.
                If MyBase.IsColumnNull(ColumnNames.Empresa_Trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Trans, ColumnNames.Empresa_Trans))
                End If
            End Get
             Set

                ' Empty input stores NULL instead of a number. So does Nothing, because VB string
                ' comparison treats Nothing as equal to the empty string. Any other text is parsed
                ' by SetShortAsString and written through the typed property; for example, "12"
                ' becomes Int16 12 in the current row.
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Empresa_Trans)
                Else
                    Me.Empresa_Trans = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "Obra_trans"
		#Region ".Obra_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.Obra_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.Obra_trans"/>
		''' </remarks>
        Overridable Property Obra_trans() As System.String
            Get
                ' String key column, read and written as text through GetString and SetString with
                ' the same Field-slot pattern.
                Return MyBase.GetString(MyBase.GetField(fields.Obra_trans, ColumnNames.Obra_trans))
            End Get
             Set
                MyBase.SetString(MyBase.GetField(fields.Obra_trans, ColumnNames.Obra_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_Obra_trans"
		''' <summary>
		''' Gets and Set the <see cref="Obra_trans"/> for use as String's
		''' </summary>
        Overridable Property s_Obra_trans() As System.String
            Get
                ' NULL and the empty string both read back here as String.Empty, so this getter
                ' cannot tell them apart; IsColumnNull can.
                If MyBase.IsColumnNull(ColumnNames.Obra_trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_trans, ColumnNames.Obra_trans))
                End If
            End Get
             Set

                ' Because empty text becomes NULL, an empty Obra_trans cannot be stored through
                ' this property. The Obra_trans setter above writes the string exactly as given.
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Obra_trans)
                Else
                    ' SetStringAsString is applied even though the value is already text, which
                    ' keeps the same route as the numeric s_ setters.
                    Me.Obra_trans = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "Numcot_trans"
		#Region ".Numcot_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.Numcot_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.Numcot_trans"/>
		''' </remarks>
        Overridable Property Numcot_trans() As System.Int32
            Get
                ' Int32 column read through GetInteger. It belongs to the eight-column primary
                ' key, along with Empresa_Trans and NumSimu_trans.
                Return MyBase.GetInteger(MyBase.GetField(fields.Numcot_trans, ColumnNames.Numcot_trans))
            End Get
             Set
                MyBase.SetInteger(MyBase.GetField(fields.Numcot_trans, ColumnNames.Numcot_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_Numcot_trans"
		''' <summary>
		''' Gets and Set the <see cref="Numcot_trans"/> for use as String's
		''' </summary>
        Overridable Property s_Numcot_trans() As System.String
            Get
                ' Same pattern as s_Empresa_Trans: NULL is reported as String.Empty, and any other
                ' value is formatted by GetIntegerAsString.
                If MyBase.IsColumnNull(ColumnNames.Numcot_trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numcot_trans, ColumnNames.Numcot_trans))
                End If
            End Get
             Set

                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Numcot_trans)
                Else
                    ' Parses the text into Int32 through SetIntegerAsString, so "1500" stores
                    ' 1500. Empty text has already been turned into NULL in the branch above.
                    Me.Numcot_trans = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "NumSimu_trans"
		#Region ".NumSimu_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.NumSimu_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.NumSimu_trans"/>
		''' </remarks>
        Overridable Property NumSimu_trans() As System.Int16
            Get
                ' Another Int16 key column, handled exactly like Empresa_Trans.
                Return MyBase.GetShort(MyBase.GetField(fields.NumSimu_trans, ColumnNames.NumSimu_trans))
            End Get
             Set
                MyBase.SetShort(MyBase.GetField(fields.NumSimu_trans, ColumnNames.NumSimu_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_NumSimu_trans"
		''' <summary>
		''' Gets and Set the <see cref="NumSimu_trans"/> for use as String's
		''' </summary>
        Overridable Property s_NumSimu_trans() As System.String
            Get
                If MyBase.IsColumnNull(ColumnNames.NumSimu_trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSimu_trans, ColumnNames.NumSimu_trans))
                End If
            End Get
             Set

                ' Empty text or Nothing clears the column to NULL; anything else is converted by
                ' SetShortAsString and written through NumSimu_trans.
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.NumSimu_trans)
                Else
                    Me.NumSimu_trans = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "CodIns_trans"
		#Region ".CodIns_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.CodIns_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.CodIns_trans"/>
		''' </remarks>
        Overridable Property CodIns_trans() As System.String
            Get
                ' Text key column. ValidaDadosNotNull rejects an info object whose CodIns_trans is
                ' Nothing before AddNew copies it through this setter.
                Return MyBase.GetString(MyBase.GetField(fields.CodIns_trans, ColumnNames.CodIns_trans))
            End Get
             Set
                MyBase.SetString(MyBase.GetField(fields.CodIns_trans, ColumnNames.CodIns_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_CodIns_trans"
		''' <summary>
		''' Gets and Set the <see cref="CodIns_trans"/> for use as String's
		''' </summary>
        Overridable Property s_CodIns_trans() As System.String
            Get
                If MyBase.IsColumnNull(ColumnNames.CodIns_trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_trans, ColumnNames.CodIns_trans))
                End If
            End Get
             Set

                ' As with s_Obra_trans, an empty code becomes NULL through this property, while
                ' the CodIns_trans setter keeps it as an empty string.
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.CodIns_trans)
                Else
                    Me.CodIns_trans = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "CapIns_Trans"
		#Region ".CapIns_Trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.CapIns_Trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.CapIns_Trans"/>
		''' </remarks>
        Overridable Property CapIns_Trans() As System.String
            Get
                ' Text key column with the largest declared parameter size, 30. ValidaDadosNotNull
                ' also checks it for Nothing.
                Return MyBase.GetString(MyBase.GetField(fields.CapIns_Trans, ColumnNames.CapIns_Trans))
            End Get
             Set
                MyBase.SetString(MyBase.GetField(fields.CapIns_Trans, ColumnNames.CapIns_Trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_CapIns_Trans"
		''' <summary>
		''' Gets and Set the <see cref="CapIns_Trans"/> for use as String's
		''' </summary>
        Overridable Property s_CapIns_Trans() As System.String
            Get
                If MyBase.IsColumnNull(ColumnNames.CapIns_Trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CapIns_Trans, ColumnNames.CapIns_Trans))
                End If
            End Get
             Set

                ' Empty text or Nothing becomes NULL; other text is passed through
                ' SetStringAsString and then the CapIns_Trans setter.
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.CapIns_Trans)
                Else
                    Me.CapIns_Trans = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "CondPag_trans"
		#Region ".CondPag_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.CondPag_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.CondPag_trans"/>
		''' </remarks>
        Overridable Property CondPag_trans() As System.Byte
            Get
                ' Byte column, so the stored range is 0 to 255. GetByte and SetByte match the
                ' TinyInt parameter declared in Parameters.
                Return MyBase.GetByte(MyBase.GetField(fields.CondPag_trans, ColumnNames.CondPag_trans))
            End Get
             Set
                MyBase.SetByte(MyBase.GetField(fields.CondPag_trans, ColumnNames.CondPag_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_CondPag_trans"
		''' <summary>
		''' Gets and Set the <see cref="CondPag_trans"/> for use as String's
		''' </summary>
        Overridable Property s_CondPag_trans() As System.String
            Get
                If MyBase.IsColumnNull(ColumnNames.CondPag_trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.CondPag_trans, ColumnNames.CondPag_trans))
                End If
            End Get
             Set

                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.CondPag_trans)
                Else
                    ' SetByteAsString converts the text to a Byte, so "3" stores 3. Empty text
                    ' stored NULL in the branch above.
                    Me.CondPag_trans = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "CodForn_trans"
		#Region ".CodForn_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.CodForn_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.CodForn_trans"/>
		''' </remarks>
        Overridable Property CodForn_trans() As System.Int32
            Get
                ' Int32 key column, and the last of the eight key parameters appended in
                ' CreateParameters and GetDeleteCommand.
                Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_trans, ColumnNames.CodForn_trans))
            End Get
             Set
                MyBase.SetInteger(MyBase.GetField(fields.CodForn_trans, ColumnNames.CodForn_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_CodForn_trans"
		''' <summary>
		''' Gets and Set the <see cref="CodForn_trans"/> for use as String's
		''' </summary>
        Overridable Property s_CodForn_trans() As System.String
            Get
                If MyBase.IsColumnNull(ColumnNames.CodForn_trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_trans, ColumnNames.CodForn_trans))
                End If
            End Get
             Set

                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.CodForn_trans)
                Else
                    ' Text such as "42" is converted by SetIntegerAsString and stored as Int32 42
                    ' through the typed setter.
                    Me.CodForn_trans = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "CodEmp_trans"
		#Region ".CodEmp_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.CodEmp_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.CodEmp_trans"/>
		''' </remarks>
        Overridable Property CodEmp_trans() As System.Int32
            Get
                ' Int32 column outside the primary key. It is copied unconditionally by AddNew and
                ' GetInfoData, with no null check.
                Return MyBase.GetInteger(MyBase.GetField(fields.CodEmp_trans, ColumnNames.CodEmp_trans))
            End Get
             Set
                MyBase.SetInteger(MyBase.GetField(fields.CodEmp_trans, ColumnNames.CodEmp_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_CodEmp_trans"
		''' <summary>
		''' Gets and Set the <see cref="CodEmp_trans"/> for use as String's
		''' </summary>
        Overridable Property s_CodEmp_trans() As System.String
            Get
                If MyBase.IsColumnNull(ColumnNames.CodEmp_trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodEmp_trans, ColumnNames.CodEmp_trans))
                End If
            End Get
             Set

                ' Empty text or Nothing stores NULL here, even though AddNew and GetInfoData copy
                ' this column without checking IsColumnNull.
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.CodEmp_trans)
                Else
                    Me.CodEmp_trans = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "Datavenc_trans"
		#Region ".Datavenc_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.Datavenc_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.Datavenc_trans"/>
		''' </remarks>
        Overridable Property Datavenc_trans() As System.DateTime
            Get
                ' Column that may be NULL. GetInfoData and AddNew check IsColumnNull before using
                ' this typed accessor, and s_Datavenc_trans returns the empty string for NULL.
                Return MyBase.GetDateTime(MyBase.GetField(fields.Datavenc_trans, ColumnNames.Datavenc_trans))
            End Get
             Set
                MyBase.SetDateTime(MyBase.GetField(fields.Datavenc_trans, ColumnNames.Datavenc_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_Datavenc_trans"
		''' <summary>
		''' Gets and Set the <see cref="Datavenc_trans"/> for use as String's
		''' </summary>
        Overridable Property s_Datavenc_trans() As System.String
            Get
                If MyBase.IsColumnNull(ColumnNames.Datavenc_trans) Then
                    Return String.Empty
                Else
                    ' A non-null date is turned into text by GetDateTimeAsString, so the format
                    ' returned is the one that base method produces.
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Datavenc_trans, ColumnNames.Datavenc_trans))
                End If
            End Get
             Set

                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Datavenc_trans)
                Else
                    ' Non-empty text is converted by SetDateTimeAsString, so the date formats
                    ' accepted are whichever ones that base method parses.
                    Me.Datavenc_trans = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region
	#region "Valor_trans"
		#Region ".Valor_trans"
		''' <summary>
		''' Gets or sets a row's value for the <see cref="TransporteConfColumnNames.Valor_trans"/> column
		''' </summary>
		''' <remarks>
		''' <seealso cref="TransporteConfColumnNames.Valor_trans"/>
		''' </remarks>
        Overridable Property Valor_trans() As System.Double
            Get
                ' Double column that may be NULL, like Datavenc_trans; its parameter is the one
                ' declared with an ADO double type.
                Return MyBase.GetDouble(MyBase.GetField(fields.Valor_trans, ColumnNames.Valor_trans))
            End Get
             Set
                MyBase.SetDouble(MyBase.GetField(fields.Valor_trans, ColumnNames.Valor_trans), value)
            End Set
        End Property
		
		#End Region
		
		#Region ".s_Valor_trans"
		''' <summary>
		''' Gets and Set the <see cref="Valor_trans"/> for use as String's
		''' </summary>
        Overridable Property s_Valor_trans() As System.String
            Get
                If MyBase.IsColumnNull(ColumnNames.Valor_trans) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_trans, ColumnNames.Valor_trans))
                End If
            End Get
             Set

                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Valor_trans)
                Else
                    ' Text is parsed by SetDoubleAsString and stored through Valor_trans; empty
                    ' text or Nothing gives NULL instead.
                    Me.Valor_trans = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property
		#End Region					
			
	#End Region

#End Region

#Region "Where Clause Class"
    ''' <summary>
    ''' Builds equality conditions on this table's columns for the owning entity's Query. Each
    ''' cached column property creates and registers one WhereParameter on first read.
    ''' WhereClauseReset drops all of them together with the Query's where list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

		''' <summary>
		''' The entity is kept so that both this clause and its tear-off can reach entity.Query and
		''' entity.QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created lazily. Its properties register a new WhereParameter on every read, and the
		''' cached column properties of WhereClause call it once per column between resets.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
		''' <summary>
		''' Reaches the entity through the parent clause's private _entity, which a nested class may
		''' read. Nothing is cached at this level.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Private _clause As WhereClause

	#Region "Empresa_Trans"
		Public ReadOnly Property [Empresa_Trans]() As WhereParameter
			Get
				' Every read builds a new equality condition on Empresa_Trans with its own
				' parameter definition, and adds it to the Query under the table name. Reading a
				' tear-off property twice therefore registers two conditions; the cached
				' WhereClause.Empresa_Trans avoids that.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Trans, Parameters.Empresa_Trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "Obra_trans"
		Public ReadOnly Property [Obra_trans]() As WhereParameter
			Get
				' Same pattern for the text column Obra_trans: a fresh condition is built and
				' registered on each read.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_trans, Parameters.Obra_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "Numcot_trans"
		Public ReadOnly Property [Numcot_trans]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Numcot_trans, Parameters.Numcot_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "NumSimu_trans"
		Public ReadOnly Property [NumSimu_trans]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimu_trans, Parameters.NumSimu_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "CodIns_trans"
		Public ReadOnly Property [CodIns_trans]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_trans, Parameters.CodIns_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "CapIns_Trans"
		Public ReadOnly Property [CapIns_Trans]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CapIns_Trans, Parameters.CapIns_Trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "CondPag_trans"
		Public ReadOnly Property [CondPag_trans]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CondPag_trans, Parameters.CondPag_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "CodForn_trans"
		Public ReadOnly Property [CodForn_trans]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_trans, Parameters.CodForn_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "CodEmp_trans"
		Public ReadOnly Property [CodEmp_trans]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_trans, Parameters.CodEmp_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "Datavenc_trans"
		Public ReadOnly Property [Datavenc_trans]() As WhereParameter
			Get
				' The date column follows the same pattern, so each read of this property adds
				' another Datavenc_trans condition to the Query.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Datavenc_trans, Parameters.Datavenc_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region	
	
	#Region "Valor_trans"
		Public ReadOnly Property [Valor_trans]() As WhereParameter
			Get
				' The double column follows the same pattern; its parameter is the ADO double
				' definition from Parameters.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_trans, Parameters.Valor_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property		
	#End Region				
		End Class

#End Region	'End of TearOff's				
	
	#Region "Empresa_Trans"
		''' <summary>
		''' Returns the same WhereParameter on every read until WhereClauseReset, so repeated reads
		''' refer to one registered condition instead of adding more.
		''' </summary>
		Public ReadOnly Property [Empresa_Trans]() As WhereParameter 
			Get
				If _Empresa_Trans_W Is Nothing Then
					_Empresa_Trans_W = TearOff.[Empresa_Trans]
				End If
				Return _Empresa_Trans_W
			End Get
		End Property
		''' <summary>
		''' Nothing means no condition on this column has been registered through the cached
		''' property since the last reset.
		''' </summary>
		Private _Empresa_Trans_W As WhereParameter = Nothing
	#End Region	

	#Region "Obra_trans"
		''' <summary>
		''' Cached like Empresa_Trans: the first read registers a condition on Obra_trans, and later
		''' reads return it.
		''' </summary>
		Public ReadOnly Property [Obra_trans]() As WhereParameter 
			Get
				If _Obra_trans_W Is Nothing Then
					_Obra_trans_W = TearOff.[Obra_trans]
				End If
				Return _Obra_trans_W
			End Get
		End Property
		Private _Obra_trans_W As WhereParameter = Nothing
	#End Region	

	#Region "Numcot_trans"
		Public ReadOnly Property [Numcot_trans]() As WhereParameter 
			Get
				If _Numcot_trans_W Is Nothing Then
					_Numcot_trans_W = TearOff.[Numcot_trans]
				End If
				Return _Numcot_trans_W
			End Get
		End Property
		Private _Numcot_trans_W As WhereParameter = Nothing
	#End Region	

	#Region "NumSimu_trans"
		Public ReadOnly Property [NumSimu_trans]() As WhereParameter 
			Get
				If _NumSimu_trans_W Is Nothing Then
					_NumSimu_trans_W = TearOff.[NumSimu_trans]
				End If
				Return _NumSimu_trans_W
			End Get
		End Property
		Private _NumSimu_trans_W As WhereParameter = Nothing
	#End Region	

	#Region "CodIns_trans"
		Public ReadOnly Property [CodIns_trans]() As WhereParameter 
			Get
				If _CodIns_trans_W Is Nothing Then
					_CodIns_trans_W = TearOff.[CodIns_trans]
				End If
				Return _CodIns_trans_W
			End Get
		End Property
		Private _CodIns_trans_W As WhereParameter = Nothing
	#End Region	

	#Region "CapIns_Trans"
		Public ReadOnly Property [CapIns_Trans]() As WhereParameter 
			Get
				If _CapIns_Trans_W Is Nothing Then
					_CapIns_Trans_W = TearOff.[CapIns_Trans]
				End If
				Return _CapIns_Trans_W
			End Get
		End Property
		Private _CapIns_Trans_W As WhereParameter = Nothing
	#End Region	

	#Region "CondPag_trans"
		Public ReadOnly Property [CondPag_trans]() As WhereParameter 
			Get
				If _CondPag_trans_W Is Nothing Then
					_CondPag_trans_W = TearOff.[CondPag_trans]
				End If
				Return _CondPag_trans_W
			End Get
		End Property
		Private _CondPag_trans_W As WhereParameter = Nothing
	#End Region	

	#Region "CodForn_trans"
		Public ReadOnly Property [CodForn_trans]() As WhereParameter 
			Get
				If _CodForn_trans_W Is Nothing Then
					_CodForn_trans_W = TearOff.[CodForn_trans]
				End If
				Return _CodForn_trans_W
			End Get
		End Property
		Private _CodForn_trans_W As WhereParameter = Nothing
	#End Region	

	#Region "CodEmp_trans"
		Public ReadOnly Property [CodEmp_trans]() As WhereParameter 
			Get
				If _CodEmp_trans_W Is Nothing Then
					_CodEmp_trans_W = TearOff.[CodEmp_trans]
				End If
				Return _CodEmp_trans_W
			End Get
		End Property
		Private _CodEmp_trans_W As WhereParameter = Nothing
	#End Region	

	#Region "Datavenc_trans"
		Public ReadOnly Property [Datavenc_trans]() As WhereParameter 
			Get
				If _Datavenc_trans_W Is Nothing Then
					_Datavenc_trans_W = TearOff.[Datavenc_trans]
				End If
				Return _Datavenc_trans_W
			End Get
		End Property
		Private _Datavenc_trans_W As WhereParameter = Nothing
	#End Region	

	#Region "Valor_trans"
		''' <summary>
		''' The last cached where property. Each of the eleven columns has a matching backing field
		''' cleared in WhereClauseReset.
		''' </summary>
		Public ReadOnly Property [Valor_trans]() As WhereParameter 
			Get
				If _Valor_trans_W Is Nothing Then
					_Valor_trans_W = TearOff.[Valor_trans]
				End If
				Return _Valor_trans_W
			End Get
		End Property
		Private _Valor_trans_W As WhereParameter = Nothing
	#End Region	

		''' <summary>
		''' Convenience Method provided to remove all where clause parameters
		''' </summary>	
		Public Sub WhereClauseReset()

			' Both steps are needed. Clearing only these fields would leave the old conditions
			' inside the Query. Flushing only the Query would leave these fields pointing at
			' parameters that are no longer registered, so the next read would return a condition
			' with no effect.
			_Empresa_Trans_W = Nothing
			_Obra_trans_W = Nothing
			_Numcot_trans_W = Nothing
			_NumSimu_trans_W = Nothing
			_CodIns_trans_W = Nothing
			_CapIns_Trans_W = Nothing
			_CondPag_trans_W = Nothing
			_CodForn_trans_W = Nothing
			_CodEmp_trans_W = Nothing
			_Datavenc_trans_W = Nothing
			_Valor_trans_W = Nothing

			' Runs after the fields are cleared, so once this method returns, neither the cache
			' nor the Query holds any where condition.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
    End Class

#End Region	

#Region "Aggregate Clause Class"
    ''' <summary>
    ''' Works like WhereClause, but for aggregate calculations. The column properties create and
    ''' register an AggregateParameter on first read and cache it, and AggregateClauseReset discards
    ''' both the cache and the Query's aggregate list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Private _clause As AggregateClause

		#Region "Empresa_Trans"
			Public ReadOnly Property [Empresa_Trans]() As AggregateParameter
				Get
					' Each read creates a new AggregateParameter for this column and adds it to
					' the Query's aggregate list, which, unlike the where list, is not given the
					' table name. The local is named where, as in the where tear-offs.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Empresa_Trans], Parameters.[Empresa_Trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "Obra_trans"
			Public ReadOnly Property [Obra_trans]() As AggregateParameter
				Get
					' Same pattern for Obra_trans: one new aggregate parameter is registered on
					' each read.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Obra_trans], Parameters.[Obra_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "Numcot_trans"
			Public ReadOnly Property [Numcot_trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Numcot_trans], Parameters.[Numcot_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "NumSimu_trans"
			Public ReadOnly Property [NumSimu_trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumSimu_trans], Parameters.[NumSimu_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "CodIns_trans"
			Public ReadOnly Property [CodIns_trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CodIns_trans], Parameters.[CodIns_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "CapIns_Trans"
			Public ReadOnly Property [CapIns_Trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CapIns_Trans], Parameters.[CapIns_Trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "CondPag_trans"
			Public ReadOnly Property [CondPag_trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CondPag_trans], Parameters.[CondPag_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "CodForn_trans"
			Public ReadOnly Property [CodForn_trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CodForn_trans], Parameters.[CodForn_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "CodEmp_trans"
			Public ReadOnly Property [CodEmp_trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CodEmp_trans], Parameters.[CodEmp_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "Datavenc_trans"
			Public ReadOnly Property [Datavenc_trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Datavenc_trans], Parameters.[Datavenc_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	

		#Region "Valor_trans"
			Public ReadOnly Property [Valor_trans]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Valor_trans], Parameters.[Valor_trans])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property		

		#End Region	


		End Class

#End Region	'End of AggregateParameter TearOff's		

		#Region "Empresa_Trans"
		''' <summary>
		''' Cached like the where properties, so one aggregate per column is registered until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property [Empresa_Trans]() As AggregateParameter 
			Get
				If _Empresa_Trans_W Is Nothing Then
					_Empresa_Trans_W = TearOff.[Empresa_Trans]
				End If
				Return _Empresa_Trans_W
			End Get
		End Property
		''' <summary>
		''' Backing field for the cached aggregate. It has the same name as the where-clause field,
		''' but lives in a different class.
		''' </summary>
		Private _Empresa_Trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "Obra_trans"
		Public ReadOnly Property [Obra_trans]() As AggregateParameter 
			Get
				If _Obra_trans_W Is Nothing Then
					_Obra_trans_W = TearOff.[Obra_trans]
				End If
				Return _Obra_trans_W
			End Get
		End Property
		Private _Obra_trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "Numcot_trans"
		Public ReadOnly Property [Numcot_trans]() As AggregateParameter 
			Get
				If _Numcot_trans_W Is Nothing Then
					_Numcot_trans_W = TearOff.[Numcot_trans]
				End If
				Return _Numcot_trans_W
			End Get
		End Property
		Private _Numcot_trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "NumSimu_trans"
		Public ReadOnly Property [NumSimu_trans]() As AggregateParameter 
			Get
				If _NumSimu_trans_W Is Nothing Then
					_NumSimu_trans_W = TearOff.[NumSimu_trans]
				End If
				Return _NumSimu_trans_W
			End Get
		End Property
		Private _NumSimu_trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "CodIns_trans"
		Public ReadOnly Property [CodIns_trans]() As AggregateParameter 
			Get
				If _CodIns_trans_W Is Nothing Then
					_CodIns_trans_W = TearOff.[CodIns_trans]
				End If
				Return _CodIns_trans_W
			End Get
		End Property
		Private _CodIns_trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "CapIns_Trans"
		Public ReadOnly Property [CapIns_Trans]() As AggregateParameter 
			Get
				If _CapIns_Trans_W Is Nothing Then
					_CapIns_Trans_W = TearOff.[CapIns_Trans]
				End If
				Return _CapIns_Trans_W
			End Get
		End Property
		Private _CapIns_Trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "CondPag_trans"
		Public ReadOnly Property [CondPag_trans]() As AggregateParameter 
			Get
				If _CondPag_trans_W Is Nothing Then
					_CondPag_trans_W = TearOff.[CondPag_trans]
				End If
				Return _CondPag_trans_W
			End Get
		End Property
		Private _CondPag_trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "CodForn_trans"
		Public ReadOnly Property [CodForn_trans]() As AggregateParameter 
			Get
				If _CodForn_trans_W Is Nothing Then
					_CodForn_trans_W = TearOff.[CodForn_trans]
				End If
				Return _CodForn_trans_W
			End Get
		End Property
		Private _CodForn_trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "CodEmp_trans"
		Public ReadOnly Property [CodEmp_trans]() As AggregateParameter 
			Get
				If _CodEmp_trans_W Is Nothing Then
					_CodEmp_trans_W = TearOff.[CodEmp_trans]
				End If
				Return _CodEmp_trans_W
			End Get
		End Property
		Private _CodEmp_trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "Datavenc_trans"
		Public ReadOnly Property [Datavenc_trans]() As AggregateParameter 
			Get
				If _Datavenc_trans_W Is Nothing Then
					_Datavenc_trans_W = TearOff.[Datavenc_trans]
				End If
				Return _Datavenc_trans_W
			End Get
		End Property
		Private _Datavenc_trans_W As AggregateParameter = Nothing
	#End Region	

		#Region "Valor_trans"
		Public ReadOnly Property [Valor_trans]() As AggregateParameter 
			Get
				If _Valor_trans_W Is Nothing Then
					_Valor_trans_W = TearOff.[Valor_trans]
				End If
				Return _Valor_trans_W
			End Get
		End Property
		Private _Valor_trans_W As AggregateParameter = Nothing
	#End Region	

		''' <summary>
		''' Same two-step reset as WhereClauseReset, applied to aggregates: clear every cached
		''' parameter, then flush the Query's aggregate list, so the next read registers a fresh
		''' one.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_Trans_W = Nothing
			_Obra_trans_W = Nothing
			_Numcot_trans_W = Nothing
			_NumSimu_trans_W = Nothing
			_CodIns_trans_W = Nothing
			_CapIns_Trans_W = Nothing
			_CondPag_trans_W = Nothing
			_CodForn_trans_W = Nothing
			_CodEmp_trans_W = Nothing
			_Datavenc_trans_W = Nothing
			_Valor_trans_W = Nothing

			Me._entity.Query.FlushAggregateParameters()

		End Sub

	
    End Class

#End Region	'Fim Aggregate Functions

#Region "JoinClause"
#Region "JoinClause Class"

''' <summary>
''' Represents parameters à JoinClause
''' </summary>
<ComVisible(False)> _
Public Class JoinClause

	''' <summary>
	''' Wraps one JoinParameter that is already held in the Joins list. Apart from its tear-off and
	''' per-column caches, the wrapper keeps no state, and all of those point into that
	''' JoinParameter's JoinConditions dictionary.
	''' </summary>
	Public Sub New(ByVal JParameter As JoinParameter)
		MyBase.New()
		Me._joinparameter = JParameter
	End Sub

	Public ReadOnly Property TearOff() As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off works directly on the JoinParameter, not on this wrapper. Two
				' JoinClause objects for the same alias therefore still find each other's
				' conditions.
				_tearOff = New TearOffJoinParameter(_joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffJoinParameter
	
	''' <summary>
	''' Adds a column of the joined table to the result; the name is passed on exactly as given.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub	

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub	


    ''' <summary>
    ''' Empties the shared dictionary and this wrapper's caches together. Clearing only the
    ''' dictionary would let the cached properties keep returning conditions that are no longer part
    ''' of the join.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        Me._joinparameter.JoinConditions.Clear()
        Me._Empresa_Trans_J = Nothing
        Me._Obra_trans_J = Nothing
        Me._Numcot_trans_J = Nothing
        Me._NumSimu_trans_J = Nothing
        Me._CodIns_trans_J = Nothing
        Me._CapIns_Trans_J = Nothing
        Me._CondPag_trans_J = Nothing
        Me._CodForn_trans_J = Nothing
        Me._CodEmp_trans_J = Nothing
        Me._Datavenc_trans_J = Nothing
        Me._Valor_trans_J = Nothing
    End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim cond As JoinCondition = Nothing
		Dim key As String
		If FromJoinClause Is Nothing Then
			' Only the @ characters are removed; every other character of the parameter name stays
			' in the key.
			key = ColumnParameter.Name.Replace("@", "")
		Else
			key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		If Me._joinparameter.JoinConditions.ContainsKey(key) Then
			cond = Me._joinparameter.JoinConditions(key)
		Else
			' A new condition gets an empty string and Nothing for its remaining constructor
			' arguments. Unlike the tear-offs, no table name is passed.
			cond = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(cond)
		End If
		Return cond
	End Function

	#Region "Empresa_Trans"
		''' <summary>
		''' Cached per wrapper. JoinsProxy.Item returns a new JoinClause on every lookup, so this
		''' cache only helps within one wrapper, while the tear-off still finds an existing entry in
		''' the dictionary.
		''' </summary>
		Public ReadOnly Property [Empresa_Trans]() As JoinCondition 
			Get
				If(_Empresa_Trans_J Is Nothing) Then
					_Empresa_Trans_J = TearOff.[Empresa_Trans]
				End If
				Return _Empresa_Trans_J
			End Get
		End Property
        ''' <summary>
        ''' Set on first read of Empresa_Trans and reset to Nothing by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_Trans_J As JoinCondition = Nothing
	#End Region		

	#Region "Obra_trans"
		''' <summary>
		''' Cached like Empresa_Trans. The tear-off returns an existing Obra_trans entry from the
		''' dictionary when one is present.
		''' </summary>
		Public ReadOnly Property [Obra_trans]() As JoinCondition 
			Get
				If(_Obra_trans_J Is Nothing) Then
					_Obra_trans_J = TearOff.[Obra_trans]
				End If
				Return _Obra_trans_J
			End Get
		End Property
        Private _Obra_trans_J As JoinCondition = Nothing
	#End Region		

	#Region "Numcot_trans"
		Public ReadOnly Property [Numcot_trans]() As JoinCondition 
			Get
				If(_Numcot_trans_J Is Nothing) Then
					_Numcot_trans_J = TearOff.[Numcot_trans]
				End If
				Return _Numcot_trans_J
			End Get
		End Property
        Private _Numcot_trans_J As JoinCondition = Nothing
	#End Region		

	#Region "NumSimu_trans"
		Public ReadOnly Property [NumSimu_trans]() As JoinCondition 
			Get
				If(_NumSimu_trans_J Is Nothing) Then
					_NumSimu_trans_J = TearOff.[NumSimu_trans]
				End If
				Return _NumSimu_trans_J
			End Get
		End Property
        Private _NumSimu_trans_J As JoinCondition = Nothing
	#End Region		

	#Region "CodIns_trans"
		Public ReadOnly Property [CodIns_trans]() As JoinCondition 
			Get
				If(_CodIns_trans_J Is Nothing) Then
					_CodIns_trans_J = TearOff.[CodIns_trans]
				End If
				Return _CodIns_trans_J
			End Get
		End Property
        Private _CodIns_trans_J As JoinCondition = Nothing
	#End Region		

	#Region "CapIns_Trans"
		Public ReadOnly Property [CapIns_Trans]() As JoinCondition 
			Get
				If(_CapIns_Trans_J Is Nothing) Then
					_CapIns_Trans_J = TearOff.[CapIns_Trans]
				End If
				Return _CapIns_Trans_J
			End Get
		End Property
        Private _CapIns_Trans_J As JoinCondition = Nothing
	#End Region		

	#Region "CondPag_trans"
		Public ReadOnly Property [CondPag_trans]() As JoinCondition 
			Get
				If(_CondPag_trans_J Is Nothing) Then
					_CondPag_trans_J = TearOff.[CondPag_trans]
				End If
				Return _CondPag_trans_J
			End Get
		End Property
        Private _CondPag_trans_J As JoinCondition = Nothing
	#End Region		

	#Region "CodForn_trans"
		Public ReadOnly Property [CodForn_trans]() As JoinCondition 
			Get
				If(_CodForn_trans_J Is Nothing) Then
					_CodForn_trans_J = TearOff.[CodForn_trans]
				End If
				Return _CodForn_trans_J
			End Get
		End Property
        Private _CodForn_trans_J As JoinCondition = Nothing
	#End Region		

	#Region "CodEmp_trans"
		Public ReadOnly Property [CodEmp_trans]() As JoinCondition 
			Get
				If(_CodEmp_trans_J Is Nothing) Then
					_CodEmp_trans_J = TearOff.[CodEmp_trans]
				End If
				Return _CodEmp_trans_J
			End Get
		End Property
        Private _CodEmp_trans_J As JoinCondition = Nothing
	#End Region		

	#Region "Datavenc_trans"
		Public ReadOnly Property [Datavenc_trans]() As JoinCondition 
			Get
				If(_Datavenc_trans_J Is Nothing) Then
					_Datavenc_trans_J = TearOff.[Datavenc_trans]
				End If
				Return _Datavenc_trans_J
			End Get
		End Property
        Private _Datavenc_trans_J As JoinCondition = Nothing
	#End Region		

	#Region "Valor_trans"
		Public ReadOnly Property [Valor_trans]() As JoinCondition 
			Get
				If(_Valor_trans_J Is Nothing) Then
					_Valor_trans_J = TearOff.[Valor_trans]
				End If
				Return _Valor_trans_J
			End Get
		End Property
        Private _Valor_trans_J As JoinCondition = Nothing
	#End Region		

	''' <summary>
	''' The JoinParameter supplied by JoinsProxy.Item; every method of this class reads or changes
	''' it.
	''' </summary>
	Private _joinparameter As JoinParameter

	#Region "TearOff's"
	''' <summary>
	''' Get-or-create accessors keyed by the ColumnNames constant. When the column has no condition
	''' yet, each one creates an equality condition tagged with the TransporteConf table name.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Private _clause As JoinParameter

	#Region "Empresa_Trans"
		Public ReadOnly Property [Empresa_Trans]() As JoinCondition
			Get
				' A condition added earlier through AddJoinCondition without a FromJoinClause has
				' the same key, so it is returned here unchanged, with whatever operand it was
				' created with.
				If _clause.JoinConditions.ContainsKey(ColumnNames.[Empresa_Trans]) Then
					Return _clause.JoinConditions(ColumnNames.[Empresa_Trans])
				Else					
					' The key, column name and operand are fixed here. The last argument names
					' this table, which AddJoinCondition leaves as Nothing.
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[Empresa_Trans], Parameters.[Empresa_Trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "Obra_trans"
		Public ReadOnly Property [Obra_trans]() As JoinCondition
			Get
				' Same lookup-then-create logic for Obra_trans; a second read returns the entry
				' stored on the first.
				If _clause.JoinConditions.ContainsKey(ColumnNames.[Obra_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[Obra_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[Obra_trans], Parameters.[Obra_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "Numcot_trans"
		Public ReadOnly Property [Numcot_trans]() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.[Numcot_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[Numcot_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[Numcot_trans], Parameters.[Numcot_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "NumSimu_trans"
		Public ReadOnly Property [NumSimu_trans]() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.[NumSimu_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[NumSimu_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[NumSimu_trans], Parameters.[NumSimu_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "CodIns_trans"
		Public ReadOnly Property [CodIns_trans]() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.[CodIns_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[CodIns_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[CodIns_trans], Parameters.[CodIns_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "CapIns_Trans"
		Public ReadOnly Property [CapIns_Trans]() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.[CapIns_Trans]) Then
					Return _clause.JoinConditions(ColumnNames.[CapIns_Trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[CapIns_Trans], Parameters.[CapIns_Trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "CondPag_trans"
		Public ReadOnly Property [CondPag_trans]() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.[CondPag_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[CondPag_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[CondPag_trans], Parameters.[CondPag_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "CodForn_trans"
		Public ReadOnly Property [CodForn_trans]() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.[CodForn_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[CodForn_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[CodForn_trans], Parameters.[CodForn_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "CodEmp_trans"
		Public ReadOnly Property [CodEmp_trans]() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.[CodEmp_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[CodEmp_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[CodEmp_trans], Parameters.[CodEmp_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "Datavenc_trans"
		Public ReadOnly Property [Datavenc_trans]() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.[Datavenc_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[Datavenc_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[Datavenc_trans], Parameters.[Datavenc_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	

	#Region "Valor_trans"
		Public ReadOnly Property [Valor_trans]() As JoinCondition
			Get
				' The last tear-off, for the double column, follows the same lookup-then-create
				' logic.
				If _clause.JoinConditions.ContainsKey(ColumnNames.[Valor_trans]) Then
					Return _clause.JoinConditions(ColumnNames.[Valor_trans])
				Else					
					Dim jcond As JoinCondition = New JoinCondition(ColumnNames.[Valor_trans], Parameters.[Valor_trans], "", WhereParameter.Operand.Equal, False, Nothing, "TransporteConf")
					_clause.AddJoinCondition(jcond)
					Return jcond
				End If
			End Get
		End Property

	#End Region	


	End Class

	#End Region	'End of TearOff's					
End Class

#End Region

#End Region

#Region "JoinsProxy"
#Region "JoinsProxy Class"

''' <summary>
''' Represents a grouping of JoinClause to join multiples objects
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
	Inherits ListJoinsParameter

	''' <summary>
	''' Returns Nothing for an alias that is not in the list. Otherwise it returns a new JoinClause
	''' over the stored JoinParameter, so two lookups of one alias give different wrapper objects
	''' that share the same conditions.
	''' </summary>
	Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
		    If MyBase.Contains( JoinedAlias ) Then
				Return New JoinClause( MyBase.Item(JoinedAlias) )
			Else
				return nothing
			end if 
		End Get
	End Property

End Class

#End Region

#End Region  

#Region "JoinProxy"
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins once, on first read. Later reads return
	''' the same list, so joins added through it stay attached to this entity's Query.
	''' </summary>
	Public ReadOnly Property Joins() as JoinsProxy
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


#Region ".ColumnNamesCOM"
	''' <summary>
	''' Returns an object which represents the name of each 
	''' field in an table object.  This is useful if you wish to reference fields 
	''' by their string name as opposed to the autogenerated object property names.
	''' <para>This is different from the .ColumnNames property in that it returns a case-insensitive
	''' version so that the COM classes can access columns without using the case-sensitive
	''' notation.</para>
	''' </summary>
	''' <returns></returns>
	Public Function ColumnNamesCOM() As TransporteConfColumnNames
		' One cached instance per entity, created on first call and returned on every later call.
		If(_ColumnNamesCOM Is Nothing) Then
			_ColumnNamesCOM = New TransporteConfColumnNames()
		End If
		Return _ColumnNamesCOM
	End Function
	Private _ColumnNamesCOM As TransporteConfColumnNames
#End Region


#Region "Helper Functions"
''' <summary>
''' Helper function for inserting a new record based on the fields set in the object. 
''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		' Builds a positional INSERT. CreateParameters appends all eleven column parameters, the
		' loop turns each name into a bracketed column and a ? placeholder, and the placeholders
		' bind to the parameters by position. Because both lists come from the same loop, the
		' column list and the parameter order always agree.
		dim cmd As Command = New CommandClass()
		Dim sbFields As New System.Text.StringBuilder()
		Dim sbParams As New System.Text.StringBuilder()
		
		cmd.CommandType=CommandTypeEnum.adCmdText

		
		CreateParameters( cmd )

		' For the first two parameters, @Empresa_Trans and @Obra_trans, the builders hold
		' "[Empresa_Trans],[Obra_trans]," and "?,?,".
		for each myParam as UAUADODB.Parameter in cmd.Parameters
			sbFields.Append("[")
			sbFields.Append(myParam.Name.Replace("@", ""))
			sbFields.Append("],")
			sbParams.Append("?,")
		Next

      ' ToString(0, Length - 1) drops the trailing comma of each list. This needs at least one
      ' parameter, which CreateParameters always supplies; an empty builder would make the length
      ' -1.
      cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1))
		Return cmd
	End Function

''' <summary>
''' Helper function for updateing a record based on the fields set in the object. 
''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		' Uses the same eleven parameters as the insert, in the same order. The statement text
		' comes from the base GetSQLUpdate, which receives the parameter collection.
		dim cmd As Command = New CommandClass()
		cmd.CommandType=CommandTypeEnum.adCmdText

		Call Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)		

		Return cmd
	End Function

''' <summary>
''' Helper function for deleting a record based on the PK's value.
''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim sbParams As  New System.Text.StringBuilder()		
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the eight key columns are appended, in ColumnNames order, leaving out CodEmp_trans,
		' Datavenc_trans and Valor_trans.
		cmd.Parameters.Append(Parameters.[Empresa_Trans])
		cmd.Parameters.Append(Parameters.[Obra_trans])
		cmd.Parameters.Append(Parameters.[Numcot_trans])
		cmd.Parameters.Append(Parameters.[NumSimu_trans])
		cmd.Parameters.Append(Parameters.[CodIns_trans])
		cmd.Parameters.Append(Parameters.[CapIns_Trans])
		cmd.Parameters.Append(Parameters.[CondPag_trans])
		cmd.Parameters.Append(Parameters.[CodForn_trans])	

		' The declaration text built from the command's parameters starts the command, and the
		' DELETE statement is appended after it, as LoadByPrimaryKey does with its SELECT.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		 
		Return cmd
	End Function

	''' <summary>
	''' Defines the column order shared by GetInsertCommand and GetUpdateCommand. Adding or
	''' reordering a column here changes both statements at once, and each Parameters read
	''' contributes a separate object.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
		cmd.Parameters.Append(Parameters.[Empresa_Trans])
		cmd.Parameters.Append(Parameters.[Obra_trans])
		cmd.Parameters.Append(Parameters.[Numcot_trans])
		cmd.Parameters.Append(Parameters.[NumSimu_trans])
		cmd.Parameters.Append(Parameters.[CodIns_trans])
		cmd.Parameters.Append(Parameters.[CapIns_Trans])
		cmd.Parameters.Append(Parameters.[CondPag_trans])
		cmd.Parameters.Append(Parameters.[CodForn_trans])
		cmd.Parameters.Append(Parameters.[CodEmp_trans])
		cmd.Parameters.Append(Parameters.[Datavenc_trans])
		cmd.Parameters.Append(Parameters.[Valor_trans])
	End Sub

''' <summary>
''' Returns the names of the primary key columns.
''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The same eight names as the key parameters in GetDeleteCommand, but in alphabetical
		' order ignoring case rather than ColumnNames order.
		Return New String() {"CapIns_Trans", "CodForn_trans", "CodIns_trans", "CondPag_trans", "Empresa_Trans", "Numcot_trans", "NumSimu_trans", "Obra_trans"}
	End Function
	
''' <summary>
''' Method called from TransporteConf.ValidaDados function
''' </summary>
''' <param name="objTransporteConfInfo">The TransporteConf object to be validated</param>
	Private Sub ValidaDados(objTransporteConfInfo As Talledex.UAU.Repositorio.TransporteConfInfo)
	  ' The non-null check is the only rule applied. The Catch uses a bare Throw, which rethrows
	  ' the same exception with its original stack trace.
	  Try

		' Coloque aqui as regras de validação de campos para o objeto TransporteConf
		' antes de incluir/alterar no banco de dados.
		
		Call ValidaDadosNotNull(objTransporteConfInfo)
		
	  Catch ex As Exception
		Throw
	  End Try
	End Sub

''' <summary>
''' Method called from TransporteConf.ValidaDELETE function
''' </summary>
	Private Sub ValidaDELETE(		CapIns_Trans As System.String, _
		CodForn_trans As System.Int32, _
		CodIns_trans As System.String, _
		CondPag_trans As System.Byte, _
		Empresa_Trans As System.Int16, _
		Numcot_trans As System.Int32, _
		NumSimu_trans As System.Int16, _
		Obra_trans As System.String)
	  ' Coloque aqui as regras de validação de chave primária para exclusão do TransporteConf
	  ' antes de excluir os dados do banco de dados.
	End Sub
	
''' <summary>
''' Method called from TransporteConf.ValidaDadosNotNull function
''' </summary>
''' <param name="objTransporteConfInfo">The TransporteConf object to be validated</param>
Private Sub ValidaDadosNotNull(objTransporteConfInfo As Talledex.UAU.Repositorio.TransporteConfInfo)

' Implementação de verificações no campos NÂO NULOS.

Dim strMsgErro As String = ""

	Try
                
        ' Only the three text key columns are checked. Failing names accumulate with a trailing
        ' comma: if Obra_trans and CapIns_Trans are missing, the message is
        ' "Obra_trans,CapIns_Trans,". An empty string is not Nothing and passes.
        If objTransporteConfInfo.Obra_trans Is Nothing Then strMsgErro = strMsgErro & "Obra_trans," 
        If objTransporteConfInfo.CodIns_trans Is Nothing Then strMsgErro = strMsgErro & "CodIns_trans," 
        If objTransporteConfInfo.CapIns_Trans Is Nothing Then strMsgErro = strMsgErro & "CapIns_Trans," 

		' All failing columns are gathered before this test, so one exception reports every
		' missing value rather than only the first.
		If strMsgErro <> "" Then
			Throw New ExceptionValoresInvalidos("", strMsgErro)
        End If
	
	Catch ex As Exception
		Throw
	End Try

End Sub

  ''' <summary>
  ''' Validates first, then picks the target row. If rows are loaded, it looks up the info's key and
  ''' reuses that row when found, and otherwise it appends a new row. Every column is then copied
  ''' from the info through the typed setters.
  ''' </summary>
  Public Overloads Sub AddNew(objTransporteConfInfo As Talledex.UAU.Repositorio.TransporteConfInfo)
	Try

		' Esta função serve para solucionar o problema em que os dados persistentes
		' em objeto ficam mantidos na memória, ocasionando alterações indesejáveis
		' no banco de dados.

		' Faz o teste de validação dos dados de objTransporteConf agora as regras são 
		' implementadas em ValidaDados, feito isso pode-se chamar os métodos de inclusão,
		' alteração ou remoção de objetos TransporteConf do banco de dados.

		' Usar a classe TransporteConfInfo para passar as informações do objeto
		' através da aplicação.

		' Valida se o objeto pode ser inserido.
		' Se não for possível retorna uma exceção de validação. 
		ValidaDados(objTransporteConfInfo)
	 
		' If rows are loaded, a row with the same key is overwritten in place instead of
		' duplicated. Only when FindByPrimaryKey leaves the cursor at EOF is a new row appended.
		if (Me.RowCount <> 0) then
			' Atualiza os dados do objeto nesta instância da classe Repositório
			Call MyBase.FindByPrimaryKey(objTransporteConfInfo)
			if (CType(Me.DefaultView, RecordsetClass).EOF) then
				Call MyBase.AddNew()
			end if
		Else
			' Como usa o mesmo objeto para manipular os dados é preciso dar um addnew()
			' para ele não retornar um novo id incremental (e não existente na tabela).
			Call MyBase.AddNew()
		end if

		' The eight key columns and CodEmp_trans are copied unconditionally; the two nullable
		' columns follow.
		Empresa_Trans = objTransporteConfInfo.Empresa_Trans

		Obra_trans = objTransporteConfInfo.Obra_trans

		Numcot_trans = objTransporteConfInfo.Numcot_trans

		NumSimu_trans = objTransporteConfInfo.NumSimu_trans

		CodIns_trans = objTransporteConfInfo.CodIns_trans

		CapIns_Trans = objTransporteConfInfo.CapIns_Trans

		CondPag_trans = objTransporteConfInfo.CondPag_trans

		CodForn_trans = objTransporteConfInfo.CodForn_trans

		CodEmp_trans = objTransporteConfInfo.CodEmp_trans

		' A NULL in the info becomes a NULL in the row, instead of copying the info's typed value.
		if objTransporteConfInfo.IsColumnNull(objTransporteConfInfo.ColumnNames().Datavenc_trans) then
		Call MyBase.SetColumnNull(objTransporteConfInfo.ColumnNames().Datavenc_trans)
		else 
			Datavenc_trans = objTransporteConfInfo.Datavenc_trans
		end if

		' Same null handling for Valor_trans: IsColumnNull on the info decides between
		' SetColumnNull and the typed setter.
		if objTransporteConfInfo.IsColumnNull(objTransporteConfInfo.ColumnNames().Valor_trans) then
		Call MyBase.SetColumnNull(objTransporteConfInfo.ColumnNames().Valor_trans)
		else 
			Valor_trans = objTransporteConfInfo.Valor_trans
		end if


    Catch ex As Exception
      Throw
    End Try
	
  End Sub

''' <summary>
''' Inserts a new record from the data in objTransporteConfInfo.
''' Throw an exception in case of error.
''' </summary>
''' <param name="objTransporteConfInfo">TransporteConfInfo object that contain the data to be insereted</param>
  Public Sub Insert (objTransporteConfInfo As Talledex.UAU.Repositorio.TransporteConfInfo)
  Try
    'Esta funçăo serve para solucionar o problema em que os dados persistentes
    'em objeto ficam mantidos na memória, ocasionando alteraçőes indesejáveis
    'no banco de dados

    'Faz o teste de validação dos dados de objTransporteConf agora as regras săo 
    'implementadas em ValidaDados,feito isso pode-se chamar os métodos de inclusăo,
    'alteraçăo ou remoçăo de objetos TransporteConf do banco de dados.

    'Usar a classe TransporteConfInfo para passar as informaçőes do objeto
    'através da aplicaçăo.

    'Valida se o objeto pode ser inserido.
    'Se năo for possível retorna uma exceçăo de validaçăo. 
    ValidaDados(objTransporteConfInfo)

      ' After the same validation used by AddNew and Alter, the info is passed to the base Insert
      ' as Info.
      Call MyBase.Insert(CType(objTransporteConfInfo, Info))

  Catch ex As Exception
    Throw
  End Try

  End Sub

''' <summary>
''' Updates a record from the data in objTransporteConfInfo.
''' Throw an exception in case of error.
''' </summary>
''' <param name="objTransporteConfInfo">TransporteConfInfo object that contain the data to be updated</param>
  Public Sub Alter (objTransporteConfInfo As Talledex.UAU.Repositorio.TransporteConfInfo)
    Try
     'Esta funçăo serve para solucionar o problema em que os dados persistentes
     'em objeto ficam mantidos na memória, ocasionando alteraçőes indesejáveis
     'no banco de dados

     'Faz o teste de validação dos dados de objTransporteConf agora as regras săo 
     'implementadas em ValidaDados,feito isso pode-se chamar os métodos de inclusăo,
     'alteraçăo ou remoçăo de objetos TransporteConf do banco de dados.

     'Usar a classe TransporteConfInfo para passar as informaçőes do objeto
     'através da aplicaçăo.

     'Valida se o objeto pode alterado.
     'Se năo for possível retorna uma exceçăo de validaçăo. 
     ValidaDados(objTransporteConfInfo)


       ' Validation must pass before the base Alter sees the info; a missing text key stops the
       ' update with ExceptionValoresInvalidos.
       Call MyBase.Alter(CType(objTransporteConfInfo, Info))

    Catch ex As Exception
        Throw
    End Try

  End Sub


''' <summary>
''' Deletes a record from this table by its primary key values.
''' </summary>
Public Sub Delete(		CapIns_Trans As System.String, _
		CodForn_trans As System.Int32, _
		CodIns_trans As System.String, _
		CondPag_trans As System.Byte, _
		Empresa_Trans As System.Int16, _
		Numcot_trans As System.Int32, _
		NumSimu_trans As System.Int16, _
		Obra_trans As System.String)
	' Builds an info object holding only the eight key columns, which is all the info-based Delete
	' reads, and delegates to it. ValidaDELETE runs twice as a result: once here and once in the
	' overload.
	Try
	    'Esta funçăo serve para solucionar o problema em que os dados persistentes
	    'em objeto ficam mantidos na memória, ocasionando alteraçőes indesejáveis
	    'no banco de dados

	  ValidaDELETE(CapIns_Trans, CodForn_trans, CodIns_trans, CondPag_trans, Empresa_Trans, Numcot_trans, NumSimu_trans, Obra_trans)
      Dim objTransporteConfInfo As New TransporteConfInfo()
		objTransporteConfInfo.Empresa_Trans = Empresa_Trans
		objTransporteConfInfo.Obra_trans = Obra_trans
		objTransporteConfInfo.Numcot_trans = Numcot_trans
		objTransporteConfInfo.NumSimu_trans = NumSimu_trans
		objTransporteConfInfo.CodIns_trans = CodIns_trans
		objTransporteConfInfo.CapIns_Trans = CapIns_Trans
		objTransporteConfInfo.CondPag_trans = CondPag_trans
		objTransporteConfInfo.CodForn_trans = CodForn_trans

	  Call Delete(objTransporteConfInfo)

    Catch ex As Exception
      Throw
    End Try

  End Sub
''' <summary>
''' Deletes the record described by objTransporteConfInfo from this table.
''' </summary>
Public Sub Delete(ByVal objTransporteConfInfo As TransporteConfInfo)
Dim objTransporteConfCurrent As New TransporteConf()
    Try

	  ' Implemente aqui as regras de validação e caso aplique as constraints do banco de dados.
	  ValidaDELETE(			objTransporteConfInfo.CapIns_Trans, _
			objTransporteConfInfo.CodForn_trans, _
			objTransporteConfInfo.CodIns_trans, _
			objTransporteConfInfo.CondPag_trans, _
			objTransporteConfInfo.Empresa_Trans, _
			objTransporteConfInfo.Numcot_trans, _
			objTransporteConfInfo.NumSimu_trans, _
			objTransporteConfInfo.Obra_trans)
      ' Remove o registro do banco de dados.
      MyBase.Delete(CType(objTransporteConfInfo, Info))

      ' After the database delete, the same row is removed from the loaded recordset so the
      ' in-memory data stays in step. With no rows loaded, there is nothing to remove.
      If (Me.RowCount <> 0) Then

		' Salva o filtro e a posição do cursor
		Call MyBase.ArmazenarPosicaoEFiltro()
	
		' Remove o filtro dos objetos para poder encontrar o objeto desejado
		Dim itemObjDelete As New TransporteConfInfo()
	
		itemObjDelete.Empresa_Trans = objTransporteConfInfo.Empresa_Trans
		itemObjDelete.Obra_trans = objTransporteConfInfo.Obra_trans
		itemObjDelete.Numcot_trans = objTransporteConfInfo.Numcot_trans
		itemObjDelete.NumSimu_trans = objTransporteConfInfo.NumSimu_trans
		itemObjDelete.CodIns_trans = objTransporteConfInfo.CodIns_trans
		itemObjDelete.CapIns_Trans = objTransporteConfInfo.CapIns_Trans
		itemObjDelete.CondPag_trans = objTransporteConfInfo.CondPag_trans
		itemObjDelete.CodForn_trans = objTransporteConfInfo.CodForn_trans

    	' FindByPrimaryKey moves the cursor. The saved position and filter are restored
    	' afterwards, whether or not the row was found.
    	MyBase.FindByPrimaryKey(itemObjDelete)
	
	    ' Já que os dados são armazenados na memória é preciso
	    ' verificar se a informação ainda está disponível. Caso contrário existe
	    ' um problema na antomação do banco de dados que está manipulando os dados
	    ' externamente (SQL Query Analizer por exemplo) e o objeto TransporteConf
	    ' não está sendo alterado.
	    
		If (Not CType(Me.DefaultView, RecordsetClass).EOF) Then

			' Encontrou o objeto. Agora é só remover do repositório.
			CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)

			' Efetua a remoção...
			Me.AcceptChanges(AffectEnum.adAffectCurrent)

		End If

		' Volta para a posição do cursor e restaura o filtro...
		Call MyBase.RestaurarPosicaoFiltro()				

      End If


    Catch ex As Exception
      Throw
    End Try
  End Sub

''' <summary>
''' Helper function for returning data form current record in <see cref="Info"/> object.
''' </summary>
    Public Function GetInfoData() As TransporteConfInfo
	  ' A new info object is built on every call, so changing it does not touch the recordset.
	  Dim info As New TransporteConfInfo()

	   ' The condition is false when BOF or EOF is true, which ADO reports for a recordset with no
	   ' current row. In that case the returned object carries only its default values.
	   If (Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF) Then
			info.Empresa_Trans = Empresa_Trans
			info.Obra_trans = Obra_trans
			info.Numcot_trans = Numcot_trans
			info.NumSimu_trans = NumSimu_trans
			info.CodIns_trans = CodIns_trans
			info.CapIns_Trans = CapIns_Trans
			info.CondPag_trans = CondPag_trans
			info.CodForn_trans = CodForn_trans
			info.CodEmp_trans = CodEmp_trans
			' The nullable columns are copied only when they are not NULL; a NULL leaves the
			' info's default value in place.
			If Not MyBase.IsColumnNull("Datavenc_trans") Then
			info.Datavenc_trans = Datavenc_trans
			end if
			If Not MyBase.IsColumnNull("Valor_trans") Then
			info.Valor_trans = Valor_trans
			end if

	   End if

	  Return info

    End Function
#End Region

#Region "Indexadores"
	''' <summary>
	''' Item method only retrieves the data, but it not causes the change on current record on database.
	''' </summary>
	Public Sub Item( Index As Integer )

	  ' Positions the cursor by stepping forward from the first row, so reaching row n takes n
	  ' MoveNext calls. An Index at or past RowCount lands on the last row: with RowCount 5 and
	  ' Index 7, it rewinds and moves 4 times to row 4. An Index of 0 or below stays on the first
	  ' row; Index 2 moves twice to row 2.
	  dim i as integer

	  if(Index >= Me.RowCount) then
		'
		' Se o Index for igual ao RowCount, o usuário está querendo ir para a última linha, que é: RowCount - 1.
		'
		MyBase.Rewind()
		' With RowCount 0 or 1, the range is 0 To -2 or 0 To -1, which is empty, so only Rewind
		' runs.
		For i = 0 To Me.RowCount - 2
		  MyBase.MoveNext()
		Next
	  Else
		if(Index <= 0) then
		  MyBase.Rewind()
		Else
		  MyBase.Rewind()
		  ' For Index 3 the loop runs with i = 0, 1 and 2, so three MoveNext calls leave the
		  ' cursor on row 3.
		  For i = 0 To Index - 1
			MyBase.MoveNext()
		  Next
		end if
	  end if
	  
	End Sub
#End Region

End Class

#End Region
