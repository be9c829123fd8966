''' <summary>
''' Base entity for the TipoContaTributo table, keyed by Tipo_tct.
''' </summary>
Public MustInherit Class _TipoContaTributo
    Inherits SqlClientEntity

    ''' <summary>
    ''' One UAUADODB.Field slot per column. Each typed property passes its slot, together with the
    ''' matching ColumnNames constant, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Where creates this on first use and keeps it for the life of the entity, so its per-column
    ''' caches carry over between queries until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the insert and
        ' delete builders. It is also the table qualifier for every condition that WhereClause
        ' adds to the query.
        Me.QuerySource = "TipoContaTributo"
    End Sub

    Public Overrides Sub AddNew()
        ' Only the base row creation runs here. The overload that takes a TipoContaTributoInfo
        ' also begins with this base call before it copies any values.
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Conditions can be reached two ways. The cached properties of this class add at most one
    ''' condition per column. TearOff adds a new condition on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Every read of a property here builds a new equality condition and registers it on the
        ''' entity's query. For example, reading Tipo_tct twice gives two conditions on the same
        ''' column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Tipo_tct() As WhereParameter
                Get
                    ' The condition pairs the column name with a Parameters entry for the same
                    ' column and starts with the Equal operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_tct, Parameters.Tipo_tct, WhereParameter.Operand.Equal)
                    ' The condition is registered inside the getter, so simply reading the
                    ' property changes the query. The condition is qualified by the entity's
                    ' QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_tct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_tct, Parameters.Descr_tct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PodeParcelar_tct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PodeParcelar_tct, Parameters.PodeParcelar_tct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tct, Parameters.AtInat_tct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_tct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_tct, Parameters.DataCad_tct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_tct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_tct, Parameters.UsrCad_tct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IPTU_tct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IPTU_tct, Parameters.IPTU_tct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference used only to reach the owning entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and adds one condition. Later reads return the
        ''' stored parameter without adding another, until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Tipo_tct() As WhereParameter
            Get
                If _Tipo_tct_W Is Nothing Then
                    _Tipo_tct_W = TearOff.Tipo_tct
                End If
                Return _Tipo_tct_W
            End Get
        End Property

        Public ReadOnly Property Descr_tct() As WhereParameter
            Get
                If _Descr_tct_W Is Nothing Then
                    _Descr_tct_W = TearOff.Descr_tct
                End If
                Return _Descr_tct_W
            End Get
        End Property

        Public ReadOnly Property PodeParcelar_tct() As WhereParameter
            Get
                If _PodeParcelar_tct_W Is Nothing Then
                    _PodeParcelar_tct_W = TearOff.PodeParcelar_tct
                End If
                Return _PodeParcelar_tct_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tct() As WhereParameter
            Get
                If _AtInat_tct_W Is Nothing Then
                    _AtInat_tct_W = TearOff.AtInat_tct
                End If
                Return _AtInat_tct_W
            End Get
        End Property

        Public ReadOnly Property DataCad_tct() As WhereParameter
            Get
                If _DataCad_tct_W Is Nothing Then
                    _DataCad_tct_W = TearOff.DataCad_tct
                End If
                Return _DataCad_tct_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_tct() As WhereParameter
            Get
                If _UsrCad_tct_W Is Nothing Then
                    _UsrCad_tct_W = TearOff.UsrCad_tct
                End If
                Return _UsrCad_tct_W
            End Get
        End Property

        Public ReadOnly Property IPTU_tct() As WhereParameter
            Get
                If _IPTU_tct_W Is Nothing Then
                    _IPTU_tct_W = TearOff.IPTU_tct
                End If
                Return _IPTU_tct_W
            End Get
        End Property

        ''' <summary>
        ''' One cache per column. Nothing means no condition has been added for that column through
        ''' the cached properties since the last reset.
        ''' </summary>
        Private _Tipo_tct_W As WhereParameter = Nothing
        Private _Descr_tct_W As WhereParameter = Nothing
        Private _PodeParcelar_tct_W As WhereParameter = Nothing
        Private _AtInat_tct_W As WhereParameter = Nothing
        Private _DataCad_tct_W As WhereParameter = Nothing
        Private _UsrCad_tct_W As WhereParameter = Nothing
        Private _IPTU_tct_W As WhereParameter = Nothing

        ''' <summary>
        ''' The seven caches and the query's where parameters are cleared together. If only the
        ''' query were flushed, a later cached read would return the old parameter without adding it
        ''' back to the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Tipo_tct_W = Nothing
            _Descr_tct_W = Nothing
            _PodeParcelar_tct_W = Nothing
            _AtInat_tct_W = Nothing
            _DataCad_tct_W = Nothing
            _UsrCad_tct_W = Nothing
            _IPTU_tct_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity is the BusinessEntity whose Query receives every condition. Where passes the
        ''' owning _TipoContaTributo here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off is created per WhereClause and reused. It holds only the back-reference, so
        ''' reusing it has no effect on which conditions are added.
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

    Public Function LoadAll() As Boolean
        ' The statement is built from QuerySource alone, with no parameter dictionary.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The key is a Byte, matching the TinyInt type of the Tipo_tct parameter.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Tipo_tct As Byte) As Boolean
        ' The key value is stored under the Tipo_tct parameter object. The declaration text and
        ' the bound value therefore both come from this one dictionary entry.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_TipoContaTributo.Parameters.Tipo_tct, Tipo_tct)
        ' The text built from the dictionary comes first, and the SELECT is appended after it.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' GetPrimaryKeyFields, overridden below, names Tipo_tct as the only key column. That
        ' matches the single entry in the dictionary.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        ' The same dictionary is passed again, so the value bound to the statement is the one
        ' added above.
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As TipoContaTributoColumnNames = Nothing
    ''' <summary>
    ''' Created on the first call and then reused. It gives COM clients the column names as instance
    ''' properties, because ColumnNames holds only Const members and is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As TipoContaTributoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New TipoContaTributoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' The typed accessors read and write the current row through the base Get and Set helpers.
    ''' Null handling through text is left to the s_ properties below.
    ''' </summary>
    Public Overridable Property Tipo_tct As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Tipo_tct, ColumnNames.Tipo_tct))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Tipo_tct, ColumnNames.Tipo_tct), Value)
        End Set
    End Property

    Public Overridable Property Descr_tct As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Descr_tct, ColumnNames.Descr_tct))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Descr_tct, ColumnNames.Descr_tct), Value)
        End Set
    End Property

    Public Overridable Property PodeParcelar_tct As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._PodeParcelar_tct, ColumnNames.PodeParcelar_tct))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._PodeParcelar_tct, ColumnNames.PodeParcelar_tct), Value)
        End Set
    End Property

    Public Overridable Property AtInat_tct As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._AtInat_tct, ColumnNames.AtInat_tct))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._AtInat_tct, ColumnNames.AtInat_tct), Value)
        End Set
    End Property

    Public Overridable Property DataCad_tct As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCad_tct, ColumnNames.DataCad_tct))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCad_tct, ColumnNames.DataCad_tct), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_tct As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_tct, ColumnNames.UsrCad_tct))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_tct, ColumnNames.UsrCad_tct), Value)
        End Set
    End Property

    Public Overridable Property IPTU_tct As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._IPTU_tct, ColumnNames.IPTU_tct))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._IPTU_tct, ColumnNames.IPTU_tct), Value)
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as String.Empty, and assigning String.Empty stores null. For example, ""
    ''' stores null, while "3" goes through SetByteAsString and then into the Tipo_tct property.
    ''' </summary>
    Public Overridable Property s_Tipo_tct As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_tct) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Tipo_tct, ColumnNames.Tipo_tct))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also stores null. The comparison is exact, so " " is not treated as empty and goes
            ' to SetByteAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_tct)
            Else
                Me.Tipo_tct = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like s_Tipo_tct. Non-empty text goes through SetStringAsString and then into
    ''' Descr_tct.
    ''' </summary>
    Public Overridable Property s_Descr_tct As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descr_tct) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Descr_tct, ColumnNames.Descr_tct))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descr_tct)
            Else
                Me.Descr_tct = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like s_Tipo_tct. Non-empty text goes through SetBooleanAsString and then into the
    ''' Boolean property.
    ''' </summary>
    Public Overridable Property s_PodeParcelar_tct As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PodeParcelar_tct) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._PodeParcelar_tct, ColumnNames.PodeParcelar_tct))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PodeParcelar_tct)
            Else
                Me.PodeParcelar_tct = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like s_Tipo_tct, using the Byte conversions for AtInat_tct.
    ''' </summary>
    Public Overridable Property s_AtInat_tct As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_tct) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._AtInat_tct, ColumnNames.AtInat_tct))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_tct)
            Else
                Me.AtInat_tct = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like s_Tipo_tct. Non-empty text is parsed by SetDateTimeAsString, so the accepted date
    ''' formats are whatever that base helper allows.
    ''' </summary>
    Public Overridable Property s_DataCad_tct As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_tct) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCad_tct, ColumnNames.DataCad_tct))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_tct)
            Else
                Me.DataCad_tct = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like s_Descr_tct, using the string conversions for UsrCad_tct.
    ''' </summary>
    Public Overridable Property s_UsrCad_tct As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_tct) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_tct, ColumnNames.UsrCad_tct))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_tct)
            Else
                Me.UsrCad_tct = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like s_PodeParcelar_tct, using the Boolean conversions for IPTU_tct.
    ''' </summary>
    Public Overridable Property s_IPTU_tct As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IPTU_tct) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._IPTU_tct, ColumnNames.IPTU_tct))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IPTU_tct)
            Else
                Me.IPTU_tct = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' One WhereClause per entity, built on the first read with Me as its entity. Conditions added
    ''' through it go into this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again rather than returning a stored object.
    ''' All seven pass size 0, including the two VarChar columns.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Tipo_tct As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_tct", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_tct As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_tct", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PodeParcelar_tct As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PodeParcelar_tct", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_tct As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tct", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_tct As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_tct", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_tct As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_tct", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IPTU_tct As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IPTU_tct", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' An instance mirror of ColumnNames for COM. Each property returns the matching constant, so
    ''' the two lists cannot hold different names.
    ''' </summary>
    <ComClass()> _
    Public Class TipoContaTributoColumnNames

        Public ReadOnly Property Tipo_tct As String
            Get
                Return ColumnNames.Tipo_tct
            End Get
        End Property

        Public ReadOnly Property Descr_tct As String
            Get
                Return ColumnNames.Descr_tct
            End Get
        End Property

        Public ReadOnly Property PodeParcelar_tct As String
            Get
                Return ColumnNames.PodeParcelar_tct
            End Get
        End Property

        Public ReadOnly Property AtInat_tct As String
            Get
                Return ColumnNames.AtInat_tct
            End Get
        End Property

        Public ReadOnly Property DataCad_tct As String
            Get
                Return ColumnNames.DataCad_tct
            End Get
        End Property

        Public ReadOnly Property UsrCad_tct As String
            Get
                Return ColumnNames.UsrCad_tct
            End Get
        End Property

        Public ReadOnly Property IPTU_tct As String
            Get
                Return ColumnNames.IPTU_tct
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants supply the column names for the typed properties, the where conditions, and
    ''' the null checks in AddNew and GetInfoData.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Tipo_tct As String = "Tipo_tct"
        Public Const Descr_tct As String = "Descr_tct"
        Public Const PodeParcelar_tct As String = "PodeParcelar_tct"
        Public Const AtInat_tct As String = "AtInat_tct"
        Public Const DataCad_tct As String = "DataCad_tct"
        Public Const UsrCad_tct As String = "UsrCad_tct"
        Public Const IPTU_tct As String = "IPTU_tct"
    End Class

    ''' <summary>
    ''' Plain public slots, one per column. They are filled and read only through GetField calls in
    ''' the typed properties.
    ''' </summary>
    Private Class MyFields
        Public _Tipo_tct As UAUADODB.Field
        Public _Descr_tct As UAUADODB.Field
        Public _PodeParcelar_tct As UAUADODB.Field
        Public _AtInat_tct As UAUADODB.Field
        Public _DataCad_tct As UAUADODB.Field
        Public _UsrCad_tct As UAUADODB.Field
        Public _IPTU_tct As UAUADODB.Field
    End Class

    ''' <summary>
    ''' The INSERT is built from the parameters on the command, so it covers exactly the columns
    ''' that CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The append order inside CreateParameters sets both the column order and the positional
        ' binding of the "?" placeholders.
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' The parameter name minus "@" becomes the column, so "@Tipo_tct" gives "[Tipo_tct],".
            ' Parameter names must therefore match the column names exactly.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' The trailing comma of each list is trimmed. With the seven parameters this gives
        ' "([Tipo_tct],...,[IPTU_tct]) VALUES (?,?,?,?,?,?,?)". The key column is among the
        ' inserted columns, so its value comes from the row.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The update gets the same seven parameters as the insert. The text of the statement is left
    ''' to GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. It must match the single column returned by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Tipo_tct)
        ' The declaration text is built from the command's one parameter, and the DELETE statement
        ' is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Exactly seven parameters are always appended. As a result, the insert builder never trims an
    ''' empty list, where ToString(0, -1) would throw.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Tipo_tct)
        cmd.Parameters.Append(Parameters.Descr_tct)
        cmd.Parameters.Append(Parameters.PodeParcelar_tct)
        cmd.Parameters.Append(Parameters.AtInat_tct)
        cmd.Parameters.Append(Parameters.DataCad_tct)
        cmd.Parameters.Append(Parameters.UsrCad_tct)
        cmd.Parameters.Append(Parameters.IPTU_tct)
    End Sub

    ''' <summary>
    ''' This is a single-column key. LoadByPrimaryKey and GetDeleteCommand each supply only the
    ''' Tipo_tct parameter, so adding a key column means changing them too.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Tipo_tct"}
    End Function

    ''' <summary>
    ''' A new row is started on every call, with no search for an existing row that has the same
    ''' key. Each column is then copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTipoContaTributoInfo As TipoContaTributoInfo)
        MyBase.AddNew()
        ' A column that is null on the info stays null on the new row, rather than having the
        ' info's default value written as data.
        If objTipoContaTributoInfo.IsColumnNull(ColumnNames.Tipo_tct) Then
            Me.SetColumnNull(ColumnNames.Tipo_tct)
        Else
            Me.Tipo_tct = objTipoContaTributoInfo.Tipo_tct
        End If
        If objTipoContaTributoInfo.IsColumnNull(ColumnNames.Descr_tct) Then
            Me.SetColumnNull(ColumnNames.Descr_tct)
        Else
            Me.Descr_tct = objTipoContaTributoInfo.Descr_tct
        End If
        If objTipoContaTributoInfo.IsColumnNull(ColumnNames.PodeParcelar_tct) Then
            Me.SetColumnNull(ColumnNames.PodeParcelar_tct)
        Else
            Me.PodeParcelar_tct = objTipoContaTributoInfo.PodeParcelar_tct
        End If
        If objTipoContaTributoInfo.IsColumnNull(ColumnNames.AtInat_tct) Then
            Me.SetColumnNull(ColumnNames.AtInat_tct)
        Else
            Me.AtInat_tct = objTipoContaTributoInfo.AtInat_tct
        End If
        If objTipoContaTributoInfo.IsColumnNull(ColumnNames.DataCad_tct) Then
            Me.SetColumnNull(ColumnNames.DataCad_tct)
        Else
            Me.DataCad_tct = objTipoContaTributoInfo.DataCad_tct
        End If
        If objTipoContaTributoInfo.IsColumnNull(ColumnNames.UsrCad_tct) Then
            Me.SetColumnNull(ColumnNames.UsrCad_tct)
        Else
            Me.UsrCad_tct = objTipoContaTributoInfo.UsrCad_tct
        End If
        If objTipoContaTributoInfo.IsColumnNull(ColumnNames.IPTU_tct) Then
            Me.SetColumnNull(ColumnNames.IPTU_tct)
        Else
            Me.IPTU_tct = objTipoContaTributoInfo.IPTU_tct
        End If
    End Sub

    ''' <summary>
    ''' Delegates directly to the base insert with the info object. No checks run here first.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objTipoContaTributoInfo As TipoContaTributoInfo)
        MyBase.Insert(objTipoContaTributoInfo)
    End Sub

    ''' <summary>
    ''' Delegates directly to the base update with the info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTipoContaTributoInfo As TipoContaTributoInfo)
        MyBase.Alter(objTipoContaTributoInfo)
    End Sub

    ''' <summary>
    ''' Delegates directly to the base delete with the info object.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTipoContaTributoInfo As TipoContaTributoInfo)
        MyBase.Delete(objTipoContaTributoInfo)
    End Sub

    ''' <summary>
    ''' An info object with default values is returned when there is no current row. Null columns
    ''' are skipped, so the info keeps its default for each of them.
    ''' </summary>
    Public Function GetInfoData() As TipoContaTributoInfo
        Dim objTipoContaTributoInfo As TipoContaTributoInfo = New TipoContaTributoInfo
        ' OrElse short-circuits, so EOF is not read when RowCount is 0.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Tipo_tct) Then objTipoContaTributoInfo.Tipo_tct = Me.Tipo_tct
            If Not Me.IsColumnNull(ColumnNames.Descr_tct) Then objTipoContaTributoInfo.Descr_tct = Me.Descr_tct
            If Not Me.IsColumnNull(ColumnNames.PodeParcelar_tct) Then objTipoContaTributoInfo.PodeParcelar_tct = Me.PodeParcelar_tct
            If Not Me.IsColumnNull(ColumnNames.AtInat_tct) Then objTipoContaTributoInfo.AtInat_tct = Me.AtInat_tct
            If Not Me.IsColumnNull(ColumnNames.DataCad_tct) Then objTipoContaTributoInfo.DataCad_tct = Me.DataCad_tct
            If Not Me.IsColumnNull(ColumnNames.UsrCad_tct) Then objTipoContaTributoInfo.UsrCad_tct = Me.UsrCad_tct
            If Not Me.IsColumnNull(ColumnNames.IPTU_tct) Then objTipoContaTributoInfo.IPTU_tct = Me.IPTU_tct
        End If
        Return objTipoContaTributoInfo
    End Function

End Class
