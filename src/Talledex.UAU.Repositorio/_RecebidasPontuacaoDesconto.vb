' Maps the RecebidasPontuacaoDesconto table onto a recordset entity. Typed and string properties
' read and write the current row's columns, and the load, insert, update and delete methods build
' SQL text against the table named in QuerySource. Nested classes build filters, aggregates and
' joins by registering parameter objects with the inherited Query, and cache one object per column
' until a reset clears them. AddNew, Insert, Alter and Delete take a
' RecebidasPontuacaoDescontoInfo object, check it, then hand it to the base entity, while
' GetInfoData copies the current row into a new info object. Num_rpd is both primary key and
' identity, so it is left out of inserted columns and read back from SCOPE_IDENTITY().
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized


''' <summary>
''' MustInherit, so only a derived class can be created. Row state, the recordset and Query all live
''' in the SqlClientEntity base. This class supplies the table-specific SQL, the column names and
''' the parameter definitions.
''' </summary>
Public MustInherit Class _RecebidasPontuacaoDesconto
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot to GetField together with the
    ''' column name, so the slot and the name string in each property must refer to the same column.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called, then holds the single instance that call
    ''' creates.
    ''' </summary>
    Private _columnNamesCOM As RecebidasPontuacaoDescontoColumnNames

    Public Sub New()
        ' QuerySource is the table name. LoadAll, LoadByPrimaryKey and the generated INSERT and
        ' DELETE text put it between brackets, and the where tear-offs pass it to Query, so it
        ' must be set before any of those run.
        Me.QuerySource = "RecebidasPontuacaoDesconto"
    End Sub

    Public Overrides Sub AddNew()
        ' Adds a blank row through the base with no validation. The overload that takes an info
        ' object, further down, checks the data first and may reuse an existing row instead of
        ' adding one.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' Reads every row and column of the table with a plain text command and no parameters, and
        ' returns whatever the base loader reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_rpd As Int64) As Boolean

        Dim paramList As ListDictionary = New ListDictionary()
        Dim wheres As String = ""

        paramList.Add(_RecebidasPontuacaoDesconto.Parameters.Num_rpd, Num_rpd)

        Dim sqlParameters As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' wheres is still empty here, so this text ends in "WHERE ". The key condition joins it
        ' only when wheres is appended in the LoadFromSql call below, which is why
        ' GetWherePrimaryKey has to run before that call.
        sqlParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wheres
        wheres = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlParameters + wheres, paramList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Lazily creates one RecebidasPontuacaoDescontoColumnNames for this entity. Repeated calls
    ''' return the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As RecebidasPontuacaoDescontoColumnNames
        If Me._columnNamesCOM Is Nothing Then
            Me._columnNamesCOM = New RecebidasPontuacaoDescontoColumnNames()
        End If
        Return Me._columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed accessors for the current row. Each one asks GetField for the column's Field and
    ''' converts through the helper that matches the SQL type in Parameters: BigInt to Int64,
    ''' SmallInt to Int16, Int to Integer, VarChar to String and TinyInt to Byte.
    ''' </summary>
    Public Overridable Property Num_rpd As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_rpd, "Num_rpd"))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.Num_rpd, "Num_rpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 covers -32768 to 32767, the same range as the SmallInt parameter for this column.
    ''' </summary>
    Public Overridable Property Empresa_rpd As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_rpd, "Empresa_rpd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_rpd, "Empresa_rpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumVend_rpd, NumParc_rpd and NumParcGer_rpd share the Integer and Int mapping and the same
    ''' GetInteger and SetInteger path.
    ''' </summary>
    Public Overridable Property NumVend_rpd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_rpd, "NumVend_rpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVend_rpd, "NumVend_rpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obra_rpd, ParcType_rpd and TipoRec_rpd are the string columns. Their parameters carry
    ''' lengths 5, 5 and 3, and they are the only columns ValidaDadosNotNull rejects when Nothing.
    ''' </summary>
    Public Overridable Property Obra_rpd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_rpd, "Obra_rpd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_rpd, "Obra_rpd"), Value)
        End Set
    End Property

    Public Overridable Property NumParc_rpd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_rpd, "NumParc_rpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_rpd, "NumParc_rpd"), Value)
        End Set
    End Property

    Public Overridable Property ParcType_rpd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ParcType_rpd, "ParcType_rpd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ParcType_rpd, "ParcType_rpd"), Value)
        End Set
    End Property

    Public Overridable Property TipoRec_rpd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoRec_rpd, "TipoRec_rpd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoRec_rpd, "TipoRec_rpd"), Value)
        End Set
    End Property

    Public Overridable Property NumParcGer_rpd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_rpd, "NumParcGer_rpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_rpd, "NumParcGer_rpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData treat GrupoDesconto_rpd as nullable. They test IsColumnNull before
    ''' copying this column, instead of copying the typed value as they do for the other columns.
    ''' </summary>
    Public Overridable Property GrupoDesconto_rpd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.GrupoDesconto_rpd, "GrupoDesconto_rpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.GrupoDesconto_rpd, "GrupoDesconto_rpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte covers 0 to 255, matching the TinyInt parameter defined for this column.
    ''' </summary>
    Public Overridable Property Recebimento_rpd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Recebimento_rpd, "Recebimento_rpd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Recebimento_rpd, "Recebimento_rpd"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String views of the columns. The getter returns String.Empty for a null column without
    ''' touching the typed value. The setter turns String.Empty into SetColumnNull and parses any
    ''' other text into the typed property. So assigning "" makes Num_rpd null, and reading it back
    ''' gives "".
    ''' </summary>
    Public Overridable Property s_Num_rpd As String
        Get
            If IsColumnNull("Num_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_rpd, "Num_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Num_rpd")
            Else
                ' Stores through the typed Num_rpd setter, so text and numeric assignment take the
                ' same GetField and SetLong path. What happens to text that is not a number
                ' depends on SetLongAsString.
                Num_rpd = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_rpd As String
        Get
            If IsColumnNull("Empresa_rpd") Then
                Return String.Empty
            End If
            ' Formatting of the Int16 value is done by GetShortAsString. Only the null check
            ' happens here.
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_rpd, "Empresa_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Empresa_rpd")
            Else
                ' A parsed value outside -32768 to 32767 cannot fit the Int16 property it is
                ' assigned to.
                Empresa_rpd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVend_rpd As String
        Get
            If IsColumnNull("NumVend_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVend_rpd, "NumVend_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumVend_rpd")
            Else
                NumVend_rpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the empty-text rule still holds: an empty Obra_rpd cannot be stored as an
    ''' empty string through this property, because it becomes a null column.
    ''' </summary>
    Public Overridable Property s_Obra_rpd As String
        Get
            If IsColumnNull("Obra_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_rpd, "Obra_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Obra_rpd")
            Else
                ' Non-empty text is passed through SetStringAsString and then stored by the typed
                ' Obra_rpd setter.
                Obra_rpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_rpd As String
        Get
            If IsColumnNull("NumParc_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_rpd, "NumParc_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumParc_rpd")
            Else
                NumParc_rpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ParcType_rpd As String
        Get
            If IsColumnNull("ParcType_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ParcType_rpd, "ParcType_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ParcType_rpd")
            Else
                ParcType_rpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule as s_Obra_rpd. Through this property a TipoRec_rpd of "" and a
    ''' null TipoRec_rpd cannot be told apart.
    ''' </summary>
    Public Overridable Property s_TipoRec_rpd As String
        Get
            If IsColumnNull("TipoRec_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoRec_rpd, "TipoRec_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoRec_rpd")
            Else
                TipoRec_rpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcGer_rpd As String
        Get
            If IsColumnNull("NumParcGer_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGer_rpd, "NumParcGer_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumParcGer_rpd")
            Else
                NumParcGer_rpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' GrupoDesconto_rpd is the column AddNew and GetInfoData treat as nullable, and this property
    ''' is the string route to set or clear that null.
    ''' </summary>
    Public Overridable Property s_GrupoDesconto_rpd As String
        Get
            If IsColumnNull("GrupoDesconto_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.GrupoDesconto_rpd, "GrupoDesconto_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("GrupoDesconto_rpd")
            Else
                GrupoDesconto_rpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Recebimento_rpd As String
        Get
            If IsColumnNull("Recebimento_rpd") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Recebimento_rpd, "Recebimento_rpd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Recebimento_rpd")
            Else
                ' The text is parsed by SetByteAsString and stored through the Byte property, so
                ' it has to fit 0 to 255.
                Recebimento_rpd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access and bound to this entity. It and the filters it registers stay in
    ''' place until WhereClauseReset is called.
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
    ''' Built lazily like Where. Aggregates registered through it stay on Query until
    ''' AggregateClauseReset flushes them.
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
    ''' Builds a parameterized INSERT. Its column list and placeholders come from the same parameter
    ''' collection that CreateParameters fills, and Num_rpd is skipped because it is the identity
    ''' column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim columns As New System.Text.StringBuilder()
        Dim values As New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' With the nine non-key parameters, columns becomes
        ' "[Empresa_rpd],[NumVend_rpd],...,[Recebimento_rpd]," and values becomes nine "?,"
        ' entries. ToString(0, Length - 1) below cuts off the trailing comma in each.
        For Each Parameter As UAUADODB.Parameter In cmd.Parameters
            If Parameter.Name <> _RecebidasPontuacaoDesconto.Parameters.Num_rpd.Name Then
                columns.Append("[")
                columns.Append(Parameter.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            End If
        Next

        Dim p = New UAUADODB.Parameter()
        ' Placeholders bind by position. The nine VALUES placeholders take the first nine
        ' parameters, and the final "?" in "SELECT ? = SCOPE_IDENTITY()" takes Num_rpd, which
        ' CreateParameters appends last. Marking Num_rpd as output carries the generated identity
        ' back through that parameter.
        cmd.Parameters(_RecebidasPontuacaoDesconto.Parameters.Num_rpd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' Both statements share one command text, so SCOPE_IDENTITY() reads the identity produced
        ' by this INSERT within the same scope.
        cmd.CommandText = System.String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
        New Object() {Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?"})

        Return cmd

    End Function


    ''' <summary>
    ''' The base GetSQLUpdate produces the UPDATE text from the full parameter collection. That
    ''' collection holds all ten columns, with Num_rpd as the last entry.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command


        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Binds only Num_rpd. The text is a declaration block for it, followed by a DELETE limited by
    ''' the base primary-key clause, the same shape LoadByPrimaryKey uses.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim columns As New System.Text.StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.Num_rpd)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order with Num_rpd last. GetInsertCommand relies
    ''' on that position to bind the SCOPE_IDENTITY() placeholder, so a new column has to be
    ''' inserted before Num_rpd in this list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.Empresa_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.NumVend_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.Obra_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.NumParc_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.ParcType_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.TipoRec_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.NumParcGer_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.GrupoDesconto_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.Recebimento_rpd)

        cmd.Parameters.Append(_RecebidasPontuacaoDesconto.Parameters.Num_rpd)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Num_rpd is the only key column. It is also the identity column below, which is why
        ' inserts leave it out and deletes bind only it.
        Return New String() {"Num_rpd"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_rpd"
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount moves to the last row. With 3 rows and Index 5, Rewind
        ' plus 2 MoveNext calls leaves the cursor on row 3.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0, any Index is at least 0. Rewind runs and this loop, from 0 to -2,
            ' does not execute.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Zero or a negative Index leaves the cursor on the first row after Rewind.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Index counts from zero: Index 2 runs MoveNext twice and lands on the third row.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each property builds its parameter on every read through CriaADODBAParameter, with no
    ''' caching. It passes the @-prefixed name, the SQL type and a size that is nonzero only for the
    ''' VarChar columns. GetInsertCommand and AddJoinCondition strip the @ to get back the column
    ''' name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_rpd As UAUADODB.Parameter
            Get
                ' GetInsertCommand compares each parameter name with this one to skip the identity
                ' column, so the name must stay "@Num_rpd", matching ColumnNames.Num_rpd.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_rpd", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_rpd As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_rpd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_rpd As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVend_rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_rpd As UAUADODB.Parameter
            Get
                ' Size 5 for this VarChar column. The numeric parameters pass 0 because their size
                ' follows from the type.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_rpd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_rpd As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParcType_rpd As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ParcType_rpd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRec_rpd As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoRec_rpd", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_rpd As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGer_rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoDesconto_rpd As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@GrupoDesconto_rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Recebimento_rpd As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Recebimento_rpd", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComClass exposes these instance properties to COM callers. Each one returns the matching
    ''' constant from ColumnNames, a class marked not visible to COM.
    ''' </summary>
    <ComClass()> _
    Public Class RecebidasPontuacaoDescontoColumnNames

        Public ReadOnly Property Num_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.Num_rpd
            End Get
        End Property

        Public ReadOnly Property Empresa_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.Empresa_rpd
            End Get
        End Property

        Public ReadOnly Property NumVend_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.NumVend_rpd
            End Get
        End Property

        Public ReadOnly Property Obra_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.Obra_rpd
            End Get
        End Property

        Public ReadOnly Property NumParc_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.NumParc_rpd
            End Get
        End Property

        Public ReadOnly Property ParcType_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.ParcType_rpd
            End Get
        End Property

        Public ReadOnly Property TipoRec_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.TipoRec_rpd
            End Get
        End Property

        Public ReadOnly Property NumParcGer_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.NumParcGer_rpd
            End Get
        End Property

        Public ReadOnly Property GrupoDesconto_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.GrupoDesconto_rpd
            End Get
        End Property

        Public ReadOnly Property Recebimento_rpd() As String
            Get
                Return _RecebidasPontuacaoDesconto.ColumnNames.Recebimento_rpd
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants used by the where, aggregate and join builders. Each must equal its
    ''' parameter name without the @ prefix.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_rpd As String = "Num_rpd"

        Public Const Empresa_rpd As String = "Empresa_rpd"

        Public Const NumVend_rpd As String = "NumVend_rpd"

        Public Const Obra_rpd As String = "Obra_rpd"

        Public Const NumParc_rpd As String = "NumParc_rpd"

        Public Const ParcType_rpd As String = "ParcType_rpd"

        Public Const TipoRec_rpd As String = "TipoRec_rpd"

        Public Const NumParcGer_rpd As String = "NumParcGer_rpd"

        Public Const GrupoDesconto_rpd As String = "GrupoDesconto_rpd"

        Public Const Recebimento_rpd As String = "Recebimento_rpd"

    End Class

#Region "MyFields"

    ' holds all the instances of our fields
    Private Class MyFields

        ''' <summary>
        ''' Each slot starts as Nothing and is passed to GetField by the matching typed property.
        ''' </summary>
        Public Property Num_rpd As UAUADODB.Field

        Public Property Empresa_rpd As UAUADODB.Field

        Public Property NumVend_rpd As UAUADODB.Field

        Public Property Obra_rpd As UAUADODB.Field

        Public Property NumParc_rpd As UAUADODB.Field

        Public Property ParcType_rpd As UAUADODB.Field

        Public Property TipoRec_rpd As UAUADODB.Field

        Public Property NumParcGer_rpd As UAUADODB.Field

        Public Property GrupoDesconto_rpd As UAUADODB.Field

        Public Property Recebimento_rpd As UAUADODB.Field

    End Class ' class fields
#End Region

#Region "WhereClause"

    ''' <summary>
    ''' Exposes one filter per column. Each column property keeps the first WhereParameter it gets
    ''' from TearOff, so reading Where.Num_rpd twice registers one condition. Reading
    ''' TearOff.Num_rpd directly registers a new condition every time, which allows several
    ''' conditions on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Private _Num_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _Empresa_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _NumVend_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _Obra_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _NumParc_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _ParcType_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _TipoRec_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _NumParcGer_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _GrupoDesconto_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _Recebimento_rpd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' TearOffWhereParameter also reads this field to reach Query and QuerySource.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The tear-off is created once per WhereClause and keeps a reference back to it.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The first read creates and registers the filter through TearOff. Later reads
                ' return the same object, which is the one already registered with Query.
                If _Num_rpd_W Is Nothing Then
                    _Num_rpd_W = TearOff.Num_rpd
                End If
                Return _Num_rpd_W
            End Get
        End Property

        Public ReadOnly Property Empresa_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_rpd_W Is Nothing Then
                    _Empresa_rpd_W = TearOff.Empresa_rpd
                End If
                Return _Empresa_rpd_W
            End Get
        End Property

        Public ReadOnly Property NumVend_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumVend_rpd_W Is Nothing Then
                    _NumVend_rpd_W = TearOff.NumVend_rpd
                End If
                Return _NumVend_rpd_W
            End Get
        End Property

        Public ReadOnly Property Obra_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Obra_rpd_W Is Nothing Then
                    _Obra_rpd_W = TearOff.Obra_rpd
                End If
                Return _Obra_rpd_W
            End Get
        End Property

        Public ReadOnly Property NumParc_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumParc_rpd_W Is Nothing Then
                    _NumParc_rpd_W = TearOff.NumParc_rpd
                End If
                Return _NumParc_rpd_W
            End Get
        End Property

        Public ReadOnly Property ParcType_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ParcType_rpd_W Is Nothing Then
                    _ParcType_rpd_W = TearOff.ParcType_rpd
                End If
                Return _ParcType_rpd_W
            End Get
        End Property

        Public ReadOnly Property TipoRec_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoRec_rpd_W Is Nothing Then
                    _TipoRec_rpd_W = TearOff.TipoRec_rpd
                End If
                Return _TipoRec_rpd_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumParcGer_rpd_W Is Nothing Then
                    _NumParcGer_rpd_W = TearOff.NumParcGer_rpd
                End If
                Return _NumParcGer_rpd_W
            End Get
        End Property

        Public ReadOnly Property GrupoDesconto_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _GrupoDesconto_rpd_W Is Nothing Then
                    _GrupoDesconto_rpd_W = TearOff.GrupoDesconto_rpd
                End If
                Return _GrupoDesconto_rpd_W
            End Get
        End Property

        Public ReadOnly Property Recebimento_rpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Recebimento_rpd_W Is Nothing Then
                    _Recebimento_rpd_W = TearOff.Recebimento_rpd
                End If
                Return _Recebimento_rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached filter and empties the where list on Query. Both steps are needed:
        ''' clearing only the cache would leave old conditions on Query, and flushing only Query
        ''' would leave the properties returning objects that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_rpd_W = Nothing

            _Empresa_rpd_W = Nothing

            _NumVend_rpd_W = Nothing

            _Obra_rpd_W = Nothing

            _NumParc_rpd_W = Nothing

            _ParcType_rpd_W = Nothing

            _TipoRec_rpd_W = Nothing

            _NumParcGer_rpd_W = Nothing

            _GrupoDesconto_rpd_W = Nothing

            _Recebimento_rpd_W = Nothing

            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Each property creates a WhereParameter from the column name, the column's parameter and
        ''' the Equal operand, registers it with the entity's Query under QuerySource, and returns
        ''' it without caching.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_rpd, _RecebidasPontuacaoDesconto.Parameters.Num_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Empresa_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_rpd, _RecebidasPontuacaoDesconto.Parameters.Empresa_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumVend_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVend_rpd, _RecebidasPontuacaoDesconto.Parameters.NumVend_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Obra_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_rpd, _RecebidasPontuacaoDesconto.Parameters.Obra_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumParc_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParc_rpd, _RecebidasPontuacaoDesconto.Parameters.NumParc_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ParcType_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ParcType_rpd, _RecebidasPontuacaoDesconto.Parameters.ParcType_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoRec_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoRec_rpd, _RecebidasPontuacaoDesconto.Parameters.TipoRec_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumParcGer_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParcGer_rpd, _RecebidasPontuacaoDesconto.Parameters.NumParcGer_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property GrupoDesconto_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.GrupoDesconto_rpd, _RecebidasPontuacaoDesconto.Parameters.GrupoDesconto_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Recebimento_rpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Recebimento_rpd, _RecebidasPontuacaoDesconto.Parameters.Recebimento_rpd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching scheme as WhereClause, but it produces aggregate parameters, and these are
    ''' registered without the QuerySource argument.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Private _Num_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _Empresa_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _NumVend_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _Obra_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _NumParc_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _ParcType_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _TipoRec_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _NumParcGer_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _GrupoDesconto_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _Recebimento_rpd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity

        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Created once per AggregateClause and given this clause so it can reach the entity's
        ''' Query.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Num_rpd_W Is Nothing Then
                    ' The first read registers an aggregate for Num_rpd. Later reads return that
                    ' same registered object.
                    _Num_rpd_W = TearOff.Num_rpd
                End If
                Return _Num_rpd_W
            End Get
        End Property

        Public ReadOnly Property Empresa_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Empresa_rpd_W Is Nothing Then
                    _Empresa_rpd_W = TearOff.Empresa_rpd
                End If
                Return _Empresa_rpd_W
            End Get
        End Property

        Public ReadOnly Property NumVend_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumVend_rpd_W Is Nothing Then
                    _NumVend_rpd_W = TearOff.NumVend_rpd
                End If
                Return _NumVend_rpd_W
            End Get
        End Property

        Public ReadOnly Property Obra_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Obra_rpd_W Is Nothing Then
                    _Obra_rpd_W = TearOff.Obra_rpd
                End If
                Return _Obra_rpd_W
            End Get
        End Property

        Public ReadOnly Property NumParc_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumParc_rpd_W Is Nothing Then
                    _NumParc_rpd_W = TearOff.NumParc_rpd
                End If
                Return _NumParc_rpd_W
            End Get
        End Property

        Public ReadOnly Property ParcType_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ParcType_rpd_W Is Nothing Then
                    _ParcType_rpd_W = TearOff.ParcType_rpd
                End If
                Return _ParcType_rpd_W
            End Get
        End Property

        Public ReadOnly Property TipoRec_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TipoRec_rpd_W Is Nothing Then
                    _TipoRec_rpd_W = TearOff.TipoRec_rpd
                End If
                Return _TipoRec_rpd_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumParcGer_rpd_W Is Nothing Then
                    _NumParcGer_rpd_W = TearOff.NumParcGer_rpd
                End If
                Return _NumParcGer_rpd_W
            End Get
        End Property

        Public ReadOnly Property GrupoDesconto_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _GrupoDesconto_rpd_W Is Nothing Then
                    _GrupoDesconto_rpd_W = TearOff.GrupoDesconto_rpd
                End If
                Return _GrupoDesconto_rpd_W
            End Get
        End Property

        Public ReadOnly Property Recebimento_rpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Recebimento_rpd_W Is Nothing Then
                    _Recebimento_rpd_W = TearOff.Recebimento_rpd
                End If
                Return _Recebimento_rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the per-column cache and flushes the aggregates held by Query. Like
        ''' WhereClauseReset, it must do both so the cache and Query stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_rpd_W = Nothing
            _Empresa_rpd_W = Nothing
            _NumVend_rpd_W = Nothing
            _Obra_rpd_W = Nothing
            _NumParc_rpd_W = Nothing
            _ParcType_rpd_W = Nothing
            _TipoRec_rpd_W = Nothing
            _NumParcGer_rpd_W = Nothing
            _GrupoDesconto_rpd_W = Nothing
            _Recebimento_rpd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Each property creates an AggregateParameter for its column, adds it to the entity's
        ''' Query and returns it. Every read adds another one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Private _clause As AggregateClause

            Public ReadOnly Property Num_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_rpd, _RecebidasPontuacaoDesconto.Parameters.Num_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Empresa_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_rpd, _RecebidasPontuacaoDesconto.Parameters.Empresa_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumVend_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumVend_rpd, _RecebidasPontuacaoDesconto.Parameters.NumVend_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Obra_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_rpd, _RecebidasPontuacaoDesconto.Parameters.Obra_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumParc_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumParc_rpd, _RecebidasPontuacaoDesconto.Parameters.NumParc_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property ParcType_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ParcType_rpd, _RecebidasPontuacaoDesconto.Parameters.ParcType_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property TipoRec_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoRec_rpd, _RecebidasPontuacaoDesconto.Parameters.TipoRec_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumParcGer_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumParcGer_rpd, _RecebidasPontuacaoDesconto.Parameters.NumParcGer_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property GrupoDesconto_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.GrupoDesconto_rpd, _RecebidasPontuacaoDesconto.Parameters.GrupoDesconto_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Recebimento_rpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Recebimento_rpd, _RecebidasPontuacaoDesconto.Parameters.Recebimento_rpd)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

        End Class

    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Result columns and join conditions are stored
    ''' on that JoinParameter, and this wrapper only caches the condition objects per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built on the JoinParameter itself, not on this wrapper, so
                    ' it reads and writes the same JoinConditions dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column from the joined table to the result set, through the wrapped
            ' JoinParameter.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' Empties the condition dictionary and clears every cached condition. Without the
            ' cache reset, the column properties would keep returning conditions that are no
            ' longer in the dictionary.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_rpd_J = Nothing
            Me._Empresa_rpd_J = Nothing
            Me._NumVend_rpd_J = Nothing
            Me._Obra_rpd_J = Nothing
            Me._NumParc_rpd_J = Nothing
            Me._ParcType_rpd_J = Nothing
            Me._TipoRec_rpd_J = Nothing
            Me._NumParcGer_rpd_J = Nothing
            Me._GrupoDesconto_rpd_J = Nothing
            Me._Recebimento_rpd_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column and creates it only when its key is missing. The key
        ''' is the bare column name when FromJoinClause is Nothing, or "[alias].[column]" using the
        ''' other clause's alias. For Parameters.Obra_rpd and alias R2 the keys are "Obra_rpd" and
        ''' "[R2].[Obra_rpd]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _RecebidasPontuacaoDesconto.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim fromComplete As String

            If FromJoinClause Is Nothing Then
                fromComplete = ColumnParameter.Name.Replace("@", "")
            Else
                fromComplete = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim joincond As Talledex.UAU.DAL.JoinCondition

            ' Operand is used only when a condition is created; an existing one comes back
            ' unchanged. With a Nothing FromJoinClause the key matches the one the tear-off
            ' properties use, so AddJoinCondition(Nothing, Parameters.Num_rpd) and Num_rpd return
            ' the same stored condition, whichever ran first.
            If Not Me._joinparameter.JoinConditions.ContainsKey(fromComplete) Then
                joincond = New Talledex.UAU.DAL.JoinCondition(fromComplete, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincond)
            Else
                joincond = Me._joinparameter.JoinConditions.Item(fromComplete)
            End If

            Return joincond
        End Function



        ''' <summary>
        ''' Per-column caches filled by the properties below and cleared by ClearJoinConditions.
        ''' </summary>
        Private _Num_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _Empresa_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _NumVend_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _Obra_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _NumParc_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _ParcType_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _TipoRec_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _NumParcGer_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _GrupoDesconto_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _Recebimento_rpd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property Num_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_rpd_J Is Nothing Then
                    ' The first read gets the condition from TearOff, which looks it up or creates
                    ' it. Later reads return the cached object.
                    _Num_rpd_J = TearOff.Num_rpd
                End If
                Return _Num_rpd_J
            End Get
        End Property

        Public ReadOnly Property Empresa_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_rpd_J Is Nothing Then
                    _Empresa_rpd_J = TearOff.Empresa_rpd
                End If
                Return _Empresa_rpd_J
            End Get
        End Property

        Public ReadOnly Property NumVend_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumVend_rpd_J Is Nothing Then
                    _NumVend_rpd_J = TearOff.NumVend_rpd
                End If
                Return _NumVend_rpd_J
            End Get
        End Property

        Public ReadOnly Property Obra_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obra_rpd_J Is Nothing Then
                    _Obra_rpd_J = TearOff.Obra_rpd
                End If
                Return _Obra_rpd_J
            End Get
        End Property

        Public ReadOnly Property NumParc_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumParc_rpd_J Is Nothing Then
                    _NumParc_rpd_J = TearOff.NumParc_rpd
                End If
                Return _NumParc_rpd_J
            End Get
        End Property

        Public ReadOnly Property ParcType_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ParcType_rpd_J Is Nothing Then
                    _ParcType_rpd_J = TearOff.ParcType_rpd
                End If
                Return _ParcType_rpd_J
            End Get
        End Property

        Public ReadOnly Property TipoRec_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoRec_rpd_J Is Nothing Then
                    _TipoRec_rpd_J = TearOff.TipoRec_rpd
                End If
                Return _TipoRec_rpd_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumParcGer_rpd_J Is Nothing Then
                    _NumParcGer_rpd_J = TearOff.NumParcGer_rpd
                End If
                Return _NumParcGer_rpd_J
            End Get
        End Property

        Public ReadOnly Property GrupoDesconto_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _GrupoDesconto_rpd_J Is Nothing Then
                    _GrupoDesconto_rpd_J = TearOff.GrupoDesconto_rpd
                End If
                Return _GrupoDesconto_rpd_J
            End Get
        End Property

        Public ReadOnly Property Recebimento_rpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Recebimento_rpd_J Is Nothing Then
                    _Recebimento_rpd_J = TearOff.Recebimento_rpd
                End If
                Return _Recebimento_rpd_J
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these first look up the column name in
        ''' JoinConditions and create a condition only when it is missing, so repeated reads never
        ''' add duplicates. New conditions use the Equal operand and pass the table name as their
        ''' last argument.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Private _clause As Talledex.UAU.DAL.JoinParameter

            Public ReadOnly Property Num_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    ' The key is the bare column name, the same key AddJoinCondition uses when it
                    ' is given no FromJoinClause.
                    If Not Me._clause.JoinConditions.ContainsKey("Num_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("Num_rpd", _RecebidasPontuacaoDesconto.Parameters.Num_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("Num_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property Empresa_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("Empresa_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("Empresa_rpd", _RecebidasPontuacaoDesconto.Parameters.Empresa_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("Empresa_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property NumVend_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("NumVend_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("NumVend_rpd", _RecebidasPontuacaoDesconto.Parameters.NumVend_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("NumVend_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property Obra_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("Obra_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("Obra_rpd", _RecebidasPontuacaoDesconto.Parameters.Obra_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("Obra_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property NumParc_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("NumParc_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("NumParc_rpd", _RecebidasPontuacaoDesconto.Parameters.NumParc_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("NumParc_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property ParcType_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("ParcType_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("ParcType_rpd", _RecebidasPontuacaoDesconto.Parameters.ParcType_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("ParcType_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property TipoRec_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("TipoRec_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("TipoRec_rpd", _RecebidasPontuacaoDesconto.Parameters.TipoRec_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("TipoRec_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property NumParcGer_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("NumParcGer_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("NumParcGer_rpd", _RecebidasPontuacaoDesconto.Parameters.NumParcGer_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("NumParcGer_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property GrupoDesconto_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("GrupoDesconto_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("GrupoDesconto_rpd", _RecebidasPontuacaoDesconto.Parameters.GrupoDesconto_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("GrupoDesconto_rpd")
                    End If

                    Return joincond
                End Get
            End Property

            Public ReadOnly Property Recebimento_rpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincond As Talledex.UAU.DAL.JoinCondition

                    If Not Me._clause.JoinConditions.ContainsKey("Recebimento_rpd") Then
                        joincond = New Talledex.UAU.DAL.JoinCondition("Recebimento_rpd", _RecebidasPontuacaoDesconto.Parameters.Recebimento_rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoDesconto")
                        Me._clause.AddJoinCondition(joincond)
                    Else
                        joincond = Me._clause.JoinConditions.Item("Recebimento_rpd")
                    End If

                    Return joincond
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Typed view over the base list of join parameters. Lookups by alias return JoinClause
    ''' wrappers.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an unknown alias. A known alias gets a new JoinClause around its
        ''' stored JoinParameter on every read, so per-column caches are not kept between lookups.
        ''' The conditions themselves stay in the JoinParameter and are found again by key.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

#End Region

#Region "Joins"

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first access and registered with Query through SetJoins, so SetJoins runs only
    ''' once per entity. Later reads return the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


#End Region

#Region "ValidaDados"

    ''' <summary>
    ''' Runs the checks that AddNew, Insert and Alter apply before any data reaches the row or the
    ''' base entity; it calls only the not-null check. The catch with a bare Throw rethrows the same
    ''' exception with its stack trace unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRecebidasPontuacaoDescontoInfo As RecebidasPontuacaoDescontoInfo)

        ' Observação: Estrutura padrão da UAU para checagens e validações.
        ' As "checagens" também são chamadas de "Restrições".

        Try
            ValidaDadosNotNull(objRecebidasPontuacaoDescontoInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_rpd As Int64)

        ' Observação: Estrutura padrão da UAU para checagens e validações.
        ' As "checagens" também são chamadas de "Restrições".

    End Sub

    ''' <summary>
    ''' Checks only the three string columns, since the numeric properties of the info object are
    ''' value types and cannot be Nothing. An empty string passes; only Nothing is rejected.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRecebidasPontuacaoDescontoInfo As RecebidasPontuacaoDescontoInfo)

        Dim ColunasNull As String = ""

        Try


            If objRecebidasPontuacaoDescontoInfo.Obra_rpd Is Nothing Then

                ColunasNull += "Obra_rpd,"

            End If

            If objRecebidasPontuacaoDescontoInfo.ParcType_rpd Is Nothing Then

                ColunasNull += "ParcType_rpd,"

            End If

            If objRecebidasPontuacaoDescontoInfo.TipoRec_rpd Is Nothing Then

                ColunasNull += "TipoRec_rpd,"

            End If

            ' Missing names collect with trailing commas, so an info with both Obra_rpd and
            ' TipoRec_rpd set to Nothing raises ExceptionValoresInvalidos carrying
            ' "Obra_rpd,TipoRec_rpd,". All missing columns are reported in one exception rather
            ' than stopping at the first.
            If ColunasNull <> "" Then

                Throw New ExceptionValoresInvalidos("", ColunasNull)

            End If

        Catch exc As Exception

            Throw

        End Try
    End Sub

#End Region

#Region "AddNew"

    ''' <summary>
    ''' Validates, chooses the row to write into, then copies every column except Num_rpd from the
    ''' info object, leaving the identity value to the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRecebidasPontuacaoDescontoInfo As RecebidasPontuacaoDescontoInfo)
        Try

            ValidaDados(objRecebidasPontuacaoDescontoInfo)

            'Caso Não tenha cadastro não fazer Find
            If Me.RowCount <> 0 Then
                'Verificar se já não existe o cadastro, caso exista não sobrepor

                Me.FindByPrimaryKey(objRecebidasPontuacaoDescontoInfo)

                ' When the key is not found, a new row is appended. When it is found, no row is
                ' added and the assignments below write into the row FindByPrimaryKey positioned
                ' on.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                ' With no rows loaded there is nothing to search, so a row is always added.
                MyBase.AddNew()
            End If

            Empresa_rpd = objRecebidasPontuacaoDescontoInfo.Empresa_rpd
            NumVend_rpd = objRecebidasPontuacaoDescontoInfo.NumVend_rpd
            Obra_rpd = objRecebidasPontuacaoDescontoInfo.Obra_rpd
            NumParc_rpd = objRecebidasPontuacaoDescontoInfo.NumParc_rpd
            ParcType_rpd = objRecebidasPontuacaoDescontoInfo.ParcType_rpd
            TipoRec_rpd = objRecebidasPontuacaoDescontoInfo.TipoRec_rpd
            NumParcGer_rpd = objRecebidasPontuacaoDescontoInfo.NumParcGer_rpd
            ' A null GrupoDesconto_rpd in the info is copied as a null column instead of assigning
            ' the typed value.
            If objRecebidasPontuacaoDescontoInfo.IsColumnNull(objRecebidasPontuacaoDescontoInfo.ColumnNames().GrupoDesconto_rpd) Then
                Me.SetColumnNull(objRecebidasPontuacaoDescontoInfo.ColumnNames().GrupoDesconto_rpd)
            Else
                GrupoDesconto_rpd = objRecebidasPontuacaoDescontoInfo.GrupoDesconto_rpd
            End If
            Recebimento_rpd = objRecebidasPontuacaoDescontoInfo.Recebimento_rpd
        Catch exc As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "Insert"

    ''' <summary>
    ''' Validates, passes the info to the base insert, then returns Num_rpd read from the info
    ''' object and converted with CInt. CInt raises OverflowException when that Int64 lies outside
    ''' Integer range, for example at 2147483648.
    ''' </summary>
    Public Function Insert(ByVal objRecebidasPontuacaoDescontoInfo As RecebidasPontuacaoDescontoInfo) As Integer

        Try

            ValidaDados(objRecebidasPontuacaoDescontoInfo)

            MyBase.Insert(objRecebidasPontuacaoDescontoInfo)

            Insert = CInt(objRecebidasPontuacaoDescontoInfo.Num_rpd)

        Catch exc As Exception

            Throw

        End Try

    End Function

#End Region

#Region "Alter"
    ''' <summary>
    ''' Validates the info object, then passes it to the base update, which uses the UPDATE command
    ''' built by GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(ByVal objRecebidasPontuacaoDescontoInfo As RecebidasPontuacaoDescontoInfo)
        Try

            ValidaDados(objRecebidasPontuacaoDescontoInfo)

            MyBase.Alter(objRecebidasPontuacaoDescontoInfo)

        Catch exc As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "Delete"

    ''' <summary>
    ''' Builds an info object that carries only the key and hands it to the overload below. The
    ''' other columns keep their defaults, because only Num_rpd identifies the row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_rpd As Int64)
        Try

            ValidaDELETE(Num_rpd)

            Dim objRecebidasPontuacaoDescontoInfo As RecebidasPontuacaoDescontoInfo = New RecebidasPontuacaoDescontoInfo()

            objRecebidasPontuacaoDescontoInfo.Num_rpd = Num_rpd

            Delete(objRecebidasPontuacaoDescontoInfo)

        Catch exc As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base entity, then removes the same key from the loaded recordset so the
    ''' rows in memory match the table. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are
    ''' called around the local search, which moves the current row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRecebidasPontuacaoDescontoInfo As RecebidasPontuacaoDescontoInfo)

        Dim objRecebidasPontuacaoDesconto As RecebidasPontuacaoDesconto = New RecebidasPontuacaoDesconto()

        Try

            ValidaDELETE(objRecebidasPontuacaoDescontoInfo.Num_rpd)

            MyBase.Delete(objRecebidasPontuacaoDescontoInfo)

            ' An empty recordset has nothing to remove locally, so only the base delete runs.
            If Me.RowCount <> 0 Then

                Me.ArmazenarPosicaoEFiltro()

                Dim objRecebidasPontuacaoDescontoDELETE As RecebidasPontuacaoDescontoInfo = New RecebidasPontuacaoDescontoInfo()

                ' A separate info holding only the key makes FindByPrimaryKey match on Num_rpd
                ' alone.
                objRecebidasPontuacaoDescontoDELETE.Num_rpd = objRecebidasPontuacaoDescontoInfo.Num_rpd

                Me.FindByPrimaryKey(objRecebidasPontuacaoDescontoDELETE)

                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row of the view, then accepts that single change.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch exc As Exception

            Throw

        End Try
    End Sub
#End Region

#Region "GetInfoData"

    ''' <summary>
    ''' Copies the current row of the default view into a new info object. It is the reverse of
    ''' AddNew, and Num_rpd is included.
    ''' </summary>
    Public Function GetInfoData() As RecebidasPontuacaoDescontoInfo

        Dim objRecebidasPontuacaoDescontoInfo As RecebidasPontuacaoDescontoInfo = New RecebidasPontuacaoDescontoInfo()

        ' The copy is skipped when the view is at BOF or EOF, that is, when there is no current
        ' row. In that case the info object keeps its initial values.
        If Not Me.DefaultView.EOF And Not Me.DefaultView.BOF Then


            ' Because Num_rpd is copied here, unlike in AddNew, the result can be passed back to
            ' Alter or Delete to target this same row.
            objRecebidasPontuacaoDescontoInfo.Num_rpd = Num_rpd

            objRecebidasPontuacaoDescontoInfo.Empresa_rpd = Empresa_rpd

            objRecebidasPontuacaoDescontoInfo.NumVend_rpd = NumVend_rpd

            objRecebidasPontuacaoDescontoInfo.Obra_rpd = Obra_rpd

            objRecebidasPontuacaoDescontoInfo.NumParc_rpd = NumParc_rpd

            objRecebidasPontuacaoDescontoInfo.ParcType_rpd = ParcType_rpd

            objRecebidasPontuacaoDescontoInfo.TipoRec_rpd = TipoRec_rpd

            objRecebidasPontuacaoDescontoInfo.NumParcGer_rpd = NumParcGer_rpd
            ' When GrupoDesconto_rpd is null, the info object keeps its default for that field.
            If Not IsColumnNull("GrupoDesconto_rpd") Then
                objRecebidasPontuacaoDescontoInfo.GrupoDesconto_rpd = GrupoDesconto_rpd
            End If

            objRecebidasPontuacaoDescontoInfo.Recebimento_rpd = Recebimento_rpd


        End If

        ' The result is returned by assigning to the function name. With no current row it is the
        ' info object with its initial values.
        GetInfoData = objRecebidasPontuacaoDescontoInfo

    End Function
#End Region

End Class
