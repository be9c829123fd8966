' Maps the AnexoOld table onto a SqlClientEntity. Typed properties read and write the current
' row's columns, and the base class runs the commands built here. Parameters supplies one ADO
' parameter per column, used both in the SQL commands and in the query helpers. Where and
' Aggregate hand out lazily created clause objects whose column properties register a condition
' with the entity's Query on first read, and whose Reset methods clear the cached conditions
' together with the Query lists. Insert, update and delete commands take their columns from
' CreateParameters in a fixed order, with Num_anexoold as the identity key filled after an insert
' by SCOPE_IDENTITY.
Imports System.Data.Common
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _AnexoOld
    Inherits SqlClientEntity

    Public Sub New()

        ' QuerySource holds the table name used by LoadAll, LoadByPrimaryKey and the insert,
        ' update and delete commands.
        Me.QuerySource = "AnexoOld"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean

        Dim params As ListDictionary = Nothing

        ' Loads every row. The statement has no parameters, so Nothing is passed for the list.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal num_anexoold As Long) As Boolean

        Dim params As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' The key value goes into the parameter list, and CriaDeclaracaoParametros turns that list
        ' into the text that opens the statement.
        params.Add(_AnexoOld.Parameters.Num_anexoold, num_anexoold)

        Dim sqlStatement As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)

        ' sqlWhere is still empty here, so this text ends at "WHERE ". The key predicate is
        ' appended only when the statement is passed to LoadFromSql.
        sqlStatement += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere

        ' The predicate comes from the base class and has to refer to the same key parameter added
        ' above.
        sqlWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlStatement + sqlWhere, params)

    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, giving the @-prefixed column name,
    ''' SQL type and size. GetInsertCommand strips the @ to get column names, so these names must
    ''' match the table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Arq_anexoold As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Arq_anexoold", SqlDbType.Image, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property Name_anexoold As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Name_anexoold", SqlDbType.VarChar, 512)
            End Get
        End Property

        Public Shared ReadOnly Property Length_anexoold As UAUADODB.Parameter
            Get
                ' Int and BigInt parameters pass size 0, while the binary and text columns give a
                ' length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Length_anexoold", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_anexoold As UAUADODB.Parameter
            Get
                ' BigInt matches the Int64 Num_anexoold property and the Long argument of
                ' LoadByPrimaryKey.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_anexoold", SqlDbType.BigInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds the same names as ColumnNames, but as instance properties of a ComClass, so COM
    ''' clients read them from an object.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class AnexoOldColumnNames
#Region "Public members"

        Public ReadOnly Property Arq_anexoold() As String
            Get
                Return "Arq_anexoold"
            End Get
        End Property

        Public ReadOnly Property Name_anexoold() As String
            Get
                Return "Name_anexoold"
            End Get
        End Property

        Public ReadOnly Property Length_anexoold() As String
            Get
                Return "Length_anexoold"
            End Get
        End Property

        Public ReadOnly Property Num_anexoold() As String
            Get
                Return "Num_anexoold"
            End Get
        End Property

#End Region
    End Class

    ''' <summary>
    ''' The constants are the keys passed to GetField, IsColumnNull, SetColumnNull and the where and
    ''' aggregate parameters. GetIdentityField returns the same text as Num_anexoold.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const Arq_anexoold As String = "Arq_anexoold"
        Public Const Name_anexoold As String = "Name_anexoold"
        Public Const Length_anexoold As String = "Length_anexoold"
        Public Const Num_anexoold As String = "Num_anexoold"

    End Class

