' Maps the ListaPrecoReferenciaInfoObrigatorias table onto a SqlClientEntity: typed and string
' properties read and write the columns of the current row, and loaders and command builders
' produce the SQL that the base class runs. Records go in and out as
' ListaPrecoReferenciaInfoObrigatoriasInfo objects. AddNew, Insert and Alter first run them
' through ValidaDados before copying them or passing them on, and GetInfoData copies the current
' row back out. The nested Parameters class gives the ADODB parameter for each column, and the
' insert, update, delete and filter builders all use it, so each column's type and size is
' declared in one place. Where, Aggregate and Joins are created on first read and register their
' conditions in the base Query, where the conditions stay until the matching reset or clear method
' runs.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized

Public MustInherit Class _ListaPrecoReferenciaInfoObrigatorias
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; every typed property passes its slot to MyBase.GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and reused afterwards, so all filter conditions for this
    ''' entity go through a single WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which is also when it is handed to Query.SetJoins, so
    ''' the query receives only this one proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' This table name is what every statement built here uses (LoadAll, LoadByPrimaryKey,
        ' insert, update through the base, delete). It is also the source name under which the
        ' where tear-offs register their conditions.
        Me.QuerySource = "ListaPrecoReferenciaInfoObrigatorias"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with an unfiltered SELECT; no parameters are sent, so the
    ''' dictionary is left as Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the row matching the three-column composite key. The statement is a block of
    ''' parameter declarations followed by the SELECT, and the key condition text comes from the
    ''' base class.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Campo_lprio As String, ByVal NumLista_lprio As Int32, ByVal Tabela_lprio As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' The order in which the parameters are added matters: CriaDeclaracaoParametros builds the
        ' declaration block from this dictionary, and the same dictionary is later passed to
        ' LoadFromSql.
        parameters.Add(_ListaPrecoReferenciaInfoObrigatorias.Parameters.NumLista_lprio, NumLista_lprio)
        parameters.Add(_ListaPrecoReferenciaInfoObrigatorias.Parameters.Campo_lprio, Campo_lprio)
        parameters.Add(_ListaPrecoReferenciaInfoObrigatorias.Parameters.Tabela_lprio, Tabela_lprio)

        Dim sqlDeclareParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still empty here, so this text ends in "WHERE ". The key condition is
        ' filled in on the next line and appended in the LoadFromSql call.
        sqlDeclareParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlDeclareParameters + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function

    Private _ListaPrecoReferenciaInfoObrigatorias_ColumnNamesCOM As ListaPrecoReferenciaInfoObrigatoriasColumnNames
    ''' <summary>
    ''' Returns the same ListaPrecoReferenciaInfoObrigatoriasColumnNames instance on every call and
    ''' creates it on the first. That class repeats the ColumnNames constants as instance
    ''' properties, because ColumnNames is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As ListaPrecoReferenciaInfoObrigatoriasColumnNames
        If Me._ListaPrecoReferenciaInfoObrigatorias_ColumnNamesCOM Is Nothing Then
            Me._ListaPrecoReferenciaInfoObrigatorias_ColumnNamesCOM = New ListaPrecoReferenciaInfoObrigatoriasColumnNames()
        End If

        Return Me._ListaPrecoReferenciaInfoObrigatorias_ColumnNamesCOM
    End Function

    ''' <summary>
    ''' Typed accessor for the current row. The base GetInteger/SetInteger do the conversion, and
    ''' the six typed properties follow the same pattern with GetString or GetDateTime.
    ''' </summary>
    Public Overridable Property NumLista_lprio As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLista_lprio, "NumLista_lprio"))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumLista_lprio, "NumLista_lprio"), value)
        End Set
    End Property
    Public Overridable Property Campo_lprio As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Campo_lprio, "Campo_lprio"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Campo_lprio, "Campo_lprio"), value)
        End Set
    End Property
    Public Overridable Property Tabela_lprio As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Tabela_lprio, "Tabela_lprio"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Tabela_lprio, "Tabela_lprio"), value)
        End Set
    End Property
    Public Overridable Property UsrCad_lprio As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_lprio, "UsrCad_lprio"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_lprio, "UsrCad_lprio"), value)
        End Set
    End Property
    Public Overridable Property DataCad_lprio As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_lprio, "DataCad_lprio"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_lprio, "DataCad_lprio"), value)
        End Set
    End Property
    Public Overridable Property Descricao_lprio As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_lprio, "Descricao_lprio"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_lprio, "Descricao_lprio"), value)
        End Set
    End Property


    ''' <summary>
    ''' String form of NumLista_lprio, in which the empty string stands for a database null in both
    ''' directions. Reading a null column gives "", and writing "" back sets the column null again,
    ''' so the value survives a round trip.
    ''' </summary>
    Public Overridable Property s_NumLista_lprio As String
        Get
            If Me.IsColumnNull("NumLista_lprio") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLista_lprio, "NumLista_lprio"))
            End If
        End Get
        Set(ByVal value As String)
            ' For example, "" calls SetColumnNull, while "42" is converted by SetIntegerAsString
            ' and then stored through the typed NumLista_lprio setter.
            If String.Empty = value Then
                Me.SetColumnNull("NumLista_lprio")
            Else
                Me.NumLista_lprio = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same empty-string-means-null rule as s_NumLista_lprio. This means a string column cannot be
    ''' set to an actual empty string through this property; "" always becomes null.
    ''' </summary>
    Public Overridable Property s_Campo_lprio As String
        Get
            If Me.IsColumnNull("Campo_lprio") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Campo_lprio, "Campo_lprio"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Campo_lprio")
            Else
                Me.Campo_lprio = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Tabela_lprio As String
        Get
            If Me.IsColumnNull("Tabela_lprio") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tabela_lprio, "Tabela_lprio"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Tabela_lprio")
            Else
                Me.Tabela_lprio = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_lprio As String
        Get
            If Me.IsColumnNull("UsrCad_lprio") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_lprio, "UsrCad_lprio"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_lprio")
            Else
                Me.UsrCad_lprio = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For dates, a non-empty value is parsed by SetDateTimeAsString and then stored through
    ''' DataCad_lprio. An empty string clears the column to null instead of storing any date.
    ''' </summary>
    Public Overridable Property s_DataCad_lprio As String
        Get
            If Me.IsColumnNull("DataCad_lprio") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_lprio, "DataCad_lprio"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_lprio")
            Else
                Me.DataCad_lprio = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Descricao_lprio As String
        Get
            If Me.IsColumnNull("Descricao_lprio") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_lprio, "Descricao_lprio"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Descricao_lprio")
            Else
                Me.Descricao_lprio = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Filter entry point. The first read creates the WhereClause bound to this entity, and every
    ''' later read returns that same object.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Aggregate entry point, created lazily in the same way as Where and bound to this entity's
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the parameters added by CreateParameters. Each parameter
    ''' name with "@" removed becomes a bracketed column, and each parameter adds one "?"
    ''' placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim sqlNames As StringBuilder = New StringBuilder()
        Dim sqlValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim h As Parameter
        For Each h In cmd.Parameters
            sqlNames.Append("[")
            sqlNames.Append(h.Name.Replace("@", ""))
            sqlNames.Append("],")

            ' With the six parameters this produces "?,?,?,?,?,?,". Trimming the last character on
            ' the next line leaves VALUES (?,?,?,?,?,?), which lines up with
            ' [NumLista_lprio],...,[Descricao_lprio] in the same order.
            sqlValues.Append("?,")
        Next h

        ' ToString(0, Length - 1) drops the trailing comma. If the command had no parameters,
        ' Length - 1 would be -1 and the call would throw, so this relies on CreateParameters
        ' always adding its six.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlNames.ToString(0, sqlNames.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The base GetSQLUpdate builds the UPDATE text from the same six parameters that the insert
    ''' uses. This keeps the parameter order identical to CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by key only. Just the three key parameters are appended, the declaration block is
    ''' built from them, and the base key condition is appended after the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sbWherePK As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmdDelete As Command = New CommandClass()
        cmdDelete.CommandType = CommandTypeEnum.adCmdText

        cmdDelete.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.NumLista_lprio)
        cmdDelete.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.Campo_lprio)
        cmdDelete.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.Tabela_lprio)

        cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)

        cmdDelete.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmdDelete
    End Function

    ''' <summary>
    ''' Fixes the column order for insert and update: the key columns first, then UsrCad_lprio,
    ''' DataCad_lprio and Descricao_lprio. The generated column lists and the "?" placeholders
    ''' follow this order exactly.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.NumLista_lprio)
        cmd.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.Campo_lprio)
        cmd.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.Tabela_lprio)
        cmd.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.UsrCad_lprio)
        cmd.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.DataCad_lprio)
        cmd.Parameters.Append(_ListaPrecoReferenciaInfoObrigatorias.Parameters.Descricao_lprio)

    End Sub

    ''' <summary>
    ''' Names the three columns that together form the composite key used by GetWherePrimaryKey and
    ''' FindByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Campo_lprio, ColumnNames.NumLista_lprio, ColumnNames.Tabela_lprio}
    End Function

    ''' <summary>
    ''' Se a Index for maior que a quantidade de itens, então ele redireciona para o último item
    ''' </summary>
    ''' <param name="Index">Posição a ser atingida</param>
    Public Sub Item(ByVal Index As Integer)
        ' For an index past the end, the view is rewound and moved RowCount - 1 times, so it lands
        ' on the last row. For example, with RowCount 5 and Index 9 the loop runs for 0..3, which
        ' is four moves, ending on row 4. With RowCount 0 the loop runs for 0..-2, which does
        ' nothing.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For I As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Zero or a negative index leaves the view on the first row.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Index moves from the first row reach position Index. For example, Index 2 runs
                ' the loop for 0..1, which is two MoveNext calls, ending on the third row.
                For I As Integer = 0 To (Index - 1)
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first read creates the proxy and registers it with the base Query. Joins added through
    ''' the proxy then become part of the query this entity builds.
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

    ''' <summary>
    ''' Only checks required values. The bare Throw rethrows the original exception with its stack
    ''' trace, so callers see ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objListaPrecoReferenciaInfoObrigatoriasInfo As ListaPrecoReferenciaInfoObrigatoriasInfo)
        Try
            ValidaDadosNotNull(objListaPrecoReferenciaInfoObrigatoriasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Campo_lprio As String, ByVal NumLista_lprio As Int32, ByVal Tabela_lprio As String)

    End Sub

    ''' <summary>
    ''' Collects the name of every missing required column followed by a comma, for example
    ''' "Campo_lprio,UsrCad_lprio,", and reports them all in one exception instead of stopping at
    ''' the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objListaPrecoReferenciaInfoObrigatoriasInfo As ListaPrecoReferenciaInfoObrigatoriasInfo)
        Dim ColumnsNotNull As String = ""
        Try

            ' Only Nothing counts as missing; an empty string passes. NumLista_lprio is an Int32
            ' and is never checked, so 0 is accepted.
            If objListaPrecoReferenciaInfoObrigatoriasInfo.Campo_lprio Is Nothing Then
                ColumnsNotNull += "Campo_lprio,"
            End If
            If objListaPrecoReferenciaInfoObrigatoriasInfo.Tabela_lprio Is Nothing Then
                ColumnsNotNull += "Tabela_lprio,"
            End If
            If objListaPrecoReferenciaInfoObrigatoriasInfo.UsrCad_lprio Is Nothing Then
                ColumnsNotNull += "UsrCad_lprio,"
            End If
            ' A DateTime can never be Nothing, so the date column is treated as missing when it
            ' equals the midnight value given by this literal.
            If objListaPrecoReferenciaInfoObrigatoriasInfo.DataCad_lprio = CDate("#12:00:00 AM#") Then
                ColumnsNotNull += "DataCad_lprio,"
            End If
            If objListaPrecoReferenciaInfoObrigatoriasInfo.Descricao_lprio Is Nothing Then
                ColumnsNotNull += "Descricao_lprio,"
            End If

            If ColumnsNotNull <> "" Then
                Throw New ExceptionValoresInvalidos("", ColumnsNotNull)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like an in-memory upsert. If rows are already loaded and one has the same key,
    ''' FindByPrimaryKey leaves the view on that row and its fields are overwritten. Otherwise a new
    ''' row is added, and then all six values are copied into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objListaPrecoReferenciaInfoObrigatoriasInfo As ListaPrecoReferenciaInfoObrigatoriasInfo)
        Try
            ValidaDados(objListaPrecoReferenciaInfoObrigatoriasInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly
            ' without calling FindByPrimaryKey.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objListaPrecoReferenciaInfoObrigatoriasInfo)
                ' EOF after the search means no loaded row has this key, which is the case that
                ' adds a new row.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.NumLista_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.NumLista_lprio
            Me.Campo_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.Campo_lprio
            Me.Tabela_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.Tabela_lprio
            Me.UsrCad_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.UsrCad_lprio
            Me.DataCad_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.DataCad_lprio
            Me.Descricao_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.Descricao_lprio

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so the base Insert is never called with a record that is missing a required
    ''' value.
    ''' </summary>
    Public Sub Insert(ByVal objListaPrecoReferenciaInfoObrigatoriasInfo As ListaPrecoReferenciaInfoObrigatoriasInfo)
        Try
            ValidaDados(objListaPrecoReferenciaInfoObrigatoriasInfo)
            MyBase.Insert(objListaPrecoReferenciaInfoObrigatoriasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same validation as Insert before the base Alter runs, so an update cannot clear a required
    ''' column to Nothing.
    ''' </summary>
    Public Sub Alter(ByVal objListaPrecoReferenciaInfoObrigatoriasInfo As ListaPrecoReferenciaInfoObrigatoriasInfo)
        Try
            ValidaDados(objListaPrecoReferenciaInfoObrigatoriasInfo)
            MyBase.Alter(objListaPrecoReferenciaInfoObrigatoriasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object that carries only the three key values and passes it to Delete(Info).
    ''' The other fields keep their defaults, which the delete does not need.
    ''' </summary>
    Public Sub Delete(ByVal Campo_lprio As String, ByVal NumLista_lprio As Int32, ByVal Tabela_lprio As String)
        Try
            ValidaDELETE(Campo_lprio, NumLista_lprio, Tabela_lprio)

            Dim deletarLista As New ListaPrecoReferenciaInfoObrigatoriasInfo()

            deletarLista.NumLista_lprio = NumLista_lprio
            deletarLista.Campo_lprio = Campo_lprio
            deletarLista.Tabela_lprio = Tabela_lprio

            Me.Delete(deletarLista)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Calls the base Delete for the record and then, if rows are loaded, also removes the row with
    ''' the same key from the view. The view's position and filter are saved before the search and
    ''' restored afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objListaPrecoReferenciaInfoObrigatoriasInfo As ListaPrecoReferenciaInfoObrigatoriasInfo)
        Dim objListaPrecoReferenciaInfoObrigatorias As New ListaPrecoReferenciaInfoObrigatorias()
        Try
            ValidaDELETE(objListaPrecoReferenciaInfoObrigatoriasInfo.Campo_lprio, objListaPrecoReferenciaInfoObrigatoriasInfo.NumLista_lprio, objListaPrecoReferenciaInfoObrigatoriasInfo.Tabela_lprio)

            MyBase.Delete(objListaPrecoReferenciaInfoObrigatoriasInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view and may change its filter, so both are saved
                ' here and restored after the removal. This way the caller's current row and
                ' filter are back as they were, apart from the deleted row.
                MyBase.ArmazenarPosicaoEFiltro()

                'Colocado a clause de busca primária para achar o registro a ser deletado
                Dim deletarLista As New ListaPrecoReferenciaInfoObrigatoriasInfo()

                deletarLista.NumLista_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.NumLista_lprio
                deletarLista.Campo_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.Campo_lprio
                deletarLista.Tabela_lprio = objListaPrecoReferenciaInfoObrigatoriasInfo.Tabela_lprio

                MyBase.FindByPrimaryKey(deletarLista)

                ' If the key is not among the loaded rows, the view is left as it was.
                ' AcceptChanges right after Delete marks the removal as done in the view only.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub



    ''' <summary>
    ''' Copies the current row into a new Info object through the typed properties, so the values
    ''' read are exactly what those properties return.
    ''' </summary>
    Public Function GetInfoData() As ListaPrecoReferenciaInfoObrigatoriasInfo

        Dim getdata As New ListaPrecoReferenciaInfoObrigatoriasInfo()

        ' The condition is false when there is no current row, that is, when the view is at
        ' BOF or EOF. In that case the returned object keeps its default values: Nothing for
        ' strings, 0 for the list number and the default date.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            getdata.NumLista_lprio = CType(Me.NumLista_lprio, Int32)
            getdata.Campo_lprio = CType(Me.Campo_lprio, String)
            getdata.Tabela_lprio = CType(Me.Tabela_lprio, String)
            getdata.UsrCad_lprio = CType(Me.UsrCad_lprio, String)
            getdata.DataCad_lprio = CType(Me.DataCad_lprio, DateTime)
            getdata.Descricao_lprio = CType(Me.Descricao_lprio, String)

        End If

        Return getdata

    End Function

    ''' <summary>
    ''' Each property calls the parameter factory on every read instead of returning a stored
    ''' object. Name, SQL type and size are declared here once; the size is 0 for Int and DateTime,
    ''' and 50, 50, 8 and 200 for the VarChar columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumLista_lprio As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLista_lprio", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Campo_lprio As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Campo_lprio", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Tabela_lprio As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tabela_lprio", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_lprio As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_lprio", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_lprio As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_lprio", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_lprio As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_lprio", SqlDbType.VarChar, 200)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' COM-exposed mirror of ColumnNames. Each property returns the matching constant, so both stay
    ''' in step.
    ''' </summary>
    <ComClass()> _
    Public Class ListaPrecoReferenciaInfoObrigatoriasColumnNames
        Public ReadOnly Property NumLista_lprio As String
            Get
                Return ColumnNames.NumLista_lprio
            End Get
        End Property
        Public ReadOnly Property Campo_lprio As String
            Get
                Return ColumnNames.Campo_lprio
            End Get
        End Property
        Public ReadOnly Property Tabela_lprio As String
            Get
                Return ColumnNames.Tabela_lprio
            End Get
        End Property
        Public ReadOnly Property UsrCad_lprio As String
            Get
                Return ColumnNames.UsrCad_lprio
            End Get
        End Property
        Public ReadOnly Property DataCad_lprio As String
            Get
                Return ColumnNames.DataCad_lprio
            End Get
        End Property
        Public ReadOnly Property Descricao_lprio As String
            Get
                Return ColumnNames.Descricao_lprio
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column name constants, used by GetPrimaryKeyFields and by the where and aggregate tear-offs
    ''' as the column each condition targets.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumLista_lprio As String = "NumLista_lprio"
        Public Const Campo_lprio As String = "Campo_lprio"
        Public Const Tabela_lprio As String = "Tabela_lprio"
        Public Const UsrCad_lprio As String = "UsrCad_lprio"
        Public Const DataCad_lprio As String = "DataCad_lprio"
        Public Const Descricao_lprio As String = "Descricao_lprio"

    End Class

    ''' <summary>
    ''' Each property here is one of the slots kept in the fields member and passed to
    ''' MyBase.GetField by the matching column property.
    ''' </summary>
    Private Class MyFields

        Public Property NumLista_lprio As Field
        Public Property Campo_lprio As Field
        Public Property Tabela_lprio As Field
        Public Property UsrCad_lprio As Field
        Public Property DataCad_lprio As Field
        Public Property Descricao_lprio As Field
    End Class

    ''' <summary>
    ''' Builds equality filters on the entity's Query, one column property for each column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause. Its properties register a new condition on
        ''' every read, unlike the cached properties of this class.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates a new equality WhereParameter and registers it under the entity's
            ''' QuerySource. Reading it twice therefore adds two conditions on the same column,
            ''' which lets the caller change one of them, for example, to express a range.
            ''' </summary>
            Public ReadOnly Property NumLista_lprio() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLista_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.NumLista_lprio, WhereParameter.Operand.EQual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Campo_lprio() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Campo_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.Campo_lprio, WhereParameter.Operand.EQual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tabela_lprio() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tabela_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.Tabela_lprio, WhereParameter.Operand.EQual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_lprio() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.UsrCad_lprio, WhereParameter.Operand.EQual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_lprio() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.DataCad_lprio, WhereParameter.Operand.EQual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_lprio() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.Descricao_lprio, WhereParameter.Operand.EQual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached form: the first read registers one condition through the tear-off, and later
        ''' reads return that same object. This keeps one condition per column until
        ''' WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumLista_lprio() As WhereParameter
            Get
                If _NumLista_lprio_W Is Nothing Then
                    _NumLista_lprio_W = TearOff.NumLista_lprio
                End If
                Return _NumLista_lprio_W
            End Get
        End Property
        Public ReadOnly Property Campo_lprio() As WhereParameter
            Get
                If _Campo_lprio_W Is Nothing Then
                    _Campo_lprio_W = TearOff.Campo_lprio
                End If
                Return _Campo_lprio_W
            End Get
        End Property
        Public ReadOnly Property Tabela_lprio() As WhereParameter
            Get
                If _Tabela_lprio_W Is Nothing Then
                    _Tabela_lprio_W = TearOff.Tabela_lprio
                End If
                Return _Tabela_lprio_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_lprio() As WhereParameter
            Get
                If _UsrCad_lprio_W Is Nothing Then
                    _UsrCad_lprio_W = TearOff.UsrCad_lprio
                End If
                Return _UsrCad_lprio_W
            End Get
        End Property
        Public ReadOnly Property DataCad_lprio() As WhereParameter
            Get
                If _DataCad_lprio_W Is Nothing Then
                    _DataCad_lprio_W = TearOff.DataCad_lprio
                End If
                Return _DataCad_lprio_W
            End Get
        End Property
        Public ReadOnly Property Descricao_lprio() As WhereParameter
            Get
                If _Descricao_lprio_W Is Nothing Then
                    _Descricao_lprio_W = TearOff.Descricao_lprio
                End If
                Return _Descricao_lprio_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and the Query's where list together. If only the cache were
        ''' cleared, the next read would register a second condition next to the old one.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumLista_lprio_W = Nothing
            _Campo_lprio_W = Nothing
            _Tabela_lprio_W = Nothing
            _UsrCad_lprio_W = Nothing
            _DataCad_lprio_W = Nothing
            _Descricao_lprio_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _NumLista_lprio_W As WhereParameter = Nothing
        Private _Campo_lprio_W As WhereParameter = Nothing
        Private _Tabela_lprio_W As WhereParameter = Nothing
        Private _UsrCad_lprio_W As WhereParameter = Nothing
        Private _DataCad_lprio_W As WhereParameter = Nothing
        Private _Descricao_lprio_W As WhereParameter = Nothing
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Builds aggregate parameters on the entity's Query, one column property for each column,
    ''' using the same cached and tear-off pattern as WhereClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates a new AggregateParameter and adds it to the Query, so repeated
            ''' reads add repeated aggregates.
            ''' </summary>
            Public ReadOnly Property NumLista_lprio() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLista_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.NumLista_lprio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Campo_lprio() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Campo_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.Campo_lprio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tabela_lprio() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tabela_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.Tabela_lprio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_lprio() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.UsrCad_lprio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_lprio() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.DataCad_lprio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_lprio() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_lprio, _ListaPrecoReferenciaInfoObrigatorias.Parameters.Descricao_lprio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached form: only the first read adds an aggregate for the column, and later reads
        ''' return that same parameter until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumLista_lprio() As AggregateParameter
            Get
                If _NumLista_lprio_W Is Nothing Then
                    _NumLista_lprio_W = TearOff.NumLista_lprio
                End If
                Return _NumLista_lprio_W
            End Get
        End Property
        Public ReadOnly Property Campo_lprio() As AggregateParameter
            Get
                If _Campo_lprio_W Is Nothing Then
                    _Campo_lprio_W = TearOff.Campo_lprio
                End If
                Return _Campo_lprio_W
            End Get
        End Property
        Public ReadOnly Property Tabela_lprio() As AggregateParameter
            Get
                If _Tabela_lprio_W Is Nothing Then
                    _Tabela_lprio_W = TearOff.Tabela_lprio
                End If
                Return _Tabela_lprio_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_lprio() As AggregateParameter
            Get
                If _UsrCad_lprio_W Is Nothing Then
                    _UsrCad_lprio_W = TearOff.UsrCad_lprio
                End If
                Return _UsrCad_lprio_W
            End Get
        End Property
        Public ReadOnly Property DataCad_lprio() As AggregateParameter
            Get
                If _DataCad_lprio_W Is Nothing Then
                    _DataCad_lprio_W = TearOff.DataCad_lprio
                End If
                Return _DataCad_lprio_W
            End Get
        End Property
        Public ReadOnly Property Descricao_lprio() As AggregateParameter
            Get
                If _Descricao_lprio_W Is Nothing Then
                    _Descricao_lprio_W = TearOff.Descricao_lprio
                End If
                Return _Descricao_lprio_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the cached parameters and flushes the Query's aggregate list together, so the next
        ''' read starts again from an empty list.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumLista_lprio_W = Nothing
            _Campo_lprio_W = Nothing
            _Tabela_lprio_W = Nothing
            _UsrCad_lprio_W = Nothing
            _DataCad_lprio_W = Nothing
            _Descricao_lprio_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _NumLista_lprio_W As AggregateParameter = Nothing
        Private _Campo_lprio_W As AggregateParameter = Nothing
        Private _Tabela_lprio_W As AggregateParameter = Nothing
        Private _UsrCad_lprio_W As AggregateParameter = Nothing
        Private _DataCad_lprio_W As AggregateParameter = Nothing
        Private _Descricao_lprio_W As AggregateParameter = Nothing
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Its conditions live in the JoinParameter's JoinConditions
    ''' dictionary, keyed by column text, which is how duplicates are detected.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the query's result set.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the condition dictionary and the six cached conditions together. Otherwise the
        ''' cached properties would keep returning conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumLista_lprio_J = Nothing
            Me._Campo_lprio_J = Nothing
            Me._Tabela_lprio_J = Nothing
            Me._UsrCad_lprio_J = Nothing
            Me._DataCad_lprio_J = Nothing
            Me._Descricao_lprio_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                                            Optional Operand As WhereParameter.Operand = WhereParameter.Operand.EQual) As JoinCondition


            Dim s_ColumnParameterName As String
            If FromJoinClause Is Nothing Then
                s_ColumnParameterName = ColumnParameter.Name.Replace("@", "")
            Else
                s_ColumnParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' If a condition with the same key already exists, that condition is returned instead
            ' of adding a second one. Because of this, AddJoinCondition(Nothing,
            ' Parameters.Campo_lprio) and TearOff.Campo_lprio share the key "Campo_lprio" and
            ' return the same condition.
            If Me._joinparameter.JoinConditions.ContainsKey(s_ColumnParameterName) Then
                Return Me._joinparameter.JoinConditions(s_ColumnParameterName)
            End If

            Dim MyJoinCondition As JoinCondition

            ' New conditions get an empty third argument and Nothing for the last two arguments.
            ' The tear-off instead passes the table name as the last argument.
            MyJoinCondition = New JoinCondition(s_ColumnParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(MyJoinCondition)
            Return MyJoinCondition
        End Function
#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks the condition up by its bare column name first and creates and adds it only
            ''' when it is missing. Because of this, repeated reads, even through new JoinClause
            ''' wrappers, reuse one condition per column.
            ''' </summary>
            Public ReadOnly Property NumLista_lprio() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumLista_lprio") Then
                        where = Me._clause.JoinConditions("NumLista_lprio")
                    Else
                        where = New JoinCondition("NumLista_lprio", _ListaPrecoReferenciaInfoObrigatorias.Parameters.NumLista_lprio, "", WhereParameter.Operand.EQual, False, Nothing, "ListaPrecoReferenciaInfoObrigatorias")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Campo_lprio() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Campo_lprio") Then
                        where = Me._clause.JoinConditions("Campo_lprio")
                    Else
                        where = New JoinCondition("Campo_lprio", _ListaPrecoReferenciaInfoObrigatorias.Parameters.Campo_lprio, "", WhereParameter.Operand.EQual, False, Nothing, "ListaPrecoReferenciaInfoObrigatorias")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tabela_lprio() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tabela_lprio") Then
                        where = Me._clause.JoinConditions("Tabela_lprio")
                    Else
                        where = New JoinCondition("Tabela_lprio", _ListaPrecoReferenciaInfoObrigatorias.Parameters.Tabela_lprio, "", WhereParameter.Operand.EQual, False, Nothing, "ListaPrecoReferenciaInfoObrigatorias")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_lprio() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_lprio") Then
                        where = Me._clause.JoinConditions("UsrCad_lprio")
                    Else
                        where = New JoinCondition("UsrCad_lprio", _ListaPrecoReferenciaInfoObrigatorias.Parameters.UsrCad_lprio, "", WhereParameter.Operand.EQual, False, Nothing, "ListaPrecoReferenciaInfoObrigatorias")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lprio() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_lprio") Then
                        where = Me._clause.JoinConditions("DataCad_lprio")
                    Else
                        where = New JoinCondition("DataCad_lprio", _ListaPrecoReferenciaInfoObrigatorias.Parameters.DataCad_lprio, "", WhereParameter.Operand.EQual, False, Nothing, "ListaPrecoReferenciaInfoObrigatorias")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_lprio() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descricao_lprio") Then
                        where = Me._clause.JoinConditions("Descricao_lprio")
                    Else
                        where = New JoinCondition("Descricao_lprio", _ListaPrecoReferenciaInfoObrigatorias.Parameters.Descricao_lprio, "", WhereParameter.Operand.EQual, False, Nothing, "ListaPrecoReferenciaInfoObrigatorias")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter

        End Class
#End Region

        ''' <summary>
        ''' Caches the condition in this wrapper. The deduplication that holds across wrappers comes
        ''' from the dictionary lookup in the tear-off.
        ''' </summary>
        Public ReadOnly Property NumLista_lprio() As JoinCondition
            Get
                If Me._NumLista_lprio_J Is Nothing Then
                    Me._NumLista_lprio_J = TearOff.NumLista_lprio
                End If
                Return Me._NumLista_lprio_J

            End Get
        End Property
        Public ReadOnly Property Campo_lprio() As JoinCondition
            Get
                If Me._Campo_lprio_J Is Nothing Then
                    Me._Campo_lprio_J = TearOff.Campo_lprio
                End If
                Return Me._Campo_lprio_J

            End Get
        End Property
        Public ReadOnly Property Tabela_lprio() As JoinCondition
            Get
                If Me._Tabela_lprio_J Is Nothing Then
                    Me._Tabela_lprio_J = TearOff.Tabela_lprio
                End If
                Return Me._Tabela_lprio_J

            End Get
        End Property
        Public ReadOnly Property UsrCad_lprio() As JoinCondition
            Get
                If Me._UsrCad_lprio_J Is Nothing Then
                    Me._UsrCad_lprio_J = TearOff.UsrCad_lprio
                End If
                Return Me._UsrCad_lprio_J

            End Get
        End Property
        Public ReadOnly Property DataCad_lprio() As JoinCondition
            Get
                If Me._DataCad_lprio_J Is Nothing Then
                    Me._DataCad_lprio_J = TearOff.DataCad_lprio
                End If
                Return Me._DataCad_lprio_J

            End Get
        End Property
        Public ReadOnly Property Descricao_lprio() As JoinCondition
            Get
                If Me._Descricao_lprio_J Is Nothing Then
                    Me._Descricao_lprio_J = TearOff.Descricao_lprio
                End If
                Return Me._Descricao_lprio_J

            End Get
        End Property

        Private _NumLista_lprio_J As JoinCondition = Nothing
        Private _Campo_lprio_J As JoinCondition = Nothing
        Private _Tabela_lprio_J As JoinCondition = Nothing
        Private _UsrCad_lprio_J As JoinCondition = Nothing
        Private _DataCad_lprio_J As JoinCondition = Nothing
        Private _Descricao_lprio_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Join list exposed as JoinClause wrappers, indexed by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter on every call, or Nothing when
        ''' the alias is absent, so callers must check for Nothing before use. Conditions still stay
        ''' shared, because they are kept in the JoinParameter and not in the wrapper.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
