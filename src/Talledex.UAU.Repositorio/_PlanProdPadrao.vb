' Maps one database table onto an entity base class: it loads rows, reads and writes the current
' row through typed properties, and supplies the ADO commands for insert, update and delete. Each
' column appears in several parallel lists: Parameters builds its ADO parameter, ColumnNames and
' the COM class hold its name, MyFields keeps its Field slot, and the Where, Aggregate and Joins
' clauses build query conditions from the name and parameter pair. AddNew, Insert and Alter call
' ValidaDados first and then the base class, while the overridden command builders give the base
' class its SQL. CreateParameters fixes the parameter order that the positional insert text relies
' on, so a new column must be added to every list together.
Option Strict Off
Option Explicit On
Imports System
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' Most columns here appear in several parallel forms: an ADO parameter, a name constant, a COM
''' name property, a Field slot, where, aggregate and join properties, a typed property and a string
''' property. MustInherit means the entity is used only through a derived class, and values travel
''' in and out through PlanProdPadraoInfo objects.
''' </summary>
Public MustInherit Class _PlanProdPadrao
Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is used as the table name in every SQL text built here and as the source for
    ''' where conditions. The join tear-offs repeat the same name as a literal.
    ''' </summary>
    Public Sub New()
        ' The name is stored without brackets. LoadByPrimaryKey, the insert and the delete wrap it
        ' in square brackets themselves, while LoadAll appends it as it stands, so each SQL
        ' builder decides its own quoting of this value.
        Me.QuerySource = "PlanProdPadrao"
    End Sub

