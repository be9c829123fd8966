' Maps the rows of the VendaDistratoParcPgto query source onto a recordset-backed entity built on
' SqlClientEntity. Typed and string properties read and write the current row, LoadAll and
' LoadByPrimaryKey fill the rows from SQL, and the Get*Command overrides build ADO commands from
' the parameter definitions in the nested Parameters class. Nested WhereClause, AggregateClause
' and JoinClause register filter, aggregate and join conditions on the base Query and cache one
' object per column until they are reset. The info-based methods validate a
' VendaDistratoParcPgtoInfo before they add, insert, alter or delete. Delete also removes the
' matching loaded row, and GetInfoData copies the current row back into an info.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Holds its state per instance: QuerySource, the Field slots in fields, and the lazily built
''' Where, Aggregate and Joins helpers. The row cursor is inherited, and almost every member reads
''' or moves it, so property reads depend on which row is current.
''' </summary>
Public MustInherit Class _VendaDistratoParcPgto
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is read by LoadAll, LoadByPrimaryKey, all three command builders and every
        ' where-parameter registration, so changing it here retargets all of them at once.
        Me.QuerySource = "VendaDistratoParcPgto"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' No value needs binding, so Nothing is passed as the parameter dictionary and the base
    ''' LoadFromSql result is returned unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
    End Function

    ''' <summary>
    ''' The arguments arrive in the order of GetPrimaryKeyFields, but the values are added below in
    ''' the order Empresa, Obra, NumVend, NumVhist, Num, NumVdd. This is the same order
    ''' GetDeleteCommand appends its key parameters.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vdpp As Short, ByVal NumVdd_vdpp As Integer, ByVal NumVend_vdpp As Integer, ByVal NumVhist_vdpp As Integer, ByVal Num_vdpp As Short, ByVal Obra_vdpp As String) As Boolean

        ' Each key is a fresh Parameter object from the Parameters class, mapped to the caller's
        ' value.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim whereParameter As String = ""

        parameters.Add(_VendaDistratoParcPgto.Parameters.Empresa_vdpp, Empresa_vdpp)
        parameters.Add(_VendaDistratoParcPgto.Parameters.Obra_vdpp, Obra_vdpp)
        parameters.Add(_VendaDistratoParcPgto.Parameters.NumVend_vdpp, NumVend_vdpp)
        parameters.Add(_VendaDistratoParcPgto.Parameters.NumVhist_vdpp, NumVhist_vdpp)
        parameters.Add(_VendaDistratoParcPgto.Parameters.Num_vdpp, Num_vdpp)
        parameters.Add(_VendaDistratoParcPgto.Parameters.NumVdd_vdpp, NumVdd_vdpp)

        ' The declaration text built from the dictionary goes first, so the SELECT that follows
        ' can refer to the parameters it declares.
        Dim strSqlDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        strSqlDeclaracao &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereParameter

        whereParameter = GetWherePrimaryKey()

        ' The final text is the declaration, then "SELECT * FROM [VendaDistratoParcPgto] WHERE ",
        ' then the key condition from GetWherePrimaryKey.
        Return MyBase.LoadFromSql(strSqlDeclaracao & whereParameter, parameters)

    End Function

    ''' <summary>
    ''' A Static local in an instance method lives as long as the instance. The column-name object
    ''' is therefore built on the first call and the same object is returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendaDistratoParcPgtoColumnNames

        Static _columnNamesCOM As VendaDistratoParcPgtoColumnNames

        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New VendaDistratoParcPgtoColumnNames()
        Return _columnNamesCOM

    End Function

    ''' <summary>
    ''' Each typed property passes its own slot from fields, together with the column name, to the
    ''' base GetField, and then reads or writes the current row. Value-typed properties cannot show
    ''' a null column; the s_ string properties exist to tell null apart from a value.
    ''' </summary>
    Public Overridable Property Empresa_vdpp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vdpp, "Empresa_vdpp"))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vdpp, "Empresa_vdpp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter is declared as VarChar with size 5.
    ''' </summary>
    Public Overridable Property Obra_vdpp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vdpp, "Obra_vdpp"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_vdpp, "Obra_vdpp"), value)
        End Set
    End Property

    ''' <summary>
    ''' One of the six key columns. It is bound third in both CreateParameters and GetDeleteCommand.
    ''' </summary>
    Public Overridable Property NumVend_vdpp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vdpp, "NumVend_vdpp"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vdpp, "NumVend_vdpp"), value)
        End Set
    End Property

    Public Overridable Property NumVhist_vdpp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_vdpp, "NumVhist_vdpp"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVhist_vdpp, "NumVhist_vdpp"), value)
        End Set
    End Property

    Public Overridable Property Num_vdpp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_vdpp, "Num_vdpp"))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Num_vdpp, "Num_vdpp"), value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull rejects an info whose DataVenc_vdpp equals the midnight literal it
    ''' compares against.
    ''' </summary>
    Public Overridable Property DataVenc_vdpp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVenc_vdpp, "DataVenc_vdpp"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVenc_vdpp, "DataVenc_vdpp"), value)
        End Set
    End Property

    ''' <summary>
    ''' This is the only column whose parameter is built from an ADO DataTypeEnum value rather than
    ''' SqlDbType.
    ''' </summary>
    Public Overridable Property ValParc_vdpp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValParc_vdpp, "ValParc_vdpp"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValParc_vdpp, "ValParc_vdpp"), value)
        End Set
    End Property

    ''' <summary>
    ''' NumVdd_vdpp is the last key parameter appended in CreateParameters and GetDeleteCommand, but
    ''' the second name in GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Property NumVdd_vdpp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVdd_vdpp, "NumVdd_vdpp"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVdd_vdpp, "NumVdd_vdpp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The string view maps a null column to String.Empty and back. Setting "12" converts it
    ''' through SetShortAsString and stores 12 through the typed setter. Setting "" marks the column
    ''' null, and reading it afterwards gives "" rather than a number.
    ''' </summary>
    Public Overridable Property s_Empresa_vdpp() As String
        Get
            If Me.IsColumnNull("Empresa_vdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vdpp, "Empresa_vdpp"))
            End If
        End Get
        Set(value As String)
            ' VB string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
            ' makes the column null.
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_vdpp")
            Else
                Me.Empresa_vdpp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text passes through SetStringAsString before it reaches the typed Obra_vdpp
    ''' setter, so any length or format handling there applies.
    ''' </summary>
    Public Overridable Property s_Obra_vdpp() As String
        Get
            If Me.IsColumnNull("Obra_vdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vdpp, "Obra_vdpp"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Obra_vdpp")
            Else
                Me.Obra_vdpp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping as s_Empresa_vdpp, with Integer conversion through
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumVend_vdpp() As String
        Get
            If Me.IsColumnNull("NumVend_vdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vdpp, "NumVend_vdpp"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumVend_vdpp")
            Else
                Me.NumVend_vdpp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVhist_vdpp() As String
        Get
            If Me.IsColumnNull("NumVhist_vdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_vdpp, "NumVhist_vdpp"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumVhist_vdpp")
            Else
                Me.NumVhist_vdpp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Num_vdpp is a Short, so text goes through SetShortAsString just as it does for Empresa_vdpp.
    ''' </summary>
    Public Overridable Property s_Num_vdpp() As String
        Get
            If Me.IsColumnNull("Num_vdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_vdpp, "Num_vdpp"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Num_vdpp")
            Else
                Me.Num_vdpp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is turned into a DateTime by SetDateTimeAsString, so the accepted text format is
    ''' whatever that base conversion takes.
    ''' </summary>
    Public Overridable Property s_DataVenc_vdpp() As String
        Get
            If Me.IsColumnNull("DataVenc_vdpp") Then
                Return String.Empty
            Else
                ' Reading formats the stored date through GetDateTimeAsString, which is not
                ' necessarily the same text that was assigned.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVenc_vdpp, "DataVenc_vdpp"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataVenc_vdpp")
            Else
                Me.DataVenc_vdpp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The amount round-trips through GetDoubleAsString and SetDoubleAsString, and an empty string
    ''' stands for a null amount.
    ''' </summary>
    Public Overridable Property s_ValParc_vdpp() As String
        Get
            If Me.IsColumnNull("ValParc_vdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValParc_vdpp, "ValParc_vdpp"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValParc_vdpp")
            Else
                Me.ValParc_vdpp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping for the last key column, using Integer conversion.
    ''' </summary>
    Public Overridable Property s_NumVdd_vdpp() As String
        Get
            If Me.IsColumnNull("NumVdd_vdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVdd_vdpp, "NumVdd_vdpp"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumVdd_vdpp")
            Else
                Me.NumVdd_vdpp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Built once per entity. The same WhereClause and its cached parameters are returned until
    ''' WhereClauseReset clears them.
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
    ''' Built once per entity, like Where. Its cached aggregate parameters persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the column list and the placeholder list in a single pass over the same parameters,
    ''' so both lists always have the same length and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlInsert As StringBuilder = New StringBuilder()
        Dim sqlParams As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' A parameter's name minus "@" is taken as its column name, so "@Empresa_vdpp" adds
        ' "[Empresa_vdpp],".
        For Each p As Parameter In cmd.Parameters
            sqlInsert.Append("[")
            sqlInsert.Append(p.Name.Replace("@", ""))
            sqlInsert.Append("],")

            ' The placeholders are positional "?" markers, so values bind by position. The order
            ' in CreateParameters is therefore also the column order of the INSERT.
            sqlParams.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the eight
        ' parameters the text is INSERT INTO [VendaDistratoParcPgto]
        ' ([Empresa_vdpp],...,[NumVdd_vdpp]) VALUES (?,?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlParams.ToString(0, sqlParams.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all eight parameters, then leaves the UPDATE text to the base GetSQLUpdate, which
    ''' works from that same parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' Only the six key parameters are appended, because the DELETE needs nothing but the key
    ''' condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlDeclaracao As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.Empresa_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.Obra_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.NumVend_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.NumVhist_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.Num_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.NumVdd_vdpp)

        ' This assignment replaces any earlier text with the parameter declaration, and the next
        ' line appends the DELETE after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. Each Parameters getter creates a new object, so
    ''' every command gets its own parameters in this fixed order. A new column must be added here
    ''' as well as in Parameters, ColumnNames and MyFields, and it needs its own properties.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.Empresa_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.Obra_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.NumVend_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.NumVhist_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.Num_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.DataVenc_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.ValParc_vdpp)
        cmd.Parameters.Append(_VendaDistratoParcPgto.Parameters.NumVdd_vdpp)

    End Sub

    ''' <summary>
    ''' New String(5) declares an upper bound of 5, which gives six slots for the six key columns.
    ''' The names are listed in a different order from the one CreateParameters appends them in.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String(5) {"Empresa_vdpp", "NumVdd_vdpp", "NumVend_vdpp", "NumVhist_vdpp", "Num_vdpp", "Obra_vdpp"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. It returns
    ''' nothing, and the caller reads the row afterwards through the properties.
    ''' </summary>
    Public Sub Item([Index] As Integer)

        ' An Index at or beyond RowCount steps forward one time fewer than there are rows,
        ' which leaves the cursor on the last row.
        If [Index] >= Me.RowCount Then

            Me.Rewind()

            'Loop "RowCount"
            For count As Integer = 0 To Me.RowCount - 2

                Me.MoveNext()
            Next

        Else
            ' Index 2 rewinds and calls MoveNext twice, which ends on the third row. Index 0 and
            ' any negative Index fall to the plain Rewind below, which leaves the cursor on the
            ' first row.
            If [Index] > 0 Then

                Me.Rewind()

                For count As Integer = 0 To [Index] - 1

                    Me.MoveNext()
                Next

            Else
                Me.Rewind()
            End If

        End If
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Keeps at most one cached WhereParameter per column. The first read of a column property
    ''' registers a parameter through TearOff, and later reads return that same object, so setting
    ''' its value twice changes one condition instead of adding two.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per clause. It is stateless apart from its back-reference, so
        ''' WhereClauseReset does not need to clear it.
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
        ''' The first read registers an equality condition on the entity's Query, and later reads
        ''' return the cached object without registering again.
        ''' </summary>
        Public ReadOnly Property Empresa_vdpp() As WhereParameter
            Get
                If _Empresa_vdpp_W Is Nothing Then
                    _Empresa_vdpp_W = TearOff.Empresa_vdpp
                End If

                Return _Empresa_vdpp_W
            End Get
        End Property

        Public ReadOnly Property Obra_vdpp() As WhereParameter
            Get
                If _Obra_vdpp_W Is Nothing Then
                    _Obra_vdpp_W = TearOff.Obra_vdpp
                End If

                Return _Obra_vdpp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vdpp() As WhereParameter
            Get
                If _NumVend_vdpp_W Is Nothing Then
                    _NumVend_vdpp_W = TearOff.NumVend_vdpp
                End If

                Return _NumVend_vdpp_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdpp() As WhereParameter
            Get
                If _NumVhist_vdpp_W Is Nothing Then
                    _NumVhist_vdpp_W = TearOff.NumVhist_vdpp
                End If

                Return _NumVhist_vdpp_W
            End Get
        End Property

        Public ReadOnly Property Num_vdpp() As WhereParameter
            Get
                If _Num_vdpp_W Is Nothing Then
                    _Num_vdpp_W = TearOff.Num_vdpp
                End If

                Return _Num_vdpp_W
            End Get
        End Property

        Public ReadOnly Property DataVenc_vdpp() As WhereParameter
            Get
                If _DataVenc_vdpp_W Is Nothing Then
                    _DataVenc_vdpp_W = TearOff.DataVenc_vdpp
                End If

                Return _DataVenc_vdpp_W
            End Get
        End Property

        Public ReadOnly Property ValParc_vdpp() As WhereParameter
            Get
                If _ValParc_vdpp_W Is Nothing Then
                    _ValParc_vdpp_W = TearOff.ValParc_vdpp
                End If

                Return _ValParc_vdpp_W
            End Get
        End Property

        Public ReadOnly Property NumVdd_vdpp() As WhereParameter
            Get
                If _NumVdd_vdpp_W Is Nothing Then
                    _NumVdd_vdpp_W = TearOff.NumVdd_vdpp
                End If

                Return _NumVdd_vdpp_W
            End Get
        End Property


        ''' <summary>
        ''' Setting the caches to Nothing is what makes the next property read register a new
        ''' parameter through TearOff. FlushWhereParameters is called on the entity's Query at the
        ''' same time, so the query side is reset together with the caches.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_vdpp_W = Nothing

            _Obra_vdpp_W = Nothing

            _NumVend_vdpp_W = Nothing

            _NumVhist_vdpp_W = Nothing

            _Num_vdpp_W = Nothing

            _DataVenc_vdpp_W = Nothing

            _ValParc_vdpp_W = Nothing

            _NumVdd_vdpp_W = Nothing

            _entity.Query.FlushWhereParameters()

        End Sub


        ''' <summary>
        ''' Each cache stays Nothing until its property is first read and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_vdpp_W As WhereParameter = Nothing
        Private _Obra_vdpp_W As WhereParameter = Nothing
        Private _NumVend_vdpp_W As WhereParameter = Nothing
        Private _NumVhist_vdpp_W As WhereParameter = Nothing
        Private _Num_vdpp_W As WhereParameter = Nothing
        Private _DataVenc_vdpp_W As WhereParameter = Nothing
        Private _ValParc_vdpp_W As WhereParameter = Nothing
        Private _NumVdd_vdpp_W As WhereParameter = Nothing

        ''' <summary>
        ''' _entity is the entity whose Query receives each registered condition, keyed by its
        ''' QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each getter builds a new equality WhereParameter, registers it on the entity's Query
        ''' under QuerySource and returns it. Nothing is cached, so two reads of DataVenc_vdpp add
        ''' two separate conditions on that column, which the cached WhereClause properties never
        ''' do.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_vdpp() As WhereParameter
                Get
                    ' The ColumnNames constant names the column, and a fresh Parameters getter
                    ' supplies the typed parameter that will carry the compared value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vdpp, Parameters.Empresa_vdpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reads the private _entity of the enclosing WhereClause, which a nested class may do
            ''' in VB.
            ''' </summary>
            Public ReadOnly Property Obra_vdpp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vdpp, Parameters.Obra_vdpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdpp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vdpp, Parameters.NumVend_vdpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdpp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vdpp, Parameters.NumVhist_vdpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_vdpp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vdpp, Parameters.Num_vdpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_vdpp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVenc_vdpp, Parameters.DataVenc_vdpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValParc_vdpp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValParc_vdpp, Parameters.ValParc_vdpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVdd_vdpp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVdd_vdpp, Parameters.NumVdd_vdpp, WhereParameter.Operand.Equal)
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
    ''' Mirrors WhereClause for aggregates. There is one cached AggregateParameter per column,
    ''' registered on the first read of its property.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per clause and never cleared, because it only holds the back-reference to
        ''' this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers through TearOff, and later reads return the same
        ''' AggregateParameter so its settings accumulate on one object.
        ''' </summary>
        Public ReadOnly Property Empresa_vdpp() As AggregateParameter
            Get
                If _Empresa_vdpp_W Is Nothing Then
                    _Empresa_vdpp_W = TearOff.Empresa_vdpp
                End If
                Return _Empresa_vdpp_W
            End Get
        End Property

        Public ReadOnly Property Obra_vdpp() As AggregateParameter
            Get
                If _Obra_vdpp_W Is Nothing Then
                    _Obra_vdpp_W = TearOff.Obra_vdpp
                End If
                Return _Obra_vdpp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vdpp() As AggregateParameter
            Get
                If _NumVend_vdpp_W Is Nothing Then
                    _NumVend_vdpp_W = TearOff.NumVend_vdpp
                End If
                Return _NumVend_vdpp_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdpp() As AggregateParameter
            Get
                If _NumVhist_vdpp_W Is Nothing Then
                    _NumVhist_vdpp_W = TearOff.NumVhist_vdpp
                End If
                Return _NumVhist_vdpp_W
            End Get
        End Property

        Public ReadOnly Property Num_vdpp() As AggregateParameter
            Get
                If _Num_vdpp_W Is Nothing Then
                    _Num_vdpp_W = TearOff.Num_vdpp
                End If
                Return _Num_vdpp_W
            End Get
        End Property

        Public ReadOnly Property DataVenc_vdpp() As AggregateParameter
            Get
                If _DataVenc_vdpp_W Is Nothing Then
                    _DataVenc_vdpp_W = TearOff.DataVenc_vdpp
                End If
                Return _DataVenc_vdpp_W
            End Get
        End Property

        Public ReadOnly Property ValParc_vdpp() As AggregateParameter
            Get
                If _ValParc_vdpp_W Is Nothing Then
                    _ValParc_vdpp_W = TearOff.ValParc_vdpp
                End If
                Return _ValParc_vdpp_W
            End Get
        End Property

        Public ReadOnly Property NumVdd_vdpp() As AggregateParameter
            Get
                If _NumVdd_vdpp_W Is Nothing Then
                    _NumVdd_vdpp_W = TearOff.NumVdd_vdpp
                End If
                Return _NumVdd_vdpp_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached aggregate parameter and calls FlushAggregateParameters, so the next
        ''' property read registers a new parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_vdpp_W = Nothing

            _Obra_vdpp_W = Nothing

            _NumVend_vdpp_W = Nothing

            _NumVhist_vdpp_W = Nothing

            _Num_vdpp_W = Nothing

            _DataVenc_vdpp_W = Nothing

            _ValParc_vdpp_W = Nothing

            _NumVdd_vdpp_W = Nothing

            _entity.Query.FlushAggregateParameters()

        End Sub


        Private _Empresa_vdpp_W As AggregateParameter = Nothing
        Private _Obra_vdpp_W As AggregateParameter = Nothing
        Private _NumVend_vdpp_W As AggregateParameter = Nothing
        Private _NumVhist_vdpp_W As AggregateParameter = Nothing
        Private _Num_vdpp_W As AggregateParameter = Nothing
        Private _DataVenc_vdpp_W As AggregateParameter = Nothing
        Private _ValParc_vdpp_W As AggregateParameter = Nothing
        Private _NumVdd_vdpp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' _entity is the entity whose Query collects the aggregate parameters.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter


        ''' <summary>
        ''' Each getter creates and registers a new AggregateParameter on every read. Unlike the
        ''' where tear-off, registration passes no QuerySource.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_vdpp() As AggregateParameter
                Get
                    ' Despite its name, where holds an aggregate parameter here.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vdpp, Parameters.Empresa_vdpp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vdpp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vdpp, Parameters.Obra_vdpp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdpp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vdpp, Parameters.NumVend_vdpp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdpp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vdpp, Parameters.NumVhist_vdpp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_vdpp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vdpp, Parameters.Num_vdpp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_vdpp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVenc_vdpp, Parameters.DataVenc_vdpp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValParc_vdpp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValParc_vdpp, Parameters.ValParc_vdpp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVdd_vdpp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVdd_vdpp, Parameters.NumVdd_vdpp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. Conditions live in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column text, so they outlast any single JoinClause
    ''' instance.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built over the JoinParameter itself, not this clause, so it reads and
        ''' writes the same dictionary as AddJoinCondition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Forwards to the JoinParameter and adds ColumnName to the columns taken from the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the cached conditions together. If only the caches were
        ''' cleared, the property getters would find the old conditions again through the TearOff
        ''' dictionary lookup.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_vdpp_J = Nothing
            _Obra_vdpp_J = Nothing
            _NumVend_vdpp_J = Nothing
            _NumVhist_vdpp_J = Nothing
            _Num_vdpp_J = Nothing
            _DataVenc_vdpp_J = Nothing
            _ValParc_vdpp_J = Nothing
            _NumVdd_vdpp_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds a dictionary key from the column and returns the existing condition when that key
        ''' is already present. On a repeated call the Operand argument is therefore ignored and the
        ''' first condition's operand stays.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim strColumnName As String

            ' With no source clause the key is the bare column text, for example "Num_vdpp". That
            ' equals ColumnNames.Num_vdpp, so AddJoinCondition(Nothing, Parameters.Num_vdpp) and
            ' the Num_vdpp property share one condition.
            If (FromJoinClause Is Nothing) Then
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is "vd" and the parameter "@Num_vdpp",
                ' the key becomes "[vd].[Num_vdpp]".
                strColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim result As JoinCondition

            If (_joinparameter.JoinConditions.ContainsKey(strColumnName)) Then
                result = Me._joinparameter.JoinConditions(strColumnName)
            Else
                ' A new condition gets an empty string and two Nothing arguments, while the
                ' tear-off getters pass the query source name as the last argument.
                result = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(result)
            End If

            Return result

        End Function


        ''' <summary>
        ''' The cache belongs to this JoinClause instance. JoinsProxy builds a new JoinClause on
        ''' each indexer call, but the tear-off's dictionary lookup still returns the condition
        ''' already stored there.
        ''' </summary>
        Public ReadOnly Property Empresa_vdpp() As JoinCondition
            Get
                If _Empresa_vdpp_J Is Nothing Then
                    _Empresa_vdpp_J = TearOff.Empresa_vdpp
                End If
                Return _Empresa_vdpp_J
            End Get
        End Property

        Public ReadOnly Property Obra_vdpp() As JoinCondition
            Get
                If _Obra_vdpp_J Is Nothing Then
                    _Obra_vdpp_J = TearOff.Obra_vdpp
                End If
                Return _Obra_vdpp_J
            End Get
        End Property

        Public ReadOnly Property NumVend_vdpp() As JoinCondition
            Get
                If _NumVend_vdpp_J Is Nothing Then
                    _NumVend_vdpp_J = TearOff.NumVend_vdpp
                End If
                Return _NumVend_vdpp_J
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdpp() As JoinCondition
            Get
                If _NumVhist_vdpp_J Is Nothing Then
                    _NumVhist_vdpp_J = TearOff.NumVhist_vdpp
                End If
                Return _NumVhist_vdpp_J
            End Get
        End Property

        Public ReadOnly Property Num_vdpp() As JoinCondition
            Get
                If _Num_vdpp_J Is Nothing Then
                    _Num_vdpp_J = TearOff.Num_vdpp
                End If
                Return _Num_vdpp_J
            End Get
        End Property

        Public ReadOnly Property DataVenc_vdpp() As JoinCondition
            Get
                If _DataVenc_vdpp_J Is Nothing Then
                    _DataVenc_vdpp_J = TearOff.DataVenc_vdpp
                End If
                Return _DataVenc_vdpp_J
            End Get
        End Property

        Public ReadOnly Property ValParc_vdpp() As JoinCondition
            Get
                If _ValParc_vdpp_J Is Nothing Then
                    _ValParc_vdpp_J = TearOff.ValParc_vdpp
                End If
                Return _ValParc_vdpp_J
            End Get
        End Property

        Public ReadOnly Property NumVdd_vdpp() As JoinCondition
            Get
                If _NumVdd_vdpp_J Is Nothing Then
                    _NumVdd_vdpp_J = TearOff.NumVdd_vdpp
                End If
                Return _NumVdd_vdpp_J
            End Get
        End Property


        ''' <summary>
        ''' Per-instance caches for the join conditions, cleared only by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_vdpp_J As JoinCondition = Nothing
        Private _Obra_vdpp_J As JoinCondition = Nothing
        Private _NumVend_vdpp_J As JoinCondition = Nothing
        Private _NumVhist_vdpp_J As JoinCondition = Nothing
        Private _Num_vdpp_J As JoinCondition = Nothing
        Private _DataVenc_vdpp_J As JoinCondition = Nothing
        Private _ValParc_vdpp_J As JoinCondition = Nothing
        Private _NumVdd_vdpp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each getter looks up its column in JoinConditions and returns the stored condition if
        ''' there is one. Otherwise it creates an equality condition that carries
        ''' "VendaDistratoParcPgto" as its last argument and adds it, so repeated reads never add
        ''' duplicates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_vdpp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key is the ColumnNames constant, the same bare text that
                    ' AddJoinCondition uses when it has no source clause.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vdpp) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_vdpp)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_vdpp, Parameters.Empresa_vdpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParcPgto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vdpp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vdpp) Then
                        where = _clause.JoinConditions(ColumnNames.Obra_vdpp)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_vdpp, Parameters.Obra_vdpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParcPgto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdpp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vdpp) Then
                        where = _clause.JoinConditions(ColumnNames.NumVend_vdpp)
                    Else
                        where = New JoinCondition(ColumnNames.NumVend_vdpp, Parameters.NumVend_vdpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParcPgto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdpp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_vdpp) Then
                        where = _clause.JoinConditions(ColumnNames.NumVhist_vdpp)
                    Else
                        where = New JoinCondition(ColumnNames.NumVhist_vdpp, Parameters.NumVhist_vdpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParcPgto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_vdpp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_vdpp) Then
                        where = _clause.JoinConditions(ColumnNames.Num_vdpp)
                    Else
                        where = New JoinCondition(ColumnNames.Num_vdpp, Parameters.Num_vdpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParcPgto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_vdpp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataVenc_vdpp) Then
                        where = _clause.JoinConditions(ColumnNames.DataVenc_vdpp)
                    Else
                        where = New JoinCondition(ColumnNames.DataVenc_vdpp, Parameters.DataVenc_vdpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParcPgto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValParc_vdpp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValParc_vdpp) Then
                        where = _clause.JoinConditions(ColumnNames.ValParc_vdpp)
                    Else
                        where = New JoinCondition(ColumnNames.ValParc_vdpp, Parameters.ValParc_vdpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParcPgto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVdd_vdpp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVdd_vdpp) Then
                        where = _clause.JoinConditions(ColumnNames.NumVdd_vdpp)
                    Else
                        where = New JoinCondition(ColumnNames.NumVdd_vdpp, Parameters.NumVdd_vdpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParcPgto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The default indexer hands out JoinClause wrappers over the JoinParameter entries already
    ''' held by the inherited list.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause for a known alias and Nothing otherwise. Joins("x").Num_vdpp
        ''' therefore raises a NullReferenceException when "x" is not in the list.
        ''' </summary>
        Public Default ReadOnly Property item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins registers the proxy with the base Query only once, when it is created.
                ' Joins added through this proxy are the ones that Query holds.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region

#Region "Validação"
    ''' <summary>
    ''' The single validation step used by AddNew, Insert and Alter. A bare Throw rethrows the
    ''' original exception with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(objVendaDistratoParcPgtoInfo As VendaDistratoParcPgtoInfo)


        Try
            'Verifica se existem campos requeridos que não foram preenchidos.
            ValidaDadosNotNull(objVendaDistratoParcPgtoInfo)


        Catch ex As Exception
            'Re-throw to calling function...

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_vdpp As Short, ByVal NumVdd_vdpp As Integer, ByVal NumVend_vdpp As Integer, ByVal NumVhist_vdpp As Integer, ByVal Num_vdpp As Short, ByVal Obra_vdpp As String)


    End Sub

    ''' <summary>
    ''' Collects the name of every failing column before throwing, so one exception reports all
    ''' problems at once. Only Obra_vdpp and DataVenc_vdpp are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objVendaDistratoParcPgtoInfo As VendaDistratoParcPgtoInfo)


        Dim strMensagemErro As String = ""

        Try
            ' Only Nothing fails here. An empty Obra_vdpp string passes, because Is Nothing tests
            ' the reference rather than the text.
            If objVendaDistratoParcPgtoInfo.Obra_vdpp Is Nothing Then

                strMensagemErro = strMensagemErro + "Obra_vdpp,"
            End If
            ' Only a date equal to this midnight literal is flagged as missing. Any other date
            ' passes.
            If objVendaDistratoParcPgtoInfo.DataVenc_vdpp = "#12:00:00 AM#" Then

                strMensagemErro = strMensagemErro + "DataVenc_vdpp,"
            End If

            ' With both fields missing the message is "Obra_vdpp,DataVenc_vdpp,", trailing comma
            ' included. It is passed as the second argument of ExceptionValoresInvalidos, with ""
            ' as the first.
            If strMensagemErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagemErro)
            End If

        Catch ex As Exception
            'Re-throw to calling function...

            Throw

        End Try

    End Sub

