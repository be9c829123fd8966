' Maps the Manutencao table onto the SqlClientEntity base. It provides typed and text accessors
' over the current row, ADO parameter descriptions for each column, and the statements that load,
' insert, update and delete rows. Each column accessor calls GetField with a per-entity MyFields
' slot and a ColumnNames constant. The Parameters class supplies the objects that
' CreateParameters, LoadByPrimaryKey and GetDeleteCommand use. Where, Aggregate and Joins each
' build their helper once per entity and register on the entity's Query. Key-based statements put
' the CriaDeclaracaoParametros text first and the base class's key condition last.
Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _Manutencao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity. Its slots are handed to GetField together with the column name
    ''' on every typed read and write.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Starts as Nothing and is filled by ColumnNamesCOM on its first call. It belongs to one
    ''' entity, so two entities each build their own ManutencaoColumnNames.
    ''' </summary>
    Private _columnNamesCOM As ManutencaoColumnNames

    ''' <summary>
    ''' Nothing else is prepared here. The MyFields slots come from the field initializer, and the
    ''' column-name object, the clauses and the join list are built when first read.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table in every statement built here: SELECT, INSERT and
        ' DELETE. It is also the key under which Where conditions are registered on the Query.
        Me.QuerySource = "Manutencao"
    End Sub

    ''' <summary>
    ''' Adds nothing to the base call, so a new row starts with whatever the base class sets up. No
    ''' column of this table is given a default in this class.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads the table with no filter and no ordering requested, so the row order is whatever the
    ''' server returns. The Boolean is LoadFromSql's own result, passed back unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' Nothing is passed for the parameters because the statement has none. The table name
        ' is not bracketed here, unlike the other statements built in this class.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose key pair matches. The argument order is asset number first, then
    ''' maintenance number, as in GetPrimaryKeyFields. The parameters below are added in the
    ''' opposite order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPat_Mnt As Integer, ByVal Num_Mnt As Integer) As Boolean
        ' A ListDictionary enumerates its entries in the order they were added, so Num_Mnt comes
        ' ahead of NumPat_Mnt in whatever CriaDeclaracaoParametros builds from it.
        Dim parametros As ListDictionary = New ListDictionary()
        ' Still empty when it is concatenated into sql below. Its later value only reaches the
        ' statement through the final LoadFromSql call.
        Dim sqlWhere As String = ""
        ' Each read of a Parameters property builds a new Parameter object, so the two keys here
        ' are distinct objects. ListDictionary.Add throws on a duplicate key, and it accepts both
        ' of these.
        parametros.Add(Parameters.Num_Mnt, Num_Mnt)
        ' The Integer arguments are stored boxed as the dictionary values, each paired with its
        ' Parameter key.
        parametros.Add(Parameters.NumPat_Mnt, NumPat_Mnt)
        ' parametros is filled before this call, so the text built from it covers both key
        ' values. That text must stay ahead of the SELECT.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point the text ends with "WHERE " because sqlWhere is still empty. The key
        ' condition is assigned on the next line and appended only in the LoadFromSql call.
        ' Any rework must keep the GetWherePrimaryKey text at the very end of the statement.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' The key condition is supplied by the base class. Without it the statement would end in a
        ' bare WHERE, which SQL Server rejects as a syntax error.
        sqlWhere = MyBase.GetWherePrimaryKey()
        ' The same parametros dictionary is passed here and to CriaDeclaracaoParametros, so both
        ' calls see the same two entries in the same order.
        Return MyBase.LoadFromSql(sql & sqlWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on the first call and reused afterwards, so every COM caller on this entity gets
    ''' the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ManutencaoColumnNames
        ' The check runs on each call, but a new object is created only while the field is still
        ' Nothing.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ManutencaoColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"
    ''' <summary>
    ''' The typed properties read and write the current row. Use IsColumnNull or the s_ variants
    ''' to read or write NULL, since these typed accessors take and return plain values.
    ''' </summary>
    Public Overridable Property Num_Mnt() As Integer
        Get
            ' Num_Mnt is the second of the two key columns listed by GetPrimaryKeyFields. The
            ' fields slot and the ColumnNames constant go into GetField together, so the getter
            ' and setter must always name the same pair.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Mnt, ColumnNames.Num_Mnt))
        End Get
        Set(ByVal Value As Integer)
            ' Uses the same slot and column name as the getter. If the two ever differed, a value
            ' written here would not be the value read back.
            MyBase.SetInteger(MyBase.GetField(fields.Num_Mnt, ColumnNames.Num_Mnt), Value)
        End Set
    End Property

    Public Overridable Property NumPat_Mnt() As Integer
        Get
            ' NumPat_Mnt is the first key column in GetPrimaryKeyFields and the first argument of
            ' LoadByPrimaryKey.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_Mnt, ColumnNames.NumPat_Mnt))
        End Get
        Set(ByVal Value As Integer)
            ' The value is written as given. This class makes no range or key check before handing
            ' it to SetInteger.
            MyBase.SetInteger(MyBase.GetField(fields.NumPat_Mnt, ColumnNames.NumPat_Mnt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short here matches the SmallInt parameter.
    ''' </summary>
    Public Overridable Property Empresa_Mnt() As Short
        Get
            ' Short covers -32768 to 32767, the same range as SqlDbType.SmallInt, so any value
            ' this property holds fits the parameter.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Mnt, ColumnNames.Empresa_Mnt))
        End Get
        Set(ByVal Value As Short)
            ' Takes a Short, so an Integer must be narrowed before it reaches this setter.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_Mnt, ColumnNames.Empresa_Mnt), Value)
        End Set
    End Property

    Public Overridable Property Obra_Mnt() As String
        Get
            ' The property accepts text of any length. Only the Obra_Mnt parameter carries the
            ' width of 5.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_Mnt, ColumnNames.Obra_Mnt))
        End Get
        Set(ByVal Value As String)
            ' No trimming or length check is done here, and whatever is assigned is handed to
            ' SetString.
            MyBase.SetString(MyBase.GetField(fields.Obra_Mnt, ColumnNames.Obra_Mnt), Value)
        End Set
    End Property

    Public Overridable Property CodLoc_Mnt() As Integer
        Get
            ' A plain Integer column, declared as SqlDbType.Int in Parameters.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodLoc_Mnt, ColumnNames.CodLoc_Mnt))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodLoc_Mnt, ColumnNames.CodLoc_Mnt), Value)
        End Set
    End Property

    Public Overridable Property UsrAprov_Mnt() As String
        Get
            ' One of three user columns. Each is a String here and VarChar 8 in Parameters.
            Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_Mnt, ColumnNames.UsrAprov_Mnt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAprov_Mnt, ColumnNames.UsrAprov_Mnt), Value)
        End Set
    End Property

    ''' <summary>
    ''' The lowercase "mnt" in this name is deliberate and matches the column name in
    ''' ColumnNames.
    ''' </summary>
    Public Overridable Property DataAprov_mnt() As DateTime
        Get
            ' DateTime is a value type, so assigning Nothing in VB stores DateTime.MinValue rather
            ' than clearing the column. Use s_DataAprov_mnt with "" to clear it.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_mnt, ColumnNames.DataAprov_mnt))
        End Get
        Set(ByVal Value As DateTime)
            ' The lowercase suffix must match ColumnNames.DataAprov_mnt exactly, or GetField is
            ' given a different column name.
            MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_mnt, ColumnNames.DataAprov_mnt), Value)
        End Set
    End Property

    Public Overridable Property UsrReceb_Mnt() As String
        Get
            ' Same String mapping as UsrAprov_Mnt and UsrCad_Mnt.
            Return MyBase.GetString(MyBase.GetField(fields.UsrReceb_Mnt, ColumnNames.UsrReceb_Mnt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrReceb_Mnt, ColumnNames.UsrReceb_Mnt), Value)
        End Set
    End Property

    Public Overridable Property DataReceb_Mnt() As DateTime
        Get
            ' The DateTime goes to SetDateTime as is, and any time-of-day part is kept by this
            ' class.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataReceb_Mnt, ColumnNames.DataReceb_Mnt))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataReceb_Mnt, ColumnNames.DataReceb_Mnt), Value)
        End Set
    End Property

    Public Overridable Property ObsReceb_Mnt() As String
        Get
            ' Mapped to String here, although its parameter is NText. The String type adds no
            ' length limit of its own.
            Return MyBase.GetString(MyBase.GetField(fields.ObsReceb_Mnt, ColumnNames.ObsReceb_Mnt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObsReceb_Mnt, ColumnNames.ObsReceb_Mnt), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Mnt() As String
        Get
            ' The third user column, with the same String to VarChar 8 pairing.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Mnt, ColumnNames.UsrCad_Mnt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_Mnt, ColumnNames.UsrCad_Mnt), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Mnt() As DateTime
        Get
            ' Assigning Nothing stores DateTime.MinValue here, as in the other two DateTime
            ' properties.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Mnt, ColumnNames.DataCad_Mnt))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Mnt, ColumnNames.DataCad_Mnt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte here matches the TinyInt parameter, so values range from 0 to 255.
    ''' </summary>
    Public Overridable Property Status_Mnt() As Byte
        Get
            ' Byte has no negative values, so a negative code cannot be stored through this
            ' property.
            Return MyBase.GetByte(MyBase.GetField(fields.Status_Mnt, ColumnNames.Status_Mnt))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_Mnt, ColumnNames.Status_Mnt), Value)
        End Set
    End Property

    Public Overridable Property Obs_Mnt() As String
        Get
            ' Obs_Mnt and ObsReceb_Mnt are the two NText columns, and both are plain Strings here.
            Return MyBase.GetString(MyBase.GetField(fields.Obs_Mnt, ColumnNames.Obs_Mnt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_Mnt, ColumnNames.Obs_Mnt), Value)
        End Set
    End Property

    Public Overridable Property Tipo_mnt() As Byte
        Get
            ' Tipo_mnt uses a lowercase suffix like DataAprov_mnt. The accessor, the ColumnNames
            ' constant and the parameter name all spell it the same way.
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_mnt, ColumnNames.Tipo_mnt))
        End Get
        Set(ByVal Value As Byte)
            ' Same 0 to 255 range as Status_Mnt.
            MyBase.SetByte(MyBase.GetField(fields.Tipo_mnt, ColumnNames.Tipo_mnt), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' In both directions an empty string stands for NULL. The getter returns "" for a NULL
    ''' column and the setter writes NULL for "".
    ''' </summary>
    Public Overridable Property s_Num_Mnt() As String
        Get
            ' IsColumnNull is asked by column name alone, before the fields slot is used. A NULL
            ' column therefore returns "" without reaching GetIntegerAsString.
            If MyBase.IsColumnNull(ColumnNames.Num_Mnt) Then
                Return String.Empty
            Else
                ' For a non-NULL value the text comes from GetIntegerAsString, so its formatting
                ' is decided in that base method.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Mnt, ColumnNames.Num_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats a Nothing string as equal to "", so assigning Nothing here
            ' also writes NULL.
            If String.Empty = Value Then
                ' A NULL write goes straight to SetColumnNull and skips the typed property, so an
                ' override of Num_Mnt is not called for it.
                MyBase.SetColumnNull(ColumnNames.Num_Mnt)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then stored through
                ' the typed property. This follows the same path as a typed write.
                Me.Num_Mnt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPat_Mnt() As String
        Get
            ' A NULL key column reads back here as "", while the typed NumPat_Mnt getter can only
            ' return an Integer.
            If MyBase.IsColumnNull(ColumnNames.NumPat_Mnt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_Mnt, ColumnNames.NumPat_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            ' As in every s_ setter, "" and Nothing both count as NULL here.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPat_Mnt)
            Else
                ' The assignment goes through the Overridable NumPat_Mnt property, so a subclass
                ' override of that property also runs for text writes.
                Me.NumPat_Mnt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_Mnt() As String
        Get
            ' Empresa_Mnt follows the same rule, where NULL reads as "".
            If MyBase.IsColumnNull(ColumnNames.Empresa_Mnt) Then
                Return String.Empty
            Else
                ' The text form of the SmallInt value comes from GetShortAsString.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Mnt, ColumnNames.Empresa_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_Mnt)
            Else
                ' SetShortAsString yields the Short that Empresa_Mnt stores, so text outside the
                ' Short range cannot be represented.
                Me.Empresa_Mnt = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, writing "" stores NULL and never an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_Mnt() As String
        Get
            ' A NULL column reads as "" here. Use IsColumnNull when NULL and stored text have to
            ' be told apart.
            If MyBase.IsColumnNull(ColumnNames.Obra_Mnt) Then
                Return String.Empty
            Else
                ' Non-NULL text is passed back through GetStringAsString without any change made
                ' in this class.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Mnt, ColumnNames.Obra_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_Mnt)
            Else
                ' Text still passes through SetStringAsString, so every s_ setter keeps the same
                ' convert-then-assign form.
                Me.Obra_Mnt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodLoc_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodLoc_Mnt) Then
                Return String.Empty
            Else
                ' Same Integer path as s_Num_Mnt, against the CodLoc_Mnt slot.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodLoc_Mnt, ColumnNames.CodLoc_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string writes NULL rather than zero.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodLoc_Mnt)
            Else
                ' A typed write of CodLoc_Mnt and this text write both end in the same SetInteger
                ' call.
                Me.CodLoc_Mnt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAprov_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAprov_Mnt) Then
                Return String.Empty
            Else
                ' Returned as read. The VarChar width of 8 applies only to the parameter, not to
                ' this getter.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_Mnt, ColumnNames.UsrAprov_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAprov_Mnt)
            Else
                ' Writing "" sets UsrAprov_Mnt to NULL rather than to an empty VarChar.
                Me.UsrAprov_Mnt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString. Passing "" clears the date to NULL.
    ''' </summary>
    Public Overridable Property s_DataAprov_mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAprov_mnt) Then
                Return String.Empty
            Else
                ' The layout and culture of the date text are decided in GetDateTimeAsString, not
                ' here.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_mnt, ColumnNames.DataAprov_mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAprov_mnt)
            Else
                ' Once SetDateTimeAsString has produced a DateTime, it is written through the
                ' typed DataAprov_mnt property.
                Me.DataAprov_mnt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrReceb_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrReceb_Mnt) Then
                Return String.Empty
            Else
                ' Same string path as s_UsrAprov_Mnt, against the UsrReceb_Mnt slot.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrReceb_Mnt, ColumnNames.UsrReceb_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrReceb_Mnt)
            Else
                ' Non-empty text reaches the typed UsrReceb_Mnt property, and from there
                ' SetString.
                Me.UsrReceb_Mnt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataReceb_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataReceb_Mnt) Then
                Return String.Empty
            Else
                ' Same date formatting path as s_DataAprov_mnt.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataReceb_Mnt, ColumnNames.DataReceb_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            ' NULL for this date can only be written through this branch, because the typed
            ' DataReceb_Mnt property takes a DateTime value.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataReceb_Mnt)
            Else
                ' The converted DateTime goes through the Overridable typed property like any
                ' other write.
                Me.DataReceb_Mnt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObsReceb_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObsReceb_Mnt) Then
                Return String.Empty
            Else
                ' The NText column is read through GetStringAsString, the same call used for the
                ' VarChar columns.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsReceb_Mnt, ColumnNames.ObsReceb_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObsReceb_Mnt)
            Else
                ' The NText size on the parameter is the only width this class associates with
                ' ObsReceb_Mnt.
                Me.ObsReceb_Mnt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_Mnt) Then
                Return String.Empty
            Else
                ' The third user column follows the same string path as the other two.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Mnt, ColumnNames.UsrCad_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_Mnt)
            Else
                ' Writing "" clears UsrCad_Mnt to NULL, as for the other user columns.
                Me.UsrCad_Mnt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_Mnt) Then
                Return String.Empty
            Else
                ' The third DateTime column, formatted by GetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Mnt, ColumnNames.DataCad_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_Mnt)
            Else
                ' Uses the same text conversion as s_DataAprov_mnt and s_DataReceb_Mnt.
                Me.DataCad_Mnt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is converted to Byte by SetByteAsString. The value must fit the TinyInt column, 0
    ''' to 255.
    ''' </summary>
    Public Overridable Property s_Status_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_Mnt) Then
                Return String.Empty
            Else
                ' Any Byte is 0 to 255, so the text returned here is always a non-negative whole
                ' number.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_Mnt, ColumnNames.Status_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            ' "" writes NULL, which is distinct from a status of 0.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_Mnt)
            Else
                Me.Status_Mnt = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_Mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_Mnt) Then
                Return String.Empty
            Else
                ' Same string path as s_ObsReceb_Mnt, the other NText column.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_Mnt, ColumnNames.Obs_Mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obs_Mnt)
            Else
                ' Text goes through the typed Obs_Mnt property and then SetString.
                Me.Obs_Mnt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_mnt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_mnt) Then
                Return String.Empty
            Else
                ' Tipo_mnt is read with the same Byte formatting as s_Status_Mnt.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_mnt, ColumnNames.Tipo_mnt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_mnt)
            Else
                ' Text is converted by SetByteAsString and assigned to Tipo_mnt, so it has the
                ' same 0 to 255 range as Status_Mnt.
                Me.Tipo_mnt = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Parameters"
    ''' <summary>
    ''' The parameter names carry "@" and match the column names once it is stripped.
    ''' GetInsertCommand and AddJoinCondition both rely on that match.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again rather than returning a stored Parameter.
        ''' A size of 0 is passed for the fixed-width types.
        ''' </summary>
        Public Shared ReadOnly Property Num_Mnt() As Parameter
            Get
                ' A new object comes back on every read. Appending Parameters.Num_Mnt to two
                ' commands gives each its own parameter, and no state carries over between
                ' commands.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Mnt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPat_Mnt() As Parameter
            Get
                ' Int parameters, like the two keys and CodLoc_Mnt, pass a size of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumPat_Mnt", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The SmallInt declaration is what Where, Aggregate and join conditions on Empresa_Mnt
        ''' carry.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Mnt() As Parameter
            Get
                ' SmallInt matches the Short property Empresa_Mnt.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Mnt", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Declared as VarChar five characters wide, which is the width Obra_Mnt is sent with.
        ''' </summary>
        Public Shared ReadOnly Property Obra_Mnt() As Parameter
            Get
                ' Apart from the two NText parameters, VarChar is the only type given a nonzero
                ' size. Obra_Mnt is 5 wide and the user columns are 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Mnt", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodLoc_Mnt() As Parameter
            Get
                ' Declared Int with size 0, the same as the two key parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodLoc_Mnt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAprov_Mnt() As Parameter
            Get
                ' The user columns UsrAprov_Mnt, UsrReceb_Mnt and UsrCad_Mnt are all declared
                ' as VarChar eight characters wide.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_Mnt", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAprov_mnt() As Parameter
            Get
                ' The three date columns are sent as DateTime and map to the DateTime
                ' properties.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_mnt", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrReceb_Mnt() As Parameter
            Get
                ' Same VarChar 8 declaration as UsrAprov_Mnt.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrReceb_Mnt", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataReceb_Mnt() As Parameter
            Get
                ' Like the other fixed-width types, the DateTime parameters take size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataReceb_Mnt", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObsReceb_Mnt() As Parameter
            Get
                ' 1073741823 is 2^30 - 1, the largest length SQL Server allows for ntext.
                ' Obs_Mnt uses the same size.
                Return UAUADODBUtil.CriaADODBAParameter("@ObsReceb_Mnt", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Mnt() As Parameter
            Get
                ' The third VarChar 8 user column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Mnt", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Mnt() As Parameter
            Get
                ' The last of the three DateTime parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Mnt", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_Mnt() As Parameter
            Get
                ' TinyInt matches the Byte properties, so Status_Mnt and Tipo_mnt hold 0 to
                ' 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_Mnt", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_Mnt() As Parameter
            Get
                ' Same NText size as ObsReceb_Mnt.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_Mnt", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_mnt() As Parameter
            Get
                ' The lowercase "mnt" must match ColumnNames.Tipo_mnt, because GetInsertCommand
                ' derives the column name from this string.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_mnt", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' ComClass exposes this class to COM, while ColumnNames below is marked not COM-visible.
    ''' COM callers read the column names here. Keep both lists in step, including the lowercase
    ''' "mnt" in DataAprov_mnt and Tipo_mnt.
    ''' </summary>
    <ComClass()>
    Public Class ManutencaoColumnNames

        ''' <summary>
        ''' COM creation needs a public parameterless constructor, so this empty one is declared
        ''' explicitly.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each property returns a literal equal to the matching ColumnNames constant. The values
        ''' are written out rather than read from those constants, so a rename has to change both
        ''' places.
        ''' </summary>
        Public ReadOnly Property Num_Mnt() As String
            Get
                Return "Num_Mnt"
            End Get
        End Property

        Public ReadOnly Property NumPat_Mnt() As String
            Get
                ' A key column name, spelled as in GetPrimaryKeyFields.
                Return "NumPat_Mnt"
            End Get
        End Property

        Public ReadOnly Property Empresa_Mnt() As String
            Get
                Return "Empresa_Mnt"
            End Get
        End Property

        Public ReadOnly Property Obra_Mnt() As String
            Get
                Return "Obra_Mnt"
            End Get
        End Property

        Public ReadOnly Property CodLoc_Mnt() As String
            Get
                Return "CodLoc_Mnt"
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Mnt() As String
            Get
                Return "UsrAprov_Mnt"
            End Get
        End Property

        Public ReadOnly Property DataAprov_mnt() As String
            Get
                ' Lowercase "mnt", as in ColumnNames.DataAprov_mnt.
                Return "DataAprov_mnt"
            End Get
        End Property

        Public ReadOnly Property UsrReceb_Mnt() As String
            Get
                Return "UsrReceb_Mnt"
            End Get
        End Property

        Public ReadOnly Property DataReceb_Mnt() As String
            Get
                Return "DataReceb_Mnt"
            End Get
        End Property

        Public ReadOnly Property ObsReceb_Mnt() As String
            Get
                Return "ObsReceb_Mnt"
            End Get
        End Property

        Public ReadOnly Property UsrCad_Mnt() As String
            Get
                Return "UsrCad_Mnt"
            End Get
        End Property

        Public ReadOnly Property DataCad_Mnt() As String
            Get
                Return "DataCad_Mnt"
            End Get
        End Property

        Public ReadOnly Property Status_Mnt() As String
            Get
                ' Matches ColumnNames.Status_Mnt.
                Return "Status_Mnt"
            End Get
        End Property

        Public ReadOnly Property Obs_Mnt() As String
            Get
                Return "Obs_Mnt"
            End Get
        End Property

        Public ReadOnly Property Tipo_mnt() As String
            Get
                ' Lowercase "mnt", as in ColumnNames.Tipo_mnt.
                Return "Tipo_mnt"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These are compile-time constants used throughout this class. The spelling must match the
    ''' table's column names exactly, including the mixed-case "mnt" suffixes.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are inlined into the code that uses them when it is compiled. Code built
        ''' against an old value therefore keeps that value until it is rebuilt.
        ''' </summary>
        Public Const Num_Mnt As String = "Num_Mnt"
        ''' <summary>
        ''' A key column, listed first by GetPrimaryKeyFields.
        ''' </summary>
        Public Const NumPat_Mnt As String = "NumPat_Mnt"
        Public Const Empresa_Mnt As String = "Empresa_Mnt"
        Public Const Obra_Mnt As String = "Obra_Mnt"
        Public Const CodLoc_Mnt As String = "CodLoc_Mnt"
        Public Const UsrAprov_Mnt As String = "UsrAprov_Mnt"
        ''' <summary>
        ''' The lowercase suffix is part of the value that GetField and the parameter name depend
        ''' on.
        ''' </summary>
        Public Const DataAprov_mnt As String = "DataAprov_mnt"
        Public Const UsrReceb_Mnt As String = "UsrReceb_Mnt"
        Public Const DataReceb_Mnt As String = "DataReceb_Mnt"
        Public Const ObsReceb_Mnt As String = "ObsReceb_Mnt"
        Public Const UsrCad_Mnt As String = "UsrCad_Mnt"
        Public Const DataCad_Mnt As String = "DataCad_Mnt"
        Public Const Status_Mnt As String = "Status_Mnt"
        Public Const Obs_Mnt As String = "Obs_Mnt"
        ''' <summary>
        ''' The last column, and also the last parameter appended by CreateParameters.
        ''' </summary>
        Public Const Tipo_mnt As String = "Tipo_mnt"
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds conditions on Manutencao columns into the entity's Query, registered under
    ''' QuerySource. Each column has a cached property and an uncached tear-off.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Every read of a property here creates a new WhereParameter and registers it. Reading
        ''' the same property twice therefore adds two conditions on that column, which is how
        ''' two conditions are placed on one column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps the clause rather than the entity. Because it is nested inside
            ''' WhereClause, it can read the clause's private _entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_Mnt() As WhereParameter
                Get
                    ' The default operand is Equal. The condition is registered before it is
                    ' returned, so it takes part in the query even if the caller sets nothing
                    ' on it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Mnt, Parameters.Num_Mnt, WhereParameter.Operand.Equal)
                    ' AddWhereParemeter is called with the entity's QuerySource, "Manutencao", as
                    ' the key, so every condition built here is filed under that table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPat_Mnt() As WhereParameter
                Get
                    ' Same pattern as Num_Mnt: each read builds a new Equal condition and
                    ' registers it before returning it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_Mnt, Parameters.NumPat_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_Mnt() As WhereParameter
                Get
                    ' The condition carries the SmallInt parameter, so the compared value is typed
                    ' like the column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Mnt, Parameters.Empresa_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Mnt() As WhereParameter
                Get
                    ' The condition carries the VarChar 5 parameter declaration.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Mnt, Parameters.Obra_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodLoc_Mnt() As WhereParameter
                Get
                    ' Each read adds one more condition on CodLoc_Mnt to the Query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodLoc_Mnt, Parameters.CodLoc_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_Mnt() As WhereParameter
                Get
                    ' Built with the VarChar 8 user parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_Mnt, Parameters.UsrAprov_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_mnt() As WhereParameter
                Get
                    ' With the default Equal operand, a DateTime condition matches only an
                    ' identical date and time.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_mnt, Parameters.DataAprov_mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrReceb_Mnt() As WhereParameter
                Get
                    ' Another user column, built the same way as UsrAprov_Mnt.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrReceb_Mnt, Parameters.UsrReceb_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataReceb_Mnt() As WhereParameter
                Get
                    ' Same Equal default as DataAprov_mnt, so the time part takes part in the
                    ' match.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataReceb_Mnt, Parameters.DataReceb_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsReceb_Mnt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsReceb_Mnt, Parameters.ObsReceb_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Mnt() As WhereParameter
                Get
                    ' Built with the VarChar 8 user parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Mnt, Parameters.UsrCad_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Mnt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Mnt, Parameters.DataCad_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Mnt() As WhereParameter
                Get
                    ' Built with the TinyInt parameter, which holds 0 to 255.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_Mnt, Parameters.Status_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_Mnt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_Mnt, Parameters.Obs_Mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_mnt() As WhereParameter
                Get
                    ' Same TinyInt pattern as Status_Mnt.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_mnt, Parameters.Tipo_mnt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never replaced.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read creates and registers the condition through TearOff. Later reads
        ''' return the same object without registering another, until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_Mnt() As WhereParameter 
            Get
                ' Caches the first condition, so repeated reads of Where.Num_Mnt all act on one
                ' registered condition. A second condition on the column needs TearOff.Num_Mnt.
                If _Num_Mnt_W Is Nothing Then
                    _Num_Mnt_W = TearOff.Num_Mnt
                End If
                Return _Num_Mnt_W
            End Get
        End Property

        Public ReadOnly Property NumPat_Mnt() As WhereParameter 
            Get
                ' Cached like Num_Mnt, and the field stays set until WhereClauseReset.
                If _NumPat_Mnt_W Is Nothing Then
                    _NumPat_Mnt_W = TearOff.NumPat_Mnt
                End If
                Return _NumPat_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Empresa_Mnt() As WhereParameter 
            Get
                ' The first read registers through TearOff, and later reads return this field.
                If _Empresa_Mnt_W Is Nothing Then
                    _Empresa_Mnt_W = TearOff.Empresa_Mnt
                End If
                Return _Empresa_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Obra_Mnt() As WhereParameter 
            Get
                If _Obra_Mnt_W Is Nothing Then
                    _Obra_Mnt_W = TearOff.Obra_Mnt
                End If
                Return _Obra_Mnt_W
            End Get
        End Property

        Public ReadOnly Property CodLoc_Mnt() As WhereParameter 
            Get
                ' Same lazy cache as the other column properties.
                If _CodLoc_Mnt_W Is Nothing Then
                    _CodLoc_Mnt_W = TearOff.CodLoc_Mnt
                End If
                Return _CodLoc_Mnt_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Mnt() As WhereParameter 
            Get
                If _UsrAprov_Mnt_W Is Nothing Then
                    _UsrAprov_Mnt_W = TearOff.UsrAprov_Mnt
                End If
                Return _UsrAprov_Mnt_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_mnt() As WhereParameter 
            Get
                ' Returns the one cached DataAprov_mnt condition until the next reset.
                If _DataAprov_mnt_W Is Nothing Then
                    _DataAprov_mnt_W = TearOff.DataAprov_mnt
                End If
                Return _DataAprov_mnt_W
            End Get
        End Property

        Public ReadOnly Property UsrReceb_Mnt() As WhereParameter 
            Get
                If _UsrReceb_Mnt_W Is Nothing Then
                    _UsrReceb_Mnt_W = TearOff.UsrReceb_Mnt
                End If
                Return _UsrReceb_Mnt_W
            End Get
        End Property

        Public ReadOnly Property DataReceb_Mnt() As WhereParameter 
            Get
                If _DataReceb_Mnt_W Is Nothing Then
                    _DataReceb_Mnt_W = TearOff.DataReceb_Mnt
                End If
                Return _DataReceb_Mnt_W
            End Get
        End Property

        Public ReadOnly Property ObsReceb_Mnt() As WhereParameter 
            Get
                If _ObsReceb_Mnt_W Is Nothing Then
                    _ObsReceb_Mnt_W = TearOff.ObsReceb_Mnt
                End If
                Return _ObsReceb_Mnt_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Mnt() As WhereParameter 
            Get
                ' The first read registers, and later reads reuse the cached object.
                If _UsrCad_Mnt_W Is Nothing Then
                    _UsrCad_Mnt_W = TearOff.UsrCad_Mnt
                End If
                Return _UsrCad_Mnt_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Mnt() As WhereParameter 
            Get
                If _DataCad_Mnt_W Is Nothing Then
                    _DataCad_Mnt_W = TearOff.DataCad_Mnt
                End If
                Return _DataCad_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Status_Mnt() As WhereParameter 
            Get
                ' A Status_Mnt condition is registered at most once through this property between
                ' resets.
                If _Status_Mnt_W Is Nothing Then
                    _Status_Mnt_W = TearOff.Status_Mnt
                End If
                Return _Status_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Obs_Mnt() As WhereParameter 
            Get
                If _Obs_Mnt_W Is Nothing Then
                    _Obs_Mnt_W = TearOff.Obs_Mnt
                End If
                Return _Obs_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Tipo_mnt() As WhereParameter 
            Get
                If _Tipo_mnt_W Is Nothing Then
                    _Tipo_mnt_W = TearOff.Tipo_mnt
                End If
                Return _Tipo_mnt_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the conditions in
        ''' the query. Flushing only the query would leave cached objects that the next read
        ''' returns without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing the fields first and flushing afterwards leaves no cached condition that
            ' the Query no longer holds.
            _Num_Mnt_W = Nothing
            _NumPat_Mnt_W = Nothing
            _Empresa_Mnt_W = Nothing
            _Obra_Mnt_W = Nothing
            _CodLoc_Mnt_W = Nothing
            _UsrAprov_Mnt_W = Nothing
            _DataAprov_mnt_W = Nothing
            _UsrReceb_Mnt_W = Nothing
            _DataReceb_Mnt_W = Nothing
            _ObsReceb_Mnt_W = Nothing
            _UsrCad_Mnt_W = Nothing
            _DataCad_Mnt_W = Nothing
            _Status_Mnt_W = Nothing
            _Obs_Mnt_W = Nothing
            _Tipo_mnt_W = Nothing
            ' Conditions added straight through TearOff are also registered on this Query but have
            ' no cached field, so this flush is the only step here that reaches them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache field per column, each Nothing until its property is first read.
        ''' </summary>
        Private _Num_Mnt_W As WhereParameter  = Nothing
        Private _NumPat_Mnt_W As WhereParameter  = Nothing
        Private _Empresa_Mnt_W As WhereParameter  = Nothing
        Private _Obra_Mnt_W As WhereParameter  = Nothing
        Private _CodLoc_Mnt_W As WhereParameter  = Nothing
        Private _UsrAprov_Mnt_W As WhereParameter  = Nothing
        Private _DataAprov_mnt_W As WhereParameter  = Nothing
        Private _UsrReceb_Mnt_W As WhereParameter  = Nothing
        Private _DataReceb_Mnt_W As WhereParameter  = Nothing
        Private _ObsReceb_Mnt_W As WhereParameter  = Nothing
        Private _UsrCad_Mnt_W As WhereParameter  = Nothing
        Private _DataCad_Mnt_W As WhereParameter  = Nothing
        Private _Status_Mnt_W As WhereParameter  = Nothing
        Private _Obs_Mnt_W As WhereParameter  = Nothing
        Private _Tipo_mnt_W As WhereParameter  = Nothing

        ''' <summary>
        ''' entity is the object whose Query receives the conditions. The Where property always
        ''' passes the owning _Manutencao.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Stored as a BusinessEntity, and only its Query and QuerySource are used by this
            ' class.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created by the TearOff property on its first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Created once per WhereClause. It keeps a reference back to this clause, which is how
        ''' its properties reach _entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' Passes Me, so the tear-off shares this clause's entity and registers on the
                    ' same Query.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property


        ''' <summary>
        ''' Set only by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Collects aggregate parameters on Manutencao columns into the entity's Query. It has the
    ''' same caching scheme as WhereClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause


        Public Sub New(ByVal entity As BusinessEntity)
            ' entity supplies the Query, and the Aggregate property passes the owning _Manutencao.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets Me, and it reaches _entity through this clause.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every read here creates a new AggregateParameter and adds it to the Query, so two
        ''' reads add two aggregates on the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                ' Kept so each property can reach the clause's entity and its Query.
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_Mnt() As AggregateParameter
                Get
                    ' The parameter is added to the Query before it is returned. Unlike the
                    ' Where conditions, it is not registered under QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Mnt, Parameters.Num_Mnt)
                    ' AddAggregateParameter takes only the parameter, so the aggregate carries no
                    ' table key of its own.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPat_Mnt() As AggregateParameter
                Get
                    ' Each read adds another aggregate on NumPat_Mnt.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_Mnt, Parameters.NumPat_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Mnt, Parameters.Empresa_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Mnt, Parameters.Obra_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodLoc_Mnt() As AggregateParameter
                Get
                    ' Built from the column name and the Int parameter, like the key columns.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodLoc_Mnt, Parameters.CodLoc_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_Mnt, Parameters.UsrAprov_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_mnt() As AggregateParameter
                Get
                    ' Built with the DateTime parameter for DataAprov_mnt.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_mnt, Parameters.DataAprov_mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrReceb_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrReceb_Mnt, Parameters.UsrReceb_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataReceb_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataReceb_Mnt, Parameters.DataReceb_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsReceb_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsReceb_Mnt, Parameters.ObsReceb_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Mnt, Parameters.UsrCad_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Mnt, Parameters.DataCad_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Mnt() As AggregateParameter
                Get
                    ' Built with the TinyInt parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_Mnt, Parameters.Status_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_Mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_Mnt, Parameters.Obs_Mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_mnt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_mnt, Parameters.Tipo_mnt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The first read adds the parameter through TearOff. Later reads return the same
        ''' object without adding another, until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_Mnt() As AggregateParameter 
            Get
                ' The first read adds and caches the parameter, and later reads return the cached
                ' one.
                If _Num_Mnt_W Is Nothing Then
                    _Num_Mnt_W = TearOff.Num_Mnt
                End If
                Return _Num_Mnt_W
            End Get
        End Property

        Public ReadOnly Property NumPat_Mnt() As AggregateParameter 
            Get
                ' Same cache pattern as Num_Mnt.
                If _NumPat_Mnt_W Is Nothing Then
                    _NumPat_Mnt_W = TearOff.NumPat_Mnt
                End If
                Return _NumPat_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Empresa_Mnt() As AggregateParameter 
            Get
                If _Empresa_Mnt_W Is Nothing Then
                    _Empresa_Mnt_W = TearOff.Empresa_Mnt
                End If
                Return _Empresa_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Obra_Mnt() As AggregateParameter 
            Get
                If _Obra_Mnt_W Is Nothing Then
                    _Obra_Mnt_W = TearOff.Obra_Mnt
                End If
                Return _Obra_Mnt_W
            End Get
        End Property

        Public ReadOnly Property CodLoc_Mnt() As AggregateParameter 
            Get
                If _CodLoc_Mnt_W Is Nothing Then
                    _CodLoc_Mnt_W = TearOff.CodLoc_Mnt
                End If
                Return _CodLoc_Mnt_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Mnt() As AggregateParameter 
            Get
                If _UsrAprov_Mnt_W Is Nothing Then
                    _UsrAprov_Mnt_W = TearOff.UsrAprov_Mnt
                End If
                Return _UsrAprov_Mnt_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_mnt() As AggregateParameter 
            Get
                If _DataAprov_mnt_W Is Nothing Then
                    ' Returns one DataAprov_mnt aggregate until AggregateClauseReset.
                    _DataAprov_mnt_W = TearOff.DataAprov_mnt
                End If
                Return _DataAprov_mnt_W
            End Get
        End Property

        Public ReadOnly Property UsrReceb_Mnt() As AggregateParameter 
            Get
                If _UsrReceb_Mnt_W Is Nothing Then
                    _UsrReceb_Mnt_W = TearOff.UsrReceb_Mnt
                End If
                Return _UsrReceb_Mnt_W
            End Get
        End Property

        Public ReadOnly Property DataReceb_Mnt() As AggregateParameter 
            Get
                If _DataReceb_Mnt_W Is Nothing Then
                    _DataReceb_Mnt_W = TearOff.DataReceb_Mnt
                End If
                Return _DataReceb_Mnt_W
            End Get
        End Property

        Public ReadOnly Property ObsReceb_Mnt() As AggregateParameter 
            Get
                If _ObsReceb_Mnt_W Is Nothing Then
                    _ObsReceb_Mnt_W = TearOff.ObsReceb_Mnt
                End If
                Return _ObsReceb_Mnt_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Mnt() As AggregateParameter 
            Get
                If _UsrCad_Mnt_W Is Nothing Then
                    _UsrCad_Mnt_W = TearOff.UsrCad_Mnt
                End If
                Return _UsrCad_Mnt_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Mnt() As AggregateParameter 
            Get
                If _DataCad_Mnt_W Is Nothing Then
                    _DataCad_Mnt_W = TearOff.DataCad_Mnt
                End If
                Return _DataCad_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Status_Mnt() As AggregateParameter 
            Get
                If _Status_Mnt_W Is Nothing Then
                    ' Cached after the first read like the other columns.
                    _Status_Mnt_W = TearOff.Status_Mnt
                End If
                Return _Status_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Obs_Mnt() As AggregateParameter 
            Get
                If _Obs_Mnt_W Is Nothing Then
                    _Obs_Mnt_W = TearOff.Obs_Mnt
                End If
                Return _Obs_Mnt_W
            End Get
        End Property

        Public ReadOnly Property Tipo_mnt() As AggregateParameter 
            Get
                If _Tipo_mnt_W Is Nothing Then
                    _Tipo_mnt_W = TearOff.Tipo_mnt
                End If
                Return _Tipo_mnt_W
            End Get
        End Property

        ''' <summary>
        ''' The cached fields and the Query's aggregate list must be cleared together. Otherwise
        ''' a cached parameter could be returned that the Query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' The fields are cleared before the flush, in the same order WhereClauseReset uses.
            _Num_Mnt_W = Nothing
            _NumPat_Mnt_W = Nothing
            _Empresa_Mnt_W = Nothing
            _Obra_Mnt_W = Nothing
            _CodLoc_Mnt_W = Nothing
            _UsrAprov_Mnt_W = Nothing
            _DataAprov_mnt_W = Nothing
            _UsrReceb_Mnt_W = Nothing
            _DataReceb_Mnt_W = Nothing
            _ObsReceb_Mnt_W = Nothing
            _UsrCad_Mnt_W = Nothing
            _DataCad_Mnt_W = Nothing
            _Status_Mnt_W = Nothing
            _Obs_Mnt_W = Nothing
            _Tipo_mnt_W = Nothing
            ' Aggregates added straight through TearOff have no cached field, so only this call
            ' removes them.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One cache field per column, each Nothing until first read.
        ''' </summary>
        Private _Num_Mnt_W As AggregateParameter  = Nothing
        Private _NumPat_Mnt_W As AggregateParameter  = Nothing
        Private _Empresa_Mnt_W As AggregateParameter  = Nothing
        Private _Obra_Mnt_W As AggregateParameter  = Nothing
        Private _CodLoc_Mnt_W As AggregateParameter  = Nothing
        Private _UsrAprov_Mnt_W As AggregateParameter  = Nothing
        Private _DataAprov_mnt_W As AggregateParameter  = Nothing
        Private _UsrReceb_Mnt_W As AggregateParameter  = Nothing
        Private _DataReceb_Mnt_W As AggregateParameter  = Nothing
        Private _ObsReceb_Mnt_W As AggregateParameter  = Nothing
        Private _UsrCad_Mnt_W As AggregateParameter  = Nothing
        Private _DataCad_Mnt_W As AggregateParameter  = Nothing
        Private _Status_Mnt_W As AggregateParameter  = Nothing
        Private _Obs_Mnt_W As AggregateParameter  = Nothing
        Private _Tipo_mnt_W As AggregateParameter  = Nothing

        ''' <summary>
        ''' The entity whose Query receives the aggregates, set only by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region	

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter. Conditions and result columns are stored on that parameter, and
    ''' this class keeps only references to the conditions it created.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            ' The JoinParameter is kept as given, so several JoinClause wrappers can point at the
            ' same one.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Nothing until TearOff is first read on this wrapper.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Unlike the Where and Aggregate tear-offs, this one receives the
                    ' JoinParameter itself, not the clause.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
         End Property

        ''' <summary>
        ''' Creates join conditions on Manutencao columns inside a single JoinParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' The JoinParameter that every condition property reads from and adds to.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Mnt() As JoinCondition
                Get
                    ' Holds the stored condition or a new one, and both paths assign it before the
                    ' Return.
                    Dim where As JoinCondition 

                    ' Unlike the Where tear-offs, this looks up the column first. Repeated
                    ' reads therefore return the stored condition and never add a second one
                    ' for the same column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Mnt) = True Then
                        ' Returns the condition already stored under the column name, whatever its
                        ' operand has since been set to.
                        where = Me._clause.JoinConditions.Item(ColumnNames.Num_Mnt)
                    Else 
                        ' Conditions created here carry "Manutencao" as their table name and
                        ' Equal as their operand.
                        where = New JoinCondition(ColumnNames.Num_Mnt, Parameters.Num_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        ' Stored on the JoinParameter, so every JoinClause wrapping it can reach
                        ' the same condition.
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPat_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    ' Keyed by the bare column name, the same key used for the lookup in Num_Mnt.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumPat_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.NumPat_Mnt, Parameters.NumPat_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    ' Found or created exactly as in Num_Mnt.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.Empresa_Mnt, Parameters.Empresa_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Obra_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.Obra_Mnt, Parameters.Obra_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodLoc_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    ' A new CodLoc_Mnt condition uses the Int parameter and the table name
                    ' "Manutencao".
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodLoc_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodLoc_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.CodLoc_Mnt, Parameters.CodLoc_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrAprov_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.UsrAprov_Mnt, Parameters.UsrAprov_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    ' Looked up before creating, so this column has at most one tear-off condition
                    ' per JoinParameter.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataAprov_mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.DataAprov_mnt, Parameters.DataAprov_mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrReceb_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrReceb_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrReceb_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.UsrReceb_Mnt, Parameters.UsrReceb_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataReceb_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataReceb_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataReceb_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.DataReceb_Mnt, Parameters.DataReceb_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsReceb_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObsReceb_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.ObsReceb_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.ObsReceb_Mnt, Parameters.ObsReceb_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.UsrCad_Mnt, Parameters.UsrCad_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.DataCad_Mnt, Parameters.DataCad_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    ' A new condition is built with the TinyInt parameter.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Status_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.Status_Mnt, Parameters.Status_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_Mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_Mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Obs_Mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.Obs_Mnt, Parameters.Obs_Mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_mnt() As JoinCondition
                Get
                    Dim where As JoinCondition 

                    ' Same find-or-create pattern, keyed by the lowercase ColumnNames.Tipo_mnt.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_mnt) = True Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Tipo_mnt)
                    Else 
                        where = New JoinCondition(ColumnNames.Tipo_mnt, Parameters.Tipo_mnt, "", WhereParameter.Operand.Equal, False, Nothing, "Manutencao")
                        Me._clause.AddJoinCondition(where)                        
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose conditions these properties read and add to.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Result columns are added to the joined table's list on the JoinParameter, not to
        ''' this wrapper, so they outlive this JoinClause.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as String)
            ' The column name is passed on as given, and this class does not check it against
            ' ColumnNames.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the joined table's result columns on the shared JoinParameter, which affects
            ' every wrapper around it.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' Empties the JoinParameter's dictionary and then the cached fields, so neither a
            ' cached nor a stored condition survives.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_Mnt_J = Nothing
            Me._NumPat_Mnt_J = Nothing
            Me._Empresa_Mnt_J = Nothing
            Me._Obra_Mnt_J = Nothing
            Me._CodLoc_Mnt_J = Nothing
            Me._UsrAprov_Mnt_J = Nothing
            Me._DataAprov_mnt_J = Nothing
            Me._UsrReceb_Mnt_J = Nothing
            Me._DataReceb_Mnt_J = Nothing
            Me._ObsReceb_Mnt_J = Nothing
            Me._UsrCad_Mnt_J = Nothing
            Me._DataCad_Mnt_J = Nothing
            Me._Status_Mnt_J = Nothing
            Me._Obs_Mnt_J = Nothing
            Me._Tipo_mnt_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition that compares a column of this joined table with the
        ''' column named by ColumnParameter. Operand defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

            ' Holds the found or new condition returned at the end.
            Dim where As JoinCondition 
                        
            ' The dictionary key and the name given to a new JoinCondition.
            Dim realColumnName as String 
        
            ' Without FromJoinClause the name is the bare column. With one, it is qualified by
            ' that clause's alias, so "@NumPat_Mnt" from a clause aliased P gives
            ' "[P].[NumPat_Mnt]".
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name. The parameter names here each have one,
                ' at the start.
                realColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ' _joinparameter is private, but VB lets code in JoinClause read it on another
                ' instance of the same class.
                realColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If

            ' Conditions are keyed by the resolved name. A second call that resolves to the
            ' same name returns the first condition and ignores the Operand passed this time.
            If Me._joinparameter.JoinConditions.ContainsKey(realColumnName) = True Then
                ' Returns the condition stored earlier, so its operand stays as it was first
                ' created or later set.
                where = Me._joinparameter.JoinConditions.Item(realColumnName)
            Else 
                ' Unlike the tear-off conditions, no table name is passed here.
                where = New JoinCondition(realColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The condition is added to this clause's own JoinParameter, not to
                ' FromJoinClause's.
                Me._joinparameter.AddJoinCondition(where)                        
            End If


            Return where

        End Function


        ''' <summary>
        ''' Cache fields for the column properties below, which ClearJoinConditions resets.
        ''' </summary>
        Private _Num_Mnt_J As JoinCondition = Nothing
        Private _NumPat_Mnt_J As JoinCondition = Nothing
        Private _Empresa_Mnt_J As JoinCondition = Nothing
        Private _Obra_Mnt_J As JoinCondition = Nothing
        Private _CodLoc_Mnt_J As JoinCondition = Nothing
        Private _UsrAprov_Mnt_J As JoinCondition = Nothing
        Private _DataAprov_mnt_J As JoinCondition = Nothing
        Private _UsrReceb_Mnt_J As JoinCondition = Nothing
        Private _DataReceb_Mnt_J As JoinCondition = Nothing
        Private _ObsReceb_Mnt_J As JoinCondition = Nothing
        Private _UsrCad_Mnt_J As JoinCondition = Nothing
        Private _DataCad_Mnt_J As JoinCondition = Nothing
        Private _Status_Mnt_J As JoinCondition = Nothing
        Private _Obs_Mnt_J As JoinCondition = Nothing
        Private _Tipo_mnt_J As JoinCondition = Nothing


        ''' <summary>
        ''' Cached per JoinClause instance. The first read goes through TearOff and later reads
        ''' return the same condition.
        ''' </summary>
        Public ReadOnly Property Num_Mnt() As JoinCondition
            Get
                ' The first read goes through TearOff, which may return a condition already stored
                ' by another wrapper.
                If _Num_Mnt_J Is Nothing Then
                    _Num_Mnt_J = TearOff.Num_Mnt
                End If

                Return _Num_Mnt_J
            End Get
        End Property

        Public ReadOnly Property NumPat_Mnt() As JoinCondition
            Get
                ' Same cache pattern per JoinClause instance.
                If _NumPat_Mnt_J Is Nothing Then
                    _NumPat_Mnt_J = TearOff.NumPat_Mnt
                End If

                Return _NumPat_Mnt_J
            End Get
        End Property

        Public ReadOnly Property Empresa_Mnt() As JoinCondition
            Get
                If _Empresa_Mnt_J Is Nothing Then
                    _Empresa_Mnt_J = TearOff.Empresa_Mnt
                End If

                Return _Empresa_Mnt_J
            End Get
        End Property

        Public ReadOnly Property Obra_Mnt() As JoinCondition
            Get
                If _Obra_Mnt_J Is Nothing Then
                    _Obra_Mnt_J = TearOff.Obra_Mnt
                End If

                Return _Obra_Mnt_J
            End Get
        End Property

        Public ReadOnly Property CodLoc_Mnt() As JoinCondition
            Get
                ' Cached on this wrapper only, because a new wrapper from JoinsProxy starts empty.
                If _CodLoc_Mnt_J Is Nothing Then
                    _CodLoc_Mnt_J = TearOff.CodLoc_Mnt
                End If

                Return _CodLoc_Mnt_J
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Mnt() As JoinCondition
            Get
                If _UsrAprov_Mnt_J Is Nothing Then
                    _UsrAprov_Mnt_J = TearOff.UsrAprov_Mnt
                End If

                Return _UsrAprov_Mnt_J
            End Get
        End Property

        Public ReadOnly Property DataAprov_mnt() As JoinCondition
            Get
                If _DataAprov_mnt_J Is Nothing Then
                    _DataAprov_mnt_J = TearOff.DataAprov_mnt
                End If

                Return _DataAprov_mnt_J
            End Get
        End Property

        Public ReadOnly Property UsrReceb_Mnt() As JoinCondition
            Get
                If _UsrReceb_Mnt_J Is Nothing Then
                    _UsrReceb_Mnt_J = TearOff.UsrReceb_Mnt
                End If

                Return _UsrReceb_Mnt_J
            End Get
        End Property

        Public ReadOnly Property DataReceb_Mnt() As JoinCondition
            Get
                If _DataReceb_Mnt_J Is Nothing Then
                    _DataReceb_Mnt_J = TearOff.DataReceb_Mnt
                End If

                Return _DataReceb_Mnt_J
            End Get
        End Property

        Public ReadOnly Property ObsReceb_Mnt() As JoinCondition
            Get
                If _ObsReceb_Mnt_J Is Nothing Then
                    _ObsReceb_Mnt_J = TearOff.ObsReceb_Mnt
                End If

                Return _ObsReceb_Mnt_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Mnt() As JoinCondition
            Get
                If _UsrCad_Mnt_J Is Nothing Then
                    _UsrCad_Mnt_J = TearOff.UsrCad_Mnt
                End If

                Return _UsrCad_Mnt_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Mnt() As JoinCondition
            Get
                If _DataCad_Mnt_J Is Nothing Then
                    _DataCad_Mnt_J = TearOff.DataCad_Mnt
                End If

                Return _DataCad_Mnt_J
            End Get
        End Property

        Public ReadOnly Property Status_Mnt() As JoinCondition
            Get
                ' Reused on later reads of this wrapper.
                If _Status_Mnt_J Is Nothing Then
                    _Status_Mnt_J = TearOff.Status_Mnt
                End If

                Return _Status_Mnt_J
            End Get
        End Property

        Public ReadOnly Property Obs_Mnt() As JoinCondition
            Get
                If _Obs_Mnt_J Is Nothing Then
                    _Obs_Mnt_J = TearOff.Obs_Mnt
                End If

                Return _Obs_Mnt_J
            End Get
        End Property

        Public ReadOnly Property Tipo_mnt() As JoinCondition
            Get
                If _Tipo_mnt_J Is Nothing Then
                    _Tipo_mnt_J = TearOff.Tipo_mnt
                End If

                Return _Tipo_mnt_J
            End Get
        End Property

        ''' <summary>
        ''' Set only by the constructor.
        ''' </summary>
        Private _joinparameter as JoinParameter
    End Class	


    ''' <summary>
    ''' JoinsProxy adds only a typed default indexer on top of ListJoinsParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Builds a new JoinClause on every read. Conditions cached by one wrapper are not
        ''' cached in the next, although the conditions themselves live in the shared
        ''' JoinParameter. An unknown alias yields Nothing, so check the result before chaining.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
             Get
                ' Contains and Item come from ListJoinsParameter, and the alias is the lookup key.
                If Me.Contains(JoinedAlias) Then
                     ' MyBase.Item is called because this Default Item shadows the base one with a
                     ' different return type.
                     Return New JoinClause(MyBase.Item(JoinedAlias)) 
                Else
                    ' Nothing is returned rather than an exception thrown, so callers have to test
                    ' the result.
                    Return Nothing
                End If
             End Get
         End Property
    End Class
#End Region	

#Region "MyFields"
    ''' <summary>
    ''' Holds one Field slot per column. The slots start as Nothing and are used only through
    ''' GetField in the typed properties.
    ''' </summary>
    Private class MyFields
        ''' <summary>
        ''' A plain getter and setter over _Num_Mnt. No Field is created here, so the slot stays
        ''' Nothing until something assigns it.
        ''' </summary>
        Public Property Num_Mnt() As Field
            Get
                Return Me._Num_Mnt
            End Get
            Set(ByVal value As Field)
                Me._Num_Mnt = Value
            End Set
        End Property

        ''' <summary>
        ''' Same pass-through pattern as Num_Mnt.
        ''' </summary>
        Public Property NumPat_Mnt() As Field
            Get
                Return Me._NumPat_Mnt
            End Get
            Set(ByVal value As Field)
                Me._NumPat_Mnt = Value
            End Set
        End Property

        Public Property Empresa_Mnt() As Field
            Get
                Return Me._Empresa_Mnt
            End Get
            Set(ByVal value As Field)
                Me._Empresa_Mnt = Value
            End Set
        End Property

        Public Property Obra_Mnt() As Field
            Get
                Return Me._Obra_Mnt
            End Get
            Set(ByVal value As Field)
                Me._Obra_Mnt = Value
            End Set
        End Property

        Public Property CodLoc_Mnt() As Field
            Get
                Return Me._CodLoc_Mnt
            End Get
            Set(ByVal value As Field)
                Me._CodLoc_Mnt = Value
            End Set
        End Property

        Public Property UsrAprov_Mnt() As Field
            Get
                Return Me._UsrAprov_Mnt
            End Get
            Set(ByVal value As Field)
                Me._UsrAprov_Mnt = Value
            End Set
        End Property

        ''' <summary>
        ''' Spelled with the lowercase suffix to match the property it serves.
        ''' </summary>
        Public Property DataAprov_mnt() As Field
            Get
                Return Me._DataAprov_mnt
            End Get
            Set(ByVal value As Field)
                Me._DataAprov_mnt = Value
            End Set
        End Property

        Public Property UsrReceb_Mnt() As Field
            Get
                Return Me._UsrReceb_Mnt
            End Get
            Set(ByVal value As Field)
                Me._UsrReceb_Mnt = Value
            End Set
        End Property

        Public Property DataReceb_Mnt() As Field
            Get
                Return Me._DataReceb_Mnt
            End Get
            Set(ByVal value As Field)
                Me._DataReceb_Mnt = Value
            End Set
        End Property

        Public Property ObsReceb_Mnt() As Field
            Get
                Return Me._ObsReceb_Mnt
            End Get
            Set(ByVal value As Field)
                Me._ObsReceb_Mnt = Value
            End Set
        End Property

        Public Property UsrCad_Mnt() As Field
            Get
                Return Me._UsrCad_Mnt
            End Get
            Set(ByVal value As Field)
                Me._UsrCad_Mnt = Value
            End Set
        End Property

        Public Property DataCad_Mnt() As Field
            Get
                Return Me._DataCad_Mnt
            End Get
            Set(ByVal value As Field)
                Me._DataCad_Mnt = Value
            End Set
        End Property

        Public Property Status_Mnt() As Field
            Get
                Return Me._Status_Mnt
            End Get
            Set(ByVal value As Field)
                Me._Status_Mnt = Value
            End Set
        End Property

        Public Property Obs_Mnt() As Field
            Get
                Return Me._Obs_Mnt
            End Get
            Set(ByVal value As Field)
                Me._Obs_Mnt = Value
            End Set
        End Property

        ''' <summary>
        ''' Last slot, mirroring the last column.
        ''' </summary>
        Public Property Tipo_mnt() As Field
            Get
                Return Me._Tipo_mnt
            End Get
            Set(ByVal value As Field)
                Me._Tipo_mnt = Value
            End Set
        End Property

        ''' <summary>
        ''' Backing fields, one per column, all starting as Nothing. Each entity has its own
        ''' MyFields, so the slots are not shared between entities.
        ''' </summary>
        Private _Num_Mnt As Field
        Private _NumPat_Mnt As Field
        Private _Empresa_Mnt As Field
        Private _Obra_Mnt As Field
        Private _CodLoc_Mnt As Field
        Private _UsrAprov_Mnt As Field
        Private _DataAprov_mnt As Field
        Private _UsrReceb_Mnt As Field
        Private _DataReceb_Mnt As Field
        Private _ObsReceb_Mnt As Field
        Private _UsrCad_Mnt As Field
        Private _DataCad_Mnt As Field
        Private _Status_Mnt As Field
        Private _Obs_Mnt As Field
        Private _Tipo_mnt As Field
    End Class
