' Maps rows of the AcrescDescProcEstornoCusto table onto an entity built on SqlClientEntity, keyed
' by the four columns NumCont_adest, Numero_adest, NumParc_adest and Tipo_adest. Typed and string
' properties read and write the current row through the base GetField and Get/Set helpers, and the
' Parameters class supplies the ADO parameters from which the insert, update, delete and load
' commands are assembled. The nested WhereClause, AggregateClause and JoinClause classes register
' conditions on the base Query object and cache the one they create for each column, so repeated
' access through their column properties registers a column only once. AddNew, Insert, Alter and
' Delete validate first and copy values between the entity and an AcrescDescProcEstornoCustoInfo
' object, and Delete also removes the matching row from rows already loaded.
#Region "Usings"

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports Talledex.UAU.DAL.Interfaces

Imports System.Text

#End Region

''' <summary>
''' The table name appears twice: once in QuerySource and once as a literal in every join condition.
''' A rename has to change both places.
''' </summary>
Public MustInherit Class _AcrescDescProcEstornoCusto
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property passes its slot to GetField
    ''' together with the column name, so this object is shared by all property reads and writes on
    ''' the entity.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()

        ' QuerySource is the table name used by every command and SELECT built in this class, and
        ' by the where-parameter registration in WhereClause.
        Me.QuerySource = "AcrescDescProcEstornoCusto"

    End Sub

#Region "Insert, Update e Delete"

    ''' <summary>
    ''' Builds a positional INSERT over the nine parameters from CreateParameters. For each
    ''' parameter, the column name is the parameter name without the "@", and the value slot is a
    ''' "?" placeholder, so parameter order and column order always match.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim campos As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim parametros As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' With parameters @NumCont_adest and @NumParc_adest, campos becomes
        ' "[NumCont_adest],[NumParc_adest]," and parametros becomes "?,?," before the trailing
        ' commas are trimmed.
        For Each parm As UAUADODB.Parameter In cmd.Parameters

            campos.Append("[")
            campos.Append(parm.Name.Replace("@", ""))
            campos.Append("],")

            parametros.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the final comma from each list. This relies on
        ' CreateParameters having appended at least one parameter, because an empty builder would
        ' give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), parametros.ToString(0, parametros.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base GetSQLUpdate, which is given the same nine parameters
    ''' that the INSERT uses, in the same order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by primary key only, so just the four key parameters are bound. The WHERE text comes
    ''' from the base GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim txtWhere As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The key parameters are appended in the order NumCont, NumParc, Numero, Tipo. This is the
        ' same order used by CreateParameters and LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.NumCont_adest)
        cmd.Parameters.Append(Parameters.NumParc_adest)
        cmd.Parameters.Append(Parameters.Numero_adest)
        cmd.Parameters.Append(Parameters.Tipo_adest)

        ' The text from UAUADODBUtil.CriaDeclaracaoParametros for the four parameters is placed
        ' ahead of the DELETE statement in the same command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Defines the full column set and its order for insert and update. A new column must be added
    ''' here, in Parameters, in ColumnNames and in the property regions, or it will never be
    ''' written.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumCont_adest)
        cmd.Parameters.Append(Parameters.NumParc_adest)
        cmd.Parameters.Append(Parameters.Numero_adest)
        cmd.Parameters.Append(Parameters.Tipo_adest)
        cmd.Parameters.Append(Parameters.Modo_adest)
        cmd.Parameters.Append(Parameters.Descricao_adest)
        cmd.Parameters.Append(Parameters.Valor_adest)
        cmd.Parameters.Append(Parameters.Data_adest)
        cmd.Parameters.Append(Parameters.ModoOrigem_adest)

    End Sub

    ''' <summary>
    ''' The composite key has four columns. A change here must be matched in LoadByPrimaryKey,
    ''' GetDeleteCommand, both Delete overloads and the seek in AddNew.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"NumCont_adest", "Numero_adest", "NumParc_adest", "Tipo_adest"}

    End Function

#End Region

#Region "Metodos Load"
    ''' <summary>
    ''' Loads every row of the table with no parameters. The table name is not bracketed here,
    ''' unlike in the other statements.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads at most the rows matching all four key values. Passing the values through the parms
    ''' dictionary keeps them out of the SQL text.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal NumCont_adest As Integer, ByVal Numero_adest As Integer, ByVal NumParc_adest As Short, ByVal Tipo_adest As Byte) As Boolean

        Dim parms As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim WherePk As String = ""

        ' Each ADO parameter object is a dictionary key whose value is the argument, so the
        ' parameter types follow the Parameters class: Int, SmallInt, Int and TinyInt.
        parms.Add(Parameters.NumCont_adest, NumCont_adest)
        parms.Add(Parameters.NumParc_adest, NumParc_adest)
        parms.Add(Parameters.Numero_adest, Numero_adest)
        parms.Add(Parameters.Tipo_adest, Tipo_adest)

        ' The SQL starts with the text that CriaDeclaracaoParametros builds from the same
        ' dictionary passed to LoadFromSql below.
        Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' WherePk is still empty at this point, so this line adds only "... WHERE ". The real key
        ' condition is appended exactly once, on the LoadFromSql line.
        SQL &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " & WherePk
        WherePk = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(SQL & WherePk, parms, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "Item"

    ''' <summary>
    ''' Positions the cursor by walking from the start, so the cost grows with Index. Index 0 or
    ''' any negative value stays on the first row. Index 2 calls MoveNext twice and lands on the
    ''' third row. Index at or beyond RowCount walks to the last row. With RowCount 3 and Index
    ''' 5 there are two moves, which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' When RowCount is 0, Index 0 takes this branch because 0 >= 0. The loop runs from 0 to
        ' -2, so it does nothing, and the cursor is simply rewound.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()

            ' The bound RowCount - 2 gives RowCount - 1 moves, which lands on the last row. For
            ' example, RowCount 4 gives three moves.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

            Exit Sub

        End If

        If Index <= 0 Then

            MyBase.Rewind()
            Exit Sub

        End If

        MyBase.Rewind()

        ' From the first row, Index moves reach row number Index. The earlier branches guarantee 0
        ' < Index < RowCount here.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' These constants are the column names passed to GetField, IsColumnNull and SetColumnNull.
    ''' They are marked not visible to COM.
    ''' </summary>
    <ComVisible(False)> Public class ColumnNames

        Public Const NumCont_adest As String = "NumCont_adest"
        Public Const NumParc_adest As String = "NumParc_adest"
        Public Const Numero_adest As String = "Numero_adest"
        Public Const Tipo_adest As String = "Tipo_adest"
        Public Const Modo_adest As String = "Modo_adest"
        Public Const Descricao_adest As String = "Descricao_adest"
        Public Const Valor_adest As String = "Valor_adest"
        Public Const Data_adest As String = "Data_adest"
        Public Const ModoOrigem_adest As String = "ModoOrigem_adest"

    End class

    ''' <summary>
    ''' Exposes the same nine names as read-only properties, since COM clients cannot reach the
    ''' constants in ColumnNames.
    ''' </summary>
    <ComClass()> Public Class AcrescDescProcEstornoCustoColumnNames

        Public ReadOnly Property NumCont_adest() As String
            Get
                Return "NumCont_adest"
            End Get
        End Property

        Public ReadOnly Property NumParc_adest() As String
            Get
                Return "NumParc_adest"
            End Get
        End Property

        Public ReadOnly Property Numero_adest() As String
            Get
                Return "Numero_adest"
            End Get
        End Property

        Public ReadOnly Property Tipo_adest() As String
            Get
                Return "Tipo_adest"
            End Get
        End Property

        Public ReadOnly Property Modo_adest() As String
            Get
                Return "Modo_adest"
            End Get
        End Property

        Public ReadOnly Property Descricao_adest() As String
            Get
                Return "Descricao_adest"
            End Get
        End Property

        Public ReadOnly Property Valor_adest() As String
            Get
                Return "Valor_adest"
            End Get
        End Property

        Public ReadOnly Property Data_adest() As String
            Get
                Return "Data_adest"
            End Get
        End Property

        Public ReadOnly Property ModoOrigem_adest() As String
            Get
                Return "ModoOrigem_adest"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Lazily creates and then reuses one name holder. A Static local in an instance method keeps
    ''' its value per entity instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcrescDescProcEstornoCustoColumnNames

        Static vColumnNames As AcrescDescProcEstornoCustoColumnNames
        If vColumnNames Is Nothing Then
            vColumnNames = New AcrescDescProcEstornoCustoColumnNames()
        End If
        Return vColumnNames

    End Function
#End Region

#Region " Properties Functions "

    ''' <summary>
    ''' Each typed property reads or writes the current row's field through GetField, using the
    ''' fields slot and the column name. These properties do not check for null, so null handling is
    ''' left to the base Get helpers.
    ''' </summary>
    Public Overridable Property NumCont_adest As Integer

        Get

            Return MyBase.GetInteger(MyBase.GetField(fields.NumCont_adest, ColumnNames.NumCont_adest))

