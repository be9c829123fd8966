' Maps the CapRHTransferencia table onto an ADO recordset entity. Typed and string properties read
' and write the columns of the current row, and nested classes supply column names, typed ADO
' parameters, where and aggregate builders and join conditions. Rows are loaded through LoadAll or
' LoadByPrimaryKey, both of which end in LoadFromSql. Writes go either through the AddNew
' overload, which copies a CapRHTransferenciaInfo into the loaded rows, or through Insert, Alter
' and Delete, which validate and hand the Info to the base class, whose command hooks are built
' here from CreateParameters and the Parameters class. Where, Aggregate and Joins are created
' lazily and register every condition on the entity's Query, so reading one of their column
' properties changes later queries until the matching reset.
Imports Talledex.UAU.DAL
Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' CapRHTransferencia business level base implementation.
''' </summary>
Public MustInherit Class _CapRHTransferencia
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' The table name used by every statement built here and by all where, aggregate and join
    ''' conditions.
    ''' </summary>
    Public Sub New()
        ' QuerySource is read by LoadAll, LoadByPrimaryKey, all three command builders and every
        ' WhereClause tear-off, so setting it in the constructor makes each of them usable as soon
        ' as the object exists. LoadAll puts the name into its SQL without brackets, while the
        ' other statements wrap it in square brackets.
        Me.QuerySource = "CapRHTransferencia"
    End Sub

    ''' <summary>
    ''' Adds an empty row with no validation. The overload taking a CapRHTransferenciaInfo
    ''' validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' ValidaDadosNotNull never runs on this path, so nothing here checks the five required
        ' columns. A caller using the parameterless form has to fill ObraOrigem, ObraDestino,
        ' DataInicio, UsrAlt and DataAlt through the typed properties.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter and no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing, not an empty ListDictionary, is passed on, so LoadFromSql gets no parameter
        ' collection for this statement and the SQL text carries no placeholders or declarations.
        Dim parameters As ListDictionary = Nothing

        ' The Boolean that LoadFromSql returns is passed straight back, so the caller sees the
        ' base class's own success or failure value with nothing added here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row identified by the composite key (NumCapRH_CapRhTra, NumSeq_CapRhTra). Both
    ''' parts are sent as parameters, and the result of LoadFromSql is returned unchanged.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_CapRhTra As Integer, ByVal NumSeq_CapRhTra As Integer) As Boolean

        ' A new dictionary on each call, so parameters from an earlier lookup on the same entity
        ' never carry over into this command.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Starts empty on purpose. The SELECT text built below takes its value at that moment, and
        ' it is only filled from the base class afterwards.
        Dim wherePK As String = ""

        ' The key values are added in the order GetPrimaryKeyFields lists them,
        ' NumCapRH_CapRhTra first and NumSeq_CapRhTra second. Keep that order in every place
        ' the key is built.
        parameters.Add(_CapRHTransferencia.Parameters.NumCapRH_CapRhTra, NumCapRH_CapRhTra)
        ' The dictionary keys are the parameter objects and the values are the two Integer
        ' arguments. Each read of a Parameters property creates a new object, so the two keys are
        ' always distinct even though both come from Shared properties.
        parameters.Add(_CapRHTransferencia.Parameters.NumSeq_CapRhTra, NumSeq_CapRhTra)

        ' The text CriaDeclaracaoParametros builds from the two key parameters goes in front
        ' of the SELECT. Declarations and query then run as one command text, declarations
        ' first.
        Dim sqlPK As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePK is still empty when this line runs, so the text ends in "WHERE ". The key
        ' condition is attached only by the concatenation in the return below. Keep
        ' GetWherePrimaryKey's result appended after sqlPK.
        sqlPK += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePK

        wherePK = MyBase.GetWherePrimaryKey()

        ' Example: for the key (120, 3), the dictionary holds the two Int parameters carrying 120
        ' and 3. The command text is the declaration block, then "SELECT * FROM
        ' [CapRHTransferencia] WHERE ", then the key condition from the base class, all sent as
        ' one adCmdText command.
        Return MyBase.LoadFromSql(sqlPK + wherePK, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The Static local keeps one instance for the life of this entity object. It is created on
    ''' the first call and returned on every later one.
    ''' </summary>
    Public Function ColumnNamesCOM() As CapRHTransferenciaColumnNames
        Static colNames As CapRHTransferenciaColumnNames
        If colNames Is Nothing Then
            ' The object has no fields of its own and every property returns a literal, so
            ' creating it once per entity only saves an allocation on later calls and changes no
            ' result.
            colNames = New CapRHTransferenciaColumnNames()
        End If
        Return colNames
    End Function

    ''' <summary>
    ''' Column names as compile-time constants for .NET callers, hidden from COM by
    ''' ComVisible(False). CapRHTransferenciaColumnNames must return the same strings.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value equals its own name. That is why ColumnNames.X, the string
        ''' literals in the typed properties and IsColumnNull calls, and the clause classes all
        ''' refer to the same column, and why a renamed column needs every copy changed.
        ''' </summary>
        Public Const NumCapRH_CapRhTra As String = "NumCapRH_CapRhTra"
        Public Const NumSeq_CapRhTra As String = "NumSeq_CapRhTra"
        Public Const EmpOrigem_CapRhTra As String = "EmpOrigem_CapRhTra"
        Public Const ObraOrigem_CapRhTra As String = "ObraOrigem_CapRhTra"
        Public Const EmpDestino_CapRhTra As String = "EmpDestino_CapRhTra"
        Public Const ObraDestino_CapRhTra As String = "ObraDestino_CapRhTra"
        Public Const DataInicio_CapRhTra As String = "DataInicio_CapRhTra"
        Public Const TipoAdmOrigem_CapRhTra As String = "TipoAdmOrigem_CapRhTra"
        Public Const TipoAdmDestino_CapRhTra As String = "TipoAdmDestino_CapRhTra"
        Public Const DataTermino_CapRhTra As String = "DataTermino_CapRhTra"
        Public Const Observacao_CapRhTra As String = "Observacao_CapRhTra"
        Public Const UsrAlt_CapRhTra As String = "UsrAlt_CapRhTra"
        Public Const DataAlt_CapRhTra As String = "DataAlt_CapRhTra"
        Public Const MatriculaOrigem_CapRhTra As String = "MatriculaOrigem_CapRhTra"
        Public Const ESocial_CapRhTra As String = "ESocial_CapRhTra"
        Public Const MotivoDeslig_CapRhTra As String = "MotivoDeslig_CapRhTra"
        Public Const TipoTrans_CapRhTra As String = "TipoTrans_CapRhTra"
    End Class

    ''' <summary>
    ''' A COM-visible copy of ColumnNames. COM clients cannot reach Shared constants, so each
    ''' name is exposed as an instance property, and every string here must match its constant.
    ''' </summary>
    <ComClass()>
    Public Class CapRHTransferenciaColumnNames

        ''' <summary>
        ''' The properties follow the same table order as ColumnNames. AddNew(Info) names columns
        ''' through the Info's own ColumnNames() rather than this class, and then passes that name
        ''' to Me.SetColumnNull, so the strings on both sides must match the column names used here.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CapRhTra() As String
            Get
                Return "NumCapRH_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property NumSeq_CapRhTra() As String
            Get
                Return "NumSeq_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property EmpOrigem_CapRhTra() As String
            Get
                Return "EmpOrigem_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property ObraOrigem_CapRhTra() As String
            Get
                Return "ObraOrigem_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property EmpDestino_CapRhTra() As String
            Get
                Return "EmpDestino_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property ObraDestino_CapRhTra() As String
            Get
                Return "ObraDestino_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property DataInicio_CapRhTra() As String
            Get
                Return "DataInicio_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property TipoAdmOrigem_CapRhTra() As String
            Get
                Return "TipoAdmOrigem_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property TipoAdmDestino_CapRhTra() As String
            Get
                Return "TipoAdmDestino_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property DataTermino_CapRhTra() As String
            Get
                Return "DataTermino_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property Observacao_CapRhTra() As String
            Get
                Return "Observacao_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_CapRhTra() As String
            Get
                Return "UsrAlt_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property DataAlt_CapRhTra() As String
            Get
                Return "DataAlt_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property MatriculaOrigem_CapRhTra() As String
            Get
                Return "MatriculaOrigem_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property ESocial_CapRhTra() As String
            Get
                Return "ESocial_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property MotivoDeslig_CapRhTra() As String
            Get
                Return "MotivoDeslig_CapRhTra"
            End Get
        End Property
        Public ReadOnly Property TipoTrans_CapRhTra() As String
            Get
                ' TipoTrans_CapRhTra is the last of the 17 names, matching the last parameter
                ' appended by CreateParameters.
                Return "TipoTrans_CapRhTra"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed ADO parameter definitions per column. The VarChar widths are 5 for
    ''' ObraOrigem_CapRhTra and ObraDestino_CapRhTra, 8 for UsrAlt_CapRhTra, 30 for
    ''' MatriculaOrigem_CapRhTra and 255 for Observacao_CapRhTra.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each read creates a new parameter object, so two commands never share one instance
        ''' through this property. The third argument is the length: it is set for VarChar
        ''' columns and is 0 for fixed-size types.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_CapRhTra As UAUADODB.Parameter
            Get
                ' The name carries the "@" prefix. GetInsertCommand and
                ' JoinClause.AddJoinCondition strip it to get the column name, so the text after
                ' "@" has to equal the column name exactly.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_CapRhTra", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumSeq_CapRhTra As UAUADODB.Parameter
            Get
                ' Same Int type and zero length as NumCapRH_CapRhTra. These two are the only
                ' parameters GetDeleteCommand appends, and LoadByPrimaryKey uses only these two as
                ' well.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_CapRhTra", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpOrigem_CapRhTra As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short property, TinyInt columns map to Byte, Bit maps
                ' to Boolean and Int maps to Integer. A change of column type has to change
                ' the SqlDbType and the property type together.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpOrigem_CapRhTra", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraOrigem_CapRhTra As UAUADODB.Parameter
            Get
                ' Width 5 is the only length limit recorded for this column. Neither the typed
                ' property nor ValidaDadosNotNull checks the length of ObraOrigem_CapRhTra before
                ' it reaches a parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraOrigem_CapRhTra", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property EmpDestino_CapRhTra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpDestino_CapRhTra", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraDestino_CapRhTra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraDestino_CapRhTra", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicio_CapRhTra As UAUADODB.Parameter
            Get
                ' DateTime keeps both date and time. ValidaDadosNotNull treats the default
                ' DateTime as missing for DataInicio_CapRhTra, but this parameter definition
                ' accepts any DateTime value.
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_CapRhTra", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoAdmOrigem_CapRhTra As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte property TipoAdmOrigem_CapRhTra, so .NET callers can
                ' only supply 0 to 255 for it.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAdmOrigem_CapRhTra", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoAdmDestino_CapRhTra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAdmDestino_CapRhTra", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataTermino_CapRhTra As UAUADODB.Parameter
            Get
                ' Unlike DataInicio_CapRhTra, this date is optional. AddNew(Info) writes NULL when
                ' the Info marks it null, and GetInfoData skips it when the row holds NULL.
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_CapRhTra", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Observacao_CapRhTra As UAUADODB.Parameter
            Get
                ' Width 255 is the widest VarChar in this table. Observacao_CapRhTra is optional
                ' and is written as NULL by AddNew(Info) when the Info marks it null.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_CapRhTra", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_CapRhTra As UAUADODB.Parameter
            Get
                ' Width 8 on a required column. ValidaDadosNotNull checks UsrAlt_CapRhTra only
                ' against Nothing and never against this width.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CapRhTra", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_CapRhTra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_CapRhTra", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MatriculaOrigem_CapRhTra As UAUADODB.Parameter
            Get
                ' Width 30 for an optional column. AddNew(Info) and GetInfoData both honour its
                ' NULL state through IsColumnNull.
                Return UAUADODBUtil.CriaADODBAParameter("@MatriculaOrigem_CapRhTra", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property ESocial_CapRhTra As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean property ESocial_CapRhTra. AddNew(Info) and
                ' GetInfoData copy this column in both directions without any NULL branch.
                Return UAUADODBUtil.CriaADODBAParameter("@ESocial_CapRhTra", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MotivoDeslig_CapRhTra As UAUADODB.Parameter
            Get
                ' Int like the two key columns, but MotivoDeslig_CapRhTra is nullable as far as
                ' AddNew(Info) and GetInfoData treat it. A zero is stored as 0, and only an
                ' Info-side null becomes NULL.
                Return UAUADODBUtil.CriaADODBAParameter("@MotivoDeslig_CapRhTra", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoTrans_CapRhTra As UAUADODB.Parameter
            Get
                ' TinyInt and Byte like the two TipoAdm columns, but AddNew(Info) copies
                ' TipoTrans_CapRhTra with no null branch, so a null state on the Info side is not
                ' carried across.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoTrans_CapRhTra", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name.
    ''' </summary>
    Private _fields As MyFields = New MyFields()
    ''' <summary>
    ''' Both clause fields stay Nothing until the Where or Aggregate property is first read. After
    ''' that, the same clause object serves every later read for the life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' The typed properties cannot tell NULL from a value. Use IsColumnNull or the matching s_
    ''' property when NULL matters.
    ''' </summary>
    Public Overridable Property NumCapRH_CapRhTra() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(_fields.NumCapRH_CapRhTra, "NumCapRH_CapRhTra"))
        End Get
        Set(ByVal Value As Integer)
            ' The setter passes the same Field slot and column name as the getter, so a value
            ' written here is read back through the identical slot.
            MyBase.SetInteger(MyBase.GetField(_fields.NumCapRH_CapRhTra, "NumCapRH_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property NumSeq_CapRhTra() As Integer
        Get
            ' Second half of the composite key. AddNew(Info) writes it on both the new-row path
            ' and the found-row path, and GetPrimaryKeyFields lists it second.
            Return MyBase.GetInteger(MyBase.GetField(_fields.NumSeq_CapRhTra, "NumSeq_CapRhTra"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(_fields.NumSeq_CapRhTra, "NumSeq_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property EmpOrigem_CapRhTra() As Short
        Get
            ' SmallInt column read as Short, so .NET callers are limited to -32768 through 32767
            ' for EmpOrigem_CapRhTra.
            Return MyBase.GetShort(MyBase.GetField(_fields.EmpOrigem_CapRhTra, "EmpOrigem_CapRhTra"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(_fields.EmpOrigem_CapRhTra, "EmpOrigem_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property ObraOrigem_CapRhTra() As String
        Get
            ' A NULL ObraOrigem_CapRhTra is not told apart here. s_ObraOrigem_CapRhTra or
            ' IsColumnNull is the way to see it.
            Return MyBase.GetString(MyBase.GetField(_fields.ObraOrigem_CapRhTra, "ObraOrigem_CapRhTra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.ObraOrigem_CapRhTra, "ObraOrigem_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property EmpDestino_CapRhTra() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(_fields.EmpDestino_CapRhTra, "EmpDestino_CapRhTra"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(_fields.EmpDestino_CapRhTra, "EmpDestino_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property ObraDestino_CapRhTra() As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.ObraDestino_CapRhTra, "ObraDestino_CapRhTra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.ObraDestino_CapRhTra, "ObraDestino_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property DataInicio_CapRhTra() As DateTime
        Get
            ' DataInicio_CapRhTra is required by ValidaDadosNotNull, and GetInfoData copies it
            ' without an IsColumnNull check.
            Return MyBase.GetDateTime(MyBase.GetField(_fields.DataInicio_CapRhTra, "DataInicio_CapRhTra"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(_fields.DataInicio_CapRhTra, "DataInicio_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property TipoAdmOrigem_CapRhTra() As Byte
        Get
            ' GetByte yields the Byte that the TinyInt column holds. The same pair of calls serves
            ' TipoAdmDestino_CapRhTra and TipoTrans_CapRhTra.
            Return MyBase.GetByte(MyBase.GetField(_fields.TipoAdmOrigem_CapRhTra, "TipoAdmOrigem_CapRhTra"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(_fields.TipoAdmOrigem_CapRhTra, "TipoAdmOrigem_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property TipoAdmDestino_CapRhTra() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(_fields.TipoAdmDestino_CapRhTra, "TipoAdmDestino_CapRhTra"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(_fields.TipoAdmDestino_CapRhTra, "TipoAdmDestino_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property DataTermino_CapRhTra() As DateTime
        Get
            ' GetInfoData reads this getter only after IsColumnNull confirms that the row holds a
            ' value, since the getter itself gives no NULL signal.
            Return MyBase.GetDateTime(MyBase.GetField(_fields.DataTermino_CapRhTra, "DataTermino_CapRhTra"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(_fields.DataTermino_CapRhTra, "DataTermino_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property Observacao_CapRhTra() As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.Observacao_CapRhTra, "Observacao_CapRhTra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.Observacao_CapRhTra, "Observacao_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_CapRhTra() As String
        Get
            ' UsrAlt_CapRhTra is read and written unconditionally by both AddNew(Info) and
            ' GetInfoData, because it is one of the five columns ValidaDadosNotNull requires.
            Return MyBase.GetString(MyBase.GetField(_fields.UsrAlt_CapRhTra, "UsrAlt_CapRhTra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.UsrAlt_CapRhTra, "UsrAlt_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_CapRhTra() As DateTime
        Get
            ' DataAlt_CapRhTra is the second required date. It follows the same default-date rule
            ' in ValidaDadosNotNull as DataInicio_CapRhTra.
            Return MyBase.GetDateTime(MyBase.GetField(_fields.DataAlt_CapRhTra, "DataAlt_CapRhTra"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(_fields.DataAlt_CapRhTra, "DataAlt_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property MatriculaOrigem_CapRhTra() As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.MatriculaOrigem_CapRhTra, "MatriculaOrigem_CapRhTra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.MatriculaOrigem_CapRhTra, "MatriculaOrigem_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property ESocial_CapRhTra() As Boolean
        Get
            ' Both AddNew(Info) and GetInfoData copy this column without an IsColumnNull check, so
            ' its NULL state is never consulted on either side.
            Return MyBase.GetBoolean(MyBase.GetField(_fields.ESocial_CapRhTra, "ESocial_CapRhTra"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(_fields.ESocial_CapRhTra, "ESocial_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property MotivoDeslig_CapRhTra() As Integer
        Get
            ' Nullable in practice. GetInfoData reads this getter only when IsColumnNull is false,
            ' and AddNew(Info) writes NULL when the Info marks the column null.
            Return MyBase.GetInteger(MyBase.GetField(_fields.MotivoDeslig_CapRhTra, "MotivoDeslig_CapRhTra"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(_fields.MotivoDeslig_CapRhTra, "MotivoDeslig_CapRhTra"), Value)
        End Set
    End Property

    Public Overridable Property TipoTrans_CapRhTra() As Byte
        Get
            ' The last typed property, copied straight through in both directions by AddNew(Info)
            ' and GetInfoData.
            Return MyBase.GetByte(MyBase.GetField(_fields.TipoTrans_CapRhTra, "TipoTrans_CapRhTra"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(_fields.TipoTrans_CapRhTra, "TipoTrans_CapRhTra"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column, where NULL reads as "" and "" writes NULL. As a result, no s_
    ''' property can store an empty string; it is always stored as NULL.
    ''' </summary>
    Public Overridable Property s_NumCapRH_CapRhTra() As String
        Get
            ' IsColumnNull takes the column name as text, while the typed read below also passes
            ' the Field slot. Both must name the same column, or the NULL check and the value
            ' would come from different columns.
            If MyBase.IsColumnNull("NumCapRH_CapRhTra") Then
                Return String.Empty
            Else
                ' Example: a row holding 42 returns whatever text GetIntegerAsString makes of 42.
                ' A NULL column returns String.Empty and never reaches this line.
                Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.NumCapRH_CapRhTra, "NumCapRH_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string = operator treats Nothing as equal to an empty string, so assigning
            ' Nothing also writes NULL. A string of spaces is not equal to String.Empty and goes
            ' on to the conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCapRH_CapRhTra")
            Else
                ' Non-empty text is converted by SetIntegerAsString and stored through
                ' NumCapRH_CapRhTra, the same path as a typed assignment.
                Me.NumCapRH_CapRhTra = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSeq_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("NumSeq_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.NumSeq_CapRhTra, "NumSeq_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumSeq_CapRhTra")
            Else
                Me.NumSeq_CapRhTra = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpOrigem_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("EmpOrigem_CapRhTra") Then
                Return String.Empty
            Else
                ' Reading and writing use the paired GetShortAsString and SetShortAsString
                ' helpers. The setter then assigns through the typed EmpOrigem_CapRhTra property,
                ' the same path as a Short assignment.
                Return MyBase.GetShortAsString(MyBase.GetField(_fields.EmpOrigem_CapRhTra, "EmpOrigem_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpOrigem_CapRhTra")
            Else
                ' Whatever SetShortAsString returns is assigned to the Short property, so the text
                ' has to convert to a value in the Short range.
                Me.EmpOrigem_CapRhTra = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraOrigem_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("ObraOrigem_CapRhTra") Then
                Return String.Empty
            Else
                ' For string columns the value still passes through the AsString helpers. The
                ' empty-means-NULL rule therefore holds for text columns too, and an empty
                ' ObraOrigem_CapRhTra read here means the column is NULL.
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.ObraOrigem_CapRhTra, "ObraOrigem_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraOrigem_CapRhTra")
            Else
                ' ObraOrigem_CapRhTra is required by ValidaDadosNotNull, but this setter writes
                ' NULL for "". Only the Info-based paths run that check, and this property does
                ' not.
                Me.ObraOrigem_CapRhTra = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpDestino_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("EmpDestino_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(_fields.EmpDestino_CapRhTra, "EmpDestino_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpDestino_CapRhTra")
            Else
                Me.EmpDestino_CapRhTra = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraDestino_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("ObraDestino_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.ObraDestino_CapRhTra, "ObraDestino_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraDestino_CapRhTra")
            Else
                Me.ObraDestino_CapRhTra = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicio_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("DataInicio_CapRhTra") Then
                Return String.Empty
            Else
                ' Date text read here comes from GetDateTimeAsString. Text written back is parsed
                ' by SetDateTimeAsString, its counterpart, so a caller round-tripping the value
                ' should keep to what this getter returns.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataInicio_CapRhTra, "DataInicio_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataInicio_CapRhTra")
            Else
                ' A non-empty value that SetDateTimeAsString accepts goes through the typed
                ' DataInicio_CapRhTra setter, so it lands in the same Field slot as a direct
                ' DateTime assignment.
                Me.DataInicio_CapRhTra = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoAdmOrigem_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("TipoAdmOrigem_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_fields.TipoAdmOrigem_CapRhTra, "TipoAdmOrigem_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoAdmOrigem_CapRhTra")
            Else
                ' The converted Byte is assigned through TipoAdmOrigem_CapRhTra, so the text has
                ' to describe a value from 0 to 255.
                Me.TipoAdmOrigem_CapRhTra = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoAdmDestino_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("TipoAdmDestino_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_fields.TipoAdmDestino_CapRhTra, "TipoAdmDestino_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoAdmDestino_CapRhTra")
            Else
                ' Same conversion as s_TipoAdmOrigem_CapRhTra. "" writes NULL, and any other text
                ' goes through SetByteAsString into the Byte property.
                Me.TipoAdmDestino_CapRhTra = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("DataTermino_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataTermino_CapRhTra, "DataTermino_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTermino_CapRhTra")
            Else
                ' DataTermino_CapRhTra is optional, and "" is the string way to clear it.
                ' GetInfoData then skips the column because IsColumnNull reports it as NULL.
                Me.DataTermino_CapRhTra = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("Observacao_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.Observacao_CapRhTra, "Observacao_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Observacao_CapRhTra")
            Else
                ' A non-empty remark is stored through the typed Observacao_CapRhTra setter. An
                ' empty remark cannot be stored through this property, because "" always becomes
                ' NULL.
                Me.Observacao_CapRhTra = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.UsrAlt_CapRhTra, "UsrAlt_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_CapRhTra")
            Else
                ' UsrAlt_CapRhTra is required on the Info paths, but setting "" here writes NULL
                ' to the loaded row with no check at all.
                Me.UsrAlt_CapRhTra = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("DataAlt_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataAlt_CapRhTra, "DataAlt_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_CapRhTra")
            Else
                ' Same DateTime conversion pair as the other two date columns, assigned through
                ' the typed DataAlt_CapRhTra property.
                Me.DataAlt_CapRhTra = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MatriculaOrigem_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("MatriculaOrigem_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.MatriculaOrigem_CapRhTra, "MatriculaOrigem_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MatriculaOrigem_CapRhTra")
            Else
                ' Non-empty text is passed through SetStringAsString and then the typed setter for
                ' MatriculaOrigem_CapRhTra.
                Me.MatriculaOrigem_CapRhTra = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ESocial_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("ESocial_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(_fields.ESocial_CapRhTra, "ESocial_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ESocial_CapRhTra")
            Else
                ' The Boolean comes from SetBooleanAsString. Only "" writes NULL, so
                ' ESocial_CapRhTra can be cleared through this property even though AddNew(Info)
                ' never writes NULL to it.
                Me.ESocial_CapRhTra = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MotivoDeslig_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("MotivoDeslig_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.MotivoDeslig_CapRhTra, "MotivoDeslig_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MotivoDeslig_CapRhTra")
            Else
                ' Text for MotivoDeslig_CapRhTra uses the same Integer conversion pair as the two
                ' key columns.
                Me.MotivoDeslig_CapRhTra = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoTrans_CapRhTra() As String
        Get
            If MyBase.IsColumnNull("TipoTrans_CapRhTra") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_fields.TipoTrans_CapRhTra, "TipoTrans_CapRhTra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoTrans_CapRhTra")
            Else
                ' The last s_ property. Like the others, "" or Nothing writes NULL, and any other
                ' text goes through SetByteAsString and the typed TipoTrans_CapRhTra setter.
                Me.TipoTrans_CapRhTra = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first use and kept. Filters added through Where accumulate on this one clause
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' WhereClause receives Me, so every condition it creates lands on this entity's Query
            ' and carries this entity's QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use and kept. Aggregates added through Aggregate accumulate until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' AggregateClause also receives Me, so the aggregates it creates are added to this
            ' entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds one INSERT covering every column, including both key columns. The key values must
    ''' be set by the caller before inserting.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new Command on each call, so parameters appended for an earlier INSERT never leak into
        ' this one.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim params As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder

        ' adCmdText tells ADO to run CommandText as SQL text, not as a stored procedure or table
        ' name. This matters because the text is assembled below.
        CType(cmd, _Command).CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends all 17 column parameters, keys included, so the INSERT always
        ' names every column of the table.
        Me.CreateParameters(cmd)
        ' The column list and the "?" placeholders come from the same loop. They always have
        ' the same count and follow the order CreateParameters appends in, and the
        ' placeholders bind by that position.
        For Each p As Parameter In CType(cmd, _Command).Parameters
            ' Example: after the first two passes, params holds
            ' "[NumCapRH_CapRhTra],[NumSeq_CapRhTra]," and values holds "?,?,". Each later pass
            ' adds one bracketed name and one "?,".
            params.Append("[")
            ' The parameter name without its "@" is used as the column name, so
            ' "@ObraOrigem_CapRhTra" becomes "[ObraOrigem_CapRhTra]". A parameter whose name
            ' differs from its column breaks the INSERT.
            params.Append(CType(p, _Parameter).Name.Replace("@", ""))
            params.Append("],")
            ' "?" is ADO's positional placeholder. Each marker takes the parameter at the same
            ' position in the collection, never one matched by name.
            values.Append("?,")
        Next p

        ' ToString(0, Length - 1) drops the trailing comma. With the 17 parameters from
        ' CreateParameters, this gives 17 bracketed columns and 17 comma-separated "?" marks.
        ' It needs at least one parameter, since an empty builder would give a length of -1.
        CType(cmd, _Command).CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
        Me.QuerySource, params.ToString(0, params.Length - 1), values.ToString(0, values.Length - 1))

        ' No parameter value is assigned here. The returned command carries only names, types,
        ' lengths and text.
        Return cmd
    End Function

    ''' <summary>
    ''' Override of the base hook for UPDATE statements. What the SET list and WHERE condition
    ''' contain is decided inside GetSQLUpdate, not in this method.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        CType(cmd, _Command).CommandType = CommandTypeEnum.adCmdText
        ' The same CreateParameters call as the INSERT, so both statements see the 17 parameters
        ' in one order and a new column needs to be added only once.
        Me.CreateParameters(cmd)
        ' The UPDATE text is built by the base class from the same full parameter list the
        ' INSERT uses.
        CType(cmd, _Command).CommandText = MyBase.GetSQLUpdate(CType(cmd, _Command).Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Override of the base hook for DELETE. Unlike INSERT and UPDATE, it appends only the two key
    ''' parameters, never the full column list.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlParams As StringBuilder = New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        CType(cmd, _Command).CommandType = CommandTypeEnum.adCmdText

        ' Only the two key parameters are added, in key order. They are appended before
        ' CriaDeclaracaoParametros reads the command, so its text covers both.
        CType(cmd, _Command).Parameters.Append(Parameters.NumCapRH_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.NumSeq_CapRhTra)

        ' CommandText is assigned here, not appended to, so the declaration text from
        ' CriaDeclaracaoParametros is always the very start of the command.
        CType(cmd, _Command).CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after the declaration text, so both go out as one command
        ' text.
        CType(cmd, _Command).CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        ' As with the other two builders, the command is returned without parameter values.
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one new parameter per column, in table order. INSERT and UPDATE both use this
    ''' list, so a new column needs an entry here as well as in Parameters, ColumnNames,
    ''' CapRHTransferenciaColumnNames, MyFields and the typed properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' A line's position here is its column's position in the INSERT column list and among its
        ' "?" markers. Moving a line therefore moves both together, and the binding still holds.
        CType(cmd, _Command).Parameters.Append(Parameters.NumCapRH_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.NumSeq_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.EmpOrigem_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.ObraOrigem_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.EmpDestino_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.ObraDestino_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.DataInicio_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.TipoAdmOrigem_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.TipoAdmDestino_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.DataTermino_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.Observacao_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.UsrAlt_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.DataAlt_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.MatriculaOrigem_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.ESocial_CapRhTra)
        CType(cmd, _Command).Parameters.Append(Parameters.MotivoDeslig_CapRhTra)
        ' TipoTrans_CapRhTra is the 17th and last parameter. A column appended after this line
        ' would become the 18th name and "?" in the INSERT.
        CType(cmd, _Command).Parameters.Append(Parameters.TipoTrans_CapRhTra)
    End Sub

    ''' <summary>
    ''' The order must match the key parameters in LoadByPrimaryKey and GetDeleteCommand:
    ''' NumCapRH_CapRhTra first, then NumSeq_CapRhTra.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These are the same strings as ColumnNames.NumCapRH_CapRhTra and
        ' ColumnNames.NumSeq_CapRhTra, and the same as the parameter names without their "@".
        Return New String() {"NumCapRH_CapRhTra", "NumSeq_CapRhTra"}
    End Function

    ''' <summary>
    ''' Every call starts again from the first row, so the cost grows with Index. Visiting all
    ''' rows through Item costs about RowCount² / 2 moves.
    ''' </summary>
    Public Sub [Item](ByVal Index As Integer)

        ' Moves to the zero-based row Index by rewinding and stepping forward. Index 3 gives
        ' Rewind plus three MoveNext calls, which lands on the fourth row. An Index at or past
        ' RowCount steps RowCount - 1 times and ends on the last row; zero or a negative Index
        ' ends on the first row.
        If Index >= RowCount Then
            Rewind()

            ' Example: with RowCount 5 and Index 9, i runs from 0 to 3, so Rewind plus four
            ' MoveNext calls lands on the fifth and last row. With RowCount 0, the loop 0 To -2
            ' makes no passes.
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()

                ' Example: with Index 2, i takes 0 and 1, so two MoveNext calls after Rewind land
                ' on the third row.
                For i As Integer = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If

    End Sub

    'Join MultiTable
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with Query once, on first read. Later reads return that
            ' same proxy, so joins added through it reach the query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The field starts as Nothing, which is what makes the first Joins read create the proxy and
    ''' register it with Query. VB field order relative to the property has no effect.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps the not-null check. The bare Throw rethrows the same exception with its original
    ''' stack.
    ''' </summary>
    Private Sub ValidaDados(objCapRHTransferenciaInfo As CapRHTransferenciaInfo)

        ' ValidaDados is the one validation entry point called by AddNew(Info), Insert and Alter,
        ' so a rule added here applies to all three at once. The Delete overloads do not call it.
        Try
            'Verify fields do not accept nulls values
            ValidaDadosNotNull(objCapRHTransferenciaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumCapRH_CapRhTra As Integer, NumSeq_CapRhTra As Integer)
    End Sub

    ''' <summary>
    ''' The required fields are ObraOrigem_CapRhTra, ObraDestino_CapRhTra, DataInicio_CapRhTra,
    ''' UsrAlt_CapRhTra and DataAlt_CapRhTra. No other column is checked here. A new mandatory
    ''' column needs its own line below.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCapRHTransferenciaInfo As CapRHTransferenciaInfo)

        ' Starts empty. The method throws only if at least one check below appends a name.
        Dim CampoInvalido As String = ""

        Try
            ' Strings are checked only for Nothing, so an empty string passes. Each missing
            ' column name is appended with a trailing comma. With ObraOrigem_CapRhTra and
            ' DataAlt_CapRhTra unset, the list is "ObraOrigem_CapRhTra,DataAlt_CapRhTra,".
            If objCapRHTransferenciaInfo.ObraOrigem_CapRhTra Is Nothing Then CampoInvalido += "ObraOrigem_CapRhTra,"
            If objCapRHTransferenciaInfo.ObraDestino_CapRhTra Is Nothing Then CampoInvalido += "ObraDestino_CapRhTra,"
            ' CDate here gives midnight with no date part, which equals a DateTime left at its
            ' default. A DataInicio_CapRhTra that was never assigned therefore counts as
            ' missing, while a real date at midnight on any actual day passes.
            If objCapRHTransferenciaInfo.DataInicio_CapRhTra = CDate("#12:00:00 AM#") Then CampoInvalido += "DataInicio_CapRhTra,"
            If objCapRHTransferenciaInfo.UsrAlt_CapRhTra Is Nothing Then CampoInvalido += "UsrAlt_CapRhTra,"
            ' Example: with all five fields unset, the list is
            ' "ObraOrigem_CapRhTra,ObraDestino_CapRhTra,DataInicio_CapRhTra,UsrAlt_CapRhTra,DataAlt_CapRhTra,",
            ' always in this fixed order and with the trailing comma.
            If objCapRHTransferenciaInfo.DataAlt_CapRhTra = CDate("#12:00:00 AM#") Then CampoInvalido += "DataAlt_CapRhTra,"

            ' All five required columns are checked before anything is thrown, so one
            ' exception reports every missing field at once instead of only the first.
            If CampoInvalido <> "" Then
                ' The exception gets an empty first argument, and the comma-separated list of
                ' missing column names as its second.
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", CampoInvalido)
            End If

        Catch ex As Exception
            ' ExceptionValoresInvalidos, or any other exception from reading the Info, leaves this
            ' method unchanged. Callers see the original exception type, with no logging or
            ' wrapping added here.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before any row is touched. An Info missing a required field throws
    ''' before a row is added or overwritten.
    ''' </summary>
    Public Overloads Sub AddNew(objCapRHTransferenciaInfo As CapRHTransferenciaInfo)
        Try
            ValidaDados(objCapRHTransferenciaInfo)

            ' This works like an upsert on the loaded rows. If a row with the same key is
            ' already in the recordset, that row receives the values below; otherwise a new
            ' row is added. With no rows loaded the search is skipped and a row is always
            ' added.
            If Not Me.RowCount = 0 Then
                ' FindByPrimaryKey moves the current row. When it finds a match, the assignments
                ' below overwrite that row, and the previous position is not restored afterwards,
                ' unlike in Delete(Info).
                Me.FindByPrimaryKey(objCapRHTransferenciaInfo)
                ' EOF after the search means no loaded row carries this key, and only then is a
                ' new row added.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are written even when the row already existed. In that case they
            ' carry the same values the search just matched.
            Me.NumCapRH_CapRhTra = objCapRHTransferenciaInfo.NumCapRH_CapRhTra
            Me.NumSeq_CapRhTra = objCapRHTransferenciaInfo.NumSeq_CapRhTra
            ' EmpOrigem_CapRhTra and EmpDestino_CapRhTra have no null branch. Whatever the Info
            ' returns is stored, so an Info-side null cannot reach these columns as NULL through
            ' this method.
            Me.EmpOrigem_CapRhTra = objCapRHTransferenciaInfo.EmpOrigem_CapRhTra
            Me.ObraOrigem_CapRhTra = objCapRHTransferenciaInfo.ObraOrigem_CapRhTra
            Me.EmpDestino_CapRhTra = objCapRHTransferenciaInfo.EmpDestino_CapRhTra
            Me.ObraDestino_CapRhTra = objCapRHTransferenciaInfo.ObraDestino_CapRhTra
            ' DataInicio_CapRhTra has already passed ValidaDados by this point, so the value
            ' copied here is never the default DateTime.
            Me.DataInicio_CapRhTra = objCapRHTransferenciaInfo.DataInicio_CapRhTra

            ' A column the Info marks as null is stored as NULL, not as the Info property's
            ' value. A missing TipoAdmOrigem_CapRhTra therefore stays NULL instead of becoming
            ' 0.
            If objCapRHTransferenciaInfo.IsColumnNull(objCapRHTransferenciaInfo.ColumnNames().TipoAdmOrigem_CapRhTra) Then
                Me.SetColumnNull(objCapRHTransferenciaInfo.ColumnNames().TipoAdmOrigem_CapRhTra)
            Else
                Me.TipoAdmOrigem_CapRhTra = objCapRHTransferenciaInfo.TipoAdmOrigem_CapRhTra
            End If

            ' TipoAdmDestino_CapRhTra follows the same rule as TipoAdmOrigem_CapRhTra. It becomes
            ' NULL when the Info marks it null, and takes the Info's Byte otherwise.
            If objCapRHTransferenciaInfo.IsColumnNull(objCapRHTransferenciaInfo.ColumnNames().TipoAdmDestino_CapRhTra) Then
                Me.SetColumnNull(objCapRHTransferenciaInfo.ColumnNames().TipoAdmDestino_CapRhTra)
            Else
                Me.TipoAdmDestino_CapRhTra = objCapRHTransferenciaInfo.TipoAdmDestino_CapRhTra
            End If

            ' A null DataTermino_CapRhTra stays NULL instead of taking the DateTime default.
            ' GetInfoData later skips the column for the same reason.
            If objCapRHTransferenciaInfo.IsColumnNull(objCapRHTransferenciaInfo.ColumnNames().DataTermino_CapRhTra) Then
                Me.SetColumnNull(objCapRHTransferenciaInfo.ColumnNames().DataTermino_CapRhTra)
            Else
                Me.DataTermino_CapRhTra = objCapRHTransferenciaInfo.DataTermino_CapRhTra
            End If

            ' A null Observacao_CapRhTra on the Info writes NULL. Any other string, an empty one
            ' included, is copied through the typed property as it is.
            If objCapRHTransferenciaInfo.IsColumnNull(objCapRHTransferenciaInfo.ColumnNames().Observacao_CapRhTra) Then
                Me.SetColumnNull(objCapRHTransferenciaInfo.ColumnNames().Observacao_CapRhTra)
            Else
                Me.Observacao_CapRhTra = objCapRHTransferenciaInfo.Observacao_CapRhTra
            End If

            ' UsrAlt_CapRhTra and DataAlt_CapRhTra are copied without a null branch because
            ' ValidaDados has already rejected an Info where they are missing.
            Me.UsrAlt_CapRhTra = objCapRHTransferenciaInfo.UsrAlt_CapRhTra
            Me.DataAlt_CapRhTra = objCapRHTransferenciaInfo.DataAlt_CapRhTra

            ' Same pattern for MatriculaOrigem_CapRhTra. The column name comes from the Info's
            ' ColumnNames(), and SetColumnNull is then called on this entity with that name.
            If objCapRHTransferenciaInfo.IsColumnNull(objCapRHTransferenciaInfo.ColumnNames().MatriculaOrigem_CapRhTra) Then
                Me.SetColumnNull(objCapRHTransferenciaInfo.ColumnNames().MatriculaOrigem_CapRhTra)
            Else
                Me.MatriculaOrigem_CapRhTra = objCapRHTransferenciaInfo.MatriculaOrigem_CapRhTra
            End If

            ' ESocial_CapRhTra has no null branch, so whatever the Info property returns is
            ' stored. The same holds for TipoTrans_CapRhTra further down.
            Me.ESocial_CapRhTra = objCapRHTransferenciaInfo.ESocial_CapRhTra

            ' Example: an Info with MotivoDeslig_CapRhTra set to 0 and not marked null stores 0.
            ' Only the Info's null flag turns the column into NULL.
            If objCapRHTransferenciaInfo.IsColumnNull(objCapRHTransferenciaInfo.ColumnNames().MotivoDeslig_CapRhTra) Then
                Me.SetColumnNull(objCapRHTransferenciaInfo.ColumnNames().MotivoDeslig_CapRhTra)
            Else
                Me.MotivoDeslig_CapRhTra = objCapRHTransferenciaInfo.MotivoDeslig_CapRhTra
            End If

            ' The last column written. After this line the current row holds every value from the
            ' Info, and it stays the current row for the caller.
            Me.TipoTrans_CapRhTra = objCapRHTransferenciaInfo.TipoTrans_CapRhTra

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so a missing required field raises ExceptionValoresInvalidos before
    ''' anything reaches the database.
    ''' </summary>
    Public Sub Insert(objCapRHTransferenciaInfo As CapRHTransferenciaInfo)

        Try

            ValidaDados(objCapRHTransferenciaInfo)
            ' The cast hands the caller's Info object itself to the base class as the DAL Info
            ' type. This path neither calls AddNew nor moves the loaded rows here.
            MyBase.Insert(CType(objCapRHTransferenciaInfo, Talledex.UAU.DAL.Info))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, like Insert; an invalid Info never reaches MyBase.Alter.
    ''' </summary>
    Public Sub Alter(objCapRHTransferenciaInfo As CapRHTransferenciaInfo)

        Try

            ValidaDados(objCapRHTransferenciaInfo)
            ' No key is passed separately. The key values travel inside the Info, and the base
            ' class receives the same object that ValidaDados has just checked.
            MyBase.Alter(CType(objCapRHTransferenciaInfo, Talledex.UAU.DAL.Info))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes by key alone. The Info built here has only the two key columns set, and
    ''' ValidaDados is not called, so required fields need not be supplied.
    ''' </summary>
    Public Sub Delete(ByVal NumCapRH_CapRhTra As Integer, ByVal NumSeq_CapRhTra As Integer)

        Try
            ValidaDELETE(NumCapRH_CapRhTra, NumSeq_CapRhTra)
            ' Only the two key members are set, so every other member of this Info keeps the
            ' default of a new CapRHTransferenciaInfo.
            Dim objCapRHTransferenciaInfo As New CapRHTransferenciaInfo()
            objCapRHTransferenciaInfo.NumCapRH_CapRhTra = NumCapRH_CapRhTra
            objCapRHTransferenciaInfo.NumSeq_CapRhTra = NumSeq_CapRhTra
            ' Me.Delete resolves to the Info overload below, so deleting by key also removes the
            ' matching loaded row through that single path.
            Me.Delete(objCapRHTransferenciaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row from the database first and from the loaded rows second. An exception
    ''' from MyBase.Delete stops the method before the in-memory rows are touched.
    ''' </summary>
    Public Sub Delete(objCapRHTransferenciaInfo As CapRHTransferenciaInfo)

        Dim objCapRHTransferencia As New CapRHTransferencia()
        Try

            ValidaDELETE(objCapRHTransferenciaInfo.NumCapRH_CapRhTra, objCapRHTransferenciaInfo.NumSeq_CapRhTra)
            ' The caller's Info itself is passed to the base, not the key-only Info built further
            ' down for the in-memory search.
            MyBase.Delete(CType(objCapRHTransferenciaInfo, Talledex.UAU.DAL.Info))

            ' MyBase.Delete has already removed the database row. This block only removes the
            ' matching copy from the rows held in memory, and is skipped when nothing is
            ' loaded.
            If Not Me.RowCount = 0 Then
                ' The search below repositions the recordset. Position and filter are saved
                ' first and restored afterwards, so a caller walking the loaded rows keeps its
                ' place.
                Me.ArmazenarPosicaoEFiltro()

                ' The search uses a fresh Info that holds only the two key values. The other
                ' fields of the caller's Info play no part in finding the row.
                Dim objCapRHTransferencia1 As New CapRHTransferenciaInfo()

                objCapRHTransferencia1.NumCapRH_CapRhTra = objCapRHTransferenciaInfo.NumCapRH_CapRhTra
                objCapRHTransferencia1.NumSeq_CapRhTra = objCapRHTransferenciaInfo.NumSeq_CapRhTra
                ' FindByPrimaryKey leaves the view either on the matching row or at EOF. The EOF
                ' test below tells the two cases apart.
                FindByPrimaryKey(objCapRHTransferencia1)
                'Delete if record exists
                If Not Me.DefaultView.EOF Then
                    ' Only the current row, the one just found, is removed, and that removal
                    ' alone is accepted.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' The restore runs only on the branch where position and filter were saved.
                ' When nothing is loaded, neither happens.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new CapRHTransferenciaInfo. Columns with a null check
    ''' below are skipped when NULL; the others are read through the typed properties.
    ''' </summary>
    Public Function GetInfoData() As CapRHTransferenciaInfo
        ' Created before the BOF and EOF test, so the method returns an Info in every case and
        ' never Nothing.
        Dim objCapRHTransferencia As New CapRHTransferenciaInfo()

        ' The Info stays empty when the view is at BOF or EOF, which is the case when
        ' there is no current row. Otherwise the current row is read.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objCapRHTransferencia.NumCapRH_CapRhTra = Me.NumCapRH_CapRhTra
            objCapRHTransferencia.NumSeq_CapRhTra = Me.NumSeq_CapRhTra
            objCapRHTransferencia.EmpOrigem_CapRhTra = Me.EmpOrigem_CapRhTra
            objCapRHTransferencia.ObraOrigem_CapRhTra = Me.ObraOrigem_CapRhTra
            objCapRHTransferencia.EmpDestino_CapRhTra = Me.EmpDestino_CapRhTra
            objCapRHTransferencia.ObraDestino_CapRhTra = Me.ObraDestino_CapRhTra
            objCapRHTransferencia.DataInicio_CapRhTra = Me.DataInicio_CapRhTra

            ' A null column is not copied and stays at the Info's own default.
            If Not Me.IsColumnNull("TipoAdmOrigem_CapRhTra") Then
                objCapRHTransferencia.TipoAdmOrigem_CapRhTra = Me.TipoAdmOrigem_CapRhTra
            End If

            If Not Me.IsColumnNull("TipoAdmDestino_CapRhTra") Then
                objCapRHTransferencia.TipoAdmDestino_CapRhTra = Me.TipoAdmDestino_CapRhTra
            End If

            If Not Me.IsColumnNull("DataTermino_CapRhTra") Then
                objCapRHTransferencia.DataTermino_CapRhTra = Me.DataTermino_CapRhTra
            End If

            If Not Me.IsColumnNull("Observacao_CapRhTra") Then
                objCapRHTransferencia.Observacao_CapRhTra = Me.Observacao_CapRhTra
            End If

            ' UsrAlt_CapRhTra and DataAlt_CapRhTra are read without IsColumnNull, which matches
            ' AddNew(Info), where they are also written unconditionally.
            objCapRHTransferencia.UsrAlt_CapRhTra = Me.UsrAlt_CapRhTra
            objCapRHTransferencia.DataAlt_CapRhTra = Me.DataAlt_CapRhTra

            If Not Me.IsColumnNull("MatriculaOrigem_CapRhTra") Then
                objCapRHTransferencia.MatriculaOrigem_CapRhTra = Me.MatriculaOrigem_CapRhTra
            End If

            ' ESocial_CapRhTra, like TipoTrans_CapRhTra below, is copied straight through. A NULL
            ' in the row reaches the Info as whatever the typed getter returns.
            objCapRHTransferencia.ESocial_CapRhTra = Me.ESocial_CapRhTra

            If Not Me.IsColumnNull("MotivoDeslig_CapRhTra") Then
                objCapRHTransferencia.MotivoDeslig_CapRhTra = Me.MotivoDeslig_CapRhTra
            End If

            objCapRHTransferencia.TipoTrans_CapRhTra = Me.TipoTrans_CapRhTra
        End If

        ' Example: after a search that found nothing, the view is at EOF. The returned Info then
        ' holds only what a new CapRHTransferenciaInfo holds, including both key members.
        Return objCapRHTransferencia
    End Function

    ''' <summary>
    ''' Holds the Field slots that the typed properties pass to GetField, one per column, in
    ''' table order.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Seventeen slots, one per column, in the same order as CreateParameters and the typed
        ''' properties.
        ''' </summary>
        Public Property NumCapRH_CapRhTra As UAUADODB.Field
        Public Property NumSeq_CapRhTra As UAUADODB.Field
        Public Property EmpOrigem_CapRhTra As UAUADODB.Field
        Public Property ObraOrigem_CapRhTra As UAUADODB.Field
        Public Property EmpDestino_CapRhTra As UAUADODB.Field
        Public Property ObraDestino_CapRhTra As UAUADODB.Field
        Public Property DataInicio_CapRhTra As UAUADODB.Field
        Public Property TipoAdmOrigem_CapRhTra As UAUADODB.Field
        Public Property TipoAdmDestino_CapRhTra As UAUADODB.Field
        Public Property DataTermino_CapRhTra As UAUADODB.Field
        Public Property Observacao_CapRhTra As UAUADODB.Field
        Public Property UsrAlt_CapRhTra As UAUADODB.Field
        Public Property DataAlt_CapRhTra As UAUADODB.Field
        Public Property MatriculaOrigem_CapRhTra As UAUADODB.Field
        Public Property ESocial_CapRhTra As UAUADODB.Field
        Public Property MotivoDeslig_CapRhTra As UAUADODB.Field
        Public Property TipoTrans_CapRhTra As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Per-column filter builders bound to one entity. Every condition created here is
    ''' registered on that entity's Query under its QuerySource.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Each field caches the condition returned the first time its column property is read.
        ''' Nothing means no cached condition for that column.
        ''' </summary>
        Private _NumCapRH_CapRhTra_W As WhereParameter = Nothing
        Private _NumSeq_CapRhTra_W As WhereParameter = Nothing
        Private _EmpOrigem_CapRhTra_W As WhereParameter = Nothing
        Private _ObraOrigem_CapRhTra_W As WhereParameter = Nothing
        Private _EmpDestino_CapRhTra_W As WhereParameter = Nothing
        Private _ObraDestino_CapRhTra_W As WhereParameter = Nothing
        Private _DataInicio_CapRhTra_W As WhereParameter = Nothing
        Private _TipoAdmOrigem_CapRhTra_W As WhereParameter = Nothing
        Private _TipoAdmDestino_CapRhTra_W As WhereParameter = Nothing
        Private _DataTermino_CapRhTra_W As WhereParameter = Nothing
        Private _Observacao_CapRhTra_W As WhereParameter = Nothing
        Private _UsrAlt_CapRhTra_W As WhereParameter = Nothing
        Private _DataAlt_CapRhTra_W As WhereParameter = Nothing
        Private _MatriculaOrigem_CapRhTra_W As WhereParameter = Nothing
        Private _ESocial_CapRhTra_W As WhereParameter = Nothing
        Private _MotivoDeslig_CapRhTra_W As WhereParameter = Nothing
        Private _TipoTrans_CapRhTra_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every condition and whose QuerySource names the
        ''' table.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created lazily by TearOff and then kept. It holds no per-column state itself, so reusing
        ''' it never makes its properties return earlier conditions.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is stored as BusinessEntity, and only its Query and QuerySource are used
            ' by the nested tear-off class.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each TearOff property registers a new WhereParameter. A second condition on a column
        ''' already used, such as the other end of a range, has to come from TearOff.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The tear-off result is cached, so reading this property twice adds the condition to
        ''' the query only once. TearOff itself adds a new condition on every read.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CapRhTra() As WhereParameter
            Get
                If _NumCapRH_CapRhTra_W Is Nothing Then
                    _NumCapRH_CapRhTra_W = TearOff.NumCapRH_CapRhTra
                End If
                Return _NumCapRH_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_CapRhTra() As WhereParameter
            Get
                If _NumSeq_CapRhTra_W Is Nothing Then
                    ' NumSeq_CapRhTra and NumCapRH_CapRhTra each cache their own condition, so
                    ' filtering on the full composite key takes one read of each property.
                    _NumSeq_CapRhTra_W = TearOff.NumSeq_CapRhTra
                End If
                Return _NumSeq_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property EmpOrigem_CapRhTra() As WhereParameter
            Get
                If _EmpOrigem_CapRhTra_W Is Nothing Then
                    _EmpOrigem_CapRhTra_W = TearOff.EmpOrigem_CapRhTra
                End If
                Return _EmpOrigem_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property ObraOrigem_CapRhTra() As WhereParameter
            Get
                If _ObraOrigem_CapRhTra_W Is Nothing Then
                    _ObraOrigem_CapRhTra_W = TearOff.ObraOrigem_CapRhTra
                End If
                Return _ObraOrigem_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property EmpDestino_CapRhTra() As WhereParameter
            Get
                If _EmpDestino_CapRhTra_W Is Nothing Then
                    _EmpDestino_CapRhTra_W = TearOff.EmpDestino_CapRhTra
                End If
                Return _EmpDestino_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property ObraDestino_CapRhTra() As WhereParameter
            Get
                If _ObraDestino_CapRhTra_W Is Nothing Then
                    _ObraDestino_CapRhTra_W = TearOff.ObraDestino_CapRhTra
                End If
                Return _ObraDestino_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_CapRhTra() As WhereParameter
            Get
                If _DataInicio_CapRhTra_W Is Nothing Then
                    ' A second bound on DataInicio_CapRhTra, such as the far end of a date range,
                    ' has to come from TearOff.DataInicio_CapRhTra, since this property hands back
                    ' the first condition again.
                    _DataInicio_CapRhTra_W = TearOff.DataInicio_CapRhTra
                End If
                Return _DataInicio_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property TipoAdmOrigem_CapRhTra() As WhereParameter
            Get
                If _TipoAdmOrigem_CapRhTra_W Is Nothing Then
                    _TipoAdmOrigem_CapRhTra_W = TearOff.TipoAdmOrigem_CapRhTra
                End If
                Return _TipoAdmOrigem_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property TipoAdmDestino_CapRhTra() As WhereParameter
            Get
                If _TipoAdmDestino_CapRhTra_W Is Nothing Then
                    _TipoAdmDestino_CapRhTra_W = TearOff.TipoAdmDestino_CapRhTra
                End If
                Return _TipoAdmDestino_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_CapRhTra() As WhereParameter
            Get
                If _DataTermino_CapRhTra_W Is Nothing Then
                    _DataTermino_CapRhTra_W = TearOff.DataTermino_CapRhTra
                End If
                Return _DataTermino_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property Observacao_CapRhTra() As WhereParameter
            Get
                If _Observacao_CapRhTra_W Is Nothing Then
                    _Observacao_CapRhTra_W = TearOff.Observacao_CapRhTra
                End If
                Return _Observacao_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CapRhTra() As WhereParameter
            Get
                If _UsrAlt_CapRhTra_W Is Nothing Then
                    _UsrAlt_CapRhTra_W = TearOff.UsrAlt_CapRhTra
                End If
                Return _UsrAlt_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_CapRhTra() As WhereParameter
            Get
                If _DataAlt_CapRhTra_W Is Nothing Then
                    _DataAlt_CapRhTra_W = TearOff.DataAlt_CapRhTra
                End If
                Return _DataAlt_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property MatriculaOrigem_CapRhTra() As WhereParameter
            Get
                If _MatriculaOrigem_CapRhTra_W Is Nothing Then
                    _MatriculaOrigem_CapRhTra_W = TearOff.MatriculaOrigem_CapRhTra
                End If
                Return _MatriculaOrigem_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property ESocial_CapRhTra() As WhereParameter
            Get
                If _ESocial_CapRhTra_W Is Nothing Then
                    _ESocial_CapRhTra_W = TearOff.ESocial_CapRhTra
                End If
                Return _ESocial_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property MotivoDeslig_CapRhTra() As WhereParameter
            Get
                If _MotivoDeslig_CapRhTra_W Is Nothing Then
                    _MotivoDeslig_CapRhTra_W = TearOff.MotivoDeslig_CapRhTra
                End If
                Return _MotivoDeslig_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property TipoTrans_CapRhTra() As WhereParameter
            Get
                If _TipoTrans_CapRhTra_W Is Nothing Then
                    _TipoTrans_CapRhTra_W = TearOff.TipoTrans_CapRhTra
                End If
                Return _TipoTrans_CapRhTra_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and flushes them from the query in one step. Clearing
        ''' only the fields would leave old conditions in the query. Flushing only the query
        ''' would leave the fields holding conditions it no longer uses.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' One line per cached field, 17 in all. A new column needs its own line here, or its
            ' old condition would stay in the cache after a reset.
            _NumCapRH_CapRhTra_W = Nothing
            _NumSeq_CapRhTra_W = Nothing
            _EmpOrigem_CapRhTra_W = Nothing
            _ObraOrigem_CapRhTra_W = Nothing
            _EmpDestino_CapRhTra_W = Nothing
            _ObraDestino_CapRhTra_W = Nothing
            _DataInicio_CapRhTra_W = Nothing
            _TipoAdmOrigem_CapRhTra_W = Nothing
            _TipoAdmDestino_CapRhTra_W = Nothing
            _DataTermino_CapRhTra_W = Nothing
            _Observacao_CapRhTra_W = Nothing
            _UsrAlt_CapRhTra_W = Nothing
            _DataAlt_CapRhTra_W = Nothing
            _MatriculaOrigem_CapRhTra_W = Nothing
            _ESocial_CapRhTra_W = Nothing
            _MotivoDeslig_CapRhTra_W = Nothing
            _TipoTrans_CapRhTra_W = Nothing

            Me._entity.Query.FlushWhereParameters()
        End Sub

        <Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' _clause gives access to the parent's private _entity. VB lets a nested class read
            ''' the private members of the class that contains it.
            ''' </summary>
            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_CapRhTra() As WhereParameter
                Get
                    ' The condition is registered against QuerySource as it is created, with
                    ' Equal as its starting operand. Merely reading this property adds it to
                    ' the query.
                    Dim where As WhereParameter = New WhereParameter("NumCapRH_CapRhTra", _CapRHTransferencia.Parameters.NumCapRH_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_CapRhTra() As WhereParameter
                Get
                    ' Every read gets its own new ADO parameter from the Parameters class, so two
                    ' tear-off conditions on NumSeq_CapRhTra never share one parameter object.
                    Dim where As WhereParameter = New WhereParameter("NumSeq_CapRhTra", _CapRHTransferencia.Parameters.NumSeq_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpOrigem_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpOrigem_CapRhTra", _CapRHTransferencia.Parameters.EmpOrigem_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraOrigem_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraOrigem_CapRhTra", _CapRHTransferencia.Parameters.ObraOrigem_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpDestino_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpDestino_CapRhTra", _CapRHTransferencia.Parameters.EmpDestino_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraDestino_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraDestino_CapRhTra", _CapRHTransferencia.Parameters.ObraDestino_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_CapRhTra() As WhereParameter
                Get
                    ' Equal is only the starting operand. Nothing in this class changes it, so any
                    ' other comparison on DataInicio_CapRhTra has to be set on the returned
                    ' WhereParameter.
                    Dim where As WhereParameter = New WhereParameter("DataInicio_CapRhTra", _CapRHTransferencia.Parameters.DataInicio_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAdmOrigem_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoAdmOrigem_CapRhTra", _CapRHTransferencia.Parameters.TipoAdmOrigem_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAdmDestino_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoAdmDestino_CapRhTra", _CapRHTransferencia.Parameters.TipoAdmDestino_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataTermino_CapRhTra", _CapRHTransferencia.Parameters.DataTermino_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_CapRhTra() As WhereParameter
                Get
                    ' The condition carries the VarChar(255) Observacao parameter definition, the
                    ' same width the INSERT and UPDATE use for this column.
                    Dim where As WhereParameter = New WhereParameter("Observacao_CapRhTra", _CapRHTransferencia.Parameters.Observacao_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_CapRhTra", _CapRHTransferencia.Parameters.UsrAlt_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_CapRhTra", _CapRHTransferencia.Parameters.DataAlt_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MatriculaOrigem_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MatriculaOrigem_CapRhTra", _CapRHTransferencia.Parameters.MatriculaOrigem_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ESocial_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ESocial_CapRhTra", _CapRHTransferencia.Parameters.ESocial_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoDeslig_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MotivoDeslig_CapRhTra", _CapRHTransferencia.Parameters.MotivoDeslig_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTrans_CapRhTra() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoTrans_CapRhTra", _CapRHTransferencia.Parameters.TipoTrans_CapRhTra, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Per-column aggregate builders bound to one entity, with the same caching and reset rules
    ''' as WhereClause.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Private _NumCapRH_CapRhTra_W As AggregateParameter = Nothing
        Private _NumSeq_CapRhTra_W As AggregateParameter = Nothing
        Private _EmpOrigem_CapRhTra_W As AggregateParameter = Nothing
        Private _ObraOrigem_CapRhTra_W As AggregateParameter = Nothing
        Private _EmpDestino_CapRhTra_W As AggregateParameter = Nothing
        Private _ObraDestino_CapRhTra_W As AggregateParameter = Nothing
        Private _DataInicio_CapRhTra_W As AggregateParameter = Nothing
        Private _TipoAdmOrigem_CapRhTra_W As AggregateParameter = Nothing
        Private _TipoAdmDestino_CapRhTra_W As AggregateParameter = Nothing
        Private _DataTermino_CapRhTra_W As AggregateParameter = Nothing
        Private _Observacao_CapRhTra_W As AggregateParameter = Nothing
        Private _UsrAlt_CapRhTra_W As AggregateParameter = Nothing
        Private _DataAlt_CapRhTra_W As AggregateParameter = Nothing
        Private _MatriculaOrigem_CapRhTra_W As AggregateParameter = Nothing
        Private _ESocial_CapRhTra_W As AggregateParameter = Nothing
        Private _MotivoDeslig_CapRhTra_W As AggregateParameter = Nothing
        Private _TipoTrans_CapRhTra_W As AggregateParameter = Nothing

        ''' <summary>
        ''' TearOffAggregateParameter reaches this entity through _clause, which is how every
        ''' aggregate it creates ends up on this entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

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

        Public ReadOnly Property NumCapRH_CapRhTra() As AggregateParameter
            Get
                If _NumCapRH_CapRhTra_W Is Nothing Then
                    _NumCapRH_CapRhTra_W = TearOff.NumCapRH_CapRhTra
                End If
                Return _NumCapRH_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_CapRhTra() As AggregateParameter
            Get
                If _NumSeq_CapRhTra_W Is Nothing Then
                    _NumSeq_CapRhTra_W = TearOff.NumSeq_CapRhTra
                End If
                Return _NumSeq_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property EmpOrigem_CapRhTra() As AggregateParameter
            Get
                If _EmpOrigem_CapRhTra_W Is Nothing Then
                    ' Same cache-on-first-read pattern as the other aggregate properties. Only the
                    ' first read of EmpOrigem_CapRhTra adds an aggregate to the query.
                    _EmpOrigem_CapRhTra_W = TearOff.EmpOrigem_CapRhTra
                End If
                Return _EmpOrigem_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property ObraOrigem_CapRhTra() As AggregateParameter
            Get
                If _ObraOrigem_CapRhTra_W Is Nothing Then
                    _ObraOrigem_CapRhTra_W = TearOff.ObraOrigem_CapRhTra
                End If
                Return _ObraOrigem_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property EmpDestino_CapRhTra() As AggregateParameter
            Get
                If _EmpDestino_CapRhTra_W Is Nothing Then
                    _EmpDestino_CapRhTra_W = TearOff.EmpDestino_CapRhTra
                End If
                Return _EmpDestino_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property ObraDestino_CapRhTra() As AggregateParameter
            Get
                If _ObraDestino_CapRhTra_W Is Nothing Then
                    _ObraDestino_CapRhTra_W = TearOff.ObraDestino_CapRhTra
                End If
                Return _ObraDestino_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_CapRhTra() As AggregateParameter
            Get
                If _DataInicio_CapRhTra_W Is Nothing Then
                    _DataInicio_CapRhTra_W = TearOff.DataInicio_CapRhTra
                End If
                Return _DataInicio_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property TipoAdmOrigem_CapRhTra() As AggregateParameter
            Get
                If _TipoAdmOrigem_CapRhTra_W Is Nothing Then
                    _TipoAdmOrigem_CapRhTra_W = TearOff.TipoAdmOrigem_CapRhTra
                End If
                Return _TipoAdmOrigem_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property TipoAdmDestino_CapRhTra() As AggregateParameter
            Get
                If _TipoAdmDestino_CapRhTra_W Is Nothing Then
                    _TipoAdmDestino_CapRhTra_W = TearOff.TipoAdmDestino_CapRhTra
                End If
                Return _TipoAdmDestino_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_CapRhTra() As AggregateParameter
            Get
                If _DataTermino_CapRhTra_W Is Nothing Then
                    _DataTermino_CapRhTra_W = TearOff.DataTermino_CapRhTra
                End If
                Return _DataTermino_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property Observacao_CapRhTra() As AggregateParameter
            Get
                If _Observacao_CapRhTra_W Is Nothing Then
                    _Observacao_CapRhTra_W = TearOff.Observacao_CapRhTra
                End If
                Return _Observacao_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CapRhTra() As AggregateParameter
            Get
                If _UsrAlt_CapRhTra_W Is Nothing Then
                    _UsrAlt_CapRhTra_W = TearOff.UsrAlt_CapRhTra
                End If
                Return _UsrAlt_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_CapRhTra() As AggregateParameter
            Get
                If _DataAlt_CapRhTra_W Is Nothing Then
                    _DataAlt_CapRhTra_W = TearOff.DataAlt_CapRhTra
                End If
                Return _DataAlt_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property MatriculaOrigem_CapRhTra() As AggregateParameter
            Get
                If _MatriculaOrigem_CapRhTra_W Is Nothing Then
                    _MatriculaOrigem_CapRhTra_W = TearOff.MatriculaOrigem_CapRhTra
                End If
                Return _MatriculaOrigem_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property ESocial_CapRhTra() As AggregateParameter
            Get
                If _ESocial_CapRhTra_W Is Nothing Then
                    _ESocial_CapRhTra_W = TearOff.ESocial_CapRhTra
                End If
                Return _ESocial_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property MotivoDeslig_CapRhTra() As AggregateParameter
            Get
                If _MotivoDeslig_CapRhTra_W Is Nothing Then
                    _MotivoDeslig_CapRhTra_W = TearOff.MotivoDeslig_CapRhTra
                End If
                Return _MotivoDeslig_CapRhTra_W
            End Get
        End Property

        Public ReadOnly Property TipoTrans_CapRhTra() As AggregateParameter
            Get
                If _TipoTrans_CapRhTra_W Is Nothing Then
                    _TipoTrans_CapRhTra_W = TearOff.TipoTrans_CapRhTra
                End If
                Return _TipoTrans_CapRhTra_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query together, so fields and
        ''' query never disagree about which aggregates are active.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _NumCapRH_CapRhTra_W = Nothing
            _NumSeq_CapRhTra_W = Nothing
            _EmpOrigem_CapRhTra_W = Nothing
            _ObraOrigem_CapRhTra_W = Nothing
            _EmpDestino_CapRhTra_W = Nothing
            _ObraDestino_CapRhTra_W = Nothing
            _DataInicio_CapRhTra_W = Nothing
            _TipoAdmOrigem_CapRhTra_W = Nothing
            _TipoAdmDestino_CapRhTra_W = Nothing
            _DataTermino_CapRhTra_W = Nothing
            _Observacao_CapRhTra_W = Nothing
            _UsrAlt_CapRhTra_W = Nothing
            _DataAlt_CapRhTra_W = Nothing
            _MatriculaOrigem_CapRhTra_W = Nothing
            _ESocial_CapRhTra_W = Nothing
            _MotivoDeslig_CapRhTra_W = Nothing
            _TipoTrans_CapRhTra_W = Nothing

            ' This reset does not touch the WhereClause cache. Clearing both filters and
            ' aggregates takes WhereClauseReset as well as AggregateClauseReset.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        <Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_CapRhTra() As AggregateParameter
                Get
                    ' Reading this property adds an aggregate on the column to the query at
                    ' once. Going through AggregateClause's cached property avoids adding it
                    ' twice.
                    Dim aggregate As AggregateParameter = New AggregateParameter("NumCapRH_CapRhTra", _CapRHTransferencia.Parameters.NumCapRH_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumSeq_CapRhTra() As AggregateParameter
                Get
                    ' Unlike the where tear-offs, no operand is given, and AddAggregateParameter
                    ' receives no QuerySource. The table name is not attached to the aggregate
                    ' here.
                    Dim aggregate As AggregateParameter = New AggregateParameter("NumSeq_CapRhTra", _CapRHTransferencia.Parameters.NumSeq_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property EmpOrigem_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("EmpOrigem_CapRhTra", _CapRHTransferencia.Parameters.EmpOrigem_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ObraOrigem_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("ObraOrigem_CapRhTra", _CapRHTransferencia.Parameters.ObraOrigem_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property EmpDestino_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("EmpDestino_CapRhTra", _CapRHTransferencia.Parameters.EmpDestino_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ObraDestino_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("ObraDestino_CapRhTra", _CapRHTransferencia.Parameters.ObraDestino_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataInicio_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("DataInicio_CapRhTra", _CapRHTransferencia.Parameters.DataInicio_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property TipoAdmOrigem_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("TipoAdmOrigem_CapRhTra", _CapRHTransferencia.Parameters.TipoAdmOrigem_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property TipoAdmDestino_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("TipoAdmDestino_CapRhTra", _CapRHTransferencia.Parameters.TipoAdmDestino_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataTermino_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("DataTermino_CapRhTra", _CapRHTransferencia.Parameters.DataTermino_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Observacao_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("Observacao_CapRhTra", _CapRHTransferencia.Parameters.Observacao_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("UsrAlt_CapRhTra", _CapRHTransferencia.Parameters.UsrAlt_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataAlt_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("DataAlt_CapRhTra", _CapRHTransferencia.Parameters.DataAlt_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property MatriculaOrigem_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("MatriculaOrigem_CapRhTra", _CapRHTransferencia.Parameters.MatriculaOrigem_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ESocial_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("ESocial_CapRhTra", _CapRHTransferencia.Parameters.ESocial_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property MotivoDeslig_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("MotivoDeslig_CapRhTra", _CapRHTransferencia.Parameters.MotivoDeslig_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property TipoTrans_CapRhTra() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("TipoTrans_CapRhTra", _CapRHTransferencia.Parameters.TipoTrans_CapRhTra)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Join conditions and result columns for one joined alias. All state lives in the wrapped
    ''' JoinParameter, whose conditions are keyed by column name, so each name is added at most
    ''' once per join.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' These caches belong to one JoinClause object. JoinsProxy builds a new JoinClause on each
        ''' lookup, so they start empty on every lookup.
        ''' </summary>
        Private _NumCapRH_CapRhTra_J As JoinCondition = Nothing
        Private _NumSeq_CapRhTra_J As JoinCondition = Nothing
        Private _EmpOrigem_CapRhTra_J As JoinCondition = Nothing
        Private _ObraOrigem_CapRhTra_J As JoinCondition = Nothing
        Private _EmpDestino_CapRhTra_J As JoinCondition = Nothing
        Private _ObraDestino_CapRhTra_J As JoinCondition = Nothing
        Private _DataInicio_CapRhTra_J As JoinCondition = Nothing
        Private _TipoAdmOrigem_CapRhTra_J As JoinCondition = Nothing
        Private _TipoAdmDestino_CapRhTra_J As JoinCondition = Nothing
        Private _DataTermino_CapRhTra_J As JoinCondition = Nothing
        Private _Observacao_CapRhTra_J As JoinCondition = Nothing
        Private _UsrAlt_CapRhTra_J As JoinCondition = Nothing
        Private _DataAlt_CapRhTra_J As JoinCondition = Nothing
        Private _MatriculaOrigem_CapRhTra_J As JoinCondition = Nothing
        Private _ESocial_CapRhTra_J As JoinCondition = Nothing
        Private _MotivoDeslig_CapRhTra_J As JoinCondition = Nothing
        Private _TipoTrans_CapRhTra_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Takes the JoinParameter that holds the join's state. This object only caches lookups
        ''' on top of it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and bound to the same JoinParameter as this clause, so both add
        ''' to one condition set.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' TearOffJoinParameter receives the JoinParameter itself, not this JoinClause,
                    ' so the conditions it adds go into that parameter's JoinConditions directly.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the shared JoinParameter, so they survive when this
        ''' JoinClause object is discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Only the result columns are cleared. Join conditions stay in the JoinParameter, as
            ' ClearResultColumnFromJoinedTable is the only call made.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived join clauses can clear all conditions of this join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared first and the cached fields after it. Without clearing the
            ' fields, this clause would keep returning conditions that are no longer in
            ' JoinConditions.
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCapRH_CapRhTra_J = Nothing
            Me._NumSeq_CapRhTra_J = Nothing
            Me._EmpOrigem_CapRhTra_J = Nothing
            Me._ObraOrigem_CapRhTra_J = Nothing
            Me._EmpDestino_CapRhTra_J = Nothing
            Me._ObraDestino_CapRhTra_J = Nothing
            Me._DataInicio_CapRhTra_J = Nothing
            Me._TipoAdmOrigem_CapRhTra_J = Nothing
            Me._TipoAdmDestino_CapRhTra_J = Nothing
            Me._DataTermino_CapRhTra_J = Nothing
            Me._Observacao_CapRhTra_J = Nothing
            Me._UsrAlt_CapRhTra_J = Nothing
            Me._DataAlt_CapRhTra_J = Nothing
            Me._MatriculaOrigem_CapRhTra_J = Nothing
            Me._ESocial_CapRhTra_J = Nothing
            Me._MotivoDeslig_CapRhTra_J = Nothing
            Me._TipoTrans_CapRhTra_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            ' With no FromJoinClause, the key is the bare column name, the same form the TearOff
            ' properties use. A condition added here on NumCapRH_CapRhTra and the
            ' NumCapRH_CapRhTra property therefore share one entry.
            If FromJoinClause Is Nothing Then
                columnName = CType(ColumnParameter, _Parameter).Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with alias T2 and the parameter @ObraOrigem_CapRhTra
                ' give the key "[T2].[ObraOrigem_CapRhTra]". The same column from two different
                ' aliases therefore makes two separate conditions.
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + CType(ColumnParameter, _Parameter).Name.Replace("@", "") + "]"
            End If
            ' When the key already exists, the stored condition is returned unchanged and the
            ' Operand argument is ignored. A second call with a different operand does not alter
            ' the first.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' The new condition gets an empty third argument, False and two Nothing values.
                ' The TearOff properties pass the table name as the last argument instead.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' Cached after the first read. The JoinParameter dictionary keeps duplicates out even
        ''' when a new JoinClause starts with an empty cache.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CapRhTra() As JoinCondition
            Get
                If _NumCapRH_CapRhTra_J Is Nothing Then
                    _NumCapRH_CapRhTra_J = TearOff.NumCapRH_CapRhTra
                End If
                Return _NumCapRH_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property NumSeq_CapRhTra() As JoinCondition
            Get
                If _NumSeq_CapRhTra_J Is Nothing Then
                    ' As with every cached join property, the first read goes through TearOff,
                    ' which finds or adds the NumSeq_CapRhTra entry in the shared JoinConditions.
                    _NumSeq_CapRhTra_J = TearOff.NumSeq_CapRhTra
                End If
                Return _NumSeq_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property EmpOrigem_CapRhTra() As JoinCondition
            Get
                If _EmpOrigem_CapRhTra_J Is Nothing Then
                    _EmpOrigem_CapRhTra_J = TearOff.EmpOrigem_CapRhTra
                End If
                Return _EmpOrigem_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property ObraOrigem_CapRhTra() As JoinCondition
            Get
                If _ObraOrigem_CapRhTra_J Is Nothing Then
                    _ObraOrigem_CapRhTra_J = TearOff.ObraOrigem_CapRhTra
                End If
                Return _ObraOrigem_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property EmpDestino_CapRhTra() As JoinCondition
            Get
                If _EmpDestino_CapRhTra_J Is Nothing Then
                    _EmpDestino_CapRhTra_J = TearOff.EmpDestino_CapRhTra
                End If
                Return _EmpDestino_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property ObraDestino_CapRhTra() As JoinCondition
            Get
                If _ObraDestino_CapRhTra_J Is Nothing Then
                    _ObraDestino_CapRhTra_J = TearOff.ObraDestino_CapRhTra
                End If
                Return _ObraDestino_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_CapRhTra() As JoinCondition
            Get
                If _DataInicio_CapRhTra_J Is Nothing Then
                    _DataInicio_CapRhTra_J = TearOff.DataInicio_CapRhTra
                End If
                Return _DataInicio_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property TipoAdmOrigem_CapRhTra() As JoinCondition
            Get
                If _TipoAdmOrigem_CapRhTra_J Is Nothing Then
                    _TipoAdmOrigem_CapRhTra_J = TearOff.TipoAdmOrigem_CapRhTra
                End If
                Return _TipoAdmOrigem_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property TipoAdmDestino_CapRhTra() As JoinCondition
            Get
                If _TipoAdmDestino_CapRhTra_J Is Nothing Then
                    _TipoAdmDestino_CapRhTra_J = TearOff.TipoAdmDestino_CapRhTra
                End If
                Return _TipoAdmDestino_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_CapRhTra() As JoinCondition
            Get
                If _DataTermino_CapRhTra_J Is Nothing Then
                    _DataTermino_CapRhTra_J = TearOff.DataTermino_CapRhTra
                End If
                Return _DataTermino_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property Observacao_CapRhTra() As JoinCondition
            Get
                If _Observacao_CapRhTra_J Is Nothing Then
                    _Observacao_CapRhTra_J = TearOff.Observacao_CapRhTra
                End If
                Return _Observacao_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CapRhTra() As JoinCondition
            Get
                If _UsrAlt_CapRhTra_J Is Nothing Then
                    _UsrAlt_CapRhTra_J = TearOff.UsrAlt_CapRhTra
                End If
                Return _UsrAlt_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_CapRhTra() As JoinCondition
            Get
                If _DataAlt_CapRhTra_J Is Nothing Then
                    _DataAlt_CapRhTra_J = TearOff.DataAlt_CapRhTra
                End If
                Return _DataAlt_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property MatriculaOrigem_CapRhTra() As JoinCondition
            Get
                If _MatriculaOrigem_CapRhTra_J Is Nothing Then
                    _MatriculaOrigem_CapRhTra_J = TearOff.MatriculaOrigem_CapRhTra
                End If
                Return _MatriculaOrigem_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property ESocial_CapRhTra() As JoinCondition
            Get
                If _ESocial_CapRhTra_J Is Nothing Then
                    _ESocial_CapRhTra_J = TearOff.ESocial_CapRhTra
                End If
                Return _ESocial_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property MotivoDeslig_CapRhTra() As JoinCondition
            Get
                If _MotivoDeslig_CapRhTra_J Is Nothing Then
                    _MotivoDeslig_CapRhTra_J = TearOff.MotivoDeslig_CapRhTra
                End If
                Return _MotivoDeslig_CapRhTra_J
            End Get
        End Property

        Public ReadOnly Property TipoTrans_CapRhTra() As JoinCondition
            Get
                If _TipoTrans_CapRhTra_J Is Nothing Then
                    _TipoTrans_CapRhTra_J = TearOff.TipoTrans_CapRhTra
                End If
                Return _TipoTrans_CapRhTra_J
            End Get
        End Property

        <Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' An existing condition of the same name is reused, so repeated reads
                    ' never add a second one. This holds even though JoinsProxy returns a new
                    ' JoinClause on every lookup.
                    If Me._clause.JoinConditions.ContainsKey("NumCapRH_CapRhTra") Then
                        condition = Me._clause.JoinConditions("NumCapRH_CapRhTra")
                    Else
                        ' The last argument names CapRHTransferencia as a literal rather than
                        ' reading QuerySource, so it stays the same whatever QuerySource holds.
                        condition = New JoinCondition("NumCapRH_CapRhTra", _CapRHTransferencia.Parameters.NumCapRH_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumSeq_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumSeq_CapRhTra") Then
                        condition = Me._clause.JoinConditions("NumSeq_CapRhTra")
                    Else
                        condition = New JoinCondition("NumSeq_CapRhTra", _CapRHTransferencia.Parameters.NumSeq_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property EmpOrigem_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("EmpOrigem_CapRhTra") Then
                        condition = Me._clause.JoinConditions("EmpOrigem_CapRhTra")
                    Else
                        condition = New JoinCondition("EmpOrigem_CapRhTra", _CapRHTransferencia.Parameters.EmpOrigem_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ObraOrigem_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObraOrigem_CapRhTra") Then
                        condition = Me._clause.JoinConditions("ObraOrigem_CapRhTra")
                    Else
                        condition = New JoinCondition("ObraOrigem_CapRhTra", _CapRHTransferencia.Parameters.ObraOrigem_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property EmpDestino_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("EmpDestino_CapRhTra") Then
                        condition = Me._clause.JoinConditions("EmpDestino_CapRhTra")
                    Else
                        condition = New JoinCondition("EmpDestino_CapRhTra", _CapRHTransferencia.Parameters.EmpDestino_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ObraDestino_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObraDestino_CapRhTra") Then
                        condition = Me._clause.JoinConditions("ObraDestino_CapRhTra")
                    Else
                        condition = New JoinCondition("ObraDestino_CapRhTra", _CapRHTransferencia.Parameters.ObraDestino_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataInicio_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataInicio_CapRhTra") Then
                        condition = Me._clause.JoinConditions("DataInicio_CapRhTra")
                    Else
                        condition = New JoinCondition("DataInicio_CapRhTra", _CapRHTransferencia.Parameters.DataInicio_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoAdmOrigem_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoAdmOrigem_CapRhTra") Then
                        condition = Me._clause.JoinConditions("TipoAdmOrigem_CapRhTra")
                    Else
                        condition = New JoinCondition("TipoAdmOrigem_CapRhTra", _CapRHTransferencia.Parameters.TipoAdmOrigem_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoAdmDestino_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoAdmDestino_CapRhTra") Then
                        condition = Me._clause.JoinConditions("TipoAdmDestino_CapRhTra")
                    Else
                        condition = New JoinCondition("TipoAdmDestino_CapRhTra", _CapRHTransferencia.Parameters.TipoAdmDestino_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataTermino_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataTermino_CapRhTra") Then
                        condition = Me._clause.JoinConditions("DataTermino_CapRhTra")
                    Else
                        condition = New JoinCondition("DataTermino_CapRhTra", _CapRHTransferencia.Parameters.DataTermino_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Observacao_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Observacao_CapRhTra") Then
                        condition = Me._clause.JoinConditions("Observacao_CapRhTra")
                    Else
                        condition = New JoinCondition("Observacao_CapRhTra", _CapRHTransferencia.Parameters.Observacao_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_CapRhTra") Then
                        condition = Me._clause.JoinConditions("UsrAlt_CapRhTra")
                    Else
                        condition = New JoinCondition("UsrAlt_CapRhTra", _CapRHTransferencia.Parameters.UsrAlt_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataAlt_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_CapRhTra") Then
                        condition = Me._clause.JoinConditions("DataAlt_CapRhTra")
                    Else
                        condition = New JoinCondition("DataAlt_CapRhTra", _CapRHTransferencia.Parameters.DataAlt_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property MatriculaOrigem_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MatriculaOrigem_CapRhTra") Then
                        condition = Me._clause.JoinConditions("MatriculaOrigem_CapRhTra")
                    Else
                        condition = New JoinCondition("MatriculaOrigem_CapRhTra", _CapRHTransferencia.Parameters.MatriculaOrigem_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ESocial_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ESocial_CapRhTra") Then
                        condition = Me._clause.JoinConditions("ESocial_CapRhTra")
                    Else
                        condition = New JoinCondition("ESocial_CapRhTra", _CapRHTransferencia.Parameters.ESocial_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property MotivoDeslig_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MotivoDeslig_CapRhTra") Then
                        condition = Me._clause.JoinConditions("MotivoDeslig_CapRhTra")
                    Else
                        condition = New JoinCondition("MotivoDeslig_CapRhTra", _CapRHTransferencia.Parameters.MotivoDeslig_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoTrans_CapRhTra() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoTrans_CapRhTra") Then
                        condition = Me._clause.JoinConditions("TipoTrans_CapRhTra")
                    Else
                        ' Same find-or-add pattern as the other sixteen properties. The key is the
                        ' bare column name, matching the form AddJoinCondition uses when
                        ' FromJoinClause is Nothing.
                        condition = New JoinCondition("TipoTrans_CapRhTra", _CapRHTransferencia.Parameters.TipoTrans_CapRhTra, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHTransferencia")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Hidden from COM like the other helper classes. This is the object the Joins property creates
    ''' once and registers with Query through SetJoins.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapping the stored JoinParameter on every call, or Nothing
        ''' when the alias was never added. Callers must check for Nothing before use.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and Item come from ListJoinsParameter. A JoinClause is built only after
                ' Contains confirms the alias, so the wrapped JoinParameter is never a missing
                ' entry.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing rather than an exception, so reading a column
                    ' property straight off the result fails for an alias that was never added.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