#Region "Where Clause"
    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot, together with the column
    ''' name, to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Arq_anexoold As Field
        Public Property Name_anexoold As Field
        Public Property Length_anexoold As Field
        Public Property Num_anexoold As Field

    End Class
#Region "WhereClause"

    ''' <summary>
    ''' Builds query conditions per column. The first read of a column here takes it from TearOff,
    ''' which registers it with the entity's Query. Later reads return the cached parameter, so each
    ''' column has one condition until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

#Region "TearOff's class"

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the cached properties of WhereClause, each read here creates a new
            ''' WhereParameter and adds it to the Query under QuerySource. Reading the same column
            ''' twice therefore adds two conditions.
            ''' </summary>
            Public ReadOnly Property Arq_anexoold() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Arq_anexoold, Parameters.Arq_anexoold)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Name_anexoold() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Name_anexoold, Parameters.Name_anexoold)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Length_anexoold() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Length_anexoold, Parameters.Length_anexoold)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_anexoold() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_anexoold, Parameters.Num_anexoold)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            ''' <summary>
            ''' Back reference through which the tear-off reaches the owning entity's Query and
            ''' QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property Arq_anexoold() As WhereParameter
            Get
                ' Caches the parameter from the first read so that later reads neither create nor
                ' register another one.
                If _Arq_anexoold_W Is Nothing Then
                    _Arq_anexoold_W = TearOff.Arq_anexoold
                End If
                Return _Arq_anexoold_W
            End Get
        End Property

        Public ReadOnly Property Name_anexoold() As WhereParameter
            Get
                If _Name_anexoold_W Is Nothing Then
                    _Name_anexoold_W = TearOff.Name_anexoold
                End If
                Return _Name_anexoold_W
            End Get
        End Property

        Public ReadOnly Property Length_anexoold() As WhereParameter
            Get
                If _Length_anexoold_W Is Nothing Then
                    _Length_anexoold_W = TearOff.Length_anexoold
                End If
                Return _Length_anexoold_W
            End Get
        End Property

        Public ReadOnly Property Num_anexoold() As WhereParameter
            Get
                If _Num_anexoold_W Is Nothing Then
                    _Num_anexoold_W = TearOff.Num_anexoold
                End If
                Return _Num_anexoold_W
            End Get
        End Property

        Private _Arq_anexoold_W As WhereParameter = Nothing
        Private _Name_anexoold_W As WhereParameter = Nothing
        Private _Length_anexoold_W As WhereParameter = Nothing
        Private _Num_anexoold_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the caches leaves old conditions in the Query, and
        ''' flushing only the Query leaves cached parameters that no longer take part, so later
        ''' reads would not register again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Arq_anexoold_W = Nothing
            _Name_anexoold_W = Nothing
            _Length_anexoold_W = Nothing
            _Num_anexoold_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, created on first use and bound to this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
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

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same cache-and-register scheme as WhereClause, but adds parameters to the Query's
    ''' aggregate list, which AggregateClauseReset flushes.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates an AggregateParameter and adds it to the Query, so direct repeated
            ''' reads add repeated aggregates.
            ''' </summary>
            Public ReadOnly Property Arq_anexoold() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Arq_anexoold, Parameters.Arq_anexoold)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Name_anexoold() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Name_anexoold, Parameters.Name_anexoold)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Length_anexoold() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Length_anexoold, Parameters.Length_anexoold)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_anexoold() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_anexoold, Parameters.Num_anexoold)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property Arq_anexoold() As AggregateParameter
            Get
                ' The first read registers through TearOff, and later reads reuse the stored
                ' parameter.
                If Me._Arq_anexoold_W Is Nothing Then
                    Me._Arq_anexoold_W = TearOff.Arq_anexoold
                End If
                Return Me._Arq_anexoold_W
            End Get
        End Property

        Public ReadOnly Property Name_anexoold() As AggregateParameter
            Get
                If Me._Name_anexoold_W Is Nothing Then
                    Me._Name_anexoold_W = TearOff.Name_anexoold
                End If
                Return Me._Name_anexoold_W
            End Get
        End Property

        Public ReadOnly Property Length_anexoold() As AggregateParameter
            Get
                If Me._Length_anexoold_W Is Nothing Then
                    Me._Length_anexoold_W = TearOff.Length_anexoold
                End If
                Return Me._Length_anexoold_W
            End Get
        End Property

        Public ReadOnly Property Num_anexoold() As AggregateParameter
            Get
                If Me._Num_anexoold_W Is Nothing Then
                    Me._Num_anexoold_W = TearOff.Num_anexoold
                End If
                Return Me._Num_anexoold_W
            End Get
        End Property

        Private _Arq_anexoold_W As AggregateParameter = Nothing
        Private _Name_anexoold_W As AggregateParameter = Nothing
        Private _Length_anexoold_W As AggregateParameter = Nothing
        Private _Num_anexoold_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and the Query's aggregate list together, so that the next
        ''' read registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Arq_anexoold_W = Nothing
            _Name_anexoold_W = Nothing
            _Length_anexoold_W = Nothing
            _Num_anexoold_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class
#End Region

#End Region

    ''' <summary>
    ''' Adds nothing to ListJoinsParameter. The Joins property creates it and hands it to the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
    End Class

#Region "Properties"
    ''' <summary>
    ''' Each typed property resolves this column's Field through GetField, then uses the base typed
    ''' getter or setter. For this column the value is a Byte array.
    ''' </summary>
    Public Overridable Property Arq_anexoold() As System.Byte()
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Arq_anexoold, ColumnNames.Arq_anexoold))
        End Get
        Set(ByVal Value As System.Byte())
            MyBase.SetByte(MyBase.GetField(Me.fields.Arq_anexoold, ColumnNames.Arq_anexoold), Value)
        End Set
    End Property
    Public Overridable Property Name_anexoold() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Name_anexoold, ColumnNames.Name_anexoold))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.Name_anexoold, ColumnNames.Name_anexoold), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int32 here matches the Int parameter type declared for Length_anexoold.
    ''' </summary>
    Public Overridable Property Length_anexoold() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Length_anexoold, ColumnNames.Length_anexoold))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Length_anexoold, ColumnNames.Length_anexoold), Value)
        End Set
    End Property
    Public Overridable Property Num_anexoold() As System.Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_anexoold, ColumnNames.Num_anexoold))
        End Get
        Set(ByVal Value As System.Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.Num_anexoold, ColumnNames.Num_anexoold), Value)
        End Set
    End Property

    ''' <summary>
    ''' String forms of the columns. A null column reads as an empty string, and assigning an empty
    ''' string sets the column to null rather than converting it. Other text is converted by
    ''' SetByteAsString and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Arq_anexoold() As String
        Get
            If Me.IsColumnNull(ColumnNames.Arq_anexoold) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Arq_anexoold, ColumnNames.Arq_anexoold))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Arq_anexoold)
            Else
                Me.Arq_anexoold = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Name_anexoold() As String
        Get
            If Me.IsColumnNull(ColumnNames.Name_anexoold) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Name_anexoold, ColumnNames.Name_anexoold))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Name_anexoold)
            Else
                Me.Name_anexoold = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string therefore stores null, not 0. A length of 0 has to be written through
    ''' Length_anexoold.
    ''' </summary>
    Public Overridable Property s_Length_anexoold() As String
        Get
            If Me.IsColumnNull(ColumnNames.Length_anexoold) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Length_anexoold, ColumnNames.Length_anexoold))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Length_anexoold)
            Else
                Me.Length_anexoold = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clearing the key through this property sets Num_anexoold to null rather than 0.
    ''' </summary>
    Public Overridable Property s_Num_anexoold() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_anexoold) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_anexoold, ColumnNames.Num_anexoold))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_anexoold)
            Else
                Me.Num_anexoold = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created once per entity, so the conditions cached inside it are shared by every caller of
    ''' Where.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Same lazy, single-instance pattern as Where, for aggregate parameters.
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
    ''' Holds the per-column Field slots used by all typed and string properties.
    ''' </summary>
    Private fields As New MyFields

