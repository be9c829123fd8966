' Maps the LogUsoSistema table onto a cursor-based entity built on SqlClientEntity. Typed
' properties read and write the current row's columns, and the string-typed s_ twins turn empty
' strings into nulls. LogUsoSistemaInfo objects carry a row in and out through AddNew, Insert,
' Alter, Delete and GetInfoData, and Insert, Alter and the info-based AddNew first run a not-null
' check on five columns. The Parameters class supplies the column names, SQL types and sizes that
' the insert, update and delete commands and the where and aggregate parameters are built from.
' Where and Aggregate are created lazily per entity, and they register parameters on the entity's
' Query as their column properties are read.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work through a derived class. Every column property acts on
''' whichever row the inherited cursor currently points at, so the cursor position decides which
''' record is read or written.
''' </summary>
Public MustInherit Class _LogUsoSistema
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property getter and setter hands its slot to
    ''' GetField together with the matching column-name constant.
    ''' </summary>
    Private fields As _LogUsoSistema.MyFields = New _LogUsoSistema.MyFields
    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called, then that one instance is reused for the
    ''' life of the entity.
    ''' </summary>
    Private m_ColumnNames As _LogUsoSistema.LogUsoSistemaColumnNames

    Public Sub New()
        ' QuerySource is the table name that LoadAll selects from, that the insert and delete
        ' statements target, and that every where parameter is registered against.
        Me.QuerySource = "LogUsoSistema"
    End Sub

    ''' <summary>
    ''' The plain overload only delegates to the base. The overload that takes a LogUsoSistemaInfo
    ''' validates the info and fills the row from it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Runs SELECT * over the whole table with no parameters, as plain text. For example it runs
    ''' "SELECT * FROM LogUsoSistema". The Boolean returned is whatever the base LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Lazily creates the COM-visible column-name holder, so repeated calls return the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As _LogUsoSistema.LogUsoSistemaColumnNames
        If (Me.m_ColumnNames Is Nothing) Then
            Me.m_ColumnNames = New _LogUsoSistema.LogUsoSistemaColumnNames
        End If
        Return CType(Me.m_ColumnNames, _LogUsoSistema.LogUsoSistemaColumnNames)
    End Function

    ''' <summary>
    ''' Each typed property reads or writes the current row through GetField, using this entity's
    ''' cached Field slot and the column-name constant. The Get and Set helpers that are paired with
    ''' each column's CLR type do the conversion.
    ''' </summary>
    Public Overridable Property Modulo_lus() As System.String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.Modulo_lus, ColumnNames.Modulo_lus))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(MyBase.GetField(Me.fields.Modulo_lus, ColumnNames.Modulo_lus), Value)
        End Set
    End Property

    Public Overridable Property Usuario_lus() As System.String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.Usuario_lus, ColumnNames.Usuario_lus))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(MyBase.GetField(Me.fields.Usuario_lus, ColumnNames.Usuario_lus), Value)
        End Set
    End Property

    Public Overridable Property Data_lus() As System.DateTime
        Get
            Return Me.GetDateTime(MyBase.GetField(Me.fields.Data_lus, ColumnNames.Data_lus))
        End Get
        Set(ByVal Value As System.DateTime)
            Me.SetDateTime(MyBase.GetField(Me.fields.Data_lus, ColumnNames.Data_lus), Value)
        End Set
    End Property

    Public Overridable Property Telarecurso_lus() As System.String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.Telarecurso_lus, ColumnNames.Telarecurso_lus))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(MyBase.GetField(Me.fields.Telarecurso_lus, ColumnNames.Telarecurso_lus), Value)
        End Set
    End Property

    Public Overridable Property Detalhe_lus() As System.String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.Detalhe_lus, ColumnNames.Detalhe_lus))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(MyBase.GetField(Me.fields.Detalhe_lus, ColumnNames.Detalhe_lus), Value)
        End Set
    End Property

    ''' <summary>
    ''' Qtdeuso_lus is an Int16, which matches the SmallInt parameter declared for it in Parameters.
    ''' </summary>
    Public Overridable Property Qtdeuso_lus() As System.Int16
        Get
            Return Me.GetShort(MyBase.GetField(Me.fields.Qtdeuso_lus, ColumnNames.Qtdeuso_lus))
        End Get
        Set(ByVal Value As System.Int16)
            Me.SetShort(MyBase.GetField(Me.fields.Qtdeuso_lus, ColumnNames.Qtdeuso_lus), Value)
        End Set
    End Property

    ''' <summary>
    ''' BancoTipoProducao_lus maps to a Bit parameter. AddNew and GetInfoData check this column for
    ''' null before they copy it.
    ''' </summary>
    Public Overridable Property BancoTipoProducao_lus() As System.Boolean
        Get
            Return Me.GetBoolean(MyBase.GetField(Me.fields.BancoTipoProducao_lus, ColumnNames.BancoTipoProducao_lus))
        End Get
        Set(ByVal Value As System.Boolean)
            Me.SetBoolean(MyBase.GetField(Me.fields.BancoTipoProducao_lus, ColumnNames.BancoTipoProducao_lus), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties are string views of the typed columns. A null column reads back as
    ''' String.Empty, and a non-empty value is parsed by the base's SetXAsString helper before it
    ''' goes through the typed setter.
    ''' </summary>
    Public Overridable Property s_Modulo_lus() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Modulo_lus) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Modulo_lus, ColumnNames.Modulo_lus))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' In VB, "" = Nothing evaluates True, so assigning either an empty string or Nothing
            ' stores a database null instead of parsing the value.
            If ("" = Value) Then
                MyBase.SetColumnNull(ColumnNames.Modulo_lus)
            Else
                Me.Modulo_lus = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usuario_lus() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Usuario_lus) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usuario_lus, ColumnNames.Usuario_lus))
            End If
        End Get
        Set(ByVal Value As System.String)
            If ("" = Value) Then
                MyBase.SetColumnNull(ColumnNames.Usuario_lus)
            Else
                Me.Usuario_lus = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A non-empty value is converted by SetDateTimeAsString and then stored through Data_lus.
    ''' Reading a null column gives String.Empty, not a formatted date.
    ''' </summary>
    Public Overridable Property s_Data_lus() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Data_lus) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_lus, ColumnNames.Data_lus))
            End If
        End Get
        Set(ByVal Value As System.String)
            If ("" = Value) Then
                MyBase.SetColumnNull(ColumnNames.Data_lus)
            Else
                Me.Data_lus = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Telarecurso_lus() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Telarecurso_lus) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Telarecurso_lus, ColumnNames.Telarecurso_lus))
            End If
        End Get
        Set(ByVal Value As System.String)
            If ("" = Value) Then
                MyBase.SetColumnNull(ColumnNames.Telarecurso_lus)
            Else
                Me.Telarecurso_lus = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Detalhe_lus() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Detalhe_lus) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Detalhe_lus, ColumnNames.Detalhe_lus))
            End If
        End Get
        Set(ByVal Value As System.String)
            If ("" = Value) Then
                MyBase.SetColumnNull(ColumnNames.Detalhe_lus)
            Else
                Me.Detalhe_lus = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "12" passes through SetShortAsString and then the Qtdeuso_lus setter as
    ''' the Int16 value 12, while assigning "" leaves the column null.
    ''' </summary>
    Public Overridable Property s_Qtdeuso_lus() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtdeuso_lus) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Qtdeuso_lus, ColumnNames.Qtdeuso_lus))
            End If
        End Get
        Set(ByVal Value As System.String)
            If ("" = Value) Then
                MyBase.SetColumnNull(ColumnNames.Qtdeuso_lus)
            Else
                Me.Qtdeuso_lus = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BancoTipoProducao_lus() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.BancoTipoProducao_lus) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.BancoTipoProducao_lus, ColumnNames.BancoTipoProducao_lus))
            End If
        End Get
        Set(ByVal Value As System.String)
            If ("" = Value) Then
                MyBase.SetColumnNull(ColumnNames.BancoTipoProducao_lus)
            Else
                Me.BancoTipoProducao_lus = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until Where is first read, and from then on the same clause object, bound to
    ''' this entity, is returned.
    ''' </summary>
    Private m_Where As _LogUsoSistema.WhereClause = Nothing
    Public ReadOnly Property Where() As _LogUsoSistema.WhereClause
        Get
            If (Me.m_Where Is Nothing) Then
                Me.m_Where = New _LogUsoSistema.WhereClause(Me)
            End If
            Return Me.m_Where
        End Get
    End Property

    ''' <summary>
    ''' Created lazily on the first read of Aggregate and bound to this entity, like m_Where.
    ''' </summary>
    Private m_Aggregate As _LogUsoSistema.AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As _LogUsoSistema.AggregateClause
        Get
            If (Me.m_Aggregate Is Nothing) Then
                Me.m_Aggregate = New _LogUsoSistema.AggregateClause(Me)
            End If
            Return Me.m_Aggregate
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the same parameter list that CreateParameters appends. With
    ''' the seven columns the text is INSERT INTO [LogUsoSistema]
    ''' ([Modulo_lus],...,[BancoTipoProducao_lus]) VALUES (?,?,?,?,?,?,?), one ? per parameter and
    ''' in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim c As Command = New Command
        Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim values As System.Text.StringBuilder = New System.Text.StringBuilder
        c.CommandType = CommandType.Text


        CreateParameters(c)

        ' Each column name comes from its parameter name with the @ removed, so a parameter's name
        ' has to be "@" followed by the exact column name.
        For Each p As Parameter In c.Parameters
            sql.Append("[")
            sql.Append(p.Name.Replace("@", ""))
            sql.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. CreateParameters
        ' always appends seven parameters, so neither builder is empty when it is trimmed.
        c.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                            QuerySource, _
                            sql.ToString(0, sql.Length - 1), _
                            values.ToString(0, values.Length - 1))
        Return c

    End Function

    ''' <summary>
    ''' Uses the same seven parameters, in the same order, as the insert. The statement text itself
    ''' comes from the base's GetSQLUpdate, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim c As Command = New Command

        c.CommandType = CommandType.Text

        CreateParameters(c)

        c.CommandText = GetSQLUpdate(c.Parameters)

        Return c
    End Function

    ''' <summary>
    ''' The delete text starts with whatever CriaDeclaracaoParametros returns for the new command.
    ''' The DELETE statement is appended after it, filtered by the primary-key condition from the
    ''' base.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sb As New System.Text.StringBuilder
        Dim c As New Command

        c.CommandType = CommandType.Text
        c.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(c)

        c.CommandText = c.CommandText + "DELETE FROM [" + QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return c
    End Function


    ''' <summary>
    ''' Appends the seven parameters in a fixed order. GetInsertCommand derives both its column list
    ''' and its placeholder count from this order, so any column added here also appears in the
    ''' insert.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Modulo_lus)
        cmd.Parameters.Append(Parameters.Usuario_lus)
        cmd.Parameters.Append(Parameters.Data_lus)
        cmd.Parameters.Append(Parameters.Telarecurso_lus)
        cmd.Parameters.Append(Parameters.Detalhe_lus)
        cmd.Parameters.Append(Parameters.Qtdeuso_lus)
        cmd.Parameters.Append(Parameters.BancoTipoProducao_lus)

    End Sub


    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so each call costs one MoveNext per
    ''' row skipped. An Index of 0 or less lands on the first row. An Index of 2 rewinds and
    ''' moves twice, landing on the third row. An Index at or past RowCount moves RowCount - 1
    ''' times, which steps to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' On an empty set, any Index of 0 or more takes this branch, and the loop 0 To -2 runs
        ' zero times, so only the rewind happens. A negative Index on an empty set falls to the
        ' Index <= 0 branch, which also only rewinds.
        If (Index >= (MyBase.RowCount)) Then

            MyBase.Rewind()
            ' Example: with RowCount 5 and Index 9, counter runs from 0 to 3, so there are four
            ' MoveNext calls from the first row and the cursor ends on the fifth row.
            For counter As Integer = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next

        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Example: with Index 3 and RowCount 10, counter runs 0, 1, 2, giving three moves from
            ' the first row, which lands on the fourth row.
            For counter As Integer = 0 To (Index - 1)
                MyBase.MoveNext()
            Next

        End If
    End Sub

    ''' <summary>
    ''' Currently the only check is the not-null pass. Insert, Alter and the info-based AddNew all
    ''' call this method before touching the base.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLogUsoSistemaInfo As LogUsoSistemaInfo)

        Try
            ValidaDadosNotNull(objLogUsoSistemaInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' All five reference and date checks run before anything is thrown, so one exception names
    ''' every missing field. Qtdeuso_lus and BancoTipoProducao_lus are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objLogUsoSistemaInfo As LogUsoSistemaInfo)

        Dim listacamposnull As String = ""

        Try


            If objLogUsoSistemaInfo.Modulo_lus Is Nothing Then
                listacamposnull = listacamposnull & "Modulo_lus" & ","
            End If
            If objLogUsoSistemaInfo.Usuario_lus Is Nothing Then
                listacamposnull = listacamposnull & "Usuario_lus" & ","
            End If
            ' A date equal to the value CDate returns for the midnight-only time string is counted
            ' as missing, the same way a Nothing string is.
            If objLogUsoSistemaInfo.Data_lus = CDate("#12:00:00 AM#") Then
                listacamposnull = listacamposnull & "Data_lus" & ","
            End If
            If objLogUsoSistemaInfo.Telarecurso_lus Is Nothing Then
                listacamposnull = listacamposnull & "Telarecurso_lus" & ","
            End If
            If objLogUsoSistemaInfo.Detalhe_lus Is Nothing Then
                listacamposnull = listacamposnull & "Detalhe_lus" & ","
            End If
            ' Example: if Modulo_lus and Detalhe_lus are Nothing, the list is
            ' "Modulo_lus,Detalhe_lus," with its trailing comma, and it is passed as the second
            ' argument of ExceptionValoresInvalidos.
            If listacamposnull <> "" Then
                Throw New ExceptionValoresInvalidos("", listacamposnull)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Acts as an upsert on the rows already loaded. If the info's primary key matches a loaded
    ''' row, that row is overwritten in place. If not, a new row is added, and then every column is
    ''' copied from the info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLogUsoSistemaInfo As LogUsoSistemaInfo)

        Try

            ValidaDados(objLogUsoSistemaInfo)


            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If MyBase.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' FindByPrimaryKey positions the view. EOF afterwards means no loaded row has this
                ' key, so a new row is appended. Otherwise the assignments below overwrite the row
                ' that was found.
                MyBase.FindByPrimaryKey(objLogUsoSistemaInfo)
                If DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            End If

            Modulo_lus = objLogUsoSistemaInfo.Modulo_lus

            Usuario_lus = objLogUsoSistemaInfo.Usuario_lus

            Data_lus = objLogUsoSistemaInfo.Data_lus

            Telarecurso_lus = objLogUsoSistemaInfo.Telarecurso_lus

            Detalhe_lus = objLogUsoSistemaInfo.Detalhe_lus

            Qtdeuso_lus = objLogUsoSistemaInfo.Qtdeuso_lus

            ' A null BancoTipoProducao_lus in the info is carried over as a null on this row,
            ' rather than being read as a Boolean.
            If objLogUsoSistemaInfo.IsColumnNull(objLogUsoSistemaInfo.ColumnNames().BancoTipoProducao_lus) Then
                MyBase.SetColumnNull(objLogUsoSistemaInfo.ColumnNames().BancoTipoProducao_lus)
            Else
                BancoTipoProducao_lus = objLogUsoSistemaInfo.BancoTipoProducao_lus
            End If


        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an info that is missing any of the five required fields raises
    ''' ExceptionValoresInvalidos and MyBase.Insert is never called.
    ''' </summary>
    Public Sub Insert(ByVal objLogUsoSistemaInfo As LogUsoSistemaInfo)

        Try

            ValidaDados(objLogUsoSistemaInfo)
            MyBase.Insert(objLogUsoSistemaInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Goes through the same not-null validation as Insert, then passes the info to the base's
    ''' Alter.
    ''' </summary>
    Public Sub Alter(ByVal objLogUsoSistemaInfo As LogUsoSistemaInfo)

        Try

            ValidaDados(objLogUsoSistemaInfo)
            MyBase.Alter(objLogUsoSistemaInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' If the cursor is on BOF or EOF, GetInfoData returns a blank info, and that blank info is
    ''' what gets passed on for deletion.
    ''' </summary>
    Public Sub Delete()

        Try

            ' The parameterless overload hands a snapshot of the current row to the overload below.
            Dim objLogUsoSistemaInfo As LogUsoSistemaInfo = GetInfoData()

            Delete(objLogUsoSistemaInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base first, then also drops the matching row from the loaded view if one
    ''' is present. No validation runs on this path.
    ''' </summary>
    Public Sub Delete(ByVal objLogUsoSistemaInfo As LogUsoSistemaInfo)

        Dim objLogUsoSistema As LogUsoSistema

        objLogUsoSistema = New LogUsoSistema

        Try

            ' The base delete runs before the loaded view is touched. If it throws, the exception
            ' is rethrown and the in-memory row is left as it was.
            MyBase.Delete(objLogUsoSistemaInfo)

            ' Nothing is loaded, so there is no in-memory copy to remove.
            If MyBase.RowCount <> 0 Then
                ' The search below moves the cursor, so the current position and filter are stored
                ' first and put back after the row is removed.
                MyBase.ArmazenarPosicaoEFiltro()

                MyBase.FindByPrimaryKey(objLogUsoSistemaInfo)

                ' Only a row found by its key is deleted and then accepted, so only that row
                ' changes and the rest of the view is left pending as it was.
                If DefaultView.EOF = False Then
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Function GetInfoData() As LogUsoSistemaInfo

        Dim objLogUsoSistemaInfo As LogUsoSistemaInfo = New LogUsoSistemaInfo

        ' Fields are copied only when there is a current row, that is, when neither BOF nor
        ' EOF is true. Otherwise a blank info is returned.
        If (DefaultView.EOF = False) AndAlso (DefaultView.BOF = False) Then

            objLogUsoSistemaInfo.Modulo_lus = Me.Modulo_lus
            objLogUsoSistemaInfo.Usuario_lus = Me.Usuario_lus
            objLogUsoSistemaInfo.Data_lus = Me.Data_lus
            objLogUsoSistemaInfo.Telarecurso_lus = Me.Telarecurso_lus
            objLogUsoSistemaInfo.Detalhe_lus = Me.Detalhe_lus
            objLogUsoSistemaInfo.Qtdeuso_lus = Me.Qtdeuso_lus
            ' When the column is null, the info keeps its own default for BancoTipoProducao_lus,
            ' and no Boolean is read from the row.
            If Not MyBase.IsColumnNull(ColumnNames.BancoTipoProducao_lus) Then
                objLogUsoSistemaInfo.BancoTipoProducao_lus = BancoTipoProducao_lus
            End If
        End If

        Return objLogUsoSistemaInfo

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access, so every command and every where or
    ''' aggregate parameter gets the result of its own call. The name, SQL type and size are fixed
    ''' per column.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Modulo_lus() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Modulo_lus", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_lus() As Parameter
            Get
                ' Usuario_lus is declared as VarChar with size 8. Modulo_lus uses 50, and
                ' Telarecurso_lus and Detalhe_lus use 300.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Usuario_lus", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Data_lus() As Parameter
            Get
                ' Fixed-size types such as DateTime, SmallInt and Bit are passed a size of 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_lus", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Telarecurso_lus() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Telarecurso_lus", SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property Detalhe_lus() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Detalhe_lus", SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property Qtdeuso_lus() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtdeuso_lus", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BancoTipoProducao_lus() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BancoTipoProducao_lus", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Exposes the same names as the ColumnNames constants, but as instance properties on a COM
    ''' class. The constants class is marked ComVisible(False), so COM callers read the names
    ''' through this class instead.
    ''' </summary>
    <ComClass()> Public Class LogUsoSistemaColumnNames

        Public ReadOnly Property Modulo_lus() As System.String
            Get
                Return ColumnNames.Modulo_lus
            End Get
        End Property

        Public ReadOnly Property Usuario_lus() As System.String
            Get
                Return ColumnNames.Usuario_lus
            End Get
        End Property

        Public ReadOnly Property Data_lus() As System.String
            Get
                Return ColumnNames.Data_lus
            End Get
        End Property

        Public ReadOnly Property Telarecurso_lus() As System.String
            Get
                Return ColumnNames.Telarecurso_lus
            End Get
        End Property

        Public ReadOnly Property Detalhe_lus() As System.String
            Get
                Return ColumnNames.Detalhe_lus
            End Get
        End Property

        Public ReadOnly Property Qtdeuso_lus() As System.String
            Get
                Return ColumnNames.Qtdeuso_lus
            End Get
        End Property

        Public ReadOnly Property BancoTipoProducao_lus() As System.String
            Get
                Return ColumnNames.BancoTipoProducao_lus
            End Get
        End Property
    End Class
    ''' <summary>
    ''' The column names in the form the base methods expect. Every property, parameter lookup and
    ''' where or aggregate parameter refers to these constants.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Modulo_lus As System.String = "Modulo_lus"
        Public Const Usuario_lus As System.String = "Usuario_lus"
        Public Const Data_lus As System.String = "Data_lus"
        Public Const Telarecurso_lus As System.String = "Telarecurso_lus"
        Public Const Detalhe_lus As System.String = "Detalhe_lus"
        Public Const Qtdeuso_lus As System.String = "Qtdeuso_lus"
        Public Const BancoTipoProducao_lus As System.String = "BancoTipoProducao_lus"

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' A private holder with one Field slot for each column. It has no logic and only keeps the
    ''' Field objects that GetField is given.
    ''' </summary>
    Private Class MyFields

        Private _Modulo_lus As UAUADODB.Field
        Public Property Modulo_lus() As UAUADODB.Field
            Get
                Return Me._Modulo_lus
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Modulo_lus = Value
            End Set
        End Property
        Private _Usuario_lus As UAUADODB.Field
        Public Property Usuario_lus() As UAUADODB.Field
            Get
                Return Me._Usuario_lus
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Usuario_lus = Value
            End Set
        End Property
        Private _Data_lus As UAUADODB.Field
        Public Property Data_lus() As UAUADODB.Field
            Get
                Return Me._Data_lus
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Data_lus = Value
            End Set
        End Property
        Private _Telarecurso_lus As UAUADODB.Field
        Public Property Telarecurso_lus() As UAUADODB.Field
            Get
                Return Me._Telarecurso_lus
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Telarecurso_lus = Value
            End Set
        End Property
        Private _Detalhe_lus As UAUADODB.Field
        Public Property Detalhe_lus() As UAUADODB.Field
            Get
                Return Me._Detalhe_lus
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Detalhe_lus = Value
            End Set
        End Property
        Private _Qtdeuso_lus As UAUADODB.Field
        Public Property Qtdeuso_lus() As UAUADODB.Field
            Get
                Return Me._Qtdeuso_lus
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Qtdeuso_lus = Value
            End Set
        End Property
        Private _BancoTipoProducao_lus As UAUADODB.Field
        Public Property BancoTipoProducao_lus() As UAUADODB.Field
            Get
                Return Me._BancoTipoProducao_lus
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._BancoTipoProducao_lus = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property creates and registers
    ''' its parameter once and caches it until WhereClauseReset is called.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As _LogUsoSistema.WhereClause.TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New _LogUsoSistema.WhereClause.TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read goes through TearOff, which registers a new parameter. Later reads return
        ''' the cached one, so repeated access does not add a second filter on the same column.
        ''' </summary>
        Public ReadOnly Property Modulo_lus() As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._Modulo_lus_W Is Nothing) Then
                    _Modulo_lus_W = TearOff.Modulo_lus
                End If
                Return Me._Modulo_lus_W
            End Get
        End Property

        Public ReadOnly Property Usuario_lus() As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._Usuario_lus_W Is Nothing) Then
                    _Usuario_lus_W = TearOff.Usuario_lus
                End If
                Return Me._Usuario_lus_W
            End Get
        End Property

        Public ReadOnly Property Data_lus() As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._Data_lus_W Is Nothing) Then
                    _Data_lus_W = TearOff.Data_lus
                End If
                Return Me._Data_lus_W
            End Get
        End Property

        Public ReadOnly Property Telarecurso_lus() As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._Telarecurso_lus_W Is Nothing) Then
                    _Telarecurso_lus_W = TearOff.Telarecurso_lus
                End If
                Return Me._Telarecurso_lus_W
            End Get
        End Property

        Public ReadOnly Property Detalhe_lus() As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._Detalhe_lus_W Is Nothing) Then
                    _Detalhe_lus_W = TearOff.Detalhe_lus
                End If
                Return Me._Detalhe_lus_W
            End Get
        End Property

        Public ReadOnly Property Qtdeuso_lus() As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._Qtdeuso_lus_W Is Nothing) Then
                    _Qtdeuso_lus_W = TearOff.Qtdeuso_lus
                End If
                Return Me._Qtdeuso_lus_W
            End Get
        End Property

        Public ReadOnly Property BancoTipoProducao_lus() As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._BancoTipoProducao_lus_W Is Nothing) Then
                    _BancoTipoProducao_lus_W = TearOff.BancoTipoProducao_lus
                End If
                Return Me._BancoTipoProducao_lus_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list. The next read of a
        ''' column property then registers a fresh parameter instead of reusing a flushed one.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Modulo_lus_W = Nothing
            Me._Usuario_lus_W = Nothing
            Me._Data_lus_W = Nothing
            Me._Telarecurso_lus_W = Nothing
            Me._Detalhe_lus_W = Nothing
            Me._Qtdeuso_lus_W = Nothing
            Me._BancoTipoProducao_lus_W = Nothing
            ' The caches are cleared first. If this flush were left out, the Query would keep the
            ' old filters while the properties handed out new ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Modulo_lus_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Usuario_lus_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Data_lus_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Telarecurso_lus_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Detalhe_lus_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Qtdeuso_lus_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _BancoTipoProducao_lus_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As _LogUsoSistema.WhereClause.TearOffWhereParameter
        ''' <summary>
        ''' Unlike the cached properties on WhereClause, every read here builds and registers a new
        ''' parameter. This lets a caller filter on the same column more than once.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Modulo_lus() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The parameter defaults to Operand.Equal and is registered under the entity's
                    ' QuerySource, so it applies to the LogUsoSistema table.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Modulo_lus, Parameters.Modulo_lus, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usuario_lus() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Usuario_lus, Parameters.Usuario_lus, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_lus() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Data_lus, Parameters.Data_lus, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Telarecurso_lus() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Telarecurso_lus, Parameters.Telarecurso_lus, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Detalhe_lus() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Detalhe_lus, Parameters.Detalhe_lus, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtdeuso_lus() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Qtdeuso_lus, Parameters.Qtdeuso_lus, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoTipoProducao_lus() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.BancoTipoProducao_lus, Parameters.BancoTipoProducao_lus, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As _LogUsoSistema.WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' The same lazy, cache-once pattern as WhereClause, but for aggregate parameters, which are
    ''' registered with AddAggregateParameter without a table name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As _LogUsoSistema.AggregateClause.TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New _LogUsoSistema.AggregateClause.TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate parameter through TearOff. Later reads return the
        ''' cached one until AggregateClauseReset is called.
        ''' </summary>
        Public ReadOnly Property Modulo_lus() As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._Modulo_lus_W Is Nothing) Then
                    _Modulo_lus_W = TearOff.Modulo_lus
                End If
                Return Me._Modulo_lus_W
            End Get
        End Property

        Public ReadOnly Property Usuario_lus() As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._Usuario_lus_W Is Nothing) Then
                    _Usuario_lus_W = TearOff.Usuario_lus
                End If
                Return Me._Usuario_lus_W
            End Get
        End Property

        Public ReadOnly Property Data_lus() As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._Data_lus_W Is Nothing) Then
                    _Data_lus_W = TearOff.Data_lus
                End If
                Return Me._Data_lus_W
            End Get
        End Property

        Public ReadOnly Property Telarecurso_lus() As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._Telarecurso_lus_W Is Nothing) Then
                    _Telarecurso_lus_W = TearOff.Telarecurso_lus
                End If
                Return Me._Telarecurso_lus_W
            End Get
        End Property

        Public ReadOnly Property Detalhe_lus() As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._Detalhe_lus_W Is Nothing) Then
                    _Detalhe_lus_W = TearOff.Detalhe_lus
                End If
                Return Me._Detalhe_lus_W
            End Get
        End Property

        Public ReadOnly Property Qtdeuso_lus() As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._Qtdeuso_lus_W Is Nothing) Then
                    _Qtdeuso_lus_W = TearOff.Qtdeuso_lus
                End If
                Return Me._Qtdeuso_lus_W
            End Get
        End Property

        Public ReadOnly Property BancoTipoProducao_lus() As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._BancoTipoProducao_lus_W Is Nothing) Then
                    _BancoTipoProducao_lus_W = TearOff.BancoTipoProducao_lus
                End If
                Return Me._BancoTipoProducao_lus_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all seven cached aggregate parameters and flushes them from the Query, so the
        ''' next column read registers new ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Modulo_lus_W = Nothing
            Me._Usuario_lus_W = Nothing
            Me._Data_lus_W = Nothing
            Me._Telarecurso_lus_W = Nothing
            Me._Detalhe_lus_W = Nothing
            Me._Qtdeuso_lus_W = Nothing
            Me._BancoTipoProducao_lus_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Modulo_lus_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Usuario_lus_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Data_lus_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Telarecurso_lus_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Detalhe_lus_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Qtdeuso_lus_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _BancoTipoProducao_lus_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As _LogUsoSistema.AggregateClause.TearOffAggregateParameter
        ''' <summary>
        ''' Each read builds a new AggregateParameter from the column name and its Parameters entry
        ''' and adds it to the Query. It caches nothing.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Modulo_lus() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Only the column name and parameter are supplied. The table comes from the
                    ' entity's Query, because no QuerySource is passed here, unlike the where
                    ' parameters.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Modulo_lus, Parameters.Modulo_lus)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usuario_lus() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Usuario_lus, Parameters.Usuario_lus)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_lus() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Data_lus, Parameters.Data_lus)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Telarecurso_lus() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Telarecurso_lus, Parameters.Telarecurso_lus)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Detalhe_lus() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Detalhe_lus, Parameters.Detalhe_lus)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtdeuso_lus() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Qtdeuso_lus, Parameters.Qtdeuso_lus)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoTipoProducao_lus() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.BancoTipoProducao_lus, Parameters.BancoTipoProducao_lus)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As _LogUsoSistema.AggregateClause
        End Class
    End Class
#End Region

End Class
