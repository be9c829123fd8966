' Maps the ProspectDependente table onto a SqlClientEntity. A row is identified by the pair
' NumPpt_Pdep and NumPptDep_Pdep, and the current row of the loaded recordset is read and written
' through typed and string properties. Loads build SQL text from QuerySource and the key. Saves go
' through the base Insert, Alter and Delete after ValidaDados has checked the required columns,
' using commands built here from the Parameters factory. AddNew(info) and Delete(info) also keep
' the in-memory recordset in step by finding the key row first. The nested WhereClause,
' AggregateClause and JoinClause register per-column parameters on the entity's Query and cache
' the first one per column until reset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so it is used through a derived class. Every column appears in ColumnNames,
''' Parameters, MyFields, a typed property, an s_ property and each clause class. A new column needs
''' an entry in all of them and in CreateParameters.
''' </summary>
Public MustInherit Class _ProspectDependente
    Inherits SqlClientEntity

#Region "Query Members"
    ''' <summary>
    ''' Holds the per-column Field slots that each property accessor passes to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Created on the first read of Where and reused afterwards, so all where parameters of this
    ''' entity gather on one clause object and share its caches.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and reused, in the same way as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Constructors"

    Public Sub New()
        ' QuerySource is the table name read by every SQL builder here: LoadAll, LoadByPrimaryKey,
        ' the insert and delete commands, and the where parameters registered by WhereClause.
        MyBase.QuerySource = "ProspectDependente"
    End Sub

#End Region