#End Region

#Region "Implementation"

    ''' <summary>
    ''' Builds a parameterized INSERT that lists every column except the identity, then reads the
    ''' new identity back into Num_anexoold's output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim sqlCols As StringBuilder = New StringBuilder()
        Dim sqlVals As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' Every column except the identity gets a bracketed name and one ? marker, in
        ' CreateParameters order.
        For Each p As Parameter In cmd.Parameters

            If p.Name <> Parameters.Num_anexoold.Name Then

                sqlCols.Append("[")
                sqlCols.Append(p.Name.Replace("@", ""))
                sqlCols.Append("],")

                sqlVals.Append("?,")
            End If
        Next

        Dim identityParameter As Parameter = New ParameterClass()

        ' Marks the key parameter as output so the final ? receives the generated identity.
        cmd.Parameters(Parameters.Num_anexoold.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma. The text becomes INSERT INTO
        ' [AnexoOld] ([Arq_anexoold],[Name_anexoold],[Length_anexoold]) VALUES (?,?,?), followed
        ' by SELECT ? = SCOPE_IDENTITY(). The markers bind by position, and the last one lines up
        ' with Num_anexoold because it is appended last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            sqlCols.ToString(0, sqlCols.Length - 1), _
            sqlVals.ToString(0, sqlVals.Length - 1), _
            "?")

        Return cmd

    End Function

    ''' <summary>
    ''' The SET list and key predicate come from GetSQLUpdate, applied to the same four parameters
    ''' that CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
    ''' <summary>
    ''' Only the key parameter is appended. The declaration text made from it is followed by the
    ''' DELETE and the primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlCols As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_anexoold)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' This order is the order of the ? markers in the insert. Num_anexoold must stay last so that
    ''' its output binds to the final SCOPE_IDENTITY marker.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Arq_anexoold)
        cmd.Parameters.Append(Parameters.Name_anexoold)
        cmd.Parameters.Append(Parameters.Length_anexoold)
        cmd.Parameters.Append(Parameters.Num_anexoold)

    End Sub

    ''' <summary>
    ''' A single key column. It must agree with GetIdentityField and with the column skipped in
    ''' GetInsertCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim ret() As String = {ColumnNames.Num_anexoold}
        Return ret

    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_anexoold"
    End Function

#End Region

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index. An Index at or past RowCount leaves it
    ''' on the last row. An Index of 0 or less leaves it on the first row. Index 2 steps forward
    ''' twice.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        Dim i, count As Integer

        If Index >= Me.RowCount Then

            Me.Rewind()
            ' With RowCount 0 this gives -2 and the loop does not run, so the cursor is only
            ' rewound.
            count = Me.RowCount - 2

            For i = 0 To count
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' The For bound is inclusive, so 0 To Index - 1 makes exactly Index moves from the first
        ' row.
        Dim prevIndex As Integer = Index - 1

        Me.Rewind()

        For i = 0 To prevIndex
            Me.MoveNext()
        Next

    End Sub
    ''' <summary>
    ''' Created and registered with Query.SetJoins on first read only, so later reads return the
    ''' same list that the Query holds.
    ''' </summary>
    Private _joins As JoinsProxy
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

End Class
