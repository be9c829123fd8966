' Maps the IntegracaoEmpresaFilialHCM table onto a SqlClientEntity. Its six columns are exposed as
' typed and string properties over the current recordset row, and the class builds the ADO
' commands used to load, insert, update and delete rows. Callers either load rows and read the
' current one, or pass an IntegracaoEmpresaFilialHCMInfo to AddNew, Insert, Alter or Delete, each
' of which validates the info before handing it to the base class. Where, Aggregate and Joins are
' builders created on first use. They register WhereParameter, AggregateParameter and
' JoinCondition objects on the shared MyBase.Query, so conditions accumulate until their reset
' methods clear them. Num_iefh is the identity key: it is left out of the insert column list and
' read back through an output parameter, while the other five columns are written.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Being MustInherit, this type is only used through a derived class. Everything below works on the
''' base entity's recordset and its Query object.
''' </summary>
Public MustInherit Class _IntegracaoEmpresaFilialHCM
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot together with the
    ''' column name to GetField, so all six properties of one entity share this single instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every SQL text this class builds uses this table name, and it is also the source name
        ' under which where parameters are registered. Changing QuerySource redirects loads,
        ' inserts, deletes and filters together.
        Me.QuerySource = "IntegracaoEmpresaFilialHCM"
    End Sub

    ''' <summary>
    ''' Marked Overloads because the class also defines AddNew(info). This form only runs the base
    ''' behaviour and does no validation, so the caller sets the columns afterwards.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Load"
    ''' <summary>
    ''' Passes Nothing as the parameter list because the statement has no placeholders. The Boolean
    ''' from LoadFromSql is returned unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_iefh As Integer) As Boolean
        Dim parametros As New ListDictionary()
        Dim sqlWhere As String = ""
        parametros.Add(Parameters.Num_iefh, Num_iefh)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' sqlWhere is still empty here, so this text ends in "WHERE ". The key condition from
        ' GetWherePrimaryKey is appended only in the LoadFromSql call below, which makes the order
        ' of these two lines significant.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sqlWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property reads and writes the current row through GetField. To tell a NULL column
    ''' apart from a value, the s_ variants below check IsColumnNull first and report NULL as an
    ''' empty string.
    ''' </summary>
    Public Overridable Property Num_iefh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_iefh, ColumnNames.Num_iefh))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_iefh, ColumnNames.Num_iefh), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Short type matches the SmallInt parameter declared for this column in Parameters, so
    ''' only values from -32768 to 32767 can be assigned.
    ''' </summary>
    Public Overridable Property Empresa_iefh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_iefh, ColumnNames.Empresa_iefh))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_iefh, ColumnNames.Empresa_iefh), Value)
        End Set
    End Property

    Public Overridable Property EmpresaHCM_iefh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaHCM_iefh, ColumnNames.EmpresaHCM_iefh))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaHCM_iefh, ColumnNames.EmpresaHCM_iefh), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer here matches the Int parameter declared for this column, while the two Empresa
    ''' columns use Short.
    ''' </summary>
    Public Overridable Property FilialHCM_iefh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.FilialHCM_iefh, ColumnNames.FilialHCM_iefh))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.FilialHCM_iefh, ColumnNames.FilialHCM_iefh), Value)
        End Set
    End Property

    ''' <summary>
    ''' Parameters declares this column as VarChar with size 8.
    ''' </summary>
    Public Overridable Property UsrAlteracao_iefh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlteracao_iefh, ColumnNames.UsrAlteracao_iefh))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlteracao_iefh, ColumnNames.UsrAlteracao_iefh), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull treats this column as required and rejects an info whose date equals its
    ''' converted date constant.
    ''' </summary>
    Public Overridable Property DtAlteracao_iefh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_iefh, ColumnNames.DtAlteracao_iefh))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_iefh, ColumnNames.DtAlteracao_iefh), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String view of the column. A NULL reads as String.Empty, and assigning String.Empty stores
    ''' NULL instead of converting. Any other text goes through SetIntegerAsString and then the
    ''' typed setter, so "42" sets Num_iefh to 42.
    ''' </summary>
    Public Overridable Property s_Num_iefh() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_iefh) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_iefh, ColumnNames.Num_iefh))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also stores NULL. Whitespace such as " " is not empty and goes to the conversion
            ' instead.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_iefh)
            Else
                Me.Num_iefh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL mapping as s_Num_iefh, but through the Short conversions, so text must fit the
    ''' SmallInt range.
    ''' </summary>
    Public Overridable Property s_Empresa_iefh() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_iefh) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_iefh, ColumnNames.Empresa_iefh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_iefh)
            Else
                Me.Empresa_iefh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaHCM_iefh() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaHCM_iefh) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaHCM_iefh, ColumnNames.EmpresaHCM_iefh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaHCM_iefh)
            Else
                Me.EmpresaHCM_iefh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FilialHCM_iefh() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.FilialHCM_iefh) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.FilialHCM_iefh, ColumnNames.FilialHCM_iefh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.FilialHCM_iefh)
            Else
                Me.FilialHCM_iefh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this text column the empty string cannot be stored through this property. Assigning ""
    ''' writes NULL, and NULL reads back as "", so the two cases look the same here.
    ''' </summary>
    Public Overridable Property s_UsrAlteracao_iefh() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlteracao_iefh) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlteracao_iefh, ColumnNames.UsrAlteracao_iefh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlteracao_iefh)
            Else
                Me.UsrAlteracao_iefh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetDateTimeAsString before the typed setter, so the accepted
    ''' date formats are the ones that method allows.
    ''' </summary>
    Public Overridable Property s_DtAlteracao_iefh() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtAlteracao_iefh) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_iefh, ColumnNames.DtAlteracao_iefh))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtAlteracao_iefh)
            Else
                Me.DtAlteracao_iefh = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property registers one
    ''' WhereParameter on its first read and caches it, so reading Where.Empresa_iefh twice adds
    ''' only one condition. Reads through TearOff register a fresh parameter every time, which
    ''' allows a second condition on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and shared by all six cached properties.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_iefh() As WhereParameter
                Get
                    ' Every read builds a new Equal parameter and registers it under QuerySource.
                    ' Reading this property twice leaves two conditions on Num_iefh in the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_iefh, Parameters.Num_iefh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_iefh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_iefh, Parameters.Empresa_iefh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaHCM_iefh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaHCM_iefh, Parameters.EmpresaHCM_iefh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FilialHCM_iefh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FilialHCM_iefh, Parameters.FilialHCM_iefh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlteracao_iefh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlteracao_iefh, Parameters.UsrAlteracao_iefh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_iefh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_iefh, Parameters.DtAlteracao_iefh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property Num_iefh() As WhereParameter
            Get
                ' The cache is filled only on the first read. Until WhereClauseReset clears it,
                ' later reads return the same registered object, so changes made to the returned
                ' parameter act on the one already in the query.
                If _Num_iefh_W Is Nothing Then
                    _Num_iefh_W = TearOff.Num_iefh
                End If
                Return _Num_iefh_W
            End Get
        End Property

        Public ReadOnly Property Empresa_iefh() As WhereParameter
            Get
                If _Empresa_iefh_W Is Nothing Then
                    _Empresa_iefh_W = TearOff.Empresa_iefh
                End If
                Return _Empresa_iefh_W
            End Get
        End Property

        Public ReadOnly Property EmpresaHCM_iefh() As WhereParameter
            Get
                If _EmpresaHCM_iefh_W Is Nothing Then
                    _EmpresaHCM_iefh_W = TearOff.EmpresaHCM_iefh
                End If
                Return _EmpresaHCM_iefh_W
            End Get
        End Property

        Public ReadOnly Property FilialHCM_iefh() As WhereParameter
            Get
                If _FilialHCM_iefh_W Is Nothing Then
                    _FilialHCM_iefh_W = TearOff.FilialHCM_iefh
                End If
                Return _FilialHCM_iefh_W
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_iefh() As WhereParameter
            Get
                If _UsrAlteracao_iefh_W Is Nothing Then
                    _UsrAlteracao_iefh_W = TearOff.UsrAlteracao_iefh
                End If
                Return _UsrAlteracao_iefh_W
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_iefh() As WhereParameter
            Get
                If _DtAlteracao_iefh_W Is Nothing Then
                    _DtAlteracao_iefh_W = TearOff.DtAlteracao_iefh
                End If
                Return _DtAlteracao_iefh_W
            End Get
        End Property

        Private _Num_iefh_W As WhereParameter = Nothing
        Private _Empresa_iefh_W As WhereParameter = Nothing
        Private _EmpresaHCM_iefh_W As WhereParameter = Nothing
        Private _FilialHCM_iefh_W As WhereParameter = Nothing
        Private _UsrAlteracao_iefh_W As WhereParameter = Nothing
        Private _DtAlteracao_iefh_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the six cached parameters and the query's where list together. Clearing only one
        ''' side would leave a cached property returning a parameter the query no longer holds, or
        ''' the query keeping conditions that no property can reach.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_iefh_W = Nothing
            _Empresa_iefh_W = Nothing
            _EmpresaHCM_iefh_W = Nothing
            _FilialHCM_iefh_W = Nothing
            _UsrAlteracao_iefh_W = Nothing
            _DtAlteracao_iefh_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first read and bound to Me, so every caller adds to
    ''' the same query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching pattern as WhereClause, applied to aggregates. Each AggregateParameter is built
    ''' from a column name and parameter only, with no operand, and is added through
    ''' AddAggregateParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_iefh() As AggregateParameter
                Get
                    ' Like its where counterpart, each read adds another aggregate entry to the
                    ' query. Repeat reads through TearOff therefore stack up entries for the same
                    ' column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_iefh, Parameters.Num_iefh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_iefh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_iefh, Parameters.Empresa_iefh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaHCM_iefh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaHCM_iefh, Parameters.EmpresaHCM_iefh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FilialHCM_iefh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FilialHCM_iefh, Parameters.FilialHCM_iefh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlteracao_iefh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlteracao_iefh, Parameters.UsrAlteracao_iefh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_iefh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_iefh, Parameters.DtAlteracao_iefh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached after the first read, so repeated access adds only one aggregate entry until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_iefh() As AggregateParameter
            Get
                If _Num_iefh_W Is Nothing Then
                    _Num_iefh_W = TearOff.Num_iefh
                End If
                Return _Num_iefh_W
            End Get
        End Property

        Public ReadOnly Property Empresa_iefh() As AggregateParameter
            Get
                If _Empresa_iefh_W Is Nothing Then
                    _Empresa_iefh_W = TearOff.Empresa_iefh
                End If
                Return _Empresa_iefh_W
            End Get
        End Property

        Public ReadOnly Property EmpresaHCM_iefh() As AggregateParameter
            Get
                If _EmpresaHCM_iefh_W Is Nothing Then
                    _EmpresaHCM_iefh_W = TearOff.EmpresaHCM_iefh
                End If
                Return _EmpresaHCM_iefh_W
            End Get
        End Property

        Public ReadOnly Property FilialHCM_iefh() As AggregateParameter
            Get
                If _FilialHCM_iefh_W Is Nothing Then
                    _FilialHCM_iefh_W = TearOff.FilialHCM_iefh
                End If
                Return _FilialHCM_iefh_W
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_iefh() As AggregateParameter
            Get
                If _UsrAlteracao_iefh_W Is Nothing Then
                    _UsrAlteracao_iefh_W = TearOff.UsrAlteracao_iefh
                End If
                Return _UsrAlteracao_iefh_W
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_iefh() As AggregateParameter
            Get
                If _DtAlteracao_iefh_W Is Nothing Then
                    _DtAlteracao_iefh_W = TearOff.DtAlteracao_iefh
                End If
                Return _DtAlteracao_iefh_W
            End Get
        End Property

        Private _Num_iefh_W As AggregateParameter = Nothing
        Private _Empresa_iefh_W As AggregateParameter = Nothing
        Private _EmpresaHCM_iefh_W As AggregateParameter = Nothing
        Private _FilialHCM_iefh_W As AggregateParameter = Nothing
        Private _UsrAlteracao_iefh_W As AggregateParameter = Nothing
        Private _DtAlteracao_iefh_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Mirrors WhereClauseReset for aggregates: the caches and the query's aggregate list are
        ''' cleared together for the same reason.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_iefh_W = Nothing
            _Empresa_iefh_W = Nothing
            _EmpresaHCM_iefh_W = Nothing
            _FilialHCM_iefh_W = Nothing
            _UsrAlteracao_iefh_W = Nothing
            _DtAlteracao_iefh_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Insert Method"
    ''' <summary>
    ''' Builds the parameterized INSERT. Its column list comes from the parameters CreateParameters
    ''' appends, minus the identity column, and it ends by selecting SCOPE_IDENTITY into the
    ''' Num_iefh parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim sqlInsert As New System.Text.StringBuilder
        Dim sqlParametros As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            ' The identity column is skipped because the database assigns it. Each remaining name
            ' loses its "@", so @Empresa_iefh becomes [Empresa_iefh] with one "?" placeholder.
            If p.Name <> Parameters.Num_iefh.Name Then
                sqlInsert.Append("[")
                sqlInsert.Append(p.Name.Replace("@", ""))
                sqlInsert.Append("],")
                sqlParametros.Append("?,")
            End If
        Next

        Dim parameter As New UAUADODB.Parameter()
        ' Takes the Num_iefh parameter already appended by CreateParameters, so it keeps its
        ' position as the last one.
        parameter = cmd.Parameters(Parameters.Num_iefh.Name)
        ' Marked as output so the value from SCOPE_IDENTITY comes back in this parameter.
        parameter.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' With the five data columns the text becomes INSERT INTO [IntegracaoEmpresaFilialHCM]
        ' ([Empresa_iefh],[EmpresaHCM_iefh],[FilialHCM_iefh],[UsrAlteracao_iefh],[DtAlteracao_iefh])
        ' VALUES (?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops each
        ' trailing comma, and neither builder can be empty because five non-key parameters are
        ' always appended.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY() " & " ", _
            Me.QuerySource, _
            sqlInsert.ToString(0, sqlInsert.Length - 1), _
            sqlParametros.ToString(0, sqlParametros.Length - 1), _
            "?")

        Return cmd
    End Function
#End Region

#Region "Update Method"
    ''' <summary>
    ''' The base builds the UPDATE text from the full parameter list, which holds all five data
    ''' columns and Num_iefh.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region

