' Maps rows of the ItensNotaFiscalEntServicoXML table, with the columns Identificador_infes,
' IdentificadorNFe_infes, DescrServ_infep, Qtde_infep, ValUnit_infep and ValTotServ_infep, onto a
' recordset-backed entity. Typed and string properties read and write the current row through base
' helpers. The nested Where, Aggregate and Join builders register parameters on the entity's
' shared Query object. GetInsertCommand and GetUpdateCommand both draw on the parameter set and
' order that CreateParameters fixes, while GetDeleteCommand binds only the key. The Info-based
' AddNew, Insert and Alter run ValidaDados before touching data, and Delete also removes the
' matching row from the rows already loaded.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Abstract base for the entity. Every SQL text built here targets QuerySource, which the
''' constructor fixes, and the key column Identificador_infes serves as both primary key and
''' identity.
''' </summary>
Public MustInherit Class _ItensNotaFiscalEntServicoXML
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one cached UAUADODB.Field slot per column. Each typed and string accessor passes its
    ''' slot together with the matching column name to GetField, so a slot and its name string must
    ''' stay paired when columns are added or renamed.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert and delete SQL
        ' and every where registration, so it must be set before any of them runs.
        Me.QuerySource = "ItensNotaFiscalEntServicoXML"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        ' Selects every row and column with no parameters. The table name is concatenated here
        ' without the square brackets that the other statements in this class put around it.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Identificador_infes As Integer) As Boolean
        Dim parms As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' The key value travels in the parameter list handed to LoadFromSql rather than being
        ' written into the SQL text.
        parms.Add(Parameters.Identificador_infes, Identificador_infes)
        ' The statement begins with text generated from the parameter list, and the SELECT follows
        ' it in the same batch.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' sqlWhere is still empty at this point, so this text ends at WHERE. The key condition
        ' from GetWherePrimaryKey is only joined on inside the LoadFromSql call below.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql + sqlWhere, parms, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As ItensNotaFiscalEntServicoXMLColumnNames
        ' A Static local in an instance method lives once per entity instance. Each entity
        ' therefore builds its column-name object on the first call and returns that same object
        ' on later calls.
        Static comColumnNames As ItensNotaFiscalEntServicoXMLColumnNames
        If comColumnNames Is Nothing Then
            comColumnNames = New ItensNotaFiscalEntServicoXMLColumnNames()
        End If
        Return comColumnNames
    End Function

#Region "Properties"
    ''' <summary>
    ''' Typed accessors act on the current row. Getter and setter both locate the column through
    ''' GetField, using the cached slot and the column name, then convert with the base helper of
    ''' matching type.
    ''' </summary>
    Public Overridable Property Identificador_infes() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Identificador_infes, "Identificador_infes"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Identificador_infes, "Identificador_infes"), Value)
        End Set
    End Property

    Public Overridable Property IdentificadorNFe_infes() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.IdentificadorNFe_infes, "IdentificadorNFe_infes"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.IdentificadorNFe_infes, "IdentificadorNFe_infes"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The setter passes Value straight to SetString, Nothing included. The Nothing check in
    ''' ValidaDadosNotNull applies only on the Info-based paths, not on this property.
    ''' </summary>
    Public Overridable Property DescrServ_infep() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescrServ_infep, "DescrServ_infep"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescrServ_infep, "DescrServ_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' No code in this class computes ValTotServ_infep from Qtde_infep and ValUnit_infep. Each of
    ''' the three Double columns is stored exactly as assigned.
    ''' </summary>
    Public Overridable Property Qtde_infep() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_infep, "Qtde_infep"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_infep, "Qtde_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValUnit_infep() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValUnit_infep, "ValUnit_infep"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValUnit_infep, "ValUnit_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValTotServ_infep() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValTotServ_infep, "ValTotServ_infep"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValTotServ_infep, "ValTotServ_infep"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String-form accessors map SQL NULL to String.Empty and back. Reading a null column yields an
    ''' empty string, and assigning an empty string sets the column null instead of converting it. A
    ''' value therefore cannot round-trip as an empty string through these properties.
    ''' </summary>
    Public Overridable Property s_Identificador_infes() As String
        Get
            If MyBase.IsColumnNull("Identificador_infes") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Identificador_infes, "Identificador_infes"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Identificador_infes")
            Else
                ' Non-empty input is converted by the base helper and then written through the
                ' typed property, so the typed setter's GetField path is reused.
                Me.Identificador_infes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IdentificadorNFe_infes() As String
        Get
            If MyBase.IsColumnNull("IdentificadorNFe_infes") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdentificadorNFe_infes, "IdentificadorNFe_infes"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IdentificadorNFe_infes")
            Else
                Me.IdentificadorNFe_infes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescrServ_infep() As String
        Get
            If MyBase.IsColumnNull("DescrServ_infep") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrServ_infep, "DescrServ_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' For this VarChar column, assigning an empty string through s_DescrServ_infep
                ' stores NULL. Assigning an empty string to DescrServ_infep instead goes straight
                ' to SetString.
                MyBase.SetColumnNull("DescrServ_infep")
            Else
                Me.DescrServ_infep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_infep() As String
        Get
            If MyBase.IsColumnNull("Qtde_infep") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_infep, "Qtde_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Qtde_infep")
            Else
                Me.Qtde_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValUnit_infep() As String
        Get
            If MyBase.IsColumnNull("ValUnit_infep") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValUnit_infep, "ValUnit_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValUnit_infep")
            Else
                Me.ValUnit_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTotServ_infep() As String
        Get
            If MyBase.IsColumnNull("ValTotServ_infep") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotServ_infep, "ValTotServ_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValTotServ_infep")
            Else
                Me.ValTotServ_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Properties on the clause itself register a
    ''' column's parameter once and then return the cached one. TearOff properties register a new
    ''' parameter on every read, which allows several conditions on the same column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off is created lazily and kept, but it holds no per-column cache of its
                ' own.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Identificador_infes() As WhereParameter
                Get
                    ' Every read of this getter creates another Equal parameter and registers it
                    ' under QuerySource, so reading it twice adds two conditions on the same
                    ' column.
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Identificador_infes, Parameters.Identificador_infes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property IdentificadorNFe_infes() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.IdentificadorNFe_infes, Parameters.IdentificadorNFe_infes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DescrServ_infep() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.DescrServ_infep, Parameters.DescrServ_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Qtde_infep() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Qtde_infep, Parameters.Qtde_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValUnit_infep() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ValUnit_infep, Parameters.ValUnit_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValTotServ_infep() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ValTotServ_infep, Parameters.ValTotServ_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers through TearOff. Later reads return the same parameter without
        ''' adding to the query, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Identificador_infes() As WhereParameter
            Get
                If _Identificador_infes_W Is Nothing Then
                    _Identificador_infes_W = TearOff.Identificador_infes
                End If
                Return _Identificador_infes_W
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_infes() As WhereParameter
            Get
                If _IdentificadorNFe_infes_W Is Nothing Then
                    _IdentificadorNFe_infes_W = TearOff.IdentificadorNFe_infes
                End If
                Return _IdentificadorNFe_infes_W
            End Get
        End Property

        Public ReadOnly Property DescrServ_infep() As WhereParameter
            Get
                If _DescrServ_infep_W Is Nothing Then
                    _DescrServ_infep_W = TearOff.DescrServ_infep
                End If
                Return _DescrServ_infep_W
            End Get
        End Property

        Public ReadOnly Property Qtde_infep() As WhereParameter
            Get
                If _Qtde_infep_W Is Nothing Then
                    _Qtde_infep_W = TearOff.Qtde_infep
                End If
                Return _Qtde_infep_W
            End Get
        End Property

        Public ReadOnly Property ValUnit_infep() As WhereParameter
            Get
                If _ValUnit_infep_W Is Nothing Then
                    _ValUnit_infep_W = TearOff.ValUnit_infep
                End If
                Return _ValUnit_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotServ_infep() As WhereParameter
            Get
                If _ValTotServ_infep_W Is Nothing Then
                    _ValTotServ_infep_W = TearOff.ValTotServ_infep
                End If
                Return _ValTotServ_infep_W
            End Get
        End Property

        Private _Identificador_infes_W As WhereParameter = Nothing
        Private _IdentificadorNFe_infes_W As WhereParameter = Nothing
        Private _DescrServ_infep_W As WhereParameter = Nothing
        Private _Qtde_infep_W As WhereParameter = Nothing
        Private _ValUnit_infep_W As WhereParameter = Nothing
        Private _ValTotServ_infep_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the six cached parameters and flushes the query's where parameters together.
        ''' Clearing only the cache would leave the old conditions in the query. Flushing only the
        ''' query would leave these properties returning parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Identificador_infes_W = Nothing
            _IdentificadorNFe_infes_W = Nothing
            _DescrServ_infep_W = Nothing
            _Qtde_infep_W = Nothing
            _ValUnit_infep_W = Nothing
            _ValTotServ_infep_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on the first read and kept for the entity's lifetime, so cached where parameters
    ''' survive between reads of Where.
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
    ''' Mirrors WhereClause for aggregate columns. Clause properties add a column's parameter once
    ''' and cache it, and TearOff properties add a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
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
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Identificador_infes() As AggregateParameter
                Get
                    ' Unlike the where tear-off, the aggregate parameter is added without the
                    ' QuerySource table name and carries no operand.
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_infes, Parameters.Identificador_infes)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property IdentificadorNFe_infes() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.IdentificadorNFe_infes, Parameters.IdentificadorNFe_infes)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DescrServ_infep() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DescrServ_infep, Parameters.DescrServ_infep)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Qtde_infep() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_infep, Parameters.Qtde_infep)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValUnit_infep() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValUnit_infep, Parameters.ValUnit_infep)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValTotServ_infep() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValTotServ_infep, Parameters.ValTotServ_infep)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read adds the parameter through TearOff, and later reads reuse it until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Identificador_infes() As AggregateParameter
            Get
                If _Identificador_infes_W Is Nothing Then
                    _Identificador_infes_W = TearOff.Identificador_infes
                End If
                Return _Identificador_infes_W
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_infes() As AggregateParameter
            Get
                If _IdentificadorNFe_infes_W Is Nothing Then
                    _IdentificadorNFe_infes_W = TearOff.IdentificadorNFe_infes
                End If
                Return _IdentificadorNFe_infes_W
            End Get
        End Property

        Public ReadOnly Property DescrServ_infep() As AggregateParameter
            Get
                If _DescrServ_infep_W Is Nothing Then
                    _DescrServ_infep_W = TearOff.DescrServ_infep
                End If
                Return _DescrServ_infep_W
            End Get
        End Property

        Public ReadOnly Property Qtde_infep() As AggregateParameter
            Get
                If _Qtde_infep_W Is Nothing Then
                    _Qtde_infep_W = TearOff.Qtde_infep
                End If
                Return _Qtde_infep_W
            End Get
        End Property

        Public ReadOnly Property ValUnit_infep() As AggregateParameter
            Get
                If _ValUnit_infep_W Is Nothing Then
                    _ValUnit_infep_W = TearOff.ValUnit_infep
                End If
                Return _ValUnit_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotServ_infep() As AggregateParameter
            Get
                If _ValTotServ_infep_W Is Nothing Then
                    _ValTotServ_infep_W = TearOff.ValTotServ_infep
                End If
                Return _ValTotServ_infep_W
            End Get
        End Property

        Private _Identificador_infes_W As AggregateParameter = Nothing
        Private _IdentificadorNFe_infes_W As AggregateParameter = Nothing
        Private _DescrServ_infep_W As AggregateParameter = Nothing
        Private _Qtde_infep_W As AggregateParameter = Nothing
        Private _ValUnit_infep_W As AggregateParameter = Nothing
        Private _ValTotServ_infep_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Identificador_infes_W = Nothing
            _IdentificadorNFe_infes_W = Nothing
            _DescrServ_infep_W = Nothing
            _Qtde_infep_W = Nothing
            _ValUnit_infep_W = Nothing
            _ValTotServ_infep_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily created once per entity, so its cached aggregate parameters persist across reads.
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
    ''' Builds an INSERT followed by SELECT ? = SCOPE_IDENTITY() in one batch. The five non-key
    ''' parameters yield
    ''' "[IdentificadorNFe_infes],[DescrServ_infep],[Qtde_infep],[ValUnit_infep],[ValTotServ_infep]"
    ''' and "?,?,?,?,?". The trailing comma of each is cut by ToString(0, Length - 1).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim sp As StringBuilder = New StringBuilder()
        Dim sp2 As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Every parameter except the identity key becomes a bracketed column with its @ removed
        ' and a ? placeholder. Both follow the order CreateParameters appended them in, and the
        ' positional placeholders bind by that same order.
        For Each parm As UAUADODB.Parameter In cmd.Parameters
            If Not parm.Name = Parameters.Identificador_infes.Name Then
                sp.Append("[")
                sp.Append(parm.Name.Replace("@", ""))
                sp.Append("],")
                sp2.Append("?,")
            End If
        Next
        Dim param As UAUADODB.Parameter = New ParameterClass()
        ' The key is left out of the column list and made an output parameter. Because
        ' CreateParameters appends it last, the final ? in the SELECT matches it and receives the
        ' identity value from the same scope as the INSERT.
        cmd.Parameters(Parameters.Identificador_infes.Name).Direction = ParameterDirectionEnum.adParamOutput
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                        " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sp.ToString(0, sp.Length - 1), sp2.ToString(0, sp2.Length - 1), "?"})
        Return cmd

    End Function

    ''' <summary>
    ''' Binds the same parameter set as the insert, key included. The statement text is produced by
    ''' GetSQLUpdate from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlClause As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is bound, and the declaration prefix is generated from that
        ' single parameter before the DELETE text is appended.
        cmd.Parameters.Append(Parameters.Identificador_infes)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' _cmd refers to the same command object as cmd, so appending here extends cmd's text
        ' after the generated prefix.
        Dim _cmd As UAUADODB.Command = cmd

        _cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        ' Return the completed command object
        Return cmd

    End Function

    ''' <summary>
    ''' Order matters: the non-key columns come first and the key comes last. GetInsertCommand
    ''' relies on the key being final to match its trailing placeholder, so a new column must be
    ''' appended before the key line.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.IdentificadorNFe_infes)
        cmd.Parameters.Append(Parameters.DescrServ_infep)
        cmd.Parameters.Append(Parameters.Qtde_infep)
        cmd.Parameters.Append(Parameters.ValUnit_infep)
        cmd.Parameters.Append(Parameters.ValTotServ_infep)
        cmd.Parameters.Append(Parameters.Identificador_infes)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(0) declares an upper bound of 0, giving an array with one element: the
        ' identity column.
        Return New String(0) {ColumnNames.Identificador_infes}
    End Function

    ''' <summary>
    ''' The same column is both primary key and identity, which is why the insert omits it from its
    ''' values and reads it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Identificador_infes
    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row, so the cost grows with Index. Index 0 or
    ''' below stays on the first row, and an Index at or past RowCount moves to the last row. With 3
    ''' rows, Item(2) makes 2 moves and lands on the third row, while Item(5) makes 2 moves and ends
    ''' on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0, any Index reaches this branch. The loop 0 To -2 then runs no times,
            ' so only Rewind happens.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

