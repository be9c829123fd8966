' Maps the PropostaClientes table onto an entity built on SqlClientEntity. Typed and string
' properties read and write the current row's five columns, and command builders produce INSERT,
' UPDATE and DELETE text with positional parameters. The QuerySource set in the constructor names
' the table in every statement. The nested Parameters and ColumnNames classes supply the parameter
' objects and column-name keys that the builders, clauses and properties share. Where, Aggregate
' and Joins lazily create clause objects that register conditions on the base Query when their
' column properties are read, while AddNew, Insert, Alter, Delete and GetInfoData move values
' between PropostaClientesInfo and the entity.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' MustInherit, so it is only used through a derived class.
''' </summary>
Public MustInherit Class _PropostaClientes
    Inherits SqlClientEntity

    Public Sub New()
        ' Every SQL builder in this class reads QuerySource, so it must hold the table name before
        ' any load, insert, update or delete text is built.
        Me.QuerySource = "PropostaClientes"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads the whole table with a plain SELECT *. No parameters are needed, so _params stays
    ''' Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim _params As System.Collections.Specialized.ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, _params)

    End Function

    ''' <summary>
    ''' Loads the row whose composite key matches. Parameters go into the dictionary with
    ''' NumProp_pcli first and NumPptCliente_pcli second, while the arguments take
    ''' NumPptCliente_pcli first, the same order as Delete and GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPptCliente_pcli As Integer, ByVal NumProp_pcli As Integer) As Boolean

        Dim _params As New System.Collections.Specialized.ListDictionary
        Dim whereSQL As String = ""
        _params.Add(_PropostaClientes.Parameters.NumProp_pcli, NumProp_pcli)
        _params.Add(_PropostaClientes.Parameters.NumPptCliente_pcli, NumPptCliente_pcli)

        ' The declaration text built from _params comes first, then the SELECT. whereSQL is still
        ' empty here, so this prefix ends with WHERE, and the key condition is appended only in
        ' the LoadFromSql call below.
        Dim stringSql As String = UAUADODBUtil.CriaDeclaracaoParametros(_params)
        stringSql = stringSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSQL

        ' The key condition has to go after the prefix built above, because that prefix already
        ' ends in WHERE.
        whereSQL = Me.GetWherePrimaryKey
        Return MyBase.LoadFromSql(stringSql + whereSQL, _params)
    End Function

    ''' <summary>
    ''' Returns one PropostaClientesColumnNames per entity instance. A Static local in an instance
    ''' method keeps a separate value for each instance, so the object is built on the first call
    ''' and reused after that.
    ''' </summary>
    Public Function ColumnNamesCOM() As PropostaClientesColumnNames
        Static alm As PropostaClientesColumnNames
        If alm Is Nothing Then
            alm = New PropostaClientesColumnNames()
        End If
        Return alm
    End Function

#Region "Data Properties"
    ''' <summary>
    ''' Each typed accessor passes the matching MyFields entry and the column name to GetField, and
    ''' the base Get/Set helpers read or write the current row through the field it returns.
    ''' </summary>
    Public Overridable Property NumProp_pcli As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProp_pcli, ColumnNames.NumProp_pcli))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProp_pcli, ColumnNames.NumProp_pcli), Value)
        End Set
    End Property

    Public Overridable Property NumPptCliente_pcli As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPptCliente_pcli, ColumnNames.NumPptCliente_pcli))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumPptCliente_pcli, ColumnNames.NumPptCliente_pcli), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_Pcli is a Byte, so only values from 0 to 255 can be assigned through this property.
    ''' </summary>
    Public Overridable Property Tipo_Pcli As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_Pcli, ColumnNames.Tipo_Pcli))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_Pcli, ColumnNames.Tipo_Pcli), Value)
        End Set
    End Property

    Public Overridable Property PorcTitular_Pcli As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcTitular_Pcli, ColumnNames.PorcTitular_Pcli))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcTitular_Pcli, ColumnNames.PorcTitular_Pcli), Value)
        End Set
    End Property

    Public Overridable Property EmiteBoleto_pcli As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.EmiteBoleto_pcli, ColumnNames.EmiteBoleto_pcli))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.EmiteBoleto_pcli, ColumnNames.EmiteBoleto_pcli), Value)
        End Set
    End Property


