' Maps the CotaNet table onto the SqlClientEntity base class. Typed properties and their string
' forms read and write columns of the current row through GetField, passing a MyFields slot with
' the column name. Nested classes supply column-name constants, ADODB parameter definitions, and
' builders for WHERE filters, aggregates and joins, and each builder registers what it creates on
' the base Query. Loading sends SQL text to LoadFromSql through LoadAll or LoadByPrimaryKey, while
' the overridden insert, update and delete command builders take their parameter order from
' CreateParameters or from the two key parameters. The CRUD methods take a CotaNetInfo and call
' ValidaDados before AddNew, Insert and Alter, Delete also removes the matching row from the
' locally loaded recordset, and GetInfoData copies the current row back out. The Where, Aggregate
' and Joins builders are created lazily per entity and keep their state until their reset or clear
' methods run.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for the CotaNet table. QuerySource names the table in the generated SQL, and the key
''' is Empresa_ctn together with NumCot_ctn.
''' </summary>
Public MustInherit Class _CotaNet
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed accessor hands its slot to GetField together with the
    ''' column name, so this object is shared by all of the property getters and setters of one
    ''' entity instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read and is then kept for the life of the entity.
    ''' WhereClauseReset empties the clause's contents, but this reference still points to the same
    ''' object afterwards.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Stays Nothing until Aggregate is first read and is then kept. AggregateClauseReset clears
    ''' what the clause holds, but it does not replace this reference.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Set only inside Joins, which passes the same instance to Query.SetJoins, so this field and
    ''' the query are given one proxy object rather than two copies.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()

        ' Used as the table name in the SELECT, INSERT and DELETE text built below.
        Me.QuerySource = "CotaNet"

    End Sub

    ''' <summary>
    ''' The argument-free AddNew only forwards to the base. The overload that takes a CotaNetInfo,
    ''' further down, calls this base version after its key search finds nothing.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. This statement uses the table name without brackets, unlike
    ''' the others.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Uses the single-argument LoadFromSql with no parameter list, unlike LoadByPrimaryKey,
        ' which passes its parameters and the adCmdText command type explicitly. The Boolean
        ' result is returned unchanged.
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource)

    End Function

    ''' <summary>
    ''' Loads the rows matching both key values, which are passed as parameters rather than written
    ''' into the text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ctn As Short, ByVal NumCot_ctn As Integer) As Boolean

        ' Maps each key Parameter definition to the value it should carry. The declaration text
        ' and the LoadFromSql call below both read this same dictionary, so both key entries have
        ' to be added before either of them uses it.
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim clausulaWhere As String = ""
        ' Empresa_ctn is added before NumCot_ctn, the same order GetPrimaryKeyFields lists the
        ' key. This keeps the declared parameters in step with the key predicate
        ' GetWherePrimaryKey builds from those fields.
        listaParametros.Add(_CotaNet.Parameters.Empresa_ctn, Empresa_ctn)
        listaParametros.Add(_CotaNet.Parameters.NumCot_ctn, NumCot_ctn)

        ' The declarations for both key parameters go ahead of the SELECT in the same command
        ' text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' clausulaWhere is still empty at this point, so this adds only "... WHERE ". The key
        ' predicate from GetWherePrimaryKey is joined on in the LoadFromSql call below.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + clausulaWhere
        clausulaWhere = Me.GetWherePrimaryKey()

        ' adCmdText marks the combined declarations and SELECT as plain command text. For
        ' Empresa_ctn 1 and NumCot_ctn 25, the numbers 1 and 25 travel only inside listaParametros
        ' and never appear in the sql string itself.
        Return MyBase.LoadFromSql(sql + clausulaWhere, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNames"

    ''' <summary>
    ''' Created on first request by ColumnNamesCOM, with one instance per entity.
    ''' </summary>
    Private nb As CotaNetColumnNames

    ''' <summary>
    ''' COM callers use this in place of ColumnNames, which is hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As CotaNetColumnNames

       ' A COM caller that never asks for column names never causes the object to be allocated.
       ' Every later call returns the instance stored in nb, so two calls on one entity give the
       ' same object.
       If nb Is Nothing Then
          nb = New CotaNetColumnNames()
       End If
       Return nb

    End Function


   ''' <summary>
   ''' Column-name constants for .NET callers. They have to stay equal to the table's columns and to
   ''' the CotaNetColumnNames properties.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class ColumnNames
		''' <summary>
		''' The constants serve as column keys for IsColumnNull, SetColumnNull and the
		''' WhereParameter, AggregateParameter and JoinCondition constructors below. Changing one
		''' value changes how every builder in this file refers to that column.
		''' </summary>
		Public Const Empresa_ctn As String = "Empresa_ctn"
		Public Const NumCot_ctn As String = "NumCot_ctn"
		Public Const DataGer_ctn As String = "DataGer_ctn"
		Public Const Usuario_ctn As String = "Usuario_ctn"
		Public Const Site_ctn As String = "Site_ctn"
		Public Const LoginUsr_ctn As String = "LoginUsr_ctn"
		Public Const PrazoCotaNet_ctn As String = "PrazoCotaNet_ctn"
		Public Const ComentariosNet_ctn As String = "ComentariosNet_ctn"
		Public Const AvisoCotaNet_ctn As String = "AvisoCotaNet_ctn"
		Public Const LiberarCotaNet_ctn As String = "LiberarCotaNet_ctn"
		Public Const PrazoCompraNet_ctn As String = "PrazoCompraNet_ctn"
		''' <summary>
		''' CasaDecQtde_Ctn and CasaDecPreco_Ctn end in a capital C, unlike the other columns. The
		''' text has to keep that exact spelling here, in the literals passed to GetField, and in
		''' the parameter names.
		''' </summary>
		Public Const CasaDecQtde_Ctn As String = "CasaDecQtde_Ctn"
		Public Const CasaDecPreco_Ctn As String = "CasaDecPreco_Ctn"

	End Class

	''' <summary>
	''' The same names exposed as instance properties so COM clients can read them.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class CotaNetColumnNames

		''' <summary>
		''' Each property returns its own literal instead of reading the ColumnNames constant, so
		''' renaming a column means editing both classes, because nothing ties the two sets of
		''' strings together.
		''' </summary>
		Public Readonly Property Empresa_ctn() As String
			Get
				Return "Empresa_ctn"
			End Get
		End Property
		Public Readonly Property NumCot_ctn() As String
			Get
				Return "NumCot_ctn"
			End Get
		End Property
		Public Readonly Property DataGer_ctn() As String
			Get
				Return "DataGer_ctn"
			End Get
		End Property
		Public Readonly Property Usuario_ctn() As String
			Get
				Return "Usuario_ctn"
			End Get
		End Property
		Public Readonly Property Site_ctn() As String
			Get
				Return "Site_ctn"
			End Get
		End Property
		Public Readonly Property LoginUsr_ctn() As String
			Get
				Return "LoginUsr_ctn"
			End Get
		End Property
		Public Readonly Property PrazoCotaNet_ctn() As String
			Get
				Return "PrazoCotaNet_ctn"
			End Get
		End Property
		Public Readonly Property ComentariosNet_ctn() As String
			Get
				Return "ComentariosNet_ctn"
			End Get
		End Property
		Public Readonly Property AvisoCotaNet_ctn() As String
			Get
				Return "AvisoCotaNet_ctn"
			End Get
		End Property
		Public Readonly Property LiberarCotaNet_ctn() As String
			Get
				Return "LiberarCotaNet_ctn"
			End Get
		End Property
		Public Readonly Property PrazoCompraNet_ctn() As String
			Get
				Return "PrazoCompraNet_ctn"
			End Get
		End Property
		Public Readonly Property CasaDecQtde_Ctn() As String
			Get
				Return "CasaDecQtde_Ctn"
			End Get
		End Property
		Public Readonly Property CasaDecPreco_Ctn() As String
			Get
				Return "CasaDecPreco_Ctn"
			End Get
		End Property

    End Class

