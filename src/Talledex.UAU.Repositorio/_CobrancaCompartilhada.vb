' Maps the CobrancaCompartilhada table, keyed by NumCbc_ccp and Num_ccp, onto a recordset-backed
' entity. Typed and string properties read and write the thirteen columns of the current row, and
' one shared parameter list drives the INSERT, UPDATE and DELETE commands. Queries are built
' through the Where, Aggregate and Joins helpers, which are created lazily and register their
' conditions with the base entity's Query object when a column property is read. The info-object
' methods validate required fields, then copy values between a CobrancaCompartilhadaInfo and the
' current row, mapping null columns in both directions. Column names are repeated in the
' constants, the COM name class, the Parameters class and MyFields, so all of these lists must be
' kept in step.
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract base for the entity. All row access goes through the inherited SqlClientEntity helpers
''' (GetField, GetInteger, SetColumnNull and so on). QuerySource, set in the constructor, is the
''' table name used by every SQL statement built here.
''' </summary>
Public MustInherit Class _CobrancaCompartilhada
    Inherits UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes the matching slot, together
    ''' with the column name, to GetField on each get and set.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Created on first read of Where and kept, so every caller of Where shares one clause and its
    ''' cached parameters for the life of this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read of Aggregate and kept, in the same way as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first read of Joins, which also hands it to Query.SetJoins. That handoff happens
    ''' only once, because later reads return this same instance.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource must be set before any load or command method runs, because each of them puts it
    ''' into the SQL text as the table name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CobrancaCompartilhada"
    End Sub

    ''' <summary>
    ''' The parameterless overload only defers to the base. The info overload further down searches
    ''' for the key first and creates a row only when that search finds none.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. Nothing is passed as the parameter dictionary
    ''' because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim [paramArray] As ListDictionary = Nothing

        ' QuerySource is concatenated here without brackets, unlike the other statements in this
        ' class, which wrap it in [ ].
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row for the composite key (NumCbc_ccp, Num_ccp). The SQL is parameter
    ''' declarations, then the SELECT, then the primary-key predicate from GetWherePrimaryKey, and
    ''' the values travel in the dictionary.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCbc_ccp As Integer, ByVal Num_ccp As Integer) As Boolean

        ' Each key is a Parameter built freshly by the Parameters class and is paired with the
        ' caller's value. Num_ccp is added before NumCbc_ccp.
        Dim [paramArray] As New ListDictionary()
        Dim tmpSQL As String = ""

        [paramArray].Add(Parameters.Num_ccp, Num_ccp)
        [paramArray].Add(Parameters.NumCbc_ccp, NumCbc_ccp)

        ' The statement starts with the declaration text that CriaDeclaracaoParametros builds from
        ' the dictionary, so the later WHERE text can refer to the named parameters.
        Dim sqlstr As String = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])

        ' tmpSQL is still empty at this point, so this line contributes only "... WHERE ". The
        ' predicate is added by the concatenation on the return line.
        sqlstr += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + tmpSQL

        ' The predicate is fetched after the SELECT is built and appended when LoadFromSql is
        ' called. For example, the text becomes declarations + "SELECT * FROM
        ' [CobrancaCompartilhada] WHERE " + the key predicate.
        tmpSQL = Me.GetWherePrimaryKey()

        ' The declarations, SELECT and predicate go together as one text command, along with the
        ' two key values.
        Return MyBase.LoadFromSql(sqlstr + tmpSQL, [paramArray], CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It is created on first call and reused afterwards.
    ''' </summary>
    Private hu As CobrancaCompartilhadaColumnNames

    ''' <summary>
    ''' Gives COM callers a single shared CobrancaCompartilhadaColumnNames instance, because the
    ''' ColumnNames constants class is hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As CobrancaCompartilhadaColumnNames

        If hu Is Nothing Then
            hu = New CobrancaCompartilhadaColumnNames
        End If
        Return hu

    End Function

    ''' <summary>
    ''' Compile-time column names used by the s_ properties, the Where, Aggregate and Join
    ''' tear-offs, and GetInfoData. Each value must equal a real column name, because it is matched
    ''' against recordset fields and emitted into SQL.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Num_ccp As String = "Num_ccp"
        Public Const CodPesPcb_ccp As String = "CodPesPcb_ccp"
        Public Const AgenciaPcb_ccp As String = "AgenciaPcb_ccp"
        Public Const ContaPcb_ccp As String = "ContaPcb_ccp"
        Public Const PorcComp_ccp As String = "PorcComp_ccp"
        Public Const DataCad_ccp As String = "DataCad_ccp"
        Public Const UsrCad_ccp As String = "UsrCad_ccp"
        Public Const NumCbc_ccp As String = "NumCbc_ccp"
        Public Const BancoPcb_ccp As String = "BancoPcb_ccp"
        Public Const EmpresaBanco_ccp As String = "EmpresaBanco_ccp"
        Public Const CapCredito_ccp As String = "CapCredito_ccp"
        Public Const ObraCredito_ccp As String = "ObraCredito_ccp"
        Public Const CodReceptor_ccp As String = "CodReceptor_ccp"
    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the same literal as the constant of
    ''' the same name, so a column rename has to be made in both classes.
    ''' </summary>
    <ComClass()> Public Class CobrancaCompartilhadaColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Like every property in this class, it returns a fixed literal and holds no state.
        ''' </summary>
        Public ReadOnly Property Num_ccp() As String
            Get
                Return "Num_ccp"
            End Get
        End Property

        Public ReadOnly Property CodPesPcb_ccp() As String
            Get
                Return "CodPesPcb_ccp"
            End Get
        End Property

        Public ReadOnly Property AgenciaPcb_ccp() As String
            Get
                Return "AgenciaPcb_ccp"
            End Get
        End Property

        Public ReadOnly Property ContaPcb_ccp() As String
            Get
                Return "ContaPcb_ccp"
            End Get
        End Property

        Public ReadOnly Property PorcComp_ccp() As String
            Get
                Return "PorcComp_ccp"
            End Get
        End Property

        Public ReadOnly Property DataCad_ccp() As String
            Get
                Return "DataCad_ccp"
            End Get
        End Property

        Public ReadOnly Property UsrCad_ccp() As String
            Get
                Return "UsrCad_ccp"
            End Get
        End Property

        Public ReadOnly Property NumCbc_ccp() As String
            Get
                Return "NumCbc_ccp"
            End Get
        End Property

        Public ReadOnly Property BancoPcb_ccp() As String
            Get
                Return "BancoPcb_ccp"
            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_ccp() As String
            Get
                Return "EmpresaBanco_ccp"
            End Get
        End Property

        Public ReadOnly Property CapCredito_ccp() As String
            Get
                Return "CapCredito_ccp"
            End Get
        End Property

        Public ReadOnly Property ObraCredito_ccp() As String
            Get
                Return "ObraCredito_ccp"
            End Get
        End Property

        Public ReadOnly Property CodReceptor_ccp() As String
            Get
                Return "CodReceptor_ccp"
            End Get
        End Property
    End Class
