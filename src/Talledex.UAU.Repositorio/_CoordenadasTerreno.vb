' Maps the CoordenadasTerreno table onto a recordset-backed entity. It loads rows, exposes the
' four columns of the current row as typed and string properties, and builds the insert, update
' and delete commands for the base entity. Info objects come in through AddNew, Insert, Alter and
' Delete, which validate them and then pass them to the base class or copy them onto the current
' row; GetInfoData hands the current row back out. The nested Where, Aggregate and Joins helpers
' register conditions on the base entity's shared Query. Column names live both as constants in
' ColumnNames and as parameter templates in Parameters, and the two must stay in step with the
' table.
Imports System
Imports System.Text
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Marked MustInherit, so callers work through a derived class; the table-specific mapping is here
''' and the recordset handling is in SqlClientEntity.
''' </summary>
Public MustInherit Class _CoordenadasTerreno
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; every typed property passes its slot, together with the
    ''' column name, to the base GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Created on the first read of Where and reused for the rest of this entity's lifetime.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and reused afterwards.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which is also the only time it is registered with the
    ''' base Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Private mw As CoordenadasTerrenoColumnNames

    Public Sub New()
        ' Every SQL string and where condition built below reads QuerySource, so this table name
        ' reaches LoadAll, LoadByPrimaryKey, the insert and delete text and each registered where
        ' condition.
        Me.QuerySource = "CoordenadasTerreno"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no criteria, so the statement runs as plain text without parameters, and the result
    ''' is whatever the base LoadFromSql reports. Unlike the other statements in this class, the
    ''' table name here is not bracketed.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim criteria As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, criteria, CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Adds NumSeq_CoorTerr and then Codigo_CoorTerr to the parameter list, prefixes the
    ''' declaration text built from that list, and then appends the base key predicate. Because
    ''' wherePrimaryKey is still empty when the SELECT text is joined, the predicate enters the SQL
    ''' only through the final concatenation in the LoadFromSql call.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_CoorTerr As String, ByVal NumSeq_CoorTerr As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        parametros.Add(Parameters.NumSeq_CoorTerr, NumSeq_CoorTerr)
        parametros.Add(Parameters.Codigo_CoorTerr, Codigo_CoorTerr)

        Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sqlText += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlText + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' ColumnNames is hidden from COM by its attribute, so this class returns the same four strings
    ''' as read-only instance properties that COM callers can read.
    ''' </summary>
    <ComClass()> _
    Public Class CoordenadasTerrenoColumnNames

        Public ReadOnly Property NumSeq_CoorTerr() As String
            Get
                Return "NumSeq_CoorTerr"
            End Get
        End Property

        Public ReadOnly Property Codigo_CoorTerr() As String
            Get
                Return "Codigo_CoorTerr"
            End Get
        End Property
        Public ReadOnly Property Latitude_CoorTerr() As String
            Get
                Return "Latitude_CoorTerr"
            End Get
        End Property

        Public ReadOnly Property Longitude_CoorTerr() As String
            Get
                Return "Longitude_CoorTerr"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Builds the names object on the first call and keeps it in mw, so every later call returns
    ''' that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As CoordenadasTerrenoColumnNames

        If mw Is Nothing Then
            mw = New CoordenadasTerrenoColumnNames()
        End If
        Return mw

    End Function
    ''' <summary>
    ''' The typed accessors read and write whatever row the cursor is on, through GetField plus
    ''' GetInteger or GetString. They therefore depend on a load, Item, Rewind or MoveNext having
    ''' positioned the cursor first.
    ''' </summary>
    Public Overridable Property NumSeq_CoorTerr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_CoorTerr, ColumnNames.NumSeq_CoorTerr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSeq_CoorTerr, ColumnNames.NumSeq_CoorTerr), Value)
        End Set
    End Property
    Public Overridable Property Codigo_CoorTerr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_CoorTerr, ColumnNames.Codigo_CoorTerr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_CoorTerr, ColumnNames.Codigo_CoorTerr), Value)
        End Set
    End Property
    ''' <summary>
    ''' Latitude and longitude are kept as strings, matching their VarChar parameters of size 50, so
    ''' no numeric parsing or range check happens on either get or set.
    ''' </summary>
    Public Overridable Property Latitude_CoorTerr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Latitude_CoorTerr, ColumnNames.Latitude_CoorTerr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Latitude_CoorTerr, ColumnNames.Latitude_CoorTerr), Value)
        End Set
    End Property
    Public Overridable Property Longitude_CoorTerr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Longitude_CoorTerr, ColumnNames.Longitude_CoorTerr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Longitude_CoorTerr, ColumnNames.Longitude_CoorTerr), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the integer key. A null column reads as an empty string, and assigning an
    ''' empty string stores null rather than zero. Any other text, such as "42", is converted by
    ''' SetIntegerAsString and then stored through the typed NumSeq_CoorTerr setter.
    ''' </summary>
    Public Overridable Property s_NumSeq_CoorTerr() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSeq_CoorTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_CoorTerr, ColumnNames.NumSeq_CoorTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumSeq_CoorTerr)
            Else
                Me.NumSeq_CoorTerr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For string columns the same mapping means a stored empty string and a null both read back as
    ''' empty. Writing an empty string always stores null. In VB an assigned Nothing compares equal
    ''' to String.Empty, so Nothing also stores null.
    ''' </summary>
    Public Overridable Property s_Codigo_CoorTerr() As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_CoorTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_CoorTerr, ColumnNames.Codigo_CoorTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Codigo_CoorTerr)
            Else
                Me.Codigo_CoorTerr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Latitude_CoorTerr() As String
        Get
            If Me.IsColumnNull(ColumnNames.Latitude_CoorTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Latitude_CoorTerr, ColumnNames.Latitude_CoorTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Latitude_CoorTerr)
            Else
                Me.Latitude_CoorTerr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Longitude_CoorTerr() As String
        Get
            If Me.IsColumnNull(ColumnNames.Longitude_CoorTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Longitude_CoorTerr, ColumnNames.Longitude_CoorTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Longitude_CoorTerr)
            Else
                Me.Longitude_CoorTerr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Bound to this entity, so every condition added through the returned clause lands on this
    ''' entity's Query.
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
    ''' Bound to this entity in the same way as Where; aggregate entries go to the same Query.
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
    ''' Turns every parameter from CreateParameters into a bracketed column and a positional
    ''' question mark. With the four parameters the text becomes INSERT INTO [CoordenadasTerreno]
    ''' ([NumSeq_CoorTerr],[Codigo_CoorTerr],[Latitude_CoorTerr],[Longitude_CoorTerr]) VALUES
    ''' (?,?,?,?). The order of the parameters therefore decides which value lands in which column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim strCols As StringBuilder = New StringBuilder
        Dim strParms As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim p As Parameter

        For Each p In cmd.Parameters
            strCols.Append("[")
            ' Parameter names carry a leading @, which is stripped here. Each column name must
            ' therefore equal its parameter name without that sign.
            strCols.Append(p.Name.Replace("@", ""))
            strCols.Append("],")
            strParms.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma from each list. This needs
        ' CreateParameters to have added at least one parameter, because an empty builder would
        ' give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCols.ToString(0, strCols.Length - 1), strParms.ToString(0, strParms.Length - 1))


        Return cmd
    End Function
    ''' <summary>
    ''' Sends all four parameters, in CreateParameters order, to the base GetSQLUpdate, which
    ''' produces the command text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
    ''' <summary>
    ''' Carries only the two key parameters, NumSeq_CoorTerr then Codigo_CoorTerr. The command text
    ''' is the declaration built from them, followed by the DELETE statement and the base key
    ''' predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim wherePrimaryKey As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumSeq_CoorTerr)
        cmd.Parameters.Append(Parameters.Codigo_CoorTerr)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function
    ''' <summary>
    ''' Sets the parameter order shared by insert and update. Adding a column means adding it here
    ''' as well as in Parameters, ColumnNames, MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.NumSeq_CoorTerr)
        cmd.Parameters.Append(Parameters.Codigo_CoorTerr)
        cmd.Parameters.Append(Parameters.Latitude_CoorTerr)
        cmd.Parameters.Append(Parameters.Longitude_CoorTerr)
    End Sub
    ''' <summary>
    ''' Returns the two key columns to the base entity, Codigo_CoorTerr first and NumSeq_CoorTerr
    ''' second.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk(1) As String
        pk(0) = ColumnNames.Codigo_CoorTerr
        pk(1) = ColumnNames.NumSeq_CoorTerr

        Return pk
    End Function
    ''' <summary>
    ''' Positions the cursor by zero-based index, always starting from the first row. Index 2
    ''' calls MoveNext twice, giving the third row. An index of zero or less gives the first
    ''' row. An index at or past RowCount makes RowCount - 1 moves, which leaves the cursor
    ''' on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' With no rows loaded, any index of zero or more takes this branch. It rewinds and makes
        ' no moves, because the loop runs from 0 To -2.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        MyBase.Rewind()

        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Builds the proxy once and calls SetJoins only on that first access; later reads return the
    ''' same proxy without registering it again.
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
    ''' Single check point used by AddNew, Insert and Alter. It runs only the not-null check and
    ''' lets that check's exception reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCoordenadasTerrenoInfo As CoordenadasTerrenoInfo)
        '
        ' Valida os dados do Objeto de Informações CoordenadasTerreno.
        '
        Try

            Me.ValidaDadosNotNull(objCoordenadasTerrenoInfo)

        Catch ex As Exception
            '
            ' Levanta a mesma exceção.
            '
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Codigo_CoorTerr As String, ByVal NumSeq_CoorTerr As Integer)
    End Sub
    ''' <summary>
    ''' Collects, each followed by a comma, the name of every string field that is Nothing, then
    ''' throws once for all of them. For example, an info object missing both coordinates yields
    ''' "Latitude_CoorTerr,Longitude_CoorTerr,". Only Nothing is tested, so an empty string passes;
    ''' NumSeq_CoorTerr is not checked. A Nothing info object fails on the first property read
    ''' instead.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCoordenadasTerrenoInfo As CoordenadasTerrenoInfo)
        Dim StrCampos As String = ""

        Try
            If objCoordenadasTerrenoInfo.Codigo_CoorTerr Is Nothing Then StrCampos &= "Codigo_CoorTerr,"
            If objCoordenadasTerrenoInfo.Latitude_CoorTerr Is Nothing Then StrCampos &= "Latitude_CoorTerr,"
            If objCoordenadasTerrenoInfo.Longitude_CoorTerr Is Nothing Then StrCampos &= "Longitude_CoorTerr,"

            If StrCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", StrCampos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Acts as an upsert on the loaded rows. When rows are present, it looks up the key and adds a
    ''' row only if none matches; otherwise the found row stays current. With no rows loaded, it
    ''' adds without searching. Either way the four fields are then written to the current row, so a
    ''' matching row is overwritten.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCoordenadasTerrenoInfo As CoordenadasTerrenoInfo)
        '
        '   Adiciona um novo objeto de Informações CoordenadasTerreno.
        '
        Try

            '
            ' Valida dados do objeto.
            '
            Me.ValidaDados(objCoordenadasTerrenoInfo)

            '
            ' Caso o Objeto não seja NULO, então o registro deve ser atualizado, caso contrario ele deve ser incluido.
            '
            If Me.RowCount <> 0 Then

                '
                ' Procura pela chave primária do Objeto de Informações.
                '
                MyBase.FindByPrimaryKey(objCoordenadasTerrenoInfo)

                '
                ' Caso o registro não seja encontrado.
                '
                If Me.DefaultView.EOF Then

                    '
                    ' Adiciona o registro.
                    '
                    MyBase.AddNew()

                End If

            Else

                '
                ' Caso seja o primeiro registro do Objeto de Informações, então adiciona o novo registro.
                '
                MyBase.AddNew()

            End If

            '
            ' Atualiza os dados do objeto de informações para o registro corrente.
            '
            Me.NumSeq_CoorTerr = objCoordenadasTerrenoInfo.NumSeq_CoorTerr
            Me.Codigo_CoorTerr = objCoordenadasTerrenoInfo.Codigo_CoorTerr
            Me.Latitude_CoorTerr = objCoordenadasTerrenoInfo.Latitude_CoorTerr
            Me.Longitude_CoorTerr = objCoordenadasTerrenoInfo.Longitude_CoorTerr

        Catch ex As Exception
            '
            ' Levanta a mesma exceção.
            '
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the object and hands it to the base Insert; unlike AddNew, it does not search or
    ''' change the loaded rows itself.
    ''' </summary>
    Public Sub Insert(ByVal objCoordenadasTerrenoInfo As CoordenadasTerrenoInfo)
        '
        '   Insere um novo objeto de Informações CoordenadasTerreno.
        '
        Try

            '
            ' Valida dados do objeto.
            '
            Me.ValidaDados(objCoordenadasTerrenoInfo)

            '
            ' Insere os dados na tabela física.
            '
            MyBase.Insert(objCoordenadasTerrenoInfo)

        Catch ex As Exception
            '
            ' Levanta a mesma exceção.
            '
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates the object and hands it to the base Alter; the loaded rows are not searched here.
    ''' </summary>
    Public Sub Alter(ByVal objCoordenadasTerrenoInfo As CoordenadasTerrenoInfo)
        '
        '   Atualiza um objeto de Informações CoordenadasTerreno.
        '
        Try

            '
            ' Valida dados do objeto.
            '
            Me.ValidaDados(objCoordenadasTerrenoInfo)

            '
            ' Atualiza os dados da tabela física.
            '
            MyBase.Alter(objCoordenadasTerrenoInfo)

        Catch ex As Exception
            '
            ' Levanta a mesma exceção.
            '
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an info object holding only the two key values and delegates to the info overload, so
    ''' both the base delete and the in-memory removal apply. The coordinate fields of that key
    ''' object stay as constructed.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_CoorTerr As String, ByVal NumSeq_CoorTerr As Integer)

        Try

            '
            ' Valida dados do objeto.
            '
            Call Me.ValidaDELETE(Codigo_CoorTerr, NumSeq_CoorTerr)

            Dim objCoordenadasTerrenoInfoKey As New CoordenadasTerrenoInfo
            objCoordenadasTerrenoInfoKey.NumSeq_CoorTerr = NumSeq_CoorTerr
            objCoordenadasTerrenoInfoKey.Codigo_CoorTerr = Codigo_CoorTerr
            '
            ' Deleta o Objeto de Informação a partir da chave primária.
            '
            Me.Delete(objCoordenadasTerrenoInfoKey)

        Catch ex As Exception
            '
            ' Levanta a mesma exceção.
            '
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it also removes the matching
    ''' row from the local recordset. Position and filter are saved before the key search moves the
    ''' cursor and are restored afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objCoordenadasTerrenoInfo As CoordenadasTerrenoInfo)
        Dim objCoordenadasTerrenoClass As New CoordenadasTerreno

        Try

            '
            ' Valida dados do objeto.
            '
            Call Me.ValidaDELETE(objCoordenadasTerrenoInfo.Codigo_CoorTerr, objCoordenadasTerrenoInfo.NumSeq_CoorTerr)

            MyBase.Delete(objCoordenadasTerrenoInfo)

            If Me.RowCount <> 0 Then

                '
                ' Armazena a posição e o filtro do Objeto de Informações.
                '
                MyBase.ArmazenarPosicaoEFiltro()

                '
                ' Procura pela chave primária do Objeto de Informações.
                '
                Dim objCoordenadasTerrenoInfoKey As New CoordenadasTerrenoInfo
                objCoordenadasTerrenoInfoKey.NumSeq_CoorTerr = objCoordenadasTerrenoInfo.NumSeq_CoorTerr
                objCoordenadasTerrenoInfoKey.Codigo_CoorTerr = objCoordenadasTerrenoInfo.Codigo_CoorTerr

                ' The search uses a fresh key-only copy rather than the caller's object.
                MyBase.FindByPrimaryKey(objCoordenadasTerrenoInfoKey)

                '
                ' Deleta o registro.
                '
                If Me.DefaultView.EOF = False Then
                    ' Runs only when the key search left the cursor on a row, and is followed by
                    ' AcceptChanges on that same current row.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                '
                ' Restaura a posição e o filtro do Objeto de Informações.
                '
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            '
            ' Levanta a mesma exceção.
            '
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Reads through the typed properties, so the copy reflects the row the cursor is on at the
    ''' time of the call.
    ''' </summary>
    Public Function GetInfoData() As CoordenadasTerrenoInfo
        '
        ' Instancia um objeto de informação e atribui valores vindos da fonte de dados
        '   para um objeto de informação (InfoObject).
        '
        Dim objResult As New CoordenadasTerrenoInfo

        ' Fields are copied unless the view is at BOF or EOF, which happens when it has no
        ' current row. In that case the info object is returned just as it was constructed.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objResult.NumSeq_CoorTerr = Me.NumSeq_CoorTerr
            objResult.Codigo_CoorTerr = Me.Codigo_CoorTerr
            objResult.Latitude_CoorTerr = Me.Latitude_CoorTerr
            objResult.Longitude_CoorTerr = Me.Longitude_CoorTerr
        End If

        Return objResult
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than storing a result. Names
    ''' carry the @ prefix that the insert text and join conditions strip off. Sizes are 0 for the
    ''' Int key, 20 for the code and 50 for each coordinate.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumSeq_CoorTerr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_CoorTerr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Codigo_CoorTerr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_CoorTerr", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Latitude_CoorTerr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Latitude_CoorTerr", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Longitude_CoorTerr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Longitude_CoorTerr", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Constants used for GetField, IsColumnNull, SetColumnNull, the key fields, and the where,
    ''' aggregate and join entries. Each must equal the table's column name and its parameter name
    ''' without the @.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const NumSeq_CoorTerr As String = "NumSeq_CoorTerr"
        Public Const Codigo_CoorTerr As String = "Codigo_CoorTerr"
        Public Const Latitude_CoorTerr As String = "Latitude_CoorTerr"
        Public Const Longitude_CoorTerr As String = "Longitude_CoorTerr"

    End Class

    ''' <summary>
    ''' Plain holder of four Field slots. They start as Nothing, and this class never assigns them
    ''' itself; what happens to them is up to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property NumSeq_CoorTerr As Field
            Get
                Return Me._NumSeq_CoorTerr
            End Get
            Set(ByVal value As Field)
                _NumSeq_CoorTerr = value
            End Set
        End Property
        Private _NumSeq_CoorTerr As Field
        Public Property Codigo_CoorTerr As Field
            Get
                Return Me._Codigo_CoorTerr
            End Get
            Set(ByVal value As Field)
                _Codigo_CoorTerr = value
            End Set
        End Property
        Private _Codigo_CoorTerr As Field
        Public Property Latitude_CoorTerr As Field
            Get
                Return Me._Latitude_CoorTerr
            End Get
            Set(ByVal value As Field)
                _Latitude_CoorTerr = value
            End Set
        End Property
        Private _Latitude_CoorTerr As Field
        Public Property Longitude_CoorTerr As Field
            Get
                Return Me._Longitude_CoorTerr
            End Get
            Set(ByVal value As Field)
                _Longitude_CoorTerr = value
            End Set
        End Property
        Private _Longitude_CoorTerr As Field
    End Class

    ''' <summary>
    ''' Offers two access paths. The column properties cache the first WhereParameter they get, so
    ''' reading Where.Codigo_CoorTerr twice adds one condition. TearOff properties register a new
    ''' condition on every read, so two reads add two conditions on the same column.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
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

        ''' <summary>
        ''' The cached value stays until WhereClauseReset, even if other conditions are added
        ''' meanwhile.
        ''' </summary>
        Public ReadOnly Property NumSeq_CoorTerr() As WhereParameter
            Get
                If _NumSeq_CoorTerr_W Is Nothing Then
                    _NumSeq_CoorTerr_W = TearOff.NumSeq_CoorTerr
                End If
                Return _NumSeq_CoorTerr_W
            End Get
        End Property

        Public ReadOnly Property Codigo_CoorTerr() As WhereParameter
            Get
                If _Codigo_CoorTerr_W Is Nothing Then
                    _Codigo_CoorTerr_W = TearOff.Codigo_CoorTerr
                End If
                Return _Codigo_CoorTerr_W
            End Get
        End Property
        Public ReadOnly Property Latitude_CoorTerr() As WhereParameter
            Get
                If _Latitude_CoorTerr_W Is Nothing Then
                    _Latitude_CoorTerr_W = TearOff.Latitude_CoorTerr
                End If
                Return _Latitude_CoorTerr_W
            End Get
        End Property
        Public ReadOnly Property Longitude_CoorTerr() As WhereParameter
            Get
                If _Longitude_CoorTerr_W Is Nothing Then
                    _Longitude_CoorTerr_W = TearOff.Longitude_CoorTerr
                End If
                Return _Longitude_CoorTerr_W
            End Get
        End Property


        Private _NumSeq_CoorTerr_W As WhereParameter = Nothing
        Private _Codigo_CoorTerr_W As WhereParameter = Nothing
        Private _Latitude_CoorTerr_W As WhereParameter = Nothing
        Private _Longitude_CoorTerr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cache in the same call that flushes the query's where list, so the next
        ''' property read builds and registers a new parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumSeq_CoorTerr_W = Nothing
            _Codigo_CoorTerr_W = Nothing
            _Latitude_CoorTerr_W = Nothing
            _Longitude_CoorTerr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub


        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter = Nothing

        <ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds an Equal condition on the column with a newly built parameter
            ''' template and registers it under QuerySource.
            ''' </summary>
            Public ReadOnly Property NumSeq_CoorTerr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_CoorTerr, Parameters.NumSeq_CoorTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Codigo_CoorTerr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_CoorTerr, Parameters.Codigo_CoorTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Latitude_CoorTerr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Latitude_CoorTerr, Parameters.Latitude_CoorTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Longitude_CoorTerr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Longitude_CoorTerr, Parameters.Longitude_CoorTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

    End Class

    ''' <summary>
    ''' Uses the same caching scheme as WhereClause, but entries go to the query's aggregate list
    ''' and are registered without an operand or table name.
    ''' </summary>
    <ComVisibleAttribute(False)> _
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

        Public ReadOnly Property NumSeq_CoorTerr() As AggregateParameter
            Get
                If _NumSeq_CoorTerr_W Is Nothing Then
                    _NumSeq_CoorTerr_W = TearOff.NumSeq_CoorTerr
                End If
                Return _NumSeq_CoorTerr_W
            End Get
        End Property

        Public ReadOnly Property Codigo_CoorTerr() As AggregateParameter
            Get
                If _Codigo_CoorTerr_W Is Nothing Then
                    _Codigo_CoorTerr_W = TearOff.Codigo_CoorTerr
                End If
                Return _Codigo_CoorTerr_W
            End Get
        End Property
        Public ReadOnly Property Latitude_CoorTerr() As AggregateParameter
            Get
                If _Latitude_CoorTerr_W Is Nothing Then
                    _Latitude_CoorTerr_W = TearOff.Latitude_CoorTerr
                End If
                Return _Latitude_CoorTerr_W
            End Get
        End Property
        Public ReadOnly Property Longitude_CoorTerr() As AggregateParameter
            Get
                If _Longitude_CoorTerr_W Is Nothing Then
                    _Longitude_CoorTerr_W = TearOff.Longitude_CoorTerr
                End If
                Return _Longitude_CoorTerr_W
            End Get
        End Property

        Private _NumSeq_CoorTerr_W As AggregateParameter = Nothing
        Private _Codigo_CoorTerr_W As AggregateParameter = Nothing
        Private _Latitude_CoorTerr_W As AggregateParameter = Nothing
        Private _Longitude_CoorTerr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate entries in the same call that flushes the query's aggregate
        ''' list, so the next read registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumSeq_CoorTerr_W = Nothing
            _Codigo_CoorTerr_W = Nothing
            _Latitude_CoorTerr_W = Nothing
            _Longitude_CoorTerr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub


        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing

        <ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Registers a new aggregate entry on every read, whether or not one already exists for
            ''' the column.
            ''' </summary>
            Public ReadOnly Property NumSeq_CoorTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_CoorTerr, Parameters.NumSeq_CoorTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Codigo_CoorTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_CoorTerr, Parameters.Codigo_CoorTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Latitude_CoorTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Latitude_CoorTerr, Parameters.Latitude_CoorTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Longitude_CoorTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Longitude_CoorTerr, Parameters.Longitude_CoorTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the joins list. Its conditions live in the wrapped object's
    ''' JoinConditions dictionary, keyed by column name; the fields cached here only spare repeated
    ''' lookups.
    ''' </summary>
    <ComVisibleAttribute(False)> _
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
        ''' Result columns are stored on the wrapped JoinParameter, so they persist across the fresh
        ''' wrappers that JoinsProxy hands out.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached fields together, so no property returns a condition
        ''' that is no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumSeq_CoorTerr_J = Nothing
            Me._Codigo_CoorTerr_J = Nothing
            Me._Latitude_CoorTerr_J = Nothing
            Me._Longitude_CoorTerr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim result As JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                result = Me._joinparameter.JoinConditions(ColumnName)
            Else
                result = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(result)
            End If

            Return result

        End Function
        Private _NumSeq_CoorTerr_J As JoinCondition = Nothing
        Private _Codigo_CoorTerr_J As JoinCondition = Nothing
        Private _Latitude_CoorTerr_J As JoinCondition = Nothing
        Private _Longitude_CoorTerr_J As JoinCondition = Nothing

        ''' <summary>
        ''' Cached per wrapper. Because JoinsProxy builds a new wrapper on each lookup, a later
        ''' wrapper starts with this field empty but still finds the stored condition through
        ''' TearOff.
        ''' </summary>
        Public ReadOnly Property NumSeq_CoorTerr() As JoinCondition
            Get
                If _NumSeq_CoorTerr_J Is Nothing Then
                    _NumSeq_CoorTerr_J = TearOff.NumSeq_CoorTerr
                End If
                Return _NumSeq_CoorTerr_J
            End Get
        End Property
        Public ReadOnly Property Codigo_CoorTerr() As JoinCondition
            Get
                If _Codigo_CoorTerr_J Is Nothing Then
                    _Codigo_CoorTerr_J = TearOff.Codigo_CoorTerr
                End If
                Return _Codigo_CoorTerr_J
            End Get
        End Property
        Public ReadOnly Property Latitude_CoorTerr() As JoinCondition
            Get
                If _Latitude_CoorTerr_J Is Nothing Then
                    _Latitude_CoorTerr_J = TearOff.Latitude_CoorTerr
                End If
                Return _Latitude_CoorTerr_J
            End Get
        End Property
        Public ReadOnly Property Longitude_CoorTerr() As JoinCondition
            Get
                If _Longitude_CoorTerr_J Is Nothing Then
                    _Longitude_CoorTerr_J = TearOff.Longitude_CoorTerr
                End If
                Return _Longitude_CoorTerr_J
            End Get
        End Property


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter = Nothing

        ''' <summary>
        ''' Looks conditions up by bare column name and creates an Equal condition, tagged with the
        ''' table name, only when none exists. Repeated reads therefore return the same stored
        ''' condition, unlike the where and aggregate tear-offs. AddJoinCondition with a Nothing
        ''' FromJoinClause uses the same bare key, so both paths share one entry per column.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumSeq_CoorTerr() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSeq_CoorTerr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumSeq_CoorTerr)
                    Else
                        where = New JoinCondition(ColumnNames.NumSeq_CoorTerr, Parameters.NumSeq_CoorTerr, "", WhereParameter.Operand.Equal, False, Nothing, "CoordenadasTerreno")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property Codigo_CoorTerr() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_CoorTerr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Codigo_CoorTerr)
                    Else
                        where = New JoinCondition(ColumnNames.Codigo_CoorTerr, Parameters.Codigo_CoorTerr, "", WhereParameter.Operand.Equal, False, Nothing, "CoordenadasTerreno")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property
            Public ReadOnly Property Latitude_CoorTerr() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Latitude_CoorTerr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Latitude_CoorTerr)
                    Else
                        where = New JoinCondition(ColumnNames.Latitude_CoorTerr, Parameters.Latitude_CoorTerr, "", WhereParameter.Operand.Equal, False, Nothing, "CoordenadasTerreno")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property
            Public ReadOnly Property Longitude_CoorTerr() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Longitude_CoorTerr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Longitude_CoorTerr)
                    Else
                        where = New JoinCondition(ColumnNames.Longitude_CoorTerr, Parameters.Longitude_CoorTerr, "", WhereParameter.Operand.Equal, False, Nothing, "CoordenadasTerreno")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property
            Private _clause As JoinParameter
        End Class
    End Class


    ''' <summary>
    ''' Shadows the base indexer. For a known alias it returns a new JoinClause wrapper around the
    ''' stored JoinParameter; for an unknown alias it returns Nothing, so callers must check the
    ''' result before using it.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

End Class
