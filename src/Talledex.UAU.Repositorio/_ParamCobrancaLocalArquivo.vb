' Maps the ParamCobrancaLocalArquivo table onto a SqlClientEntity recordset, keyed on
' Empresa_pcla, NumLocArqBancario_pcla and NumPadraoCobranca_pcla, with typed and string accessors
' for its five columns. Loads run text SQL through the base LoadFromSql, and the overridden
' command builders give the base ADODB insert, update and delete commands whose parameters come
' from the nested Parameters class. The info-based AddNew, Insert and Alter first require
' UsrCad_pcla and DataCad_pcla to be set, then defer to the base; Delete also removes the matching
' row from the loaded recordset. Nested Where, Aggregate and Joins helpers are created lazily,
' once per entity, and register their parameters on the base Query, so their reset methods are
' what drop those parameters.
#If (COM_MTS = True) Then
Imports System.EnterpriseServices
#End If
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery


Public MustInherit Class _ParamCobrancaLocalArquivo
    Inherits SqlClientEntity

    ''' <summary>
    ''' One holder per entity for the five cached ADODB Field references; every typed property hands
    ''' the matching slot to GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New() 
        ' QuerySource is the table name that every SQL string in this class and every
        ' where-parameter registration uses, so it must be set before any load or command is
        ' built.
        Me.QuerySource = "ParamCobrancaLocalArquivo"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Reads the whole table with a plain SELECT *; no parameter dictionary is passed, so the base
    ''' receives Nothing for it. The Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The three key arguments are bound by name into a dictionary, declared in front of the
    ''' SELECT, and matched by the base's primary-key predicate.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_pcla As Int16, ByVal NumLocArqBancario_pcla As Int32, ByVal NumPadraoCobranca_pcla As Int32) As Boolean

        Dim parameters As ListDictionary = New ListDictionary
        Dim whereclause As String = ""
        ' Entries go into the dictionary as Empresa, NumPadraoCobranca, NumLocArqBancario, which
        ' is not the order of the method arguments.
        parameters.Add(_ParamCobrancaLocalArquivo.Parameters.Empresa_pcla, Empresa_pcla)
        parameters.Add(_ParamCobrancaLocalArquivo.Parameters.NumPadraoCobranca_pcla, NumPadraoCobranca_pcla)
        parameters.Add(_ParamCobrancaLocalArquivo.Parameters.NumLocArqBancario_pcla, NumLocArqBancario_pcla)

        Dim sSql As String
        ' The parameter declarations come first in the text, so the SELECT that follows can refer
        ' to them.
        sSql = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' whereclause is still empty here, so this text ends in "WHERE " and the predicate is
        ' supplied only by the next two steps.
        sSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereclause
        
        ' The predicate comes from the base class, so the key columns it names are the ones
        ' returned by GetPrimaryKeyFields.
        whereclause = MyBase.GetWherePrimaryKey()
        sSql += whereclause

        Return MyBase.LoadFromSql(sSql, parameters, CommandTypeEnum.adCmdText)

    End Function
    
    ''' <summary>
    ''' Backing field for ColumnNamesCOM; it stays Nothing until first requested.
    ''' </summary>
    Private _ColumnNamesCOM As ParamCobrancaLocalArquivoColumnNames

    ''' <summary>
    ''' Creates the column-name wrapper on first call and returns that same instance afterwards, so
    ''' repeated calls from COM share one object.
    ''' </summary>
    Public Function ColumnNamesCOM() As ParamCobrancaLocalArquivoColumnNames

        If _ColumnNamesCOM Is Nothing Then
            _ColumnNamesCOM = New ParamCobrancaLocalArquivoColumnNames()
        End If
        Return _ColumnNamesCOM

    End Function
    ''' <summary>
    ''' Typed accessor for the key column Empresa_pcla, a SmallInt parameter read and written as
    ''' Int16; the other typed properties follow the same GetField then Get/Set pattern with their
    ''' own types.
    ''' </summary>
    Public Overridable Property Empresa_pcla As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pcla, ColumnNames.Empresa_pcla))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_pcla, ColumnNames.Empresa_pcla), Value)
        End Set
    End Property

    Public Overridable Property NumPadraoCobranca_pcla As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPadraoCobranca_pcla, ColumnNames.NumPadraoCobranca_pcla))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumPadraoCobranca_pcla, ColumnNames.NumPadraoCobranca_pcla), Value)
        End Set
    End Property

    Public Overridable Property NumLocArqBancario_pcla As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumLocArqBancario_pcla, ColumnNames.NumLocArqBancario_pcla))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumLocArqBancario_pcla, ColumnNames.NumLocArqBancario_pcla), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_pcla is bound as VarChar of size 8 in Parameters, so longer values passed here depend
    ''' on how the base and the database handle the overflow.
    ''' </summary>
    Public Overridable Property UsrCad_pcla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pcla, ColumnNames.UsrCad_pcla))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_pcla, ColumnNames.UsrCad_pcla), Value)
        End Set
    End Property

    Public Overridable Property DataCad_pcla As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pcla, ColumnNames.DataCad_pcla))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pcla, ColumnNames.DataCad_pcla), Value)
        End Set
    End Property


    ''' <summary>
    ''' Each s_ property pairs a column with its text form. Reading a NULL column gives
    ''' String.Empty, and writing String.Empty, or Nothing, which VB's string = also treats as
    ''' empty, sets the column to NULL. Any other text is converted by the base and stored through
    ''' the typed property, so "12" becomes the Int16 value 12.
    ''' </summary>
    Public Overridable Property s_Empresa_pcla As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_pcla) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pcla, ColumnNames.Empresa_pcla))
            End If
        End Get
        Set(ByVal Value As String)
            ' Because the empty string always means NULL here, an empty value cannot be stored
            ' through the string accessors.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_pcla)
            Else
                ' Going through Me.Empresa_pcla rather than writing the field directly keeps one
                ' write path for both the typed and the string forms.
                Me.Empresa_pcla = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPadraoCobranca_pcla As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPadraoCobranca_pcla) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPadraoCobranca_pcla, ColumnNames.NumPadraoCobranca_pcla))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumPadraoCobranca_pcla)
            Else
                Me.NumPadraoCobranca_pcla = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumLocArqBancario_pcla As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumLocArqBancario_pcla) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLocArqBancario_pcla, ColumnNames.NumLocArqBancario_pcla))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumLocArqBancario_pcla)
            Else
                Me.NumLocArqBancario_pcla = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this VarChar column, a read of String.Empty can mean either NULL or a stored empty
    ''' string, since the getter returns the base conversion for non-null values.
    ''' </summary>
    Public Overridable Property s_UsrCad_pcla As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_pcla) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pcla, ColumnNames.UsrCad_pcla))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_pcla)
            Else
                Me.UsrCad_pcla = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_pcla As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_pcla) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pcla, ColumnNames.DataCad_pcla))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_pcla)
            Else
                Me.DataCad_pcla = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Backing field for Where; one WhereClause is kept per entity so its cached parameters survive
    ''' between calls.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Creates the WhereClause on first access and binds it to this entity, so its parameters are
    ''' registered on this entity's Query.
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
    ''' Backing field for Aggregate; holds the single AggregateClause bound to this entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Lazily builds the AggregateClause for this entity on first access and returns the same one
    ''' afterwards.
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
    ''' Builds a parameterized INSERT from the five parameters that CreateParameters appends. Each
    ''' parameter name without "@" becomes a bracketed column and each one adds a "?" placeholder,
    ''' so the statement lists [Empresa_pcla] through [DataCad_pcla] with VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim sbFields As StringBuilder = New StringBuilder()
        Dim sbValues As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The column list and the placeholders are both derived from this parameter collection, so
        ' adding a parameter to CreateParameters adds it to the INSERT as well.
        Me.CreateParameters(cmd)

        For Each p as UAUADODB.Parameter In cmd.Parameters
            sbFields.Append("[")
            sbFields.Append(p.Name.Replace("@", ""))
            sbFields.Append("],")
            sbValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list; the collection always
        ' holds five parameters, so neither builder is ever empty when this runs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length() - 1), sbValues.ToString(0, sbValues.Length() - 1))
        
        Return cmd

    End Function

    ''' <summary>
    ''' Uses all five parameters and lets the base write the UPDATE text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, since a delete needs just the key; their
    ''' declarations come first, then the DELETE with the base's key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sbFields As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_pcla)
        cmd.Parameters.Append(Parameters.NumPadraoCobranca_pcla)
        cmd.Parameters.Append(Parameters.NumLocArqBancario_pcla)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends every column parameter in a fixed order; the INSERT column list and its placeholders
    ''' follow this same order.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_pcla)
        cmd.Parameters.Append(Parameters.NumPadraoCobranca_pcla)
        cmd.Parameters.Append(Parameters.NumLocArqBancario_pcla)
        cmd.Parameters.Append(Parameters.UsrCad_pcla)
        cmd.Parameters.Append(Parameters.DataCad_pcla)


    End Sub

    ''' <summary>
    ''' Supplies the base class the three column names that form the composite key of this table.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Empresa_pcla", "NumLocArqBancario_pcla", "NumPadraoCobranca_pcla"}

    End Function

    ''' <summary>
    ''' Moves the recordset cursor to a zero-based row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)

        ' This positions the cursor by rewinding and stepping forward, so the cost grows with
        ' Index. An Index at or past RowCount steps RowCount - 1 times and leaves the cursor on
        ' the last row. For example, RowCount 3 and Index 7 gives two MoveNext calls.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            For I As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            ' Index zero or negative just rewinds, leaving the cursor on the first row.
            If (Index <= 0) Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' The loop runs Index times, so Index 2 with five rows gives two MoveNext calls
                ' and stops on the third row.
                For I As Integer = 0 To (Index - 1)
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Backing field for Joins; once created, it is the list registered on the base Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first access the proxy is created and handed to Query.SetJoins, so the query and this
    ''' property share that one list from then on.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
        
    End Property


    ''' <summary>
    ''' Single validation entry point for the info-based methods; it currently runs only the
    ''' not-null check, and any exception it raises reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParamCobrancaLocalArquivoInfo As ParamCobrancaLocalArquivoInfo)

        Try
            ValidaDadosNotNull(objParamCobrancaLocalArquivoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Private Sub ValidaDELETE(ByVal Empresa_pcla As Int16, ByVal NumLocArqBancario_pcla As Int32, ByVal NumPadraoCobranca_pcla As Int32)

    End Sub

    ''' <summary>
    ''' Collects the names of missing required values into a comma-separated list and throws once,
    ''' so the exception can report both columns at once.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objParamCobrancaLocalArquivoInfo As ParamCobrancaLocalArquivoInfo)
        Dim cParamNotNull As String = ""
        Try

            ' UsrCad_pcla counts as missing only when Nothing; an empty string passes this check.
            If objParamCobrancaLocalArquivoInfo.UsrCad_pcla Is Nothing Then
                cParamNotNull += "UsrCad_pcla,"
            End If
            ' A time-only literal converts to the default Date value, the one an unassigned
            ' DataCad_pcla holds, so an info whose date was never set is reported here.
            If objParamCobrancaLocalArquivoInfo.DataCad_pcla = CDate("#12:00:00 AM#") Then
                cParamNotNull += "DataCad_pcla,"
            End If

            ' If both values are missing the list reads "UsrCad_pcla,DataCad_pcla," and is passed
            ' whole to ExceptionValoresInvalidos.
            If cParamNotNull <> "" Then
                Throw New ExceptionValoresInvalidos("", cParamNotNull)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validates the info, then writes its five values into the loaded recordset. When rows are
    ''' loaded, a row with the same key is reused; a new row is added only when none is found, so
    ''' calling this twice with one key updates a single row instead of adding two.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParamCobrancaLocalArquivoInfo As ParamCobrancaLocalArquivoInfo)
        Try

            ValidaDados(objParamCobrancaLocalArquivoInfo)
            ' With no rows loaded there is nothing to search, so a new row is added at once.
            If Not Me.RowCount = 0 Then
                MyBase.FindByPrimaryKey(DirectCast(objParamCobrancaLocalArquivoInfo, Info))
                ' EOF after the key search means no loaded row has this key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These writes go to whichever row is current: either the row found by key or the one
            ' just added.
            Me.Empresa_pcla = objParamCobrancaLocalArquivoInfo.Empresa_pcla
            Me.NumPadraoCobranca_pcla = objParamCobrancaLocalArquivoInfo.NumPadraoCobranca_pcla
            Me.NumLocArqBancario_pcla = objParamCobrancaLocalArquivoInfo.NumLocArqBancario_pcla
            Me.UsrCad_pcla = objParamCobrancaLocalArquivoInfo.UsrCad_pcla
            Me.DataCad_pcla = objParamCobrancaLocalArquivoInfo.DataCad_pcla

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere novo registro no banco de dados.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objParamCobrancaLocalArquivoInfo As ParamCobrancaLocalArquivoInfo)
        Try
            ValidaDados(objParamCobrancaLocalArquivoInfo)
            ' DirectCast requires the info type to be, or inherit from, Info; the base then
            ' performs the database insert.
            MyBase.Insert(DirectCast(objParamCobrancaLocalArquivoInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera registro existente no banco de dados.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objParamCobrancaLocalArquivoInfo As ParamCobrancaLocalArquivoInfo)
        Try
            ValidaDados(objParamCobrancaLocalArquivoInfo)
            ' Validation runs before the base update, so an info missing UsrCad_pcla or
            ' DataCad_pcla never reaches the base Alter.
            MyBase.Alter(DirectCast(objParamCobrancaLocalArquivoInfo, Info))
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info holding only the three key values and hands it to the info-based overload, so
    ''' both overloads share one delete path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_pcla As Int16, ByVal NumLocArqBancario_pcla As Int32, ByVal NumPadraoCobranca_pcla As Int32)
        Try
            ValidaDELETE(Empresa_pcla, NumLocArqBancario_pcla, NumPadraoCobranca_pcla)

            Dim objParamCobrancaLocalArquivoInfo As ParamCobrancaLocalArquivoInfo
            objParamCobrancaLocalArquivoInfo = New ParamCobrancaLocalArquivoInfo()
            objParamCobrancaLocalArquivoInfo.Empresa_pcla = Empresa_pcla
            objParamCobrancaLocalArquivoInfo.NumPadraoCobranca_pcla = NumPadraoCobranca_pcla
            objParamCobrancaLocalArquivoInfo.NumLocArqBancario_pcla = NumLocArqBancario_pcla

            Delete(objParamCobrancaLocalArquivoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class, then removes the same key from the
    ''' loaded recordset so the in-memory data matches.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objParamCobrancaLocalArquivoInfo As ParamCobrancaLocalArquivoInfo)
        ' Apaga o registro o banco de dados e também na coleção 
        Dim objParamCobrancaLocalArquivo As ParamCobrancaLocalArquivo
        objParamCobrancaLocalArquivo = New ParamCobrancaLocalArquivo()
        Try

            ValidaDELETE(objParamCobrancaLocalArquivoInfo.Empresa_pcla, objParamCobrancaLocalArquivoInfo.NumLocArqBancario_pcla, objParamCobrancaLocalArquivoInfo.NumPadraoCobranca_pcla)
            MyBase.Delete(DirectCast(objParamCobrancaLocalArquivoInfo, Info))

            ' The in-memory clean-up is skipped when nothing is loaded.
            If Not Me.RowCount = 0 Then

                'Faz um find com o filtro na coleção para que feche o Recordset sem movê-lo do lugar (DefaultView.Value)
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate key-only info is used for the search, so the lookup relies on the
                ' three key values alone.
                Dim objParamCobrancaLocalArquivoInfo2 As ParamCobrancaLocalArquivoInfo = New ParamCobrancaLocalArquivoInfo()
                objParamCobrancaLocalArquivoInfo2.Empresa_pcla = objParamCobrancaLocalArquivoInfo.Empresa_pcla
                objParamCobrancaLocalArquivoInfo2.NumPadraoCobranca_pcla = objParamCobrancaLocalArquivoInfo.NumPadraoCobranca_pcla
                objParamCobrancaLocalArquivoInfo2.NumLocArqBancario_pcla = objParamCobrancaLocalArquivoInfo.NumLocArqBancario_pcla
                MyBase.FindByPrimaryKey(DirectCast(objParamCobrancaLocalArquivoInfo2, Info))
                ' The local row is removed only if the search found it; a key that was never
                ' loaded is left alone.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AcceptChanges commits just the current row's deletion, so the row disappears
                    ' from the view without being sent as a pending change.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'Retorna o filtro e a posição da coleção anterior à sua coleção criada dentro da função (Delete)
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Function GetInfoData() As ParamCobrancaLocalArquivoInfo

        Dim objParamCobrancaLocalArquivoInfo As ParamCobrancaLocalArquivoInfo = New ParamCobrancaLocalArquivoInfo()
        ' The fields are copied only when the view is at neither EOF nor BOF, that is, when
        ' there is a current row. Otherwise the caller gets a new info with default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objParamCobrancaLocalArquivoInfo.Empresa_pcla = Me.Empresa_pcla
            objParamCobrancaLocalArquivoInfo.NumPadraoCobranca_pcla = Me.NumPadraoCobranca_pcla
            objParamCobrancaLocalArquivoInfo.NumLocArqBancario_pcla = Me.NumLocArqBancario_pcla
            objParamCobrancaLocalArquivoInfo.UsrCad_pcla = Me.UsrCad_pcla
            objParamCobrancaLocalArquivoInfo.DataCad_pcla = Me.DataCad_pcla

        End If

        Return objParamCobrancaLocalArquivoInfo

    End Function

    ''' <summary>
    ''' Factory properties for the ADODB parameters; each access calls CriaADODBAParameter again
    ''' instead of returning a stored object. Sizes are 0 except 8 for the VarChar UsrCad_pcla.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters


        Public Shared ReadOnly Property Empresa_pcla As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_pcla", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPadraoCobranca_pcla As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPadraoCobranca_pcla", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLocArqBancario_pcla As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumLocArqBancario_pcla", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pcla As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_pcla", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pcla As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_pcla", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


    End Class
    ''' <summary>
    ''' ColumnNames is marked ComVisible(False), so this ComClass exposes the same names as instance
    ''' properties that COM clients can reach.
    ''' </summary>
    <ComClass()>
    Public Class ParamCobrancaLocalArquivoColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Empresa_pcla As String
            Get
                Return ColumnNames.Empresa_pcla
            End Get

        End Property

        Public ReadOnly Property NumPadraoCobranca_pcla As String
            Get
                Return ColumnNames.NumPadraoCobranca_pcla
            End Get

        End Property

        Public ReadOnly Property NumLocArqBancario_pcla As String
            Get
                Return ColumnNames.NumLocArqBancario_pcla
            End Get

        End Property

        Public ReadOnly Property UsrCad_pcla As String
            Get
                Return ColumnNames.UsrCad_pcla
            End Get

        End Property

        Public ReadOnly Property DataCad_pcla As String
            Get
                Return ColumnNames.DataCad_pcla
            End Get

        End Property

    End Class
    ''' <summary>
    ''' Column names as constants; they match the parameter names without "@", which
    ''' GetInsertCommand and AddJoinCondition both depend on.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_pcla As String = "Empresa_pcla"
        Public Const NumPadraoCobranca_pcla As String = "NumPadraoCobranca_pcla"
        Public Const NumLocArqBancario_pcla As String = "NumLocArqBancario_pcla"
        Public Const UsrCad_pcla As String = "UsrCad_pcla"
        Public Const DataCad_pcla As String = "DataCad_pcla"

        Public Sub New()
        End Sub
    End Class
    ''' <summary>
    ''' Holds one cached equality WhereParameter per column for a single entity. The cached
    ''' properties register a column's condition only once, while TearOff registers a new one on
    ''' every access. WhereClauseReset clears the cache and flushes the query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off helper on first access; it keeps a reference back to this clause to
        ''' reach the entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
        #Region "WhereParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each access builds a new Equal condition and adds it to the entity's Query under
            ''' QuerySource, so reading this twice adds two conditions.
            ''' </summary>
            Public ReadOnly Property Empresa_pcla() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pcla, Parameters.Empresa_pcla, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPadraoCobranca_pcla() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPadraoCobranca_pcla, Parameters.NumPadraoCobranca_pcla, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLocArqBancario_pcla() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLocArqBancario_pcla, Parameters.NumLocArqBancario_pcla, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pcla() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pcla, Parameters.UsrCad_pcla, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pcla() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pcla, Parameters.DataCad_pcla, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
        #End Region

        ''' <summary>
        ''' The first read registers the condition through TearOff and caches it; later reads return
        ''' the same object without registering another.
        ''' </summary>
        Public ReadOnly Property Empresa_pcla() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Empresa_pcla_W Is Nothing Then
                    _Empresa_pcla_W = TearOff.Empresa_pcla
                End If
                Return _Empresa_pcla_W
            End Get
        End Property

        Public ReadOnly Property NumPadraoCobranca_pcla() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumPadraoCobranca_pcla_W Is Nothing Then
                    _NumPadraoCobranca_pcla_W = TearOff.NumPadraoCobranca_pcla
                End If
                Return _NumPadraoCobranca_pcla_W
            End Get
        End Property

        Public ReadOnly Property NumLocArqBancario_pcla() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumLocArqBancario_pcla_W Is Nothing Then
                    _NumLocArqBancario_pcla_W = TearOff.NumLocArqBancario_pcla
                End If
                Return _NumLocArqBancario_pcla_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pcla() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UsrCad_pcla_W Is Nothing Then
                    _UsrCad_pcla_W = TearOff.UsrCad_pcla
                End If
                Return _UsrCad_pcla_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pcla() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataCad_pcla_W Is Nothing Then
                    _DataCad_pcla_W = TearOff.DataCad_pcla
                End If
                Return _DataCad_pcla_W
            End Get
        End Property

        Private _Empresa_pcla_W As WhereParameter = Nothing
        Private _NumPadraoCobranca_pcla_W As WhereParameter = Nothing
        Private _NumLocArqBancario_pcla_W As WhereParameter = Nothing
        Private _UsrCad_pcla_W As WhereParameter = Nothing
        Private _DataCad_pcla_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both the cache and the query must be cleared; clearing only the cache would leave the
        ''' old conditions in the query and let the next read add duplicates.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_pcla_W = Nothing
            _NumPadraoCobranca_pcla_W = Nothing
            _NumLocArqBancario_pcla_W = Nothing
            _UsrCad_pcla_W = Nothing
            _DataCad_pcla_W = Nothing
                    Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause: cached AggregateParameter objects per column, added to
    ''' the entity's Query, with AggregateClauseReset clearing both.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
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

        #Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
                Public ReadOnly Property Empresa_pcla() As Talledex.UAU.DAL.AggregateParameter
                    Get
                        ' Each access constructs a new AggregateParameter and adds it to the
                        ' query, so repeated access adds repeated aggregates.
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pcla, Parameters.Empresa_pcla)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumPadraoCobranca_pcla() As Talledex.UAU.DAL.AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPadraoCobranca_pcla, Parameters.NumPadraoCobranca_pcla)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumLocArqBancario_pcla() As Talledex.UAU.DAL.AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLocArqBancario_pcla, Parameters.NumLocArqBancario_pcla)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrCad_pcla() As Talledex.UAU.DAL.AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pcla, Parameters.UsrCad_pcla)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataCad_pcla() As Talledex.UAU.DAL.AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pcla, Parameters.DataCad_pcla)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' Caching here means the column's aggregate is added to the query only once until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_pcla() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Empresa_pcla_W Is Nothing Then
                    _Empresa_pcla_W = TearOff.Empresa_pcla
                End If
                Return _Empresa_pcla_W
            End Get
        End Property

        Public ReadOnly Property NumPadraoCobranca_pcla() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _NumPadraoCobranca_pcla_W Is Nothing Then
                    _NumPadraoCobranca_pcla_W = TearOff.NumPadraoCobranca_pcla
                End If
                Return _NumPadraoCobranca_pcla_W
            End Get
        End Property

        Public ReadOnly Property NumLocArqBancario_pcla() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _NumLocArqBancario_pcla_W Is Nothing Then
                    _NumLocArqBancario_pcla_W = TearOff.NumLocArqBancario_pcla
                End If
                Return _NumLocArqBancario_pcla_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pcla() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UsrCad_pcla_W Is Nothing Then
                    _UsrCad_pcla_W = TearOff.UsrCad_pcla
                End If
                Return _UsrCad_pcla_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pcla() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataCad_pcla_W Is Nothing Then
                    _DataCad_pcla_W = TearOff.DataCad_pcla
                End If
                Return _DataCad_pcla_W
            End Get
        End Property

        Private _Empresa_pcla_W As AggregateParameter = Nothing
        Private _NumPadraoCobranca_pcla_W As AggregateParameter = Nothing
        Private _NumLocArqBancario_pcla_W As AggregateParameter = Nothing
        Private _UsrCad_pcla_W As AggregateParameter = Nothing
        Private _DataCad_pcla_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached aggregates and flushes them from the query, so the next property read
        ''' adds a fresh one.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_pcla_W = Nothing
        _NumPadraoCobranca_pcla_W = Nothing
        _NumLocArqBancario_pcla_W = Nothing
        _UsrCad_pcla_W = Nothing
        _DataCad_pcla_W = Nothing
                    Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class    

    ''' <summary>
    ''' Wraps one JoinParameter from the joins list; the per-column properties return conditions
    ''' stored in that parameter, found by column name or created on first use.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter		
        End Sub
		
        ''' <summary>
        ''' The tear-off is bound to the join parameter itself, not to this clause, so conditions it
        ''' creates go straight into the parameter's JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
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
	''' Clears the join parameter's conditions and the cached condition references together, so the
	''' next property read creates a new condition instead of returning one no longer in the
	''' collection.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_pcla_J = Nothing
		Me._NumPadraoCobranca_pcla_J = Nothing
		Me._NumLocArqBancario_pcla_J = Nothing
		Me._UsrCad_pcla_J = Nothing
		Me._DataCad_pcla_J = Nothing
	End Sub

	Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
        Dim AliasColumn as String
        Dim jc as JoinCondition

        If FromJoinClause Is Nothing Then
            AliasColumn = ColumnParameter.Name.Replace("@","")
        Else
            AliasColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
        End If

        If Me._joinparameter.JoinConditions.ContainsKey(AliasColumn) Then
            jc = Me._joinparameter.JoinConditions(AliasColumn)
        Else
            ' A key without a from-clause is the same bare name the tear-off uses, so both routes
            ' share one entry for that column.
            jc = New JoinCondition(AliasColumn,ColumnParameter,"",Operand,False,Nothing,Nothing)
            Me._joinparameter.AddJoinCondition(jc)
        End If
        Return jc
    End Function	

        ''' <summary>
        ''' Caches the tear-off's condition; since each JoinsProxy.Item call makes a new JoinClause,
        ''' this cache lasts only as long as that clause object.
        ''' </summary>
        Public ReadOnly Property Empresa_pcla() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_pcla_J Is Nothing Then
                    _Empresa_pcla_J = TearOff.Empresa_pcla
                End If
                Return _Empresa_pcla_J
            End Get
        End Property

        Public ReadOnly Property NumPadraoCobranca_pcla() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPadraoCobranca_pcla_J Is Nothing Then
                    _NumPadraoCobranca_pcla_J = TearOff.NumPadraoCobranca_pcla
                End If
                Return _NumPadraoCobranca_pcla_J
            End Get
        End Property

        Public ReadOnly Property NumLocArqBancario_pcla() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumLocArqBancario_pcla_J Is Nothing Then
                    _NumLocArqBancario_pcla_J = TearOff.NumLocArqBancario_pcla
                End If
                Return _NumLocArqBancario_pcla_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pcla() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_pcla_J Is Nothing Then
                    _UsrCad_pcla_J = TearOff.UsrCad_pcla
                End If
                Return _UsrCad_pcla_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pcla() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_pcla_J Is Nothing Then
                    _DataCad_pcla_J = TearOff.DataCad_pcla
                End If
                Return _DataCad_pcla_J
            End Get
        End Property
    
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		

		''' <summary>
		''' Looks the condition up by column name first, so repeated reads, even through different
		''' JoinClause wrappers on the same parameter, never add a second condition for this column.
		''' </summary>
		Public ReadOnly Property Empresa_pcla() As Talledex.UAU.DAL.JoinCondition
	Get

		Dim jc As JoinCondition
		If Me._clause.JoinConditions.ContainsKey("Empresa_pcla") Then
			jc = Me._clause.JoinConditions("Empresa_pcla")
		Else
			jc = New JoinCondition("Empresa_pcla",Parameters.Empresa_pcla,"",WhereParameter.Operand.Equal,False,Nothing,"ParamCobrancaLocalArquivo")
			Me._clause.AddJoinCondition(jc)
		End If

		Return jc
	End Get
    End Property

		

		Public ReadOnly Property NumPadraoCobranca_pcla() As Talledex.UAU.DAL.JoinCondition
	Get

		Dim jc As JoinCondition
		If Me._clause.JoinConditions.ContainsKey("NumPadraoCobranca_pcla") Then
			jc = Me._clause.JoinConditions("NumPadraoCobranca_pcla")
		Else
			jc = New JoinCondition("NumPadraoCobranca_pcla",Parameters.NumPadraoCobranca_pcla,"",WhereParameter.Operand.Equal,False,Nothing,"ParamCobrancaLocalArquivo")
			Me._clause.AddJoinCondition(jc)
		End If

		Return jc
	End Get
    End Property

		

		Public ReadOnly Property NumLocArqBancario_pcla() As Talledex.UAU.DAL.JoinCondition
	Get

		Dim jc As JoinCondition
		If Me._clause.JoinConditions.ContainsKey("NumLocArqBancario_pcla") Then
			jc = Me._clause.JoinConditions("NumLocArqBancario_pcla")
		Else
			jc = New JoinCondition("NumLocArqBancario_pcla",Parameters.NumLocArqBancario_pcla,"",WhereParameter.Operand.Equal,False,Nothing,"ParamCobrancaLocalArquivo")
			Me._clause.AddJoinCondition(jc)
		End If

		Return jc
	End Get
    End Property

		

		Public ReadOnly Property UsrCad_pcla() As Talledex.UAU.DAL.JoinCondition
	Get

		Dim jc As JoinCondition
		If Me._clause.JoinConditions.ContainsKey("UsrCad_pcla") Then
			jc = Me._clause.JoinConditions("UsrCad_pcla")
		Else
			jc = New JoinCondition("UsrCad_pcla",Parameters.UsrCad_pcla,"",WhereParameter.Operand.Equal,False,Nothing,"ParamCobrancaLocalArquivo")
			Me._clause.AddJoinCondition(jc)
		End If

		Return jc
	End Get
    End Property

		

		Public ReadOnly Property DataCad_pcla() As Talledex.UAU.DAL.JoinCondition
	Get

		Dim jc As JoinCondition
		If Me._clause.JoinConditions.ContainsKey("DataCad_pcla") Then
			jc = Me._clause.JoinConditions("DataCad_pcla")
		Else
			jc = New JoinCondition("DataCad_pcla",Parameters.DataCad_pcla,"",WhereParameter.Operand.Equal,False,Nothing,"ParamCobrancaLocalArquivo")
			Me._clause.AddJoinCondition(jc)
		End If

		Return jc
	End Get
    End Property

		
            Private _clause as JoinParameter
        End Class

        Private _Empresa_pcla_J As JoinCondition = Nothing
        Private _NumPadraoCobranca_pcla_J As JoinCondition = Nothing
        Private _NumLocArqBancario_pcla_J As JoinCondition = Nothing
        Private _UsrCad_pcla_J As JoinCondition = Nothing
        Private _DataCad_pcla_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
	End Class

    ''' <summary>
    ''' Joins list registered with the entity's Query; indexing by alias wraps the stored
    ''' JoinParameter in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing when the alias is not in the list, and a new JoinClause around the
        ''' stored parameter each time it is.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                Dim jc As JoinClause = Nothing

                If MyBase.Contains(JoinedAlias) Then
                    jc = New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return jc
            End Get

        End Property
    End Class    

    ''' <summary>
    ''' Holds one ADODB Field reference per column for a single entity; the properties just store
    ''' and return the references they are given.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_pcla As UAUADODB.Field 
        
        Get
            Return Me._Empresa_pcla            
        End Get
        
        Set(ByVal Value As UAUADODB.Field)
            Me._Empresa_pcla = Value
        End Set
        End Property

        Public Property NumPadraoCobranca_pcla As UAUADODB.Field 
        
        Get
            Return Me._NumPadraoCobranca_pcla            
        End Get
        
        Set(ByVal Value As UAUADODB.Field)
            Me._NumPadraoCobranca_pcla = Value
        End Set
        End Property

        Public Property NumLocArqBancario_pcla As UAUADODB.Field 
        
        Get
            Return Me._NumLocArqBancario_pcla            
        End Get
        
        Set(ByVal Value As UAUADODB.Field)
            Me._NumLocArqBancario_pcla = Value
        End Set
        End Property

        Public Property UsrCad_pcla As UAUADODB.Field 
        
        Get
            Return Me._UsrCad_pcla            
        End Get
        
        Set(ByVal Value As UAUADODB.Field)
            Me._UsrCad_pcla = Value
        End Set
        End Property

        Public Property DataCad_pcla As UAUADODB.Field 
        
        Get
            Return Me._DataCad_pcla            
        End Get
        
        Set(ByVal Value As UAUADODB.Field)
            Me._DataCad_pcla = Value
        End Set
        End Property

        Private _Empresa_pcla As UAUADODB.Field
        Private _NumPadraoCobranca_pcla As UAUADODB.Field
        Private _NumLocArqBancario_pcla As UAUADODB.Field
        Private _UsrCad_pcla As UAUADODB.Field
        Private _DataCad_pcla As UAUADODB.Field
    End Class   
End Class
