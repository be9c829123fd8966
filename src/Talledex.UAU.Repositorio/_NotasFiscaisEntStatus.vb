' Maps the NotasFiscaisEntStatus table onto an ADODB-backed entity. Typed and string properties
' read and write the current row's columns, load methods fill the rowset, and the insert, update
' and delete commands are built from one shared parameter list whose order matters. Where,
' Aggregate and Joins are clause objects created on first use, and they register conditions on the
' entity's Query as their properties are read, so reading a property has a side effect. The
' info-object methods check required columns first, then pass the work to the base entity, and
' Delete also removes the matching row from the loaded rowset. Num_nfes is the only key and the
' identity column, so it is never written on insert and is read back through an output parameter.
#Region "Refencias de Biblioteca"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text
#End Region

Public MustInherit Class _NotasFiscaisEntStatus
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot together with the
    ''' column name to GetField, so the slot and the name must refer to the same column.
    ''' </summary>
    Private fields As MyFields = New MyFields

    Public Sub New()
        ' QuerySource is the table name used by every SQL text built below and by the
        ' where-parameter registration, so it must be set before any load or command is built.
        Me.QuerySource = "NotasFiscaisEntStatus"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Reads every row of the table, with no parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a parameterised SELECT for one Num_nfes value. The parameter declaration text comes
    ''' first, then the query. The key condition from GetWherePrimaryKey is added only in the final
    ''' concatenation, because sqlPrimaryKeys is still empty when the SELECT text is built.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_nfes As Int32) As Boolean
        Dim parms As ListDictionary = New ListDictionary()
        Dim sqlPrimaryKeys As String = ""

        ' The key value travels in parms, and the same dictionary is used both to declare the
        ' parameters and to execute, so the names in the declaration match the values passed.
        parms.Add(Parameters.Num_nfes, Num_nfes)

        Dim parmDecl As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        parmDecl += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlPrimaryKeys
        sqlPrimaryKeys = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(parmDecl + sqlPrimaryKeys, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept per entity instance, so repeated calls return
    ''' the same column-name object instead of creating one each time.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotasFiscaisEntStatusColumnNames
        Static ncv As NotasFiscaisEntStatusColumnNames
        If ncv Is Nothing Then
            ncv = New NotasFiscaisEntStatusColumnNames
        End If

        Return ncv
    End Function

#Region "Default Properties Strongly Typed Acessors"

    ''' <summary>
    ''' Typed accessors read and write the current row. Each one goes through GetField with the
    ''' MyFields slot and the column name, then through the base getter or setter for the column's
    ''' type.
    ''' </summary>
    Public Overridable Property Num_nfes() As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.Num_nfes, "Num_nfes"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(fields.Num_nfes, "Num_nfes"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 matches the SmallInt parameter declared for Empresa_nfes in Parameters.
    ''' </summary>
    Public Overridable Property Empresa_nfes() As Int16
        Get
            Return Me.GetShort(Me.GetField(fields.Empresa_nfes, "Empresa_nfes"))
        End Get
        Set(ByVal Value As Int16)
            Me.SetShort(Me.GetField(fields.Empresa_nfes, "Empresa_nfes"), Value)
        End Set
    End Property

    Public Overridable Property NumNfe_nfes() As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.NumNfe_nfes, "NumNfe_nfes"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(fields.NumNfe_nfes, "NumNfe_nfes"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter declared for Status_nfes, so only 0 to 255 fit.
    ''' </summary>
    Public Overridable Property Status_nfes() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Status_nfes, "Status_nfes"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Status_nfes, "Status_nfes"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Parameters declares UsrAlt_nfes as VarChar of size 8. Nothing in this accessor shortens
    ''' longer text.
    ''' </summary>
    Public Overridable Property UsrAlt_nfes() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrAlt_nfes, "UsrAlt_nfes"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrAlt_nfes, "UsrAlt_nfes"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull rejects this column while it still holds the midnight value it tests for,
    ''' so it must be set before AddNew, Insert or Alter.
    ''' </summary>
    Public Overridable Property DataAlt_nfes() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataAlt_nfes, "DataAlt_nfes"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataAlt_nfes, "DataAlt_nfes"), Value)
        End Set
    End Property