#End Region

#Region "String Properties"
    ''' <summary>
    ''' Each s_ property maps a null column to String.Empty and back. Reading a null gives an empty
    ''' string, and assigning an empty string sets the column to null instead of parsing it. Any
    ''' other text is parsed by the base SetXAsString helper and stored through the typed property
    ''' above.
    ''' </summary>
    Public Overridable Property s_NumProp_pcli As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProp_pcli) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProp_pcli, ColumnNames.NumProp_pcli))
            End If
        End Get
        Set(ByVal Value As String)
            ' Visual Basic's = operator treats Nothing as equal to String.Empty, so assigning
            ' Nothing also nulls the column. A string of spaces is not empty and goes to the
            ' parser.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProp_pcli)
            Else
                Me.NumProp_pcli = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumPptCliente_pcli As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPptCliente_pcli) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPptCliente_pcli, ColumnNames.NumPptCliente_pcli))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPptCliente_pcli)
            Else
                Me.NumPptCliente_pcli = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Tipo_Pcli As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_Pcli) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_Pcli, ColumnNames.Tipo_Pcli))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_Pcli)
            Else
                Me.Tipo_Pcli = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_PorcTitular_Pcli As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcTitular_Pcli) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcTitular_Pcli, ColumnNames.PorcTitular_Pcli))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcTitular_Pcli)
            Else
                Me.PorcTitular_Pcli = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_EmiteBoleto_pcli As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmiteBoleto_pcli) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.EmiteBoleto_pcli, ColumnNames.EmiteBoleto_pcli))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmiteBoleto_pcli)
            Else
                Me.EmiteBoleto_pcli = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region


#Region "Where Clause Property"
    ''' <summary>
    ''' Created on the first read and kept for the entity's lifetime, so the conditions cached
    ''' inside it persist until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
    Dim _whereClause As WhereClause = Nothing


#End Region

#Region "Aggregate Clause Property"
    ''' <summary>
    ''' Created on the first read and kept, in the same way as Where. Its cached aggregates last
    ''' until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
    Dim _aggregateClause As AggregateClause = Nothing


