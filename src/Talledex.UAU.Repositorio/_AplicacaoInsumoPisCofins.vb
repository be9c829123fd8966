' Maps rows of the AplicacaoInsumoPisCofins table onto the SqlClientEntity base. Each row is keyed
' by the small integer Num_aipc and holds two Double percentages and two Int32 values. Loads go
' through LoadFromSql with SQL built from QuerySource. The insert, update and delete commands the
' base asks for are built from the nested Parameters factory, and their statement text is derived
' from those parameter names. Typed properties read and write the current row through GetField,
' while AddNew, Insert, Alter, Delete and GetInfoData move values between that row and an
' AplicacaoInsumoPisCofinsInfo object. The Where, Aggregate and Joins properties lazily create
' clause objects whose per-column properties register conditions on the shared Query, so merely
' reading such a property adds a filter, aggregate or join condition.
Imports System.Text
Imports System.Data
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


''' <summary>
''' MustInherit, so callers work through a derived class. All row state lives in the SqlClientEntity
''' base, and members here only translate between column names, command parameters and the current
''' row.
''' </summary>
Public MustInherit Class _AplicacaoInsumoPisCofins
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region " Constructores "
    Public Sub New()

        ' QuerySource is the table name spliced into every statement built here. Changing it
        ' retargets LoadAll, LoadByPrimaryKey, the insert and delete text, and the table name
        ' attached to every where parameter the WhereClause tear-off registers.
        Me.QuerySource = "AplicacaoInsumoPisCofins"
    End Sub

#End Region ' Constructores

#Region " Metodos AddNew (ADODB) "

    ''' <summary>
    ''' Appends an empty row through the base. The overload that takes an info object, further down,
    ''' also fills the row, and may reuse an existing one instead of appending.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Function LoadAll() As Boolean
        ' Loads every row and column of the table with no filter or parameters, replacing whatever
        ' LoadFromSql held before.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(Num_aipc As Int16) As Boolean

        ' The dictionary carries the key value for the query. It is used twice: once to generate
        ' the declaration text at the start of the SQL, and again when it is passed to
        ' LoadFromSql.
        Dim parametersDictionary As New ListDictionary()
        Dim strwherePK As String = ""

        parametersDictionary.Add(_AplicacaoInsumoPisCofins.Parameters.Num_aipc, Num_aipc)

        ' The generated declaration text comes first in the string and the SELECT is appended
        ' after it, so the parameter appears before the statement that uses it.
        Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersDictionary)

        ' strwherePK is still empty here, so this line ends the text with " WHERE ". The actual
        ' condition from GetWherePrimaryKey is only concatenated in the final call. Moving the
        ' assignment above this line without changing that call would write the condition twice.
        strsql += "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " + strwherePK

        strwherePK = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strsql + strwherePK, parametersDictionary)
    End Function

    ''' <summary>
    ''' Stays Nothing until the first ColumnNamesCOM call, then is reused for the life of the
    ''' entity.
    ''' </summary>
    Private bm As AplicacaoInsumoPisCofinsColumnNames

    ''' <summary>
    ''' Returns the COM-visible instance holding the same column names as the ColumnNames constants.
    ''' It is created once per entity on first use.
    ''' </summary>
    Function ColumnNamesCOM() As AplicacaoInsumoPisCofinsColumnNames
        If bm Is Nothing Then
            bm = New AplicacaoInsumoPisCofinsColumnNames
        End If
        Return bm
    End Function

    ''' <summary>
    ''' Reads and writes go through GetField with this column's slot and name, and GetShort and
    ''' SetShort convert to Int16. Callers that must see a null as an empty string should use
    ''' s_Num_aipc instead.
    ''' </summary>
    Public Overridable Property Num_aipc() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_aipc, ColumnNames.Num_aipc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Num_aipc, ColumnNames.Num_aipc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column accessed with the same GetField pattern as Num_aipc. AddNew and GetInfoData
    ''' copy it without a null check.
    ''' </summary>
    Public Overridable Property PorcPis_aipc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcPis_aipc, ColumnNames.PorcPis_aipc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcPis_aipc, ColumnNames.PorcPis_aipc), Value)
        End Set
    End Property

    Public Overridable Property PorcCofins_aipc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCofins_aipc, ColumnNames.PorcCofins_aipc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCofins_aipc, ColumnNames.PorcCofins_aipc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column. AddNew and GetInfoData treat this one and NumSTCofins_aipc as nullable, unlike
    ''' the other three columns.
    ''' </summary>
    Public Overridable Property NumSTPis_aipc() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSTPis_aipc, ColumnNames.NumSTPis_aipc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumSTPis_aipc, ColumnNames.NumSTPis_aipc), Value)
        End Set
    End Property

    Public Overridable Property NumSTCofins_aipc() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSTCofins_aipc, ColumnNames.NumSTCofins_aipc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumSTCofins_aipc, ColumnNames.NumSTCofins_aipc), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the key. An empty string stands for a database null in both directions.
    ''' Example: reading a null column returns "" without calling GetField; setting "" calls
    ''' SetColumnNull; setting "7" parses through SetShortAsString and stores 7 through Num_aipc.
    ''' </summary>
    Public Overridable Property s_Num_aipc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_aipc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Num_aipc, ColumnNames.Num_aipc))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. Any other text, even whitespace, goes to the parser.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_aipc)
            Else
                Num_aipc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null mapping for a Double column. Text formatting and parsing are left to
    ''' GetDoubleAsString and SetDoubleAsString in the base.
    ''' </summary>
    Public Overridable Property s_PorcPis_aipc() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcPis_aipc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcPis_aipc, ColumnNames.PorcPis_aipc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcPis_aipc)
            Else
                PorcPis_aipc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null mapping as s_PorcPis_aipc, for the COFINS percentage column.
    ''' </summary>
    Public Overridable Property s_PorcCofins_aipc() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcCofins_aipc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcCofins_aipc, ColumnNames.PorcCofins_aipc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcCofins_aipc)
            Else
                PorcCofins_aipc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null mapping for an Int32 column, using GetIntegerAsString and
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumSTPis_aipc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSTPis_aipc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSTPis_aipc, ColumnNames.NumSTPis_aipc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumSTPis_aipc)
            Else
                NumSTPis_aipc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null mapping as s_NumSTPis_aipc, for the other nullable Int32 column.
    ''' </summary>
    Public Overridable Property s_NumSTCofins_aipc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSTCofins_aipc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSTCofins_aipc, ColumnNames.NumSTCofins_aipc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumSTCofins_aipc)
            Else
                NumSTCofins_aipc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region ' Metodos AddNew (ADODB)


