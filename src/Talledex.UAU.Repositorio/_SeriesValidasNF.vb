' Maps the SeriesValidasNF table onto a row-set entity built on SqlClientEntity. Typed properties
' read and write the current row's columns. The s_ properties offer the same columns as text, with
' empty text standing for null. Loading runs parameterised SELECT text, and the insert, update and
' delete commands are built from one shared parameter list whose order fixes the column order.
' Where, Aggregate and Joins expose lazily created clause objects that register conditions on the
' entity's Query as their properties are read, and WhereClauseReset and AggregateClauseReset clear
' those conditions between queries.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _SeriesValidasNF
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource has to be set here because the load methods, the command builders and the where
    ''' tear-offs all build text or register conditions against it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "SeriesValidasNF"
    End Sub
    ''' <summary>
    ''' Overrides only to delegate unchanged to the base AddNew.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        ' No parameters are passed, so the text is just SELECT * FROM SeriesValidasNF, without
        ' brackets around the table name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Serie_sv As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim _whereClausePrimaryKey As String = ""

        ' The key value travels as a VarChar(5) parameter instead of literal text in the SQL.
        parameters.Add(_SeriesValidasNF.Parameters.Serie_sv, Serie_sv)

        ' Text built from the parameter list is placed before the SELECT.
        Dim _sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point _whereClausePrimaryKey is still empty, so the text ends in WHERE.
        _sqlCmd = _sqlCmd + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + _whereClausePrimaryKey

        _whereClausePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The key condition is appended here. The final text is the declarations, then SELECT *
        ' FROM [SeriesValidasNF] WHERE, then the condition from GetWherePrimaryKey.
        Return MyBase.LoadFromSql(_sqlCmd + _whereClausePrimaryKey, parameters)

    End Function

    ''' <summary>
    ''' Wrapper created on the first call to ColumnNamesCOM and reused on later calls.
    ''' </summary>
    Private _sESVn As SeriesValidasNFColumnNames
    ''' <summary>
    ''' Returns an instance instead of ColumnNames because ColumnNames holds only shared constants
    ''' and is hidden from COM, while COM clients can read properties on an object.
    ''' </summary>
    Public Function ColumnNamesCOM() As SeriesValidasNFColumnNames

        If Me._sESVn Is Nothing Then
            Me._sESVn = New SeriesValidasNFColumnNames
        End If

        Return Me._sESVn

    End Function
    ''' <summary>
    ''' Every typed property passes both its MyFields slot and its column name to GetField and
    ''' converts through the base getter and setter for its type. The s_ text forms below assign
    ''' through these properties.
    ''' </summary>
    Public Overridable Property Serie_sv() As String

        Get
            Return Me.GetString(MyBase.GetField(Me.fields.Serie_sv, "Serie_sv"))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(Me.fields.Serie_sv, "Serie_sv"), value)
        End Set
    End Property

    ''' <summary>
    ''' Paired with an adDouble parameter declared with precision 18 and scale 6.
    ''' </summary>
    Public Overridable Property Icms_sv() As Double

        Get
            Return Me.GetDouble(MyBase.GetField(Me.fields.Icms_sv, "Icms_sv"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(MyBase.GetField(Me.fields.Icms_sv, "Icms_sv"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte covers 0 to 255, the range of the TinyInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property AtInat_sv() As Byte

        Get
            Return Me.GetByte(MyBase.GetField(Me.fields.AtInat_sv, "AtInat_sv"))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(MyBase.GetField(Me.fields.AtInat_sv, "AtInat_sv"), value)
        End Set
    End Property

    ''' <summary>
    ''' Also a TinyInt column, so values are limited to 0 to 255 like AtInat_sv.
    ''' </summary>
    Public Overridable Property UsoPara_sv() As Byte

        Get
            Return Me.GetByte(MyBase.GetField(Me.fields.UsoPara_sv, "UsoPara_sv"))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(MyBase.GetField(Me.fields.UsoPara_sv, "UsoPara_sv"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer matches the SqlDbType.Int parameter for this column.
    ''' </summary>
    Public Overridable Property NumMnf_sv() As Integer

        Get
            Return Me.GetInteger(MyBase.GetField(Me.fields.NumMnf_sv, "NumMnf_sv"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(MyBase.GetField(Me.fields.NumMnf_sv, "NumMnf_sv"), value)
        End Set
    End Property

    ''' <summary>
    ''' Paired with a VarChar parameter of length 3.
    ''' </summary>
    Public Overridable Property SubSerie_sv() As String

        Get
            Return Me.GetString(MyBase.GetField(Me.fields.SubSerie_sv, "SubSerie_sv"))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(Me.fields.SubSerie_sv, "SubSerie_sv"), value)
        End Set
    End Property

    ''' <summary>
    ''' A row whose DataCad_sv was never set holds the zero DateTime, which ValidaDadosNotNull
    ''' rejects when the value arrives through an info object.
    ''' </summary>
    Public Overridable Property DataCad_sv() As DateTime

        Get
            Return Me.GetDateTime(MyBase.GetField(Me.fields.DataCad_sv, "DataCad_sv"))
        End Get
        Set(ByVal value As DateTime)
            Me.SetDateTime(MyBase.GetField(Me.fields.DataCad_sv, "DataCad_sv"), value)
        End Set
    End Property

    ''' <summary>
    ''' Paired with a VarChar parameter of length 8.
    ''' </summary>
    Public Overridable Property UsrCad_sv() As String

        Get
            Return Me.GetString(MyBase.GetField(Me.fields.UsrCad_sv, "UsrCad_sv"))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(Me.fields.UsrCad_sv, "UsrCad_sv"), value)
        End Set
    End Property


    ''' <summary>
    ''' The getter returns String.Empty for a null column, and the setter treats String.Empty as a
    ''' request for null. With the VB = operator, Nothing compares equal to an empty string, so
    ''' assigning Nothing also nulls the column.
    ''' </summary>
    Public Overridable Property s_Serie_sv() As String
        Get
            If Me.IsColumnNull(ColumnNames.Serie_sv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serie_sv, "Serie_sv"))
            End If
        End Get
        Set(ByVal value As String)
            ' Any non-empty text, even a single space, goes through SetStringAsString and on to
            ' the typed property.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Serie_sv)
            Else
                Me.Serie_sv = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' For example, s_Icms_sv = "" nulls Icms_sv and reading it back gives "". Any other text is
    ''' converted by SetDoubleAsString before Icms_sv is assigned.
    ''' </summary>
    Public Overridable Property s_Icms_sv() As String
        Get
            If Me.IsColumnNull(ColumnNames.Icms_sv) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Icms_sv, "Icms_sv"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Icms_sv)
            Else
                Me.Icms_sv = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Byte values are converted to and from text through GetByteAsString and SetByteAsString.
    ''' </summary>
    Public Overridable Property s_AtInat_sv() As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_sv) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_sv, "AtInat_sv"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.AtInat_sv)
            Else
                Me.AtInat_sv = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as s_AtInat_sv for the second TinyInt column.
    ''' </summary>
    Public Overridable Property s_UsoPara_sv() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsoPara_sv) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.UsoPara_sv, "UsoPara_sv"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsoPara_sv)
            Else
                Me.UsoPara_sv = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Integer values are converted to and from text through GetIntegerAsString and
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumMnf_sv() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMnf_sv) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMnf_sv, "NumMnf_sv"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumMnf_sv)
            Else
                Me.NumMnf_sv = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text passes through GetStringAsString and SetStringAsString; only the empty string maps to
    ''' null.
    ''' </summary>
    Public Overridable Property s_SubSerie_sv() As String
        Get
            If Me.IsColumnNull(ColumnNames.SubSerie_sv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.SubSerie_sv, "SubSerie_sv"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.SubSerie_sv)
            Else
                Me.SubSerie_sv = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' An empty string nulls DataCad_sv instead of storing the zero date.
    ''' </summary>
    Public Overridable Property s_DataCad_sv() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_sv) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_sv, "DataCad_sv"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_sv)
            Else
                Me.DataCad_sv = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same empty-text-to-null rule as the other string columns.
    ''' </summary>
    Public Overridable Property s_UsrCad_sv() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_sv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_sv, "UsrCad_sv"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_sv)
            Else
                Me.UsrCad_sv = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds one Field slot per column, and every typed accessor hands its slot to GetField. A
    ''' column added to the table needs a slot here, a property above and an entry in
    ''' CreateParameters.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' Created on first read and bound to this entity. Later reads return the same clause, so its
    ''' cached where parameters persist until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on first read and bound to this entity. Its cached aggregate parameters persist
    ''' until AggregateClauseReset.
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

    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim sqlColumns As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sqlDeclareParameters As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The eight parameters arrive in CreateParameters order, which fixes both the column list
        ' and the placeholder order.
        Me.CreateParameters(cmd)

        ' Each parameter contributes one bracketed column name and one ? placeholder, each
        ' followed by a comma.
        For Each param As Parameter In cmd.Parameters

            sqlColumns.Append("[")
            ' The column name is the parameter name with its @ removed, so "@Serie_sv" becomes
            ' "Serie_sv".
            sqlColumns.Append(param.Name.Replace("@", ""))
            sqlColumns.Append("],")

            sqlDeclareParameters.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma, which relies on at least one parameter
        ' being present. The result is INSERT INTO [SeriesValidasNF]
        ' ([Serie_sv],[Icms_sv],[AtInat_sv],[UsoPara_sv],[NumMnf_sv],[SubSerie_sv],[DataCad_sv],[UsrCad_sv])
        ' VALUES (?,?,?,?,?,?,?,?), and the positional ? marks are filled in parameter order.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlDeclareParameters.ToString(0, sqlDeclareParameters.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same full parameter list as the insert command.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' The update text comes from the base class, built from the parameters just appended.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlColumns As New Text.StringBuilder()
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, because the row is matched by Serie_sv alone.
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.Serie_sv)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The final text is the declarations, then DELETE FROM [SeriesValidasNF] WHERE, then the
        ' key condition.
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Order matters here: the insert text lists columns in the order the parameters are appended,
    ''' so reordering these lines reorders the column list and its placeholders together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Each read of a Parameters property calls the factory again, so each command gets the
        ' parameters returned by its own calls.
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.Serie_sv)
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.Icms_sv)
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.AtInat_sv)
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.UsoPara_sv)
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.NumMnf_sv)
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.SubSerie_sv)
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.DataCad_sv)
        cmd.Parameters.Append(_SeriesValidasNF.Parameters.UsrCad_sv)

    End Sub

    ''' <summary>
    ''' Serie_sv alone is the key, which matches the key-only lookups in LoadByPrimaryKey,
    ''' GetDeleteCommand and the Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Serie_sv"}

    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based index, counting from the first row. An index of 0 or
    ''' less stays on the first row. Index 2 moves forward twice, to the third row. An index of
    ''' RowCount or more moves forward RowCount - 1 times, to the last row.
    ''' </summary>
    Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The range 0 To RowCount - 2 runs RowCount - 1 times. For example, RowCount 3 with
            ' Index 7 moves twice and lands on the third row, and RowCount 0 makes no moves at
            ' all.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A negative index lands here, on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            ' The range 0 To Index - 1 runs Index times, so Index 1 moves once, to the second row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is handed to Query.SetJoins only once, when it is created, so joins added
            ' later through the same object are seen by the query.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Shared factories, one per column, each returning a parameter named @ plus the column name.
    ''' The sizes are VarChar lengths (5, 3 and 8), or 0 for fixed-size types.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters


        Public Shared ReadOnly Property Serie_sv As UAUADODB.Parameter
            Get
                ' This five-character length is the declared size of the key column.
                Return UAUADODBUtil.CriaADODBAParameter("@Serie_sv", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Icms_sv As UAUADODB.Parameter
            Get
                ' Unlike the other factories, this one is typed with the ADO DataTypeEnum and
                ' given precision 18 and scale 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Icms_sv", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_sv As UAUADODB.Parameter
            Get
                ' A size of 0 is passed for fixed-size types such as TinyInt, Int and DateTime.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_sv", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsoPara_sv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsoPara_sv", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMnf_sv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMnf_sv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SubSerie_sv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SubSerie_sv", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_sv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_sv", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_sv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_sv", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Instance wrapper over ColumnNames that COM clients reach through ColumnNamesCOM; each
    ''' property returns the matching constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClassAttribute()> Public Class SeriesValidasNFColumnNames
        Public ReadOnly Property Serie_sv() As String
            Get
                Return ColumnNames.Serie_sv
            End Get
        End Property

        Public ReadOnly Property Icms_sv() As String
            Get
                Return ColumnNames.Icms_sv
            End Get
        End Property

        Public ReadOnly Property AtInat_sv() As String
            Get
                Return ColumnNames.AtInat_sv
            End Get
        End Property

        Public ReadOnly Property UsoPara_sv() As String
            Get
                Return ColumnNames.UsoPara_sv
            End Get
        End Property

        Public ReadOnly Property NumMnf_sv() As String
            Get
                Return ColumnNames.NumMnf_sv
            End Get
        End Property

        Public ReadOnly Property SubSerie_sv() As String
            Get
                Return ColumnNames.SubSerie_sv
            End Get
        End Property

        Public ReadOnly Property DataCad_sv() As String
            Get
                Return ColumnNames.DataCad_sv
            End Get
        End Property

        Public ReadOnly Property UsrCad_sv() As String
            Get
                Return ColumnNames.UsrCad_sv
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Constants equal to the column names. They serve as keys for IsColumnNull and SetColumnNull
    ''' and as column names in the where, aggregate and join conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Serie_sv As String = "Serie_sv"
        Public Const Icms_sv As String = "Icms_sv"
        Public Const AtInat_sv As String = "AtInat_sv"
        Public Const UsoPara_sv As String = "UsoPara_sv"
        Public Const NumMnf_sv As String = "NumMnf_sv"
        Public Const SubSerie_sv As String = "SubSerie_sv"
        Public Const DataCad_sv As String = "DataCad_sv"
        Public Const UsrCad_sv As String = "UsrCad_sv"
    End Class

    ''' <summary>
    ''' Private holder of the Field slots, reached only through this entity's typed accessors.
    ''' </summary>
    Private Class MyFields
        Public Property Serie_sv As UAUADODB.Field

        Public Property Icms_sv As UAUADODB.Field

        Public Property AtInat_sv As UAUADODB.Field

        Public Property UsoPara_sv As UAUADODB.Field

        Public Property NumMnf_sv As UAUADODB.Field

        Public Property SubSerie_sv As UAUADODB.Field

        Public Property DataCad_sv As UAUADODB.Field

        Public Property UsrCad_sv As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Each typed property caches the first WhereParameter produced by TearOff, so reading
    ''' Where.Serie_sv twice adds only one condition. Reading TearOff.Serie_sv twice adds two
    ''' conditions, which allows two conditions on the same column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' The tear-off is created once per clause and shares its entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        Public ReadOnly Property Serie_sv() As WhereParameter
            Get
                ' The condition is registered only on the first read; later reads return the same
                ' object until WhereClauseReset clears it.
                If _Serie_sv_W Is Nothing Then
                    _Serie_sv_W = TearOff.Serie_sv
                End If
                Return _Serie_sv_W
            End Get
        End Property
        Public ReadOnly Property Icms_sv() As WhereParameter
            Get
                If _Icms_sv_W Is Nothing Then
                    _Icms_sv_W = TearOff.Icms_sv
                End If
                Return _Icms_sv_W
            End Get
        End Property
        Public ReadOnly Property AtInat_sv() As WhereParameter
            Get
                If _AtInat_sv_W Is Nothing Then
                    _AtInat_sv_W = TearOff.AtInat_sv
                End If
                Return _AtInat_sv_W
            End Get
        End Property
        Public ReadOnly Property UsoPara_sv() As WhereParameter
            Get
                If _UsoPara_sv_W Is Nothing Then
                    _UsoPara_sv_W = TearOff.UsoPara_sv
                End If
                Return _UsoPara_sv_W
            End Get
        End Property
        Public ReadOnly Property NumMnf_sv() As WhereParameter
            Get
                If _NumMnf_sv_W Is Nothing Then
                    _NumMnf_sv_W = TearOff.NumMnf_sv
                End If
                Return _NumMnf_sv_W
            End Get
        End Property
        Public ReadOnly Property SubSerie_sv() As WhereParameter
            Get
                If _SubSerie_sv_W Is Nothing Then
                    _SubSerie_sv_W = TearOff.SubSerie_sv
                End If
                Return _SubSerie_sv_W
            End Get
        End Property
        Public ReadOnly Property DataCad_sv() As WhereParameter
            Get
                If _DataCad_sv_W Is Nothing Then
                    _DataCad_sv_W = TearOff.DataCad_sv
                End If
                Return _DataCad_sv_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_sv() As WhereParameter
            Get
                If _UsrCad_sv_W Is Nothing Then
                    _UsrCad_sv_W = TearOff.UsrCad_sv
                End If
                Return _UsrCad_sv_W
            End Get
        End Property
        Private _Serie_sv_W As WhereParameter = Nothing
        Private _Icms_sv_W As WhereParameter = Nothing
        Private _AtInat_sv_W As WhereParameter = Nothing
        Private _UsoPara_sv_W As WhereParameter = Nothing
        Private _NumMnf_sv_W As WhereParameter = Nothing
        Private _SubSerie_sv_W As WhereParameter = Nothing
        Private _DataCad_sv_W As WhereParameter = Nothing
        Private _UsrCad_sv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached handles and flushes the query's where parameters together. After a
        ''' reset, the next read of a property creates and registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Serie_sv_W = Nothing
            _Icms_sv_W = Nothing
            _AtInat_sv_W = Nothing
            _UsoPara_sv_W = Nothing
            _NumMnf_sv_W = Nothing
            _SubSerie_sv_W = Nothing
            _DataCad_sv_W = Nothing
            _UsrCad_sv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Nothing is cached here: every property read builds a new equality WhereParameter and
        ''' registers it on the entity's query under QuerySource.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Serie_sv() As WhereParameter
                Get
                    ' Parameters.Serie_sv supplies the type and size used for the condition's
                    ' value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serie_sv, Parameters.Serie_sv, WhereParameter.Operand.Equal)
                    ' A nested class can reach the private _entity field of WhereClause, which is
                    ' how the tear-off gets to the entity's query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Icms_sv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Icms_sv, Parameters.Icms_sv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_sv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_sv, Parameters.AtInat_sv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoPara_sv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsoPara_sv, Parameters.UsoPara_sv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMnf_sv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMnf_sv, Parameters.NumMnf_sv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SubSerie_sv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SubSerie_sv, Parameters.SubSerie_sv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_sv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_sv, Parameters.DataCad_sv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_sv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_sv, Parameters.UsrCad_sv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates: the typed properties cache their first tear-off result,
    ''' and the tear-off registers a new parameter on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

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
        ''' Registers a Serie_sv aggregate only on the first read; later reads return the cached
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property Serie_sv() As AggregateParameter
            Get
                If _Serie_sv_W Is Nothing Then
                    _Serie_sv_W = TearOff.Serie_sv
                End If
                Return _Serie_sv_W
            End Get
        End Property
        Public ReadOnly Property Icms_sv() As AggregateParameter
            Get
                If _Icms_sv_W Is Nothing Then
                    _Icms_sv_W = TearOff.Icms_sv
                End If
                Return _Icms_sv_W
            End Get
        End Property
        Public ReadOnly Property AtInat_sv() As AggregateParameter
            Get
                If _AtInat_sv_W Is Nothing Then
                    _AtInat_sv_W = TearOff.AtInat_sv
                End If
                Return _AtInat_sv_W
            End Get
        End Property
        Public ReadOnly Property UsoPara_sv() As AggregateParameter
            Get
                If _UsoPara_sv_W Is Nothing Then
                    _UsoPara_sv_W = TearOff.UsoPara_sv
                End If
                Return _UsoPara_sv_W
            End Get
        End Property
        Public ReadOnly Property NumMnf_sv() As AggregateParameter
            Get
                If _NumMnf_sv_W Is Nothing Then
                    _NumMnf_sv_W = TearOff.NumMnf_sv
                End If
                Return _NumMnf_sv_W
            End Get
        End Property
        Public ReadOnly Property SubSerie_sv() As AggregateParameter
            Get
                If _SubSerie_sv_W Is Nothing Then
                    _SubSerie_sv_W = TearOff.SubSerie_sv
                End If
                Return _SubSerie_sv_W
            End Get
        End Property
        Public ReadOnly Property DataCad_sv() As AggregateParameter
            Get
                If _DataCad_sv_W Is Nothing Then
                    _DataCad_sv_W = TearOff.DataCad_sv
                End If
                Return _DataCad_sv_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_sv() As AggregateParameter
            Get
                If _UsrCad_sv_W Is Nothing Then
                    _UsrCad_sv_W = TearOff.UsrCad_sv
                End If
                Return _UsrCad_sv_W
            End Get
        End Property
        Private _Serie_sv_W As AggregateParameter = Nothing
        Private _Icms_sv_W As AggregateParameter = Nothing
        Private _AtInat_sv_W As AggregateParameter = Nothing
        Private _UsoPara_sv_W As AggregateParameter = Nothing
        Private _NumMnf_sv_W As AggregateParameter = Nothing
        Private _SubSerie_sv_W As AggregateParameter = Nothing
        Private _DataCad_sv_W As AggregateParameter = Nothing
        Private _UsrCad_sv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached handles and flushes the query's aggregate parameters, so the next read
        ''' registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Serie_sv_W = Nothing
            _Icms_sv_W = Nothing
            _AtInat_sv_W = Nothing
            _UsoPara_sv_W = Nothing
            _NumMnf_sv_W = Nothing
            _SubSerie_sv_W = Nothing
            _DataCad_sv_W = Nothing
            _UsrCad_sv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Every read builds and registers a new aggregate parameter. Unlike the where tear-off, no
        ''' table name is passed when registering.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Serie_sv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serie_sv, Parameters.Serie_sv)
                    ' Calling TearOff.Icms_sv twice adds two aggregate parameters for the same
                    ' column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Icms_sv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Icms_sv, Parameters.Icms_sv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_sv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_sv, Parameters.AtInat_sv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoPara_sv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsoPara_sv, Parameters.UsoPara_sv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMnf_sv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMnf_sv, Parameters.NumMnf_sv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SubSerie_sv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SubSerie_sv, Parameters.SubSerie_sv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_sv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_sv, Parameters.DataCad_sv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_sv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_sv, Parameters.UsrCad_sv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. The conditions themselves live in that JoinParameter, and the _J
    ''' fields only cache handles to them.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read around the same JoinParameter, so tear-off lookups and
        ''' AddJoinCondition share one dictionary of conditions.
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
        ''' Adds a column from the joined table to the query result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the conditions and the cached handles together, so a later property read builds
        ''' and registers a new condition instead of returning one that is no longer in the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Serie_sv_J = Nothing
            _Icms_sv_J = Nothing
            _AtInat_sv_J = Nothing
            _UsoPara_sv_J = Nothing
            _NumMnf_sv_J = Nothing
            _SubSerie_sv_J = Nothing
            _DataCad_sv_J = Nothing
            _UsrCad_sv_J = Nothing
        End Sub
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String
            ' Without a source clause the name is the bare column, so "@Serie_sv" gives
            ' "Serie_sv". With a source clause the name is qualified by that clause's alias, so
            ' alias sv2 gives "[sv2].[Serie_sv]".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim j As JoinCondition
            ' The column name is the dictionary key, so a second call with the same name returns
            ' the existing condition and ignores this call's Operand. Bare names equal the
            ' ColumnNames constants, so AddJoinCondition(Nothing, Parameters.Serie_sv) and the
            ' Serie_sv property share one condition.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                j = _joinparameter.JoinConditions(ColumnName)
            Else
                ' Built with an empty string and Nothing as the last argument, whereas the
                ' tear-off passes the table name there.
                j = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(j)
            End If

            Return j
        End Function
        ''' <summary>
        ''' Caches the condition on first read; the condition itself is found or created by the
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property Serie_sv() As JoinCondition
            Get
                If _Serie_sv_J Is Nothing Then
                    _Serie_sv_J = TearOff.Serie_sv
                End If
                Return _Serie_sv_J
            End Get
        End Property
        Public ReadOnly Property Icms_sv() As JoinCondition
            Get
                If _Icms_sv_J Is Nothing Then
                    _Icms_sv_J = TearOff.Icms_sv
                End If
                Return _Icms_sv_J
            End Get
        End Property
        Public ReadOnly Property AtInat_sv() As JoinCondition
            Get
                If _AtInat_sv_J Is Nothing Then
                    _AtInat_sv_J = TearOff.AtInat_sv
                End If
                Return _AtInat_sv_J
            End Get
        End Property
        Public ReadOnly Property UsoPara_sv() As JoinCondition
            Get
                If _UsoPara_sv_J Is Nothing Then
                    _UsoPara_sv_J = TearOff.UsoPara_sv
                End If
                Return _UsoPara_sv_J
            End Get
        End Property
        Public ReadOnly Property NumMnf_sv() As JoinCondition
            Get
                If _NumMnf_sv_J Is Nothing Then
                    _NumMnf_sv_J = TearOff.NumMnf_sv
                End If
                Return _NumMnf_sv_J
            End Get
        End Property
        Public ReadOnly Property SubSerie_sv() As JoinCondition
            Get
                If _SubSerie_sv_J Is Nothing Then
                    _SubSerie_sv_J = TearOff.SubSerie_sv
                End If
                Return _SubSerie_sv_J
            End Get
        End Property
        Public ReadOnly Property DataCad_sv() As JoinCondition
            Get
                If _DataCad_sv_J Is Nothing Then
                    _DataCad_sv_J = TearOff.DataCad_sv
                End If
                Return _DataCad_sv_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_sv() As JoinCondition
            Get
                If _UsrCad_sv_J Is Nothing Then
                    _UsrCad_sv_J = TearOff.UsrCad_sv
                End If
                Return _UsrCad_sv_J
            End Get
        End Property
        Private _Serie_sv_J As JoinCondition = Nothing
        Private _Icms_sv_J As JoinCondition = Nothing
        Private _AtInat_sv_J As JoinCondition = Nothing
        Private _UsoPara_sv_J As JoinCondition = Nothing
        Private _NumMnf_sv_J As JoinCondition = Nothing
        Private _SubSerie_sv_J As JoinCondition = Nothing
        Private _DataCad_sv_J As JoinCondition = Nothing
        Private _UsrCad_sv_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks up an existing
        ''' condition by column name, so repeated reads return the same condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
            Public ReadOnly Property Serie_sv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serie_sv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Serie_sv)
                    Else
                        ' A new condition uses the equality operand and passes "SeriesValidasNF"
                        ' as its last argument.
                        where = New JoinCondition(ColumnNames.Serie_sv, Parameters.Serie_sv, "", WhereParameter.Operand.Equal, False, Nothing, "SeriesValidasNF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Icms_sv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Icms_sv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Icms_sv)
                    Else
                        where = New JoinCondition(ColumnNames.Icms_sv, Parameters.Icms_sv, "", WhereParameter.Operand.Equal, False, Nothing, "SeriesValidasNF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_sv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_sv) Then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_sv)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_sv, Parameters.AtInat_sv, "", WhereParameter.Operand.Equal, False, Nothing, "SeriesValidasNF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoPara_sv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsoPara_sv) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsoPara_sv)
                    Else
                        where = New JoinCondition(ColumnNames.UsoPara_sv, Parameters.UsoPara_sv, "", WhereParameter.Operand.Equal, False, Nothing, "SeriesValidasNF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMnf_sv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMnf_sv) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumMnf_sv)
                    Else
                        where = New JoinCondition(ColumnNames.NumMnf_sv, Parameters.NumMnf_sv, "", WhereParameter.Operand.Equal, False, Nothing, "SeriesValidasNF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property SubSerie_sv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.SubSerie_sv) Then
                        where = Me._clause.JoinConditions(ColumnNames.SubSerie_sv)
                    Else
                        where = New JoinCondition(ColumnNames.SubSerie_sv, Parameters.SubSerie_sv, "", WhereParameter.Operand.Equal, False, Nothing, "SeriesValidasNF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_sv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_sv) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_sv)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_sv, Parameters.DataCad_sv, "", WhereParameter.Operand.Equal, False, Nothing, "SeriesValidasNF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_sv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_sv) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_sv)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_sv, Parameters.UsrCad_sv, "", WhereParameter.Operand.Equal, False, Nothing, "SeriesValidasNF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' A list of joins keyed by alias, which the entity registers once through Joins.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each read builds a new JoinClause around the stored join, so cached handles do not carry
        ''' over between reads. Conditions still persist because they live in the stored
        ''' JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' An alias not in the list yields Nothing instead of an error.
                Return Nothing
            End Get
        End Property
    End Class

End Class
