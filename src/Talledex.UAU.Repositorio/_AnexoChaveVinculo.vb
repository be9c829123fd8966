''' <summary>
''' Base entity for the AnexoChaveVinculo table, keyed by Constante_acv and Tabela_acv.
''' </summary>
Public MustInherit Class _AnexoChaveVinculo
    Inherits SqlClientEntity

    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert, update and
        ' delete commands, and every where parameter that WhereClause registers, so changing it
        ' retargets all of them together.
        Me.QuerySource = "AnexoChaveVinculo"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew; the AddNew overload that takes an info object also calls
    ''' MyBase.AddNew before copying its columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder returned by Where, with two layers: TearOffWhereParameter builds and
    ''' registers a new equality parameter on every read, while WhereClause caches one parameter per
    ''' column. Reading Where.Chave_acv twice yields one registered condition, but reading
    ''' Where.TearOff.Chave_acv twice registers two.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Each property here makes a new WhereParameter for its column, with the Equal operand,
        ''' and adds it at once to the owning entity's Query under that entity's QuerySource.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Constante_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Constante_acv, Parameters.Constante_acv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tabela_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tabela_acv, Parameters.Tabela_acv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CampoAnexo_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CampoAnexo_acv, Parameters.CampoAnexo_acv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CampoEmpresa_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CampoEmpresa_acv, Parameters.CampoEmpresa_acv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Chave_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Chave_acv, Parameters.Chave_acv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_acv, Parameters.DataAlt_acv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The WhereClause whose _entity receives the registered parameters; it is set once by
            ''' the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Creates and registers the Constante_acv condition on first read only, then returns the
        ''' same object, so callers can change its operand or value after getting it without adding
        ''' a duplicate condition.
        ''' </summary>
        Public ReadOnly Property Constante_acv() As WhereParameter
            Get
                If _Constante_acv_W Is Nothing Then
                    _Constante_acv_W = TearOff.Constante_acv
                End If
                Return _Constante_acv_W
            End Get
        End Property

        Public ReadOnly Property Tabela_acv() As WhereParameter
            Get
                If _Tabela_acv_W Is Nothing Then
                    _Tabela_acv_W = TearOff.Tabela_acv
                End If
                Return _Tabela_acv_W
            End Get
        End Property

        Public ReadOnly Property CampoAnexo_acv() As WhereParameter
            Get
                If _CampoAnexo_acv_W Is Nothing Then
                    _CampoAnexo_acv_W = TearOff.CampoAnexo_acv
                End If
                Return _CampoAnexo_acv_W
            End Get
        End Property

        Public ReadOnly Property CampoEmpresa_acv() As WhereParameter
            Get
                If _CampoEmpresa_acv_W Is Nothing Then
                    _CampoEmpresa_acv_W = TearOff.CampoEmpresa_acv
                End If
                Return _CampoEmpresa_acv_W
            End Get
        End Property

        Public ReadOnly Property Chave_acv() As WhereParameter
            Get
                If _Chave_acv_W Is Nothing Then
                    _Chave_acv_W = TearOff.Chave_acv
                End If
                Return _Chave_acv_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_acv() As WhereParameter
            Get
                If _DataAlt_acv_W Is Nothing Then
                    _DataAlt_acv_W = TearOff.DataAlt_acv
                End If
                Return _DataAlt_acv_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the properties above; Nothing means that column has no cached
        ''' condition and its next read will register one through TearOff.
        ''' </summary>
        Private _Constante_acv_W As WhereParameter = Nothing
        Private _Tabela_acv_W As WhereParameter = Nothing
        Private _CampoAnexo_acv_W As WhereParameter = Nothing
        Private _CampoEmpresa_acv_W As WhereParameter = Nothing
        Private _Chave_acv_W As WhereParameter = Nothing
        Private _DataAlt_acv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the six caches and also tells the entity's Query to flush its where parameters,
        ''' so the next Where read builds and registers a new parameter instead of returning one
        ''' left over from the previous filter.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Constante_acv_W = Nothing
            _Tabela_acv_W = Nothing
            _CampoAnexo_acv_W = Nothing
            _CampoEmpresa_acv_W = Nothing
            _Chave_acv_W = Nothing
            _DataAlt_acv_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity is typed as BusinessEntity, and only its Query and QuerySource are used, for
        ''' registering and flushing parameters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and reused, so all cached and uncached conditions of this clause go to
        ''' the same entity.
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
    ''' Loads every row of the table with no filter and no parameters, returning whatever Boolean
    ''' LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Both key values go into a ListDictionary keyed by new Parameter objects;
    ''' CriaDeclaracaoParametros turns that dictionary into a text prefix, which is followed by a
    ''' SELECT whose WHERE part comes from GetWherePrimaryKey, and the same dictionary is passed to
    ''' LoadFromSql with the SQL.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Constante_acv As String, ByVal Tabela_acv As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_AnexoChaveVinculo.Parameters.Constante_acv, Constante_acv)
        parameters.Add(_AnexoChaveVinculo.Parameters.Tabela_acv, Tabela_acv)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As AnexoChaveVinculoColumnNames = Nothing
    ''' <summary>
    ''' ColumnNames holds Const members and is marked ComVisible(False), so this lazily built,
    ''' reused wrapper is how the column names are reached as instance properties from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As AnexoChaveVinculoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New AnexoChaveVinculoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Each typed property passes its MyFields slot and its column name to GetField and reads or
    ''' writes through GetString or SetString; GetDateTime and SetDateTime are used for DataAlt_acv.
    ''' </summary>
    Public Overridable Property Constante_acv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Constante_acv, ColumnNames.Constante_acv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Constante_acv, ColumnNames.Constante_acv), Value)
        End Set
    End Property

    Public Overridable Property Tabela_acv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Tabela_acv, ColumnNames.Tabela_acv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Tabela_acv, ColumnNames.Tabela_acv), Value)
        End Set
    End Property

    Public Overridable Property CampoAnexo_acv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CampoAnexo_acv, ColumnNames.CampoAnexo_acv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CampoAnexo_acv, ColumnNames.CampoAnexo_acv), Value)
        End Set
    End Property

    Public Overridable Property CampoEmpresa_acv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CampoEmpresa_acv, ColumnNames.CampoEmpresa_acv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CampoEmpresa_acv, ColumnNames.CampoEmpresa_acv), Value)
        End Set
    End Property

    Public Overridable Property Chave_acv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Chave_acv, ColumnNames.Chave_acv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Chave_acv, ColumnNames.Chave_acv), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_acv As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataAlt_acv, ColumnNames.DataAlt_acv))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataAlt_acv, ColumnNames.DataAlt_acv), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column in which a null column and the empty string map to each other in
    ''' both directions. Reading a null column returns String.Empty without calling
    ''' GetStringAsString; assigning "" calls SetColumnNull; any other text goes through
    ''' SetStringAsString into the typed property.
    ''' </summary>
    Public Overridable Property s_Constante_acv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Constante_acv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Constante_acv, ColumnNames.Constante_acv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Constante_acv)
            Else
                Me.Constante_acv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tabela_acv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tabela_acv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Tabela_acv, ColumnNames.Tabela_acv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tabela_acv)
            Else
                Me.Tabela_acv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CampoAnexo_acv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CampoAnexo_acv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CampoAnexo_acv, ColumnNames.CampoAnexo_acv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CampoAnexo_acv)
            Else
                Me.CampoAnexo_acv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CampoEmpresa_acv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CampoEmpresa_acv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CampoEmpresa_acv, ColumnNames.CampoEmpresa_acv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CampoEmpresa_acv)
            Else
                Me.CampoEmpresa_acv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Chave_acv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Chave_acv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Chave_acv, ColumnNames.Chave_acv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Chave_acv)
            Else
                Me.Chave_acv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same empty-means-null rule applied to a date: assigning "" nulls the column, reading a
    ''' null column gives "", and any other text is converted by SetDateTimeAsString and assigned to
    ''' DataAlt_acv.
    ''' </summary>
    Public Overridable Property s_DataAlt_acv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_acv) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataAlt_acv, ColumnNames.DataAlt_acv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_acv)
            Else
                Me.DataAlt_acv = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Built on first read with this entity as the target, then reused, so conditions cached in it
    ''' stay until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each read calls CriaADODBAParameter again, so the insert, update and delete commands and
    ''' LoadByPrimaryKey each get their own Parameter objects. All six pass 0 as the size. The name
    ''' after the "@" must equal the column name, because GetInsertCommand builds the column list by
    ''' removing the "@".
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Constante_acv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Constante_acv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tabela_acv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tabela_acv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CampoAnexo_acv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CampoAnexo_acv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CampoEmpresa_acv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CampoEmpresa_acv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Chave_acv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Chave_acv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_acv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_acv", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance properties that return the ColumnNames constants, so the names stay identical
    ''' whichever way they are read.
    ''' </summary>
    <ComClass()> _
    Public Class AnexoChaveVinculoColumnNames

        Public ReadOnly Property Constante_acv As String
            Get
                Return ColumnNames.Constante_acv
            End Get
        End Property

        Public ReadOnly Property Tabela_acv As String
            Get
                Return ColumnNames.Tabela_acv
            End Get
        End Property

        Public ReadOnly Property CampoAnexo_acv As String
            Get
                Return ColumnNames.CampoAnexo_acv
            End Get
        End Property

        Public ReadOnly Property CampoEmpresa_acv As String
            Get
                Return ColumnNames.CampoEmpresa_acv
            End Get
        End Property

        Public ReadOnly Property Chave_acv As String
            Get
                Return ColumnNames.Chave_acv
            End Get
        End Property

        Public ReadOnly Property DataAlt_acv As String
            Get
                Return ColumnNames.DataAlt_acv
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The Const values are the exact database column names, used for null checks, for GetField
    ''' lookups and in the where parameters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Constante_acv As String = "Constante_acv"
        Public Const Tabela_acv As String = "Tabela_acv"
        Public Const CampoAnexo_acv As String = "CampoAnexo_acv"
        Public Const CampoEmpresa_acv As String = "CampoEmpresa_acv"
        Public Const Chave_acv As String = "Chave_acv"
        Public Const DataAlt_acv As String = "DataAlt_acv"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column, handed to GetField with the matching column name on every
    ''' typed property access.
    ''' </summary>
    Private Class MyFields
        Public _Constante_acv As UAUADODB.Field
        Public _Tabela_acv As UAUADODB.Field
        Public _CampoAnexo_acv As UAUADODB.Field
        Public _CampoEmpresa_acv As UAUADODB.Field
        Public _Chave_acv As UAUADODB.Field
        Public _DataAlt_acv As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Columns and placeholders come from the parameters in the order CreateParameters appends
    ''' them, and the "?" marks are positional, so that order must match the list. With all six it
    ''' gives INSERT INTO [AnexoChaveVinculo]
    ''' ([Constante_acv],[Tabela_acv],[CampoAnexo_acv],[CampoEmpresa_acv],[Chave_acv],[DataAlt_acv])
    ''' VALUES (?,?,?,?,?,?). ToString(0, Length - 1) cuts the final comma, and since
    ''' CreateParameters always appends six, neither builder is empty when it is trimmed.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' All six parameters are appended in CreateParameters order before GetSQLUpdate receives the
    ''' collection, so the SQL it builds is based on that same list and order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, in the key order Constante_acv then Tabela_acv.
    ''' Their declaration text comes first, and the DELETE is appended after it, with a WHERE part
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Constante_acv)
        cmd.Parameters.Append(Parameters.Tabela_acv)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This fixed order is shared by the insert and update commands; adding a column means adding
    ''' its parameter here as well as in Parameters and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Constante_acv)
        cmd.Parameters.Append(Parameters.Tabela_acv)
        cmd.Parameters.Append(Parameters.CampoAnexo_acv)
        cmd.Parameters.Append(Parameters.CampoEmpresa_acv)
        cmd.Parameters.Append(Parameters.Chave_acv)
        cmd.Parameters.Append(Parameters.DataAlt_acv)
    End Sub

    ''' <summary>
    ''' Literal names that must match ColumnNames.Constante_acv and ColumnNames.Tabela_acv, listed
    ''' in the same order as the key parameters in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Constante_acv", "Tabela_acv"}
    End Function

    ''' <summary>
    ''' Adds a row, then copies each of the six columns from the info object, checked one at a time.
    ''' A column that is null in the info is set to null here instead of being given a typed
    ''' default, so nulls survive the copy.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAnexoChaveVinculoInfo As AnexoChaveVinculoInfo)
        MyBase.AddNew()
        If objAnexoChaveVinculoInfo.IsColumnNull(ColumnNames.Constante_acv) Then
            Me.SetColumnNull(ColumnNames.Constante_acv)
        Else
            Me.Constante_acv = objAnexoChaveVinculoInfo.Constante_acv
        End If
        If objAnexoChaveVinculoInfo.IsColumnNull(ColumnNames.Tabela_acv) Then
            Me.SetColumnNull(ColumnNames.Tabela_acv)
        Else
            Me.Tabela_acv = objAnexoChaveVinculoInfo.Tabela_acv
        End If
        If objAnexoChaveVinculoInfo.IsColumnNull(ColumnNames.CampoAnexo_acv) Then
            Me.SetColumnNull(ColumnNames.CampoAnexo_acv)
        Else
            Me.CampoAnexo_acv = objAnexoChaveVinculoInfo.CampoAnexo_acv
        End If
        If objAnexoChaveVinculoInfo.IsColumnNull(ColumnNames.CampoEmpresa_acv) Then
            Me.SetColumnNull(ColumnNames.CampoEmpresa_acv)
        Else
            Me.CampoEmpresa_acv = objAnexoChaveVinculoInfo.CampoEmpresa_acv
        End If
        If objAnexoChaveVinculoInfo.IsColumnNull(ColumnNames.Chave_acv) Then
            Me.SetColumnNull(ColumnNames.Chave_acv)
        Else
            Me.Chave_acv = objAnexoChaveVinculoInfo.Chave_acv
        End If
        If objAnexoChaveVinculoInfo.IsColumnNull(ColumnNames.DataAlt_acv) Then
            Me.SetColumnNull(ColumnNames.DataAlt_acv)
        Else
            Me.DataAlt_acv = objAnexoChaveVinculoInfo.DataAlt_acv
        End If
    End Sub

    ''' <summary>
    ''' Insert, Alter and Delete with an info object each pass it straight to the base class method
    ''' of the same name.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objAnexoChaveVinculoInfo As AnexoChaveVinculoInfo)
        MyBase.Insert(objAnexoChaveVinculoInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objAnexoChaveVinculoInfo As AnexoChaveVinculoInfo)
        MyBase.Alter(objAnexoChaveVinculoInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objAnexoChaveVinculoInfo As AnexoChaveVinculoInfo)
        MyBase.Delete(objAnexoChaveVinculoInfo)
    End Sub

    ''' <summary>
    ''' Builds an info object in which only the two key columns are assigned, then deletes through
    ''' the info overload; the other columns keep whatever a new AnexoChaveVinculoInfo holds.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Constante_acv As String, ByVal Tabela_acv As String)
        Dim objAnexoChaveVinculoInfo As New AnexoChaveVinculoInfo
        objAnexoChaveVinculoInfo.Constante_acv = Constante_acv
        objAnexoChaveVinculoInfo.Tabela_acv = Tabela_acv
        Delete(objAnexoChaveVinculoInfo)
    End Sub

    ''' <summary>
    ''' Always returns a new info object. If there are no rows or the cursor is at EOF, nothing is
    ''' copied; otherwise only the non-null columns of the current row are copied, so a null column
    ''' keeps the info object's initial value.
    ''' </summary>
    Public Function GetInfoData() As AnexoChaveVinculoInfo
        Dim objAnexoChaveVinculoInfo As AnexoChaveVinculoInfo = New AnexoChaveVinculoInfo
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Constante_acv) Then objAnexoChaveVinculoInfo.Constante_acv = Me.Constante_acv
            If Not Me.IsColumnNull(ColumnNames.Tabela_acv) Then objAnexoChaveVinculoInfo.Tabela_acv = Me.Tabela_acv
            If Not Me.IsColumnNull(ColumnNames.CampoAnexo_acv) Then objAnexoChaveVinculoInfo.CampoAnexo_acv = Me.CampoAnexo_acv
            If Not Me.IsColumnNull(ColumnNames.CampoEmpresa_acv) Then objAnexoChaveVinculoInfo.CampoEmpresa_acv = Me.CampoEmpresa_acv
            If Not Me.IsColumnNull(ColumnNames.Chave_acv) Then objAnexoChaveVinculoInfo.Chave_acv = Me.Chave_acv
            If Not Me.IsColumnNull(ColumnNames.DataAlt_acv) Then objAnexoChaveVinculoInfo.DataAlt_acv = Me.DataAlt_acv
        End If
        Return objAnexoChaveVinculoInfo
    End Function

End Class
