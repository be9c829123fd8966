' Maps the ItensContratoVinculo table to an ADODB-backed entity built on SqlClientEntity, with
' typed and string accessors for its seven columns. Loads go through LoadAll or LoadByPrimaryKey.
' Filters, aggregates and joins are staged on the base Query object through the nested
' WhereClause, AggregateClause and JoinClause builders. Writes go through AddNew, Insert, Alter
' and Delete, each of which runs the validation routines before handing the info object to the
' base class. The INSERT, UPDATE and DELETE commands take their parameters in the fixed order set
' by CreateParameters, and their positional "?" markers depend on that order.
#Region "Imports"
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
'''	This class is the base class for ItensContratoVinculo.
''' </summary>
Public MustInherit Class _ItensContratoVinculo
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete commands
    ''' and every where parameter registered below read it, so it must be set before any of them
    ''' runs.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ItensContratoVinculo"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with a plain SELECT and passes no parameter list, so the statement carries
    ''' no declarations.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_icv As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim where As String = ""
        parametros.Add(Parameters.Num_icv, Num_icv)
        ' The declaration text comes first because it is built from the same dictionary that is
        ' passed to LoadFromSql, so the SELECT can refer to the declared parameter.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = MyBase.GetWherePrimaryKey()
        ' At this point sql ends in "WHERE " and where holds the key condition, so the
        ' concatenation gives the complete filtered query.
        Return MyBase.LoadFromSql(sql & where, parametros, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Collects equality filters on this entity's columns and registers each one with the owning
    ''' entity's Query, keyed by QuerySource. One instance exists per entity, created by the Where
    ''' property.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each property here builds a new WhereParameter and registers it on every access. Reading
        ''' TearOff.Contrato_icv twice therefore adds two separate conditions on the same column,
        ''' which the cached properties of WhereClause avoid.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_icv() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The parameter is paired with its column name and a fresh Parameters entry
                    ' and starts with the Equal operand. It is added to the query before being
                    ' returned, so the caller only has to set its value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_icv, Parameters.Num_icv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_icv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_icv, Parameters.Empresa_icv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_icv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_icv, Parameters.Contrato_icv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemMat_icv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemMat_icv, Parameters.ItemMat_icv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemServ_icv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemServ_icv, Parameters.ItemServ_icv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_icv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_icv, Parameters.UsrCad_icv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_icv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_icv, Parameters.DataCad_icv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Points back to the owning WhereClause, through which the properties reach the
            ''' entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Created on first use and reused afterwards. Every TearOff instance of a clause therefore
        ''' points at the same entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the condition through TearOff, and later reads return the same
        ''' object. Setting Where.Num_icv several times therefore changes one condition instead of
        ''' adding more. The six sibling properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_icv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Num_icv_W Is Nothing Then
                    _Num_icv_W = TearOff.Num_icv
                End If
                Return _Num_icv_W
            End Get
        End Property

        Public ReadOnly Property Empresa_icv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_icv_W Is Nothing Then
                    _Empresa_icv_W = TearOff.Empresa_icv
                End If
                Return _Empresa_icv_W
            End Get
        End Property

        Public ReadOnly Property Contrato_icv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Contrato_icv_W Is Nothing Then
                    _Contrato_icv_W = TearOff.Contrato_icv
                End If
                Return _Contrato_icv_W
            End Get
        End Property

        Public ReadOnly Property ItemMat_icv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ItemMat_icv_W Is Nothing Then
                    _ItemMat_icv_W = TearOff.ItemMat_icv
                End If
                Return _ItemMat_icv_W
            End Get
        End Property

        Public ReadOnly Property ItemServ_icv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ItemServ_icv_W Is Nothing Then
                    _ItemServ_icv_W = TearOff.ItemServ_icv
                End If
                Return _ItemServ_icv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_icv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrCad_icv_W Is Nothing Then
                    _UsrCad_icv_W = TearOff.UsrCad_icv
                End If
                Return _UsrCad_icv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_icv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCad_icv_W Is Nothing Then
                    _DataCad_icv_W = TearOff.DataCad_icv
                End If
                Return _DataCad_icv_W
            End Get
        End Property

        ''' <summary>
        ''' These per-column caches stay filled until WhereClauseReset runs. Each one holds the
        ''' condition that the property of the same name has already registered.
        ''' </summary>
        Private _Num_icv_W As WhereParameter = Nothing
        Private _Empresa_icv_W As WhereParameter = Nothing
        Private _Contrato_icv_W As WhereParameter = Nothing
        Private _ItemMat_icv_W As WhereParameter = Nothing
        Private _ItemServ_icv_W As WhereParameter = Nothing
        Private _UsrCad_icv_W As WhereParameter = Nothing
        Private _DataCad_icv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the Query's where list together. If only the query were flushed, a
        ''' later read of a cached property would return a parameter that is no longer registered,
        ''' and its filter would silently stop applying.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_icv_W = Nothing
            _Empresa_icv_W = Nothing
            _Contrato_icv_W = Nothing
            _ItemMat_icv_W = Nothing
            _ItemServ_icv_W = Nothing
            _UsrCad_icv_W = Nothing
            _DataCad_icv_W = Nothing
            ' The flush comes after the caches are cleared, so the next read of any column
            ' property creates and registers a new condition.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Keeps the entity whose Query receives the conditions. The entity's Where property passes
        ''' itself here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Lazily creates the single WhereClause for this entity. Every caller shares its cached
    ''' conditions until WhereClauseReset clears them.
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
    ''' Mirrors WhereClause for aggregate columns. Each column property adds an AggregateParameter
    ''' to the entity's Query through AddAggregateParameter, which takes no QuerySource argument.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's"
        ''' <summary>
        ''' As with the where tear-off, every property read creates and registers a new
        ''' AggregateParameter. Requesting two aggregates over one column, for example, needs two
        ''' reads from here.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_icv() As AggregateParameter
                Get
                    ' The aggregate is tied to its column name and a fresh Parameters entry, then
                    ' registered before the caller sets which aggregate function to apply.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_icv, Parameters.Num_icv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_icv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_icv, Parameters.Empresa_icv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_icv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_icv, Parameters.Contrato_icv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemMat_icv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemMat_icv, Parameters.ItemMat_icv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemServ_icv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemServ_icv, Parameters.ItemServ_icv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_icv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_icv, Parameters.UsrCad_icv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_icv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_icv, Parameters.DataCad_icv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Created once per AggregateClause and reused. Its properties always add to the same
        ''' entity's Query.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the aggregate from the first read, so repeated reads of Aggregate.Num_icv address
        ''' one registered parameter. The remaining column properties behave the same way.
        ''' </summary>
        Public ReadOnly Property Num_icv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Num_icv_W Is Nothing Then
                    _Num_icv_W = TearOff.Num_icv
                End If
                Return _Num_icv_W
            End Get
        End Property

        Public ReadOnly Property Empresa_icv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Empresa_icv_W Is Nothing Then
                    _Empresa_icv_W = TearOff.Empresa_icv
                End If
                Return _Empresa_icv_W
            End Get
        End Property

        Public ReadOnly Property Contrato_icv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Contrato_icv_W Is Nothing Then
                    _Contrato_icv_W = TearOff.Contrato_icv
                End If
                Return _Contrato_icv_W
            End Get
        End Property

        Public ReadOnly Property ItemMat_icv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ItemMat_icv_W Is Nothing Then
                    _ItemMat_icv_W = TearOff.ItemMat_icv
                End If
                Return _ItemMat_icv_W
            End Get
        End Property

        Public ReadOnly Property ItemServ_icv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ItemServ_icv_W Is Nothing Then
                    _ItemServ_icv_W = TearOff.ItemServ_icv
                End If
                Return _ItemServ_icv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_icv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrCad_icv_W Is Nothing Then
                    _UsrCad_icv_W = TearOff.UsrCad_icv
                End If
                Return _UsrCad_icv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_icv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataCad_icv_W Is Nothing Then
                    _DataCad_icv_W = TearOff.DataCad_icv
                End If
                Return _DataCad_icv_W
            End Get
        End Property

        Private _Num_icv_W As AggregateParameter = Nothing
        Private _Empresa_icv_W As AggregateParameter = Nothing
        Private _Contrato_icv_W As AggregateParameter = Nothing
        Private _ItemMat_icv_W As AggregateParameter = Nothing
        Private _ItemServ_icv_W As AggregateParameter = Nothing
        Private _UsrCad_icv_W As AggregateParameter = Nothing
        Private _DataCad_icv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Empties the caches and calls FlushAggregateParameters together, for the same reason as
        ''' WhereClauseReset. Without this, cached objects would outlive their registration.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_icv_W = Nothing
            _Empresa_icv_W = Nothing
            _Contrato_icv_W = Nothing
            _ItemMat_icv_W = Nothing
            _ItemServ_icv_W = Nothing
            _UsrCad_icv_W = Nothing
            _DataCad_icv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily creates the single AggregateClause bound to this entity.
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
    ''' Builds the INSERT for one row. The identity column is left out of the column list and is
    ''' read back through an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim columnList As StringBuilder = New StringBuilder
        Dim parameterList As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters appends Num_icv last. That keeps the six "?" markers in VALUES aligned
        ' with the first six parameters and the final "?" aligned with Num_icv.
        CreateParameters(cmd)

        ' Column names are derived from parameter names by stripping "@", so each Parameters name
        ' must be "@" followed by the exact column name.
        For Each param As Parameter In cmd.Parameters
            If param.Name <> Parameters.Num_icv.Name Then
                columnList.Append("[")
                ' For the six non-identity parameters the loop produces
                ' "[Empresa_icv],[Contrato_icv],[ItemMat_icv],[ItemServ_icv],[UsrCad_icv],[DataCad_icv],"
                ' and "?,?,?,?,?,?,". The trailing commas are dropped below by ToString(0, Length
                ' - 1).
                columnList.Append(param.Name.Replace("@", ""))
                columnList.Append("],")
                parameterList.Append("?,")
            End If
        Next

        Dim ParametroId As Parameter = New ParameterClass
        ' The parameter is looked up by its "@Num_icv" name in the collection CreateParameters
        ' filled, so this object is the one bound to the last positional marker.
        ParametroId = cmd.Parameters.Item(Parameters.Num_icv.Name)
        ' Marking it as output lets the identity value from SCOPE_IDENTITY flow back into the
        ' parameter after execution.
        ParametroId.Direction = ParameterDirectionEnum.adParamOutput

        ' With the lists above the text becomes "INSERT INTO [ItensContratoVinculo] (...six
        ' columns...) VALUES (?,?,?,?,?,?)  SELECT ? = SCOPE_IDENTITY()". SCOPE_IDENTITY returns
        ' the identity generated in the current scope.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                        QuerySource, _
                                        columnList.ToString(0, columnList.Length - 1), _
                                        parameterList.ToString(0, parameterList.Length - 1), _
                                        "?")
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven parameters, in CreateParameters order, as the insert. The statement text
    ''' comes from the base class's GetSQLUpdate, which receives that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' The delete command carries only the Num_icv parameter. The row is identified solely by the
    ''' primary-key condition built by the base class.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim columnList As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' This is the only parameter appended, so the generated declaration covers just @Num_icv.
        cmd.Parameters.Append(Parameters.Num_icv)

        '-- A DECLARAÇÃO DE PARAMETROS, TEM QUE SER ANTES DA DECLARAÇÃO DO COMANDO, PARA O SQL SERVER
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE text is appended after the declarations already in CommandText, never in
        ' place of them.
        cmd.CommandText &= ("DELETE FROM [" & _
                                QuerySource & _
                                 "] WHERE " & _
                                 GetWherePrimaryKey())

        Return cmd

    End Function
    ''' <summary>
    ''' Fixes the positional order that GetInsertCommand and GetUpdateCommand rely on. Num_icv must
    ''' stay last for the insert's trailing "SELECT ? = SCOPE_IDENTITY()" marker to bind to it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_icv)
        cmd.Parameters.Append(Parameters.Contrato_icv)
        cmd.Parameters.Append(Parameters.ItemMat_icv)
        cmd.Parameters.Append(Parameters.ItemServ_icv)
        cmd.Parameters.Append(Parameters.UsrCad_icv)
        cmd.Parameters.Append(Parameters.DataCad_icv)
        cmd.Parameters.Append(Parameters.Num_icv)
    End Sub

    ''' <summary>
    ''' Num_icv is the only key column, so key lookups and the delete condition involve exactly one
    ''' value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_icv"}
    End Function

    ''' <summary>
    ''' The same column is named as the identity. That is why the insert command omits it and reads
    ''' it back through an output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_icv"
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and then moving forward. Index
    ''' 0 or any negative value stays on the first row. Index 2 sets y to 1, so the loop runs for i
    ''' = 0 and 1: two MoveNext calls, ending on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount moves RowCount - 1 times from the first row. For
        ' example, RowCount 3 gives two moves, to the last row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            Dim i As Integer = Me.RowCount - 2
            While i > -1
                Me.MoveNext()
                i = i - 1
            End While
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' y is Index - 1 and the loop runs while i <= y, so it makes exactly Index moves from
            ' the first row.
            Dim y As Integer = Index - 1
            Dim i As Integer = 0
            While i <= y
                Me.MoveNext()
                i = i + 1
            End While
        End If
    End Sub

