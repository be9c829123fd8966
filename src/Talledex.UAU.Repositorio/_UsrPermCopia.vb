' Maps rows of the UsrPermCopia table, keyed by the pair UsrCopia_upc and Usr_upc, onto an ADO
' recordset entity that inherits from SqlClientEntity. It loads rows with SQL text built from
' QuerySource, and it builds the insert, update and delete commands from the ADO parameters in the
' nested Parameters class. Typed and string-form properties read and write the current row's four
' columns. Info-object methods (AddNew, Insert, Alter, Delete) first validate required fields and
' then either edit the loaded recordset or hand the Info to the base class. The nested Where,
' Aggregate and Join helpers lazily create per-column parameters and register them on the base
' Query object, so the order in which a caller touches them decides what the query contains.
Imports System
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB

''' <summary>
''' MustInherit, so it is only used through a subclass; all SQL here targets the table named in
''' QuerySource, and the key order used by the base class comes from GetPrimaryKeyFields.
''' </summary>
Public MustInherit Class _UsrPermCopia

    Inherits SqlClientEntity

    Public Sub New 
        ' Every SQL string built in this class reads QuerySource, so it must be set before any
        ' load or command is built; a subclass may still overwrite it after this constructor runs.
        Me.QuerySource = "UsrPermCopia"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew; it exists so that it can sit beside the Info-taking AddNew
    ''' overload further down.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table into the recordset and returns the base class's success flag.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        ' The table name is not bracketed here, unlike the other queries, and no parameters are
        ' passed, so the statement is sent exactly as built.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads at most the rows that match both key columns; the returned Boolean is whatever
    ''' LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(UsrCopia_upc As String, Usr_upc As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""

        ' Usr_upc is added before UsrCopia_upc, so the declaration text and the parameter list
        ' both follow that order, even though the arguments come in the opposite order.
        parameters.Add(_UsrPermCopia.Parameters.Usr_upc, Usr_upc)
        parameters.Add(_UsrPermCopia.Parameters.UsrCopia_upc, UsrCopia_upc)

        ' The declaration text produced from the parameters is placed at the start of the batch,
        ' ahead of the SELECT, so the WHERE text can refer to the declared names.
        Dim sqlParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point where is still empty, so sqlMain ends with "WHERE "; the real key
        ' condition is appended only in the LoadFromSql call below.
        Dim sqlMain = sqlParam & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlMain & where, parameters, CommandTypeEnum.adCmdText)

    End Function

    Private _columnNamesCOM As UsrPermCopiaColumnNames
    ''' <summary>
    ''' The wrapper is created on the first call and the same instance is returned afterwards; it
    ''' only exposes the ColumnNames constants as instance properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As UsrPermCopiaColumnNames

        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New UsrPermCopiaColumnNames()
        End If

        Return _columnNamesCOM

    End Function

    ''' <summary>
    ''' Each typed accessor passes the cached Field from m_fields together with the column name to
    ''' GetField, and then converts through the base GetString/SetString pair.
    ''' </summary>
    Public Overridable Property Usr_upc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.m_fields.Usr_upc, "Usr_upc"))
            Return data_
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.m_fields.Usr_upc, "Usr_upc"), value)
        End Set
    End Property

    Public Overridable Property UsrCopia_upc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.m_fields.UsrCopia_upc, "UsrCopia_upc"))
            Return data_
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.m_fields.UsrCopia_upc, "UsrCopia_upc"), value)
        End Set
    End Property

    Public Overridable Property UsrAlt_upc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.m_fields.UsrAlt_upc, "UsrAlt_upc"))
            Return data_
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.m_fields.UsrAlt_upc, "UsrAlt_upc"), value)
        End Set
    End Property

    ''' <summary>
    ''' The date column uses the base DateTime converters; how a database null comes back through
    ''' this getter depends on the base class, so callers that need to tell null apart use
    ''' s_DataAlt_upc.
    ''' </summary>
    Public Overridable Property DataAlt_upc As Date
        Get
            Dim data_ As Date = MyBase.GetDateTime(MyBase.GetField(Me.m_fields.DataAlt_upc, "DataAlt_upc"))
            Return data_
        End Get
        Set(value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.m_fields.DataAlt_upc, "DataAlt_upc"), value)
        End Set
    End Property

    ''' <summary>
    ''' The string-form accessors treat an empty string and a database null as the same thing: a
    ''' null column reads as "", and assigning "" sets the column to null.
    ''' </summary>
    Public Overridable Property s_Usr_upc As String
        Get
            If MyBase.IsColumnNull("Usr_upc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.Usr_upc, "Usr_upc"))
        End Get
        Set(value As String)
            ' Only an exact empty string clears the column; any other text, including spaces, is
            ' stored through the typed property.
            If String.Empty = value Then
                MyBase.SetColumnNull("Usr_upc")
            Else
                Me.Usr_upc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCopia_upc As String
        Get
            If MyBase.IsColumnNull("UsrCopia_upc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.UsrCopia_upc, "UsrCopia_upc"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCopia_upc")
            Else
                Me.UsrCopia_upc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_upc As String
        Get
            If MyBase.IsColumnNull("UsrAlt_upc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.UsrAlt_upc, "UsrAlt_upc"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrAlt_upc")
            Else
                Me.UsrAlt_upc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date is read as text through GetDateTimeAsString, and the setter parses text through
    ''' SetDateTimeAsString; an empty string makes the column null, and no date is stored in that
    ''' case.
    ''' </summary>
    Public Overridable Property s_DataAlt_upc As String
        Get
            If MyBase.IsColumnNull("DataAlt_upc") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.m_fields.DataAlt_upc, "DataAlt_upc"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataAlt_upc")
            Else
                Me.DataAlt_upc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' The WhereClause is created on first access and bound to this entity, so every column filter
    ''' it hands out is registered on this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Built lazily like Where; the aggregate parameters it hands out are added to this entity's
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT; the ? placeholders are matched to parameters by position, so the
    ''' column list must follow the same order CreateParameters appends them in.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim parameterNames As StringBuilder = New StringBuilder()
        Dim parameterValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As Parameter

        ' Each parameter name loses its "@" to become the column name, so "@Usr_upc" gives
        ' "[Usr_upc],".
        For Each p In cmd.Parameters
            parameterNames.Append("[")
            parameterNames.Append(p.Name.Replace("@",""))
            parameterNames.Append("],")
            parameterValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma; with the four parameters this gives
        ' INSERT INTO [UsrPermCopia] ([Usr_upc],[UsrCopia_upc],[UsrAlt_upc],[DataAlt_upc]) VALUES
        ' (?,?,?,?).
        Dim xsql As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parameterNames.ToString(0, parameterNames.Length - 1), parameterValues.ToString(0, parameterValues.Length - 1))

        cmd.CommandText = xsql

        Return cmd

    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base GetSQLUpdate, which is given the same four parameters
    ''' the insert uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, so the DELETE can bind only key values; the
    ''' parameterValues builder is never filled.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim parameterValues As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Usr_upc)
        cmd.Parameters.Append(Parameters.UsrCopia_upc)

        ' The declaration text made from the command's parameters begins CommandText, and the
        ' DELETE statement is appended after it with +=, so the two run as one batch.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order here is Usr_upc, UsrCopia_upc, UsrAlt_upc, DataAlt_upc; GetInsertCommand relies on
    ''' it for its positional placeholders.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        cmd.Parameters.Append(Parameters.Usr_upc)
        cmd.Parameters.Append(Parameters.UsrCopia_upc)
        cmd.Parameters.Append(Parameters.UsrAlt_upc)
        cmd.Parameters.Append(Parameters.DataAlt_upc)

    End Sub

    ''' <summary>
    ''' The base class reads the key as UsrCopia_upc then Usr_upc, for example when it builds the
    ''' WHERE text returned by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"UsrCopia_upc", "Usr_upc"}

    End Function

    ''' <summary>
    ''' Positions the cursor on a zero-based Index by rewinding and stepping forward. Index 2
    ''' gives Rewind plus two MoveNext, landing on the third row. Index 0 or less gives the
    ''' first row. An Index at or past RowCount steps RowCount - 1 times, ending on the last
    ''' row.
    ''' </summary>
    Public Sub Item(Index As Int32)

        Dim i As Int32

        ' With an empty recordset any Index of 0 or more lands here: RowCount is 0, so the loop
        ' runs from 0 to -2, makes no MoveNext, and leaves the cursor just after Rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()

            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first access a JoinsProxy is created and passed once to Query.SetJoins; later calls
    ''' return that same list, so joins added through it stay on the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' One MyFields instance per entity; its Field slots are handed to GetField by every typed
    ''' property.
    ''' </summary>
    Private m_fields As MyFields = New MyFields()

'##########################################################################################################################
'VALIDAÇÃO DE DADOS
'##########################################################################################################################
    Private Sub ValidaDados(objUsrPermCopiaInfo As Talledex.UAU.Repositorio.UsrPermCopiaInfo)

        Try
            ' Validation consists only of the required-field check; the bare Throw rethrows the
            ' exception with its original stack.
            ValidaDadosNotNull(objUsrPermCopiaInfo)
        Catch ex As Exception
            Throw ' Se chegar aqui é porque não tem nada a fazer
        End Try

    End Sub

    Private Sub ValidaDELETE(UsrCopia_upc As String, Usr_upc As String)
    End Sub

'##################################################################################################################
'VALIDA CAMPOS OBRIGATÓRIOS
'##################################################################################################################
    Private Sub ValidaDadosNotNull(objUsrPermCopiaInfo As Talledex.UAU.Repositorio.UsrPermCopiaInfo)
        ' Collects the name of each missing field with a trailing comma; for example, if Usr_upc
        ' and UsrAlt_upc are Nothing the text becomes "Usr_upc,UsrAlt_upc,".
        Dim NomesColunas As String = ""

        '########################################################
        'ValidaDadosNotNull
        '########################################################
        Try
            ' Only Nothing counts as missing for the string fields; an empty string passes this
            ' check.
            If objUsrPermCopiaInfo.Usr_upc Is Nothing Then
                NomesColunas = NomesColunas & "Usr_upc" & ","
            End If
            If objUsrPermCopiaInfo.UsrCopia_upc Is Nothing Then
                NomesColunas = NomesColunas & "UsrCopia_upc" & ","
            End If
            If objUsrPermCopiaInfo.UsrAlt_upc Is Nothing Then
                NomesColunas = NomesColunas & "UsrAlt_upc" & ","
            End If
            If objUsrPermCopiaInfo.DataAlt_upc = "#12:00:00 AM#" Then
                NomesColunas = NomesColunas & "DataAlt_upc" & ","
            End If

            ' A single ExceptionValoresInvalidos is raised carrying every missing column at once,
            ' rather than one error per field.
            If NomesColunas <> "" Then
                Throw New ExceptionValoresInvalidos("",NomesColunas)
            End If
        Catch ex As Exception
            Throw 
        End Try

    End Sub


'##################################################################################################################
'ADDNEW
'##################################################################################################################
    Public Overloads Sub AddNew(objUsrPermCopiaInfo As Talledex.UAU.Repositorio.UsrPermCopiaInfo)
        ' Acts as an in-memory upsert: after validation, a loaded row whose key matches is reused,
        ' and otherwise a new row is added; the Info's values are then written to the current row.
        Try
            'Validação de Dados
            Call ValidaDados(objUsrPermCopiaInfo)

            ' RowCount is an integer tested as a Boolean, so any nonzero count searches the loaded
            ' rows, and zero goes straight to a new row.
            If Me.RowCount Then
                '--
                Me.FindByPrimaryKey(objUsrPermCopiaInfo)

                ' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
                ' added; otherwise the cursor stays on the found row, which is then overwritten.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            '-- preenchendo os campos com informações vindas de objUsrPermCopiaInfo
            Me.Usr_upc = objUsrPermCopiaInfo.Usr_upc
            ' The values are written to whichever row is current, the found row or the new one;
            ' for a found row the key columns get back the same values.
            Me.UsrCopia_upc = objUsrPermCopiaInfo.UsrCopia_upc
            Me.UsrAlt_upc = objUsrPermCopiaInfo.UsrAlt_upc
            Me.DataAlt_upc = objUsrPermCopiaInfo.DataAlt_upc

        Catch ex As Exception
            Throw 
        End Try

    End Sub

'##################################################################################################################
'INSERT
'##################################################################################################################
    Public Sub Insert(objUsrPermCopiaInfo As Talledex.UAU.Repositorio.UsrPermCopiaInfo)
        ' The Info is checked first, so an Info with a missing required field throws
        ' ExceptionValoresInvalidos and never reaches the base Insert.
        Try
            'Validação de Dados
            Call ValidaDados(objUsrPermCopiaInfo)

            '-- insere infoData no BD
            MyBase.Insert(objUsrPermCopiaInfo)

        Catch ex As Exception
            Throw 
        End Try

    End Sub

'##################################################################################################################
'ALTER
'##################################################################################################################
    Public Sub Alter(objUsrPermCopiaInfo As Talledex.UAU.Repositorio.UsrPermCopiaInfo)
        ' Follows the same order as Insert: validation, then the base Alter with the same Info.
        Try
            'Validação de Dados
            Call ValidaDados(objUsrPermCopiaInfo)

            '-- altera infoData no BD
            MyBase.Alter(objUsrPermCopiaInfo)

        Catch ex As Exception
            Throw 
        End Try

    End Sub


'##################################################################################################################
'DELETE
'##################################################################################################################
    Public Sub Delete(UsrCopia_upc As String, Usr_upc As String)
        ' Builds an Info holding only the two key fields, leaving the others at their defaults,
        ' and passes it to the Info overload of Delete, which calls ValidaDELETE again.
        Try
            Call ValidaDELETE(UsrCopia_upc, Usr_upc)
            Dim objUsrPermCopiaInfo As New UsrPermCopiaInfo
            objUsrPermCopiaInfo.Usr_upc = Usr_upc
            objUsrPermCopiaInfo.UsrCopia_upc = UsrCopia_upc
            Me.Delete(objUsrPermCopiaInfo)

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    Public Sub Delete(objUsrPermCopiaInfo As Talledex.UAU.Repositorio.UsrPermCopiaInfo)
        Dim UsrPermCopia As New UsrPermCopia

        Try
            ' Only the key fields of the Info are used here and in the physical removal below.
            Call ValidaDELETE(objUsrPermCopiaInfo.UsrCopia_upc, objUsrPermCopiaInfo.Usr_upc)

            '-- deleta objUsrPermCopiaInfo no BD
            MyBase.Delete(objUsrPermCopiaInfo)

            'Translação para DELETE Físico
            If Me.RowCount Then

                ' The current position and filter are saved because FindByPrimaryKey moves the
                ' cursor; RestaurarPosicaoFiltro puts them back when the removal is done.
                Me.ArmazenarPosicaoEFiltro()

                '--
                Dim objUsrPermCopiaInfo02 As New UsrPermCopiaInfo
                ' A separate Info holding only the key is used for the search, so the other fields
                ' of the caller's Info play no part in it.
                objUsrPermCopiaInfo02.Usr_upc = objUsrPermCopiaInfo.Usr_upc
                objUsrPermCopiaInfo02.UsrCopia_upc = objUsrPermCopiaInfo.UsrCopia_upc
                '--
                Me.FindByPrimaryKey(objUsrPermCopiaInfo02)

                ' A row is removed only when a loaded row matches the key; if none matches, the
                ' recordset is left unchanged apart from the saved and restored position.
                If Me.DefaultView.EOF =  False Then
                    ' The row is deleted from the view and the change is accepted right away, so
                    ' the in-memory recordset no longer holds the row the base Delete removed.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    '-- deleta fisicamente qualquer registro que não esteja setado invisivel
                End If

                ' The restore runs only inside the RowCount branch, matching the save above; an
                ' empty recordset skips both.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw 
        End Try
        
    End Sub

'##################################################################################################################
'GET INFO DATA
'##################################################################################################################
    Public Function GetInfoData() As Talledex.UAU.Repositorio.UsrPermCopiaInfo
        '-- Retorna um objeto Info que pode ser usado colocar em uma CollectionsInfo

        Dim objUsrPermCopiaInfo As New UsrPermCopiaInfo

        ' This condition is false when the view is at BOF or EOF, which means it has no
        ' current row. In that case an Info with default field values is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            ' Copies the four typed properties from the current row, so the Info shows whichever
            ' row the cursor is on.
            objUsrPermCopiaInfo.Usr_upc = Me.Usr_upc
            objUsrPermCopiaInfo.UsrCopia_upc = Me.UsrCopia_upc
            objUsrPermCopiaInfo.UsrAlt_upc = Me.UsrAlt_upc
            objUsrPermCopiaInfo.DataAlt_upc = Me.DataAlt_upc
        End If

        Return objUsrPermCopiaInfo

    End Function

    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each read, so each use works with what that call
    ''' returns; names carry "@", the string keys are VarChar of size 8, and the date uses size 0.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class Parameters

        Public Shared ReadOnly Property Usr_upc As Parameter
            Get
    
                Return UAUADODBUtil.CriaADODBAParameter("@Usr_upc", System.Data.SqlDbType.VarChar, 8)
                
            End Get
        End Property

        Public Shared ReadOnly Property UsrCopia_upc As Parameter
            Get
    
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCopia_upc", System.Data.SqlDbType.VarChar, 8)
                
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_upc As Parameter
            Get
    
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_upc", System.Data.SqlDbType.VarChar, 8)
                
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_upc As Parameter
            Get
    
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_upc", System.Data.SqlDbType.DateTime, 0)
                
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComClass exposes this wrapper to COM clients, which can read the column names as instance
    ''' properties, since the constants in ColumnNames are hidden from COM.
    ''' </summary>
    <ComClass()>
    Public class UsrPermCopiaColumnNames

        Public ReadOnly Property Usr_upc As String
            Get
                Return ColumnNames.Usr_upc
            End Get
        End Property

        Public ReadOnly Property UsrCopia_upc As String
            Get
                Return ColumnNames.UsrCopia_upc
            End Get
        End Property

        Public ReadOnly Property UsrAlt_upc As String
            Get
                Return ColumnNames.UsrAlt_upc
            End Get
        End Property

        Public ReadOnly Property DataAlt_upc As String
            Get
                Return ColumnNames.DataAlt_upc
            End Get
        End Property

    End Class

    <ComVisibleAttribute(False)>
    Public class ColumnNames

        ''' <summary>
        ''' These strings are the physical column names; the Where, Aggregate and Join helpers pass
        ''' them as their column argument.
        ''' </summary>
        Public Const Usr_upc As String = "Usr_upc"
        Public Const UsrCopia_upc As String = "UsrCopia_upc"
        Public Const UsrAlt_upc As String = "UsrAlt_upc"
        Public Const DataAlt_upc As String = "DataAlt_upc"

    End Class


    ''' <summary>
    ''' Holds one ADO Field reference per column for GetField to use; it is private, so only the
    ''' typed properties of this class touch it.
    ''' </summary>
    Private class MyFields
        Public Property Usr_upc As Field
        Public Property UsrCopia_upc As Field
        Public Property UsrAlt_upc As Field
        Public Property DataAlt_upc As Field

    End Class

    ''' <summary>
    ''' Gives per-column filters for queries on this entity: the named properties cache one
    ''' parameter each, and TearOff makes a new one on every read.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class WhereClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        ''' <summary>
        ''' The TearOff helper is created once per WhereClause and keeps a reference back to it to
        ''' reach the entity's Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisibleAttribute(False)>
        Public class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Usr_upc() As WhereParameter
                Get
                    ' Each read creates a new equality WhereParameter and adds it to the entity's
                    ' Query under QuerySource, so reading TearOff.Usr_upc twice adds two filters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_upc, Parameters.Usr_upc, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCopia_upc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCopia_upc, Parameters.UsrCopia_upc, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_upc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_upc, Parameters.UsrAlt_upc, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_upc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_upc, Parameters.DataAlt_upc, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a filter through TearOff, and later reads return that same
        ''' filter, so the column is filtered once no matter how often it is read.
        ''' </summary>
        Public ReadOnly Property Usr_upc() As WhereParameter 
            Get
                If _Usr_upc_W Is Nothing Then
                    _Usr_upc_W = TearOff.Usr_upc
                End If
                Return _Usr_upc_W
            End Get
        End Property

        Public ReadOnly Property UsrCopia_upc() As WhereParameter 
            Get
                If _UsrCopia_upc_W Is Nothing Then
                    _UsrCopia_upc_W = TearOff.UsrCopia_upc
                End If
                Return _UsrCopia_upc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_upc() As WhereParameter 
            Get
                If _UsrAlt_upc_W Is Nothing Then
                    _UsrAlt_upc_W = TearOff.UsrAlt_upc
                End If
                Return _UsrAlt_upc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_upc() As WhereParameter 
            Get
                If _DataAlt_upc_W Is Nothing Then
                    _DataAlt_upc_W = TearOff.DataAlt_upc
                End If
                Return _DataAlt_upc_W
            End Get
        End Property

        Private _Usr_upc_W As WhereParameter = Nothing
        Private _UsrCopia_upc_W As WhereParameter = Nothing
        Private _UsrAlt_upc_W As WhereParameter = Nothing
        Private _DataAlt_upc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the four cached filters and flushes every where parameter on the Query, so the
        ''' next read of a column property registers a new filter.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Usr_upc_W = Nothing
            _UsrCopia_upc_W = Nothing
            _UsrAlt_upc_W = Nothing
            _DataAlt_upc_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates: the cached properties add one AggregateParameter per
    ''' column, and TearOff adds a new one on every read.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class AggregateClause

        Public Sub New(entity As BusinessEntity)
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

        <ComVisibleAttribute(False)>
        Public class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Usr_upc() As AggregateParameter
                Get
                    ' Each read adds a new AggregateParameter, built from the column name and its
                    ' ADO parameter, to the entity's Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_upc, Parameters.Usr_upc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCopia_upc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCopia_upc, Parameters.UsrCopia_upc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_upc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_upc, Parameters.UsrAlt_upc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_upc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_upc, Parameters.DataAlt_upc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The aggregate for this column is registered once and then reused until
        ''' AggregateClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Usr_upc() As AggregateParameter 
            Get
                If _Usr_upc_W Is Nothing Then
                    _Usr_upc_W = TearOff.Usr_upc
                End If
                Return _Usr_upc_W
            End Get
        End Property

        Public ReadOnly Property UsrCopia_upc() As AggregateParameter 
            Get
                If _UsrCopia_upc_W Is Nothing Then
                    _UsrCopia_upc_W = TearOff.UsrCopia_upc
                End If
                Return _UsrCopia_upc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_upc() As AggregateParameter 
            Get
                If _UsrAlt_upc_W Is Nothing Then
                    _UsrAlt_upc_W = TearOff.UsrAlt_upc
                End If
                Return _UsrAlt_upc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_upc() As AggregateParameter 
            Get
                If _DataAlt_upc_W Is Nothing Then
                    _DataAlt_upc_W = TearOff.DataAlt_upc
                End If
                Return _DataAlt_upc_W
            End Get
        End Property

        Private _Usr_upc_W As AggregateParameter = Nothing
        Private _UsrCopia_upc_W As AggregateParameter = Nothing
        Private _UsrAlt_upc_W As AggregateParameter = Nothing
        Private _DataAlt_upc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and flushes all aggregate parameters from the Query, so a
        ''' new aggregate set can be built.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Usr_upc_W = Nothing
            _UsrCopia_upc_W = Nothing
            _UsrAlt_upc_W = Nothing
            _DataAlt_upc_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list, adding typed access to join conditions
    ''' and to the result columns taken from the joined table.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
    
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set, going straight to the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and also clears the cached condition fields, so
        ''' the column properties build their conditions again on the next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Usr_upc_J = Nothing
            Me._UsrCopia_upc_J = Nothing
            Me._UsrAlt_upc_J = Nothing
            Me._DataAlt_upc_J = Nothing
        End Sub
    
        ''' <summary>
        ''' Returns the condition stored under the computed key, adding a new one only when that key
        ''' is absent.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition

            Dim joinCondition As JoinCondition
            Dim key As String
            If FromJoinClause Is Nothing Then
                ' With no source clause the key is the bare column name, so "@Usr_upc" gives
                ' "Usr_upc".
                key = ColumnParameter.Name.Replace("@","")
            Else
                ' With a source clause the key is qualified by its alias; for alias "U" and
                ' parameter "@Usr_upc" the key is "[U].[Usr_upc]".
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            ' For a key that already exists the stored condition is returned unchanged, so the
            ' Operand passed in this call is not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                joinCondition = Me._joinparameter.JoinConditions(key)
            Else
                joinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition
        End Function

        ''' <summary>
        ''' Caches the condition from TearOff in this wrapper; the condition also lives in the
        ''' JoinParameter's dictionary, so a new wrapper for the same alias gets the same one back.
        ''' </summary>
        Public ReadOnly Property Usr_upc() As JoinCondition
            Get
                If _Usr_upc_J Is Nothing Then
                    _Usr_upc_J = TearOff.Usr_upc
                End If
                Return _Usr_upc_J
            End Get
        End Property

        Public ReadOnly Property UsrCopia_upc() As JoinCondition
            Get
                If _UsrCopia_upc_J Is Nothing Then
                    _UsrCopia_upc_J = TearOff.UsrCopia_upc
                End If
                Return _UsrCopia_upc_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_upc() As JoinCondition
            Get
                If _UsrAlt_upc_J Is Nothing Then
                    _UsrAlt_upc_J = TearOff.UsrAlt_upc
                End If
                Return _UsrAlt_upc_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_upc() As JoinCondition
            Get
                If _DataAlt_upc_J Is Nothing Then
                    _DataAlt_upc_J = TearOff.DataAlt_upc
                End If
                Return _DataAlt_upc_J
            End Get
        End Property

        Private _Usr_upc_J As JoinCondition = Nothing
        Private _UsrCopia_upc_J As JoinCondition = Nothing
        Private _UsrAlt_upc_J As JoinCondition = Nothing
        Private _DataAlt_upc_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisibleAttribute(False)>
        Public class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Usr_upc() As JoinCondition
                Get
                    Dim jc As JoinCondition 
                    ' The TearOff properties use the bare column name as the dictionary key, so
                    ' they share entries with AddJoinCondition calls made without a source clause.
                    If _clause.JoinConditions.ContainsKey("Usr_upc") Then
                        jc = _clause.JoinConditions("Usr_upc")
                    Else
                        ' A new condition uses equality and names UsrPermCopia as its last
                        ' argument, and it is added to the JoinParameter so later reads find it by
                        ' key.
                        jc = New JoinCondition("Usr_upc", Parameters.Usr_upc, "", WhereParameter.Operand.Igual, False, Nothing, "UsrPermCopia")
                        _clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrCopia_upc() As JoinCondition
                Get
                    Dim jc As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("UsrCopia_upc") Then
                        jc = _clause.JoinConditions("UsrCopia_upc")
                    Else
                        jc = New JoinCondition("UsrCopia_upc", Parameters.UsrCopia_upc, "", WhereParameter.Operand.Igual, False, Nothing, "UsrPermCopia")
                        _clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrAlt_upc() As JoinCondition
                Get
                    Dim jc As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("UsrAlt_upc") Then
                        jc = _clause.JoinConditions("UsrAlt_upc")
                    Else
                        jc = New JoinCondition("UsrAlt_upc", Parameters.UsrAlt_upc, "", WhereParameter.Operand.Igual, False, Nothing, "UsrPermCopia")
                        _clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataAlt_upc() As JoinCondition
                Get
                    Dim jc As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("DataAlt_upc") Then
                        jc = _clause.JoinConditions("DataAlt_upc")
                    Else
                        jc = New JoinCondition("DataAlt_upc", Parameters.DataAlt_upc, "", WhereParameter.Operand.Igual, False, Nothing, "UsrPermCopia")
                        _clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Extends the dynamic-query join list with typed lookup by alias, returning JoinClause
    ''' wrappers.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                Dim jc As JoinClause
                ' An alias that is not in the list gives Nothing, and a known alias gives a new
                ' JoinClause around the stored JoinParameter each time it is read.
                If MyBase.Contains(JoinedAlias) Then
                    jc = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    jc = Nothing
                End If

                Return jc
            End Get
        End Property

    End Class
    
End Class