#Region "Joins"
    ''' <summary>
    ''' Created once and registered with the Query through SetJoins on the first read. Later reads
    ''' return the same proxy, so join entries added to it are the ones the query holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter taken from the proxy and builds join conditions on it, either per
    ''' column of this table or from another join's alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
#Region "JoinConditionColumns"
#Region "JoinCondition TearOffs"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Identificador_infes() As JoinCondition
                Get
                    ' A condition already stored under the bare column name is returned instead of
                    ' adding a duplicate. Otherwise an Equal condition tagged with the literal
                    ' table name ItensNotaFiscalEntServicoXML is added.
                    If Me._clause.JoinConditions.ContainsKey("Identificador_infes") Then
                        Return Me._clause.JoinConditions.Item("Identificador_infes")
                    End If
                    Dim condition As JoinCondition = New JoinCondition(ColumnNames.Identificador_infes, Parameters.Identificador_infes, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntServicoXML")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property
            Public ReadOnly Property IdentificadorNFe_infes() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IdentificadorNFe_infes") Then
                        Return Me._clause.JoinConditions.Item("IdentificadorNFe_infes")
                    End If
                    Dim condition As JoinCondition = New JoinCondition(ColumnNames.IdentificadorNFe_infes, Parameters.IdentificadorNFe_infes, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntServicoXML")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property
            Public ReadOnly Property DescrServ_infep() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DescrServ_infep") Then
                        Return Me._clause.JoinConditions.Item("DescrServ_infep")
                    End If
                    Dim condition As JoinCondition = New JoinCondition(ColumnNames.DescrServ_infep, Parameters.DescrServ_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntServicoXML")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property
            Public ReadOnly Property Qtde_infep() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Qtde_infep") Then
                        Return Me._clause.JoinConditions.Item("Qtde_infep")
                    End If
                    Dim condition As JoinCondition = New JoinCondition(ColumnNames.Qtde_infep, Parameters.Qtde_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntServicoXML")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property
            Public ReadOnly Property ValUnit_infep() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValUnit_infep") Then
                        Return Me._clause.JoinConditions.Item("ValUnit_infep")
                    End If
                    Dim condition As JoinCondition = New JoinCondition(ColumnNames.ValUnit_infep, Parameters.ValUnit_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntServicoXML")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property
            Public ReadOnly Property ValTotServ_infep() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTotServ_infep") Then
                        Return Me._clause.JoinConditions.Item("ValTotServ_infep")
                    End If
                    Dim condition As JoinCondition = New JoinCondition(ColumnNames.ValTotServ_infep, Parameters.ValTotServ_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntServicoXML")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property


            Private _clause As JoinParameter

        End Class
#End Region

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)

            ' Result-column handling is passed straight through to the wrapped JoinParameter.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the parameter's conditions and the six cached ones together, so the next property
        ''' read builds and registers a fresh condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Identificador_infes_J = Nothing
            Me._IdentificadorNFe_infes_J = Nothing
            Me._DescrServ_infep_J = Nothing
            Me._Qtde_infep_J = Nothing
            Me._ValUnit_infep_J = Nothing
            Me._ValTotServ_infep_J = Nothing

        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                Return Me._joinparameter.JoinConditions.Item(columnName)
            End If

            ' Created with no table tag, unlike the per-column tear-off conditions.
            Dim condition As JoinCondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(condition)
            Return condition

        End Function


        ''' <summary>
        ''' The first read obtains the condition through TearOff, which itself reuses one already in
        ''' the JoinParameter. Later reads return the cached reference until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Identificador_infes() As JoinCondition
            Get
                If _Identificador_infes_J Is Nothing Then
                    _Identificador_infes_J = TearOff.Identificador_infes
                End If
                Return _Identificador_infes_J
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_infes() As JoinCondition
            Get
                If _IdentificadorNFe_infes_J Is Nothing Then
                    _IdentificadorNFe_infes_J = TearOff.IdentificadorNFe_infes
                End If
                Return _IdentificadorNFe_infes_J
            End Get
        End Property

        Public ReadOnly Property DescrServ_infep() As JoinCondition
            Get
                If _DescrServ_infep_J Is Nothing Then
                    _DescrServ_infep_J = TearOff.DescrServ_infep
                End If
                Return _DescrServ_infep_J
            End Get
        End Property

        Public ReadOnly Property Qtde_infep() As JoinCondition
            Get
                If _Qtde_infep_J Is Nothing Then
                    _Qtde_infep_J = TearOff.Qtde_infep
                End If
                Return _Qtde_infep_J
            End Get
        End Property

        Public ReadOnly Property ValUnit_infep() As JoinCondition
            Get
                If _ValUnit_infep_J Is Nothing Then
                    _ValUnit_infep_J = TearOff.ValUnit_infep
                End If
                Return _ValUnit_infep_J
            End Get
        End Property

        Public ReadOnly Property ValTotServ_infep() As JoinCondition
            Get
                If _ValTotServ_infep_J Is Nothing Then
                    _ValTotServ_infep_J = TearOff.ValTotServ_infep
                End If
                Return _ValTotServ_infep_J
            End Get
        End Property

        Private _Identificador_infes_J As JoinCondition = Nothing
        Private _IdentificadorNFe_infes_J As JoinCondition = Nothing
        Private _DescrServ_infep_J As JoinCondition = Nothing
        Private _Qtde_infep_J As JoinCondition = Nothing
        Private _ValUnit_infep_J As JoinCondition = Nothing
        Private _ValTotServ_infep_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The tear-off receives the JoinParameter, not this clause. It therefore shares stored
        ''' conditions with AddJoinCondition, but not the cached _J fields.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' A join list that hands out typed JoinClause wrappers by alias. SetJoins in Joins registers
    ''' it as the query's list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause on each read, so one wrapper's cached condition fields are not
        ''' seen through another. Conditions still carry over, because tear-offs look them up in the
        ''' JoinParameter first. An unknown alias yields Nothing rather than an error.
        ''' </summary>
        Public Default ReadOnly Property GetJoin(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#End Region

#Region "Métodos que incluem bloqueio por registro"

    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter. The catch rethrows with
    ''' Throw, so the original exception and stack trace reach the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensNotaFiscalEntServicoXMLInfo As ItensNotaFiscalEntServicoXMLInfo)
        Try
            ValidaDadosNotNull(objItensNotaFiscalEntServicoXMLInfo)
        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Has no body, so any key passed by either Delete overload proceeds.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Identificador_infes As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of each failing property followed by a comma, giving "DescrServ_infep,"
    ''' when DescrServ_infep is Nothing, and throws once if the list is not empty. Only
    ''' DescrServ_infep is checked, and an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensNotaFiscalEntServicoXMLInfo As ItensNotaFiscalEntServicoXMLInfo)

        Dim vValores As String = ""

        Try

            If objItensNotaFiscalEntServicoXMLInfo.DescrServ_infep Is Nothing Then
                vValores = vValores + "DescrServ_infep,"
            End If


            If vValores <> "" Then
                Throw New ExceptionValoresInvalidos("", vValores)
            End If

        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert into the loaded rows. If the Info's key is found, that row is
    ''' overwritten; otherwise a new row is added. With no rows loaded, no lookup is done and a row
    ''' is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensNotaFiscalEntServicoXMLInfo As ItensNotaFiscalEntServicoXMLInfo)
        Try
            Me.ValidaDados(objItensNotaFiscalEntServicoXMLInfo)

            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objItensNotaFiscalEntServicoXMLInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Identificador_infes is not copied. A found row keeps its key, and for a new row
            ' GetInsertCommand reads the identity back.
            Me.IdentificadorNFe_infes = objItensNotaFiscalEntServicoXMLInfo.IdentificadorNFe_infes
            Me.DescrServ_infep = objItensNotaFiscalEntServicoXMLInfo.DescrServ_infep
            Me.Qtde_infep = objItensNotaFiscalEntServicoXMLInfo.Qtde_infep
            Me.ValUnit_infep = objItensNotaFiscalEntServicoXMLInfo.ValUnit_infep
            Me.ValTotServ_infep = objItensNotaFiscalEntServicoXMLInfo.ValTotServ_infep

        Catch objException As Exception
            Throw
        End Try
    End Sub
    'Função para uso em transações: retorna o código do objeto criado
    Public Overloads Function Insert(ByVal objItensNotaFiscalEntServicoXMLInfo As ItensNotaFiscalEntServicoXMLInfo) As Integer
        Try
            Me.ValidaDados(objItensNotaFiscalEntServicoXMLInfo)

            ' The return value is read from the Info after MyBase.Insert, so it reflects whatever
            ' key the base call left in that object.
            MyBase.Insert(CType(objItensNotaFiscalEntServicoXMLInfo, Info))
            Return objItensNotaFiscalEntServicoXMLInfo.Identificador_infes
        Catch objException As Exception
            Throw
        End Try
    End Function

    Public Overloads Sub Alter(ByVal objItensNotaFiscalEntServicoXMLInfo As ItensNotaFiscalEntServicoXMLInfo)
        Try
            ' Validation runs before the base update, so an Info with DescrServ_infep Nothing
            ' never reaches MyBase.Alter.
            Me.ValidaDados(objItensNotaFiscalEntServicoXMLInfo)
            MyBase.Alter(CType(objItensNotaFiscalEntServicoXMLInfo, Info))
        Catch objException As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal Identificador_infes As Integer)

        Try
            ValidaDELETE(Identificador_infes)
            ' An Info carrying only the key is enough, because the other overload uses nothing but
            ' Identificador_infes.
            Dim objItensNotaFiscalEntServicoXMLInfo As ItensNotaFiscalEntServicoXMLInfo = New ItensNotaFiscalEntServicoXMLInfo
            objItensNotaFiscalEntServicoXMLInfo.Identificador_infes = Identificador_infes
            Me.Delete(objItensNotaFiscalEntServicoXMLInfo)
        Catch objException As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objItensNotaFiscalEntServicoXMLInfo As ItensNotaFiscalEntServicoXMLInfo)
        Dim objItensNotaFiscalEntServicoXML As ItensNotaFiscalEntServicoXML = New ItensNotaFiscalEntServicoXML
        Try
            ValidaDELETE(objItensNotaFiscalEntServicoXMLInfo.Identificador_infes)

            ' The base Delete runs first. Then, only when rows are loaded, the matching row is
            ' also removed from the in-memory rows.
            MyBase.Delete(CType(objItensNotaFiscalEntServicoXMLInfo, Info))
            If (Me.RowCount <> 0) Then
                ' Saves the cursor position and filter before FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back whether or not the row was found.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh Info holding only the key drives the lookup, so the other fields of the
                ' caller's Info play no part in finding the row.
                Dim objItensNotaFiscalEntServicoXMLInfoPrimaryKey As ItensNotaFiscalEntServicoXMLInfo = New ItensNotaFiscalEntServicoXMLInfo
                objItensNotaFiscalEntServicoXMLInfoPrimaryKey.Identificador_infes = objItensNotaFiscalEntServicoXMLInfo.Identificador_infes
                Me.FindByPrimaryKey(objItensNotaFiscalEntServicoXMLInfoPrimaryKey)

                If (Not Me.DefaultView.EOF) Then
                    ' The current row is deleted and accepted at once, both limited to the current
                    ' record by adAffectCurrent.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row's six columns into a new Info, the reverse of the copy made in
    ''' AddNew.
    ''' </summary>
    Public Function GetInfoData() As ItensNotaFiscalEntServicoXMLInfo
        Dim objItensNotaFiscalEntServicoXMLInfo As ItensNotaFiscalEntServicoXMLInfo = New ItensNotaFiscalEntServicoXMLInfo
        ' With no current row, where BOF or EOF is true, an Info holding only default values is
        ' returned.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
            objItensNotaFiscalEntServicoXMLInfo.Identificador_infes = Me.Identificador_infes
            objItensNotaFiscalEntServicoXMLInfo.IdentificadorNFe_infes = Me.IdentificadorNFe_infes
            objItensNotaFiscalEntServicoXMLInfo.DescrServ_infep = Me.DescrServ_infep
            objItensNotaFiscalEntServicoXMLInfo.Qtde_infep = Me.Qtde_infep
            objItensNotaFiscalEntServicoXMLInfo.ValUnit_infep = Me.ValUnit_infep
            objItensNotaFiscalEntServicoXMLInfo.ValTotServ_infep = Me.ValTotServ_infep
        End If
        Return objItensNotaFiscalEntServicoXMLInfo
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each shared property calls the factory on every read rather than returning a stored
    ''' instance. The names carry the @ prefix, which the insert and join code strip and which
    ''' GetInsertCommand compares against. DescrServ_infep is VarChar 1000, and the Double columns
    ''' pass 18 and 6 to the factory.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Identificador_infes() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Identificador_infes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IdentificadorNFe_infes() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IdentificadorNFe_infes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescrServ_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescrServ_infep", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValUnit_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValUnit_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotServ_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotServ_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames, returning the same strings through properties. It is
    ''' reached through ColumnNamesCOM, since ColumnNames is hidden from COM and holds constants.
    ''' </summary>
    <ComClass()> Public Class ItensNotaFiscalEntServicoXMLColumnNames

        Public ReadOnly Property Identificador_infes() As String
            Get
                Return "Identificador_infes"
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_infes() As String
            Get
                Return "IdentificadorNFe_infes"
            End Get
        End Property

        Public ReadOnly Property DescrServ_infep() As String
            Get
                Return "DescrServ_infep"
            End Get
        End Property

        Public ReadOnly Property Qtde_infep() As String
            Get
                Return "Qtde_infep"
            End Get
        End Property

        Public ReadOnly Property ValUnit_infep() As String
            Get
                Return "ValUnit_infep"
            End Get
        End Property

        Public ReadOnly Property ValTotServ_infep() As String
            Get
                Return "ValTotServ_infep"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants used by the tear-offs and by the primary-key and identity overrides. They must
    ''' match the literal strings passed to GetField, IsColumnNull and SetColumnNull in the
    ''' accessors.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Identificador_infes As String = "Identificador_infes"
        Public Const IdentificadorNFe_infes As String = "IdentificadorNFe_infes"
        Public Const DescrServ_infep As String = "DescrServ_infep"
        Public Const Qtde_infep As String = "Qtde_infep"
        Public Const ValUnit_infep As String = "ValUnit_infep"
        Public Const ValTotServ_infep As String = "ValTotServ_infep"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' A plain holder for the six field references, with no logic. The accessors only read its
    ''' slots and pass them to GetField.
    ''' </summary>
    Private Class MyFields

        Private _Identificador_infes As UAUADODB.Field
        Private _IdentificadorNFe_infes As UAUADODB.Field
        Private _DescrServ_infep As UAUADODB.Field
        Private _Qtde_infep As UAUADODB.Field
        Private _ValUnit_infep As UAUADODB.Field
        Private _ValTotServ_infep As UAUADODB.Field

        Public Property Identificador_infes() As UAUADODB.Field
            Get
                Return _Identificador_infes
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Identificador_infes = Value
            End Set
        End Property

        Public Property IdentificadorNFe_infes() As UAUADODB.Field
            Get
                Return _IdentificadorNFe_infes
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IdentificadorNFe_infes = Value
            End Set
        End Property

        Public Property DescrServ_infep() As UAUADODB.Field
            Get
                Return _DescrServ_infep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DescrServ_infep = Value
            End Set
        End Property

        Public Property Qtde_infep() As UAUADODB.Field
            Get
                Return _Qtde_infep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Qtde_infep = Value
            End Set
        End Property

        Public Property ValUnit_infep() As UAUADODB.Field
            Get
                Return _ValUnit_infep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValUnit_infep = Value
            End Set
        End Property

        Public Property ValTotServ_infep() As UAUADODB.Field
            Get
                Return _ValTotServ_infep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValTotServ_infep = Value
            End Set
        End Property

    End Class
#End Region

End Class
