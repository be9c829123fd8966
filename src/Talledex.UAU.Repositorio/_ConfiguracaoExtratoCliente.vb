' Maps the ConfiguracaoExtratoCliente table, which has a composite key of two byte columns and one
' boolean column, onto the data-access base class. Rows are loaded into the base recordset by
' LoadAll or LoadByPrimaryKey. The typed and string properties then read and write the current
' row, which Item can move. The base class calls the overridden Get*Command methods to persist
' changes. An Info object goes in through AddNew, Insert, Alter and Delete and comes back out
' through GetInfoData. The nested Where, Aggregate and Joins builders all add their parameters to
' the one Query object owned by the entity, so what they add shapes the next query it runs.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

Public MustInherit Class _ConfiguracaoExtratoCliente
  Inherits SqlClientEntity

    Private fields As New MyFields

    Public Sub New()
        ' QuerySource is the table name placed into every statement built here: LoadAll,
        ' LoadByPrimaryKey, insert, delete and the where parameters.
        Me.QuerySource = "ConfiguracaoExtratoCliente"
    End Sub

    Public Overrides Sub AddNew()
		MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list because the statement selects every row and column with
    ''' no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The SQL text is built in three parts: the parameter declarations for the two key values,
    ''' then "SELECT ... WHERE ", then the key condition from GetWherePrimaryKey. The key parameters
    ''' are added Campo_cec first, then TipoVisao_cec, the same order GetPrimaryKeyFields lists
    ''' them.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Campo_cec As Byte, ByVal TipoVisao_cec As Byte) As Boolean

        Dim parameters As ListDictionary = New ListDictionary
        Dim strCondition As String = ""

        parameters.Add(_ConfiguracaoExtratoCliente.Parameters.Campo_cec, Campo_cec)
        parameters.Add(_ConfiguracaoExtratoCliente.Parameters.TipoVisao_cec, TipoVisao_cec)


        Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strCondition is still empty at this point, so the line ends at "WHERE ". The real
        ' condition is assigned on the next line and joined on at the Return.
        strsql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strCondition
        strCondition = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(strsql + strCondition, parameters, CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' The Static local is kept per entity instance, so the first call creates the names object and
    ''' later calls on the same entity return that same object. It exposes the ColumnNames constants
    ''' as instance properties through a COM class.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfiguracaoExtratoClienteColumnNames
        Static ll As ConfiguracaoExtratoClienteColumnNames
        If ll Is Nothing Then
            ll = New ConfiguracaoExtratoClienteColumnNames()
        End If
        Return ll
    End Function


    ''' <summary>
    ''' Every typed property passes both its MyFields slot and its column name to GetField and reads
    ''' or writes the current row of the base recordset. It has no meaning while no row is current.
    ''' </summary>
    Public Overridable Property Campo_cec As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Campo_cec, ColumnNames.Campo_cec))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Campo_cec, ColumnNames.Campo_cec), Value)
        End Set
    End Property

    Public Overridable Property Valor_cec As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Valor_cec, ColumnNames.Valor_cec))
        End Get
        Set(ByVal Value As System.Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Valor_cec, ColumnNames.Valor_cec), Value)
        End Set
    End Property

    Public Overridable Property TipoVisao_cec As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoVisao_cec, ColumnNames.TipoVisao_cec))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoVisao_cec, ColumnNames.TipoVisao_cec), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form maps a database null to String.Empty and back. Reading a null column gives
    ''' "", and assigning "" sets the column to null. Any other text is converted by SetByteAsString
    ''' and stored through the typed Campo_cec property.
    ''' </summary>
    Public Overridable Property s_Campo_cec As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Campo_cec) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Campo_cec, ColumnNames.Campo_cec))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Campo_cec)
            Else
                Me.Campo_cec = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_Campo_cec, but the text is converted with the
    ''' boolean helpers and written through Valor_cec.
    ''' </summary>
    Public Overridable Property s_Valor_cec As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_cec) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Valor_cec, ColumnNames.Valor_cec))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Valor_cec)
            Else
                Me.Valor_cec = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_Campo_cec, written through TipoVisao_cec.
    ''' </summary>
    Public Overridable Property s_TipoVisao_cec As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoVisao_cec) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoVisao_cec, ColumnNames.TipoVisao_cec))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.TipoVisao_cec)
            Else
                Me.TipoVisao_cec = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and then reused, so every where parameter added through it goes to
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

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first access and reused, the same way as Where, for aggregate parameters.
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
    ''' Inserts are built from the same three parameters that CreateParameters appends, with the
    ''' column name taken from each parameter name minus "@". With all three appended, names becomes
    ''' "[Campo_cec],[Valor_cec],[TipoVisao_cec]," and values becomes "?,?,?,". ToString(0, Length -
    ''' 1) drops the trailing comma from each.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim names As New StringBuilder
        Dim values As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            names.Append("[")
            names.Append(p.Name.Replace("@", ""))
            names.Append("],")
            ' The placeholders are positional "?", so values bind in the order the parameters were
            ' appended.
            values.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, (names.Length - 1)), values.ToString(0, values.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The UPDATE text is produced by the base class from the same three-parameter collection
        ' used for inserts.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, so a delete matches on the composite key alone.
    ''' Their declaration text comes first, followed by the DELETE statement with the base key
    ''' condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strsql As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Campo_cec)
        cmd.Parameters.Append(Parameters.TipoVisao_cec)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
        Return cmd
    End Function

    ''' <summary>
    ''' This order (Campo_cec, Valor_cec, TipoVisao_cec) fixes the column order in the INSERT text
    ''' and the order the "?" placeholders bind. A parameter whose name without "@" is not an exact
    ''' column name would produce a wrong column in the insert.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Campo_cec)
        cmd.Parameters.Append(Parameters.Valor_cec)
        cmd.Parameters.Append(Parameters.TipoVisao_cec)
    End Sub

    ''' <summary>
    ''' Lists the composite key. These are the same two columns that the delete command and
    ''' LoadByPrimaryKey bind.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Campo_cec, ColumnNames.TipoVisao_cec}
    End Function

    ''' <summary>
    ''' Positions the current row by rewinding and then calling MoveNext, so Index is zero-based.
    ''' With 5 rows, Index 2 rewinds and moves twice (i = 0, 1), landing on the third row. Index 0
    ''' or below stays on the first row. With no rows, Index 0 takes the first branch, whose loop
    ''' runs from 0 to -2 and so never executes, leaving only the Rewind.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past the end makes RowCount - 1 MoveNext calls from the first row,
        ' which steps to the last row.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            ' An index between 1 and RowCount - 1 moves exactly Index times from the first row.
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only once. Later accesses return the same
    ''' list, so joins added through it stay registered on the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Object.ReferenceEquals(_joins, Nothing) Then
                _joins = New JoinsProxy
                Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every call, or Nothing when the alias is not in the
        ''' list. Callers should check for Nothing before adding conditions.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Private Sub ValidaDados(ByVal objConfiguracaoExtratoClienteInfo As ConfiguracaoExtratoClienteInfo)

        Try

            ValidaDadosNotNull(objConfiguracaoExtratoClienteInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal  Campo_cec As Byte,ByVal  TipoVisao_cec As Byte)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objConfiguracaoExtratoClienteInfo As ConfiguracaoExtratoClienteInfo)

        Dim ErrorMessage As String = ""

        Try

            If ErrorMessage <> "" Then
                Throw New ExceptionValoresInvalidos("", ErrorMessage)
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

	''' <summary>
	''' Works like an upsert on the loaded recordset. With rows present, FindByPrimaryKey looks up
	''' the key. A new row is appended only when that lookup leaves the view at EOF; otherwise the
	''' values below overwrite the row it landed on. With no rows loaded, a new row is always
	''' appended.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfiguracaoExtratoClienteInfo As ConfiguracaoExtratoClienteInfo)

        Try

            ValidaDados(objConfiguracaoExtratoClienteInfo)
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objConfiguracaoExtratoClienteInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments go to whichever row is current after the branch above, either the
            ' new row or the matched one.
            Me.Campo_cec	= objConfiguracaoExtratoClienteInfo.Campo_cec
            Me.Valor_cec	= objConfiguracaoExtratoClienteInfo.Valor_cec
            Me.TipoVisao_cec	= objConfiguracaoExtratoClienteInfo.TipoVisao_cec

		Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info object, then hands it to the base Insert. Exceptions pass up unchanged.
    ''' </summary>
    Public Overloads  Sub Insert(ByVal objConfiguracaoExtratoClienteInfo As ConfiguracaoExtratoClienteInfo)

        Try
            ValidaDados(objConfiguracaoExtratoClienteInfo)
            MyBase.Insert(objConfiguracaoExtratoClienteInfo)

		Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info object, then hands it to the base Alter. Exceptions pass up unchanged.
    ''' </summary>
    Public Overloads  Sub Alter(ByVal objConfiguracaoExtratoClienteInfo As ConfiguracaoExtratoClienteInfo)

        Try
            ValidaDados(objConfiguracaoExtratoClienteInfo)
            MyBase.Alter(objConfiguracaoExtratoClienteInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Builds an Info object holding only the two key values and delegates to the Info overload.
    ''' Valor_cec keeps its default, which the key-only delete does not use.
    ''' </summary>
    Public Overloads  Sub Delete(ByVal Campo_cec As Byte,ByVal TipoVisao_cec As Byte)

        Try

            ValidaDELETE(Campo_cec, TipoVisao_cec)

            Dim objExtratoCliente As New ConfiguracaoExtratoClienteInfo
            objExtratoCliente.Campo_cec = Campo_cec
            objExtratoCliente.TipoVisao_cec = TipoVisao_cec

            Delete(objExtratoCliente)

        Catch ex As Exception

            Throw

        End Try
    End Sub

	''' <summary>
	''' Deletes through the base class first. If rows are loaded, it then removes the matching row
	''' from the in-memory view as well, so the recordset stays in step with the table.
	''' </summary>
	Public Overloads  Sub Delete(ByVal objConfiguracaoExtratoClienteInfo As ConfiguracaoExtratoClienteInfo)

		Dim objConfiguracaoExtratoCliente As New ConfiguracaoExtratoCliente

        Try

            ValidaDELETE(objConfiguracaoExtratoClienteInfo.Campo_cec, objConfiguracaoExtratoClienteInfo.TipoVisao_cec)

            MyBase.Delete(objConfiguracaoExtratoClienteInfo)

            If (MyBase.RowCount <> 0) Then

                ' Saves the current position and filter because FindByPrimaryKey moves the view.
                ' RestaurarPosicaoFiltro below puts both back whether or not a row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objConfiguracaoExtratoClienteinfoPK As New ConfiguracaoExtratoClienteInfo
                objConfiguracaoExtratoClienteinfoPK.Campo_cec = objConfiguracaoExtratoClienteInfo.Campo_cec
                objConfiguracaoExtratoClienteinfoPK.TipoVisao_cec = objConfiguracaoExtratoClienteInfo.TipoVisao_cec
                MyBase.FindByPrimaryKey(objConfiguracaoExtratoClienteinfoPK)

                ' Deleting with adAffectCurrent and then accepting only that row removes it
                ' locally without leaving a pending change for the base to send again.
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
    ''' Copies the current row into a new Info object, the reverse of what AddNew(Info) does.
    ''' </summary>
    Public Function GetInfoData() As ConfiguracaoExtratoClienteInfo

        Dim objConfiguracaoExtratoClienteInfo As New ConfiguracaoExtratoClienteInfo

        ' The fields are copied unless EOF or BOF is set, which is the state with no current row.
        ' In that case the object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objConfiguracaoExtratoClienteInfo.Campo_cec	        = Me.Campo_cec
            objConfiguracaoExtratoClienteInfo.Valor_cec	        = Me.Valor_cec
            objConfiguracaoExtratoClienteInfo.TipoVisao_cec	    = Me.TipoVisao_cec

        End If

        Return objConfiguracaoExtratoClienteInfo
    End Function
#Region "Parameters"
    ''' <summary>
    ''' Each property calls the factory on every access instead of keeping a stored Parameter. The
    ''' text after "@" in each name must equal the column name, because the insert command derives
    ''' its column list from it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters
    
        Public Shared ReadOnly Property Campo_cec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Campo_cec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Valor_cec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_cec", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoVisao_cec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoVisao_cec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' A COM class that returns the ColumnNames constants as instance properties. ColumnNamesCOM
    ''' hands out one per entity.
    ''' </summary>
    <ComClass()> _
    Public class ConfiguracaoExtratoClienteColumnNames
        
        Public ReadOnly Property Campo_cec() As String
            Get
                Return ColumnNames.Campo_cec
            End Get
        End Property
        Public ReadOnly Property Valor_cec() As String
            Get
                Return ColumnNames.Valor_cec
            End Get
        End Property
        Public ReadOnly Property TipoVisao_cec() As String
            Get
                Return ColumnNames.TipoVisao_cec
            End Get
        End Property

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const Campo_cec As String = "Campo_cec"
        Public Const Valor_cec As String = "Valor_cec"
        Public Const TipoVisao_cec As String = "TipoVisao_cec"

    End Class
#End Region

    ''' <summary>
    ''' One Field slot per column, passed to GetField by the typed properties.
    ''' </summary>
    Private Class MyFields

        Public Property Campo_cec() As UAUADODB.Field
        Public Property Valor_cec() As UAUADODB.Field
        Public Property TipoVisao_cec() As UAUADODB.Field
    End Class

