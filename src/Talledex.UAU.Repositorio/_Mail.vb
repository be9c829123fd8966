' Maps the Mail table onto a SqlClientEntity and, in the same class, adds validation and row
' operations that work with MailInfo objects. Typed properties read and write the nine columns of
' the current row through GetField, and the s_ properties offer string forms in which an empty
' string means null. Where, Aggregate and Joins hand out lazily built helpers that add conditions
' to the entity's Query. The insert, update and delete commands take their columns from
' CreateParameters in a fixed order, with Num_mail as the identity filled by SCOPE_IDENTITY.
' AddNew, Insert and Alter first run ValidaDados, which throws ExceptionValoresInvalidos naming
' every missing required field.
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _Mail
    Inherits SqlClientEntity

    Public Sub New()

        ' Table name used by both loads and all three commands.
        Me.QuerySource = "Mail"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean

        Dim params As ListDictionary = Nothing

        ' Loads every row. Unlike the other entities, the command type adCmdText is passed
        ' explicitly here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal num_mail As Long) As Boolean

        Dim params As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' The Long key becomes the only parameter, and CriaDeclaracaoParametros renders the list
        ' as the opening declaration text.
        params.Add(_Mail.Parameters.Num_mail, num_mail)

        Dim sqlStatement As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)

        ' sqlWhere is still empty, so this text ends at "WHERE ". The predicate is appended in the
        ' LoadFromSql call below.
        sqlStatement += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere

        ' The key predicate comes from the base class and must refer to the parameter added above.
        sqlWhere = MyBase.GetWherePrimaryKey()

        ' Concatenation happens here, after sqlWhere has been filled, which is what puts the
        ' predicate into the statement.
        Return MyBase.LoadFromSql(sqlStatement + sqlWhere, params, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept per instance, so each entity creates its
    ''' MailColumnNames once and returns that same object afterward.
    ''' </summary>
    Public Function ColumnNamesCOM() As MailColumnNames

        Static objColumnNames As MailColumnNames

        If objColumnNames Is Nothing Then
            objColumnNames = New MailColumnNames()
        End If

        Return objColumnNames

    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read with the @-prefixed name, SQL type and
    ''' size. With the @ removed, the names form the insert's column list, so they must match the
    ''' table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property To_mail As UAUADODB.Parameter
            Get
                ' To_mail and From_mail are both declared as VarChar with size 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@To_mail", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property From_mail As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@From_mail", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Dthrsend_mail As UAUADODB.Parameter
            Get
                ' The two date columns use DateTime with size 0 and map to DateTime properties.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dthrsend_mail", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Dthrread_mail As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dthrread_mail", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_mail As UAUADODB.Parameter
            Get
                ' Msg_mail is the only NText column and carries the large size given here.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Msg_mail", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property Stsend_mail As UAUADODB.Parameter
            Get
                ' Stsend_mail and Stread_mail are TinyInt, matching the Byte type of their
                ' properties.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Stsend_mail", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Stread_mail As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Stread_mail", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ass_mail As UAUADODB.Parameter
            Get
                ' Ass_mail is VarChar with size 255.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ass_mail", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Num_mail As UAUADODB.Parameter
            Get
                ' BigInt pairs with the Int64 Num_mail property and the Long argument of
                ' LoadByPrimaryKey.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_mail", SqlDbType.BigInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The same nine names as ColumnNames, as instance properties of a ComClass. ColumnNamesCOM
    ''' returns one of these per entity.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class MailColumnNames
#Region "Public members"

        Public ReadOnly Property To_mail() As String
            Get
                Return "To_mail"
            End Get
        End Property

        Public ReadOnly Property From_mail() As String
            Get
                Return "From_mail"
            End Get
        End Property

        Public ReadOnly Property Dthrsend_mail() As String
            Get
                Return "Dthrsend_mail"
            End Get
        End Property

        Public ReadOnly Property Dthrread_mail() As String
            Get
                Return "Dthrread_mail"
            End Get
        End Property

        Public ReadOnly Property Msg_mail() As String
            Get
                Return "Msg_mail"
            End Get
        End Property

        Public ReadOnly Property Stsend_mail() As String
            Get
                Return "Stsend_mail"
            End Get
        End Property

        Public ReadOnly Property Stread_mail() As String
            Get
                Return "Stread_mail"
            End Get
        End Property

        Public ReadOnly Property Ass_mail() As String
            Get
                Return "Ass_mail"
            End Get
        End Property

        Public ReadOnly Property Num_mail() As String
            Get
                Return "Num_mail"
            End Get
        End Property

#End Region
    End Class

    ''' <summary>
    ''' Column name constants used as keys by GetField, IsColumnNull, SetColumnNull and the query
    ''' parameters. Num_mail equals the text that GetIdentityField returns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const To_mail As String = "To_mail"
        Public Const From_mail As String = "From_mail"
        Public Const Dthrsend_mail As String = "Dthrsend_mail"
        Public Const Dthrread_mail As String = "Dthrread_mail"
        Public Const Msg_mail As String = "Msg_mail"
        Public Const Stsend_mail As String = "Stsend_mail"
        Public Const Stread_mail As String = "Stread_mail"
        Public Const Ass_mail As String = "Ass_mail"
        Public Const Num_mail As String = "Num_mail"

    End Class

#Region "Where Clause"
    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot with the column name to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public Property To_mail As Field
        Public Property From_mail As Field
        Public Property Dthrsend_mail As Field
        Public Property Dthrread_mail As Field
        Public Property Msg_mail As Field
        Public Property Stsend_mail As Field
        Public Property Stread_mail As Field
        Public Property Ass_mail As Field
        Public Property Num_mail As Field

    End Class
#Region "WhereClause"

    ''' <summary>
    ''' The first read of a column takes its parameter from TearOff, which adds it to the Query, and
    ''' caches it. Later reads return the cached parameter until WhereClauseReset.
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
            ''' Every read builds a new WhereParameter and adds it to the Query under QuerySource.
            ''' Reading twice here adds two conditions, while the cached properties of WhereClause
            ''' add one.
            ''' </summary>
            Public ReadOnly Property To_mail() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.To_mail, Parameters.To_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property From_mail() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.From_mail, Parameters.From_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Dthrsend_mail() As WhereParameter
                Get
                    ' Uses the DateTime parameter, so comparisons on this column are typed as
                    ' dates.
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Dthrsend_mail, Parameters.Dthrsend_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Dthrread_mail() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Dthrread_mail, Parameters.Dthrread_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Msg_mail() As WhereParameter
                Get
                    ' Conditions on Msg_mail use its NText parameter.
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Msg_mail, Parameters.Msg_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Stsend_mail() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Stsend_mail, Parameters.Stsend_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Stread_mail() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Stread_mail, Parameters.Stread_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Ass_mail() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Ass_mail, Parameters.Ass_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_mail() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_mail, Parameters.Num_mail)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            ''' <summary>
            ''' Link back to the clause, used to reach the entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property To_mail() As WhereParameter
            Get
                ' Registers only on the first read. After that, the stored parameter is returned.
                If _To_mail_W Is Nothing Then
                    _To_mail_W = TearOff.To_mail
                End If
                Return _To_mail_W
            End Get
        End Property

        Public ReadOnly Property From_mail() As WhereParameter
            Get
                If _From_mail_W Is Nothing Then
                    _From_mail_W = TearOff.From_mail
                End If
                Return _From_mail_W
            End Get
        End Property

        Public ReadOnly Property Dthrsend_mail() As WhereParameter
            Get
                If _Dthrsend_mail_W Is Nothing Then
                    _Dthrsend_mail_W = TearOff.Dthrsend_mail
                End If
                Return _Dthrsend_mail_W
            End Get
        End Property

        Public ReadOnly Property Dthrread_mail() As WhereParameter
            Get
                If _Dthrread_mail_W Is Nothing Then
                    _Dthrread_mail_W = TearOff.Dthrread_mail
                End If
                Return _Dthrread_mail_W
            End Get
        End Property

        Public ReadOnly Property Msg_mail() As WhereParameter
            Get
                ' The same caching applies to every column property of this clause.
                If _Msg_mail_W Is Nothing Then
                    _Msg_mail_W = TearOff.Msg_mail
                End If
                Return _Msg_mail_W
            End Get
        End Property

        Public ReadOnly Property Stsend_mail() As WhereParameter
            Get
                If _Stsend_mail_W Is Nothing Then
                    _Stsend_mail_W = TearOff.Stsend_mail
                End If
                Return _Stsend_mail_W
            End Get
        End Property

        Public ReadOnly Property Stread_mail() As WhereParameter
            Get
                If _Stread_mail_W Is Nothing Then
                    _Stread_mail_W = TearOff.Stread_mail
                End If
                Return _Stread_mail_W
            End Get
        End Property

        Public ReadOnly Property Ass_mail() As WhereParameter
            Get
                If _Ass_mail_W Is Nothing Then
                    _Ass_mail_W = TearOff.Ass_mail
                End If
                Return _Ass_mail_W
            End Get
        End Property

        Public ReadOnly Property Num_mail() As WhereParameter
            Get
                If _Num_mail_W Is Nothing Then
                    _Num_mail_W = TearOff.Num_mail
                End If
                Return _Num_mail_W
            End Get
        End Property

        Private _To_mail_W As WhereParameter = Nothing
        Private _From_mail_W As WhereParameter = Nothing
        Private _Dthrsend_mail_W As WhereParameter = Nothing
        Private _Dthrread_mail_W As WhereParameter = Nothing
        Private _Msg_mail_W As WhereParameter = Nothing
        Private _Stsend_mail_W As WhereParameter = Nothing
        Private _Stread_mail_W As WhereParameter = Nothing
        Private _Ass_mail_W As WhereParameter = Nothing
        Private _Num_mail_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all nine caches and flushes the Query's where list together. Skipping either step
        ''' leaves them out of step, so later reads would not register, or stale conditions would
        ''' remain.
        ''' </summary>
        Public Sub WhereClauseReset()

            _To_mail_W = Nothing
            _From_mail_W = Nothing
            _Dthrsend_mail_W = Nothing
            _Dthrread_mail_W = Nothing
            _Msg_mail_W = Nothing
            _Stsend_mail_W = Nothing
            _Stread_mail_W = Nothing
            _Ass_mail_W = Nothing
            _Num_mail_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Kept as BusinessEntity, which is enough to reach Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, made on first use.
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
    ''' Same cache-and-register pattern as WhereClause, but parameters go to the Query's aggregate
    ''' list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates an AggregateParameter and adds it to the Query.
            ''' </summary>
            Public ReadOnly Property To_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.To_mail, Parameters.To_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property From_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.From_mail, Parameters.From_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Dthrsend_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Dthrsend_mail, Parameters.Dthrsend_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Dthrread_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Dthrread_mail, Parameters.Dthrread_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Msg_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Msg_mail, Parameters.Msg_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Stsend_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Stsend_mail, Parameters.Stsend_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Stread_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Stread_mail, Parameters.Stread_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Ass_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Ass_mail, Parameters.Ass_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_mail() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_mail, Parameters.Num_mail)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property To_mail() As AggregateParameter
            Get
                ' The first read registers through TearOff, and later reads reuse the stored
                ' parameter.
                If Me._To_mail_W Is Nothing Then
                    Me._To_mail_W = TearOff.To_mail
                End If
                Return Me._To_mail_W
            End Get
        End Property

        Public ReadOnly Property From_mail() As AggregateParameter
            Get
                If Me._From_mail_W Is Nothing Then
                    Me._From_mail_W = TearOff.From_mail
                End If
                Return Me._From_mail_W
            End Get
        End Property

        Public ReadOnly Property Dthrsend_mail() As AggregateParameter
            Get
                If Me._Dthrsend_mail_W Is Nothing Then
                    Me._Dthrsend_mail_W = TearOff.Dthrsend_mail
                End If
                Return Me._Dthrsend_mail_W
            End Get
        End Property

        Public ReadOnly Property Dthrread_mail() As AggregateParameter
            Get
                If Me._Dthrread_mail_W Is Nothing Then
                    Me._Dthrread_mail_W = TearOff.Dthrread_mail
                End If
                Return Me._Dthrread_mail_W
            End Get
        End Property

        Public ReadOnly Property Msg_mail() As AggregateParameter
            Get
                If Me._Msg_mail_W Is Nothing Then
                    Me._Msg_mail_W = TearOff.Msg_mail
                End If
                Return Me._Msg_mail_W
            End Get
        End Property

        Public ReadOnly Property Stsend_mail() As AggregateParameter
            Get
                If Me._Stsend_mail_W Is Nothing Then
                    Me._Stsend_mail_W = TearOff.Stsend_mail
                End If
                Return Me._Stsend_mail_W
            End Get
        End Property

        Public ReadOnly Property Stread_mail() As AggregateParameter
            Get
                If Me._Stread_mail_W Is Nothing Then
                    Me._Stread_mail_W = TearOff.Stread_mail
                End If
                Return Me._Stread_mail_W
            End Get
        End Property

        Public ReadOnly Property Ass_mail() As AggregateParameter
            Get
                If Me._Ass_mail_W Is Nothing Then
                    Me._Ass_mail_W = TearOff.Ass_mail
                End If
                Return Me._Ass_mail_W
            End Get
        End Property

        Public ReadOnly Property Num_mail() As AggregateParameter
            Get
                If Me._Num_mail_W Is Nothing Then
                    Me._Num_mail_W = TearOff.Num_mail
                End If
                Return Me._Num_mail_W
            End Get
        End Property

        Private _To_mail_W As AggregateParameter = Nothing
        Private _From_mail_W As AggregateParameter = Nothing
        Private _Dthrsend_mail_W As AggregateParameter = Nothing
        Private _Dthrread_mail_W As AggregateParameter = Nothing
        Private _Msg_mail_W As AggregateParameter = Nothing
        Private _Stsend_mail_W As AggregateParameter = Nothing
        Private _Stread_mail_W As AggregateParameter = Nothing
        Private _Ass_mail_W As AggregateParameter = Nothing
        Private _Num_mail_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets all nine cached aggregates and flushes the Query's aggregate list so that the
        ''' next read registers again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _To_mail_W = Nothing
            _From_mail_W = Nothing
            _Dthrsend_mail_W = Nothing
            _Dthrread_mail_W = Nothing
            _Msg_mail_W = Nothing
            _Stsend_mail_W = Nothing
            _Stread_mail_W = Nothing
            _Ass_mail_W = Nothing
            _Num_mail_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The owning entity whose Query receives the aggregate parameters.
        ''' </summary>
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

#Region "JoinParameter Object"
#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter, taken from JoinsProxy by alias. Join conditions are added to it, or
    ''' reused, under their column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#Region "JoinParameter TearOff's"

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off holds the JoinParameter itself, so it shares the condition dictionary
            ''' with AddJoinCondition.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property To_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' Checks the dictionary under the bare column name first, so repeated reads
                    ' return the same condition instead of adding another.
                    If Me._clause.JoinConditions.ContainsKey("To_mail") Then
                        condition = Me._clause.JoinConditions("To_mail")
                    Else
                        ' Besides the column name and parameter, the new condition is given an
                        ' empty string, the Equal operand, False, Nothing and "Mail", which is the
                        ' same text as QuerySource.
                        condition = New JoinCondition("To_mail", Parameters.To_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property From_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("From_mail") Then
                        condition = Me._clause.JoinConditions("From_mail")
                    Else
                        condition = New JoinCondition("From_mail", Parameters.From_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Dthrsend_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Dthrsend_mail") Then
                        condition = Me._clause.JoinConditions("Dthrsend_mail")
                    Else
                        ' Same lookup-then-create step as for To_mail, with the DateTime
                        ' parameter.
                        condition = New JoinCondition("Dthrsend_mail", Parameters.Dthrsend_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Dthrread_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Dthrread_mail") Then
                        condition = Me._clause.JoinConditions("Dthrread_mail")
                    Else
                        condition = New JoinCondition("Dthrread_mail", Parameters.Dthrread_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Msg_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Msg_mail") Then
                        condition = Me._clause.JoinConditions("Msg_mail")
                    Else
                        condition = New JoinCondition("Msg_mail", Parameters.Msg_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Stsend_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Stsend_mail") Then
                        condition = Me._clause.JoinConditions("Stsend_mail")
                    Else
                        condition = New JoinCondition("Stsend_mail", Parameters.Stsend_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Stread_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Stread_mail") Then
                        condition = Me._clause.JoinConditions("Stread_mail")
                    Else
                        condition = New JoinCondition("Stread_mail", Parameters.Stread_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Ass_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Ass_mail") Then
                        condition = Me._clause.JoinConditions("Ass_mail")
                    Else
                        condition = New JoinCondition("Ass_mail", Parameters.Ass_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_mail() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_mail") Then
                        condition = Me._clause.JoinConditions("Num_mail")
                    Else
                        ' Condition on the identity key, created under the key "Num_mail" only if
                        ' none exists yet.
                        condition = New JoinCondition("Num_mail", Parameters.Num_mail, "", WhereParameter.Operand.Equal, False, Nothing, "Mail")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions the tear-off reads and fills.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region
        ''' <summary>
        ''' Adds a column of the joined table to the results through the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Removes the joined-table result columns added through AddResultColumn.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the JoinParameter's conditions together with all nine cached references, so that
        ''' the next property read creates fresh conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _To_mail_J = Nothing
            _From_mail_J = Nothing
            _Dthrsend_mail_J = Nothing
            _Dthrread_mail_J = Nothing
            _Msg_mail_J = Nothing
            _Stsend_mail_J = Nothing
            _Stread_mail_J = Nothing
            _Ass_mail_J = Nothing
            _Num_mail_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinedParameter As JoinCondition
            Dim JoinedColumn As String
            If FromJoinClause Is Nothing Then
                JoinedColumn = ColumnParameter.Name.Replace("@", "")
            Else
                JoinedColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' A condition that already exists under the key is returned unchanged, so a different
            ' Operand in a later call has no effect.
            If _joinparameter.JoinConditions.ContainsKey(JoinedColumn) Then
                JoinedParameter = _joinparameter.JoinConditions(JoinedColumn)
            Else
                ' Unlike the tear-off properties, this constructor gets only the column text,
                ' parameter, Nothing and the Operand.
                JoinedParameter = New JoinCondition(JoinedColumn, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(JoinedParameter)
            End If
            Return JoinedParameter
        End Function
        Private _To_mail_J As JoinCondition = Nothing
        Private _From_mail_J As JoinCondition = Nothing
        Private _Dthrsend_mail_J As JoinCondition = Nothing
        Private _Dthrread_mail_J As JoinCondition = Nothing
        Private _Msg_mail_J As JoinCondition = Nothing
        Private _Stsend_mail_J As JoinCondition = Nothing
        Private _Stread_mail_J As JoinCondition = Nothing
        Private _Ass_mail_J As JoinCondition = Nothing
        Private _Num_mail_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter = Nothing
        ''' <summary>
        ''' Built once per JoinClause from the wrapped JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property To_mail() As JoinCondition
            Get
                ' Caches per JoinClause instance. A fresh JoinClause from the proxy starts empty
                ' but still finds the condition stored under "To_mail".
                If Me._To_mail_J Is Nothing Then
                    Me._To_mail_J = TearOff.To_mail
                End If
                Return Me._To_mail_J
            End Get
        End Property
        Public ReadOnly Property From_mail() As JoinCondition
            Get
                If Me._From_mail_J Is Nothing Then
                    Me._From_mail_J = TearOff.From_mail
                End If
                Return Me._From_mail_J
            End Get
        End Property
        Public ReadOnly Property Dthrsend_mail() As JoinCondition
            Get
                If Me._Dthrsend_mail_J Is Nothing Then
                    Me._Dthrsend_mail_J = TearOff.Dthrsend_mail
                End If
                Return Me._Dthrsend_mail_J
            End Get
        End Property
        Public ReadOnly Property Dthrread_mail() As JoinCondition
            Get
                If Me._Dthrread_mail_J Is Nothing Then
                    Me._Dthrread_mail_J = TearOff.Dthrread_mail
                End If
                Return Me._Dthrread_mail_J
            End Get
        End Property
        Public ReadOnly Property Msg_mail() As JoinCondition
            Get
                If Me._Msg_mail_J Is Nothing Then
                    Me._Msg_mail_J = TearOff.Msg_mail
                End If
                Return Me._Msg_mail_J
            End Get
        End Property
        Public ReadOnly Property Stsend_mail() As JoinCondition
            Get
                If Me._Stsend_mail_J Is Nothing Then
                    Me._Stsend_mail_J = TearOff.Stsend_mail
                End If
                Return Me._Stsend_mail_J
            End Get
        End Property
        Public ReadOnly Property Stread_mail() As JoinCondition
            Get
                If Me._Stread_mail_J Is Nothing Then
                    Me._Stread_mail_J = TearOff.Stread_mail
                End If
                Return Me._Stread_mail_J
            End Get
        End Property
        Public ReadOnly Property Ass_mail() As JoinCondition
            Get
                If Me._Ass_mail_J Is Nothing Then
                    Me._Ass_mail_J = TearOff.Ass_mail
                End If
                Return Me._Ass_mail_J
            End Get
        End Property
        Public ReadOnly Property Num_mail() As JoinCondition
            Get
                If Me._Num_mail_J Is Nothing Then
                    Me._Num_mail_J = TearOff.Num_mail
                End If
                Return Me._Num_mail_J
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' The indexer returns Nothing for an alias that is not in the list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each lookup wraps the stored JoinParameter in a new JoinClause. Conditions
                    ' persist because they live in the JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property resolves its Field with GetField and the column name, then uses the base
    ''' typed getter or setter.
    ''' </summary>
    Public Overridable Property To_mail() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.To_mail, ColumnNames.To_mail))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.To_mail, ColumnNames.To_mail), Value)
        End Set
    End Property
    Public Overridable Property From_mail() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.From_mail, ColumnNames.From_mail))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.From_mail, ColumnNames.From_mail), Value)
        End Set
    End Property
    ''' <summary>
    ''' Both date columns are read and written as DateTime.
    ''' </summary>
    Public Overridable Property Dthrsend_mail() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dthrsend_mail, ColumnNames.Dthrsend_mail))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Dthrsend_mail, ColumnNames.Dthrsend_mail), Value)
        End Set
    End Property
    Public Overridable Property Dthrread_mail() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dthrread_mail, ColumnNames.Dthrread_mail))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Dthrread_mail, ColumnNames.Dthrread_mail), Value)
        End Set
    End Property
    Public Overridable Property Msg_mail() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Msg_mail, ColumnNames.Msg_mail))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.Msg_mail, ColumnNames.Msg_mail), Value)
        End Set
    End Property
    ''' <summary>
    ''' The status columns are Byte, matching their TinyInt parameters, so values run from 0 to 255.
    ''' </summary>
    Public Overridable Property Stsend_mail() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Stsend_mail, ColumnNames.Stsend_mail))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Stsend_mail, ColumnNames.Stsend_mail), Value)
        End Set
    End Property
    Public Overridable Property Stread_mail() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Stread_mail, ColumnNames.Stread_mail))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Stread_mail, ColumnNames.Stread_mail), Value)
        End Set
    End Property
    Public Overridable Property Ass_mail() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Ass_mail, ColumnNames.Ass_mail))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.Ass_mail, ColumnNames.Ass_mail), Value)
        End Set
    End Property
    ''' <summary>
    ''' The Int64 identity key, filled by the insert's SCOPE_IDENTITY.
    ''' </summary>
    Public Overridable Property Num_mail() As System.Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_mail, ColumnNames.Num_mail))
        End Get
        Set(ByVal Value As System.Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.Num_mail, ColumnNames.Num_mail), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form: a null column reads as an empty string, and an empty string writes null. Other
    ''' text passes through SetStringAsString and the typed property.
    ''' </summary>
    Public Overridable Property s_To_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.To_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.To_mail, ColumnNames.To_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.To_mail)
            Else
                Me.To_mail = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_From_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.From_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.From_mail, ColumnNames.From_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.From_mail)
            Else
                Me.From_mail = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is turned into a DateTime by SetDateTimeAsString. An empty string nulls the
    ''' send date instead.
    ''' </summary>
    Public Overridable Property s_Dthrsend_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.Dthrsend_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dthrsend_mail, ColumnNames.Dthrsend_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Dthrsend_mail)
            Else
                Me.Dthrsend_mail = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clearing this to an empty string stores a null read date, the state that AddNew and
    ''' GetInfoData check with IsColumnNull.
    ''' </summary>
    Public Overridable Property s_Dthrread_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.Dthrread_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dthrread_mail, ColumnNames.Dthrread_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Dthrread_mail)
            Else
                Me.Dthrread_mail = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Msg_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.Msg_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Msg_mail, ColumnNames.Msg_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Msg_mail)
            Else
                Me.Msg_mail = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string writes null rather than 0. Other text is converted by SetByteAsString into
    ''' the Byte column.
    ''' </summary>
    Public Overridable Property s_Stsend_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.Stsend_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Stsend_mail, ColumnNames.Stsend_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Stsend_mail)
            Else
                Me.Stsend_mail = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Stread_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.Stread_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Stread_mail, ColumnNames.Stread_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Stread_mail)
            Else
                Me.Stread_mail = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ass_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.Ass_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Ass_mail, ColumnNames.Ass_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Ass_mail)
            Else
                Me.Ass_mail = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls the identity key of the current row.
    ''' </summary>
    Public Overridable Property s_Num_mail() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_mail) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_mail, ColumnNames.Num_mail))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_mail)
            Else
                Me.Num_mail = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created once per entity, so cached where parameters are shared by all callers of Where.
    ''' </summary>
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
    ''' Same single lazy instance for aggregates.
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
    ''' Field slots shared by all typed and string properties.
    ''' </summary>
    Private fields As New MyFields