#End Region

    ''' <summary>
    ''' Builds an INSERT that lists every parameter from CreateParameters as a column, with one ?
    ''' marker for each. Values bind by position, so the column order must match the parameter
    ''' order. With the five parameters the text is INSERT INTO [PropostaClientes]
    ''' ([NumProp_pcli],[NumPptCliente_pcli],[Tipo_Pcli],[PorcTitular_Pcli],[EmiteBoleto_pcli])
    ''' VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As New UAUADODB.Command
        Dim _fieldNames As New StringBuilder
        Dim _params As New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            _fieldNames.Append("[")
            ' Column names come from the parameter names with the @ removed, so each parameter
            ' name must equal its column name once that prefix is gone.
            _fieldNames.Append(p.Name.Replace("@", ""))
            _fieldNames.Append("],")


            _params.Append("?,")


        Next

        ' ToString(0, Length - 1) drops the trailing comma the loop leaves. It needs at least one
        ' parameter, since an empty builder would give a length of -1.
        cmd.CommandText = String.Format(
          "INSERT INTO [{0}] ({1}) VALUES ({2})  ",
          Me.QuerySource,
          _fieldNames.ToString(0, _fieldNames.Length - 1),
          _params.ToString(0, _params.Length - 1)
          )

        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text is left to the base GetSQLUpdate, which receives the five parameters that
    ''' CreateParameters appended.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, NumProp_pcli then NumPptCliente_pcli. The DELETE
    ''' follows the declaration text built for them, and its WHERE comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim _params As New StringBuilder

        Dim cmd As New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_PropostaClientes.Parameters.NumProp_pcli)
        cmd.Parameters.Append(_PropostaClientes.Parameters.NumPptCliente_pcli)

        ' CriaDeclaracaoParametros receives the command here, while LoadByPrimaryKey passes it a
        ' dictionary. In both cases its result is placed ahead of the statement text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes the order of columns and ? markers in GetInsertCommand and the parameter
    ''' collection given to GetSQLUpdate. Adding a column means adding its parameter here, as well
    ''' as a property, a ColumnNames constant and a MyFields entry.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)
        cmd.Parameters.Append(_PropostaClientes.Parameters.NumProp_pcli)
        cmd.Parameters.Append(_PropostaClientes.Parameters.NumPptCliente_pcli)
        cmd.Parameters.Append(_PropostaClientes.Parameters.Tipo_Pcli)
        cmd.Parameters.Append(_PropostaClientes.Parameters.PorcTitular_Pcli)
        cmd.Parameters.Append(_PropostaClientes.Parameters.EmiteBoleto_pcli)
    End Sub

    ''' <summary>
    ''' The key order is NumPptCliente_pcli then NumProp_pcli, which matches the argument order of
    ''' LoadByPrimaryKey and both Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumPptCliente_pcli", "NumProp_pcli"}
    End Function

    ''' <summary>
    ''' Positions the cursor by counting moves from the first row. Index values of 0 or less go to
    ''' the first row. An Index of RowCount or more moves RowCount - 1 times, which reaches the last
    ''' row. For example, with 5 rows, Item(2) makes two moves and lands on the third row, and
    ''' Item(9) makes four moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' When RowCount is 0, any Index of 0 or more lands here. The loop 0 To -2 then runs no
        ' times, so only Rewind is called.
        If (Index >= Me.RowCount) Then
            MyBase.Rewind()
            For n As Integer = 0 To (Me.RowCount - 2)
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For n As Integer = 0 To (Index - 1)
                MyBase.MoveNext()
            Next
        End If
    End Sub