#Region "WhereClause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    #Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Campo_cec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Campo_cec, Parameters.Campo_cec, WhereParameter.Operand.Equal)
                    ' Adding the parameter happens inside the getter, so merely reading a TearOff
                    ' property changes the entity's query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Valor_cec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_cec, Parameters.Valor_cec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoVisao_cec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoVisao_cec, Parameters.TipoVisao_cec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    #End Region	

        Public ReadOnly Property Campo_cec() As WhereParameter 
            Get
                If _Campo_cec_W Is Nothing Then
                    _Campo_cec_W = TearOff.Campo_cec
                End If
                Return _Campo_cec_W
            End Get
        End Property
        Public ReadOnly Property Valor_cec() As WhereParameter 
            Get
                If _Valor_cec_W Is Nothing Then
                    _Valor_cec_W = TearOff.Valor_cec
                End If
                Return _Valor_cec_W
            End Get
        End Property
        Public ReadOnly Property TipoVisao_cec() As WhereParameter 
            Get
                If _TipoVisao_cec_W Is Nothing Then
                    _TipoVisao_cec_W = TearOff.TipoVisao_cec
                End If
                Return _TipoVisao_cec_W
            End Get
        End Property

        Private _Campo_cec_W As WhereParameter = Nothing
        Private _Valor_cec_W As WhereParameter = Nothing
        Private _TipoVisao_cec_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both the cached parameters and the Query's where list must be cleared together. Clearing
        ''' only the cache would let the next access add a second copy, and flushing only the query
        ''' would leave cached parameters that are no longer in it.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Campo_cec_W = Nothing
        _Valor_cec_W = Nothing
        _TipoVisao_cec_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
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
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Campo_cec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Campo_cec, Parameters.Campo_cec)
                    ' The getter registers the parameter with the Query as a side effect of being
                    ' read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Valor_cec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cec, Parameters.Valor_cec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoVisao_cec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoVisao_cec, Parameters.TipoVisao_cec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
		#End Region	

        Public ReadOnly Property Campo_cec() As AggregateParameter 
            Get
                If _Campo_cec_W Is Nothing Then
                    _Campo_cec_W = TearOff.Campo_cec
                End If
                Return _Campo_cec_W
            End Get
        End Property
        Public ReadOnly Property Valor_cec() As AggregateParameter 
            Get
                If _Valor_cec_W Is Nothing Then
                    _Valor_cec_W = TearOff.Valor_cec
                End If
                Return _Valor_cec_W
            End Get
        End Property
        Public ReadOnly Property TipoVisao_cec() As AggregateParameter 
            Get
                If _TipoVisao_cec_W Is Nothing Then
                    _TipoVisao_cec_W = TearOff.TipoVisao_cec
                End If
                Return _TipoVisao_cec_W
            End Get
        End Property

        Private _Campo_cec_W As AggregateParameter = Nothing
        Private _Valor_cec_W As AggregateParameter = Nothing
        Private _TipoVisao_cec_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Campo_cec_W = Nothing
        _Valor_cec_W = Nothing
        _TipoVisao_cec_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
	    
        Public ReadOnly Property TearOff() As TearOffJoinParameter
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
        ''' Clears the cached conditions together with the dictionary so the next property access
        ''' creates them again rather than returning conditions no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Campo_cec_J = Nothing
            Me._Valor_cec_J = Nothing
            Me._TipoVisao_cec_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim UsedColumnName As String
            If Object.ReferenceEquals(FromJoinClause, Nothing) Then
                UsedColumnName = ColumnParameter.Name.Replace("@", "")
            Else                
                UsedColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            Dim jc As JoinCondition
            If (Me._joinparameter.JoinConditions.ContainsKey(UsedColumnName)) Then
                jc = Me._joinparameter.JoinConditions(UsedColumnName)
            Else
                jc = New JoinCondition(UsedColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function
        Public ReadOnly Property Campo_cec() As JoinCondition 
            Get
                If _Campo_cec_J is Nothing Then
                    _Campo_cec_J = TearOff.Campo_cec
                End if
                Return _Campo_cec_J
            End Get
        End Property
        Public ReadOnly Property Valor_cec() As JoinCondition 
            Get
                If _Valor_cec_J is Nothing Then
                    _Valor_cec_J = TearOff.Valor_cec
                End if
                Return _Valor_cec_J
            End Get
        End Property
        Public ReadOnly Property TipoVisao_cec() As JoinCondition 
            Get
                If _TipoVisao_cec_J is Nothing Then
                    _TipoVisao_cec_J = TearOff.TipoVisao_cec
                End if
                Return _TipoVisao_cec_J
            End Get
        End Property


        Private _Campo_cec_J As JoinCondition = Nothing
        Private _Valor_cec_J As JoinCondition = Nothing
        Private _TipoVisao_cec_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
		
            ''' <summary>
            ''' Looks up by the bare column name and creates the condition only when absent, so
            ''' repeated reads return one shared condition per column. The last constructor argument
            ''' names this table.
            ''' </summary>
            Public ReadOnly Property Campo_cec() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Campo_cec) then
                        Return Me._clause.JoinConditions(ColumnNames.Campo_cec)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Campo_cec, Parameters.Campo_cec, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoExtratoCliente")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End if

                End Get
            End Property
            ''' <summary>
            ''' Same lookup-or-create rule as Campo_cec, keyed by "Valor_cec".
            ''' </summary>
            Public ReadOnly Property Valor_cec() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_cec) then
                        Return Me._clause.JoinConditions(ColumnNames.Valor_cec)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Valor_cec, Parameters.Valor_cec, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoExtratoCliente")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End if

                End Get
            End Property
            ''' <summary>
            ''' Same lookup-or-create rule as Campo_cec, keyed by "TipoVisao_cec".
            ''' </summary>
            Public ReadOnly Property TipoVisao_cec() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoVisao_cec) then
                        Return Me._clause.JoinConditions(ColumnNames.TipoVisao_cec)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.TipoVisao_cec, Parameters.TipoVisao_cec, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoExtratoCliente")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End if

                End Get
            End Property

            Private _clause as JoinParameter
        End Class	
    
    End Class

#End Region	

End Class
