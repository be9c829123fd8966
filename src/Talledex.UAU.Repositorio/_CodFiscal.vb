' Maps rows of the CodFiscal table onto a recordset-backed entity built on SqlClientEntity, with
' typed and string accessors for six columns and SQL text for loading, inserting, updating and
' deleting by the single key CodFisc_cf. Callers load rows with LoadAll, LoadByPrimaryKey or the
' Where, Aggregate and Joins builders, which register parameters on the shared Query object of the
' entity. Rows move between this entity and CodFiscalInfo objects through AddNew, Insert, Alter,
' Delete and GetInfoData, each of the first four validating the info object before touching data.
' The nested Parameters and ColumnNames classes are the one place that names each column and its
' SQL type and size.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract base for the CodFiscal entity; every SQL statement it builds targets QuerySource, and
''' every column accessor goes through the field and value helpers of SqlClientEntity.
''' </summary>
Public MustInherit Class _CodFiscal
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is set here so that every later load or command built by this class already
        ' has a table name; with "CodFiscal" the insert text starts "INSERT INTO [CodFiscal]".
        Me.QuerySource = "CodFiscal"
    End Sub

    ''' <summary>
    ''' Only passes through to the base, so the no-argument AddNew adds a blank row with no
    ''' validation, unlike the overload taking a CodFiscalInfo.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column of the table as plain command text with no parameters; here the
    ''' table name is not wrapped in brackets, unlike the other statements in this class.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows whose key equals CodFisc_cf by sending a parameter declaration block followed
    ''' by a SELECT whose condition comes from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodFisc_cf As String) As Boolean

        Dim listParameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' The key value travels in the parameter list instead of being written into the SQL text.
        listParameters.Add(Parameters.CodFisc_cf, CodFisc_cf)

        Dim stringParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        ' wherePrimaryKey is still empty at this point, so this text ends at "WHERE "; the key
        ' condition is appended only in the LoadFromSql call below.
        Dim strQuery As String = stringParameters & _
                                 "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' Assigning here does not change strQuery, which already holds a copy of the empty string;
        ' the result is joined on in the return line.
        wherePrimaryKey = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strQuery & wherePrimaryKey, listParameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Created on first use by ColumnNamesCOM and then reused for the life of the entity.
    ''' </summary>
    Private _clsColumnNamesCOM As CodFiscalColumnNames
    ''' <summary>
    ''' Returns one shared CodFiscalColumnNames instance per entity, created lazily on the first
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As CodFiscalColumnNames

        If _clsColumnNamesCOM Is Nothing Then _clsColumnNamesCOM = New CodFiscalColumnNames()

        Return _clsColumnNamesCOM

    End Function

    ''' <summary>
    ''' Holds one Field slot per column; each slot is handed to GetField together with its column
    ''' name by the matching property.
    ''' </summary>
    Private _MyFields As MyFields = New MyFields()

    ''' <summary>
    ''' Typed access to the key column of the current row; reads and writes go through GetField with
    ''' the cached slot and the column name.
    ''' </summary>
    Public Overridable Property CodFisc_cf() As String

        Get

            Return MyBase.GetString(MyBase.GetField(_MyFields.CodFisc_cf, ColumnNames.CodFisc_cf))

        End Get

        Set(ByVal Value As String)

            MyBase.SetString(MyBase.GetField(_MyFields.CodFisc_cf, ColumnNames.CodFisc_cf), Value)

        End Set

    End Property

    ''' <summary>
    ''' Typed access to Natureza_cf of the current row through the same GetField path as the key
    ''' column.
    ''' </summary>
    Public Overridable Property Natureza_cf() As String

        Get

            Return MyBase.GetString(MyBase.GetField(_MyFields.Natureza_cf, ColumnNames.Natureza_cf))

        End Get

        Set(ByVal Value As String)

            MyBase.SetString(MyBase.GetField(_MyFields.Natureza_cf, ColumnNames.Natureza_cf), Value)

        End Set

    End Property

    ''' <summary>
    ''' Typed Byte access to Anexos_cf; AddNew and GetInfoData treat this column as nullable and
    ''' check IsColumnNull before copying it.
    ''' </summary>
    Public Overridable Property Anexos_cf() As Byte

        Get

            Return MyBase.GetByte(MyBase.GetField(_MyFields.Anexos_cf, ColumnNames.Anexos_cf))

        End Get

        Set(ByVal Value As Byte)

            MyBase.SetByte(MyBase.GetField(_MyFields.Anexos_cf, ColumnNames.Anexos_cf), Value)

        End Set

    End Property

    ''' <summary>
    ''' Typed access to UsrCad_cf of the current row.
    ''' </summary>
    Public Overridable Property UsrCad_cf() As String

        Get

            Return MyBase.GetString(MyBase.GetField(_MyFields.UsrCad_cf, ColumnNames.UsrCad_cf))

        End Get

        Set(ByVal Value As String)

            MyBase.SetString(MyBase.GetField(_MyFields.UsrCad_cf, ColumnNames.UsrCad_cf), Value)

        End Set

    End Property

    ''' <summary>
    ''' Typed DateTime access to DataCad_cf of the current row; ValidaDadosNotNull checks this field
    ''' of the info object before any write.
    ''' </summary>
    Public Overridable Property DataCad_cf() As DateTime

        Get

            Return MyBase.GetDateTime(MyBase.GetField(_MyFields.DataCad_cf, ColumnNames.DataCad_cf))

        End Get

        Set(ByVal Value As DateTime)

            MyBase.SetDateTime(MyBase.GetField(_MyFields.DataCad_cf, ColumnNames.DataCad_cf), Value)

        End Set

    End Property

    ''' <summary>
    ''' Typed Byte access to AtInat_cf of the current row.
    ''' </summary>
    Public Overridable Property AtInat_cf() As Byte

        Get

            Return MyBase.GetByte(MyBase.GetField(_MyFields.AtInat_cf, ColumnNames.AtInat_cf))

        End Get

        Set(ByVal Value As Byte)

            MyBase.SetByte(MyBase.GetField(_MyFields.AtInat_cf, ColumnNames.AtInat_cf), Value)

        End Set

    End Property

    ''' <summary>
    ''' String view of the key column in which NULL and the empty string stand for each other: a
    ''' NULL column reads as String.Empty, and assigning String.Empty stores NULL instead of an
    ''' empty key.
    ''' </summary>
    Public Overridable Property s_CodFisc_cf() As String

        Get

            If Me.IsColumnNull(ColumnNames.CodFisc_cf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_MyFields.CodFisc_cf, ColumnNames.CodFisc_cf))
            End If

        End Get

        Set(ByVal Value As String)

            ' Only an exact empty string maps to NULL; any other text, even spaces, is passed
            ' through SetStringAsString and written through the typed property.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodFisc_cf)
            Else
                Me.CodFisc_cf = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' String view of Natureza_cf; a NULL column reads as String.Empty and assigning String.Empty
    ''' sets the column to NULL.
    ''' </summary>
    Public Overridable Property s_Natureza_cf() As String

        Get

            If Me.IsColumnNull(ColumnNames.Natureza_cf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_MyFields.Natureza_cf, ColumnNames.Natureza_cf))
            End If

        End Get

        Set(ByVal Value As String)

            ' Non-empty text is stored through the typed Natureza_cf setter after
            ' SetStringAsString.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Natureza_cf)
            Else
                Me.Natureza_cf = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Text view of the Byte column Anexos_cf, for callers that work only with strings; NULL and
    ''' String.Empty map to each other.
    ''' </summary>
    Public Overridable Property s_Anexos_cf() As String

        Get

            If Me.IsColumnNull(ColumnNames.Anexos_cf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_MyFields.Anexos_cf, ColumnNames.Anexos_cf))
            End If

        End Get

        Set(ByVal Value As String)

            ' For example, assigning "3" goes through SetByteAsString and then the typed Anexos_cf
            ' setter, while assigning "" sets the column to NULL; text that SetByteAsString cannot
            ' turn into a Byte fails there.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Anexos_cf)
            Else
                Me.Anexos_cf = MyBase.SetByteAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' String view of UsrCad_cf with the same NULL and empty-string mapping as the other s_
    ''' properties.
    ''' </summary>
    Public Overridable Property s_UsrCad_cf() As String

        Get

            If Me.IsColumnNull(ColumnNames.UsrCad_cf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_MyFields.UsrCad_cf, ColumnNames.UsrCad_cf))
            End If

        End Get

        Set(ByVal Value As String)

            ' An empty string clears the column to NULL; other text is written through the typed
            ' property.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_cf)
            Else
                Me.UsrCad_cf = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Text view of DataCad_cf; GetDateTimeAsString formats the stored date, and a NULL column
    ''' reads as String.Empty.
    ''' </summary>
    Public Overridable Property s_DataCad_cf() As String

        Get

            If Me.IsColumnNull(ColumnNames.DataCad_cf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(_MyFields.DataCad_cf, ColumnNames.DataCad_cf))
            End If

        End Get

        Set(ByVal Value As String)

            ' Non-empty text is turned into a DateTime by SetDateTimeAsString before the typed
            ' setter stores it, so text that cannot be read as a date fails there.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_cf)
            Else
                Me.DataCad_cf = MyBase.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Text view of the Byte column AtInat_cf; NULL and String.Empty map to each other.
    ''' </summary>
    Public Overridable Property s_AtInat_cf() As String

        Get

            If Me.IsColumnNull(ColumnNames.AtInat_cf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_MyFields.AtInat_cf, ColumnNames.AtInat_cf))
            End If

        End Get

        Set(ByVal Value As String)

            ' Empty text stores NULL; other text is turned into a Byte by SetByteAsString and
            ' stored through AtInat_cf.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_cf)
            Else
                Me.AtInat_cf = MyBase.SetByteAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Created on the first read of Where and kept, so the WhereParameter objects cached inside it
    ''' persist across calls until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Gives the WHERE builder for this entity, bound to Me so that the parameters it adds land on
    ''' this entity's Query.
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
    ''' Created on the first read of Aggregate and kept, so its cached AggregateParameter objects
    ''' persist until AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Gives the aggregate builder for this entity, bound to Me so that its parameters are added to
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds an INSERT listing every column: CreateParameters appends the six parameters, and each
    ''' name with the "@" removed becomes a bracketed column paired with a "?" placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()

        Dim insertFields As StringBuilder = New StringBuilder()
        Dim insertValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' With the six parameters this yields
        ' "[CodFisc_cf],[Natureza_cf],[Anexos_cf],[UsrCad_cf],[DataCad_cf],[AtInat_cf]," and
        ' "?,?,?,?,?,?,".
        For Each p As Parameter In cmd.Parameters
            insertFields.Append("[")
            insertFields.Append(p.Name.Replace("@", ""))
            insertFields.Append("],")
            insertValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma of each list; this depends on
        ' CreateParameters appending at least one parameter, since an empty builder would give a
        ' length of -1.
        cmd.CommandText = (Convert.ToString((Convert.ToString((Convert.ToString("INSERT INTO [") + QuerySource) & _
                          "] (") & insertFields.ToString(0, insertFields.Length - 1)) & _
                          ") VALUES (") + insertValues.ToString(0, insertValues.Length - 1)) & _
                          ")  "

        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from GetSQLUpdate, built from the same six parameters in the same
    ''' order as the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a DELETE that targets the key only: one CodFisc_cf parameter, its declaration text
    ''' from CriaDeclaracaoParametros, then the statement with the GetWherePrimaryKey condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim builderParameters As StringBuilder = New StringBuilder()

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodFisc_cf)

        ' CommandText is assigned here and appended to on the next statement, so the declaration
        ' block always comes before the DELETE text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += _
        "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all six column parameters in a fixed order; the insert builds its column list from
    ''' this order, so adding a column here also adds it to the inserted columns.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.CodFisc_cf)
        cmd.Parameters.Append(Parameters.Natureza_cf)
        cmd.Parameters.Append(Parameters.Anexos_cf)
        cmd.Parameters.Append(Parameters.UsrCad_cf)
        cmd.Parameters.Append(Parameters.DataCad_cf)
        cmd.Parameters.Append(Parameters.AtInat_cf)
    End Sub

    ''' <summary>
    ''' Names the one key column; Dim _cols(0) declares a one-element array in VB, because the
    ''' number is the upper bound.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim _cols(0) As String
        _cols(0) = ColumnNames.CodFisc_cf
        Return _cols
    End Function
    ''' <summary>
    ''' Moves the recordset cursor to the zero-based row Index by rewinding and stepping forward, so
    ''' the cost grows with Index; any Index at or below 0 lands on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount steps to the last row.
        If (Index >= Me.RowCount) Then
            MyBase.Rewind()

            ' The loop runs RowCount - 1 times; with RowCount 5 it steps 4 times from the first
            ' row to the fifth, and with RowCount 1 it does not run.
            For i As Integer = 0 To Me.RowCount - 2

                MyBase.MoveNext()

            Next

        ElseIf (Index <= 0) Then

            MyBase.Rewind()

        Else

            MyBase.Rewind()

            ' Steps Index times from the first row; Index 2 on a five-row set ends on the third
            ' row.
            For i As Integer = 0 To Index - 1

                MyBase.MoveNext()

            Next
        End If

    End Sub

    ''' <summary>
    ''' Created on the first read of Joins and kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' On the first read the new proxy is also registered on the Query with SetJoins, which happens
    ''' once; later reads return the same registered proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "ValidaDados"
    ''' <summary>
    ''' Runs the required-field check on an info object before AddNew, Insert or Alter touch any
    ''' data; the bare Throw passes the exception on with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCodFiscalInfo As CodFiscalInfo)
        Try

            ValidaDadosNotNull(objCodFiscalInfo)

        Catch ex As Exception
            Throw


        End Try
    End Sub

    ''' <summary>
    ''' Called by both Delete overloads with the key before anything is deleted.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodFisc_cf As String)


    End Sub