#Region "Properties Methods"
    ''' <summary>
    ''' Typed accessors read and write the current row through the base GetField helper. Each one
    ''' passes its MyFields slot and the literal column name, and the matching Get/Set pair converts
    ''' to the property's type. Empresa_icv, ItemMat_icv and ItemServ_icv use the Short helpers and
    ''' are typed Int16, while Num_icv and Contrato_icv use the Integer helpers.
    ''' </summary>
    Public Overridable Property Num_icv() As Int32
        Get
            Return CType(Me.GetInteger(Me.GetField(Me.fields.Num_icv, "Num_icv")), Int32)
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.Num_icv, "Num_icv"), Value)
        End Set
    End Property

    Public Overridable Property Empresa_icv() As Int16
        Get
            Return CType(Me.GetShort(Me.GetField(Me.fields.Empresa_icv, "Empresa_icv")), Int16)
        End Get
        Set(ByVal Value As Int16)
            Me.SetShort(Me.GetField(Me.fields.Empresa_icv, "Empresa_icv"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_icv() As Int32
        Get
            Return CType(Me.GetInteger(Me.GetField(Me.fields.Contrato_icv, "Contrato_icv")), Int32)
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.Contrato_icv, "Contrato_icv"), Value)
        End Set
    End Property

    Public Overridable Property ItemMat_icv() As Int16
        Get
            Return CType(Me.GetShort(Me.GetField(Me.fields.ItemMat_icv, "ItemMat_icv")), Int16)
        End Get
        Set(ByVal Value As Int16)
            Me.SetShort(Me.GetField(Me.fields.ItemMat_icv, "ItemMat_icv"), Value)
        End Set
    End Property

    Public Overridable Property ItemServ_icv() As Int16
        Get
            Return CType(Me.GetShort(Me.GetField(Me.fields.ItemServ_icv, "ItemServ_icv")), Int16)
        End Get
        Set(ByVal Value As Int16)
            Me.SetShort(Me.GetField(Me.fields.ItemServ_icv, "ItemServ_icv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_icv goes through the String helpers. Its Parameters entry is declared VarChar with
    ''' size 8.
    ''' </summary>
    Public Overridable Property UsrCad_icv() As String
        Get
            Return CType(Me.GetString(Me.GetField(Me.fields.UsrCad_icv, "UsrCad_icv")), String)
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.UsrCad_icv, "UsrCad_icv"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_icv() As DateTime
        Get
            Return CType(Me.GetDateTime(Me.GetField(Me.fields.DataCad_icv, "DataCad_icv")), DateTime)
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataCad_icv, "DataCad_icv"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String-facing wrappers used for text input. The getter returns an empty string when the
    ''' column is null; otherwise it formats the value with the matching AsString helper.
    ''' </summary>
    Public Overridable Property s_Num_icv() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Num_icv), String.Empty, Me.GetIntegerAsString(Me.GetField(Me.fields.Num_icv, "Num_icv")))
        End Get
        Set(ByVal value As String)
            ' An empty string is the only input that sets the column to null. Any other text, such
            ' as "42", is converted by SetIntegerAsString and stored through the typed Num_icv
            ' setter.
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_icv)
            Else
                Me.Num_icv = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rules for Empresa_icv. An empty string nulls the column, while "3" goes through
    ''' SetShortAsString into the Int16 property.
    ''' </summary>
    Public Overridable Property s_Empresa_icv() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Empresa_icv), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.Empresa_icv, "Empresa_icv")))
        End Get
        Set(ByVal value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_icv)
            Else
                Me.Empresa_icv = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_icv() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Contrato_icv), String.Empty, Me.GetIntegerAsString(Me.GetField(Me.fields.Contrato_icv, "Contrato_icv")))
        End Get
        Set(ByVal value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Contrato_icv)
            Else
                Me.Contrato_icv = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ItemMat_icv() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.ItemMat_icv), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.ItemMat_icv, "ItemMat_icv")))
        End Get
        Set(ByVal value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.ItemMat_icv)
            Else
                Me.ItemMat_icv = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ItemServ_icv() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.ItemServ_icv), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.ItemServ_icv, "ItemServ_icv")))
        End Get
        Set(ByVal value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.ItemServ_icv)
            Else
                Me.ItemServ_icv = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Even for the text column, "" means null rather than an empty value, so an empty UsrCad_icv
    ''' can never be stored through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_icv() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.UsrCad_icv), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_icv, "UsrCad_icv")))
        End Get
        Set(ByVal value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_icv)
            Else
                Me.UsrCad_icv = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty input nulls DataCad_icv. Other text is parsed by SetDateTimeAsString before the
    ''' DateTime setter runs.
    ''' </summary>
    Public Overridable Property s_DataCad_icv() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.DataCad_icv), String.Empty, Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_icv, "DataCad_icv")))
        End Get
        Set(ByVal value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_icv)
            Else
                Me.DataCad_icv = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Fields Struct"
    ''' <summary>
    ''' Holds one Field reference per column for the typed accessors, which hand the slot to
    ''' GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_icv() As Field
            Get
                Return Me._Num_icv
            End Get
            Set(ByVal Value As Field)
                Me._Num_icv = Value
            End Set
        End Property
        Private _Num_icv As Field
        Public Property Empresa_icv() As Field
            Get
                Return Me._Empresa_icv
            End Get
            Set(ByVal Value As Field)
                Me._Empresa_icv = Value
            End Set
        End Property
        Private _Empresa_icv As Field
        Public Property Contrato_icv() As Field
            Get
                Return Me._Contrato_icv
            End Get
            Set(ByVal Value As Field)
                Me._Contrato_icv = Value
            End Set
        End Property
        Private _Contrato_icv As Field
        Public Property ItemMat_icv() As Field
            Get
                Return Me._ItemMat_icv
            End Get
            Set(ByVal Value As Field)
                Me._ItemMat_icv = Value
            End Set
        End Property
        Private _ItemMat_icv As Field
        Public Property ItemServ_icv() As Field
            Get
                Return Me._ItemServ_icv
            End Get
            Set(ByVal Value As Field)
                Me._ItemServ_icv = Value
            End Set
        End Property
        Private _ItemServ_icv As Field
        Public Property UsrCad_icv() As Field
            Get
                Return Me._UsrCad_icv
            End Get
            Set(ByVal Value As Field)
                Me._UsrCad_icv = Value
            End Set
        End Property
        Private _UsrCad_icv As Field
        Public Property DataCad_icv() As Field
            Get
                Return Me._DataCad_icv
            End Get
            Set(ByVal Value As Field)
                Me._DataCad_icv = Value
            End Set
        End Property
        Private _DataCad_icv As Field
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access with the column's "@" name, SQL type
    ''' and size. Size is 8 for the VarChar column and 0 for every other column. The "@" name minus
    ''' its prefix must match the column, because the insert and join code derive column names that
    ''' way.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_icv() As Parameter
            Get
                ' Num_icv is Int and is the identity and primary key. It is also the parameter the
                ' insert marks as output.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_icv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_icv() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_icv", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_icv() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_icv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ItemMat_icv() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ItemMat_icv", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ItemServ_icv() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ItemServ_icv", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_icv() As Parameter
            Get
                ' UsrCad_icv is the only parameter with a nonzero size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_icv", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_icv() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_icv", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time column names used by the null checks and the info-object copies. They are kept
    ''' identical to the "@" parameter names without the prefix.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Num_icv As String = "Num_icv"
        Public Const Empresa_icv As String = "Empresa_icv"
        Public Const Contrato_icv As String = "Contrato_icv"
        Public Const ItemMat_icv As String = "ItemMat_icv"
        Public Const ItemServ_icv As String = "ItemServ_icv"
        Public Const UsrCad_icv As String = "UsrCad_icv"
        Public Const DataCad_icv As String = "DataCad_icv"
    End Class

    ''' <summary>
    ''' Exposes the same names as instance properties on a ComClass type, because the nested
    ''' ColumnNames class is marked ComVisible(False) and its constants are not reachable from COM.
    ''' </summary>
    <ComClass()> _
    Public Class ItensContratoVinculoColumnNames

        Public ReadOnly Property Num_icv() As String
            Get
                Return ColumnNames.Num_icv
            End Get
        End Property
        Public ReadOnly Property Empresa_icv() As String
            Get
                Return ColumnNames.Empresa_icv
            End Get
        End Property
        Public ReadOnly Property Contrato_icv() As String
            Get
                Return ColumnNames.Contrato_icv
            End Get
        End Property
        Public ReadOnly Property ItemMat_icv() As String
            Get
                Return ColumnNames.ItemMat_icv
            End Get
        End Property
        Public ReadOnly Property ItemServ_icv() As String
            Get
                Return ColumnNames.ItemServ_icv
            End Get
        End Property
        Public ReadOnly Property UsrCad_icv() As String
            Get
                Return ColumnNames.UsrCad_icv
            End Get
        End Property
        Public ReadOnly Property DataCad_icv() As String
            Get
                Return ColumnNames.DataCad_icv
            End Get
        End Property
    End Class

    Private _ItensContratoVinculoColumnNames As ItensContratoVinculoColumnNames
    ''' <summary>
    ''' Creates the COM-facing name holder on first call and returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensContratoVinculoColumnNames
        If _ItensContratoVinculoColumnNames Is Nothing Then
            _ItensContratoVinculoColumnNames = New ItensContratoVinculoColumnNames
        End If
        Return _ItensContratoVinculoColumnNames
    End Function