#Region "Methods Load/Add/Update..."

    ''' <summary>
    ''' Appends an empty row through the base class. The overload that takes a
    ''' ProspectDependenteInfo fills the row and may reuse an existing one instead.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row of the table. The parameter dictionary is Nothing because the text has no
    ''' placeholders, and the Boolean is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters)

    End Function

    ''' <summary>
    ''' The first argument is NumPptDep_Pdep and the second is NumPpt_Pdep, the reverse of the order
    ''' used to fill the dictionary below, so positional callers must follow the signature. The SQL
    ''' is the declaration text from CriaDeclaracaoParametros, then a SELECT on the bracketed table,
    ''' then the key condition from GetWherePrimaryKey. The dictionary supplies the values.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPptDep_Pdep As Integer, ByVal NumPpt_Pdep As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim sql As String = ""

        ' The dictionary is keyed by the Parameter objects from the Parameters factory, so each
        ' key carries the name, type and size that CriaDeclaracaoParametros reads.
        parameters.Add(_ProspectDependente.Parameters.NumPpt_Pdep, NumPpt_Pdep)
        parameters.Add(_ProspectDependente.Parameters.NumPptDep_Pdep, NumPptDep_Pdep)

        sql += UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        sql += ("SELECT * FROM [" + QuerySource + "] WHERE ")

        ' The WHERE text comes from the base class, which builds it from GetPrimaryKeyFields, so
        ' both key columns take part in the match.
        sql += MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql, parameters)

    End Function

    ''' <summary>
    ''' Single entry point for the checks run before AddNew, Insert and Alter. The Catch only
    ''' rethrows, so any exception reaches the caller as thrown, and the following step of the
    ''' calling method does not run.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProspectDependenteInfo As ProspectDependenteInfo)
        Try
            ValidaDadosNotNull(objProspectDependenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumPptDep_Pdep As Integer, ByVal NumPpt_Pdep As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are unset, each followed by a comma, and throws
    ''' once with the whole list. For example, with UsrCad_Pdep Nothing and DataCad_Pdep unset, the
    ''' list is "UsrCad_Pdep,DataCad_Pdep," and one ExceptionValoresInvalidos carries it. An empty
    ''' UsrCad_Pdep string passes, because only Nothing is caught.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProspectDependenteInfo As ProspectDependenteInfo)
        Dim sCampos As String = ""
        Try
            If objProspectDependenteInfo.UsrCad_Pdep Is Nothing Then
                sCampos += "UsrCad_Pdep,"
            End If
            ' A DataCad_Pdep equal to the DateTime that CDate yields for this midnight literal
            ' counts as missing.
            If objProspectDependenteInfo.DataCad_Pdep = CDate("#12:00:00 AM#") Then
                sCampos += "DataCad_Pdep,"
            End If
            If sCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", sCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded recordset. When rows are present, FindByPrimaryKey moves the cursor
    ''' to the row with the info's key, and a new row is appended only if none matched (EOF);
    ''' otherwise the matching row is overwritten in place. With no rows loaded a new row is always
    ''' appended. Validation runs first, so invalid input leaves the recordset untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProspectDependenteInfo As ProspectDependenteInfo)
        Try
            ValidaDados(objProspectDependenteInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objProspectDependenteInfo)
                ' EOF after the search means no loaded row has this key; otherwise the cursor now
                ' sits on the row that the assignments below overwrite.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns are written every time, so on a reused row they are rewritten with
            ' the values they already hold.
            Me.NumPpt_Pdep = objProspectDependenteInfo.NumPpt_Pdep
            Me.NumPptDep_Pdep = objProspectDependenteInfo.NumPptDep_Pdep
            ' DataCasam_Pdep and Cartorio_Pdep may be NULL. A NULL on the info becomes
            ' SetColumnNull on the row rather than a default date or Nothing being written as a
            ' value.
            If objProspectDependenteInfo.IsColumnNull(objProspectDependenteInfo.ColumnNames().DataCasam_Pdep) Then
                MyBase.SetColumnNull(objProspectDependenteInfo.ColumnNames().DataCasam_Pdep)
            Else
                Me.DataCasam_Pdep = objProspectDependenteInfo.DataCasam_Pdep
            End If
            If objProspectDependenteInfo.IsColumnNull(objProspectDependenteInfo.ColumnNames().Cartorio_Pdep) Then
                MyBase.SetColumnNull(objProspectDependenteInfo.ColumnNames().Cartorio_Pdep)
            Else
                Me.Cartorio_Pdep = objProspectDependenteInfo.Cartorio_Pdep
            End If
            ' These three are copied without null checks. UsrCad_Pdep and DataCad_Pdep have
            ' already passed ValidaDadosNotNull; NumGPar_Pdep is taken as the info holds it.
            Me.UsrCad_Pdep = objProspectDependenteInfo.UsrCad_Pdep
            Me.NumGPar_Pdep = objProspectDependenteInfo.NumGPar_Pdep
            Me.DataCad_Pdep = objProspectDependenteInfo.DataCad_Pdep
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so a missing UsrCad_Pdep or DataCad_Pdep throws before the base Insert
    ''' receives the info.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objProspectDependenteInfo As ProspectDependenteInfo)
        Try
            ValidaDados(objProspectDependenteInfo)
            MyBase.Insert(objProspectDependenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so a missing UsrCad_Pdep or DataCad_Pdep throws before the base Alter
    ''' receives the info.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objProspectDependenteInfo As ProspectDependenteInfo)
        Try
            ValidaDados(objProspectDependenteInfo)
            MyBase.Alter(objProspectDependenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The key arguments come NumPptDep_Pdep first. Builds an info that carries only the two key
    ''' values and passes it to the other Delete overload, so both paths run the same steps.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumPptDep_Pdep As Integer, ByVal NumPpt_Pdep As Integer)
        Try
            ValidaDELETE(NumPptDep_Pdep, NumPpt_Pdep)
            Dim objInfo As New ProspectDependenteInfo
            objInfo.NumPpt_Pdep = NumPpt_Pdep
            objInfo.NumPptDep_Pdep = NumPptDep_Pdep
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row through the base Delete and then, if rows are loaded, removes the same key
    ''' from the local recordset. The cursor position and filter are saved before FindByPrimaryKey
    ''' moves the cursor and restored afterwards, so the caller sees the same position and filter as
    ''' before the call. When no local row has the key (EOF), nothing local is removed.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objProspectDependenteInfo As ProspectDependenteInfo)
        Dim objProspectDependente As New ProspectDependente
        Try
            ValidaDELETE(objProspectDependenteInfo.NumPptDep_Pdep, objProspectDependenteInfo.NumPpt_Pdep)
            MyBase.Delete(objProspectDependenteInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info that carries only the key is used for the lookup, so the search
                ' depends only on the two key columns and not on other values the caller's info
                ' holds.
                Dim objInfo As New ProspectDependenteInfo
                objInfo.NumPpt_Pdep = objProspectDependenteInfo.NumPpt_Pdep
                objInfo.NumPptDep_Pdep = objProspectDependenteInfo.NumPptDep_Pdep
                MyBase.FindByPrimaryKey(objInfo)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Deletes only the current row and accepts that single change, so the local
                    ' removal is not left pending for a later batch update.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the saved position and filter, which FindByPrimaryKey and the row
                ' deletion had changed.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. A NULL DataCasam_Pdep or Cartorio_Pdep is
    ''' skipped, which leaves that member as a fresh info has it, so NULL is never passed through
    ''' the typed getters here.
    ''' </summary>
    Public Function GetInfoData() As ProspectDependenteInfo
        Dim objInfo As New ProspectDependenteInfo
        ' The condition is false when the recordset is at BOF or EOF, that is, when there
        ' is no current row. Then an info object with every field at its default value is
        ' returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.NumPpt_Pdep = Me.NumPpt_Pdep
            objInfo.NumPptDep_Pdep = Me.NumPptDep_Pdep
            If Not MyBase.IsColumnNull(ColumnNames.DataCasam_Pdep) Then
                objInfo.DataCasam_Pdep = Me.DataCasam_Pdep
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Cartorio_Pdep) Then
                objInfo.Cartorio_Pdep = Me.Cartorio_Pdep
            End If
            ' These three are copied with no NULL test, so a NULL in any of them is read through
            ' the typed getter.
            objInfo.UsrCad_Pdep = Me.UsrCad_Pdep
            objInfo.NumGPar_Pdep = Me.NumGPar_Pdep
            objInfo.DataCad_Pdep = Me.DataCad_Pdep
        End If
        Return objInfo
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' The typed accessors read and write the current recordset row through GetField, which gets
    ''' both the MyFields slot and the column name. A NULL column is read through GetInteger,
    ''' GetDateTime and the like, so use the s_ properties or IsColumnNull when NULL matters.
    ''' </summary>
    Public Overridable Property NumPpt_Pdep As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPpt_Pdep, ColumnNames.NumPpt_Pdep))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPpt_Pdep, ColumnNames.NumPpt_Pdep), value)
        End Set
    End Property

    Public Overridable Property NumPptDep_Pdep As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPptDep_Pdep, ColumnNames.NumPptDep_Pdep))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPptDep_Pdep, ColumnNames.NumPptDep_Pdep), value)
        End Set
    End Property

    Public Overridable Property DataCasam_Pdep As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCasam_Pdep, ColumnNames.DataCasam_Pdep))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCasam_Pdep, ColumnNames.DataCasam_Pdep), value)
        End Set
    End Property

    Public Overridable Property Cartorio_Pdep As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cartorio_Pdep, ColumnNames.Cartorio_Pdep))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Cartorio_Pdep, ColumnNames.Cartorio_Pdep), value)
        End Set
    End Property

    Public Overridable Property UsrCad_Pdep As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Pdep, ColumnNames.UsrCad_Pdep))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_Pdep, ColumnNames.UsrCad_Pdep), value)
        End Set
    End Property

    ''' <summary>
    ''' Held as a Byte to match the TinyInt parameter, so only values from 0 to 255 fit.
    ''' </summary>
    Public Overridable Property NumGPar_Pdep As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumGPar_Pdep, ColumnNames.NumGPar_Pdep))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumGPar_Pdep, ColumnNames.NumGPar_Pdep), value)
        End Set
    End Property

    Public Overridable Property DataCad_Pdep As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Pdep, ColumnNames.DataCad_Pdep))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Pdep, ColumnNames.DataCad_Pdep), value)
        End Set
    End Property