#End Region

#Region "Default Properties Acessors"

    ''' <summary>
    ''' String accessors map a null column to String.Empty and back. The getter returns empty for
    ''' null. The setter turns an empty string into SetColumnNull, and Nothing does the same,
    ''' because VB's = treats Nothing as equal to String.Empty. Any other text is parsed by the
    ''' matching SetXAsString and stored through the typed property, so it takes the same path as a
    ''' typed assignment.
    ''' </summary>
    Public Overridable Overloads Property s_Num_nfes() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_nfes) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.Num_nfes, "Num_nfes"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_nfes)
            Else
                ' Example: s_Num_nfes = "42" goes through SetIntegerAsString and then the Num_nfes
                ' setter. s_Num_nfes = "" leaves the column null, and reading it back gives ""
                ' rather than "0".
                Me.Num_nfes = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Overloads Property s_Empresa_nfes() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_nfes) Then
                Return String.Empty
            End If
            Return Me.GetShortAsString(Me.GetField(fields.Empresa_nfes, "Empresa_nfes"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_nfes)
            Else
                Me.Empresa_nfes = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Overloads Property s_NumNfe_nfes() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumNfe_nfes) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.NumNfe_nfes, "NumNfe_nfes"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumNfe_nfes)
            Else
                Me.NumNfe_nfes = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Overloads Property s_Status_nfes() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_nfes) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(fields.Status_nfes, "Status_nfes"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Status_nfes)
            Else
                Me.Status_nfes = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The empty-string rule also covers this text column, so an empty user name set through this
    ''' accessor is stored as null, not as "".
    ''' </summary>
    Public Overridable Overloads Property s_UsrAlt_nfes() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_nfes) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_nfes, "UsrAlt_nfes"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_nfes)
            Else
                Me.UsrAlt_nfes = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Overloads Property s_DataAlt_nfes() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_nfes) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_nfes, "DataAlt_nfes"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_nfes)
            Else
                Me.DataAlt_nfes = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created per entity by the Where property. It holds one cached WhereParameter per column and
    ''' a TearOff that makes new ones.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then reused. It reaches the entity through this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Every property read here creates a new equality WhereParameter for its column and
        ''' registers it on the entity's Query under QuerySource. Reading the same property twice
        ''' therefore adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_nfes() As WhereParameter
                Get
                    ' ColumnNames supplies the column and Parameters supplies the typed parameter,
                    ' so both must name the same column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nfes, Parameters.Num_nfes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_nfes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_nfes, Parameters.Empresa_nfes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_nfes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_nfes, Parameters.NumNfe_nfes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_nfes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_nfes, Parameters.Status_nfes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_nfes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_nfes, Parameters.UsrAlt_nfes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_nfes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_nfes, Parameters.DataAlt_nfes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached versions of the TearOff properties. The first read creates and registers a
        ''' parameter, and later reads return that same object, so changes made through this
        ''' property apply to the single registered condition.
        ''' </summary>
        Public ReadOnly Property Num_nfes() As WhereParameter
            Get
                If _Num_nfes_W Is Nothing Then
                    _Num_nfes_W = TearOff.Num_nfes
                End If
                Return _Num_nfes_W
            End Get
        End Property

        Public ReadOnly Property Empresa_nfes() As WhereParameter
            Get
                If _Empresa_nfes_W Is Nothing Then
                    _Empresa_nfes_W = TearOff.Empresa_nfes
                End If
                Return _Empresa_nfes_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfes() As WhereParameter
            Get
                If _NumNfe_nfes_W Is Nothing Then
                    _NumNfe_nfes_W = TearOff.NumNfe_nfes
                End If
                Return _NumNfe_nfes_W
            End Get
        End Property

        Public ReadOnly Property Status_nfes() As WhereParameter
            Get
                If _Status_nfes_W Is Nothing Then
                    _Status_nfes_W = TearOff.Status_nfes
                End If
                Return _Status_nfes_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_nfes() As WhereParameter
            Get
                If _UsrAlt_nfes_W Is Nothing Then
                    _UsrAlt_nfes_W = TearOff.UsrAlt_nfes
                End If
                Return _UsrAlt_nfes_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_nfes() As WhereParameter
            Get
                If _DataAlt_nfes_W Is Nothing Then
                    _DataAlt_nfes_W = TearOff.DataAlt_nfes
                End If
                Return _DataAlt_nfes_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cached parameters and the Query's where list. They must be cleared
        ''' together. Otherwise a cached property would return a parameter that is no longer in the
        ''' query, or the query would keep a condition that no property can reach.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_nfes_W = Nothing

            Me._Empresa_nfes_W = Nothing

            Me._NumNfe_nfes_W = Nothing

            Me._Status_nfes_W = Nothing

            Me._UsrAlt_nfes_W = Nothing

            Me._DataAlt_nfes_W = Nothing

            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_nfes_W As WhereParameter = Nothing

        Private _Empresa_nfes_W As WhereParameter = Nothing

        Private _NumNfe_nfes_W As WhereParameter = Nothing

        Private _Status_nfes_W As WhereParameter = Nothing

        Private _UsrAlt_nfes_W As WhereParameter = Nothing

        Private _DataAlt_nfes_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity and reused, so cached where parameters stay in place between loads
    ''' until WhereClauseReset is called.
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
    ''' Mirrors WhereClause for aggregate parameters. The TearOff creates and registers a parameter
    ''' on each read, and the cached properties keep the first one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read adds a new AggregateParameter to the Query. The equality operand used by
            ''' the where tear-off has no counterpart here.
            ''' </summary>
            Public ReadOnly Property Num_nfes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nfes, Parameters.Num_nfes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_nfes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nfes, Parameters.Empresa_nfes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_nfes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_nfes, Parameters.NumNfe_nfes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_nfes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_nfes, Parameters.Status_nfes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_nfes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_nfes, Parameters.UsrAlt_nfes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_nfes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_nfes, Parameters.DataAlt_nfes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers one aggregate for this column, and later reads return that same
        ''' object.
        ''' </summary>
        Public ReadOnly Property Num_nfes() As AggregateParameter
            Get
                If _Num_nfes_W Is Nothing Then
                    _Num_nfes_W = TearOff.Num_nfes
                End If
                Return _Num_nfes_W
            End Get
        End Property

        Public ReadOnly Property Empresa_nfes() As AggregateParameter
            Get
                If _Empresa_nfes_W Is Nothing Then
                    _Empresa_nfes_W = TearOff.Empresa_nfes
                End If
                Return _Empresa_nfes_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfes() As AggregateParameter
            Get
                If _NumNfe_nfes_W Is Nothing Then
                    _NumNfe_nfes_W = TearOff.NumNfe_nfes
                End If
                Return _NumNfe_nfes_W
            End Get
        End Property

        Public ReadOnly Property Status_nfes() As AggregateParameter
            Get
                If _Status_nfes_W Is Nothing Then
                    _Status_nfes_W = TearOff.Status_nfes
                End If
                Return _Status_nfes_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_nfes() As AggregateParameter
            Get
                If _UsrAlt_nfes_W Is Nothing Then
                    _UsrAlt_nfes_W = TearOff.UsrAlt_nfes
                End If
                Return _UsrAlt_nfes_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_nfes() As AggregateParameter
            Get
                If _DataAlt_nfes_W Is Nothing Then
                    _DataAlt_nfes_W = TearOff.DataAlt_nfes
                End If
                Return _DataAlt_nfes_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters together with the Query's aggregate list, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Num_nfes_W = Nothing

            Me._Empresa_nfes_W = Nothing

            Me._NumNfe_nfes_W = Nothing

            Me._Status_nfes_W = Nothing

            Me._UsrAlt_nfes_W = Nothing

            Me._DataAlt_nfes_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_nfes_W As AggregateParameter = Nothing

        Private _Empresa_nfes_W As AggregateParameter = Nothing

        Private _NumNfe_nfes_W As AggregateParameter = Nothing

        Private _Status_nfes_W As AggregateParameter = Nothing

        Private _UsrAlt_nfes_W As AggregateParameter = Nothing

        Private _DataAlt_nfes_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity and reused until its reset is called.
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
    ''' Builds the INSERT text from the shared parameter list and leaves out Num_nfes, the identity
    ''' column. That parameter is made an output and bound to the last ? so the SELECT of
    ''' SCOPE_IDENTITY() returns the new key.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command

        Dim names As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' Placeholders are positional, so the columns keep the order set in CreateParameters.
        ' Num_nfes, which is added last there, is skipped here and becomes the final ? of the
        ' SELECT.
        For Each p As Parameter In cmd.Parameters
            If p.Name <> Parameters.Num_nfes.Name Then
                names.Append("[")
                ' Column names come from the parameter names with @ removed, so the Parameters
                ' names must match the table columns.
                names.Append(p.Name.Replace("@", ""))
                names.Append("],")
                values.Append("?,")
            End If
        Next

        Dim ver As Parameter = New Parameter

        ' Output direction lets the identity value come back through the parameter once the INSERT
        ' has run.
        cmd.Parameters(Parameters.Num_nfes.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma. Example with the five non-key columns:
        ' names becomes [Empresa_nfes],[NumNfe_nfes],[Status_nfes],[UsrAlt_nfes],[DataAlt_nfes],
        ' values becomes ?,?,?,?,?, and a sixth ? receives SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter list and order as the insert. GetSQLUpdate turns that collection
    ''' into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is needed. Its declaration text is generated first, and the DELETE,
    ''' limited by GetWherePrimaryKey, is added after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlPrimaryKeys As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_nfes)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        End With

        Return cmd
    End Function

    ''' <summary>
    ''' This order is the order of the positional ? placeholders in the insert. Num_nfes must stay
    ''' last, since the insert text puts its placeholder after all the others.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_nfes)
        cmd.Parameters.Append(Parameters.NumNfe_nfes)
        cmd.Parameters.Append(Parameters.Status_nfes)
        cmd.Parameters.Append(Parameters.UsrAlt_nfes)
        cmd.Parameters.Append(Parameters.DataAlt_nfes)
        cmd.Parameters.Append(Parameters.Num_nfes)
    End Sub

    ''' <summary>
    ''' Num_nfes is the only key column and also the identity returned by GetIdentityField, which is
    ''' why the insert reads it back instead of writing it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk(0) As String
        pk(0) = "Num_nfes"
        Return pk
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_nfes"
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and then stepping forward. Example: with
    ''' RowCount 5, Index 2 rewinds and calls MoveNext twice, which lands on the third row. Index 0
    ''' or any negative value stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps RowCount - 1 times from the start.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To (RowCount - 2)
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i As Integer = 0 To (Index - 1)
                MoveNext()
            Next
        End If
    End Sub

#Region "JOIN CLAUSE"
    ''' <summary>
    ''' Wraps one JoinParameter from the Query's join list. Conditions are stored in its
    ''' JoinConditions dictionary, keyed by column text, which keeps the same condition from being
    ''' added twice.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off shares the same JoinParameter, so conditions it adds are seen by
        ''' AddJoinCondition and ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Overloads Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Overloads Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together, so no property returns a
        ''' condition that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_nfes_J = Nothing
            Me._Empresa_nfes_J = Nothing
            Me._NumNfe_nfes_J = Nothing
            Me._Status_nfes_J = Nothing
            Me._UsrAlt_nfes_J = Nothing
            Me._DataAlt_nfes_J = Nothing
        End Sub

        Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
            ByVal ColumnParameter As Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim fromColumnNamePrefixedWithTable As String

            If FromJoinClause Is Nothing Then
                fromColumnNamePrefixedWithTable = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumnNamePrefixedWithTable = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim join As JoinCondition

            ' A repeated call with the same column and source returns the existing condition, and
            ' the Operand passed in the second call is then ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(fromColumnNamePrefixedWithTable) Then
                join = Me._joinparameter.JoinConditions(fromColumnNamePrefixedWithTable)
            Else
                join = New JoinCondition(fromColumnNamePrefixedWithTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        ''' <summary>
        ''' Cached on first read. The tear-off already checks the dictionary, so this cache only
        ''' saves that lookup within this wrapper.
        ''' </summary>
        Public ReadOnly Property Num_nfes() As JoinCondition
            Get
                If Me._Num_nfes_J Is Nothing Then
                    Me._Num_nfes_J = TearOff.Num_nfes
                End If

                Return Me._Num_nfes_J
            End Get
        End Property

        Public ReadOnly Property Empresa_nfes() As JoinCondition
            Get
                If Me._Empresa_nfes_J Is Nothing Then
                    Me._Empresa_nfes_J = TearOff.Empresa_nfes
                End If

                Return Me._Empresa_nfes_J
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfes() As JoinCondition
            Get
                If Me._NumNfe_nfes_J Is Nothing Then
                    Me._NumNfe_nfes_J = TearOff.NumNfe_nfes
                End If

                Return Me._NumNfe_nfes_J
            End Get
        End Property

        Public ReadOnly Property Status_nfes() As JoinCondition
            Get
                If Me._Status_nfes_J Is Nothing Then
                    Me._Status_nfes_J = TearOff.Status_nfes
                End If

                Return Me._Status_nfes_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_nfes() As JoinCondition
            Get
                If Me._UsrAlt_nfes_J Is Nothing Then
                    Me._UsrAlt_nfes_J = TearOff.UsrAlt_nfes
                End If

                Return Me._UsrAlt_nfes_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_nfes() As JoinCondition
            Get
                If Me._DataAlt_nfes_J Is Nothing Then
                    Me._DataAlt_nfes_J = TearOff.DataAlt_nfes
                End If

                Return Me._DataAlt_nfes_J
            End Get
        End Property

#Region "TearOff's JOIN"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The key is the same bare name AddJoinCondition uses when FromJoinClause is Nothing,
            ''' so both routes return one shared condition for this column.
            ''' </summary>
            Public ReadOnly Property Num_nfes() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Num_nfes") Then
                        where = Me._clause.JoinConditions("Num_nfes")
                    Else
                        ' New conditions use equality and name NotasFiscaisEntStatus as their
                        ' table. Later reads find this entry by key and do not add another.
                        where = New JoinCondition("Num_nfes", Parameters.Num_nfes, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntStatus")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_nfes() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Empresa_nfes") Then
                        where = Me._clause.JoinConditions("Empresa_nfes")
                    Else
                        where = New JoinCondition("Empresa_nfes", Parameters.Empresa_nfes, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntStatus")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_nfes() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumNfe_nfes") Then
                        where = Me._clause.JoinConditions("NumNfe_nfes")
                    Else
                        where = New JoinCondition("NumNfe_nfes", Parameters.NumNfe_nfes, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntStatus")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_nfes() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Status_nfes") Then
                        where = Me._clause.JoinConditions("Status_nfes")
                    Else
                        where = New JoinCondition("Status_nfes", Parameters.Status_nfes, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntStatus")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_nfes() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_nfes") Then
                        where = Me._clause.JoinConditions("UsrAlt_nfes")
                    Else
                        where = New JoinCondition("UsrAlt_nfes", Parameters.UsrAlt_nfes, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntStatus")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_nfes() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataAlt_nfes") Then
                        where = Me._clause.JoinConditions("DataAlt_nfes")
                    Else
                        where = New JoinCondition("DataAlt_nfes", Parameters.DataAlt_nfes, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntStatus")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        Private _Num_nfes_J As JoinCondition = Nothing
        Private _Empresa_nfes_J As JoinCondition = Nothing
        Private _NumNfe_nfes_J As JoinCondition = Nothing
        Private _Status_nfes_J As JoinCondition = Nothing
        Private _UsrAlt_nfes_J As JoinCondition = Nothing
        Private _DataAlt_nfes_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' A list of join parameters that the Joins property hands to the Query. Its indexer returns
    ''' Nothing for an unknown alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()

        End Sub

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is made on every call, so the cached _J fields of an earlier
                    ' wrapper are not reused. The conditions themselves live in the shared
                    ' JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created once and registered with the Query through SetJoins at that moment. The same list is
    ''' then returned on every read.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region

#Region "Validações e Manutenção"
    ''' <summary>
    ''' Validation here is only the not-null check, and its exceptions are rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotasFiscaisEntStatusInfo As NotasFiscaisEntStatusInfo)
        Try
            ValidaDadosNotNull(objNotasFiscaisEntStatusInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_nfes As Int32)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the names of missing required columns into one comma-separated list and throws
    ''' once. UsrAlt_nfes counts as missing when it is Nothing, so an empty string passes.
    ''' DataAlt_nfes counts as missing when it equals the value CDate makes of the midnight text.
    ''' Example: with both missing, erro is "UsrAlt_nfes,DataAlt_nfes," including the trailing
    ''' comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotasFiscaisEntStatusInfo As NotasFiscaisEntStatusInfo)
        Dim erro As String = ""
        Try
            If objNotasFiscaisEntStatusInfo.UsrAlt_nfes Is Nothing Then
                erro += "UsrAlt_nfes" & ","
            End If
            If objNotasFiscaisEntStatusInfo.DataAlt_nfes = CDate("#12:00:00 AM#") Then
                erro += "DataAlt_nfes" & ","
            End If
            If erro <> "" Then
                Throw New ExceptionValoresInvalidos("", erro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row to the loaded rowset from the info object, or overwrites one. When rows are
    ''' loaded, FindByPrimaryKey runs first, and a new row is added only when the view is at EOF
    ''' afterwards. Otherwise the row the view stands on is overwritten. Num_nfes is not copied,
    ''' since it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotasFiscaisEntStatusInfo As NotasFiscaisEntStatusInfo)
        Try
            ValidaDados(objNotasFiscaisEntStatusInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objNotasFiscaisEntStatusInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Empresa_nfes = objNotasFiscaisEntStatusInfo.Empresa_nfes

            NumNfe_nfes = objNotasFiscaisEntStatusInfo.NumNfe_nfes

            Status_nfes = objNotasFiscaisEntStatusInfo.Status_nfes

            UsrAlt_nfes = objNotasFiscaisEntStatusInfo.UsrAlt_nfes

            DataAlt_nfes = objNotasFiscaisEntStatusInfo.DataAlt_nfes

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, hands the info object to the base Insert, and returns the Num_nfes the info
    ''' object holds afterwards.
    ''' </summary>
    Public Overloads Function Insert(ByVal objNotasFiscaisEntStatusInfo As NotasFiscaisEntStatusInfo) As Integer
        Try
            ValidaDados(objNotasFiscaisEntStatusInfo)

            MyBase.Insert(objNotasFiscaisEntStatusInfo)

            Return objNotasFiscaisEntStatusInfo.Num_nfes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validation as Insert before the base update.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objNotasFiscaisEntStatusInfo As NotasFiscaisEntStatusInfo)
        Try
            ValidaDados(objNotasFiscaisEntStatusInfo)
            MyBase.Alter(objNotasFiscaisEntStatusInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object and passes it to the info overload, so both routes share
    ''' the validation and the rowset cleanup.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_nfes As Int32)
        Try
            ValidaDELETE(Num_nfes)
            Dim _NotasFiscaisEntStatusInfo As New NotasFiscaisEntStatusInfo
            _NotasFiscaisEntStatusInfo.Num_nfes = Num_nfes
            Delete(_NotasFiscaisEntStatusInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class. Then, if rows are loaded, it also removes the matching row
    ''' from the local rowset. Position and filter are saved, the row is found by key and deleted in
    ''' place, and position and filter are restored so the caller's cursor is kept.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNotasFiscaisEntStatusInfo As NotasFiscaisEntStatusInfo)
        Dim objNotasFiscaisEntStatus As New NotasFiscaisEntStatus
        Try
            ValidaDELETE(objNotasFiscaisEntStatusInfo.Num_nfes)
            MyBase.Delete(objNotasFiscaisEntStatusInfo)
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim _NotasFiscaisEntStatusInfo As New NotasFiscaisEntStatusInfo
                _NotasFiscaisEntStatusInfo.Num_nfes = objNotasFiscaisEntStatusInfo.Num_nfes
                Me.FindByPrimaryKey(_NotasFiscaisEntStatusInfo)
                ' Only a found row is removed locally. A key that is not in the rowset leaves it
                ' unchanged.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As NotasFiscaisEntStatusInfo
        Dim objNotasFiscaisEntStatusInfo As New NotasFiscaisEntStatusInfo

        ' The fields are copied only when there is a current row, that is, when the view is
        ' at neither BOF nor EOF. Otherwise an info object with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Unlike AddNew, this copies the key as well, so the result carries what Delete needs.
            objNotasFiscaisEntStatusInfo.Num_nfes = Num_nfes
            objNotasFiscaisEntStatusInfo.Empresa_nfes = Empresa_nfes
            objNotasFiscaisEntStatusInfo.NumNfe_nfes = NumNfe_nfes
            objNotasFiscaisEntStatusInfo.Status_nfes = Status_nfes
            objNotasFiscaisEntStatusInfo.UsrAlt_nfes = UsrAlt_nfes
            objNotasFiscaisEntStatusInfo.DataAlt_nfes = DataAlt_nfes
        End If
        Return objNotasFiscaisEntStatusInfo

    End Function
#End Region

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, passing the @-prefixed column
    ''' name, the SQL type and a size. Nothing is cached here, so each command builds its list from
    ''' fresh calls.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_nfes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_nfes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_nfes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfes", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNfe_nfes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_nfes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_nfes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_nfes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_nfes() As Parameter
            Get
                ' Size 8 is the only non-zero size. All other parameters pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_nfes", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_nfes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_nfes", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

#Region "NotasFiscaisEntStatusColumnNames COM"
    ''' <summary>
    ''' ComClass exposes the column names to COM as instance properties, since ColumnNames is marked
    ''' not COM-visible. ColumnNamesCOM hands out one instance per entity.
    ''' </summary>
    <ComClass()> _
    Public Class NotasFiscaisEntStatusColumnNames

        Public ReadOnly Property Num_nfes() As String
            Get
                Return ColumnNames.Num_nfes
            End Get
        End Property

        Public ReadOnly Property Empresa_nfes() As String
            Get
                Return ColumnNames.Empresa_nfes
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfes() As String
            Get
                Return ColumnNames.NumNfe_nfes
            End Get
        End Property

        Public ReadOnly Property Status_nfes() As String
            Get
                Return ColumnNames.Status_nfes
            End Get
        End Property

        Public ReadOnly Property UsrAlt_nfes() As String
            Get
                Return ColumnNames.UsrAlt_nfes
            End Get
        End Property

        Public ReadOnly Property DataAlt_nfes() As String
            Get
                Return ColumnNames.DataAlt_nfes
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' These constants must match the Parameters names without the @. The insert builds column
    ''' names by stripping @ from parameter names, while the null checks and where parameters use
    ''' these constants.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_nfes As String = "Num_nfes"
        Public Const Empresa_nfes As String = "Empresa_nfes"
        Public Const NumNfe_nfes As String = "NumNfe_nfes"
        Public Const Status_nfes As String = "Status_nfes"
        Public Const UsrAlt_nfes As String = "UsrAlt_nfes"
        Public Const DataAlt_nfes As String = "DataAlt_nfes"

    End Class

    ''' <summary>
    ''' Private holder for the Field slots passed to GetField. Its properties only store and return
    ''' them.
    ''' </summary>
    Private Class MyFields
        Private _Num_nfes As Field

        Private _Empresa_nfes As Field

        Private _NumNfe_nfes As Field

        Private _Status_nfes As Field

        Private _UsrAlt_nfes As Field

        Private _DataAlt_nfes As Field

        Public Property Num_nfes As Field
            Get
                Return Me._Num_nfes
            End Get
            Set(value As Field)
                Me._Num_nfes = value
            End Set
        End Property

        Public Property Empresa_nfes As Field
            Get
                Return Me._Empresa_nfes
            End Get
            Set(value As Field)
                Me._Empresa_nfes = value
            End Set
        End Property

        Public Property NumNfe_nfes As Field
            Get
                Return Me._NumNfe_nfes
            End Get
            Set(value As Field)
                Me._NumNfe_nfes = value
            End Set
        End Property

        Public Property Status_nfes As Field
            Get
                Return Me._Status_nfes
            End Get
            Set(value As Field)
                Me._Status_nfes = value
            End Set
        End Property

        Public Property UsrAlt_nfes As Field
            Get
                Return Me._UsrAlt_nfes
            End Get
            Set(value As Field)
                Me._UsrAlt_nfes = value
            End Set
        End Property

        Public Property DataAlt_nfes As Field
            Get
                Return Me._DataAlt_nfes
            End Get
            Set(value As Field)
                Me._DataAlt_nfes = value
            End Set
        End Property

    End Class

End Class