#End Region

    ''' <summary>
    ''' One MyFields instance per entity, shared by every typed and string accessor.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#Region "Join"

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and lets callers add conditions that are matched
    ''' against this table's columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The underlying join whose JoinConditions dictionary, keyed by column name, every method
        ''' here reads and writes.
        ''' </summary>
        Private _joinparameter As JoinParameter

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties first look up the column in
        ''' the join's JoinConditions. Repeated reads therefore return the same condition instead of
        ''' adding duplicates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_icv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The dictionary key is the bare column name. A condition for the same column
                    ' added through AddJoinCondition with no source clause is found here as well.
                    If (Me._clause.JoinConditions.ContainsKey("Num_icv")) Then
                        where = CType(Me._clause.JoinConditions("Num_icv"), JoinCondition)
                    Else
                        ' New conditions use Equal, an empty string argument and the table name
                        ' "ItensContratoVinculo" as the last argument, and are stored in the join
                        ' under the column name.
                        where = New JoinCondition("Num_icv", Parameters.Num_icv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoVinculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_icv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("Empresa_icv")) Then
                        where = CType(Me._clause.JoinConditions("Empresa_icv"), JoinCondition)
                    Else
                        where = New JoinCondition("Empresa_icv", Parameters.Empresa_icv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoVinculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_icv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("Contrato_icv")) Then
                        where = CType(Me._clause.JoinConditions("Contrato_icv"), JoinCondition)
                    Else
                        where = New JoinCondition("Contrato_icv", Parameters.Contrato_icv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoVinculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemMat_icv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("ItemMat_icv")) Then
                        where = CType(Me._clause.JoinConditions("ItemMat_icv"), JoinCondition)
                    Else
                        where = New JoinCondition("ItemMat_icv", Parameters.ItemMat_icv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoVinculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemServ_icv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("ItemServ_icv")) Then
                        where = CType(Me._clause.JoinConditions("ItemServ_icv"), JoinCondition)
                    Else
                        where = New JoinCondition("ItemServ_icv", Parameters.ItemServ_icv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoVinculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_icv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("UsrCad_icv")) Then
                        where = CType(Me._clause.JoinConditions("UsrCad_icv"), JoinCondition)
                    Else
                        where = New JoinCondition("UsrCad_icv", Parameters.UsrCad_icv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoVinculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_icv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("DataCad_icv")) Then
                        where = CType(Me._clause.JoinConditions("DataCad_icv"), JoinCondition)
                    Else
                        where = New JoinCondition("DataCad_icv", Parameters.DataCad_icv, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoVinculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' JoinsProxy creates a new JoinClause on every lookup, so the per-column caches below
        ''' belong to that one wrapper only. The dictionary lookup in the tear-off is what keeps
        ''' conditions unique across wrappers.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built lazily over the same JoinParameter this clause wraps.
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
        ''' Forwards the column to the joined table's result column list on the wrapped join.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the join's condition dictionary and the local caches together. Otherwise a
        ''' cached property would keep returning a condition no longer held by the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_icv_J = Nothing
            Me._Empresa_icv_J = Nothing
            Me._Contrato_icv_J = Nothing
            Me._ItemMat_icv_J = Nothing
            Me._ItemServ_icv_J = Nothing
            Me._UsrCad_icv_J = Nothing
            Me._DataCad_icv_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for ColumnParameter's column, creating it only if the key is not
        ''' already present. When it already exists, the Operand argument is ignored and the
        ''' existing condition is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim joincond As JoinCondition
            Dim Columnname As String

            ' Without a source clause the key is the bare column, for example "Contrato_icv" from
            ' "@Contrato_icv".
            If (FromJoinClause Is Nothing) Then
                Columnname = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the column is qualified by that clause's alias. Alias C
                ' with "@Contrato_icv" gives "[C].[Contrato_icv]", so conditions against different
                ' joined tables get distinct keys.
                Columnname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Keying by the qualified name lets the same column be compared against two different
            ' joined aliases without one replacing the other.
            If (Me._joinparameter.JoinConditions.ContainsKey(Columnname)) Then
                joincond = Me._joinparameter.JoinConditions(Columnname)
            Else
                ' Unlike the tear-off conditions, these pass Nothing as the last argument instead
                ' of the table name.
                joincond = New JoinCondition(Columnname, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincond)
            End If

            Return joincond
        End Function

        ''' <summary>
        ''' Per-wrapper caches filled on first read of the matching property and cleared by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Num_icv_J As JoinCondition = Nothing
        Private _Empresa_icv_J As JoinCondition = Nothing
        Private _Contrato_icv_J As JoinCondition = Nothing
        Private _ItemMat_icv_J As JoinCondition = Nothing
        Private _ItemServ_icv_J As JoinCondition = Nothing
        Private _UsrCad_icv_J As JoinCondition = Nothing
        Private _DataCad_icv_J As JoinCondition = Nothing

        ''' <summary>
        ''' The first read goes through TearOff, which reuses or adds the keyed condition. Later
        ''' reads on this wrapper return the cached object.
        ''' </summary>
        Public ReadOnly Property Num_icv() As JoinCondition
            Get
                If (_Num_icv_J Is Nothing) Then
                    _Num_icv_J = TearOff.Num_icv
                End If
                Return _Num_icv_J
            End Get
        End Property

        Public ReadOnly Property Empresa_icv() As JoinCondition
            Get
                If (_Empresa_icv_J Is Nothing) Then
                    _Empresa_icv_J = TearOff.Empresa_icv
                End If
                Return _Empresa_icv_J
            End Get
        End Property

        Public ReadOnly Property Contrato_icv() As JoinCondition
            Get
                If (_Contrato_icv_J Is Nothing) Then
                    _Contrato_icv_J = TearOff.Contrato_icv
                End If
                Return _Contrato_icv_J
            End Get
        End Property

        Public ReadOnly Property ItemMat_icv() As JoinCondition
            Get
                If (_ItemMat_icv_J Is Nothing) Then
                    _ItemMat_icv_J = TearOff.ItemMat_icv
                End If
                Return _ItemMat_icv_J
            End Get
        End Property

        Public ReadOnly Property ItemServ_icv() As JoinCondition
            Get
                If (_ItemServ_icv_J Is Nothing) Then
                    _ItemServ_icv_J = TearOff.ItemServ_icv
                End If
                Return _ItemServ_icv_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_icv() As JoinCondition
            Get
                If (_UsrCad_icv_J Is Nothing) Then
                    _UsrCad_icv_J = TearOff.UsrCad_icv
                End If
                Return _UsrCad_icv_J
            End Get
        End Property

        Public ReadOnly Property DataCad_icv() As JoinCondition
            Get
                If (_DataCad_icv_J Is Nothing) Then
                    _DataCad_icv_J = TearOff.DataCad_icv
                End If
                Return _DataCad_icv_J
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' A list of joins whose indexer returns a JoinClause wrapper for a stored join looked up by
    ''' alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must test the result before using it. A
        ''' known alias yields a new wrapper on every call.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created on first use of Joins and handed to the Query at that time.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only once, when the proxy is created. Joins added to this list
                ' later are seen by the Query through the same object.
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "Validar Dados"

    ''' <summary>
    ''' Runs the checks every write path shares. At present that is only the required-column check,
    ''' and any exception from it propagates unchanged to AddNew, Insert or Alter.
    ''' </summary>
    Private Sub ValidaDados(objItensContratoVinculoInfo As ItensContratoVinculoInfo)
        Try

            Me.ValidaDadosNotNull(objItensContratoVinculoInfo)

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

#End Region

#Region "Validar Delete"

    Private Sub ValidaDELETE(Num_icv As Int32)
        Try

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

#End Region

#Region "Validar Colunas Null"

    ''' <summary>
    ''' Gathers the names of failing columns into one message and throws once at the end, so a
    ''' caller sees all failures together.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objItensContratoVinculoInfo As ItensContratoVinculoInfo)
        Dim Msg As String = ""
        Try

            ' Each failing column appends its name followed by a comma. A DataCad_icv failure
            ' alone yields "DataCad_icv,".
            If objItensContratoVinculoInfo.DataCad_icv = "#12:00:00 AM#" Then Msg += "DataCad_icv,"

            ' An empty Msg means every check passed and nothing is thrown.
            If Msg <> "" Then Throw New ExceptionValoresInvalidos("", Msg)

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