#Region "Delete Method"
    ''' <summary>
    ''' Only the key parameter is appended. The command text starts with the declarations
    ''' CriaDeclaracaoParametros generates for it, followed by DELETE FROM
    ''' [IntegracaoEmpresaFilialHCM] WHERE and the base's key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlDelete As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_iefh)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function
#End Region

#Region "Where Clause Method"
    ''' <summary>
    ''' The order matters. ADO binds "?" markers by position, and the final "?" in GetInsertCommand
    ''' must meet Num_iefh. Moving Num_iefh earlier would pair SCOPE_IDENTITY with a data column and
    ''' shift every VALUES placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_iefh)
        cmd.Parameters.Append(Parameters.EmpresaHCM_iefh)
        cmd.Parameters.Append(Parameters.FilialHCM_iefh)
        cmd.Parameters.Append(Parameters.UsrAlteracao_iefh)
        cmd.Parameters.Append(Parameters.DtAlteracao_iefh)
        cmd.Parameters.Append(Parameters.Num_iefh)
    End Sub
#End Region

#Region "Chave Primária"
    ''' <summary>
    ''' Num_iefh is the only key column. LoadByPrimaryKey and GetDeleteCommand take their key
    ''' condition from the base's GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_iefh}
    End Function

    ''' <summary>
    ''' The same column is the identity, which matches its exclusion from the INSERT column list and
    ''' its output direction there.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_iefh
    End Function