#End Region

#Region "Adiciona Infos"
    ''' <summary>
    ''' Writes an info into the loaded rows. If a row with the same key is present it is reused;
    ''' otherwise a new row is added. Validation runs before any row is added or moved to, so an
    ''' invalid info leaves the rows as they were.
    ''' </summary>
    Public Overloads Sub AddNew(objVendaDistratoParcPgtoInfo As VendaDistratoParcPgtoInfo)
        Try

            'Valida dados do objeto.
            ValidaDados(objVendaDistratoParcPgtoInfo)

            ' With rows loaded, FindByPrimaryKey positions the default view, and an EOF result
            ' means no row has that key.
            If MyBase.RowCount <> 0 Then

                'Se já existir um registro idêntico.
                'Ao invés de criar um novo registro, recupera o que já existe
                MyBase.FindByPrimaryKey(objVendaDistratoParcPgtoInfo)

                'Não exite ainda
                If Me.DefaultView.EOF Then
                    'Então será criado um novo registro...
                    MyBase.AddNew()
                End If

            Else

                'Cria novo registro!
                MyBase.AddNew()

            End If

            ' These assignments go to whatever row is now current, either the new row or the row
            ' that was found. A found row therefore has its date and amount overwritten, and its
            ' key fields are written again with the same values.
            Me.Empresa_vdpp = objVendaDistratoParcPgtoInfo.Empresa_vdpp
            Me.Obra_vdpp = objVendaDistratoParcPgtoInfo.Obra_vdpp
            Me.NumVend_vdpp = objVendaDistratoParcPgtoInfo.NumVend_vdpp
            Me.NumVhist_vdpp = objVendaDistratoParcPgtoInfo.NumVhist_vdpp
            Me.Num_vdpp = objVendaDistratoParcPgtoInfo.Num_vdpp
            Me.DataVenc_vdpp = objVendaDistratoParcPgtoInfo.DataVenc_vdpp
            Me.ValParc_vdpp = objVendaDistratoParcPgtoInfo.ValParc_vdpp
            Me.NumVdd_vdpp = objVendaDistratoParcPgtoInfo.NumVdd_vdpp

        Catch ex As Exception
            'Re-throw to calling function...

            Throw

        End Try
    End Sub
#End Region

#Region "Alterar Info"
    ''' <summary>
    ''' Validation runs first, so an info with a missing Obra_vdpp or DataVenc_vdpp never reaches
    ''' the base Insert.
    ''' </summary>
    Public Sub Insert(objVendaDistratoParcPgtoInfo As VendaDistratoParcPgtoInfo)

        Try

            'Valida dados do objeto.
            ValidaDados(objVendaDistratoParcPgtoInfo)

            MyBase.Insert(objVendaDistratoParcPgtoInfo)

        Catch ex As Exception
            'Re-throw to calling function...

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then hand the info to the base Alter.
    ''' </summary>
    Public Sub Alter(objVendaDistratoParcPgtoInfo As VendaDistratoParcPgtoInfo)

        Try

            'Valida dados do objeto.
            ValidaDados(objVendaDistratoParcPgtoInfo)

            MyBase.Alter(objVendaDistratoParcPgtoInfo)

        Catch ex As Exception
            'Re-throw to calling function...

            Throw

        End Try

    End Sub
