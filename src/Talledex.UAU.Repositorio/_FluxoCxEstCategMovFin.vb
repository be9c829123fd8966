' Maps rows of the FluxoCxEstCategMovFin table onto an entity built on SqlClientEntity. Typed
' properties and string-form properties read and write the seven columns of the current row, and
' the Load methods fill the row set with SQL built from QuerySource. The Where, Aggregate and
' Joins properties each hand out a helper that is created on first use. The column properties of
' these helpers register parameters on the shared MyBase.Query, so they have to be set before a
' load and cleared with the reset methods afterwards. The insert, update and delete commands all
' take their parameters from the Parameters class, and CreateParameters fixes the order that the
' positional placeholders depend on. The Info-based AddNew, Insert, Alter and Delete check the
' required fields first, and Delete also removes the matching row from the loaded set.
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Num_fcc is both the primary key and the identity column, so a new row gets its key from the
''' database rather than from the caller. The six other columns are written by callers through the
''' properties or an info object. A derived FluxoCxEstCategMovFin is instantiated inside Delete.
''' </summary>
Public MustInherit Class _FluxoCxEstCategMovFin
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table for every statement built in this class. WhereClause also
        ' uses it when it registers conditions, so changing it here redirects all of them
        ' together.
        Me.QuerySource = "FluxoCxEstCategMovFin"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' A null collection is passed because this statement has no placeholders. Whatever
        ' LoadFromSql returns is handed straight back to the caller.
        Dim parametersColletion As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parametersColletion, CommandTypeEnum.adCmdText)
    End Function
    Public Overridable Function LoadByPrimaryKey(ByVal Num_fcc As Integer) As Boolean
        Dim parametersColletion As New ListDictionary
        Dim where As String = ""
        ' The key value is stored under the @Num_fcc parameter, which is the same parameter the
        ' delete command binds.
        parametersColletion.Add(_FluxoCxEstCategMovFin.Parameters.Num_fcc, Num_fcc)
        ' The text returned by UAUADODBUtil.CriaDeclaracaoParametros for this collection is placed
        ' ahead of the SELECT.
        Dim sqlQuery As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersColletion)
        ' At this point where is still an empty string, so the text ends in "WHERE " with nothing
        ' after it.
        sqlQuery += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
        where = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlQuery + where, parametersColletion, CommandTypeEnum.adCmdText)
    End Function
    Public Function ColumnNamesCOM() As FluxoCxEstCategMovFinColumnNames
        ' th is created on the first call and then reused, so every caller of one entity shares a
        ' single column-names object.
        If (Me.th Is Nothing) Then
            Me.th = New FluxoCxEstCategMovFinColumnNames
        End If
        Return Me.th
    End Function

    ' properties.
    Public Overridable Property Num_fcc() As Integer
        Get
            ' Each typed property passes its Field slot from fields, together with the column
            ' name, to MyBase.GetField. The typed Get or Set helper then reads or writes the
            ' current row. No value is cached in this class, so every read goes back to the row
            ' set.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_fcc, ColumnNames.Num_fcc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_fcc, ColumnNames.Num_fcc), Value)
        End Set
    End Property
    Public Overridable Property CategMovFin_fcc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CategMovFin_fcc, ColumnNames.CategMovFin_fcc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CategMovFin_fcc, ColumnNames.CategMovFin_fcc), Value)
        End Set
    End Property
    Public Overridable Property NumLayout_fcc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLayout_fcc, ColumnNames.NumLayout_fcc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumLayout_fcc, ColumnNames.NumLayout_fcc), Value)
        End Set
    End Property
    Public Overridable Property Item_fcc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_fcc, ColumnNames.Item_fcc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_fcc, ColumnNames.Item_fcc), Value)
        End Set
    End Property
    Public Overridable Property UsrCad_fcc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_fcc, ColumnNames.UsrCad_fcc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_fcc, ColumnNames.UsrCad_fcc), Value)
        End Set
    End Property
    Public Overridable Property DataCad_fcc() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_fcc, ColumnNames.DataCad_fcc))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_fcc, ColumnNames.DataCad_fcc), Value)
        End Set
    End Property
    Public Overridable Property Ordem_fcc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Ordem_fcc, ColumnNames.Ordem_fcc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Ordem_fcc, ColumnNames.Ordem_fcc), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view of each column. When IsColumnNull reports the column as
    ''' null, the getter returns String.Empty instead of calling the typed helper.
    ''' </summary>
    Public Overridable Property s_Num_fcc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_fcc) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_fcc, ColumnNames.Num_fcc))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either one
            ' stores a database null through SetColumnNull.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_fcc)
            Else
                ' Any other text goes through MyBase.SetIntegerAsString and is then stored through
                ' the typed Num_fcc setter, so it takes the same write path as a direct
                ' assignment.
                Me.Num_fcc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Because empty text always becomes a null here, an empty CategMovFin_fcc cannot be stored
    ''' through this property; only the typed property can write one.
    ''' </summary>
    Public Overridable Property s_CategMovFin_fcc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CategMovFin_fcc) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CategMovFin_fcc, ColumnNames.CategMovFin_fcc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CategMovFin_fcc)
            Else
                Me.CategMovFin_fcc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumLayout_fcc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumLayout_fcc) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLayout_fcc, ColumnNames.NumLayout_fcc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumLayout_fcc)
            Else
                ' For example, s_NumLayout_fcc = "" makes the column null, while any non-empty
                ' text is passed to SetIntegerAsString before reaching the typed setter.
                Me.NumLayout_fcc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Item_fcc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_fcc) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_fcc, ColumnNames.Item_fcc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Item_fcc)
            Else
                ' Item_fcc follows the same rule as CategMovFin_fcc: empty or Nothing becomes a
                ' null, and other text is routed through SetStringAsString.
                Me.Item_fcc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_fcc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_fcc) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_fcc, ColumnNames.UsrCad_fcc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_fcc)
            Else
                Me.UsrCad_fcc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date text goes through MyBase.SetDateTimeAsString, so the formats accepted are whatever
    ''' that helper parses. Empty text still means null.
    ''' </summary>
    Public Overridable Property s_DataCad_fcc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_fcc) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_fcc, ColumnNames.DataCad_fcc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_fcc)
            Else
                Me.DataCad_fcc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Ordem_fcc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ordem_fcc) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Ordem_fcc, ColumnNames.Ordem_fcc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Ordem_fcc)
            Else
                ' Ordem_fcc uses the integer helpers just like Num_fcc and NumLayout_fcc.
                Me.Ordem_fcc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ' Where Clause
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that every condition created through this clause lands on that
        ''' entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause. Reading it directly skips the per-column cache
        ''' below, so each read adds a further condition, which allows more than one condition on
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property Num_fcc() As WhereParameter
            Get
                If Me._Num_fcc_W Is Nothing Then
                    ' The first read creates the condition through TearOff, which also registers
                    ' it on the query. Later reads return the same object, so setting a value
                    ' twice changes one condition instead of adding two.
                    Me._Num_fcc_W = TearOff.Num_fcc
                End If
                Return Me._Num_fcc_W
            End Get
        End Property
        Public ReadOnly Property CategMovFin_fcc() As WhereParameter
            Get
                If Me._CategMovFin_fcc_W Is Nothing Then
                    Me._CategMovFin_fcc_W = TearOff.CategMovFin_fcc
                End If
                Return Me._CategMovFin_fcc_W
            End Get
        End Property
        Public ReadOnly Property NumLayout_fcc() As WhereParameter
            Get
                If Me._NumLayout_fcc_W Is Nothing Then
                    Me._NumLayout_fcc_W = TearOff.NumLayout_fcc
                End If
                Return Me._NumLayout_fcc_W
            End Get
        End Property
        Public ReadOnly Property Item_fcc() As WhereParameter
            Get
                If Me._Item_fcc_W Is Nothing Then
                    Me._Item_fcc_W = TearOff.Item_fcc
                End If
                Return Me._Item_fcc_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_fcc() As WhereParameter
            Get
                If Me._UsrCad_fcc_W Is Nothing Then
                    Me._UsrCad_fcc_W = TearOff.UsrCad_fcc
                End If
                Return Me._UsrCad_fcc_W
            End Get
        End Property
        Public ReadOnly Property DataCad_fcc() As WhereParameter
            Get
                If Me._DataCad_fcc_W Is Nothing Then
                    Me._DataCad_fcc_W = TearOff.DataCad_fcc
                End If
                Return Me._DataCad_fcc_W
            End Get
        End Property
        Public ReadOnly Property Ordem_fcc() As WhereParameter
            Get
                If Me._Ordem_fcc_W Is Nothing Then
                    Me._Ordem_fcc_W = TearOff.Ordem_fcc
                End If
                Return Me._Ordem_fcc_W
            End Get
        End Property

        ''' <summary>
        ''' Clearing the cached fields together with FlushWhereParameters means the next read of a
        ''' column builds and registers a new condition. Without this, a read would hand back a
        ''' condition left over from before the reset.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_fcc_W = Nothing
            Me._CategMovFin_fcc_W = Nothing
            Me._NumLayout_fcc_W = Nothing
            Me._Item_fcc_W = Nothing
            Me._UsrCad_fcc_W = Nothing
            Me._DataCad_fcc_W = Nothing
            Me._Ordem_fcc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Nothing means the column has not been requested since construction or the last reset.
        ''' </summary>
        Private _Num_fcc_W As WhereParameter = Nothing
        Private _CategMovFin_fcc_W As WhereParameter = Nothing
        Private _NumLayout_fcc_W As WhereParameter = Nothing
        Private _Item_fcc_W As WhereParameter = Nothing
        Private _UsrCad_fcc_W As WhereParameter = Nothing
        Private _DataCad_fcc_W As WhereParameter = Nothing
        Private _Ordem_fcc_W As WhereParameter = Nothing

        ''' <summary>
        ''' _entity is reached from the nested tear-off through _clause. Its Query collects the
        ''' conditions and its QuerySource names the table for them.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_fcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_fcc, Parameters.Num_fcc, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CategMovFin_fcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_fcc, Parameters.CategMovFin_fcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumLayout_fcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLayout_fcc, Parameters.NumLayout_fcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Item_fcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_fcc, Parameters.Item_fcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_fcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_fcc, Parameters.UsrCad_fcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_fcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_fcc, Parameters.DataCad_fcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Ordem_fcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ordem_fcc, Parameters.Ordem_fcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
    End Class

    ' Aggregate Clause
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' This follows the same pattern as WhereClause: per-column fields cache what the tear-off
        ''' creates, and the entity's Query holds the registered parameters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property Num_fcc() As AggregateParameter
            Get
                If Me._Num_fcc_W Is Nothing Then
                    ' The first read creates and registers the aggregate through TearOff. Later
                    ' reads return the cached parameter.
                    Me._Num_fcc_W = TearOff.Num_fcc
                End If
                Return Me._Num_fcc_W
            End Get
        End Property
        Public ReadOnly Property CategMovFin_fcc() As AggregateParameter
            Get
                If Me._CategMovFin_fcc_W Is Nothing Then
                    Me._CategMovFin_fcc_W = TearOff.CategMovFin_fcc
                End If
                Return Me._CategMovFin_fcc_W
            End Get
        End Property
        Public ReadOnly Property NumLayout_fcc() As AggregateParameter
            Get
                If Me._NumLayout_fcc_W Is Nothing Then
                    Me._NumLayout_fcc_W = TearOff.NumLayout_fcc
                End If
                Return Me._NumLayout_fcc_W
            End Get
        End Property
        Public ReadOnly Property Item_fcc() As AggregateParameter
            Get
                If Me._Item_fcc_W Is Nothing Then
                    Me._Item_fcc_W = TearOff.Item_fcc
                End If
                Return Me._Item_fcc_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_fcc() As AggregateParameter
            Get
                If Me._UsrCad_fcc_W Is Nothing Then
                    Me._UsrCad_fcc_W = TearOff.UsrCad_fcc
                End If
                Return Me._UsrCad_fcc_W
            End Get
        End Property
        Public ReadOnly Property DataCad_fcc() As AggregateParameter
            Get
                If Me._DataCad_fcc_W Is Nothing Then
                    Me._DataCad_fcc_W = TearOff.DataCad_fcc
                End If
                Return Me._DataCad_fcc_W
            End Get
        End Property
        Public ReadOnly Property Ordem_fcc() As AggregateParameter
            Get
                If Me._Ordem_fcc_W Is Nothing Then
                    Me._Ordem_fcc_W = TearOff.Ordem_fcc
                End If
                Return Me._Ordem_fcc_W
            End Get
        End Property

        ''' <summary>
        ''' Resetting the cache and calling FlushAggregateParameters together keeps later reads from
        ''' returning aggregates that were created before the reset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Num_fcc_W = Nothing
            Me._CategMovFin_fcc_W = Nothing
            Me._NumLayout_fcc_W = Nothing
            Me._Item_fcc_W = Nothing
            Me._UsrCad_fcc_W = Nothing
            Me._DataCad_fcc_W = Nothing
            Me._Ordem_fcc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_fcc_W As AggregateParameter = Nothing
        Private _CategMovFin_fcc_W As AggregateParameter = Nothing
        Private _NumLayout_fcc_W As AggregateParameter = Nothing
        Private _Item_fcc_W As AggregateParameter = Nothing
        Private _UsrCad_fcc_W As AggregateParameter = Nothing
        Private _DataCad_fcc_W As AggregateParameter = Nothing
        Private _Ordem_fcc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_fcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_fcc, Parameters.Num_fcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CategMovFin_fcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_fcc, Parameters.CategMovFin_fcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumLayout_fcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLayout_fcc, Parameters.NumLayout_fcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Item_fcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_fcc, Parameters.Item_fcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_fcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_fcc, Parameters.UsrCad_fcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_fcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_fcc, Parameters.DataCad_fcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Ordem_fcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_fcc, Parameters.Ordem_fcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class


    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strColumns As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim strParameters As System.Text.StringBuilder = New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters appends Num_fcc last, and the loop below skips it. The column list and
        ' the ? list therefore hold the other six parameters in the same order, and that order is
        ' what ties each positional ? to its column.
        Me.CreateParameters(cmd)

        Dim param As Parameter
        For Each param In cmd.Parameters
            ' Num_fcc is the identity column, so it is left out of the INSERT. Each parameter name
            ' carries an @ that is stripped to get the column name; for example, @Item_fcc becomes
            ' [Item_fcc].
            If param.Name <> Parameters.Num_fcc.Name Then
                strColumns.Append("[")
                strColumns.Append(param.Name.Replace("@", ""))
                strColumns.Append("],")
                strParameters.Append("?,")
            End If
        Next

        Dim auxParamIdentity As Parameter = New ParameterClass
        ' Marking the key parameter as output lets the trailing SELECT ? = SCOPE_IDENTITY() return
        ' the new identity. Because Num_fcc is the last parameter, it lines up with that final ?.
        cmd.Parameters(Parameters.Num_fcc.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. For this table the
        ' result is INSERT INTO [FluxoCxEstCategMovFin]
        ' ([CategMovFin_fcc],[NumLayout_fcc],[Item_fcc],[UsrCad_fcc],[DataCad_fcc],[Ordem_fcc])
        ' VALUES (?,?,?,?,?,?), followed by the identity select, with seven markers in all.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
             Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strParameters.ToString(0, strParameters.Length - 1), "?")

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' GetSQLUpdate builds the text from the same collection, so it receives the six data
        ' parameters followed by Num_fcc, in the order CreateParameters sets.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameter is added, so the delete binds a single value.
        cmd.Parameters.Append(_FluxoCxEstCategMovFin.Parameters.Num_fcc)
        ' The text from CriaDeclaracaoParametros for this command goes ahead of the DELETE, and
        ' the condition comes from GetWherePrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Order matters here. Num_fcc has to stay last so that its output value lines up with the
    ''' final ? in GetInsertCommand. A new column has to be added here and also in Parameters,
    ''' ColumnNames, FluxoCxEstCategMovFinColumnNames and MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_FluxoCxEstCategMovFin.Parameters.CategMovFin_fcc)
        cmd.Parameters.Append(_FluxoCxEstCategMovFin.Parameters.NumLayout_fcc)
        cmd.Parameters.Append(_FluxoCxEstCategMovFin.Parameters.Item_fcc)
        cmd.Parameters.Append(_FluxoCxEstCategMovFin.Parameters.UsrCad_fcc)
        cmd.Parameters.Append(_FluxoCxEstCategMovFin.Parameters.DataCad_fcc)
        cmd.Parameters.Append(_FluxoCxEstCategMovFin.Parameters.Ordem_fcc)
        cmd.Parameters.Append(_FluxoCxEstCategMovFin.Parameters.Num_fcc)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key is the single column Num_fcc, and GetIdentityField names the same column. That
        ' is why the insert leaves it out while the delete binds only that column.
        Return New String() {"Num_fcc"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_fcc"
    End Function


    ''' <summary>
    ''' This positions the cursor by zero-based index by rewinding and stepping forward. Index 0
    ''' or below gives the first row. Index 2 gives the third row after two MoveNext calls. An
    ''' index of RowCount or more steps RowCount - 1 times from the first row, which leaves the
    ''' cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' When RowCount is 0, any Index of 0 or more takes this branch. Rewind runs and the loop
        ' from 0 to -2 makes no steps. When RowCount is 1 the loop also makes no steps.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Using Index - 1 as the upper bound gives exactly Index steps; for example, Index 3
            ' runs i = 0, 1 and 2.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub


    ' Join Clause
    <ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' Each JoinClause wraps one JoinParameter from the query's join list. The cached fields
        ''' and the tear-off both work on that parameter's JoinConditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself rather than this clause, so
                    ' it reads and writes the same JoinConditions dictionary.
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The named column is added to the result from the joined table. ClearResultColumn
            ' undoes this for all such columns.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clearing the dictionary and the cached fields together stops a later read of a column
        ''' from returning a condition that has already been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_fcc_J = Nothing
            Me._CategMovFin_fcc_J = Nothing
            Me._NumLayout_fcc_J = Nothing
            Me._Item_fcc_J = Nothing
            Me._UsrCad_fcc_J = Nothing
            Me._DataCad_fcc_J = Nothing
            Me._Ordem_fcc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim fromColumn As String
            If FromJoinClause Is Nothing Then
                fromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(fromColumn) Then
                join = Me._joinparameter.JoinConditions(fromColumn)
            Else
                join = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        Public ReadOnly Property Num_fcc() As JoinCondition
            Get
                If Me._Num_fcc_J Is Nothing Then
                    ' The first read fetches or creates the condition through TearOff, and later
                    ' reads return the cached object.
                    Me._Num_fcc_J = TearOff.Num_fcc
                End If
                Return Me._Num_fcc_J
            End Get
        End Property
        Public ReadOnly Property CategMovFin_fcc() As JoinCondition
            Get
                If Me._CategMovFin_fcc_J Is Nothing Then
                    Me._CategMovFin_fcc_J = TearOff.CategMovFin_fcc
                End If
                Return Me._CategMovFin_fcc_J
            End Get
        End Property
        Public ReadOnly Property NumLayout_fcc() As JoinCondition
            Get
                If Me._NumLayout_fcc_J Is Nothing Then
                    Me._NumLayout_fcc_J = TearOff.NumLayout_fcc
                End If
                Return Me._NumLayout_fcc_J
            End Get
        End Property
        Public ReadOnly Property Item_fcc() As JoinCondition
            Get
                If Me._Item_fcc_J Is Nothing Then
                    Me._Item_fcc_J = TearOff.Item_fcc
                End If
                Return Me._Item_fcc_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_fcc() As JoinCondition
            Get
                If Me._UsrCad_fcc_J Is Nothing Then
                    Me._UsrCad_fcc_J = TearOff.UsrCad_fcc
                End If
                Return Me._UsrCad_fcc_J
            End Get
        End Property
        Public ReadOnly Property DataCad_fcc() As JoinCondition
            Get
                If Me._DataCad_fcc_J Is Nothing Then
                    Me._DataCad_fcc_J = TearOff.DataCad_fcc
                End If
                Return Me._DataCad_fcc_J
            End Get
        End Property
        Public ReadOnly Property Ordem_fcc() As JoinCondition
            Get
                If Me._Ordem_fcc_J Is Nothing Then
                    Me._Ordem_fcc_J = TearOff.Ordem_fcc
                End If
                Return Me._Ordem_fcc_J
            End Get
        End Property


        Private _Num_fcc_J As JoinCondition = Nothing
        Private _CategMovFin_fcc_J As JoinCondition = Nothing
        Private _NumLayout_fcc_J As JoinCondition = Nothing
        Private _Item_fcc_J As JoinCondition = Nothing
        Private _UsrCad_fcc_J As JoinCondition = Nothing
        Private _DataCad_fcc_J As JoinCondition = Nothing
        Private _Ordem_fcc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the where tear-off, each property here first looks in JoinConditions by the
            ''' column name. It creates and adds a condition only when none exists, so repeated
            ''' reads return the same condition. The last constructor argument names this table.
            ''' </summary>
            Public ReadOnly Property Num_fcc() As JoinCondition
                Get
                    Dim Join As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Num_fcc") Then
                        Join = Me._clause.JoinConditions("Num_fcc")
                    Else
                        Join = New JoinCondition(ColumnNames.Num_fcc, Parameters.Num_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstCategMovFin")
                        Me._clause.AddJoinCondition(Join)
                    End If

                    Return Join
                End Get
            End Property
            Public ReadOnly Property CategMovFin_fcc() As JoinCondition
                Get
                    Dim Join As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("CategMovFin_fcc") Then
                        Join = Me._clause.JoinConditions("CategMovFin_fcc")
                    Else
                        Join = New JoinCondition(ColumnNames.CategMovFin_fcc, Parameters.CategMovFin_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstCategMovFin")
                        Me._clause.AddJoinCondition(Join)
                    End If

                    Return Join
                End Get
            End Property
            Public ReadOnly Property NumLayout_fcc() As JoinCondition
                Get
                    Dim Join As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumLayout_fcc") Then
                        Join = Me._clause.JoinConditions("NumLayout_fcc")
                    Else
                        Join = New JoinCondition(ColumnNames.NumLayout_fcc, Parameters.NumLayout_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstCategMovFin")
                        Me._clause.AddJoinCondition(Join)
                    End If

                    Return Join
                End Get
            End Property
            Public ReadOnly Property Item_fcc() As JoinCondition
                Get
                    Dim Join As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Item_fcc") Then
                        Join = Me._clause.JoinConditions("Item_fcc")
                    Else
                        Join = New JoinCondition(ColumnNames.Item_fcc, Parameters.Item_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstCategMovFin")
                        Me._clause.AddJoinCondition(Join)
                    End If

                    Return Join
                End Get
            End Property
            Public ReadOnly Property UsrCad_fcc() As JoinCondition
                Get
                    Dim Join As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("UsrCad_fcc") Then
                        Join = Me._clause.JoinConditions("UsrCad_fcc")
                    Else
                        Join = New JoinCondition(ColumnNames.UsrCad_fcc, Parameters.UsrCad_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstCategMovFin")
                        Me._clause.AddJoinCondition(Join)
                    End If

                    Return Join
                End Get
            End Property
            Public ReadOnly Property DataCad_fcc() As JoinCondition
                Get
                    Dim Join As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataCad_fcc") Then
                        Join = Me._clause.JoinConditions("DataCad_fcc")
                    Else
                        Join = New JoinCondition(ColumnNames.DataCad_fcc, Parameters.DataCad_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstCategMovFin")
                        Me._clause.AddJoinCondition(Join)
                    End If

                    Return Join
                End Get
            End Property
            Public ReadOnly Property Ordem_fcc() As JoinCondition
                Get
                    Dim Join As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Ordem_fcc") Then
                        Join = Me._clause.JoinConditions("Ordem_fcc")
                    Else
                        Join = New JoinCondition(ColumnNames.Ordem_fcc, Parameters.Ordem_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstCategMovFin")
                        Me._clause.AddJoinCondition(Join)
                    End If

                    Return Join
                End Get
            End Property


            Private _clause As JoinParameter

        End Class
    End Class

    ' ----JoinsProxy----
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' The proxy starts empty. Joins added through the base list become visible to the query
        ''' once the Joins property has passed the proxy to SetJoins.
        ''' </summary>
        Public Sub New()

        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause wrapper is built on every lookup, and Nothing is returned when
                ' the alias is absent, so callers must check for Nothing. Two wrappers for the
                ' same alias have separate caches but share the same JoinConditions.
                Return If(Me.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing)
            End Get
        End Property
    End Class

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' The clause is created on first read and kept, so all where conditions for this entity go
    ''' through one cache.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' The aggregate clause is created lazily in the same way, giving one clause per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As _FluxoCxEstCategMovFin.JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy
                ' On first read the proxy is created and passed to Query.SetJoins, so the joins
                ' added through it are the ones the query uses. Later reads return the same proxy.
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Insert, Alter and the Info overload of AddNew all call this before they touch the data. The
    ''' catch only rethrows, so the exception reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFluxoCxEstCategMovFinInfo As FluxoCxEstCategMovFinInfo)
        Try
            ValidaDadosNotNull(objFluxoCxEstCategMovFinInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_fcc As Integer)
        Try
            'Validações
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only CategMovFin_fcc and Item_fcc are checked, and only for Nothing, so an empty string
    ''' passes. The names of missing fields are joined with trailing commas; if both are missing the
    ''' result is "CategMovFin_fcc,Item_fcc,", which becomes the second argument of
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objFluxoCxEstCategMovFinInfo As FluxoCxEstCategMovFinInfo)
        Dim Campos As String = ""
        Try

            If objFluxoCxEstCategMovFinInfo.CategMovFin_fcc Is Nothing Then
                Campos &= "CategMovFin_fcc,"
            End If
            If objFluxoCxEstCategMovFinInfo.Item_fcc Is Nothing Then
                Campos &= "Item_fcc,"
            End If

            If Campos <> "" Then
                Throw New ExceptionValoresInvalidos("", Campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overloads Sub AddNew(ByVal objFluxoCxEstCategMovFinInfo As FluxoCxEstCategMovFinInfo)
        Try
            ValidaDados(objFluxoCxEstCategMovFinInfo)

            ' When rows are loaded, FindByPrimaryKey looks for the info's key. If it is found, the
            ' assignments below overwrite that row. If the view is at EOF, a new row is appended.
            ' When no rows are loaded, a new row is always appended.
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objFluxoCxEstCategMovFinInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_fcc is not copied, because the key comes from the identity column.
            Me.CategMovFin_fcc = objFluxoCxEstCategMovFinInfo.CategMovFin_fcc
            Me.NumLayout_fcc = objFluxoCxEstCategMovFinInfo.NumLayout_fcc
            Me.Item_fcc = objFluxoCxEstCategMovFinInfo.Item_fcc
            ' A null UsrCad_fcc or DataCad_fcc in the info object is carried over with
            ' SetColumnNull rather than assigned through the typed setter.
            If objFluxoCxEstCategMovFinInfo.IsColumnNull(objFluxoCxEstCategMovFinInfo.ColumnNames.UsrCad_fcc) Then
                Me.SetColumnNull(objFluxoCxEstCategMovFinInfo.ColumnNames.UsrCad_fcc)
            Else
                Me.UsrCad_fcc = objFluxoCxEstCategMovFinInfo.UsrCad_fcc
            End If
            If objFluxoCxEstCategMovFinInfo.IsColumnNull(objFluxoCxEstCategMovFinInfo.ColumnNames.DataCad_fcc) Then
                Me.SetColumnNull(objFluxoCxEstCategMovFinInfo.ColumnNames.DataCad_fcc)
            Else
                Me.DataCad_fcc = objFluxoCxEstCategMovFinInfo.DataCad_fcc
            End If
            Me.Ordem_fcc = objFluxoCxEstCategMovFinInfo.Ordem_fcc

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function Insert(ByVal objFluxoCxEstCategMovFinInfo As FluxoCxEstCategMovFinInfo) As Integer
        Try
            ValidaDados(objFluxoCxEstCategMovFinInfo)
            ' Validation runs first, so an info object missing a required field never reaches
            ' MyBase.Insert.
            MyBase.Insert(objFluxoCxEstCategMovFinInfo)
            ' The key is read from the info object after MyBase.Insert has run, so it reflects any
            ' value that call writes back into it.
            Return objFluxoCxEstCategMovFinInfo.Num_fcc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objFluxoCxEstCategMovFinInfo As FluxoCxEstCategMovFinInfo)
        Try
            ' Alter applies the same null check as Insert before passing the info object to the
            ' base.
            ValidaDados(objFluxoCxEstCategMovFinInfo)
            MyBase.Alter(objFluxoCxEstCategMovFinInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Num_fcc As Integer)
        Try
            ValidaDELETE(Num_fcc)
            Dim _FluxoCxEstCategMovFinInfo As New FluxoCxEstCategMovFinInfo
            ' Only the key is set on this info object, and it is then handed to the other overload
            ' so the same clean-up of the loaded rows runs.
            _FluxoCxEstCategMovFinInfo.Num_fcc = Num_fcc
            Me.Delete(_FluxoCxEstCategMovFinInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objFluxoCxEstCategMovFinInfo As FluxoCxEstCategMovFinInfo)
        Dim _FluxoCxEstCategMovFin As New FluxoCxEstCategMovFin
        Try
            ValidaDELETE(objFluxoCxEstCategMovFinInfo.Num_fcc)
            ' The base delete runs first. The steps below then bring the loaded rows in line with
            ' it.
            MyBase.Delete(objFluxoCxEstCategMovFinInfo)

            If Not Me.RowCount = 0 Then
                ' The lookup below moves the cursor, so it is placed between
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro, which are called as a pair.
                Me.ArmazenarPosicaoEFiltro()
                Dim aux_objFluxoCxEstCategMovFinInfo As New FluxoCxEstCategMovFinInfo
                ' A new info object holding only Num_fcc is used, so the lookup matches on the key
                ' alone.
                aux_objFluxoCxEstCategMovFinInfo.Num_fcc = objFluxoCxEstCategMovFinInfo.Num_fcc
                Me.FindByPrimaryKey(aux_objFluxoCxEstCategMovFinInfo)
                If Not Me.DefaultView.EOF Then
                    ' Only the row the lookup landed on is deleted from the view, and only that
                    ' change is accepted. If the key is not among the loaded rows, the view is
                    ' left as it was.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As FluxoCxEstCategMovFinInfo
        Dim objFluxoCxEstCategMovFinInfo As New FluxoCxEstCategMovFinInfo

        ' The condition is false when the view is at BOF or EOF, which is the case when there
        ' is no current row. In that case a fresh info object with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Num_fcc and the other non-nullable columns are read straight through the typed
            ' getters.
            objFluxoCxEstCategMovFinInfo.Num_fcc = Me.Num_fcc
            objFluxoCxEstCategMovFinInfo.CategMovFin_fcc = Me.CategMovFin_fcc
            objFluxoCxEstCategMovFinInfo.NumLayout_fcc = Me.NumLayout_fcc
            objFluxoCxEstCategMovFinInfo.Item_fcc = Me.Item_fcc
            ' UsrCad_fcc and DataCad_fcc are copied only when they are not null, so a null column
            ' leaves the info object's default value in place.
            If Not Me.IsColumnNull(ColumnNames.UsrCad_fcc) Then
                objFluxoCxEstCategMovFinInfo.UsrCad_fcc = Me.UsrCad_fcc
            End If
            If Not Me.IsColumnNull(ColumnNames.DataCad_fcc) Then
                objFluxoCxEstCategMovFinInfo.DataCad_fcc = Me.DataCad_fcc
            End If
            objFluxoCxEstCategMovFinInfo.Ordem_fcc = Me.Ordem_fcc
        End If
        Return objFluxoCxEstCategMovFinInfo

    End Function

#Region "Parameters"
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each property calls UAUADODBUtil.CriaADODBAParameter on every read with the @ name, the
        ''' SQL type and a size. Size 0 is used for the Int and DateTime columns, while the VarChar
        ''' columns use 5, 40 and 8.
        ''' </summary>
        Public Shared ReadOnly Property Num_fcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_fcc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CategMovFin_fcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_fcc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumLayout_fcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLayout_fcc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Item_fcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_fcc", System.Data.SqlDbType.VarChar, 40)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_fcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_fcc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_fcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_fcc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Ordem_fcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ordem_fcc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' This class returns the same strings as the ColumnNames constants, but as instance properties
    ''' on a COM class; ColumnNamesCOM hands out one instance of it. The two lists have to stay in
    ''' step.
    ''' </summary>
    <ComClass()> _
    Public Class FluxoCxEstCategMovFinColumnNames

        Public ReadOnly Property Num_fcc() As String
            Get
                Return "Num_fcc"
            End Get
        End Property
        Public ReadOnly Property CategMovFin_fcc() As String
            Get
                Return "CategMovFin_fcc"
            End Get
        End Property
        Public ReadOnly Property NumLayout_fcc() As String
            Get
                Return "NumLayout_fcc"
            End Get
        End Property
        Public ReadOnly Property Item_fcc() As String
            Get
                Return "Item_fcc"
            End Get
        End Property
        Public ReadOnly Property UsrCad_fcc() As String
            Get
                Return "UsrCad_fcc"
            End Get
        End Property
        Public ReadOnly Property DataCad_fcc() As String
            Get
                Return "DataCad_fcc"
            End Get
        End Property
        Public ReadOnly Property Ordem_fcc() As String
            Get
                Return "Ordem_fcc"
            End Get
        End Property
    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These constants are the names passed to GetField, IsColumnNull and SetColumnNull
        ''' throughout the entity, and they match the parameter names without the @.
        ''' </summary>
        Public Const Num_fcc As String = "Num_fcc"
        Public Const CategMovFin_fcc As String = "CategMovFin_fcc"
        Public Const NumLayout_fcc As String = "NumLayout_fcc"
        Public Const Item_fcc As String = "Item_fcc"
        Public Const UsrCad_fcc As String = "UsrCad_fcc"
        Public Const DataCad_fcc As String = "DataCad_fcc"
        Public Const Ordem_fcc As String = "Ordem_fcc"
    End Class

#End Region
#Region "Mapping"

    ''' <summary>
    ''' MyFields holds one Field slot per column. Every typed property passes the matching slot,
    ''' together with the column name, to MyBase.GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Num_fcc() As Field
            Get
                Return Me._Num_fcc
            End Get
            Set(ByVal Value As Field)
                Me._Num_fcc = Value
            End Set
        End Property
        Public Property CategMovFin_fcc() As Field
            Get
                Return Me._CategMovFin_fcc
            End Get
            Set(ByVal Value As Field)
                Me._CategMovFin_fcc = Value
            End Set
        End Property
        Public Property NumLayout_fcc() As Field
            Get
                Return Me._NumLayout_fcc
            End Get
            Set(ByVal Value As Field)
                Me._NumLayout_fcc = Value
            End Set
        End Property
        Public Property Item_fcc() As Field
            Get
                Return Me._Item_fcc
            End Get
            Set(ByVal Value As Field)
                Me._Item_fcc = Value
            End Set
        End Property
        Public Property UsrCad_fcc() As Field
            Get
                Return Me._UsrCad_fcc
            End Get
            Set(ByVal Value As Field)
                Me._UsrCad_fcc = Value
            End Set
        End Property
        Public Property DataCad_fcc() As Field
            Get
                Return Me._DataCad_fcc
            End Get
            Set(ByVal Value As Field)
                Me._DataCad_fcc = Value
            End Set
        End Property
        Public Property Ordem_fcc() As Field
            Get
                Return Me._Ordem_fcc
            End Get
            Set(ByVal Value As Field)
                Me._Ordem_fcc = Value
            End Set
        End Property

        Private _Num_fcc As Field
        Private _CategMovFin_fcc As Field
        Private _NumLayout_fcc As Field
        Private _Item_fcc As Field
        Private _UsrCad_fcc As Field
        Private _DataCad_fcc As Field
        Private _Ordem_fcc As Field

    End Class
    ''' <summary>
    ''' There is one MyFields instance per entity, shared by all the typed properties.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' th stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private th As FluxoCxEstCategMovFinColumnNames
#End Region

End Class
