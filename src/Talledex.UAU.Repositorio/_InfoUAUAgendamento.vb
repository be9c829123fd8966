' Maps rows of the InfoUAUAgendamento table onto an ADO-backed entity whose typed properties read
' and write the current recordset row. Each column also has a string twin that converts to and
' from text, with the empty string standing for a null column. GetInsertCommand, GetUpdateCommand
' and GetDeleteCommand give the base class parameterized SQL built from one list of thirteen
' Parameters members, whose names become column names once the leading @ is removed. Callers move
' data in and out through InfoUAUAgendamentoInfo objects: AddNew, Insert and Alter run ValidaDados
' first, and GetInfoData copies the current row back out. Queries are shaped through Where,
' Aggregate and Joins, each created lazily once per entity and registering its parameters on the
' base Query object.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB


''' <summary>
''' MustInherit, so it cannot be created directly. It keeps no row state of its own beyond the
''' lazily built helper objects; every value lives in the base class's recordset and is reached
''' through GetField.
''' </summary>
Public MustInherit Class _InfoUAUAgendamento
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name placed into the SELECT, INSERT and DELETE text built here
        ' and passed to AddWhereParemeter by the where tear-off. Setting it in the constructor
        ' means it is in place before any load or command method can run.
        Me.QuerySource = "InfoUAUAgendamento"
    End Sub

    ''' <summary>
    ''' Adds nothing to the base behaviour. The overload taking an InfoUAUAgendamentoInfo calls
    ''' MyBase.AddNew directly, so a derived class overriding this method does not change that
    ''' overload's path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource with no filter. parametros is passed as Nothing rather than
    ''' as an empty dictionary, so LoadFromSql receives no parameter collection for this plain
    ''' SELECT.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_Iagd As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim whereParameter As String = ""

        ' The dictionary key is the Parameter object from Parameters.Num_Iagd and the value is the
        ' key being searched. The same dictionary is handed to LoadFromSql, so the value reaches
        ' the command through it, not through the SQL text.
        parametros.Add(_InfoUAUAgendamento.Parameters.Num_Iagd, Num_Iagd)

        Dim sqlCmdParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' whereParameter is still the empty string here, so this step ends the text at WHERE
        ' followed by a space. The actual condition is joined on in the return statement below.
        sqlCmdParameters += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereParameter

        ' For Num_Iagd = 7 the final text is the declaration text, then SELECT * FROM
        ' [InfoUAUAgendamento] WHERE, then this condition, while the number 7 itself travels only
        ' inside parametros.
        whereParameter = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlCmdParameters + whereParameter, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until the first call and then holds the same
    ''' instance for the life of the entity.
    ''' </summary>
    Private wm As InfoUAUAgendamentoColumnNames

    ''' <summary>
    ''' Gives COM callers the column names as instance properties. ColumnNames is marked
    ''' ComVisible(False) and holds only constants, so it cannot serve that purpose. Repeated calls
    ''' return the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As _InfoUAUAgendamento.InfoUAUAgendamentoColumnNames
        If wm Is Nothing Then
            wm = New InfoUAUAgendamentoColumnNames
        End If
        Return wm
    End Function

    ''' <summary>
    ''' Typed accessors work on the current row of the loaded recordset. GetField is given the
    ''' matching MyFields slot and ColumnNames constant together, so adding a column needs both.
    ''' What a typed getter returns for a null column is decided by GetInteger and its siblings in
    ''' the base class. Code that must tell null apart uses IsColumnNull or the s_ twin.
    ''' </summary>
    Public Overridable Property Num_Iagd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_Iagd, ColumnNames.Num_Iagd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_Iagd, ColumnNames.Num_Iagd), value)
        End Set
    End Property

    Public Overridable Property Descr_Iagd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_Iagd, ColumnNames.Descr_Iagd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_Iagd, ColumnNames.Descr_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' CodTVenc_Iagd is the one column ValidaDadosNotNull requires, and its parameter is VarChar
    ''' with size 5. AddNew and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property CodTVenc_Iagd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodTVenc_Iagd, ColumnNames.CodTVenc_Iagd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CodTVenc_Iagd, ColumnNames.CodTVenc_Iagd), value)
        End Set
    End Property

    Public Overridable Property TipoSubFreq_Iagd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoSubFreq_Iagd, ColumnNames.TipoSubFreq_Iagd))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoSubFreq_Iagd, ColumnNames.TipoSubFreq_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column paired with an Int parameter of size 0. AddNew and GetInfoData carry a null
    ''' here through as null rather than as zero.
    ''' </summary>
    Public Overridable Property IntervaloSubFreq_Iagd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.IntervaloSubFreq_Iagd, ColumnNames.IntervaloSubFreq_Iagd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.IntervaloSubFreq_Iagd, ColumnNames.IntervaloSubFreq_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' Date property backed by a DateTime parameter. In AddNew a null in the info object leaves the
    ''' row column null instead of writing a default date.
    ''' </summary>
    Public Overridable Property DataInicio_Iagd As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_Iagd, ColumnNames.DataInicio_Iagd))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_Iagd, ColumnNames.DataInicio_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' Same Date and DateTime pairing as DataInicio_Iagd. The two columns are read and written
    ''' independently; no code in this class compares them.
    ''' </summary>
    Public Overridable Property DataFim_Iagd As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFim_Iagd, ColumnNames.DataFim_Iagd))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFim_Iagd, ColumnNames.DataFim_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' Held as an Integer with an Int parameter, separate from the Date columns. No conversion to a
    ''' time value happens in this class.
    ''' </summary>
    Public Overridable Property HoraInicio_Iagd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.HoraInicio_Iagd, ColumnNames.HoraInicio_Iagd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.HoraInicio_Iagd, ColumnNames.HoraInicio_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer like HoraInicio_Iagd, and likewise null-aware in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property HoraFim_Iagd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.HoraFim_Iagd, ColumnNames.HoraFim_Iagd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.HoraFim_Iagd, ColumnNames.HoraFim_Iagd), value)
        End Set
    End Property

    Public Overridable Property UsrCad_Iagd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_Iagd, ColumnNames.UsrCad_Iagd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_Iagd, ColumnNames.UsrCad_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. As with the other dates, its text form for the s_ twin comes from
    ''' GetDateTimeAsString in the base class.
    ''' </summary>
    Public Overridable Property DataCad_Iagd As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Iagd, ColumnNames.DataCad_Iagd))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Iagd, ColumnNames.DataCad_Iagd), value)
        End Set
    End Property

    Public Overridable Property AtInat_Iagd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.AtInat_Iagd, ColumnNames.AtInat_Iagd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.AtInat_Iagd, ColumnNames.AtInat_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' Date column copied like the other nullable columns: only when not null in GetInfoData, and
    ''' as null when null in AddNew.
    ''' </summary>
    Public Overridable Property DataUltimaExec_Iagd As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataUltimaExec_Iagd, ColumnNames.DataUltimaExec_Iagd))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataUltimaExec_Iagd, ColumnNames.DataUltimaExec_Iagd), value)
        End Set
    End Property

    ''' <summary>
    ''' The getter returns String.Empty for a null column and otherwise the base class's text form.
    ''' The setter treats an empty string as a request to store null. VB's = operator compares
    ''' Nothing as equal to String.Empty, so assigning Nothing also nulls the column.
    ''' </summary>
    Public Overridable Property s_Num_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.Num_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_Iagd, ColumnNames.Num_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.Num_Iagd)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then goes through the
                ' typed Num_Iagd setter. Any change to that setter therefore also affects this
                ' path.
                Me.Num_Iagd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns an empty value can never be stored through this twin, because the empty
    ''' string always becomes null. The typed Descr_Iagd setter passes text straight to SetString
    ''' instead.
    ''' </summary>
    Public Overridable Property s_Descr_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.Descr_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_Iagd, ColumnNames.Descr_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.Descr_Iagd)
            Else
                Me.Descr_Iagd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' With the empty string mapped to null, assigning an empty string here leaves the column null.
    ''' ValidaDadosNotNull checks the info object, not the row, so it does not catch a null written
    ''' through this twin.
    ''' </summary>
    Public Overridable Property s_CodTVenc_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.CodTVenc_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodTVenc_Iagd, ColumnNames.CodTVenc_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.CodTVenc_Iagd)
            Else
                Me.CodTVenc_Iagd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The converted value is assigned to the Byte property, so text outside 0 to 255 cannot be
    ''' stored through this twin.
    ''' </summary>
    Public Overridable Property s_TipoSubFreq_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.TipoSubFreq_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoSubFreq_Iagd, ColumnNames.TipoSubFreq_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.TipoSubFreq_Iagd)
            Else
                Me.TipoSubFreq_Iagd = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Num_Iagd: an empty string gives null, and other text goes through
    ''' SetIntegerAsString into the Integer property.
    ''' </summary>
    Public Overridable Property s_IntervaloSubFreq_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.IntervaloSubFreq_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.IntervaloSubFreq_Iagd, ColumnNames.IntervaloSubFreq_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.IntervaloSubFreq_Iagd)
            Else
                Me.IntervaloSubFreq_Iagd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both directions of the date text, GetDateTimeAsString when reading and SetDateTimeAsString
    ''' when writing, are decided in the base class. Text read here and written back round-trips
    ''' only if those two agree on the format.
    ''' </summary>
    Public Overridable Property s_DataInicio_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.DataInicio_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_Iagd, ColumnNames.DataInicio_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.DataInicio_Iagd)
            Else
                Me.DataInicio_Iagd = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nulls and writes DataFim_Iagd exactly as s_DataInicio_Iagd does for its column. The two are
    ''' independent.
    ''' </summary>
    Public Overridable Property s_DataFim_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.DataFim_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFim_Iagd, ColumnNames.DataFim_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.DataFim_Iagd)
            Else
                Me.DataFim_Iagd = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string gives null. Otherwise the Integer result of SetIntegerAsString goes through
    ''' the HoraInicio_Iagd setter.
    ''' </summary>
    Public Overridable Property s_HoraInicio_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.HoraInicio_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.HoraInicio_Iagd, ColumnNames.HoraInicio_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.HoraInicio_Iagd)
            Else
                Me.HoraInicio_Iagd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same handling as s_HoraInicio_Iagd, applied to HoraFim_Iagd.
    ''' </summary>
    Public Overridable Property s_HoraFim_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.HoraFim_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.HoraFim_Iagd, ColumnNames.HoraFim_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.HoraFim_Iagd)
            Else
                Me.HoraFim_Iagd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with every string twin, an empty user value is stored as null rather than as an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_UsrCad_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.UsrCad_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_Iagd, ColumnNames.UsrCad_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.UsrCad_Iagd)
            Else
                Me.UsrCad_Iagd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text for DataCad_Iagd. A null column reads back as String.Empty, never as a formatted
    ''' default date.
    ''' </summary>
    Public Overridable Property s_DataCad_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.DataCad_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_Iagd, ColumnNames.DataCad_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.DataCad_Iagd)
            Else
                Me.DataCad_Iagd = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls the single-character column. Any other text passes through
    ''' SetStringAsString into AtInat_Iagd.
    ''' </summary>
    Public Overridable Property s_AtInat_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.AtInat_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.AtInat_Iagd, ColumnNames.AtInat_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.AtInat_Iagd)
            Else
                Me.AtInat_Iagd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the string twins, and it follows the same empty-means-null rule as the rest.
    ''' </summary>
    Public Overridable Property s_DataUltimaExec_Iagd As String
        Get
            If MyBase.IsColumnNull(_InfoUAUAgendamento.ColumnNames.DataUltimaExec_Iagd) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataUltimaExec_Iagd, ColumnNames.DataUltimaExec_Iagd))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_InfoUAUAgendamento.ColumnNames.DataUltimaExec_Iagd)
            Else
                Me.DataUltimaExec_Iagd = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created once per entity on first access and given Me, so its parameters register on this
    ''' entity's Query. WhereClauseReset empties it without replacing the object.
    ''' </summary>
    Public ReadOnly Property Where() As _InfoUAUAgendamento.WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New _InfoUAUAgendamento.WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created like Where and bound to this entity. AggregateClauseReset clears it in place.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _InfoUAUAgendamento.AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New _InfoUAUAgendamento.AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Builds the INSERT text from the parameters that CreateParameters appended. The column list,
    ''' the ? placeholders and the parameter collection therefore always share one order and count.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass
        Dim strParam As New System.Text.StringBuilder
        Dim strValues As New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            ' Removing the @ turns a parameter name into a column name, so @Descr_Iagd becomes
            ' [Descr_Iagd] followed by a comma. Each parameter also adds one positional ?
            ' placeholder, and ADO binds these in collection order.
            strParam.Append("["c & p.Name.Replace("@", "") & "],")
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the thirteen
        ' parameters the text reads INSERT INTO [InfoUAUAgendamento]
        ' ([Num_Iagd],...,[DataUltimaExec_Iagd]) VALUES (?,...,?) with thirteen placeholders. An
        ' empty parameter list would give a length of -1 and an exception, which the fixed list in
        ' CreateParameters avoids.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParam.ToString(0, strParam.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' GetSQLUpdate builds the UPDATE text from the full parameter list. It receives the same
    ''' thirteen parameters as the insert, the key parameter included.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strDelete As New System.Text.StringBuilder
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.Num_Iagd)

        ' CommandText begins with the declaration text, and the DELETE statement is appended after
        ' it, so both go out as one command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order here fixes the column order of the INSERT and the parameter order passed to
    ''' GetSQLUpdate. A new column needs a Parameters member appended here; the insert's column list
    ''' then follows on its own.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.Num_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.Descr_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.CodTVenc_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.TipoSubFreq_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.IntervaloSubFreq_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.DataInicio_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.DataFim_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.HoraInicio_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.HoraFim_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.UsrCad_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.DataCad_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.AtInat_Iagd)

        cmd.Parameters.Append(_InfoUAUAgendamento.Parameters.DataUltimaExec_Iagd)

    End Sub

    ''' <summary>
    ''' Single-column key. Throughout this class the key value is the Integer Num_Iagd.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Iagd"}
    End Function

    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from the first row. An index of 0 or
    ''' less goes to the first row. An index of RowCount or more moves RowCount - 1 times and
    ''' ends on the last row. For example, with 3 rows, Item(2) rewinds and moves twice to
    ''' reach the third row, while Item(5) rewinds and moves 2 times to reach the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past the end is clamped to the last row. With RowCount = 0 and Index = 0
        ' this branch also runs, and the loop bound of -2 means no MoveNext is made.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            Dim i As Integer
            ' The bound RowCount - 2 gives RowCount - 1 iterations, which is exactly the distance
            ' from the first row to the last. For 4 rows that is three moves.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and any negative index both land on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            Dim i As Integer
            ' Index moves from the first row reach zero-based row Index. For example, Index = 1
            ' makes one move and stops on the second row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub


    ''' <summary>
    ''' The proxy is registered with Query.SetJoins only when it is first created, so the query and
    ''' this property always share one JoinsProxy instance.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Slots that every typed accessor hands to GetField along with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Backing fields for Where, Aggregate and Joins. Each stays Nothing until its property is
    ''' first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Runs before AddNew, Insert and Alter write anything. The bare Throw rethrows the same
    ''' exception object, so the caller receives the ExceptionValoresInvalidos raised inside.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInfoUAUAgendamentoInfo As InfoUAUAgendamentoInfo)
        Try
            ValidaDadosNotNull(objInfoUAUAgendamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_Iagd As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are Nothing into a comma-terminated list and
    ''' throws ExceptionValoresInvalidos with that list. CodTVenc_Iagd is the only field checked, so
    ''' a missing value yields the list CodTVenc_Iagd followed by a comma. An empty string passes,
    ''' because only Nothing counts as missing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInfoUAUAgendamentoInfo As InfoUAUAgendamentoInfo)
        Dim strCampos As String = ""
        Try
            If objInfoUAUAgendamentoInfo.CodTVenc_Iagd Is Nothing Then
                strCampos &= "CodTVenc_Iagd,"
            End If

            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded recordset rather than the database. When rows are loaded it searches
    ''' by the info object's key and, on a match, overwrites that row in place. Only with no match,
    ''' or with nothing loaded, does it append a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objInfoUAUAgendamentoInfo As InfoUAUAgendamentoInfo)
        Try
            ValidaDados(objInfoUAUAgendamentoInfo)

            ' The search is skipped when RowCount is zero, since there is then no row to match and
            ' a new row is always added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objInfoUAUAgendamentoInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key. Otherwise the
                ' cursor now sits on the match, and the assignments below replace its values.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_Iagd, CodTVenc_Iagd and TipoSubFreq_Iagd are copied without a null check and
            ' take whatever the info object holds. Every later column follows the info object's
            ' null state.
            Me.Num_Iagd = objInfoUAUAgendamentoInfo.Num_Iagd

            ' A null in the info object becomes a null in the row instead of a copied default. The
            ' column name is taken from the info object's own ColumnNames().
            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().Descr_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().Descr_Iagd)
            Else
                Me.Descr_Iagd = objInfoUAUAgendamentoInfo.Descr_Iagd
            End If

            Me.CodTVenc_Iagd = objInfoUAUAgendamentoInfo.CodTVenc_Iagd

            Me.TipoSubFreq_Iagd = objInfoUAUAgendamentoInfo.TipoSubFreq_Iagd

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().IntervaloSubFreq_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().IntervaloSubFreq_Iagd)
            Else
                Me.IntervaloSubFreq_Iagd = objInfoUAUAgendamentoInfo.IntervaloSubFreq_Iagd
            End If

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().DataInicio_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().DataInicio_Iagd)
            Else
                Me.DataInicio_Iagd = objInfoUAUAgendamentoInfo.DataInicio_Iagd
            End If

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().DataFim_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().DataFim_Iagd)
            Else
                Me.DataFim_Iagd = objInfoUAUAgendamentoInfo.DataFim_Iagd
            End If

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().HoraInicio_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().HoraInicio_Iagd)
            Else
                Me.HoraInicio_Iagd = objInfoUAUAgendamentoInfo.HoraInicio_Iagd
            End If

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().HoraFim_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().HoraFim_Iagd)
            Else
                Me.HoraFim_Iagd = objInfoUAUAgendamentoInfo.HoraFim_Iagd
            End If

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().UsrCad_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().UsrCad_Iagd)
            Else
                Me.UsrCad_Iagd = objInfoUAUAgendamentoInfo.UsrCad_Iagd
            End If

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().DataCad_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().DataCad_Iagd)
            Else
                Me.DataCad_Iagd = objInfoUAUAgendamentoInfo.DataCad_Iagd
            End If

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().AtInat_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().AtInat_Iagd)
            Else
                Me.AtInat_Iagd = objInfoUAUAgendamentoInfo.AtInat_Iagd
            End If

            If objInfoUAUAgendamentoInfo.IsColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().DataUltimaExec_Iagd) Then
                MyBase.SetColumnNull(objInfoUAUAgendamentoInfo.ColumnNames().DataUltimaExec_Iagd)
            Else
                Me.DataUltimaExec_Iagd = objInfoUAUAgendamentoInfo.DataUltimaExec_Iagd
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info object whose CodTVenc_Iagd is Nothing raises
    ''' ExceptionValoresInvalidos before MyBase.Insert is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objInfoUAUAgendamentoInfo As InfoUAUAgendamentoInfo)
        Try
            ValidaDados(objInfoUAUAgendamentoInfo)
            MyBase.Insert(objInfoUAUAgendamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then MyBase.Alter with the same info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objInfoUAUAgendamentoInfo As InfoUAUAgendamentoInfo)
        Try
            ValidaDados(objInfoUAUAgendamentoInfo)
            MyBase.Alter(objInfoUAUAgendamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the key and passes it to the object overload, so
    ''' deleting by number and deleting by object run the same steps.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_Iagd As Integer)
        Try
            ValidaDELETE(Num_Iagd)
            Dim objInfoUAUAgendamentoInfo As New InfoUAUAgendamentoInfo()
            objInfoUAUAgendamentoInfo.Num_Iagd = Num_Iagd
            Delete(objInfoUAUAgendamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through MyBase.Delete and then keeps the loaded recordset in step by removing the
    ''' matching row locally as well.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objInfoUAUAgendamentoInfo As InfoUAUAgendamentoInfo)
        Dim objInfoUAUAgendamento As New InfoUAUAgendamento()
        Try
            ValidaDELETE(objInfoUAUAgendamentoInfo.Num_Iagd)
            MyBase.Delete(objInfoUAUAgendamentoInfo)

            ' Runs only when rows are loaded. The cursor position and filter are saved, a key-only
            ' search finds the row, the row is removed and accepted, and then position and filter
            ' are restored. The caller's view is unchanged apart from the removed row.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info object holding only the key makes the local search depend on
                ' Num_Iagd alone, whatever else the caller's object contains.
                Dim objInfoChave As New InfoUAUAgendamentoInfo()
                objInfoChave.Num_Iagd = objInfoUAUAgendamentoInfo.Num_Iagd
                MyBase.FindByPrimaryKey(objInfoChave)

                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the row just
                    ' found. If that key is not loaded, EOF skips this step and nothing local
                    ' changes.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object from the current row. With no current row, where BOF or EOF is
    ''' true, the block is skipped and the object keeps its constructor defaults.
    ''' </summary>
    Public Function GetInfoData() As InfoUAUAgendamentoInfo
        Dim objInfoUAUAgendamentoInfo As New InfoUAUAgendamentoInfo()

        ' The condition is false when EOF or BOF is true.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' Num_Iagd, CodTVenc_Iagd and TipoSubFreq_Iagd are copied unconditionally, matching
            ' AddNew. The remaining columns are copied only when not null, so a null column leaves
            ' the info object's default value in place.
            objInfoUAUAgendamentoInfo.Num_Iagd = Me.Num_Iagd

            If Not MyBase.IsColumnNull(ColumnNames.Descr_Iagd) Then
                objInfoUAUAgendamentoInfo.Descr_Iagd = Me.Descr_Iagd
            End If

            objInfoUAUAgendamentoInfo.CodTVenc_Iagd = Me.CodTVenc_Iagd

            objInfoUAUAgendamentoInfo.TipoSubFreq_Iagd = Me.TipoSubFreq_Iagd

            If Not MyBase.IsColumnNull(ColumnNames.IntervaloSubFreq_Iagd) Then
                objInfoUAUAgendamentoInfo.IntervaloSubFreq_Iagd = Me.IntervaloSubFreq_Iagd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.DataInicio_Iagd) Then
                objInfoUAUAgendamentoInfo.DataInicio_Iagd = Me.DataInicio_Iagd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.DataFim_Iagd) Then
                objInfoUAUAgendamentoInfo.DataFim_Iagd = Me.DataFim_Iagd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.HoraInicio_Iagd) Then
                objInfoUAUAgendamentoInfo.HoraInicio_Iagd = Me.HoraInicio_Iagd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.HoraFim_Iagd) Then
                objInfoUAUAgendamentoInfo.HoraFim_Iagd = Me.HoraFim_Iagd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.UsrCad_Iagd) Then
                objInfoUAUAgendamentoInfo.UsrCad_Iagd = Me.UsrCad_Iagd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.DataCad_Iagd) Then
                objInfoUAUAgendamentoInfo.DataCad_Iagd = Me.DataCad_Iagd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.AtInat_Iagd) Then
                objInfoUAUAgendamentoInfo.AtInat_Iagd = Me.AtInat_Iagd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.DataUltimaExec_Iagd) Then
                objInfoUAUAgendamentoInfo.DataUltimaExec_Iagd = Me.DataUltimaExec_Iagd
            End If
        End If

        Return objInfoUAUAgendamentoInfo
    End Function


    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every access, and nothing is stored in this
    ''' class between accesses. Names carry the @ that GetInsertCommand and AddJoinCondition strip
    ''' to recover column names. Size is 0 for fixed-length types and a character count for VarChar
    ''' and Char.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Int key parameter. GetDeleteCommand appends only this one, and LoadByPrimaryKey uses it
        ''' as its dictionary key.
        ''' </summary>
        Public Shared ReadOnly Property Num_Iagd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Iagd", System.Data.SqlDbType.Int, 0)
            End Get

        End Property
        Public Shared ReadOnly Property Descr_Iagd As UAUADODB.Parameter
            Get
                ' VarChar with size 100.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_Iagd", System.Data.SqlDbType.VarChar, 100)
            End Get

        End Property
        Public Shared ReadOnly Property CodTVenc_Iagd As UAUADODB.Parameter
            Get
                ' VarChar with size 5, for the one column that ValidaDadosNotNull requires.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTVenc_Iagd", System.Data.SqlDbType.VarChar, 5)
            End Get

        End Property
        Public Shared ReadOnly Property TipoSubFreq_Iagd As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoSubFreq_Iagd", System.Data.SqlDbType.TinyInt, 0)
            End Get

        End Property
        Public Shared ReadOnly Property IntervaloSubFreq_Iagd As UAUADODB.Parameter
            Get
                ' Int with size 0, like the other Integer columns.
                Return UAUADODBUtil.CriaADODBAParameter("@IntervaloSubFreq_Iagd", System.Data.SqlDbType.Int, 0)
            End Get

        End Property
        Public Shared ReadOnly Property DataInicio_Iagd As UAUADODB.Parameter
            Get
                ' DateTime with size 0. The same declaration is used for every Date column in this
                ' class.
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_Iagd", System.Data.SqlDbType.DateTime, 0)
            End Get

        End Property
        Public Shared ReadOnly Property DataFim_Iagd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_Iagd", System.Data.SqlDbType.DateTime, 0)
            End Get

        End Property
        Public Shared ReadOnly Property HoraInicio_Iagd As UAUADODB.Parameter
            Get
                ' Int with size 0. HoraFim_Iagd below uses the same declaration.
                Return UAUADODBUtil.CriaADODBAParameter("@HoraInicio_Iagd", System.Data.SqlDbType.Int, 0)
            End Get

        End Property
        Public Shared ReadOnly Property HoraFim_Iagd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HoraFim_Iagd", System.Data.SqlDbType.Int, 0)
            End Get

        End Property
        Public Shared ReadOnly Property UsrCad_Iagd As UAUADODB.Parameter
            Get
                ' VarChar with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Iagd", System.Data.SqlDbType.VarChar, 8)
            End Get

        End Property
        Public Shared ReadOnly Property DataCad_Iagd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Iagd", System.Data.SqlDbType.DateTime, 0)
            End Get

        End Property
        Public Shared ReadOnly Property AtInat_Iagd As UAUADODB.Parameter
            Get
                ' Char with size 1, a fixed-length single character.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Iagd", System.Data.SqlDbType.Char, 1)
            End Get

        End Property
        Public Shared ReadOnly Property DataUltimaExec_Iagd As UAUADODB.Parameter
            Get
                ' DateTime, the last of the thirteen parameters appended by CreateParameters.
                Return UAUADODBUtil.CriaADODBAParameter("@DataUltimaExec_Iagd", System.Data.SqlDbType.DateTime, 0)
            End Get

        End Property

    End Class
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the constant of the same name, so
    ''' the two classes must be changed together.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class InfoUAUAgendamentoColumnNames

        Public ReadOnly Property Num_Iagd As String
            Get
                Return ColumnNames.Num_Iagd
            End Get
        End Property
        Public ReadOnly Property Descr_Iagd As String
            Get
                Return ColumnNames.Descr_Iagd
            End Get
        End Property
        Public ReadOnly Property CodTVenc_Iagd As String
            Get
                Return ColumnNames.CodTVenc_Iagd
            End Get
        End Property
        Public ReadOnly Property TipoSubFreq_Iagd As String
            Get
                Return ColumnNames.TipoSubFreq_Iagd
            End Get
        End Property
        Public ReadOnly Property IntervaloSubFreq_Iagd As String
            Get
                Return ColumnNames.IntervaloSubFreq_Iagd
            End Get
        End Property
        Public ReadOnly Property DataInicio_Iagd As String
            Get
                Return ColumnNames.DataInicio_Iagd
            End Get
        End Property
        Public ReadOnly Property DataFim_Iagd As String
            Get
                Return ColumnNames.DataFim_Iagd
            End Get
        End Property
        Public ReadOnly Property HoraInicio_Iagd As String
            Get
                Return ColumnNames.HoraInicio_Iagd
            End Get
        End Property
        Public ReadOnly Property HoraFim_Iagd As String
            Get
                Return ColumnNames.HoraFim_Iagd
            End Get
        End Property
        Public ReadOnly Property UsrCad_Iagd As String
            Get
                Return ColumnNames.UsrCad_Iagd
            End Get
        End Property
        Public ReadOnly Property DataCad_Iagd As String
            Get
                Return ColumnNames.DataCad_Iagd
            End Get
        End Property
        Public ReadOnly Property AtInat_Iagd As String
            Get
                Return ColumnNames.AtInat_Iagd
            End Get
        End Property
        Public ReadOnly Property DataUltimaExec_Iagd As String
            Get
                Return ColumnNames.DataUltimaExec_Iagd
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Constants equal to the table's column names. They serve as keys for IsColumnNull and
    ''' SetColumnNull and as the first argument of WhereParameter and AggregateParameter. The join
    ''' tear-off repeats these names as literals, so renaming a column means changing those literals
    ''' too.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Num_Iagd As String = "Num_Iagd"
        Public Const Descr_Iagd As String = "Descr_Iagd"
        Public Const CodTVenc_Iagd As String = "CodTVenc_Iagd"
        Public Const TipoSubFreq_Iagd As String = "TipoSubFreq_Iagd"
        Public Const IntervaloSubFreq_Iagd As String = "IntervaloSubFreq_Iagd"
        Public Const DataInicio_Iagd As String = "DataInicio_Iagd"
        Public Const DataFim_Iagd As String = "DataFim_Iagd"
        Public Const HoraInicio_Iagd As String = "HoraInicio_Iagd"
        Public Const HoraFim_Iagd As String = "HoraFim_Iagd"
        Public Const UsrCad_Iagd As String = "UsrCad_Iagd"
        Public Const DataCad_Iagd As String = "DataCad_Iagd"
        Public Const AtInat_Iagd As String = "AtInat_Iagd"
        Public Const DataUltimaExec_Iagd As String = "DataUltimaExec_Iagd"

    End Class
    ''' <summary>
    ''' One Field slot per column. Each typed accessor passes its slot to GetField alongside the
    ''' matching ColumnNames constant.
    ''' </summary>
    Private Class MyFields
        Public Property Num_Iagd() As UAUADODB.Field
        Public Property Descr_Iagd() As UAUADODB.Field
        Public Property CodTVenc_Iagd() As UAUADODB.Field
        Public Property TipoSubFreq_Iagd() As UAUADODB.Field
        Public Property IntervaloSubFreq_Iagd() As UAUADODB.Field
        Public Property DataInicio_Iagd() As UAUADODB.Field
        Public Property DataFim_Iagd() As UAUADODB.Field
        Public Property HoraInicio_Iagd() As UAUADODB.Field
        Public Property HoraFim_Iagd() As UAUADODB.Field
        Public Property UsrCad_Iagd() As UAUADODB.Field
        Public Property DataCad_Iagd() As UAUADODB.Field
        Public Property AtInat_Iagd() As UAUADODB.Field
        Public Property DataUltimaExec_Iagd() As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Offers two access paths. The column properties here cache one WhereParameter per column, so
    ''' repeated reads of Where.Num_Iagd add a single condition. The TearOff properties create and
    ''' register a new equality parameter on every read, which allows several conditions on one
    ''' column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause
        ''' <summary>
        ''' The entity is kept so that the tear-off can reach its Query and QuerySource through
        ''' _clause._entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once and reused. It holds this clause rather than the entity, and reaches the
        ''' entity only through _entity.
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
        ''' The first read registers a parameter through TearOff. Later reads return the cached
        ''' object without registering again, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_Iagd() As WhereParameter
            Get
                If _Num_Iagd_W Is Nothing Then
                    _Num_Iagd_W = TearOff.Num_Iagd
                End If
                Return _Num_Iagd_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching as Num_Iagd. The first read is what adds the Descr_Iagd condition to the
        ''' query.
        ''' </summary>
        Public ReadOnly Property Descr_Iagd() As WhereParameter
            Get
                If _Descr_Iagd_W Is Nothing Then
                    _Descr_Iagd_W = TearOff.Descr_Iagd
                End If
                Return _Descr_Iagd_W
            End Get
        End Property
        Public ReadOnly Property CodTVenc_Iagd() As WhereParameter
            Get
                If _CodTVenc_Iagd_W Is Nothing Then
                    _CodTVenc_Iagd_W = TearOff.CodTVenc_Iagd
                End If
                Return _CodTVenc_Iagd_W
            End Get
        End Property
        Public ReadOnly Property TipoSubFreq_Iagd() As WhereParameter
            Get
                If _TipoSubFreq_Iagd_W Is Nothing Then
                    _TipoSubFreq_Iagd_W = TearOff.TipoSubFreq_Iagd
                End If
                Return _TipoSubFreq_Iagd_W
            End Get
        End Property
        Public ReadOnly Property IntervaloSubFreq_Iagd() As WhereParameter
            Get
                If _IntervaloSubFreq_Iagd_W Is Nothing Then
                    _IntervaloSubFreq_Iagd_W = TearOff.IntervaloSubFreq_Iagd
                End If
                Return _IntervaloSubFreq_Iagd_W
            End Get
        End Property
        Public ReadOnly Property DataInicio_Iagd() As WhereParameter
            Get
                If _DataInicio_Iagd_W Is Nothing Then
                    _DataInicio_Iagd_W = TearOff.DataInicio_Iagd
                End If
                Return _DataInicio_Iagd_W
            End Get
        End Property
        ''' <summary>
        ''' Cached like the other columns. Reading Where.DataFim_Iagd once already places an
        ''' equality condition on that column in the query.
        ''' </summary>
        Public ReadOnly Property DataFim_Iagd() As WhereParameter
            Get
                If _DataFim_Iagd_W Is Nothing Then
                    _DataFim_Iagd_W = TearOff.DataFim_Iagd
                End If
                Return _DataFim_Iagd_W
            End Get
        End Property
        Public ReadOnly Property HoraInicio_Iagd() As WhereParameter
            Get
                If _HoraInicio_Iagd_W Is Nothing Then
                    _HoraInicio_Iagd_W = TearOff.HoraInicio_Iagd
                End If
                Return _HoraInicio_Iagd_W
            End Get
        End Property
        Public ReadOnly Property HoraFim_Iagd() As WhereParameter
            Get
                If _HoraFim_Iagd_W Is Nothing Then
                    _HoraFim_Iagd_W = TearOff.HoraFim_Iagd
                End If
                Return _HoraFim_Iagd_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_Iagd() As WhereParameter
            Get
                If _UsrCad_Iagd_W Is Nothing Then
                    _UsrCad_Iagd_W = TearOff.UsrCad_Iagd
                End If
                Return _UsrCad_Iagd_W
            End Get
        End Property
        Public ReadOnly Property DataCad_Iagd() As WhereParameter
            Get
                If _DataCad_Iagd_W Is Nothing Then
                    _DataCad_Iagd_W = TearOff.DataCad_Iagd
                End If
                Return _DataCad_Iagd_W
            End Get
        End Property
        Public ReadOnly Property AtInat_Iagd() As WhereParameter
            Get
                If _AtInat_Iagd_W Is Nothing Then
                    _AtInat_Iagd_W = TearOff.AtInat_Iagd
                End If
                Return _AtInat_Iagd_W
            End Get
        End Property
        ''' <summary>
        ''' Last cached column. Every property in this clause follows the same read-once,
        ''' register-once rule.
        ''' </summary>
        Public ReadOnly Property DataUltimaExec_Iagd() As WhereParameter
            Get
                If _DataUltimaExec_Iagd_W Is Nothing Then
                    _DataUltimaExec_Iagd_W = TearOff.DataUltimaExec_Iagd
                End If
                Return _DataUltimaExec_Iagd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from Query together. Clearing only the
        ''' cache would leave old conditions in the query. Flushing only would leave properties
        ''' returning parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_Iagd_W = Nothing
            _Descr_Iagd_W = Nothing
            _CodTVenc_Iagd_W = Nothing
            _TipoSubFreq_Iagd_W = Nothing
            _IntervaloSubFreq_Iagd_W = Nothing
            _DataInicio_Iagd_W = Nothing
            _DataFim_Iagd_W = Nothing
            _HoraInicio_Iagd_W = Nothing
            _HoraFim_Iagd_W = Nothing
            _UsrCad_Iagd_W = Nothing
            _DataCad_Iagd_W = Nothing
            _AtInat_Iagd_W = Nothing
            _DataUltimaExec_Iagd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_Iagd_W As WhereParameter = Nothing
        Private _Descr_Iagd_W As WhereParameter = Nothing
        Private _CodTVenc_Iagd_W As WhereParameter = Nothing
        Private _TipoSubFreq_Iagd_W As WhereParameter = Nothing
        Private _IntervaloSubFreq_Iagd_W As WhereParameter = Nothing
        Private _DataInicio_Iagd_W As WhereParameter = Nothing
        Private _DataFim_Iagd_W As WhereParameter = Nothing
        Private _HoraInicio_Iagd_W As WhereParameter = Nothing
        Private _HoraFim_Iagd_W As WhereParameter = Nothing
        Private _UsrCad_Iagd_W As WhereParameter = Nothing
        Private _DataCad_Iagd_W As WhereParameter = Nothing
        Private _AtInat_Iagd_W As WhereParameter = Nothing
        Private _DataUltimaExec_Iagd_W As WhereParameter = Nothing
        ''' <summary>
        ''' The entity whose Query receives every parameter created through this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property builds a WhereParameter from the ColumnNames constant, the matching
        ''' Parameters member and Operand.Equal. It registers that parameter under QuerySource and
        ''' returns it without caching.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_Iagd, Parameters.Num_Iagd, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition to the query. Two reads add two conditions.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property Descr_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Descr_Iagd, Parameters.Descr_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property CodTVenc_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.CodTVenc_Iagd, Parameters.CodTVenc_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property TipoSubFreq_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoSubFreq_Iagd, Parameters.TipoSubFreq_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property IntervaloSubFreq_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.IntervaloSubFreq_Iagd, Parameters.IntervaloSubFreq_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property DataInicio_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.DataInicio_Iagd, Parameters.DataInicio_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property DataFim_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.DataFim_Iagd, Parameters.DataFim_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property HoraInicio_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.HoraInicio_Iagd, Parameters.HoraInicio_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property HoraFim_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.HoraFim_Iagd, Parameters.HoraFim_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property UsrCad_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Iagd, Parameters.UsrCad_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property DataCad_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_Iagd, Parameters.DataCad_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property AtInat_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.AtInat_Iagd, Parameters.AtInat_Iagd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property DataUltimaExec_Iagd() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.DataUltimaExec_Iagd, Parameters.DataUltimaExec_Iagd, WhereParameter.Operand.Equal)
                    ' As in every tear-off property, the table name passed alongside the parameter
                    ' is the entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Same caching scheme as WhereClause, but for aggregate parameters. The _W fields here hold
    ''' AggregateParameter objects.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused. It reaches the entity through this clause's _entity.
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
        ''' The first read registers an aggregate parameter for Num_Iagd. Later reads return it
        ''' without adding another.
        ''' </summary>
        Public ReadOnly Property Num_Iagd() As AggregateParameter
            Get
                If _Num_Iagd_W Is Nothing Then
                    _Num_Iagd_W = TearOff.Num_Iagd
                End If
                Return _Num_Iagd_W
            End Get
        End Property

        Public ReadOnly Property Descr_Iagd() As AggregateParameter
            Get
                If _Descr_Iagd_W Is Nothing Then
                    _Descr_Iagd_W = TearOff.Descr_Iagd
                End If
                Return _Descr_Iagd_W
            End Get
        End Property

        Public ReadOnly Property CodTVenc_Iagd() As AggregateParameter
            Get
                If _CodTVenc_Iagd_W Is Nothing Then
                    _CodTVenc_Iagd_W = TearOff.CodTVenc_Iagd
                End If
                Return _CodTVenc_Iagd_W
            End Get
        End Property

        Public ReadOnly Property TipoSubFreq_Iagd() As AggregateParameter
            Get
                If _TipoSubFreq_Iagd_W Is Nothing Then
                    _TipoSubFreq_Iagd_W = TearOff.TipoSubFreq_Iagd
                End If
                Return _TipoSubFreq_Iagd_W
            End Get
        End Property

        Public ReadOnly Property IntervaloSubFreq_Iagd() As AggregateParameter
            Get
                If _IntervaloSubFreq_Iagd_W Is Nothing Then
                    _IntervaloSubFreq_Iagd_W = TearOff.IntervaloSubFreq_Iagd
                End If
                Return _IntervaloSubFreq_Iagd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like every aggregate column, and registered only on the first read after
        ''' construction or reset.
        ''' </summary>
        Public ReadOnly Property DataInicio_Iagd() As AggregateParameter
            Get
                If _DataInicio_Iagd_W Is Nothing Then
                    _DataInicio_Iagd_W = TearOff.DataInicio_Iagd
                End If
                Return _DataInicio_Iagd_W
            End Get
        End Property

        Public ReadOnly Property DataFim_Iagd() As AggregateParameter
            Get
                If _DataFim_Iagd_W Is Nothing Then
                    _DataFim_Iagd_W = TearOff.DataFim_Iagd
                End If
                Return _DataFim_Iagd_W
            End Get
        End Property

        Public ReadOnly Property HoraInicio_Iagd() As AggregateParameter
            Get
                If _HoraInicio_Iagd_W Is Nothing Then
                    _HoraInicio_Iagd_W = TearOff.HoraInicio_Iagd
                End If
                Return _HoraInicio_Iagd_W
            End Get
        End Property

        Public ReadOnly Property HoraFim_Iagd() As AggregateParameter
            Get
                If _HoraFim_Iagd_W Is Nothing Then
                    _HoraFim_Iagd_W = TearOff.HoraFim_Iagd
                End If
                Return _HoraFim_Iagd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Iagd() As AggregateParameter
            Get
                If _UsrCad_Iagd_W Is Nothing Then
                    _UsrCad_Iagd_W = TearOff.UsrCad_Iagd
                End If
                Return _UsrCad_Iagd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Iagd() As AggregateParameter
            Get
                If _DataCad_Iagd_W Is Nothing Then
                    _DataCad_Iagd_W = TearOff.DataCad_Iagd
                End If
                Return _DataCad_Iagd_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Iagd() As AggregateParameter
            Get
                If _AtInat_Iagd_W Is Nothing Then
                    _AtInat_Iagd_W = TearOff.AtInat_Iagd
                End If
                Return _AtInat_Iagd_W
            End Get
        End Property

        Public ReadOnly Property DataUltimaExec_Iagd() As AggregateParameter
            Get
                If _DataUltimaExec_Iagd_W Is Nothing Then
                    _DataUltimaExec_Iagd_W = TearOff.DataUltimaExec_Iagd
                End If
                Return _DataUltimaExec_Iagd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cache and calls FlushAggregateParameters, so the clause and the query both
        ''' start empty. The next property read registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_Iagd_W = Nothing
            _Descr_Iagd_W = Nothing
            _CodTVenc_Iagd_W = Nothing
            _TipoSubFreq_Iagd_W = Nothing
            _IntervaloSubFreq_Iagd_W = Nothing
            _DataInicio_Iagd_W = Nothing
            _DataFim_Iagd_W = Nothing
            _HoraInicio_Iagd_W = Nothing
            _HoraFim_Iagd_W = Nothing
            _UsrCad_Iagd_W = Nothing
            _DataCad_Iagd_W = Nothing
            _AtInat_Iagd_W = Nothing
            _DataUltimaExec_Iagd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_Iagd_W As AggregateParameter = Nothing
        Private _Descr_Iagd_W As AggregateParameter = Nothing
        Private _CodTVenc_Iagd_W As AggregateParameter = Nothing
        Private _TipoSubFreq_Iagd_W As AggregateParameter = Nothing
        Private _IntervaloSubFreq_Iagd_W As AggregateParameter = Nothing
        Private _DataInicio_Iagd_W As AggregateParameter = Nothing
        Private _DataFim_Iagd_W As AggregateParameter = Nothing
        Private _HoraInicio_Iagd_W As AggregateParameter = Nothing
        Private _HoraFim_Iagd_W As AggregateParameter = Nothing
        Private _UsrCad_Iagd_W As AggregateParameter = Nothing
        Private _DataCad_Iagd_W As AggregateParameter = Nothing
        Private _AtInat_Iagd_W As AggregateParameter = Nothing
        Private _DataUltimaExec_Iagd_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Unlike the where tear-off, AddAggregateParameter receives no table name, only the
        ''' parameter built from the column constant and its Parameters member.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_Iagd, Parameters.Num_Iagd)
                    ' Reading the property registers the parameter, so two reads of
                    ' TearOff.Num_Iagd add two aggregate entries.
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Descr_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Descr_Iagd, Parameters.Descr_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property CodTVenc_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodTVenc_Iagd, Parameters.CodTVenc_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property TipoSubFreq_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoSubFreq_Iagd, Parameters.TipoSubFreq_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property IntervaloSubFreq_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.IntervaloSubFreq_Iagd, Parameters.IntervaloSubFreq_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataInicio_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_Iagd, Parameters.DataInicio_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataFim_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_Iagd, Parameters.DataFim_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property HoraInicio_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.HoraInicio_Iagd, Parameters.HoraInicio_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property HoraFim_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.HoraFim_Iagd, Parameters.HoraFim_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property UsrCad_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Iagd, Parameters.UsrCad_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataCad_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Iagd, Parameters.DataCad_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property AtInat_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Iagd, Parameters.AtInat_Iagd)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataUltimaExec_Iagd() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataUltimaExec_Iagd, Parameters.DataUltimaExec_Iagd)
                    ' Same registering getter as the other aggregate tear-off properties.
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Conditions live in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column text. The _J fields only cache what was found or
    ''' added there.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one is built on the JoinParameter itself
        ''' rather than on the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the shared JoinParameter, not on this wrapper, so they
        ''' outlive the JoinClause object.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions stored in the JoinParameter. The _J fields of this instance
        ''' are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Both parts must be cleared. If only the dictionary were emptied, the cached fields
            ' would keep returning conditions that are no longer in JoinConditions.
            _joinparameter.JoinConditions.Clear()
            _Num_Iagd_J = Nothing
            _Descr_Iagd_J = Nothing
            _CodTVenc_Iagd_J = Nothing
            _TipoSubFreq_Iagd_J = Nothing
            _IntervaloSubFreq_Iagd_J = Nothing
            _DataInicio_Iagd_J = Nothing
            _DataFim_Iagd_J = Nothing
            _HoraInicio_Iagd_J = Nothing
            _HoraFim_Iagd_J = Nothing
            _UsrCad_Iagd_J = Nothing
            _DataCad_Iagd_J = Nothing
            _AtInat_Iagd_J = Nothing
            _DataUltimaExec_Iagd_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim cond As JoinCondition
            Dim strColumnName As String

            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause the key is the bare name. That is the same key the
                ' TearOff properties use, so both routes share one condition per column.
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A duplicate key returns the stored condition unchanged, so a different Operand
            ' passed the second time has no effect.
            If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) Then
                cond = Me._joinparameter.JoinConditions(strColumnName)
            Else
                ' Here the last constructor argument is Nothing, where the TearOff properties pass
                ' the table name.
                cond = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(cond)
            End If
            Return cond
        End Function

        ''' <summary>
        ''' Caches the condition from TearOff. TearOff looks the key up before adding, so reads from
        ''' a new JoinClause over the same JoinParameter still return the stored condition.
        ''' </summary>
        Public ReadOnly Property Num_Iagd() As JoinCondition
            Get
                If _Num_Iagd_J Is Nothing Then
                    _Num_Iagd_J = TearOff.Num_Iagd
                End If
                Return _Num_Iagd_J
            End Get
        End Property

        Public ReadOnly Property Descr_Iagd() As JoinCondition
            Get
                If _Descr_Iagd_J Is Nothing Then
                    _Descr_Iagd_J = TearOff.Descr_Iagd
                End If
                Return _Descr_Iagd_J
            End Get
        End Property

        Public ReadOnly Property CodTVenc_Iagd() As JoinCondition
            Get
                If _CodTVenc_Iagd_J Is Nothing Then
                    _CodTVenc_Iagd_J = TearOff.CodTVenc_Iagd
                End If
                Return _CodTVenc_Iagd_J
            End Get
        End Property

        Public ReadOnly Property TipoSubFreq_Iagd() As JoinCondition
            Get
                If _TipoSubFreq_Iagd_J Is Nothing Then
                    _TipoSubFreq_Iagd_J = TearOff.TipoSubFreq_Iagd
                End If
                Return _TipoSubFreq_Iagd_J
            End Get
        End Property

        Public ReadOnly Property IntervaloSubFreq_Iagd() As JoinCondition
            Get
                If _IntervaloSubFreq_Iagd_J Is Nothing Then
                    _IntervaloSubFreq_Iagd_J = TearOff.IntervaloSubFreq_Iagd
                End If
                Return _IntervaloSubFreq_Iagd_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_Iagd() As JoinCondition
            Get
                If _DataInicio_Iagd_J Is Nothing Then
                    _DataInicio_Iagd_J = TearOff.DataInicio_Iagd
                End If
                Return _DataInicio_Iagd_J
            End Get
        End Property

        ''' <summary>
        ''' Same lookup-then-cache path as Num_Iagd, under the key DataFim_Iagd.
        ''' </summary>
        Public ReadOnly Property DataFim_Iagd() As JoinCondition
            Get
                If _DataFim_Iagd_J Is Nothing Then
                    _DataFim_Iagd_J = TearOff.DataFim_Iagd
                End If
                Return _DataFim_Iagd_J
            End Get
        End Property

        Public ReadOnly Property HoraInicio_Iagd() As JoinCondition
            Get
                If _HoraInicio_Iagd_J Is Nothing Then
                    _HoraInicio_Iagd_J = TearOff.HoraInicio_Iagd
                End If
                Return _HoraInicio_Iagd_J
            End Get
        End Property

        Public ReadOnly Property HoraFim_Iagd() As JoinCondition
            Get
                If _HoraFim_Iagd_J Is Nothing Then
                    _HoraFim_Iagd_J = TearOff.HoraFim_Iagd
                End If
                Return _HoraFim_Iagd_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Iagd() As JoinCondition
            Get
                If _UsrCad_Iagd_J Is Nothing Then
                    _UsrCad_Iagd_J = TearOff.UsrCad_Iagd
                End If
                Return _UsrCad_Iagd_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Iagd() As JoinCondition
            Get
                If _DataCad_Iagd_J Is Nothing Then
                    _DataCad_Iagd_J = TearOff.DataCad_Iagd
                End If
                Return _DataCad_Iagd_J
            End Get
        End Property

        Public ReadOnly Property AtInat_Iagd() As JoinCondition
            Get
                If _AtInat_Iagd_J Is Nothing Then
                    _AtInat_Iagd_J = TearOff.AtInat_Iagd
                End If
                Return _AtInat_Iagd_J
            End Get
        End Property

        Public ReadOnly Property DataUltimaExec_Iagd() As JoinCondition
            Get
                If _DataUltimaExec_Iagd_J Is Nothing Then
                    _DataUltimaExec_Iagd_J = TearOff.DataUltimaExec_Iagd
                End If
                Return _DataUltimaExec_Iagd_J
            End Get
        End Property

        Private _Num_Iagd_J As JoinCondition = Nothing
        Private _Descr_Iagd_J As JoinCondition = Nothing
        Private _CodTVenc_Iagd_J As JoinCondition = Nothing
        Private _TipoSubFreq_Iagd_J As JoinCondition = Nothing
        Private _IntervaloSubFreq_Iagd_J As JoinCondition = Nothing
        Private _DataInicio_Iagd_J As JoinCondition = Nothing
        Private _DataFim_Iagd_J As JoinCondition = Nothing
        Private _HoraInicio_Iagd_J As JoinCondition = Nothing
        Private _HoraFim_Iagd_J As JoinCondition = Nothing
        Private _UsrCad_Iagd_J As JoinCondition = Nothing
        Private _DataCad_Iagd_J As JoinCondition = Nothing
        Private _AtInat_Iagd_J As JoinCondition = Nothing
        Private _DataUltimaExec_Iagd_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks its bare column name up in JoinConditions and adds a new equality
        ''' condition tagged with the table name only when the name is absent. Unlike the where and
        ''' aggregate tear-offs, repeated reads therefore do not multiply entries.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    ' The key strings repeat the ColumnNames constants as literals, so these keys
                    ' and the constants must stay equal.
                    If Me._clause.JoinConditions.ContainsKey("Num_Iagd") Then
                        param = Me._clause.JoinConditions("Num_Iagd")
                    Else
                        ' The arguments are the key, the matching Parameters member, an empty
                        ' string, Operand.Equal, False, Nothing and the table name. The same shape
                        ' is used for every column below.
                        param = New JoinCondition("Num_Iagd", Parameters.Num_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property Descr_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descr_Iagd") Then
                        param = Me._clause.JoinConditions("Descr_Iagd")
                    Else
                        param = New JoinCondition("Descr_Iagd", Parameters.Descr_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property CodTVenc_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodTVenc_Iagd") Then
                        param = Me._clause.JoinConditions("CodTVenc_Iagd")
                    Else
                        param = New JoinCondition("CodTVenc_Iagd", Parameters.CodTVenc_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property TipoSubFreq_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoSubFreq_Iagd") Then
                        param = Me._clause.JoinConditions("TipoSubFreq_Iagd")
                    Else
                        param = New JoinCondition("TipoSubFreq_Iagd", Parameters.TipoSubFreq_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property IntervaloSubFreq_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IntervaloSubFreq_Iagd") Then
                        param = Me._clause.JoinConditions("IntervaloSubFreq_Iagd")
                    Else
                        param = New JoinCondition("IntervaloSubFreq_Iagd", Parameters.IntervaloSubFreq_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataInicio_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataInicio_Iagd") Then
                        param = Me._clause.JoinConditions("DataInicio_Iagd")
                    Else
                        param = New JoinCondition("DataInicio_Iagd", Parameters.DataInicio_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataFim_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataFim_Iagd") Then
                        param = Me._clause.JoinConditions("DataFim_Iagd")
                    Else
                        param = New JoinCondition("DataFim_Iagd", Parameters.DataFim_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property HoraInicio_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("HoraInicio_Iagd") Then
                        param = Me._clause.JoinConditions("HoraInicio_Iagd")
                    Else
                        param = New JoinCondition("HoraInicio_Iagd", Parameters.HoraInicio_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property HoraFim_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("HoraFim_Iagd") Then
                        param = Me._clause.JoinConditions("HoraFim_Iagd")
                    Else
                        param = New JoinCondition("HoraFim_Iagd", Parameters.HoraFim_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property UsrCad_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_Iagd") Then
                        param = Me._clause.JoinConditions("UsrCad_Iagd")
                    Else
                        param = New JoinCondition("UsrCad_Iagd", Parameters.UsrCad_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataCad_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_Iagd") Then
                        param = Me._clause.JoinConditions("DataCad_Iagd")
                    Else
                        param = New JoinCondition("DataCad_Iagd", Parameters.DataCad_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property AtInat_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AtInat_Iagd") Then
                        param = Me._clause.JoinConditions("AtInat_Iagd")
                    Else
                        param = New JoinCondition("AtInat_Iagd", Parameters.AtInat_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataUltimaExec_Iagd() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataUltimaExec_Iagd") Then
                        param = Me._clause.JoinConditions("DataUltimaExec_Iagd")
                    Else
                        ' Last column handled. It follows the same rule of reusing an existing
                        ' entry or adding a new one.
                        param = New JoinCondition("DataUltimaExec_Iagd", Parameters.DataUltimaExec_Iagd, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUAgendamento")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Private _clause As JoinParameter

        End Class
    End Class

    ''' <summary>
    ''' Registered with Query.SetJoins once, by the Joins property. Indexing by alias wraps the
    ''' JoinParameter the base list holds.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing, so callers must check the result. Each call
                ' builds a new JoinClause, so its _J cache lasts only as long as the caller keeps
                ' that object, while the conditions themselves persist in the JoinParameter.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