#End Region

#Region "Properties"

    ''' <summary>
    ''' Integer key column and the second part of the composite primary key. It is read and written
    ''' on the current row through GetField with the cached slot. The matching Parameters entry is
    ''' Int.
    ''' </summary>
    Public Overridable Property Num_ccp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ccp, "Num_ccp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ccp, "Num_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column that may be null. AddNew(info) and GetInfoData check IsColumnNull before
    ''' copying it, so null stays null in both directions.
    ''' </summary>
    Public Overridable Property CodPesPcb_ccp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesPcb_ccp, "CodPesPcb_ccp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPesPcb_ccp, "CodPesPcb_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column sent as VarChar(10). ValidaDadosNotNull rejects an info object whose value is
    ''' Nothing.
    ''' </summary>
    Public Overridable Property AgenciaPcb_ccp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.AgenciaPcb_ccp, "AgenciaPcb_ccp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.AgenciaPcb_ccp, "AgenciaPcb_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column sent as VarChar(20). It is required: ValidaDadosNotNull lists it when it is
    ''' Nothing.
    ''' </summary>
    Public Overridable Property ContaPcb_ccp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaPcb_ccp, "ContaPcb_ccp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaPcb_ccp, "ContaPcb_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column that may be null. Its Parameters entry is the only one built with an ADO
    ''' DataTypeEnum and two size arguments instead of an SqlDbType.
    ''' </summary>
    Public Overridable Property PorcComp_ccp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcComp_ccp, "PorcComp_ccp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcComp_ccp, "PorcComp_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. Because it is a value type, ValidaDadosNotNull tests it against a fixed
    ''' midnight value rather than Nothing.
    ''' </summary>
    Public Overridable Property DataCad_ccp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ccp, "DataCad_ccp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ccp, "DataCad_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column sent as VarChar(8). It is required by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property UsrCad_ccp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ccp, "UsrCad_ccp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ccp, "UsrCad_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column and the first field returned by GetPrimaryKeyFields. Together with Num_ccp it
    ''' identifies a row for load, find and delete.
    ''' </summary>
    Public Overridable Property NumCbc_ccp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCbc_ccp, "NumCbc_ccp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCbc_ccp, "NumCbc_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column sent as SmallInt. It is copied unconditionally in AddNew(info) and GetInfoData,
    ''' with no null check.
    ''' </summary>
    Public Overridable Property BancoPcb_ccp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.BancoPcb_ccp, "BancoPcb_ccp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.BancoPcb_ccp, "BancoPcb_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column sent as SmallInt that may be null. Both copy methods map null through
    ''' IsColumnNull and SetColumnNull.
    ''' </summary>
    Public Overridable Property EmpresaBanco_ccp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaBanco_ccp, "EmpresaBanco_ccp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaBanco_ccp, "EmpresaBanco_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column sent as VarChar(30) that may be null. The copy methods map null explicitly.
    ''' </summary>
    Public Overridable Property CapCredito_ccp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapCredito_ccp, "CapCredito_ccp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapCredito_ccp, "CapCredito_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column sent as VarChar(5) that may be null. The copy methods map null explicitly.
    ''' </summary>
    Public Overridable Property ObraCredito_ccp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraCredito_ccp, "ObraCredito_ccp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraCredito_ccp, "ObraCredito_ccp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column sent as VarChar(20) that may be null. The copy methods map null explicitly.
    ''' </summary>
    Public Overridable Property CodReceptor_ccp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodReceptor_ccp, "CodReceptor_ccp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodReceptor_ccp, "CodReceptor_ccp"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Num_ccp. Reading a null column gives String.Empty instead of calling the
    ''' typed getter, and writing String.Empty stores null. So s_Num_ccp = "" nulls the column,
    ''' while s_Num_ccp = "42" goes through SetIntegerAsString and then the typed setter.
    ''' </summary>
    Public Overridable Property s_Num_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ccp, "Num_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' String.Empty is the only value that means null. Any other text, including
            ' whitespace, is passed on to the conversion helper.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_ccp)
            Else
                Me.Num_ccp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of CodPesPcb_ccp. It follows the same rule: an empty string maps to null, and
    ''' other text is converted with SetIntegerAsString before the Integer setter runs.
    ''' </summary>
    Public Overridable Property s_CodPesPcb_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPesPcb_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesPcb_ccp, "CodPesPcb_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPesPcb_ccp)
            Else
                Me.CodPesPcb_ccp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of AgenciaPcb_ccp. The null check uses the ColumnNames constant, while the value
    ''' is read through GetField with the cached slot.
    ''' </summary>
    Public Overridable Property s_AgenciaPcb_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AgenciaPcb_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.AgenciaPcb_ccp, "AgenciaPcb_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AgenciaPcb_ccp)
            Else
                Me.AgenciaPcb_ccp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ContaPcb_ccp. Assigning "" here sets the column to null, even though
    ''' ValidaDadosNotNull treats this column as required on the info path.
    ''' </summary>
    Public Overridable Property s_ContaPcb_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ContaPcb_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaPcb_ccp, "ContaPcb_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ContaPcb_ccp)
            Else
                Me.ContaPcb_ccp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of PorcComp_ccp. The text goes through GetDoubleAsString and SetDoubleAsString,
    ''' so the textual format is whatever those base helpers produce and accept.
    ''' </summary>
    Public Overridable Property s_PorcComp_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcComp_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcComp_ccp, "PorcComp_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcComp_ccp)
            Else
                Me.PorcComp_ccp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of DataCad_ccp. Dates are converted through GetDateTimeAsString and
    ''' SetDateTimeAsString, and an empty string sets the column to null.
    ''' </summary>
    Public Overridable Property s_DataCad_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ccp, "DataCad_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ccp)
            Else
                Me.DataCad_ccp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of UsrCad_ccp. The value passes through GetStringAsString and SetStringAsString
    ''' before reaching the typed property.
    ''' </summary>
    Public Overridable Property s_UsrCad_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ccp, "UsrCad_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ccp)
            Else
                Me.UsrCad_ccp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumCbc_ccp, a key column. Assigning "" sets the key column to null.
    ''' </summary>
    Public Overridable Property s_NumCbc_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCbc_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCbc_ccp, "NumCbc_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCbc_ccp)
            Else
                Me.NumCbc_ccp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of BancoPcb_ccp. It is converted with the Short helpers, so the text must fit
    ''' whatever SetShortAsString accepts.
    ''' </summary>
    Public Overridable Property s_BancoPcb_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.BancoPcb_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.BancoPcb_ccp, "BancoPcb_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.BancoPcb_ccp)
            Else
                Me.BancoPcb_ccp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of EmpresaBanco_ccp. It uses the same Short conversion as BancoPcb_ccp.
    ''' </summary>
    Public Overridable Property s_EmpresaBanco_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaBanco_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaBanco_ccp, "EmpresaBanco_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaBanco_ccp)
            Else
                Me.EmpresaBanco_ccp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of CapCredito_ccp. An empty string means null, and other text is stored through
    ''' SetStringAsString.
    ''' </summary>
    Public Overridable Property s_CapCredito_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CapCredito_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapCredito_ccp, "CapCredito_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CapCredito_ccp)
            Else
                Me.CapCredito_ccp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ObraCredito_ccp. It follows the same empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_ObraCredito_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraCredito_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraCredito_ccp, "ObraCredito_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraCredito_ccp)
            Else
                Me.ObraCredito_ccp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of CodReceptor_ccp. It follows the same empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_CodReceptor_ccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodReceptor_ccp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodReceptor_ccp, "CodReceptor_ccp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodReceptor_ccp)
            Else
                Me.CodReceptor_ccp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Lazily creates the entity's single WhereClause. Reading a column on it, such as
    ''' Where.Num_ccp, registers an equality condition on this entity's Query the first time.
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
    ''' Lazily creates the entity's single AggregateClause. Reading a column on it registers an
    ''' aggregate parameter on Query the first time.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#Region "Where Clause"

    ''' <summary>
    ''' Per-column cache of WHERE conditions. Each column property asks TearOff once and keeps the
    ''' result, so repeated reads of the same column return one parameter instead of adding
    ''' duplicates.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once and shared. Its properties have no cache of their
        ''' own, so each read through TearOff adds another condition, whereas reads through this
        ''' class's properties add one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cache for the Num_ccp condition. It stays Nothing until the first read and is cleared by
        ''' WhereClauseReset.
        ''' </summary>
        Private _Num_ccp_W As WhereParameter = Nothing
        ''' <summary>
        ''' The first read adds one Equal condition on Num_ccp to Query, and later reads return that
        ''' same object. To filter on the column twice, read TearOff.Num_ccp directly.
        ''' </summary>
        Public ReadOnly Property Num_ccp() As WhereParameter
            Get
                If _Num_ccp_W Is Nothing Then
                    _Num_ccp_W = TearOff.Num_ccp
                End If
                Return _Num_ccp_W
            End Get
        End Property

        Private _CodPesPcb_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property CodPesPcb_ccp() As WhereParameter
            Get
                If _CodPesPcb_ccp_W Is Nothing Then
                    _CodPesPcb_ccp_W = TearOff.CodPesPcb_ccp
                End If
                Return _CodPesPcb_ccp_W
            End Get
        End Property

        Private _AgenciaPcb_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property AgenciaPcb_ccp() As WhereParameter
            Get
                If _AgenciaPcb_ccp_W Is Nothing Then
                    _AgenciaPcb_ccp_W = TearOff.AgenciaPcb_ccp
                End If
                Return _AgenciaPcb_ccp_W
            End Get
        End Property

        Private _ContaPcb_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property ContaPcb_ccp() As WhereParameter
            Get
                If _ContaPcb_ccp_W Is Nothing Then
                    _ContaPcb_ccp_W = TearOff.ContaPcb_ccp
                End If
                Return _ContaPcb_ccp_W
            End Get
        End Property

        Private _PorcComp_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property PorcComp_ccp() As WhereParameter
            Get
                If _PorcComp_ccp_W Is Nothing Then
                    _PorcComp_ccp_W = TearOff.PorcComp_ccp
                End If
                Return _PorcComp_ccp_W
            End Get
        End Property

        Private _DataCad_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_ccp() As WhereParameter
            Get
                If _DataCad_ccp_W Is Nothing Then
                    _DataCad_ccp_W = TearOff.DataCad_ccp
                End If
                Return _DataCad_ccp_W
            End Get
        End Property

        Private _UsrCad_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_ccp() As WhereParameter
            Get
                If _UsrCad_ccp_W Is Nothing Then
                    _UsrCad_ccp_W = TearOff.UsrCad_ccp
                End If
                Return _UsrCad_ccp_W
            End Get
        End Property

        Private _NumCbc_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property NumCbc_ccp() As WhereParameter
            Get
                If _NumCbc_ccp_W Is Nothing Then
                    _NumCbc_ccp_W = TearOff.NumCbc_ccp
                End If
                Return _NumCbc_ccp_W
            End Get
        End Property

        Private _BancoPcb_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property BancoPcb_ccp() As WhereParameter
            Get
                If _BancoPcb_ccp_W Is Nothing Then
                    _BancoPcb_ccp_W = TearOff.BancoPcb_ccp
                End If
                Return _BancoPcb_ccp_W
            End Get
        End Property

        Private _EmpresaBanco_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property EmpresaBanco_ccp() As WhereParameter
            Get
                If _EmpresaBanco_ccp_W Is Nothing Then
                    _EmpresaBanco_ccp_W = TearOff.EmpresaBanco_ccp
                End If
                Return _EmpresaBanco_ccp_W
            End Get
        End Property

        Private _CapCredito_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property CapCredito_ccp() As WhereParameter
            Get
                If _CapCredito_ccp_W Is Nothing Then
                    _CapCredito_ccp_W = TearOff.CapCredito_ccp
                End If
                Return _CapCredito_ccp_W
            End Get
        End Property

        Private _ObraCredito_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property ObraCredito_ccp() As WhereParameter
            Get
                If _ObraCredito_ccp_W Is Nothing Then
                    _ObraCredito_ccp_W = TearOff.ObraCredito_ccp
                End If
                Return _ObraCredito_ccp_W
            End Get
        End Property

        Private _CodReceptor_ccp_W As WhereParameter = Nothing
        Public ReadOnly Property CodReceptor_ccp() As WhereParameter
            Get
                If _CodReceptor_ccp_W Is Nothing Then
                    _CodReceptor_ccp_W = TearOff.CodReceptor_ccp
                End If
                Return _CodReceptor_ccp_W
            End Get
        End Property


        ''' <summary>
        ''' Drops every cached condition and empties the Query's where parameters, so the next
        ''' column read creates and registers a fresh condition instead of returning a parameter
        ''' that is no longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ccp_W = Nothing
            _CodPesPcb_ccp_W = Nothing
            _AgenciaPcb_ccp_W = Nothing
            _ContaPcb_ccp_W = Nothing
            _PorcComp_ccp_W = Nothing
            _DataCad_ccp_W = Nothing
            _UsrCad_ccp_W = Nothing
            _NumCbc_ccp_W = Nothing
            _BancoPcb_ccp_W = Nothing
            _EmpresaBanco_ccp_W = Nothing
            _CapCredito_ccp_W = Nothing
            _ObraCredito_ccp_W = Nothing
            _CodReceptor_ccp_W = Nothing
            ' The caches are cleared before the flush. Clearing only one side would leave cached
            ' objects and Query's list out of step.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Factory for where parameters. Every property read builds a new WhereParameter and adds
        ''' it to the entity's Query with no duplicate check.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read produces a separate condition, so two reads of TearOff.Num_ccp add two
            ''' equality filters on the column.
            ''' </summary>
            Public ReadOnly Property Num_ccp() As WhereParameter
                Get
                    ' The condition pairs the column name with the Num_ccp parameter and uses the
                    ' Equal operand. The caller can still change it through the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ccp, Parameters.Num_ccp, WhereParameter.Operand.Equal)
                    ' It is registered under the entity's QuerySource, which qualifies the
                    ' condition with this table's name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesPcb_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesPcb_ccp, Parameters.CodPesPcb_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AgenciaPcb_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AgenciaPcb_ccp, Parameters.AgenciaPcb_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaPcb_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaPcb_ccp, Parameters.ContaPcb_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcComp_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcComp_ccp, Parameters.PorcComp_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ccp, Parameters.DataCad_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ccp, Parameters.UsrCad_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCbc_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCbc_ccp, Parameters.NumCbc_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoPcb_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoPcb_ccp, Parameters.BancoPcb_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaBanco_ccp, Parameters.EmpresaBanco_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCredito_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapCredito_ccp, Parameters.CapCredito_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraCredito_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraCredito_ccp, Parameters.ObraCredito_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodReceptor_ccp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodReceptor_ccp, Parameters.CodReceptor_ccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

    End Class


#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Per-column cache of aggregate parameters, arranged like WhereClause but registering through
    ''' Query.AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Num_ccp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The first read creates and registers an aggregate parameter for Num_ccp, and later reads
        ''' reuse it until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_ccp() As AggregateParameter
            Get
                If _Num_ccp_W Is Nothing Then
                    _Num_ccp_W = TearOff.Num_ccp
                End If
                Return _Num_ccp_W
            End Get
        End Property

        Private _CodPesPcb_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property CodPesPcb_ccp() As AggregateParameter
            Get
                If _CodPesPcb_ccp_W Is Nothing Then
                    _CodPesPcb_ccp_W = TearOff.CodPesPcb_ccp
                End If
                Return _CodPesPcb_ccp_W
            End Get
        End Property

        Private _AgenciaPcb_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property AgenciaPcb_ccp() As AggregateParameter
            Get
                If _AgenciaPcb_ccp_W Is Nothing Then
                    _AgenciaPcb_ccp_W = TearOff.AgenciaPcb_ccp
                End If
                Return _AgenciaPcb_ccp_W
            End Get
        End Property

        Private _ContaPcb_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property ContaPcb_ccp() As AggregateParameter
            Get
                If _ContaPcb_ccp_W Is Nothing Then
                    _ContaPcb_ccp_W = TearOff.ContaPcb_ccp
                End If
                Return _ContaPcb_ccp_W
            End Get
        End Property

        Private _PorcComp_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property PorcComp_ccp() As AggregateParameter
            Get
                If _PorcComp_ccp_W Is Nothing Then
                    _PorcComp_ccp_W = TearOff.PorcComp_ccp
                End If
                Return _PorcComp_ccp_W
            End Get
        End Property

        Private _DataCad_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_ccp() As AggregateParameter
            Get
                If _DataCad_ccp_W Is Nothing Then
                    _DataCad_ccp_W = TearOff.DataCad_ccp
                End If
                Return _DataCad_ccp_W
            End Get
        End Property

        Private _UsrCad_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_ccp() As AggregateParameter
            Get
                If _UsrCad_ccp_W Is Nothing Then
                    _UsrCad_ccp_W = TearOff.UsrCad_ccp
                End If
                Return _UsrCad_ccp_W
            End Get
        End Property

        Private _NumCbc_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property NumCbc_ccp() As AggregateParameter
            Get
                If _NumCbc_ccp_W Is Nothing Then
                    _NumCbc_ccp_W = TearOff.NumCbc_ccp
                End If
                Return _NumCbc_ccp_W
            End Get
        End Property

        Private _BancoPcb_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property BancoPcb_ccp() As AggregateParameter
            Get
                If _BancoPcb_ccp_W Is Nothing Then
                    _BancoPcb_ccp_W = TearOff.BancoPcb_ccp
                End If
                Return _BancoPcb_ccp_W
            End Get
        End Property

        Private _EmpresaBanco_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property EmpresaBanco_ccp() As AggregateParameter
            Get
                If _EmpresaBanco_ccp_W Is Nothing Then
                    _EmpresaBanco_ccp_W = TearOff.EmpresaBanco_ccp
                End If
                Return _EmpresaBanco_ccp_W
            End Get
        End Property

        Private _CapCredito_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property CapCredito_ccp() As AggregateParameter
            Get
                If _CapCredito_ccp_W Is Nothing Then
                    _CapCredito_ccp_W = TearOff.CapCredito_ccp
                End If
                Return _CapCredito_ccp_W
            End Get
        End Property

        Private _ObraCredito_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property ObraCredito_ccp() As AggregateParameter
            Get
                If _ObraCredito_ccp_W Is Nothing Then
                    _ObraCredito_ccp_W = TearOff.ObraCredito_ccp
                End If
                Return _ObraCredito_ccp_W
            End Get
        End Property

        Private _CodReceptor_ccp_W As AggregateParameter = Nothing
        Public ReadOnly Property CodReceptor_ccp() As AggregateParameter
            Get
                If _CodReceptor_ccp_W Is Nothing Then
                    _CodReceptor_ccp_W = TearOff.CodReceptor_ccp
                End If
                Return _CodReceptor_ccp_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached aggregate parameter and flushes Query's aggregate list, so that both
        ''' sides start empty together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_ccp_W = Nothing
            _CodPesPcb_ccp_W = Nothing
            _AgenciaPcb_ccp_W = Nothing
            _ContaPcb_ccp_W = Nothing
            _PorcComp_ccp_W = Nothing
            _DataCad_ccp_W = Nothing
            _UsrCad_ccp_W = Nothing
            _NumCbc_ccp_W = Nothing
            _BancoPcb_ccp_W = Nothing
            _EmpresaBanco_ccp_W = Nothing
            _CapCredito_ccp_W = Nothing
            _ObraCredito_ccp_W = Nothing
            _CodReceptor_ccp_W = Nothing
            ' Cleared after the cache fields so that no cached parameter outlives its
            ' registration.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Factory for aggregate parameters. Each read creates one and adds it to Query with no
        ''' duplicate check.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the where tear-off, no QuerySource is passed when registering, only the
            ''' parameter itself.
            ''' </summary>
            Public ReadOnly Property Num_ccp() As AggregateParameter
                Get
                    ' The parameter carries only the column name and its Parameters entry. The
                    ' aggregate function is set by the caller on the returned object.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ccp, Parameters.Num_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesPcb_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesPcb_ccp, Parameters.CodPesPcb_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AgenciaPcb_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgenciaPcb_ccp, Parameters.AgenciaPcb_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaPcb_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaPcb_ccp, Parameters.ContaPcb_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcComp_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcComp_ccp, Parameters.PorcComp_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ccp, Parameters.DataCad_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ccp, Parameters.UsrCad_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCbc_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCbc_ccp, Parameters.NumCbc_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoPcb_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoPcb_ccp, Parameters.BancoPcb_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaBanco_ccp, Parameters.EmpresaBanco_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCredito_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapCredito_ccp, Parameters.CapCredito_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraCredito_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraCredito_ccp, Parameters.ObraCredito_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodReceptor_ccp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodReceptor_ccp, Parameters.CodReceptor_ccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

    ''' <summary>
    ''' Builds "INSERT INTO [table] (cols) VALUES (?,...)" from the thirteen parameters of
    ''' CreateParameters, in order. The column list and the ? markers are produced in one loop, so
    ''' each ? binds positionally to the parameter at the same index.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim values As New StringBuilder
        Dim columns As New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters must be appended before the loop, because the column list is derived from
        ' their names.
        CreateParameters(cmd)
        ' For each parameter its name without "@" is bracketed as a column, and one ? is added.
        ' For example, "@Num_ccp" becomes "[Num_ccp],".
        For Each param As Parameter In cmd.Parameters
            columns.Append("[")
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")

            ' There is one ? per parameter, so the counts always match the column list.
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma from both lists. This relies on at
        ' least one parameter being present, which CreateParameters always provides.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' The update uses the same thirteen parameters as the insert. The SQL text comes from the base
    ''' GetSQLUpdate, which receives this parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The parameters are appended before the text is built, so GetSQLUpdate sees the full
        ' collection.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The delete binds only the two key parameters, declares them at the start of the command
    ''' text, and filters with the same predicate used by LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim criterio As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key columns are appended. Num_ccp goes first, matching the order used in
        ' LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.Num_ccp)
        cmd.Parameters.Append(Parameters.NumCbc_ccp)

        ' The declaration text is built from the command's own parameters, so it has to be
        ' generated after both Append calls.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE statement follows the declarations in the same text and uses the key
        ' predicate from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        Return cmd

    End Function


#Region "Helper Methods"


    ''' <summary>
    ''' The single list of all columns, shared by the insert and update commands. Adding a column
    ''' means adding it here, in Parameters, and in the other name lists.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_ccp)
        cmd.Parameters.Append(Parameters.CodPesPcb_ccp)
        cmd.Parameters.Append(Parameters.AgenciaPcb_ccp)
        cmd.Parameters.Append(Parameters.ContaPcb_ccp)
        cmd.Parameters.Append(Parameters.PorcComp_ccp)
        cmd.Parameters.Append(Parameters.DataCad_ccp)
        cmd.Parameters.Append(Parameters.UsrCad_ccp)
        cmd.Parameters.Append(Parameters.NumCbc_ccp)
        cmd.Parameters.Append(Parameters.BancoPcb_ccp)
        cmd.Parameters.Append(Parameters.EmpresaBanco_ccp)
        cmd.Parameters.Append(Parameters.CapCredito_ccp)
        cmd.Parameters.Append(Parameters.ObraCredito_ccp)
        cmd.Parameters.Append(Parameters.CodReceptor_ccp)
    End Sub

    ''' <summary>
    ''' Key columns in the order NumCbc_ccp, Num_ccp. The base builds GetWherePrimaryKey and the key
    ''' lookups from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCbc_ccp", "Num_ccp"}
    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row, so the cost grows with Index. Index
    ''' 0 or below stays on the first row. For example, with RowCount = 3, Item(1) rewinds and
    ''' moves once to the second row. Item(3) or more moves twice, which goes to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or beyond RowCount is not rejected. The cursor is moved RowCount - 1
        ' times, leaving it on the last row, and no exception is raised.
        If Index >= RowCount Then
            Rewind()
            ' The loop runs RowCount - 1 times. With RowCount = 3 it moves twice, landing on the
            ' third row. With RowCount = 0 or 1 the loop body does not run.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
            Return
        End If

        ' Reached only when Index < RowCount. A negative Index such as -1 rewinds to the first
        ' row.
        If Index <= 0 Then
            Rewind()
            Return
        End If

        Rewind()

        ' The loop runs Index times. For example, Index = 2 makes two MoveNext calls from the
        ' first row and ends on the third row.
        For i = 0 To Index - 1
            MoveNext()
        Next

    End Sub

#End Region


#Region "Inner Join"

    ''' <summary>
    ''' Adds an indexer by alias on top of the base join list. It wraps the stored JoinParameter in
    ''' this entity's JoinClause so callers get the typed column properties.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' A new JoinClause wrapper is built on every read. Its cached conditions therefore do not
        ''' carry over between reads, but the tear-off finds existing conditions by column name.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                ' An alias that is not registered returns Nothing instead of raising an error, so
                ' callers must check the result.
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Lazily creates the proxy and registers it once with Query.SetJoins, so joins added to it
    ''' reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' Registration happens only on creation, so the Query always holds this same proxy
                ' instance.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Typed view over one JoinParameter. Its column properties add or reuse join conditions on the
    ''' wrapped parameter, and the result-column methods pass straight through.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause instance. It wraps the same JoinParameter, so conditions it
        ''' adds land directly in JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set by delegating to the wrapped
        ''' parameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the parameter's JoinConditions and every cached condition together. Otherwise a
        ''' cached property would return a condition that had been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_ccp_J = Nothing
            _CodPesPcb_ccp_J = Nothing
            _AgenciaPcb_ccp_J = Nothing
            _ContaPcb_ccp_J = Nothing
            _PorcComp_ccp_J = Nothing
            _DataCad_ccp_J = Nothing
            _UsrCad_ccp_J = Nothing
            _NumCbc_ccp_J = Nothing
            _BancoPcb_ccp_J = Nothing
            _EmpresaBanco_ccp_J = Nothing
            _CapCredito_ccp_J = Nothing
            _ObraCredito_ccp_J = Nothing
            _CodReceptor_ccp_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition keyed by the source column. With no FromJoinClause the key is
        ''' the bare column name; otherwise it is the alias-qualified name. If the key already
        ''' exists, the existing condition is returned and Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim FromColumn As String

            ' With no source clause, the column stays unqualified, for example "@Num_ccp" becomes
            ' "Num_ccp".
            If FromJoinClause Is Nothing Then
                FromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' When a source clause is given, the key is qualified by that clause's alias. For
                ' example, alias "X" and "@Num_ccp" give "[X].[Num_ccp]".
                FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim jc As JoinCondition
            ' This lookup keeps a second call with the same source column from adding a duplicate
            ' condition.
            If (_joinparameter.JoinConditions.ContainsKey(FromColumn)) Then
                jc = _joinparameter.JoinConditions.Item(FromColumn)
            Else
                ' New conditions take the given Operand and an empty string for the third
                ' argument, and pass Nothing for the table.
                jc = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function


        Private _Num_ccp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Cached per wrapper. Because JoinsProxy builds a new wrapper on every indexer read, the
        ''' tear-off's key lookup is what prevents duplicates across reads.
        ''' </summary>
        Public ReadOnly Property Num_ccp() As JoinCondition
            Get
                If _Num_ccp_J Is Nothing Then
                    _Num_ccp_J = TearOff.Num_ccp
                End If
                Return _Num_ccp_J
            End Get
        End Property

        Private _CodPesPcb_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property CodPesPcb_ccp() As JoinCondition
            Get
                If _CodPesPcb_ccp_J Is Nothing Then
                    _CodPesPcb_ccp_J = TearOff.CodPesPcb_ccp
                End If
                Return _CodPesPcb_ccp_J
            End Get
        End Property

        Private _AgenciaPcb_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property AgenciaPcb_ccp() As JoinCondition
            Get
                If _AgenciaPcb_ccp_J Is Nothing Then
                    _AgenciaPcb_ccp_J = TearOff.AgenciaPcb_ccp
                End If
                Return _AgenciaPcb_ccp_J
            End Get
        End Property

        Private _ContaPcb_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property ContaPcb_ccp() As JoinCondition
            Get
                If _ContaPcb_ccp_J Is Nothing Then
                    _ContaPcb_ccp_J = TearOff.ContaPcb_ccp
                End If
                Return _ContaPcb_ccp_J
            End Get
        End Property

        Private _PorcComp_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcComp_ccp() As JoinCondition
            Get
                If _PorcComp_ccp_J Is Nothing Then
                    _PorcComp_ccp_J = TearOff.PorcComp_ccp
                End If
                Return _PorcComp_ccp_J
            End Get
        End Property

        Private _DataCad_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_ccp() As JoinCondition
            Get
                If _DataCad_ccp_J Is Nothing Then
                    _DataCad_ccp_J = TearOff.DataCad_ccp
                End If
                Return _DataCad_ccp_J
            End Get
        End Property

        Private _UsrCad_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_ccp() As JoinCondition
            Get
                If _UsrCad_ccp_J Is Nothing Then
                    _UsrCad_ccp_J = TearOff.UsrCad_ccp
                End If
                Return _UsrCad_ccp_J
            End Get
        End Property

        Private _NumCbc_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property NumCbc_ccp() As JoinCondition
            Get
                If _NumCbc_ccp_J Is Nothing Then
                    _NumCbc_ccp_J = TearOff.NumCbc_ccp
                End If
                Return _NumCbc_ccp_J
            End Get
        End Property

        Private _BancoPcb_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property BancoPcb_ccp() As JoinCondition
            Get
                If _BancoPcb_ccp_J Is Nothing Then
                    _BancoPcb_ccp_J = TearOff.BancoPcb_ccp
                End If
                Return _BancoPcb_ccp_J
            End Get
        End Property

        Private _EmpresaBanco_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property EmpresaBanco_ccp() As JoinCondition
            Get
                If _EmpresaBanco_ccp_J Is Nothing Then
                    _EmpresaBanco_ccp_J = TearOff.EmpresaBanco_ccp
                End If
                Return _EmpresaBanco_ccp_J
            End Get
        End Property

        Private _CapCredito_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property CapCredito_ccp() As JoinCondition
            Get
                If _CapCredito_ccp_J Is Nothing Then
                    _CapCredito_ccp_J = TearOff.CapCredito_ccp
                End If
                Return _CapCredito_ccp_J
            End Get
        End Property

        Private _ObraCredito_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property ObraCredito_ccp() As JoinCondition
            Get
                If _ObraCredito_ccp_J Is Nothing Then
                    _ObraCredito_ccp_J = TearOff.ObraCredito_ccp
                End If
                Return _ObraCredito_ccp_J
            End Get
        End Property

        Private _CodReceptor_ccp_J As JoinCondition = Nothing
        Public ReadOnly Property CodReceptor_ccp() As JoinCondition
            Get
                If _CodReceptor_ccp_J Is Nothing Then
                    _CodReceptor_ccp_J = TearOff.CodReceptor_ccp
                End If
                Return _CodReceptor_ccp_J
            End Get
        End Property


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Factory for join conditions on this table's columns. Unlike the where and aggregate
        ''' tear-offs, it checks JoinConditions first and returns any existing entry.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ccp() As JoinCondition
                Get
                    ' The lookup uses the bare column name, which is the same key that
                    ' AddJoinCondition uses when no source clause is given.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.Num_ccp)
                    Else
                        ' New conditions use Equal, an empty string for the third argument, and
                        ' "CobrancaCompartilhada" as the table argument.
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.Num_ccp, Parameters.Num_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property CodPesPcb_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesPcb_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.CodPesPcb_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.CodPesPcb_ccp, Parameters.CodPesPcb_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property AgenciaPcb_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AgenciaPcb_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.AgenciaPcb_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.AgenciaPcb_ccp, Parameters.AgenciaPcb_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property ContaPcb_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ContaPcb_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.ContaPcb_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.ContaPcb_ccp, Parameters.ContaPcb_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcComp_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcComp_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.PorcComp_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.PorcComp_ccp, Parameters.PorcComp_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.DataCad_ccp, Parameters.DataCad_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ccp, Parameters.UsrCad_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCbc_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCbc_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.NumCbc_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.NumCbc_ccp, Parameters.NumCbc_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property BancoPcb_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.BancoPcb_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.BancoPcb_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.BancoPcb_ccp, Parameters.BancoPcb_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaBanco_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.EmpresaBanco_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.EmpresaBanco_ccp, Parameters.EmpresaBanco_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property CapCredito_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CapCredito_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.CapCredito_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.CapCredito_ccp, Parameters.CapCredito_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property ObraCredito_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ObraCredito_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.ObraCredito_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.ObraCredito_ccp, Parameters.ObraCredito_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property CodReceptor_ccp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodReceptor_ccp) Then
                        Return _clause.JoinConditions(ColumnNames.CodReceptor_ccp)
                    Else
                        Dim JCondition As JoinCondition = New JoinCondition(ColumnNames.CodReceptor_ccp, Parameters.CodReceptor_ccp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CobrancaCompartilhada")
                        _clause.AddJoinCondition(JCondition)
                        Return JCondition
                    End If
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

    End Class

#End Region

    ''' <summary>
    ''' The only validation is ValidaDadosNotNull. The bare Throw rethrows the original exception
    ''' with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCobrancaCompartilhadaInfo As CobrancaCompartilhadaInfo)
        Try
            ValidaDadosNotNull(objCobrancaCompartilhadaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCbc_ccp As Integer, ByVal Num_ccp As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required field into one comma-separated list, such as
    ''' "AgenciaPcb_ccp,UsrCad_ccp,", and raises a single ExceptionValoresInvalidos instead of
    ''' stopping at the first missing field.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCobrancaCompartilhadaInfo As CobrancaCompartilhadaInfo)
        Dim camposInvalidos As String = ""
        Try
            ' The text columns are required only in the sense of not being Nothing. An empty
            ' string passes this check.
            If objCobrancaCompartilhadaInfo.AgenciaPcb_ccp Is Nothing Then
                camposInvalidos += "AgenciaPcb_ccp,"
            End If
            If objCobrancaCompartilhadaInfo.ContaPcb_ccp Is Nothing Then
                camposInvalidos += "ContaPcb_ccp,"
            End If
            ' DataCad_ccp cannot be Nothing, so it is compared with the value CDate gives for the
            ' fixed midnight text, and a match is reported as a missing field.
            If objCobrancaCompartilhadaInfo.DataCad_ccp = CDate("#12:00:00 AM#") Then
                camposInvalidos += "DataCad_ccp,"
            End If
            If objCobrancaCompartilhadaInfo.UsrCad_ccp Is Nothing Then
                camposInvalidos += "UsrCad_ccp,"
            End If
            ' The trailing comma is kept in the list passed to the exception.
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object, then makes the row with the info object's key current, reusing an
    ''' existing row or adding a new one, and copies every field into that row. Columns that may be
    ''' null are set to null when the info object marks them null.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCobrancaCompartilhadaInfo As CobrancaCompartilhadaInfo)
        Try
            ValidaDados(objCobrancaCompartilhadaInfo)
            ' With no loaded rows there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCobrancaCompartilhadaInfo)
                ' EOF after the key search is treated as no match. In that case a new row is
                ' appended; otherwise the found row is overwritten.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Key and required fields are copied without a null check. Validation has already
            ' ensured that the text ones are not Nothing.
            Me.Num_ccp = objCobrancaCompartilhadaInfo.Num_ccp
            ' For example, when the info object marks CodPesPcb_ccp null, the row column becomes
            ' null instead of receiving the info's Integer value.
            If objCobrancaCompartilhadaInfo.IsColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().CodPesPcb_ccp) Then
                MyBase.SetColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().CodPesPcb_ccp)
            Else
                Me.CodPesPcb_ccp = objCobrancaCompartilhadaInfo.CodPesPcb_ccp
            End If
            ' Required text fields are assigned directly. ValidaDados has already raised an error
            ' if either of them was Nothing.
            Me.AgenciaPcb_ccp = objCobrancaCompartilhadaInfo.AgenciaPcb_ccp
            Me.ContaPcb_ccp = objCobrancaCompartilhadaInfo.ContaPcb_ccp
            If objCobrancaCompartilhadaInfo.IsColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().PorcComp_ccp) Then
                MyBase.SetColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().PorcComp_ccp)
            Else
                Me.PorcComp_ccp = objCobrancaCompartilhadaInfo.PorcComp_ccp
            End If
            ' The date is copied as is. The validation step has already rejected the fixed
            ' midnight value.
            Me.DataCad_ccp = objCobrancaCompartilhadaInfo.DataCad_ccp
            Me.UsrCad_ccp = objCobrancaCompartilhadaInfo.UsrCad_ccp
            Me.NumCbc_ccp = objCobrancaCompartilhadaInfo.NumCbc_ccp
            Me.BancoPcb_ccp = objCobrancaCompartilhadaInfo.BancoPcb_ccp
            If objCobrancaCompartilhadaInfo.IsColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().EmpresaBanco_ccp) Then
                MyBase.SetColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().EmpresaBanco_ccp)
            Else
                Me.EmpresaBanco_ccp = objCobrancaCompartilhadaInfo.EmpresaBanco_ccp
            End If
            If objCobrancaCompartilhadaInfo.IsColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().CapCredito_ccp) Then
                MyBase.SetColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().CapCredito_ccp)
            Else
                Me.CapCredito_ccp = objCobrancaCompartilhadaInfo.CapCredito_ccp
            End If
            If objCobrancaCompartilhadaInfo.IsColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().ObraCredito_ccp) Then
                MyBase.SetColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().ObraCredito_ccp)
            Else
                Me.ObraCredito_ccp = objCobrancaCompartilhadaInfo.ObraCredito_ccp
            End If
            If objCobrancaCompartilhadaInfo.IsColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().CodReceptor_ccp) Then
                MyBase.SetColumnNull(objCobrancaCompartilhadaInfo.ColumnNames().CodReceptor_ccp)
            Else
                Me.CodReceptor_ccp = objCobrancaCompartilhadaInfo.CodReceptor_ccp
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object, then hands it to the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCobrancaCompartilhadaInfo As CobrancaCompartilhadaInfo)
        Try
            ValidaDados(objCobrancaCompartilhadaInfo)
            MyBase.Insert(objCobrancaCompartilhadaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation as Insert before the base Alter writes the info object's values.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCobrancaCompartilhadaInfo As CobrancaCompartilhadaInfo)
        Try
            ValidaDados(objCobrancaCompartilhadaInfo)
            MyBase.Alter(objCobrancaCompartilhadaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key values and delegates to the info overload, so
    ''' both overloads end in the same deletion path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumCbc_ccp As Integer, ByVal Num_ccp As Integer)
        Try
            ValidaDELETE(NumCbc_ccp, Num_ccp)
            ' Only the key fields are set. The base Delete receives this info object and needs
            ' nothing else from it.
            Dim objCobrancaCompartilhadaInfo As New CobrancaCompartilhadaInfo
            objCobrancaCompartilhadaInfo.Num_ccp = Num_ccp
            objCobrancaCompartilhadaInfo.NumCbc_ccp = NumCbc_ccp
            Delete(objCobrancaCompartilhadaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row in the base Delete, then removes the same key from the rows loaded in this
    ''' entity while keeping the caller's position and filter.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCobrancaCompartilhadaInfo As CobrancaCompartilhadaInfo)
        Dim objCobrancaCompartilhada As New CobrancaCompartilhada
        Try
            ValidaDELETE(objCobrancaCompartilhadaInfo.NumCbc_ccp, objCobrancaCompartilhadaInfo.Num_ccp)
            ' The base Delete receives the whole info object. The in-memory cleanup below runs
            ' only if this call returns without an exception.
            MyBase.Delete(objCobrancaCompartilhadaInfo)
            ' Skipped when nothing is loaded, because there would be no row to find or remove.
            If MyBase.RowCount <> 0 Then
                ' Saves the position and filter before the key search moves the cursor.
                ' RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate info object carries only the key, so FindByPrimaryKey searches with
                ' the two key values alone.
                Dim objInfoChave As New CobrancaCompartilhadaInfo
                objInfoChave.Num_ccp = objCobrancaCompartilhadaInfo.Num_ccp
                objInfoChave.NumCbc_ccp = objCobrancaCompartilhadaInfo.NumCbc_ccp
                MyBase.FindByPrimaryKey(objInfoChave)
                If Not Me.DefaultView.EOF Then
                    ' The matched current row is deleted from the view, and AcceptChanges is then
                    ' called for that same row.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the saved position and filter are always
                ' restored once they have been stored.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where EOF or BOF is
    ''' true, it returns an info object with no fields set instead of failing.
    ''' </summary>
    Public Function GetInfoData() As CobrancaCompartilhadaInfo
        Dim objCobrancaCompartilhadaInfo As New CobrancaCompartilhadaInfo
        ' The test fails when EOF or BOF is true, that is, when there is no current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Key, text and date fields are copied without null checks. Only the six columns that
            ' may be null are tested with IsColumnNull.
            objCobrancaCompartilhadaInfo.Num_ccp = Me.Num_ccp
            ' When the column is null the info property is not assigned at all, instead of
            ' receiving the typed getter's result.
            If Not MyBase.IsColumnNull(ColumnNames.CodPesPcb_ccp) Then
                objCobrancaCompartilhadaInfo.CodPesPcb_ccp = Me.CodPesPcb_ccp
            End If
            objCobrancaCompartilhadaInfo.AgenciaPcb_ccp = Me.AgenciaPcb_ccp
            objCobrancaCompartilhadaInfo.ContaPcb_ccp = Me.ContaPcb_ccp
            If Not MyBase.IsColumnNull(ColumnNames.PorcComp_ccp) Then
                objCobrancaCompartilhadaInfo.PorcComp_ccp = Me.PorcComp_ccp
            End If
            objCobrancaCompartilhadaInfo.DataCad_ccp = Me.DataCad_ccp
            objCobrancaCompartilhadaInfo.UsrCad_ccp = Me.UsrCad_ccp
            objCobrancaCompartilhadaInfo.NumCbc_ccp = Me.NumCbc_ccp
            objCobrancaCompartilhadaInfo.BancoPcb_ccp = Me.BancoPcb_ccp
            If Not MyBase.IsColumnNull(ColumnNames.EmpresaBanco_ccp) Then
                objCobrancaCompartilhadaInfo.EmpresaBanco_ccp = Me.EmpresaBanco_ccp
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CapCredito_ccp) Then
                objCobrancaCompartilhadaInfo.CapCredito_ccp = Me.CapCredito_ccp
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ObraCredito_ccp) Then
                objCobrancaCompartilhadaInfo.ObraCredito_ccp = Me.ObraCredito_ccp
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CodReceptor_ccp) Then
                objCobrancaCompartilhadaInfo.CodReceptor_ccp = Me.CodReceptor_ccp
            End If
        End If
        Return objCobrancaCompartilhadaInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Builds the ADO parameter for each column. Every property calls CriaADODBAParameter on each
    ''' read instead of storing a single instance.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_ccp As Parameter
            Get
                ' Integer types pass 0 as the size argument. Text types pass their declared
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ccp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesPcb_ccp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesPcb_ccp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AgenciaPcb_ccp As Parameter
            Get
                ' VarChar of length 10. Longer text is whatever the provider does with an oversize
                ' value.
                Return UAUADODBUtil.CriaADODBAParameter("@AgenciaPcb_ccp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property ContaPcb_ccp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaPcb_ccp", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property PorcComp_ccp As Parameter
            Get
                ' The only entry with an ADO DataTypeEnum and two trailing numeric arguments (18,
                ' 6). The others pass an SqlDbType and one size.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcComp_ccp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ccp As Parameter
            Get
                ' DateTime with size 0, the same as the other fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ccp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ccp As Parameter
            Get
                ' VarChar of length 8, the shortest text column apart from ObraCredito_ccp.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ccp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property NumCbc_ccp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCbc_ccp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BancoPcb_ccp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BancoPcb_ccp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaBanco_ccp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaBanco_ccp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapCredito_ccp As Parameter
            Get
                ' VarChar of length 30, the longest text column in this table.
                Return UAUADODBUtil.CriaADODBAParameter("@CapCredito_ccp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ObraCredito_ccp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraCredito_ccp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodReceptor_ccp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodReceptor_ccp", SqlDbType.VarChar, 20)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name on every typed
    ''' get and set. The class is private, so only this entity uses it.
    ''' </summary>
    Private Class MyFields
        Public Property Num_ccp As UAUADODB.Field
        Public Property CodPesPcb_ccp As UAUADODB.Field
        Public Property AgenciaPcb_ccp As UAUADODB.Field
        Public Property ContaPcb_ccp As UAUADODB.Field
        Public Property PorcComp_ccp As UAUADODB.Field
        Public Property DataCad_ccp As UAUADODB.Field
        Public Property UsrCad_ccp As UAUADODB.Field
        Public Property NumCbc_ccp As UAUADODB.Field
        Public Property BancoPcb_ccp As UAUADODB.Field
        Public Property EmpresaBanco_ccp As UAUADODB.Field
        Public Property CapCredito_ccp As UAUADODB.Field
        Public Property ObraCredito_ccp As UAUADODB.Field
        Public Property CodReceptor_ccp As UAUADODB.Field
    End Class

End Class
