' Maps a four-column table, named by QuerySource, onto an ADO-style entity built on
' SqlClientEntity. Typed and string properties read and write the current row. AddNew, Insert,
' Alter and Delete take a ManifestoEletronicoCondutoresInfo, run validation, and then hand off to
' the base class. The insert, update and delete command builders all draw their parameters from
' the shared Parameters factory, whose "@" names must match the column names. Where, Aggregate and
' Joins are created lazily, once per entity, and register their filter, aggregate and join
' parameters with the entity's Query.
Imports System
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so callers work through a derived class. Num_mec is both the only primary-key
''' column and the identity column, and the rest of the class relies on this.
''' </summary>
Public MustInherit Class _ManifestoEletronicoCondutores
    Inherits SqlClientEntity
#Region "Construtores e Destruidor"
    Public Sub New()
        ' Every SQL string built here uses this table name, and so does the registration of where
        ' parameters.
        Me.QuerySource = "ManifestoEletronicoCondutores"
    End Sub
#End Region

#Region "Load methods"
    Public Overrides Sub AddNew()
            MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' Selects every row with no filter. Parameters and row limits play no part here.
    ''' </summary>
    Public Function LoadAll() As Boolean
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
    ''' <summary>
    ''' Builds its text in two steps. The parameter declaration prefix comes first, then the SELECT
    ''' ending in "WHERE ". The key condition from GetWherePrimaryKey is only appended in the
    ''' LoadFromSql call.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_mec As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary
        Dim where As String = ""
        ' The one key value goes into both the declaration prefix and the values passed to
        ' LoadFromSql, so the two stay in step.
        parameters.Add(_ManifestoEletronicoCondutores.Parameters.Num_mec, Num_mec)
        Dim sql As String
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parameters) + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
        where = Me.GetWherePrimaryKey
            Return MyBase.LoadFromSql(sql + where, parameters)
    End Function
    
    ''' <summary>
    ''' Lazily creates one column-names object per entity and stores it in acb. Later calls return
    ''' that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ManifestoEletronicoCondutoresColumnNames
        If acb Is Nothing Then acb = New ManifestoEletronicoCondutoresColumnNames
        Return acb
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed accessors pass the column's Field slot from fields, together with the column name, to
    ''' the base getters and setters. The s_ variants below are the way to read or write a null.
    ''' </summary>
    Public Overridable Property Num_mec() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.Num_mec, "Num_mec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.Num_mec, "Num_mec"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Short, to match the SmallInt type given to this column in Parameters. A value outside -32768
    ''' to 32767 cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property EmpresaMe_mec() As Short
        Get
            Return MyBase.GetShort(Me.GetField(fields.EmpresaMe_mec, "EmpresaMe_mec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(Me.GetField(fields.EmpresaMe_mec, "EmpresaMe_mec"), Value)
        End Set
    End Property
    Public Overridable Property NumMe_mec() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumMe_mec, "NumMe_mec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.NumMe_mec, "NumMe_mec"), Value)
        End Set
    End Property
    Public Overridable Property CodPesCondutor_mec() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.CodPesCondutor_mec, "CodPesCondutor_mec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.CodPesCondutor_mec, "CodPesCondutor_mec"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ' Os metodos abaixo são baseados em strings, onde ''undefined'' significa
    ' que os campos do banco de dados não enviarão ''SET'' quando o
    ' comando de update for executado.
    Public Overridable Property s_Num_mec() As String
        Get
            ' A null column reads as String.Empty. Any other value is formatted by
            ' GetIntegerAsString, so an empty string returned from here always means null.
            If IsColumnNull("Num_mec") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(GetField(fields.Num_mec, "Num_mec"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The empty string is the only input that writes a null. For example, s_Num_mec = ""
            ' calls SetColumnNull("Num_mec"), while "42" is converted and stored as 42.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_mec")
            Else
                ' The write goes through the Overridable Num_mec property rather than straight to
                ' the base, so any override in a derived class also applies to string writes.
                Me.Num_mec = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_EmpresaMe_mec() As String
        Get
            If IsColumnNull("EmpresaMe_mec") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(GetField(fields.EmpresaMe_mec, "EmpresaMe_mec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaMe_mec")
            Else
                ' Converted with SetShortAsString, so the text must represent a Short to reach the
                ' EmpresaMe_mec setter.
                Me.EmpresaMe_mec = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumMe_mec() As String
        Get
            If IsColumnNull("NumMe_mec") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(GetField(fields.NumMe_mec, "NumMe_mec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumMe_mec")
            Else
                Me.NumMe_mec = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodPesCondutor_mec() As String
        Get
            If IsColumnNull("CodPesCondutor_mec") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(GetField(fields.CodPesCondutor_mec, "CodPesCondutor_mec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPesCondutor_mec")
            Else
                Me.CodPesCondutor_mec = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, kept in _whereClause. Its cached where parameters stay
    ''' registered on the Query until WhereClause.WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily creates one AggregateClause per entity, in the same way as Where, and caches it in
    ''' _aggregateClause.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Schema of Entity Methods"
    ''' <summary>
    ''' Builds the column list and the "?" placeholders from the parameter collection, skipping
    ''' Num_mec. Num_mec is then turned into an output parameter and filled by SELECT ? =
    ''' SCOPE_IDENTITY(), which carries the new identity value back from the insert.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim sbc As New StringBuilder
        Dim sbv As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends Num_mec last. The placeholders are positional, so the three
        ' VALUES markers line up with the first three parameters and the final SELECT marker lines
        ' up with Num_mec.
        Me.CreateParameters(cmd)
        Dim p As Parameter
        For Each p In cmd.Parameters
            If p.Name <> _ManifestoEletronicoCondutores.Parameters.Num_mec.Name Then
                ' Strips the "@" prefix to get the column name. For example, "@NumMe_mec" becomes
                ' "[NumMe_mec]," and adds one "?," to the values list.
                sbc.Append("[" + p.Name.Replace("@", "") + "],")
                sbv.Append("?,")
            End If
        Next

        Dim scopeIdentity As Parameter = New Parameter
        ' CreateParameters always supplies three non-key parameters, so both builders are
        ' non-empty when the trailing comma is cut off with ToString(0, Length - 1) below.
        cmd.Parameters(_ManifestoEletronicoCondutores.Parameters.Num_mec.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' Example result: INSERT INTO [ManifestoEletronicoCondutores]
        ' ([EmpresaMe_mec],[NumMe_mec],[CodPesCondutor_mec]) VALUES (?,?,?)  SELECT ? =
        ' SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sbc.ToString(0, sbc.Length - 1), sbv.ToString(0, sbv.Length - 1), "?"})
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters in the same order as insert. The statement text itself is
    ''' produced by the base GetSQLUpdate from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Carries only the key parameter. The text is the declaration prefix for that parameter,
    ''' followed by a DELETE limited by the primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sb As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_ManifestoEletronicoCondutores.Parameters.Num_mec)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' The order is fixed: the three data columns first, Num_mec last. GetInsertCommand depends on
    ''' this to match the SCOPE_IDENTITY placeholder. Each Parameters access is a new call to
    ''' CriaADODBAParameter.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_ManifestoEletronicoCondutores.Parameters.EmpresaMe_mec)
        cmd.Parameters.Append(_ManifestoEletronicoCondutores.Parameters.NumMe_mec)
        cmd.Parameters.Append(_ManifestoEletronicoCondutores.Parameters.CodPesCondutor_mec)
        cmd.Parameters.Append(_ManifestoEletronicoCondutores.Parameters.Num_mec)
    End Sub

    ''' <summary>
    ''' Num_mec is the only key column. GetDeleteCommand and LoadByPrimaryKey both filter on it
    ''' through GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_mec"}
    End Function

    ''' <summary>
    ''' The same column is reported as the identity. This is why GetInsertCommand leaves it out of
    ''' the column list and reads it back as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_mec"
    End Function
#End Region

#Region "Estilo ASP"
    ''' <summary>
    ''' Moves the cursor to a zero-based row index. An index at or past RowCount steps to the last
    ''' row. Zero or a negative index goes to the first row. For example, Index = 3 means rewind and
    ''' then three MoveNext calls, which lands on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Worked case: RowCount = 5 and Index = 9 rewinds and then calls MoveNext four times (0 To
        ' 3), landing on the fifth row. With RowCount = 0 and Index = 0 this branch is taken and
        ' the loop runs zero times.
        If Index >= MyBase.RowCount Then
                MyBase.Rewind()
                For i As Integer = 0 To MyBase.RowCount - 2
                    MyBase.MoveNext()
                Next
        ElseIf Index <= 0 Then
                MyBase.Rewind()
        Else
                MyBase.Rewind()
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
        End If

    End Sub
#End Region

#Region "Custom Properties"
    ''' <summary>
    ''' The proxy is created once and passed to Query.SetJoins at that moment. Every later access
    ''' returns the same proxy that the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            'Propriedade para utilizar join
            If CObj(_joins) Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Shared by AddNew, Insert and Alter, so each of them validates before touching the row or
    ''' calling the base. The catch rethrows the original exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objManifestoEletronicoCondutoresInfo As ManifestoEletronicoCondutoresInfo)
        Try
            ValidaDadosNotNull(objManifestoEletronicoCondutoresInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_mec As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objManifestoEletronicoCondutoresInfo As ManifestoEletronicoCondutoresInfo)
        Dim msg As String = ""
        Try
            If msg <> "" Then
                Throw New ExceptionValoresInvalidos("", msg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' When rows are already loaded, the info's key is searched first. If the view ends at EOF, no
    ''' row matched and a new row is added; otherwise the three fields below overwrite the row the
    ''' search landed on. With no rows loaded, the search is skipped and a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objManifestoEletronicoCondutoresInfo As ManifestoEletronicoCondutoresInfo)
        Try
            ValidaDados(objManifestoEletronicoCondutoresInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objManifestoEletronicoCondutoresInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Num_mec is not copied because it is the identity column. A new row gets its key from
            ' the database when the insert command runs.
            Me.EmpresaMe_mec = objManifestoEletronicoCondutoresInfo.EmpresaMe_mec
            Me.NumMe_mec = objManifestoEletronicoCondutoresInfo.NumMe_mec
            Me.CodPesCondutor_mec = objManifestoEletronicoCondutoresInfo.CodPesCondutor_mec
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns Num_mec read back from the info object after MyBase.Insert. The result is therefore
    ''' whatever key that object holds once the base insert returns.
    ''' </summary>
    Public Overloads Function Insert(ByVal objManifestoEletronicoCondutoresInfo As ManifestoEletronicoCondutoresInfo) As Integer
        Try
            ValidaDados(objManifestoEletronicoCondutoresInfo)
            MyBase.Insert(objManifestoEletronicoCondutoresInfo)
            Return objManifestoEletronicoCondutoresInfo.Num_mec
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Overloads Sub Alter(ByVal objManifestoEletronicoCondutoresInfo As ManifestoEletronicoCondutoresInfo)
        Try
            ValidaDados(objManifestoEletronicoCondutoresInfo)
            MyBase.Alter(objManifestoEletronicoCondutoresInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Wraps the key in an info object that carries only Num_mec and forwards it to the overload
    ''' below, so both delete paths run the same steps.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_mec As Integer)
        Try
            ValidaDELETE(Num_mec)
            Dim objManifestoEletronicoCondutoresInfo As New ManifestoEletronicoCondutoresInfo
            objManifestoEletronicoCondutoresInfo.Num_mec = Num_mec
            Delete(objManifestoEletronicoCondutoresInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes in the database through the base first. Then, if rows are loaded in memory, it also
    ''' removes the matching row from DefaultView and calls AcceptChanges, so the loaded rows
    ''' reflect the deletion.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objManifestoEletronicoCondutoresInfo As ManifestoEletronicoCondutoresInfo)
        Dim objManifestoEletronicoCondutores As New ManifestoEletronicoCondutores
        Try
            ValidaDELETE(objManifestoEletronicoCondutoresInfo.Num_mec)
            MyBase.Delete(objManifestoEletronicoCondutoresInfo)

            If MyBase.RowCount <> 0 Then

                ' The search moves the cursor, so the current position and filter are saved here
                ' and restored after the in-memory removal. These two calls must stay paired.
                Me.ArmazenarPosicaoEFiltro()

                Dim objManifestoEletronicoCondutoresInfoTemp As New ManifestoEletronicoCondutoresInfo
                ' A fresh info holding only the key, so FindByPrimaryKey matches on Num_mec alone.
                objManifestoEletronicoCondutoresInfoTemp.Num_mec = objManifestoEletronicoCondutoresInfo.Num_mec
                MyBase.FindByPrimaryKey(objManifestoEletronicoCondutoresInfoTemp)
                ' At EOF the row is not among the loaded rows, so nothing is removed locally. The
                ' database delete above has still been issued.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. If the view is at BOF or EOF, with no
    ''' current row as in an empty result, the info object is returned with default field values.
    ''' </summary>
    Public Function GetInfoData() As ManifestoEletronicoCondutoresInfo
        Dim objInfoData As New ManifestoEletronicoCondutoresInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfoData.Num_mec = Me.Num_mec
            objInfoData.EmpresaMe_mec = Me.EmpresaMe_mec
            objInfoData.NumMe_mec = Me.NumMe_mec
            objInfoData.CodPesCondutor_mec = Me.CodPesCondutor_mec
        End If
        Return objInfoData
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property builds a new ADODB parameter on every access, named "@" plus the column name.
    ''' Insert column lists and join conditions recover the column name by stripping the "@", so a
    ''' renamed parameter would break those statements.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_mec() As Parameter
            Get
                ' Num_mec, NumMe_mec and CodPesCondutor_mec are Int. EmpresaMe_mec below is
                ' SmallInt, which matches its Short property.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_mec", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaMe_mec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaMe_mec", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumMe_mec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMe_mec", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesCondutor_mec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesCondutor_mec", SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' A ComClass wrapper whose instance properties return the ColumnNames constants. It is reached
    ''' through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class ManifestoEletronicoCondutoresColumnNames
        Public ReadOnly Property Num_mec() As String
            Get
                Return ColumnNames.Num_mec
            End Get
        End Property
        Public ReadOnly Property EmpresaMe_mec() As String
            Get
                Return ColumnNames.EmpresaMe_mec
            End Get
        End Property
        Public ReadOnly Property NumMe_mec() As String
            Get
                Return ColumnNames.NumMe_mec
            End Get
        End Property
        Public ReadOnly Property CodPesCondutor_mec() As String
            Get
                Return ColumnNames.CodPesCondutor_mec
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These constants are also the keys under which TearOffJoinParameter looks up and stores join
    ''' conditions.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Num_mec As String = "Num_mec"
        Public Const EmpresaMe_mec As String = "EmpresaMe_mec"
        Public Const NumMe_mec As String = "NumMe_mec"
        Public Const CodPesCondutor_mec As String = "CodPesCondutor_mec"
    End Class