End Get

        Set(value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.NumCont_adest, ColumnNames.NumCont_adest), value)

End Set

    End Property

    ''' <summary>
    ''' Short maps to the SmallInt type that Parameters declares for NumParc_adest, and Integer maps
    ''' to Int for the other two numeric key columns.
    ''' </summary>
    Public Overridable Property NumParc_adest As Short

        Get

            Return MyBase.GetShort(MyBase.GetField(fields.NumParc_adest, ColumnNames.NumParc_adest))

End Get

        Set(value As Short)

            MyBase.SetShort(MyBase.GetField(fields.NumParc_adest, ColumnNames.NumParc_adest), value)

End Set

    End Property

    Public Overridable Property Numero_adest As Integer

        Get

            Return MyBase.GetInteger(MyBase.GetField(fields.Numero_adest, ColumnNames.Numero_adest))

End Get

        Set(value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.Numero_adest, ColumnNames.Numero_adest), value)

End Set

    End Property

    ''' <summary>
    ''' Tipo_adest, Modo_adest and ModoOrigem_adest are Byte, which matches their TinyInt
    ''' parameters, so values above 255 cannot be stored through these properties.
    ''' </summary>
    Public Overridable Property Tipo_adest As Byte

        Get

            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_adest, ColumnNames.Tipo_adest))

End Get

        Set(value As Byte)

            MyBase.SetByte(MyBase.GetField(fields.Tipo_adest, ColumnNames.Tipo_adest), value)

End Set

    End Property

    Public Overridable Property Modo_adest As Byte

        Get

            Return MyBase.GetByte(MyBase.GetField(fields.Modo_adest, ColumnNames.Modo_adest))

End Get

        Set(value As Byte)

            MyBase.SetByte(MyBase.GetField(fields.Modo_adest, ColumnNames.Modo_adest), value)

End Set

    End Property

    Public Overridable Property Descricao_adest As String

        Get

            Return MyBase.GetString(MyBase.GetField(fields.Descricao_adest, ColumnNames.Descricao_adest))

End Get

        Set(value As String)

            MyBase.SetString(MyBase.GetField(fields.Descricao_adest, ColumnNames.Descricao_adest), value)

End Set

    End Property

    ''' <summary>
    ''' Valor_adest is read and written as Double, which matches the adDouble parameter declared
    ''' with 18 and 6 in Parameters.
    ''' </summary>
    Public Overridable Property Valor_adest As Double

        Get

            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_adest, ColumnNames.Valor_adest))

End Get

        Set(value As Double)

            MyBase.SetDouble(MyBase.GetField(fields.Valor_adest, ColumnNames.Valor_adest), value)

End Set

    End Property

    ''' <summary>
    ''' Data_adest is the only column that ValidaDadosNotNull checks before AddNew, Insert and
    ''' Alter.
    ''' </summary>
    Public Overridable Property Data_adest As Date

        Get

            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_adest, ColumnNames.Data_adest))

End Get

        Set(value As Date)

            MyBase.SetDateTime(MyBase.GetField(fields.Data_adest, ColumnNames.Data_adest), value)

End Set

    End Property

    Public Overridable Property ModoOrigem_adest As Byte

        Get

            Return MyBase.GetByte(MyBase.GetField(fields.ModoOrigem_adest, ColumnNames.ModoOrigem_adest))

End Get

        Set(value As Byte)

            MyBase.SetByte(MyBase.GetField(fields.ModoOrigem_adest, ColumnNames.ModoOrigem_adest), value)

End Set

    End Property

#End Region

#Region " String Properties "