#End Region

	''' <summary>
	''' The typed accessors read and write the current row. The name passed with each field has to
	''' match the ColumnNames constant exactly.
	''' </summary>
	Public Overridable Property Empresa_ctn() As Short
		Get
			' The Short type matches the SmallInt parameter defined for this column. GetShort's
			' result is returned without a null test, so callers that need to tell NULL apart from
			' a value check IsColumnNull or read s_Empresa_ctn.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ctn, "Empresa_ctn"))
		End Get
		Set(ByVal value As Short)
			' Writing uses the same GetField lookup as reading, with the same slot and name, so
			' the getter and the setter both address the same column of the current row.
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ctn, "Empresa_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' Integer here pairs with the Int parameter. NumCot_ctn is the second key column, so assigning
	''' it on a loaded row changes the value that FindByPrimaryKey and the key-based commands match
	''' on.
	''' </summary>
	Public Overridable Property NumCot_ctn() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCot_ctn, "NumCot_ctn"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCot_ctn, "NumCot_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime pairs with the DateTime SQL parameter. Of all the columns, DataGer_ctn is the only
	''' one ValidaDadosNotNull inspects, so it is the only value that can make AddNew, Insert or
	''' Alter fail validation.
	''' </summary>
	Public Overridable Property DataGer_ctn() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataGer_ctn, "DataGer_ctn"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataGer_ctn, "DataGer_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString. In Parameters, Usuario_ctn and LoginUsr_ctn are both
	''' declared as VarChar with size 8.
	''' </summary>
	Public Overridable Property Usuario_ctn() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Usuario_ctn, "Usuario_ctn"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Usuario_ctn, "Usuario_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' Integer pairs with the Int parameter. AddNew copies Site_ctn from the info object without a
	''' null check, and GetInfoData reads it back the same way.
	''' </summary>
	Public Overridable Property Site_ctn() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Site_ctn, "Site_ctn"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Site_ctn, "Site_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' Like Usuario_ctn, this column is copied only when it is not NULL, both in AddNew and in
	''' GetInfoData.
	''' </summary>
	Public Overridable Property LoginUsr_ctn() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.LoginUsr_ctn, "LoginUsr_ctn"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.LoginUsr_ctn, "LoginUsr_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' Short pairs with SmallInt. PrazoCotaNet_ctn, AvisoCotaNet_ctn and PrazoCompraNet_ctn share
	''' this type and the same null-aware copying in AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property PrazoCotaNet_ctn() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.PrazoCotaNet_ctn, "PrazoCotaNet_ctn"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.PrazoCotaNet_ctn, "PrazoCotaNet_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' This is the widest text column, declared as VarChar 1000 in Parameters, compared with 8 for
	''' the two user columns.
	''' </summary>
	Public Overridable Property ComentariosNet_ctn() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ComentariosNet_ctn, "ComentariosNet_ctn"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ComentariosNet_ctn, "ComentariosNet_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' Short, with a SmallInt parameter. It is copied only when not NULL, like the other optional
	''' columns.
	''' </summary>
	Public Overridable Property AvisoCotaNet_ctn() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.AvisoCotaNet_ctn, "AvisoCotaNet_ctn"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.AvisoCotaNet_ctn, "AvisoCotaNet_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' Byte covers 0 to 255, matching the TinyInt parameter.
	''' </summary>
	Public Overridable Property LiberarCotaNet_ctn() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.LiberarCotaNet_ctn, "LiberarCotaNet_ctn"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.LiberarCotaNet_ctn, "LiberarCotaNet_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' Short with a SmallInt parameter. It is the last of the three Short columns that AddNew and
	''' GetInfoData copy only when not NULL.
	''' </summary>
	Public Overridable Property PrazoCompraNet_ctn() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.PrazoCompraNet_ctn, "PrazoCompraNet_ctn"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.PrazoCompraNet_ctn, "PrazoCompraNet_ctn"), value)
		End Set
	End Property

	''' <summary>
	''' Byte covers 0 to 255, like the TinyInt parameter. Together with CasaDecPreco_Ctn, this
	''' column is copied in AddNew and GetInfoData with no null check.
	''' </summary>
	Public Overridable Property CasaDecQtde_Ctn() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CasaDecQtde_Ctn, "CasaDecQtde_Ctn"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.CasaDecQtde_Ctn, "CasaDecQtde_Ctn"), value)
		End Set
	End Property

	Public Overridable Property CasaDecPreco_Ctn() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CasaDecPreco_Ctn, "CasaDecPreco_Ctn"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.CasaDecPreco_Ctn, "CasaDecPreco_Ctn"), value)
		End Set
	End Property


    ''' <summary>
    ''' String views of the typed columns. A NULL reads as String.Empty, and assigning String.Empty
    ''' writes NULL. For the string columns this means empty text set through these properties is
    ''' stored as NULL, never as "".
    ''' </summary>
    Public Overridable Property s_Empresa_ctn() As String
        Get
            ' The null test reads the column by its ColumnNames constant before the field is
            ' touched, so GetShortAsString is reached only for a non-null value.
            If Me.IsColumnNull(_CotaNet.ColumnNames.Empresa_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ctn, "Empresa_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            ' Under Visual Basic string comparison Nothing equals String.Empty, so assigning
            ' Nothing through this property also sets the column to NULL rather than converting a
            ' null string.
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.Empresa_ctn)
            Else
                ' Non-empty text is converted by SetShortAsString and then goes through the typed
                ' setter.
                Me.Empresa_ctn = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the second key column. For the value "25", SetIntegerAsString converts the
    ''' text and the typed NumCot_ctn setter stores it, while "" sets the key column to NULL.
    ''' </summary>
    Public Overridable Property s_NumCot_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.NumCot_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCot_ctn, "NumCot_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.NumCot_ctn)
            Else
                Me.NumCot_ctn = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString, so the strings it accepts decide which inputs
    ''' work here. An empty string yields NULL, not a default date.
    ''' </summary>
    Public Overridable Property s_DataGer_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.DataGer_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataGer_ctn, "DataGer_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.DataGer_ctn)
            Else
                Me.DataGer_ctn = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the value still passes through SetStringAsString before the typed setter
    ''' stores it. The only input that becomes NULL is an empty string or Nothing.
    ''' </summary>
    Public Overridable Property s_Usuario_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.Usuario_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usuario_ctn, "Usuario_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.Usuario_ctn)
            Else
                Me.Usuario_ctn = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same empty-means-NULL rule. Reading a NULL returns String.Empty, so
    ''' a column holding NULL and one cleared through this setter read back the same way.
    ''' </summary>
    Public Overridable Property s_Site_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.Site_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Site_ctn, "Site_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.Site_ctn)
            Else
                Me.Site_ctn = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A login set to "" through this property is stored as NULL. AddNew and GetInfoData then skip
    ''' it as a null column.
    ''' </summary>
    Public Overridable Property s_LoginUsr_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.LoginUsr_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.LoginUsr_ctn, "LoginUsr_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.LoginUsr_ctn)
            Else
                Me.LoginUsr_ctn = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column. Non-empty text is converted by SetShortAsString, and an empty string clears
    ''' the column to NULL.
    ''' </summary>
    Public Overridable Property s_PrazoCotaNet_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.PrazoCotaNet_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.PrazoCotaNet_ctn, "PrazoCotaNet_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.PrazoCotaNet_ctn)
            Else
                Me.PrazoCotaNet_ctn = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the long comment text, an empty value is written as NULL, so reading back through this
    ''' property returns String.Empty either way.
    ''' </summary>
    Public Overridable Property s_ComentariosNet_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.ComentariosNet_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ComentariosNet_ctn, "ComentariosNet_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.ComentariosNet_ctn)
            Else
                Me.ComentariosNet_ctn = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AvisoCotaNet_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.AvisoCotaNet_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.AvisoCotaNet_ctn, "AvisoCotaNet_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.AvisoCotaNet_ctn)
            Else
                Me.AvisoCotaNet_ctn = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column. Text is converted by SetByteAsString and then stored through the Byte-typed
    ''' LiberarCotaNet_ctn property.
    ''' </summary>
    Public Overridable Property s_LiberarCotaNet_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.LiberarCotaNet_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.LiberarCotaNet_ctn, "LiberarCotaNet_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.LiberarCotaNet_ctn)
            Else
                Me.LiberarCotaNet_ctn = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PrazoCompraNet_ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.PrazoCompraNet_ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.PrazoCompraNet_ctn, "PrazoCompraNet_ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.PrazoCompraNet_ctn)
            Else
                Me.PrazoCompraNet_ctn = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column read with GetByteAsString. The matching TinyInt parameter is used for inserts
    ''' and filters.
    ''' </summary>
    Public Overridable Property s_CasaDecQtde_Ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.CasaDecQtde_Ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.CasaDecQtde_Ctn, "CasaDecQtde_Ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.CasaDecQtde_Ctn)
            Else
                Me.CasaDecQtde_Ctn = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CasaDecPreco_Ctn() As String
        Get
            If Me.IsColumnNull(_CotaNet.ColumnNames.CasaDecPreco_Ctn) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.CasaDecPreco_Ctn, "CasaDecPreco_Ctn"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CotaNet.ColumnNames.CasaDecPreco_Ctn)
            Else
                Me.CasaDecPreco_Ctn = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first use and then kept, so filters set through it accumulate on this entity's
    ''' query until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The WhereClause receives Me, so every parameter its properties create is added to
            ' this entity's Query under its QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use and then kept, so aggregates accumulate on the query until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' The AggregateClause receives Me, which is the entity whose Query later gets each
            ' AggregateParameter through AddAggregateParameter.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Parameter definitions named after the columns with "@" in front. Each access calls
    ''' CriaADODBAParameter again, and nothing is cached in this class.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class Parameters

        Public Shared ReadOnly Property Empresa_ctn() As UAUADODB.Parameter
            Get
                ' SmallInt pairs with the Short property. Below, Int pairs with Integer, TinyInt
                ' with Byte and DateTime with DateTime.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ctn", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_ctn() As UAUADODB.Parameter
            Get
                ' Int with size 0 for the second key column. LoadByPrimaryKey, GetDeleteCommand
                ' and CreateParameters all read this definition.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCot_ctn", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataGer_ctn() As UAUADODB.Parameter
            Get
                ' DateTime is fixed-length, so the size is 0 like the other numeric and date
                ' types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataGer_ctn", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_ctn() As UAUADODB.Parameter
            Get
                ' Size 8 characters, the same size LoginUsr_ctn uses. Fixed-length types pass 0 as
                ' the size.
                Return UAUADODBUtil.CriaADODBAParameter("@Usuario_ctn", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' Int with size 0, the same definition used for NumCot_ctn.
        ''' </summary>
        Public Shared ReadOnly Property Site_ctn() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Site_ctn", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LoginUsr_ctn() As UAUADODB.Parameter
            Get
                ' VarChar with size 8, matching Usuario_ctn.
                Return UAUADODBUtil.CriaADODBAParameter("@LoginUsr_ctn", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property PrazoCotaNet_ctn() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrazoCotaNet_ctn", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The text column with the largest declared size. Every other VarChar in this class uses
        ''' 8.
        ''' </summary>
        Public Shared ReadOnly Property ComentariosNet_ctn() As UAUADODB.Parameter
            Get
                ' Size 1000 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@ComentariosNet_ctn", System.Data.SqlDbType.VarChar, 1000)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt with size 0, paired with the Short property.
        ''' </summary>
        Public Shared ReadOnly Property AvisoCotaNet_ctn() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoCotaNet_ctn", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LiberarCotaNet_ctn() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, the range of the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@LiberarCotaNet_ctn", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PrazoCompraNet_ctn() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrazoCompraNet_ctn", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecQtde_Ctn() As UAUADODB.Parameter
            Get
                ' TinyInt for the first of the two decimal-place columns. CasaDecPreco_Ctn below
                ' uses the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecQtde_Ctn", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecPreco_Ctn() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecPreco_Ctn", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

#Region "Where Clause"
    ''' <summary>
    ''' Per-column filters for this table. Each column property registers its WhereParameter with
    ''' the query on first access and returns the same instance afterwards.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class WhereClause

#Region "TearOff's"

        ''' <summary>
        ''' Every property here builds and registers a new WhereParameter on each access, always
        ''' with the Equal operand. This is the way to place a second condition on a column already
        ''' filtered through WhereClause.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps the WhereClause, not the entity. It reaches the entity and
            ''' QuerySource through _clause._entity, which is declared Private, and that access
            ''' works because TearOffWhereParameter is nested inside WhereClause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' ColumnNames.Empresa_ctn names the column and Parameters.Empresa_ctn supplies
                    ' its SmallInt definition. The Equal operand is fixed here, so any other
                    ' comparison has to be set on the returned parameter.
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_ctn, Parameters.Empresa_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' The parameter is registered under this entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumCot_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Reading TearOff.NumCot_ctn twice creates and registers two separate
                    ' WhereParameter objects for NumCot_ctn, and each can then carry its own
                    ' value.
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCot_ctn, Parameters.NumCot_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataGer_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Creating the parameter and registering it happen in the same getter, so
                    ' merely reading this property adds a DataGer_ctn filter to the query.
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataGer_ctn, Parameters.DataGer_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Usuario_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Usuario_ctn, Parameters.Usuario_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Site_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Site_ctn, Parameters.Site_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property LoginUsr_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.LoginUsr_ctn, Parameters.LoginUsr_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PrazoCotaNet_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.PrazoCotaNet_ctn, Parameters.PrazoCotaNet_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ComentariosNet_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ComentariosNet_ctn, Parameters.ComentariosNet_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property AvisoCotaNet_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AvisoCotaNet_ctn, Parameters.AvisoCotaNet_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property LiberarCotaNet_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.LiberarCotaNet_ctn, Parameters.LiberarCotaNet_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PrazoCompraNet_ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.PrazoCompraNet_ctn, Parameters.PrazoCompraNet_ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_Ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CasaDecQtde_Ctn, Parameters.CasaDecQtde_Ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_Ctn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CasaDecPreco_Ctn, Parameters.CasaDecPreco_Ctn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and never replaced, so every tear-off property works
            ''' against the same clause and entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region

		Public ReadOnly Property Empresa_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				' The cached parameter keeps repeated reads of Where.Empresa_ctn from registering
				' the column twice. The properties below follow the same pattern.
				If _Empresa_ctn_W Is Nothing Then
					' TearOff.Empresa_ctn both creates and registers the parameter. The first read
					' of Where.Empresa_ctn therefore adds a filter to the query before any value
					' has been set on it.
					_Empresa_ctn_W = TearOff.Empresa_ctn
				End If
				Return _Empresa_ctn_W
			End Get
		End Property

		Public ReadOnly Property NumCot_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCot_ctn_W Is Nothing Then
					' Only the first read after creation, or after WhereClauseReset, goes through
					' TearOff. Every later read returns the cached _NumCot_ctn_W.
					_NumCot_ctn_W = TearOff.NumCot_ctn
				End If
				Return _NumCot_ctn_W
			End Get
		End Property

		Public ReadOnly Property DataGer_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataGer_ctn_W Is Nothing Then
					_DataGer_ctn_W = TearOff.DataGer_ctn
				End If
				Return _DataGer_ctn_W
			End Get
		End Property

		Public ReadOnly Property Usuario_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Usuario_ctn_W Is Nothing Then
					_Usuario_ctn_W = TearOff.Usuario_ctn
				End If
				Return _Usuario_ctn_W
			End Get
		End Property

		Public ReadOnly Property Site_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Site_ctn_W Is Nothing Then
					_Site_ctn_W = TearOff.Site_ctn
				End If
				Return _Site_ctn_W
			End Get
		End Property

		Public ReadOnly Property LoginUsr_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _LoginUsr_ctn_W Is Nothing Then
					_LoginUsr_ctn_W = TearOff.LoginUsr_ctn
				End If
				Return _LoginUsr_ctn_W
			End Get
		End Property

		Public ReadOnly Property PrazoCotaNet_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PrazoCotaNet_ctn_W Is Nothing Then
					_PrazoCotaNet_ctn_W = TearOff.PrazoCotaNet_ctn
				End If
				Return _PrazoCotaNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property ComentariosNet_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ComentariosNet_ctn_W Is Nothing Then
					_ComentariosNet_ctn_W = TearOff.ComentariosNet_ctn
				End If
				Return _ComentariosNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property AvisoCotaNet_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AvisoCotaNet_ctn_W Is Nothing Then
					_AvisoCotaNet_ctn_W = TearOff.AvisoCotaNet_ctn
				End If
				Return _AvisoCotaNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property LiberarCotaNet_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _LiberarCotaNet_ctn_W Is Nothing Then
					_LiberarCotaNet_ctn_W = TearOff.LiberarCotaNet_ctn
				End If
				Return _LiberarCotaNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property PrazoCompraNet_ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PrazoCompraNet_ctn_W Is Nothing Then
					_PrazoCompraNet_ctn_W = TearOff.PrazoCompraNet_ctn
				End If
				Return _PrazoCompraNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_Ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CasaDecQtde_Ctn_W Is Nothing Then
					_CasaDecQtde_Ctn_W = TearOff.CasaDecQtde_Ctn
				End If
				Return _CasaDecQtde_Ctn_W
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Ctn() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CasaDecPreco_Ctn_W Is Nothing Then
					_CasaDecPreco_Ctn_W = TearOff.CasaDecPreco_Ctn
				End If
				Return _CasaDecPreco_Ctn_W
			End Get
		End Property

		''' <summary>
		''' Nothing here means that no filter for this column has been registered through the cached
		''' path since the clause was created or last reset.
		''' </summary>
		Private _Empresa_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCot_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataGer_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Usuario_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Site_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _LoginUsr_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PrazoCotaNet_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ComentariosNet_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AvisoCotaNet_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _LiberarCotaNet_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PrazoCompraNet_ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CasaDecQtde_Ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CasaDecPreco_Ctn_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the query's registered ones together. Clearing only the
        ''' cache would leave the old filters in the query. Clearing only the query would leave the
        ''' cache holding parameters that are no longer registered, so later reads of
        ''' Where.&lt;column&gt; would not register them again.
        ''' </summary>
        Public Sub WhereClauseReset()

		' There are thirteen cache fields, one per column. A field left out of this list would
		' keep returning a parameter that FlushWhereParameters has removed from the query.
		_Empresa_ctn_W = Nothing
		_NumCot_ctn_W = Nothing
		_DataGer_ctn_W = Nothing
		_Usuario_ctn_W = Nothing
		_Site_ctn_W = Nothing
		_LoginUsr_ctn_W = Nothing
		_PrazoCotaNet_ctn_W = Nothing
		_ComentariosNet_ctn_W = Nothing
		_AvisoCotaNet_ctn_W = Nothing
		_LiberarCotaNet_ctn_W = Nothing
		_PrazoCompraNet_ctn_W = Nothing
		_CasaDecQtde_Ctn_W = Nothing
		_CasaDecPreco_Ctn_W = Nothing
            ' The flush goes through the entity given to the constructor, which is the same Query
            ' object that every tear-off property added its parameters to.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity passed in is the owning _CotaNet, supplied by the Where property. The
        ''' tear-off uses both its Query and its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created lazily and then kept, so both the tear-off and the cached properties in this
        ''' clause use one TearOffWhereParameter for the life of the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Per-column aggregates for this table. Each column property registers its AggregateParameter
    ''' on first access and returns the same instance afterwards.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class AggregateClause

		''' <summary>
		''' Keeps the owning entity so that the tear-off can reach Query.AddAggregateParameter
		''' through _clause._entity.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
        ''' <summary>
        ''' Same lazy pattern as WhereClause.TearOff. The instance is created on first read and
        ''' reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each property here registers a new AggregateParameter on every access, which allows more
		''' than one aggregate over the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> Public class TearOffAggregateParameter

			''' <summary>
			''' Holds the AggregateClause. Its private _entity is reachable from here because this
			''' class is nested inside AggregateClause.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Unlike the where parameters, no operand is given, and AddAggregateParameter
					' takes only the parameter, without a QuerySource.
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_ctn, Parameters.Empresa_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumCot_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					' As with the where tear-off, each read adds another aggregate for NumCot_ctn,
					' so two reads give two independent entries on the query.
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCot_ctn, Parameters.NumCot_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataGer_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataGer_ctn, Parameters.DataGer_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Usuario_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Usuario_ctn, Parameters.Usuario_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Site_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Site_ctn, Parameters.Site_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property LoginUsr_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.LoginUsr_ctn, Parameters.LoginUsr_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property PrazoCotaNet_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.PrazoCotaNet_ctn, Parameters.PrazoCotaNet_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ComentariosNet_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ComentariosNet_ctn, Parameters.ComentariosNet_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property AvisoCotaNet_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AvisoCotaNet_ctn, Parameters.AvisoCotaNet_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property LiberarCotaNet_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.LiberarCotaNet_ctn, Parameters.LiberarCotaNet_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property PrazoCompraNet_ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.PrazoCompraNet_ctn, Parameters.PrazoCompraNet_ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CasaDecQtde_Ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CasaDecQtde_Ctn, Parameters.CasaDecQtde_Ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CasaDecPreco_Ctn() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CasaDecPreco_Ctn, Parameters.CasaDecPreco_Ctn)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor. Every property uses it to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
#End Region	

		Public ReadOnly Property Empresa_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' The cached parameter keeps a column from being registered twice through repeated
				' reads. The properties below follow the same pattern.
				If _Empresa_ctn_W Is Nothing Then
					' These cache fields share their names with WhereClause's fields but belong to
					' AggregateClause, so resetting one clause leaves the other clause's cache
					' unchanged.
					_Empresa_ctn_W = TearOff.Empresa_ctn
				End If
				Return _Empresa_ctn_W
			End Get
		End Property

		Public ReadOnly Property NumCot_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumCot_ctn_W Is Nothing Then
					' Only the first read after creation or after AggregateClauseReset reaches the
					' tear-off. Later reads hand back the cached aggregate.
					_NumCot_ctn_W = TearOff.NumCot_ctn
				End If
				Return _NumCot_ctn_W
			End Get
		End Property

		Public ReadOnly Property DataGer_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataGer_ctn_W Is Nothing Then
					_DataGer_ctn_W = TearOff.DataGer_ctn
				End If
				Return _DataGer_ctn_W
			End Get
		End Property

		Public ReadOnly Property Usuario_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Usuario_ctn_W Is Nothing Then
					_Usuario_ctn_W = TearOff.Usuario_ctn
				End If
				Return _Usuario_ctn_W
			End Get
		End Property

		Public ReadOnly Property Site_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Site_ctn_W Is Nothing Then
					_Site_ctn_W = TearOff.Site_ctn
				End If
				Return _Site_ctn_W
			End Get
		End Property

		Public ReadOnly Property LoginUsr_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _LoginUsr_ctn_W Is Nothing Then
					_LoginUsr_ctn_W = TearOff.LoginUsr_ctn
				End If
				Return _LoginUsr_ctn_W
			End Get
		End Property

		Public ReadOnly Property PrazoCotaNet_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _PrazoCotaNet_ctn_W Is Nothing Then
					_PrazoCotaNet_ctn_W = TearOff.PrazoCotaNet_ctn
				End If
				Return _PrazoCotaNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property ComentariosNet_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ComentariosNet_ctn_W Is Nothing Then
					_ComentariosNet_ctn_W = TearOff.ComentariosNet_ctn
				End If
				Return _ComentariosNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property AvisoCotaNet_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _AvisoCotaNet_ctn_W Is Nothing Then
					_AvisoCotaNet_ctn_W = TearOff.AvisoCotaNet_ctn
				End If
				Return _AvisoCotaNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property LiberarCotaNet_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _LiberarCotaNet_ctn_W Is Nothing Then
					_LiberarCotaNet_ctn_W = TearOff.LiberarCotaNet_ctn
				End If
				Return _LiberarCotaNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property PrazoCompraNet_ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _PrazoCompraNet_ctn_W Is Nothing Then
					_PrazoCompraNet_ctn_W = TearOff.PrazoCompraNet_ctn
				End If
				Return _PrazoCompraNet_ctn_W
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_Ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CasaDecQtde_Ctn_W Is Nothing Then
					_CasaDecQtde_Ctn_W = TearOff.CasaDecQtde_Ctn
				End If
				Return _CasaDecQtde_Ctn_W
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Ctn() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CasaDecPreco_Ctn_W Is Nothing Then
					_CasaDecPreco_Ctn_W = TearOff.CasaDecPreco_Ctn
				End If
				Return _CasaDecPreco_Ctn_W
			End Get
		End Property

		''' <summary>
		''' Nothing means that no aggregate has been registered for the column through the cached
		''' path since the last reset.
		''' </summary>
		Private _Empresa_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumCot_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataGer_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Usuario_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Site_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _LoginUsr_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PrazoCotaNet_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ComentariosNet_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AvisoCotaNet_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _LiberarCotaNet_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PrazoCompraNet_ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CasaDecQtde_Ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CasaDecPreco_Ctn_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Same pairing as WhereClauseReset: the cached aggregate parameters and the query's
		''' aggregate list are cleared together, so a later read registers the column afresh.
		''' </summary>
		Public Sub AggregateClauseReset()

		' All thirteen fields are cleared. A field missed here would keep handing back an
		' aggregate that the flush below has removed from the query.
		_Empresa_ctn_W = Nothing
		_NumCot_ctn_W = Nothing
		_DataGer_ctn_W = Nothing
		_Usuario_ctn_W = Nothing
		_Site_ctn_W = Nothing
		_LoginUsr_ctn_W = Nothing
		_PrazoCotaNet_ctn_W = Nothing
		_ComentariosNet_ctn_W = Nothing
		_AvisoCotaNet_ctn_W = Nothing
		_LiberarCotaNet_ctn_W = Nothing
		_PrazoCompraNet_ctn_W = Nothing
		_CasaDecQtde_Ctn_W = Nothing
		_CasaDecPreco_Ctn_W = Nothing
			' The flush goes to the Query of the entity given at construction, the same Query that
			' AddAggregateParameter was called on.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
		
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index of
    ''' 0 or below stays on the first row. An Index at or beyond RowCount steps RowCount - 1 times,
    ''' which ends on the last row: for three rows and Index 5, MoveNext runs twice.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With no rows, an Index of 0 already passes this test, and the loop then runs from 0 to
        ' -2, so Rewind is the only cursor call made.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()

            Dim i As Integer

            ' RowCount - 2 is the last loop value because Rewind already stands on row 0. For four
            ' rows, MoveNext runs for i = 0, 1 and 2 and stops on the fourth row.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i

            Return

        End If

        ' Negative values end here too, so Item(-1) behaves the same as Item(0).
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        ' Only Index values from 1 to RowCount - 1 reach this point, so the loop below always
        ' stays inside the loaded rows.
        MyBase.Rewind()

        Dim ii As Integer

        ' For Index 2 this calls MoveNext twice and lands on the third row.
        For ii = 0 To Index - 1
            MyBase.MoveNext()
        Next ii

    End Sub