#Region "DB2 Parameters"
    ''' <summary>
    ''' Each read calls UAUADODBUtil.CriaADODBAParameter again, with nothing cached in this class.
    ''' The names carry the @ prefix, which the insert, delete and join code strip to get the column
    ''' names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters

        Public Shared ReadOnly Property NumProp_pcli As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProp_pcli", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumPptCliente_pcli As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPptCliente_pcli", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_Pcli As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Pcli", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcTitular_Pcli As UAUADODB.Parameter
            Get
                ' Unlike the other parameters, this one is typed with DataTypeEnum.adDouble
                ' instead of a SqlDbType value and passes two extra numbers to
                ' CriaADODBAParameter.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTitular_Pcli", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property EmiteBoleto_pcli As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmiteBoleto_pcli", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames, which is marked ComVisible(False). Each name is
    ''' offered as a read-only instance property that returns the matching constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public class PropostaClientesColumnNames
        Public ReadOnly Property NumProp_pcli As String
            Get
                Return ColumnNames.NumProp_pcli
            End Get
        End Property
        Public ReadOnly Property NumPptCliente_pcli As String
            Get
                Return ColumnNames.NumPptCliente_pcli
            End Get
        End Property
        Public ReadOnly Property Tipo_Pcli As String
            Get
                Return ColumnNames.Tipo_Pcli
            End Get
        End Property
        Public ReadOnly Property PorcTitular_Pcli As String
            Get
                Return ColumnNames.PorcTitular_Pcli
            End Get
        End Property
        Public ReadOnly Property EmiteBoleto_pcli As String
            Get
                Return ColumnNames.EmiteBoleto_pcli
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These constants are the keys for GetField, IsColumnNull, SetColumnNull, WhereParameter,
    ''' AggregateParameter and the join-condition lookups. Each one equals its parameter name
    ''' without the @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class ColumnNames
        Public Const NumProp_pcli As String = "NumProp_pcli"
        Public Const NumPptCliente_pcli As String = "NumPptCliente_pcli"
        Public Const Tipo_Pcli As String = "Tipo_Pcli"
        Public Const PorcTitular_Pcli As String = "PorcTitular_Pcli"
        Public Const EmiteBoleto_pcli As String = "EmiteBoleto_pcli"
    End Class
#End Region

#Region "Private Members"
    ''' <summary>
    ''' One MyFields per entity instance. Every typed property passes its entry to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()
#End Region

    Private Class MyFields
        Public Property NumProp_pcli As UAUADODB.Field
        Public Property NumPptCliente_pcli As UAUADODB.Field
        Public Property Tipo_Pcli As UAUADODB.Field
        Public Property PorcTitular_Pcli As UAUADODB.Field
        Public Property EmiteBoleto_pcli As UAUADODB.Field
    End Class

#Region "WhereClause"
    ''' <summary>
    ''' Reading a column property of WhereClause creates and registers a condition only once, then
    ''' keeps returning that same WhereParameter. TearOff registers a new condition on every read,
    ''' which allows several conditions on one column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first use and kept, so every cached column property goes through the same
        ''' tear-off object.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property NumProp_pcli() As WhereParameter
            Get
                If _NumProp_pcli_W Is Nothing Then
                    _NumProp_pcli_W = TearOff.NumProp_pcli
                End If
                Return _NumProp_pcli_W
            End Get
        End Property
        Public ReadOnly Property NumPptCliente_pcli() As WhereParameter
            Get
                If _NumPptCliente_pcli_W Is Nothing Then
                    _NumPptCliente_pcli_W = TearOff.NumPptCliente_pcli
                End If
                Return _NumPptCliente_pcli_W
            End Get
        End Property
        Public ReadOnly Property Tipo_Pcli() As WhereParameter
            Get
                If _Tipo_Pcli_W Is Nothing Then
                    _Tipo_Pcli_W = TearOff.Tipo_Pcli
                End If
                Return _Tipo_Pcli_W
            End Get
        End Property
        Public ReadOnly Property PorcTitular_Pcli() As WhereParameter
            Get
                If _PorcTitular_Pcli_W Is Nothing Then
                    _PorcTitular_Pcli_W = TearOff.PorcTitular_Pcli
                End If
                Return _PorcTitular_Pcli_W
            End Get
        End Property
        Public ReadOnly Property EmiteBoleto_pcli() As WhereParameter
            Get
                If _EmiteBoleto_pcli_W Is Nothing Then
                    _EmiteBoleto_pcli_W = TearOff.EmiteBoleto_pcli
                End If
                Return _EmiteBoleto_pcli_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed together. Clearing only the cached fields would leave the old
        ''' conditions in Query. Flushing only Query would leave the properties returning parameters
        ''' that are no longer registered, and later reads would not add them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumProp_pcli_W = Nothing
            _NumPptCliente_pcli_W = Nothing
            _Tipo_Pcli_W = Nothing
            _PorcTitular_Pcli_W = Nothing
            _EmiteBoleto_pcli_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffWhereParameter

            Private _clause as WhereClause

            Public Sub New(Byval clause as WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Adds the new WhereParameter to the entity's Query under the table name from
            ''' QuerySource, then returns it to the caller.
            ''' </summary>
            Public ReadOnly Property NumProp_pcli() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_pcli, Parameters.NumProp_pcli)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumPptCliente_pcli() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPptCliente_pcli, Parameters.NumPptCliente_pcli)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tipo_Pcli() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Pcli, Parameters.Tipo_Pcli)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PorcTitular_Pcli() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTitular_Pcli, Parameters.PorcTitular_Pcli)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property EmiteBoleto_pcli() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmiteBoleto_pcli, Parameters.EmiteBoleto_pcli)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Private _NumProp_pcli_W As WhereParameter = Nothing
        Private _NumPptCliente_pcli_W As WhereParameter = Nothing
        Private _Tipo_Pcli_W As WhereParameter = Nothing
        Private _PorcTitular_Pcli_W As WhereParameter = Nothing
        Private _EmiteBoleto_pcli_W As WhereParameter = Nothing
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause. Column properties cache one AggregateParameter
    ''' each, TearOff adds a new one on every read, and AggregateClauseReset clears both the cache
    ''' and the Query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property NumProp_pcli() As AggregateParameter
            Get
                If _NumProp_pcli_W Is Nothing Then
                    _NumProp_pcli_W = TearOff.NumProp_pcli
                End If
                Return _NumProp_pcli_W
            End Get
        End Property
        Public ReadOnly Property NumPptCliente_pcli() As AggregateParameter
            Get
                If _NumPptCliente_pcli_W Is Nothing Then
                    _NumPptCliente_pcli_W = TearOff.NumPptCliente_pcli
                End If
                Return _NumPptCliente_pcli_W
            End Get
        End Property
        Public ReadOnly Property Tipo_Pcli() As AggregateParameter
            Get
                If _Tipo_Pcli_W Is Nothing Then
                    _Tipo_Pcli_W = TearOff.Tipo_Pcli
                End If
                Return _Tipo_Pcli_W
            End Get
        End Property
        Public ReadOnly Property PorcTitular_Pcli() As AggregateParameter
            Get
                If _PorcTitular_Pcli_W Is Nothing Then
                    _PorcTitular_Pcli_W = TearOff.PorcTitular_Pcli
                End If
                Return _PorcTitular_Pcli_W
            End Get
        End Property
        Public ReadOnly Property EmiteBoleto_pcli() As AggregateParameter
            Get
                If _EmiteBoleto_pcli_W Is Nothing Then
                    _EmiteBoleto_pcli_W = TearOff.EmiteBoleto_pcli
                End If
                Return _EmiteBoleto_pcli_W
            End Get
        End Property

        Public Sub AggregateClauseReset()

        _NumProp_pcli_W = nothing
        _NumPptCliente_pcli_W = nothing
        _Tipo_Pcli_W = nothing
        _PorcTitular_Pcli_W = nothing
        _EmiteBoleto_pcli_W = nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffAggregateParameter

            Private _clause as AggregateClause

            Public Sub New(Byval clause as AggregateClause)
                Me._clause = clause
            End Sub


        Public ReadOnly Property NumProp_pcli() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_pcli, Parameters.NumProp_pcli)
                ' Unlike the where tear-off, this adds the aggregate to Query without passing a
                ' table name.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property NumPptCliente_pcli() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPptCliente_pcli, Parameters.NumPptCliente_pcli)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property Tipo_Pcli() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Pcli, Parameters.Tipo_Pcli)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property PorcTitular_Pcli() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTitular_Pcli, Parameters.PorcTitular_Pcli)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property EmiteBoleto_pcli() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmiteBoleto_pcli, Parameters.EmiteBoleto_pcli)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


        End Class

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Private _NumProp_pcli_W As AggregateParameter = Nothing
        Private _NumPptCliente_pcli_W As AggregateParameter = Nothing
        Private _Tipo_Pcli_W As AggregateParameter = Nothing
        Private _PorcTitular_Pcli_W As AggregateParameter = Nothing
        Private _EmiteBoleto_pcli_W As AggregateParameter = Nothing
    End Class
