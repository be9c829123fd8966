' Maps one database table, named by the QuerySource set in the constructor, to a SqlClientEntity
' whose typed properties read and write the current row of the loaded recordset. Info objects come
' in through AddNew, Insert, Alter and Delete, which check required values first and then hand off
' to the base class. GetInfoData copies the current row back out. Insert and update SQL is built
' from the single ordered parameter list in CreateParameters, so column order and placeholder
' order must stay in step. The nested Where, Aggregate and Join helpers register conditions on the
' base Query object and cache them until they are reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Xml.Serialization

Imports Talledex.UAU.DAL

Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Declared MustInherit, so callers work through a derived class. Row data lives in the base class
''' recordset, and this class only adds column-specific access, SQL text and validation on top of
''' it.
''' </summary>
Public MustInherit Class _IntegracaoWebserviceHCM
    Inherits SqlClientEntity

    'local variable to holding our collection from BusinessEntity
    Private fields As New MyFields
    ''' <summary>
    ''' QuerySource names the table used by LoadAll, LoadByPrimaryKey and the bracketed INSERT and
    ''' DELETE text, so it must be set before any of them runs.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "IntegracaoWebserviceHCM"

    End Sub

    ''' <summary>
    ''' Delegates straight to the base class. The AddNew overload that takes an info object decides
    ''' between reusing a loaded row and adding one before it reaches the base AddNew.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column of QuerySource with no filter. The result is whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource)
    End Function


    ''' <summary>
    ''' Loads the single row whose Num_iwh matches, using a declared parameter rather than putting
    ''' the value into the SQL text.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_iwh As Integer) As Boolean


        Dim parms As ListDictionary = New ListDictionary()
        Dim sql As String = ""

        ' Num_iwh is the only key column, as GetPrimaryKeyFields states, so one parameter is
        ' enough.
        parms.Add(_IntegracaoWebserviceHCM.Parameters.Num_iwh, Num_iwh)

        ' sql is still empty on the right-hand side, so after the declarations from
        ' CriaDeclaracaoParametros the text ends in "WHERE ". The key condition from
        ' GetWherePrimaryKey is appended below to complete it.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parms) + "SELECT * FROM [" + MyBase.QuerySource + "] WHERE " + sql
        Dim where As String = MyBase.GetWherePrimaryKey()

        ' The same parms dictionary is passed along with the text, so the declared key parameter
        ' gets the Num_iwh value.
        Return MyBase.LoadFromSql(sql + where, parms)
    End Function



    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused afterwards, so every caller of that
    ''' method gets the same wrapper instance.
    ''' </summary>
    Private xq As IntegracaoWebserviceHCMColumnNames
    Public Function ColumnNamesCOM() As IntegracaoWebserviceHCMColumnNames
        If xq Is Nothing Then
            xq = New IntegracaoWebserviceHCMColumnNames
        End If
        Return xq
    End Function


    ''' <summary>
    ''' Num_iwh is the identity key. GetInsertCommand leaves it out of the column list and fills it
    ''' from SCOPE_IDENTITY(), and the info-based AddNew never copies it.
    ''' </summary>
    Public Overridable Property Num_iwh As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_iwh, "Num_iwh"))
        End Get
        Set(ByVal value As Integer)
            ' Writing goes through SetInteger on the current row. Changing the key here changes
            ' only the loaded row, not which row the base class will match later.
            MyBase.SetInteger(MyBase.GetField(fields.Num_iwh, "Num_iwh"), value)
        End Set
    End Property

    Public Overridable Property UrlWebService_iwh As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UrlWebService_iwh, "UrlWebService_iwh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UrlWebService_iwh, "UrlWebService_iwh"), value)
        End Set
    End Property

    Public Overridable Property UsuarioHCM_iwh As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsuarioHCM_iwh, "UsuarioHCM_iwh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsuarioHCM_iwh, "UsuarioHCM_iwh"), value)
        End Set
    End Property

    Public Overridable Property SenhaHCM_iwh As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.SenhaHCM_iwh, "SenhaHCM_iwh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.SenhaHCM_iwh, "SenhaHCM_iwh"), value)
        End Set
    End Property

    Public Overridable Property UsrAlteracao_iwh As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlteracao_iwh, "UsrAlteracao_iwh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlteracao_iwh, "UsrAlteracao_iwh"), value)
        End Set
    End Property

    ''' <summary>
    ''' Typed as DateTime, which can't hold Nothing. That is why ValidaDadosNotNull checks this
    ''' column against a fixed literal value instead of Nothing.
    ''' </summary>
    Public Overridable Property DtAlteracao_iwh As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_iwh, "DtAlteracao_iwh"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_iwh, "DtAlteracao_iwh"), value)
        End Set
    End Property

    Public Overridable Property IDIntegracao_iwh As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IDIntegracao_iwh, "IDIntegracao_iwh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.IDIntegracao_iwh, "IDIntegracao_iwh"), value)
        End Set
    End Property

    'ALIAS PARA BO
    Public Overridable Property s_Num_iwh As String
        Get
            ' These s_ properties are string views of the columns. A NULL column reads as an empty
            ' string, and an empty string writes NULL. For example, s_Num_iwh = "" sets the column
            ' to NULL, while s_Num_iwh = "42" is converted by SetIntegerAsString and stored
            ' through the typed Num_iwh setter.
            If MyBase.IsColumnNull(_IntegracaoWebserviceHCM.ColumnNames.Num_iwh) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_iwh, "Num_iwh"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_IntegracaoWebserviceHCM.ColumnNames.Num_iwh)
            Else
                ' Non-empty text is converted by the base class and then stored through the typed
                ' property, so the conversion rules are the base class's.
                Num_iwh = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The same empty-string and NULL mapping applies. A string column therefore can't be set to an
    ''' empty string through this property, only to NULL.
    ''' </summary>
    Public Overridable Property s_UrlWebService_iwh As String
        Get
            If MyBase.IsColumnNull(_IntegracaoWebserviceHCM.ColumnNames.UrlWebService_iwh) Then
                Return String.Empty
            End If
            ' Reached only when the column isn't NULL. The IsColumnNull check above keeps
            ' GetStringAsString from seeing a NULL value.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UrlWebService_iwh, "UrlWebService_iwh"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_IntegracaoWebserviceHCM.ColumnNames.UrlWebService_iwh)
            Else
                UrlWebService_iwh = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_UsuarioHCM_iwh As String
        Get
            If MyBase.IsColumnNull(_IntegracaoWebserviceHCM.ColumnNames.UsuarioHCM_iwh) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioHCM_iwh, "UsuarioHCM_iwh"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_IntegracaoWebserviceHCM.ColumnNames.UsuarioHCM_iwh)
            Else
                UsuarioHCM_iwh = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_SenhaHCM_iwh As String
        Get
            If MyBase.IsColumnNull(_IntegracaoWebserviceHCM.ColumnNames.SenhaHCM_iwh) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.SenhaHCM_iwh, "SenhaHCM_iwh"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_IntegracaoWebserviceHCM.ColumnNames.SenhaHCM_iwh)
            Else
                SenhaHCM_iwh = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_UsrAlteracao_iwh As String
        Get
            If MyBase.IsColumnNull(_IntegracaoWebserviceHCM.ColumnNames.UsrAlteracao_iwh) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlteracao_iwh, "UsrAlteracao_iwh"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_IntegracaoWebserviceHCM.ColumnNames.UsrAlteracao_iwh)
            Else
                UsrAlteracao_iwh = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The date text is formatted by GetDateTimeAsString and parsed by SetDateTimeAsString, so the
    ''' accepted format belongs to the base class.
    ''' </summary>
    Public Overridable Property s_DtAlteracao_iwh As String
        Get
            If MyBase.IsColumnNull(_IntegracaoWebserviceHCM.ColumnNames.DtAlteracao_iwh) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_iwh, "DtAlteracao_iwh"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_IntegracaoWebserviceHCM.ColumnNames.DtAlteracao_iwh)
            Else
                DtAlteracao_iwh = MyBase.SetDateTimeAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_IDIntegracao_iwh As String
        Get
            If MyBase.IsColumnNull(_IntegracaoWebserviceHCM.ColumnNames.IDIntegracao_iwh) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.IDIntegracao_iwh, "IDIntegracao_iwh"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_IntegracaoWebserviceHCM.ColumnNames.IDIntegracao_iwh)
            Else
                IDIntegracao_iwh = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Created once per entity and reused. Its cached where parameters stay registered until
    ''' WhereClauseReset clears them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created once per entity, like Where. Its cached aggregate parameters persist until
    ''' AggregateClauseReset.
    ''' </summary>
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
    ''' Builds a positional ADO insert that also returns the new identity through an output
    ''' parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Dim str_Insert As StringBuilder = New StringBuilder()
        Dim str_Values As StringBuilder = New StringBuilder()

        ' Appends all seven parameters, with Num_iwh last.
        CreateParameters(cmd)

        Dim cmdParam As Parameter
        For Each cmdParam In cmd.Parameters

            ' The identity column is left out. For the six other parameters the loop builds
            ' "[UrlWebService_iwh],[UsuarioHCM_iwh],[SenhaHCM_iwh],[UsrAlteracao_iwh],[DtAlteracao_iwh],[IDIntegracao_iwh],"
            ' and "?,?,?,?,?,?,".
            If cmdParam.Name <> Parameters.Num_iwh.Name Then

                str_Insert.Append("[")
                ' The column name is the parameter name without its "@", so each Parameters name
                ' must match a real column once the prefix is stripped.
                str_Insert.Append(cmdParam.Name.Replace("@", ""))
                str_Insert.Append("],")

                str_Values.Append("?,")

            End If

        Next

        Dim primaryKeyParam As Parameter = New ParameterClass()
        ' The key parameter is looked up by name in the command and switched to output, so the
        ' final placeholder receives the new identity instead of sending a value.
        primaryKeyParam = cmd.Parameters(Parameters.Num_iwh.Name)
        primaryKeyParam.Direction = ParameterDirectionEnum.adParamOutput

        ' ADO binds "?" by position. The six VALUES markers take the first six parameters, and the
        ' trailing "?" in SELECT ? = SCOPE_IDENTITY() takes Num_iwh, which is why CreateParameters
        ' must append Num_iwh last. ToString(0, Length - 1) drops the trailing comma from each
        ' list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                    New Object() {QuerySource, _
                                  str_Insert.ToString(0, str_Insert.Length - 1), _
                                  str_Values.ToString(0, str_Values.Length - 1), _
                                  "?"
                                 })

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven-parameter list as the insert. The SET and WHERE text comes from
    ''' GetSQLUpdate in the base class, built from those parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Builds a delete keyed only on Num_iwh, prefixed by the parameter declarations.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim str_Where As New StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' One parameter is enough because GetWherePrimaryKey filters on the single key column.
        cmd.Parameters.Append(Parameters.Num_iwh)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE statement is appended after the declarations in the same command text, so
        ' both run as one batch.
        cmd.CommandText += "DELETE FROM [" + MyBase.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' Fixes the parameter order shared by insert and update: the six data columns in property
    ''' order, then Num_iwh. Each Parameters property calls CriaADODBAParameter on every read.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_IntegracaoWebserviceHCM.Parameters.UrlWebService_iwh)
        cmd.Parameters.Append(_IntegracaoWebserviceHCM.Parameters.UsuarioHCM_iwh)
        cmd.Parameters.Append(_IntegracaoWebserviceHCM.Parameters.SenhaHCM_iwh)
        cmd.Parameters.Append(_IntegracaoWebserviceHCM.Parameters.UsrAlteracao_iwh)
        cmd.Parameters.Append(_IntegracaoWebserviceHCM.Parameters.DtAlteracao_iwh)
        cmd.Parameters.Append(_IntegracaoWebserviceHCM.Parameters.IDIntegracao_iwh)
        ' Must stay last. GetInsertCommand's trailing "?" for SCOPE_IDENTITY() binds to the last
        ' parameter by position.
        cmd.Parameters.Append(_IntegracaoWebserviceHCM.Parameters.Num_iwh)

    End Sub

    ''' <summary>
    ''' A one-column key. LoadByPrimaryKey and GetDeleteCommand each bind only Num_iwh, which
    ''' matches this.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_IntegracaoWebserviceHCM.ColumnNames.Num_iwh}
    End Function
    ''' <summary>
    ''' Must name the same column as ColumnNames.Num_iwh, which GetInsertCommand fills from
    ''' SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_iwh"
    End Function

#Region "Properties"
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index, always counting from the first row. With
    ''' RowCount 5, Index 2 rewinds and moves twice, landing on the third row. Index 0 or any
    ''' negative value stays on the first row. Index 5 or more moves four times and leaves the
    ''' cursor on the last row. Each call costs up to RowCount moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim indice As Integer

        ' With RowCount 0, an Index of 0 takes this branch. The loop runs from 0 to -2, so it
        ' doesn't execute and only Rewind is called.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()

            For indice = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

        ElseIf Index <= 0 Then

            MyBase.Rewind()

        Else
            'reiniciando o recordset para um estado válido
            MyBase.Rewind()

            For indice = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub
#End Region

#Region "ClassMembers"

    ''' <summary>
    ''' Created and passed to Query.SetJoins on first access only, so the Query keeps this same
    ''' proxy for all later join setup on the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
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

#Region "Add Methods"

    ''' <summary>
    ''' The single entry point for input checks, used by AddNew, Insert and Alter. The bare Throw
    ''' rethrows with the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objIntegracaoWebserviceHCMInfo As IntegracaoWebserviceHCMInfo)

        Try

            ValidaDadosNotNull(objIntegracaoWebserviceHCMInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Private Sub ValidaDELETE(ByVal Num_iwh As Integer)

    End Sub


    ''' <summary>
    ''' Collects every missing field before throwing, so one exception names them all. For example,
    ''' an info with UrlWebService_iwh and SenhaHCM_iwh left as Nothing throws
    ''' ExceptionValoresInvalidos with "UrlWebService_iwh,SenhaHCM_iwh,", trailing comma included.
    ''' Only Nothing is rejected, so an empty string passes. Num_iwh isn't checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objIntegracaoWebserviceHCMInfo As IntegracaoWebserviceHCMInfo)
        Dim msgException As String = ""

        Try


            If objIntegracaoWebserviceHCMInfo.UrlWebService_iwh Is Nothing Then
                msgException = msgException + "UrlWebService_iwh,"
            End If


            If objIntegracaoWebserviceHCMInfo.UsuarioHCM_iwh Is Nothing Then
                msgException = msgException + "UsuarioHCM_iwh,"
            End If


            If objIntegracaoWebserviceHCMInfo.SenhaHCM_iwh Is Nothing Then
                msgException = msgException + "SenhaHCM_iwh,"
            End If


            If objIntegracaoWebserviceHCMInfo.UsrAlteracao_iwh Is Nothing Then
                msgException = msgException + "UsrAlteracao_iwh,"
            End If


            ' A DateTime can't be Nothing, so an unset date is detected by equality with the value
            ' CDate yields for this literal. A DtAlteracao_iwh equal to it counts as missing.
            If objIntegracaoWebserviceHCMInfo.DtAlteracao_iwh = CDate("#12:00:00 AM#") Then
                msgException = msgException + "DtAlteracao_iwh,"
            End If


            If objIntegracaoWebserviceHCMInfo.IDIntegracao_iwh Is Nothing Then
                msgException = msgException + "IDIntegracao_iwh,"
            End If


            ' An empty message means every check passed, and the method returns normally.
            If msgException <> "" Then
                Throw New ExceptionValoresInvalidos("", msgException)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes an info into the loaded recordset. When rows are loaded, FindByPrimaryKey looks for
    ''' the info's key: if it is found, that row is overwritten below; otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objIntegracaoWebserviceHCMInfo As IntegracaoWebserviceHCMInfo)


        Try

            ValidaDados(objIntegracaoWebserviceHCMInfo)

            ' RowCount is converted to Boolean, so any nonzero count takes the lookup path and
            ' zero adds a row directly.
            If MyBase.RowCount Then

                MyBase.FindByPrimaryKey(objIntegracaoWebserviceHCMInfo)

                ' EOF after the lookup means no loaded row has that key, so a new row is appended
                ' and becomes the target of the assignments.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' Num_iwh isn't copied. A found row keeps its own key, and a new row leaves the key to
            ' the identity path.
            UrlWebService_iwh = objIntegracaoWebserviceHCMInfo.UrlWebService_iwh

            UsuarioHCM_iwh = objIntegracaoWebserviceHCMInfo.UsuarioHCM_iwh

            SenhaHCM_iwh = objIntegracaoWebserviceHCMInfo.SenhaHCM_iwh

            UsrAlteracao_iwh = objIntegracaoWebserviceHCMInfo.UsrAlteracao_iwh

            DtAlteracao_iwh = objIntegracaoWebserviceHCMInfo.DtAlteracao_iwh

            IDIntegracao_iwh = objIntegracaoWebserviceHCMInfo.IDIntegracao_iwh


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the info, lets the base Insert persist it, then returns the info's Num_iwh as it
    ''' stands after that call, not a value read from this entity's row.
    ''' </summary>
    Function Insert(ByVal objIntegracaoWebserviceHCMInfo As IntegracaoWebserviceHCMInfo) As Integer


        Try

            ValidaDados(objIntegracaoWebserviceHCMInfo)

            ' Runs only after ValidaDados has passed, so a rejected info never reaches the base
            ' Insert.
            MyBase.Insert(objIntegracaoWebserviceHCMInfo)

            Return objIntegracaoWebserviceHCMInfo.Num_iwh


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Applies the same validation as Insert before the base Alter. Finding the row to change is
    ''' left to the base class.
    ''' </summary>
    Sub Alter(ByVal objIntegracaoWebserviceHCMInfo As IntegracaoWebserviceHCMInfo)


        Try

            ValidaDados(objIntegracaoWebserviceHCMInfo)

            MyBase.Alter(objIntegracaoWebserviceHCMInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Delete Methods"


    ''' <summary>
    ''' Wraps the key in a new info whose other fields keep their defaults, so the info overload and
    ''' the base Delete see only Num_iwh.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_iwh As Integer)

        Try

            'Valida regras de Negocio
            ValidaDELETE(Num_iwh)

            Dim objInfo As IntegracaoWebserviceHCMInfo = New IntegracaoWebserviceHCMInfo()
            objInfo.Num_iwh = Num_iwh

            Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the loaded recordset as
    ''' well, so the local rows match the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objIntegracaoWebserviceHCMInfo As IntegracaoWebserviceHCMInfo)
        Dim boDAO As New IntegracaoWebserviceHCM

        Try

            'Valida regras de Negocio
            ValidaDELETE(objIntegracaoWebserviceHCMInfo.Num_iwh)

            ' The base delete runs first. The local cleanup below happens only if it returns
            ' without throwing.
            MyBase.Delete(objIntegracaoWebserviceHCMInfo)

            If MyBase.RowCount Then

                ' Position and filter are saved because the lookup below repositions the view.
                ' RestaurarPosicaoFiltro puts them back after the local row is removed.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info carrying only the key is used for the lookup, so the lookup doesn't
                ' depend on the caller's other fields.
                Dim filtro As New IntegracaoWebserviceHCMInfo()
                filtro.Num_iwh = objIntegracaoWebserviceHCMInfo.Num_iwh

                MyBase.FindByPrimaryKey(filtro)

                ' EOF after the lookup means the key isn't among the loaded rows, and the local
                ' recordset is left as it is.
                If Not Me.DefaultView.EOF Then
                    ' Delete and AcceptChanges both take adAffectCurrent, so only the found row is
                    ' removed and accepted. Pending changes on other rows are left alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, so the saved position and filter are always
                ' restored after the lookup.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "GetInfoData"
    Function GetInfoData() As IntegracaoWebserviceHCMInfo

        Dim objIntegracaoWebserviceHCMInfo As IntegracaoWebserviceHCMInfo = New IntegracaoWebserviceHCMInfo()

        ' Fields are read unless BOF or EOF is true, where there is no current row. In that
        ' case a new info with default values is returned rather than Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Each field is read through the typed properties of the current row, including
            ' Num_iwh, so the returned info carries the key needed by Alter or Delete.
            objIntegracaoWebserviceHCMInfo.Num_iwh = Num_iwh
            objIntegracaoWebserviceHCMInfo.UrlWebService_iwh = UrlWebService_iwh
            objIntegracaoWebserviceHCMInfo.UsuarioHCM_iwh = UsuarioHCM_iwh
            objIntegracaoWebserviceHCMInfo.SenhaHCM_iwh = SenhaHCM_iwh
            objIntegracaoWebserviceHCMInfo.UsrAlteracao_iwh = UsrAlteracao_iwh
            objIntegracaoWebserviceHCMInfo.DtAlteracao_iwh = DtAlteracao_iwh
            objIntegracaoWebserviceHCMInfo.IDIntegracao_iwh = IDIntegracao_iwh

        End If

        ' Never Nothing. Callers tell "no current row" apart only by the default field values.
        Return objIntegracaoWebserviceHCMInfo

    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Parameter definitions. Each name carries an "@", which GetInsertCommand and AddJoinCondition
    ''' strip to get the column name. Text sizes are 255, 100, 100, 8 and 10, and 0 is passed for
    ''' Int and DateTime.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_iwh As Parameter
            Get
                ' A property, not a field, so every read calls CriaADODBAParameter again. Each
                ' command and where parameter gets its own parameter object.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_iwh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UrlWebService_iwh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrlWebService_iwh", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property UsuarioHCM_iwh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioHCM_iwh", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property SenhaHCM_iwh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SenhaHCM_iwh", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlteracao_iwh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlteracao_iwh", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtAlteracao_iwh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_iwh", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IDIntegracao_iwh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IDIntegracao_iwh", SqlDbType.VarChar, 10)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Constant column names. They must equal the parameter names without "@" and the strings
    ''' passed to GetField, or lookups by name will miss.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_iwh As String = "Num_iwh"
        Public Const UrlWebService_iwh As String = "UrlWebService_iwh"
        Public Const UsuarioHCM_iwh As String = "UsuarioHCM_iwh"
        Public Const SenhaHCM_iwh As String = "SenhaHCM_iwh"
        Public Const UsrAlteracao_iwh As String = "UsrAlteracao_iwh"
        Public Const DtAlteracao_iwh As String = "DtAlteracao_iwh"
        Public Const IDIntegracao_iwh As String = "IDIntegracao_iwh"
    End Class


    ''' <summary>
    ''' Returned by ColumnNamesCOM, this class exposes the ColumnNames constants as instance
    ''' properties under ComClass. Each property returns the matching constant unchanged.
    ''' </summary>
    <ComClass()> _
    Public Class IntegracaoWebserviceHCMColumnNames

        Public ReadOnly Property Num_iwh As String
            Get
                Return _IntegracaoWebserviceHCM.ColumnNames.Num_iwh
            End Get
        End Property

        Public ReadOnly Property UrlWebService_iwh As String
            Get
                Return _IntegracaoWebserviceHCM.ColumnNames.UrlWebService_iwh
            End Get
        End Property

        Public ReadOnly Property UsuarioHCM_iwh As String
            Get
                Return _IntegracaoWebserviceHCM.ColumnNames.UsuarioHCM_iwh
            End Get
        End Property

        Public ReadOnly Property SenhaHCM_iwh As String
            Get
                Return _IntegracaoWebserviceHCM.ColumnNames.SenhaHCM_iwh
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_iwh As String
            Get
                Return _IntegracaoWebserviceHCM.ColumnNames.UsrAlteracao_iwh
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_iwh As String
            Get
                Return _IntegracaoWebserviceHCM.ColumnNames.DtAlteracao_iwh
            End Get
        End Property

        Public ReadOnly Property IDIntegracao_iwh As String
            Get
                Return _IntegracaoWebserviceHCM.ColumnNames.IDIntegracao_iwh
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' A plain holder with one Field per column and no logic of its own. Only the fields member of
    ''' the outer class uses it.
    ''' </summary>
    Private Class MyFields

        Private _Num_iwh As Field
        Public Property Num_iwh() As Field
            Get
                Return Me._Num_iwh
            End Get
            Set(ByVal Value As Field)
                Me._Num_iwh = Value
            End Set
        End Property

        Private _UrlWebService_iwh As Field
        Public Property UrlWebService_iwh() As Field
            Get
                Return Me._UrlWebService_iwh
            End Get
            Set(ByVal Value As Field)
                Me._UrlWebService_iwh = Value
            End Set
        End Property

        Private _UsuarioHCM_iwh As Field
        Public Property UsuarioHCM_iwh() As Field
            Get
                Return Me._UsuarioHCM_iwh
            End Get
            Set(ByVal Value As Field)
                Me._UsuarioHCM_iwh = Value
            End Set
        End Property

        Private _SenhaHCM_iwh As Field
        Public Property SenhaHCM_iwh() As Field
            Get
                Return Me._SenhaHCM_iwh
            End Get
            Set(ByVal Value As Field)
                Me._SenhaHCM_iwh = Value
            End Set
        End Property

        Private _UsrAlteracao_iwh As Field
        Public Property UsrAlteracao_iwh() As Field
            Get
                Return Me._UsrAlteracao_iwh
            End Get
            Set(ByVal Value As Field)
                Me._UsrAlteracao_iwh = Value
            End Set
        End Property

        Private _DtAlteracao_iwh As Field
        Public Property DtAlteracao_iwh() As Field
            Get
                Return Me._DtAlteracao_iwh
            End Get
            Set(ByVal Value As Field)
                Me._DtAlteracao_iwh = Value
            End Set
        End Property

        Private _IDIntegracao_iwh As Field
        Public Property IDIntegracao_iwh() As Field
            Get
                Return Me._IDIntegracao_iwh
            End Get
            Set(ByVal Value As Field)
                Me._IDIntegracao_iwh = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property calls the tear-off once
    ''' and caches the result, so reading Where.Num_iwh twice adds one parameter. Reading
    ''' TearOff.Num_iwh directly adds a new one every time.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' Created on first use and bound to this clause, giving the tear-off access to
                    ' the entity through _clause._entity.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Num_iwh_W As WhereParameter = Nothing
        Public ReadOnly Property Num_iwh() As WhereParameter
            Get
                If _Num_iwh_W Is Nothing Then
                    ' Caching here is what stops repeated reads from stacking duplicate conditions
                    ' on the Query.
                    _Num_iwh_W = TearOff.Num_iwh
                End If
                Return _Num_iwh_W
            End Get
        End Property

        Private _UrlWebService_iwh_W As WhereParameter = Nothing
        Public ReadOnly Property UrlWebService_iwh() As WhereParameter
            Get
                If _UrlWebService_iwh_W Is Nothing Then
                    _UrlWebService_iwh_W = TearOff.UrlWebService_iwh
                End If
                Return _UrlWebService_iwh_W
            End Get
        End Property

        Private _UsuarioHCM_iwh_W As WhereParameter = Nothing
        Public ReadOnly Property UsuarioHCM_iwh() As WhereParameter
            Get
                If _UsuarioHCM_iwh_W Is Nothing Then
                    _UsuarioHCM_iwh_W = TearOff.UsuarioHCM_iwh
                End If
                Return _UsuarioHCM_iwh_W
            End Get
        End Property

        Private _SenhaHCM_iwh_W As WhereParameter = Nothing
        Public ReadOnly Property SenhaHCM_iwh() As WhereParameter
            Get
                If _SenhaHCM_iwh_W Is Nothing Then
                    _SenhaHCM_iwh_W = TearOff.SenhaHCM_iwh
                End If
                Return _SenhaHCM_iwh_W
            End Get
        End Property

        Private _UsrAlteracao_iwh_W As WhereParameter = Nothing
        Public ReadOnly Property UsrAlteracao_iwh() As WhereParameter
            Get
                If _UsrAlteracao_iwh_W Is Nothing Then
                    _UsrAlteracao_iwh_W = TearOff.UsrAlteracao_iwh
                End If
                Return _UsrAlteracao_iwh_W
            End Get
        End Property

        Private _DtAlteracao_iwh_W As WhereParameter = Nothing
        Public ReadOnly Property DtAlteracao_iwh() As WhereParameter
            Get
                If _DtAlteracao_iwh_W Is Nothing Then
                    _DtAlteracao_iwh_W = TearOff.DtAlteracao_iwh
                End If
                Return _DtAlteracao_iwh_W
            End Get
        End Property

        Private _IDIntegracao_iwh_W As WhereParameter = Nothing
        Public ReadOnly Property IDIntegracao_iwh() As WhereParameter
            Get
                If _IDIntegracao_iwh_W Is Nothing Then
                    _IDIntegracao_iwh_W = TearOff.IDIntegracao_iwh
                End If
                Return _IDIntegracao_iwh_W
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_iwh() As WhereParameter
                Get
                    ' Every read creates a new equality parameter and adds it to the Query under
                    ' QuerySource. It returns that same object, so the caller works with the
                    ' instance the Query holds.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_iwh, Parameters.Num_iwh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrlWebService_iwh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UrlWebService_iwh, Parameters.UrlWebService_iwh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioHCM_iwh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioHCM_iwh, Parameters.UsuarioHCM_iwh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaHCM_iwh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SenhaHCM_iwh, Parameters.SenhaHCM_iwh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlteracao_iwh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlteracao_iwh, Parameters.UsrAlteracao_iwh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_iwh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_iwh, Parameters.DtAlteracao_iwh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IDIntegracao_iwh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IDIntegracao_iwh, Parameters.IDIntegracao_iwh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together. Clearing only
        ''' the cache would add duplicates on the next read, and flushing only the Query would leave
        ''' properties returning parameters it no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_iwh_W = Nothing
            _UrlWebService_iwh_W = Nothing
            _UsuarioHCM_iwh_W = Nothing
            _SenhaHCM_iwh_W = Nothing
            _UsrAlteracao_iwh_W = Nothing
            _DtAlteracao_iwh_W = Nothing
            _IDIntegracao_iwh_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' The aggregate counterpart of WhereClause, with the same caching rule: a column property adds
    ''' one parameter until reset, and a TearOff read adds one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Num_iwh_W As AggregateParameter = Nothing
        Public ReadOnly Property Num_iwh() As AggregateParameter
            Get
                If _Num_iwh_W Is Nothing Then
                    ' Cached like the where parameters, so reading Aggregate.Num_iwh twice
                    ' registers one aggregate parameter.
                    _Num_iwh_W = TearOff.Num_iwh
                End If
                Return _Num_iwh_W
            End Get
        End Property

        Private _UrlWebService_iwh_W As AggregateParameter = Nothing
        Public ReadOnly Property UrlWebService_iwh() As AggregateParameter
            Get
                If _UrlWebService_iwh_W Is Nothing Then
                    _UrlWebService_iwh_W = TearOff.UrlWebService_iwh
                End If
                Return _UrlWebService_iwh_W
            End Get
        End Property

        Private _UsuarioHCM_iwh_W As AggregateParameter = Nothing
        Public ReadOnly Property UsuarioHCM_iwh() As AggregateParameter
            Get
                If _UsuarioHCM_iwh_W Is Nothing Then
                    _UsuarioHCM_iwh_W = TearOff.UsuarioHCM_iwh
                End If
                Return _UsuarioHCM_iwh_W
            End Get
        End Property

        Private _SenhaHCM_iwh_W As AggregateParameter = Nothing
        Public ReadOnly Property SenhaHCM_iwh() As AggregateParameter
            Get
                If _SenhaHCM_iwh_W Is Nothing Then
                    _SenhaHCM_iwh_W = TearOff.SenhaHCM_iwh
                End If
                Return _SenhaHCM_iwh_W
            End Get
        End Property

        Private _UsrAlteracao_iwh_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrAlteracao_iwh() As AggregateParameter
            Get
                If _UsrAlteracao_iwh_W Is Nothing Then
                    _UsrAlteracao_iwh_W = TearOff.UsrAlteracao_iwh
                End If
                Return _UsrAlteracao_iwh_W
            End Get
        End Property

        Private _DtAlteracao_iwh_W As AggregateParameter = Nothing
        Public ReadOnly Property DtAlteracao_iwh() As AggregateParameter
            Get
                If _DtAlteracao_iwh_W Is Nothing Then
                    _DtAlteracao_iwh_W = TearOff.DtAlteracao_iwh
                End If
                Return _DtAlteracao_iwh_W
            End Get
        End Property

        Private _IDIntegracao_iwh_W As AggregateParameter = Nothing
        Public ReadOnly Property IDIntegracao_iwh() As AggregateParameter
            Get
                If _IDIntegracao_iwh_W Is Nothing Then
                    _IDIntegracao_iwh_W = TearOff.IDIntegracao_iwh
                End If
                Return _IDIntegracao_iwh_W
            End Get
        End Property

        <ComVisible(false)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
        
            Public ReadOnly Property Num_iwh() As AggregateParameter
                Get
                    ' Aggregate parameters are added with no table name, unlike where parameters,
                    ' which pass QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_iwh, Parameters.Num_iwh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrlWebService_iwh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UrlWebService_iwh, Parameters.UrlWebService_iwh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioHCM_iwh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioHCM_iwh, Parameters.UsuarioHCM_iwh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaHCM_iwh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SenhaHCM_iwh, Parameters.SenhaHCM_iwh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlteracao_iwh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlteracao_iwh, Parameters.UsrAlteracao_iwh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_iwh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_iwh, Parameters.DtAlteracao_iwh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IDIntegracao_iwh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IDIntegracao_iwh, Parameters.IDIntegracao_iwh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Clears the cache and calls FlushAggregateParameters together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_iwh_W = Nothing
        _UrlWebService_iwh_W = Nothing
        _UsuarioHCM_iwh_W = Nothing
        _SenhaHCM_iwh_W = Nothing
        _UsrAlteracao_iwh_W = Nothing
        _DtAlteracao_iwh_W = Nothing
        _IDIntegracao_iwh_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class


 
    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list. Every join condition lives in that
    ''' parameter's JoinConditions, and this object only caches references to them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
       
        Public Sub New(ByVal JParameter As JoinParameter)
        	 _joinparameter = JParameter         
        End Sub

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself, not this clause, so
                    ' conditions it creates land in the shared JoinConditions.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
    
''' <summary>
''' Adds a column of the joined table to the result through the wrapped JoinParameter.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String) 
   _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
_joinparameter.ClearResultColumnFromJoinedTable()
End Sub

        ''' <summary>
        ''' Clears the shared conditions and the cached references together, so the column
        ''' properties rebuild them through the tear-off on the next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_iwh_J = Nothing
            _UrlWebService_iwh_J = Nothing
            _UsuarioHCM_iwh_J = Nothing
            _SenhaHCM_iwh_J = Nothing
            _UsrAlteracao_iwh_J = Nothing
            _DtAlteracao_iwh_J = Nothing
            _IDIntegracao_iwh_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim join as JoinCondition
            Dim key as string

            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = String.Concat("[" , FromJoinClause._joinparameter.JoinedAlias , "].[" , ColumnParameter.Name.Replace("@", "") , "]")
            End If

            If _joinparameter.JoinConditions.ContainsKey(key) Then
                join = _joinparameter.JoinConditions(key)
            Else
                ' New conditions here get an empty third argument and Nothing for the last two.
                ' The tear-off conditions pass the table name instead.
                join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing) 
                _joinparameter.AddJoinCondition(join)           
            End If
            Return join
        End Function

        ''' <summary>
        ''' The tear-off keys conditions by bare column name, the same form AddJoinCondition builds
        ''' without FromJoinClause, so both paths share one entry per column.
        ''' </summary>
        Private _Num_iwh_J As JoinCondition = Nothing
        Public ReadOnly Property Num_iwh() As JoinCondition
            Get
                If _Num_iwh_J Is Nothing Then
                    _Num_iwh_J = TearOff.Num_iwh
                End If
                Return _Num_iwh_J
            End Get
        End Property

        Private _UrlWebService_iwh_J As JoinCondition = Nothing
        Public ReadOnly Property UrlWebService_iwh() As JoinCondition
            Get
                If _UrlWebService_iwh_J Is Nothing Then
                    _UrlWebService_iwh_J = TearOff.UrlWebService_iwh
                End If
                Return _UrlWebService_iwh_J
            End Get
        End Property

        Private _UsuarioHCM_iwh_J As JoinCondition = Nothing
        Public ReadOnly Property UsuarioHCM_iwh() As JoinCondition
            Get
                If _UsuarioHCM_iwh_J Is Nothing Then
                    _UsuarioHCM_iwh_J = TearOff.UsuarioHCM_iwh
                End If
                Return _UsuarioHCM_iwh_J
            End Get
        End Property

        Private _SenhaHCM_iwh_J As JoinCondition = Nothing
        Public ReadOnly Property SenhaHCM_iwh() As JoinCondition
            Get
                If _SenhaHCM_iwh_J Is Nothing Then
                    _SenhaHCM_iwh_J = TearOff.SenhaHCM_iwh
                End If
                Return _SenhaHCM_iwh_J
            End Get
        End Property

        Private _UsrAlteracao_iwh_J As JoinCondition = Nothing
        Public ReadOnly Property UsrAlteracao_iwh() As JoinCondition
            Get
                If _UsrAlteracao_iwh_J Is Nothing Then
                    _UsrAlteracao_iwh_J = TearOff.UsrAlteracao_iwh
                End If
                Return _UsrAlteracao_iwh_J
            End Get
        End Property

        Private _DtAlteracao_iwh_J As JoinCondition = Nothing
        Public ReadOnly Property DtAlteracao_iwh() As JoinCondition
            Get
                If _DtAlteracao_iwh_J Is Nothing Then
                    _DtAlteracao_iwh_J = TearOff.DtAlteracao_iwh
                End If
                Return _DtAlteracao_iwh_J
            End Get
        End Property

        Private _IDIntegracao_iwh_J As JoinCondition = Nothing
        Public ReadOnly Property IDIntegracao_iwh() As JoinCondition
            Get
                If _IDIntegracao_iwh_J Is Nothing Then
                    _IDIntegracao_iwh_J = TearOff.IDIntegracao_iwh
                End If
                Return _IDIntegracao_iwh_J
            End Get
        End Property