#End Region

#Region "Joins Clause"

    ''' <summary>
    ''' The proxy is created and handed to the query only once. Later calls return the same
    ''' instance, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The Nothing check means SetJoins is called only once per entity, on the first read.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' The query receives the proxy before it is returned, so even the first caller
                ' gets a list that is already attached to the query.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter of the query. Result columns and conditions added through it are
    ''' stored on that JoinParameter, not in this object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter comes from JoinsProxy.Item, and every member of this class reads or
        ''' changes that one object.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then

                    ' The tear-off receives the JoinParameter itself, not this JoinClause, so it
                    ' adds its conditions directly to _joinparameter.JoinConditions.
                    _tearOff = New TearOffJoinParameter(_joinparameter)

                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column name is passed as given. No brackets or alias are added here, unlike
        ''' AddJoinCondition.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes only the result columns of this join. The join conditions are left in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The conditions dictionary and the thirteen cached conditions are cleared together, since
        ''' clearing only the dictionary would let the properties keep returning conditions that are
        ''' no longer in it. The method is Protected, so only a derived class can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_ctn_J = Nothing
            _NumCot_ctn_J = Nothing
            _DataGer_ctn_J = Nothing
            _Usuario_ctn_J = Nothing
            _Site_ctn_J = Nothing
            _LoginUsr_ctn_J = Nothing
            _PrazoCotaNet_ctn_J = Nothing
            _ComentariosNet_ctn_J = Nothing
            _AvisoCotaNet_ctn_J = Nothing
            _LiberarCotaNet_ctn_J = Nothing
            _PrazoCompraNet_ctn_J = Nothing
            _CasaDecQtde_Ctn_J = Nothing
            _CasaDecPreco_Ctn_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the condition key from the parameter name without "@". When FromJoinClause is
        ''' Nothing the key is the bare column ("Empresa_ctn"). Otherwise it is qualified by that
        ''' join's alias ("[alias].[Empresa_ctn]").
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                        ByVal ColumnParameter As UAUADODB.Parameter, _
                        Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim column As String

            ' With no FromJoinClause the key is the bare column name, which is the same key
            ' TearOffJoinParameter uses, so a condition added by either path is found by the
            ' other.
            If FromJoinClause Is Nothing Then
                column = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias is read from the other JoinClause's private _joinparameter. This is
                ' allowed because both objects are instances of JoinClause.
                column = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." & _
                    "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A condition already registered under the same key is returned as it stands rather
            ' than added a second time.
            If _joinparameter.JoinConditions.ContainsKey(column) Then
                ' In this branch a different Operand argument has no effect, because the condition
                ' already registered keeps its own settings.
                Return _joinparameter.JoinConditions(column)
            Else

                ' This path passes Nothing as the last argument, where the tear-off properties
                ' pass "CotaNet", and it uses the Operand argument instead of always Equal.
                Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(j)
                Return j

            End If

        End Function

        ''' <summary>
        ''' The first access caches the condition in _Empresa_ctn_J, and every later access returns
        ''' that cached condition. The properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_ctn_J Is Nothing Then
                    ' A JoinClause built by JoinsProxy.Item starts with every cache empty, so on
                    ' each new wrapper the first read goes through TearOff, whose ContainsKey
                    ' check returns any condition already registered.
                    _Empresa_ctn_J = TearOff.Empresa_ctn
                End If
                Return _Empresa_ctn_J
            End Get
        End Property

        Public ReadOnly Property NumCot_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCot_ctn_J Is Nothing Then
                    ' On a later wrapper for the same alias this returns the condition registered
                    ' earlier, because TearOff finds it in JoinConditions under "NumCot_ctn".
                    _NumCot_ctn_J = TearOff.NumCot_ctn
                End If
                Return _NumCot_ctn_J
            End Get
        End Property

        Public ReadOnly Property DataGer_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataGer_ctn_J Is Nothing Then
                    _DataGer_ctn_J = TearOff.DataGer_ctn
                End If
                Return _DataGer_ctn_J
            End Get
        End Property

        Public ReadOnly Property Usuario_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Usuario_ctn_J Is Nothing Then
                    _Usuario_ctn_J = TearOff.Usuario_ctn
                End If
                Return _Usuario_ctn_J
            End Get
        End Property

        Public ReadOnly Property Site_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Site_ctn_J Is Nothing Then
                    _Site_ctn_J = TearOff.Site_ctn
                End If
                Return _Site_ctn_J
            End Get
        End Property

        Public ReadOnly Property LoginUsr_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _LoginUsr_ctn_J Is Nothing Then
                    _LoginUsr_ctn_J = TearOff.LoginUsr_ctn
                End If
                Return _LoginUsr_ctn_J
            End Get
        End Property

        Public ReadOnly Property PrazoCotaNet_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PrazoCotaNet_ctn_J Is Nothing Then
                    _PrazoCotaNet_ctn_J = TearOff.PrazoCotaNet_ctn
                End If
                Return _PrazoCotaNet_ctn_J
            End Get
        End Property

        Public ReadOnly Property ComentariosNet_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ComentariosNet_ctn_J Is Nothing Then
                    _ComentariosNet_ctn_J = TearOff.ComentariosNet_ctn
                End If
                Return _ComentariosNet_ctn_J
            End Get
        End Property

        Public ReadOnly Property AvisoCotaNet_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AvisoCotaNet_ctn_J Is Nothing Then
                    _AvisoCotaNet_ctn_J = TearOff.AvisoCotaNet_ctn
                End If
                Return _AvisoCotaNet_ctn_J
            End Get
        End Property

        Public ReadOnly Property LiberarCotaNet_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _LiberarCotaNet_ctn_J Is Nothing Then
                    _LiberarCotaNet_ctn_J = TearOff.LiberarCotaNet_ctn
                End If
                Return _LiberarCotaNet_ctn_J
            End Get
        End Property

        Public ReadOnly Property PrazoCompraNet_ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PrazoCompraNet_ctn_J Is Nothing Then
                    _PrazoCompraNet_ctn_J = TearOff.PrazoCompraNet_ctn
                End If
                Return _PrazoCompraNet_ctn_J
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_Ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CasaDecQtde_Ctn_J Is Nothing Then
                    _CasaDecQtde_Ctn_J = TearOff.CasaDecQtde_Ctn
                End If
                Return _CasaDecQtde_Ctn_J
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_Ctn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CasaDecPreco_Ctn_J Is Nothing Then
                    _CasaDecPreco_Ctn_J = TearOff.CasaDecPreco_Ctn
                End If
                Return _CasaDecPreco_Ctn_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up or registers the join condition for each column of this table inside a single
        ''' JoinParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class TearOffJoinParameter

            ''' <summary>
            ''' The clause here is the JoinParameter, not a JoinClause. Conditions are read from and
            ''' added to its JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Conditions are keyed by the plain column name, so a second access returns the
            ''' registered condition instead of adding a duplicate.
            ''' </summary>
            Public ReadOnly Property Empresa_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_ctn)
                    Else

                        ' The last argument is the literal "CotaNet", not QuerySource, so changing
                        ' QuerySource does not change the table these conditions refer to.
                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_ctn, Parameters.Empresa_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        ' After this call, the ContainsKey test above looks for the same text that
                        ' was passed as the first constructor argument, so a second read returns
                        ' this condition instead of adding another.
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property NumCot_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCot_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.NumCot_ctn)
                    Else

                        ' Every tear-off condition passes "", Equal, False, Nothing and "CotaNet".
                        ' From one property to the next, only the column name and the parameter
                        ' change.
                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumCot_ctn, Parameters.NumCot_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property DataGer_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataGer_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.DataGer_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataGer_ctn, Parameters.DataGer_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property Usuario_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Usuario_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.Usuario_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Usuario_ctn, Parameters.Usuario_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property Site_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Site_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.Site_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Site_ctn, Parameters.Site_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property LoginUsr_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.LoginUsr_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.LoginUsr_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.LoginUsr_ctn, Parameters.LoginUsr_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property PrazoCotaNet_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.PrazoCotaNet_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.PrazoCotaNet_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.PrazoCotaNet_ctn, Parameters.PrazoCotaNet_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property ComentariosNet_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ComentariosNet_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.ComentariosNet_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ComentariosNet_ctn, Parameters.ComentariosNet_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property AvisoCotaNet_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.AvisoCotaNet_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.AvisoCotaNet_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AvisoCotaNet_ctn, Parameters.AvisoCotaNet_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property LiberarCotaNet_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.LiberarCotaNet_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.LiberarCotaNet_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.LiberarCotaNet_ctn, Parameters.LiberarCotaNet_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property PrazoCompraNet_ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.PrazoCompraNet_ctn) Then
                        Return _clause.JoinConditions(ColumnNames.PrazoCompraNet_ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.PrazoCompraNet_ctn, Parameters.PrazoCompraNet_ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_Ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasaDecQtde_Ctn) Then
                        Return _clause.JoinConditions(ColumnNames.CasaDecQtde_Ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CasaDecQtde_Ctn, Parameters.CasaDecQtde_Ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_Ctn() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasaDecPreco_Ctn) Then
                        Return _clause.JoinConditions(ColumnNames.CasaDecPreco_Ctn)
                    Else

                        Dim j As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CasaDecPreco_Ctn, Parameters.CasaDecPreco_Ctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotaNet")
                        _clause.AddJoinCondition(j)
                        Return j

                    End If

                End Get
            End Property

            ''' <summary>
            ''' Set by the constructor. All thirteen properties look up and add conditions on this
            ''' JoinParameter.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

        End Class

        ''' <summary>
        ''' These caches are filled by the column properties and emptied by ClearJoinConditions.
        ''' Because every JoinsProxy lookup builds a new JoinClause, each wrapper starts with them
        ''' all set to Nothing.
        ''' </summary>
        Private _Empresa_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumCot_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataGer_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Usuario_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Site_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _LoginUsr_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PrazoCotaNet_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ComentariosNet_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AvisoCotaNet_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _LiberarCotaNet_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PrazoCompraNet_ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CasaDecQtde_Ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CasaDecPreco_Ctn_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join. TearOff, AddResultColumn, ClearResultColumn, ClearJoinConditions and
        ''' AddJoinCondition all work on it.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

    End Class

    ''' <summary>
    ''' Inherits the join list from ListJoinsParameter and replaces only the indexer, so
    ''' Joins("alias") returns a JoinClause wrapper instead of the raw JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the per-column caches
        ''' in JoinClause do not survive from one lookup to the next. Duplicates are prevented by
        ''' the JoinConditions check in TearOffJoinParameter. An alias that is not present returns
        ''' Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' MyBase.Item skips the Shadows indexer declared here and fetches the stored
                    ' JoinParameter for the alias.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class