''' <summary>
''' The s_ properties give a text view of each column, with null and the empty string treated as the
''' same value in both directions.
''' </summary>
Public Overridable Property s_NumCont_adest As String

Get

            ' A null column reads as String.Empty before any conversion is attempted, so the
            ' conversion helper never sees a null.
            If Me.IsColumnNull(ColumnNames.NumCont_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCont_adest, ColumnNames.NumCont_adest))

End Get

Set(value As String)

' In VB, comparing with the = operator treats Nothing as equal to String.Empty, so assigning
' either one sets the column to null rather than converting.
If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.NumCont_adest)

Else

                ' Non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed property. For example, "42" ends up as the Integer 42 in NumCont_adest.
                Me.NumCont_adest = MyBase.SetIntegerAsString(value)

            End If

End Set

    End Property

Public Overridable Property s_NumParc_adest As String

Get

            If Me.IsColumnNull(ColumnNames.NumParc_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_adest, ColumnNames.NumParc_adest))

End Get

Set(value As String)

If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.NumParc_adest)

Else

                Me.NumParc_adest = MyBase.SetShortAsString(value)

            End If

End Set

    End Property

Public Overridable Property s_Numero_adest As String

Get

            If Me.IsColumnNull(ColumnNames.Numero_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numero_adest, ColumnNames.Numero_adest))

End Get

Set(value As String)

If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.Numero_adest)

Else

                Me.Numero_adest = MyBase.SetIntegerAsString(value)

            End If

End Set

    End Property

Public Overridable Property s_Tipo_adest As String

Get

            If Me.IsColumnNull(ColumnNames.Tipo_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_adest, ColumnNames.Tipo_adest))

End Get

Set(value As String)

If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.Tipo_adest)

Else

                Me.Tipo_adest = MyBase.SetByteAsString(value)

            End If

End Set

    End Property

Public Overridable Property s_Modo_adest As String

Get

            If Me.IsColumnNull(ColumnNames.Modo_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetByteAsString(MyBase.GetField(fields.Modo_adest, ColumnNames.Modo_adest))

End Get

Set(value As String)

If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.Modo_adest)

Else

                Me.Modo_adest = MyBase.SetByteAsString(value)

            End If

End Set

    End Property

Public Overridable Property s_Descricao_adest As String

Get

            If Me.IsColumnNull(ColumnNames.Descricao_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_adest, ColumnNames.Descricao_adest))

End Get

Set(value As String)

If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.Descricao_adest)

Else

                Me.Descricao_adest = MyBase.SetStringAsString(value)

            End If

End Set

    End Property

''' <summary>
''' Valor_adest text goes through GetDoubleAsString and SetDoubleAsString. Those base helpers decide
''' the number format, not this property.
''' </summary>
Public Overridable Property s_Valor_adest As String

Get

            If Me.IsColumnNull(ColumnNames.Valor_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_adest, ColumnNames.Valor_adest))

End Get

Set(value As String)

If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.Valor_adest)

Else

                Me.Valor_adest = MyBase.SetDoubleAsString(value)

            End If

End Set

    End Property

''' <summary>
''' Data_adest text is converted by the base DateTime helpers. Setting "" nulls the column rather
''' than storing a default date.
''' </summary>
Public Overridable Property s_Data_adest As String

Get

            If Me.IsColumnNull(ColumnNames.Data_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_adest, ColumnNames.Data_adest))

End Get

Set(value As String)

If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.Data_adest)

Else

                Me.Data_adest = MyBase.SetDateTimeAsString(value)

            End If

End Set

    End Property

Public Overridable Property s_ModoOrigem_adest As String

Get

            If Me.IsColumnNull(ColumnNames.ModoOrigem_adest) Then
                Return String.Empty

            End If

            Return MyBase.GetByteAsString(MyBase.GetField(fields.ModoOrigem_adest, ColumnNames.ModoOrigem_adest))

End Get

Set(value As String)

If (String.Empty = value) Then

                Me.SetColumnNull(ColumnNames.ModoOrigem_adest)

Else

                Me.ModoOrigem_adest = MyBase.SetByteAsString(value)

            End If

End Set

    End Property

#End Region

