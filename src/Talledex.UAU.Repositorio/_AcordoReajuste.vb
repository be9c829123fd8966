' Maps the AcordoReajuste table onto an ADODB-backed entity: typed and string properties read and
' write the current row's columns, and Load methods fill the recordset with plain SQL.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build parameterised commands from the
' Parameters factory, and the base class runs them when changes are saved. The info-based methods
' (AddNew, Insert, Alter, Delete, GetInfoData) move values between an AcordoReajusteInfo object
' and the row, first checking required columns with ValidaDados. The nested WhereClause,
' AggregateClause and JoinClause classes register query parts in the entity's shared Query object.
' Nothing is registered until a column property is first read, and the reset methods clear both
' the cached parameters and the Query.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract entity that represents all the fields of the AcordoReajuste table.
''' </summary>
Public MustInherit Class _AcordoReajuste
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot together with the
    ''' column name to GetField, so all the accessors share this single instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every SQL text built below (LoadAll, LoadByPrimaryKey, insert and delete) takes the
        ' table name from QuerySource, so this value must be the real table name.
        Me.QuerySource = "AcordoReajuste"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Created on first read of Where and then reused, so filters added through it accumulate on
    ''' this entity's Query until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As _AcordoReajuste.WhereClause = Nothing

    Public ReadOnly Property Where() As _AcordoReajuste.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _AcordoReajuste.WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As _AcordoReajuste.AggregateClause = Nothing

    ''' <summary>
    ''' The aggregate clause is built lazily around this entity in the same way as Where, and it
    ''' reuses one instance for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _AcordoReajuste.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _AcordoReajuste.AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _joins As _AcordoReajuste.JoinsProxy = Nothing

    Public ReadOnly Property Joins() As _AcordoReajuste.JoinsProxy
        Get
            ' SetJoins runs only when the proxy is first created. The Query therefore keeps the
            ' same proxy instance that later calls to Joins return.
            If _joins Is Nothing Then
                _joins = New _AcordoReajuste.JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