#End Region

#Region ".net"

    ''' <summary>
    ''' Gathers the name of each required field found empty into one comma-terminated list and
    ''' throws a single ExceptionValoresInvalidos with it; with CodFisc_cf and UsrCad_cf missing the
    ''' list is "CodFisc_cf,UsrCad_cf,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCodFiscalInfo As CodFiscalInfo)


        Dim strCampos As String = ""
        Try
            ' Null strings count as missing here; Anexos_cf and AtInat_cf are not checked.
            If objCodFiscalInfo.CodFisc_cf Is Nothing Then
                strCampos += "CodFisc_cf,"
            End If
            If objCodFiscalInfo.Natureza_cf Is Nothing Then
                strCampos += "Natureza_cf,"
            End If
            If objCodFiscalInfo.UsrCad_cf Is Nothing Then
                strCampos += "UsrCad_cf,"
            End If
            If objCodFiscalInfo.DataCad_cf = "#12:00:00 AM#" Then
                strCampos += "DataCad_cf,"
            End If

            ' The exception is thrown only after every field has been checked, so the caller sees
            ' all missing fields at once.
            If (strCampos <> "") Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch ex As Exception
            Throw


        End Try
    End Sub

    ''' <summary>
    ''' Puts the values of the info object into the loaded data without writing to the database: if
    ''' a loaded row already has the same key, that row is overwritten; otherwise a new row is
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCodFiscalInfo As CodFiscalInfo)

        Try
            Me.ValidaDados(objCodFiscalInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Not Me.RowCount = 0 Then

                ' FindByPrimaryKey moves the view to a matching row; EOF afterwards means no
                ' loaded row has this key, so only then is a new row added.
                Me.FindByPrimaryKey(objCodFiscalInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()

            End If

            Me.CodFisc_cf = objCodFiscalInfo.CodFisc_cf
            Me.Natureza_cf = objCodFiscalInfo.Natureza_cf
            ' Anexos_cf is the one column whose NULL is carried across from the info object
            ' instead of being copied as a value.
            If objCodFiscalInfo.IsColumnNull(objCodFiscalInfo.ColumnNames.Anexos_cf) Then
                Me.SetColumnNull(objCodFiscalInfo.ColumnNames.Anexos_cf)
            Else
                Me.Anexos_cf = objCodFiscalInfo.Anexos_cf
            End If
            Me.UsrCad_cf = objCodFiscalInfo.UsrCad_cf
            Me.DataCad_cf = objCodFiscalInfo.DataCad_cf
            Me.AtInat_cf = objCodFiscalInfo.AtInat_cf

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Insert; a validation failure stops before
    ''' the base call.
    ''' </summary>
    Public Sub Insert(ByVal objCodFiscalInfo As CodFiscalInfo)

        Try
            Me.ValidaDados(objCodFiscalInfo)

            MyBase.Insert(objCodFiscalInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Alter; the required-field rules are the
    ''' same as for Insert.
    ''' </summary>
    Public Sub Alter(ByVal objCodFiscalInfo As CodFiscalInfo)

        Try
            Me.ValidaDados(objCodFiscalInfo)

            MyBase.Alter(objCodFiscalInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone: the info object built here carries only CodFisc_cf and goes to the
    ''' other overload.
    ''' </summary>
    Public Sub Delete(ByVal CodFisc_cf As String)

        Try
            Me.ValidaDELETE(CodFisc_cf)

            Dim objCodFiscalInfo As CodFiscalInfo = New CodFiscalInfo()


            objCodFiscalInfo.CodFisc_cf = CodFisc_cf

            Me.Delete(objCodFiscalInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database, then removes the same row from the loaded data so the
    ''' entity stays in step with the table.
    ''' </summary>
    Public Sub Delete(ByVal objCodFiscalInfo As CodFiscalInfo)

        Dim objCodFiscal As CodFiscal = New CodFiscal()

        Try
            Me.ValidaDELETE(objCodFiscalInfo.CodFisc_cf)

            'excluir no banco de dados
            MyBase.Delete(objCodFiscalInfo)

            'Refresh no objeto
            If Not Me.RowCount = 0 Then
                ' The cursor position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored after, so the caller's position is kept.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objCodFiscalInfo2 As CodFiscalInfo = New CodFiscalInfo()
                ' The search object carries only the key, so the lookup depends on CodFisc_cf
                ' alone.
                objCodFiscalInfo2.CodFisc_cf = objCodFiscalInfo.CodFisc_cf

                Me.FindByPrimaryKey(objCodFiscalInfo2)

                ' If the row is not among those loaded, the local data is left as it is.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AcceptChanges on the current row after removing it from the view, so that
                    ' removal is not taken as a pending change to send to the database later.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new CodFiscalInfo, the reverse of the copy done by AddNew.
    ''' </summary>
    Public Function GetInfoData() As CodFiscalInfo

        Dim objInfo As CodFiscalInfo = New CodFiscalInfo()
        ' Fields are copied unless the view is at BOF or EOF, which in ADO marks a position
        ' with no current row. Then the new objInfo is returned with its initial values.
        If Not Me.DefaultView.EOF And Not Me.DefaultView.BOF Then

            objInfo.CodFisc_cf = Me.CodFisc_cf
            objInfo.Natureza_cf = Me.Natureza_cf
            ' A NULL Anexos_cf is not copied, so objInfo keeps its own starting value for that
            ' field.
            If Not Me.IsColumnNull(ColumnNames.Anexos_cf) Then
                objInfo.Anexos_cf = Me.Anexos_cf
            End If
            objInfo.UsrCad_cf = Me.UsrCad_cf
            objInfo.DataCad_cf = Me.DataCad_cf
            objInfo.AtInat_cf = Me.AtInat_cf
        End If
        Return objInfo
    End Function
