' Maps the ManifestoEletronicoValePedagio table onto an ADO-backed entity. Typed and string
' properties read and write the columns of the current row, the Load methods fill the rows from
' SQL, and the Get*Command overrides build the INSERT, UPDATE and DELETE commands that the base
' class runs. Num_mevp is both the primary key and the identity column, so an insert leaves it out
' of the column list and reads it back through an output parameter bound to SCOPE_IDENTITY().
' Where, Aggregate and Joins hand out nested clause objects that register their parameters with
' the entity's Query. The Info-based AddNew, Insert, Alter, Delete and GetInfoData move data
' between a ManifestoEletronicoValePedagioInfo object and the loaded rows, after checking that the
' two required text columns are not null.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Runtime.InteropServices
''' <summary>
''' MustInherit, so it is used through a derived class. Every column accessor goes through the base
''' SqlClientEntity, which holds the rows and the current position; this class only supplies names,
''' types, SQL text and the mapping to the Info object.
''' </summary>
Public MustInherit Class _ManifestoEletronicoValePedagio
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Per-instance cache of Field slots, one per column, handed to the base GetField by every
    ''' typed property so that each column is looked up through the same slot.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Constructor"
    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the three command
        ' builders and the where-parameter registration, so it has to be set before any of them
        ' run.
        Me.QuerySource = "ManifestoEletronicoValePedagio"
    End Sub