#End Region

#Region "Inserir"

    ''' <summary>
    ''' Copies an info object into the loaded rows. It adds a new row when none is loaded or when
    ''' the key is not found; otherwise it overwrites the row that FindByPrimaryKey positioned on.
    ''' Num_icv is never copied, so a new row's key is left unset here.
    ''' </summary>
    Public Overloads Sub AddNew(objItensContratoVinculoInfo As ItensContratoVinculoInfo)
        Try
            Me.ValidaDados(objItensContratoVinculoInfo)

            ' With no rows loaded there is nothing to search, so a new row is always added.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' Searches the loaded rows for the info's Num_icv. EOF afterwards means no match,
                ' and a row is added.
                Me.FindByPrimaryKey(objItensContratoVinculoInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            End If

            ' Nullable columns are copied as nulls when the info marks them null, so an existing
            ' row's old value is cleared rather than kept.
            If objItensContratoVinculoInfo.IsColumnNull(objItensContratoVinculoInfo.ColumnNames.Empresa_icv) Then
                Me.SetColumnNull(objItensContratoVinculoInfo.ColumnNames.Empresa_icv)
            Else
                Me.Empresa_icv = objItensContratoVinculoInfo.Empresa_icv
            End If

            If objItensContratoVinculoInfo.IsColumnNull(objItensContratoVinculoInfo.ColumnNames.Contrato_icv) Then
                Me.SetColumnNull(objItensContratoVinculoInfo.ColumnNames.Contrato_icv)
            Else
                Me.Contrato_icv = objItensContratoVinculoInfo.Contrato_icv
            End If

            If objItensContratoVinculoInfo.IsColumnNull(objItensContratoVinculoInfo.ColumnNames.ItemMat_icv) Then
                Me.SetColumnNull(objItensContratoVinculoInfo.ColumnNames.ItemMat_icv)
            Else
                Me.ItemMat_icv = objItensContratoVinculoInfo.ItemMat_icv
            End If

            If objItensContratoVinculoInfo.IsColumnNull(objItensContratoVinculoInfo.ColumnNames.ItemServ_icv) Then
                Me.SetColumnNull(objItensContratoVinculoInfo.ColumnNames.ItemServ_icv)
            Else
                Me.ItemServ_icv = objItensContratoVinculoInfo.ItemServ_icv
            End If

            If objItensContratoVinculoInfo.IsColumnNull(objItensContratoVinculoInfo.ColumnNames.UsrCad_icv) Then
                Me.SetColumnNull(objItensContratoVinculoInfo.ColumnNames.UsrCad_icv)
            Else
                Me.UsrCad_icv = objItensContratoVinculoInfo.UsrCad_icv
            End If

            ' DataCad_icv is always copied without a null check, consistent with ValidaDados
            ' checking it before any write.
            Me.DataCad_icv = objItensContratoVinculoInfo.DataCad_icv

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Validates and then lets the base class perform the insert from the info object. The returned
    ''' key is read from the info's Num_icv after that call.
    ''' </summary>
    Public Function Insert(objItensContratoVinculoInfo As ItensContratoVinculoInfo) As Int32
        Try
            Me.ValidaDados(objItensContratoVinculoInfo)

            MyBase.Insert(objItensContratoVinculoInfo)

            ' The base Insert receives the same info object, so this return reflects whatever
            ' Num_icv that object holds once the insert has run.
            Return objItensContratoVinculoInfo.Num_icv

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

#End Region

#Region "Alterar"

    ''' <summary>
    ''' Update path: validation runs first, so a failing info object never reaches the base Alter.
    ''' </summary>
    Public Sub Alter(objItensContratoVinculoInfo As ItensContratoVinculoInfo)
        Try

            Me.ValidaDados(objItensContratoVinculoInfo)
            MyBase.Alter(objItensContratoVinculoInfo)

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

