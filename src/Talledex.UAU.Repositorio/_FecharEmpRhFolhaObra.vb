''' <summary>
''' Base entity for the FecharEmpRhFolhaObra table, keyed by Empresa_FechObraRh plus Obra_FechObraRh plus DataFolha_FechObraRh.
''' </summary>
Public MustInherit Class _FecharEmpRhFolhaObra
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot, together with
    ''' the column name, to MyBase.GetField, so the value is always read or written through the base
    ''' entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime, so every caller of
    ''' Where shares the same cached where parameters.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' SQL, and as the source each where parameter is registered under.
        Me.QuerySource = "FecharEmpRhFolhaObra"
    End Sub

    ''' <summary>
    ''' Only calls the base AddNew. The overload that takes a FecharEmpRhFolhaObraInfo also starts
    ''' with MyBase.AddNew before copying columns into the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Each column property builds its WhereParameter through TearOff on the first read and returns
    ''' the same one after that. The condition is therefore registered on the entity's Query only
    ''' once, however often the property is read, until WhereClauseReset clears it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here builds and
        ''' registers a new WhereParameter. Two reads of Empresa_FechObraRh add two separate
        ''' conditions on that column to the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_FechObraRh() As WhereParameter
                Get
                    ' The parameter starts with the Equal operand and a parameter object fetched
                    ' afresh from Parameters. It is registered under the entity's QuerySource
                    ' before being returned, so a caller that only changes its value is already
                    ' filtering the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_FechObraRh, Parameters.Empresa_FechObraRh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_FechObraRh() As WhereParameter
                Get
                    ' Same pattern as Empresa_FechObraRh: a new Equal parameter for
                    ' Obra_FechObraRh, added to the query on every read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_FechObraRh, Parameters.Obra_FechObraRh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_FechObraRh() As WhereParameter
                Get
                    ' A new Equal parameter for the DataFolha_FechObraRh key column, registered on
                    ' each read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_FechObraRh, Parameters.DataFolha_FechObraRh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_FechObraRh() As WhereParameter
                Get
                    ' UsrCad_FechObraRh is not a key column, but it can be filtered the same way.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_FechObraRh, Parameters.UsrCad_FechObraRh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_FechObraRh() As WhereParameter
                Get
                    ' A new Equal parameter for DataCad_FechObraRh, added to the query on every
                    ' read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_FechObraRh, Parameters.DataCad_FechObraRh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause whose _entity owns the Query that receives every parameter built here.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        Public ReadOnly Property Empresa_FechObraRh() As WhereParameter
            Get
                ' Only the first read goes through TearOff, which registers the parameter. Later
                ' reads return the cached one, so reading Where.Empresa_FechObraRh twice still
                ' yields a single condition.
                If _Empresa_FechObraRh_W Is Nothing Then
                    _Empresa_FechObraRh_W = TearOff.Empresa_FechObraRh
                End If
                Return _Empresa_FechObraRh_W
            End Get
        End Property

        Public ReadOnly Property Obra_FechObraRh() As WhereParameter
            Get
                ' Caches the Obra_FechObraRh condition on first read, as with Empresa_FechObraRh.
                If _Obra_FechObraRh_W Is Nothing Then
                    _Obra_FechObraRh_W = TearOff.Obra_FechObraRh
                End If
                Return _Obra_FechObraRh_W
            End Get
        End Property

        Public ReadOnly Property DataFolha_FechObraRh() As WhereParameter
            Get
                ' Caches the DataFolha_FechObraRh condition on first read.
                If _DataFolha_FechObraRh_W Is Nothing Then
                    _DataFolha_FechObraRh_W = TearOff.DataFolha_FechObraRh
                End If
                Return _DataFolha_FechObraRh_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_FechObraRh() As WhereParameter
            Get
                ' Caches the UsrCad_FechObraRh condition on first read.
                If _UsrCad_FechObraRh_W Is Nothing Then
                    _UsrCad_FechObraRh_W = TearOff.UsrCad_FechObraRh
                End If
                Return _UsrCad_FechObraRh_W
            End Get
        End Property

        Public ReadOnly Property DataCad_FechObraRh() As WhereParameter
            Get
                ' Caches the DataCad_FechObraRh condition on first read.
                If _DataCad_FechObraRh_W Is Nothing Then
                    _DataCad_FechObraRh_W = TearOff.DataCad_FechObraRh
                End If
                Return _DataCad_FechObraRh_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column's condition has not been registered since the last reset.
        ''' </summary>
        Private _Empresa_FechObraRh_W As WhereParameter = Nothing
        Private _Obra_FechObraRh_W As WhereParameter = Nothing
        Private _DataFolha_FechObraRh_W As WhereParameter = Nothing
        Private _UsrCad_FechObraRh_W As WhereParameter = Nothing
        Private _DataCad_FechObraRh_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Flushing the query without clearing these fields would let the
        ''' properties return parameters no longer in the query. Clearing the fields without
        ''' flushing would leave the old conditions applied.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_FechObraRh_W = Nothing
            _Obra_FechObraRh_W = Nothing
            _DataFolha_FechObraRh_W = Nothing
            _UsrCad_FechObraRh_W = Nothing
            _DataCad_FechObraRh_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity whose Query collects the parameters and whose QuerySource names their table.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on first use. It holds no parameters
        ''' itself, only the link back to this clause.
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
    ''' Selects every row of the table with no filter and returns the Boolean that
    ''' MyBase.LoadFromSql gives.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads at most the row whose three key columns match. The values travel as parameters rather
    ''' than being spliced into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_FechObraRh As Short, ByVal Obra_FechObraRh As String, ByVal DataFolha_FechObraRh As DateTime) As Boolean
        ' Keys are the Parameter objects from Parameters and values are the arguments. They are
        ' added in the order of GetPrimaryKeyFields.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_FecharEmpRhFolhaObra.Parameters.Empresa_FechObraRh, Empresa_FechObraRh)
        parameters.Add(_FecharEmpRhFolhaObra.Parameters.Obra_FechObraRh, Obra_FechObraRh)
        parameters.Add(_FecharEmpRhFolhaObra.Parameters.DataFolha_FechObraRh, DataFolha_FechObraRh)
        ' CriaDeclaracaoParametros builds a prefix from the parameter list. The SELECT is appended
        ' after it, so the declarations precede the query in one batch.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The WHERE text comes from MyBase.GetWherePrimaryKey, and the table name is bracketed
        ' here, unlike in LoadAll.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As FecharEmpRhFolhaObraColumnNames = Nothing
    ''' <summary>
    ''' Built once on first call. It exposes the column names through a ComClass type, because
    ''' ColumnNames is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As FecharEmpRhFolhaObraColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New FecharEmpRhFolhaObraColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed access goes through GetField with the cached slot and the column name, then GetShort
    ''' or SetShort. A null column is handled by the base accessors, not here; s_Empresa_FechObraRh
    ''' is the null-aware variant.
    ''' </summary>
    Public Overridable Property Empresa_FechObraRh As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_FechObraRh, ColumnNames.Empresa_FechObraRh))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_FechObraRh, ColumnNames.Empresa_FechObraRh), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, with string conversion through GetString and SetString.
    ''' </summary>
    Public Overridable Property Obra_FechObraRh As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obra_FechObraRh, ColumnNames.Obra_FechObraRh))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obra_FechObraRh, ColumnNames.Obra_FechObraRh), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, with DateTime conversion through GetDateTime and SetDateTime.
    ''' </summary>
    Public Overridable Property DataFolha_FechObraRh As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataFolha_FechObraRh, ColumnNames.DataFolha_FechObraRh))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataFolha_FechObraRh, ColumnNames.DataFolha_FechObraRh), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_FechObraRh As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_FechObraRh, ColumnNames.UsrCad_FechObraRh))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_FechObraRh, ColumnNames.UsrCad_FechObraRh), Value)
        End Set
    End Property

    Public Overridable Property DataCad_FechObraRh As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCad_FechObraRh, ColumnNames.DataCad_FechObraRh))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCad_FechObraRh, ColumnNames.DataCad_FechObraRh), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map a null column to String.Empty and back. Reading a null
    ''' Empresa_FechObraRh gives an empty string. Setting "12" converts through SetShortAsString and
    ''' stores the Short 12 via the typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_FechObraRh As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_FechObraRh) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_FechObraRh, ColumnNames.Empresa_FechObraRh))
            End If
        End Get
        Set(ByVal Value As String)
            ' With VB string equality, Nothing also equals String.Empty. Assigning either one
            ' marks the column null instead of converting it.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_FechObraRh)
            Else
                Me.Empresa_FechObraRh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, an empty Obra_FechObraRh cannot be stored through this property: ""
    ''' always becomes a null column.
    ''' </summary>
    Public Overridable Property s_Obra_FechObraRh As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_FechObraRh) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obra_FechObraRh, ColumnNames.Obra_FechObraRh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_FechObraRh)
            Else
                Me.Obra_FechObraRh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date text is parsed by SetDateTimeAsString and stored through DataFolha_FechObraRh.
    ''' Reading back formats it with GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataFolha_FechObraRh As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataFolha_FechObraRh) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataFolha_FechObraRh, ColumnNames.DataFolha_FechObraRh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataFolha_FechObraRh)
            Else
                Me.DataFolha_FechObraRh = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping for UsrCad_FechObraRh: an empty string and a null column are
    ''' indistinguishable through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_FechObraRh As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_FechObraRh) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_FechObraRh, ColumnNames.UsrCad_FechObraRh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_FechObraRh)
            Else
                Me.UsrCad_FechObraRh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping and date conversion for DataCad_FechObraRh.
    ''' </summary>
    Public Overridable Property s_DataCad_FechObraRh As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_FechObraRh) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCad_FechObraRh, ColumnNames.DataCad_FechObraRh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_FechObraRh)
            Else
                Me.DataCad_FechObraRh = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The shared WhereClause for this entity, created on first read and bound to this instance so
    ''' its conditions land on this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, rather than returning a stored
    ''' parameter. Names keep the "@" prefix, which GetInsertCommand strips to recover the column
    ''' name.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_FechObraRh As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of Empresa_FechObraRh. The size argument is 0,
                ' as for every parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_FechObraRh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_FechObraRh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_FechObraRh", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFolha_FechObraRh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_FechObraRh", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_FechObraRh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_FechObraRh", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_FechObraRh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_FechObraRh", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM clients read column names through an instance of this class, since the ColumnNames
    ''' constants are hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class FecharEmpRhFolhaObraColumnNames

        Public ReadOnly Property Empresa_FechObraRh As String
            Get
                Return ColumnNames.Empresa_FechObraRh
            End Get
        End Property

        Public ReadOnly Property Obra_FechObraRh As String
            Get
                Return ColumnNames.Obra_FechObraRh
            End Get
        End Property

        Public ReadOnly Property DataFolha_FechObraRh As String
            Get
                Return ColumnNames.DataFolha_FechObraRh
            End Get
        End Property

        Public ReadOnly Property UsrCad_FechObraRh As String
            Get
                Return ColumnNames.UsrCad_FechObraRh
            End Get
        End Property

        Public ReadOnly Property DataCad_FechObraRh As String
            Get
                Return ColumnNames.DataCad_FechObraRh
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These strings are the keys for GetField, IsColumnNull and SetColumnNull. They must match
    ''' both the table's column names and the parameter names without "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_FechObraRh As String = "Empresa_FechObraRh"
        Public Const Obra_FechObraRh As String = "Obra_FechObraRh"
        Public Const DataFolha_FechObraRh As String = "DataFolha_FechObraRh"
        Public Const UsrCad_FechObraRh As String = "UsrCad_FechObraRh"
        Public Const DataCad_FechObraRh As String = "DataCad_FechObraRh"
    End Class

    ''' <summary>
    ''' Plain holders with no logic; the base entity works with these slots through GetField.
    ''' </summary>
    Private Class MyFields
        Public _Empresa_FechObraRh As UAUADODB.Field
        Public _Obra_FechObraRh As UAUADODB.Field
        Public _DataFolha_FechObraRh As UAUADODB.Field
        Public _UsrCad_FechObraRh As UAUADODB.Field
        Public _DataCad_FechObraRh As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds a positional INSERT from the parameters CreateParameters appends. For this table the
    ''' text is: INSERT INTO [FecharEmpRhFolhaObra]
    ''' ([Empresa_FechObraRh],[Obra_FechObraRh],[DataFolha_FechObraRh],[UsrCad_FechObraRh],[DataCad_FechObraRh])
    ''' VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Column names come from the parameter names with "@" removed. The column list and the
            ' "?" placeholders are therefore in the same order as the parameters.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. This relies on
        ' CreateParameters always appending at least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' All five parameters are appended first, and GetSQLUpdate builds the UPDATE text from
        ' that same collection.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, matching GetPrimaryKeyFields. The declaration
    ''' prefix comes first, then the DELETE filtered by the key.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_FechObraRh)
        cmd.Parameters.Append(Parameters.Obra_FechObraRh)
        cmd.Parameters.Append(Parameters.DataFolha_FechObraRh)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order fixes the column order and the positional "?" order of the INSERT.
    ''' Reordering it changes which value fills which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_FechObraRh)
        cmd.Parameters.Append(Parameters.Obra_FechObraRh)
        cmd.Parameters.Append(Parameters.DataFolha_FechObraRh)
        cmd.Parameters.Append(Parameters.UsrCad_FechObraRh)
        cmd.Parameters.Append(Parameters.DataCad_FechObraRh)
    End Sub

    ''' <summary>
    ''' These names must equal the ColumnNames key constants and follow the order the key parameters
    ''' are appended in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_FechObraRh", "Obra_FechObraRh", "DataFolha_FechObraRh"}
    End Function

    ''' <summary>
    ''' Starts a new row, then copies each column from the info object. A column the info reports as
    ''' null is set null explicitly instead of being assigned a default value.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFecharEmpRhFolhaObraInfo As FecharEmpRhFolhaObraInfo)
        MyBase.AddNew()
        If objFecharEmpRhFolhaObraInfo.IsColumnNull(ColumnNames.Empresa_FechObraRh) Then
            Me.SetColumnNull(ColumnNames.Empresa_FechObraRh)
        Else
            Me.Empresa_FechObraRh = objFecharEmpRhFolhaObraInfo.Empresa_FechObraRh
        End If
        If objFecharEmpRhFolhaObraInfo.IsColumnNull(ColumnNames.Obra_FechObraRh) Then
            Me.SetColumnNull(ColumnNames.Obra_FechObraRh)
        Else
            Me.Obra_FechObraRh = objFecharEmpRhFolhaObraInfo.Obra_FechObraRh
        End If
        If objFecharEmpRhFolhaObraInfo.IsColumnNull(ColumnNames.DataFolha_FechObraRh) Then
            Me.SetColumnNull(ColumnNames.DataFolha_FechObraRh)
        Else
            Me.DataFolha_FechObraRh = objFecharEmpRhFolhaObraInfo.DataFolha_FechObraRh
        End If
        If objFecharEmpRhFolhaObraInfo.IsColumnNull(ColumnNames.UsrCad_FechObraRh) Then
            Me.SetColumnNull(ColumnNames.UsrCad_FechObraRh)
        Else
            Me.UsrCad_FechObraRh = objFecharEmpRhFolhaObraInfo.UsrCad_FechObraRh
        End If
        If objFecharEmpRhFolhaObraInfo.IsColumnNull(ColumnNames.DataCad_FechObraRh) Then
            Me.SetColumnNull(ColumnNames.DataCad_FechObraRh)
        Else
            Me.DataCad_FechObraRh = objFecharEmpRhFolhaObraInfo.DataCad_FechObraRh
        End If
    End Sub

    ''' <summary>
    ''' Hands the info object to the base Insert unchanged.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objFecharEmpRhFolhaObraInfo As FecharEmpRhFolhaObraInfo)
        MyBase.Insert(objFecharEmpRhFolhaObraInfo)
    End Sub

    ''' <summary>
    ''' Hands the info object to the base Alter unchanged.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objFecharEmpRhFolhaObraInfo As FecharEmpRhFolhaObraInfo)
        MyBase.Alter(objFecharEmpRhFolhaObraInfo)
    End Sub

    ''' <summary>
    ''' Hands the info object to the base Delete unchanged.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objFecharEmpRhFolhaObraInfo As FecharEmpRhFolhaObraInfo)
        MyBase.Delete(objFecharEmpRhFolhaObraInfo)
    End Sub

    ''' <summary>
    ''' Returns a new info object every call. With no rows, or when positioned past the last row, it
    ''' comes back with no columns assigned.
    ''' </summary>
    Public Function GetInfoData() As FecharEmpRhFolhaObraInfo
        Dim objFecharEmpRhFolhaObraInfo As FecharEmpRhFolhaObraInfo = New FecharEmpRhFolhaObraInfo
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Only non-null columns of the current row are copied. A null column leaves the info
            ' object's own value untouched.
            If Not Me.IsColumnNull(ColumnNames.Empresa_FechObraRh) Then objFecharEmpRhFolhaObraInfo.Empresa_FechObraRh = Me.Empresa_FechObraRh
            If Not Me.IsColumnNull(ColumnNames.Obra_FechObraRh) Then objFecharEmpRhFolhaObraInfo.Obra_FechObraRh = Me.Obra_FechObraRh
            If Not Me.IsColumnNull(ColumnNames.DataFolha_FechObraRh) Then objFecharEmpRhFolhaObraInfo.DataFolha_FechObraRh = Me.DataFolha_FechObraRh
            If Not Me.IsColumnNull(ColumnNames.UsrCad_FechObraRh) Then objFecharEmpRhFolhaObraInfo.UsrCad_FechObraRh = Me.UsrCad_FechObraRh
            If Not Me.IsColumnNull(ColumnNames.DataCad_FechObraRh) Then objFecharEmpRhFolhaObraInfo.DataCad_FechObraRh = Me.DataCad_FechObraRh
        End If
        Return objFecharEmpRhFolhaObraInfo
    End Function