#Region "Properties"
    ''' <summary>
    ''' Only delegates to the base AddNew. The typed columns get values only when a caller sets
    ''' them, or through the AddNew overload that copies from an info object.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean

        ' No parameters are needed for an unfiltered select, so Nothing is passed through to
        ' LoadFromSql.
        Dim parameters As ListDictionary = Nothing

        ' Returns LoadFromSql's Boolean unchanged. The select lists every column of QuerySource
        ' with no WHERE, so all rows of the table are loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_Reaj As System.Int32) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""

        ' The key is the only parameter. Its declaration text is produced from this dictionary on
        ' the next line and placed in front of the SELECT.
        parameters.Add(_AcordoReajuste.Parameters.Num_Reaj, Num_Reaj)

        Dim parms As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point where is still the empty string, so the text ends in "WHERE ". The
        ' primary-key predicate from GetWherePrimaryKey is joined on in the LoadFromSql call
        ' below.
        parms = parms + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

        where = Me.GetWherePrimaryKey()

        ' The final text is the parameter declarations, then the SELECT, then the key predicate,
        ' run with the dictionary that holds Num_Reaj.
        Return MyBase.LoadFromSql(parms & where, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The instance is created on the first ColumnNamesCOM call and returned again on every later
    ''' call. It exposes the same names as the ColumnNames constants, but as instance properties.
    ''' </summary>
    Private am As AcordoReajusteColumnNames
    Public Function ColumnNamesCOM() As AcordoReajusteColumnNames
        If am Is Nothing Then
            am = New AcordoReajusteColumnNames()
        End If
        Return am
    End Function

    ''' <summary>
    ''' The typed properties all follow one pattern: get the column's Field through GetField, then
    ''' convert with the matching base Get/Set helper for Int32, DateTime, String or Byte.
    ''' </summary>
    Public Overridable Property Num_Reaj() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_Reaj, ColumnNames.Num_Reaj))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_Reaj, ColumnNames.Num_Reaj), Value)
        End Set
    End Property

    Public Overridable Property DataAcordo_Reaj() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAcordo_Reaj, ColumnNames.DataAcordo_Reaj))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAcordo_Reaj, ColumnNames.DataAcordo_Reaj), Value)
        End Set
    End Property

    Public Overridable Property TipoAcordo_Reaj() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoAcordo_Reaj, ColumnNames.TipoAcordo_Reaj))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoAcordo_Reaj, ColumnNames.TipoAcordo_Reaj), Value)
        End Set
    End Property

    Public Overridable Property DataEfetiva_Reaj() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEfetiva_Reaj, ColumnNames.DataEfetiva_Reaj))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEfetiva_Reaj, ColumnNames.DataEfetiva_Reaj), Value)
        End Set
    End Property

    Public Overridable Property Descricao_Reaj() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_Reaj, ColumnNames.Descricao_Reaj))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_Reaj, ColumnNames.Descricao_Reaj), Value)
        End Set
    End Property

    ''' <summary>
    ''' Anexos_Reaj is kept as a single Byte, which matches the TinyInt parameter declared for it in
    ''' Parameters.
    ''' </summary>
    Public Overridable Property Anexos_Reaj() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Reaj, ColumnNames.Anexos_Reaj))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Reaj, ColumnNames.Anexos_Reaj), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Reaj() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_Reaj, ColumnNames.UsrCad_Reaj))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_Reaj, ColumnNames.UsrCad_Reaj), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Reaj() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Reaj, ColumnNames.DataCad_Reaj))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Reaj, ColumnNames.DataCad_Reaj), Value)
        End Set
    End Property

    Public Overridable Property CodPesSind_Reaj() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesSind_Reaj, ColumnNames.CodPesSind_Reaj))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesSind_Reaj, ColumnNames.CodPesSind_Reaj), Value)
        End Set
    End Property


#Region "String Properties"

    ''' <summary>
    ''' The s_ properties give a string view of each column. A null column reads as String.Empty.
    ''' Assigning String.Empty marks the column null. Any other text is converted by the base
    ''' SetXAsString helper and then assigned through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Num_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_Reaj, ColumnNames.Num_Reaj))
        End Get
        Set(ByVal Value As System.String)
            ' The test compares with String.Empty only, so assigning Nothing or whitespace goes to
            ' the conversion branch and does not set the column to null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_Reaj)
            Else
                Me.Num_Reaj = MyBase.SetIntegerAsString(Value)
            End If

        End Set
    End Property

    Public Overridable Property s_DataAcordo_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.DataAcordo_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAcordo_Reaj, ColumnNames.DataAcordo_Reaj))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAcordo_Reaj)
            Else
                Me.DataAcordo_Reaj = MyBase.SetDateTimeAsString(Value)
            End If

        End Set
    End Property

    Public Overridable Property s_TipoAcordo_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.TipoAcordo_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoAcordo_Reaj, ColumnNames.TipoAcordo_Reaj))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoAcordo_Reaj)
            Else
                Me.TipoAcordo_Reaj = MyBase.SetStringAsString(Value)
            End If

        End Set
    End Property

    Public Overridable Property s_DataEfetiva_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.DataEfetiva_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataEfetiva_Reaj, ColumnNames.DataEfetiva_Reaj))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataEfetiva_Reaj)
            Else
                Me.DataEfetiva_Reaj = MyBase.SetDateTimeAsString(Value)
            End If

        End Set
    End Property

    Public Overridable Property s_Descricao_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_Reaj, ColumnNames.Descricao_Reaj))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descricao_Reaj)
            Else
                Me.Descricao_Reaj = MyBase.SetStringAsString(Value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Text written here passes through SetByteAsString before the Byte property is set, so the
    ''' same TinyInt range applies as for Anexos_Reaj.
    ''' </summary>
    Public Overridable Property s_Anexos_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Reaj, ColumnNames.Anexos_Reaj))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Anexos_Reaj)
            Else
                Me.Anexos_Reaj = MyBase.SetByteAsString(Value)
            End If

        End Set
    End Property

    Public Overridable Property s_UsrCad_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_Reaj, ColumnNames.UsrCad_Reaj))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_Reaj)
            Else
                Me.UsrCad_Reaj = MyBase.SetStringAsString(Value)
            End If

        End Set
    End Property

    Public Overridable Property s_DataCad_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_Reaj, ColumnNames.DataCad_Reaj))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_Reaj)
            Else
                Me.DataCad_Reaj = MyBase.SetDateTimeAsString(Value)
            End If

        End Set
    End Property

    Public Overridable Property s_CodPesSind_Reaj() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.CodPesSind_Reaj) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesSind_Reaj, ColumnNames.CodPesSind_Reaj))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodPesSind_Reaj)
            Else
                Me.CodPesSind_Reaj = MyBase.SetIntegerAsString(Value)
            End If

        End Set
    End Property


#End Region

#End Region

#Region "Command Generator"

    ''' <summary>
    ''' Builds the INSERT from the full parameter list but leaves Num_Reaj out of the column list.
    ''' Num_Reaj is then bound as the output parameter for the identity value.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim sbFields As New Text.StringBuilder
        Dim sbParams As New Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)


        ' Builds the bracketed column names and one "?" marker for each non-key parameter, and
        ' strips the "@" prefix. For example, "@TipoAcordo_Reaj" becomes "[TipoAcordo_Reaj],".
        For Each p As Parameter In cmd.Parameters

            If p.Name <> _AcordoReajuste.Parameters.Num_Reaj.Name Then
                sbFields.Append("[")
                sbFields.Append(p.Name.Replace("@", ""))
                sbFields.Append("],")
                sbParams.Append("?,")
            End If

        Next

        ' Num_Reaj is marked as output so the key the database generates can be read back after
        ' the command runs.
        cmd.Parameters(_AcordoReajuste.Parameters.Num_Reaj.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) trims the trailing comma from both lists. The eight "?" markers
        ' in VALUES bind in order to the first eight parameters, and the final "?" receives
        ' SCOPE_IDENTITY() through Num_Reaj, which CreateParameters appends last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                New Object() {Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1), "?"})
        Return cmd

    End Function

    ''' <summary>
    ''' The SQL text comes from the base GetSQLUpdate, built from the same parameter set that
    ''' CreateParameters fills, including the key.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim sqlUpdate As String = MyBase.GetSQLUpdate(cmd.Parameters)

        cmd.CommandText = sqlUpdate

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended here. The declaration text produced from the command
        ' comes first, and the base class's primary-key predicate is then added after the DELETE.
        cmd.Parameters.Append(_AcordoReajuste.Parameters.Num_Reaj)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order matters: positional "?" markers in the insert text bind by position, so
    ''' Num_Reaj has to stay last, after the eight data columns.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.DataAcordo_Reaj)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.TipoAcordo_Reaj)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.DataEfetiva_Reaj)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.Descricao_Reaj)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.Anexos_Reaj)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.UsrCad_Reaj)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.DataCad_Reaj)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.CodPesSind_Reaj)
        cmd.Parameters.Append(_AcordoReajuste.Parameters.Num_Reaj)

    End Sub

    ''' <summary>
    ''' The single key column Num_Reaj is used by GetWherePrimaryKey and by the FindByPrimaryKey
    ''' lookups.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_Reaj}
    End Function

    ''' <summary>
    ''' The identity column is the same as the key, so its value comes from the database on insert
    ''' instead of from the caller.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_Reaj
    End Function