#End Region

#Region "Implementation"

    ''' <summary>
    ''' Builds an INSERT with every column except Num_mail, then sets Num_mail's output parameter
    ''' from SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim sqlCols As StringBuilder = New StringBuilder()
        Dim sqlVals As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' Every non-identity parameter adds a bracketed column name and one ? marker, in
        ' CreateParameters order.
        For Each p As Parameter In cmd.Parameters

            If p.Name <> Parameters.Num_mail.Name Then

                sqlCols.Append("[")
                sqlCols.Append(p.Name.Replace("@", ""))
                sqlCols.Append("],")

                sqlVals.Append("?,")
            End If
        Next

        Dim identityParameter As Parameter = New ParameterClass()

        ' Output direction lets the final ? carry the generated identity back to Num_mail.
        cmd.Parameters(Parameters.Num_mail.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' With the trailing commas trimmed by ToString(0, Length - 1), the text is INSERT INTO
        ' [Mail] with the eight non-key columns in bracketed form and VALUES with eight ? markers,
        ' followed by SELECT ? = SCOPE_IDENTITY(). The ninth marker binds to Num_mail because it
        ' is appended last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            sqlCols.ToString(0, sqlCols.Length - 1), _
            sqlVals.ToString(0, sqlVals.Length - 1), _
            "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same nine parameters as the insert. GetSQLUpdate builds the statement text from
    ''' them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
    ''' <summary>
    ''' Appends only the Num_mail parameter, then the declaration text, the DELETE and the key
    ''' predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlCols As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_mail)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Sets the ? positions of the insert. Num_mail must stay last to line up with the
    ''' SCOPE_IDENTITY marker.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.To_mail)
        cmd.Parameters.Append(Parameters.From_mail)
        cmd.Parameters.Append(Parameters.Dthrsend_mail)
        cmd.Parameters.Append(Parameters.Dthrread_mail)
        cmd.Parameters.Append(Parameters.Msg_mail)
        cmd.Parameters.Append(Parameters.Stsend_mail)
        cmd.Parameters.Append(Parameters.Stread_mail)
        cmd.Parameters.Append(Parameters.Ass_mail)
        cmd.Parameters.Append(Parameters.Num_mail)

    End Sub

    ''' <summary>
    ''' Single key column. It must match GetIdentityField and the column excluded from the insert.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim ret() As String = {ColumnNames.Num_mail}
        Return ret

    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_mail"
    End Function