#Region "String Properties"

    ''' <summary>
    ''' String counterparts of the typed properties. A NULL column reads as an empty string, and
    ''' assigning an empty string sets the column NULL, so NULL survives a read and write back. Any
    ''' other text is converted by the matching SetXAsString and assigned through the typed
    ''' property; for example, s_NumPpt_Pdep = "42" stores 42.
    ''' </summary>
    Public Overridable Property s_NumPpt_Pdep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPpt_Pdep) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpt_Pdep, ColumnNames.NumPpt_Pdep))
            End If
        End Get
        Set(ByVal value As String)
            ' Only the exact empty string means NULL. Any other text, including whitespace, goes
            ' to the conversion.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumPpt_Pdep)
            Else
                Me.NumPpt_Pdep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same NULL and empty-string rule for the second key column, so a row can have a
    ''' NULL key part through this setter.
    ''' </summary>
    Public Overridable Property s_NumPptDep_Pdep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPptDep_Pdep) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPptDep_Pdep, ColumnNames.NumPptDep_Pdep))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumPptDep_Pdep)
            Else
                Me.NumPptDep_Pdep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL marriage date reads as an empty string. Assigning non-empty text converts it with
    ''' SetDateTimeAsString before it is stored.
    ''' </summary>
    Public Overridable Property s_DataCasam_Pdep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCasam_Pdep) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCasam_Pdep, ColumnNames.DataCasam_Pdep))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCasam_Pdep)
            Else
                Me.DataCasam_Pdep = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because empty text means NULL here, an empty Cartorio_Pdep cannot be stored through this
    ''' property; assign Cartorio_Pdep directly for that.
    ''' </summary>
    Public Overridable Property s_Cartorio_Pdep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cartorio_Pdep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cartorio_Pdep, ColumnNames.Cartorio_Pdep))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Cartorio_Pdep)
            Else
                Me.Cartorio_Pdep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning an empty string makes UsrCad_Pdep NULL in the row; the validation in
    ''' ValidaDadosNotNull applies only to infos passed to AddNew, Insert and Alter.
    ''' </summary>
    Public Overridable Property s_UsrCad_Pdep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_Pdep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Pdep, ColumnNames.UsrCad_Pdep))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_Pdep)
            Else
                Me.UsrCad_Pdep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted with SetByteAsString, so it must fit the Byte range that NumGPar_Pdep
    ''' holds.
    ''' </summary>
    Public Overridable Property s_NumGPar_Pdep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumGPar_Pdep) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumGPar_Pdep, ColumnNames.NumGPar_Pdep))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumGPar_Pdep)
            Else
                Me.NumGPar_Pdep = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as s_DataCasam_Pdep for the registration date column.
    ''' </summary>
    Public Overridable Property s_DataCad_Pdep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_Pdep) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Pdep, ColumnNames.DataCad_Pdep))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_Pdep)
            Else
                Me.DataCad_Pdep = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


#End Region

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity on first read and bound to it. Its column properties add parameters
    ''' to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As _ProspectDependente.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _ProspectDependente.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created once per entity on first read and bound to it. Its column properties add aggregate
    ''' parameters to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _ProspectDependente.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _ProspectDependente.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Create Commands Functions/Procedures"

    ''' <summary>
    ''' The column list and the placeholders both come from CreateParameters, so the n-th ? binds to
    ''' the n-th parameter. With QuerySource as set in the constructor and the seven parameters, the
    ''' text is INSERT INTO [ProspectDependente]
    ''' ([NumPpt_Pdep],[NumPptDep_Pdep],[DataCasam_Pdep],[Cartorio_Pdep],[UsrCad_Pdep],[NumGPar_Pdep],[DataCad_Pdep])
    ''' VALUES (?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As New Command
        Dim sbNomeColunas As New Text.StringBuilder
        Dim sbValoresColunas As New Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each objCmdPar As Parameter In cmd.Parameters
            ' Column names are the parameter names with the @ removed, so each name in Parameters
            ' must match its column exactly.
            sbNomeColunas.Append("[" + objCmdPar.Name.Replace("@", "") + "]")
            sbNomeColunas.Append(",")
            sbValoresColunas.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
        ' parameter, and CreateParameters always supplies seven.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
           Me.QuerySource, sbNomeColunas.ToString(0, sbNomeColunas.Length - 1), sbValoresColunas.ToString(0, sbValoresColunas.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert, in the same order. The statement text is
    ''' produced by GetSQLUpdate from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the two key parameters, NumPpt_Pdep then NumPptDep_Pdep. The command text is
    ''' the parameter declaration followed by the DELETE, whose condition comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sbWhere As New Text.StringBuilder
        Dim cmd As New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumPpt_Pdep)
        cmd.Parameters.Append(Parameters.NumPptDep_Pdep)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + MyBase.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' Defines the column order for both insert and update. A new column must be appended here as
    ''' well as in Parameters, and reordering changes which value fills which ? placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)


        cmd.Parameters.Append(Parameters.NumPpt_Pdep)
        cmd.Parameters.Append(Parameters.NumPptDep_Pdep)
        cmd.Parameters.Append(Parameters.DataCasam_Pdep)
        cmd.Parameters.Append(Parameters.Cartorio_Pdep)
        cmd.Parameters.Append(Parameters.UsrCad_Pdep)
        cmd.Parameters.Append(Parameters.NumGPar_Pdep)
        cmd.Parameters.Append(Parameters.DataCad_Pdep)


    End Sub

    ''' <summary>
    ''' The key is composite, so only both columns together identify a row. It is listed with
    ''' NumPptDep_Pdep first.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.NumPptDep_Pdep, ColumnNames.NumPpt_Pdep}

    End Function

    ''' <summary>
    ''' Positions the cursor by counting from the first row, so the cost grows with Index. Index
    ''' 3 with 10 rows makes three MoveNext calls and lands on the fourth row. Index 0 or below
    ''' gives the first row. An Index of RowCount or more steps to the last row and leaves the
    ''' cursor there.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' With no rows, any Index of zero or more lands here. The loop then runs from 0 to -2, so
        ' the call only rewinds.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' RowCount - 1 moves from the first row reach the last one; with 10 rows that is nine
            ' MoveNext calls.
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

        ' Index moves from the first row reach the row at that zero-based position.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