#Region " Where Clause "

    ''' <summary>
    ''' Collects equality conditions for the entity's query. Each column property registers its
    ''' WhereParameter once and then returns the same object until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region " TearOff's "

        ''' <summary>
        ''' Every property read on this class creates a new WhereParameter and registers it on the
        ''' query, so reading a property twice adds two conditions. The caching properties on
        ''' WhereClause avoid that.
        ''' </summary>
        <ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCont_adest() As WhereParameter

                Get

                    ' Each condition starts as an equality on the column name, bound to a new
                    ' parameter from the Parameters class.
                    Dim where As WhereParameter = New WhereParameter("NumCont_adest", Parameters.NumCont_adest, WhereParameter.Operand.Equal)
                    ' Registration goes through the owning entity's Query and is tagged with the
                    ' entity's QuerySource table name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property NumParc_adest() As WhereParameter

                Get

                    Dim where As WhereParameter = New WhereParameter("NumParc_adest", Parameters.NumParc_adest, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Numero_adest() As WhereParameter

                Get

                    Dim where As WhereParameter = New WhereParameter("Numero_adest", Parameters.Numero_adest, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Tipo_adest() As WhereParameter

                Get

                    Dim where As WhereParameter = New WhereParameter("Tipo_adest", Parameters.Tipo_adest, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Modo_adest() As WhereParameter

                Get

                    Dim where As WhereParameter = New WhereParameter("Modo_adest", Parameters.Modo_adest, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Descricao_adest() As WhereParameter

                Get

                    Dim where As WhereParameter = New WhereParameter("Descricao_adest", Parameters.Descricao_adest, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Valor_adest() As WhereParameter

                Get

                    Dim where As WhereParameter = New WhereParameter("Valor_adest", Parameters.Valor_adest, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Data_adest() As WhereParameter

                Get

                    Dim where As WhereParameter = New WhereParameter("Data_adest", Parameters.Data_adest, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property ModoOrigem_adest() As WhereParameter

                Get

                    Dim where As WhereParameter = New WhereParameter("ModoOrigem_adest", Parameters.ModoOrigem_adest, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Private _clause as WhereClause
        End Class
#End Region	'TearOffWhereParameter

        ''' <summary>
        ''' The entity is kept so that the TearOff properties can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The TearOff helper is created on first use and kept for the lifetime of the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each column property caches the first WhereParameter it gets from TearOff, so repeated
        ''' reads return the same registered condition instead of adding another.
        ''' </summary>
        Public ReadOnly Property NumCont_adest() As WhereParameter
            Get
                If _NumCont_adest_W Is Nothing Then
                    _NumCont_adest_W = TearOff.NumCont_adest
                End If
                Return _NumCont_adest_W
            End Get
        End Property

        Public ReadOnly Property NumParc_adest() As WhereParameter
            Get
                If _NumParc_adest_W Is Nothing Then
                    _NumParc_adest_W = TearOff.NumParc_adest
                End If
                Return _NumParc_adest_W
            End Get
        End Property

        Public ReadOnly Property Numero_adest() As WhereParameter
            Get
                If _Numero_adest_W Is Nothing Then
                    _Numero_adest_W = TearOff.Numero_adest
                End If
                Return _Numero_adest_W
            End Get
        End Property

        Public ReadOnly Property Tipo_adest() As WhereParameter
            Get
                If _Tipo_adest_W Is Nothing Then
                    _Tipo_adest_W = TearOff.Tipo_adest
                End If
                Return _Tipo_adest_W
            End Get
        End Property

        Public ReadOnly Property Modo_adest() As WhereParameter
            Get
                If _Modo_adest_W Is Nothing Then
                    _Modo_adest_W = TearOff.Modo_adest
                End If
                Return _Modo_adest_W
            End Get
        End Property

        Public ReadOnly Property Descricao_adest() As WhereParameter
            Get
                If _Descricao_adest_W Is Nothing Then
                    _Descricao_adest_W = TearOff.Descricao_adest
                End If
                Return _Descricao_adest_W
            End Get
        End Property

        Public ReadOnly Property Valor_adest() As WhereParameter
            Get
                If _Valor_adest_W Is Nothing Then
                    _Valor_adest_W = TearOff.Valor_adest
                End If
                Return _Valor_adest_W
            End Get
        End Property

        Public ReadOnly Property Data_adest() As WhereParameter
            Get
                If _Data_adest_W Is Nothing Then
                    _Data_adest_W = TearOff.Data_adest
                End If
                Return _Data_adest_W
            End Get
        End Property

        Public ReadOnly Property ModoOrigem_adest() As WhereParameter
            Get
                If _ModoOrigem_adest_W Is Nothing Then
                    _ModoOrigem_adest_W = TearOff.ModoOrigem_adest
                End If
                Return _ModoOrigem_adest_W
            End Get
        End Property

        ''' <summary>
        ''' These caches reflect what has been registered on the query. They must be cleared
        ''' together with the query's where list, as WhereClauseReset does.
        ''' </summary>
        Private _NumCont_adest_W As WhereParameter = Nothing
        Private _NumParc_adest_W As WhereParameter = Nothing
        Private _Numero_adest_W As WhereParameter = Nothing
        Private _Tipo_adest_W As WhereParameter = Nothing
        Private _Modo_adest_W As WhereParameter = Nothing
        Private _Descricao_adest_W As WhereParameter = Nothing
        Private _Valor_adest_W As WhereParameter = Nothing
        Private _Data_adest_W As WhereParameter = Nothing
        Private _ModoOrigem_adest_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition and flushes the query's where parameters. Clearing only
        ''' the caches would leave the old conditions in the query, and the next property read would
        ''' add duplicates.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumCont_adest_W = Nothing
        _NumParc_adest_W = Nothing
        _Numero_adest_W = Nothing
        _Tipo_adest_W = Nothing
        _Modo_adest_W = Nothing
        _Descricao_adest_W = Nothing
        _Valor_adest_W = Nothing
        _Data_adest_W = Nothing
        _ModoOrigem_adest_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Lazily builds one WhereClause per entity, so conditions set through Where persist across
    ''' calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return  _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region " Aggregate Clause "

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Each column property registers one
    ''' AggregateParameter on the query and caches it until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

#Region " TearOff's "

        <ComVisible(False)> Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        

         ''' <summary>
         ''' Unlike the where tear-off, an aggregate parameter is added with AddAggregateParameter
         ''' without the QuerySource table name. Each read here still adds a new one.
         ''' </summary>
         Public ReadOnly Property NumCont_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCont_adest", Parameters.NumCont_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

         Public ReadOnly Property NumParc_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("NumParc_adest", Parameters.NumParc_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

         Public ReadOnly Property Numero_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("Numero_adest", Parameters.Numero_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

         Public ReadOnly Property Tipo_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_adest", Parameters.Tipo_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

         Public ReadOnly Property Modo_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("Modo_adest", Parameters.Modo_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

         Public ReadOnly Property Descricao_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("Descricao_adest", Parameters.Descricao_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

         Public ReadOnly Property Valor_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("Valor_adest", Parameters.Valor_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

         Public ReadOnly Property Data_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("Data_adest", Parameters.Data_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

         Public ReadOnly Property ModoOrigem_adest() As AggregateParameter
            Get
                    Dim where As AggregateParameter = New AggregateParameter("ModoOrigem_adest", Parameters.ModoOrigem_adest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	'TearOffAggregateParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once per clause and reused, like the where tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first AggregateParameter per column, so reading the property again does not
        ''' add a second aggregate on the same column.
        ''' </summary>
        Public ReadOnly Property NumCont_adest() As AggregateParameter
            Get
                If _NumCont_adest_W Is Nothing Then
                    _NumCont_adest_W = TearOff.NumCont_adest
                End If
                Return _NumCont_adest_W
            End Get
        End Property

        Public ReadOnly Property NumParc_adest() As AggregateParameter
            Get
                If _NumParc_adest_W Is Nothing Then
                    _NumParc_adest_W = TearOff.NumParc_adest
                End If
                Return _NumParc_adest_W
            End Get
        End Property

        Public ReadOnly Property Numero_adest() As AggregateParameter
            Get
                If _Numero_adest_W Is Nothing Then
                    _Numero_adest_W = TearOff.Numero_adest
                End If
                Return _Numero_adest_W
            End Get
        End Property

        Public ReadOnly Property Tipo_adest() As AggregateParameter
            Get
                If _Tipo_adest_W Is Nothing Then
                    _Tipo_adest_W = TearOff.Tipo_adest
                End If
                Return _Tipo_adest_W
            End Get
        End Property

        Public ReadOnly Property Modo_adest() As AggregateParameter
            Get
                If _Modo_adest_W Is Nothing Then
                    _Modo_adest_W = TearOff.Modo_adest
                End If
                Return _Modo_adest_W
            End Get
        End Property

        Public ReadOnly Property Descricao_adest() As AggregateParameter
            Get
                If _Descricao_adest_W Is Nothing Then
                    _Descricao_adest_W = TearOff.Descricao_adest
                End If
                Return _Descricao_adest_W
            End Get
        End Property

        Public ReadOnly Property Valor_adest() As AggregateParameter
            Get
                If _Valor_adest_W Is Nothing Then
                    _Valor_adest_W = TearOff.Valor_adest
                End If
                Return _Valor_adest_W
            End Get
        End Property

        Public ReadOnly Property Data_adest() As AggregateParameter
            Get
                If _Data_adest_W Is Nothing Then
                    _Data_adest_W = TearOff.Data_adest
                End If
                Return _Data_adest_W
            End Get
        End Property

        Public ReadOnly Property ModoOrigem_adest() As AggregateParameter
            Get
                If _ModoOrigem_adest_W Is Nothing Then
                    _ModoOrigem_adest_W = TearOff.ModoOrigem_adest
                End If
                Return _ModoOrigem_adest_W
            End Get
        End Property

        Private _NumCont_adest_W As AggregateParameter = Nothing
        Private _NumParc_adest_W As AggregateParameter = Nothing
        Private _Numero_adest_W As AggregateParameter = Nothing
        Private _Tipo_adest_W As AggregateParameter = Nothing
        Private _Modo_adest_W As AggregateParameter = Nothing
        Private _Descricao_adest_W As AggregateParameter = Nothing
        Private _Valor_adest_W As AggregateParameter = Nothing
        Private _Data_adest_W As AggregateParameter = Nothing
        Private _ModoOrigem_adest_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears all nine caches, then flushes the query's aggregate parameters so the caches and
        ''' the query stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

         _NumCont_adest_W = Nothing
         _NumParc_adest_W = Nothing
         _Numero_adest_W = Nothing
         _Tipo_adest_W = Nothing
         _Modo_adest_W = Nothing
         _Descricao_adest_W = Nothing
         _Valor_adest_W = Nothing
         _Data_adest_W = Nothing
         _ModoOrigem_adest_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return  _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

#End Region	

#Region "Parameters"
''' <summary>
''' Each property here calls UAUADODBUtil.CriaADODBAParameter again on every read. The names carry
''' an "@" that GetInsertCommand and JoinClause.AddJoinCondition strip to get the column name.
''' </summary>
<ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property NumCont_adest As UAUADODB.Parameter
Get
	' A size of 0 is passed for the fixed-size types Int, SmallInt, TinyInt and DateTime. Only
	' Descricao_adest and Valor_adest pass a non-zero size.
	Return UAUADODBUtil.CriaADODBAParameter("@NumCont_adest", System.Data.SqlDbType.Int, 0)

End Get

End Property

Public Shared ReadOnly Property NumParc_adest As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@NumParc_adest", SqlDbType.SmallInt, 0)

End Get

End Property

Public Shared ReadOnly Property Numero_adest As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Numero_adest", System.Data.SqlDbType.Int, 0)

End Get

End Property

Public Shared ReadOnly Property Tipo_adest As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Tipo_adest", SqlDbType.TinyInt, 0)

End Get

End Property

Public Shared ReadOnly Property Modo_adest As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Modo_adest", SqlDbType.TinyInt, 0)

End Get

End Property

Public Shared ReadOnly Property Descricao_adest As UAUADODB.Parameter
Get
	' Descricao_adest is declared as VarChar with size 150.
	Return UAUADODBUtil.CriaADODBAParameter("@Descricao_adest", SqlDbType.VarChar, 150)

End Get

End Property

Public Shared ReadOnly Property Valor_adest As UAUADODB.Parameter
Get
	' Valor_adest is the only parameter declared with an ADO DataTypeEnum instead of a SqlDbType.
	' It uses the overload that takes a second number, passing 18 and 6.
	Return UAUADODBUtil.CriaADODBAParameter("@Valor_adest", DataTypeEnum.adDouble, 18, 6)

End Get

End Property

Public Shared ReadOnly Property Data_adest As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Data_adest", SqlDbType.DateTime, 0)

End Get

End Property

Public Shared ReadOnly Property ModoOrigem_adest As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@ModoOrigem_adest", SqlDbType.TinyInt, 0)

End Get

End Property


End Class
#End Region	

#Region "Enumerador"

''' <summary>
''' Plain holder for the nine Field slots that the typed properties pass to GetField. Nothing in
''' this class assigns them directly.
''' </summary>
Private Class MyFields

        Public Property NumCont_adest As UAUADODB.Field

        Public Property NumParc_adest As UAUADODB.Field

        Public Property Numero_adest As UAUADODB.Field

        Public Property Tipo_adest As UAUADODB.Field

        Public Property Modo_adest As UAUADODB.Field

        Public Property Descricao_adest As UAUADODB.Field

        Public Property Valor_adest As UAUADODB.Field

        Public Property Data_adest As UAUADODB.Field

        Public Property ModoOrigem_adest As UAUADODB.Field

    End class			

#End Region		

#Region " Join "

    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. It adds equality join conditions keyed
    ''' by column name, and chooses which columns of the joined table appear in the result.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
        ''' <summary>
        ''' Works on the JoinParameter itself, not on the JoinClause, so conditions it adds live in
        ''' the shared JoinConditions dictionary.
        ''' </summary>
        <ComVisible(False)> Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
Public ReadOnly Property NumCont_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		' Looks up the dictionary by column name first, so a column gets at most one join
		' condition no matter how many JoinClause wrappers ask for it.
		If (Me._clause.JoinConditions.ContainsKey("NumCont_adest")) Then
			where = Me._clause.JoinConditions.Item("NumCont_adest")
		Else
                        ' New conditions are equalities on the column, bound to a new parameter
                        ' and tagged with the literal table name AcrescDescProcEstornoCusto.
                        where = New JoinCondition("NumCont_adest", Parameters.NumCont_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


Public ReadOnly Property NumParc_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If (Me._clause.JoinConditions.ContainsKey("NumParc_adest")) Then
			where = Me._clause.JoinConditions.Item("NumParc_adest")
		Else
                        where = New JoinCondition("NumParc_adest", Parameters.NumParc_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


Public ReadOnly Property Numero_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If (Me._clause.JoinConditions.ContainsKey("Numero_adest")) Then
			where = Me._clause.JoinConditions.Item("Numero_adest")
		Else
                        where = New JoinCondition("Numero_adest", Parameters.Numero_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


Public ReadOnly Property Tipo_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If (Me._clause.JoinConditions.ContainsKey("Tipo_adest")) Then
			where = Me._clause.JoinConditions.Item("Tipo_adest")
		Else
                        where = New JoinCondition("Tipo_adest", Parameters.Tipo_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


Public ReadOnly Property Modo_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If (Me._clause.JoinConditions.ContainsKey("Modo_adest")) Then
			where = Me._clause.JoinConditions.Item("Modo_adest")
		Else
                        where = New JoinCondition("Modo_adest", Parameters.Modo_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


Public ReadOnly Property Descricao_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If (Me._clause.JoinConditions.ContainsKey("Descricao_adest")) Then
			where = Me._clause.JoinConditions.Item("Descricao_adest")
		Else
                        where = New JoinCondition("Descricao_adest", Parameters.Descricao_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


Public ReadOnly Property Valor_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If (Me._clause.JoinConditions.ContainsKey("Valor_adest")) Then
			where = Me._clause.JoinConditions.Item("Valor_adest")
		Else
                        where = New JoinCondition("Valor_adest", Parameters.Valor_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


Public ReadOnly Property Data_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If (Me._clause.JoinConditions.ContainsKey("Data_adest")) Then
			where = Me._clause.JoinConditions.Item("Data_adest")
		Else
                        where = New JoinCondition("Data_adest", Parameters.Data_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


Public ReadOnly Property ModoOrigem_adest() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If (Me._clause.JoinConditions.ContainsKey("ModoOrigem_adest")) Then
			where = Me._clause.JoinConditions.Item("ModoOrigem_adest")
		Else
                        where = New JoinCondition("ModoOrigem_adest", Parameters.ModoOrigem_adest, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcEstornoCusto")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
	End Get
End Property


            Private _clause as JoinParameter
        End Class
#End Region	'TearOffJoinParameter

        ''' <summary>
        ''' Keeps the JoinParameter so that every method here acts on the same condition dictionary
        ''' and result-column list.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter rather than this clause, so a new
                    ' JoinClause over the same JoinParameter sees the same conditions.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

''' <summary>
''' Adds or clears result columns taken from the joined table, delegating directly to the
''' JoinParameter.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName as String)
Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Clears the shared dictionary and every cached condition together. Clearing only one of them
''' would leave the column properties returning conditions that are no longer in the join.
''' </summary>
Protected Sub ClearJoinConditions()
Me._joinparameter.JoinConditions.Clear()
Me._NumCont_adest_J = Nothing
Me._NumParc_adest_J = Nothing
Me._Numero_adest_J = Nothing
Me._Tipo_adest_J = Nothing
Me._Modo_adest_J = Nothing
Me._Descricao_adest_J = Nothing
Me._Valor_adest_J = Nothing
Me._Data_adest_J = Nothing
Me._ModoOrigem_adest_J = Nothing
End Sub

''' <summary>
''' Adds a join condition on ColumnParameter, or returns the existing one for the same resolved
''' column name. An existing condition is returned unchanged, even if a different Operand is passed.
''' </summary>
Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
Dim newJoin As JoinCondition

            Dim FromColumnName As String
            
            ' When FromJoinClause is Nothing, the key is the bare column name, for example
            ' "NumCont_adest" from "@NumCont_adest".
            If FromJoinClause Is Nothing Then
                FromColumnName = ColumnParameter.Name.Replace("@", "")

            Else
                ' With another join's alias, the name is qualified, so alias C and parameter
                ' @Valor_adest give "[C].[Valor_adest]". This makes the same column from two joins
                ' two separate conditions.
                FromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            
            End If
                
' The resolved name is also the dictionary key. That keeps one condition per name and matches the
' keys used by the tear-off properties when FromJoinClause is Nothing.
If (Me._joinparameter.JoinConditions.ContainsKey(FromColumnName)) Then
	newJoin = Me._joinparameter.JoinConditions(FromColumnName)
Else
	newJoin = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
	Me._joinparameter.AddJoinCondition(newJoin)
End If

Return newJoin

        End Function
        

     ''' <summary>
     ''' Caches the condition from the tear-off. Because JoinsProxy.Item returns a new JoinClause
     ''' each time, this cache lasts only as long as the wrapper that holds it, while the dictionary
     ''' check still prevents duplicates.
     ''' </summary>
     Public ReadOnly Property NumCont_adest() As JoinCondition
        Get
                If _NumCont_adest_J Is Nothing Then
                    _NumCont_adest_J = TearOff.NumCont_adest
                End If
                Return _NumCont_adest_J
            End Get
        End Property


     Public ReadOnly Property NumParc_adest() As JoinCondition
        Get
                If _NumParc_adest_J Is Nothing Then
                    _NumParc_adest_J = TearOff.NumParc_adest
                End If
                Return _NumParc_adest_J
            End Get
        End Property


     Public ReadOnly Property Numero_adest() As JoinCondition
        Get
                If _Numero_adest_J Is Nothing Then
                    _Numero_adest_J = TearOff.Numero_adest
                End If
                Return _Numero_adest_J
            End Get
        End Property


     Public ReadOnly Property Tipo_adest() As JoinCondition
        Get
                If _Tipo_adest_J Is Nothing Then
                    _Tipo_adest_J = TearOff.Tipo_adest
                End If
                Return _Tipo_adest_J
            End Get
        End Property


     Public ReadOnly Property Modo_adest() As JoinCondition
        Get
                If _Modo_adest_J Is Nothing Then
                    _Modo_adest_J = TearOff.Modo_adest
                End If
                Return _Modo_adest_J
            End Get
        End Property


     Public ReadOnly Property Descricao_adest() As JoinCondition
        Get
                If _Descricao_adest_J Is Nothing Then
                    _Descricao_adest_J = TearOff.Descricao_adest
                End If
                Return _Descricao_adest_J
            End Get
        End Property


     Public ReadOnly Property Valor_adest() As JoinCondition
        Get
                If _Valor_adest_J Is Nothing Then
                    _Valor_adest_J = TearOff.Valor_adest
                End If
                Return _Valor_adest_J
            End Get
        End Property


     Public ReadOnly Property Data_adest() As JoinCondition
        Get
                If _Data_adest_J Is Nothing Then
                    _Data_adest_J = TearOff.Data_adest
                End If
                Return _Data_adest_J
            End Get
        End Property


     Public ReadOnly Property ModoOrigem_adest() As JoinCondition
        Get
                If _ModoOrigem_adest_J Is Nothing Then
                    _ModoOrigem_adest_J = TearOff.ModoOrigem_adest
                End If
                Return _ModoOrigem_adest_J
            End Get
        End Property


        Private _NumCont_adest_J As JoinCondition = Nothing
        Private _NumParc_adest_J As JoinCondition = Nothing
        Private _Numero_adest_J As JoinCondition = Nothing
        Private _Tipo_adest_J As JoinCondition = Nothing
        Private _Modo_adest_J As JoinCondition = Nothing
        Private _Descricao_adest_J As JoinCondition = Nothing
        Private _Valor_adest_J As JoinCondition = Nothing
        Private _Data_adest_J As JoinCondition = Nothing
        Private _ModoOrigem_adest_J As JoinCondition = Nothing
        
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
    End Class

''' <summary>
''' Join list handed to the entity's query, with an indexer that wraps stored joins in JoinClause
''' objects by alias.
''' </summary>
<ComVisible(False)> Public Class JoinsProxy
 Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

 ''' <summary>
 ''' Returns Nothing for an alias that is not in the list, so callers must check before using the
 ''' clause.
 ''' </summary>
 Public Shadows default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

Get
	If (MyBase.Contains(JoinedAlias)) Then
		' A new wrapper is built on every lookup. Only the underlying JoinParameter is shared
		' between lookups.
		Return New JoinClause(MyBase.Item(JoinedAlias))
	End If
Return Nothing
End Get

 End Property

End Class

    ''' <summary>
    ''' The proxy is created and registered with Query.SetJoins once per entity. Later accesses
    ''' return the same list, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Valida os dados da tabela"

''' <summary>
''' Single entry point for data validation, used by AddNew, Insert and Alter. It currently runs only
''' the not-null check and rethrows its exception unchanged.
''' </summary>
Private Sub ValidaDados(ByVal objAcrescDescProcEstornoCustoInfo As AcrescDescProcEstornoCustoInfo)

        Try

            Me.ValidaDadosNotNull(objAcrescDescProcEstornoCustoInfo)
        
        Catch ex As Exception
            Throw

        End Try


    End Sub


#End Region

#Region "Valida Delete"

    Private Sub ValidaDELETE(ByVal NumCont_adest as Int32,ByVal Numero_adest as Int32,ByVal NumParc_adest as Int16,ByVal Tipo_adest as Byte)


    End Sub

#End Region

#Region "Valida Not Null"

    ''' <summary>
    ''' Collects the names of invalid columns into cmp, each followed by a comma, and throws once at
    ''' the end. The caller therefore sees every failing column in a single exception.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcrescDescProcEstornoCustoInfo As AcrescDescProcEstornoCustoInfo)

        Dim cmp As String = ""

        Try

          ' A Data_adest equal to the date this literal converts to counts as missing. Data_adest
          ' is the only column checked here, so nulls in other columns are not caught at this
          ' point.
          If objAcrescDescProcEstornoCustoInfo.Data_adest = CDate("#12:00:00 AM#") Then

            cmp = cmp + "Data_adest,"

          End If


            ' When Data_adest fails, cmp is "Data_adest," and it is passed as the second argument
            ' of ExceptionValoresInvalidos, with an empty first argument.
            If cmp <> "" Then
                Throw New ExceptionValoresInvalidos("", cmp)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region


#Region "AddNew"
    ''' <summary>
    ''' The parameterless overload only calls the base AddNew, without validation or copying.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Validates the info object and then either reuses the loaded row with the same key or appends
    ''' a new one, then copies the values in. The result is an upsert against the rows held in
    ''' memory.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcrescDescProcEstornoCustoInfo As AcrescDescProcEstornoCustoInfo)

        Try


            'Chamada da validação dos dados.

            Me.ValidaDados(objAcrescDescProcEstornoCustoInfo)

            ' With rows loaded, the key is looked up first. This means AddNew on an existing key
            ' overwrites that row instead of adding a duplicate.
            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objAcrescDescProcEstornoCustoInfo)

                ' EOF after the seek means no loaded row has this key, so a new row is appended.
                ' Otherwise the found row stays current and receives the values below.
                If Me.DefaultView.EOF = True Then

                    MyBase.AddNew()

                End If

            Else

                MyBase.AddNew()

            End If

            ' The key columns are written even when an existing row was found. The values are the
            ' same, since that row was located by this key.
            Me.NumCont_adest = objAcrescDescProcEstornoCustoInfo.NumCont_adest

            Me.NumParc_adest = objAcrescDescProcEstornoCustoInfo.NumParc_adest

            Me.Numero_adest = objAcrescDescProcEstornoCustoInfo.Numero_adest

            Me.Tipo_adest = objAcrescDescProcEstornoCustoInfo.Tipo_adest

            ' Modo_adest and Descricao_adest keep a null from the info object as null. All other
            ' columns are copied as plain values, whatever the info holds.
            If objAcrescDescProcEstornoCustoInfo.IsColumnNull(objAcrescDescProcEstornoCustoInfo.ColumnNames().Modo_adest) = True Then
                Me.SetColumnNull(objAcrescDescProcEstornoCustoInfo.ColumnNames().Modo_adest)
            Else
                Me.Modo_adest = objAcrescDescProcEstornoCustoInfo.Modo_adest
            End If

            If objAcrescDescProcEstornoCustoInfo.IsColumnNull(objAcrescDescProcEstornoCustoInfo.ColumnNames().Descricao_adest) = True Then
                Me.SetColumnNull(objAcrescDescProcEstornoCustoInfo.ColumnNames().Descricao_adest)
            Else
                Me.Descricao_adest = objAcrescDescProcEstornoCustoInfo.Descricao_adest
            End If

            ' Valor_adest, Data_adest and ModoOrigem_adest are copied without a null check.
            ' Data_adest has already passed ValidaDados at this point.
            Me.Valor_adest = objAcrescDescProcEstornoCustoInfo.Valor_adest

            Me.Data_adest = objAcrescDescProcEstornoCustoInfo.Data_adest

            Me.ModoOrigem_adest = objAcrescDescProcEstornoCustoInfo.ModoOrigem_adest

        Catch ex As Exception
            Throw
        End Try


    End Sub

#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates first, so an info object with a missing Data_adest throws before the base Insert
    ''' runs.
    ''' </summary>
    Public Sub Insert(ByVal objAcrescDescProcEstornoCustoInfo As AcrescDescProcEstornoCustoInfo)

        Try

            'Chamada da validação dos dados.

            Me.ValidaDados(objAcrescDescProcEstornoCustoInfo)

            MyBase.Insert(objAcrescDescProcEstornoCustoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Alter"
    ''' <summary>
    ''' Same order as Insert: ValidaDados runs first, and the base Alter is reached only if it does
    ''' not throw.
    ''' </summary>
    Public Sub Alter(ByVal objAcrescDescProcEstornoCustoInfo As AcrescDescProcEstornoCustoInfo)

        Try
            'Chamada da validação dos dados.

            Me.ValidaDados(objAcrescDescProcEstornoCustoInfo)

            'Chamada do método ALTER

            MyBase.Alter(objAcrescDescProcEstornoCustoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region
#Region "Delete"
    ''' <summary>
    ''' Convenience overload that builds an info object holding only the four key values and passes
    ''' it to the info-based Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumCont_adest as Int32,ByVal Numero_adest as Int32,ByVal NumParc_adest as Int16,ByVal Tipo_adest as Byte)

        Try

            'Chama a validação do delete
            Me.ValidaDELETE(NumCont_adest,Numero_adest,NumParc_adest,Tipo_adest)

            ' The non-key columns stay at their defaults, which is enough because the info-based
            ' Delete and its seek use only the key.
            Dim objAcrescDescProcEstornoCustoInfo As New AcrescDescProcEstornoCustoInfo

            objAcrescDescProcEstornoCustoInfo.NumCont_adest = NumCont_adest
            objAcrescDescProcEstornoCustoInfo.NumParc_adest = NumParc_adest
            objAcrescDescProcEstornoCustoInfo.Numero_adest = Numero_adest
            objAcrescDescProcEstornoCustoInfo.Tipo_adest = Tipo_adest


            Me.Delete(objAcrescDescProcEstornoCustoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes through the base class and then removes the same key from the rows already loaded,
    ''' so the in-memory view matches the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAcrescDescProcEstornoCustoInfo As AcrescDescProcEstornoCustoInfo)

        Dim Data As New AcrescDescProcEstornoCusto

        Try


            'Chama a validação do delete
            Me.ValidaDELETE(objAcrescDescProcEstornoCustoInfo.NumCont_adest,objAcrescDescProcEstornoCustoInfo.Numero_adest,objAcrescDescProcEstornoCustoInfo.NumParc_adest,objAcrescDescProcEstornoCustoInfo.Tipo_adest)

            ' The base Delete runs before the in-memory cleanup. An exception here leaves the
            ' loaded rows untouched.
            MyBase.Delete(objAcrescDescProcEstornoCustoInfo)

            ' With nothing loaded there is no local copy to remove, so the seek is skipped.
            If MyBase.RowCount <> 0 Then

                ' Saves the current position and filter state, because FindByPrimaryKey below
                ' moves the view to the sought row.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The seek uses a new info object holding only the four key columns, copied from
                ' the caller's object.
                Dim objAcrescDescProcEstornoCustoSeek As New AcrescDescProcEstornoCustoInfo
                objAcrescDescProcEstornoCustoSeek.NumCont_adest = objAcrescDescProcEstornoCustoInfo.NumCont_adest
                objAcrescDescProcEstornoCustoSeek.NumParc_adest = objAcrescDescProcEstornoCustoInfo.NumParc_adest
                objAcrescDescProcEstornoCustoSeek.Numero_adest = objAcrescDescProcEstornoCustoInfo.Numero_adest
                objAcrescDescProcEstornoCustoSeek.Tipo_adest = objAcrescDescProcEstornoCustoInfo.Tipo_adest


                MyBase.FindByPrimaryKey(objAcrescDescProcEstornoCustoSeek)

                ' EOF means the row was not among the loaded rows, so nothing is removed locally.
                If Me.DefaultView.EOF = False Then

                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

                    ' Accepting the change for the current row only removes that row, without
                    ' touching pending edits on other rows.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                ' Restores the position and filter saved before the seek, whether or not a row was
                ' removed.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Copies the current row into a new info object, one column at a time, reading each through
    ''' the typed properties above.
    ''' </summary>
    Public Function GetInfoData() As AcrescDescProcEstornoCustoInfo

        Dim objInfo As AcrescDescProcEstornoCustoInfo = New AcrescDescProcEstornoCustoInfo

        ' When the view is at BOF or at EOF, it has no current row, and an info object
        ' with only default values is returned.
        If Me.DefaultView.EOF = True Or Me.DefaultView.BOF = True Then
            Return objInfo
        End If

        objInfo.NumCont_adest = Me.NumCont_adest
        objInfo.NumParc_adest = Me.NumParc_adest
        objInfo.Numero_adest = Me.Numero_adest
        objInfo.Tipo_adest = Me.Tipo_adest
        
        ' A null Modo_adest or Descricao_adest leaves that info field at the default of a new info
        ' object, instead of being read through the typed property.
        If Not Me.IsColumnNull("Modo_adest") Then
            objInfo.Modo_adest = Me.Modo_adest
        End If
            
        If Not Me.IsColumnNull("Descricao_adest") Then
            objInfo.Descricao_adest = Me.Descricao_adest
        End If
            
        ' Valor_adest, Data_adest and ModoOrigem_adest are read without a null check, so a null in
        ' these columns returns whatever the base Get helpers give for null.
        objInfo.Valor_adest = Me.Valor_adest
        
        objInfo.Data_adest = Me.Data_adest
        
        objInfo.ModoOrigem_adest = Me.ModoOrigem_adest
        

            Return objInfo
    End Function
#End Region

End Class
