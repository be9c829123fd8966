' Maps the PesJurRepresentante table onto the SqlClientEntity base. Typed and string properties
' read and write the current row's columns, load methods fill the entity from SQL text, and
' overridden builders supply the INSERT, UPDATE and DELETE commands the base requests. The table
' name set in the constructor is used by every query and command. CreateParameters fixes the order
' of the column parameters, and the INSERT column list and its positional placeholders depend on
' that order. Where, Aggregate, Joins and ColumnNamesCOM are each created on first access and then
' reused.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


Partial Public MustInherit Class _PesJurRepresentante
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource is the table name read by LoadAll, LoadByPrimaryKey and all three command
        ' builders, so it must be set before any of them runs.
        Me.QuerySource = "PesJurRepresentante"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing

        ' With a Nothing parameter list and no WHERE, this loads every row of the table.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Parameters are added CodPesJur_pjr first and CodPesFis_pjr second, the same order used by
    ''' CreateParameters and GetDeleteCommand. The SQL begins with the declaration text
    ''' CriaDeclaracaoParametros builds from them.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPesFis_pjr As Int32, ByVal CodPesJur_pjr As Int32) As Boolean

        Dim parms As ListDictionary = New ListDictionary
        Dim where As String = ""
        parms.Add(_PesJurRepresentante.Parameters.CodPesJur_pjr, CodPesJur_pjr)
        parms.Add(_PesJurRepresentante.Parameters.CodPesFis_pjr, CodPesFis_pjr)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' where is still empty at this point, so this text ends in "WHERE ". The key condition
        ' from GetWherePrimaryKey is appended only when the query is passed to LoadFromSql.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

        where = Me.GetWherePrimaryKey

        Return MyBase.LoadFromSql(sql + where, parms, CommandTypeEnum.adCmdText)

    End Function

    Private Class MyFields

        Public Property CodPesJur_pjr() As Field
        Public Property CodPesFis_pjr() As Field
        Public Property CodCad_pjr() As Field
        Public Property DataCad_pjr() As Field
        Public Property UsrCad_pjr() As Field

    End Class

    ''' <summary>
    ''' Exposes the same column names as instance properties on a COM class. ColumnNames provides
    ''' them as constants and is hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class PesJurRepresentanteColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property CodPesJur_pjr() As String
            Get
                Return "CodPesJur_pjr"
            End Get
        End Property

        Public ReadOnly Property CodPesFis_pjr() As String
            Get
                Return "CodPesFis_pjr"
            End Get
        End Property

        Public ReadOnly Property CodCad_pjr() As String
            Get
                Return "CodCad_pjr"
            End Get
        End Property

        Public ReadOnly Property DataCad_pjr() As String
            Get
                Return "DataCad_pjr"
            End Get
        End Property

        Public ReadOnly Property UsrCad_pjr() As String
            Get
                Return "UsrCad_pjr"
            End Get
        End Property

    End Class

    <ComVisible(False)>
    Public Class ColumnNames

        Public Const CodPesJur_pjr As String = "CodPesJur_pjr"
        Public Const CodPesFis_pjr As String = "CodPesFis_pjr"
        Public Const CodCad_pjr As String = "CodCad_pjr"
        Public Const DataCad_pjr As String = "DataCad_pjr"
        Public Const UsrCad_pjr As String = "UsrCad_pjr"

    End Class

    ''' <summary>
    ''' Each property getter calls CriaADODBAParameter again on every access, so each command
    ''' receives the result of its own call. Int and DateTime parameters pass size 0, while
    ''' CodCad_pjr and UsrCad_pjr pass VarChar sizes 5 and 8.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property CodPesJur_pjr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesJur_pjr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesFis_pjr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesFis_pjr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCad_pjr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCad_pjr", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pjr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pjr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pjr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pjr", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    Private _columnNamesCOM As PesJurRepresentanteColumnNames

    ''' <summary>
    ''' Created on the first call and cached, so later calls return the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As PesJurRepresentanteColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PesJurRepresentanteColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' The typed properties read and write the current row through the base accessors. Which row
    ''' they touch depends on where the view is positioned.
    ''' </summary>
    Public Overridable Property CodPesJur_pjr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesJur_pjr, "CodPesJur_pjr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesJur_pjr, "CodPesJur_pjr"), Value)
        End Set
    End Property

    Public Overridable Property CodPesFis_pjr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesFis_pjr, "CodPesFis_pjr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesFis_pjr, "CodPesFis_pjr"), Value)
        End Set
    End Property

    Public Overridable Property CodCad_pjr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodCad_pjr, "CodCad_pjr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodCad_pjr, "CodCad_pjr"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_pjr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_pjr, "DataCad_pjr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_pjr, "DataCad_pjr"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_pjr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_pjr, "UsrCad_pjr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_pjr, "UsrCad_pjr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map an empty string to a database null in both directions. Reading a null
    ''' column returns "" without calling GetIntegerAsString, and setting "" calls SetColumnNull.
    ''' Any other text is converted by SetIntegerAsString and stored through the typed setter, so
    ''' "42" ends up as the Integer 42.
    ''' </summary>
    Public Overridable Property s_CodPesJur_pjr() As String
        Get
            If MyBase.IsColumnNull("CodPesJur_pjr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesJur_pjr, "CodPesJur_pjr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPesJur_pjr")
            Else
                Me.CodPesJur_pjr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPesFis_pjr() As String
        Get
            If MyBase.IsColumnNull("CodPesFis_pjr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesFis_pjr, "CodPesFis_pjr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPesFis_pjr")
            Else
                Me.CodPesFis_pjr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCad_pjr() As String
        Get
            If MyBase.IsColumnNull("CodCad_pjr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCad_pjr, "CodCad_pjr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodCad_pjr")
            Else
                Me.CodCad_pjr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_pjr() As String
        Get
            If MyBase.IsColumnNull("DataCad_pjr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_pjr, "DataCad_pjr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_pjr")
            Else
                Me.DataCad_pjr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pjr() As String
        Get
            If MyBase.IsColumnNull("UsrCad_pjr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_pjr, "UsrCad_pjr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_pjr")
            Else
                Me.UsrCad_pjr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' One WhereClause bound to this entity is created on first access and returned on every later
    ''' access.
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
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' The column list is built from the parameter names with "@" removed, and one "?" placeholder
    ''' is added per parameter. With the five parameters this yields INSERT INTO
    ''' [PesJurRepresentante]
    ''' ([CodPesJur_pjr],[CodPesFis_pjr],[CodCad_pjr],[DataCad_pjr],[UsrCad_pjr]) VALUES
    ''' (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim namesBuilder As StringBuilder = New StringBuilder()
        Dim valuesBuilder As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            namesBuilder.Append("[")
            namesBuilder.Append(p.Name.Replace("@", ""))
            namesBuilder.Append("],")
            valuesBuilder.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This relies on CreateParameters having
        ' added at least one parameter; with none, the length passed would be -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, namesBuilder.ToString(0, namesBuilder.Length - 1), valuesBuilder.ToString(0, valuesBuilder.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Builds the UPDATE from all five parameters; the SQL text itself comes from the base
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are added. The command text is their declaration followed by a
    ''' DELETE restricted by the base GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim whereSql As New StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodPesJur_pjr)
        cmd.Parameters.Append(Parameters.CodPesFis_pjr)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' The append order here determines the INSERT column order and placeholder positions, so
    ''' changing it changes which value fills which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.CodPesJur_pjr)
        cmd.Parameters.Append(Parameters.CodPesFis_pjr)
        cmd.Parameters.Append(Parameters.CodCad_pjr)
        cmd.Parameters.Append(Parameters.DataCad_pjr)
        cmd.Parameters.Append(Parameters.UsrCad_pjr)
    End Sub

    ''' <summary>
    ''' Lists the key columns as CodPesFis_pjr then CodPesJur_pjr.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodPesFis_pjr", "CodPesJur_pjr"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An index at or past RowCount steps once for every row after the first, which
        ' leaves the view on the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        ' Zero or a negative index leaves the view rewound on the first row.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If
        ' Otherwise it moves forward Index times from the first row. For example, Index 2 with
        ' RowCount 5 performs two MoveNext calls and lands on the third row. When RowCount is 0,
        ' any Index is at least RowCount, so the branch above runs with an empty loop.
        Me.Rewind()
        For i = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' On first access the proxy is created and registered with the query through SetJoins exactly
    ''' once. Later accesses return that same registered instance.
    ''' </summary>
    Public ReadOnly Property Joins() As Talledex.UAU.Repositorio._PesJurRepresentante.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' An unknown alias returns Nothing rather than throwing. A known alias returns a new
        ''' JoinClause wrapping the stored entry on every call.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
End Class