#End Region

#Region "MoveTo method"
    ''' <summary>
    ''' Positions the recordset by counting MoveNext calls from the row Rewind leaves current.
    ''' With 3 rows, Index 2 makes two moves and lands on the third row. Index 3 or more makes
    ''' two moves, to the last row. Index 0 or a negative value stays on the row after Rewind.
    ''' Each call starts over from Rewind, so the cost grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Int32
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i
            Return
        End If
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        MyBase.Rewind()
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next i
    End Sub
#End Region

#Region " DataClass de JOINS "
    ''' <summary>
    ''' The proxy is created on the first read and passed to Query.SetJoins only then. Every later
    ''' read returns that same registered object.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter. The cached conditions below belong to this wrapper, but the
    ''' conditions themselves live in the JoinParameter's JoinConditions dictionary, keyed by column
    ''' text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the six cached conditions together, for the same reason as
        ''' WhereClauseReset. Being Protected, it is reachable only from derived classes.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_iefh_J = Nothing
            Me._Empresa_iefh_J = Nothing
            Me._EmpresaHCM_iefh_J = Nothing
            Me._FilialHCM_iefh_J = Nothing
            Me._UsrAlteracao_iefh_J = Nothing
            Me._DtAlteracao_iefh_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' Cached per wrapper after the first read. A second wrapper for the same alias still
        ''' reaches the same condition, because the tear-off finds it in the dictionary.
        ''' </summary>
        Public ReadOnly Property Num_iefh() As JoinCondition
            Get
                If _Num_iefh_J Is Nothing Then
                    _Num_iefh_J = TearOff.Num_iefh
                End If
                Return _Num_iefh_J
            End Get
        End Property

        Public ReadOnly Property Empresa_iefh() As JoinCondition
            Get
                If _Empresa_iefh_J Is Nothing Then
                    _Empresa_iefh_J = TearOff.Empresa_iefh
                End If
                Return _Empresa_iefh_J
            End Get
        End Property

        Public ReadOnly Property EmpresaHCM_iefh() As JoinCondition
            Get
                If _EmpresaHCM_iefh_J Is Nothing Then
                    _EmpresaHCM_iefh_J = TearOff.EmpresaHCM_iefh
                End If
                Return _EmpresaHCM_iefh_J
            End Get
        End Property

        Public ReadOnly Property FilialHCM_iefh() As JoinCondition
            Get
                If _FilialHCM_iefh_J Is Nothing Then
                    _FilialHCM_iefh_J = TearOff.FilialHCM_iefh
                End If
                Return _FilialHCM_iefh_J
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_iefh() As JoinCondition
            Get
                If _UsrAlteracao_iefh_J Is Nothing Then
                    _UsrAlteracao_iefh_J = TearOff.UsrAlteracao_iefh
                End If
                Return _UsrAlteracao_iefh_J
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_iefh() As JoinCondition
            Get
                If _DtAlteracao_iefh_J Is Nothing Then
                    _DtAlteracao_iefh_J = TearOff.DtAlteracao_iefh
                End If
                Return _DtAlteracao_iefh_J
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where tear-offs, these look up the bare column name first and create a
        ''' condition only when the name is missing. Repeat reads therefore return one shared
        ''' condition tagged with the table name IntegracaoEmpresaFilialHCM.
        ''' AddJoinCondition(Nothing, Parameters.Num_iefh) produces the same key, Num_iefh, and so
        ''' returns this same condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_iefh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_iefh) Then
                        condition = _clause.JoinConditions(ColumnNames.Num_iefh)
                    Else
                        condition = New JoinCondition(ColumnNames.Num_iefh, Parameters.Num_iefh, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoEmpresaFilialHCM")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Empresa_iefh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_iefh) Then
                        condition = _clause.JoinConditions(ColumnNames.Empresa_iefh)
                    Else
                        condition = New JoinCondition(ColumnNames.Empresa_iefh, Parameters.Empresa_iefh, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoEmpresaFilialHCM")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property EmpresaHCM_iefh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaHCM_iefh) Then
                        condition = _clause.JoinConditions(ColumnNames.EmpresaHCM_iefh)
                    Else
                        condition = New JoinCondition(ColumnNames.EmpresaHCM_iefh, Parameters.EmpresaHCM_iefh, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoEmpresaFilialHCM")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property FilialHCM_iefh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.FilialHCM_iefh) Then
                        condition = _clause.JoinConditions(ColumnNames.FilialHCM_iefh)
                    Else
                        condition = New JoinCondition(ColumnNames.FilialHCM_iefh, Parameters.FilialHCM_iefh, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoEmpresaFilialHCM")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrAlteracao_iefh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlteracao_iefh) Then
                        condition = _clause.JoinConditions(ColumnNames.UsrAlteracao_iefh)
                    Else
                        condition = New JoinCondition(ColumnNames.UsrAlteracao_iefh, Parameters.UsrAlteracao_iefh, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoEmpresaFilialHCM")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_iefh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_iefh) Then
                        condition = _clause.JoinConditions(ColumnNames.DtAlteracao_iefh)
                    Else
                        condition = New JoinCondition(ColumnNames.DtAlteracao_iefh, Parameters.DtAlteracao_iefh, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoEmpresaFilialHCM")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _Num_iefh_J As JoinCondition = Nothing
        Private _Empresa_iefh_J As JoinCondition = Nothing
        Private _EmpresaHCM_iefh_J As JoinCondition = Nothing
        Private _FilialHCM_iefh_J As JoinCondition = Nothing
        Private _UsrAlteracao_iefh_J As JoinCondition = Nothing
        Private _DtAlteracao_iefh_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The default Item shadows the base indexer. It wraps the stored JoinParameter in a new
    ''' JoinClause on every call and returns Nothing for an alias not in the list, so callers must
    ''' check for Nothing before using the clause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class
#End Region

#Region "Validações"
    ''' <summary>
    ''' Only delegates to ValidaDadosNotNull. Throw with no operand rethrows the same exception with
    ''' its stack trace intact, a pattern repeated in the methods below.
    ''' </summary>
    Private Sub ValidaDados(ByVal objIntegracaoEmpresaFilialHCMInfo As IntegracaoEmpresaFilialHCMInfo)
        Try
            ValidaDadosNotNull(objIntegracaoEmpresaFilialHCMInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_iefh As Integer)
    End Sub

    ''' <summary>
    ''' Collects each missing column name with a trailing comma, so an info missing both gives
    ''' UsrAlteracao_iefh,DtAlteracao_iefh, in a single exception. The other columns are value types
    ''' with no Nothing state and are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objIntegracaoEmpresaFilialHCMInfo As IntegracaoEmpresaFilialHCMInfo)
        Dim CamposNull As String = ""

        Try

            ' Only Nothing fails this check; an empty string passes.
            If (objIntegracaoEmpresaFilialHCMInfo.UsrAlteracao_iefh Is Nothing) Then
                CamposNull = CamposNull & ColumnNames.UsrAlteracao_iefh & ","
            End If

            If (objIntegracaoEmpresaFilialHCMInfo.DtAlteracao_iefh = CType("#12:00:00 AM#", Date)) Then
                CamposNull = CamposNull & ColumnNames.DtAlteracao_iefh & ","
            End If

            ' The throw comes after both checks, so the caller learns every missing column at
            ' once.
            If CamposNull <> "" Then Throw New ExceptionValoresInvalidos("", CamposNull)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Validates the info, then picks a row to fill. When rows are loaded it first searches them by
    ''' key and overwrites the match instead of adding a duplicate. With RowCount 0 it always adds a
    ''' new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objIntegracaoEmpresaFilialHCMInfo As IntegracaoEmpresaFilialHCMInfo)
        Try
            ValidaDados(objIntegracaoEmpresaFilialHCMInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objIntegracaoEmpresaFilialHCMInfo)
                ' EOF after the search means no loaded row matched, so a new row is added and
                ' becomes the one filled below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_iefh is not assigned. A found row keeps its loaded key, and a new row's key is
            ' left to the identity column.
            Me.Empresa_iefh = objIntegracaoEmpresaFilialHCMInfo.Empresa_iefh
            Me.EmpresaHCM_iefh = objIntegracaoEmpresaFilialHCMInfo.EmpresaHCM_iefh
            Me.FilialHCM_iefh = objIntegracaoEmpresaFilialHCMInfo.FilialHCM_iefh
            Me.UsrAlteracao_iefh = objIntegracaoEmpresaFilialHCMInfo.UsrAlteracao_iefh
            Me.DtAlteracao_iefh = objIntegracaoEmpresaFilialHCMInfo.DtAlteracao_iefh

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates, inserts through the base, and then returns Num_iefh read from the info after that
    ''' call, so the result reflects whatever MyBase.Insert left in it.
    ''' </summary>
    Public Function Insert(ByVal objIntegracaoEmpresaFilialHCMInfo As IntegracaoEmpresaFilialHCMInfo) As Integer
        Try
            ValidaDados(objIntegracaoEmpresaFilialHCMInfo)

            MyBase.Insert(objIntegracaoEmpresaFilialHCMInfo)

            Return objIntegracaoEmpresaFilialHCMInfo.Num_iefh

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Alter"
    ''' <summary>
    ''' Runs the same validation as Insert before the base applies the change.
    ''' </summary>
    Public Sub Alter(ByVal objIntegracaoEmpresaFilialHCMInfo As IntegracaoEmpresaFilialHCMInfo)
        Try
            ValidaDados(objIntegracaoEmpresaFilialHCMInfo)

            MyBase.Alter(objIntegracaoEmpresaFilialHCMInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds an info with only Num_iefh set and passes it to the info overload, so both delete
    ''' paths share one implementation.
    ''' </summary>
    Public Sub Delete(ByVal Num_iefh As Integer)
        Try
            ValidaDELETE(Num_iefh)

            Dim objIntegracaoEmpresaFilialHCMInfo As New IntegracaoEmpresaFilialHCMInfo()

            objIntegracaoEmpresaFilialHCMInfo.Num_iefh = Num_iefh

            Delete(objIntegracaoEmpresaFilialHCMInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first. When rows are loaded, it then also removes the matching row
    ''' from the local recordset, so the loaded data matches the table without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objIntegracaoEmpresaFilialHCMInfo As IntegracaoEmpresaFilialHCMInfo)
        Dim objIntegracaoEmpresaFilialHCM As New IntegracaoEmpresaFilialHCM
        Try
            ValidaDELETE(objIntegracaoEmpresaFilialHCMInfo.Num_iefh)

            MyBase.Delete(objIntegracaoEmpresaFilialHCMInfo)

            ' With no rows loaded, only the base delete runs.
            If MyBase.RowCount <> 0 Then
                ' The key search below changes the current row. Saving position and filter here,
                ' and restoring them at the end, keeps the caller's place in the recordset.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objtmpIntegracaoEmpresaFilialHCMInfo As New IntegracaoEmpresaFilialHCMInfo()

                ' The search uses a new info carrying only the key, matching how Delete(Integer)
                ' builds its argument.
                objtmpIntegracaoEmpresaFilialHCMInfo.Num_iefh = objIntegracaoEmpresaFilialHCMInfo.Num_iefh
                MyBase.FindByPrimaryKey(objtmpIntegracaoEmpresaFilialHCMInfo)
                If Not Me.DefaultView.EOF Then
                    ' Removes the current row from the view and accepts that change for that row
                    ' only.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Copies all six columns of the current row into a new info, including Num_iefh, which
    ''' AddNew(info) does not copy in the other direction.
    ''' </summary>
    Public Overloads Function GetInfoData() As IntegracaoEmpresaFilialHCMInfo
        Dim objIntegracaoEmpresaFilialHCMInfo As IntegracaoEmpresaFilialHCMInfo = New IntegracaoEmpresaFilialHCMInfo()

        ' The condition is false when EOF or BOF is set, that is, when there is no current
        ' row. In that case the returned info keeps its default values, including Num_iefh 0.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objIntegracaoEmpresaFilialHCMInfo.Num_iefh = Me.Num_iefh
            objIntegracaoEmpresaFilialHCMInfo.Empresa_iefh = Me.Empresa_iefh
            objIntegracaoEmpresaFilialHCMInfo.EmpresaHCM_iefh = Me.EmpresaHCM_iefh
            objIntegracaoEmpresaFilialHCMInfo.FilialHCM_iefh = Me.FilialHCM_iefh
            objIntegracaoEmpresaFilialHCMInfo.UsrAlteracao_iefh = Me.UsrAlteracao_iefh
            objIntegracaoEmpresaFilialHCMInfo.DtAlteracao_iefh = Me.DtAlteracao_iefh
        End If

        Return objIntegracaoEmpresaFilialHCMInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, building the parameter from a name
    ''' with "@", an SQL type and a size. Only UsrAlteracao_iefh has a non-zero size, 8.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_iefh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_iefh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_iefh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_iefh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaHCM_iefh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaHCM_iefh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FilialHCM_iefh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FilialHCM_iefh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlteracao_iefh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlteracao_iefh", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtAlteracao_iefh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_iefh", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names COM"
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. It exposes the same literals as instance properties,
    ''' because shared constants are not part of a COM class interface.
    ''' </summary>
    <ComClass()>
    Public Class IntegracaoEmpresaFilialHCMColumnNames

        Public ReadOnly Property Num_iefh As String
            Get
                Return "Num_iefh"
            End Get
        End Property

        Public ReadOnly Property Empresa_iefh As String
            Get
                Return "Empresa_iefh"
            End Get
        End Property

        Public ReadOnly Property EmpresaHCM_iefh As String
            Get
                Return "EmpresaHCM_iefh"
            End Get
        End Property

        Public ReadOnly Property FilialHCM_iefh As String
            Get
                Return "FilialHCM_iefh"
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_iefh As String
            Get
                Return "UsrAlteracao_iefh"
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_iefh As String
            Get
                Return "DtAlteracao_iefh"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates one instance on the first call and keeps it in _wz for later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As IntegracaoEmpresaFilialHCMColumnNames
        If _wz Is Nothing Then
            _wz = New IntegracaoEmpresaFilialHCMColumnNames()
        End If
        Return _wz
    End Function

    Private _wz As IntegracaoEmpresaFilialHCMColumnNames
#End Region

#Region "Column Names"
    ''' <summary>
    ''' These constants name the columns for GetField, IsColumnNull and the where, aggregate and
    ''' join builders. They are the same text as the Parameters names without the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_iefh As String = "Num_iefh"
        Public Const Empresa_iefh As String = "Empresa_iefh"
        Public Const EmpresaHCM_iefh As String = "EmpresaHCM_iefh"
        Public Const FilialHCM_iefh As String = "FilialHCM_iefh"
        Public Const UsrAlteracao_iefh As String = "UsrAlteracao_iefh"
        Public Const DtAlteracao_iefh As String = "DtAlteracao_iefh"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Private slots holding one Field reference per column, each passed to GetField alongside the
    ''' matching ColumnNames value.
    ''' </summary>
    Private Class MyFields
        Public Property Num_iefh As UAUADODB.Field
        Public Property Empresa_iefh As UAUADODB.Field
        Public Property EmpresaHCM_iefh As UAUADODB.Field
        Public Property FilialHCM_iefh As UAUADODB.Field
        Public Property UsrAlteracao_iefh As UAUADODB.Field
        Public Property DtAlteracao_iefh As UAUADODB.Field
    End Class
#End Region

End Class