''' <summary>
''' Looks up or creates an equality condition keyed by the bare column name and tagged with
''' "IntegracaoWebserviceHCM". Repeated reads return the same condition, even across different
''' JoinClause wrappers for the same JoinParameter.
''' </summary>
<ComVisible(false)> _
Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_iwh() As JoinCondition
                Get
                Dim where As JoinCondition
                    ' The lookup comes before creation, so a condition added earlier with the same
                    ' key, by any path, is reused together with its existing operand.
                    If Me._clause.JoinConditions.ContainsKey("Num_iwh") Then
                        where = Me._clause.JoinConditions("Num_iwh")
                    Else
                        where = New JoinCondition("Num_iwh", Parameters.Num_iwh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoWebserviceHCM") 
                        Me._clause.AddJoinCondition(where)
                    End If            
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrlWebService_iwh() As JoinCondition
                Get
                Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UrlWebService_iwh") Then
                        where = Me._clause.JoinConditions("UrlWebService_iwh")
                    Else
                        where = New JoinCondition("UrlWebService_iwh", Parameters.UrlWebService_iwh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoWebserviceHCM") 
                        Me._clause.AddJoinCondition(where)
                    End If            
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioHCM_iwh() As JoinCondition
                Get
                Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsuarioHCM_iwh") Then
                        where = Me._clause.JoinConditions("UsuarioHCM_iwh")
                    Else
                        where = New JoinCondition("UsuarioHCM_iwh", Parameters.UsuarioHCM_iwh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoWebserviceHCM") 
                        Me._clause.AddJoinCondition(where)
                    End If            
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaHCM_iwh() As JoinCondition
                Get
                Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("SenhaHCM_iwh") Then
                        where = Me._clause.JoinConditions("SenhaHCM_iwh")
                    Else
                        where = New JoinCondition("SenhaHCM_iwh", Parameters.SenhaHCM_iwh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoWebserviceHCM") 
                        Me._clause.AddJoinCondition(where)
                    End If            
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlteracao_iwh() As JoinCondition
                Get
                Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlteracao_iwh") Then
                        where = Me._clause.JoinConditions("UsrAlteracao_iwh")
                    Else
                        where = New JoinCondition("UsrAlteracao_iwh", Parameters.UsrAlteracao_iwh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoWebserviceHCM") 
                        Me._clause.AddJoinCondition(where)
                    End If            
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_iwh() As JoinCondition
                Get
                Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DtAlteracao_iwh") Then
                        where = Me._clause.JoinConditions("DtAlteracao_iwh")
                    Else
                        where = New JoinCondition("DtAlteracao_iwh", Parameters.DtAlteracao_iwh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoWebserviceHCM") 
                        Me._clause.AddJoinCondition(where)
                    End If            
                    Return where
                End Get
            End Property

            Public ReadOnly Property IDIntegracao_iwh() As JoinCondition
                Get
                Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IDIntegracao_iwh") Then
                        where = Me._clause.JoinConditions("IDIntegracao_iwh")
                    Else
                        where = New JoinCondition("IDIntegracao_iwh", Parameters.IDIntegracao_iwh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoWebserviceHCM") 
                        Me._clause.AddJoinCondition(where)
                    End If            
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    
        Private _joinparameter as JoinParameter
    End Class

    ''' <summary>
    ''' Item builds a new JoinClause on every read and returns Nothing for an unknown alias.
    ''' References cached inside a JoinClause therefore last only as long as that wrapper, while the
    ''' conditions themselves stay in the JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(JoinedAlias as String) as JoinClause
            Get
                ' Callers must check for Nothing before using the result, because an alias that
                ' isn't in the list gives no clause.
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing   
                End If
            End Get
        End Property       

    End Class
              
End Class
