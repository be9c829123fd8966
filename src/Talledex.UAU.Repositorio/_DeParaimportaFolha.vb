' Maps the DeParaimportaFolha table, whose rows are keyed by the three text columns
' Origem_DPImpFol, ValorDe_DPImpFol and ValorPara_DPImpFol, onto a SqlClientEntity with typed
' accessors, loaders and validated add, insert, alter and delete operations. Reads and writes of
' the current row go through GetField with a per-entity MyFields slot, and the s_ variants treat
' an empty string as a database null. Commands are built from the nested Parameters class in the
' order Origem, ValorPara, ValorDe. The insert text relies on each parameter name equalling its
' column name once the "@" is removed. The WhereClause, AggregateClause and JoinsProxy helpers are
' created lazily per entity and register conditions on the entity's Query when their properties
' are read, and the reset methods clear both the cached conditions and those held by the Query.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Abstract base for the table entity: it holds the column accessors and SQL builders, and
''' DeParaimportaFolha is the concrete type that Delete instantiates.
''' </summary>
Public MustInherit Class _DeParaimportaFolha
Inherits SqlClientEntity

    Public Sub New()

        ' Every SQL text below (select, insert, delete, where registration) takes its table name
        ' from QuerySource, so changing it here retargets the whole entity.
        Me.QuerySource = "DeParaimportaFolha"

    End Sub


    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        ' No parameters are passed, so every row of the table is loaded into the entity's record
        ' set.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The argument order is Origem, ValorDe, ValorPara, but the parameters are added Origem,
    ''' ValorPara, ValorDe, the same order that CreateParameters and GetDeleteCommand use.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Origem_DPImpFol As String, ByVal ValorDe_DPImpFol As String, ByVal ValorPara_DPImpFol As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""

        parameters.Add(_DeParaimportaFolha.Parameters.Origem_DPImpFol, Origem_DPImpFol)
        parameters.Add(_DeParaimportaFolha.Parameters.ValorPara_DPImpFol, ValorPara_DPImpFol)
        parameters.Add(_DeParaimportaFolha.Parameters.ValorDe_DPImpFol, ValorDe_DPImpFol)

        Dim sqlInicio As String = ""
        ' The declaration prefix built from the three filled parameters is placed ahead of the
        ' SELECT so the key condition can refer to them by name.
        sqlInicio = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        Dim sql As String
        ' wherePrimaryKey stays empty, so the whole condition after WHERE is the text returned by
        ' GetWherePrimaryKey on the next line.
        sql = sqlInicio + "SELECT * FROM [" + Me.QuerySource & "] WHERE " + wherePrimaryKey
        sql = sql + Me.GetWherePrimaryKey()
        Return Me.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns one lazily created instance per entity, and later calls return that same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As DeParaimportaFolhaColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New DeParaimportaFolhaColumnNames()
        End If
        Return objColumnNames

    End Function


    Public Overridable Property Origem_DPImpFol() As String
        Get
            ' Reads the column of the current row as a String; the MyFields slot and the column
            ' name are both handed to GetField.
            Return MyBase.GetString(MyBase.GetField(fields.Origem_DPImpFol, ColumnNames.Origem_DPImpFol))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Origem_DPImpFol, ColumnNames.Origem_DPImpFol), Value)
        End Set
    End Property

    Public Overridable Property ValorPara_DPImpFol() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ValorPara_DPImpFol, ColumnNames.ValorPara_DPImpFol))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ValorPara_DPImpFol, ColumnNames.ValorPara_DPImpFol), Value)
        End Set
    End Property

    Public Overridable Property ValorDe_DPImpFol() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ValorDe_DPImpFol, ColumnNames.ValorDe_DPImpFol))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ValorDe_DPImpFol, ColumnNames.ValorDe_DPImpFol), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties map between a database null and String.Empty in both directions, so a
    ''' stored empty string and a null column cannot be told apart through them.
    ''' </summary>
    Public Overridable Property s_Origem_DPImpFol() As String
        Get
            If Me.IsColumnNull(ColumnNames.Origem_DPImpFol) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Origem_DPImpFol, ColumnNames.Origem_DPImpFol))
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigning String.Empty sets the column to null instead of writing an empty string;
            ' any other value goes through the typed property after SetStringAsString.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Origem_DPImpFol)
            Else
                Me.Origem_DPImpFol = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorPara_DPImpFol() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorPara_DPImpFol) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ValorPara_DPImpFol, ColumnNames.ValorPara_DPImpFol))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorPara_DPImpFol)
            Else
                Me.ValorPara_DPImpFol = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDe_DPImpFol() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorDe_DPImpFol) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ValorDe_DPImpFol, ColumnNames.ValorDe_DPImpFol))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorDe_DPImpFol)
            Else
                Me.ValorDe_DPImpFol = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Holds one Field slot per column for this entity, which the typed properties pass to GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As New MyFields()
    Private objColumnNames As DeParaimportaFolhaColumnNames
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first use and kept for the entity's lifetime, so conditions cached in it
            ' survive between queries until WhereClauseReset is called.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy, once-per-entity creation as Where; the clause is reset with
            ' AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim cols As New StringBuilder
        Dim vals As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters appends the three parameters in a fixed order, and the positional "?"
        ' placeholders below are matched to them in that order.
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' Each column name is the parameter name with "@" removed, so parameter names must
            ' match column names exactly.
            cols.Append("[" + p.Name.Replace("@", "") + "]" + ",")
            vals.Append("?" + ",")
        Next

        ' The trailing comma is cut with ToString(0, Length - 1). With the three parameters this
        ' gives INSERT INTO [DeParaimportaFolha]
        ' ([Origem_DPImpFol],[ValorPara_DPImpFol],[ValorDe_DPImpFol]) VALUES (?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1))
        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The update text is built by GetSQLUpdate from the same three parameters that
        ' CreateParameters appended.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As Command


        Dim Sql As New StringBuilder
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameters are needed for a delete; here they are all three columns of the
        ' table.
        cmd.Parameters.Append(Parameters.Origem_DPImpFol)
        cmd.Parameters.Append(Parameters.ValorPara_DPImpFol)
        cmd.Parameters.Append(Parameters.ValorDe_DPImpFol)
        ' The parameter declarations come first in the command text and the DELETE is appended
        ' after them, so the WHERE text from GetWherePrimaryKey can refer to the declared names.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Shared by the insert and update builders; the append order fixes how the positional
    ''' placeholders are matched.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Origem_DPImpFol)
        cmd.Parameters.Append(Parameters.ValorPara_DPImpFol)
        cmd.Parameters.Append(Parameters.ValorDe_DPImpFol)
    End Sub

    ''' <summary>
    ''' All three columns together form the key, so two rows may share any one or two of the values
    ''' as long as the triple differs.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Origem_DPImpFol", _
                                "ValorDe_DPImpFol", _
                                "ValorPara_DPImpFol"}
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward. Index 2 gives two MoveNext calls and
    ''' lands on the third row. An Index of 0 or less stays on the first row. An Index of
    ''' RowCount or more steps RowCount - 1 times, which reaches the last row. The cost grows
    ''' with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        Dim j As Integer

        If Index >= MyBase.RowCount Then
            Rewind()
            ' The loop runs from 0 to RowCount - 2, so it makes exactly RowCount - 1 moves.
            j = MyBase.RowCount - 2
            i = 0
            While i <= j
                MoveNext()
                i = i + 1
            End While
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            j = Index - 1
            i = 0
            While i <= j
                MoveNext()
                i = i + 1
            End While
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and registered with the Query only once; later calls return the
            ' same proxy, so joins added to it stay attached to this entity's query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The rethrow keeps the original exception and stack for the controller layer.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDeParaimportaFolhaInfo As DeParaimportaFolhaInfo)
        Try
            ValidaDadosNotNull(objDeParaimportaFolhaInfo)
        Catch objException As Exception

            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Origem_DPImpFol As String, ByVal ValorDe_DPImpFol As String, ByVal ValorPara_DPImpFol As String)
    End Sub


    Private Sub ValidaDadosNotNull(ByVal objDeParaimportaFolhaInfo As DeParaimportaFolhaInfo)
        ' Collects the name of each missing field followed by a comma. If Origem and ValorDe are
        ' Nothing the message is "Origem_DPImpFol,ValorDe_DPImpFol,", with the trailing comma
        ' kept.
        Dim sMensagem As String = ""
        'Adicionado Try Catch para que seja capturada a excessao na camada de Controller
        Try
            ' Only Nothing is rejected; an empty string passes this check.
            If objDeParaimportaFolhaInfo.Origem_DPImpFol Is Nothing Then
                sMensagem = sMensagem & "Origem_DPImpFol,"
            End If
            If objDeParaimportaFolhaInfo.ValorPara_DPImpFol Is Nothing Then
                sMensagem = sMensagem & "ValorPara_DPImpFol,"
            End If

            If objDeParaimportaFolhaInfo.ValorDe_DPImpFol Is Nothing Then
                sMensagem = sMensagem & "ValorDe_DPImpFol,"
            End If

            If sMensagem <> "" Then
                ' One exception reports all missing fields together, not only the first one found.
                Throw New ExceptionValoresInvalidos("", sMensagem)
            End If
        Catch objException As Exception
            Throw
        End Try
    End Sub


    Public Overloads Sub AddNew(ByVal objDeParaimportaFolhaInfo As DeParaimportaFolhaInfo)
        'Adicionado Try Catch para que seja capturada a excessao na camada de Controller
        Try
            ValidaDados(objDeParaimportaFolhaInfo)


            ' When rows are loaded, a row with the same key is looked for first. If one is found,
            ' the assignments below overwrite that row in place; if not, a new row is added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objDeParaimportaFolhaInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is no row to match, so a new row is always appended.
                MyBase.AddNew()
            End If
            ' These assignments land on whichever row is current, either the matched existing row
            ' or the newly added one.
            Me.Origem_DPImpFol = objDeParaimportaFolhaInfo.Origem_DPImpFol
            Me.ValorPara_DPImpFol = objDeParaimportaFolhaInfo.ValorPara_DPImpFol
            Me.ValorDe_DPImpFol = objDeParaimportaFolhaInfo.ValorDe_DPImpFol

        Catch objException As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objDeParaimportaFolhaInfo As DeParaimportaFolhaInfo)
        'Adicionado Try Catch para que seja capturada a excessao na camada de Controller
        Try
            ValidaDados(objDeParaimportaFolhaInfo)
            ' Validation runs first, so an object with any Nothing field throws
            ' ExceptionValoresInvalidos before the base insert is reached.
            MyBase.Insert(objDeParaimportaFolhaInfo)
        Catch objException As Exception
            Throw
        End Try
    End Sub


    Public Sub Alter(ByVal objDeParaimportaFolhaInfo As DeParaimportaFolhaInfo)
        'Adicionado Try Catch para que seja capturada a excessao na camada de Controller
        Try
            ValidaDados(objDeParaimportaFolhaInfo)

            ' Same validation as Insert, after which the base class applies the change for the key
            ' held in the info object.
            MyBase.Alter(objDeParaimportaFolhaInfo)

        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the three key values in an info object and hands it to the other overload, so both
    ''' Delete paths share one implementation.
    ''' </summary>
    Public Sub Delete(ByVal Origem_DPImpFol As String, ByVal ValorDe_DPImpFol As String, ByVal ValorPara_DPImpFol As String)
        Try
            ValidaDELETE(Origem_DPImpFol, ValorDe_DPImpFol, ValorPara_DPImpFol)

            Dim objDeParaimportaFolhaInfo As New DeParaimportaFolhaInfo()
            objDeParaimportaFolhaInfo.Origem_DPImpFol = Origem_DPImpFol
            objDeParaimportaFolhaInfo.ValorPara_DPImpFol = ValorPara_DPImpFol
            objDeParaimportaFolhaInfo.ValorDe_DPImpFol = ValorDe_DPImpFol

            Delete(objDeParaimportaFolhaInfo)

        Catch objException As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objDeParaimportaFolhaInfo As DeParaimportaFolhaInfo)
        'Adicionado Try Catch para que seja capturada a excessao na camada de Controller
        Dim objDeParaimportaFolha As New DeParaimportaFolha
        Try

            ValidaDELETE(objDeParaimportaFolhaInfo.Origem_DPImpFol, objDeParaimportaFolhaInfo.ValorDe_DPImpFol, objDeParaimportaFolhaInfo.ValorPara_DPImpFol)

            ' The base delete runs first; the block below only keeps the rows already loaded in
            ' this entity in step with it.
            MyBase.Delete(objDeParaimportaFolhaInfo)

            ' With no rows loaded there is nothing in memory to remove, so the search is skipped.
            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor;
                ' RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objDeParaimportaFolhai As New DeParaimportaFolhaInfo()
                objDeParaimportaFolhai.Origem_DPImpFol = objDeParaimportaFolhaInfo.Origem_DPImpFol
                objDeParaimportaFolhai.ValorPara_DPImpFol = objDeParaimportaFolhaInfo.ValorPara_DPImpFol
                objDeParaimportaFolhai.ValorDe_DPImpFol = objDeParaimportaFolhaInfo.ValorDe_DPImpFol
                MyBase.FindByPrimaryKey(objDeParaimportaFolhai)
                ' EOF after the search means the deleted key was not among the loaded rows, so
                ' nothing in memory changes.
                If Not Me.DefaultView.EOF Then
                    ' Removes the matching loaded row and accepts the change for that row only, so
                    ' it is not later sent back to the database as a pending delete.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The fields are copied unless BOF or EOF is set, which is the case when there is no current row.
    ''' Then the returned object has all three fields Nothing, and ValidaDadosNotNull would reject it.
    ''' </summary>
    Public Function GetInfoData() As DeParaimportaFolhaInfo
        Dim objDeParaimportaFolhaInfo As New DeParaimportaFolhaInfo
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            objDeParaimportaFolhaInfo.Origem_DPImpFol = Origem_DPImpFol
            objDeParaimportaFolhaInfo.ValorPara_DPImpFol = ValorPara_DPImpFol
            objDeParaimportaFolhaInfo.ValorDe_DPImpFol = ValorDe_DPImpFol
        End If
        Return objDeParaimportaFolhaInfo
    End Function

