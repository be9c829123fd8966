' Maps rows of the AcordoCorporativoInsumosUF table onto an entity built on SqlClientEntity. It
' offers typed and string-form accessors for six columns, lazily built where, aggregate and join
' builders, and ADO commands for insert, update and delete. The table's key is the pair
' CodIns_aciuf and UF_aciuf, and ID_aciuf is a separate identity column that the insert leaves out
' and reads back through SCOPE_IDENTITY. AddNew with an info object, Insert and Alter first run
' ValidaDados on the info, while both Delete overloads go through ValidaDELETE and then also drop
' the matching loaded row. The Parameters class names, types and sizes every ADO parameter, and
' the order in which CreateParameters appends them binds the positional placeholders of the insert
' text.
#Region "Includes"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
#End Region

Public MustInherit Class _AcordoCorporativoInsumosUF
    Inherits SqlClientEntity

    ''' <summary>
    ''' One ADO Field slot per column; every typed property getter and setter passes the matching
    ''' slot, together with the column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where or Aggregate and then kept for the entity's lifetime, so
    ''' parameters cached in these builders carry over between queries until WhereClauseReset or
    ''' AggregateClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Set only by the Joins property, which also registers it with Query on that first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource holds the table name used by LoadAll, LoadByPrimaryKey, the insert and
        ' delete text, and every where parameter registered through WhereClause.
        Me.QuerySource = "AcordoCorporativoInsumosUF"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Both key values go into params in the same order as the key columns returned by
    ''' GetPrimaryKeyFields, and the text that CriaDeclaracaoParametros builds from params is placed
    ''' before the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodIns_aciuf As String, ByVal UF_aciuf As String) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        params.Add(Parameters.CodIns_aciuf, CodIns_aciuf)
        params.Add(Parameters.UF_aciuf, UF_aciuf)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' strWhere is still empty at this point, so this line ends with "WHERE ". The condition
        ' comes only from the GetWherePrimaryKey text appended in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & strWhere, params, CommandTypeEnum.adCmdText)
    End Function

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate parameters on the owning entity's Query. A named property registers one
    ''' parameter per column on its first read and returns that same object afterwards, while each
    ''' read through TearOff registers a new one.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' The entity passed in supplies the Query to which every parameter of this clause is
        ''' added.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Example: reading ID_aciuf twice adds one AggregateParameter to Query, but reading
        ''' TearOff.ID_aciuf twice adds two.
        ''' </summary>
        Public ReadOnly Property ID_aciuf() As AggregateParameter
            Get
                If _ID_aciuf_W Is Nothing Then
                    _ID_aciuf_W = TearOff.ID_aciuf
                End If
                Return _ID_aciuf_W
            End Get
        End Property

        Public ReadOnly Property CodIns_aciuf() As AggregateParameter
            Get
                If _CodIns_aciuf_W Is Nothing Then
                    _CodIns_aciuf_W = TearOff.CodIns_aciuf
                End If
                Return _CodIns_aciuf_W
            End Get
        End Property

        Public ReadOnly Property UF_aciuf() As AggregateParameter
            Get
                If _UF_aciuf_W Is Nothing Then
                    _UF_aciuf_W = TearOff.UF_aciuf
                End If
                Return _UF_aciuf_W
            End Get
        End Property

        Public ReadOnly Property EmAcordo_aciuf() As AggregateParameter
            Get
                If _EmAcordo_aciuf_W Is Nothing Then
                    _EmAcordo_aciuf_W = TearOff.EmAcordo_aciuf
                End If
                Return _EmAcordo_aciuf_W
            End Get
        End Property

        Public ReadOnly Property Usr_aciuf() As AggregateParameter
            Get
                If _Usr_aciuf_W Is Nothing Then
                    _Usr_aciuf_W = TearOff.Usr_aciuf
                End If
                Return _Usr_aciuf_W
            End Get
        End Property

        Public ReadOnly Property Data_aciuf() As AggregateParameter
            Get
                If _Data_aciuf_W Is Nothing Then
                    _Data_aciuf_W = TearOff.Data_aciuf
                End If
                Return _Data_aciuf_W
            End Get
        End Property

        ''' <summary>
        ''' Caches for the named properties; Nothing means the next read will register a new
        ''' parameter with Query.
        ''' </summary>
        Private _ID_aciuf_W As AggregateParameter = Nothing
        Private _CodIns_aciuf_W As AggregateParameter = Nothing
        Private _UF_aciuf_W As AggregateParameter = Nothing
        Private _EmAcordo_aciuf_W As AggregateParameter = Nothing
        Private _Usr_aciuf_W As AggregateParameter = Nothing
        Private _Data_aciuf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The caches and Query's aggregate list are cleared together. Clearing only the caches
        ''' would leave Query holding parameters that nothing here tracks, and flushing only Query
        ''' would leave cached parameters that Query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _ID_aciuf_W = Nothing
            _CodIns_aciuf_W = Nothing
            _UF_aciuf_W = Nothing
            _EmAcordo_aciuf_W = Nothing
            _Usr_aciuf_W = Nothing
            _Data_aciuf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing

        ''' <summary>
        ''' Each property builds a parameter from the column name and the matching Parameters entry,
        ''' then adds it to the owning entity's Query before returning it.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ID_aciuf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_aciuf, Parameters.ID_aciuf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_aciuf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_aciuf, Parameters.CodIns_aciuf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UF_aciuf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UF_aciuf, Parameters.UF_aciuf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmAcordo_aciuf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmAcordo_aciuf, Parameters.EmAcordo_aciuf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_aciuf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_aciuf, Parameters.Usr_aciuf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_aciuf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_aciuf, Parameters.Data_aciuf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' These names equal the Parameters names without their leading @. GetInsertCommand relies on
    ''' this when it strips @ to build its column list.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const ID_aciuf As String = "ID_aciuf"
        Public Const CodIns_aciuf As String = "CodIns_aciuf"
        Public Const UF_aciuf As String = "UF_aciuf"
        Public Const EmAcordo_aciuf As String = "EmAcordo_aciuf"
        Public Const Usr_aciuf As String = "Usr_aciuf"
        Public Const Data_aciuf As String = "Data_aciuf"
    End Class

    ''' <summary>
    ''' Exposes the same names as read-only instance properties, marked ComClass so that COM clients
    ''' can read them through the object returned by ColumnNamesCOM.
    ''' </summary>
    <ComClass()> Public Class AcordoCorporativoInsumosUFColumnNames

        Public ReadOnly Property ID_aciuf() As String
            Get
                Return ColumnNames.ID_aciuf
            End Get
        End Property

        Public ReadOnly Property CodIns_aciuf() As String
            Get
                Return ColumnNames.CodIns_aciuf
            End Get
        End Property

        Public ReadOnly Property UF_aciuf() As String
            Get
                Return ColumnNames.UF_aciuf
            End Get
        End Property

        Public ReadOnly Property EmAcordo_aciuf() As String
            Get
                Return ColumnNames.EmAcordo_aciuf
            End Get
        End Property

        Public ReadOnly Property Usr_aciuf() As String
            Get
                Return ColumnNames.Usr_aciuf
            End Get
        End Property

        Public ReadOnly Property Data_aciuf() As String
            Get
                Return ColumnNames.Data_aciuf
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNamesCOM"
    Private _AcordoCorporativoInsumosUFColumnNames As AcordoCorporativoInsumosUFColumnNames

    ''' <summary>
    ''' Creates the names object on the first call and returns that same instance on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcordoCorporativoInsumosUFColumnNames
        If _AcordoCorporativoInsumosUFColumnNames Is Nothing Then
            _AcordoCorporativoInsumosUFColumnNames = New AcordoCorporativoInsumosUFColumnNames()
        End If

        Return _AcordoCorporativoInsumosUFColumnNames
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed accessors read and write the current row through GetField, using the MyFields slot and
    ''' the column name. The s_ string forms below write through these setters.
    ''' </summary>
    Public Overridable Property ID_aciuf As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ID_aciuf, ColumnNames.ID_aciuf))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.ID_aciuf, ColumnNames.ID_aciuf), Value)
        End Set
    End Property

    Public Overridable Property CodIns_aciuf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_aciuf, ColumnNames.CodIns_aciuf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_aciuf, ColumnNames.CodIns_aciuf), Value)
        End Set
    End Property

    Public Overridable Property UF_aciuf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UF_aciuf, ColumnNames.UF_aciuf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UF_aciuf, ColumnNames.UF_aciuf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed, matching the TinyInt type of the EmAcordo_aciuf parameter.
    ''' </summary>
    Public Overridable Property EmAcordo_aciuf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.EmAcordo_aciuf, ColumnNames.EmAcordo_aciuf))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.EmAcordo_aciuf, ColumnNames.EmAcordo_aciuf), Value)
        End Set
    End Property

    Public Overridable Property Usr_aciuf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Usr_aciuf, ColumnNames.Usr_aciuf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Usr_aciuf, ColumnNames.Usr_aciuf), Value)
        End Set
    End Property

    Public Overridable Property Data_aciuf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_aciuf, ColumnNames.Data_aciuf))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_aciuf, ColumnNames.Data_aciuf), Value)
        End Set
    End Property


    ''' <summary>
    ''' A null column reads as an empty string, and writing an empty string nulls the column instead
    ''' of storing a value. Any other text is converted by SetIntegerAsString and then written
    ''' through the typed ID_aciuf setter.
    ''' </summary>
    Public Overridable Property s_ID_aciuf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ID_aciuf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ID_aciuf, ColumnNames.ID_aciuf))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ID_aciuf)
            Else
                Me.ID_aciuf = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because an empty string is turned into null here, a real empty string can never be stored
    ''' through this string form, only through the typed property.
    ''' </summary>
    Public Overridable Property s_CodIns_aciuf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodIns_aciuf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_aciuf, ColumnNames.CodIns_aciuf))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodIns_aciuf)
            Else
                Me.CodIns_aciuf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UF_aciuf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UF_aciuf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UF_aciuf, ColumnNames.UF_aciuf))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UF_aciuf)
            Else
                Me.UF_aciuf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through SetByteAsString before reaching the Byte setter, so a stored value must
    ''' fit a Byte's range of 0 to 255.
    ''' </summary>
    Public Overridable Property s_EmAcordo_aciuf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmAcordo_aciuf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.EmAcordo_aciuf, ColumnNames.EmAcordo_aciuf))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.EmAcordo_aciuf)
            Else
                Me.EmAcordo_aciuf = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usr_aciuf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Usr_aciuf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Usr_aciuf, ColumnNames.Usr_aciuf))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Usr_aciuf)
            Else
                Me.Usr_aciuf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date round-trips as text through GetDateTimeAsString and SetDateTimeAsString, and an
    ''' empty string again stands for null.
    ''' </summary>
    Public Overridable Property s_Data_aciuf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Data_aciuf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_aciuf, ColumnNames.Data_aciuf))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Data_aciuf)
            Else
                Me.Data_aciuf = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on the first read and reused afterwards. Every WhereParameter it registers is added
    ''' to Query together with QuerySource.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Insert"
    ''' <summary>
    ''' Builds a positional INSERT. CreateParameters appends the five data parameters and then
    ''' ID_aciuf. The loop writes a column and a ? for every parameter except ID_aciuf, and the
    ''' final ? after SCOPE_IDENTITY binds to ID_aciuf, which comes last in the collection.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmdInsert As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim columns As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()

        cmdInsert.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmdInsert)

        Dim param As UAUADODB.Parameter
        ' Example with the five data parameters: columns becomes
        ' [CodIns_aciuf],[UF_aciuf],[EmAcordo_aciuf],[Usr_aciuf],[Data_aciuf], and values becomes
        ' ?,?,?,?,?. Each keeps a trailing comma until the trim in the format call below.
        For Each param In cmdInsert.Parameters
            If param.Name <> Parameters.ID_aciuf.Name Then
                columns.Append("[")
                columns.Append(param.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            End If
        Next
        Dim paramReturn As UAUADODB.Parameter = New UAUADODB.ParameterClass()

        ' Marked as output so that the value selected from SCOPE_IDENTITY comes back through the
        ' ID_aciuf parameter once the command runs.
        CType(cmdInsert, UAUADODB._Command).Parameters.Item(Parameters.ID_aciuf.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma, which needs at least one non-identity
        ' parameter, and CreateParameters always supplies five. The ? marks bind by position, so
        ' reordering CreateParameters would shift every value into the wrong column.
        cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?"})

        Return cmdInsert
    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Uses the same six parameters as the insert, including ID_aciuf, and lets the base class
    ''' build the UPDATE text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmdUpdate As UAUADODB.Command = New UAUADODB.CommandClass()

        cmdUpdate.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmdUpdate)

        cmdUpdate.CommandText = MyBase.GetSQLUpdate(cmdUpdate.Parameters)

        Return cmdUpdate
    End Function