#End Region

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index
    ''' at or past RowCount steps to the last row. An Index of 0 or less stays on the first row.
    ''' Index 3 steps forward three times, to the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        Dim i, count As Integer

        If Index >= Me.RowCount Then

            Me.Rewind()
            ' Stepping RowCount - 1 times from the first row leaves the cursor on the last
            ' row. For example, 5 rows give 4 moves.
            count = Me.RowCount - 2

            For i = 0 To count
                Me.MoveNext()
            Next
            Return
        End If

        ' Zero and negative indexes both go to the first row.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' The inclusive For bound makes Index moves from the first row.
        Dim prevIndex As Integer = Index - 1

        Me.Rewind()

        For i = 0 To prevIndex
            Me.MoveNext()
        Next

    End Sub
    Private _joins As JoinsProxy
    ''' <summary>
    ''' Created and registered with Query.SetJoins only on the first read, so the Query and later
    ''' callers share this list.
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

#Region "ValidaDados"
    ''' <summary>
    ''' Runs the required-field check. The Catch only rethrows, so the exception reaches the caller
    ''' unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMailInfo As MailInfo)

        Try
            'Valida Not Null
            Call ValidaDadosNotNull(objMailInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal num_mail As Long)

    End Sub
    ''' <summary>
    ''' Collects the name of each missing required field: To_mail, From_mail, Msg_mail and Ass_mail
    ''' when Nothing, plus the Dthrsend_mail check. Dthrread_mail, Stsend_mail and Stread_mail are
    ''' not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMailInfo As MailInfo)

        Dim sErr As String = ""

        Try
            If objMailInfo.To_mail Is Nothing Then
                sErr = sErr & "To_mail,"
            End If
            If objMailInfo.From_mail Is Nothing Then
                sErr = sErr & "From_mail,"
            End If
            If objMailInfo.Dthrsend_mail = "#12:00:00 AM#" Then
                sErr = sErr & "Dthrsend_mail,"
            End If
            If objMailInfo.Msg_mail Is Nothing Then
                sErr = sErr & "Msg_mail,"
            End If
            If objMailInfo.Ass_mail Is Nothing Then
                sErr = sErr & "Ass_mail,"
            End If

            ' Throws once with every name found. If To_mail and Ass_mail are missing, the list is
            ' "To_mail,Ass_mail,".
            If sErr <> "" Then
                Throw New ExceptionValoresInvalidos("", sErr)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