#End Region

#Region "Commands"

	''' <summary>
	''' Builds a parameterized INSERT that names every column, the key included.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new command object is built on every call, so nothing from an earlier insert is
		' carried over.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim campos, parametros as StringBuilder
		campos = New StringBuilder
		parametros  = New StringBuilder

		' adCmdText because the INSERT is plain SQL text with positional "?" placeholders, not the
		' name of a stored procedure.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' All thirteen column parameters are appended before the text is built, because the loop
		' below derives the column list from them.
		Me.CreateParameters(cmd)
		
		Dim p As UAUADODB.Parameter
		' Column names come from the parameter names with "@" removed, and the placeholders are
		' positional "?". The order set in CreateParameters therefore decides which value lands in
		' which column.
		For Each p In cmd.Parameters
			campos.Append("[")
			campos.Append(p.Name.Replace("@", ""))
			campos.Append("],")
			parametros.Append("?,")
		Next

		' The column and placeholder lists each end in a comma, which ToString(0, Length - 1)
		' drops. For two parameters this gives "([Empresa_ctn],[NumCot_ctn]) VALUES (?,?)".
		' CreateParameters always adds thirteen parameters, so neither list is empty here.
		Dim txtCmd As String = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  " ,Me.QuerySource , campos.ToString(0,campos.Length-1), parametros.ToString(0,parametros.Length-1))

		cmd.CommandText  = txtCmd
        
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		' Built fresh on each call. Unlike the delete, no CriaDeclaracaoParametros text goes ahead
		' of the statement, so the whole text comes from GetSQLUpdate.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText		
		Me.CreateParameters(cmd)
		
		' GetSQLUpdate receives the same parameter list, in CreateParameters order.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim campos As StringBuilder
		campos = New StringBuilder 
		' Unlike insert and update, CreateParameters is not called here, so the command carries
		' only the two key parameters.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText		
		' Only the two key parameters are appended, Empresa_ctn before NumCot_ctn, the same order
		' GetPrimaryKeyFields returns.
		cmd.Parameters.Append(Parameters.Empresa_ctn)
		cmd.Parameters.Append(Parameters.NumCot_ctn)
		' The parameter declarations are written first and the DELETE text is appended after them,
		' so this assignment has to come before the next one.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)	
		
		' The WHERE text comes from GetWherePrimaryKey, which works from the key fields named in
		' GetPrimaryKeyFields.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()
		        
		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order that both the insert and update commands
	''' rely on. A new column has to be added here, in Parameters, in ColumnNames, in
	''' CotaNetColumnNames and in MyFields together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' Empresa_ctn and NumCot_ctn come first, so the insert's column list begins
		' "[Empresa_ctn],[NumCot_ctn],[DataGer_ctn]" and the first two "?" placeholders take the
		' key values.
		cmd.Parameters.Append(Parameters.Empresa_ctn)
		cmd.Parameters.Append(Parameters.NumCot_ctn)
		cmd.Parameters.Append(Parameters.DataGer_ctn)
		cmd.Parameters.Append(Parameters.Usuario_ctn)
		cmd.Parameters.Append(Parameters.Site_ctn)
		cmd.Parameters.Append(Parameters.LoginUsr_ctn)
		cmd.Parameters.Append(Parameters.PrazoCotaNet_ctn)
		cmd.Parameters.Append(Parameters.ComentariosNet_ctn)
		cmd.Parameters.Append(Parameters.AvisoCotaNet_ctn)
		cmd.Parameters.Append(Parameters.LiberarCotaNet_ctn)
		cmd.Parameters.Append(Parameters.PrazoCompraNet_ctn)
		cmd.Parameters.Append(Parameters.CasaDecQtde_Ctn)
		cmd.Parameters.Append(Parameters.CasaDecPreco_Ctn)
	End Sub