#End Region

#Region "Delete"
    ''' <summary>
    ''' Only the two key parameters are appended, in key order. The text that
    ''' CriaDeclaracaoParametros returns for them starts the command, and the DELETE with the
    ''' GetWherePrimaryKey condition is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim columns As StringBuilder = New StringBuilder()
        Dim cmdDelete As UAUADODB.Command = New UAUADODB.CommandClass()
        cmdDelete.CommandType = CommandTypeEnum.adCmdText

        cmdDelete.Parameters.Append((Parameters.CodIns_aciuf))

        cmdDelete.Parameters.Append((Parameters.UF_aciuf))

        cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)

        With cmdDelete
            .CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        End With

        Return cmdDelete
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' The order matters: the five data columns come first and ID_aciuf comes last, because
    ''' GetInsertCommand binds its positional ? marks in this order and puts the identity
    ''' placeholder at the end.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.CodIns_aciuf)

        cmd.Parameters.Append(Parameters.UF_aciuf)

        cmd.Parameters.Append(Parameters.EmAcordo_aciuf)

        cmd.Parameters.Append(Parameters.Usr_aciuf)

        cmd.Parameters.Append(Parameters.Data_aciuf)

        cmd.Parameters.Append(Parameters.ID_aciuf)

    End Sub

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, passing the parameter name, the
    ''' SQL type and a size. The sizes are 10, 5 and 8 for the VarChar columns, and 0 for the
    ''' fixed-size types.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property ID_aciuf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ID_aciuf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodIns_aciuf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_aciuf", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property UF_aciuf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UF_aciuf", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property EmAcordo_aciuf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmAcordo_aciuf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usr_aciuf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Usr_aciuf", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Data_aciuf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_aciuf", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class