#End Region

#Region "Deletar"

    ''' <summary>
    ''' Key-only delete. It builds an info object carrying just Num_icv and delegates to the info
    ''' overload, which runs its own checks and performs the delete.
    ''' </summary>
    Public Sub Delete(Num_icv As Int32)
        Try

            ValidaDELETE(Num_icv)

            ' Only the key is set, which is all the info overload reads for the lookup and the
            ' base delete.
            Dim objItensContratoVinculoInfo As ItensContratoVinculoInfo = New ItensContratoVinculoInfo

            objItensContratoVinculoInfo.Num_icv = Num_icv

            Delete(objItensContratoVinculoInfo)

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Removes the row in the database through the base class, then removes the same row from any
    ''' rows already loaded in this entity so the local view matches.
    ''' </summary>
    Public Sub Delete(objItensContratoVinculoInfo As ItensContratoVinculoInfo)
        Dim objItensContratoVinculo As ItensContratoVinculo = New ItensContratoVinculo
        Try

            ValidaDELETE(objItensContratoVinculoInfo.Num_icv)

            ' The database delete happens before the local cleanup, so a failure here leaves the
            ' loaded rows unchanged.
            MyBase.Delete(objItensContratoVinculoInfo)

            ' With nothing loaded there is no local copy to remove, and the cursor and filter are
            ' left alone.
            If Me.RowCount <> 0 Then
                ' Saves the current position and filter, because FindByPrimaryKey moves the cursor
                ' and RestaurarPosicaoFiltro must put it back afterwards.
                ArmazenarPosicaoEFiltro()

                Dim objItensContratoVinculoDELETE As ItensContratoVinculoInfo = New ItensContratoVinculoInfo

                objItensContratoVinculoDELETE.Num_icv = objItensContratoVinculoInfo.Num_icv

                ' The lookup uses a separate info object holding only the key.
                Me.FindByPrimaryKey(objItensContratoVinculoDELETE)

                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row, the one the key lookup landed on.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting changes on just that row drops it from the local rows without
                    ' affecting pending edits on other rows.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs only after ArmazenarPosicaoEFiltro inside this same branch, so every save
                ' is paired with a restore.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

