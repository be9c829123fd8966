' Maps the InsumosVinculoHCM table onto the SqlClientEntity base class, which holds the loaded
' rows and a current-row cursor that the typed properties read and write. Rows come in through
' LoadAll or LoadByPrimaryKey, or are built in memory with AddNew(info). They go back to the
' database through the insert, update and delete commands this class supplies to the base. The
' Where, Aggregate and Joins properties hand out builders that are created on first use and
' register their parameters on the base Query object, so conditions stay in effect until the
' matching reset or clear is called. Info objects carry one row in and out: AddNew, Insert and
' Alter validate them first, and GetInfoData copies the current row back out.
Option Strict On
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Every SQL statement built here targets the table named in QuerySource, which the constructor
''' sets once. Num_ivh is both the single primary key and the identity column, so inserts never send
''' it as a value and read it back instead.
''' </summary>
Public MustInherit Class _InsumosVinculoHCM
	Inherits SqlClientEntity

#Region "Local class Parameters"
    ''' <summary>
    ''' Supplies one ADO parameter per column, named with an '@' prefix. The insert builder and
    ''' AddJoinCondition strip the '@' to get the column name, so renaming a parameter here renames
    ''' the column in generated SQL. A size is passed only for the VarChar columns (10, 5, 8 and
    ''' 100); the fixed-width types pass 0.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property Num_ivh As UAUADODB.Parameter
            Get
                ' Each read of these properties calls the factory again rather than returning a
                ' stored field, so every command builder below asks for its parameters anew
                ' whenever it runs.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ivh", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCifHCM_ivh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCifHCM_ivh", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodInsPL_ivh As UAUADODB.Parameter
            Get
                ' CodInsPL_ivh is declared with 10 characters and is one of the columns
                ' ValidaDadosNotNull requires.
                Return UAUADODBUtil.CriaADODBAParameter("@CodInsPL_ivh", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property DtInicio_ivh As UAUADODB.Parameter
            Get
                ' DtInicio_ivh, like DtAlteracao_ivh, is required by ValidaDadosNotNull, while
                ' DtFim_ivh may stay null.
                Return UAUADODBUtil.CriaADODBAParameter("@DtInicio_ivh", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtFim_ivh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtFim_ivh", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_ivh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ivh", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_ivh As UAUADODB.Parameter
            Get
                ' Obra_ivh is the narrowest text column, with 5 characters; it is optional and may
                ' be stored as null.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ivh", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlteracao_ivh As UAUADODB.Parameter
            Get
                ' UsrAlteracao_ivh holds up to 8 characters and is required: an info object with
                ' Nothing here is rejected before any command runs.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlteracao_ivh", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DtAlteracao_ivh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_ivh", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EstCargoHCM_ivh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EstCargoHCM_ivh", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCargoHCM_ivh As UAUADODB.Parameter
            Get
                ' CodCargoHCM_ivh is the widest text column, at 100 characters, and it is
                ' optional.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargoHCM_ivh", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property MesPlanejado_ivh As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte property MesPlanejado_ivh, so only 0 to 255 can be
                ' carried.
                Return UAUADODBUtil.CriaADODBAParameter("@MesPlanejado_ivh", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ReplanejarAutomatico_ivh As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean property ReplanejarAutomatico_ivh.
                Return UAUADODBUtil.CriaADODBAParameter("@ReplanejarAutomatico_ivh", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class
#End Region	

#Region "Local class _InsumosVinculoHCMColumnNames"
    ''' <summary>
    ''' Offers the same names as the ColumnNames constants, but as instance properties of a
    ''' ComClass, so COM clients can read them through ColumnNamesCOM. The two lists carry identical
    ''' text and must be kept in step when a column is added or renamed.
    ''' </summary>
    <ComClass()> Public Class InsumosVinculoHCMColumnNames
        Public ReadOnly Property Num_ivh() As String
            Get
                Return "Num_ivh"
            End Get
        End Property
        Public ReadOnly Property CodCifHCM_ivh() As String
            Get
                Return "CodCifHCM_ivh"
            End Get
        End Property
        Public ReadOnly Property CodInsPL_ivh() As String
            Get
                Return "CodInsPL_ivh"
            End Get
        End Property
        Public ReadOnly Property DtInicio_ivh() As String
            Get
                Return "DtInicio_ivh"
            End Get
        End Property
        Public ReadOnly Property DtFim_ivh() As String
            Get
                Return "DtFim_ivh"
            End Get
        End Property
        Public ReadOnly Property Empresa_ivh() As String
            Get
                Return "Empresa_ivh"
            End Get
        End Property
        Public ReadOnly Property Obra_ivh() As String
            Get
                Return "Obra_ivh"
            End Get
        End Property
        Public ReadOnly Property UsrAlteracao_ivh() As String
            Get
                Return "UsrAlteracao_ivh"
            End Get
        End Property
        Public ReadOnly Property DtAlteracao_ivh() As String
            Get
                Return "DtAlteracao_ivh"
            End Get
        End Property
        Public ReadOnly Property EstCargoHCM_ivh() As String
            Get
                Return "EstCargoHCM_ivh"
            End Get
        End Property
        Public ReadOnly Property CodCargoHCM_ivh() As String
            Get
                Return "CodCargoHCM_ivh"
            End Get
        End Property
        Public ReadOnly Property MesPlanejado_ivh() As String
            Get
                Return "MesPlanejado_ivh"
            End Get
        End Property
        Public ReadOnly Property ReplanejarAutomatico_ivh() As String
            Get
                Return "ReplanejarAutomatico_ivh"
            End Get
        End Property
    End Class
#End Region

#Region "Local class ColumnNames"
    ''' <summary>
    ''' These constants are the keys used across the file: by GetField, IsColumnNull and
    ''' SetColumnNull, by the where and aggregate parameters, and by the join-condition dictionary
    ''' lookups. Each value must equal the database column name, because the same text ends up in
    ''' SQL.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Num_ivh As String = "Num_ivh"
        Public Const CodCifHCM_ivh As String = "CodCifHCM_ivh"
        Public Const CodInsPL_ivh As String = "CodInsPL_ivh"
        Public Const DtInicio_ivh As String = "DtInicio_ivh"
        Public Const DtFim_ivh As String = "DtFim_ivh"
        Public Const Empresa_ivh As String = "Empresa_ivh"
        Public Const Obra_ivh As String = "Obra_ivh"
        Public Const UsrAlteracao_ivh As String = "UsrAlteracao_ivh"
        Public Const DtAlteracao_ivh As String = "DtAlteracao_ivh"
        Public Const EstCargoHCM_ivh As String = "EstCargoHCM_ivh"
        Public Const CodCargoHCM_ivh As String = "CodCargoHCM_ivh"
        Public Const MesPlanejado_ivh As String = "MesPlanejado_ivh"
        Public Const ReplanejarAutomatico_ivh As String = "ReplanejarAutomatico_ivh"
    End Class
#End Region

#Region "Private Fields"
    ''' <summary>
    ''' There is one MyFields per entity instance. Its slots start as Nothing and are handed to
    ''' GetField, together with the column name, on every typed property access.
    ''' </summary>
    Dim fields As New MyFields()
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, in the same order as ColumnNames. A new column
    ''' needs a slot here as well as entries in Parameters, ColumnNames, the COM names and
    ''' CreateParameters.
    ''' </summary>
    Private Class MyFields
        Public Property Num_ivh As UAUADODB.Field
        Public Property CodCifHCM_ivh As UAUADODB.Field
        Public Property CodInsPL_ivh As UAUADODB.Field
        Public Property DtInicio_ivh As UAUADODB.Field
        Public Property DtFim_ivh As UAUADODB.Field
        Public Property Empresa_ivh As UAUADODB.Field
        Public Property Obra_ivh As UAUADODB.Field
        Public Property UsrAlteracao_ivh As UAUADODB.Field
        Public Property DtAlteracao_ivh As UAUADODB.Field
        Public Property EstCargoHCM_ivh As UAUADODB.Field
        Public Property CodCargoHCM_ivh As UAUADODB.Field
        Public Property MesPlanejado_ivh As UAUADODB.Field
        Public Property ReplanejarAutomatico_ivh As UAUADODB.Field
    End Class
#End Region	

    ''' <summary>
    ''' QuerySource must be set before any load or command is built. LoadAll, LoadByPrimaryKey, the
    ''' insert and delete commands and every where parameter read it to name the table.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "InsumosVinculoHCM"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. A Nothing parameter list is passed because the plain SELECT
    ''' has no placeholders; the Boolean result comes straight from the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listaParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the SQL in three parts: the declaration text made from the parameter list, then
    ''' SELECT ... WHERE, then the key condition from GetWherePrimaryKey. The key value travels in
    ''' listaParametros, keyed by the Num_ivh parameter object, and is not placed inside the SQL
    ''' text. The method is Overridable, so a derived class can load by key in another way.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_ivh As Int32) As Boolean
        Dim listaParametros As New ListDictionary()
        Dim sqlWhere As String = ""
        listaParametros.Add(Parameters.Num_ivh, Num_ivh)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' sqlWhere is still empty at this point, so the text ends at the WHERE keyword and the
        ' condition is supplied only by the final concatenation.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' If the key condition were read before the SELECT line, it would appear there and again
        ' in the final call, giving the condition twice.
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sqlWhere, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' ww is a Static local in an instance method, so each entity instance keeps its own copy. The
    ''' first call creates it, and later calls on the same entity return that same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As InsumosVinculoHCMColumnNames
        Static ww As InsumosVinculoHCMColumnNames
        If ww Is Nothing Then
            ww = New InsumosVinculoHCMColumnNames()
        End If
        Return ww
    End Function

#Region "Properties"
    ''' <summary>
    ''' The typed accessors work on the current row of the loaded set. GetField receives this
    ''' column's MyFields slot and its name, and the base Get or Set helper converts to or from
    ''' Int32. A set changes only the row in memory; it reaches the database through the commands
    ''' built below. To tell a null column apart, use IsColumnNull or the s_ string form.
    ''' </summary>
    Public Overridable Property Num_ivh() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ivh, ColumnNames.Num_ivh))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ivh, ColumnNames.Num_ivh), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Short properties map to the SmallInt parameters; a Visual Basic Short spans -32768 to
    ''' 32767.
    ''' </summary>
    Public Overridable Property CodCifHCM_ivh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodCifHCM_ivh, ColumnNames.CodCifHCM_ivh))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodCifHCM_ivh, ColumnNames.CodCifHCM_ivh), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns are read and written through the base GetString and SetString helpers. The
    ''' width limits are those declared in Parameters.
    ''' </summary>
    Public Overridable Property CodInsPL_ivh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodInsPL_ivh, ColumnNames.CodInsPL_ivh))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodInsPL_ivh, ColumnNames.CodInsPL_ivh), Value)
        End Set
    End Property

    Public Overridable Property DtInicio_ivh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicio_ivh, ColumnNames.DtInicio_ivh))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtInicio_ivh, ColumnNames.DtInicio_ivh), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime cannot hold null, so a null DtFim_ivh must be found with IsColumnNull or
    ''' s_DtFim_ivh rather than by reading this property. AddNew(info) and GetInfoData both guard
    ''' this column that way.
    ''' </summary>
    Public Overridable Property DtFim_ivh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtFim_ivh, ColumnNames.DtFim_ivh))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtFim_ivh, ColumnNames.DtFim_ivh), Value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_ivh is optional: AddNew(info) and GetInfoData copy it only when it is not null.
    ''' </summary>
    Public Overridable Property Empresa_ivh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ivh, ColumnNames.Empresa_ivh))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ivh, ColumnNames.Empresa_ivh), Value)
        End Set
    End Property

    Public Overridable Property Obra_ivh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_ivh, ColumnNames.Obra_ivh))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_ivh, ColumnNames.Obra_ivh), Value)
        End Set
    End Property

    Public Overridable Property UsrAlteracao_ivh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlteracao_ivh, ColumnNames.UsrAlteracao_ivh))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlteracao_ivh, ColumnNames.UsrAlteracao_ivh), Value)
        End Set
    End Property

    ''' <summary>
    ''' DtAlteracao_ivh is required on every validated info object, so rows written through
    ''' AddNew(info) always carry a value here.
    ''' </summary>
    Public Overridable Property DtAlteracao_ivh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_ivh, ColumnNames.DtAlteracao_ivh))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_ivh, ColumnNames.DtAlteracao_ivh), Value)
        End Set
    End Property

    Public Overridable Property EstCargoHCM_ivh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EstCargoHCM_ivh, ColumnNames.EstCargoHCM_ivh))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EstCargoHCM_ivh, ColumnNames.EstCargoHCM_ivh), Value)
        End Set
    End Property

    Public Overridable Property CodCargoHCM_ivh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCargoHCM_ivh, ColumnNames.CodCargoHCM_ivh))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCargoHCM_ivh, ColumnNames.CodCargoHCM_ivh), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte spans 0 to 255, the same range as the TinyInt parameter. AddNew(info) and GetInfoData
    ''' copy this column with no null check, unlike the optional columns.
    ''' </summary>
    Public Overridable Property MesPlanejado_ivh() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.MesPlanejado_ivh, ColumnNames.MesPlanejado_ivh))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.MesPlanejado_ivh, ColumnNames.MesPlanejado_ivh), Value)
        End Set
    End Property

    ''' <summary>
    ''' Like MesPlanejado_ivh, this flag is copied with no null check by AddNew(info) and
    ''' GetInfoData.
    ''' </summary>
    Public Overridable Property ReplanejarAutomatico_ivh() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ReplanejarAutomatico_ivh, ColumnNames.ReplanejarAutomatico_ivh))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ReplanejarAutomatico_ivh, ColumnNames.ReplanejarAutomatico_ivh), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' This is the text form of the column. The getter returns String.Empty for a null column
    ''' instead of a converted value, and the setter turns String.Empty into a database null. In
    ''' Visual Basic, Nothing compares equal to String.Empty with =, so assigning Nothing also nulls
    ''' the column. Any other text goes through the base SetIntegerAsString and is then stored
    ''' through the typed property, so that helper's conversion rules apply.
    ''' </summary>
    Public Overridable Property s_Num_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ivh, ColumnNames.Num_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            ' For example, s_Num_ivh = "" nulls the column, while s_Num_ivh = "42" passes through
            ' SetIntegerAsString and then the Num_ivh setter.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_ivh)
            Else
                Me.Num_ivh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Short text forms use GetShortAsString and SetShortAsString, in the same way as
    ''' s_Num_ivh.
    ''' </summary>
    Public Overridable Property s_CodCifHCM_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodCifHCM_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodCifHCM_ivh, ColumnNames.CodCifHCM_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodCifHCM_ivh)
            Else
                Me.CodCifHCM_ivh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the text form differs from the typed property only for empty input: ""
    ''' here stores null, while CodInsPL_ivh = "" goes to SetString unchanged.
    ''' </summary>
    Public Overridable Property s_CodInsPL_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodInsPL_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodInsPL_ivh, ColumnNames.CodInsPL_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodInsPL_ivh)
            Else
                Me.CodInsPL_ivh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is formatted and parsed by the base date helpers, so the text follows their rules
    ''' and not a format fixed in this file.
    ''' </summary>
    Public Overridable Property s_DtInicio_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtInicio_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtInicio_ivh, ColumnNames.DtInicio_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DtInicio_ivh)
            Else
                Me.DtInicio_ivh = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtFim_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtFim_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtFim_ivh, ColumnNames.DtFim_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DtFim_ivh)
            Else
                Me.DtFim_ivh = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ivh, ColumnNames.Empresa_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_ivh)
            Else
                Me.Empresa_ivh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ivh, ColumnNames.Obra_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_ivh)
            Else
                Me.Obra_ivh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlteracao_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlteracao_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlteracao_ivh, ColumnNames.UsrAlteracao_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlteracao_ivh)
            Else
                Me.UsrAlteracao_ivh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtAlteracao_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtAlteracao_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_ivh, ColumnNames.DtAlteracao_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DtAlteracao_ivh)
            Else
                Me.DtAlteracao_ivh = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EstCargoHCM_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.EstCargoHCM_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EstCargoHCM_ivh, ColumnNames.EstCargoHCM_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.EstCargoHCM_ivh)
            Else
                Me.EstCargoHCM_ivh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCargoHCM_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodCargoHCM_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargoHCM_ivh, ColumnNames.CodCargoHCM_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodCargoHCM_ivh)
            Else
                Me.CodCargoHCM_ivh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text for this Byte column goes through SetByteAsString before the Byte setter, so the result
    ''' is bound to the 0 to 255 range.
    ''' </summary>
    Public Overridable Property s_MesPlanejado_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.MesPlanejado_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.MesPlanejado_ivh, ColumnNames.MesPlanejado_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.MesPlanejado_ivh)
            Else
                Me.MesPlanejado_ivh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Boolean text form uses GetBooleanAsString and SetBooleanAsString. An empty string stores
    ''' null, not False.
    ''' </summary>
    Public Overridable Property s_ReplanejarAutomatico_ivh() As String
        Get
            If Me.IsColumnNull(ColumnNames.ReplanejarAutomatico_ivh) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReplanejarAutomatico_ivh, ColumnNames.ReplanejarAutomatico_ivh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ReplanejarAutomatico_ivh)
            Else
                Me.ReplanejarAutomatico_ivh = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query, with one cached WhereParameter per column.
    ''' The first read of a column property creates the parameter through TearOff and registers it.
    ''' Later reads return the same object without adding another, so repeated reads all refer to
    ''' one condition. Conditions stay registered until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
		
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The TearOff instance is created once per WhereClause and then reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, each read here creates and registers a new
		''' Equal condition. Reading TearOff.Obra_ivh twice therefore adds two conditions on
		''' Obra_ivh, which allows more than one condition on the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub		

			
			Public ReadOnly Property Num_ivh() As WhereParameter
				Get
					' Each tear-off starts with the Equal operand and the column's own parameter.
					' It is added under the entity's QuerySource, so it applies to this table.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ivh, Parameters.Num_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CodCifHCM_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCifHCM_ivh, Parameters.CodCifHCM_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CodInsPL_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsPL_ivh, Parameters.CodInsPL_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DtInicio_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtInicio_ivh, Parameters.DtInicio_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DtFim_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtFim_ivh, Parameters.DtFim_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Empresa_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ivh, Parameters.Empresa_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Obra_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ivh, Parameters.Obra_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property UsrAlteracao_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlteracao_ivh, Parameters.UsrAlteracao_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DtAlteracao_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_ivh, Parameters.DtAlteracao_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property EstCargoHCM_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EstCargoHCM_ivh, Parameters.EstCargoHCM_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CodCargoHCM_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargoHCM_ivh, Parameters.CodCargoHCM_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property MesPlanejado_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MesPlanejado_ivh, Parameters.MesPlanejado_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ReplanejarAutomatico_ivh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ReplanejarAutomatico_ivh, Parameters.ReplanejarAutomatico_ivh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			


			''' <summary>
			''' This is the owning WhereClause; through it the tear-off reaches the entity and its
			''' Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End region	

		''' <summary>
		''' Caches the first tear-off result. After WhereClauseReset the field is Nothing again, so
		''' the next read registers a fresh condition.
		''' </summary>
		Public ReadOnly Property Num_ivh() As WhereParameter 
			Get
				If _Num_ivh_W Is Nothing Then
					_Num_ivh_W = TearOff.Num_ivh
				End If
				Return _Num_ivh_W
			End Get
		End Property

		Public ReadOnly Property CodCifHCM_ivh() As WhereParameter 
			Get
				If _CodCifHCM_ivh_W Is Nothing Then
					_CodCifHCM_ivh_W = TearOff.CodCifHCM_ivh
				End If
				Return _CodCifHCM_ivh_W
			End Get
		End Property

		Public ReadOnly Property CodInsPL_ivh() As WhereParameter 
			Get
				If _CodInsPL_ivh_W Is Nothing Then
					_CodInsPL_ivh_W = TearOff.CodInsPL_ivh
				End If
				Return _CodInsPL_ivh_W
			End Get
		End Property

		Public ReadOnly Property DtInicio_ivh() As WhereParameter 
			Get
				If _DtInicio_ivh_W Is Nothing Then
					_DtInicio_ivh_W = TearOff.DtInicio_ivh
				End If
				Return _DtInicio_ivh_W
			End Get
		End Property

		Public ReadOnly Property DtFim_ivh() As WhereParameter 
			Get
				If _DtFim_ivh_W Is Nothing Then
					_DtFim_ivh_W = TearOff.DtFim_ivh
				End If
				Return _DtFim_ivh_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ivh() As WhereParameter 
			Get
				If _Empresa_ivh_W Is Nothing Then
					_Empresa_ivh_W = TearOff.Empresa_ivh
				End If
				Return _Empresa_ivh_W
			End Get
		End Property

		Public ReadOnly Property Obra_ivh() As WhereParameter 
			Get
				If _Obra_ivh_W Is Nothing Then
					_Obra_ivh_W = TearOff.Obra_ivh
				End If
				Return _Obra_ivh_W
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ivh() As WhereParameter 
			Get
				If _UsrAlteracao_ivh_W Is Nothing Then
					_UsrAlteracao_ivh_W = TearOff.UsrAlteracao_ivh
				End If
				Return _UsrAlteracao_ivh_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ivh() As WhereParameter 
			Get
				If _DtAlteracao_ivh_W Is Nothing Then
					_DtAlteracao_ivh_W = TearOff.DtAlteracao_ivh
				End If
				Return _DtAlteracao_ivh_W
			End Get
		End Property

		Public ReadOnly Property EstCargoHCM_ivh() As WhereParameter 
			Get
				If _EstCargoHCM_ivh_W Is Nothing Then
					_EstCargoHCM_ivh_W = TearOff.EstCargoHCM_ivh
				End If
				Return _EstCargoHCM_ivh_W
			End Get
		End Property

		Public ReadOnly Property CodCargoHCM_ivh() As WhereParameter 
			Get
				If _CodCargoHCM_ivh_W Is Nothing Then
					_CodCargoHCM_ivh_W = TearOff.CodCargoHCM_ivh
				End If
				Return _CodCargoHCM_ivh_W
			End Get
		End Property

		Public ReadOnly Property MesPlanejado_ivh() As WhereParameter 
			Get
				If _MesPlanejado_ivh_W Is Nothing Then
					_MesPlanejado_ivh_W = TearOff.MesPlanejado_ivh
				End If
				Return _MesPlanejado_ivh_W
			End Get
		End Property

		Public ReadOnly Property ReplanejarAutomatico_ivh() As WhereParameter 
			Get
				If _ReplanejarAutomatico_ivh_W Is Nothing Then
					_ReplanejarAutomatico_ivh_W = TearOff.ReplanejarAutomatico_ivh
				End If
				Return _ReplanejarAutomatico_ivh_W
			End Get
		End Property


		''' <summary>
		''' These caches back the column properties above; they are all cleared together by
		''' WhereClauseReset.
		''' </summary>
		Private _Num_ivh_W As WhereParameter = Nothing
		Private _CodCifHCM_ivh_W As WhereParameter = Nothing
		Private _CodInsPL_ivh_W As WhereParameter = Nothing
		Private _DtInicio_ivh_W As WhereParameter = Nothing
		Private _DtFim_ivh_W As WhereParameter = Nothing
		Private _Empresa_ivh_W As WhereParameter = Nothing
		Private _Obra_ivh_W As WhereParameter = Nothing
		Private _UsrAlteracao_ivh_W As WhereParameter = Nothing
		Private _DtAlteracao_ivh_W As WhereParameter = Nothing
		Private _EstCargoHCM_ivh_W As WhereParameter = Nothing
		Private _CodCargoHCM_ivh_W As WhereParameter = Nothing
		Private _MesPlanejado_ivh_W As WhereParameter = Nothing
		Private _ReplanejarAutomatico_ivh_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides: the cached fields and the parameters already on the Query. Flushing
		''' only the Query would leave cached objects that the properties keep returning without
		''' registering them again. Clearing only the fields would leave the old conditions in the
		''' Query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_ivh_W = Nothing
		_CodCifHCM_ivh_W = Nothing
		_CodInsPL_ivh_W = Nothing
		_DtInicio_ivh_W = Nothing
		_DtFim_ivh_W = Nothing
		_Empresa_ivh_W = Nothing
		_Obra_ivh_W = Nothing
		_UsrAlteracao_ivh_W = Nothing
		_DtAlteracao_ivh_W = Nothing
		_EstCargoHCM_ivh_W = Nothing
		_CodCargoHCM_ivh_W = Nothing
		_MesPlanejado_ivh_W = Nothing
		_ReplanejarAutomatico_ivh_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' This is the entity whose Query receives the conditions. The Where property passes the
		''' owning entity when it creates the clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter		
    End Class	

    ''' <summary>
    ''' There is one WhereClause per entity, created on first use. A second WhereClause would have
    ''' empty caches of its own and register duplicate conditions on the same Query.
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
    ''' Follows the same pattern as WhereClause, for aggregate columns. The cached properties
    ''' register one AggregateParameter per column on the Query, TearOff registers a new one on
    ''' every read, and AggregateClauseReset clears both the caches and the Query's aggregate list.
    ''' Unlike where parameters, these are added without the QuerySource table name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
  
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

		#Region "AggregateParameter TearOff's"
            ''' <summary>
            ''' Every read here creates an AggregateParameter from the column name and its parameter
            ''' and appends it to the Query; nothing is looked up or reused.
            ''' </summary>
            <ComVisible(False)> Public class TearOffAggregateParameter

                Public Sub New(ByVal clause As AggregateClause)
                    Me._clause = clause
                End Sub
		
                Public ReadOnly Property Num_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ivh, Parameters.Num_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodCifHCM_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCifHCM_ivh, Parameters.CodCifHCM_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodInsPL_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsPL_ivh, Parameters.CodInsPL_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DtInicio_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicio_ivh, Parameters.DtInicio_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DtFim_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtFim_ivh, Parameters.DtFim_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Empresa_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ivh, Parameters.Empresa_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Obra_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ivh, Parameters.Obra_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAlteracao_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlteracao_ivh, Parameters.UsrAlteracao_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DtAlteracao_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_ivh, Parameters.DtAlteracao_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property EstCargoHCM_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EstCargoHCM_ivh, Parameters.EstCargoHCM_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodCargoHCM_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargoHCM_ivh, Parameters.CodCargoHCM_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property MesPlanejado_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesPlanejado_ivh, Parameters.MesPlanejado_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ReplanejarAutomatico_ivh() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReplanejarAutomatico_ivh, Parameters.ReplanejarAutomatico_ivh)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

			
                Private _clause as AggregateClause
            End Class
        #End Region	

        ''' <summary>
        ''' Returns the aggregate registered on the first read. Later reads add nothing until
        ''' AggregateClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_ivh() As AggregateParameter 
            Get
                If _Num_ivh_W Is Nothing Then
                    _Num_ivh_W = TearOff.Num_ivh
                End If
                Return _Num_ivh_W
            End Get
        End Property

        Public ReadOnly Property CodCifHCM_ivh() As AggregateParameter 
            Get
                If _CodCifHCM_ivh_W Is Nothing Then
                    _CodCifHCM_ivh_W = TearOff.CodCifHCM_ivh
                End If
                Return _CodCifHCM_ivh_W
            End Get
        End Property

        Public ReadOnly Property CodInsPL_ivh() As AggregateParameter 
            Get
                If _CodInsPL_ivh_W Is Nothing Then
                    _CodInsPL_ivh_W = TearOff.CodInsPL_ivh
                End If
                Return _CodInsPL_ivh_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_ivh() As AggregateParameter 
            Get
                If _DtInicio_ivh_W Is Nothing Then
                    _DtInicio_ivh_W = TearOff.DtInicio_ivh
                End If
                Return _DtInicio_ivh_W
            End Get
        End Property

        Public ReadOnly Property DtFim_ivh() As AggregateParameter 
            Get
                If _DtFim_ivh_W Is Nothing Then
                    _DtFim_ivh_W = TearOff.DtFim_ivh
                End If
                Return _DtFim_ivh_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ivh() As AggregateParameter 
            Get
                If _Empresa_ivh_W Is Nothing Then
                    _Empresa_ivh_W = TearOff.Empresa_ivh
                End If
                Return _Empresa_ivh_W
            End Get
        End Property

        Public ReadOnly Property Obra_ivh() As AggregateParameter 
            Get
                If _Obra_ivh_W Is Nothing Then
                    _Obra_ivh_W = TearOff.Obra_ivh
                End If
                Return _Obra_ivh_W
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_ivh() As AggregateParameter 
            Get
                If _UsrAlteracao_ivh_W Is Nothing Then
                    _UsrAlteracao_ivh_W = TearOff.UsrAlteracao_ivh
                End If
                Return _UsrAlteracao_ivh_W
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_ivh() As AggregateParameter 
            Get
                If _DtAlteracao_ivh_W Is Nothing Then
                    _DtAlteracao_ivh_W = TearOff.DtAlteracao_ivh
                End If
                Return _DtAlteracao_ivh_W
            End Get
        End Property

        Public ReadOnly Property EstCargoHCM_ivh() As AggregateParameter 
            Get
                If _EstCargoHCM_ivh_W Is Nothing Then
                    _EstCargoHCM_ivh_W = TearOff.EstCargoHCM_ivh
                End If
                Return _EstCargoHCM_ivh_W
            End Get
        End Property

        Public ReadOnly Property CodCargoHCM_ivh() As AggregateParameter 
            Get
                If _CodCargoHCM_ivh_W Is Nothing Then
                    _CodCargoHCM_ivh_W = TearOff.CodCargoHCM_ivh
                End If
                Return _CodCargoHCM_ivh_W
            End Get
        End Property

        Public ReadOnly Property MesPlanejado_ivh() As AggregateParameter 
            Get
                If _MesPlanejado_ivh_W Is Nothing Then
                    _MesPlanejado_ivh_W = TearOff.MesPlanejado_ivh
                End If
                Return _MesPlanejado_ivh_W
            End Get
        End Property

        Public ReadOnly Property ReplanejarAutomatico_ivh() As AggregateParameter 
            Get
                If _ReplanejarAutomatico_ivh_W Is Nothing Then
                    _ReplanejarAutomatico_ivh_W = TearOff.ReplanejarAutomatico_ivh
                End If
                Return _ReplanejarAutomatico_ivh_W
            End Get
        End Property

        ''' <summary>
        ''' These caches back the aggregate properties and are cleared only by AggregateClauseReset.
        ''' </summary>
        Private _Num_ivh_W As AggregateParameter = Nothing
        Private _CodCifHCM_ivh_W As AggregateParameter = Nothing
        Private _CodInsPL_ivh_W As AggregateParameter = Nothing
        Private _DtInicio_ivh_W As AggregateParameter = Nothing
        Private _DtFim_ivh_W As AggregateParameter = Nothing
        Private _Empresa_ivh_W As AggregateParameter = Nothing
        Private _Obra_ivh_W As AggregateParameter = Nothing
        Private _UsrAlteracao_ivh_W As AggregateParameter = Nothing
        Private _DtAlteracao_ivh_W As AggregateParameter = Nothing
        Private _EstCargoHCM_ivh_W As AggregateParameter = Nothing
        Private _CodCargoHCM_ivh_W As AggregateParameter = Nothing
        Private _MesPlanejado_ivh_W As AggregateParameter = Nothing
        Private _ReplanejarAutomatico_ivh_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the caches and then flushes the Query's aggregates, for the same reason
        ''' WhereClauseReset clears both sides.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_ivh_W = Nothing
        _CodCifHCM_ivh_W = Nothing
        _CodInsPL_ivh_W = Nothing
        _DtInicio_ivh_W = Nothing
        _DtFim_ivh_W = Nothing
        _Empresa_ivh_W = Nothing
        _Obra_ivh_W = Nothing
        _UsrAlteracao_ivh_W = Nothing
        _DtAlteracao_ivh_W = Nothing
        _EstCargoHCM_ivh_W = Nothing
        _CodCargoHCM_ivh_W = Nothing
        _MesPlanejado_ivh_W = Nothing
        _ReplanejarAutomatico_ivh_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter		
    End Class	

    ''' <summary>
    ''' This clause is created once per entity. Its caches, and what it has registered on the Query,
    ''' last until AggregateClauseReset.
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

	''' <summary>
	''' Builds a text command whose column list and ? placeholders come from the parameters
	''' CreateParameters appended, minus Num_ivh. Num_ivh becomes an output parameter bound to the
	''' final ?, which receives SCOPE_IDENTITY(), so the new key comes back through it. For two
	''' columns A and B the text would read INSERT INTO [InsumosVinculoHCM] ([A],[B]) VALUES (?,?)
	''' SELECT ? = SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command =  new UAUADODB.CommandClass()

		Dim sql as StringBuilder = new StringBuilder()
		Dim values as StringBuilder = new StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		Dim param as UAUADODB.Parameter

		' ADO binds ? markers by their position in the Parameters collection. The placeholders are
		' therefore written in the same order as CreateParameters appended them, leaving out only
		' the key column.
		For Each param In cmd.Parameters
			if Not param.Name = Parameters.Num_ivh.Name Then
				sql.Append("[")
				' The column name is the parameter name with '@' removed; for example, @Obra_ivh
				' becomes [Obra_ivh].
				sql.Append(param.Name.Replace("@",""))
				sql.Append("],")
				values.Append("?,")            
			End If
		Next

		Dim sqlIdentity as UAUADODB.Parameter = New UAUADODB.ParameterClass()

		' The output direction lines up with the last ? only because CreateParameters appends
		' Num_ivh after every other parameter.
		cmd.Parameters(Parameters.Num_ivh.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma left by the loop, so "[A],[B]," becomes
		' "[A],[B]". The loop always adds twelve columns here, so neither builder is empty when it
		' is trimmed.
		cmd.CommandText = String.Format(
			"INSERT INTO [{0}] ({1}) VALUES ({2}) " &
			" SELECT {3} = SCOPE_IDENTITY() " &
			" ", New Object() {
				Me.QuerySource,
				sql.ToString(0, sql.Length - 1),
				values.ToString(0, values.Length - 1),
				"?"
		})

		Return cmd
	End Function

	''' <summary>
	''' Uses the same thirteen parameters as the insert, with Num_ivh last, and leaves the SQL text
	''' to the base GetSQLUpdate. The order set in CreateParameters is therefore what that method
	''' receives.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command  = new UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is bound. The text is the declaration prefix from
	''' CriaDeclaracaoParametros followed by DELETE with the base key condition, so a delete needs
	''' nothing but Num_ivh set.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlbFilters as StringBuilder = new StringBuilder()

		Dim cmd as UAUADODB.Command  = new UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Num_ivh)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The += keeps the declaration text in front of the DELETE statement, in the same order
		' LoadByPrimaryKey uses for its SELECT.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	End Function
	
	''' <summary>
	''' Appends every column parameter in one fixed order, with Num_ivh last. The insert command
	''' relies on that order to match its ? markers, and on Num_ivh being last for the identity
	''' output. A new column must therefore go before Num_ivh, and also into ColumnNames, MyFields
	''' and the property sets.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command) 
		cmd.Parameters.Append(Parameters.CodCifHCM_ivh)
		cmd.Parameters.Append(Parameters.CodInsPL_ivh)
		cmd.Parameters.Append(Parameters.DtInicio_ivh)
		cmd.Parameters.Append(Parameters.DtFim_ivh)
		cmd.Parameters.Append(Parameters.Empresa_ivh)
		cmd.Parameters.Append(Parameters.Obra_ivh)
		cmd.Parameters.Append(Parameters.UsrAlteracao_ivh)
		cmd.Parameters.Append(Parameters.DtAlteracao_ivh)
		cmd.Parameters.Append(Parameters.EstCargoHCM_ivh)
		cmd.Parameters.Append(Parameters.CodCargoHCM_ivh)
		cmd.Parameters.Append(Parameters.MesPlanejado_ivh)
		cmd.Parameters.Append(Parameters.ReplanejarAutomatico_ivh)
		cmd.Parameters.Append(Parameters.Num_ivh)
	End Sub

	''' <summary>
	''' The base class asks for these names. The list has a single entry, so the key is the one
	''' column Num_ivh, spelled as in ColumnNames.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_ivh"}
	End Function
	
	''' <summary>
	''' Naming Num_ivh as the identity column agrees with the insert command, which leaves it out of
	''' the column list and reads it back from SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_ivh"
	End Function
		
    ''' <summary>
    ''' This moves the cursor by rewinding and stepping forward, so the cost grows with Index. Index
    ''' is zero based: with RowCount 5, Index 2 takes two MoveNext calls and lands on the third row.
    ''' Any Index of 0 or less stays on the first row. An Index of 5 or more steps RowCount - 1
    ''' times, which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        ' With an empty set RowCount is 0, so any Index of 0 or more takes this branch. The loop
        ' from 0 To -2 then does not run, and only Rewind is called.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs from 0 to RowCount - 2, which is RowCount - 1 steps; with RowCount 1
            ' it runs zero times and stays on the only row.
            For i As Int32 = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
            Return
        Else
            Me.Rewind()
            For i As Int32 = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Wraps one JoinParameter of the query and hands out join conditions keyed by column name in
    ''' its JoinConditions dictionary. The column properties cache the condition the tear-off
    ''' returns, and the tear-off itself reuses any condition already stored under that name. Each
    ''' column therefore gets at most one condition per join. AddResultColumn and ClearResultColumn
    ''' pass straight through to the JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

		#Region "JoinCondition"
		
		''' <summary>
		''' Caches the condition on first read. Because the tear-off also finds an existing
		''' condition by name, a fresh JoinClause for the same alias returns the same condition
		''' object.
		''' </summary>
		Public ReadOnly Property Num_ivh() As JoinCondition
			Get
				If _Num_ivh_J Is Nothing Then
					_Num_ivh_J = TearOff.Num_ivh
				End If
				Return _Num_ivh_J
			End Get
		End Property

		Public ReadOnly Property CodCifHCM_ivh() As JoinCondition
			Get
				If _CodCifHCM_ivh_J Is Nothing Then
					_CodCifHCM_ivh_J = TearOff.CodCifHCM_ivh
				End If
				Return _CodCifHCM_ivh_J
			End Get
		End Property

		Public ReadOnly Property CodInsPL_ivh() As JoinCondition
			Get
				If _CodInsPL_ivh_J Is Nothing Then
					_CodInsPL_ivh_J = TearOff.CodInsPL_ivh
				End If
				Return _CodInsPL_ivh_J
			End Get
		End Property

		Public ReadOnly Property DtInicio_ivh() As JoinCondition
			Get
				If _DtInicio_ivh_J Is Nothing Then
					_DtInicio_ivh_J = TearOff.DtInicio_ivh
				End If
				Return _DtInicio_ivh_J
			End Get
		End Property

		Public ReadOnly Property DtFim_ivh() As JoinCondition
			Get
				If _DtFim_ivh_J Is Nothing Then
					_DtFim_ivh_J = TearOff.DtFim_ivh
				End If
				Return _DtFim_ivh_J
			End Get
		End Property

		Public ReadOnly Property Empresa_ivh() As JoinCondition
			Get
				If _Empresa_ivh_J Is Nothing Then
					_Empresa_ivh_J = TearOff.Empresa_ivh
				End If
				Return _Empresa_ivh_J
			End Get
		End Property

		Public ReadOnly Property Obra_ivh() As JoinCondition
			Get
				If _Obra_ivh_J Is Nothing Then
					_Obra_ivh_J = TearOff.Obra_ivh
				End If
				Return _Obra_ivh_J
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ivh() As JoinCondition
			Get
				If _UsrAlteracao_ivh_J Is Nothing Then
					_UsrAlteracao_ivh_J = TearOff.UsrAlteracao_ivh
				End If
				Return _UsrAlteracao_ivh_J
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ivh() As JoinCondition
			Get
				If _DtAlteracao_ivh_J Is Nothing Then
					_DtAlteracao_ivh_J = TearOff.DtAlteracao_ivh
				End If
				Return _DtAlteracao_ivh_J
			End Get
		End Property

		Public ReadOnly Property EstCargoHCM_ivh() As JoinCondition
			Get
				If _EstCargoHCM_ivh_J Is Nothing Then
					_EstCargoHCM_ivh_J = TearOff.EstCargoHCM_ivh
				End If
				Return _EstCargoHCM_ivh_J
			End Get
		End Property

		Public ReadOnly Property CodCargoHCM_ivh() As JoinCondition
			Get
				If _CodCargoHCM_ivh_J Is Nothing Then
					_CodCargoHCM_ivh_J = TearOff.CodCargoHCM_ivh
				End If
				Return _CodCargoHCM_ivh_J
			End Get
		End Property

		Public ReadOnly Property MesPlanejado_ivh() As JoinCondition
			Get
				If _MesPlanejado_ivh_J Is Nothing Then
					_MesPlanejado_ivh_J = TearOff.MesPlanejado_ivh
				End If
				Return _MesPlanejado_ivh_J
			End Get
		End Property

		Public ReadOnly Property ReplanejarAutomatico_ivh() As JoinCondition
			Get
				If _ReplanejarAutomatico_ivh_J Is Nothing Then
					_ReplanejarAutomatico_ivh_J = TearOff.ReplanejarAutomatico_ivh
				End If
				Return _ReplanejarAutomatico_ivh_J
			End Get
		End Property

		#End Region	
		
		''' <summary>
		''' JoinsProxy creates a new JoinClause on each lookup, so the _J caches last only as long
		''' as that wrapper. The conditions themselves stay in the JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created once per JoinClause around the same JoinParameter, so all tear-offs of this
		''' wrapper write into the same dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result, by name; the name is passed on as
		''' given.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This method is Protected, so only this class or a derived one can call it. It empties
		''' the dictionary and the caches together, so no cached property keeps returning a
		''' condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_ivh_J = Nothing
			_CodCifHCM_ivh_J = Nothing
			_CodInsPL_ivh_J = Nothing
			_DtInicio_ivh_J = Nothing
			_DtFim_ivh_J = Nothing
			_Empresa_ivh_J = Nothing
			_Obra_ivh_J = Nothing
			_UsrAlteracao_ivh_J = Nothing
			_DtAlteracao_ivh_J = Nothing
			_EstCargoHCM_ivh_J = Nothing
			_CodCargoHCM_ivh_J = Nothing
			_MesPlanejado_ivh_J = Nothing
			_ReplanejarAutomatico_ivh_J = Nothing
		End Sub

		''' <summary>
		''' Keys the condition by the bare column name when FromJoinClause is Nothing, or by
		''' [alias].[column] of the other join when one is given. With alias J2 and
		''' Parameters.Obra_ivh, the key is [J2].[Obra_ivh]. An existing condition under that key is
		''' returned unchanged, so Operand has an effect only when the condition is first created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim nomeColuna As String
			If FromJoinClause Is Nothing Then
				nomeColuna = ColumnParameter.Name.Replace("@", "")
			Else
				nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
				condicao = _joinparameter.JoinConditions.Item(nomeColuna)
			Else
				condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condicao)
			End If
			Return condicao
		End Function
		
		''' <summary>
		''' Looks up the column name in JoinConditions first, so reading a property twice returns
		''' the same condition instead of adding a second one. New conditions use Equal and carry
		''' the table name InsumosVinculoHCM.
		''' </summary>
		<ComVisible(False)> Public class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			
			Public ReadOnly Property Num_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The key checked here is the bare column name. A condition added through
					' AddJoinCondition with another clause is stored under [alias].[column] and is
					' not found by this lookup.
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ivh)) Then				
						where = new JoinCondition(ColumnNames.Num_ivh, Parameters.Num_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.Num_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCifHCM_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCifHCM_ivh)) Then				
						where = new JoinCondition(ColumnNames.CodCifHCM_ivh, Parameters.CodCifHCM_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.CodCifHCM_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodInsPL_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodInsPL_ivh)) Then				
						where = new JoinCondition(ColumnNames.CodInsPL_ivh, Parameters.CodInsPL_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.CodInsPL_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtInicio_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtInicio_ivh)) Then				
						where = new JoinCondition(ColumnNames.DtInicio_ivh, Parameters.DtInicio_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.DtInicio_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtFim_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtFim_ivh)) Then				
						where = new JoinCondition(ColumnNames.DtFim_ivh, Parameters.DtFim_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.DtFim_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ivh)) Then				
						where = new JoinCondition(ColumnNames.Empresa_ivh, Parameters.Empresa_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ivh)) Then				
						where = new JoinCondition(ColumnNames.Obra_ivh, Parameters.Obra_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.Obra_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlteracao_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlteracao_ivh)) Then				
						where = new JoinCondition(ColumnNames.UsrAlteracao_ivh, Parameters.UsrAlteracao_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.UsrAlteracao_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_ivh)) Then				
						where = new JoinCondition(ColumnNames.DtAlteracao_ivh, Parameters.DtAlteracao_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.DtAlteracao_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EstCargoHCM_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.EstCargoHCM_ivh)) Then				
						where = new JoinCondition(ColumnNames.EstCargoHCM_ivh, Parameters.EstCargoHCM_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.EstCargoHCM_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargoHCM_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargoHCM_ivh)) Then				
						where = new JoinCondition(ColumnNames.CodCargoHCM_ivh, Parameters.CodCargoHCM_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.CodCargoHCM_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property MesPlanejado_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.MesPlanejado_ivh)) Then				
						where = new JoinCondition(ColumnNames.MesPlanejado_ivh, Parameters.MesPlanejado_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.MesPlanejado_ivh)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ReplanejarAutomatico_ivh() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ReplanejarAutomatico_ivh)) Then				
						where = new JoinCondition(ColumnNames.ReplanejarAutomatico_ivh, Parameters.ReplanejarAutomatico_ivh,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"InsumosVinculoHCM")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.ReplanejarAutomatico_ivh)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the JoinParameter whose dictionary every property of the tear-off reads and
			''' fills.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		Private _tearOff As TearOffJoinParameter

  
	  ''' <summary>
	  ''' These cached conditions are the ones the column properties return, and all of them are
	  ''' reset by ClearJoinConditions.
	  ''' </summary>
	  Private _Num_ivh_J As JoinCondition = Nothing

	  Private _CodCifHCM_ivh_J As JoinCondition = Nothing

	  Private _CodInsPL_ivh_J As JoinCondition = Nothing

	  Private _DtInicio_ivh_J As JoinCondition = Nothing

	  Private _DtFim_ivh_J As JoinCondition = Nothing

	  Private _Empresa_ivh_J As JoinCondition = Nothing

	  Private _Obra_ivh_J As JoinCondition = Nothing

	  Private _UsrAlteracao_ivh_J As JoinCondition = Nothing

	  Private _DtAlteracao_ivh_J As JoinCondition = Nothing

	  Private _EstCargoHCM_ivh_J As JoinCondition = Nothing

	  Private _CodCargoHCM_ivh_J As JoinCondition = Nothing

	  Private _MesPlanejado_ivh_J As JoinCondition = Nothing

	  Private _ReplanejarAutomatico_ivh_J As JoinCondition = Nothing

      ''' <summary>
      ''' This is the JoinParameter that JoinsProxy found for the alias; every condition and result
      ''' column of this clause is stored on it.
      ''' </summary>
      Private _joinparameter As JoinParameter
	End Class

    ''' <summary>
    ''' A list of join parameters keyed by joined alias. The indexer returns a new JoinClause around
    ''' the stored JoinParameter, or Nothing when the alias is not present, so callers must check
    ''' for Nothing before use.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias yields Nothing rather than
                ' reaching the base indexer.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created once per entity and registered with Query.SetJoins only on that first
    ''' read, so every join on this entity should go through this same property.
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
    ''' This is the single validation entry used by AddNew(info), Insert and Alter. It runs the
    ''' not-null check, and any exception passes to the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInsumosVinculoHCMInfo As InsumosVinculoHCMInfo)
        Try
            ValidaDadosNotNull(objInsumosVinculoHCMInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_ivh As Int32)
    End Sub

    ''' <summary>
    ''' Checks the four required columns: CodInsPL_ivh, DtInicio_ivh, UsrAlteracao_ivh and
    ''' DtAlteracao_ivh. It gathers every missing name before throwing once, so the message lists
    ''' them all, each followed by a comma. With both strings missing, the list is
    ''' "CodInsPL_ivh,UsrAlteracao_ivh,". An empty string passes, since only Nothing is tested.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInsumosvinculoHCMInfo As InsumosVinculoHCMInfo)
        Dim strError As String = ""
		try
			'CodInsPL_ivh -> string
			if  objInsumosVinculoHCMInfo.CodInsPL_ivh Is Nothing then 
				strError += "CodInsPL_ivh,"
			end if
			'DtInicio_ivh -> DateTime
			if  objInsumosVinculoHCMInfo.DtInicio_ivh = CDate("#12:00:00 AM#") then 
				strError += "DtInicio_ivh,"
			end if
			'UsrAlteracao_ivh -> string
			if  objInsumosVinculoHCMInfo.UsrAlteracao_ivh Is Nothing then 
				strError += "UsrAlteracao_ivh,"
			end if
			'DtAlteracao_ivh -> DateTime
			if  objInsumosVinculoHCMInfo.DtAlteracao_ivh = CDate("#12:00:00 AM#") then 
				strError += "DtAlteracao_ivh,"
			end if
			' Nothing is thrown while strError is still empty, so a valid info returns normally
			' with no exception.
			If strError <> "" Then
				' ExceptionValoresInvalidos receives the comma-terminated list of missing column
				' names as its second argument.
				Throw New ExceptionValoresInvalidos("", strError)	
			End if
		Catch ex As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Adds to or updates the loaded rows rather than always appending. When rows are loaded, it
    ''' first searches for the info's key, and a new row is added only if the search ends at EOF;
    ''' otherwise the values below are written to the row the search left current. With no rows
    ''' loaded, it always adds. Num_ivh is never copied here, because it is the identity that the
    ''' insert fills in.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objInsumosVinculoHCMInfo As InsumosVinculoHCMInfo)
        Try
            ValidaDados(objInsumosVinculoHCMInfo)

            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objInsumosVinculoHCMInfo)
                ' Because the info's Num_ivh is the search key, a new info whose key is still 0
                ' usually ends at EOF and gets a new row.
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty set there is nothing to search, so the row is added directly.
                MyBase.AddNew()
            End If
            'CodCifHCM_ivh -> short
            me.CodCifHCM_ivh = objInsumosVinculoHCMInfo.CodCifHCM_ivh
            'CodInsPL_ivh -> string
            me.CodInsPL_ivh = objInsumosVinculoHCMInfo.CodInsPL_ivh
            'DtInicio_ivh -> DateTime
            me.DtInicio_ivh = objInsumosVinculoHCMInfo.DtInicio_ivh
            'DtFim_ivh -> DateTime
			if (objInsumosVinculoHCMInfo.IsColumnNull(objInsumosVinculoHCMInfo.ColumnNames().DtFim_ivh)) then
                ' Optional columns keep a null from the info object as a database null instead of
                ' copying the member's default value. DtFim_ivh, Empresa_ivh, Obra_ivh,
                ' EstCargoHCM_ivh and CodCargoHCM_ivh are handled this way; the others are copied
                ' as they are.
                Me.SetColumnNull(objInsumosVinculoHCMInfo.ColumnNames().DtFim_ivh)
            else
			    me.DtFim_ivh = objInsumosVinculoHCMInfo.DtFim_ivh
			end if
            'Empresa_ivh -> short
			if (objInsumosVinculoHCMInfo.IsColumnNull(objInsumosVinculoHCMInfo.ColumnNames().Empresa_ivh)) then
                Me.SetColumnNull(objInsumosVinculoHCMInfo.ColumnNames().Empresa_ivh)
            else
			    me.Empresa_ivh = objInsumosVinculoHCMInfo.Empresa_ivh
			end if
            'Obra_ivh -> string
			if (objInsumosVinculoHCMInfo.IsColumnNull(objInsumosVinculoHCMInfo.ColumnNames().Obra_ivh)) then
                Me.SetColumnNull(objInsumosVinculoHCMInfo.ColumnNames().Obra_ivh)
            else
			    me.Obra_ivh = objInsumosVinculoHCMInfo.Obra_ivh
			end if
            'UsrAlteracao_ivh -> string
            me.UsrAlteracao_ivh = objInsumosVinculoHCMInfo.UsrAlteracao_ivh
            'DtAlteracao_ivh -> DateTime
            me.DtAlteracao_ivh = objInsumosVinculoHCMInfo.DtAlteracao_ivh
            'EstCargoHCM_ivh -> short
			if (objInsumosVinculoHCMInfo.IsColumnNull(objInsumosVinculoHCMInfo.ColumnNames().EstCargoHCM_ivh)) then
                Me.SetColumnNull(objInsumosVinculoHCMInfo.ColumnNames().EstCargoHCM_ivh)
            else
			    me.EstCargoHCM_ivh = objInsumosVinculoHCMInfo.EstCargoHCM_ivh
			end if
            'CodCargoHCM_ivh -> string
			if (objInsumosVinculoHCMInfo.IsColumnNull(objInsumosVinculoHCMInfo.ColumnNames().CodCargoHCM_ivh)) then
                Me.SetColumnNull(objInsumosVinculoHCMInfo.ColumnNames().CodCargoHCM_ivh)
            else
			    me.CodCargoHCM_ivh = objInsumosVinculoHCMInfo.CodCargoHCM_ivh
			end if
            'MesPlanejado_ivh -> byte
            me.MesPlanejado_ivh = objInsumosVinculoHCMInfo.MesPlanejado_ivh
            'ReplanejarAutomatico_ivh -> bool
            me.ReplanejarAutomatico_ivh = objInsumosVinculoHCMInfo.ReplanejarAutomatico_ivh
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Validates, then runs the base Insert with the same info object. The Num_ivh returned is read
	''' back from that object, so the caller gets the new key only as far as the base Insert stores
	''' it there.
	''' </summary>
	Public Overloads Function Insert(ByVal objInsumosVinculoHCMInfo As InsumosVinculoHCMInfo) As Int32
		Try
			ValidaDados(objInsumosVinculoHCMInfo)
			' The CType to Info selects the base overload, so this call does not come back into
			' this method.
			Me.Insert(CType(objInsumosVinculoHCMInfo, Info))
			Return objInsumosVinculoHCMInfo.Num_ivh
		Catch ex As Exception
			Throw
		End Try
	End Function
	
    ''' <summary>
    ''' Validates before the base Alter, so an info missing a required column throws
    ''' ExceptionValoresInvalidos before the update command runs.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objInsumosVinculoHCMInfo As InsumosVinculoHCMInfo)
        Try
            ValidaDados(objInsumosVinculoHCMInfo)
            Me.Alter(CType(objInsumosVinculoHCMInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a temporary info so the info overload can run. Only Num_ivh is set, which
    ''' is all the delete command binds. The info overload also removes the row from the loaded set.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_ivh As Int32)
        Try
            ValidaDELETE(Num_ivh)
			Dim objtmpInsumosvinculoHCMInfo As New InsumosVinculoHCMInfo()
			objtmpInsumosVinculoHCMInfo.Num_ivh = Num_ivh
			
            Me.Delete(objtmpInsumosVinculoHCMInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then mirrors the change in the loaded rows. It saves the
    ''' position and filter, searches for the row with the same key, removes it from the view and
    ''' accepts the change, and then restores the saved state. Saving comes before the search
    ''' because the search changes the view's position, which is why its result is read from EOF.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objInsumosVinculoHCMInfo As InsumosVinculoHCMInfo)
		Dim ojbInsumosVinculoHCM As New InsumosVinculoHCM()
        Try
            ValidaDELETE(objInsumosVinculoHCMInfo.Num_ivh)

            ' The CType to Info selects the base Delete, which works from the delete command and
            ' so needs only the key.
            Me.Delete(CType(objInsumosVinculoHCMInfo, Info))

            ' With nothing loaded there is no local copy to remove, so the saving, searching and
            ' restoring are skipped.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                Dim campo As New InsumosVinculoHCMInfo()

                campo.Num_ivh = objInsumosVinculoHCMInfo.Num_ivh

                Me.FindByPrimaryKey(campo)

                If Not DefaultView.EOF Then
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Both the Delete and the AcceptChanges call act on adAffectCurrent, so they
                    ' affect only the row the search left current.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' This runs whether or not the search found a row, so the caller's position and
                ' filter come back in both cases.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Required columns and the Byte and Boolean
    ''' columns are copied directly. The five optional columns are copied only when they are not
    ''' null, so a null column leaves that member at whatever default the new info object has.
    ''' </summary>
    Public Function GetInfoData() As InsumosVinculoHCMInfo
        Dim objTmpInsumosVinculoHCMInfo As New InsumosVinculoHCMInfo()
        ' With AndAlso this is false when the view is at BOF or at EOF, where there is no current
        ' row. In that case an info object with default members is returned.
        If (Not DefaultView.EOF) AndAlso (Not DefaultView.BOF) Then
            objTmpInsumosVinculoHCMInfo.Num_ivh = Me.Num_ivh
            objTmpInsumosVinculoHCMInfo.CodCifHCM_ivh = Me.CodCifHCM_ivh
            objTmpInsumosVinculoHCMInfo.CodInsPL_ivh = Me.CodInsPL_ivh
            objTmpInsumosVinculoHCMInfo.DtInicio_ivh = Me.DtInicio_ivh
			' This null check keeps the DateTime property from being read for a null DtFim_ivh;
			' the same guard repeats for each optional column.
			If Not Me.IsColumnNull(ColumnNames.DtFim_ivh) Then
                objTmpInsumosVinculoHCMInfo.DtFim_ivh = Me.DtFim_ivh
			End If
			If Not Me.IsColumnNull(ColumnNames.Empresa_ivh) Then
                objTmpInsumosVinculoHCMInfo.Empresa_ivh = Me.Empresa_ivh
			End If
			If Not Me.IsColumnNull(ColumnNames.Obra_ivh) Then
                objTmpInsumosVinculoHCMInfo.Obra_ivh = Me.Obra_ivh
			End If
            objTmpInsumosVinculoHCMInfo.UsrAlteracao_ivh = Me.UsrAlteracao_ivh
            objTmpInsumosVinculoHCMInfo.DtAlteracao_ivh = Me.DtAlteracao_ivh
			If Not Me.IsColumnNull(ColumnNames.EstCargoHCM_ivh) Then
                objTmpInsumosVinculoHCMInfo.EstCargoHCM_ivh = Me.EstCargoHCM_ivh
			End If
			If Not Me.IsColumnNull(ColumnNames.CodCargoHCM_ivh) Then
                objTmpInsumosVinculoHCMInfo.CodCargoHCM_ivh = Me.CodCargoHCM_ivh
			End If
            objTmpInsumosVinculoHCMInfo.MesPlanejado_ivh = Me.MesPlanejado_ivh
            objTmpInsumosVinculoHCMInfo.ReplanejarAutomatico_ivh = Me.ReplanejarAutomatico_ivh
        End If
        Return (objTmpInsumosVinculoHCMInfo)
    End Function
End Class