#End Region

#Region "Columns Names"
    ''' <summary>
    ''' Constant column names shared by the properties, parameters, clauses and GetPrimaryKeyFields,
    ''' so each value must match the table column. The class is hidden from COM, and
    ''' ProspectDependenteColumnNames exposes the same strings.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const NumPpt_Pdep As String = "NumPpt_Pdep"
        Public Const NumPptDep_Pdep As String = "NumPptDep_Pdep"
        Public Const DataCasam_Pdep As String = "DataCasam_Pdep"
        Public Const Cartorio_Pdep As String = "Cartorio_Pdep"
        Public Const UsrCad_Pdep As String = "UsrCad_Pdep"
        Public Const NumGPar_Pdep As String = "NumGPar_Pdep"
        Public Const DataCad_Pdep As String = "DataCad_Pdep"
    End Class

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused on every later call.
    ''' </summary>
    Private _columnNamesCOM As ProspectDependenteColumnNames

    ''' <summary>
    ''' Returns one shared instance per entity, which COM clients use to read column names because
    ''' the ColumnNames constants are not COM visible.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProspectDependenteColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New ProspectDependenteColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Each read-only property returns the matching ColumnNames constant, so the COM view cannot
    ''' drift from the constants.
    ''' </summary>
    <ComClass()>
    Public Class ProspectDependenteColumnNames

        Public ReadOnly Property NumPpt_Pdep() As String
            Get
                Return ColumnNames.NumPpt_Pdep
            End Get
        End Property

        Public ReadOnly Property NumPptDep_Pdep() As String
            Get
                Return ColumnNames.NumPptDep_Pdep
            End Get
        End Property

        Public ReadOnly Property DataCasam_Pdep() As String
            Get
                Return ColumnNames.DataCasam_Pdep
            End Get
        End Property

        Public ReadOnly Property Cartorio_Pdep() As String
            Get
                Return ColumnNames.Cartorio_Pdep
            End Get
        End Property

        Public ReadOnly Property UsrCad_Pdep() As String
            Get
                Return ColumnNames.UsrCad_Pdep
            End Get
        End Property

        Public ReadOnly Property NumGPar_Pdep() As String
            Get
                Return ColumnNames.NumGPar_Pdep
            End Get
        End Property

        Public ReadOnly Property DataCad_Pdep() As String
            Get
                Return ColumnNames.DataCad_Pdep
            End Get
        End Property

    End Class