#End Region

    <ComVisible(False)> _
    Public class Parameters

        Public Shared ReadOnly Property CodFisc_cf() As Parameter
            Get
                ' Sizes are the VarChar lengths (10 for the key, 150 for Natureza_cf, 8 for
                ' UsrCad_cf); 0 is passed for the fixed-size TinyInt and DateTime columns.
                Return UAUADODBUtil.CriaADODBAParameter("@CodFisc_cf", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Natureza_cf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Natureza_cf", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_cf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cf", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_cf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cf", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_cf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cf", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_cf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cf", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    <ComClass()> _
    Public Class CodFiscalColumnNames

        Public ReadOnly Property CodFisc_cf() As String
            Get
                Return ColumnNames.CodFisc_cf
            End Get
        End Property

        Public ReadOnly Property Natureza_cf() As String
            Get
                Return ColumnNames.Natureza_cf
            End Get
        End Property

        Public ReadOnly Property Anexos_cf() As String
            Get
                Return ColumnNames.Anexos_cf
            End Get
        End Property

        Public ReadOnly Property UsrCad_cf() As String
            Get
                Return ColumnNames.UsrCad_cf
            End Get
        End Property

        Public ReadOnly Property DataCad_cf() As String
            Get
                Return ColumnNames.DataCad_cf
            End Get
        End Property

        Public ReadOnly Property AtInat_cf() As String
            Get
                Return ColumnNames.AtInat_cf
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const CodFisc_cf As String = "CodFisc_cf"
        Public Const Natureza_cf As String = "Natureza_cf"
        Public Const Anexos_cf As String = "Anexos_cf"
        Public Const UsrCad_cf As String = "UsrCad_cf"
        Public Const DataCad_cf As String = "DataCad_cf"
        Public Const AtInat_cf As String = "AtInat_cf"
    End Class

#Region "MyFields"
    ''' <summary>
    ''' Per-entity slots, one for each column, read by every typed property through GetField.
    ''' </summary>
    Private Class MyFields
        Public Property CodFisc_cf() As Field
        Public Property Natureza_cf() As Field
        Public Property Anexos_cf() As Field
        Public Property UsrCad_cf() As Field
        Public Property DataCad_cf() As Field
        Public Property AtInat_cf() As Field
    End Class
#End Region

#Region "WhereClause"
    <ComVisible(False)> _
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The TearOffWhereParameter is created once and reused; it holds this clause so its
        ''' properties can reach the entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter = Nothing
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

        
            Public ReadOnly Property CodFisc_cf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodFisc_cf, Parameters.CodFisc_cf, WhereParameter.Operand.Equal)
                    ' The parameter is registered under the entity's QuerySource before it is
                    ' returned, so any value or operand the caller sets afterwards is on an object
                    ' the Query already holds.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Natureza_cf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Natureza_cf, Parameters.Natureza_cf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Anexos_cf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexos_cf, Parameters.Anexos_cf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_cf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cf, Parameters.UsrCad_cf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataCad_cf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_cf, Parameters.DataCad_cf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property AtInat_cf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AtInat_cf, Parameters.AtInat_cf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Takes the parameter from TearOff only on the first read and then returns the same
        ''' object, so repeated use of Where.CodFisc_cf adds one condition, not many.
        ''' </summary>
        Public ReadOnly Property CodFisc_cf() As WhereParameter
            Get
                If _CodFisc_cf_W Is Nothing Then
                    _CodFisc_cf_W = TearOff.CodFisc_cf
                End If
                Return _CodFisc_cf_W
            End Get
        End Property

        Public ReadOnly Property Natureza_cf() As WhereParameter
            Get
                If _Natureza_cf_W Is Nothing Then
                    _Natureza_cf_W = TearOff.Natureza_cf
                End If
                Return _Natureza_cf_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cf() As WhereParameter
            Get
                If _Anexos_cf_W Is Nothing Then
                    _Anexos_cf_W = TearOff.Anexos_cf
                End If
                Return _Anexos_cf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cf() As WhereParameter
            Get
                If _UsrCad_cf_W Is Nothing Then
                    _UsrCad_cf_W = TearOff.UsrCad_cf
                End If
                Return _UsrCad_cf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cf() As WhereParameter
            Get
                If _DataCad_cf_W Is Nothing Then
                    _DataCad_cf_W = TearOff.DataCad_cf
                End If
                Return _DataCad_cf_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cf() As WhereParameter
            Get
                If _AtInat_cf_W Is Nothing Then
                    _AtInat_cf_W = TearOff.AtInat_cf
                End If
                Return _AtInat_cf_W
            End Get
        End Property

        Private _CodFisc_cf_W As WhereParameter = Nothing
        Private _Natureza_cf_W As WhereParameter = Nothing
        Private _Anexos_cf_W As WhereParameter = Nothing
        Private _UsrCad_cf_W As WhereParameter = Nothing
        Private _DataCad_cf_W As WhereParameter = Nothing
        Private _AtInat_cf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the Query's WHERE list; clearing only the Query
        ''' would leave the cache returning parameters the Query no longer holds, so those columns
        ''' could not be filtered again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodFisc_cf_W = Nothing
            _Natureza_cf_W = Nothing
            _Anexos_cf_W = Nothing
            _UsrCad_cf_W = Nothing
            _DataCad_cf_W = Nothing
            _AtInat_cf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class