#End Region

#Region "Retorna Colunas"

    ''' <summary>
    ''' Builds an info object from the current row, the reverse of AddNew. It is typically read
    ''' after Item or a load has positioned the cursor.
    ''' </summary>
    Public Function GetInfoData() As ItensContratoVinculoInfo

        Dim objItensContratoVinculoInfo As ItensContratoVinculoInfo = New ItensContratoVinculoInfo

        ' This is false when there is no current row, that is, when EOF or BOF is set. In
        ' that case a blank info is returned.
        If (Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF)) Then
            ' Num_icv is copied without a null check because the key column is expected to hold a
            ' value on any existing row.
            objItensContratoVinculoInfo.Num_icv = Me.Num_icv
            ' Nullable columns are copied only when set. A null column leaves the info's property
            ' at its default instead of storing a value.
            If Not IsColumnNull(CType("Empresa_icv", String)) Then
                objItensContratoVinculoInfo.Empresa_icv = Me.Empresa_icv
            End If
            If Not IsColumnNull(CType("Contrato_icv", String)) Then
                objItensContratoVinculoInfo.Contrato_icv = Me.Contrato_icv
            End If
            If Not IsColumnNull(CType("ItemMat_icv", String)) Then
                objItensContratoVinculoInfo.ItemMat_icv = Me.ItemMat_icv
            End If
            If Not IsColumnNull(CType("ItemServ_icv", String)) Then
                objItensContratoVinculoInfo.ItemServ_icv = Me.ItemServ_icv
            End If
            If Not IsColumnNull(CType("UsrCad_icv", String)) Then
                objItensContratoVinculoInfo.UsrCad_icv = Me.UsrCad_icv
            End If
            ' DataCad_icv is copied unconditionally, matching AddNew, which also writes it without
            ' a null test.
            objItensContratoVinculoInfo.DataCad_icv = Me.DataCad_icv
        End If
        Return objItensContratoVinculoInfo
    End Function

#End Region

End Class
