' Maps one database table, named by QuerySource, onto an ADO-style recordset entity whose loading
' and saving are done by the Talledex DAL base class. Typed properties read and write the columns
' of the current row, and the insert, update and delete commands built here supply the SQL for
' saves. The key is the pair NumCger_ccta plus TipoAtendimento_ccta, and that pair drives loading
' by key, deleting and the AddNew add-or-update. Info-object methods validate required fields
' first, then delegate to the base class; deletes also drop the matching row from the loaded
' recordset. Nested Where, Aggregate and Join clause classes add parameters to the entity's shared
' Query object, caching one per column so repeated reads don't add duplicates.
Imports System

Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' MustInherit, so instances come from a derived class, such as the CategComentTipoAtendimento that
''' Delete creates; every statement built below reads its table name from QuerySource.
''' </summary>
Public MustInherit Class _CategComentTipoAtendimento
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource must hold the table name before any load, command or where parameter is
        ' built, because all of them read it from here.
        Me.QuerySource = "CategComentTipoAtendimento"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every column of every row with no filter, so parameters stays Nothing and the text
    ''' is run as a plain command; LoadFromSql's result is returned unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching the two-column key. Both values are bound as named parameters, the
    ''' declaration text from CriaDeclaracaoParametros goes before the SELECT, and the key condition
    ''' text comes from the base GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCger_ccta As String, ByVal TipoAtendimento_ccta As Byte) As Boolean
        Dim parameters As ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim wh As String = ""

        parameters.Add(_CategComentTipoAtendimento.Parameters.NumCger_ccta, NumCger_ccta)
        parameters.Add(_CategComentTipoAtendimento.Parameters.TipoAtendimento_ccta, TipoAtendimento_ccta)

        Dim stringParameters As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        Dim querySql As String

        ' wh is still empty here, so querySql ends in "WHERE "; the key condition is appended only
        ' in the LoadFromSql call below, which gives the declarations, then SELECT * FROM
        ' [CategComentTipoAtendimento] WHERE and the base key text.
        querySql = stringParameters + "SELECT * FROM [" & Me.QuerySource + "] WHERE " + wh

        wh = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(querySql + wh, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on the first call and reused afterwards, so every caller of ColumnNamesCOM shares
    ''' one instance.
    ''' </summary>
    Private gl As CategComentTipoAtendimentoColumnNames
    Public Function ColumnNamesCOM() As CategComentTipoAtendimentoColumnNames
        If gl Is Nothing Then
            gl = New CategComentTipoAtendimentoColumnNames()
        End If
        Return gl
    End Function

#Region "Properties of Class"

    ''' <summary>
    ''' Each typed accessor passes its Field slot from fields and the column name to GetField, then
    ''' converts through the matching base getter or setter, acting on the recordset's current row.
    ''' </summary>
    Public Overridable Property NumCger_ccta() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumCger_ccta, "NumCger_ccta"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(MyBase.GetField(fields.NumCger_ccta, "NumCger_ccta"), Value)
        End Set
    End Property

    Public Overridable Property TipoAtendimento_ccta() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAtendimento_ccta, "TipoAtendimento_ccta"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(MyBase.GetField(fields.TipoAtendimento_ccta, "TipoAtendimento_ccta"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_ccta() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ccta, "DataCad_ccta"))
        End Get
        Set(ByVal Value As System.DateTime)
            Me.SetDateTime(MyBase.GetField(fields.DataCad_ccta, "DataCad_ccta"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ccta() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ccta, "UsrCad_ccta"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(MyBase.GetField(fields.UsrCad_ccta, "UsrCad_ccta"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties carry each column as text and map NULL to String.Empty both ways. Reading
    ''' a NULL column returns an empty string, and assigning an empty string sets the column to NULL
    ''' instead of storing an empty value. Any other text is converted by the base AsString helper
    ''' and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_NumCger_ccta() As String
        Get
            If Me.IsColumnNull("NumCger_ccta") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NumCger_ccta, "NumCger_ccta"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing Nothing with String.Empty using = is True, so assigning
            ' Nothing also sets the column to NULL.
            If String.Empty = Value Then
                Me.SetColumnNull("NumCger_ccta")
            Else
                Me.NumCger_ccta = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoAtendimento_ccta() As String
        Get
            If Me.IsColumnNull("TipoAtendimento_ccta") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAtendimento_ccta, "TipoAtendimento_ccta"))
            End If
        End Get
        Set(ByVal Value As String)
            ' For the byte column, "" makes the column NULL, while any other text is turned into a
            ' Byte by SetByteAsString before TipoAtendimento_ccta stores it.
            If String.Empty = Value Then
                Me.SetColumnNull("TipoAtendimento_ccta")
            Else
                Me.TipoAtendimento_ccta = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_ccta() As String
        Get
            If Me.IsColumnNull("DataCad_ccta") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ccta, "DataCad_ccta"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_ccta")
            Else
                ' Non-empty text is turned into a DateTime by SetDateTimeAsString, and the
                ' accepted text format is decided there.
                Me.DataCad_ccta = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ccta() As String
        Get
            If Me.IsColumnNull("UsrCad_ccta") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ccta, "UsrCad_ccta"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_ccta")
            Else
                Me.UsrCad_ccta = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    Private _whereClause As _CategComentTipoAtendimento.WhereClause = Nothing
    ''' <summary>
    ''' Built once and kept, so the conditions cached inside the WhereClause last across reads of
    ''' Where until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As _CategComentTipoAtendimento.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _CategComentTipoAtendimento.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    Private _aggregateClause As _CategComentTipoAtendimento.AggregateClause = Nothing

    ''' <summary>
    ''' Built once and kept, for the same reason as Where: cached aggregate parameters last until
    ''' AggregateClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _CategComentTipoAtendimento.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _CategComentTipoAtendimento.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds an INSERT that names every column from the parameter list, with one ? placeholder per
    ''' column, so column order and placeholder order always follow CreateParameters. With
    ''' QuerySource as set in the constructor, the text is INSERT INTO [CategComentTipoAtendimento]
    ''' ([NumCger_ccta],[TipoAtendimento_ccta],[DataCad_ccta],[UsrCad_ccta]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()

        Dim field As StringBuilder = New StringBuilder()
        Dim parameter As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            field.Append("[")
            ' Parameter names carry a leading @, which is stripped to give the column name, so
            ' @UsrCad_ccta becomes [UsrCad_ccta].
            field.Append(p.Name.Replace("@", ""))
            field.Append("],")
            parameter.Append("?,")
        Next

        'Remove a última virgula
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, field.ToString(0, field.Length - 1), parameter.ToString(0, parameter.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters as the insert, and the base GetSQLUpdate builds the statement
    ''' text from that collection, so both commands depend on the one list in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, matching GetPrimaryKeyFields. The declaration text
    ''' from CriaDeclaracaoParametros comes first, and the DELETE with the base key condition is
    ''' appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_CategComentTipoAtendimento.Parameters.NumCger_ccta)
        cmd.Parameters.Append(_CategComentTipoAtendimento.Parameters.TipoAtendimento_ccta)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd
    End Function


    ''' <summary>
    ''' The one list of columns shared by insert and update. A new column needs its parameter added
    ''' here and in Parameters, ColumnNames, MyFields and the typed properties together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_CategComentTipoAtendimento.Parameters.NumCger_ccta)
        cmd.Parameters.Append(_CategComentTipoAtendimento.Parameters.TipoAtendimento_ccta)
        cmd.Parameters.Append(_CategComentTipoAtendimento.Parameters.DataCad_ccta)
        cmd.Parameters.Append(_CategComentTipoAtendimento.Parameters.UsrCad_ccta)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' keyfields(1) declares an array with upper bound 1, so it holds exactly the two key
        ' names, in the same order as the key parameters in LoadByPrimaryKey and GetDeleteCommand.
        Dim keyfields(1) As String
        keyfields(0) = "NumCger_ccta"
        keyfields(1) = "TipoAtendimento_ccta"
        Return keyfields
    End Function

    ''' <summary>
    ''' Moves the recordset cursor to a zero-based row position by rewinding and stepping forward,
    ''' clamping values out of range. Index 2 rewinds and calls MoveNext twice, landing on the third
    ''' row; Index -1 or 0 stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount steps over every row, which leaves the cursor on the
        ' last row.
        If Index >= MyBase.RowCount() Then
            MyBase.Rewind()
            Dim _count As Integer = 0
            ' With 5 rows the loop runs from 0 to 3, which makes four MoveNext calls and ends on
            ' the fifth row.
            For _count = 0 To MyBase.RowCount() - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            Dim _count As Integer = 0
            For _count = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

#Region "_CategComentTipoAtendimentoJoinClause"
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created once and passed to Query.SetJoins at that moment, so joins added
    ''' through it later reach the query without being registered again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "Valida Campos"
    ''' <summary>
    ''' Shared validation for AddNew, Insert and Alter. It runs only the not-null check, and any
    ''' exception from that check is rethrown to the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCategComentTipoAtendimentoInfo As CategComentTipoAtendimentoInfo)
        Try
            ValidaDadosNotNull(objCategComentTipoAtendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal NumCger_ccta As String, ByVal TipoAtendimento_ccta As Byte)

    End Sub

    ''' <summary>
    ''' Collects the names of every missing required field into one comma-terminated list and throws
    ''' a single ExceptionValoresInvalidos with it. For example, when both strings are Nothing the
    ''' list is "NumCger_ccta,UsrCad_ccta,". TipoAtendimento_ccta is a Byte, cannot be Nothing and
    ''' is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCategComentTipoAtendimentoInfo As CategComentTipoAtendimentoInfo)
        Dim strcampos As String = ""
        Try

            If (objCategComentTipoAtendimentoInfo.NumCger_ccta Is Nothing) Then
                strcampos += "NumCger_ccta,"
            End If

            If (objCategComentTipoAtendimentoInfo.DataCad_ccta = "#12:00:00 AM#") Then
                strcampos += "DataCad_ccta,"
            End If

            If (objCategComentTipoAtendimentoInfo.UsrCad_ccta Is Nothing) Then
                strcampos += "UsrCad_ccta,"
            End If

            If (strcampos <> "") Then
                Throw New ExceptionValoresInvalidos("", strcampos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region


#Region " Overloaded Methods for Add / Insert/ Alter/ Delete, with Info object "

    ''' <summary>
    ''' Acts as add-or-update on the loaded recordset. When rows are loaded, FindByPrimaryKey
    ''' searches for the info's key, and a new row is added only if the search ends at EOF;
    ''' otherwise the row the search stopped on is overwritten. With no rows loaded, a new row is
    ''' always added. The four fields are then copied onto the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategComentTipoAtendimentoInfo As CategComentTipoAtendimentoInfo)
        Try
            ValidaDados(objCategComentTipoAtendimentoInfo)

            If (Not MyBase.RowCount = 0) Then
                MyBase.FindByPrimaryKey(objCategComentTipoAtendimentoInfo)

                If (DirectCast(Me.DefaultView, RecordsetClass).EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.NumCger_ccta = objCategComentTipoAtendimentoInfo.NumCger_ccta

            Me.TipoAtendimento_ccta = objCategComentTipoAtendimentoInfo.TipoAtendimento_ccta

            Me.DataCad_ccta = objCategComentTipoAtendimentoInfo.DataCad_ccta

            Me.UsrCad_ccta = objCategComentTipoAtendimentoInfo.UsrCad_ccta

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates first, so missing fields are reported before the base Insert runs.
    ''' </summary>
    Public Sub Insert(ByVal objCategComentTipoAtendimentoInfo As CategComentTipoAtendimentoInfo)
        Try
            ValidaDados(objCategComentTipoAtendimentoInfo)
            MyBase.Insert(objCategComentTipoAtendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates first, so missing fields are reported before the base Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objCategComentTipoAtendimentoInfo As CategComentTipoAtendimentoInfo)
        Try
            ValidaDados(objCategComentTipoAtendimentoInfo)
            MyBase.Alter(objCategComentTipoAtendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the two key fields and passes it to the info overload, so
    ''' both delete paths end in the same database delete and local row removal.
    ''' </summary>
    Public Sub Delete(ByVal NumCger_ccta As String, ByVal TipoAtendimento_ccta As Byte)
        Try
            ValidaDELETE(NumCger_ccta, TipoAtendimento_ccta)

            Dim objCategComentTipoAtendimentoInfo As CategComentTipoAtendimentoInfo = New CategComentTipoAtendimentoInfo()

            objCategComentTipoAtendimentoInfo.NumCger_ccta = NumCger_ccta

            objCategComentTipoAtendimentoInfo.TipoAtendimento_ccta = TipoAtendimento_ccta

            Delete(objCategComentTipoAtendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so the
    ''' in-memory rows stay in step. The position and filter are stored before FindByPrimaryKey
    ''' moves the cursor and restored afterwards, and the local delete is accepted at once for the
    ''' current row only.
    ''' </summary>
    Public Sub Delete(ByVal objCategComentTipoAtendimentoInfo As CategComentTipoAtendimentoInfo)
        Dim objCategComentTipoAtendimento As New CategComentTipoAtendimento
        Try
            ValidaDELETE(objCategComentTipoAtendimentoInfo.NumCger_ccta, objCategComentTipoAtendimentoInfo.TipoAtendimento_ccta)

            MyBase.Delete(objCategComentTipoAtendimentoInfo)

            If (Not MyBase.RowCount = 0) Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info with only the key fields is used for the search, so the caller's
                ' other values play no part in finding the row.
                Dim objCategComentTipoAtendimentoTemp As CategComentTipoAtendimentoInfo = New CategComentTipoAtendimentoInfo()
                objCategComentTipoAtendimentoTemp.NumCger_ccta = objCategComentTipoAtendimentoInfo.NumCger_ccta
                objCategComentTipoAtendimentoTemp.TipoAtendimento_ccta = objCategComentTipoAtendimentoInfo.TipoAtendimento_ccta
                MyBase.FindByPrimaryKey(objCategComentTipoAtendimentoTemp)
                ' If the deleted row was not in the loaded set, the search ends at EOF and nothing
                ' is removed locally.
                If (DirectCast(Me.DefaultView, RecordsetClass).EOF = False) Then
                    DirectCast(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row into a new info object, the reverse of what AddNew does with an info.
    ''' </summary>
    Public Function GetInfoData() As CategComentTipoAtendimentoInfo
        Dim objCategComentTipoAtendimentoInfo As CategComentTipoAtendimentoInfo = New CategComentTipoAtendimentoInfo()

        ' Fields are read unless EOF or BOF is true, which means there is no current row. In
        ' that case the returned info keeps its default values.
        If (Not (DirectCast(Me.DefaultView, RecordsetClass).EOF OrElse DirectCast(Me.DefaultView, RecordsetClass).BOF)) Then
            objCategComentTipoAtendimentoInfo.NumCger_ccta = Me.NumCger_ccta
            objCategComentTipoAtendimentoInfo.TipoAtendimento_ccta = Me.TipoAtendimento_ccta
            objCategComentTipoAtendimentoInfo.DataCad_ccta = Me.DataCad_ccta
            objCategComentTipoAtendimentoInfo.UsrCad_ccta = Me.UsrCad_ccta
        End If

        Return objCategComentTipoAtendimentoInfo
    End Function


#End Region

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every access with the @-prefixed name, the
        ''' SQL type and a size. The sizes 30 and 8 bound the two VarChar columns, and the
        ''' fixed-size types pass 0.
        ''' </summary>
        Public Shared ReadOnly Property NumCger_ccta() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCger_ccta", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAtendimento_ccta() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoAtendimento_ccta", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ccta() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_ccta", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ccta() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_ccta", SqlDbType.VarChar, 8)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ColumnNames is marked as not COM-visible, so this COM class returns the same constant names
    ''' through instance properties.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class CategComentTipoAtendimentoColumnNames

        Public ReadOnly Property NumCger_ccta() As String
            Get
                Return ColumnNames.NumCger_ccta
            End Get
        End Property

        Public ReadOnly Property TipoAtendimento_ccta() As String
            Get
                Return ColumnNames.TipoAtendimento_ccta
            End Get
        End Property

        Public ReadOnly Property DataCad_ccta() As String
            Get
                Return ColumnNames.DataCad_ccta
            End Get
        End Property

        Public ReadOnly Property UsrCad_ccta() As String
            Get
                Return ColumnNames.UsrCad_ccta
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constant column names used by the where, aggregate and join parameters; each matches its
    ''' parameter's name without the @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumCger_ccta As String = "NumCger_ccta"
        Public Const TipoAtendimento_ccta As String = "TipoAtendimento_ccta"
        Public Const DataCad_ccta As String = "DataCad_ccta"
        Public Const UsrCad_ccta As String = "UsrCad_ccta"

    End Class

#Region "MyFields"
    ''' <summary>
    ''' One Field slot per column, which the typed properties hand to GetField together with the
    ''' column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Private Class MyFields
        Public Property NumCger_ccta() As UAUADODB.Field
            Get
                Return m_NumCger_ccta
            End Get
            Set(ByVal value As Field)
                m_NumCger_ccta = value
            End Set
        End Property
        Public Property TipoAtendimento_ccta() As UAUADODB.Field
            Get
                Return m_TipoAtendimento_ccta
            End Get
            Set(ByVal value As Field)
                m_TipoAtendimento_ccta = value
            End Set
        End Property
        Public Property DataCad_ccta() As UAUADODB.Field
            Get
                Return m_DataCad_ccta
            End Get
            Set(ByVal value As Field)
                m_DataCad_ccta = value
            End Set
        End Property
        Public Property UsrCad_ccta() As UAUADODB.Field
            Get
                Return m_UsrCad_ccta
            End Get
            Set(ByVal value As Field)
                m_UsrCad_ccta = value
            End Set
        End Property

        Private m_NumCger_ccta As UAUADODB.Field
        Private m_TipoAtendimento_ccta As UAUADODB.Field
        Private m_DataCad_ccta As UAUADODB.Field
        Private m_UsrCad_ccta As UAUADODB.Field
    End Class
#End Region

#Region "WhereClause"

    ''' <summary>
    ''' Each column property caches the first WhereParameter it gets from TearOff, so reading
    ''' Where.NumCger_ccta several times adds only one condition. Reading through TearOff directly
    ''' adds a new Equal condition on every access, which allows several conditions on one column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property NumCger_ccta() As WhereParameter
            Get
                If _NumCger_ccta_W Is Nothing Then
                    _NumCger_ccta_W = TearOff.NumCger_ccta
                End If
                Return _NumCger_ccta_W
            End Get
        End Property
        Public ReadOnly Property TipoAtendimento_ccta() As WhereParameter
            Get
                If _TipoAtendimento_ccta_W Is Nothing Then
                    _TipoAtendimento_ccta_W = TearOff.TipoAtendimento_ccta
                End If
                Return _TipoAtendimento_ccta_W
            End Get
        End Property
        Public ReadOnly Property DataCad_ccta() As WhereParameter
            Get
                If _DataCad_ccta_W Is Nothing Then
                    _DataCad_ccta_W = TearOff.DataCad_ccta
                End If
                Return _DataCad_ccta_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_ccta() As WhereParameter
            Get
                If _UsrCad_ccta_W Is Nothing Then
                    _UsrCad_ccta_W = TearOff.UsrCad_ccta
                End If
                Return _UsrCad_ccta_W
            End Get
        End Property

        Private _NumCger_ccta_W As WhereParameter = Nothing
        Private _TipoAtendimento_ccta_W As WhereParameter = Nothing
        Private _DataCad_ccta_W As WhereParameter = Nothing
        Private _UsrCad_ccta_W As WhereParameter = Nothing


        ''' <summary>
        ''' Drops the cached parameters and flushes the query's where parameters together. Clearing
        ''' only one side would leave cached objects that are no longer in the query, or query
        ''' conditions with no cached handle.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCger_ccta_W = Nothing
            _TipoAtendimento_ccta_W = Nothing
            _DataCad_ccta_W = Nothing
            _UsrCad_ccta_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCger_ccta() As WhereParameter
                Get
                    ' Every read builds a new WhereParameter with the Equal operand and registers
                    ' it on the entity's Query under QuerySource before returning it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCger_ccta, Parameters.NumCger_ccta, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoAtendimento_ccta() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAtendimento_ccta, Parameters.TipoAtendimento_ccta, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_ccta() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ccta, Parameters.DataCad_ccta, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_ccta() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ccta, Parameters.UsrCad_ccta, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
        Private _tearOff As TearOffWhereParameter = Nothing
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Uses the same caching scheme as WhereClause: the column properties keep the first
    ''' AggregateParameter, while TearOff adds a new one to the Query on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

        Public ReadOnly Property NumCger_ccta() As AggregateParameter
            Get
                If _NumCger_ccta_W Is Nothing Then
                    _NumCger_ccta_W = TearOff.NumCger_ccta
                End If
                Return _NumCger_ccta_W
            End Get
        End Property
        Public ReadOnly Property TipoAtendimento_ccta() As AggregateParameter
            Get
                If _TipoAtendimento_ccta_W Is Nothing Then
                    _TipoAtendimento_ccta_W = TearOff.TipoAtendimento_ccta
                End If
                Return _TipoAtendimento_ccta_W
            End Get
        End Property
        Public ReadOnly Property DataCad_ccta() As AggregateParameter
            Get
                If _DataCad_ccta_W Is Nothing Then
                    _DataCad_ccta_W = TearOff.DataCad_ccta
                End If
                Return _DataCad_ccta_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_ccta() As AggregateParameter
            Get
                If _UsrCad_ccta_W Is Nothing Then
                    _UsrCad_ccta_W = TearOff.UsrCad_ccta
                End If
                Return _UsrCad_ccta_W
            End Get
        End Property

        Private _NumCger_ccta_W As AggregateParameter = Nothing
        Private _TipoAtendimento_ccta_W As AggregateParameter = Nothing
        Private _DataCad_ccta_W As AggregateParameter = Nothing
        Private _UsrCad_ccta_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query in one step, for
        ''' the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCger_ccta_W = Nothing
            _TipoAtendimento_ccta_W = Nothing
            _DataCad_ccta_W = Nothing
            _UsrCad_ccta_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCger_ccta() As AggregateParameter
                Get
                    ' Unlike where parameters, aggregate parameters are added to the Query without
                    ' the table name.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCger_ccta, Parameters.NumCger_ccta)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoAtendimento_ccta() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAtendimento_ccta, Parameters.TipoAtendimento_ccta)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_ccta() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ccta, Parameters.DataCad_ccta)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_ccta() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ccta, Parameters.UsrCad_ccta)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
        Private _tearOff As TearOffAggregateParameter = Nothing
    End Class

#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds conditions and result columns to it.
    ''' The JoinParameter holds the join's state, and this wrapper only caches the conditions it has
    ''' returned.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Clears the join's conditions and the cached ones together, so no cached JoinCondition
        ''' refers to an entry that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCger_ccta_J = Nothing
            Me._TipoAtendimento_ccta_J = Nothing
            Me._DataCad_ccta_J = Nothing
            Me._UsrCad_ccta_J = Nothing
        End Sub

        ''' <summary>
        ''' The optional Operand argument is passed to the JoinCondition created below.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _CategComentTipoAtendimento.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim MasterColumnName As String

            ' With no source join, the master column is the bare parameter name without @.
            ' Otherwise it is qualified by that join's alias, so alias c and @NumCger_ccta give
            ' [c].[NumCger_ccta].
            If FromJoinClause Is Nothing Then
                MasterColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                MasterColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Conditions are keyed by the master column text, so a second call for the same column
            ' returns the existing condition and its Operand argument has no effect.
            If (_joinparameter.JoinConditions.ContainsKey(MasterColumnName)) Then
                jc = _joinparameter.JoinConditions(MasterColumnName)
            Else
                jc = New JoinCondition(MasterColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Each cached property returns the condition TearOff finds or creates, and TearOff itself
        ''' reuses any condition already stored under the same column key.
        ''' </summary>
        Public ReadOnly Property NumCger_ccta() As JoinCondition
            Get
                If _NumCger_ccta_J Is Nothing Then
                    _NumCger_ccta_J = TearOff.NumCger_ccta
                End If
                Return _NumCger_ccta_J
            End Get
        End Property
        Public ReadOnly Property TipoAtendimento_ccta() As JoinCondition
            Get
                If _TipoAtendimento_ccta_J Is Nothing Then
                    _TipoAtendimento_ccta_J = TearOff.TipoAtendimento_ccta
                End If
                Return _TipoAtendimento_ccta_J
            End Get
        End Property
        Public ReadOnly Property DataCad_ccta() As JoinCondition
            Get
                If _DataCad_ccta_J Is Nothing Then
                    _DataCad_ccta_J = TearOff.DataCad_ccta
                End If
                Return _DataCad_ccta_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_ccta() As JoinCondition
            Get
                If _UsrCad_ccta_J Is Nothing Then
                    _UsrCad_ccta_J = TearOff.UsrCad_ccta
                End If
                Return _UsrCad_ccta_J
            End Get
        End Property

        Private _NumCger_ccta_J As JoinCondition = Nothing
        Private _TipoAtendimento_ccta_J As JoinCondition = Nothing
        Private _DataCad_ccta_J As JoinCondition = Nothing
        Private _UsrCad_ccta_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the condition by the bare column name and creates an Equal condition tied
            ''' to the CategComentTipoAtendimento table only when none exists, so repeated reads
            ''' don't add duplicates.
            ''' </summary>
            Public ReadOnly Property NumCger_ccta() As JoinCondition
                Get
                    Dim JString As String = "NumCger_ccta"
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(JString)) Then
                        where = Me._clause.JoinConditions(JString)
                    Else
                        where = New JoinCondition(ColumnNames.NumCger_ccta, Parameters.NumCger_ccta, "", WhereParameter.Operand.Equal, False, Nothing, "CategComentTipoAtendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property TipoAtendimento_ccta() As JoinCondition
                Get
                    Dim JString As String = "TipoAtendimento_ccta"
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(JString)) Then
                        where = Me._clause.JoinConditions(JString)
                    Else
                        where = New JoinCondition(ColumnNames.TipoAtendimento_ccta, Parameters.TipoAtendimento_ccta, "", WhereParameter.Operand.Equal, False, Nothing, "CategComentTipoAtendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property DataCad_ccta() As JoinCondition
                Get
                    Dim JString As String = "DataCad_ccta"
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(JString)) Then
                        where = Me._clause.JoinConditions(JString)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_ccta, Parameters.DataCad_ccta, "", WhereParameter.Operand.Equal, False, Nothing, "CategComentTipoAtendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property UsrCad_ccta() As JoinCondition
                Get
                    Dim JString As String = "UsrCad_ccta"
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(JString)) Then
                        where = Me._clause.JoinConditions(JString)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_ccta, Parameters.UsrCad_ccta, "", WhereParameter.Operand.Equal, False, Nothing, "CategComentTipoAtendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter = Nothing
    End Class

    ''' <summary>
    ''' Adds a typed indexer over the joins list. An alias that isn't in the list gives Nothing
    ''' instead of an error.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    ' A new JoinClause is built on each lookup, so its cached conditions don't
                    ' carry over between lookups; the conditions themselves live in the
                    ' JoinParameter and are found again by key.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class
#End Region


End Class