#End Region

#Region "Deleta Info"
    ''' <summary>
    ''' Builds an info holding only the six key values, with DataVenc_vdpp and ValParc_vdpp left at
    ''' their defaults. Delete(info) never calls ValidaDados, so those defaults are not rejected.
    ''' Going through Me.Delete rather than MyBase.Delete also removes the loaded row.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_vdpp As Short, ByVal NumVdd_vdpp As Integer, ByVal NumVend_vdpp As Integer, ByVal NumVhist_vdpp As Integer, ByVal Num_vdpp As Short, ByVal Obra_vdpp As String)


        Try
            ValidaDELETE(Empresa_vdpp, NumVdd_vdpp, NumVend_vdpp, NumVhist_vdpp, Num_vdpp, Obra_vdpp)

            Dim objVendaDistratoParcPgtoInfo As VendaDistratoParcPgtoInfo = New VendaDistratoParcPgtoInfo()
            objVendaDistratoParcPgtoInfo.Empresa_vdpp = Empresa_vdpp
            objVendaDistratoParcPgtoInfo.Obra_vdpp = Obra_vdpp
            objVendaDistratoParcPgtoInfo.NumVend_vdpp = NumVend_vdpp
            objVendaDistratoParcPgtoInfo.NumVhist_vdpp = NumVhist_vdpp
            objVendaDistratoParcPgtoInfo.Num_vdpp = Num_vdpp
            objVendaDistratoParcPgtoInfo.NumVdd_vdpp = NumVdd_vdpp
            Me.Delete(objVendaDistratoParcPgtoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base and then mirrors the removal in the loaded rows, so the in-memory
    ''' set matches without a reload.
    ''' </summary>
    Public Sub Delete(objVendaDistratoParcPgtoInfo As VendaDistratoParcPgtoInfo)

        Dim _objVendaDistratoParcPgto As VendaDistratoParcPgto = New VendaDistratoParcPgto()

        Try

            ValidaDELETE(objVendaDistratoParcPgtoInfo.Empresa_vdpp, objVendaDistratoParcPgtoInfo.NumVdd_vdpp, objVendaDistratoParcPgtoInfo.NumVend_vdpp, objVendaDistratoParcPgtoInfo.NumVhist_vdpp, objVendaDistratoParcPgtoInfo.Num_vdpp, objVendaDistratoParcPgtoInfo.Obra_vdpp)

            MyBase.Delete(objVendaDistratoParcPgtoInfo)
            ' The loaded rows are searched only when some are present. With zero rows there is
            ' nothing to remove.
            If MyBase.RowCount <> 0 Then

                'Armazena posicao corrente e filtro 
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate info carrying only the six key fields is what gets passed to
                ' FindByPrimaryKey.
                Dim objVendaDistratoParcPgtoPK As VendaDistratoParcPgtoInfo = New VendaDistratoParcPgtoInfo()
                objVendaDistratoParcPgtoPK.Empresa_vdpp = objVendaDistratoParcPgtoInfo.Empresa_vdpp
                objVendaDistratoParcPgtoPK.Obra_vdpp = objVendaDistratoParcPgtoInfo.Obra_vdpp
                objVendaDistratoParcPgtoPK.NumVend_vdpp = objVendaDistratoParcPgtoInfo.NumVend_vdpp
                objVendaDistratoParcPgtoPK.NumVhist_vdpp = objVendaDistratoParcPgtoInfo.NumVhist_vdpp
                objVendaDistratoParcPgtoPK.Num_vdpp = objVendaDistratoParcPgtoInfo.Num_vdpp
                objVendaDistratoParcPgtoPK.NumVdd_vdpp = objVendaDistratoParcPgtoInfo.NumVdd_vdpp
                MyBase.FindByPrimaryKey(objVendaDistratoParcPgtoPK)
                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so only the found row is deleted and
                    ' accepted, and pending changes on other rows are left alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                'desempilha filtro e posicao corrente
                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            'Re-throw to calling function...

            Throw

        End Try

    End Sub
#End Region

#Region "Captura Info"
    ''' <summary>
    ''' Returns a new info on every call, filled from the current row. Changing it does not touch
    ''' the row; write it back through AddNew or Alter.
    ''' </summary>
    Public Function GetInfoData() As VendaDistratoParcPgtoInfo
        Dim retorno As VendaDistratoParcPgtoInfo = New VendaDistratoParcPgtoInfo()
        ' Fields are copied only when the view is at neither BOF nor EOF, which means it has
        ' a current row. Otherwise a new info with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            retorno.Empresa_vdpp = Me.Empresa_vdpp
            retorno.Obra_vdpp = Me.Obra_vdpp
            retorno.NumVend_vdpp = Me.NumVend_vdpp
            retorno.NumVhist_vdpp = Me.NumVhist_vdpp
            retorno.Num_vdpp = Me.Num_vdpp
            retorno.DataVenc_vdpp = Me.DataVenc_vdpp
            retorno.ValParc_vdpp = Me.ValParc_vdpp
            retorno.NumVdd_vdpp = Me.NumVdd_vdpp

        End If
        Return retorno
    End Function
#End Region

    ''' <summary>
    ''' One Field slot per column, passed to the base GetField by every typed property.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Backing fields for Where and Aggregate, built on first read and kept for the life of the
    ''' entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Each getter builds a new Parameter on every call, so no parameter object is shared between
    ''' commands or dictionaries. Names carry "@", which GetInsertCommand and AddJoinCondition strip
    ''' to get the column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_vdpp As Parameter
            Get
                ' Size 0 is passed for the fixed-size types. Only Obra_vdpp gives an explicit
                ' size.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Empresa_vdpp", System.Data.SqlDbType.SmallInt, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Obra_vdpp As Parameter
            Get
                ' Obra_vdpp is declared as VarChar with size 5.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Obra_vdpp", System.Data.SqlDbType.VarChar, 5)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_vdpp As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumVend_vdpp", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumVhist_vdpp As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumVhist_vdpp", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Num_vdpp As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Num_vdpp", System.Data.SqlDbType.SmallInt, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property DataVenc_vdpp As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@DataVenc_vdpp", System.Data.SqlDbType.DateTime, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValParc_vdpp As Parameter
            Get
                ' Unlike the others, this one uses ADO DataTypeEnum.adDouble with 18 and a further
                ' Short argument 2S.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValParc_vdpp", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumVdd_vdpp As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumVdd_vdpp", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property

    End Class
    ''' <summary>
    ''' These constants are the column keys used by the where, aggregate and join tear-offs. Each
    ''' must equal its parameter name without "@" for join lookups to match
    ''' AddJoinCondition(Nothing, ...).
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_vdpp As String = "Empresa_vdpp"
        Public Const Obra_vdpp As String = "Obra_vdpp"
        Public Const NumVend_vdpp As String = "NumVend_vdpp"
        Public Const NumVhist_vdpp As String = "NumVhist_vdpp"
        Public Const Num_vdpp As String = "Num_vdpp"
        Public Const DataVenc_vdpp As String = "DataVenc_vdpp"
        Public Const ValParc_vdpp As String = "ValParc_vdpp"
        Public Const NumVdd_vdpp As String = "NumVdd_vdpp"

    End Class


    ''' <summary>
    ''' ComClass exposes these read-only properties to COM clients. Each returns the same text as
    ''' the matching ColumnNames constant, and the instance is handed out by ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class VendaDistratoParcPgtoColumnNames
#Region "Columns"

        Public ReadOnly Property Empresa_vdpp() As String
            Get
                Return "Empresa_vdpp"
            End Get
        End Property

        Public ReadOnly Property Obra_vdpp() As String
            Get
                Return "Obra_vdpp"
            End Get
        End Property

        Public ReadOnly Property NumVend_vdpp() As String
            Get
                Return "NumVend_vdpp"
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdpp() As String
            Get
                Return "NumVhist_vdpp"
            End Get
        End Property

        Public ReadOnly Property Num_vdpp() As String
            Get
                Return "Num_vdpp"
            End Get
        End Property

        Public ReadOnly Property DataVenc_vdpp() As String
            Get
                Return "DataVenc_vdpp"
            End Get
        End Property

        Public ReadOnly Property ValParc_vdpp() As String
            Get
                Return "ValParc_vdpp"
            End Get
        End Property

        Public ReadOnly Property NumVdd_vdpp() As String
            Get
                Return "NumVdd_vdpp"
            End Get
        End Property

#End Region
    End Class

    ''' <summary>
    ''' Eight auto-properties that start as Nothing, one slot per column, each passed to GetField
    ''' together with that column's name.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_vdpp As Field
        Public Property Obra_vdpp As Field
        Public Property NumVend_vdpp As Field
        Public Property NumVhist_vdpp As Field
        Public Property Num_vdpp As Field
        Public Property DataVenc_vdpp As Field
        Public Property ValParc_vdpp As Field
        Public Property NumVdd_vdpp As Field

    End Class
End Class