#End Region

    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. Column properties add and reuse equality
    ''' conditions on PropostaClientes columns through TearOffJoinParameter, while AddJoinCondition
    ''' lets callers key a condition by another joined alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself rather than this JoinClause,
                    ' so it works directly on the shared JoinConditions.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The cached _..._J fields are reset here too, so properties already read register new
        ''' conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumProp_pcli_J = Nothing
            _NumPptCliente_pcli_J = Nothing
            _Tipo_Pcli_J = Nothing
            _PorcTitular_Pcli_J = Nothing
            _EmiteBoleto_pcli_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks the key up in the join's conditions and returns the existing condition when
        ''' present, so Operand only applies when a condition is first created. Without
        ''' FromJoinClause the key is the bare column name. With a FromJoinClause whose alias is P
        ''' and the NumProp_pcli parameter, the key is [P].[NumProp_pcli].
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jCond As JoinCondition
            Dim key As String
            If (FromJoinClause Is Nothing) Then
                ' The bare key equals the ColumnNames constant, so it shares an entry with the
                ' matching column property of TearOffJoinParameter, and both return the same
                ' condition.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If (_joinparameter.JoinConditions.ContainsKey(key)) Then

                jCond = _joinparameter.JoinConditions.Item(key)

            Else

                jCond = New JoinCondition(key, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(jCond)

            End If

            Return jCond
        End Function

        ''' <summary>
        ''' Caches the condition on first read. JoinsProxy returns a new JoinClause on each lookup,
        ''' so this cache lasts only for one wrapper. TearOff still finds the earlier condition by
        ''' key, so repeated lookups return the same object.
        ''' </summary>
        Public ReadOnly Property NumProp_pcli() As JoinCondition
            Get
                If _NumProp_pcli_J Is Nothing Then
                    _NumProp_pcli_J = TearOff.NumProp_pcli
                End If
                Return _NumProp_pcli_J
            End Get
        End Property
        Public ReadOnly Property NumPptCliente_pcli() As JoinCondition
            Get
                If _NumPptCliente_pcli_J Is Nothing Then
                    _NumPptCliente_pcli_J = TearOff.NumPptCliente_pcli
                End If
                Return _NumPptCliente_pcli_J
            End Get
        End Property
        Public ReadOnly Property Tipo_Pcli() As JoinCondition
            Get
                If _Tipo_Pcli_J Is Nothing Then
                    _Tipo_Pcli_J = TearOff.Tipo_Pcli
                End If
                Return _Tipo_Pcli_J
            End Get
        End Property
        Public ReadOnly Property PorcTitular_Pcli() As JoinCondition
            Get
                If _PorcTitular_Pcli_J Is Nothing Then
                    _PorcTitular_Pcli_J = TearOff.PorcTitular_Pcli
                End If
                Return _PorcTitular_Pcli_J
            End Get
        End Property
        Public ReadOnly Property EmiteBoleto_pcli() As JoinCondition
            Get
                If _EmiteBoleto_pcli_J Is Nothing Then
                    _EmiteBoleto_pcli_J = TearOff.EmiteBoleto_pcli
                End If
                Return _EmiteBoleto_pcli_J
            End Get
        End Property


        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Returns the condition already keyed by the column name, or else creates an Equal
            ''' condition tied to the PropostaClientes table and adds it, so repeated reads return
            ''' the same condition.
            ''' </summary>
            Public ReadOnly Property NumProp_pcli As JoinCondition
                Get

                    Dim jCond As JoinCondition

                    If (_clause.JoinConditions.ContainsKey(ColumnNames.NumProp_pcli)) Then

                        jCond = _clause.JoinConditions.Item(ColumnNames.NumProp_pcli)

                    Else

                        jCond = New JoinCondition(ColumnNames.NumProp_pcli, Parameters.NumProp_pcli, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaClientes")
                        _clause.AddJoinCondition(jCond)

                    End If

                    Return jCond
                End Get
            End Property
            Public ReadOnly Property NumPptCliente_pcli As JoinCondition
                Get

                    Dim jCond As JoinCondition

                    If (_clause.JoinConditions.ContainsKey(ColumnNames.NumPptCliente_pcli)) Then

                        jCond = _clause.JoinConditions.Item(ColumnNames.NumPptCliente_pcli)

                    Else

                        jCond = New JoinCondition(ColumnNames.NumPptCliente_pcli, Parameters.NumPptCliente_pcli, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaClientes")
                        _clause.AddJoinCondition(jCond)

                    End If

                    Return jCond
                End Get
            End Property
            Public ReadOnly Property Tipo_Pcli As JoinCondition
                Get

                    Dim jCond As JoinCondition

                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Pcli)) Then

                        jCond = _clause.JoinConditions.Item(ColumnNames.Tipo_Pcli)

                    Else

                        jCond = New JoinCondition(ColumnNames.Tipo_Pcli, Parameters.Tipo_Pcli, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaClientes")
                        _clause.AddJoinCondition(jCond)

                    End If

                    Return jCond
                End Get
            End Property
            Public ReadOnly Property PorcTitular_Pcli As JoinCondition
                Get

                    Dim jCond As JoinCondition

                    If (_clause.JoinConditions.ContainsKey(ColumnNames.PorcTitular_Pcli)) Then

                        jCond = _clause.JoinConditions.Item(ColumnNames.PorcTitular_Pcli)

                    Else

                        jCond = New JoinCondition(ColumnNames.PorcTitular_Pcli, Parameters.PorcTitular_Pcli, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaClientes")
                        _clause.AddJoinCondition(jCond)

                    End If

                    Return jCond
                End Get
            End Property
            Public ReadOnly Property EmiteBoleto_pcli As JoinCondition
                Get

                    Dim jCond As JoinCondition

                    If (_clause.JoinConditions.ContainsKey(ColumnNames.EmiteBoleto_pcli)) Then

                        jCond = _clause.JoinConditions.Item(ColumnNames.EmiteBoleto_pcli)

                    Else

                        jCond = New JoinCondition(ColumnNames.EmiteBoleto_pcli, Parameters.EmiteBoleto_pcli, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaClientes")
                        _clause.AddJoinCondition(jCond)

                    End If

                    Return jCond
                End Get
            End Property

            Private _clause as JoinParameter

        End Class

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter

        Private _NumProp_pcli_J As JoinCondition = Nothing
        Private _NumPptCliente_pcli_J As JoinCondition = Nothing
        Private _Tipo_Pcli_J As JoinCondition = Nothing
        Private _PorcTitular_Pcli_J As JoinCondition = Nothing
        Private _EmiteBoleto_pcli_J As JoinCondition = Nothing
    End Class


    ''' <summary>
    ''' Indexes joins by alias. Each read wraps the stored JoinParameter in a new JoinClause and
    ''' returns Nothing for an unknown alias, so callers must check the result before using it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(JoinedAlias as String) As JoinClause
            Get
                If(MyBase.Contains(JoinedAlias)) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on the first read and handed to Query.SetJoins once. Later reads return the same
    ''' proxy, which keeps joins added through it tied to that query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If(Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

#Region "Insert"
	
	''' <summary>
	''' Runs before every AddNew, Insert and Alter that takes an info object. Any exception from
	''' ValidaDadosNotNull is rethrown with a bare Throw, which keeps its original stack trace.
	''' </summary>
	private sub ValidaDados(objPropostaClientesInfo As PropostaClientesInfo)
		try
			Me.ValidaDadosNotNull(objPropostaClientesInfo)
		catch ex as Exception 
			throw
		end try
	End Sub
	
	private sub ValidaDELETE(NumPptCliente_pcli As Integer, NumProp_pcli As Integer)
    End Sub
	
	''' <summary>
	''' Throws ExceptionValoresInvalidos only when msgErro holds text, and passes that text as the
	''' message.
	''' </summary>
	private sub ValidaDadosNotNull(objPropostaClientesInfo As PropostaClientesInfo)
		Dim msgErro As String = ""
		try
			If msgErro <> "" Then
				throw new ExceptionValoresInvalidos("", msgErro)
			End If
		catch ex as Exception 
			throw
		end try
	End Sub
	

	
    ''' <summary>
    ''' Acts as an upsert on the loaded rows. With rows loaded, FindByPrimaryKey looks for the row
    ''' with the same key, and a new row is added only if that search ends at EOF; otherwise the
    ''' found row stays current and is overwritten. With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(objPropostaClientesInfo As PropostaClientesInfo)
        Try
            Me.ValidaDados(objPropostaClientesInfo)
            'pesquisa na base de dados
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPropostaClientesInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments go to whichever row is current after the branch above. On an
            ' existing row, the key columns are rewritten with the values they already hold.
            Me.NumProp_pcli = objPropostaClientesInfo.NumProp_pcli
            Me.NumPptCliente_pcli = objPropostaClientesInfo.NumPptCliente_pcli
            Me.Tipo_Pcli = objPropostaClientesInfo.Tipo_Pcli
            Me.PorcTitular_Pcli = objPropostaClientesInfo.PorcTitular_Pcli
            Me.EmiteBoleto_pcli = objPropostaClientesInfo.EmiteBoleto_pcli
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
	''' <summary>
	''' Validates first, so the base Insert only runs for data that passed ValidaDados. Any failure
	''' is rethrown unchanged.
	''' </summary>
	public sub Insert(objPropostaClientesInfo As PropostaClientesInfo)
		try
			Me.ValidaDados(objPropostaClientesInfo)
			MyBase.Insert(objPropostaClientesInfo)
		catch ex as Exception 
			throw
		end try
	End Sub
#End Region

#Region "Alter"
	
	''' <summary>
	''' Same sequence as Insert, with the validated info object handed to the base Alter instead.
	''' </summary>
	public sub Alter(objPropostaClientesInfo As PropostaClientesInfo)
		try
			Me.ValidaDados(objPropostaClientesInfo)
			MyBase.Alter(objPropostaClientesInfo)
		catch ex as Exception 
			throw
		end try
	End Sub
	

#End Region

#Region "Delete"
	
	''' <summary>
	''' Builds an info object holding only the two key values, leaving the other fields at their
	''' defaults, and routes it through the Delete overload below. NumPptCliente_pcli comes first,
	''' as in GetPrimaryKeyFields.
	''' </summary>
	Public Sub Delete(NumPptCliente_pcli As Integer, NumProp_pcli As Integer)
        Try
            Me.ValidaDELETE(NumPptCliente_pcli, NumProp_pcli)
            Dim objPropostaClientesInfo As New PropostaClientesInfo
            objPropostaClientesInfo.NumProp_pcli = NumProp_pcli
            objPropostaClientesInfo.NumPptCliente_pcli = NumPptCliente_pcli
            Me.Delete(objPropostaClientesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
	''' <summary>
	''' Deletes through the base class, then brings the loaded rows in line. If any rows are loaded,
	''' it searches for the row with the same key, deletes it from DefaultView and accepts that
	''' change for the current row only. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are
	''' called as a pair around the search and removal, so any new step belongs between them.
	''' </summary>
	Public Sub Delete(objPropostaClientesInfo As PropostaClientesInfo)
		Dim objPropostaClientes As New PropostaClientes
		try
			Me.ValidaDELETE(objPropostaClientesInfo.NumPptCliente_pcli, objPropostaClientesInfo.NumProp_pcli)
			
			MyBase.Delete(objPropostaClientesInfo)
			if Me.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objPropostaClientesInfoAtual As New PropostaClientesInfo
                objPropostaClientesInfoAtual.NumProp_pcli = objPropostaClientesInfo.NumProp_pcli
                objPropostaClientesInfoAtual.NumPptCliente_pcli = objPropostaClientesInfo.NumPptCliente_pcli
                MyBase.FindByPrimaryKey(objPropostaClientesInfoAtual)
                ' The deleted row may not be among the loaded rows even when others are. In that
                ' case the search ends at EOF and nothing is removed locally.
                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
			end if
				
		catch ex as Exception 
			throw
		end try
	End Sub
#End Region

#Region "GetInfo"
''' <summary>
''' Copies the current row's five columns into a new PropostaClientesInfo through the typed
''' properties.
''' </summary>
Public Function GetInfoData() As PropostaClientesInfo
		Dim objPropostaClientesInfo As New PropostaClientesInfo
		 ' A new info object with default values is returned when the view is at BOF or EOF, which
		 ' happens when it has no current row.
		 If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
        	objPropostaClientesInfo.NumProp_pcli = NumProp_pcli
        	objPropostaClientesInfo.NumPptCliente_pcli = NumPptCliente_pcli
        	objPropostaClientesInfo.Tipo_Pcli = Tipo_Pcli
        	objPropostaClientesInfo.PorcTitular_Pcli = PorcTitular_Pcli
        	objPropostaClientesInfo.EmiteBoleto_pcli = EmiteBoleto_pcli
		End If

	    return objPropostaClientesInfo
	End Function

#End Region

End Class