#Region "ADD NEW"
    Public Overloads Sub AddNew(ByVal objMailInfo As Talledex.UAU.Repositorio.MailInfo)

        Try

            Call ValidaDados(objMailInfo)

            ' FindByPrimaryKey
            If Not Me.RowCount = 0 Then
                ' With rows loaded, the key search decides whether to edit the matching row or
                ' append. EOF afterwards means there is no match.
                Me.FindByPrimaryKey(objMailInfo)
                'If exist register updates, else insert
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty set cannot contain the key, so a new row is appended.
                MyBase.AddNew()
            End If

            ' The required fields are copied directly. Num_mail is not copied, so an edited row
            ' keeps its key.
            Me.To_mail = objMailInfo.To_mail
            Me.From_mail = objMailInfo.From_mail
            Me.Dthrsend_mail = objMailInfo.Dthrsend_mail

            ' A null read date in the info object becomes a column null rather than a copied
            ' default DateTime.
            If objMailInfo.IsColumnNull(objMailInfo.ColumnNames.Dthrread_mail) Then
                Me.SetColumnNull(objMailInfo.ColumnNames.Dthrread_mail)
            Else
                Me.Dthrread_mail = objMailInfo.Dthrread_mail
            End If
            Me.Msg_mail = objMailInfo.Msg_mail
            ' The two status bytes are copied without a null check.
            Me.Stsend_mail = objMailInfo.Stsend_mail
            Me.Stread_mail = objMailInfo.Stread_mail
            Me.Ass_mail = objMailInfo.Ass_mail

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "INSERT"
    Public Overloads Function Insert(ByVal objMailInfo As Talledex.UAU.Repositorio.MailInfo) As Integer

        Try
            Call ValidaDados(objMailInfo)

            Call MyBase.Insert(objMailInfo)

            ' Returns the key read from the info object after the base insert. A value above
            ' Int32.MaxValue fails the conversion to Integer with OverflowException.
            Return objMailInfo.Num_mail

        Catch ex As Exception

            Throw

        End Try

    End Function