#End Region    

#Region "Aggregate Clause"
    <ComVisible(False)> _
    Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        ''' <summary>
        ''' The TearOffAggregateParameter is created once and holds this clause so its properties
        ''' can reach the entity's Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter = Nothing
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property CodFisc_cf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodFisc_cf, Parameters.CodFisc_cf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Natureza_cf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Natureza_cf, Parameters.Natureza_cf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Anexos_cf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cf, Parameters.Anexos_cf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_cf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cf, Parameters.UsrCad_cf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DataCad_cf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cf, Parameters.DataCad_cf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property AtInat_cf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cf, Parameters.AtInat_cf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Takes the parameter from TearOff only on the first read, so Aggregate.CodFisc_cf adds
        ''' one aggregate however often it is read.
        ''' </summary>
        Public ReadOnly Property CodFisc_cf() As AggregateParameter 
            Get
                If _CodFisc_cf_W Is Nothing Then
                    _CodFisc_cf_W = TearOff.CodFisc_cf
                End If
                Return _CodFisc_cf_W
            End Get
        End Property

        Public ReadOnly Property Natureza_cf() As AggregateParameter 
            Get
                If _Natureza_cf_W Is Nothing Then
                    _Natureza_cf_W = TearOff.Natureza_cf
                End If
                Return _Natureza_cf_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cf() As AggregateParameter 
            Get
                If _Anexos_cf_W Is Nothing Then
                    _Anexos_cf_W = TearOff.Anexos_cf
                End If
                Return _Anexos_cf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cf() As AggregateParameter 
            Get
                If _UsrCad_cf_W Is Nothing Then
                    _UsrCad_cf_W = TearOff.UsrCad_cf
                End If
                Return _UsrCad_cf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cf() As AggregateParameter 
            Get
                If _DataCad_cf_W Is Nothing Then
                    _DataCad_cf_W = TearOff.DataCad_cf
                End If
                Return _DataCad_cf_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cf() As AggregateParameter 
            Get
                If _AtInat_cf_W Is Nothing Then
                    _AtInat_cf_W = TearOff.AtInat_cf
                End If
                Return _AtInat_cf_W
            End Get
        End Property

        Private _CodFisc_cf_W As AggregateParameter = Nothing
        Private _Natureza_cf_W As AggregateParameter = Nothing
        Private _Anexos_cf_W As AggregateParameter = Nothing
        Private _UsrCad_cf_W As AggregateParameter = Nothing
        Private _DataCad_cf_W As AggregateParameter = Nothing
        Private _AtInat_cf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters together with the Query's aggregate list, so the next read
        ''' of a column property creates and registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodFisc_cf_W = Nothing
            _Natureza_cf_W = Nothing
            _Anexos_cf_W = Nothing
            _UsrCad_cf_W = Nothing
            _DataCad_cf_W = Nothing
            _AtInat_cf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub


        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Join Clause"
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' The TearOffJoinParameter is created once per JoinClause and works directly on the same
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter = Nothing
        <ComVisible(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    
                Public ReadOnly Property CodFisc_cf() As JoinCondition
                    Get
                        Dim condition As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFisc_cf) Then
                           condition = Me._clause.JoinConditions(ColumnNames.CodFisc_cf)
                        Else
                           condition = New JoinCondition(ColumnNames.CodFisc_cf, Parameters.CodFisc_cf, "", WhereParameter.Operand.Equal, False, Nothing, "CodFiscal")
                           Me._clause.AddJoinCondition(condition)
                        End If
                        Return condition
                    End Get
                End Property


                Public ReadOnly Property Natureza_cf() As JoinCondition
                    Get
                        Dim condition As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Natureza_cf) Then
                           condition = Me._clause.JoinConditions(ColumnNames.Natureza_cf)
                        Else
                           condition = New JoinCondition(ColumnNames.Natureza_cf, Parameters.Natureza_cf, "", WhereParameter.Operand.Equal, False, Nothing, "CodFiscal")
                           Me._clause.AddJoinCondition(condition)
                        End If
                        Return condition
                    End Get
                End Property


                Public ReadOnly Property Anexos_cf() As JoinCondition
                    Get
                        Dim condition As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cf) Then
                           condition = Me._clause.JoinConditions(ColumnNames.Anexos_cf)
                        Else
                           condition = New JoinCondition(ColumnNames.Anexos_cf, Parameters.Anexos_cf, "", WhereParameter.Operand.Equal, False, Nothing, "CodFiscal")
                           Me._clause.AddJoinCondition(condition)
                        End If
                        Return condition
                    End Get
                End Property


                Public ReadOnly Property UsrCad_cf() As JoinCondition
                    Get
                        Dim condition As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cf) Then
                           condition = Me._clause.JoinConditions(ColumnNames.UsrCad_cf)
                        Else
                           condition = New JoinCondition(ColumnNames.UsrCad_cf, Parameters.UsrCad_cf, "", WhereParameter.Operand.Equal, False, Nothing, "CodFiscal")
                           Me._clause.AddJoinCondition(condition)
                        End If
                        Return condition
                    End Get
                End Property


                Public ReadOnly Property DataCad_cf() As JoinCondition
                    Get
                        Dim condition As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cf) Then
                           condition = Me._clause.JoinConditions(ColumnNames.DataCad_cf)
                        Else
                           condition = New JoinCondition(ColumnNames.DataCad_cf, Parameters.DataCad_cf, "", WhereParameter.Operand.Equal, False, Nothing, "CodFiscal")
                           Me._clause.AddJoinCondition(condition)
                        End If
                        Return condition
                    End Get
                End Property


                Public ReadOnly Property AtInat_cf() As JoinCondition
                    Get
                        Dim condition As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cf) Then
                           condition = Me._clause.JoinConditions(ColumnNames.AtInat_cf)
                        Else
                           condition = New JoinCondition(ColumnNames.AtInat_cf, Parameters.AtInat_cf, "", WhereParameter.Operand.Equal, False, Nothing, "CodFiscal")
                           Me._clause.AddJoinCondition(condition)
                        End If
                        Return condition
                    End Get
                End Property


            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Adds a column of the joined table to the result set of this join.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's condition list and the cached properties together, so later
        ''' reads create new conditions instead of returning removed ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._CodFisc_cf_J = Nothing
            Me._Natureza_cf_J = Nothing
            Me._Anexos_cf_J = Nothing
            Me._UsrCad_cf_J = Nothing
            Me._DataCad_cf_J = Nothing
            Me._AtInat_cf_J = Nothing

        End Sub

        ''' <summary>
        ''' Adds or reuses a condition keyed by column text: with no FromJoinClause the key is the
        ''' bare column, such as "CodFisc_cf"; with one whose alias is "cf2" it is
        ''' "[cf2].[CodFisc_cf]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim Parameter As String

            If FromJoinClause Is Nothing Then
                Parameter = ColumnParameter.Name.Replace("@", "")
            Else
                Parameter = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim condition As JoinCondition
            ' A condition already stored under the same text is returned as it is, so the Operand
            ' argument has an effect only when a new condition is created.
            If Me._joinparameter.JoinConditions.ContainsKey(Parameter) Then

                condition = Me._joinparameter.JoinConditions.Item(Parameter)

            Else

                condition = new JoinCondition(Parameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)

            End If

            Return condition

        End Function

        ''' <summary>
        ''' Keeps the first condition returned by TearOff, so later reads skip the dictionary
        ''' lookup.
        ''' </summary>
        Public ReadOnly Property CodFisc_cf() As JoinCondition
            Get
                If _CodFisc_cf_J Is Nothing Then
                    _CodFisc_cf_J = TearOff.CodFisc_cf
                End If
                Return _CodFisc_cf_J
            End Get
        End Property

        Public ReadOnly Property Natureza_cf() As JoinCondition
            Get
                If _Natureza_cf_J Is Nothing Then
                    _Natureza_cf_J = TearOff.Natureza_cf
                End If
                Return _Natureza_cf_J
            End Get
        End Property

        Public ReadOnly Property Anexos_cf() As JoinCondition
            Get
                If _Anexos_cf_J Is Nothing Then
                    _Anexos_cf_J = TearOff.Anexos_cf
                End If
                Return _Anexos_cf_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cf() As JoinCondition
            Get
                If _UsrCad_cf_J Is Nothing Then
                    _UsrCad_cf_J = TearOff.UsrCad_cf
                End If
                Return _UsrCad_cf_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cf() As JoinCondition
            Get
                If _DataCad_cf_J Is Nothing Then
                    _DataCad_cf_J = TearOff.DataCad_cf
                End If
                Return _DataCad_cf_J
            End Get
        End Property

        Public ReadOnly Property AtInat_cf() As JoinCondition
            Get
                If _AtInat_cf_J Is Nothing Then
                    _AtInat_cf_J = TearOff.AtInat_cf
                End If
                Return _AtInat_cf_J
            End Get
        End Property

        Private _CodFisc_cf_J As JoinCondition = Nothing
        Private _Natureza_cf_J As JoinCondition = Nothing
        Private _Anexos_cf_J As JoinCondition = Nothing
        Private _UsrCad_cf_J As JoinCondition = Nothing
        Private _DataCad_cf_J As JoinCondition = Nothing
        Private _AtInat_cf_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

    End Class

    <ComVisible(False)> _
    Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' A new JoinClause is made on every lookup, so its cached condition fields do not carry
        ''' from one lookup to the next, though the conditions stay on the shared JoinParameter; an
        ''' unknown alias gives Nothing.
        ''' </summary>
        Default Overloads Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
End Class
