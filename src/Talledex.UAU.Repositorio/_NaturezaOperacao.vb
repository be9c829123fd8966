' Maps the NaturezaOperacao table and its columns Codigo_nop, Descr_nop, AtInat_nop, DataCad_nop
' and UsrCad_nop onto a SqlClientEntity-based entity. The entity holds loaded rows and builds ADO
' text commands for them. Typed properties read and write the current row, while the s_ properties
' translate between strings and nulls. The Where, Aggregate and Joins builders register parameters
' on the shared Query object before a load runs, and each reset path must clear both its own
' caches and the Query. Insert, Alter, AddNew and Delete take a NaturezaOperacaoInfo, validate it
' and pass it on, with AddNew and Delete also updating the locally held rows.
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB
''' <summary>
''' MustInherit, so a concrete NaturezaOperacao subclass is what gets created, as the Delete
''' overload does; row data and cursor state live in the base class.
''' </summary>
Public MustInherit Class _NaturezaOperacao
Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's Query: every column has a cached property here that
    ''' adds its parameter once, and a TearOff property that adds a new parameter each time it is
    ''' read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each read of a property below creates a new WhereParameter with the Equal operand and
        ''' appends it to the Query under the entity's QuerySource, so reading Codigo_nop twice here
        ''' adds two filters on the same column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_nop() As WhereParameter
                Get
                    ' The parameter pairs the column name with the typed ADO parameter from
                    ' Parameters, which supplies the SQL type and size used for the filter value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_nop, Parameters.Codigo_nop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_nop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_nop, Parameters.Descr_nop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_nop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_nop, Parameters.AtInat_nop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_nop, Parameters.DataCad_nop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_nop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_nop, Parameters.UsrCad_nop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Back-reference used to reach the owning entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region	'End of TearOff's

        ''' <summary>
        ''' The entity passed in is the one whose Query receives every parameter this clause
        ''' creates.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused afterwards; it holds no per-column state, so one
        ''' instance per clause is enough.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Returns the first parameter created for Codigo_nop through this clause, so repeated
        ''' reads do not add duplicate filters; the other column properties below follow the same
        ''' rule.
        ''' </summary>
        Public ReadOnly Property Codigo_nop() As WhereParameter
            Get
                If Me._Codigo_nop_W Is Nothing Then
                    Me._Codigo_nop_W = Me.TearOff.Codigo_nop
                End If
                Return Me._Codigo_nop_W
            End Get
        End Property

        Public ReadOnly Property Descr_nop() As WhereParameter
            Get
                If Me._Descr_nop_W Is Nothing Then
                    Me._Descr_nop_W = Me.TearOff.Descr_nop
                End If
                Return Me._Descr_nop_W
            End Get
        End Property

        Public ReadOnly Property AtInat_nop() As WhereParameter
            Get
                If Me._AtInat_nop_W Is Nothing Then
                    Me._AtInat_nop_W = Me.TearOff.AtInat_nop
                End If
                Return Me._AtInat_nop_W
            End Get
        End Property

        Public ReadOnly Property DataCad_nop() As WhereParameter
            Get
                If Me._DataCad_nop_W Is Nothing Then
                    Me._DataCad_nop_W = Me.TearOff.DataCad_nop
                End If
                Return Me._DataCad_nop_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_nop() As WhereParameter
            Get
                If Me._UsrCad_nop_W Is Nothing Then
                    Me._UsrCad_nop_W = Me.TearOff.UsrCad_nop
                End If
                Return Me._UsrCad_nop_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots behind the column properties; Nothing means no filter has been registered
        ''' through that property since the last reset.
        ''' </summary>
        Private _Codigo_nop_W As WhereParameter = Nothing
        Private _Descr_nop_W As WhereParameter = Nothing
        Private _AtInat_nop_W As WhereParameter = Nothing
        Private _DataCad_nop_W As WhereParameter = Nothing
        Private _UsrCad_nop_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed: flushing only the Query would leave these slots pointing at
        ''' parameters no longer in the query, and clearing only the slots would leave old filters
        ''' in place for the next load.
        ''' </summary>
        Public Sub WhereClauseReset()


            _Codigo_nop_W = Nothing
            _Descr_nop_W = Nothing
            _AtInat_nop_W = Nothing
            _DataCad_nop_W = Nothing
            _UsrCad_nop_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub


        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created lazily with this entity as its owner, so every filter lands in this entity's Query.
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
    ''' Same structure as WhereClause, but it creates AggregateParameter objects, added through
    ''' AddAggregateParameter with no operand and no QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property read creates and registers a new aggregate parameter for its column, so
        ''' reading the same property twice adds two aggregates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_nop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_nop, Parameters.Codigo_nop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_nop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_nop, Parameters.Descr_nop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_nop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_nop, Parameters.AtInat_nop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_nop, Parameters.DataCad_nop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_nop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_nop, Parameters.UsrCad_nop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region	'End of Aggregate TearOff's

        ''' <summary>
        ''' The entity passed in owns the Query that receives the aggregate parameters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first aggregate parameter for Codigo_nop; the remaining properties do the
        ''' same for their own columns.
        ''' </summary>
        Public ReadOnly Property Codigo_nop() As AggregateParameter
            Get
                If Me._Codigo_nop_W Is Nothing Then
                    Me._Codigo_nop_W = Me.TearOff.Codigo_nop
                End If
                Return Me._Codigo_nop_W
            End Get
        End Property

        Public ReadOnly Property Descr_nop() As AggregateParameter
            Get
                If Me._Descr_nop_W Is Nothing Then
                    Me._Descr_nop_W = Me.TearOff.Descr_nop
                End If
                Return Me._Descr_nop_W
            End Get
        End Property

        Public ReadOnly Property AtInat_nop() As AggregateParameter
            Get
                If Me._AtInat_nop_W Is Nothing Then
                    Me._AtInat_nop_W = Me.TearOff.AtInat_nop
                End If
                Return Me._AtInat_nop_W
            End Get
        End Property

        Public ReadOnly Property DataCad_nop() As AggregateParameter
            Get
                If Me._DataCad_nop_W Is Nothing Then
                    Me._DataCad_nop_W = Me.TearOff.DataCad_nop
                End If
                Return Me._DataCad_nop_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_nop() As AggregateParameter
            Get
                If Me._UsrCad_nop_W Is Nothing Then
                    Me._UsrCad_nop_W = Me.TearOff.UsrCad_nop
                End If
                Return Me._UsrCad_nop_W
            End Get
        End Property

        Private _Codigo_nop_W As AggregateParameter = Nothing
        Private _Descr_nop_W As AggregateParameter = Nothing
        Private _AtInat_nop_W As AggregateParameter = Nothing
        Private _DataCad_nop_W As AggregateParameter = Nothing
        Private _UsrCad_nop_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, mirroring
        ''' WhereClauseReset for the same reason.
        ''' </summary>
        Public Sub AggregateClauseReset()


            _Codigo_nop_W = Nothing
            _Descr_nop_W = Nothing
            _AtInat_nop_W = Nothing
            _DataCad_nop_W = Nothing
            _UsrCad_nop_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created lazily with this entity as owner, like Where.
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
#End Region	

    ''' <summary>
    ''' Builds a parameterized INSERT covering every column that CreateParameters appends, in that
    ''' order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim insertString As StringBuilder = New StringBuilder
        Dim parameterString As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Column names come from the parameter names with the @ removed, and each value is an ADO
        ' positional ? placeholder, so the order in CreateParameters fixes which value goes to
        ' which column.
        For Each p As Parameter In cmd.Parameters
            insertString.Append("[")
            insertString.Append(p.Name.Replace("@", ""))
            insertString.Append("],")
            parameterString.Append("?,")
        Next
        ' The trailing comma of each list is cut by taking Length - 1 characters; with the five
        ' parameters this yields INSERT INTO [NaturezaOperacao]
        ' ([Codigo_nop],[Descr_nop],[AtInat_nop],[DataCad_nop],[UsrCad_nop]) VALUES (?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, insertString.ToString(0, insertString.Length - 1), parameterString.ToString(0, parameterString.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The statement text comes from the base class's GetSQLUpdate, built from the same five
        ' parameters in the same order.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As Command

        Dim CommandText As StringBuilder = New StringBuilder
        Dim SQLCommand As Command = New Command

        SQLCommand.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, so the DELETE needs a value for Codigo_nop alone.
        SQLCommand.Parameters.Append(Parameters.Codigo_nop)
        ' The command text starts with whatever CriaDeclaracaoParametros produces for that
        ' parameter; the DELETE statement is then appended after it.
        SQLCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(SQLCommand)
        With SQLCommand
            ' The condition text comes from the base class's GetWherePrimaryKey.
            .CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey()
        End With

        Return SQLCommand
    End Function

    ''' <summary>
    ''' Order matters: GetInsertCommand derives both the column list and the placeholder positions
    ''' from this sequence, and GetUpdateCommand receives the same list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Codigo_nop)
        cmd.Parameters.Append(Parameters.Descr_nop)
        cmd.Parameters.Append(Parameters.AtInat_nop)
        cmd.Parameters.Append(Parameters.DataCad_nop)
        cmd.Parameters.Append(Parameters.UsrCad_nop)
    End Sub

    ''' <summary>
    ''' Codigo_nop alone forms the key; the Delete overload searches with an info whose only filled
    ''' field is Codigo_nop.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim Fields(0) As String
        Fields(0) = ColumnNames.Codigo_nop
        Return Fields
    End Function

    ''' <summary>
    ''' Typed accessors read and write the current row through GetField, passing the MyFields slot
    ''' and the column name; the base GetString and SetString family does the conversion.
    ''' </summary>
    Public Overridable Property Codigo_nop() As String
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.Codigo_nop, ColumnNames.Codigo_nop))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(Me.GetField(Me.fields.Codigo_nop, ColumnNames.Codigo_nop), value)
        End Set
    End Property

    Public Overridable Property Descr_nop() As String
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.Descr_nop, ColumnNames.Descr_nop))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(Me.GetField(Me.fields.Descr_nop, ColumnNames.Descr_nop), value)
        End Set
    End Property

    ''' <summary>
    ''' AtInat_nop is a Byte here, matching its TinyInt parameter.
    ''' </summary>
    Public Overridable Property AtInat_nop() As Byte
        Get
            Return MyBase.GetByte(Me.GetField(Me.fields.AtInat_nop, ColumnNames.AtInat_nop))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(Me.GetField(Me.fields.AtInat_nop, ColumnNames.AtInat_nop), value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_nop uses the base GetDateTime and SetDateTime pair, matching its DateTime parameter.
    ''' </summary>
    Public Overridable Property DataCad_nop() As Date
        Get
            Return MyBase.GetDateTime(Me.GetField(Me.fields.DataCad_nop, ColumnNames.DataCad_nop))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(Me.GetField(Me.fields.DataCad_nop, ColumnNames.DataCad_nop), value)
        End Set
    End Property

    Public Overridable Property UsrCad_nop() As String
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.UsrCad_nop, ColumnNames.UsrCad_nop))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(Me.GetField(Me.fields.UsrCad_nop, ColumnNames.UsrCad_nop), value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column: a null column reads as an empty string, and assigning an empty
    ''' string stores null, so empty and null cannot be told apart through this property.
    ''' </summary>
    Public Overridable Property s_Codigo_nop() As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_nop) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(Me.GetField(Me.fields.Codigo_nop, ColumnNames.Codigo_nop))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Codigo_nop)
            Else
                ' Non-empty text goes through SetStringAsString and then the typed setter.
                Me.Codigo_nop = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property
    Public Overridable Property s_Descr_nop() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descr_nop) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(Me.GetField(Me.fields.Descr_nop, ColumnNames.Descr_nop))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descr_nop)
            Else
                Me.Descr_nop = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property
    ''' <summary>
    ''' Non-empty text must convert to a Byte through SetByteAsString before the typed setter runs;
    ''' an empty string sets the column to null rather than 0.
    ''' </summary>
    Public Overridable Property s_AtInat_nop() As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_nop) Then
                Return String.Empty
            Else

                Return MyBase.GetByteAsString(Me.GetField(Me.fields.AtInat_nop, ColumnNames.AtInat_nop))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_nop)
            Else
                Me.AtInat_nop = MyBase.SetByteAsString(Value)
            End If

        End Set

    End Property
    ''' <summary>
    ''' Dates round-trip through GetDateTimeAsString and SetDateTimeAsString, and the empty string
    ''' again means null.
    ''' </summary>
    Public Overridable Property s_DataCad_nop() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_nop) Then
                Return String.Empty
            Else

                Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_nop, ColumnNames.DataCad_nop))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_nop)
            Else
                Me.DataCad_nop = MyBase.SetDateTimeAsString(Value)
            End If

        End Set

    End Property
    Public Overridable Property s_UsrCad_nop() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_nop) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(Me.GetField(Me.fields.UsrCad_nop, ColumnNames.UsrCad_nop))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_nop)
            Else
                Me.UsrCad_nop = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' One MyFields instance per entity holds the Field slot for each column that the accessors
    ''' pass to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields

    Private Class MyFields
        Public Property Codigo_nop() As Field
        Public Property Descr_nop() As Field
        Public Property AtInat_nop() As Field
        Public Property DataCad_nop() As Field
        Public Property UsrCad_nop() As Field
    End Class

#Region "String Properties"


#End Region

    ''' <summary>
    ''' QuerySource is the table name used in every statement built here, in the where parameters
    ''' and in the queries issued by LoadAll and LoadByPrimaryKey.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "NaturezaOperacao"

    End Sub
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    Public Function LoadAll() As Boolean

        Dim parms As System.Collections.Specialized.ListDictionary = Nothing

        ' No parameters are passed, so parms stays Nothing and the whole table is selected; the
        ' table name is not bracketed here, unlike in the other statements.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_nop As String) As Boolean
        Dim parms As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim strWhereCriterio As String = ""
        ' The ListDictionary maps the key parameter to the value searched for;
        ' CriaDeclaracaoParametros turns it into text placed before the SELECT.
        parms.Add(_NaturezaOperacao.Parameters.Codigo_nop, Codigo_nop)
        Dim strSQL = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' strWhereCriterio is still empty at this point and receives GetWherePrimaryKey on the
        ' next line, so the final text is the declarations, then SELECT * FROM [NaturezaOperacao]
        ' WHERE, then the key condition.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhereCriterio
        strWhereCriterio = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(strSQL + strWhereCriterio, parms, CommandTypeEnum.adCmdText)
    End Function
    Private comColumnNames As NaturezaOperacaoColumnNames
    ''' <summary>
    ''' Lazily creates one column-name object that COM clients can use, since the ColumnNames
    ''' constants are hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As NaturezaOperacaoColumnNames
        If (comColumnNames Is Nothing) Then
            comColumnNames = New NaturezaOperacaoColumnNames
        End If

        Return comColumnNames
    End Function

    ''' <summary>
    ''' Exposed as a COM class so COM callers can read the same names that ColumnNames holds,
    ''' through properties.
    ''' </summary>
    <ComClass()>
    Public Class NaturezaOperacaoColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Codigo_nop() As String
            Get
                Return "Codigo_nop"
            End Get
        End Property

        Public ReadOnly Property Descr_nop() As String
            Get
                Return "Descr_nop"
            End Get
        End Property

        Public ReadOnly Property AtInat_nop() As String
            Get
                Return "AtInat_nop"
            End Get
        End Property

        Public ReadOnly Property DataCad_nop() As String
            Get
                Return "DataCad_nop"
            End Get
        End Property

        Public ReadOnly Property UsrCad_nop() As String
            Get
                Return "UsrCad_nop"
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Constants used as keys for GetField, IsColumnNull, SetColumnNull and the where, aggregate
    ''' and join conditions; each must match the parameter name without its @.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Codigo_nop As String = "Codigo_nop"
        Public Const Descr_nop As String = "Descr_nop"
        Public Const AtInat_nop As String = "AtInat_nop"
        Public Const DataCad_nop As String = "DataCad_nop"
        Public Const UsrCad_nop As String = "UsrCad_nop"
    End Class


    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, with the @-prefixed column name, the
    ''' SQL type and a size; the VarChar sizes are 10, 255 and 8, and the TinyInt and DateTime
    ''' parameters pass 0.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_nop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_nop", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_nop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_nop", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_nop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_nop", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_nop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_nop", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_nop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_nop", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
    'Método para ir para o registro idex
    Public Sub Item(Index As Integer)
        ' Rewind and then RowCount - 1 moves take the cursor to the last row, so any index at
        ' or beyond RowCount leaves the last row current.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            ' The loop runs RowCount - 1 times: with RowCount 5 it moves four times from the first
            ' row to the fifth; with RowCount 0 and Index 0 it does not run at all.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            ' Zero and negative indexes both leave the first row current.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index moves from the first row reach zero-based row Index; for Index 2 the loop runs
            ' twice and the third row becomes current.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub
#Region "Join Code"
    ''' <summary>
    ''' The proxy is created once and handed to the Query through SetJoins at that moment, so joins
    ''' added later through it are part of the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter and adds join conditions on this table's columns, either through the
    ''' per-column properties or through AddJoinCondition for columns of another joined table.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, each property first looks up an existing condition by column
        ''' name in the JoinParameter and only creates one when none is found, so a column is joined
        ''' at most once per JoinParameter.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_nop() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_nop) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Codigo_nop)
                    End If
                    ' The new condition compares the column with Equal and names NaturezaOperacao
                    ' as its table; the remaining arguments are an empty string, False and
                    ' Nothing.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Codigo_nop, Parameters.Codigo_nop, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacao")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_nop() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_nop) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Descr_nop)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Descr_nop, Parameters.Descr_nop, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacao")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_nop() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_nop) Then
                        Return _clause.JoinConditions.Item(ColumnNames.AtInat_nop)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.AtInat_nop, Parameters.AtInat_nop, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacao")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nop() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_nop) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DataCad_nop)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_nop, Parameters.DataCad_nop, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacao")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_nop() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_nop) Then
                        Return _clause.JoinConditions.Item(ColumnNames.UsrCad_nop)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_nop, Parameters.UsrCad_nop, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacao")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region	'End of TearOff's

        ''' <summary>
        ''' All conditions and result columns added through this wrapper are stored in the
        ''' JoinParameter passed here.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        'Retorna uma coluna da entidade juntada para o resultado da query
        'Se a entidade juntou mais de uma vez com a mesma tabela diferente
        'usei JoinedAlias criado quando fiz a junção para dizer qual coluna
        'utilizei
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition from the JoinParameter and drops the cached ones here, which
        ''' would otherwise keep returning conditions no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_nop_J = Nothing
            Me._Descr_nop_J = Nothing
            Me._AtInat_nop_J = Nothing
            Me._DataCad_nop_J = Nothing
            Me._UsrCad_nop_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            'Como se todas as propriedades de filtro criadas na entidade
            'é possivel filtrar várias vezes com a mesma coluna.
            'No join ltambém possivel juntar varias vezes com a mesma tabela
            'Foi criado um JoinedAlias que é criado automaticamente com o
            'nome da tabela mais o número da junção. Este JoinedAlias tem que
            'ser utilizado na junção e filtros que tenham condições com essas
            'junções duplicadas.
            Dim SourceColumnParam As String
            ' Without a source clause the key is the bare column name; with one it is qualified by
            ' that clause's JoinedAlias, so alias NaturezaOperacao1 and parameter @Codigo_nop give
            ' [NaturezaOperacao1].[Codigo_nop].
            If FromJoinClause Is Nothing Then
                SourceColumnParam = ColumnParameter.Name.Replace("@", "")
            Else
                SourceColumnParam = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            '<-- se tiver a mesma junção não adiciona novamente
            Dim where As JoinCondition
            ' The key built above is looked up first, so asking twice for the same source column
            ' returns the existing condition and ignores the Operand passed the second time.
            If (Me._joinparameter.JoinConditions.ContainsKey(SourceColumnParam)) Then
                where = Me._joinparameter.JoinConditions.Item(SourceColumnParam)
            Else
                '<-- se tiver a mesma junção não adiciona novamente
                where = New JoinCondition(SourceColumnParam, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function

        ''' <summary>
        ''' Shares this clause's JoinParameter, so conditions made through the tear-off and through
        ''' AddJoinCondition land in the same dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property
        ''' <summary>
        ''' Caches the tear-off's condition; since the tear-off already reuses existing entries, the
        ''' cache only saves the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Codigo_nop() As JoinCondition
            Get
                If Me._Codigo_nop_J Is Nothing Then
                    Me._Codigo_nop_J = Me.TearOff.Codigo_nop
                End If
                Return Me._Codigo_nop_J
            End Get
        End Property
        Public ReadOnly Property Descr_nop() As JoinCondition
            Get
                If Me._Descr_nop_J Is Nothing Then
                    Me._Descr_nop_J = Me.TearOff.Descr_nop
                End If
                Return Me._Descr_nop_J
            End Get
        End Property
        Public ReadOnly Property AtInat_nop() As JoinCondition
            Get
                If Me._AtInat_nop_J Is Nothing Then
                    Me._AtInat_nop_J = Me.TearOff.AtInat_nop
                End If
                Return Me._AtInat_nop_J
            End Get
        End Property
        Public ReadOnly Property DataCad_nop() As JoinCondition
            Get
                If Me._DataCad_nop_J Is Nothing Then
                    Me._DataCad_nop_J = Me.TearOff.DataCad_nop
                End If
                Return Me._DataCad_nop_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_nop() As JoinCondition
            Get
                If Me._UsrCad_nop_J Is Nothing Then
                    Me._UsrCad_nop_J = Me.TearOff.UsrCad_nop
                End If
                Return Me._UsrCad_nop_J
            End Get
        End Property

        Private _Codigo_nop_J As JoinCondition = Nothing
        Private _Descr_nop_J As JoinCondition = Nothing
        Private _AtInat_nop_J As JoinCondition = Nothing
        Private _DataCad_nop_J As JoinCondition = Nothing
        Private _UsrCad_nop_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Join list registered with the Query; indexing by JoinedAlias wraps the stored JoinParameter
    ''' in a JoinClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is built on every lookup, so its cached slots start empty each
                ' time while the conditions stay in the shared JoinParameter; an unknown alias
                ' returns Nothing.
                If (Me.Contains(JoinedAlias) = True) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class
#End Region	
    ''' <summary>
    ''' Throw without an argument rethrows whatever ValidaDadosNotNull raises unchanged and keeps
    ''' the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objNaturezaOperacaoInfo As NaturezaOperacaoInfo)
        Try


            ValidaDadosNotNull(objNaturezaOperacaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    Private Sub ValidaDELETE(Codigo_nop As String)
    End Sub
    Private Sub ValidaDadosNotNull(objNaturezaOperacaoInfo As NaturezaOperacaoInfo)
        ' Collects the names of missing required fields, each followed by a comma; with Codigo_nop
        ' and UsrCad_nop missing it becomes Codigo_nop,UsrCad_nop, and AtInat_nop is not among the
        ' checked fields.
        Dim Campos As String = ""
        Try
            If objNaturezaOperacaoInfo.Codigo_nop Is Nothing Then
                Campos &= "Codigo_nop,"
            End If
            If objNaturezaOperacaoInfo.Descr_nop Is Nothing Then
                Campos &= "Descr_nop,"
            End If
            If objNaturezaOperacaoInfo.DataCad_nop = "#12:00:00 AM#" Then
                Campos &= "DataCad_nop,"
            End If
            If objNaturezaOperacaoInfo.UsrCad_nop Is Nothing Then
                Campos &= "UsrCad_nop,"
            End If
            ' A single exception reports every missing field at once instead of stopping at the
            ' first.
            If (Campos <> "") Then
                Throw New UAU.DAL.ExceptionValoresInvalidos("", Campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' When rows are loaded it searches by key and reuses the found row, adding a new row only when
    ''' the search ends at EOF; with no rows it adds one directly. The five columns are then copied
    ''' into whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNaturezaOperacaoInfo As NaturezaOperacaoInfo)
        Try
            Me.ValidaDados(objNaturezaOperacaoInfo)
            If Not (MyBase.RowCount = 0) Then
                MyBase.FindByPrimaryKey(objNaturezaOperacaoInfo)
                If (CType(Me.DefaultView, Recordset).EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Codigo_nop = objNaturezaOperacaoInfo.Codigo_nop


            Me.Descr_nop = objNaturezaOperacaoInfo.Descr_nop


            Me.AtInat_nop = objNaturezaOperacaoInfo.AtInat_nop


            Me.DataCad_nop = objNaturezaOperacaoInfo.DataCad_nop


            Me.UsrCad_nop = objNaturezaOperacaoInfo.UsrCad_nop


        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Sub Insert(ByVal objNaturezaOperacaoInfo As NaturezaOperacaoInfo)
        Try
            ' Validation runs before the base Insert, so an info with missing required fields
            ' never reaches it.
            Me.ValidaDados(objNaturezaOperacaoInfo)
            MyBase.Insert(objNaturezaOperacaoInfo)
        Catch ex As Exception
            Throw
        End Try


    End Sub
    Public Sub Alter(ByVal objNaturezaOperacaoInfo As NaturezaOperacaoInfo)
        Try
            ' Same validation as Insert, applied before the base Alter.
            Me.ValidaDados(objNaturezaOperacaoInfo)
            MyBase.Alter(objNaturezaOperacaoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub Delete(ByVal Codigo_nop As String)
        Try
            Me.ValidaDELETE(Codigo_nop)
            ' Wraps the key in an info whose only filled field is Codigo_nop, so the overload
            ' below does the work.
            Dim info As New NaturezaOperacaoInfo
            info.Codigo_nop = Codigo_nop
            Me.Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub Delete(ByVal objNaturezaOperacaoInfo As NaturezaOperacaoInfo)
        Dim AtividadeEPP As New NaturezaOperacao
        Try

            'Validando Campos
            Me.ValidaDELETE(objNaturezaOperacaoInfo.Codigo_nop)
            ' The base Delete runs first; the steps below only remove the same row from the
            ' locally loaded rows, and only when some are loaded.
            MyBase.Delete(objNaturezaOperacaoInfo)
            If Not (MyBase.RowCount = 0) Then


                ' Position and filter are stored before the search moves the cursor, and restored
                ' at the end.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim Aux As New NaturezaOperacaoInfo
                Aux.Codigo_nop = objNaturezaOperacaoInfo.Codigo_nop
                MyBase.FindByPrimaryKey(Aux)

                ' EOF after the search means the key is not among the loaded rows, so nothing is
                ' removed locally.
                If Not (CType(Me.DefaultView, Recordset).EOF) Then
                    ' The current row is deleted and the change accepted at once, so the deletion
                    ' is not left pending in the local rows.
                    CType(Me.DefaultView, Recordset).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                '<-- FindByPrimaryKey não traz o filtro
                'é usado o ArmazenarPosicaoEFiltro() do começo da rotina junto comm RestaurarPosicaoFiltro
                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' An info with default values is returned when there is no current row, that is, when BOF or
    ''' EOF is true.
    ''' </summary>
    Public Function GetInfoData() As NaturezaOperacaoInfo
        Dim InfoDataMySelf As New NaturezaOperacaoInfo
        If Not (CType(Me.DefaultView, Recordset).EOF) AndAlso Not (CType(Me.DefaultView, Recordset).BOF) Then
            ' Values are copied through the typed accessors, so they come from whichever row is
            ' current.
            InfoDataMySelf.Codigo_nop = Me.Codigo_nop
            InfoDataMySelf.Descr_nop = Me.Descr_nop
            InfoDataMySelf.AtInat_nop = Me.AtInat_nop
            InfoDataMySelf.DataCad_nop = Me.DataCad_nop
            InfoDataMySelf.UsrCad_nop = Me.UsrCad_nop

        End If
        Return InfoDataMySelf
    End Function

End Class