#End Region

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index
    ''' of 0 or less gives the first row. Index 3 steps three times and lands on the fourth row.
    ''' An Index at or past RowCount steps RowCount - 1 times and leaves the cursor on the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        ' When RowCount is 0, Index >= RowCount holds for any Index of 0 or more. The loop from 0
        ' To -2 then does not run, and only Rewind is called.
        If Index >= Me.RowCount Then

            Me.Rewind()

            ' The range 0 To RowCount - 2 gives RowCount - 1 steps. With 5 rows that is 4 MoveNext
            ' calls, which land on row index 4, the last row.
            For i As Integer = 0 To Me.RowCount - 2

                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()

            ' The range 0 To Index - 1 gives Index steps from the first row. Index 2 with 5 rows
            ' leaves the cursor on the third row.
            For i As Integer = 0 To Index - 1

                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Fill From Info"

    ''' <summary>
    ''' Used as the single check point before AddNew, Insert and Alter. The Catch rethrows
    ''' unchanged, so the exception from ValidaDadosNotNull reaches the caller with its original
    ''' stack.
    ''' </summary>
    Private Sub ValidaDados(objAcordoReajusteInfo As AcordoReajusteInfo)
        Try
            ValidaDadosNotNull(objAcordoReajusteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_Reaj As Integer)
    End Sub

    ''' <summary>
    ''' Only the five non-nullable columns are checked. DataEfetiva_Reaj, Anexos_Reaj and
    ''' CodPesSind_Reaj are the columns that AddNew and GetInfoData treat as nullable, and they are
    ''' not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objAcordoReajusteInfo As AcordoReajusteInfo)
        Dim strColumns As String = ""
        Try
            ' A date column counts as missing when it equals the value CDate gives for this
            ' literal. Any other date passes, with no range check.
            If objAcordoReajusteInfo.DataAcordo_Reaj = CDate("#12:00:00 AM#") Then
                strColumns = strColumns & "DataAcordo_Reaj,"
            End If
            ' String columns are rejected only when Nothing. An empty string passes this check.
            If objAcordoReajusteInfo.TipoAcordo_Reaj Is Nothing Then
                strColumns = strColumns & "TipoAcordo_Reaj,"
            End If
            If objAcordoReajusteInfo.Descricao_Reaj Is Nothing Then
                strColumns = strColumns & "Descricao_Reaj,"
            End If
            If objAcordoReajusteInfo.UsrCad_Reaj Is Nothing Then
                strColumns = strColumns & "UsrCad_Reaj,"
            End If
            If objAcordoReajusteInfo.DataCad_Reaj = CDate("#12:00:00 AM#") Then
                strColumns = strColumns & "DataCad_Reaj,"
            End If

            ' All missing names are collected before the throw, comma separated with a trailing
            ' comma. If TipoAcordo_Reaj and UsrCad_Reaj are both Nothing, the second argument is
            ' "TipoAcordo_Reaj,UsrCad_Reaj,".
            If strColumns <> "" Then Throw New ExceptionValoresInvalidos("", strColumns)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Adiciona um novo registro na base de dados da aplicação
    ''' </summary>
    ''' <param name="objAcordoReajusteInfo">Objeto contendo os valores a serem inseridos</param>
    ''' <remarks>esta funcao nao possui tratamento de erro.</remarks>
    Public Overloads Sub AddNew(ByVal objAcordoReajusteInfo As AcordoReajusteInfo)
        Try
            'Valida os dados do objeto a ser inserido
            ValidaDados(objAcordoReajusteInfo)

            ' With rows already loaded, the key is looked up first. A match means the current row
            ' is overwritten below instead of a new one being added, so this method can update in
            ' place.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objAcordoReajusteInfo)
                If Me.DefaultView.EOF Then
                    ' A new row is added only when the lookup ends at EOF. When the recordset is
                    ' empty it goes straight to the Else branch and adds a row without a lookup.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_Reaj is never copied from the info object, because the key is the identity
            ' column and its value comes from the insert command's output parameter.
            Me.DataAcordo_Reaj = objAcordoReajusteInfo.DataAcordo_Reaj
            Me.TipoAcordo_Reaj = objAcordoReajusteInfo.TipoAcordo_Reaj
            ' For each nullable column, a null in the info object is passed on as a null column
            ' here. Assigning the info's typed value instead would store its default.
            If objAcordoReajusteInfo.IsColumnNull(objAcordoReajusteInfo.ColumnNames.DataEfetiva_Reaj) Then
                Me.SetColumnNull(objAcordoReajusteInfo.ColumnNames.DataEfetiva_Reaj)
            Else
                Me.DataEfetiva_Reaj = objAcordoReajusteInfo.DataEfetiva_Reaj
            End If
            Me.Descricao_Reaj = objAcordoReajusteInfo.Descricao_Reaj
            If objAcordoReajusteInfo.IsColumnNull(objAcordoReajusteInfo.ColumnNames.Anexos_Reaj) Then
                Me.SetColumnNull(objAcordoReajusteInfo.ColumnNames.Anexos_Reaj)
            Else
                Me.Anexos_Reaj = objAcordoReajusteInfo.Anexos_Reaj
            End If
            Me.UsrCad_Reaj = objAcordoReajusteInfo.UsrCad_Reaj
            Me.DataCad_Reaj = objAcordoReajusteInfo.DataCad_Reaj
            If objAcordoReajusteInfo.IsColumnNull(objAcordoReajusteInfo.ColumnNames.CodPesSind_Reaj) Then
                Me.SetColumnNull(objAcordoReajusteInfo.ColumnNames.CodPesSind_Reaj)
            Else
                Me.CodPesSind_Reaj = objAcordoReajusteInfo.CodPesSind_Reaj
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adiciona um novo registro e informa o valor da chave primaria inserida.
    ''' </summary>
    ''' <param name="objAcordoReajusteInfo">Objeto contendo os valores a serem inseridos.</param>
    ''' <returns>Valor inteiro com a chave privária do novo registro.</returns>
    ''' <remarks>esta funcao nao possui tratamento de erro.</remarks>
    Public Function Insert(ByVal objAcordoReajusteInfo As AcordoReajusteInfo) As Integer
        'usar quando a tabela possuir chave identity e os demais dados sao obrigatorios.
        Try
            'Valida os dados do objeto a ser inserido
            ValidaDados(objAcordoReajusteInfo)

            ' Validation runs before this call, so invalid data throws ExceptionValoresInvalidos
            ' and the base Insert is never reached.
            MyBase.Insert(objAcordoReajusteInfo)

            ' The return value is whatever Num_Reaj the info object holds once MyBase.Insert
            ' returns.
            Return objAcordoReajusteInfo.Num_Reaj

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Altera o registro associado à chave de busca (Num_Reaj).
    ''' </summary>
    ''' <param name="objAcordoReajusteInfo">Objeto contendo os valores a serem alterados.</param>
    ''' <remarks>esta funcao nao possui tratamento de erro.</remarks>
    Public Sub Alter(ByVal objAcordoReajusteInfo As AcordoReajusteInfo)
        Try
            'Valida os dados do objeto a ser alterado
            ValidaDados(objAcordoReajusteInfo)

            ' The same required-column check as for inserts runs first. The base Alter then
            ' receives the info object, including its Num_Reaj key.
            MyBase.Alter(objAcordoReajusteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Remove o registro associado à chave de busca (Num_Reaj).
    ''' </summary>
    ''' <param name="Num_Reaj">Chave do registro a ser removido.</param>
    ''' <remarks>esta funcao nao possui tratamento de erro.</remarks>
    Public Sub Delete(Num_Reaj As Integer)
        Try
            'Valida os dados do registro a ser removido
            ValidaDELETE(Num_Reaj)
            ' A throwaway info object with only the key set is enough, because the overload below
            ' reads nothing but Num_Reaj.
            Dim objAcordoReajusteInfo As New AcordoReajusteInfo()
            objAcordoReajusteInfo.Num_Reaj = Num_Reaj

            Delete(objAcordoReajusteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    '''  Remove o registro associado à chave de busca (Num_Reaj).
    ''' </summary>
    ''' <param name="objAcordoReajusteInfo">Objeto contendo a chave do registro a ser removido.</param>
    ''' <remarks>esta funcao nao possui tratamento de erro.</remarks>
    Public Sub Delete(objAcordoReajusteInfo As AcordoReajusteInfo)

        Try
            'Valida os dados do registro a ser removido
            ValidaDELETE(objAcordoReajusteInfo.Num_Reaj)

            ' The base Delete gets the info object first. The code after it only keeps the locally
            ' loaded recordset in step.
            MyBase.Delete(objAcordoReajusteInfo)
            If Me.RowCount <> 0 Then
                ' The cursor position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored at the end so the caller's view is unchanged.
                Me.ArmazenarPosicaoEFiltro()
                Dim obj As New AcordoReajusteInfo()
                obj.Num_Reaj = objAcordoReajusteInfo.Num_Reaj
                ' The lookup uses a new info object holding only the key, so no other field in the
                ' caller's object affects which row is found.
                Me.FindByPrimaryKey(obj)
                If Not Me.DefaultView.EOF Then
                    ' The matching local row is deleted and then accepted right away, so it drops
                    ' out of the recordset and is not sent again as a pending change.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region '****** Fill From Info

    ''' <summary>
    ''' Retorna um AcordoReajusteInfo preenchido com as informacoes do registro atual.
    ''' </summary>
    ''' <returns>Objeto com as informções do registro atual.</returns>
    ''' <remarks>esta funcao nao possui tratamento de erro.</remarks>
    Public Function GetInfoData() As AcordoReajusteInfo
        Dim objAcordoReajusteInfo As New AcordoReajusteInfo()
        ' With no current row (BOF or EOF, as in an empty recordset) an info object with every
        ' field at its default is returned.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The values come from the current cursor row. Move to the wanted row first, for
            ' example with Item, before calling this.
            objAcordoReajusteInfo.Num_Reaj = Me.Num_Reaj
            objAcordoReajusteInfo.DataAcordo_Reaj = Me.DataAcordo_Reaj
            objAcordoReajusteInfo.TipoAcordo_Reaj = Me.TipoAcordo_Reaj
            ' Nullable columns are copied only when not null. Otherwise the info keeps its default
            ' for that field.
            If Not MyBase.IsColumnNull("DataEfetiva_Reaj") Then
                objAcordoReajusteInfo.DataEfetiva_Reaj = Me.DataEfetiva_Reaj
            End If
            objAcordoReajusteInfo.Descricao_Reaj = Me.Descricao_Reaj
            If Not MyBase.IsColumnNull("Anexos_Reaj") Then
                objAcordoReajusteInfo.Anexos_Reaj = Me.Anexos_Reaj
            End If
            objAcordoReajusteInfo.UsrCad_Reaj = Me.UsrCad_Reaj
            objAcordoReajusteInfo.DataCad_Reaj = Me.DataCad_Reaj
            If Not MyBase.IsColumnNull("CodPesSind_Reaj") Then
                objAcordoReajusteInfo.CodPesSind_Reaj = Me.CodPesSind_Reaj
            End If
        End If

        Return objAcordoReajusteInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each getter calls CriaADODBAParameter on every access, so different commands do not share a
    ''' Parameter object built here.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_Reaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Reaj", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAcordo_Reaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAcordo_Reaj", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAcordo_Reaj() As Parameter
            Get
                ' The sizes given are 1 for TipoAcordo_Reaj, 255 for Descricao_Reaj and 8 for
                ' UsrCad_Reaj. Fixed-size types such as Int, DateTime and TinyInt pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAcordo_Reaj", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property DataEfetiva_Reaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataEfetiva_Reaj", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_Reaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Reaj", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Reaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Reaj", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Reaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Reaj", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Reaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Reaj", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesSind_Reaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesSind_Reaj", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' The COM-visible counterpart of ColumnNames. It returns the same strings through instance
    ''' properties and is reached through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class AcordoReajusteColumnNames

        Public ReadOnly Property Num_Reaj() As String
            Get
                Return "Num_Reaj"
            End Get
        End Property

        Public ReadOnly Property DataAcordo_Reaj() As String
            Get
                Return "DataAcordo_Reaj"
            End Get
        End Property

        Public ReadOnly Property TipoAcordo_Reaj() As String
            Get
                Return "TipoAcordo_Reaj"
            End Get
        End Property

        Public ReadOnly Property DataEfetiva_Reaj() As String
            Get
                Return "DataEfetiva_Reaj"
            End Get
        End Property

        Public ReadOnly Property Descricao_Reaj() As String
            Get
                Return "Descricao_Reaj"
            End Get
        End Property

        Public ReadOnly Property Anexos_Reaj() As String
            Get
                Return "Anexos_Reaj"
            End Get
        End Property

        Public ReadOnly Property UsrCad_Reaj() As String
            Get
                Return "UsrCad_Reaj"
            End Get
        End Property

        Public ReadOnly Property DataCad_Reaj() As String
            Get
                Return "DataCad_Reaj"
            End Get
        End Property

        Public ReadOnly Property CodPesSind_Reaj() As String
            Get
                Return "CodPesSind_Reaj"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The compile-time names used throughout this class for GetField, IsColumnNull, SetColumnNull
    ''' and the where, aggregate and join builders.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_Reaj As String = "Num_Reaj"
        Public Const DataAcordo_Reaj As String = "DataAcordo_Reaj"
        Public Const TipoAcordo_Reaj As String = "TipoAcordo_Reaj"
        Public Const DataEfetiva_Reaj As String = "DataEfetiva_Reaj"
        Public Const Descricao_Reaj As String = "Descricao_Reaj"
        Public Const Anexos_Reaj As String = "Anexos_Reaj"
        Public Const UsrCad_Reaj As String = "UsrCad_Reaj"
        Public Const DataCad_Reaj As String = "DataCad_Reaj"
        Public Const CodPesSind_Reaj As String = "CodPesSind_Reaj"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Private holder for the per-column Field slots that the typed properties pass to GetField. It
    ''' is created once per entity, in the fields initializer.
    ''' </summary>
    Private Class MyFields
        Public Property Num_Reaj As UAUADODB.Field
        Public Property DataAcordo_Reaj As UAUADODB.Field
        Public Property TipoAcordo_Reaj As UAUADODB.Field
        Public Property DataEfetiva_Reaj As UAUADODB.Field
        Public Property Descricao_Reaj As UAUADODB.Field
        Public Property Anexos_Reaj As UAUADODB.Field
        Public Property UsrCad_Reaj As UAUADODB.Field
        Public Property DataCad_Reaj As UAUADODB.Field
        Public Property CodPesSind_Reaj As UAUADODB.Field
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query. Each column property registers its
    ''' WhereParameter once, and later reads return the same object, so its value can be set after
    ''' the first access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The TearOff object is created lazily and kept. Its properties, unlike the ones on
        ''' WhereClause, add a new parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Reaj() As WhereParameter
                Get
                    ' Every read registers another Equal condition on the Query for this table.
                    ' Reading TearOff.Num_Reaj twice therefore adds two filters on Num_Reaj.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Reaj, Parameters.Num_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcordo_Reaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAcordo_Reaj, Parameters.DataAcordo_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAcordo_Reaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAcordo_Reaj, Parameters.TipoAcordo_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEfetiva_Reaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEfetiva_Reaj, Parameters.DataEfetiva_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Reaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Reaj, Parameters.Descricao_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Reaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Reaj, Parameters.Anexos_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Reaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Reaj, Parameters.UsrCad_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Reaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Reaj, Parameters.DataCad_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesSind_Reaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesSind_Reaj, Parameters.CodPesSind_Reaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The cached field ensures Num_Reaj is added to the Query only once until WhereClauseReset
        ''' clears it. The other column properties below work the same way.
        ''' </summary>
        Public ReadOnly Property Num_Reaj() As WhereParameter
            Get
                If _Num_Reaj_W Is Nothing Then
                    _Num_Reaj_W = TearOff.Num_Reaj
                End If
                Return _Num_Reaj_W
            End Get
        End Property

        Public ReadOnly Property DataAcordo_Reaj() As WhereParameter
            Get
                If _DataAcordo_Reaj_W Is Nothing Then
                    _DataAcordo_Reaj_W = TearOff.DataAcordo_Reaj
                End If
                Return _DataAcordo_Reaj_W
            End Get
        End Property

        Public ReadOnly Property TipoAcordo_Reaj() As WhereParameter
            Get
                If _TipoAcordo_Reaj_W Is Nothing Then
                    _TipoAcordo_Reaj_W = TearOff.TipoAcordo_Reaj
                End If
                Return _TipoAcordo_Reaj_W
            End Get
        End Property

        Public ReadOnly Property DataEfetiva_Reaj() As WhereParameter
            Get
                If _DataEfetiva_Reaj_W Is Nothing Then
                    _DataEfetiva_Reaj_W = TearOff.DataEfetiva_Reaj
                End If
                Return _DataEfetiva_Reaj_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Reaj() As WhereParameter
            Get
                If _Descricao_Reaj_W Is Nothing Then
                    _Descricao_Reaj_W = TearOff.Descricao_Reaj
                End If
                Return _Descricao_Reaj_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Reaj() As WhereParameter
            Get
                If _Anexos_Reaj_W Is Nothing Then
                    _Anexos_Reaj_W = TearOff.Anexos_Reaj
                End If
                Return _Anexos_Reaj_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Reaj() As WhereParameter
            Get
                If _UsrCad_Reaj_W Is Nothing Then
                    _UsrCad_Reaj_W = TearOff.UsrCad_Reaj
                End If
                Return _UsrCad_Reaj_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Reaj() As WhereParameter
            Get
                If _DataCad_Reaj_W Is Nothing Then
                    _DataCad_Reaj_W = TearOff.DataCad_Reaj
                End If
                Return _DataCad_Reaj_W
            End Get
        End Property

        Public ReadOnly Property CodPesSind_Reaj() As WhereParameter
            Get
                If _CodPesSind_Reaj_W Is Nothing Then
                    _CodPesSind_Reaj_W = TearOff.CodPesSind_Reaj
                End If
                Return _CodPesSind_Reaj_W
            End Get
        End Property

        Private _entity As BusinessEntity

        Private _Num_Reaj_W As WhereParameter = Nothing
        Private _DataAcordo_Reaj_W As WhereParameter = Nothing
        Private _TipoAcordo_Reaj_W As WhereParameter = Nothing
        Private _DataEfetiva_Reaj_W As WhereParameter = Nothing
        Private _Descricao_Reaj_W As WhereParameter = Nothing
        Private _Anexos_Reaj_W As WhereParameter = Nothing
        Private _UsrCad_Reaj_W As WhereParameter = Nothing
        Private _DataCad_Reaj_W As WhereParameter = Nothing
        Private _CodPesSind_Reaj_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches are cleared and the Query's where parameters are flushed together. If only
        ''' the caches were cleared, the next reads would add duplicates of conditions still in the
        ''' Query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_Reaj_W = Nothing
            _DataAcordo_Reaj_W = Nothing
            _TipoAcordo_Reaj_W = Nothing
            _DataEfetiva_Reaj_W = Nothing
            _Descricao_Reaj_W = Nothing
            _Anexos_Reaj_W = Nothing
            _UsrCad_Reaj_W = Nothing
            _DataCad_Reaj_W = Nothing
            _CodPesSind_Reaj_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Each column registers an AggregateParameter through
    ''' AddAggregateParameter, with no table name and no operand.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Reaj() As AggregateParameter
                Get
                    ' Like the where tear-off, each read adds a new aggregate parameter, so the
                    ' cached properties of AggregateClause are the way to add a column once.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Reaj, Parameters.Num_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcordo_Reaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAcordo_Reaj, Parameters.DataAcordo_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAcordo_Reaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAcordo_Reaj, Parameters.TipoAcordo_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEfetiva_Reaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEfetiva_Reaj, Parameters.DataEfetiva_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Reaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Reaj, Parameters.Descricao_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Reaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Reaj, Parameters.Anexos_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Reaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Reaj, Parameters.UsrCad_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Reaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Reaj, Parameters.DataCad_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesSind_Reaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesSind_Reaj, Parameters.CodPesSind_Reaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers the aggregate. Later reads return the same object until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_Reaj() As AggregateParameter
            Get
                If _Num_Reaj_W Is Nothing Then
                    _Num_Reaj_W = TearOff.Num_Reaj
                End If
                Return _Num_Reaj_W
            End Get
        End Property

        Public ReadOnly Property DataAcordo_Reaj() As AggregateParameter
            Get
                If _DataAcordo_Reaj_W Is Nothing Then
                    _DataAcordo_Reaj_W = TearOff.DataAcordo_Reaj
                End If
                Return _DataAcordo_Reaj_W
            End Get
        End Property

        Public ReadOnly Property TipoAcordo_Reaj() As AggregateParameter
            Get
                If _TipoAcordo_Reaj_W Is Nothing Then
                    _TipoAcordo_Reaj_W = TearOff.TipoAcordo_Reaj
                End If
                Return _TipoAcordo_Reaj_W
            End Get
        End Property

        Public ReadOnly Property DataEfetiva_Reaj() As AggregateParameter
            Get
                If _DataEfetiva_Reaj_W Is Nothing Then
                    _DataEfetiva_Reaj_W = TearOff.DataEfetiva_Reaj
                End If
                Return _DataEfetiva_Reaj_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Reaj() As AggregateParameter
            Get
                If _Descricao_Reaj_W Is Nothing Then
                    _Descricao_Reaj_W = TearOff.Descricao_Reaj
                End If
                Return _Descricao_Reaj_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Reaj() As AggregateParameter
            Get
                If _Anexos_Reaj_W Is Nothing Then
                    _Anexos_Reaj_W = TearOff.Anexos_Reaj
                End If
                Return _Anexos_Reaj_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Reaj() As AggregateParameter
            Get
                If _UsrCad_Reaj_W Is Nothing Then
                    _UsrCad_Reaj_W = TearOff.UsrCad_Reaj
                End If
                Return _UsrCad_Reaj_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Reaj() As AggregateParameter
            Get
                If _DataCad_Reaj_W Is Nothing Then
                    _DataCad_Reaj_W = TearOff.DataCad_Reaj
                End If
                Return _DataCad_Reaj_W
            End Get
        End Property

        Public ReadOnly Property CodPesSind_Reaj() As AggregateParameter
            Get
                If _CodPesSind_Reaj_W Is Nothing Then
                    _CodPesSind_Reaj_W = TearOff.CodPesSind_Reaj
                End If
                Return _CodPesSind_Reaj_W
            End Get
        End Property

        Private _entity As BusinessEntity

        Private _Num_Reaj_W As AggregateParameter = Nothing
        Private _DataAcordo_Reaj_W As AggregateParameter = Nothing
        Private _TipoAcordo_Reaj_W As AggregateParameter = Nothing
        Private _DataEfetiva_Reaj_W As AggregateParameter = Nothing
        Private _Descricao_Reaj_W As AggregateParameter = Nothing
        Private _Anexos_Reaj_W As AggregateParameter = Nothing
        Private _UsrCad_Reaj_W As AggregateParameter = Nothing
        Private _DataCad_Reaj_W As AggregateParameter = Nothing
        Private _CodPesSind_Reaj_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The cached aggregates are cleared and the Query's aggregate list is flushed, so the next
        ''' column read starts a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_Reaj_W = Nothing
            _DataAcordo_Reaj_W = Nothing
            _TipoAcordo_Reaj_W = Nothing
            _DataEfetiva_Reaj_W = Nothing
            _Descricao_Reaj_W = Nothing
            _Anexos_Reaj_W = Nothing
            _UsrCad_Reaj_W = Nothing
            _DataCad_Reaj_W = Nothing
            _CodPesSind_Reaj_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    End Class

#End Region

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins proxy. Its column properties give join conditions
    ''' keyed by column name, so they can be shared by every JoinClause wrapping the same parameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff works on the wrapped JoinParameter, not on this clause, so its conditions
        ''' live in the parameter's JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Reaj() As JoinCondition
                Get
                    ' If a condition for this column name already exists, it is returned instead
                    ' of a duplicate being added. The JoinConditions dictionary therefore holds at
                    ' most one entry for each plain column name.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.Num_Reaj)
                    Else
                        ' A new condition uses Equal and the table name "AcordoReajuste", then is
                        ' registered on the join parameter. The other columns below follow the
                        ' same pattern.
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.Num_Reaj, Parameters.Num_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAcordo_Reaj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAcordo_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.DataAcordo_Reaj)
                    Else
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.DataAcordo_Reaj, Parameters.DataAcordo_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoAcordo_Reaj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoAcordo_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.TipoAcordo_Reaj)
                    Else
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.TipoAcordo_Reaj, Parameters.TipoAcordo_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Public ReadOnly Property DataEfetiva_Reaj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataEfetiva_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.DataEfetiva_Reaj)
                    Else
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.DataEfetiva_Reaj, Parameters.DataEfetiva_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Public ReadOnly Property Descricao_Reaj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.Descricao_Reaj)
                    Else
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.Descricao_Reaj, Parameters.Descricao_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Public ReadOnly Property Anexos_Reaj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.Anexos_Reaj)
                    Else
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.Anexos_Reaj, Parameters.Anexos_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_Reaj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_Reaj)
                    Else
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.UsrCad_Reaj, Parameters.UsrCad_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_Reaj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_Reaj)
                    Else
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.DataCad_Reaj, Parameters.DataCad_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Public ReadOnly Property CodPesSind_Reaj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesSind_Reaj) Then
                        Return _clause.JoinConditions(ColumnNames.CodPesSind_Reaj)
                    Else
                        Dim cond As JoinCondition = New JoinCondition(ColumnNames.CodPesSind_Reaj, Parameters.CodPesSind_Reaj, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoReajuste")
                        _clause.AddJoinCondition(cond)
                        Return cond
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class


        ''' <summary>
        ''' Both result-column methods pass straight through to the wrapped join parameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The condition dictionary and the per-column caches are cleared together. A cache left
        ''' set would return a condition that the join parameter no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_Reaj_J = Nothing
            _DataAcordo_Reaj_J = Nothing
            _TipoAcordo_Reaj_J = Nothing
            _DataEfetiva_Reaj_J = Nothing
            _Descricao_Reaj_J = Nothing
            _Anexos_Reaj_J = Nothing
            _UsrCad_Reaj_J = Nothing
            _DataCad_Reaj_J = Nothing
            _CodPesSind_Reaj_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or finds a condition keyed by column name, without a table name. Existing keys are
        ''' reused, so the Operand argument takes effect only when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ret As JoinCondition
            Dim _parameterName As String
            ' With no source clause the key is the bare column name, so "@Num_Reaj" gives
            ' "Num_Reaj". With a source joined under alias "R" it gives "[R].[Num_Reaj]".
            If FromJoinClause Is Nothing Then
                _parameterName = ColumnParameter.Name.Replace("@", "")
            Else
                _parameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(_parameterName) Then
                ret = _joinparameter.JoinConditions(_parameterName)
            Else
                ret = New JoinCondition(_parameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(ret)
            End If

            Return ret
        End Function

        Private _Num_Reaj_J As JoinCondition = Nothing
        Private _DataAcordo_Reaj_J As JoinCondition = Nothing
        Private _TipoAcordo_Reaj_J As JoinCondition = Nothing
        Private _DataEfetiva_Reaj_J As JoinCondition = Nothing
        Private _Descricao_Reaj_J As JoinCondition = Nothing
        Private _Anexos_Reaj_J As JoinCondition = Nothing
        Private _UsrCad_Reaj_J As JoinCondition = Nothing
        Private _DataCad_Reaj_J As JoinCondition = Nothing
        Private _CodPesSind_Reaj_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' The first read takes the condition from the TearOff, which may return one already in the
        ''' dictionary, and keeps it. The other column properties below work the same way.
        ''' </summary>
        Public ReadOnly Property Num_Reaj() As JoinCondition
            Get
                If _Num_Reaj_J Is Nothing Then
                    _Num_Reaj_J = TearOff.Num_Reaj
                End If
                Return _Num_Reaj_J
            End Get
        End Property

        Public ReadOnly Property DataAcordo_Reaj() As JoinCondition
            Get
                If _DataAcordo_Reaj_J Is Nothing Then
                    _DataAcordo_Reaj_J = TearOff.DataAcordo_Reaj
                End If
                Return _DataAcordo_Reaj_J
            End Get
        End Property

        Public ReadOnly Property TipoAcordo_Reaj() As JoinCondition
            Get
                If _TipoAcordo_Reaj_J Is Nothing Then
                    _TipoAcordo_Reaj_J = TearOff.TipoAcordo_Reaj
                End If
                Return _TipoAcordo_Reaj_J
            End Get
        End Property

        Public ReadOnly Property DataEfetiva_Reaj() As JoinCondition
            Get
                If _DataEfetiva_Reaj_J Is Nothing Then
                    _DataEfetiva_Reaj_J = TearOff.DataEfetiva_Reaj
                End If
                Return _DataEfetiva_Reaj_J
            End Get
        End Property

        Public ReadOnly Property Descricao_Reaj() As JoinCondition
            Get
                If _Descricao_Reaj_J Is Nothing Then
                    _Descricao_Reaj_J = TearOff.Descricao_Reaj
                End If
                Return _Descricao_Reaj_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Reaj() As JoinCondition
            Get
                If _Anexos_Reaj_J Is Nothing Then
                    _Anexos_Reaj_J = TearOff.Anexos_Reaj
                End If
                Return _Anexos_Reaj_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Reaj() As JoinCondition
            Get
                If _UsrCad_Reaj_J Is Nothing Then
                    _UsrCad_Reaj_J = TearOff.UsrCad_Reaj
                End If
                Return _UsrCad_Reaj_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Reaj() As JoinCondition
            Get
                If _DataCad_Reaj_J Is Nothing Then
                    _DataCad_Reaj_J = TearOff.DataCad_Reaj
                End If
                Return _DataCad_Reaj_J
            End Get
        End Property

        Public ReadOnly Property CodPesSind_Reaj() As JoinCondition
            Get
                If _CodPesSind_Reaj_J Is Nothing Then
                    _CodPesSind_Reaj_J = TearOff.CodPesSind_Reaj
                End If
                Return _CodPesSind_Reaj_J
            End Get
        End Property

    End Class


    ''' <summary>
    ''' The join list that Joins registers on the Query. Its indexer looks up existing join
    ''' parameters by alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Create and return a new join clause to a given dynamic join parameter name
        ''' </summary>
        ''' <param name="JoinedAlias">Name of the dynamic join parameter</param>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' Each lookup returns a new JoinClause around the stored parameter, so its caches
                ' start empty, while conditions already in the parameter's dictionary are reused.
                ' An unknown alias returns Nothing.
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