#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters

        ''' <summary>
        ''' Each access calls CriaADODBAParameter again, producing a VarChar(50) parameter named
        ''' after the column with an "@" prefix.
        ''' </summary>
        Public Shared ReadOnly Property Origem_DPImpFol() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_DPImpFol", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property ValorPara_DPImpFol() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPara_DPImpFol", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDe_DPImpFol() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDe_DPImpFol", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
End Class
#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' Exposes the column-name constants as instance properties on a COM-visible class, returning
    ''' the same strings as the ColumnNames constants.
    ''' </summary>
    <ComClass()> _
    Public Class DeParaimportaFolhaColumnNames

        Public ReadOnly Property Origem_DPImpFol() As String
            Get
                Return _DeParaimportaFolha.ColumnNames.Origem_DPImpFol
            End Get
        End Property

        Public ReadOnly Property ValorPara_DPImpFol() As String
            Get
                Return _DeParaimportaFolha.ColumnNames.ValorPara_DPImpFol
            End Get
        End Property

        Public ReadOnly Property ValorDe_DPImpFol() As String
            Get
                Return _DeParaimportaFolha.ColumnNames.ValorDe_DPImpFol
            End Get
        End Property

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These strings must equal the parameter names without "@", since the insert builder
        ''' derives its column list from the parameter names.
        ''' </summary>
        Public Const Origem_DPImpFol As String = "Origem_DPImpFol"
        Public Const ValorPara_DPImpFol As String = "ValorPara_DPImpFol"
        Public Const ValorDe_DPImpFol As String = "ValorDe_DPImpFol"
    End Class
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Plain holder of one Field per column, used by the typed properties of the entity that owns
    ''' it.
    ''' </summary>
    Private Class MyFields

        Public Property Origem_DPImpFol() As UAUADODB.Field
            Get
                Return _Origem_DPImpFol
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Origem_DPImpFol = Value
            End Set
        End Property
        Private _Origem_DPImpFol As UAUADODB.Field
        Public Property ValorPara_DPImpFol() As UAUADODB.Field
            Get
                Return _ValorPara_DPImpFol
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorPara_DPImpFol = Value
            End Set
        End Property
        Private _ValorPara_DPImpFol As UAUADODB.Field
        Public Property ValorDe_DPImpFol() As UAUADODB.Field
            Get
                Return _ValorDe_DPImpFol
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorDe_DPImpFol = Value
            End Set
        End Property
        Private _ValorDe_DPImpFol As UAUADODB.Field
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' Created once per WhereClause and reused by the cached properties below.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates a new equality condition and adds it to the entity's Query, so
            ''' reading this property twice adds two conditions on the column.
            ''' </summary>
            Public ReadOnly Property Origem_DPImpFol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_DPImpFol, Parameters.Origem_DPImpFol, WhereParameter.Operand.EQUal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPara_DPImpFol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPara_DPImpFol, Parameters.ValorPara_DPImpFol, WhereParameter.Operand.EQUal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDe_DPImpFol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDe_DPImpFol, Parameters.ValorDe_DPImpFol, WhereParameter.Operand.EQUal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        Public ReadOnly Property Origem_DPImpFol() As WhereParameter
            Get 
                ' The first read registers a condition through TearOff and caches it; later reads
                ' return the cached one without adding another to the Query.
                If _Origem_DPImpFol_W Is Nothing Then
                    _Origem_DPImpFol_W = TearOff.Origem_DPImpFol
                End If
                Return _Origem_DPImpFol_W
            End Get
        End Property

        Public ReadOnly Property ValorPara_DPImpFol() As WhereParameter
            Get 
                If _ValorPara_DPImpFol_W Is Nothing Then
                    _ValorPara_DPImpFol_W = TearOff.ValorPara_DPImpFol
                End If
                Return _ValorPara_DPImpFol_W
            End Get
        End Property

        Public ReadOnly Property ValorDe_DPImpFol() As WhereParameter
            Get 
                If _ValorDe_DPImpFol_W Is Nothing Then
                    _ValorDe_DPImpFol_W = TearOff.ValorDe_DPImpFol
                End If
                Return _ValorDe_DPImpFol_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and flushes the Query's where parameters, so the next
        ''' property read registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Origem_DPImpFol_W = Nothing
            _ValorPara_DPImpFol_W = Nothing
            _ValorDe_DPImpFol_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Origem_DPImpFol_W As WhereParameter = Nothing
        Private _ValorPara_DPImpFol_W As WhereParameter = Nothing
        Private _ValorDe_DPImpFol_W As WhereParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Origem_DPImpFol() As AggregateParameter
                Get
                    ' Like the where tear-off, each read adds a new aggregate parameter to the
                    ' Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_DPImpFol, Parameters.Origem_DPImpFol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPara_DPImpFol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPara_DPImpFol, Parameters.ValorPara_DPImpFol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDe_DPImpFol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDe_DPImpFol, Parameters.ValorDe_DPImpFol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property Origem_DPImpFol() As AggregateParameter 
            Get
                ' Cached after the first read, so repeated reads change the same aggregate
                ' parameter and add nothing to the Query.
                If _Origem_DPImpFol_W Is Nothing Then
                    _Origem_DPImpFol_W = TearOff.Origem_DPImpFol
                End If
                Return _Origem_DPImpFol_W
            End Get
        End Property

        Public ReadOnly Property ValorPara_DPImpFol() As AggregateParameter 
            Get
                If _ValorPara_DPImpFol_W Is Nothing Then
                    _ValorPara_DPImpFol_W = TearOff.ValorPara_DPImpFol
                End If
                Return _ValorPara_DPImpFol_W
            End Get
        End Property

        Public ReadOnly Property ValorDe_DPImpFol() As AggregateParameter 
            Get
                If _ValorDe_DPImpFol_W Is Nothing Then
                    _ValorDe_DPImpFol_W = TearOff.ValorDe_DPImpFol
                End If
                Return _ValorDe_DPImpFol_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the cached aggregate parameters and flushes those held by the Query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Origem_DPImpFol_W = Nothing
            _ValorPara_DPImpFol_W = Nothing
            _ValorDe_DPImpFol_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Origem_DPImpFol_W As AggregateParameter = Nothing
        Private _ValorPara_DPImpFol_W As AggregateParameter = Nothing
        Private _ValorDe_DPImpFol_W As AggregateParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region	

#Region "Join Clause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off works directly on the wrapped JoinParameter and not on this
                    ' clause.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions in the JoinParameter and the cached properties together, so no
        ''' cached property keeps pointing at a removed condition.
        ''' </summary>
        Protected Overloads Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Origem_DPImpFol_J = Nothing
            _ValorPara_DPImpFol_J = Nothing
            _ValorDe_DPImpFol_J = Nothing

        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUal) As JoinCondition
            Dim c As JoinCondition
            Dim columnName As String
            ' Without a source clause the bare column name is the key; with one it is qualified by
            ' the source alias, for example alias F and parameter @Origem_DPImpFol give
            ' [F].[Origem_DPImpFol].
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' An existing condition with the same column key is returned unchanged, so the Operand
            ' argument only takes effect when the condition is first created.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                c = _joinparameter.JoinConditions(columnName)
            Else
                c = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(c)
            End If
            Return c
        End Function


        Public ReadOnly Property Origem_DPImpFol() As JoinCondition
            Get
                ' Caches the condition from the tear-off; the tear-off also returns any condition
                ' already stored under this column name.
                If _Origem_DPImpFol_J Is Nothing Then
                    _Origem_DPImpFol_J = TearOff.Origem_DPImpFol
                End If
                Return _Origem_DPImpFol_J
            End Get
        End Property
        Public ReadOnly Property ValorPara_DPImpFol() As JoinCondition
            Get
                If _ValorPara_DPImpFol_J Is Nothing Then
                    _ValorPara_DPImpFol_J = TearOff.ValorPara_DPImpFol
                End If
                Return _ValorPara_DPImpFol_J
            End Get
        End Property
        Public ReadOnly Property ValorDe_DPImpFol() As JoinCondition
            Get
                If _ValorDe_DPImpFol_J Is Nothing Then
                    _ValorDe_DPImpFol_J = TearOff.ValorDe_DPImpFol
                End If
                Return _ValorDe_DPImpFol_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Origem_DPImpFol() As JoinCondition
                Get
                    ' Conditions are keyed by the bare column name, so repeated reads return the
                    ' same condition even when the JoinClause wrapper is a new one.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_DPImpFol) Then
                        return Me._clause.JoinConditions(ColumnNames.Origem_DPImpFol)
                    End If

                    ' A new condition compares this column by equality and is tied to the
                    ' DeParaimportaFolha table.
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.Origem_DPImpFol, _DeParaimportaFolha.Parameters.Origem_DPImpFol, String.Empty, WhereParameter.Operand.EQUal, false, Nothing,"DeParaimportaFolha" )
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property
            Public ReadOnly Property ValorPara_DPImpFol() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorPara_DPImpFol) Then
                        return Me._clause.JoinConditions(ColumnNames.ValorPara_DPImpFol)
                    End If

                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.ValorPara_DPImpFol, _DeParaimportaFolha.Parameters.ValorPara_DPImpFol, String.Empty, WhereParameter.Operand.EQUal, false, Nothing,"DeParaimportaFolha" )
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property
            Public ReadOnly Property ValorDe_DPImpFol() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDe_DPImpFol) Then
                        return Me._clause.JoinConditions(ColumnNames.ValorDe_DPImpFol)
                    End If

                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.ValorDe_DPImpFol, _DeParaimportaFolha.Parameters.ValorDe_DPImpFol, String.Empty, WhereParameter.Operand.EQUal, false, Nothing,"DeParaimportaFolha" )
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Private _clause as JoinParameter
        End Class

        Private _Origem_DPImpFol_J as JoinCondition  = Nothing	
        Private _ValorPara_DPImpFol_J as JoinCondition  = Nothing	
        Private _ValorDe_DPImpFol_J as JoinCondition  = Nothing	

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause wrapper is built on each lookup, so its cached properties start
                ' empty, but the conditions stay in the shared JoinParameter. An alias that is not
                ' present returns Nothing.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

#End Region	

End Class
