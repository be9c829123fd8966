''' <summary>
''' Base entity for the ApuracaoCPRBAjustes table, keyed by Num_ApCprbA.
''' </summary>
Public MustInherit Class _ApuracaoCPRBAjustes
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one cached UAUADODB.Field slot per column. Each typed property passes its slot to
    ''' GetField together with the column name. The slots start as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property is first read. From then on the same WhereClause
    ''' instance is reused, so its cached parameters survive across reads.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource is the table name. LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands, and every where parameter registration read it, so changing it retargets all
        ' of them at once.
        Me.QuerySource = "ApuracaoCPRBAjustes"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's query. Each column property creates its
    ''' WhereParameter on first read and returns that same object afterwards, until WhereClauseReset
    ''' clears it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Unlike the outer WhereClause properties, these properties cache nothing. Every read
        ''' builds a fresh Equal parameter and registers it with the query, so reading Num_ApCprbA
        ''' twice here adds two conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ApCprbA() As WhereParameter
                Get
                    ' The parameter pairs the column name constant with a newly created
                    ' "@Num_ApCprbA" Int parameter. It is added to the query under QuerySource
                    ' before being returned, so the caller only has to set its value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApCprbA, Parameters.Num_ApCprbA, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApCprbD_ApCprbA() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApCprbD_ApCprbA, Parameters.NumApCprbD_ApCprbA, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAjuste_ApCprbA() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAjuste_ApCprbA, Parameters.TipoAjuste_ApCprbA, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAjuste_ApCprbA() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValAjuste_ApCprbA, Parameters.ValAjuste_ApCprbA, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAjuste_ApCprbA() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAjuste_ApCprbA, Parameters.CodAjuste_ApCprbA, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_ApCprbA() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_ApCprbA, Parameters.Observacao_ApCprbA, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caching the tear-off result means repeated reads of Where.Num_ApCprbA register only one
        ''' condition. For example, three reads add one parameter, not three.
        ''' </summary>
        Public ReadOnly Property Num_ApCprbA() As WhereParameter
            Get
                If _Num_ApCprbA_W Is Nothing Then
                    _Num_ApCprbA_W = TearOff.Num_ApCprbA
                End If
                Return _Num_ApCprbA_W
            End Get
        End Property

        Public ReadOnly Property NumApCprbD_ApCprbA() As WhereParameter
            Get
                If _NumApCprbD_ApCprbA_W Is Nothing Then
                    _NumApCprbD_ApCprbA_W = TearOff.NumApCprbD_ApCprbA
                End If
                Return _NumApCprbD_ApCprbA_W
            End Get
        End Property

        Public ReadOnly Property TipoAjuste_ApCprbA() As WhereParameter
            Get
                If _TipoAjuste_ApCprbA_W Is Nothing Then
                    _TipoAjuste_ApCprbA_W = TearOff.TipoAjuste_ApCprbA
                End If
                Return _TipoAjuste_ApCprbA_W
            End Get
        End Property

        Public ReadOnly Property ValAjuste_ApCprbA() As WhereParameter
            Get
                If _ValAjuste_ApCprbA_W Is Nothing Then
                    _ValAjuste_ApCprbA_W = TearOff.ValAjuste_ApCprbA
                End If
                Return _ValAjuste_ApCprbA_W
            End Get
        End Property

        Public ReadOnly Property CodAjuste_ApCprbA() As WhereParameter
            Get
                If _CodAjuste_ApCprbA_W Is Nothing Then
                    _CodAjuste_ApCprbA_W = TearOff.CodAjuste_ApCprbA
                End If
                Return _CodAjuste_ApCprbA_W
            End Get
        End Property

        Public ReadOnly Property Observacao_ApCprbA() As WhereParameter
            Get
                If _Observacao_ApCprbA_W Is Nothing Then
                    _Observacao_ApCprbA_W = TearOff.Observacao_ApCprbA
                End If
                Return _Observacao_ApCprbA_W
            End Get
        End Property

        Private _Num_ApCprbA_W As WhereParameter = Nothing
        Private _NumApCprbD_ApCprbA_W As WhereParameter = Nothing
        Private _TipoAjuste_ApCprbA_W As WhereParameter = Nothing
        Private _ValAjuste_ApCprbA_W As WhereParameter = Nothing
        Private _CodAjuste_ApCprbA_W As WhereParameter = Nothing
        Private _Observacao_ApCprbA_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing the cached fields makes the next property read create
        ''' and register a new parameter. FlushWhereParameters removes the conditions already
        ''' attached to the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_ApCprbA_W = Nothing
            _NumApCprbD_ApCprbA_W = Nothing
            _TipoAjuste_ApCprbA_W = Nothing
            _ValAjuste_ApCprbA_W = Nothing
            _CodAjuste_ApCprbA_W = Nothing
            _Observacao_ApCprbA_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity is kept so that every parameter created through TearOff can reach
        ''' entity.Query and entity.QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and reused. It holds a reference back to this clause, which
        ''' is how it reaches the entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Runs an unfiltered SELECT * on QuerySource with no parameters. It returns whatever Boolean
    ''' the base LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The SQL text is the parameter declaration built from the dictionary, followed by the SELECT.
    ''' Its WHERE text comes from the base GetWherePrimaryKey, and the single dictionary entry
    ''' supplies the key value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_ApCprbA As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' The dictionary key is a freshly created "@Num_ApCprbA" parameter object and the value is
        ' the requested key. For example, passing 42 gives one entry that maps that parameter to
        ' 42.
        parameters.Add(_ApuracaoCPRBAjustes.Parameters.Num_ApCprbA, Num_ApCprbA)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As ApuracaoCPRBAjustesColumnNames = Nothing
    ''' <summary>
    ''' Created lazily and then returned as the same instance on every call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoCPRBAjustesColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New ApuracaoCPRBAjustesColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Every typed accessor goes through GetField with this column's cached slot and its name, then
    ''' converts with the matching base Get or Set helper.
    ''' </summary>
    Public Overridable Property Num_ApCprbA As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_ApCprbA, ColumnNames.Num_ApCprbA))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_ApCprbA, ColumnNames.Num_ApCprbA), Value)
        End Set
    End Property

    Public Overridable Property NumApCprbD_ApCprbA As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumApCprbD_ApCprbA, ColumnNames.NumApCprbD_ApCprbA))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumApCprbD_ApCprbA, ColumnNames.NumApCprbD_ApCprbA), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, so only values 0 through 255 can be stored.
    ''' </summary>
    Public Overridable Property TipoAjuste_ApCprbA As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._TipoAjuste_ApCprbA, ColumnNames.TipoAjuste_ApCprbA))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._TipoAjuste_ApCprbA, ColumnNames.TipoAjuste_ApCprbA), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double matches the Float parameter created for this column in Parameters.
    ''' </summary>
    Public Overridable Property ValAjuste_ApCprbA As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValAjuste_ApCprbA, ColumnNames.ValAjuste_ApCprbA))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValAjuste_ApCprbA, ColumnNames.ValAjuste_ApCprbA), Value)
        End Set
    End Property

    Public Overridable Property CodAjuste_ApCprbA As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._CodAjuste_ApCprbA, ColumnNames.CodAjuste_ApCprbA))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._CodAjuste_ApCprbA, ColumnNames.CodAjuste_ApCprbA), Value)
        End Set
    End Property

    Public Overridable Property Observacao_ApCprbA As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Observacao_ApCprbA, ColumnNames.Observacao_ApCprbA))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Observacao_ApCprbA, ColumnNames.Observacao_ApCprbA), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map database null to the empty string in both directions. Reading a null
    ''' column gives "", and assigning "" sets the column to null. Any other text is converted by
    ''' the base helper and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_ApCprbA As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_ApCprbA) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_ApCprbA, ColumnNames.Num_ApCprbA))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column to null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_ApCprbA)
            Else
                ' The value goes through the typed Num_ApCprbA setter. Whatever SetIntegerAsString
                ' returns is written exactly as if the integer had been assigned directly.
                Me.Num_ApCprbA = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumApCprbD_ApCprbA As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumApCprbD_ApCprbA) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumApCprbD_ApCprbA, ColumnNames.NumApCprbD_ApCprbA))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumApCprbD_ApCprbA)
            Else
                Me.NumApCprbD_ApCprbA = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoAjuste_ApCprbA As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoAjuste_ApCprbA) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._TipoAjuste_ApCprbA, ColumnNames.TipoAjuste_ApCprbA))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoAjuste_ApCprbA)
            Else
                Me.TipoAjuste_ApCprbA = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValAjuste_ApCprbA As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValAjuste_ApCprbA) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValAjuste_ApCprbA, ColumnNames.ValAjuste_ApCprbA))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValAjuste_ApCprbA)
            Else
                Me.ValAjuste_ApCprbA = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodAjuste_ApCprbA As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodAjuste_ApCprbA) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._CodAjuste_ApCprbA, ColumnNames.CodAjuste_ApCprbA))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodAjuste_ApCprbA)
            Else
                Me.CodAjuste_ApCprbA = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_ApCprbA As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Observacao_ApCprbA) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Observacao_ApCprbA, ColumnNames.Observacao_ApCprbA))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Observacao_ApCprbA)
            Else
                Me.Observacao_ApCprbA = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passing Me lets the clause register its parameters on this entity's query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property read calls the factory again and returns a new Parameter object. Names carry
    ''' an "@" prefix that GetInsertCommand strips to obtain the column name.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Num_ApCprbA As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ApCprbA", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApCprbD_ApCprbA As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumApCprbD_ApCprbA", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAjuste_ApCprbA As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAjuste_ApCprbA", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValAjuste_ApCprbA As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAjuste_ApCprbA", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodAjuste_ApCprbA As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodAjuste_ApCprbA", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_ApCprbA As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_ApCprbA", SqlDbType.VarChar, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the column name constants to COM clients through instance properties, since the
    ''' nested ColumnNames class is marked not COM visible.
    ''' </summary>
    <ComClass()> _
    Public Class ApuracaoCPRBAjustesColumnNames

        Public ReadOnly Property Num_ApCprbA As String
            Get
                Return ColumnNames.Num_ApCprbA
            End Get
        End Property

        Public ReadOnly Property NumApCprbD_ApCprbA As String
            Get
                Return ColumnNames.NumApCprbD_ApCprbA
            End Get
        End Property

        Public ReadOnly Property TipoAjuste_ApCprbA As String
            Get
                Return ColumnNames.TipoAjuste_ApCprbA
            End Get
        End Property

        Public ReadOnly Property ValAjuste_ApCprbA As String
            Get
                Return ColumnNames.ValAjuste_ApCprbA
            End Get
        End Property

        Public ReadOnly Property CodAjuste_ApCprbA As String
            Get
                Return ColumnNames.CodAjuste_ApCprbA
            End Get
        End Property

        Public ReadOnly Property Observacao_ApCprbA As String
            Get
                Return ColumnNames.Observacao_ApCprbA
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each constant must equal its parameter name without the "@". GetInsertCommand derives column
    ''' names from parameter names, while the property accessors and null checks use these
    ''' constants.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_ApCprbA As String = "Num_ApCprbA"
        Public Const NumApCprbD_ApCprbA As String = "NumApCprbD_ApCprbA"
        Public Const TipoAjuste_ApCprbA As String = "TipoAjuste_ApCprbA"
        Public Const ValAjuste_ApCprbA As String = "ValAjuste_ApCprbA"
        Public Const CodAjuste_ApCprbA As String = "CodAjuste_ApCprbA"
        Public Const Observacao_ApCprbA As String = "Observacao_ApCprbA"
    End Class

    ''' <summary>
    ''' The fields are written only by the base GetField calls that receive them.
    ''' </summary>
    Private Class MyFields
        Public _Num_ApCprbA As UAUADODB.Field
        Public _NumApCprbD_ApCprbA As UAUADODB.Field
        Public _TipoAjuste_ApCprbA As UAUADODB.Field
        Public _ValAjuste_ApCprbA As UAUADODB.Field
        Public _CodAjuste_ApCprbA As UAUADODB.Field
        Public _Observacao_ApCprbA As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds an INSERT whose column list and "?" list come from the six parameters
    ''' CreateParameters appends. Num_ApCprbA is included, so the key value must be supplied rather
    ''' than generated.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' Columns are listed in append order, and the positional "?" markers bind in the same
        ' order. Each name gets its "@" removed and is bracketed, for example "@ValAjuste_ApCprbA"
        ' becomes "[ValAjuste_ApCprbA],".
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With six parameters this yields six
        ' bracketed columns and "VALUES (?,?,?,?,?,?)". The builders are never empty, because
        ' CreateParameters always appends six.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The same six parameters are handed to the base GetSQLUpdate, which produces the UPDATE text
    ''' for them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is bound. The declaration text is written first and the DELETE is
    ''' appended to it, so the order of these two assignments matters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_ApCprbA)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order defines the insert's column order and positional binding. Inserting or
    ''' reordering a line changes which "?" each value fills.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_ApCprbA)
        cmd.Parameters.Append(Parameters.NumApCprbD_ApCprbA)
        cmd.Parameters.Append(Parameters.TipoAjuste_ApCprbA)
        cmd.Parameters.Append(Parameters.ValAjuste_ApCprbA)
        cmd.Parameters.Append(Parameters.CodAjuste_ApCprbA)
        cmd.Parameters.Append(Parameters.Observacao_ApCprbA)
    End Sub

    ''' <summary>
    ''' The primary key is the single column Num_ApCprbA. It must match the name the delete and
    ''' LoadByPrimaryKey parameters use.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_ApCprbA"}
    End Function

    ''' <summary>
    ''' This overload always adds a new row, with no lookup of an existing key. It then copies every
    ''' column from the info object, and a null column stays null instead of becoming a typed
    ''' default.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objApuracaoCPRBAjustesInfo As ApuracaoCPRBAjustesInfo)
        MyBase.AddNew()
        ' The null check comes first because the typed getter would otherwise hand back a value.
        ' For example, a null ValAjuste_ApCprbA in the info object yields a null column, not 0.
        If objApuracaoCPRBAjustesInfo.IsColumnNull(ColumnNames.Num_ApCprbA) Then
            Me.SetColumnNull(ColumnNames.Num_ApCprbA)
        Else
            Me.Num_ApCprbA = objApuracaoCPRBAjustesInfo.Num_ApCprbA
        End If
        If objApuracaoCPRBAjustesInfo.IsColumnNull(ColumnNames.NumApCprbD_ApCprbA) Then
            Me.SetColumnNull(ColumnNames.NumApCprbD_ApCprbA)
        Else
            Me.NumApCprbD_ApCprbA = objApuracaoCPRBAjustesInfo.NumApCprbD_ApCprbA
        End If
        If objApuracaoCPRBAjustesInfo.IsColumnNull(ColumnNames.TipoAjuste_ApCprbA) Then
            Me.SetColumnNull(ColumnNames.TipoAjuste_ApCprbA)
        Else
            Me.TipoAjuste_ApCprbA = objApuracaoCPRBAjustesInfo.TipoAjuste_ApCprbA
        End If
        If objApuracaoCPRBAjustesInfo.IsColumnNull(ColumnNames.ValAjuste_ApCprbA) Then
            Me.SetColumnNull(ColumnNames.ValAjuste_ApCprbA)
        Else
            Me.ValAjuste_ApCprbA = objApuracaoCPRBAjustesInfo.ValAjuste_ApCprbA
        End If
        If objApuracaoCPRBAjustesInfo.IsColumnNull(ColumnNames.CodAjuste_ApCprbA) Then
            Me.SetColumnNull(ColumnNames.CodAjuste_ApCprbA)
        Else
            Me.CodAjuste_ApCprbA = objApuracaoCPRBAjustesInfo.CodAjuste_ApCprbA
        End If
        If objApuracaoCPRBAjustesInfo.IsColumnNull(ColumnNames.Observacao_ApCprbA) Then
            Me.SetColumnNull(ColumnNames.Observacao_ApCprbA)
        Else
            Me.Observacao_ApCprbA = objApuracaoCPRBAjustesInfo.Observacao_ApCprbA
        End If
    End Sub

    ''' <summary>
    ''' Adds no validation. The info object goes straight to the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objApuracaoCPRBAjustesInfo As ApuracaoCPRBAjustesInfo)
        MyBase.Insert(objApuracaoCPRBAjustesInfo)
    End Sub

    ''' <summary>
    ''' Delegates to the base Alter with no validation.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objApuracaoCPRBAjustesInfo As ApuracaoCPRBAjustesInfo)
        MyBase.Alter(objApuracaoCPRBAjustesInfo)
    End Sub

    ''' <summary>
    ''' Delegates to the base Delete with no validation. Unlike LoadByPrimaryKey, this does nothing
    ''' to the rows already loaded in memory.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objApuracaoCPRBAjustesInfo As ApuracaoCPRBAjustesInfo)
        MyBase.Delete(objApuracaoCPRBAjustesInfo)
    End Sub

    ''' <summary>
    ''' Returns a new info object. When no rows are loaded or the cursor is at EOF, the object comes
    ''' back with nothing set.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoCPRBAjustesInfo
        Dim objApuracaoCPRBAjustesInfo As ApuracaoCPRBAjustesInfo = New ApuracaoCPRBAjustesInfo
        ' For example, with three rows loaded and the cursor moved past the last one, EOF is True
        ' and an empty object is returned. A column that is null in the current row is simply left
        ' unset on the info object.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Num_ApCprbA) Then objApuracaoCPRBAjustesInfo.Num_ApCprbA = Me.Num_ApCprbA
            If Not Me.IsColumnNull(ColumnNames.NumApCprbD_ApCprbA) Then objApuracaoCPRBAjustesInfo.NumApCprbD_ApCprbA = Me.NumApCprbD_ApCprbA
            If Not Me.IsColumnNull(ColumnNames.TipoAjuste_ApCprbA) Then objApuracaoCPRBAjustesInfo.TipoAjuste_ApCprbA = Me.TipoAjuste_ApCprbA
            If Not Me.IsColumnNull(ColumnNames.ValAjuste_ApCprbA) Then objApuracaoCPRBAjustesInfo.ValAjuste_ApCprbA = Me.ValAjuste_ApCprbA
            If Not Me.IsColumnNull(ColumnNames.CodAjuste_ApCprbA) Then objApuracaoCPRBAjustesInfo.CodAjuste_ApCprbA = Me.CodAjuste_ApCprbA
            If Not Me.IsColumnNull(ColumnNames.Observacao_ApCprbA) Then objApuracaoCPRBAjustesInfo.Observacao_ApCprbA = Me.Observacao_ApCprbA
        End If
        Return objApuracaoCPRBAjustesInfo
    End Function

End Class