#Region "Joins"
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only once, so joins added through any
    ''' later read are seen by the same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps a JoinParameter and exposes conditions for the Empresa_FechObraRh and Obra_FechObraRh
    ''' columns of this table.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property Empresa_FechObraRh() As JoinCondition
            Get
                Return Condicao(ColumnNames.Empresa_FechObraRh, Parameters.Empresa_FechObraRh)
            End Get
        End Property

        Public ReadOnly Property Obra_FechObraRh() As JoinCondition
            Get
                Return Condicao(ColumnNames.Obra_FechObraRh, Parameters.Obra_FechObraRh)
            End Get
        End Property

        ''' <summary>
        ''' The condition of this table's column in the join, made on first read and returned as
        ''' registered after that.
        ''' </summary>
        Private Function Condicao(ByVal columnName As String, ByVal parameter As UAUADODB.Parameter) As JoinCondition
            ' Conditions are keyed by column name in the JoinParameter. Reading the same column
            ' again returns the registered condition instead of adding a duplicate.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                Return DirectCast(Me._joinparameter.JoinConditions(columnName), JoinCondition)
            End If
            ' A new condition uses the Equal operand and names FecharEmpRhFolhaObra as its table.
            ' It is stored in the JoinParameter, so it outlives this wrapper.
            Dim jc As New JoinCondition(columnName, parameter, "", WhereParameter.Operand.Equal, False, Nothing, "FecharEmpRhFolhaObra")
            Me._joinparameter.AddJoinCondition(jc)
            Return jc
        End Function

        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' A list of join parameters indexed by the alias each join was added under.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Each lookup wraps the stored JoinParameter in a new JoinClause. Conditions are
                ' kept in the JoinParameter, so wrappers from separate lookups see the same
                ' conditions.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing, and the caller must check for it before
                    ' reading a column condition.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

End Class