#Region " Metodos Where "

    ''' <summary>
    ''' Created once per entity and reused. Repeated reads of Where.Num_aipc therefore return one
    ''' cached WhereParameter, rather than registering a new condition on every access.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property


    ''' <summary>
    ''' Same lazy, single-instance pattern as Where, for aggregate parameters.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


    Private _whereClause As WhereClause = Nothing

    Private _aggregateClause As AggregateClause = Nothing

#End Region ' Metodos Where

#Region " Metodos ADODB "

    ' *****************************************************************************
    ' En base al las columnas de la tabla crea las columnas del objeto Command
    ' para realizar el Insert
    ' *****************************************************************************
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmdInsert As New UAUADODB.CommandClass
        Dim parameterList As New StringBuilder
        Dim parameterVal As New StringBuilder

        cmdInsert.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters fixes both the column set and their order. The loop derives the column
        ' list from the parameter names, so a new column needs only a Parameters entry and a line
        ' in CreateParameters to appear in the INSERT.
        Me.CreateParameters(cmdInsert)
        For Each p As UAUADODB.Parameter In cmdInsert.Parameters
            parameterList.Append("[")
            ' Stripping the "@" recovers the column name, so "@Num_aipc" becomes [Num_aipc].
            parameterList.Append(p.Name.Replace("@", ""))
            parameterList.Append("],")
            ' Positional placeholders. Values bind in the same order the parameters were appended.
            parameterVal.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With the five parameters this gives
        ' "[Num_aipc],[PorcPis_aipc],[PorcCofins_aipc],[NumSTPis_aipc],[NumSTCofins_aipc]" and
        ' "?,?,?,?,?". This relies on at least one parameter, and CreateParameters always appends
        ' five.
        cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parameterList.ToString(0, parameterList.Length - 1), parameterVal.ToString(0, parameterVal.Length - 1))

        Return cmdInsert

    End Function

    ' *****************************************************************************
    ' Actualiza el objeto Command para realizar la actualización
    ' *****************************************************************************
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmdUpdate As New UAUADODB.CommandClass
        cmdUpdate.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The key parameter is included among the five, and GetSQLUpdate builds the statement text
        ' from this collection in the order CreateParameters appended it.
        Me.CreateParameters(cmdUpdate)

        cmdUpdate.CommandText = Me.GetSQLUpdate(cmdUpdate.Parameters)

        Return cmdUpdate

    End Function

    ' *****************************************************************************
    ' En base a la llave primaria crea las columnas del objeto Command
    ' para realizar el DELETE
    ' *****************************************************************************
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim parameterList As New StringBuilder

        Dim cmdDelete As New UAUADODB.CommandClass
        cmdDelete.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, matching the single column returned by
        ' GetPrimaryKeyFields.
        cmdDelete.Parameters.Append(_AplicacaoInsumoPisCofins.Parameters.Num_aipc)
        ' CommandText starts as the declaration text for the appended parameter. The next
        ' statement appends with &=, so assigning with = there would drop the declaration.
        cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)


        cmdDelete.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()

        Return cmdDelete

    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. The fixed order, key first, is the order the
    ''' INSERT column list and its placeholders follow.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_AplicacaoInsumoPisCofins.Parameters.Num_aipc)
        cmd.Parameters.Append(_AplicacaoInsumoPisCofins.Parameters.PorcPis_aipc)
        cmd.Parameters.Append(_AplicacaoInsumoPisCofins.Parameters.PorcCofins_aipc)
        cmd.Parameters.Append(_AplicacaoInsumoPisCofins.Parameters.NumSTPis_aipc)
        cmd.Parameters.Append(_AplicacaoInsumoPisCofins.Parameters.NumSTCofins_aipc)
    End Sub

    ''' <summary>
    ''' A single-column key. LoadByPrimaryKey and GetDeleteCommand each supply exactly one parameter
    ''' for it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_aipc"}
    End Function

    ''' <summary>
    ''' Moves to the zero-based row Index by rewinding and stepping forward, so each call costs up
    ''' to RowCount moves. An Index of 0 or below stays on the first row. An Index at or beyond
    ''' RowCount steps RowCount - 1 times, which goes to the last row. Example: with 3 rows,
    ''' Item(2) makes two moves to the third row, and Item(5) makes two moves, also to the third
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' When RowCount is 0 the bounds run from 0 to -2, so the loop does nothing and only
            ' the Rewind takes effect.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then

            MyBase.Rewind()

        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region " Metodos JOIN "

    ''' <summary>
    ''' The first access creates the proxy and hands it to Query.SetJoins exactly once. Later
    ''' accesses return that same registered object, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return Me._joins
        End Get
    End Property


    Private _joins As JoinsProxy = Nothing

#End Region ' Metodos JOIN

#Region " Metodos Adicionados "

    ''' <summary>
    ''' Shared by AddNew, Insert and Alter before they touch any data. The bare Throw rethrows the
    ''' original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAplicacaoInsumoPisCofinsInfo As AplicacaoInsumoPisCofinsInfo)

        Try

            ValidaDadosNotNull(objAplicacaoInsumoPisCofinsInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_aipc As Int16)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objAplicacaoInsumoPisCofinsInfo As AplicacaoInsumoPisCofinsInfo)


        Dim msgRequired As String = ""

        Try
            If msgRequired <> "" Then
                Throw New ExceptionValoresInvalidos("", msgRequired)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary> 
    ''' Verifica se a chave primária já existe: 
    ''' se existir muda para Alter e caso contrário muda para Insert.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAplicacaoInsumoPisCofinsInfo As AplicacaoInsumoPisCofinsInfo)

        Try

            ValidaDados(objAplicacaoInsumoPisCofinsInfo)

            ' With no rows loaded, the lookup is skipped and a row is always appended. Otherwise
            ' FindByPrimaryKey positions the view. If it ends at EOF a row is appended; if not,
            ' the matching row is overwritten below. Example: loaded keys 1 and 3 with info key 3
            ' updates row 3 in place, while info key 2 appends a new row.
            If (Me.RowCount <> 0) Then

                MyBase.FindByPrimaryKey(objAplicacaoInsumoPisCofinsInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key and both percentages are copied unconditionally onto whichever row is now
            ' current.
            Num_aipc = objAplicacaoInsumoPisCofinsInfo.Num_aipc

            PorcPis_aipc = objAplicacaoInsumoPisCofinsInfo.PorcPis_aipc

            PorcCofins_aipc = objAplicacaoInsumoPisCofinsInfo.PorcCofins_aipc

            ' Nulls carry across: a null NumSTPis_aipc in the info nulls the column rather than
            ' assigning the info's default value. The same rule applies to NumSTCofins_aipc below.
            If objAplicacaoInsumoPisCofinsInfo.IsColumnNull(objAplicacaoInsumoPisCofinsInfo.ColumnNames().NumSTPis_aipc) Then
                MyBase.SetColumnNull(objAplicacaoInsumoPisCofinsInfo.ColumnNames().NumSTPis_aipc)
            Else
                NumSTPis_aipc = objAplicacaoInsumoPisCofinsInfo.NumSTPis_aipc
            End If

            If objAplicacaoInsumoPisCofinsInfo.IsColumnNull(objAplicacaoInsumoPisCofinsInfo.ColumnNames().NumSTCofins_aipc) Then
                MyBase.SetColumnNull(objAplicacaoInsumoPisCofinsInfo.ColumnNames().NumSTCofins_aipc)
            Else
                NumSTCofins_aipc = objAplicacaoInsumoPisCofinsInfo.NumSTCofins_aipc
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    'Objetivo:	Adicionar um novo objeto à base de dados.
    Public Overloads Sub Insert(ByVal objAplicacaoInsumoPisCofinsInfo As AplicacaoInsumoPisCofinsInfo)

        Try

            ' Validation runs before the base Insert, so a validation exception leaves the table
            ' untouched.
            ValidaDados(objAplicacaoInsumoPisCofinsInfo)
            MyBase.Insert(objAplicacaoInsumoPisCofinsInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    'Objetivo:	Actualiza a informação de um objeto na tabela da base de dados.
    Public Overloads Sub Alter(ByVal objAplicacaoInsumoPisCofinsInfo As AplicacaoInsumoPisCofinsInfo)

        Try

            ' Same order as Insert: validate first, then let the base Alter write the change.
            ValidaDados(objAplicacaoInsumoPisCofinsInfo)
            MyBase.Alter(objAplicacaoInsumoPisCofinsInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Remove à Base de Dados uma linha específica.
    ''' </summary>

    Public Overloads Sub Delete(ByVal Num_aipc As Int16)

        Try
            ValidaDELETE(Num_aipc)

            ' Builds an info object that carries only the key and delegates to the object
            ' overload. Its other members stay at their defaults, which the delete path does not
            ' read.
            Dim AplicacaoInsumoPisCofinsInfo As New AplicacaoInsumoPisCofinsInfo()
            AplicacaoInsumoPisCofinsInfo.Num_aipc = Num_aipc


            Delete(AplicacaoInsumoPisCofinsInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Remove à Base de Dados apenas um linha.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAplicacaoInsumoPisCofinsInfo As AplicacaoInsumoPisCofinsInfo)

        Dim RegistroDependente As New AplicacaoInsumoPisCofins

        Try

            ValidaDELETE(objAplicacaoInsumoPisCofinsInfo.Num_aipc)

            ' The base Delete removes the row from the database first. The remaining steps only
            ' bring the loaded rows in line with that change.
            MyBase.Delete(objAplicacaoInsumoPisCofinsInfo)


            ' Runs only when rows are loaded. With none loaded there is nothing local to update.
            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey moves the view, so the cursor and filter are saved here and
                ' restored afterwards. Callers then keep their position even when the deleted row
                ' was not loaded.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info object holding only the key, so the lookup matches on the key
                ' alone.
                Dim itemInfo As New AplicacaoInsumoPisCofinsInfo
                itemInfo.Num_aipc = objAplicacaoInsumoPisCofinsInfo.Num_aipc

                MyBase.FindByPrimaryKey(itemInfo)
                If Not Me.DefaultView.EOF Then
                    ' Removing the matching row from the view keeps the loaded data in step with
                    ' the database. AcceptChanges then settles that removal locally.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As AplicacaoInsumoPisCofinsInfo

        ' The info object that is returned whether or not a current row exists.
        Dim itemInfo As New AplicacaoInsumoPisCofinsInfo
        ' The block runs unless the view is at EOF or BOF, where it has no current row. Then a
        ' new, unfilled info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The key and both percentages are read without a null check.
            itemInfo.Num_aipc = Num_aipc


            itemInfo.PorcPis_aipc = PorcPis_aipc


            itemInfo.PorcCofins_aipc = PorcCofins_aipc

            ' The nullable columns are checked by name first. When one is null, the info keeps its
            ' default for that member instead of receiving a converted value.
            If Not IsColumnNull("NumSTPis_aipc") Then
                itemInfo.NumSTPis_aipc = NumSTPis_aipc
            End If

            If Not IsColumnNull("NumSTCofins_aipc") Then
                itemInfo.NumSTCofins_aipc = NumSTCofins_aipc
            End If

        End If

        Return itemInfo
    End Function

#End Region ' Metodos Adicionados

#Region " AplicacaoInsumoPisCofinsColumnNames "

    ''' <summary>
    ''' Factories for command parameters. Each Get calls CriaADODBAParameter again instead of
    ''' caching, so every command built gets its own parameter objects. The "@" names are what
    ''' GetInsertCommand and AddJoinCondition strip to recover column names, so renaming a parameter
    ''' renames the column in that generated SQL.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_aipc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aipc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcPis_aipc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcPis_aipc", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCofins_aipc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCofins_aipc", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTPis_aipc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTPis_aipc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCofins_aipc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCofins_aipc", SqlDbType.Int, 0)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' COM-visible copy of the column names, handed out by ColumnNamesCOM. Its values must stay
    ''' identical to the ColumnNames constants.
    ''' </summary>
    <ComClass()>
    Public Class AplicacaoInsumoPisCofinsColumnNames


        Public ReadOnly Property Num_aipc() As String
            Get
                Return "Num_aipc"
            End Get
        End Property


        Public ReadOnly Property PorcPis_aipc() As String
            Get
                Return "PorcPis_aipc"
            End Get
        End Property


        Public ReadOnly Property PorcCofins_aipc() As String
            Get
                Return "PorcCofins_aipc"
            End Get
        End Property


        Public ReadOnly Property NumSTPis_aipc() As String
            Get
                Return "NumSTPis_aipc"
            End Get
        End Property


        Public ReadOnly Property NumSTCofins_aipc() As String
            Get
                Return "NumSTCofins_aipc"
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Constants used by the typed properties and by the where, aggregate and join tear-offs. Each
    ''' equals the matching parameter name without its "@".
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_aipc As String = "Num_aipc"
        Public Const PorcPis_aipc As String = "PorcPis_aipc"
        Public Const PorcCofins_aipc As String = "PorcCofins_aipc"
        Public Const NumSTPis_aipc As String = "NumSTPis_aipc"
        Public Const NumSTCofins_aipc As String = "NumSTCofins_aipc"

    End Class

#End Region ' AplicacaoInsumoPisCofinsColumnNames

#Region " MyFields "

    ''' <summary>
    ''' Private holder with one Field per column. It is only ever passed, together with the column
    ''' name, to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Num_aipc() As UAUADODB.Field
            Get
                Return Me._Num_aipc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Num_aipc = Value
            End Set
        End Property

        Public Property PorcPis_aipc() As UAUADODB.Field
            Get
                Return Me._PorcPis_aipc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._PorcPis_aipc = Value
            End Set
        End Property

        Public Property PorcCofins_aipc() As UAUADODB.Field
            Get
                Return Me._PorcCofins_aipc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._PorcCofins_aipc = Value
            End Set
        End Property

        Public Property NumSTPis_aipc() As UAUADODB.Field
            Get
                Return Me._NumSTPis_aipc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumSTPis_aipc = Value
            End Set
        End Property

        Public Property NumSTCofins_aipc() As UAUADODB.Field
            Get
                Return Me._NumSTCofins_aipc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumSTCofins_aipc = Value
            End Set
        End Property


        Private _Num_aipc As UAUADODB.Field
        Private _PorcPis_aipc As UAUADODB.Field
        Private _PorcCofins_aipc As UAUADODB.Field
        Private _NumSTPis_aipc As UAUADODB.Field
        Private _NumSTCofins_aipc As UAUADODB.Field

    End Class

#End Region ' MyFields

#Region " WhereClause "

    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies the shared Query that every tear-off registers its conditions on,
        ''' and the QuerySource table name.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' The tear-off itself is created once, but its properties are not cached. Each read
        ''' constructs and registers a new WhereParameter, which is why the column properties below
        ''' go through their own cache.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an Equal condition through TearOff, and later reads return that
        ''' same object. Further changes to the returned parameter therefore affect one registered
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Num_aipc() As WhereParameter
            Get
                If _Num_aipc_W Is Nothing Then
                    _Num_aipc_W = TearOff.Num_aipc
                End If
                Return _Num_aipc_W
            End Get

        End Property

        Public ReadOnly Property PorcPis_aipc() As WhereParameter
            Get
                If _PorcPis_aipc_W Is Nothing Then
                    _PorcPis_aipc_W = TearOff.PorcPis_aipc
                End If
                Return _PorcPis_aipc_W
            End Get

        End Property

        Public ReadOnly Property PorcCofins_aipc() As WhereParameter
            Get
                If _PorcCofins_aipc_W Is Nothing Then
                    _PorcCofins_aipc_W = TearOff.PorcCofins_aipc
                End If
                Return _PorcCofins_aipc_W
            End Get

        End Property

        Public ReadOnly Property NumSTPis_aipc() As WhereParameter
            Get
                If _NumSTPis_aipc_W Is Nothing Then
                    _NumSTPis_aipc_W = TearOff.NumSTPis_aipc
                End If
                Return _NumSTPis_aipc_W
            End Get

        End Property

        Public ReadOnly Property NumSTCofins_aipc() As WhereParameter
            Get
                If _NumSTCofins_aipc_W Is Nothing Then
                    _NumSTCofins_aipc_W = TearOff.NumSTCofins_aipc
                End If
                Return _NumSTCofins_aipc_W
            End Get

        End Property


        ''' <summary>
        ''' Clears the caches and flushes the Query's where parameters together. If the caches were
        ''' kept, the next read would return a parameter the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_aipc_W = Nothing
            _PorcPis_aipc_W = Nothing
            _PorcCofins_aipc_W = Nothing
            _NumSTPis_aipc_W = Nothing
            _NumSTCofins_aipc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_aipc_W As WhereParameter = Nothing
        Private _PorcPis_aipc_W As WhereParameter = Nothing
        Private _PorcCofins_aipc_W As WhereParameter = Nothing
        Private _NumSTPis_aipc_W As WhereParameter = Nothing
        Private _NumSTCofins_aipc_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter


        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_aipc() As WhereParameter
                Get
                    ' Defaults to the Equal operand and registers the parameter under the
                    ' QuerySource table name.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aipc, Parameters.Num_aipc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcPis_aipc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcPis_aipc, Parameters.PorcPis_aipc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCofins_aipc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCofins_aipc, Parameters.PorcCofins_aipc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTPis_aipc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTPis_aipc, Parameters.NumSTPis_aipc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCofins_aipc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTCofins_aipc, Parameters.NumSTCofins_aipc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

#End Region ' WhereClause

#Region " AggregateClause "

    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' Same tear-off arrangement as WhereClause: the tear-off's properties register a new
        ''' aggregate on every read, and the cached properties below prevent duplicates.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate parameter for the column, and later reads return
        ''' that same instance.
        ''' </summary>
        Public ReadOnly Property Num_aipc() As AggregateParameter
            Get
                If _Num_aipc_W Is Nothing Then
                    _Num_aipc_W = TearOff.Num_aipc
                End If
                Return _Num_aipc_W
            End Get
        End Property

        Public ReadOnly Property PorcPis_aipc() As AggregateParameter
            Get
                If _PorcPis_aipc_W Is Nothing Then
                    _PorcPis_aipc_W = TearOff.PorcPis_aipc
                End If
                Return _PorcPis_aipc_W
            End Get
        End Property

        Public ReadOnly Property PorcCofins_aipc() As AggregateParameter
            Get
                If _PorcCofins_aipc_W Is Nothing Then
                    _PorcCofins_aipc_W = TearOff.PorcCofins_aipc
                End If
                Return _PorcCofins_aipc_W
            End Get
        End Property

        Public ReadOnly Property NumSTPis_aipc() As AggregateParameter
            Get
                If _NumSTPis_aipc_W Is Nothing Then
                    _NumSTPis_aipc_W = TearOff.NumSTPis_aipc
                End If
                Return _NumSTPis_aipc_W
            End Get
        End Property

        Public ReadOnly Property NumSTCofins_aipc() As AggregateParameter
            Get
                If _NumSTCofins_aipc_W Is Nothing Then
                    _NumSTCofins_aipc_W = TearOff.NumSTCofins_aipc
                End If
                Return _NumSTCofins_aipc_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the caches together with the Query's aggregate parameters, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_aipc_W = Nothing
            _PorcPis_aipc_W = Nothing
            _PorcCofins_aipc_W = Nothing
            _NumSTPis_aipc_W = Nothing
            _NumSTCofins_aipc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_aipc_W As AggregateParameter = Nothing
        Private _PorcPis_aipc_W As AggregateParameter = Nothing
        Private _PorcCofins_aipc_W As AggregateParameter = Nothing
        Private _NumSTPis_aipc_W As AggregateParameter = Nothing
        Private _NumSTCofins_aipc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter


        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aipc() As AggregateParameter
                Get
                    ' Unlike the where tear-off, the aggregate is added without a table name.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aipc, Parameters.Num_aipc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcPis_aipc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcPis_aipc, Parameters.PorcPis_aipc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCofins_aipc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCofins_aipc, Parameters.PorcCofins_aipc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTPis_aipc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTPis_aipc, Parameters.NumSTPis_aipc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCofins_aipc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTCofins_aipc, Parameters.NumSTCofins_aipc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

#End Region ' AggregateClause

#Region " JoinClause "
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Wraps the JoinParameter that JoinsProxy looked up by alias. Every join condition this
        ''' clause manages is stored in that parameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name straight to the joined table's result-column list on the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Clears the stored conditions and the cached properties together, so a cached property
        ''' never returns a condition that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_aipc_J = Nothing
            _PorcPis_aipc_J = Nothing
            _PorcCofins_aipc_J = Nothing
            _NumSTPis_aipc_J = Nothing
            _NumSTCofins_aipc_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns an existing condition when the computed name is already a key. In that case the
        ''' Operand argument is ignored, because it only applies to a newly created condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _AplicacaoInsumoPisCofins.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinCondition As JoinCondition

            Dim name As String
            ' Without a source clause the key is the bare column name, the same key the tear-off
            ' uses. AddJoinCondition(Nothing, Parameters.Num_aipc) and the Num_aipc property
            ' therefore share one entry. With a source clause aliased A the key becomes
            ' "[A].[Num_aipc]".
            If FromJoinClause Is Nothing Then
                name = ColumnParameter.Name.Replace("@", "")
            Else
                name = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(name) Then
                joinCondition = _joinparameter.JoinConditions(name)
            Else
                joinCondition = New JoinCondition(name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance, and JoinsProxy.Item returns a new instance on every
        ''' call. The tear-off still finds the condition already stored in the JoinParameter, so no
        ''' duplicate is added.
        ''' </summary>
        Public ReadOnly Property Num_aipc() As JoinCondition
            Get
                If _Num_aipc_J Is Nothing Then
                    _Num_aipc_J = TearOff.Num_aipc
                End If
                Return _Num_aipc_J
            End Get

        End Property

        Public ReadOnly Property PorcPis_aipc() As JoinCondition
            Get
                If _PorcPis_aipc_J Is Nothing Then
                    _PorcPis_aipc_J = TearOff.PorcPis_aipc
                End If
                Return _PorcPis_aipc_J
            End Get

        End Property

        Public ReadOnly Property PorcCofins_aipc() As JoinCondition
            Get
                If _PorcCofins_aipc_J Is Nothing Then
                    _PorcCofins_aipc_J = TearOff.PorcCofins_aipc
                End If
                Return _PorcCofins_aipc_J
            End Get

        End Property

        Public ReadOnly Property NumSTPis_aipc() As JoinCondition
            Get
                If _NumSTPis_aipc_J Is Nothing Then
                    _NumSTPis_aipc_J = TearOff.NumSTPis_aipc
                End If
                Return _NumSTPis_aipc_J
            End Get

        End Property

        Public ReadOnly Property NumSTCofins_aipc() As JoinCondition
            Get
                If _NumSTCofins_aipc_J Is Nothing Then
                    _NumSTCofins_aipc_J = TearOff.NumSTCofins_aipc
                End If
                Return _NumSTCofins_aipc_J
            End Get

        End Property


        Private _Num_aipc_J As JoinCondition = Nothing
        Private _PorcPis_aipc_J As JoinCondition = Nothing
        Private _PorcCofins_aipc_J As JoinCondition = Nothing
        Private _NumSTPis_aipc_J As JoinCondition = Nothing
        Private _NumSTCofins_aipc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aipc() As JoinCondition
                Get
                    ' Assigning to the property name sets the getter's return value, and both
                    ' branches assign it. A new condition carries the table name
                    ' "AplicacaoInsumoPisCofins", whereas AddJoinCondition passes Nothing there.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_aipc) Then
                        Num_aipc = Me._clause.JoinConditions(ColumnNames.Num_aipc)
                    Else
                        Num_aipc = New JoinCondition(ColumnNames.Num_aipc, Parameters.Num_aipc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoInsumoPisCofins")
                        Me._clause.AddJoinCondition(Num_aipc)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcPis_aipc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcPis_aipc) Then
                        PorcPis_aipc = Me._clause.JoinConditions(ColumnNames.PorcPis_aipc)
                    Else
                        PorcPis_aipc = New JoinCondition(ColumnNames.PorcPis_aipc, Parameters.PorcPis_aipc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoInsumoPisCofins")
                        Me._clause.AddJoinCondition(PorcPis_aipc)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcCofins_aipc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcCofins_aipc) Then
                        PorcCofins_aipc = Me._clause.JoinConditions(ColumnNames.PorcCofins_aipc)
                    Else
                        PorcCofins_aipc = New JoinCondition(ColumnNames.PorcCofins_aipc, Parameters.PorcCofins_aipc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoInsumoPisCofins")
                        Me._clause.AddJoinCondition(PorcCofins_aipc)
                    End If
                End Get
            End Property

            Public ReadOnly Property NumSTPis_aipc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSTPis_aipc) Then
                        NumSTPis_aipc = Me._clause.JoinConditions(ColumnNames.NumSTPis_aipc)
                    Else
                        NumSTPis_aipc = New JoinCondition(ColumnNames.NumSTPis_aipc, Parameters.NumSTPis_aipc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoInsumoPisCofins")
                        Me._clause.AddJoinCondition(NumSTPis_aipc)
                    End If
                End Get
            End Property

            Public ReadOnly Property NumSTCofins_aipc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSTCofins_aipc) Then
                        NumSTCofins_aipc = Me._clause.JoinConditions(ColumnNames.NumSTCofins_aipc)
                    Else
                        NumSTCofins_aipc = New JoinCondition(ColumnNames.NumSTCofins_aipc, Parameters.NumSTCofins_aipc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoInsumoPisCofins")
                        Me._clause.AddJoinCondition(NumSTCofins_aipc)
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not registered, so callers must check the result. A
        ''' known alias gets a new wrapper on every call.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As _AplicacaoInsumoPisCofins.JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New _AplicacaoInsumoPisCofins.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property


    End Class

#End Region

End Class