#End Region

#Region "Private MyFields Class"

    ''' <summary>
    ''' One Field slot per column, passed to GetField by the typed and string properties.
    ''' </summary>
    Private Class MyFields
        Public Property NumPpt_Pdep() As Field
        Public Property NumPptDep_Pdep() As Field
        Public Property DataCasam_Pdep() As Field
        Public Property Cartorio_Pdep() As Field
        Public Property UsrCad_Pdep() As Field
        Public Property NumGPar_Pdep() As Field
        Public Property DataCad_Pdep() As Field
    End Class

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Builds aggregate parameters on the entity's Query. The TearOff properties create and
    ''' register a new AggregateParameter on every read, while the properties of this class keep the
    ''' first one per column. So reading AggregateClause.NumPpt_Pdep twice registers one parameter,
    ''' but reading TearOff.NumPpt_Pdep twice registers two.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once and reused; it holds only the back reference to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff

            End Get
        End Property

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPpt_Pdep() As AggregateParameter
                Get
                    ' A new parameter is made and added to the Query each time this is read. Keep
                    ' the returned object if it must be adjusted later.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPpt_Pdep, Parameters.NumPpt_Pdep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPptDep_Pdep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPptDep_Pdep, Parameters.NumPptDep_Pdep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCasam_Pdep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCasam_Pdep, Parameters.DataCasam_Pdep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cartorio_Pdep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cartorio_Pdep, Parameters.Cartorio_Pdep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Pdep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Pdep, Parameters.UsrCad_Pdep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGPar_Pdep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGPar_Pdep, Parameters.NumGPar_Pdep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Pdep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Pdep, Parameters.DataCad_Pdep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached after the first read, so later reads return the same registered parameter until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumPpt_Pdep() As AggregateParameter
            Get
                If _NumPpt_Pdep_W Is Nothing Then
                    _NumPpt_Pdep_W = TearOff.NumPpt_Pdep
                End If
                Return _NumPpt_Pdep_W
            End Get
        End Property

        Public ReadOnly Property NumPptDep_Pdep() As AggregateParameter
            Get
                If _NumPptDep_Pdep_W Is Nothing Then
                    _NumPptDep_Pdep_W = TearOff.NumPptDep_Pdep
                End If
                Return _NumPptDep_Pdep_W
            End Get
        End Property

        Public ReadOnly Property DataCasam_Pdep() As AggregateParameter
            Get
                If _DataCasam_Pdep_W Is Nothing Then
                    _DataCasam_Pdep_W = TearOff.DataCasam_Pdep
                End If
                Return _DataCasam_Pdep_W
            End Get
        End Property

        Public ReadOnly Property Cartorio_Pdep() As AggregateParameter
            Get
                If _Cartorio_Pdep_W Is Nothing Then
                    _Cartorio_Pdep_W = TearOff.Cartorio_Pdep
                End If
                Return _Cartorio_Pdep_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Pdep() As AggregateParameter
            Get
                If _UsrCad_Pdep_W Is Nothing Then
                    _UsrCad_Pdep_W = TearOff.UsrCad_Pdep
                End If
                Return _UsrCad_Pdep_W
            End Get
        End Property

        Public ReadOnly Property NumGPar_Pdep() As AggregateParameter
            Get
                If _NumGPar_Pdep_W Is Nothing Then
                    _NumGPar_Pdep_W = TearOff.NumGPar_Pdep
                End If
                Return _NumGPar_Pdep_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Pdep() As AggregateParameter
            Get
                If _DataCad_Pdep_W Is Nothing Then
                    _DataCad_Pdep_W = TearOff.DataCad_Pdep
                End If
                Return _DataCad_Pdep_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached parameter and flushes the Query's aggregate list. Both steps are
        ''' needed: flushing alone would leave the caches returning parameters that are no longer
        ''' registered, and clearing alone would leave old aggregates in the query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumPpt_Pdep_W = Nothing
            _NumPptDep_Pdep_W = Nothing
            _DataCasam_Pdep_W = Nothing
            _Cartorio_Pdep_W = Nothing
            _UsrCad_Pdep_W = Nothing
            _NumGPar_Pdep_W = Nothing
            _DataCad_Pdep_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub


        Private _NumPpt_Pdep_W As AggregateParameter = Nothing
        Private _NumPptDep_Pdep_W As AggregateParameter = Nothing
        Private _DataCasam_Pdep_W As AggregateParameter = Nothing
        Private _Cartorio_Pdep_W As AggregateParameter = Nothing
        Private _UsrCad_Pdep_W As AggregateParameter = Nothing
        Private _NumGPar_Pdep_W As AggregateParameter = Nothing
        Private _DataCad_Pdep_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Mirrors AggregateClause for filters. TearOff properties register a new WhereParameter under
    ''' the entity's QuerySource on each read, and the properties here cache the first one per
    ''' column until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            MyBase.New()
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumPpt_Pdep() As WhereParameter
                Get
                    ' Registered under QuerySource, so the condition applies to this entity's
                    ' table. Each read adds another parameter to the Query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPpt_Pdep, Parameters.NumPpt_Pdep)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPptDep_Pdep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPptDep_Pdep, Parameters.NumPptDep_Pdep)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCasam_Pdep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCasam_Pdep, Parameters.DataCasam_Pdep)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cartorio_Pdep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cartorio_Pdep, Parameters.Cartorio_Pdep)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Pdep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Pdep, Parameters.UsrCad_Pdep)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGPar_Pdep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGPar_Pdep, Parameters.NumGPar_Pdep)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Pdep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Pdep, Parameters.DataCad_Pdep)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached after the first read, so setting a value through this property twice changes one
        ''' registered parameter rather than adding a second.
        ''' </summary>
        Public ReadOnly Property NumPpt_Pdep() As WhereParameter
            Get
                If _NumPpt_Pdep_W Is Nothing Then
                    _NumPpt_Pdep_W = TearOff.NumPpt_Pdep
                End If
                Return _NumPpt_Pdep_W
            End Get
        End Property

        Public ReadOnly Property NumPptDep_Pdep() As WhereParameter
            Get
                If _NumPptDep_Pdep_W Is Nothing Then
                    _NumPptDep_Pdep_W = TearOff.NumPptDep_Pdep
                End If
                Return _NumPptDep_Pdep_W
            End Get
        End Property

        Public ReadOnly Property DataCasam_Pdep() As WhereParameter
            Get
                If _DataCasam_Pdep_W Is Nothing Then
                    _DataCasam_Pdep_W = TearOff.DataCasam_Pdep
                End If
                Return _DataCasam_Pdep_W
            End Get
        End Property

        Public ReadOnly Property Cartorio_Pdep() As WhereParameter
            Get
                If _Cartorio_Pdep_W Is Nothing Then
                    _Cartorio_Pdep_W = TearOff.Cartorio_Pdep
                End If
                Return _Cartorio_Pdep_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Pdep() As WhereParameter
            Get
                If _UsrCad_Pdep_W Is Nothing Then
                    _UsrCad_Pdep_W = TearOff.UsrCad_Pdep
                End If
                Return _UsrCad_Pdep_W
            End Get
        End Property

        Public ReadOnly Property NumGPar_Pdep() As WhereParameter
            Get
                If _NumGPar_Pdep_W Is Nothing Then
                    _NumGPar_Pdep_W = TearOff.NumGPar_Pdep
                End If
                Return _NumGPar_Pdep_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Pdep() As WhereParameter
            Get
                If _DataCad_Pdep_W Is Nothing Then
                    _DataCad_Pdep_W = TearOff.DataCad_Pdep
                End If
                Return _DataCad_Pdep_W
            End Get
        End Property

        ''' <summary>
        ''' Works like AggregateClauseReset: the caches are cleared and the Query's where parameters
        ''' flushed together, so the next read registers fresh parameters.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumPpt_Pdep_W = Nothing
            _NumPptDep_Pdep_W = Nothing
            _DataCasam_Pdep_W = Nothing
            _Cartorio_Pdep_W = Nothing
            _UsrCad_Pdep_W = Nothing
            _NumGPar_Pdep_W = Nothing
            _DataCad_Pdep_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub


        Private _NumPpt_Pdep_W As WhereParameter = Nothing
        Private _NumPptDep_Pdep_W As WhereParameter = Nothing
        Private _DataCasam_Pdep_W As WhereParameter = Nothing
        Private _Cartorio_Pdep_W As WhereParameter = Nothing
        Private _UsrCad_Pdep_W As WhereParameter = Nothing
        Private _NumGPar_Pdep_W As WhereParameter = Nothing
        Private _DataCad_Pdep_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Exposed Enums"

    ''' <summary>
    ''' Factory for ADO parameters. Each property read builds a new Parameter, so each command and
    ''' dictionary gets its own objects and values set on one do not carry into another. The names
    ''' carry an @ that the insert and join code strip to get column names. Size 0 is passed for the
    ''' fixed-size types, and explicit lengths for the two VarChar columns.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property NumPpt_Pdep() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPpt_Pdep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPptDep_Pdep() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPptDep_Pdep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCasam_Pdep() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCasam_Pdep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cartorio_Pdep() As Parameter
            Get
                ' Length 150 for Cartorio_Pdep; UsrCad_Pdep below uses 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Cartorio_Pdep", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Pdep() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Pdep", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property NumGPar_Pdep() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumGPar_Pdep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Pdep() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Pdep", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter of the Query's join list. Conditions live in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column text. The properties here cache the condition
    ''' they obtained, and ClearJoinConditions empties both the dictionary and the caches.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter itself rather than this wrapper, so
                    ' conditions it adds land directly in the shared dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the where tear-off, this looks the column up first and returns the existing
            ''' condition if present, so repeated reads never add a second condition for the same
            ''' column. New conditions are tagged with the table name ProspectDependente.
            ''' </summary>
            Public ReadOnly Property NumPpt_Pdep() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPpt_Pdep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumPpt_Pdep)
                    Else
                        where = New JoinCondition(ColumnNames.NumPpt_Pdep, Parameters.NumPpt_Pdep, , , , , "ProspectDependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPptDep_Pdep() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPptDep_Pdep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumPptDep_Pdep)
                    Else
                        where = New JoinCondition(ColumnNames.NumPptDep_Pdep, Parameters.NumPptDep_Pdep, , , , , "ProspectDependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCasam_Pdep() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCasam_Pdep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCasam_Pdep)
                    Else
                        where = New JoinCondition(ColumnNames.DataCasam_Pdep, Parameters.DataCasam_Pdep, , , , , "ProspectDependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Cartorio_Pdep() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cartorio_Pdep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Cartorio_Pdep)
                    Else
                        where = New JoinCondition(ColumnNames.Cartorio_Pdep, Parameters.Cartorio_Pdep, , , , , "ProspectDependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Pdep() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Pdep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_Pdep)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_Pdep, Parameters.UsrCad_Pdep, , , , , "ProspectDependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGPar_Pdep() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumGPar_Pdep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumGPar_Pdep)
                    Else
                        where = New JoinCondition(ColumnNames.NumGPar_Pdep, Parameters.NumGPar_Pdep, , , , , "ProspectDependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Pdep() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Pdep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_Pdep)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_Pdep, Parameters.DataCad_Pdep, , , , , "ProspectDependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
        ''' <summary>
        ''' AddResultColumn and ClearResultColumn forward straight to the wrapped JoinParameter, and
        ''' this wrapper keeps no state for them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and the seven caches together. Otherwise a cached property
        ''' would keep returning a condition that is no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumPpt_Pdep_J = Nothing
            Me._NumPptDep_Pdep_J = Nothing
            Me._DataCasam_Pdep_J = Nothing
            Me._Cartorio_Pdep_J = Nothing
            Me._UsrCad_Pdep_J = Nothing
            Me._NumGPar_Pdep_J = Nothing
            Me._DataCad_Pdep_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As _ProspectDependente.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim oJc As JoinCondition
            Dim sColumnName As String

            If FromJoinClause Is Nothing Then
                sColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                sColumnName = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(sColumnName) Then
                oJc = Me._joinparameter.JoinConditions.Item(sColumnName)
            Else
                ' A new condition gets the qualified column text, the parameter and the chosen
                ' operator, and it is stored under that same text so the next call with this key
                ' finds it.
                oJc = New JoinCondition(sColumnName, ColumnParameter, Nothing, Operand)
                Me._joinparameter.AddJoinCondition(oJc)
            End If

            Return oJc

        End Function

        ''' <summary>
        ''' Cached per wrapper. JoinsProxy.Item builds a new wrapper on each read, but the
        ''' dictionary lookup in the tear-off still returns the same condition.
        ''' </summary>
        Public ReadOnly Property NumPpt_Pdep() As JoinCondition
            Get
                If _NumPpt_Pdep_J Is Nothing Then
                    _NumPpt_Pdep_J = TearOff.NumPpt_Pdep
                End If
                Return _NumPpt_Pdep_J
            End Get
        End Property

        Public ReadOnly Property NumPptDep_Pdep() As JoinCondition
            Get
                If _NumPptDep_Pdep_J Is Nothing Then
                    _NumPptDep_Pdep_J = TearOff.NumPptDep_Pdep
                End If
                Return _NumPptDep_Pdep_J
            End Get
        End Property

        Public ReadOnly Property DataCasam_Pdep() As JoinCondition
            Get
                If _DataCasam_Pdep_J Is Nothing Then
                    _DataCasam_Pdep_J = TearOff.DataCasam_Pdep
                End If
                Return _DataCasam_Pdep_J
            End Get
        End Property

        Public ReadOnly Property Cartorio_Pdep() As JoinCondition
            Get
                If _Cartorio_Pdep_J Is Nothing Then
                    _Cartorio_Pdep_J = TearOff.Cartorio_Pdep
                End If
                Return _Cartorio_Pdep_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Pdep() As JoinCondition
            Get
                If _UsrCad_Pdep_J Is Nothing Then
                    _UsrCad_Pdep_J = TearOff.UsrCad_Pdep
                End If
                Return _UsrCad_Pdep_J
            End Get
        End Property

        Public ReadOnly Property NumGPar_Pdep() As JoinCondition
            Get
                If _NumGPar_Pdep_J Is Nothing Then
                    _NumGPar_Pdep_J = TearOff.NumGPar_Pdep
                End If
                Return _NumGPar_Pdep_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Pdep() As JoinCondition
            Get
                If _DataCad_Pdep_J Is Nothing Then
                    _DataCad_Pdep_J = TearOff.DataCad_Pdep
                End If
                Return _DataCad_Pdep_J
            End Get
        End Property


        Private _NumPpt_Pdep_J As JoinCondition = Nothing
        Private _NumPptDep_Pdep_J As JoinCondition = Nothing
        Private _DataCasam_Pdep_J As JoinCondition = Nothing
        Private _Cartorio_Pdep_J As JoinCondition = Nothing
        Private _UsrCad_Pdep_J As JoinCondition = Nothing
        Private _NumGPar_Pdep_J As JoinCondition = Nothing
        Private _DataCad_Pdep_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

#End Region

#Region "Joins"
    ''' <summary>
    ''' Typed view over the Query's join list that hands out JoinClause wrappers for this table's
    ''' columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so check the result before use. A new JoinClause
        ''' is built on every read, so the caches in one wrapper are not seen through another.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _ProspectDependente.JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New _ProspectDependente.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class

    ''' <summary>
    ''' Created and attached to the Query once, by the Joins property.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' SetJoins is called only when the proxy is first created, so from then on the Query holds
    ''' this same proxy and later reads return it unchanged.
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
#End Region

End Class