#End Region

#Region "Primary Key"
    ''' <summary>
    ''' The composite key of CodIns_aciuf and UF_aciuf, in the same order in which LoadByPrimaryKey
    ''' and GetDeleteCommand add their parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.CodIns_aciuf, ColumnNames.UF_aciuf}
    End Function
#End Region

#Region "Identity"
    ''' <summary>
    ''' ID_aciuf is the identity column and is not part of the key. It is the one column that
    ''' GetInsertCommand leaves out of its column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.ID_aciuf
    End Function
#End Region


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
    ''' Index 2 calls MoveNext twice and lands on the third row, and any Index of zero or below
    ''' stays on the first row. With no rows loaded, any Index of zero or more takes the first
    ''' branch, and its loop runs no times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or past RowCount steps RowCount - 1 times and leaves the cursor on
        ' the last row. With 3 rows and Index 5, MoveNext is called twice.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return

        ElseIf Index <= 0 Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub


    ''' <summary>
    ''' Creates the proxy once and passes it to Query.SetJoins on that first read, so every later
    ''' read returns the same proxy that Query was given.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause wrapper on each read when the alias exists, or Nothing when it
        ''' does not. Wrappers don't share their cached properties, but conditions are keyed inside
        ''' the underlying JoinParameter, so reading the same column again finds the stored
        ''' condition.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. A named property caches the JoinCondition it first gets from
    ''' TearOff, and TearOff returns the stored condition when that column's key is already present.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds ColumnName to the joined table's result columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join conditions and the cached properties together. Afterwards, the next read
        ''' of a named property adds a fresh condition instead of returning one that is no longer in
        ''' the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _ID_aciuf_J = Nothing
            _CodIns_aciuf_J = Nothing
            _UF_aciuf_J = Nothing
            _EmAcordo_aciuf_J = Nothing
            _Usr_aciuf_J = Nothing
            _Data_aciuf_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinKey As String

            If FromJoinClause Is Nothing Then
                ' The bare-name key has the same form that TearOffJoinParameter uses, so both
                ' routes share a single entry per column.
                JoinKey = ColumnParameter.Name.Replace("@", "")
            Else
                JoinKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(JoinKey) Then
                Return _joinparameter.JoinConditions.Item(JoinKey)
            Else

                Dim NewJoinCondition As JoinCondition = New JoinCondition(JoinKey, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(NewJoinCondition)
                Return NewJoinCondition

            End If

        End Function

        Public ReadOnly Property ID_aciuf() As JoinCondition
            Get
                If _ID_aciuf_J Is Nothing Then
                    _ID_aciuf_J = TearOff.ID_aciuf
                End If
                Return _ID_aciuf_J
            End Get
        End Property

        Public ReadOnly Property CodIns_aciuf() As JoinCondition
            Get
                If _CodIns_aciuf_J Is Nothing Then
                    _CodIns_aciuf_J = TearOff.CodIns_aciuf
                End If
                Return _CodIns_aciuf_J
            End Get
        End Property

        Public ReadOnly Property UF_aciuf() As JoinCondition
            Get
                If _UF_aciuf_J Is Nothing Then
                    _UF_aciuf_J = TearOff.UF_aciuf
                End If
                Return _UF_aciuf_J
            End Get
        End Property

        Public ReadOnly Property EmAcordo_aciuf() As JoinCondition
            Get
                If _EmAcordo_aciuf_J Is Nothing Then
                    _EmAcordo_aciuf_J = TearOff.EmAcordo_aciuf
                End If
                Return _EmAcordo_aciuf_J
            End Get
        End Property

        Public ReadOnly Property Usr_aciuf() As JoinCondition
            Get
                If _Usr_aciuf_J Is Nothing Then
                    _Usr_aciuf_J = TearOff.Usr_aciuf
                End If
                Return _Usr_aciuf_J
            End Get
        End Property

        Public ReadOnly Property Data_aciuf() As JoinCondition
            Get
                If _Data_aciuf_J Is Nothing Then
                    _Data_aciuf_J = TearOff.Data_aciuf
                End If
                Return _Data_aciuf_J
            End Get
        End Property

        ''' <summary>
        ''' Caches for the named properties. ClearJoinConditions resets them to Nothing together
        ''' with the underlying condition list.
        ''' </summary>
        Private _ID_aciuf_J As JoinCondition = Nothing
        Private _CodIns_aciuf_J As JoinCondition = Nothing
        Private _UF_aciuf_J As JoinCondition = Nothing
        Private _EmAcordo_aciuf_J As JoinCondition = Nothing
        Private _Usr_aciuf_J As JoinCondition = Nothing
        Private _Data_aciuf_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Each property adds a condition keyed by its column name, built with the column's
        ''' parameter, the Equal operand and the table name. When that key is already present, the
        ''' stored condition is returned instead.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            Public ReadOnly Property ID_aciuf() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("ID_aciuf") Then
                        Dim where As JoinCondition = New JoinCondition("ID_aciuf", Parameters.ID_aciuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumosUF")
                        _clause.AddJoinCondition(where)
                        Return where

                    Else
                        Return _clause.JoinConditions("ID_aciuf")

                    End If

                End Get
            End Property

            Public ReadOnly Property CodIns_aciuf() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("CodIns_aciuf") Then
                        Dim where As JoinCondition = New JoinCondition("CodIns_aciuf", Parameters.CodIns_aciuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumosUF")
                        _clause.AddJoinCondition(where)
                        Return where

                    Else
                        Return _clause.JoinConditions("CodIns_aciuf")

                    End If

                End Get
            End Property

            Public ReadOnly Property UF_aciuf() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("UF_aciuf") Then
                        Dim where As JoinCondition = New JoinCondition("UF_aciuf", Parameters.UF_aciuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumosUF")
                        _clause.AddJoinCondition(where)
                        Return where

                    Else
                        Return _clause.JoinConditions("UF_aciuf")

                    End If

                End Get
            End Property

            Public ReadOnly Property EmAcordo_aciuf() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("EmAcordo_aciuf") Then
                        Dim where As JoinCondition = New JoinCondition("EmAcordo_aciuf", Parameters.EmAcordo_aciuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumosUF")
                        _clause.AddJoinCondition(where)
                        Return where

                    Else
                        Return _clause.JoinConditions("EmAcordo_aciuf")

                    End If

                End Get
            End Property

            Public ReadOnly Property Usr_aciuf() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("Usr_aciuf") Then
                        Dim where As JoinCondition = New JoinCondition("Usr_aciuf", Parameters.Usr_aciuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumosUF")
                        _clause.AddJoinCondition(where)
                        Return where

                    Else
                        Return _clause.JoinConditions("Usr_aciuf")

                    End If

                End Get
            End Property

            Public ReadOnly Property Data_aciuf() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("Data_aciuf") Then
                        Dim where As JoinCondition = New JoinCondition("Data_aciuf", Parameters.Data_aciuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumosUF")
                        _clause.AddJoinCondition(where)
                        Return where

                    Else
                        Return _clause.JoinConditions("Data_aciuf")

                    End If

                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter = Nothing
    End Class

#Region "Helper Methods"
#Region "ItemGetInfoData"
    ''' <summary>
    ''' Runs only the null checks. The catch rethrows unchanged, so callers receive the exception
    ''' raised by ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcordoCorporativoInsumosUFInfo As AcordoCorporativoInsumosUFInfo)
        Try
            ValidaDadosNotNull(objAcordoCorporativoInsumosUFInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
    Private Sub ValidaDELETE(ByVal CodIns_aciuf As String, ByVal UF_aciuf As String)
    End Sub

#Region "ValidaColunasNulas"
    ''' <summary>
    ''' Collects the name of every missing required field into one comma-separated list and throws
    ''' ExceptionValoresInvalidos once with that list. For example, missing CodIns_aciuf and
    ''' Usr_aciuf gives "CodIns_aciuf,Usr_aciuf,". EmAcordo_aciuf is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcordoCorporativoInsumosUFInfo As AcordoCorporativoInsumosUFInfo)
        Dim VazioNuloDESC As String = ""
        Try
            If objAcordoCorporativoInsumosUFInfo.CodIns_aciuf Is Nothing Then
                VazioNuloDESC &= "CodIns_aciuf,"
            End If
            If objAcordoCorporativoInsumosUFInfo.UF_aciuf Is Nothing Then
                VazioNuloDESC &= "UF_aciuf,"
            End If
            If objAcordoCorporativoInsumosUFInfo.Usr_aciuf Is Nothing Then
                VazioNuloDESC &= "Usr_aciuf,"
            End If
            ' Data_aciuf counts as missing when it equals this text. This check runs last, so when
            ' it matches, its name ends the list.
            If objAcordoCorporativoInsumosUFInfo.Data_aciuf = "#12:00:00 AM#" Then
                VazioNuloDESC &= "Data_aciuf,"
            End If
            If VazioNuloDESC <> "" Then
                Throw New ExceptionValoresInvalidos("", VazioNuloDESC)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Acts as add-or-overwrite on the loaded rows. With no rows loaded it adds a row; otherwise
    ''' FindByPrimaryKey looks up the key, and only a miss (EOF) adds a row. On a hit the cursor
    ''' stays on the found row, so the assignments below overwrite it. ID_aciuf is never copied from
    ''' the info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcordoCorporativoInsumosUFInfo As AcordoCorporativoInsumosUFInfo)
        Try
            ValidaDados(objAcordoCorporativoInsumosUFInfo)
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                MyBase.FindByPrimaryKey(objAcordoCorporativoInsumosUFInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            Me.CodIns_aciuf = objAcordoCorporativoInsumosUFInfo.CodIns_aciuf
            Me.UF_aciuf = objAcordoCorporativoInsumosUFInfo.UF_aciuf
            Me.EmAcordo_aciuf = objAcordoCorporativoInsumosUFInfo.EmAcordo_aciuf
            Me.Usr_aciuf = objAcordoCorporativoInsumosUFInfo.Usr_aciuf
            Me.Data_aciuf = objAcordoCorporativoInsumosUFInfo.Data_aciuf

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the ID_aciuf read from the info after MyBase.Insert, so the result is whatever value
    ''' the base call leaves in the info object.
    ''' </summary>
    Public Function Insert(ByVal objAcordoCorporativoInsumosUFInfo As AcordoCorporativoInsumosUFInfo) As Integer
        Try
            ValidaDados(objAcordoCorporativoInsumosUFInfo)
            MyBase.Insert(objAcordoCorporativoInsumosUFInfo)
            Return objAcordoCorporativoInsumosUFInfo.ID_aciuf

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates first, then passes the whole info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAcordoCorporativoInsumosUFInfo As AcordoCorporativoInsumosUFInfo)
        Try
            ValidaDados(objAcordoCorporativoInsumosUFInfo)
            MyBase.Alter(objAcordoCorporativoInsumosUFInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an info holding only the two key values and routes it through the info overload, so
    ''' both deletes follow the same path.
    ''' </summary>
    Public Sub Delete(ByVal CodIns_aciuf As String, ByVal UF_aciuf As String)
        Try
            Call ValidaDELETE(CodIns_aciuf, UF_aciuf)
            Dim IAcordoCorporativoInsumosUF As New AcordoCorporativoInsumosUFInfo
            IAcordoCorporativoInsumosUF.CodIns_aciuf = CodIns_aciuf
            IAcordoCorporativoInsumosUF.UF_aciuf = UF_aciuf
            Delete(IAcordoCorporativoInsumosUF)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the database delete, also removes the matching row from the loaded rows. It saves the
    ''' position and filter, searches for the key, deletes and accepts a found row locally, then
    ''' restores the saved position and filter. When no rows are loaded, nothing local is touched.
    ''' </summary>
    Public Sub Delete(ByVal objAcordoCorporativoInsumosUFInfo As AcordoCorporativoInsumosUFInfo)
        Dim _AcordoCorporativoInsumosUF = New AcordoCorporativoInsumosUF
        Try
            Call ValidaDELETE(objAcordoCorporativoInsumosUFInfo.CodIns_aciuf, objAcordoCorporativoInsumosUFInfo.UF_aciuf)
            MyBase.Delete(objAcordoCorporativoInsumosUFInfo)

            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                ' The search uses a separate info object that holds only the two key fields.
                Dim objAcordoCorporativoInsumosUFDeleteInfo As New AcordoCorporativoInsumosUFInfo
                objAcordoCorporativoInsumosUFDeleteInfo.CodIns_aciuf = objAcordoCorporativoInsumosUFInfo.CodIns_aciuf
                objAcordoCorporativoInsumosUFDeleteInfo.UF_aciuf = objAcordoCorporativoInsumosUFInfo.UF_aciuf
                MyBase.FindByPrimaryKey(objAcordoCorporativoInsumosUFDeleteInfo)

                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AcceptChanges with adAffectCurrent commits the local deletion for the
                    ' current row only.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#Region "GetInfoData"
    ' Convert the resultado of this table to Info object
    Public Function GetInfoData() As AcordoCorporativoInsumosUFInfo
        ' Fields are copied unless EOF or BOF is true, which in ADO means there is no
        ' current row. In that case the info is returned as freshly constructed, with
        ' ID_aciuf left unset. Callers cannot tell that result from a row by its type alone.
        Dim objAcordoCorporativoInsumosUFInfo As New AcordoCorporativoInsumosUFInfo
        'Chamado: 48352
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objAcordoCorporativoInsumosUFInfo.ID_aciuf = Me.ID_aciuf
            objAcordoCorporativoInsumosUFInfo.CodIns_aciuf = Me.CodIns_aciuf
            objAcordoCorporativoInsumosUFInfo.UF_aciuf = Me.UF_aciuf
            objAcordoCorporativoInsumosUFInfo.EmAcordo_aciuf = Me.EmAcordo_aciuf
            objAcordoCorporativoInsumosUFInfo.Usr_aciuf = Me.Usr_aciuf
            objAcordoCorporativoInsumosUFInfo.Data_aciuf = Me.Data_aciuf
        End If
        Return objAcordoCorporativoInsumosUFInfo
    End Function
#End Region

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Follows the same pattern as AggregateClause. A named property registers one WhereParameter
    ''' per column on its first read and caches it, while each read through TearOff registers a new
    ''' one.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ID_aciuf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_aciuf, Parameters.ID_aciuf)
                    ' Registers the parameter with Query together with the owning entity's
                    ' QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_aciuf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_aciuf, Parameters.CodIns_aciuf)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UF_aciuf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UF_aciuf, Parameters.UF_aciuf)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmAcordo_aciuf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmAcordo_aciuf, Parameters.EmAcordo_aciuf)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_aciuf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_aciuf, Parameters.Usr_aciuf)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_aciuf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_aciuf, Parameters.Data_aciuf)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property ID_aciuf() As WhereParameter
            Get
                If _ID_aciuf_W Is Nothing Then
                    _ID_aciuf_W = TearOff.ID_aciuf
                End If
                Return _ID_aciuf_W
            End Get
        End Property

        Public ReadOnly Property CodIns_aciuf() As WhereParameter
            Get
                If _CodIns_aciuf_W Is Nothing Then
                    _CodIns_aciuf_W = TearOff.CodIns_aciuf
                End If
                Return _CodIns_aciuf_W
            End Get
        End Property

        Public ReadOnly Property UF_aciuf() As WhereParameter
            Get
                If _UF_aciuf_W Is Nothing Then
                    _UF_aciuf_W = TearOff.UF_aciuf
                End If
                Return _UF_aciuf_W
            End Get
        End Property

        Public ReadOnly Property EmAcordo_aciuf() As WhereParameter
            Get
                If _EmAcordo_aciuf_W Is Nothing Then
                    _EmAcordo_aciuf_W = TearOff.EmAcordo_aciuf
                End If
                Return _EmAcordo_aciuf_W
            End Get
        End Property

        Public ReadOnly Property Usr_aciuf() As WhereParameter
            Get
                If _Usr_aciuf_W Is Nothing Then
                    _Usr_aciuf_W = TearOff.Usr_aciuf
                End If
                Return _Usr_aciuf_W
            End Get
        End Property

        Public ReadOnly Property Data_aciuf() As WhereParameter
            Get
                If _Data_aciuf_W Is Nothing Then
                    _Data_aciuf_W = TearOff.Data_aciuf
                End If
                Return _Data_aciuf_W
            End Get
        End Property

        Private _ID_aciuf_W As WhereParameter = Nothing
        Private _CodIns_aciuf_W As WhereParameter = Nothing
        Private _UF_aciuf_W As WhereParameter = Nothing
        Private _EmAcordo_aciuf_W As WhereParameter = Nothing
        Private _Usr_aciuf_W As WhereParameter = Nothing
        Private _Data_aciuf_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches and Query's where list are cleared together, so after a reset the next read
        ''' of a named property registers a fresh parameter instead of returning one that Query no
        ''' longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()


            _ID_aciuf_W = Nothing
            _CodIns_aciuf_W = Nothing
            _UF_aciuf_W = Nothing
            _EmAcordo_aciuf_W = Nothing
            _Usr_aciuf_W = Nothing
            _Data_aciuf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        ''' <summary>
        ''' The entity passed in supplies both the Query and the QuerySource used by every parameter
        ''' this clause registers.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        Private _tearOff As TearOffWhereParameter = Nothing
        ''' <summary>
        ''' Created on the first read and reused afterwards. Only the parameters it returns are
        ''' cached by this clause, and only when they are read through the named properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class
#End Region


    ''' <summary>
    ''' Holds one ADO Field reference per column, including ID_aciuf. These references are used only
    ''' through GetField in the typed properties.
    ''' </summary>
    Private Class MyFields

        Public Property ID_aciuf As UAUADODB.Field

        Public Property CodIns_aciuf As UAUADODB.Field

        Public Property UF_aciuf As UAUADODB.Field

        Public Property EmAcordo_aciuf As UAUADODB.Field

        Public Property Usr_aciuf As UAUADODB.Field

        Public Property Data_aciuf As UAUADODB.Field

    End Class

End Class