#End Region

#Region "Fields"
    ''' <summary>
    ''' One Field slot per column. Every typed and string property hands its slot to GetField
    ''' together with the matching column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_mec As Field
        Public Property EmpresaMe_mec As Field
        Public Property NumMe_mec As Field
        Public Property CodPesCondutor_mec As Field
    End Class
    Private fields As New MyFields()
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Typed properties cache the first where parameter they create for a column and return it
    ''' again on later accesses. TearOff properties create and register a new parameter on every
    ''' access, so going through TearOff adds another condition on the same column each time.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_mec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mec, Parameters.Num_mec)
                    ' Registers the new condition with the entity's Query under QuerySource at
                    ' creation time. Just reading the property is enough to add a filter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_mec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaMe_mec, Parameters.EmpresaMe_mec)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMe_mec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMe_mec, Parameters.NumMe_mec)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesCondutor_mec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesCondutor_mec, Parameters.CodPesCondutor_mec)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
        #End Region	

        Public ReadOnly Property Num_mec() As WhereParameter 
            Get
                If _Num_mec_W Is Nothing Then
                    _Num_mec_W = TearOff.Num_mec
                End If
                Return _Num_mec_W
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_mec() As WhereParameter 
            Get
                If _EmpresaMe_mec_W Is Nothing Then
                    _EmpresaMe_mec_W = TearOff.EmpresaMe_mec
                End If
                Return _EmpresaMe_mec_W
            End Get
        End Property

        Public ReadOnly Property NumMe_mec() As WhereParameter 
            Get
                If _NumMe_mec_W Is Nothing Then
                    _NumMe_mec_W = TearOff.NumMe_mec
                End If
                Return _NumMe_mec_W
            End Get
        End Property

        Public ReadOnly Property CodPesCondutor_mec() As WhereParameter 
            Get
                If _CodPesCondutor_mec_W Is Nothing Then
                    _CodPesCondutor_mec_W = TearOff.CodPesCondutor_mec
                End If
                Return _CodPesCondutor_mec_W
            End Get
        End Property

        Private _Num_mec_W As WhereParameter = Nothing
        Private _EmpresaMe_mec_W As WhereParameter = Nothing
        Private _NumMe_mec_W As WhereParameter = Nothing
        Private _CodPesCondutor_mec_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cache would leave old conditions registered on
        ''' the Query. Flushing only would let the cached getters hand back parameters that are no
        ''' longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_mec_W = Nothing
            _EmpresaMe_mec_W = Nothing
            _NumMe_mec_W = Nothing
            _CodPesCondutor_mec_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause: the same caching rules for typed and TearOff properties.
    ''' AddAggregateParameter is called without the table name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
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
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_mec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mec, Parameters.Num_mec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_mec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaMe_mec, Parameters.EmpresaMe_mec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMe_mec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMe_mec, Parameters.NumMe_mec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesCondutor_mec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesCondutor_mec, Parameters.CodPesCondutor_mec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

        Public ReadOnly Property Num_mec() As AggregateParameter 
            Get
                If _Num_mec_W Is Nothing Then
                    _Num_mec_W = TearOff.Num_mec
                End If
                Return _Num_mec_W
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_mec() As AggregateParameter 
            Get
                If _EmpresaMe_mec_W Is Nothing Then
                    _EmpresaMe_mec_W = TearOff.EmpresaMe_mec
                End If
                Return _EmpresaMe_mec_W
            End Get
        End Property

        Public ReadOnly Property NumMe_mec() As AggregateParameter 
            Get
                If _NumMe_mec_W Is Nothing Then
                    _NumMe_mec_W = TearOff.NumMe_mec
                End If
                Return _NumMe_mec_W
            End Get
        End Property

        Public ReadOnly Property CodPesCondutor_mec() As AggregateParameter 
            Get
                If _CodPesCondutor_mec_W Is Nothing Then
                    _CodPesCondutor_mec_W = TearOff.CodPesCondutor_mec
                End If
                Return _CodPesCondutor_mec_W
            End Get
        End Property

        Private _Num_mec_W As AggregateParameter = Nothing
        Private _EmpresaMe_mec_W As AggregateParameter = Nothing
        Private _NumMe_mec_W As AggregateParameter = Nothing
        Private _CodPesCondutor_mec_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_mec_W = Nothing
        _EmpresaMe_mec_W = Nothing
        _NumMe_mec_W = Nothing
        _CodPesCondutor_mec_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Typed properties cache the JoinCondition that TearOff returns, and
    ''' ClearJoinConditions empties both the parameter's conditions and those caches so they cannot
    ''' drift apart.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

    'Construtor JoinClause de ManifestoEletronicoCondutores
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter 
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

    'Métodos de JoinClause de ManifestoEletronicoCondutores
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_mec_J = Nothing
            _EmpresaMe_mec_J = Nothing
            _NumMe_mec_J = Nothing
            _CodPesCondutor_mec_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.equal) As JoinCondition
            Dim jc As JoinCondition
            Dim FromColumnName As String
            If FromJoinClause Is Nothing Then
                FromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                jc = _joinparameter.JoinConditions.Item(FromColumnName)
            Else
                jc = New JoinCondition(FromColumnName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        Public ReadOnly Property Num_mec() As JoinCondition
            Get
                If _Num_mec_J Is Nothing Then
                    _Num_mec_J = TearOff.Num_mec
                End If
                Return _Num_mec_J
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_mec() As JoinCondition
            Get
                If _EmpresaMe_mec_J Is Nothing Then
                    _EmpresaMe_mec_J = TearOff.EmpresaMe_mec
                End If
                Return _EmpresaMe_mec_J
            End Get
        End Property

        Public ReadOnly Property NumMe_mec() As JoinCondition
            Get
                If _NumMe_mec_J Is Nothing Then
                    _NumMe_mec_J = TearOff.NumMe_mec
                End If
                Return _NumMe_mec_J
            End Get
        End Property

        Public ReadOnly Property CodPesCondutor_mec() As JoinCondition
            Get
                If _CodPesCondutor_mec_J Is Nothing Then
                    _CodPesCondutor_mec_J = TearOff.CodPesCondutor_mec
                End If
                Return _CodPesCondutor_mec_J
            End Get
        End Property

        Private _Num_mec_J As JoinCondition = Nothing
        Private _EmpresaMe_mec_J As JoinCondition = Nothing
        Private _NumMe_mec_J As JoinCondition = Nothing
        Private _CodPesCondutor_mec_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create keyed by the ColumnNames constant. New conditions are tagged with the
            ''' table name "ManifestoEletronicoCondutores", and repeated reads return the stored
            ''' condition instead of adding a duplicate.
            ''' </summary>
            Public ReadOnly Property Num_mec() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_mec) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.Num_mec)
                    Else
                        jc = New JoinCondition(ColumnNames.Num_mec, Parameters.Num_mec, , , , , "ManifestoEletronicoCondutores")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_mec() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaMe_mec) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.EmpresaMe_mec)
                    Else
                        jc = New JoinCondition(ColumnNames.EmpresaMe_mec, Parameters.EmpresaMe_mec, , , , ,"ManifestoEletronicoCondutores")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumMe_mec() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumMe_mec) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.NumMe_mec)
                    Else
                        jc = New JoinCondition(ColumnNames.NumMe_mec, Parameters.NumMe_mec, , , , ,"ManifestoEletronicoCondutores")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CodPesCondutor_mec() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesCondutor_mec) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.CodPesCondutor_mec)
                    Else
                        jc = New JoinCondition(ColumnNames.CodPesCondutor_mec, Parameters.CodPesCondutor_mec, , , , ,"ManifestoEletronicoCondutores")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class

''' <summary>
''' The indexer builds a new JoinClause around an existing alias on each access, or returns Nothing
''' for an unknown alias. Two lookups share the JoinParameter but not the JoinClause caches.
''' </summary>
<ComVisible(False)> Public Class JoinsProxy
	Inherits ListJoinsParameter
	Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class
    ''' <summary>
    ''' Lazily filled by Where, Aggregate, Joins and ColumnNamesCOM. Each is created at most once
    ''' per entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    Private acb As ManifestoEletronicoCondutoresColumnNames
#End Region
End Class
