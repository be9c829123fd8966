' Maps the PropostaComissaoParcelamento table onto a SqlClientEntity row set, with typed and
' string accessors for ten columns and with the insert, update and delete commands the base entity
' runs. Rows are loaded either all at once or by the three-part key NumParcel_pcp, NumPcs_pcp and
' NumProp_pcp, and the cursor then marks the current row that the properties read and write. Info
' objects flow in through AddNew, Insert, Alter and Delete and flow back out through GetInfoData.
' Where, Aggregate and Joins build their helpers on first use and reuse them afterwards. Delete
' also removes the matching row from the loaded set so that it agrees with the table.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Base class for the PropostaComissaoParcelamento entity; it is MustInherit, so callers work with
''' a concrete subclass such as PropostaComissaoParcelamento.
''' </summary>
Public MustInherit Class _PropostaComissaoParcelamento
    Inherits SqlClientEntity

    Public Sub New()
        ' Every SQL statement built in this class reads its table name from QuerySource, so it
        ' must be set before any load or command.
        Me.QuerySource = "PropostaComissaoParcelamento"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list because the query has no parameters. Unlike the other
    ''' statements here, the table name is not bracketed.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Adds the key values to listaParametros in the order NumParcel, NumPcs, NumProp, which is the
    ''' same order GetPrimaryKeyFields returns. The SQL is the parameter declarations, then the
    ''' SELECT, then the primary-key WHERE text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumParcel_pcp As Integer, ByVal NumPcs_pcp As Integer, ByVal NumProp_pcp As Integer) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary
        Dim sqlWhere As String = ""

        listaParametros.Add(_PropostaComissaoParcelamento.Parameters.NumParcel_pcp, NumParcel_pcp)

        listaParametros.Add(_PropostaComissaoParcelamento.Parameters.NumPcs_pcp, NumPcs_pcp)

        listaParametros.Add(_PropostaComissaoParcelamento.Parameters.NumProp_pcp, NumProp_pcp)

        ' The declaration prefix is generated from the same list that is passed to LoadFromSql, so
        ' the declared parameters and the supplied values always match.
        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
        ' The WHERE text is fetched only after sqlAccess already ends in "WHERE ". It takes effect
        ' because it is concatenated onto sqlAccess in the LoadFromSql call below.
        sqlWhere = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlAccess + sqlWhere, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates the column-names object on the first call and returns the same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As _PropostaComissaoParcelamento.PropostaComissaoParcelamentoColumnNames

        If alo Is Nothing Then
            alo = New _PropostaComissaoParcelamento.PropostaComissaoParcelamentoColumnNames
        End If

        Return alo

    End Function

    ''' <summary>
    ''' Each typed property reads and writes the current row's column through GetField, which is
    ''' given the fields entry and the column name. Reading them requires a current row.
    ''' </summary>
    Public Overridable Property NumProp_pcp() As Integer
        Get
            With Me
                Return .GetInteger(.GetField(fields.NumProp_pcp, "NumProp_pcp"))
            End With
        End Get
        Set(ByVal Value As Integer)
            With Me
                .SetInteger(.GetField(fields.NumProp_pcp, "NumProp_pcp"), Value)
            End With
        End Set
    End Property

    Public Overridable Property NumPcs_pcp() As Integer
        Get
            With Me
                Return .GetInteger(.GetField(fields.NumPcs_pcp, "NumPcs_pcp"))
            End With
        End Get
        Set(ByVal Value As Integer)
            With Me
                .SetInteger(.GetField(fields.NumPcs_pcp, "NumPcs_pcp"), Value)
            End With
        End Set
    End Property

    Public Overridable Property NumParcel_pcp() As Integer
        Get
            With Me
                Return .GetInteger(.GetField(fields.NumParcel_pcp, "NumParcel_pcp"))
            End With
        End Get
        Set(ByVal Value As Integer)
            With Me
                .SetInteger(.GetField(fields.NumParcel_pcp, "NumParcel_pcp"), Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Double-typed column; PorcentParcCom_pcp follows the same pattern.
    ''' </summary>
    Public Overridable Property PorcentRec_pcp() As Double
        Get
            With Me
                Return .GetDouble(.GetField(fields.PorcentRec_pcp, "PorcentRec_pcp"))
            End With
        End Get
        Set(ByVal Value As Double)
            With Me
                .SetDouble(.GetField(fields.PorcentRec_pcp, "PorcentRec_pcp"), Value)
            End With
        End Set
    End Property

    Public Overridable Property PorcentParcCom_pcp() As Double
        Get
            With Me
                Return .GetDouble(.GetField(fields.PorcentParcCom_pcp, "PorcentParcCom_pcp"))
            End With
        End Get
        Set(ByVal Value As Double)
            With Me
                .SetDouble(.GetField(fields.PorcentParcCom_pcp, "PorcentParcCom_pcp"), Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed column, as is ParcelamentoAut_pcp; string setters for these two are parsed by
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property FormaLiberacao_pcp() As Byte
        Get
            With Me
                Return .GetByte(.GetField(fields.FormaLiberacao_pcp, "FormaLiberacao_pcp"))
            End With
        End Get
        Set(ByVal Value As Byte)
            With Me
                .SetByte(.GetField(fields.FormaLiberacao_pcp, "FormaLiberacao_pcp"), Value)
            End With
        End Set
    End Property

    Public Overridable Property NumParcelaProposta_pcp() As Integer
        Get
            With Me
                Return .GetInteger(.GetField(fields.NumParcelaProposta_pcp, "NumParcelaProposta_pcp"))
            End With
        End Get
        Set(ByVal Value As Integer)
            With Me
                .SetInteger(.GetField(fields.NumParcelaProposta_pcp, "NumParcelaProposta_pcp"), Value)
            End With
        End Set
    End Property

    Public Overridable Property TipoPar_pcp() As String
        Get
            With Me
                Return .GetString(.GetField(fields.TipoPar_pcp, "TipoPar_pcp"))
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                .SetString(.GetField(fields.TipoPar_pcp, "TipoPar_pcp"), Value)
            End With
        End Set
    End Property

    Public Overridable Property CodigoStatusEscritura_pcp() As Integer
        Get
            With Me
                Return .GetInteger(.GetField(fields.CodigoStatusEscritura_pcp, "CodigoStatusEscritura_pcp"))
            End With
        End Get
        Set(ByVal Value As Integer)
            With Me
                .SetInteger(.GetField(fields.CodigoStatusEscritura_pcp, "CodigoStatusEscritura_pcp"), Value)
            End With
        End Set
    End Property

    Public Overridable Property ParcelamentoAut_pcp() As Byte
        Get
            With Me
                Return .GetByte(.GetField(fields.ParcelamentoAut_pcp, "ParcelamentoAut_pcp"))
            End With
        End Get
        Set(ByVal Value As Byte)
            With Me
                .SetByte(.GetField(fields.ParcelamentoAut_pcp, "ParcelamentoAut_pcp"), Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties represent database NULL as an empty string. For example, setting
    ''' s_NumProp_pcp to "" marks the column null, and reading it back then returns "".
    ''' </summary>
    Public Overridable Property s_NumProp_pcp() As String
        Get
            With Me
                If .IsColumnNull("NumProp_pcp") Then
                    Return String.Empty
                Else
                    Return .GetIntegerAsString(.GetField(fields.NumProp_pcp, "NumProp_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                ' Any non-empty text is converted by SetIntegerAsString and then stored through
                ' the typed property, so a conversion failure surfaces here and not at save time.
                If String.Empty = Value Then
                    .SetColumnNull("NumProp_pcp")
                Else
                    .NumProp_pcp = .SetIntegerAsString(Value)
                End If
            End With
        End Set
    End Property

    Public Overridable Property s_NumPcs_pcp() As String
        Get
            With Me
                If .IsColumnNull("NumPcs_pcp") Then
                    Return String.Empty
                Else
                    Return .GetIntegerAsString(.GetField(fields.NumPcs_pcp, "NumPcs_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("NumPcs_pcp")
                Else
                    .NumPcs_pcp = .SetIntegerAsString(Value)
                End If
            End With
        End Set
    End Property

    Public Overridable Property s_NumParcel_pcp() As String
        Get
            With Me
                If .IsColumnNull("NumParcel_pcp") Then
                    Return String.Empty
                Else
                    Return .GetIntegerAsString(.GetField(fields.NumParcel_pcp, "NumParcel_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("NumParcel_pcp")
                Else
                    .NumParcel_pcp = .SetIntegerAsString(Value)
                End If
            End With
        End Set
    End Property

    Public Overridable Property s_PorcentRec_pcp() As String
        Get
            With Me
                If .IsColumnNull("PorcentRec_pcp") Then
                    Return String.Empty
                Else
                    Return .GetDoubleAsString(.GetField(fields.PorcentRec_pcp, "PorcentRec_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("PorcentRec_pcp")
                Else
                    .PorcentRec_pcp = .SetDoubleAsString(Value)
                End If
            End With
        End Set
    End Property

    Public Overridable Property s_PorcentParcCom_pcp() As String
        Get
            With Me
                If .IsColumnNull("PorcentParcCom_pcp") Then
                    Return String.Empty
                Else
                    Return .GetDoubleAsString(.GetField(fields.PorcentParcCom_pcp, "PorcentParcCom_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("PorcentParcCom_pcp")
                Else
                    .PorcentParcCom_pcp = .SetDoubleAsString(Value)
                End If
            End With
        End Set
    End Property

    Public Overridable Property s_FormaLiberacao_pcp() As String
        Get
            With Me
                If .IsColumnNull("FormaLiberacao_pcp") Then
                    Return String.Empty
                Else
                    Return .GetByteAsString(.GetField(fields.FormaLiberacao_pcp, "FormaLiberacao_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("FormaLiberacao_pcp")
                Else
                    .FormaLiberacao_pcp = .SetByteAsString(Value)
                End If
            End With
        End Set
    End Property

    Public Overridable Property s_NumParcelaProposta_pcp() As String
        Get
            With Me
                If .IsColumnNull("NumParcelaProposta_pcp") Then
                    Return String.Empty
                Else
                    Return .GetIntegerAsString(.GetField(fields.NumParcelaProposta_pcp, "NumParcelaProposta_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("NumParcelaProposta_pcp")
                Else
                    .NumParcelaProposta_pcp = .SetIntegerAsString(Value)
                End If
            End With
        End Set
    End Property

    ''' <summary>
    ''' TipoPar_pcp is already a string, so the only real difference from TipoPar_pcp is that an
    ''' empty string maps to NULL.
    ''' </summary>
    Public Overridable Property s_TipoPar_pcp() As String
        Get
            With Me
                If .IsColumnNull("TipoPar_pcp") Then
                    Return String.Empty
                Else
                    Return .GetStringAsString(.GetField(fields.TipoPar_pcp, "TipoPar_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("TipoPar_pcp")
                Else
                    .TipoPar_pcp = .SetStringAsString(Value)
                End If
            End With
        End Set
    End Property

    Public Overridable Property s_CodigoStatusEscritura_pcp() As String
        Get
            With Me
                If .IsColumnNull("CodigoStatusEscritura_pcp") Then
                    Return String.Empty
                Else
                    Return .GetIntegerAsString(.GetField(fields.CodigoStatusEscritura_pcp, "CodigoStatusEscritura_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("CodigoStatusEscritura_pcp")
                Else
                    .CodigoStatusEscritura_pcp = .SetIntegerAsString(Value)
                End If
            End With
        End Set
    End Property

    Public Overridable Property s_ParcelamentoAut_pcp() As String
        Get
            With Me
                If .IsColumnNull("ParcelamentoAut_pcp") Then
                    Return String.Empty
                Else
                    Return .GetByteAsString(.GetField(fields.ParcelamentoAut_pcp, "ParcelamentoAut_pcp"))
                End If
            End With
        End Get
        Set(ByVal Value As String)
            With Me
                If String.Empty = Value Then
                    .SetColumnNull("ParcelamentoAut_pcp")
                Else
                    .ParcelamentoAut_pcp = .SetByteAsString(Value)
                End If
            End With
        End Set
    End Property

    ''' <summary>
    ''' Built on first access with this entity passed in, then cached in _whereClause, so every
    ''' caller shares the same WhereClause.
    ''' </summary>
    Public ReadOnly Property Where() As _PropostaComissaoParcelamento.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _PropostaComissaoParcelamento.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created and cached in _aggregateClause, in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _PropostaComissaoParcelamento.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _PropostaComissaoParcelamento.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds an ADO text command with one positional "?" placeholder per parameter that
    ''' CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        With cmd
            Dim namesAccess As StringBuilder = New StringBuilder
            Dim valuesAccess As StringBuilder = New StringBuilder

            .CommandType = UAUADODB.CommandTypeEnum.adCmdText
            Me.CreateParameters(cmd)
            For Each objParameter As UAUADODB.Parameter In cmd.Parameters
                ' Column names come from the parameter names with any "@" removed and are
                ' bracketed. For example, parameters @NumProp_pcp and @NumPcs_pcp would give
                ' "[NumProp_pcp],[NumPcs_pcp],".
                namesAccess.Append("[" & objParameter.Name.Replace("@", "") & "],")
                valuesAccess.Append("?,")
            Next
            ' ToString(0, Length - 1) drops the trailing comma. Because CreateParameters always
            ' appends ten parameters, both builders are never empty and the length is never
            ' negative.
            .CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, namesAccess.ToString(0, namesAccess.Length - 1), valuesAccess.ToString(0, valuesAccess.Length - 1))
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same ten parameters as insert; the base GetSQLUpdate turns that collection into the
    ''' UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        With cmd
            .CommandType = UAUADODB.CommandTypeEnum.adCmdText
            Me.CreateParameters(cmd)
            .CommandText = MyBase.GetSQLUpdate(.Parameters)
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the three key parameters, in NumParcel, NumPcs, NumProp order, which matches
    ''' GetPrimaryKeyFields. This lets the base primary-key WHERE line up with them.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim whereClause As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        With cmd

            .CommandType = UAUADODB.CommandTypeEnum.adCmdText
            .Parameters.Append(_PropostaComissaoParcelamento.Parameters.NumParcel_pcp)

            .Parameters.Append(_PropostaComissaoParcelamento.Parameters.NumPcs_pcp)

            .Parameters.Append(_PropostaComissaoParcelamento.Parameters.NumProp_pcp)

            ' CommandText starts with the parameter declarations and then has the DELETE appended,
            ' so those declarations come before the statement in one batch.
            .CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            .CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

        End With

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all ten column parameters to cmd. The insert column list is built in this same
    ''' order, and it differs from the key order used for delete.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.NumProp_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.NumPcs_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.NumParcel_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.PorcentRec_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.PorcentParcCom_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.FormaLiberacao_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.NumParcelaProposta_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.TipoPar_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.CodigoStatusEscritura_pcp)

        cmd.Parameters.Append(_PropostaComissaoParcelamento.Parameters.ParcelamentoAut_pcp)

    End Sub
    ''' <summary>
    ''' Dim ret(2) declares an upper bound of 2, so the array holds exactly the three key column
    ''' names.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim ret(2) As String
        ret(0) = "NumParcel_pcp"
        ret(1) = "NumPcs_pcp"
        ret(2) = "NumProp_pcp"
        Return ret
    End Function
#Region "RowItem"
    ''' <summary>
    ''' The cursor is rewound and then stepped forward Index times, so Index is zero-based. For
    ''' example, Index 2 moves twice and lands on the third row. An Index at or beyond RowCount
    ''' steps once per row after the first, which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index past the end lands on the last row. With RowCount 0 the loop runs from 0 to -2,
        ' so it runs zero times and only Rewind happens.
        If Index >= Me.RowCount() Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If
        If Index <= 0 Then
            '--Caso o Index seja menor ou igual a zero
            Me.Rewind()
            Return
        End If
        Me.Rewind()
        ' Index - 1 as the upper bound makes exactly Index calls to MoveNext; for example, Index 1
        ' moves once, onto the second row.
        For i = 0 To Index - 1 Step 1
            Me.MoveNext()
        Next
    End Sub
#End Region

    Private _whereClause As _PropostaComissaoParcelamento.WhereClause = Nothing

    Private _aggregateClause As _PropostaComissaoParcelamento.AggregateClause = Nothing

    ''' <summary>
    ''' The JoinsProxy is registered with MyBase.Query only when it is first created, so later reads
    ''' return the same proxy already attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As _PropostaComissaoParcelamento.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New _PropostaComissaoParcelamento.JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As _PropostaComissaoParcelamento.JoinsProxy = Nothing

    ''' <summary>
    ''' Per-instance fields object that every typed property passes to GetField together with the
    ''' column name.
    ''' </summary>
    Private fields As _PropostaComissaoParcelamento.MyFields = New _PropostaComissaoParcelamento.MyFields

    Private Sub ValidaDados(ByVal objPropostaComissaoParcelamentoInfo As PropostaComissaoParcelamentoInfo)

        Try

            ValidaDadosNotNull(objPropostaComissaoParcelamentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumParcel_pcp As Integer, ByVal NumPcs_pcp As Integer, ByVal NumProp_pcp As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objPropostaComissaoParcelamentoInfo As PropostaComissaoParcelamentoInfo)

        Dim Msg As String = ""

        Try

            If Msg <> "" Then
                Throw New ExceptionValoresInvalidos("", Msg)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded rows. If rows are loaded and one matches the info's key,
    ''' that row is overwritten; otherwise a new row is added and filled. The cursor ends on the row
    ''' that was written.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaComissaoParcelamentoInfo As PropostaComissaoParcelamentoInfo)
        Try

            ValidaDados(objPropostaComissaoParcelamentoInfo)

            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey moves the view, and EOF afterwards means no loaded row has this
                ' key.
                Me.FindByPrimaryKey(objPropostaComissaoParcelamentoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else

                MyBase.AddNew()

            End If

            Me.NumProp_pcp = objPropostaComissaoParcelamentoInfo.NumProp_pcp

            Me.NumPcs_pcp = objPropostaComissaoParcelamentoInfo.NumPcs_pcp

            Me.NumParcel_pcp = objPropostaComissaoParcelamentoInfo.NumParcel_pcp

            Me.PorcentRec_pcp = objPropostaComissaoParcelamentoInfo.PorcentRec_pcp

            Me.PorcentParcCom_pcp = objPropostaComissaoParcelamentoInfo.PorcentParcCom_pcp

            Me.FormaLiberacao_pcp = objPropostaComissaoParcelamentoInfo.FormaLiberacao_pcp

            ' NumParcelaProposta_pcp, TipoPar_pcp and CodigoStatusEscritura_pcp carry a null from
            ' the info object through SetColumnNull. The other columns are copied as plain values.
            If objPropostaComissaoParcelamentoInfo.IsColumnNull(objPropostaComissaoParcelamentoInfo.ColumnNames().NumParcelaProposta_pcp) Then
                Me.SetColumnNull(objPropostaComissaoParcelamentoInfo.ColumnNames().NumParcelaProposta_pcp)
            Else
                Me.NumParcelaProposta_pcp = objPropostaComissaoParcelamentoInfo.NumParcelaProposta_pcp
            End If

            If objPropostaComissaoParcelamentoInfo.IsColumnNull(objPropostaComissaoParcelamentoInfo.ColumnNames().TipoPar_pcp) Then
                Me.SetColumnNull(objPropostaComissaoParcelamentoInfo.ColumnNames().TipoPar_pcp)
            Else
                Me.TipoPar_pcp = objPropostaComissaoParcelamentoInfo.TipoPar_pcp
            End If

            If objPropostaComissaoParcelamentoInfo.IsColumnNull(objPropostaComissaoParcelamentoInfo.ColumnNames().CodigoStatusEscritura_pcp) Then
                Me.SetColumnNull(objPropostaComissaoParcelamentoInfo.ColumnNames().CodigoStatusEscritura_pcp)
            Else
                Me.CodigoStatusEscritura_pcp = objPropostaComissaoParcelamentoInfo.CodigoStatusEscritura_pcp
            End If

            Me.ParcelamentoAut_pcp = objPropostaComissaoParcelamentoInfo.ParcelamentoAut_pcp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation as AddNew and then hands the info to the base Insert. The loaded
    ''' row set is not touched here.
    ''' </summary>
    Public Sub Insert(ByVal objPropostaComissaoParcelamentoInfo As PropostaComissaoParcelamentoInfo)
        Try

            ValidaDados(objPropostaComissaoParcelamentoInfo)

            MyBase.Insert(objPropostaComissaoParcelamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates first, then passes the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPropostaComissaoParcelamentoInfo As PropostaComissaoParcelamentoInfo)
        Try

            ValidaDados(objPropostaComissaoParcelamentoInfo)

            MyBase.Alter(objPropostaComissaoParcelamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the three key values and delegates to the Delete overload
    ''' that takes an info object.
    ''' </summary>
    Public Sub Delete(ByVal NumParcel_pcp As Integer, ByVal NumPcs_pcp As Integer, ByVal NumProp_pcp As Integer)

        Try

            ValidaDELETE(NumParcel_pcp, NumPcs_pcp, NumProp_pcp)

            Dim objPropostaComissaoParcelamentoInfo As New PropostaComissaoParcelamentoInfo
            objPropostaComissaoParcelamentoInfo.NumParcel_pcp = NumParcel_pcp
            objPropostaComissaoParcelamentoInfo.NumPcs_pcp = NumPcs_pcp
            objPropostaComissaoParcelamentoInfo.NumProp_pcp = NumProp_pcp
            Delete(objPropostaComissaoParcelamentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row through the base entity first. Then, if rows are loaded, it also drops the
    ''' matching in-memory row so the loaded set agrees with the table.
    ''' </summary>
    Public Sub Delete(ByVal objPropostaComissaoParcelamentoInfo As PropostaComissaoParcelamentoInfo)


        Dim PropostaComissaoParcelamento As New PropostaComissaoParcelamento

        Try
            ValidaDELETE(objPropostaComissaoParcelamentoInfo.NumParcel_pcp, objPropostaComissaoParcelamentoInfo.NumPcs_pcp, objPropostaComissaoParcelamentoInfo.NumProp_pcp)

            MyBase.Delete(objPropostaComissaoParcelamentoInfo)

            If Me.RowCount <> 0 Then

                ' The position and filter are saved before FindByPrimaryKey moves the cursor, so
                ' RestaurarPosicaoFiltro can put the caller's view back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                ' The search uses a fresh key-only info object, so only the three key columns take
                ' part in the match.
                Dim objChaveInfo As New PropostaComissaoParcelamentoInfo
                objChaveInfo.NumParcel_pcp = objPropostaComissaoParcelamentoInfo.NumParcel_pcp
                objChaveInfo.NumPcs_pcp = objPropostaComissaoParcelamentoInfo.NumPcs_pcp
                objChaveInfo.NumProp_pcp = objPropostaComissaoParcelamentoInfo.NumProp_pcp
                Me.FindByPrimaryKey(objChaveInfo)

                If Not Me.DefaultView.EOF Then

                    ' Removes only the current row, the one that was found, and AcceptChanges on
                    ' that row keeps the removal from being sent as another pending delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Runs whether or not the key was found, so the saved position and filter are
                ' always restored after the search.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object.
    ''' </summary>
    Public Function GetInfoData() As PropostaComissaoParcelamentoInfo

        Dim objInfo As PropostaComissaoParcelamentoInfo = New PropostaComissaoParcelamentoInfo

        ' Fields are copied only when the view is at neither BOF nor EOF; either one in ADO
        ' means there is no current record. Otherwise a new info object with default values
        ' is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objInfo.NumProp_pcp = Me.NumProp_pcp

            objInfo.NumPcs_pcp = Me.NumPcs_pcp

            objInfo.NumParcel_pcp = Me.NumParcel_pcp

            objInfo.PorcentRec_pcp = Me.PorcentRec_pcp

            objInfo.PorcentParcCom_pcp = Me.PorcentParcCom_pcp

            objInfo.FormaLiberacao_pcp = Me.FormaLiberacao_pcp

            ' A null in any of the three nullable columns leaves that info field at its default
            ' and does not set it.
            If Not Me.IsColumnNull("NumParcelaProposta_pcp") Then
                objInfo.NumParcelaProposta_pcp = Me.NumParcelaProposta_pcp
            End If

            If Not Me.IsColumnNull("TipoPar_pcp") Then
                objInfo.TipoPar_pcp = Me.TipoPar_pcp
            End If

            If Not Me.IsColumnNull("CodigoStatusEscritura_pcp") Then
                objInfo.CodigoStatusEscritura_pcp = Me.CodigoStatusEscritura_pcp
            End If

            objInfo.ParcelamentoAut_pcp = Me.ParcelamentoAut_pcp

        End If

        Return objInfo
    End Function

End Class