#End Region
	
	''' <summary>
	''' These names have to match the key parameters appended in GetDeleteCommand and
	''' LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		' The strings equal ColumnNames.Empresa_ctn and ColumnNames.NumCot_ctn but are written as
		' literals, so renaming a key column means changing this array as well.
		Return New String(){"Empresa_ctn", "NumCot_ctn"}
		
	End Function
	
	''' <summary>
	''' One field slot per column, passed to GetField together with the column name.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Auto-implemented properties, each starting as Nothing, with one per column in the same
		''' order as ColumnNames.
		''' </summary>
		Public Property Empresa_ctn As UAUADODB.Field
		Public Property NumCot_ctn As UAUADODB.Field
		Public Property DataGer_ctn As UAUADODB.Field
		Public Property Usuario_ctn As UAUADODB.Field
		Public Property Site_ctn As UAUADODB.Field
		Public Property LoginUsr_ctn As UAUADODB.Field
		Public Property PrazoCotaNet_ctn As UAUADODB.Field
		Public Property ComentariosNet_ctn As UAUADODB.Field
		Public Property AvisoCotaNet_ctn As UAUADODB.Field
		Public Property LiberarCotaNet_ctn As UAUADODB.Field
		Public Property PrazoCompraNet_ctn As UAUADODB.Field
		Public Property CasaDecQtde_Ctn As UAUADODB.Field
		Public Property CasaDecPreco_Ctn As UAUADODB.Field
	End Class

#Region "CRUD"

    ''' <summary>
    ''' Fills a row of the loaded recordset from objCotaNetInfo. That row is either a new one or the
    ''' loaded row that already holds the same key, and the exception handling only rethrows.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCotaNetInfo As CotaNetInfo)
        Try

            ValidaDados(objCotaNetInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                ' When a row with the same key is already loaded, the values below are written
                ' onto that row rather than onto a new one. A new row is added only when the
                ' search ends at EOF.
                MyBase.FindByPrimaryKey(objCotaNetInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key, date, site and the two decimal-place columns are copied without a null
            ' check. Every other column copies NULL through when it is null in the source.
            Me.Empresa_ctn = objCotaNetInfo.Empresa_ctn
            ' For example, an info object with Empresa_ctn 1 and NumCot_ctn 25 that matches a
            ' loaded row rewrites every column of that row, including the key values themselves.
            Me.NumCot_ctn = objCotaNetInfo.NumCot_ctn
            Me.DataGer_ctn = objCotaNetInfo.DataGer_ctn
            ' The column name comes from the info object's ColumnNames() but is passed to this
            ' entity's SetColumnNull, so both classes have to use the same name text.
            If objCotaNetInfo.IsColumnNull(objCotaNetInfo.ColumnNames().Usuario_ctn) Then
                SetColumnNull(objCotaNetInfo.ColumnNames().Usuario_ctn)
            Else
                Me.Usuario_ctn = objCotaNetInfo.Usuario_ctn
            End If
            ' Site_ctn sits between two null-checked columns but is itself copied directly, like
            ' the key and the date.
            Me.Site_ctn = objCotaNetInfo.Site_ctn
            If objCotaNetInfo.IsColumnNull(objCotaNetInfo.ColumnNames().LoginUsr_ctn) Then
                SetColumnNull(objCotaNetInfo.ColumnNames().LoginUsr_ctn)
            Else
                Me.LoginUsr_ctn = objCotaNetInfo.LoginUsr_ctn
            End If
            If objCotaNetInfo.IsColumnNull(objCotaNetInfo.ColumnNames().PrazoCotaNet_ctn) Then
                SetColumnNull(objCotaNetInfo.ColumnNames().PrazoCotaNet_ctn)
            Else
                Me.PrazoCotaNet_ctn = objCotaNetInfo.PrazoCotaNet_ctn
            End If
            If objCotaNetInfo.IsColumnNull(objCotaNetInfo.ColumnNames().ComentariosNet_ctn) Then
                SetColumnNull(objCotaNetInfo.ColumnNames().ComentariosNet_ctn)
            Else
                Me.ComentariosNet_ctn = objCotaNetInfo.ComentariosNet_ctn
            End If
            If objCotaNetInfo.IsColumnNull(objCotaNetInfo.ColumnNames().AvisoCotaNet_ctn) Then
                SetColumnNull(objCotaNetInfo.ColumnNames().AvisoCotaNet_ctn)
            Else
                Me.AvisoCotaNet_ctn = objCotaNetInfo.AvisoCotaNet_ctn
            End If
            If objCotaNetInfo.IsColumnNull(objCotaNetInfo.ColumnNames().LiberarCotaNet_ctn) Then
                SetColumnNull(objCotaNetInfo.ColumnNames().LiberarCotaNet_ctn)
            Else
                Me.LiberarCotaNet_ctn = objCotaNetInfo.LiberarCotaNet_ctn
            End If
            If objCotaNetInfo.IsColumnNull(objCotaNetInfo.ColumnNames().PrazoCompraNet_ctn) Then
                SetColumnNull(objCotaNetInfo.ColumnNames().PrazoCompraNet_ctn)
            Else
                Me.PrazoCompraNet_ctn = objCotaNetInfo.PrazoCompraNet_ctn
            End If
            Me.CasaDecQtde_Ctn = objCotaNetInfo.CasaDecQtde_Ctn
            Me.CasaDecPreco_Ctn = objCotaNetInfo.CasaDecPreco_Ctn


        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace,
            ' so the caller sees the same failure as without the Try.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, and when it fails MyBase.Insert is not called.
    ''' </summary>
    Public Sub Insert(ByVal objCotaNetInfo As CotaNetInfo)
        Try
            ValidaDados(objCotaNetInfo)
            ' The info object goes to MyBase.Insert as it is. This method does not position or
            ' change the local recordset itself.
            MyBase.Insert(objCotaNetInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, and when it fails MyBase.Alter is not called.
    ''' </summary>
    Public Sub Alter(ByVal objCotaNetInfo As CotaNetInfo)
        Try
            ValidaDados(objCotaNetInfo)
            ' As with Insert, the info object is passed straight to the base once validation
            ' passes, and any failure is rethrown unchanged.
            MyBase.Alter(objCotaNetInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' The key-only overload fills just the two key fields and then runs the full Delete below.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_ctn As System.Int16, ByVal NumCot_ctn As System.Int32)
        Try

            ' The same key is checked again inside Delete(objInfo), so ValidaDELETE runs twice for
            ' one call of this overload.
            ValidaDELETE(Empresa_ctn, NumCot_ctn)

            ' Only the key columns are set, and every other field of objInfo keeps its default.
            Dim objInfo As CotaNetInfo = New CotaNetInfo()
            objInfo.Empresa_ctn = Empresa_ctn
            objInfo.NumCot_ctn = NumCot_ctn

            ' Passing control to the info overload means the key-only delete goes through the same
            ' database delete and local cleanup path.
            Delete(objInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base delete runs first. The local recordset is adjusted only after it returns without an
    ''' exception.
    ''' </summary>
    Public Sub Delete(ByVal objCotaNetInfo As CotaNetInfo)
        Dim objInfoSave As CotaNet = New CotaNet
        Try

            ValidaDELETE(objCotaNetInfo.Empresa_ctn, objCotaNetInfo.NumCot_ctn)

            MyBase.Delete(objCotaNetInfo)

            ' Runs only when rows are loaded locally. After the base delete, the same key is
            ' located in the in-memory recordset and that row is removed from it too.
            If (MyBase.RowCount <> 0) Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back once the local row is gone.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A new info object holding only the key is used for the search, so no other field
                ' of the caller's object affects which local row is found.
                Dim objVerificaExclusao As CotaNetInfo = New CotaNetInfo()

                objVerificaExclusao.Empresa_ctn = objCotaNetInfo.Empresa_ctn
                objVerificaExclusao.NumCot_ctn = objCotaNetInfo.NumCot_ctn

                MyBase.FindByPrimaryKey(objVerificaExclusao)

                ' When the key is not found locally, only the saved position and filter are
                ' restored.
                If Not (Me.DefaultView.EOF) Then
                    ' adAffectCurrent deletes only the row FindByPrimaryKey landed on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Acts on the current row only, so other loaded rows keep their pending state.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

	''' <summary>
	''' Runs at the start of AddNew, Insert and Alter. A failure throws before any row or field is
	''' touched.
	''' </summary>
	Private Sub ValidaDados(ByVal objCotaNetInfo As CotaNetInfo)
		Try
			' ValidaDadosNotNull is the only check ValidaDados makes, and any exception from it is
			' passed on to the caller unchanged.
			ValidaDadosNotNull(objCotaNetInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Empresa_ctn As System.Int16,ByVal NumCot_ctn As System.Int32)
	End Sub
	
	''' <summary>
	''' Checks required values on the info object. Only DataGer_ctn is tested, so the other columns
	''' can reach the recordset or the database with any value.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCotaNetInfo As CotaNetInfo)

		' Holds the names of failing columns, each followed by a comma. An empty string at the end
		' means the check passed.
		Dim validacoes As String = ""

		Try

				
			' The date is compared with the literal in the text, and a match appends
			' "DataGer_ctn," to the list.
			If objCotaNetInfo.DataGer_ctn = "#12:00:00 AM#" Then
				validacoes += "DataGer_ctn" + ","
			End If
				
			' All failing column names are collected first, each followed by a comma (for example
			' "DataGer_ctn,"), and reported together in one ExceptionValoresInvalidos.
			If validacoes <> "" Then
				' The first argument is passed empty, and only the second carries the collected
				' names.
				Throw New ExceptionValoresInvalidos("", validacoes)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Copies the current row into a new CotaNetInfo. The key, date, site and two decimal-place
    ''' columns are read without a null check, while the optional columns are copied only when not
    ''' NULL, so a NULL leaves CotaNetInfo's own default in that field.
    ''' </summary>
    Public Function GetInfoData() As CotaNetInfo
        Dim objCotaNetInfo As CotaNetInfo = New CotaNetInfo

        ' This is true unless EOF or BOF is set, which happens when there is no current row. In
        ' that case a blank CotaNetInfo is returned.
        If (Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF)) Then
            objCotaNetInfo.Empresa_ctn = Me.Empresa_ctn
            objCotaNetInfo.NumCot_ctn = Me.NumCot_ctn
            objCotaNetInfo.DataGer_ctn = Me.DataGer_ctn
            ' IsColumnNull is given a literal here rather than a ColumnNames constant, so the text
            ' has to match the column name exactly.
            If Not IsColumnNull("Usuario_ctn") Then
                objCotaNetInfo.Usuario_ctn = Me.Usuario_ctn
            End If
            objCotaNetInfo.Site_ctn = Me.Site_ctn
            If Not IsColumnNull("LoginUsr_ctn") Then
                objCotaNetInfo.LoginUsr_ctn = Me.LoginUsr_ctn
            End If
            If Not IsColumnNull("PrazoCotaNet_ctn") Then
                objCotaNetInfo.PrazoCotaNet_ctn = Me.PrazoCotaNet_ctn
            End If
            If Not IsColumnNull("ComentariosNet_ctn") Then
                objCotaNetInfo.ComentariosNet_ctn = Me.ComentariosNet_ctn
            End If
            If Not IsColumnNull("AvisoCotaNet_ctn") Then
                objCotaNetInfo.AvisoCotaNet_ctn = Me.AvisoCotaNet_ctn
            End If
            If Not IsColumnNull("LiberarCotaNet_ctn") Then
                objCotaNetInfo.LiberarCotaNet_ctn = Me.LiberarCotaNet_ctn
            End If
            If Not IsColumnNull("PrazoCompraNet_ctn") Then
                objCotaNetInfo.PrazoCompraNet_ctn = Me.PrazoCompraNet_ctn
            End If
            ' Read through the Byte getters without a null test, the same treatment AddNew gives
            ' these two columns.
            objCotaNetInfo.CasaDecQtde_Ctn = Me.CasaDecQtde_Ctn
            objCotaNetInfo.CasaDecPreco_Ctn = Me.CasaDecPreco_Ctn
        End If

        Return objCotaNetInfo
    End Function


End Class