#End Region

    ''' <summary>
    ''' Adds nothing to the base behaviour; the Info-based overload below is the one that also fills
    ''' the columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row and column of the table with no filter and returns whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

#Region "Load Methods"

    ''' <summary>
    ''' Loads the row whose Num_mevp equals the argument. The key goes into a name-to-value
    ''' dictionary, CriaDeclaracaoParametros turns that dictionary into a text prefix, and
    ''' LoadFromSql receives the prefix, the SELECT, the base class's primary-key condition and the
    ''' same dictionary. The Boolean is whatever LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
             ByVal Num_mevp As Int32) As Boolean
        Dim parametersNames As New ListDictionary

        Dim WherePrimaryKey$ = ""

        ' The dictionary key is the Parameter object built by the nested Parameters class, and the
        ' value is the caller's key. The same dictionary is handed to LoadFromSql, so the
        ' declaration prefix and the executed values come from one source.
        parametersNames.Add(_ManifestoEletronicoValePedagio.Parameters.Num_mevp, Num_mevp)

        Dim DeclaracaoParametros As String = CriaDeclaracaoParametros(parametersNames)

        ' WherePrimaryKey is still empty at this point, so this line only ends the statement with
        ' "WHERE ". The condition itself is appended when the string is passed to LoadFromSql
        ' below.
        DeclaracaoParametros += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WherePrimaryKey

        ' Read after the SELECT text is built. The concatenation in the LoadFromSql call, not the
        ' one above, is what places the key condition after "WHERE ".
        WherePrimaryKey = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(DeclaracaoParametros + WherePrimaryKey, parametersNames)

    End Function

    ''' <summary>
    ''' Lazily created by ColumnNamesCOM and then reused for the life of the entity.
    ''' </summary>
    Private aci As ManifestoEletronicoValePedagioColumnNames

    ''' <summary>
    ''' Gives COM callers an instance whose properties return the column names, since the Const
    ''' fields of ColumnNames are not reachable through COM. The first call creates the object and
    ''' later calls return the same one.
    ''' </summary>
    Public Function ColumnNamesCOM() As ManifestoEletronicoValePedagioColumnNames

        If (aci Is Nothing) Then
            aci = New ManifestoEletronicoValePedagioColumnNames()
        End If

        Return aci

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Each typed property passes the column's cached Field slot and its name to GetField, then
    ''' converts the result with the matching typed helper. The setter writes through the same pair,
    ''' so reads and writes always address the same column of the current row.
    ''' </summary>
    Public Overridable Property Num_mevp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_mevp, ColumnNames.Num_mevp))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_mevp, ColumnNames.Num_mevp), value)
        End Set
    End Property

    ''' <summary>
    ''' Short maps to the SmallInt parameter declared for this column; a value outside the Int16
    ''' range cannot be assigned here at all.
    ''' </summary>
    Public Overridable Property EmpresaMe_mevp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaMe_mevp, ColumnNames.EmpresaMe_mevp))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaMe_mevp, ColumnNames.EmpresaMe_mevp), value)
        End Set
    End Property

    Public Overridable Property NumMe_mevp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMe_mevp, ColumnNames.NumMe_mevp))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumMe_mevp, ColumnNames.NumMe_mevp), value)
        End Set
    End Property

    ''' <summary>
    ''' Plain string column; the matching parameter is VarChar 14. Nothing here trims or checks the
    ''' length, so any limit is applied further down, if at all.
    ''' </summary>
    Public Overridable Property CNPJForn_mevp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CNPJForn_mevp, ColumnNames.CNPJForn_mevp))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CNPJForn_mevp, ColumnNames.CNPJForn_mevp), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte maps to the TinyInt parameter, so only 0 to 255 can be stored through this property.
    ''' </summary>
    Public Overridable Property TipoDocPagador_mevp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoDocPagador_mevp, ColumnNames.TipoDocPagador_mevp))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoDocPagador_mevp, ColumnNames.TipoDocPagador_mevp), value)
        End Set
    End Property

    Public Overridable Property DocumentoPagador_mevp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.DocumentoPagador_mevp, ColumnNames.DocumentoPagador_mevp))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.DocumentoPagador_mevp, ColumnNames.DocumentoPagador_mevp), value)
        End Set
    End Property

    Public Overridable Property NumeroComprovante_mevp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumeroComprovante_mevp, ColumnNames.NumeroComprovante_mevp))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumeroComprovante_mevp, ColumnNames.NumeroComprovante_mevp), value)
        End Set
    End Property

    Public Overridable Property TipoValePedagio_mevp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoValePedagio_mevp, ColumnNames.TipoValePedagio_mevp))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoValePedagio_mevp, ColumnNames.TipoValePedagio_mevp), value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double here, while the matching parameter is built from ADO's adDouble type with
    ''' the extra arguments 18 and 2.
    ''' </summary>
    Public Overridable Property ValorValePedagio_mevp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorValePedagio_mevp, ColumnNames.ValorValePedagio_mevp))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorValePedagio_mevp, ColumnNames.ValorValePedagio_mevp), value)
        End Set
    End Property


    ''' <summary>
    ''' String form of the column, meant for text-bound callers. A null column reads as String.Empty
    ''' instead of failing the typed conversion; any other value goes through GetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Num_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_mevp, ColumnNames.Num_mevp))
        End Get

        Set(ByVal value As String)
            ' An empty string is the only input that writes SQL null. Any other text is parsed by
            ' SetIntegerAsString and assigned through the typed property, so "42" stores 42, and
            ' text that does not parse fails in that helper.
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.Num_mevp)
            Else
                Num_mevp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rules as s_Num_mevp, converting through the Short helpers.
    ''' </summary>
    Public Overridable Property s_EmpresaMe_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaMe_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaMe_mevp, ColumnNames.EmpresaMe_mevp))
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.EmpresaMe_mevp)
            Else
                EmpresaMe_mevp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMe_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMe_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMe_mevp, ColumnNames.NumMe_mevp))
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.NumMe_mevp)
            Else
                NumMe_mevp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the empty string cannot be stored through this property, because the
    ''' setter turns "" into null; assign the typed property to store an empty value.
    ''' </summary>
    Public Overridable Property s_CNPJForn_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.CNPJForn_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CNPJForn_mevp, ColumnNames.CNPJForn_mevp))
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.CNPJForn_mevp)
            Else
                CNPJForn_mevp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoDocPagador_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoDocPagador_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoDocPagador_mevp, ColumnNames.TipoDocPagador_mevp))
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.TipoDocPagador_mevp)
            Else
                TipoDocPagador_mevp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DocumentoPagador_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.DocumentoPagador_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DocumentoPagador_mevp, ColumnNames.DocumentoPagador_mevp))
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.DocumentoPagador_mevp)
            Else
                DocumentoPagador_mevp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumeroComprovante_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumeroComprovante_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumeroComprovante_mevp, ColumnNames.NumeroComprovante_mevp))
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.NumeroComprovante_mevp)
            Else
                NumeroComprovante_mevp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoValePedagio_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoValePedagio_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoValePedagio_mevp, ColumnNames.TipoValePedagio_mevp))
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.TipoValePedagio_mevp)
            Else
                TipoValePedagio_mevp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the Double column. "12.5" is parsed by SetDoubleAsString and stored as
    ''' 12.5, while "" sets the column to null.
    ''' </summary>
    Public Overridable Property s_ValorValePedagio_mevp As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorValePedagio_mevp) Then
                Return String.Empty
            End If

            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorValePedagio_mevp, ColumnNames.ValorValePedagio_mevp))
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Me.SetColumnNull(ColumnNames.ValorValePedagio_mevp)
            Else
                ValorValePedagio_mevp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and reused, so every column condition added through it lands in this
    ''' entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until the Where property first runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily created like Where. Its parameters go to the Query's aggregate list rather than the
    ''' where list.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds the parameterised INSERT that also returns the new identity. The text uses positional
    ''' "?" markers, so the order in which CreateParameters appends parameters decides which value
    ''' fills which column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass
        Dim Campos As New StringBuilder
        Dim Valores As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Appends all nine parameters, with Num_mevp last. The loop below skips the key, so the
        ' column list and the VALUES list follow the remaining eight in the same order.
        CreateParameters(cmd)


        Dim Parametro As UAUADODB.Parameter
        ' With the eight non-key parameters, Campos ends as
        ' "[EmpresaMe_mevp],[NumMe_mevp],...,[ValorValePedagio_mevp]," and Valores as
        ' "?,?,?,?,?,?,?,?,". The "@" is removed because parameter names carry it and column names
        ' do not.
        For Each Parametro In cmd.Parameters
            If Parametro.Name <> Parameters.Num_mevp.Name Then
                Campos.Append("[" & Parametro.Name.Replace("@", "") & "],")
                Valores.Append("?,")
            End If
        Next

        ' Num_mevp is switched to output so that the value assigned by SCOPE_IDENTITY() in the
        ' trailing SELECT is returned through this parameter after execution.
        cmd.Parameters(Parameters.Num_mevp.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' The Substring calls drop the trailing comma of each list. The last "?" in SELECT ? =
        ' SCOPE_IDENTITY() is the ninth marker and binds to Num_mevp because it is the ninth
        ' parameter. Moving Num_mevp away from the end would bind a data value to that marker
        ' instead.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                        " SELECT {3} = SCOPE_IDENTITY()  ", _
                            Me.QuerySource, _
                            Campos.ToString().Substring(0, Campos.Length - 1), _
                            Valores.ToString().Substring(0, Valores.Length - 1), _
                            "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the full parameter list, key included, and takes its SQL text from the base
    ''' GetSQLUpdate given that collection. The parameter order here is the order that builder sees.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function ' GetUpdateCommand

    ''' <summary>
    ''' A delete needs only the key. The parameter is appended before CriaDeclaracaoParametros reads
    ''' the collection, so the generated prefix covers it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_mevp)
        cmd.CommandText = CriaDeclaracaoParametros(cmd)

        ' The WHERE text comes from GetWherePrimaryKey, which relies on GetPrimaryKeyFields naming
        ' Num_mevp as the only key column.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Shared by insert and update. The eight data columns come first and Num_mevp last;
    ''' GetInsertCommand depends on that final position for its identity marker.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.EmpresaMe_mevp)
        cmd.Parameters.Append(Parameters.NumMe_mevp)
        cmd.Parameters.Append(Parameters.CNPJForn_mevp)
        cmd.Parameters.Append(Parameters.TipoDocPagador_mevp)
        cmd.Parameters.Append(Parameters.DocumentoPagador_mevp)
        cmd.Parameters.Append(Parameters.NumeroComprovante_mevp)
        cmd.Parameters.Append(Parameters.TipoValePedagio_mevp)
        cmd.Parameters.Append(Parameters.ValorValePedagio_mevp)
        cmd.Parameters.Append(Parameters.Num_mevp)

    End Sub

#Region "Delete Methods"
    ''' <summary>
    ''' Num_mevp is the single key column, consumed by the base class when it builds the WHERE text
    ''' for loads and deletes.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_mevp"}
    End Function
    ''' <summary>
    ''' The identity column is the same as the key, which is why the insert omits it from the column
    ''' list and reads it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_mevp"
    End Function
    ''' <summary>
    ''' Moves to a zero-based row by rewinding and stepping forward. Index 0 or a negative index
    ''' stays on the first row. Index 2 steps twice, to the third row. An index equal to or above
    ''' RowCount steps RowCount - 1 times, to the last row. Every call walks from the start, so
    ''' the cost grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With no rows, RowCount is 0 and any Index of 0 or more takes this branch; the loop runs
        ' from 0 to -2, which is no iterations, so the call only rewinds.
        If Index >= RowCount Then
            MyBase.Rewind()
            For i = 0 To RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created once per entity and handed to Query.SetJoins on that first access. Later accesses
    ''' return the same proxy, so the Query keeps seeing the joins added through it.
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

    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Builds the ADO parameter for each column on demand. Each property calls CriaADODBAParameter
    ''' on every access, so this class keeps no parameter objects of its own.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_mevp As UAUADODB.Parameter
            Get
                ' Numeric columns pass 0 as the size; only the VarChar columns carry a length.
                Return CriaADODBAParameter("@Num_mevp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaMe_mevp As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@EmpresaMe_mevp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMe_mevp As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@NumMe_mevp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CNPJForn_mevp As UAUADODB.Parameter
            Get
                ' CNPJForn_mevp and DocumentoPagador_mevp are sized 14, NumeroComprovante_mevp 20
                ' and TipoValePedagio_mevp 2. These are the lengths declared to the command, not
                ' checks done before sending.
                Return CriaADODBAParameter("@CNPJForn_mevp", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDocPagador_mevp As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@TipoDocPagador_mevp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentoPagador_mevp As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@DocumentoPagador_mevp", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroComprovante_mevp As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@NumeroComprovante_mevp", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property TipoValePedagio_mevp As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@TipoValePedagio_mevp", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValorValePedagio_mevp As UAUADODB.Parameter
            Get
                ' Unlike the others, this one passes an ADO DataTypeEnum value with two numeric
                ' arguments, 18 and 2, through a different CriaADODBAParameter overload.
                Return CriaADODBAParameter("@ValorValePedagio_mevp", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
    End Class ' Parameters
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time column names used by the properties, by IsColumnNull and SetColumnNull, and by
    ''' the where, aggregate and join builders. Renaming a column means changing it here and in the
    ''' nested Parameters class together.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_mevp As String = "Num_mevp"
        Public Const EmpresaMe_mevp As String = "EmpresaMe_mevp"
        Public Const NumMe_mevp As String = "NumMe_mevp"
        Public Const CNPJForn_mevp As String = "CNPJForn_mevp"
        Public Const TipoDocPagador_mevp As String = "TipoDocPagador_mevp"
        Public Const DocumentoPagador_mevp As String = "DocumentoPagador_mevp"
        Public Const NumeroComprovante_mevp As String = "NumeroComprovante_mevp"
        Public Const TipoValePedagio_mevp As String = "TipoValePedagio_mevp"
        Public Const ValorValePedagio_mevp As String = "ValorValePedagio_mevp"

    End Class ' ColumnNames

    ''' <summary>
    ''' COM-visible copy of ColumnNames exposed as instance properties, reached through
    ''' ColumnNamesCOM. Its strings must stay equal to the Const values above.
    ''' </summary>
    <ComClass()> _
    Public Class ManifestoEletronicoValePedagioColumnNames

        Public ReadOnly Property Num_mevp() As String
            Get
                Return "Num_mevp"
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_mevp() As String
            Get
                Return "EmpresaMe_mevp"
            End Get
        End Property

        Public ReadOnly Property NumMe_mevp() As String
            Get
                Return "NumMe_mevp"
            End Get
        End Property

        Public ReadOnly Property CNPJForn_mevp() As String
            Get
                Return "CNPJForn_mevp"
            End Get
        End Property

        Public ReadOnly Property TipoDocPagador_mevp() As String
            Get
                Return "TipoDocPagador_mevp"
            End Get
        End Property

        Public ReadOnly Property DocumentoPagador_mevp() As String
            Get
                Return "DocumentoPagador_mevp"
            End Get
        End Property

        Public ReadOnly Property NumeroComprovante_mevp() As String
            Get
                Return "NumeroComprovante_mevp"
            End Get
        End Property

        Public ReadOnly Property TipoValePedagio_mevp() As String
            Get
                Return "TipoValePedagio_mevp"
            End Get
        End Property

        Public ReadOnly Property ValorValePedagio_mevp() As String
            Get
                Return "ValorValePedagio_mevp"
            End Get
        End Property
    End Class ' ManifestoEletronicoValePedagioColumnNames
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one Field slot per column. The slots start as Nothing and are only passed to the base
    ''' GetField, which takes the column name alongside each slot.
    ''' </summary>
    Private Class MyFields

        Private _Num_mevp As UAUADODB.Field
        Private _EmpresaMe_mevp As UAUADODB.Field
        Private _NumMe_mevp As UAUADODB.Field
        Private _CNPJForn_mevp As UAUADODB.Field
        Private _TipoDocPagador_mevp As UAUADODB.Field
        Private _DocumentoPagador_mevp As UAUADODB.Field
        Private _NumeroComprovante_mevp As UAUADODB.Field
        Private _TipoValePedagio_mevp As UAUADODB.Field
        Private _ValorValePedagio_mevp As UAUADODB.Field

        Public Property Num_mevp() As UAUADODB.Field
            Get
                Return _Num_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_mevp = value
            End Set
        End Property

        Public Property EmpresaMe_mevp() As UAUADODB.Field
            Get
                Return _EmpresaMe_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _EmpresaMe_mevp = value
            End Set
        End Property

        Public Property NumMe_mevp() As UAUADODB.Field
            Get
                Return _NumMe_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumMe_mevp = value
            End Set
        End Property

        Public Property CNPJForn_mevp() As UAUADODB.Field
            Get
                Return _CNPJForn_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CNPJForn_mevp = value
            End Set
        End Property

        Public Property TipoDocPagador_mevp() As UAUADODB.Field
            Get
                Return _TipoDocPagador_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoDocPagador_mevp = value
            End Set
        End Property

        Public Property DocumentoPagador_mevp() As UAUADODB.Field
            Get
                Return _DocumentoPagador_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DocumentoPagador_mevp = value
            End Set
        End Property

        Public Property NumeroComprovante_mevp() As UAUADODB.Field
            Get
                Return _NumeroComprovante_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumeroComprovante_mevp = value
            End Set
        End Property

        Public Property TipoValePedagio_mevp() As UAUADODB.Field
            Get
                Return _TipoValePedagio_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoValePedagio_mevp = value
            End Set
        End Property

        Public Property ValorValePedagio_mevp() As UAUADODB.Field
            Get
                Return _ValorValePedagio_mevp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorValePedagio_mevp = value
            End Set
        End Property
    End Class ' MyFields
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Per-column equality conditions for the next query. The column properties cache the first
    ''' parameter they create, while TearOff creates a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Private _Num_mevp_W As WhereParameter = Nothing
        Private _EmpresaMe_mevp_W As WhereParameter = Nothing
        Private _NumMe_mevp_W As WhereParameter = Nothing
        Private _CNPJForn_mevp_W As WhereParameter = Nothing
        Private _TipoDocPagador_mevp_W As WhereParameter = Nothing
        Private _DocumentoPagador_mevp_W As WhereParameter = Nothing
        Private _NumeroComprovante_mevp_W As WhereParameter = Nothing
        Private _TipoValePedagio_mevp_W As WhereParameter = Nothing
        Private _ValorValePedagio_mevp_W As WhereParameter = Nothing
        ''' <summary>
        ''' The owning entity, whose Query receives every registered WhereParameter and whose
        ''' QuerySource names the table for each one.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and reused by all the cached column properties.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read takes a parameter from TearOff, which registers it with the Query; later
        ''' reads return that same object. Setting a value twice therefore changes one condition,
        ''' and a second condition on the same column has to come from TearOff directly.
        ''' </summary>
        Public ReadOnly Property Num_mevp() As WhereParameter
            Get
                If _Num_mevp_W Is Nothing Then
                    _Num_mevp_W = TearOff.Num_mevp
                End If
                Return _Num_mevp_W
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_mevp() As WhereParameter
            Get
                If _EmpresaMe_mevp_W Is Nothing Then
                    _EmpresaMe_mevp_W = TearOff.EmpresaMe_mevp
                End If
                Return _EmpresaMe_mevp_W
            End Get
        End Property

        Public ReadOnly Property NumMe_mevp() As WhereParameter
            Get
                If _NumMe_mevp_W Is Nothing Then
                    _NumMe_mevp_W = TearOff.NumMe_mevp
                End If
                Return _NumMe_mevp_W
            End Get
        End Property

        Public ReadOnly Property CNPJForn_mevp() As WhereParameter
            Get
                If _CNPJForn_mevp_W Is Nothing Then
                    _CNPJForn_mevp_W = TearOff.CNPJForn_mevp
                End If
                Return _CNPJForn_mevp_W
            End Get
        End Property

        Public ReadOnly Property TipoDocPagador_mevp() As WhereParameter
            Get
                If _TipoDocPagador_mevp_W Is Nothing Then
                    _TipoDocPagador_mevp_W = TearOff.TipoDocPagador_mevp
                End If
                Return _TipoDocPagador_mevp_W
            End Get
        End Property

        Public ReadOnly Property DocumentoPagador_mevp() As WhereParameter
            Get
                If _DocumentoPagador_mevp_W Is Nothing Then
                    _DocumentoPagador_mevp_W = TearOff.DocumentoPagador_mevp
                End If
                Return _DocumentoPagador_mevp_W
            End Get
        End Property

        Public ReadOnly Property NumeroComprovante_mevp() As WhereParameter
            Get
                If _NumeroComprovante_mevp_W Is Nothing Then
                    _NumeroComprovante_mevp_W = TearOff.NumeroComprovante_mevp
                End If
                Return _NumeroComprovante_mevp_W
            End Get
        End Property

        Public ReadOnly Property TipoValePedagio_mevp() As WhereParameter
            Get
                If _TipoValePedagio_mevp_W Is Nothing Then
                    _TipoValePedagio_mevp_W = TearOff.TipoValePedagio_mevp
                End If
                Return _TipoValePedagio_mevp_W
            End Get
        End Property

        Public ReadOnly Property ValorValePedagio_mevp() As WhereParameter
            Get
                If _ValorValePedagio_mevp_W Is Nothing Then
                    _ValorValePedagio_mevp_W = TearOff.ValorValePedagio_mevp
                End If
                Return _ValorValePedagio_mevp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the per-column caches and then flushes the Query's where list. Without the cache
        ''' reset, later reads would return parameters the Query no longer holds, and their values
        ''' would have no effect.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_mevp_W = Nothing
            _EmpresaMe_mevp_W = Nothing
            _NumMe_mevp_W = Nothing
            _CNPJForn_mevp_W = Nothing
            _TipoDocPagador_mevp_W = Nothing
            _DocumentoPagador_mevp_W = Nothing
            _NumeroComprovante_mevp_W = Nothing
            _TipoValePedagio_mevp_W = Nothing
            _ValorValePedagio_mevp_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Creates fresh where parameters with no caching, so reading the same property twice adds
        ''' two conditions on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_mevp() As WhereParameter
                Get
                    ' Equal is the starting operand. The parameter is registered under the
                    ' entity's QuerySource before it is returned, so later changes to the returned
                    ' object apply to a condition the Query already holds.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mevp, Parameters.Num_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_mevp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaMe_mevp, Parameters.EmpresaMe_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMe_mevp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMe_mevp, Parameters.NumMe_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CNPJForn_mevp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CNPJForn_mevp, Parameters.CNPJForn_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDocPagador_mevp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDocPagador_mevp, Parameters.TipoDocPagador_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DocumentoPagador_mevp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DocumentoPagador_mevp, Parameters.DocumentoPagador_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroComprovante_mevp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroComprovante_mevp, Parameters.NumeroComprovante_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoValePedagio_mevp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoValePedagio_mevp, Parameters.TipoValePedagio_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorValePedagio_mevp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorValePedagio_mevp, Parameters.ValorValePedagio_mevp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        End Class ' TearOffWhereParameter
    End Class ' WhereClause
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Aggregate counterpart of WhereClause. Parameters go to the Query through
    ''' AddAggregateParameter, and the column properties cache the first one they create.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Private _Num_mevp_W As AggregateParameter = Nothing
        Private _EmpresaMe_mevp_W As AggregateParameter = Nothing
        Private _NumMe_mevp_W As AggregateParameter = Nothing
        Private _CNPJForn_mevp_W As AggregateParameter = Nothing
        Private _TipoDocPagador_mevp_W As AggregateParameter = Nothing
        Private _DocumentoPagador_mevp_W As AggregateParameter = Nothing
        Private _NumeroComprovante_mevp_W As AggregateParameter = Nothing
        Private _TipoValePedagio_mevp_W As AggregateParameter = Nothing
        Private _ValorValePedagio_mevp_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_mevp() As AggregateParameter
            Get
                ' Cached like the where properties: one AggregateParameter per column until
                ' AggregateClauseReset, no matter how often it is read.
                If _Num_mevp_W Is Nothing Then
                    _Num_mevp_W = TearOff.Num_mevp
                End If
                Return _Num_mevp_W
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_mevp() As AggregateParameter
            Get
                If _EmpresaMe_mevp_W Is Nothing Then
                    _EmpresaMe_mevp_W = TearOff.EmpresaMe_mevp
                End If
                Return _EmpresaMe_mevp_W
            End Get
        End Property

        Public ReadOnly Property NumMe_mevp() As AggregateParameter
            Get
                If _NumMe_mevp_W Is Nothing Then
                    _NumMe_mevp_W = TearOff.NumMe_mevp
                End If
                Return _NumMe_mevp_W
            End Get
        End Property

        Public ReadOnly Property CNPJForn_mevp() As AggregateParameter
            Get
                If _CNPJForn_mevp_W Is Nothing Then
                    _CNPJForn_mevp_W = TearOff.CNPJForn_mevp
                End If
                Return _CNPJForn_mevp_W
            End Get
        End Property

        Public ReadOnly Property TipoDocPagador_mevp() As AggregateParameter
            Get
                If _TipoDocPagador_mevp_W Is Nothing Then
                    _TipoDocPagador_mevp_W = TearOff.TipoDocPagador_mevp
                End If
                Return _TipoDocPagador_mevp_W
            End Get
        End Property

        Public ReadOnly Property DocumentoPagador_mevp() As AggregateParameter
            Get
                If _DocumentoPagador_mevp_W Is Nothing Then
                    _DocumentoPagador_mevp_W = TearOff.DocumentoPagador_mevp
                End If
                Return _DocumentoPagador_mevp_W
            End Get
        End Property

        Public ReadOnly Property NumeroComprovante_mevp() As AggregateParameter
            Get
                If _NumeroComprovante_mevp_W Is Nothing Then
                    _NumeroComprovante_mevp_W = TearOff.NumeroComprovante_mevp
                End If
                Return _NumeroComprovante_mevp_W
            End Get
        End Property

        Public ReadOnly Property TipoValePedagio_mevp() As AggregateParameter
            Get
                If _TipoValePedagio_mevp_W Is Nothing Then
                    _TipoValePedagio_mevp_W = TearOff.TipoValePedagio_mevp
                End If
                Return _TipoValePedagio_mevp_W
            End Get
        End Property

        Public ReadOnly Property ValorValePedagio_mevp() As AggregateParameter
            Get
                If _ValorValePedagio_mevp_W Is Nothing Then
                    _ValorValePedagio_mevp_W = TearOff.ValorValePedagio_mevp
                End If
                Return _ValorValePedagio_mevp_W
            End Get
        End Property

        ''' <summary>
        ''' Same order as WhereClauseReset: drop the caches, then flush the Query's aggregate list,
        ''' so the two stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Num_mevp_W = Nothing
            _EmpresaMe_mevp_W = Nothing
            _NumMe_mevp_W = Nothing
            _CNPJForn_mevp_W = Nothing
            _TipoDocPagador_mevp_W = Nothing
            _DocumentoPagador_mevp_W = Nothing
            _NumeroComprovante_mevp_W = Nothing
            _TipoValePedagio_mevp_W = Nothing
            _ValorValePedagio_mevp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' Each read creates an AggregateParameter for the column and appends it to the Query with
        ''' no table name attached, so repeated reads add repeated entries.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Num_mevp, Parameters.Num_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaMe_mevp, Parameters.EmpresaMe_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumMe_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumMe_mevp, Parameters.NumMe_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CNPJForn_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CNPJForn_mevp, Parameters.CNPJForn_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property TipoDocPagador_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.TipoDocPagador_mevp, Parameters.TipoDocPagador_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DocumentoPagador_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DocumentoPagador_mevp, Parameters.DocumentoPagador_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumeroComprovante_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumeroComprovante_mevp, Parameters.NumeroComprovante_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property TipoValePedagio_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.TipoValePedagio_mevp, Parameters.TipoValePedagio_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ValorValePedagio_mevp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ValorValePedagio_mevp, Parameters.ValorValePedagio_mevp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property
        End Class ' TearOffAggregateParameter
    End Class ' AggregateClause
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter, which owns the join conditions keyed by column name. The
    ''' JoinCondition fields only cache lookups into that dictionary.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Private _Num_mevp_J As JoinCondition = Nothing
        Private _EmpresaMe_mevp_J As JoinCondition = Nothing
        Private _NumMe_mevp_J As JoinCondition = Nothing
        Private _CNPJForn_mevp_J As JoinCondition = Nothing
        Private _TipoDocPagador_mevp_J As JoinCondition = Nothing
        Private _DocumentoPagador_mevp_J As JoinCondition = Nothing
        Private _NumeroComprovante_mevp_J As JoinCondition = Nothing
        Private _TipoValePedagio_mevp_J As JoinCondition = Nothing
        Private _ValorValePedagio_mevp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Shared with TearOffJoinParameter, so conditions added through either path end up in the
        ''' same JoinConditions dictionary.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name straight to the JoinParameter to include it in the result from
        ''' the joined table; no name check happens here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the local caches together. Clearing only the dictionary would
        ''' leave cached conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_mevp_J = Nothing
            _EmpresaMe_mevp_J = Nothing
            _NumMe_mevp_J = Nothing
            _CNPJForn_mevp_J = Nothing
            _TipoDocPagador_mevp_J = Nothing
            _DocumentoPagador_mevp_J = Nothing
            _NumeroComprovante_mevp_J = Nothing
            _TipoValePedagio_mevp_J = Nothing
            _ValorValePedagio_mevp_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or returns a condition keyed by a column name built from the parameter. An existing
        ''' key returns the stored condition unchanged, so Operand only applies when the condition
        ''' is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim nomeColuna As String

            ' With no source clause the key is the bare column name: "@NumMe_mevp" becomes
            ' "NumMe_mevp", the same key the TearOff properties use.
            If FromJoinClause Is Nothing Then
                nomeColuna = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias. For alias "M"
                ' and "@NumMe_mevp" it becomes "[M].[NumMe_mevp]", a different key from the bare
                ' name.
                nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
                condicao = _joinparameter.JoinConditions(nomeColuna)
            Else
                condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao
        End Function

        ''' <summary>
        ''' The first read goes through TearOff, which reuses any condition already stored under
        ''' "Num_mevp". Later reads return the cached object without consulting the dictionary
        ''' again.
        ''' </summary>
        Public ReadOnly Property Num_mevp() As JoinCondition
            Get
                If _Num_mevp_J Is Nothing Then
                    _Num_mevp_J = TearOff.Num_mevp
                End If
                Return _Num_mevp_J
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_mevp() As JoinCondition
            Get
                If _EmpresaMe_mevp_J Is Nothing Then
                    _EmpresaMe_mevp_J = TearOff.EmpresaMe_mevp
                End If
                Return _EmpresaMe_mevp_J
            End Get
        End Property

        Public ReadOnly Property NumMe_mevp() As JoinCondition
            Get
                If _NumMe_mevp_J Is Nothing Then
                    _NumMe_mevp_J = TearOff.NumMe_mevp
                End If
                Return _NumMe_mevp_J
            End Get
        End Property

        Public ReadOnly Property CNPJForn_mevp() As JoinCondition
            Get
                If _CNPJForn_mevp_J Is Nothing Then
                    _CNPJForn_mevp_J = TearOff.CNPJForn_mevp
                End If
                Return _CNPJForn_mevp_J
            End Get
        End Property

        Public ReadOnly Property TipoDocPagador_mevp() As JoinCondition
            Get
                If _TipoDocPagador_mevp_J Is Nothing Then
                    _TipoDocPagador_mevp_J = TearOff.TipoDocPagador_mevp
                End If
                Return _TipoDocPagador_mevp_J
            End Get
        End Property

        Public ReadOnly Property DocumentoPagador_mevp() As JoinCondition
            Get
                If _DocumentoPagador_mevp_J Is Nothing Then
                    _DocumentoPagador_mevp_J = TearOff.DocumentoPagador_mevp
                End If
                Return _DocumentoPagador_mevp_J
            End Get
        End Property

        Public ReadOnly Property NumeroComprovante_mevp() As JoinCondition
            Get
                If _NumeroComprovante_mevp_J Is Nothing Then
                    _NumeroComprovante_mevp_J = TearOff.NumeroComprovante_mevp
                End If
                Return _NumeroComprovante_mevp_J
            End Get
        End Property

        Public ReadOnly Property TipoValePedagio_mevp() As JoinCondition
            Get
                If _TipoValePedagio_mevp_J Is Nothing Then
                    _TipoValePedagio_mevp_J = TearOff.TipoValePedagio_mevp
                End If
                Return _TipoValePedagio_mevp_J
            End Get
        End Property

        Public ReadOnly Property ValorValePedagio_mevp() As JoinCondition
            Get
                If _ValorValePedagio_mevp_J Is Nothing Then
                    _ValorValePedagio_mevp_J = TearOff.ValorValePedagio_mevp
                End If
                Return _ValorValePedagio_mevp_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up each column by its bare name in JoinConditions and creates an Equal condition
        ''' tagged with the table name only when none exists, so repeated reads never duplicate a
        ''' condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.Num_mevp)
                    Else
                        ' The last argument ties the condition to this table. The empty string and
                        ' Nothing are passed the same way for every column here.
                        condicao = New JoinCondition(ColumnNames.Num_mevp, Parameters.Num_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaMe_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.EmpresaMe_mevp)
                    Else
                        condicao = New JoinCondition(ColumnNames.EmpresaMe_mevp, Parameters.EmpresaMe_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumMe_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumMe_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumMe_mevp)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumMe_mevp, Parameters.NumMe_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CNPJForn_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CNPJForn_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.CNPJForn_mevp)
                    Else
                        condicao = New JoinCondition(ColumnNames.CNPJForn_mevp, Parameters.CNPJForn_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoDocPagador_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoDocPagador_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.TipoDocPagador_mevp)
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoDocPagador_mevp, Parameters.TipoDocPagador_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DocumentoPagador_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DocumentoPagador_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.DocumentoPagador_mevp)
                    Else
                        condicao = New JoinCondition(ColumnNames.DocumentoPagador_mevp, Parameters.DocumentoPagador_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumeroComprovante_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumeroComprovante_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumeroComprovante_mevp)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumeroComprovante_mevp, Parameters.NumeroComprovante_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoValePedagio_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoValePedagio_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.TipoValePedagio_mevp)
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoValePedagio_mevp, Parameters.TipoValePedagio_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ValorValePedagio_mevp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorValePedagio_mevp) Then
                        condicao = _clause.JoinConditions(ColumnNames.ValorValePedagio_mevp)
                    Else
                        condicao = New JoinCondition(ColumnNames.ValorValePedagio_mevp, Parameters.ValorValePedagio_mevp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoValePedagio")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property
        End Class ' TearOffJoinParameter
    End Class ' JoinClause

    ''' <summary>
    ''' Indexes the base join list by alias and returns this table's typed JoinClause wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each call wraps the stored JoinParameter in a new JoinClause, so that clause's cached
        ''' condition fields last only as long as the caller keeps the wrapper. The conditions
        ''' themselves stay in the JoinParameter. An unknown alias returns Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class ' JoinsProxy
#End Region

#Region "Validação de Dados"

    ''' <summary>
    ''' Entry point for the checks run by AddNew, Insert and Alter. The bare Throw rethrows the
    ''' original exception with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objManifestoEletronicoValePedagioInfo As ManifestoEletronicoValePedagioInfo)

        Try
            ValidaDadosNotNull(objManifestoEletronicoValePedagioInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_mevp As Integer)

    End Sub

    ''' <summary>
    ''' Collects every null required column before throwing, so one exception reports all of them at
    ''' once. If both are null, the list passed on is "CNPJForn_mevp,DocumentoPagador_mevp," with
    ''' its trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objManifestoEletronicoValePedagioInfo As ManifestoEletronicoValePedagioInfo)

        Dim campoInvalido As String = ""

        Try

            ' Only these two string columns are checked. Numeric columns and the nullable
            ' NumeroComprovante_mevp and TipoValePedagio_mevp are not checked here.
            If objManifestoEletronicoValePedagioInfo.CNPJForn_mevp Is Nothing Then
                campoInvalido += "CNPJForn_mevp,"
            End If

            If objManifestoEletronicoValePedagioInfo.DocumentoPagador_mevp Is Nothing Then
                campoInvalido += "DocumentoPagador_mevp,"
            End If

            ' The first argument is an empty string; the comma-separated list of invalid column
            ' names goes in the second.
            If campoInvalido <> "" Then Throw New ExceptionValoresInvalidos("", campoInvalido)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos de inserir, alterar, apagar"

    ''' <summary>
    ''' Copies an Info object into the loaded rows. With rows loaded, the row with the same key is
    ''' overwritten if found, and a new row is added if not. Num_mevp itself is never copied, since
    ''' it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objManifestoEletronicoValePedagioInfo As ManifestoEletronicoValePedagioInfo)

        Try

            ' Runs first, so a null CNPJForn_mevp or DocumentoPagador_mevp stops the method before
            ' any row is created or changed.
            ValidaDados(objManifestoEletronicoValePedagioInfo)

            If RowCount <> 0 Then

                ' Moves the current position. When a match is found, the assignments below
                ' overwrite that existing row instead of adding one.
                FindByPrimaryKey(objManifestoEletronicoValePedagioInfo)

                ' verifica se já tem registros com esse código
                If Me.DefaultView.EOF Then ' se não existir registro, cria um
                    MyBase.AddNew()
                End If
            Else ' se a tabela estiver vazia, adiciona o primeiro registro
                MyBase.AddNew()
            End If

            With objManifestoEletronicoValePedagioInfo

                ' These columns are copied as they are. For the two nullable columns below, the
                ' null state is carried over explicitly, so a null in the Info object becomes a
                ' null column rather than a converted default.
                Me.EmpresaMe_mevp = .EmpresaMe_mevp
                Me.NumMe_mevp = .NumMe_mevp
                Me.CNPJForn_mevp = .CNPJForn_mevp
                Me.TipoDocPagador_mevp = .TipoDocPagador_mevp
                Me.DocumentoPagador_mevp = .DocumentoPagador_mevp

                ' The column name is read from the Info object's own ColumnNames, so it has to
                ' match this entity's names for the null to land on the right column.
                If .IsColumnNull(.ColumnNames.NumeroComprovante_mevp) Then
                    Me.SetColumnNull(.ColumnNames.NumeroComprovante_mevp)
                Else
                    Me.NumeroComprovante_mevp = .NumeroComprovante_mevp
                End If

                If .IsColumnNull(.ColumnNames.TipoValePedagio_mevp) Then
                    Me.SetColumnNull(.ColumnNames.TipoValePedagio_mevp)
                Else
                    Me.TipoValePedagio_mevp = .TipoValePedagio_mevp
                End If

                ' The value column is copied unconditionally; a null on the Info side is not
                ' carried over for it.
                Me.ValorValePedagio_mevp = .ValorValePedagio_mevp
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validates, then lets the base class insert from the Info object. The returned key is the
    ''' Num_mevp the Info object holds after the base insert has run.
    ''' </summary>
    Public Function Insert(ByVal objManifestoEletronicoValePedagioInfo As ManifestoEletronicoValePedagioInfo) As Integer

        Try

            ValidaDados(objManifestoEletronicoValePedagioInfo)

            MyBase.Insert(objManifestoEletronicoValePedagioInfo)

            ' Read from the Info object rather than from this entity, so any key the base insert
            ' writes back into the object is what the caller gets.
            Return objManifestoEletronicoValePedagioInfo.Num_mevp

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Same validation as Insert; the update itself is left to the base Alter with the full Info
    ''' object.
    ''' </summary>
    Public Sub Alter(ByVal objManifestoEletronicoValePedagioInfo As ManifestoEletronicoValePedagioInfo)

        Try

            ValidaDados(objManifestoEletronicoValePedagioInfo)

            MyBase.Alter(objManifestoEletronicoValePedagioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Convenience overload that wraps the key in an otherwise empty Info object. Only Num_mevp
    ''' matters for a delete.
    ''' </summary>
    Public Sub Delete(ByVal Num_mevp As Integer)

        Try

            ValidaDELETE(Num_mevp)

            Dim objDel As New ManifestoEletronicoValePedagioInfo

            objDel.Num_mevp = Num_mevp

            Delete(objDel)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class, then removes the same row from the loaded
    ''' rows so the local view no longer shows it.
    ''' </summary>
    Public Sub Delete(ByVal objManifestoEletronicoValePedagioInfo As ManifestoEletronicoValePedagioInfo)

        Try

            ValidaDELETE(objManifestoEletronicoValePedagioInfo.Num_mevp)

            ' Runs before the local cleanup. If it throws, the loaded rows are left untouched.
            MyBase.Delete(objManifestoEletronicoValePedagioInfo)

            ' se a tabela não estiver vazia, apaga o campo escolhido
            If RowCount <> 0 Then

                'Armazena o filtro e posição do Recordset
                ArmazenarPosicaoEFiltro()

                ' A fresh Info object carrying only the key, so FindByPrimaryKey searches by
                ' Num_mevp alone.
                Dim objFind As New ManifestoEletronicoValePedagioInfo

                objFind.Num_mevp = objManifestoEletronicoValePedagioInfo.Num_mevp

                ' Moves the current position, which is why the position and filter were stored
                ' first.
                Me.FindByPrimaryKey(objFind)

                If Me.DefaultView.EOF = False Then

                    ' Only the current row is affected; if nothing matched, the view is at EOF and
                    ' no local row is removed.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)


                End If

                ' Puts back the position and filter saved before the search, so callers keep their
                ' place after the deleted row is gone.
                RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Carrega objetos a partir do Recordset"

    ''' <summary>
    ''' Builds an Info object from the current row. Num_mevp is included here, unlike the AddNew
    ''' copy, so the object can be passed back to Alter or Delete.
    ''' </summary>
    Public Function GetInfoData() As ManifestoEletronicoValePedagioInfo

        Dim infoOBJ As New ManifestoEletronicoValePedagioInfo

        With Me

            ' With no current row the view is at BOF or EOF, and an info object with default
            ' values is returned.
            If Not (.DefaultView.EOF OrElse .DefaultView.BOF) Then

                infoOBJ.Num_mevp = Me.Num_mevp
                infoOBJ.EmpresaMe_mevp = Me.EmpresaMe_mevp
                infoOBJ.NumMe_mevp = Me.NumMe_mevp
                infoOBJ.CNPJForn_mevp = Me.CNPJForn_mevp
                infoOBJ.TipoDocPagador_mevp = Me.TipoDocPagador_mevp
                infoOBJ.DocumentoPagador_mevp = Me.DocumentoPagador_mevp

                ' Nullable columns are copied only when they have a value; otherwise the Info
                ' object keeps its own default for them.
                If Not .IsColumnNull(ColumnNames.NumeroComprovante_mevp) Then
                    infoOBJ.NumeroComprovante_mevp = Me.NumeroComprovante_mevp
                End If

                If Not .IsColumnNull(ColumnNames.TipoValePedagio_mevp) Then
                    infoOBJ.TipoValePedagio_mevp = Me.TipoValePedagio_mevp
                End If

                ' Copied without a null check, so it relies on GetDouble's handling when the
                ' column is null.
                infoOBJ.ValorValePedagio_mevp = Me.ValorValePedagio_mevp
            End If

        End With

        Return infoOBJ

    End Function

#End Region

End Class ' _ManifestoEletronicoValePedagio