#Region "Where & Aggregate Clause"
#Region " ADO IIS Developper"


    ''' <summary>
    ''' Every property here calls the factory on each read. Code in this class therefore compares
    ''' parameters by Name, never by reference. The names, SQL types and sizes must match the table:
    ''' Item 50, Descricao 255, Unid 5, Tipo 1 and CatProd 30 characters. The three Double columns
    ''' are created with 18 and 6 as size arguments.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class Parameters
        Public Shared ReadOnly Property Num_ppl() As UAUADODB.Parameter
            Get
                ' Num_ppl is the key and identity column. CreateParameters appends it last,
                ' GetDeleteCommand appends it alone, LoadByPrimaryKey uses it as the only
                ' dictionary key, and GetInsertCommand compares each parameter's Name against
                ' "@Num_ppl" to leave it out of the column list.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ppl", SqlDbType.Int)
            End Get
        End Property
        Public Shared ReadOnly Property Prod_ppl() As UAUADODB.Parameter
            Get
                ' Fixed-width types such as Int, DateTime, TinyInt and Bit get only a name and an
                ' SqlDbType; no size argument is passed for them.
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_ppl", SqlDbType.Int)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_ppl() As UAUADODB.Parameter
            Get
                ' Contrato_ppl and Prod_ppl are Int columns that AddNew and GetInfoData copy with
                ' no NULL test, while CodPes_ppl, also Int, is treated as optional there and
                ' copied only when it is not NULL.
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_ppl", SqlDbType.Int)
            End Get
        End Property
        Public Shared ReadOnly Property Item_ppl() As UAUADODB.Parameter
            Get
                ' Item_ppl is the only column that ValidaDadosNotNull tests, so an info object
                ' whose Item_ppl is Nothing is rejected before AddNew, Insert or Alter do any
                ' other work.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_ppl", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Dini_ppl() As UAUADODB.Parameter
            Get
                ' Dini_ppl and Dfim_ppl are both optional in AddNew and GetInfoData: each is
                ' copied only when it is not NULL, which the DateTime typed properties cannot
                ' express by themselves.
                Return UAUADODBUtil.CriaADODBAParameter("@Dini_ppl", SqlDbType.DateTime)
            End Get
        End Property
        Public Shared ReadOnly Property Dfim_ppl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dfim_ppl", SqlDbType.DateTime)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_ppl() As UAUADODB.Parameter
            Get
                ' Descricao_ppl is optional like Unid_ppl, Tipo_ppl and CatProd_ppl: AddNew writes
                ' NULL into the row when the info object reports NULL for it, and GetInfoData
                ' skips it when the row holds NULL.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_ppl", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property Unid_ppl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_ppl", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Qtde_ppl() As UAUADODB.Parameter
            Get
                ' The Double columns use a factory overload that takes an ADO DataTypeEnum instead
                ' of an SqlDbType and passes two further numbers; Qtde_ppl, QtdeVen_ppl and
                ' PorcentComissao_ppl are all built this way.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_ppl", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeVen_ppl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeVen_ppl", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Controle_ppl() As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte typed properties. Controle_ppl, Anexos_ppl and
                ' AtInat_ppl use it, and of these only AtInat_ppl is copied without a NULL test in
                ' AddNew and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@Controle_ppl", SqlDbType.TinyInt)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_ppl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ppl", SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property CodPes_ppl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_ppl", SqlDbType.Int)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_ppl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ppl", SqlDbType.TinyInt)
            End Get
        End Property
        Public Shared ReadOnly Property PorcentComissao_ppl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentComissao_ppl", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CatProd_ppl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CatProd_ppl", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property ProdutoRateioPadrao_ppl() As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean property ProdutoRateioPadrao_ppl. Like AtInat_ppl,
                ' this column is copied unconditionally by AddNew and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@ProdutoRateioPadrao_ppl", SqlDbType.Bit)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_ppl() As UAUADODB.Parameter
            Get
                ' AtInat_ppl is the last data parameter that CreateParameters appends, so in the
                ' insert text it binds to the last "?" of the VALUES list, just before the
                ' identity placeholder that takes Num_ppl.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ppl", SqlDbType.TinyInt)
            End Get
        End Property
    End Class


#End Region


    ''' <summary>
    ''' This is an instance-property copy of ColumnNames. COM clients see only instance members, not
    ''' Const or Shared ones. Keep both lists identical.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public class PlanProdPadraoColumnNames
		''' <summary>
		''' Each getter returns its own string literal instead of reading ColumnNames, so nothing
		''' ties the two lists together except the text itself. ColumnNamesCOM creates one instance
		''' of this class per entity and reuses it.
		''' </summary>
		Public ReadOnly Property Num_ppl() As String
			Get
				Return "Num_ppl"
			End Get
		End Property
		Public ReadOnly Property Prod_ppl() As String
			Get
				Return "Prod_ppl"
			End Get
		End Property
		Public ReadOnly Property Contrato_ppl() As String
			Get
				Return "Contrato_ppl"
			End Get
		End Property
		Public ReadOnly Property Item_ppl() As String
			Get
				Return "Item_ppl"
			End Get
		End Property
		Public ReadOnly Property Dini_ppl() As String
			Get
				Return "Dini_ppl"
			End Get
		End Property
		Public ReadOnly Property Dfim_ppl() As String
			Get
				Return "Dfim_ppl"
			End Get
		End Property
		Public ReadOnly Property Descricao_ppl() As String
			Get
				Return "Descricao_ppl"
			End Get
		End Property
		Public ReadOnly Property Unid_ppl() As String
			Get
				Return "Unid_ppl"
			End Get
		End Property
		Public ReadOnly Property Qtde_ppl() As String
			Get
				Return "Qtde_ppl"
			End Get
		End Property
		Public ReadOnly Property QtdeVen_ppl() As String
			Get
				Return "QtdeVen_ppl"
			End Get
		End Property
		Public ReadOnly Property Controle_ppl() As String
			Get
				Return "Controle_ppl"
			End Get
		End Property
		Public ReadOnly Property Tipo_ppl() As String
			Get
				Return "Tipo_ppl"
			End Get
		End Property
		Public ReadOnly Property CodPes_ppl() As String
			Get
				Return "CodPes_ppl"
			End Get
		End Property
		Public ReadOnly Property Anexos_ppl() As String
			Get
				Return "Anexos_ppl"
			End Get
		End Property
		Public ReadOnly Property PorcentComissao_ppl() As String
			Get
				Return "PorcentComissao_ppl"
			End Get
		End Property
		Public ReadOnly Property CatProd_ppl() As String
			Get
				Return "CatProd_ppl"
			End Get
		End Property
		Public ReadOnly Property ProdutoRateioPadrao_ppl() As String
			Get
				Return "ProdutoRateioPadrao_ppl"
			End Get
		End Property
		Public ReadOnly Property AtInat_ppl() As String
			Get
				Return "AtInat_ppl"
			End Get
		End Property
    End Class
    ''' <summary>
    ''' These are compile-time constants for .NET callers. They are also the keys for where,
    ''' aggregate and join conditions, so the text must equal the database column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class ColumnNames
		''' <summary>
		''' These constants are the first argument of each WhereParameter, AggregateParameter and
		''' JoinCondition built by the tear-offs, and the join tear-offs also use them as the lookup
		''' key in JoinConditions.
		''' </summary>
		Public Const Num_ppl As String = "Num_ppl"
		Public Const Prod_ppl As String = "Prod_ppl"
		Public Const Contrato_ppl As String = "Contrato_ppl"
		Public Const Item_ppl As String = "Item_ppl"
		Public Const Dini_ppl As String = "Dini_ppl"
		Public Const Dfim_ppl As String = "Dfim_ppl"
		Public Const Descricao_ppl As String = "Descricao_ppl"
		Public Const Unid_ppl As String = "Unid_ppl"
		Public Const Qtde_ppl As String = "Qtde_ppl"
		Public Const QtdeVen_ppl As String = "QtdeVen_ppl"
		Public Const Controle_ppl As String = "Controle_ppl"
		Public Const Tipo_ppl As String = "Tipo_ppl"
		Public Const CodPes_ppl As String = "CodPes_ppl"
		Public Const Anexos_ppl As String = "Anexos_ppl"
		Public Const PorcentComissao_ppl As String = "PorcentComissao_ppl"
		Public Const CatProd_ppl As String = "CatProd_ppl"
		Public Const ProdutoRateioPadrao_ppl As String = "ProdutoRateioPadrao_ppl"
		Public Const AtInat_ppl As String = "AtInat_ppl"
    End Class

''' <summary>
''' This holds one Field slot per column, used by the typed properties. A new column needs a slot
''' here, a typed property, an s_ property and an entry in every other per-column list.
''' </summary>
Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. The typed properties pass the slot and the column name to
        ''' GetField on every read and write; no line in this class assigns a slot explicitly.
        ''' </summary>
        Private _Num_ppl As UAUADODB.Field
        Private _Prod_ppl As UAUADODB.Field
        Private _Contrato_ppl As UAUADODB.Field
        Private _Item_ppl As UAUADODB.Field
        Private _Dini_ppl As UAUADODB.Field
        Private _Dfim_ppl As UAUADODB.Field
        Private _Descricao_ppl As UAUADODB.Field
        Private _Unid_ppl As UAUADODB.Field
        Private _Qtde_ppl As UAUADODB.Field
        Private _QtdeVen_ppl As UAUADODB.Field
        Private _Controle_ppl As UAUADODB.Field
        Private _Tipo_ppl As UAUADODB.Field
        Private _CodPes_ppl As UAUADODB.Field
        Private _Anexos_ppl As UAUADODB.Field
        Private _PorcentComissao_ppl As UAUADODB.Field
        Private _CatProd_ppl As UAUADODB.Field
        Private _ProdutoRateioPadrao_ppl As UAUADODB.Field
        Private _AtInat_ppl As UAUADODB.Field

		Public Property Num_ppl() As UAUADODB.Field
			Get
				Return Me._Num_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Num_ppl = value
			End Set
		End Property
		Public Property Prod_ppl() As UAUADODB.Field
			Get
				Return Me._Prod_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Prod_ppl = value
			End Set
		End Property
		Public Property Contrato_ppl() As UAUADODB.Field
			Get
				Return Me._Contrato_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Contrato_ppl = value
			End Set
		End Property
		Public Property Item_ppl() As UAUADODB.Field
			Get
				Return Me._Item_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Item_ppl = value
			End Set
		End Property
		Public Property Dini_ppl() As UAUADODB.Field
			Get
				Return Me._Dini_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Dini_ppl = value
			End Set
		End Property
		Public Property Dfim_ppl() As UAUADODB.Field
			Get
				Return Me._Dfim_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Dfim_ppl = value
			End Set
		End Property
		Public Property Descricao_ppl() As UAUADODB.Field
			Get
				Return Me._Descricao_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Descricao_ppl = value
			End Set
		End Property
		Public Property Unid_ppl() As UAUADODB.Field
			Get
				Return Me._Unid_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Unid_ppl = value
			End Set
		End Property
		Public Property Qtde_ppl() As UAUADODB.Field
			Get
				Return Me._Qtde_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Qtde_ppl = value
			End Set
		End Property
		Public Property QtdeVen_ppl() As UAUADODB.Field
			Get
				Return Me._QtdeVen_ppl
			End Get
			Set(value As UAUADODB.Field)
				_QtdeVen_ppl = value
			End Set
		End Property
		Public Property Controle_ppl() As UAUADODB.Field
			Get
				Return Me._Controle_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Controle_ppl = value
			End Set
		End Property
		Public Property Tipo_ppl() As UAUADODB.Field
			Get
				Return Me._Tipo_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Tipo_ppl = value
			End Set
		End Property
		Public Property CodPes_ppl() As UAUADODB.Field
			Get
				Return Me._CodPes_ppl
			End Get
			Set(value As UAUADODB.Field)
				_CodPes_ppl = value
			End Set
		End Property
		Public Property Anexos_ppl() As UAUADODB.Field
			Get
				Return Me._Anexos_ppl
			End Get
			Set(value As UAUADODB.Field)
				_Anexos_ppl = value
			End Set
		End Property
		Public Property PorcentComissao_ppl() As UAUADODB.Field
			Get
				Return Me._PorcentComissao_ppl
			End Get
			Set(value As UAUADODB.Field)
				_PorcentComissao_ppl = value
			End Set
		End Property
		Public Property CatProd_ppl() As UAUADODB.Field
			Get
				Return Me._CatProd_ppl
			End Get
			Set(value As UAUADODB.Field)
				_CatProd_ppl = value
			End Set
		End Property
		Public Property ProdutoRateioPadrao_ppl() As UAUADODB.Field
			Get
				Return Me._ProdutoRateioPadrao_ppl
			End Get
			Set(value As UAUADODB.Field)
				_ProdutoRateioPadrao_ppl = value
			End Set
		End Property
		Public Property AtInat_ppl() As UAUADODB.Field
			Get
				Return Me._AtInat_ppl
			End Get
			Set(value As UAUADODB.Field)
				_AtInat_ppl = value
			End Set
		End Property
	End Class
	''' <summary>
	''' One MyFields is created with each entity instance, so every typed and s_ property of that
	''' instance passes the same slots to GetField.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Holds the entity so the tear-off can reach its Query and QuerySource. The entity's Where
	''' property builds one clause per entity; a second clause built by hand would start with empty
	''' caches while the query could still hold conditions added through the first.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class WhereClause
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off is created on the first read and kept. It holds nothing but the
                ' back reference to this clause, so one instance serves all eighteen where
                ' properties.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. Clearing only the cached fields would leave the old conditions
        ''' inside Query. Flushing only the query would leave cached fields that point at conditions
        ''' no longer registered, and the properties would not add them again.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' Eighteen cache fields are cleared here, one per column, in the same order as the
            ' properties; a new column's _W field must be added to this list as well.
            _Num_ppl_W = nothing
            _Prod_ppl_W = nothing
            _Contrato_ppl_W = nothing
            _Item_ppl_W = nothing
            _Dini_ppl_W = nothing
            _Dfim_ppl_W = nothing
            _Descricao_ppl_W = nothing
            _Unid_ppl_W = nothing
            _Qtde_ppl_W = nothing
            _QtdeVen_ppl_W = nothing
            _Controle_ppl_W = nothing
            _Tipo_ppl_W = nothing
            _CodPes_ppl_W = nothing
            _Anexos_ppl_W = nothing
            _PorcentComissao_ppl_W = nothing
            _CatProd_ppl_W = nothing
            _ProdutoRateioPadrao_ppl_W = nothing
            _AtInat_ppl_W = nothing
            ' The flush comes after the caches are cleared. The next read of any cached where
            ' property then goes through TearOff and registers a new condition on the emptied
            ' query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    #Region "TearOff's"
		''' <summary>
		''' Its properties are the uncached form: each read builds and registers a new
		''' WhereParameter. The cached properties of WhereClause reach the query only through these
		''' getters.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read of a tear-off property builds a new WhereParameter and adds it to the
			''' entity's query. Reading TearOff.Num_ppl twice gives two conditions on Num_ppl, for
			''' example a lower and an upper bound. The properties on WhereClause itself cache the
			''' first one, so they never add a second.
			''' </summary>
			Public ReadOnly Property Num_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ppl, Parameters.Num_ppl)
					' QuerySource is read at the moment of each call and passed with the
					' condition, so a condition carries the table name that was in effect when it
					' was added.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller receives the same reference that was just passed to
					' AddWhereParemeter.
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_ppl() As WhereParameter
				Get
					' Each getter pairs a ColumnNames constant with the Parameters entry for the
					' same column; pairing them wrongly would give a condition on one column typed
					' as another.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_ppl, Parameters.Prod_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_ppl, Parameters.Contrato_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_ppl, Parameters.Item_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dini_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dini_ppl, Parameters.Dini_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dfim_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dfim_ppl, Parameters.Dfim_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_ppl, Parameters.Descricao_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_ppl, Parameters.Unid_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_ppl, Parameters.Qtde_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeVen_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeVen_ppl, Parameters.QtdeVen_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Controle_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Controle_ppl, Parameters.Controle_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ppl, Parameters.Tipo_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_ppl, Parameters.CodPes_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ppl, Parameters.Anexos_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentComissao_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentComissao_ppl, Parameters.PorcentComissao_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CatProd_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CatProd_ppl, Parameters.CatProd_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdutoRateioPadrao_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdutoRateioPadrao_ppl, Parameters.ProdutoRateioPadrao_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_ppl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ppl, Parameters.AtInat_ppl)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Assigned only in the constructor. The getters reach the entity through this clause's
			''' private _entity field, which a nested class is allowed to read.
			''' </summary>
			Private _clause as WhereClause
		End Class
	#End Region	

		''' <summary>
		''' This caches the first condition taken from TearOff. Later reads return the same object,
		''' so the condition is registered with the query only once per reset.
		''' </summary>
		Public ReadOnly Property Num_ppl() As WhereParameter 
			Get
				If _Num_ppl_W Is Nothing Then
					' TearOff both creates and registers the condition, so storing the result is
					' the only extra step. After WhereClauseReset the cache is Nothing again and
					' the next read comes back through here.
					_Num_ppl_W = TearOff.Num_ppl
				End If
				Return _Num_ppl_W
			End Get
		End Property

		Public ReadOnly Property Prod_ppl() As WhereParameter 
			Get
				If _Prod_ppl_W Is Nothing Then
					_Prod_ppl_W = TearOff.Prod_ppl
				End If
				Return _Prod_ppl_W
			End Get
		End Property

		Public ReadOnly Property Contrato_ppl() As WhereParameter 
			Get
				If _Contrato_ppl_W Is Nothing Then
					_Contrato_ppl_W = TearOff.Contrato_ppl
				End If
				Return _Contrato_ppl_W
			End Get
		End Property

		Public ReadOnly Property Item_ppl() As WhereParameter 
			Get
				If _Item_ppl_W Is Nothing Then
					_Item_ppl_W = TearOff.Item_ppl
				End If
				Return _Item_ppl_W
			End Get
		End Property

		Public ReadOnly Property Dini_ppl() As WhereParameter 
			Get
				If _Dini_ppl_W Is Nothing Then
					_Dini_ppl_W = TearOff.Dini_ppl
				End If
				Return _Dini_ppl_W
			End Get
		End Property

		Public ReadOnly Property Dfim_ppl() As WhereParameter 
			Get
				If _Dfim_ppl_W Is Nothing Then
					_Dfim_ppl_W = TearOff.Dfim_ppl
				End If
				Return _Dfim_ppl_W
			End Get
		End Property

		Public ReadOnly Property Descricao_ppl() As WhereParameter 
			Get
				If _Descricao_ppl_W Is Nothing Then
					_Descricao_ppl_W = TearOff.Descricao_ppl
				End If
				Return _Descricao_ppl_W
			End Get
		End Property

		Public ReadOnly Property Unid_ppl() As WhereParameter 
			Get
				If _Unid_ppl_W Is Nothing Then
					_Unid_ppl_W = TearOff.Unid_ppl
				End If
				Return _Unid_ppl_W
			End Get
		End Property

		Public ReadOnly Property Qtde_ppl() As WhereParameter 
			Get
				If _Qtde_ppl_W Is Nothing Then
					_Qtde_ppl_W = TearOff.Qtde_ppl
				End If
				Return _Qtde_ppl_W
			End Get
		End Property

		Public ReadOnly Property QtdeVen_ppl() As WhereParameter 
			Get
				If _QtdeVen_ppl_W Is Nothing Then
					_QtdeVen_ppl_W = TearOff.QtdeVen_ppl
				End If
				Return _QtdeVen_ppl_W
			End Get
		End Property

		Public ReadOnly Property Controle_ppl() As WhereParameter 
			Get
				If _Controle_ppl_W Is Nothing Then
					_Controle_ppl_W = TearOff.Controle_ppl
				End If
				Return _Controle_ppl_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ppl() As WhereParameter 
			Get
				If _Tipo_ppl_W Is Nothing Then
					_Tipo_ppl_W = TearOff.Tipo_ppl
				End If
				Return _Tipo_ppl_W
			End Get
		End Property

		Public ReadOnly Property CodPes_ppl() As WhereParameter 
			Get
				If _CodPes_ppl_W Is Nothing Then
					_CodPes_ppl_W = TearOff.CodPes_ppl
				End If
				Return _CodPes_ppl_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ppl() As WhereParameter 
			Get
				If _Anexos_ppl_W Is Nothing Then
					_Anexos_ppl_W = TearOff.Anexos_ppl
				End If
				Return _Anexos_ppl_W
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_ppl() As WhereParameter 
			Get
				If _PorcentComissao_ppl_W Is Nothing Then
					_PorcentComissao_ppl_W = TearOff.PorcentComissao_ppl
				End If
				Return _PorcentComissao_ppl_W
			End Get
		End Property

		Public ReadOnly Property CatProd_ppl() As WhereParameter 
			Get
				If _CatProd_ppl_W Is Nothing Then
					_CatProd_ppl_W = TearOff.CatProd_ppl
				End If
				Return _CatProd_ppl_W
			End Get
		End Property

		Public ReadOnly Property ProdutoRateioPadrao_ppl() As WhereParameter 
			Get
				If _ProdutoRateioPadrao_ppl_W Is Nothing Then
					_ProdutoRateioPadrao_ppl_W = TearOff.ProdutoRateioPadrao_ppl
				End If
				Return _ProdutoRateioPadrao_ppl_W
			End Get
		End Property

		Public ReadOnly Property AtInat_ppl() As WhereParameter 
			Get
				If _AtInat_ppl_W Is Nothing Then
					_AtInat_ppl_W = TearOff.AtInat_ppl
				End If
				Return _AtInat_ppl_W
			End Get
		End Property

		''' <summary>
		''' Nothing here means no cached condition exists for Num_ppl since the clause was created
		''' or last reset; the other seventeen fields follow the same rule for their columns.
		''' </summary>
		Private _Num_ppl_W As WhereParameter = Nothing
		Private _Prod_ppl_W As WhereParameter = Nothing
		Private _Contrato_ppl_W As WhereParameter = Nothing
		Private _Item_ppl_W As WhereParameter = Nothing
		Private _Dini_ppl_W As WhereParameter = Nothing
		Private _Dfim_ppl_W As WhereParameter = Nothing
		Private _Descricao_ppl_W As WhereParameter = Nothing
		Private _Unid_ppl_W As WhereParameter = Nothing
		Private _Qtde_ppl_W As WhereParameter = Nothing
		Private _QtdeVen_ppl_W As WhereParameter = Nothing
		Private _Controle_ppl_W As WhereParameter = Nothing
		Private _Tipo_ppl_W As WhereParameter = Nothing
		Private _CodPes_ppl_W As WhereParameter = Nothing
		Private _Anexos_ppl_W As WhereParameter = Nothing
		Private _PorcentComissao_ppl_W As WhereParameter = Nothing
		Private _CatProd_ppl_W As WhereParameter = Nothing
		Private _ProdutoRateioPadrao_ppl_W As WhereParameter = Nothing
		Private _AtInat_ppl_W As WhereParameter = Nothing

		''' <summary>
		''' Typed as the base BusinessEntity, so the clause and its tear-off use only Query and
		''' QuerySource from the entity.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter		
    End Class

	''' <summary>
	''' This creates one clause per entity, so the cached conditions in WhereClause live as long as
	''' the entity or until WhereClauseReset.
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
	''' Created on the first read of Where and then kept; nothing in this class sets it back to
	''' Nothing, so resetting conditions goes through WhereClauseReset instead.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Mirrors WhereClause for aggregates. One difference is that AddAggregateParameter receives
	''' only the parameter, with no table name, whereas AddWhereParemeter also receives QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class AggregateClause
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

		''' <summary>
		''' The same two-part reset applies as for WhereClause. The cached aggregate fields and the
		''' query's aggregate list must be cleared together.
		''' </summary>
		Public Sub AggregateClauseReset()

		' These caches reuse the _W suffix of the where caches but hold AggregateParameter
		' objects; the list covers the same eighteen columns as the properties below.
		_Num_ppl_W = Nothing
		_Prod_ppl_W = Nothing
		_Contrato_ppl_W = Nothing
		_Item_ppl_W = Nothing
		_Dini_ppl_W = Nothing
		_Dfim_ppl_W = Nothing
		_Descricao_ppl_W = Nothing
		_Unid_ppl_W = Nothing
		_Qtde_ppl_W = Nothing
		_QtdeVen_ppl_W = Nothing
		_Controle_ppl_W = Nothing
		_Tipo_ppl_W = Nothing
		_CodPes_ppl_W = Nothing
		_Anexos_ppl_W = Nothing
		_PorcentComissao_ppl_W = Nothing
		_CatProd_ppl_W = Nothing
		_ProdutoRateioPadrao_ppl_W = Nothing
		_AtInat_ppl_W = Nothing
			' Flushed after the caches, as in WhereClauseReset, so the next cached read registers
			' a new aggregate instead of returning one the query no longer holds.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Builds AggregateParameter objects from the same ColumnNames and Parameters pairs that the
	''' where tear-offs use.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
		''' <summary>
		''' Each read adds a new AggregateParameter to the query. Use the cached property on
		''' AggregateClause unless a second aggregate on the same column is meant.
		''' </summary>
		Public ReadOnly Property Num_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ppl, Parameters.Num_ppl)
				' Only the aggregate is passed to the query; the table name is not given here.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prod_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_ppl, Parameters.Prod_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_ppl, Parameters.Contrato_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_ppl, Parameters.Item_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Dini_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dini_ppl, Parameters.Dini_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Dfim_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dfim_ppl, Parameters.Dfim_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_ppl, Parameters.Descricao_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_ppl, Parameters.Unid_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_ppl, Parameters.Qtde_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeVen_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeVen_ppl, Parameters.QtdeVen_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Controle_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Controle_ppl, Parameters.Controle_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ppl, Parameters.Tipo_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_ppl, Parameters.CodPes_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ppl, Parameters.Anexos_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentComissao_ppl, Parameters.PorcentComissao_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CatProd_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CatProd_ppl, Parameters.CatProd_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProdutoRateioPadrao_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdutoRateioPadrao_ppl, Parameters.ProdutoRateioPadrao_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_ppl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_ppl, Parameters.AtInat_ppl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Set only by the constructor.
		''' </summary>
		Private _clause as AggregateClause
	End Class
	#End Region	

		''' <summary>
		''' Same lazy cache as the where properties: the first read registers an aggregate through
		''' TearOff, and later reads return that object until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Num_ppl() As AggregateParameter 
			Get
				If _Num_ppl_W Is Nothing Then
					_Num_ppl_W = TearOff.Num_ppl
				End If
				Return _Num_ppl_W
			End Get
		End Property

		Public ReadOnly Property Prod_ppl() As AggregateParameter 
			Get
				If _Prod_ppl_W Is Nothing Then
					_Prod_ppl_W = TearOff.Prod_ppl
				End If
				Return _Prod_ppl_W
			End Get
		End Property

		Public ReadOnly Property Contrato_ppl() As AggregateParameter 
			Get
				If _Contrato_ppl_W Is Nothing Then
					_Contrato_ppl_W = TearOff.Contrato_ppl
				End If
				Return _Contrato_ppl_W
			End Get
		End Property

		Public ReadOnly Property Item_ppl() As AggregateParameter 
			Get
				If _Item_ppl_W Is Nothing Then
					_Item_ppl_W = TearOff.Item_ppl
				End If
				Return _Item_ppl_W
			End Get
		End Property

		Public ReadOnly Property Dini_ppl() As AggregateParameter 
			Get
				If _Dini_ppl_W Is Nothing Then
					_Dini_ppl_W = TearOff.Dini_ppl
				End If
				Return _Dini_ppl_W
			End Get
		End Property

		Public ReadOnly Property Dfim_ppl() As AggregateParameter 
			Get
				If _Dfim_ppl_W Is Nothing Then
					_Dfim_ppl_W = TearOff.Dfim_ppl
				End If
				Return _Dfim_ppl_W
			End Get
		End Property

		Public ReadOnly Property Descricao_ppl() As AggregateParameter 
			Get
				If _Descricao_ppl_W Is Nothing Then
					_Descricao_ppl_W = TearOff.Descricao_ppl
				End If
				Return _Descricao_ppl_W
			End Get
		End Property

		Public ReadOnly Property Unid_ppl() As AggregateParameter 
			Get
				If _Unid_ppl_W Is Nothing Then
					_Unid_ppl_W = TearOff.Unid_ppl
				End If
				Return _Unid_ppl_W
			End Get
		End Property

		Public ReadOnly Property Qtde_ppl() As AggregateParameter 
			Get
				If _Qtde_ppl_W Is Nothing Then
					_Qtde_ppl_W = TearOff.Qtde_ppl
				End If
				Return _Qtde_ppl_W
			End Get
		End Property

		Public ReadOnly Property QtdeVen_ppl() As AggregateParameter 
			Get
				If _QtdeVen_ppl_W Is Nothing Then
					_QtdeVen_ppl_W = TearOff.QtdeVen_ppl
				End If
				Return _QtdeVen_ppl_W
			End Get
		End Property

		Public ReadOnly Property Controle_ppl() As AggregateParameter 
			Get
				If _Controle_ppl_W Is Nothing Then
					_Controle_ppl_W = TearOff.Controle_ppl
				End If
				Return _Controle_ppl_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ppl() As AggregateParameter 
			Get
				If _Tipo_ppl_W Is Nothing Then
					_Tipo_ppl_W = TearOff.Tipo_ppl
				End If
				Return _Tipo_ppl_W
			End Get
		End Property

		Public ReadOnly Property CodPes_ppl() As AggregateParameter 
			Get
				If _CodPes_ppl_W Is Nothing Then
					_CodPes_ppl_W = TearOff.CodPes_ppl
				End If
				Return _CodPes_ppl_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ppl() As AggregateParameter 
			Get
				If _Anexos_ppl_W Is Nothing Then
					_Anexos_ppl_W = TearOff.Anexos_ppl
				End If
				Return _Anexos_ppl_W
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_ppl() As AggregateParameter 
			Get
				If _PorcentComissao_ppl_W Is Nothing Then
					_PorcentComissao_ppl_W = TearOff.PorcentComissao_ppl
				End If
				Return _PorcentComissao_ppl_W
			End Get
		End Property

		Public ReadOnly Property CatProd_ppl() As AggregateParameter 
			Get
				If _CatProd_ppl_W Is Nothing Then
					_CatProd_ppl_W = TearOff.CatProd_ppl
				End If
				Return _CatProd_ppl_W
			End Get
		End Property

		Public ReadOnly Property ProdutoRateioPadrao_ppl() As AggregateParameter 
			Get
				If _ProdutoRateioPadrao_ppl_W Is Nothing Then
					_ProdutoRateioPadrao_ppl_W = TearOff.ProdutoRateioPadrao_ppl
				End If
				Return _ProdutoRateioPadrao_ppl_W
			End Get
		End Property

		Public ReadOnly Property AtInat_ppl() As AggregateParameter 
			Get
				If _AtInat_ppl_W Is Nothing Then
					_AtInat_ppl_W = TearOff.AtInat_ppl
				End If
				Return _AtInat_ppl_W
			End Get
		End Property

		''' <summary>
		''' Nothing until the matching property is first read, and again after AggregateClauseReset.
		''' </summary>
		Private _Num_ppl_W As AggregateParameter = Nothing
		Private _Prod_ppl_W As AggregateParameter = Nothing
		Private _Contrato_ppl_W As AggregateParameter = Nothing
		Private _Item_ppl_W As AggregateParameter = Nothing
		Private _Dini_ppl_W As AggregateParameter = Nothing
		Private _Dfim_ppl_W As AggregateParameter = Nothing
		Private _Descricao_ppl_W As AggregateParameter = Nothing
		Private _Unid_ppl_W As AggregateParameter = Nothing
		Private _Qtde_ppl_W As AggregateParameter = Nothing
		Private _QtdeVen_ppl_W As AggregateParameter = Nothing
		Private _Controle_ppl_W As AggregateParameter = Nothing
		Private _Tipo_ppl_W As AggregateParameter = Nothing
		Private _CodPes_ppl_W As AggregateParameter = Nothing
		Private _Anexos_ppl_W As AggregateParameter = Nothing
		Private _PorcentComissao_ppl_W As AggregateParameter = Nothing
		Private _CatProd_ppl_W As AggregateParameter = Nothing
		Private _ProdutoRateioPadrao_ppl_W As AggregateParameter = Nothing
		Private _AtInat_ppl_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		
	End Class

	''' <summary>
	''' This creates one clause per entity, so the cached aggregates live until
	''' AggregateClauseReset.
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
	''' Created on the first read of Aggregate and kept for the life of the entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

     ''' <summary>
     ''' Wraps one JoinParameter taken from the Joins list and offers per-column join conditions for
     ''' this table. JoinsProxy builds a new wrapper on each lookup, so several wrappers may share
     ''' one JoinParameter and its JoinConditions dictionary.
     ''' </summary>
     <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
        ''' <summary>
        ''' The tear-off is created once per JoinClause and works directly on the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off receives the JoinParameter rather than this clause, so it neither
                ' reads nor fills the _X_J caches kept here.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub New(JParameter As JoinParameter)
            ' JoinsProxy passes the JoinParameter stored under a known alias; the constructor only
            ' stores it.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Result columns are recorded on the joined table's JoinParameter, not on this entity's
        ''' own select list.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the joined table's result columns as a whole; no method here removes a single
        ''' result column.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only a derived class can call it. It empties the shared dictionary and the
        ''' caches of this wrapper; another JoinClause over the same JoinParameter keeps its own
        ''' cached conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared before the caches. Once both are cleared, the next cached
            ' read goes through TearOff, finds no key and adds a new condition.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_ppl_J = Nothing
            Me._Prod_ppl_J = Nothing
            Me._Contrato_ppl_J = Nothing
            Me._Item_ppl_J = Nothing
            Me._Dini_ppl_J = Nothing
            Me._Dfim_ppl_J = Nothing
            Me._Descricao_ppl_J = Nothing
            Me._Unid_ppl_J = Nothing
            Me._Qtde_ppl_J = Nothing
            Me._QtdeVen_ppl_J = Nothing
            Me._Controle_ppl_J = Nothing
            Me._Tipo_ppl_J = Nothing
            Me._CodPes_ppl_J = Nothing
            Me._Anexos_ppl_J = Nothing
            Me._PorcentComissao_ppl_J = Nothing
            Me._CatProd_ppl_J = Nothing
            Me._ProdutoRateioPadrao_ppl_J = Nothing
            Me._AtInat_ppl_J = Nothing
        End Sub

        Public Overloads Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        Dim ColumnName As String
            If FromJoinClause Is Nothing Then
                ' Removing "@" turns the parameter name back into the column name, because each
                ' parameter is named "@" followed by its column.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Alias and column are both bracketed, so the same column joined from two
                ' different aliases yields two distinct keys.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The bare key equals a ColumnNames constant, so a call with no FromJoinClause returns
            ' a condition that a tear-off already created for that column, and a tear-off read
            ' later returns one created here.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Return _joinparameter.JoinConditions(ColumnName)
            End If

            ' Four arguments are passed here, while the tear-offs pass seven including the table
            ' name literal, so this condition is built without that table name.
            Dim join_condition As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
            ' Registered through the same JoinParameter.AddJoinCondition method that the tear-offs
            ' use.
            _joinparameter.AddJoinCondition(join_condition)
            Return join_condition
        End Function

        	#Region "JoinCondition TearOff's"
	''' <summary>
	''' Works on the JoinParameter itself, so the conditions it adds are visible to every JoinClause
	''' that wraps the same parameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

		Public Sub New(clause As JoinParameter)
			Me._clause = clause
		End Sub
		
		Public ReadOnly Property Num_ppl() As JoinCondition
			Get
				' The condition is keyed by the plain column name. Asking twice for the same
				' column, through this tear-off or any other wrapper over the same JoinParameter,
				' returns the condition that was stored first.
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Num_ppl)
				End If
			
				' The last argument repeats the table name set as QuerySource in the constructor.
				' Renaming the table means changing both places.
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Num_ppl, Parameters.Num_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Prod_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Prod_ppl)
				End If
			
				' The operand is fixed to Equal for every tear-off condition;
				' JoinClause.AddJoinCondition accepts another Operand when its key is new.
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Prod_ppl, Parameters.Prod_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Contrato_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Contrato_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Contrato_ppl, Parameters.Contrato_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Item_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Item_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Item_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Item_ppl, Parameters.Item_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Dini_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Dini_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Dini_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Dini_ppl, Parameters.Dini_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Dfim_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Dfim_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Dfim_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Dfim_ppl, Parameters.Dfim_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Descricao_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Descricao_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Descricao_ppl, Parameters.Descricao_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Unid_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Unid_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Unid_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Unid_ppl, Parameters.Unid_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Qtde_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Qtde_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Qtde_ppl, Parameters.Qtde_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property QtdeVen_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeVen_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.QtdeVen_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.QtdeVen_ppl, Parameters.QtdeVen_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Controle_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Controle_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Controle_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Controle_ppl, Parameters.Controle_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Tipo_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Tipo_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Tipo_ppl, Parameters.Tipo_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property CodPes_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.CodPes_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.CodPes_ppl, Parameters.CodPes_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property Anexos_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.Anexos_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.Anexos_ppl, Parameters.Anexos_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.PorcentComissao_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.PorcentComissao_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.PorcentComissao_ppl, Parameters.PorcentComissao_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property CatProd_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.CatProd_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.CatProd_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.CatProd_ppl, Parameters.CatProd_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property ProdutoRateioPadrao_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.ProdutoRateioPadrao_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.ProdutoRateioPadrao_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.ProdutoRateioPadrao_ppl, Parameters.ProdutoRateioPadrao_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property

		Public ReadOnly Property AtInat_ppl() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_ppl) Then
				   Return _clause.JoinConditions(ColumnNames.AtInat_ppl)
				End If
			
				Dim join_condition As JoinCondition = New JoinCondition(ColumnNames.AtInat_ppl, Parameters.AtInat_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProdPadrao")
		
				Me._clause.AddJoinCondition(join_condition)
				Return	join_condition			
			End Get
		End Property


		''' <summary>
		''' Holds the JoinParameter passed in by JoinClause; it is set only in the constructor.
		''' </summary>
		Private _clause as JoinParameter
	End Class
	#End Region	


		''' <summary>
		''' Cached per wrapper. Because the tear-off also checks the dictionary, a second wrapper
		''' over the same JoinParameter gets the same condition object on its first read.
		''' </summary>
		Public ReadOnly Property Num_ppl() As JoinCondition
			Get
				If _Num_ppl_J Is Nothing Then
					_Num_ppl_J = TearOff.Num_ppl
				End If
				Return _Num_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Prod_ppl() As JoinCondition
			Get
				If _Prod_ppl_J Is Nothing Then
					_Prod_ppl_J = TearOff.Prod_ppl
				End If
				Return _Prod_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Contrato_ppl() As JoinCondition
			Get
				If _Contrato_ppl_J Is Nothing Then
					_Contrato_ppl_J = TearOff.Contrato_ppl
				End If
				Return _Contrato_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Item_ppl() As JoinCondition
			Get
				If _Item_ppl_J Is Nothing Then
					_Item_ppl_J = TearOff.Item_ppl
				End If
				Return _Item_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Dini_ppl() As JoinCondition
			Get
				If _Dini_ppl_J Is Nothing Then
					_Dini_ppl_J = TearOff.Dini_ppl
				End If
				Return _Dini_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Dfim_ppl() As JoinCondition
			Get
				If _Dfim_ppl_J Is Nothing Then
					_Dfim_ppl_J = TearOff.Dfim_ppl
				End If
				Return _Dfim_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Descricao_ppl() As JoinCondition
			Get
				If _Descricao_ppl_J Is Nothing Then
					_Descricao_ppl_J = TearOff.Descricao_ppl
				End If
				Return _Descricao_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Unid_ppl() As JoinCondition
			Get
				If _Unid_ppl_J Is Nothing Then
					_Unid_ppl_J = TearOff.Unid_ppl
				End If
				Return _Unid_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Qtde_ppl() As JoinCondition
			Get
				If _Qtde_ppl_J Is Nothing Then
					_Qtde_ppl_J = TearOff.Qtde_ppl
				End If
				Return _Qtde_ppl_J
			End Get
		End Property		


		Public ReadOnly Property QtdeVen_ppl() As JoinCondition
			Get
				If _QtdeVen_ppl_J Is Nothing Then
					_QtdeVen_ppl_J = TearOff.QtdeVen_ppl
				End If
				Return _QtdeVen_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Controle_ppl() As JoinCondition
			Get
				If _Controle_ppl_J Is Nothing Then
					_Controle_ppl_J = TearOff.Controle_ppl
				End If
				Return _Controle_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Tipo_ppl() As JoinCondition
			Get
				If _Tipo_ppl_J Is Nothing Then
					_Tipo_ppl_J = TearOff.Tipo_ppl
				End If
				Return _Tipo_ppl_J
			End Get
		End Property		


		Public ReadOnly Property CodPes_ppl() As JoinCondition
			Get
				If _CodPes_ppl_J Is Nothing Then
					_CodPes_ppl_J = TearOff.CodPes_ppl
				End If
				Return _CodPes_ppl_J
			End Get
		End Property		


		Public ReadOnly Property Anexos_ppl() As JoinCondition
			Get
				If _Anexos_ppl_J Is Nothing Then
					_Anexos_ppl_J = TearOff.Anexos_ppl
				End If
				Return _Anexos_ppl_J
			End Get
		End Property		


		Public ReadOnly Property PorcentComissao_ppl() As JoinCondition
			Get
				If _PorcentComissao_ppl_J Is Nothing Then
					_PorcentComissao_ppl_J = TearOff.PorcentComissao_ppl
				End If
				Return _PorcentComissao_ppl_J
			End Get
		End Property		


		Public ReadOnly Property CatProd_ppl() As JoinCondition
			Get
				If _CatProd_ppl_J Is Nothing Then
					_CatProd_ppl_J = TearOff.CatProd_ppl
				End If
				Return _CatProd_ppl_J
			End Get
		End Property		


		Public ReadOnly Property ProdutoRateioPadrao_ppl() As JoinCondition
			Get
				If _ProdutoRateioPadrao_ppl_J Is Nothing Then
					_ProdutoRateioPadrao_ppl_J = TearOff.ProdutoRateioPadrao_ppl
				End If
				Return _ProdutoRateioPadrao_ppl_J
			End Get
		End Property		


		Public ReadOnly Property AtInat_ppl() As JoinCondition
			Get
				If _AtInat_ppl_J Is Nothing Then
					_AtInat_ppl_J = TearOff.AtInat_ppl
				End If
				Return _AtInat_ppl_J
			End Get
		End Property		


		''' <summary>
		''' Nothing until the property is first read, and again after ClearJoinConditions.
		''' </summary>
		Private _Num_ppl_J As JoinCondition = Nothing		
		Private _Prod_ppl_J As JoinCondition = Nothing		
		Private _Contrato_ppl_J As JoinCondition = Nothing		
		Private _Item_ppl_J As JoinCondition = Nothing		
		Private _Dini_ppl_J As JoinCondition = Nothing		
		Private _Dfim_ppl_J As JoinCondition = Nothing		
		Private _Descricao_ppl_J As JoinCondition = Nothing		
		Private _Unid_ppl_J As JoinCondition = Nothing		
		Private _Qtde_ppl_J As JoinCondition = Nothing		
		Private _QtdeVen_ppl_J As JoinCondition = Nothing		
		Private _Controle_ppl_J As JoinCondition = Nothing		
		Private _Tipo_ppl_J As JoinCondition = Nothing		
		Private _CodPes_ppl_J As JoinCondition = Nothing		
		Private _Anexos_ppl_J As JoinCondition = Nothing		
		Private _PorcentComissao_ppl_J As JoinCondition = Nothing		
		Private _CatProd_ppl_J As JoinCondition = Nothing		
		Private _ProdutoRateioPadrao_ppl_J As JoinCondition = Nothing		
		Private _AtInat_ppl_J As JoinCondition = Nothing		

	   ''' <summary>
	   ''' The joined table's parameter; AddResultColumn, ClearResultColumn, ClearJoinConditions,
	   ''' AddJoinCondition and the tear-off all work on it.
	   ''' </summary>
	   Private _joinparameter As JoinParameter
	   Private _tearOff As TearOffJoinParameter

    End Class


    ''' <summary>
    ''' The Joins list of this entity. Query receives it once through SetJoins, and the indexer
    ''' turns a stored JoinParameter into a JoinClause with typed column access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
         Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' This returns a new JoinClause on every lookup, wrapping the stored JoinParameter. The
        ''' per-column _X_J caches of one wrapper are not seen by the next. Repeated column access
        ''' still resolves to one condition per key, because the JoinParameter's JoinConditions
        ''' dictionary holds it. An unknown alias returns Nothing, not an error.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' Contains is tested first, so an unknown alias never reaches MyBase.Item.
                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

#End Region


    ''' <summary>
    ''' Forwards unchanged to the base AddNew. The overload that takes an info object calls
    ''' MyBase.AddNew directly, so an override of this method in a subclass does not run on that
    ''' path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. The SQL is a fixed string, so conditions registered through
    ''' Where are not part of this text.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listParameters As ListDictionary = Nothing

        ' No parameters are passed, so the list is left as Nothing.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters)

    End Function
    Public Overridable Function LoadByPrimaryKey(Num_ppl As Integer) As Boolean

        ' Keyed by the parameter object, with the value as the entry; CriaDeclaracaoParametros
        ' builds the declaration text from this dictionary, and LoadFromSql receives the same
        ' dictionary.
        Dim listParameters As ListDictionary = New ListDictionary
        Dim whereParameters as String = ""
		' The key is a new parameter object from the factory, so this dictionary entry is the only
		' place it is referenced.
		listParameters.Add(Parameters.Num_ppl, Num_ppl)

        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        ' At this point whereParameters is still "", so the text ends in "WHERE ". The key
        ' condition is filled in on the next line and joined at the return. The declaration from
        ' CriaDeclaracaoParametros comes first, then the SELECT, then the key condition, and that
        ' order must hold.
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereParameters

        whereParameters = MyBase.GetWherePrimaryKey()

        ' The final text is the parameter declaration, then "SELECT * FROM [PlanProdPadrao] WHERE
        ' ", then the condition from GetWherePrimaryKey. Only @Num_ppl is in listParameters, so
        ' the condition can refer to no other parameter.
        Return MyBase.LoadFromSql(sqlAccess + whereParameters, listParameters)
    End Function


    ''' <summary>
    ''' Nothing until ColumnNamesCOM first runs.
    ''' </summary>
    Private _ColumnNames As PlanProdPadraoColumnNames
    ''' <summary>
    ''' This creates one column-name object lazily and reuses it for every later call.
    ''' </summary>
    Function ColumnNamesCOM() As PlanProdPadraoColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New PlanProdPadraoColumnNames
        End If
        Return Me._ColumnNames
    End Function

    ''' <summary>
    ''' Integer cannot hold NULL. Use IsColumnNull("Num_ppl") or s_Num_ppl to tell a NULL apart from
    ''' a stored value.
    ''' </summary>
    Public Overridable Property Num_ppl As Integer
        Get            
			' Each column passes its cached Field slot in MyFields together with the column name
			' to GetField. The name string must match ColumnNames.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ppl, "Num_ppl"))
        End Get
        Set(value As Integer)
            ' The setter makes the same GetField call as the getter, then SetInteger writes the
            ' value into that field.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ppl, "Num_ppl"), value)
        End Set
    End Property

    Public Overridable Property Prod_ppl As Integer
        Get            
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_ppl, "Prod_ppl"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_ppl, "Prod_ppl"), value)
        End Set
    End Property

    Public Overridable Property Contrato_ppl As Integer
        Get            
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_ppl, "Contrato_ppl"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_ppl, "Contrato_ppl"), value)
        End Set
    End Property

    Public Overridable Property Item_ppl As String
        Get            
			' Text columns go through GetString and SetString; Item_ppl, Descricao_ppl, Unid_ppl,
			' Tipo_ppl and CatProd_ppl all follow this pattern.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Item_ppl, "Item_ppl"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_ppl, "Item_ppl"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime cannot hold NULL either. Check IsColumnNull or use s_Dini_ppl to detect a missing
    ''' date.
    ''' </summary>
    Public Overridable Property Dini_ppl As DateTime
        Get            
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dini_ppl, "Dini_ppl"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Dini_ppl, "Dini_ppl"), value)
        End Set
    End Property

    Public Overridable Property Dfim_ppl As DateTime
        Get            
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dfim_ppl, "Dfim_ppl"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Dfim_ppl, "Dfim_ppl"), value)
        End Set
    End Property

    Public Overridable Property Descricao_ppl As String
        Get            
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_ppl, "Descricao_ppl"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_ppl, "Descricao_ppl"), value)
        End Set
    End Property

    Public Overridable Property Unid_ppl As String
        Get            
			Return MyBase.GetString(MyBase.GetField(Me.fields.Unid_ppl, "Unid_ppl"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Unid_ppl, "Unid_ppl"), value)
        End Set
    End Property

    Public Overridable Property Qtde_ppl As Double
        Get            
			' Qtde_ppl, QtdeVen_ppl and PorcentComissao_ppl are the Double columns, matched to the
			' adDouble parameters.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_ppl, "Qtde_ppl"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_ppl, "Qtde_ppl"), value)
        End Set
    End Property

    Public Overridable Property QtdeVen_ppl As Double
        Get            
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeVen_ppl, "QtdeVen_ppl"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeVen_ppl, "QtdeVen_ppl"), value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte limits this column to 0 through 255, which matches the TinyInt parameter.
    ''' </summary>
    Public Overridable Property Controle_ppl As Byte
        Get            
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Controle_ppl, "Controle_ppl"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Controle_ppl, "Controle_ppl"), value)
        End Set
    End Property

    Public Overridable Property Tipo_ppl As String
        Get            
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_ppl, "Tipo_ppl"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Tipo_ppl, "Tipo_ppl"), value)
        End Set
    End Property

    Public Overridable Property CodPes_ppl As Integer
        Get            
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_ppl, "CodPes_ppl"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_ppl, "CodPes_ppl"), value)
        End Set
    End Property

    Public Overridable Property Anexos_ppl As Byte
        Get            
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ppl, "Anexos_ppl"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ppl, "Anexos_ppl"), value)
        End Set
    End Property

    Public Overridable Property PorcentComissao_ppl As Double
        Get            
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentComissao_ppl, "PorcentComissao_ppl"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentComissao_ppl, "PorcentComissao_ppl"), value)
        End Set
    End Property

    Public Overridable Property CatProd_ppl As String
        Get            
			Return MyBase.GetString(MyBase.GetField(Me.fields.CatProd_ppl, "CatProd_ppl"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CatProd_ppl, "CatProd_ppl"), value)
        End Set
    End Property

    Public Overridable Property ProdutoRateioPadrao_ppl As Boolean
        Get            
			' Boolean matches the Bit parameter; AddNew and GetInfoData copy this column without
			' testing for NULL.
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ProdutoRateioPadrao_ppl, "ProdutoRateioPadrao_ppl"))
        End Get
        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.ProdutoRateioPadrao_ppl, "ProdutoRateioPadrao_ppl"), value)
        End Set
    End Property

    Public Overridable Property AtInat_ppl As Byte
        Get            
			' AtInat_ppl uses the Byte form like Controle_ppl and Anexos_ppl but, like
			' ProdutoRateioPadrao_ppl, is copied with no NULL test in AddNew and GetInfoData.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_ppl, "AtInat_ppl"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_ppl, "AtInat_ppl"), value)
        End Set
    End Property

    ''' <summary>
    ''' In the string form of each column, NULL reads as String.Empty and String.Empty writes NULL.
    ''' Because of this, an empty string cannot be stored through the s_ properties; it becomes
    ''' NULL. Any other text is parsed into the typed property.
    ''' </summary>
    Public Overridable Property s_Num_ppl As String

        Get
            ' IsColumnNull is tested by column name before GetField is used, so a NULL column
            ' never reaches GetIntegerAsString.
            If MyBase.IsColumnNull("Num_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ppl, "Num_ppl"))
            End If
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column to NULL.
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_ppl")
            Else
                ' The value is assigned through the typed setter, so an override of Num_ppl in a
                ' subclass also runs for text input.
                Me.Num_ppl = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_ppl As String

        Get
            If MyBase.IsColumnNull("Prod_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_ppl, "Prod_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Prod_ppl")
            Else
                Me.Prod_ppl = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_ppl As String

        Get
            If MyBase.IsColumnNull("Contrato_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_ppl, "Contrato_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Contrato_ppl")
            Else
                Me.Contrato_ppl = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a text column this means "" and NULL are the same value through this property. Use
    ''' Item_ppl directly to store an empty string.
    ''' </summary>
    Public Overridable Property s_Item_ppl As String

        Get
            If MyBase.IsColumnNull("Item_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_ppl, "Item_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Item_ppl")
            Else
                Me.Item_ppl = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Dini_ppl As String

        Get
            If MyBase.IsColumnNull("Dini_ppl") Then
                Return String.Empty
            Else
				' The text form of a date comes from GetDateTimeAsString; writing text back relies
				' on SetDateTimeAsString to turn it into a DateTime before the typed setter runs.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dini_ppl, "Dini_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Dini_ppl")
            Else
                Me.Dini_ppl = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Dfim_ppl As String

        Get
            If MyBase.IsColumnNull("Dfim_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dfim_ppl, "Dfim_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Dfim_ppl")
            Else
                Me.Dfim_ppl = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_ppl As String

        Get
            If MyBase.IsColumnNull("Descricao_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_ppl, "Descricao_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Descricao_ppl")
            Else
                Me.Descricao_ppl = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Unid_ppl As String

        Get
            If MyBase.IsColumnNull("Unid_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Unid_ppl, "Unid_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Unid_ppl")
            Else
                Me.Unid_ppl = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_ppl As String

        Get
            If MyBase.IsColumnNull("Qtde_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_ppl, "Qtde_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Qtde_ppl")
            Else
                Me.Qtde_ppl = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeVen_ppl As String

        Get
            If MyBase.IsColumnNull("QtdeVen_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QtdeVen_ppl, "QtdeVen_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeVen_ppl")
            Else
                Me.QtdeVen_ppl = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Controle_ppl As String

        Get
            If MyBase.IsColumnNull("Controle_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Controle_ppl, "Controle_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Controle_ppl")
            Else
                Me.Controle_ppl = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_ppl As String

        Get
            If MyBase.IsColumnNull("Tipo_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_ppl, "Tipo_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Tipo_ppl")
            Else
                Me.Tipo_ppl = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_ppl As String

        Get
            If MyBase.IsColumnNull("CodPes_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_ppl, "CodPes_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodPes_ppl")
            Else
                Me.CodPes_ppl = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_ppl As String

        Get
            If MyBase.IsColumnNull("Anexos_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_ppl, "Anexos_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Anexos_ppl")
            Else
                Me.Anexos_ppl = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcentComissao_ppl As String

        Get
            If MyBase.IsColumnNull("PorcentComissao_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcentComissao_ppl, "PorcentComissao_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("PorcentComissao_ppl")
            Else
                Me.PorcentComissao_ppl = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CatProd_ppl As String

        Get
            If MyBase.IsColumnNull("CatProd_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CatProd_ppl, "CatProd_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CatProd_ppl")
            Else
                Me.CatProd_ppl = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ProdutoRateioPadrao_ppl As String

        Get
            If MyBase.IsColumnNull("ProdutoRateioPadrao_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ProdutoRateioPadrao_ppl, "ProdutoRateioPadrao_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ProdutoRateioPadrao_ppl")
            Else
                ' Text goes through SetBooleanAsString to become a Boolean before the typed setter
                ' runs.
                Me.ProdutoRateioPadrao_ppl = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_ppl As String

        Get
            If MyBase.IsColumnNull("AtInat_ppl") Then
                Return String.Empty
            Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_ppl, "AtInat_ppl"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AtInat_ppl")
            Else
                Me.AtInat_ppl = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new Command is built on each call, with freshly created parameters, so nothing carries
        ' over from one insert to the next.
        Dim cmd As UAUADODB.Command = new Command
        Dim sqlAccess As New StringBuilder
		Dim strAux As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			' Parameters are matched by Name because each read of a Parameters property calls the
			' factory again. Comparing param with Parameters.Num_ppl by reference would never
			' match. The identity column is left out of the column and value lists because the
			' database assigns it.
			If param.Name <> Parameters.Num_ppl.Name Then
				sqlAccess.Append("[")
				' For "@Prod_ppl" this appends "[Prod_ppl],"; the comma after each column is why
				' the list is shortened by one character at the end.
				sqlAccess.Append(param.Name.Replace("@", ""))
				sqlAccess.Append("],")
				' One "?" per column, appended in the same loop, so the column list and the
				' placeholder list always have equal counts.
				strAux.Append("?,")
			End If
		Next

        Dim identityParameter As Parameter = New Parameter
        ' This takes the Num_ppl parameter that CreateParameters already appended, looked up by
        ' its name. The direction set on the next line therefore applies to the parameter the
        ' command will send.
        identityParameter = cmd.Parameters(Parameters.Num_ppl.Name)
		' Only this parameter is given an output direction; the data parameters keep the direction
		' the factory gave them.
		identityParameter.Direction = ParameterDirectionEnum.adParamOutput
		
		
		' The SQL is built by position, not by name. ADO binds each "?" to the parameter at the
		' same index. CreateParameters appends the 17 data columns first and Num_ppl last. So the
		' 17 "?" in VALUES take the data columns in order, and the final "?" in SELECT ... =
		' SCOPE_IDENTITY() takes Num_ppl as output. Moving Num_ppl anywhere but last in
		' CreateParameters would bind the identity to a data column. With 17 columns, the lists
		' are "[Prod_ppl],...,[AtInat_ppl]," and "?,...,?,". The trailing comma is cut with
		' ToString(0, Length - 1). An empty column list would make that length -1 and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlAccess.ToString(0, sqlAccess.Length - 1), strAux.ToString(0, strAux.Length - 1), "?"})
		
        ' The command is returned with its parameters but no values assigned in this method.
        Return cmd

    End Function

    ''' <summary>
    ''' This uses the same parameter set and order as the insert. The SQL text comes from
    ''' GetSQLUpdate, which receives the whole parameter collection, including Num_ppl.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = new Command
        cmd.CommandType = CommandTypeEnum.adCmdText
		' The same eighteen parameters in the same order as the insert, with Num_ppl last.
		CreateParameters(cmd)
		' The SQL text is built after the collection is filled, so GetSQLUpdate sees the
		' parameters in CreateParameters order.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlAccess As New StringBuilder
        Dim cmd As UAUADODB.Command = new Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_ppl)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' This uses the same pattern as LoadByPrimaryKey. The declaration built from the command's
		' single @Num_ppl parameter is placed before the DELETE, and the WHERE text comes from
		' GetWherePrimaryKey. Only Num_ppl is appended, so the key is the only value this command
		' can carry.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd

    End Function

    ''' <summary>
    ''' The append order is part of the contract with GetInsertCommand, which binds "?" placeholders
    ''' by position. Num_ppl must stay last so it lines up with the trailing SCOPE_IDENTITY
    ''' placeholder. A new column must be added before Num_ppl, with a matching entry in Parameters
    ''' and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' Prod_ppl comes first, so it fills the first column slot and the first "?" in the insert
		' text.
		cmd.Parameters.Append(Parameters.Prod_ppl)
		cmd.Parameters.Append(Parameters.Contrato_ppl)
		cmd.Parameters.Append(Parameters.Item_ppl)
		cmd.Parameters.Append(Parameters.Dini_ppl)
		cmd.Parameters.Append(Parameters.Dfim_ppl)
		cmd.Parameters.Append(Parameters.Descricao_ppl)
		cmd.Parameters.Append(Parameters.Unid_ppl)
		cmd.Parameters.Append(Parameters.Qtde_ppl)
		cmd.Parameters.Append(Parameters.QtdeVen_ppl)
		cmd.Parameters.Append(Parameters.Controle_ppl)
		cmd.Parameters.Append(Parameters.Tipo_ppl)
		cmd.Parameters.Append(Parameters.CodPes_ppl)
		cmd.Parameters.Append(Parameters.Anexos_ppl)
		cmd.Parameters.Append(Parameters.PorcentComissao_ppl)
		cmd.Parameters.Append(Parameters.CatProd_ppl)
		cmd.Parameters.Append(Parameters.ProdutoRateioPadrao_ppl)
		cmd.Parameters.Append(Parameters.AtInat_ppl)
		' In the update, Num_ppl reaches GetSQLUpdate in this same last position, after all data
		' parameters.
		cmd.Parameters.Append(Parameters.Num_ppl)
        		
	End Sub

    ''' <summary>
    ''' The key is a single column, and it is also the identity returned by GetIdentityField.
    ''' Because of this, inserts leave it out of the column list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Dim s(0) declares upper bound 0, which gives an array of exactly one element.
        Dim s(0) As String
		s(0) = "Num_ppl"
		Return s
    End Function

     ''' <summary>
     ''' The value must match GetPrimaryKeyFields and the column that GetInsertCommand reads back
     ''' through SCOPE_IDENTITY.
     ''' </summary>
     Protected Overrides Function GetIdentityField() As String
		Return "Num_ppl"
    End Function


    ''' <summary>
    ''' This moves the cursor to a zero-based row by rewinding and stepping forward Index times. For
    ''' example, Index 3 means Rewind plus three MoveNext calls, which lands on the fourth row. The
    ''' cost grows with Index. The Shadows keyword hides the base member named Item.
    ''' </summary>
    Public Shadows Sub Item(Index As Integer)

        ' An index at or past RowCount steps RowCount - 1 times from the first row. That leaves
        ' the cursor on the last row instead of raising an error.
        If (Index >= MyBase.RowCount) Then
            ' With RowCount 5 and Index 7: Rewind, then i runs 0 to 3, four MoveNext calls,
            ' landing on the fifth row. With no rows, Index 0 also enters this branch and the loop
            ' runs zero times.
            Me.Rewind()

            For i As Integer = 0 To RowCount - 2
                MyBase.MoveNext()
            Next

            Return
        End If

        ' Zero or a negative index leaves the cursor on the first row.
        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()

        ' For Index 2, i takes 0 and 1, giving two MoveNext calls, which reach the third row.
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

  ''' <summary>
  ''' Nothing until Joins is first read.
  ''' </summary>
  Private _joins As JoinsProxy = Nothing
   ''' <summary>
   ''' The proxy is created once and registered with Query on first read. Replacing _joins elsewhere
   ''' without calling SetJoins again would leave Query using the old list.
   ''' </summary>
   Public ReadOnly Property Joins As JoinsProxy
        Get
            ' SetJoins runs only when the proxy is created, so Query is told about it once per
            ' entity.
            If _joins is Nothing Then
                _joins = new JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


#Region "Métodos Genéricos"

    ''' <summary>
    ''' The single validation step used by AddNew, Insert and Alter; it calls only
    ''' ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlanProdPadraoInfo As PlanProdPadraoInfo)
                      Try                     
            'Valida Campos NOT NULL
            ValidaDadosNotNull(objPlanProdPadraoInfo)

        Catch ex As Exception
            ' A bare Throw rethrows the same exception and keeps its stack trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_ppl As Integer)
          
    End Sub

    ''' <summary>
    ''' Only Item_ppl is checked for Nothing. The invalid names are gathered as a comma-terminated
    ''' list, for example "Item_ppl,", and raised in a single ExceptionValoresInvalidos. To check
    ''' more columns, append them the same way before the test on StrCamposNull.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPlanProdPadraoInfo As PlanProdPadraoInfo)

        ' Starts empty; each failed check appends its column name and a comma.
        Dim StrCamposNull As String = ""

        Try
           
            ' A reference test, so an empty Item_ppl string passes this check.
            If objPlanProdPadraoInfo.Item_ppl Is Nothing Then
                strCamposNull = strCamposNull & "Item_ppl,"
            End If

            If StrCamposNull <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposNull)
            End If
            

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' If no rows are loaded, a new row is always added. Otherwise the key in the info object is
    ''' looked up first, and a row is added only when none matches. A match is overwritten in place,
    ''' so this works as add-or-update on the loaded rows. Num_ppl is never copied, because the
    ''' database assigns it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanProdPadraoInfo As PlanProdPadraoInfo)
        Try
            ' Validation runs before any row is added, so a rejected info object leaves the loaded
            ' rows and the cursor as they were.
            ValidaDados(objPlanProdPadraoInfo)
            
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey takes the info object and positions the view; EOF afterwards
                ' means no loaded row has its key.
                MyBase.FindByPrimaryKey(objPlanProdPadraoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            	' Prod_ppl, Contrato_ppl and Item_ppl are copied without a null check. Item_ppl
            	' cannot be Nothing here, because ValidaDados has already rejected that. The later
            	' columns copy NULL through to the row when the info object has them as NULL.
            	Me.Prod_ppl = objPlanProdPadraoInfo.Prod_ppl
			Me.Contrato_ppl = objPlanProdPadraoInfo.Contrato_ppl
			Me.Item_ppl = objPlanProdPadraoInfo.Item_ppl
			' NULL is read from the info object, and the column name comes from its own
			' ColumnNames(), which must name the same columns as this entity.
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().Dini_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().Dini_ppl)
            Else
				Me.Dini_ppl = objPlanProdPadraoInfo.Dini_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().Dfim_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().Dfim_ppl)
            Else
				Me.Dfim_ppl = objPlanProdPadraoInfo.Dfim_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().Descricao_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().Descricao_ppl)
            Else
				Me.Descricao_ppl = objPlanProdPadraoInfo.Descricao_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().Unid_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().Unid_ppl)
            Else
				Me.Unid_ppl = objPlanProdPadraoInfo.Unid_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().Qtde_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().Qtde_ppl)
            Else
				Me.Qtde_ppl = objPlanProdPadraoInfo.Qtde_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().QtdeVen_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().QtdeVen_ppl)
            Else
				Me.QtdeVen_ppl = objPlanProdPadraoInfo.QtdeVen_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().Controle_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().Controle_ppl)
            Else
				Me.Controle_ppl = objPlanProdPadraoInfo.Controle_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().Tipo_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().Tipo_ppl)
            Else
				Me.Tipo_ppl = objPlanProdPadraoInfo.Tipo_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().CodPes_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().CodPes_ppl)
            Else
				Me.CodPes_ppl = objPlanProdPadraoInfo.CodPes_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().Anexos_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().Anexos_ppl)
            Else
				Me.Anexos_ppl = objPlanProdPadraoInfo.Anexos_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().PorcentComissao_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().PorcentComissao_ppl)
            Else
				Me.PorcentComissao_ppl = objPlanProdPadraoInfo.PorcentComissao_ppl
			End If
			If objPlanProdPadraoInfo.IsColumnNull(objPlanProdPadraoInfo.ColumnNames().CatProd_ppl) Then
                MyBase.SetColumnNull(objPlanProdPadraoInfo.ColumnNames().CatProd_ppl)
            Else
				Me.CatProd_ppl = objPlanProdPadraoInfo.CatProd_ppl
			End If
			' These two columns are copied unconditionally, with no NULL handling, unlike the
			' optional columns above.
			Me.ProdutoRateioPadrao_ppl = objPlanProdPadraoInfo.ProdutoRateioPadrao_ppl
			Me.AtInat_ppl = objPlanProdPadraoInfo.AtInat_ppl
			
        Catch ex As Exception
            Throw
        End Try
    End Sub

	
	''' <summary>
	''' Validation runs before any database work, so a missing Item_ppl raises
	''' ExceptionValoresInvalidos and nothing is written.
	''' </summary>
	Public Function Insert(ByVal objPlanProdPadraoInfo As PlanProdPadraoInfo) As Integer      
        Try
            ValidaDados(objPlanProdPadraoInfo)
           		
		   ' The base Insert receives the same info object whose Num_ppl is returned below.
		   MyBase.Insert(objPlanProdPadraoInfo)
		   		 
			' The key is read from the info object after MyBase.Insert has run. Reading it before
			' that call would return the value the caller passed in.
			Return objPlanProdPadraoInfo.Num_ppl
        Catch ex As Exception
            Throw
        End Try
	End Function
	

    ''' <summary>
    ''' This validates the same way as Insert before handing the info object to the base update.
    ''' </summary>
    Public Sub Alter(ByVal objPlanProdPadraoInfo As PlanProdPadraoInfo)
        Try
            ValidaDados(objPlanProdPadraoInfo)
            
			MyBase.Alter(objPlanProdPadraoInfo)
			
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This builds an info object that carries only the key, which is all the delete path reads.
    ''' </summary>
    Public Sub Delete(ByVal Num_ppl As Integer)
        Try
            ValidaDELETE(Num_ppl)
            Dim objPlanProdPadraoInfo As PlanProdPadraoInfo = New PlanProdPadraoInfo
			objPlanProdPadraoInfo.Num_ppl = Num_ppl			
            ' Calls the info overload, so both Delete forms share the database delete and the
            ' removal from the loaded rows.
            Delete(objPlanProdPadraoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The row is first deleted in the database by the base class. Then the same key is removed
    ''' from the rows already loaded in memory, so the loaded view does not keep showing it.
    ''' </summary>
    Public Sub Delete(ByVal objPlanProdPadraoInfo As PlanProdPadraoInfo)
        Dim objPersist As PlanProdPadrao = new PlanProdPadrao
        Try
            ValidaDELETE(objPlanProdPadraoInfo.Num_ppl)
            ' The database delete happens before any local change; if it throws, the loaded rows
            ' are left untouched.
            MyBase.Delete(objPlanProdPadraoInfo)
            ' With nothing loaded there is nothing to remove locally, and the cursor is left
            ' untouched.
            If MyBase.RowCount <> 0 Then
                ' The position and filter must be stored before FindByPrimaryKey, because the
                ' search moves the cursor and can change the filter. They are restored at the end
                ' whether or not a row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A new info object holding only the key is searched for, not the caller's object.
                Dim key As PlanProdPadraoInfo = New PlanProdPadraoInfo
				key.Num_ppl = objPlanProdPadraoInfo.Num_ppl
				MyBase.FindByPrimaryKey(key)
                If Not Me.DefaultView.EOF Then
                    ' Deletes the row that the search left current in the view.
                    Me.DefaultView.Delete()
                    ' The local removal is accepted right away, so the loaded rows match the
                    ' database after the delete above.
                    Me.AcceptChanges()
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' The info object stays at its defaults when the view is at BOF or EOF, that is, when there
    ''' is no current row. NULL optional columns are not copied, so the info keeps its own default
    ''' for them. Num_ppl, Prod_ppl, Contrato_ppl, Item_ppl, ProdutoRateioPadrao_ppl and AtInat_ppl
    ''' are always copied.
    ''' </summary>
    Public Function GetInfoData() As PlanProdPadraoInfo
 		' Created before the cursor check, so the caller receives an object even when there is no
 		' current row.
 		Dim objInfo As PlanProdPadraoInfo = new PlanProdPadraoInfo
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			' These read this entity's typed properties at the current cursor position.
			objInfo.Num_ppl = Num_ppl
			objInfo.Prod_ppl = Prod_ppl
			objInfo.Contrato_ppl = Contrato_ppl
			objInfo.Item_ppl = Item_ppl
			If Not MyBase.IsColumnNull("Dini_ppl") Then
				objInfo.Dini_ppl = Dini_ppl
			End If
			If Not MyBase.IsColumnNull("Dfim_ppl") Then
				objInfo.Dfim_ppl = Dfim_ppl
			End If
			If Not MyBase.IsColumnNull("Descricao_ppl") Then
				objInfo.Descricao_ppl = Descricao_ppl
			End If
			If Not MyBase.IsColumnNull("Unid_ppl") Then
				objInfo.Unid_ppl = Unid_ppl
			End If
			If Not MyBase.IsColumnNull("Qtde_ppl") Then
				objInfo.Qtde_ppl = Qtde_ppl
			End If
			If Not MyBase.IsColumnNull("QtdeVen_ppl") Then
				objInfo.QtdeVen_ppl = QtdeVen_ppl
			End If
			If Not MyBase.IsColumnNull("Controle_ppl") Then
				objInfo.Controle_ppl = Controle_ppl
			End If
			If Not MyBase.IsColumnNull("Tipo_ppl") Then
				objInfo.Tipo_ppl = Tipo_ppl
			End If
			If Not MyBase.IsColumnNull("CodPes_ppl") Then
				objInfo.CodPes_ppl = CodPes_ppl
			End If
			If Not MyBase.IsColumnNull("Anexos_ppl") Then
				objInfo.Anexos_ppl = Anexos_ppl
			End If
			If Not MyBase.IsColumnNull("PorcentComissao_ppl") Then
				objInfo.PorcentComissao_ppl = PorcentComissao_ppl
			End If
			If Not MyBase.IsColumnNull("CatProd_ppl") Then
				objInfo.CatProd_ppl = CatProd_ppl
			End If
			objInfo.ProdutoRateioPadrao_ppl = ProdutoRateioPadrao_ppl
			objInfo.AtInat_ppl = AtInat_ppl
		End If
        Return objInfo
    End Function
#End Region

End Class