#End Region

#Region "ALTER"
    Public Overloads Sub Alter(ByVal objMailInfo As Talledex.UAU.Repositorio.MailInfo)

        Try

            ' Validation runs before the base update, so invalid data never reaches MyBase.Alter.
            Call ValidaDados(objMailInfo)

            Call MyBase.Alter(objMailInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "DELETE"
    Public Overloads Sub Delete(ByVal num_mail As Long)

        Try

            Call ValidaDELETE(num_mail)

            ' Only Num_mail is set. The object overload does not call ValidaDados, so the empty
            ' fields are not checked.
            Dim objMailInfo As New MailInfo

            objMailInfo.Num_mail = num_mail

            Call Delete(objMailInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
    Public Overloads Sub Delete(ByVal objMailInfo As Talledex.UAU.Repositorio.MailInfo)

        Dim objMail As New Mail

        Try

            Call ValidaDELETE(objMailInfo.Num_mail)

            ' Deletes from the table first. The block below then removes the same key from the
            ' loaded rows.
            Call MyBase.Delete(objMailInfo)

            If Not Me.RowCount = 0 Then

                ' Saves the cursor and filter because FindByPrimaryKey moves them.
                ' RestaurarPosicaoFiltro puts them back afterwards.
                Call Me.ArmazenarPosicaoEFiltro()

                Dim objMailFilter As New MailInfo
                objMailFilter.Num_mail = objMailInfo.Num_mail

                Call Me.FindByPrimaryKey(objMailFilter)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' Accepted at once, since the table row is already deleted.
                    Me.AcceptChanges()
                End If

                Call Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "GET INFO DATA"
    Public Function GetInfoData() As Talledex.UAU.Repositorio.MailInfo

        Dim objMailInfo As New MailInfo

        ' With no current row, the info object is returned holding its defaults.
        If (Not (Me.DefaultView.EOF) AndAlso Not Me.DefaultView.BOF) Then

            objMailInfo.To_mail = Me.To_mail
            objMailInfo.From_mail = Me.From_mail
            objMailInfo.Dthrsend_mail = Me.Dthrsend_mail
            ' A null read date is left unset in the info object instead of being read.
            If Not Me.IsColumnNull(ColumnNames.Dthrread_mail) Then
                objMailInfo.Dthrread_mail = Me.Dthrread_mail
            End If
            objMailInfo.Msg_mail = Me.Msg_mail
            objMailInfo.Stsend_mail = Me.Stsend_mail
            objMailInfo.Stread_mail = Me.Stread_mail
            objMailInfo.Ass_mail = Me.Ass_mail
            ' The key is copied last, so the info object can be passed back to Alter or Delete.
            objMailInfo.Num_mail = Me.Num_mail

        End If

        Return objMailInfo

    End Function
#End Region

End Class