#End Region	

#Region "Where Clause Implementation"

    ''' <summary>
    ''' There is one WhereClause per entity, created on the first read. Conditions added through
    ''' it stay on the Query until WhereClauseReset clears them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first read, so an entity that never builds conditions never allocates a
            ' WhereClause.
            If _whereClause Is Nothing Then
                ' Passes Me, so the clause registers on this entity's Query under its QuerySource.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Kept for the life of the entity, and WhereClauseReset clears its contents but not the
    ''' object.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause Implementation"
    ''' <summary>
    ''' There is one AggregateClause per entity, created on the first read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created on first read, as Where is.
            If _aggregateClause Is Nothing Then
                ' Passes Me, so aggregates go to this entity's Query.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Kept for the life of the entity, and AggregateClauseReset clears its contents.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT from the same parameter list used for the update. Column
    ''' names come from the parameter names with "@" stripped, so every parameter name must
    ''' equal its column name.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A fresh CommandClass on each call, so nothing from an earlier insert remains on it.
        Dim cmd As Command = new CommandClass()
        ' Collects the bracketed column list.
        Dim ParametersName As new System.Text.StringBuilder
        ' Collects one "?" per parameter.
        Dim ParametersValue As new System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters must be appended before the loop, because the loop reads cmd.Parameters to
        ' build both lists.
        CreateParameters(cmd)

        ' Each parameter adds "[Name]," to the column list and "?," to the value list. With
        ' the fifteen parameters from CreateParameters this gives
        ' "[Num_Mnt],[NumPat_Mnt],...,[Tipo_mnt]" against fifteen "?" marks, so columns and
        ' placeholders line up by position.
        For Each objParameter As Parameter In cmd.Parameters
            ' Brackets keep a column name valid even if it matches a reserved word.
            ParametersName.Append("[")
            ParametersName.Append(objParameter.Name.Replace("@",""))
            ParametersName.Append("],")
            ' With fifteen parameters this list grows to "?," fifteen times, 30 characters, which
            ' the trim below cuts to 29.
            ParametersValue.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from both lists. This needs at
        ' least one parameter, because with an empty list Length - 1 is -1 and ToString
        ' throws. CreateParameters always appends fifteen.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ParametersName.ToString( 0, ParametersName.Length - 1 )  , ParametersValue.ToString( 0, ParametersValue.Length - 1 )  )


        ' The command carries text and parameters, and no connection is set on it here.
        Return cmd
    End Function

    ''' <summary>
    ''' The update text is generated by GetSQLUpdate from the same fifteen parameters that the
    ''' insert uses. Adding a column here changes both statements at once.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' A fresh command per call, as in the insert.
        Dim cmd As Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The same CreateParameters list as the insert, so both statements send the same fifteen
        ' parameters in the same order.
        CreateParameters(cmd)
        ' The update text depends only on GetSQLUpdate and this parameter list.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended for a delete.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim ParameterName As New System.Text.StringBuilder
        ' A fresh command per call, carrying only the key parameters.
        Dim cmd As Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Num_Mnt then NumPat_Mnt, the same order LoadByPrimaryKey adds them.
        cmd.Parameters.Append(Parameters.Num_Mnt)
        cmd.Parameters.Append(Parameters.NumPat_Mnt)
        ' The text built from cmd.Parameters goes first, so both key parameters have to be
        ' appended before this line. The DELETE and its key condition are appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' GetWherePrimaryKey is the same base call LoadByPrimaryKey uses, so both statements
        ' restrict on the same condition text.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the order of the INSERT columns and of the "?" marks, since both are
    ''' generated from it in one loop. Every column, both keys included, is sent on insert and
    ''' update.
    ''' </summary>
    Private sub CreateParameters(cmd As Command)
        ' The key columns come first, so they are the first two INSERT columns and the first two
        ' "?" marks.
        cmd.Parameters.Append(Parameters.Num_Mnt)
        cmd.Parameters.Append(Parameters.NumPat_Mnt)
        cmd.Parameters.Append(Parameters.Empresa_Mnt)
        ' Obra_Mnt is fourth, so its column and placeholder are fourth in the INSERT.
        cmd.Parameters.Append(Parameters.Obra_Mnt)
        cmd.Parameters.Append(Parameters.CodLoc_Mnt)
        cmd.Parameters.Append(Parameters.UsrAprov_Mnt)
        cmd.Parameters.Append(Parameters.DataAprov_mnt)
        cmd.Parameters.Append(Parameters.UsrReceb_Mnt)
        cmd.Parameters.Append(Parameters.DataReceb_Mnt)
        ' The NText column ObsReceb_Mnt is tenth in both lists.
        cmd.Parameters.Append(Parameters.ObsReceb_Mnt)
        cmd.Parameters.Append(Parameters.UsrCad_Mnt)
        cmd.Parameters.Append(Parameters.DataCad_Mnt)
        cmd.Parameters.Append(Parameters.Status_Mnt)
        cmd.Parameters.Append(Parameters.Obs_Mnt)
        ' Tipo_mnt is last, so a column added after it lands at the end of both INSERT lists.
        cmd.Parameters.Append(Parameters.Tipo_mnt)

    End Sub

    ''' <summary>
    ''' Key columns are listed in the order NumPat_Mnt, then Num_Mnt.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Dim PrimaryKeysColumns(1) sets an upper bound of 1, which gives two elements. Adding
        ' a key column means raising this bound as well.
        Dim PrimaryKeysColumns(1) As String
        ' The literal must match ColumnNames.NumPat_Mnt; it is written out rather than taken from
        ' the constant.
        PrimaryKeysColumns(0) = "NumPat_Mnt"
        ' The literal must match ColumnNames.Num_Mnt.
        PrimaryKeysColumns(1) = "Num_Mnt"
        ' Returns a new two-element array on each call.
        Return PrimaryKeysColumns
    End Function

         
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each
    ''' call costs up to Index moves wherever the cursor was before. With 5 rows, Item(3)
    ''' rewinds and calls MoveNext three times, which leaves the fourth row current.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' Loop counter shared by both loops below.
        Dim J As Integer
        ' The upper bound is checked before the lower one. With no rows, any Index of zero or
        ' more lands here and the loop makes no moves.
        If Index >= Me.RowCount Then
            ' Rewinds first, so the walk to the last row always starts from the first row.
            Me.Rewind()
            ' Steps RowCount - 1 times from the first row, which leaves the cursor on the
            ' last row. With 5 rows, Item(9) makes four moves.
            For J = 0 To Me.RowCount - 2
                    ' With a single row the loop runs from 0 to -1 and makes no moves.
                    Me.MoveNext()
            Next
        Else
            ' Zero and any negative Index both leave the first row current.
            If Index <= 0 Then
                ' An Index of 0 or less, with at least one row, only rewinds.
                Me.Rewind()
            Else
                ' With 5 rows, Item(1) rewinds and makes one move, leaving the second row current.
                Me.Rewind()
                ' Runs exactly Index times, from 0 to Index - 1, and never goes past the last row
                ' because Index is below RowCount here.
                For J = 0 To (Index - 1)
                        Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing until Joins is first read, and until then this class has not given the Query a join
    ''' list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The list is created on the first read and handed to Query.SetJoins only then. Later
    ''' reads return the same list, so joins added through it accumulate for the life of the
    ''' entity.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                ' Built once per entity.
                _joins = New JoinsProxy()
                ' Handing the list to the Query here means joins added through the proxy reach the
                ' Query without a further call.
                Me.Query.SetJoins(_joins)
            End If
            ' Later reads return this same list, so joins accumulate on it.
            Return _joins
        End Get

    End Property
End Class
